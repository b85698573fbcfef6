Imports System.IO

Public Class SettingsTests
    Inherits LauncherTest

    <Theory>
    <InlineData("fullscreen", "launch_normal", True, False)>
    <InlineData("windowed", "launch_fs", False, True)>
    Sub TheGearOpensSettingsWithTheConfig(displayMode As String, launchMode As String, fullscreenGames As Boolean, fullscreenLauncher As Boolean)
        WriteConfig("/opt/emulator/cemu", Games, displayMode, launchMode)
        Dim library = StartLauncher()
        Raise(library.settings_pct, "OnClick", EventArgs.Empty)
        Dim settings = Application.OpenForms.OfType(Of Wii_U_Launcher.Settings).Single()
        Assert.Equal("/opt/emulator/cemu", settings.c_path.Text)
        Assert.Equal(Games, settings.g_dir.Text)
        Assert.Equal(fullscreenGames, settings.fs_mode.Checked)
        Assert.Equal(fullscreenLauncher, settings.fs_launcher.Checked)
    End Sub

    ''' <summary>Waits for the window whose title matches, moves the pointer there (xdotool's words), and clicks.</summary>
    Private Shared Function Click(title As String, move As String) As String
        Dim window As String = ""
        Pump(Function()
                 window = Tool("xdotool", "search --onlyvisible --name """ & title & """").Split(ControlChars.Lf)(0)
                 Return window <> ""
             End Function)
        ' Mono takes a click only once it has seen the pointer arrive.
        Tool("xdotool", "mousemove --window " & window & " " & move & " sleep 0.3 click 1 sleep 0.3")
        Return window
    End Function

    <Fact>
    Sub SaveAndRestartWritesTheFourLinesAndTheProgramComesBackWithThem()
        Dim start = CopyProgram("/opt/emulator/cemu", Games, "windowed", "launch_normal")
        Try
            Using launcher = Process.Start(start)
                ' The gear is the library window's bottom-right corner; each check box stands
                ' just left of its label.
                Dim library As String = Click("Launcher 1.8$", "0 0")
                Dim size As String() = Tool("xdotool", "getwindowgeometry " & library).Split(ControlChars.Lf)(2).Split(" "c).Last().Split("x"c)
                Click("Launcher 1.8$", (CInt(size(0)) - 18) & " " & (CInt(size(1)) - 18))
                Click("^Launch games in fullscreen mode$", "0 8 mousemove_relative -- -12 0")
                Click("^Start launcher in fullscreen mode$", "0 8 mousemove_relative -- -12 0")
                Click("^Save && Restart$", "20 20")
                ' (Mono's WaitForExit also waits for the restarted program, which keeps running.)
                Pump(Function() launcher.HasExited)
            End Using
            Assert.Equal({"/opt/emulator/cemu", Games, "fullscreen", "launch_fs"}, File.ReadAllLines(ProgramConfig))
            ' The program restarted, and its library window is borderless: no decorations in its Motif hints.
            Pump(Function() Tool("xprop", "-id " & Tool("xdotool", "search --onlyvisible --name ""Launcher 1.8$""") & " _MOTIF_WM_HINTS").EndsWith("= 0x3, 0x3, 0x0, 0x0, 0x0"))
        Finally
            Tool("pkill", "-f " & start.WorkingDirectory)
        End Try
    End Sub
End Class
