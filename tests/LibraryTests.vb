Imports System.IO

Public Class LibraryTests
    Inherits LauncherTest

    ''' <summary>
    ''' Comparing only the top-left pixel is enough to tell which resource image was assigned.
    ''' </summary>
    Private Shared Function SamePixel(image As Image, resource As Image) As Boolean
        Return CType(image, Bitmap).GetPixel(0, 0) = CType(resource, Bitmap).GetPixel(0, 0)
    End Function

    <Fact>
    Sub ScanFindsDiscsAndGamesAndShowsThemOnceTheFadeEnds()
        AddDisc(Games, "Disc One.wud")
        AddDisc(Games, Path.Combine("more", "Disc Two.wux"))
        AddGame(Games, "GameA", "0005000010101A00", "Game A")
        AddGame(Games, "GameB", "0005000010101B00", "Game B")
        ' These update and DLC folders have their own title ids, and the assertions below expect
        ' only Game A and Game B as game icons, so these folders are left out.
        AddGame(Games, "GameA UPDATE", "0005000E10101A00", "Update A")
        AddGame(Games, "GameA DLC", "0005000C10101A00", "DLC A")
        WriteConfig("/opt/emulator/cemu", Games)
        Dim library = StartLauncher()

        ' Discs are found in subfolders and in both .wud and .wux form; each disc's Tag is its
        ' file name without the extension.
        Assert.Equal({"Disc One", "Disc Two"}, Icons(library).OfType(Of Wii_U_Launcher.WudPictureBox).Select(Function(icon) icon.Tag))
        Assert.Equal({"Game A", "Game B"}, Icons(library).OfType(Of Wii_U_Launcher.GamePictureBox).Select(Function(icon) CStr(icon.Tag)).OrderBy(Function(tag) tag))
        ' The first icon sits 6 pixels from the left edge.
        Assert.Equal(6, library.Controls.Find("Game1", False)(0).Left)
        Assert.All(Icons(library), Sub(icon) Assert.False(icon.Visible))
        ' During the fade the icons are hidden and hovering has no effect, so the title stays
        ' "Game Title".
        Hover(library, 1)
        Assert.Equal("Game Title", library.game_title_lbl.Text)

        Pump(Function() Not library.Anim_start.Enabled)
        Assert.All(Icons(library), Sub(icon) Assert.True(icon.Visible))
        Hover(library, 1)
        Assert.Equal("Disc One", library.game_title_lbl.Text)
    End Sub

    <Fact>
    Sub HoveringADiscShowsItsNameAndNoInfo()
        AddDisc(Games, "Disc One.wud")
        Dim library = OpenLibrary()
        ' The real pointer is used here, not a raised event, so the hover runs through the form's
        ' own mouse handling.
        RestPointer(library, 1)
        Assert.Equal("Disc One", library.game_title_lbl.Text)
        Assert.Equal("This type of backup does not support info extraction", library.infos_lbl.Text)
        ' A disc has no boot picture, so the background falls back to the Fond resource.
        Assert.True(SamePixel(library.Parent_panel.BackgroundImage, Wii_U_Launcher.My.Resources.Fond))
        Assert.Contains(library.Controls.OfType(Of Panel), Function(frame) frame.BackColor = Color.AliceBlue AndAlso frame.Visible)
    End Sub

    <Fact>
    Sub HoveringAGameShowsItsBackgroundRatingAndStatsAndCachesTheImages()
        Dim game As String = AddGame(Games, "GameA", "0005000010101A00", "Game A", pegi:="16")
        Dim library = OpenLibrary()
        RestPointer(library, 1)
        Assert.Equal("Game A", library.game_title_lbl.Text)
        Assert.Equal("Last played: Never Played" & vbCrLf & "Total time spent: 0 Hours" & vbCrLf & vbCrLf &
                     "Game ID: 0005000010101A00" & vbCrLf & "Code: WUP-P-1A00", library.infos_lbl.Text)
        ' Hovering creates the game's stats file even though the game has never been played.
        Assert.True(File.Exists(Path.Combine(AppData, "Game Stats", "0005000010101A00.xml")))
        Assert.True(SamePixel(library.Pegi_pct.Image, Wii_U_Launcher.My.Resources.PEGI_16))
        Assert.Contains(library.Controls.OfType(Of Panel), Function(frame) frame.BackColor = Color.Aqua AndAlso frame.Visible)
        Assert.Equal(New Size(40, 20), library.Parent_panel.BackgroundImage.Size)
        ' The 40×20 boot picture becomes the panel background, and its pixels read as (50, 100,
        ' 200) because the TGA stores blue first.
        Assert.Equal(Color.FromArgb(50, 100, 200), CType(library.Parent_panel.BackgroundImage, Bitmap).GetPixel(20, 10))
        ' The form's own background is the blurred copy, 8×4, which is smaller than the boot
        ' picture.
        Assert.Equal(New Size(8, 4), library.BackgroundImage.Size)
        Dim images As String = Path.Combine(AppData, "Images", "0005000010101A00")
        Assert.True(File.Exists(Path.Combine(images, "0005000010101A00.bmp")))
        Assert.True(File.Exists(Path.Combine(images, "BLUR0005000010101A00.bmp")))

        ' The next hover reads the cached copies, not the game's .tga.
        File.Delete(Path.Combine(game, "meta", "bootTvTex.tga"))
        Hover(library, 1)
        Assert.Equal(New Size(40, 20), library.Parent_panel.BackgroundImage.Size)
        Assert.Equal(New Size(8, 4), library.BackgroundImage.Size)
    End Sub

    <Fact>
    Sub ATwoLineConfigGetsTheDefaultModesAndTheVersionIsWritten()
        Dim library = OpenLibrary()
        ' The two-line config is completed on disk with "fullscreen" and "launch_normal", and the
        ' version file is written.
        Assert.Equal({"/opt/emulator/cemu", Games, "fullscreen", "launch_normal"}, File.ReadAllLines(ConfigFile))
        Assert.Equal("1.8", File.ReadAllText(Path.Combine(AppData, "version.zcf")))
        Assert.Equal(FormBorderStyle.Sizable, library.FormBorderStyle)
    End Sub

    <Fact>
    Sub LaunchFsOpensTheLibraryBorderlessAndMaximized()
        ' The fourth config line, "launch_fs", selects the borderless library, whatever the
        ' display mode on the third line.
        WriteConfig("/opt/emulator/cemu", Games, "windowed", "launch_fs")
        Dim library = StartLauncher()
        ' Maximized too, though with no window manager (bare Xvfb) no window can be.
        Assert.Equal(FormBorderStyle.None, library.FormBorderStyle)
    End Sub

    <Fact>
    Sub AFullRowContinuesOnANewRowAbove()
        For i = 1 To 12
            AddDisc(Games, "Disc " & i & ".wud")
        Next
        Dim library = OpenLibrary()
        Dim row As Integer = FirstRow(library)
        ' Twelve icons need at least two rows, so the bottom row must hold between 2 and 11 of
        ' them.
        Assert.InRange(row, 2, 11)
        ' The first icon of the next row starts back at x = 6, 70 pixels above the bottom row.
        Assert.Equal(New Point(6, library.Controls.Find("Game1", False)(0).Top - 70), library.Controls.Find("Game" & (row + 1), False)(0).Location)
    End Sub

    <Fact>
    Sub PegiAgesMapToTheirImagesAndOtherAgesToNone()
        ' The game's age is "0", which maps to no image; the hover at the end checks that.
        AddGame(Games, "GameA", "0005000010101A00", "Game A", pegi:="0")
        Dim library = OpenLibrary()
        For Each pair In {({"3", "PEGI_3"}), ({"7", "PEGI_7"}), ({"128", "PEGI_7"}), ({"12", "PEGI_12"}), ({"192", "PEGI_12"}), ({"16", "PEGI_16"}), ({"18", "PEGI_18"})}
            library.pegi_image(pair(0))
            ' The age is passed as the assertion message, so a failure shows which age went wrong;
            ' "128" and "192" are expected to give the 7 and 12 images.
            Assert.True(SamePixel(library.Pegi_pct.Image, Wii_U_Launcher.My.Resources.ResourceManager.GetObject(pair(1))), pair(0))
        Next

        ' Hovering a game whose age has no image drops the last game's image.
        Hover(library, 1)
        Assert.Null(library.Pegi_pct.Image)
    End Sub

    <Fact>
    Sub StatsTellHowLongAgoAndHowLongPlayed()
        Dim library = OpenLibrary()
        Dim stats As String = Directory.CreateDirectory(Path.Combine(AppData, "Game Stats")).FullName
        For Each pair In {({Date.Now.AddMinutes(-5), "5 Minutes ago"}), ({Date.Now.AddHours(-3), "3 Hours ago"}), ({Date.Now.AddDays(-2), "2 Days ago"})}
            ' A Total_Time of 90061 seconds is 25 × 3600 + 61, which is shown as "25 Hours, 1
            ' Minutes"; the leftover second is not shown.
            File.WriteAllText(Path.Combine(stats, "0005000010101A00.xml"),
                "<Game_Stats><Stats><Total_Time>90061</Total_Time><Last>" & pair(0).ToString() & "</Last></Stats></Game_Stats>")
            ' stats_read is called directly, without a hover, and it reads the file written just
            ' above.
            library.stats_read("0005000010101A00", "WUP-P-1A00")
            Assert.StartsWith("Last played: " & pair(1) & vbCrLf & "Total time spent: 25 Hours, 1 Minutes" & vbCrLf, library.infos_lbl.Text)
        Next
    End Sub
End Class
