Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' The update server's stand-in, as the README starts it: python3's static file server on
''' 127.0.0.1, serving WiiULauncher/Latest.zcf and the stand-in updater as Updater.zcf.
''' </summary>
Public Class UpdateServer
    Implements IDisposable

    ''' <summary>
    ''' The python3 process behind the server; Dispose kills it.
    ''' </summary>
    Private ReadOnly server As Process
    Public ReadOnly Url As String
    Public ReadOnly Latest As String
    ''' <summary>
    ''' Every line the server writes to standard error, where http.server logs each request. The
    ''' output handler and Served run on different threads, so both lock this list.
    ''' </summary>
    Public ReadOnly Requests As New List(Of String)

    Sub New(folder As String)
        Dim files As String = Directory.CreateDirectory(Path.Combine(folder, "WiiULauncher")).FullName
        Latest = Path.Combine(files, "Latest.zcf")
        ' Starts at version 1.8; tests overwrite this file to change the version on offer.
        File.WriteAllText(Latest, "1.8")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "updater.exe"), Path.Combine(files, "Updater.zcf"))
        ' "-u" turns off Python's output buffering, so the startup line reaches standard output at
        ' once. Port 0 lets the system pick a free port, which is then read from that line.
        Dim start As New ProcessStartInfo("python3", "-u -m http.server 0 --bind 127.0.0.1 --directory """ & folder & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        server = Process.Start(start)
        AddHandler server.ErrorDataReceived, Sub(sender, e)
                                                 SyncLock Requests
                                                     ' e.Data is Nothing once the stream closes, which is
                                                     ' why Served skips null lines.
                                                     Requests.Add(e.Data)
                                                 End SyncLock
                                             End Sub
        server.BeginErrorReadLine()
        ' "Serving HTTP on 127.0.0.1 port 40123 (http://127.0.0.1:40123/) ..."
        Url = Regex.Match(server.StandardOutput.ReadLine(), "\((http[^)]*)\)").Groups(1).Value
    End Sub

    Public Function Served(file As String) As Boolean
        SyncLock Requests
            ' Matches the logged request line, e.g. "GET /WiiULauncher/Latest.zcf".
            Return Requests.Any(Function(line) line IsNot Nothing AndAlso line.Contains("GET /WiiULauncher/" & file))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        ' Waits so the process is gone before Dispose returns.
        server.WaitForExit()
    End Sub
End Class
