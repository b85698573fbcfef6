' Stand-in for the launcher's updater, which the update server hands out as
' WiiULauncher/Updater.zcf and the launcher starts as updater.exe: it only records,
' in updater.log beside itself, that it ran.
Module Updater

    Sub Main()
        Dim log As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "updater.log")
        IO.File.AppendAllText(log, "updater ran at " & Date.Now.ToString("o") & vbLf)
    End Sub

End Module
