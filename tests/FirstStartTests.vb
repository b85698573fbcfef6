Imports System.IO

Public Class FirstStartTests
    Inherits LauncherTest

    <Fact>
    Sub FirstStartAsksForThePathsAndSaveOpensTheLibrary()
        ' No config file exists yet, so F_launch stays on screen as the path form and no library
        ' window has been opened.
        Dim launch As New Wii_U_Launcher.F_launch()
        launch.Show()
        Assert.True(launch.Visible)
        Assert.Empty(Application.OpenForms.OfType(Of Wii_U_Launcher.ui))

        launch.c_path.Text = "/opt/emulator/cemu"
        launch.g_dir.Text = Games
        ' Saving must put the emulator path and games folder on the first two config lines,
        ' dispose the path form and show the library.
        launch.save_btn.PerformClick()

        Assert.Equal({"/opt/emulator/cemu", Games}, File.ReadAllLines(ConfigFile).Take(2))
        Assert.True(launch.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of Wii_U_Launcher.ui).Single().Visible)
    End Sub

    <Fact>
    Sub LaterStartGoesStraightToTheLibrary()
        WriteConfig("/opt/emulator/cemu", Games)
        Dim launch As New Wii_U_Launcher.F_launch()
        ' With a config already written, Application.Run returns because F_launch disposes itself
        ' straight away, leaving only the library open.
        Application.Run(launch)
        Assert.True(launch.IsDisposed)
        Assert.True(Application.OpenForms.OfType(Of Wii_U_Launcher.ui).Single().Visible)
    End Sub
End Class
