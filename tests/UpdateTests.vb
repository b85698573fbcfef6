Imports System.IO

Public Class UpdateTests
    Inherits LauncherTest

    <Fact>
    Sub SameVersionKeepsTheSupportLabel()
        WriteConfig("/opt/emulator/cemu", Games)
        Dim library = StartLauncher()
        ' Waits for the update check to finish; DoEvents then runs any messages it left queued, so
        ' the label shows the outcome.
        Pump(Function() Not library.chk_updt.IsBusy)
        Application.DoEvents()
        Assert.True(Server.Served("Latest.zcf"))
        Assert.False(Server.Served("Updater.zcf"))
        Assert.Equal("Adfly support here :D", library.Support_lb.Text)
        Assert.True(library.Visible)
    End Sub

    <Fact>
    Sub NewerVersionStartsTheUpdaterAndExitsAndTheNextStartRemovesIt()
        Dim start = CopyProgram("/opt/emulator/cemu", Games)
        Dim updater As String = Path.Combine(start.WorkingDirectory, "updater.exe")
        File.WriteAllText(Server.Latest, "1.10") ' after 1.9, as a number, not as text
        Using launcher = Process.Start(start)
            ' The launcher must exit on its own with code 0 within 30 seconds once it has started
            ' the updater.
            Assert.True(launcher.WaitForExit(30000))
            Assert.Equal(0, launcher.ExitCode)
        End Using
        Assert.True(File.Exists(updater))
        ' The updater writes this log when it runs.
        Pump(Function() File.Exists(Path.Combine(start.WorkingDirectory, "updater.log")))

        File.WriteAllText(Server.Latest, "1.8")
        Using launcher = Process.Start(start)
            ' At the same version, the next start deletes the leftover updater. The launcher keeps
            ' running, so it is killed.
            Pump(Function() Not File.Exists(updater))
            launcher.Kill()
        End Using
    End Sub
End Class
