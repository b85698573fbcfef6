Imports System.IO

Public Class LaunchTests
    Inherits LauncherTest

    ''' <summary>
    ''' Each test gets its own copy of the emulator in its own folder, and the emulator writes its
    ''' log next to that copy.
    ''' </summary>
    Private ReadOnly Emulator As String = AddEmulator()

    Private Function Launch(library As Wii_U_Launcher.ui, number As Integer) As String()
        ' The click is sent straight to the icon's OnMouseClick, so it works even while the
        ' library is hidden or has no hover.
        Mouse(library, number, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
        Return EmulatorArguments()
    End Function

    <Theory>
    <InlineData("fullscreen", True)>
    <InlineData("windowed", False)>
    Sub ClickingAGameStartsTheEmulatorWithItAndHidesTheLibrary(displayMode As String, fullscreen As Boolean)
        AddDisc(Games, "Disc One.wud")
        Dim game As String = AddGame(Games, "GameA", "0005000010101A00", "Game A")
        ' The third config line chooses the display mode, and only "fullscreen" adds "-f" to the
        ' emulator's arguments.
        WriteConfig(Emulator, Games, displayMode, "launch_normal")
        Dim library = StartLauncher()
        Pump(Function() Not library.Anim_start.Enabled)
        Dim expected As New List(Of String) From {"-g", Path.Combine(Games, "Disc One.wud")}
        If fullscreen Then expected.Add("-f")
        Assert.Equal(expected, Launch(library, 1))
        Assert.False(library.Visible)

        ' Only the game path changes; the display flag stays the same for the extracted game's
        ' .rpx.
        expected(1) = Path.Combine(game, "code", "GameA.rpx")
        Assert.Equal(expected, Launch(library, 2))
    End Sub

    <Fact>
    Sub AGameWhoseNameIsPartOfAnothersIsHoveredAndStartedAlone()
        ' These titles are "Game", "Game A Two" and "Game A", and each is contained in another;
        ' hovering and clicking must still pick the exact one.
        AddDisc(Games, "Game.wud")
        AddDisc(Games, "Game A Two.wud")
        Dim game As String = AddGame(Games, "GameA", "0005000010101A00", "Game A")
        Dim library = OpenLibrary(Emulator)
        For number = 1 To 3
            Dim name As String = library.Controls.Find("Game" & number, False).Single().Tag
            Hover(library, number)
            Assert.Equal(name, library.game_title_lbl.Text)
            Dim expected As String = If(number = 3, Path.Combine(game, "code", "GameA.rpx"), Path.Combine(Games, name & ".wud"))
            Assert.Equal({"-g", expected, "-f"}, Launch(library, number))
            ' Exactly one emulator process should run per click, and it is killed before the next
            ' icon is tried.
            Assert.Single(Process.GetProcessesByName("cemu"))
            KillEmulators()
        Next
    End Sub

    <Fact>
    Sub AGameInAFolderUnderAMetaFolderStarts()
        ' The games folder's own path includes "metadata", yet the game beneath it must still be
        ' found and started.
        Dim games As String = Path.Combine(Root, "metadata", "games")
        Dim game As String = AddGame(games, "GameA", "0005000010101A00", "Game A")
        Dim library = OpenLibrary(Emulator, games)
        Assert.Equal({"-g", Path.Combine(game, "code", "GameA.rpx"), "-f"}, Launch(library, 1))
    End Sub

    <Fact>
    Sub EndingTheEmulatorBringsTheLibraryBackAndCountsThePlayTime()
        AddGame(Games, "GameA", "0005000010101A00", "Game A")
        Dim library = OpenLibrary(Emulator)
        ' Clicked before any hover, so there is no stats file yet.
        Launch(library, 1)
        Assert.False(library.Visible)
        ' The emulator runs for at least a second so that the saved Total_Time reaches the lower
        ' bound of 1.
        Threading.Thread.Sleep(1000)
        KillEmulators()
        ' Once the emulator exits, the library reappears with its title reset and the gamepad
        ' timer running again.
        Pump(Function() library.Visible)
        Assert.Equal("Game Title", library.game_title_lbl.Text)
        Assert.True(library.Xinput.Enabled)
        Dim stats As String = Path.Combine(AppData, "Game Stats", "0005000010101A00.xml")
        Assert.InRange(CInt(library.read_xml(stats, "Stats", "Total_Time")), 1, 60)
        Assert.InRange(Convert.ToDateTime(library.read_xml(stats, "Stats", "Last")), Date.Now.AddMinutes(-1), Date.Now)
    End Sub
End Class
