Imports System.IO
Imports System.Threading

' The forms share one display and one set of default instances: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gives each test its own application-data folder (Mono puts it under XDG_CONFIG_HOME)
''' and games folder, and closes the forms it opened.
''' </summary>
Public MustInherit Class LauncherTest
    Implements IDisposable

    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "launcher-tests", Guid.NewGuid().ToString("N"))
    Protected ReadOnly AppData As String
    Protected ReadOnly Games As String

    Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"))
        AppData = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Games = Directory.CreateDirectory(Path.Combine(Root, "games")).FullName
    End Sub

    Protected ReadOnly Property ConfigFile As String
        Get
            Return Path.Combine(AppData, "config.zcf")
        End Get
    End Property

    Protected Sub WriteConfig(ParamArray lines As String())
        File.WriteAllText(ConfigFile, String.Join(vbCrLf, lines))
    End Sub

    ''' <summary>Starts as the program does, with F_launch, and waits for the library window.</summary>
    Protected Function StartLauncher() As Wii_U_Launcher.ui
        ' Like My.Application: the loop ends when the main form closes, the library is open.
        Application.Run(New Wii_U_Launcher.F_launch())
        Return Application.OpenForms.OfType(Of Wii_U_Launcher.ui).Single()
    End Function

    ''' <summary>Runs the message loop until the condition holds.</summary>
    Protected Shared Sub Pump(condition As Func(Of Boolean), Optional seconds As Integer = 15)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > deadline Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Dispose()
        Next
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Directory.Delete(Root, True)
    End Sub
End Class
