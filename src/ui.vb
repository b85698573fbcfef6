Imports Paloma
Imports System.Drawing.Drawing2D
Imports System.Net
Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Runtime.InteropServices
Imports BunifuAnimatorNS
Imports System.Xml
Imports System.Threading
Imports Microsoft.Xna.Framework.Input
Imports Microsoft.Win32
Imports Wii_U_Launcher.WudPictureBox

''' <summary>
''' Main launcher window: it reads paths and display options from a config file in the user's
''' application data folder, builds a grid of 64x64 game boxes from disc-image files and from title
''' folders containing meta/meta.xml, fades itself in, and then reveals the boxes and wires their
''' hover and click handlers. Hovering a box draws a frame around it and fills the side panel with
''' title, background art, rating image and play statistics; clicking starts the configured
''' executable with the game's path, hides the window and polls until that process is gone. Boxes
''' are named "Game1".."GameN" in creation order, disc images first, and the gamepad timer moves
''' current_selected through those numbers while reusing the same hover and click handlers. Play
''' time for folder games is measured from click to process exit and summed in a per-title XML file.
''' A background worker compares the running version with a downloaded one and can hand over to a
''' downloaded updater.
''' </summary>
Public Class ui
    ''' <summary>
    ''' Edge-detection flags for Xinput_Tick: each is set to 1 while its button is held and reset to
    ''' 0 on release. A button held for ten ticks therefore triggers its action once, not ten times.
    ''' </summary>
    Dim d_up_count As Integer = 0, d_down_count As Integer = 0, d_left_count As Integer = 0, d_right_count As Integer = 0, a_btn_count As Integer = 0
    ' variables \
    Dim games_list As New List(Of String)
    ''' <summary>
    ''' games_list entries have the form "path|name", where name is also the box Tag, so every
    ''' lookup matches with EndsWith("|" &amp; Tag). game_dirs holds the top-level folders of
    ''' games_folder whose paths contain neither UPDATE nor DLC.
    ''' </summary>
    Dim game_dirs As New List(Of String)
    Dim games_folder As String
    ''' <summary>
    ''' Filled from the first two config lines by load_settings. Both are used without further
    ''' checks by load_games and Launch_Game.
    ''' </summary>
    Dim cemu_exe As String
    Dim last_pos_x As Integer = 0
    ''' <summary>
    ''' Horizontal step between boxes; every branch that uses it sets it to 70 first.
    ''' </summary>
    Dim add As Integer
    ''' <summary>
    ''' Layout cursor shared by wud_games and load_games, so disc-image boxes and folder boxes
    ''' continue the same rows. Rows move upward: each wrap subtracts 70 from last_pos_y. In
    ''' launch_fs mode load_settings resets the starting y to Size.Height - 70 after maximizing.
    ''' </summary>
    Dim last_pos_y As Integer = Size.Height + 130
    ''' <summary>
    ''' Running row-width counter compared against Me.Width - Right_Panel.Width - 20. The first box
    ''' adds 6 and each later box in the row adds 90. Example: with a limit of 500, boxes are added
    ''' at totals 6, 96, 186, 276, 366, 456 and 546, so the row holds 7 boxes and the 8th wraps.
    ''' </summary>
    Dim total_x As Integer
    ''' <summary>
    ''' Third config line; the value "fullscreen" makes both click handlers append -f to the launch
    ''' arguments.
    ''' </summary>
    Dim fs_mode As String
    Const nl As String = vbCrLf
    ''' <summary>
    ''' Compared with the downloaded version by chk_updt_DoWork and written to version.zcf by
    ''' load_settings.
    ''' </summary>
    Public ver As String = "1.8"
    ''' <summary>
    ''' Highlight frame behind the hovered box. A hover disposes the old frame and builds a new one;
    ''' mouse leave and hover_selected only hide it and remove it from Controls.
    ''' </summary>
    Dim cadre As Panel
    Dim game_boot As String
    ''' <summary>
    ''' Session started by PictureBoxClick through begin_counting and consumed by save_time.
    ''' game_boot = Nothing means no session is open.
    ''' </summary>
    Dim game_id_boot As String

    ''' <summary>
    ''' Turns True at the first row wrap. From then on row_games stops growing, so it equals the
    ''' number of boxes in the bottom row, which is the step used by d_up and d_down.
    ''' </summary>
    Dim exceed_rows As Boolean
    ' SDR CustomPicturebox Info Container
    Dim row_games As Integer ' How many games until the grid overflows
    ''' <summary>
    ''' Box names run "Game1".."GameN" in this counter's order, and a_btn and hover_selected find
    ''' boxes by these names.
    ''' </summary>
    Dim total_games As Integer ' Total of games -> name of the pct box
    ''' <summary>
    ''' Because wud_games runs before the folder scan, numbers 1..total_wud are always WudPictureBox
    ''' and higher numbers are GamePictureBox.
    ''' </summary>
    Dim total_wud As Integer ' Total of WUD games
    ''' <summary>
    ''' 0 means nothing is selected yet: a_btn exits, d_right moves to 1, and d_left does nothing.
    ''' </summary>
    Dim current_selected As Integer = 0 ' Current selected box

    ''' <summary>
    ''' Settings must load before games, because load_games needs games_folder and the launch_fs
    ''' starting row. The boxes stay hidden until the fade timer finishes and calls animation().
    ''' </summary>
    Private Sub ui_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DoubleBuffered = True ' Enable double buffering
        Text = Text & " " & ver


        load_settings() ' Load all settings of starting
        load_games() ' We load games boxes
        ' Anim_start raises Opacity in steps and ends by calling animation(), which shows the
        ' boxes and starts gamepad polling.
        Anim_start.Start()

        ' The boxes are added to the form's own Controls, so pushing the panel to the bottom of
        ' the z-order keeps them drawn above it.
        Parent_panel.SendToBack()
        ' Set he sizes and positions of controls
        center_title()
        Icon = My.Resources.icon_sdr
        ' An updater.exe left by a previous update is removed before the update check runs and may
        ' download a new one.
        delete_updater()
        ' The check runs on a worker thread; its status texts reach Support_lb through
        ' chk_updt_ProgressChanged.
        chk_updt.RunWorkerAsync()

    End Sub

    ' Loading & Configuration settings
    Sub delete_updater()
        Dim up_path = Application.StartupPath & "\updater.exe"
        If IO.File.Exists(up_path) Then
            IO.File.Delete(up_path)
        End If
    End Sub
    Sub center_title()
        ' Centers the label horizontally inside Right_Panel; it is called again after each title
        ' change.
        game_title_lbl.Left = (Right_Panel.Width / 2) - (game_title_lbl.Width / 2)
    End Sub
    ''' <summary>
    ''' Config layout by line index: 0 executable path, 1 games folder, 2 display mode ("fullscreen"
    ''' or anything else), 3 launch mode ("launch_fs" or anything else). With fewer than four lines
    ''' the file is rewritten with defaults after the first two and this method runs again. The
    ''' rewritten file has four lines, so the second pass takes the Else branch. A missing file
    ''' makes the StreamReader throw, and a file with fewer than two lines fails on Lines(1).
    ''' </summary>
    Sub load_settings()
        ' Loading cemu & games settings.
        Dim appdata As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        ' We open selected file \
        Dim setting_file As String = appdata & "\config.zcf"
        Dim sr As StreamReader = New StreamReader(setting_file)
        ' We store all the liens of the config.zcf \
        Dim lines As New TextBox()
        ' A TextBox is used only to split the text: its Lines property breaks the content at line
        ' endings.
        lines.Text = sr.ReadToEnd()
        ' We close the reading file \
        sr.Close()
        cemu_exe = lines.Lines(0)
        games_folder = lines.Lines(1)
        If lines.Lines.Count < 4 Then
            Dim writer As New StreamWriter(setting_file)
            ' We create the simple config file
            Dim default_config As String = cemu_exe & nl & games_folder & nl & "fullscreen" & nl & "launch_normal"
            writer.Write(default_config)
            writer.Close()
            ' This recursive call re-reads the file just written, which now has all four lines.
            load_settings()
        Else
            ' Borderless and maximized; the first grid row is then placed 70 pixels above the
            ' maximized bottom edge.
            If lines.Lines(3) = "launch_fs" Then
                Me.FormBorderStyle = FormBorderStyle.None
                Me.WindowState = FormWindowState.Maximized
                last_pos_y = Size.Height - 70

            Else
                ' Normal mode
            End If
            fs_mode = lines.Lines(2)
            ' We store the launcher version in the version file
            Dim version_file As String = appdata & "\version.zcf"
            ' The empty file is created if needed and then overwritten below with the current ver,
            ' so it always ends up holding just that string.
            If Not IO.File.Exists(version_file) Then
                Dim version_stream As New FileStream(version_file, FileMode.Create)
                version_stream.Close()
            End If
            Dim version_writer As New StreamWriter(version_file)
            version_writer.Write(ver)
            version_writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Scans games_folder and all its subfolders, first for *.wud and then for *.wux files. Each
    ''' file gets a hidden WudPictureBox with the generic disc image, and the box Tag is the file
    ''' name without extension. The three branches place the first box of the grid, add a box to the
    ''' current row, or start a new row.
    ''' </summary>
    Sub wud_games()
        Dim extensions As String() = New String() {"*.wud", "*.wux"}

        For Each ext In extensions
            Dim wud_array() As String = IO.Directory.GetFiles(games_folder, ext, IO.SearchOption.AllDirectories)

            For Each element In wud_array
                Dim name_out As String = IO.Path.GetFileNameWithoutExtension(element)
                ' The full file path before the bar is what WudClick passes to the executable.
                games_list.Add(element & "|" & name_out)
                total_games += 1
                total_wud += 1
                Dim sdr As New WudPictureBox()
                ' Give name
                sdr.Name = "Game" & total_games
                ' size
                sdr.Size = New Size(64, 64)
                ' last_pos_x is 0 only before the very first box of the whole grid, since every
                ' branch leaves it at 6 or more. This branch therefore runs once, across both
                ' scans.
                If last_pos_x = 0 Then
                    sdr.Location = New Point(6, last_pos_y) ' 6 because of game size + 4 at beginning
                    total_x += 6
                    last_pos_x = sdr.Location.X
                    last_pos_y = sdr.Location.Y
                    sdr.BorderStyle = BorderStyle.FixedSingle
                    sdr.SizeMode = PictureBoxSizeMode.StretchImage
                    sdr.Image = My.Resources.wudx
                    sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                    sdr.Tag = name_out ' We don't give de string path, it's not neede because we use the name of the game as id.
                    ' Setting mouse hand icon
                    sdr.Cursor = Cursors.Hand
                    ' Define visibility to false
                    sdr.Visible = False
                    ' Register control to form
                    Me.Controls.Add(sdr)
                    ' row_games counts boxes only until the first wrap, giving the width of the
                    ' bottom row.
                    If exceed_rows = False Then
                        row_games += 1
                    End If
                Else
                    ' Fits in the current row: the box goes 70 pixels to the right of the previous
                    ' one.
                    If total_x <= Me.Width - Right_Panel.Width - 20 Then
                        add = 70
                        sdr.Location = New Point(last_pos_x + add, last_pos_y)
                        total_x += 90
                        last_pos_x = last_pos_x + add
                        last_pos_y = sdr.Location.Y
                        sdr.BorderStyle = BorderStyle.FixedSingle
                        sdr.SizeMode = PictureBoxSizeMode.StretchImage
                        sdr.Image = My.Resources.wudx
                        sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                        sdr.Tag = name_out ' We don't give de string path, it's not neede because we use the name of the game as id.
                        ' Setting mouse hand icon
                        sdr.Cursor = Cursors.Hand
                        ' Define visibility to false
                        sdr.Visible = False
                        ' Register control to form
                        Me.Controls.Add(sdr)
                        If exceed_rows = False Then
                            row_games += 1
                        End If
                    Else
                        ' Starts a new row 70 pixels above the previous one at x = 6. Because
                        ' boxes are anchored Bottom|Left, the grid stays pinned to the lower-left
                        ' corner on resize. Here total_x restarts at 6, while the equivalent
                        ' branch in load_games restarts it at 70.
                        exceed_rows = True
                        total_x = 0
                        last_pos_x = 6
                        last_pos_y -= 70
                        add = 70
                        sdr.Image = My.Resources.wudx
                        sdr.Location = New Point(6, last_pos_y) ' 6 because of game size + 4 at beginning
                        total_x += sdr.Location.X
                        last_pos_y = sdr.Location.Y
                        sdr.BorderStyle = BorderStyle.FixedSingle
                        sdr.SizeMode = PictureBoxSizeMode.StretchImage
                        sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                        sdr.Tag = name_out ' We don't give de string path, it's not neede because we use the name of the game as id.
                        ' Setting mouse hand icon
                        sdr.Cursor = Cursors.Hand
                        ' Define visibility to false
                        sdr.Visible = False
                        ' Register control to form
                        Me.Controls.Add(sdr)
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Looks up the entry whose name part equals the box Tag, strips "|name" to get the image file
    ''' path, and starts the executable with -g "path" (plus -f in fullscreen mode). Every matching
    ''' entry launches, so two images with the same file name both start. Unlike PictureBoxClick it
    ''' calls no begin_counting, so save_time records nothing for disc images.
    ''' </summary>
    Private Sub WudClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim game_box As WudPictureBox = CType(sender, WudPictureBox)
        Dim identifier_string As String = CType(game_box.Tag, String)
        For Each element As String In games_list
            If (element).EndsWith("|" & identifier_string) Then
                element = element.Replace("|" & identifier_string, "")
                Dim game_launcher As New ProcessStartInfo
                game_launcher.FileName = cemu_exe

                If fs_mode = "fullscreen" Then
                    Dim launch_fs As String = " -g " & Chr(34) & element & Chr(34) & " -f"
                    Launch_Game(launch_fs)
                Else
                    Dim launch_window As String = " -g " & Chr(34) & element & Chr(34)
                    Launch_Game(launch_window)

                End If
                ' cemu_track polls for the process exit; gamepad polling stops so the pad doesn't
                ' move the selection during play.
                cemu_track.Start()
                Xinput.Stop()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Disc images have no metadata, so a hover resets both backgrounds to the default resource and
    ''' shows a fixed text. The frame and title handling match PictureBoxMouse, but here the frame
    ''' is AliceBlue rather than Aqua.
    ''' </summary>
    Private Sub WudMouse(ByVal sender As Object, ByVal e As EventArgs)

        ' Previous backgrounds may be bitmaps loaded by setbackimage, so they are disposed before
        ' being replaced.
        If Parent_panel.BackgroundImage IsNot Nothing Then
            Parent_panel.BackgroundImage.Dispose()
        End If
        If BackgroundImage IsNot Nothing Then
            BackgroundImage.Dispose()
        End If
        Parent_panel.BackgroundImage = My.Resources.Fond
        BackgroundImage = My.Resources.Fond
        infos_lbl.Text = "This type of backup does not support info extraction"

        Dim game_box As WudPictureBox = CType(sender, WudPictureBox)
        ' The frame is 69x69. Half the offset is 2.5, which VB rounds to 2 when it converts to
        ' Point, so the frame sits 2 pixels up and left of the box and extends 3 pixels past its
        ' right and bottom edges.
        Dim offsetSize As New Size(5, 5)
        If cadre IsNot Nothing Then cadre.Dispose()
        cadre = New Panel()
        cadre.Size = game_box.Size + offsetSize
        cadre.BackColor = Color.AliceBlue
        cadre.Location = game_box.Location - New Point(offsetSize.Width / 2, offsetSize.Height / 2)

        Dim oBunifuElipse As New Bunifu.Framework.UI.BunifuElipse()
        ' Gives the frame rounded corners with radius 3.
        oBunifuElipse.ApplyElipse(cadre, 3)
        cadre.Visible = False
        Controls.Add(cadre)
        ' Under Mono the frame's window would be created on top of the icon when shown, and the
        ' pointer would leave the icon and hover it again: create it now, while hidden.
        Dim cadre_handle As IntPtr = cadre.Handle
        ' The frame goes above all controls and the box above the frame, so only the frame's rim
        ' shows around the icon.
        cadre.BringToFront()
        game_box.BringToFront()
        cadre.Visible = True

        ' The label is set to the Tag itself, and only when games_list contains a matching entry.
        Dim identifier_string As String = CType(game_box.Tag, String)
        For Each element As String In games_list
            If (element).EndsWith("|" & identifier_string) Then
                element = element.Replace("|" & identifier_string, "")
                game_title_lbl.Text = identifier_string
            End If
        Next
        center_title()
    End Sub

    ''' <summary>
    ''' Called once from animation(). A second call would attach every handler again, so each event
    ''' would run twice.
    ''' </summary>
    Sub events_wud()
        Dim usages = From c As WudPictureBox In Controls.OfType(Of WudPictureBox)()
        For Each mypict As WudPictureBox In usages
            AddHandler mypict.MouseHover, AddressOf WudMouse
            AddHandler mypict.MouseClick, AddressOf WudClick
            AddHandler mypict.MouseLeave, AddressOf PctMouseLeave
        Next
    End Sub
    ''' <summary>
    ''' Disc images are scanned first so they take the lowest box numbers. The UPDATE and DLC
    ''' filters are case-sensitive substring tests on the full folder path.
    ''' </summary>
    Sub load_games()
        wud_games()

        Dim dir_array() As String = IO.Directory.GetDirectories(games_folder)
        For Each game In dir_array
            If Not game.Contains("UPDATE") Then
                If Not game.Contains("DLC") Then
                    game_dirs.Add(game)
                End If
            End If
        Next

        For Each game_folder_path In game_dirs
            ' Every subfolder at any depth is examined. The Contains test is a quick filter, and
            ' the exact Name check below keeps only folders named exactly meta.
            Dim sub_dirs() As String = IO.Directory.GetDirectories(game_folder_path, "*", IO.SearchOption.AllDirectories)
            For Each sub_dir In sub_dirs
                If sub_dir.Contains("meta") Then
                    Dim list_name As String
                    Dim dnInfo As DirectoryInfo = New DirectoryInfo(sub_dir)

                    If dnInfo.Name = "meta" Then
                        Dim xml_path = sub_dir & "\meta.xml"
                        ' The box name comes from shortname_en under menu in meta.xml. If the
                        ' element is missing, read_name returns Nothing and the Tag is Nothing
                        ' too.
                        list_name = read_name(xml_path)
                        ' The top-level game folder is stored, not the meta folder, so
                        ' PictureBoxClick and PictureBoxMouse can search it again for meta and
                        ' code.
                        games_list.Add(game_folder_path & "|" & list_name)

                        total_games += 1
                        ' The icon is decoded from iconTex.tga next to meta.xml and copied into a
                        ' Bitmap.
                        Dim MyBitMap_TGA As New System.Drawing.Bitmap(TargaImage.LoadTargaImage(sub_dir & "\iconTex.tga"))

                        Dim sdr As New GamePictureBox()
                        ' Give name
                        sdr.Name = "Game" & total_games
                        ' size
                        sdr.Size = New Size(64, 64)
                        ' Same three-way layout as wud_games, working on the same shared cursor
                        ' fields, so folder boxes continue the row the disc images left.
                        If last_pos_x = 0 Then


                            sdr.Location = New Point(6, last_pos_y) ' 6 because of game size + 4 at beginning
                            total_x += 6
                            last_pos_x = sdr.Location.X
                            last_pos_y = sdr.Location.Y
                            sdr.BorderStyle = BorderStyle.FixedSingle
                            sdr.SizeMode = PictureBoxSizeMode.StretchImage
                            sdr.Image = MyBitMap_TGA
                            sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                            sdr.Tag = list_name ' We don't give de string path, it's not neede because we use the name of the game as id.
                            ' Setting mouse hand icon
                            sdr.Cursor = Cursors.Hand
                            ' Define visibility to false
                            sdr.Visible = False
                            ' Register control to form
                            Me.Controls.Add(sdr)
                            If exceed_rows = False Then
                                row_games += 1
                            End If
                        Else
                            If total_x <= Me.Width - Right_Panel.Width - 20 Then
                                add = 70

                                sdr.Location = New Point(last_pos_x + add, last_pos_y)
                                total_x += 90
                                last_pos_x = last_pos_x + add

                                last_pos_y = sdr.Location.Y
                                sdr.BorderStyle = BorderStyle.FixedSingle
                                sdr.SizeMode = PictureBoxSizeMode.StretchImage
                                sdr.Image = MyBitMap_TGA
                                sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                                sdr.Tag = list_name ' We don't give de string path, it's not neede because we use the name of the game as id.
                                ' Setting mouse hand icon
                                sdr.Cursor = Cursors.Hand
                                ' Define visibility to false
                                sdr.Visible = False
                                ' Register control to form
                                Me.Controls.Add(sdr)
                                If exceed_rows = False Then
                                    row_games += 1
                                End If

                            Else
                                ' New row 70 pixels higher at x = 6; total_x restarts at 70 here.
                                exceed_rows = True
                                total_x = 0
                                last_pos_x = 6
                                last_pos_y -= 70
                                add = 70

                                sdr.Location = New Point(6, last_pos_y) ' 6 because of game size + 4 at beginning
                                total_x += 70


                                last_pos_y = sdr.Location.Y
                                sdr.BorderStyle = BorderStyle.FixedSingle
                                sdr.SizeMode = PictureBoxSizeMode.StretchImage
                                sdr.Image = MyBitMap_TGA
                                sdr.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
                                sdr.Tag = list_name ' We don't give de string path, it's not neede because we use the name of the game as id.
                                ' Setting mouse hand icon
                                sdr.Cursor = Cursors.Hand
                                ' Define visibility to false
                                sdr.Visible = False
                                ' Register control to form
                                Me.Controls.Add(sdr)

                            End If
                        End If

                    End If
                End If
            Next

        Next
    End Sub
    ''' <summary>
    ''' Shows every box through the transition component in turn, disc images first. Only after all
    ''' are visible are the hover and click handlers attached and gamepad polling started, so
    ''' nothing reacts to a box still hidden.
    ''' </summary>
    Sub animation()

        Dim usages = From c As WudPictureBox In Controls.OfType(Of WudPictureBox)()

        For Each mypict As WudPictureBox In usages
            Me.transparent_transisition.ShowSync(mypict)
        Next

        Dim usage = From c As GamePictureBox In Controls.OfType(Of GamePictureBox)()
        For Each mypict As GamePictureBox In usage
            Me.transparent_transisition.ShowSync(mypict)
        Next
        events_pct()
        events_wud()
        Xinput.Start()
    End Sub

    ''' <summary>
    ''' Attaches hover, click and leave handlers to every GamePictureBox; called once, from
    ''' animation().
    ''' </summary>
    Sub events_pct()
        Dim usages = From c As GamePictureBox In Controls.OfType(Of GamePictureBox)()
        For Each mypict As GamePictureBox In usages
            AddHandler mypict.MouseHover, AddressOf PictureBoxMouse
            AddHandler mypict.MouseClick, AddressOf PictureBoxClick
            AddHandler mypict.MouseLeave, AddressOf PctMouseLeave
        Next
    End Sub
    ''' <summary>
    ''' Hides the frame and detaches it from Controls without disposing it; the next hover disposes
    ''' it before building a new one.
    ''' </summary>
    Private Sub PctMouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        If Me.Controls.Contains(cadre) Then
            cadre.Visible = False
            Me.Controls.Remove(cadre)
        End If

    End Sub
    ''' <summary>
    ''' Resolves the box Tag to its top-level game folder and walks all its subfolders. A folder
    ''' named exactly meta supplies title_id and opens a timing session. Any folder whose path
    ''' contains "code" has each *.rpx directly inside it launched. The order of both actions
    ''' follows the order GetDirectories returns.
    ''' </summary>
    Private Sub PictureBoxClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim img As GamePictureBox = CType(sender, GamePictureBox)
        Dim path_key As String = img.Tag
        For Each line As String In games_list
            If (line).EndsWith("|" & path_key) Then
                line = line.Replace("|" & path_key, "")

                Dim my_dirs() As String = IO.Directory.GetDirectories(line, "*", IO.SearchOption.AllDirectories)
                For Each sub_dir As String In my_dirs
                    If New DirectoryInfo(sub_dir).Name = "meta" Then
                        Dim xml_path_m = sub_dir & "\meta.xml"
                        Dim game_id_m As String = read_xml(xml_path_m, "menu", "title_id")
                        ' The start time is stored as a string in the current culture's format;
                        ' save_time parses it back with Convert.ToDateTime in the same culture.
                        Dim game_boot_time As String = DateTime.Now.ToString()
                        begin_counting(game_id_m, game_boot_time)
                    End If
                    If sub_dir.Contains("code") Then
                        Dim exe_path As String() = IO.Directory.GetFiles(sub_dir, "*.rpx", IO.SearchOption.TopDirectoryOnly)
                        For Each path In exe_path
                            If fs_mode = "fullscreen" Then
                                Dim launch_fs As String = "-g " & Chr(34) & path & Chr(34) & " -f"
                                Launch_Game(launch_fs)
                            Else
                                Dim launch_window As String = "-g " & Chr(34) & path & Chr(34)
                                Launch_Game(launch_window)
                            End If


                            ' Runs once per launched .rpx, restarting the same timers.
                            cemu_track.Start()
                            Xinput.Stop()
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Starts the executable with the given argument string, using its own folder as the working
    ''' directory. If Process.Start throws, the message is shown and the form stays visible; the
    ''' callers still start cemu_track, whose next tick finds no process, restores the idle view and
    ''' lets save_time record the short session.
    ''' </summary>
    Sub Launch_Game(ByVal arguments)
        ' Dims
        Dim cemu_info As New System.IO.FileInfo(cemu_exe)
        Dim cemu_dir As String = cemu_info.Directory.ToString()
        ' Cemu Launch \
        Dim cemu_start As New ProcessStartInfo(cemu_info.FullName, CStr(arguments))
        cemu_start.WorkingDirectory = cemu_dir
        Try
            Process.Start(cemu_start)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        ' The window is hidden only after a successful start and reappears from cemu_track_Tick.
        Me.Hide()
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Hover for folder games. It frames the box, then searches the game folder for meta/meta.xml
    ''' to load the cached or freshly built backgrounds, the title, the rating image and the stats
    ''' text.
    ''' </summary>
    Private Sub PictureBoxMouse(ByVal sender As Object, ByVal e As EventArgs)
        If Parent_panel.BackgroundImage IsNot Nothing Then

            Parent_panel.BackgroundImage.Dispose()

        End If
        If BackgroundImage IsNot Nothing Then
            BackgroundImage.Dispose()
        End If
        ' The previous rating image is disposed and cleared so an unmatched rating in pegi_image
        ' leaves the box empty.
        If Pegi_pct.Image IsNot Nothing Then
            Pegi_pct.Image.Dispose()
            Pegi_pct.Image = Nothing ' an age with no image of its own then shows none, not a disposed one
        End If
        Dim game_box As PictureBox = CType(sender, PictureBox)

        If cadre IsNot Nothing Then cadre.Dispose()
        cadre = New Panel()
        Dim offsetSize As New Size(5, 5)
        cadre.Size = game_box.Size + offsetSize
        ' Aqua frames mark folder games; disc images get AliceBlue.
        cadre.BackColor = Color.Aqua
        cadre.Location = game_box.Location - New Point(offsetSize.Width / 2, offsetSize.Height / 2)

        Dim oBunifuElipse As New Bunifu.Framework.UI.BunifuElipse()
        oBunifuElipse.ApplyElipse(cadre, 3)
        cadre.Visible = False
        Controls.Add(cadre)
        ' Under Mono the frame's window would be created on top of the icon when shown, and the
        ' pointer would leave the icon and hover it again: create it now, while hidden.
        Dim cadre_handle As IntPtr = cadre.Handle
        cadre.BringToFront()
        game_box.BringToFront()
        cadre.Visible = True

        Dim path_key As String = game_box.Tag
        For Each line As String In games_list
            If (line).EndsWith("|" & path_key) Then
                line = line.Replace("|" & path_key, "")

                Dim my_dirs() As String = IO.Directory.GetDirectories(line, "*", IO.SearchOption.AllDirectories)
                For Each sub_dir As String In my_dirs

                    If sub_dir.Contains("meta") Then
                        Dim dnInfo As DirectoryInfo = New DirectoryInfo(sub_dir)

                        If dnInfo.Name = "meta" Then

                            ' title_id is the key for both the image cache folder and the stats
                            ' file name.
                            Dim game_id As String = read_xml(sub_dir & "\meta.xml", "menu", "title_id")
                            setbackimage(game_id, sub_dir & "\bootTvTex.tga")
                            Dim title As String = path_key
                            ' A name stored over two lines is joined with a space for the one-line
                            ' label; the Tag keeps the original text.
                            If title.Contains(vbLf) Then
                                title = title.Replace(vbLf, " ")

                            End If
                            game_title_lbl.Text = title

                            center_title()

                            Dim app_code As String = read_xml(sub_dir & "\meta.xml", "menu", "product_code")
                            Dim pegi_check As String = read_xml(sub_dir & "\meta.xml", "menu", "pc_pegi_gen")
                            ' Failures in the rating or stats step are only written to debug
                            ' output, so the title and background set above remain.
                            Try
                                pegi_image(pegi_check)
                                stats_read(game_id, app_code)
                            Catch ex As Exception
                                Debug.WriteLine(ex.Message)
                            End Try

                        End If
                    End If

                Next

            End If
        Next

    End Sub
    ''' <summary>
    ''' Image cache under AppData\Images\&lt;id&gt;\ holding &lt;id&gt;.bmp and BLUR&lt;id&gt;.bmp.
    ''' The first hover decodes bootTvTex.tga, blurs it, assigns both images and saves them; later
    ''' hovers load the two saved files. Only the sharp file's existence is checked before both are
    ''' loaded.
    ''' </summary>
    Sub setbackimage(ByVal game_id As String, ByVal image_path As String)
        ' Image.FromFile and Image.Save take no backslash path under Mono.
        Dim images_dir As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "Images", game_id) & IO.Path.DirectorySeparatorChar
        If Not Directory.Exists(images_dir) Then
            Directory.CreateDirectory(images_dir)

        End If
        Dim save_location As String = images_dir & game_id & ".bmp"
        If (IO.File.Exists(save_location)) Then
            Dim blur_location As String = images_dir & "BLUR" & game_id & ".bmp"
            Parent_panel.BackgroundImage = Image.FromFile(save_location)
            Me.BackgroundImage = Image.FromFile(blur_location)
        Else

            Dim background As New System.Drawing.Bitmap(TargaImage.LoadTargaImage(image_path))
            Parent_panel.BackgroundImage = background
            Dim blur_image As System.Drawing.Bitmap = Image_Effects.blur_filter(background)
            BackgroundImage = blur_image
            Dim blur_location As String = images_dir & "BLUR" & game_id & ".bmp"
            ' The images are saved after being assigned, so the backgrounds show even when they
            ' come from the decode path.
            Parent_panel.BackgroundImage.Save(save_location, System.Drawing.Imaging.ImageFormat.Bmp)
            Me.BackgroundImage.Save(blur_location, System.Drawing.Imaging.ImageFormat.Bmp)
        End If
    End Sub
    ''' <summary>
    ''' Builds the stats text from AppData\Game Stats\&lt;id&gt;.xml, creating the file with zero
    ''' time on the first view. Example: Total_Time 93600 is 1 day 2 hours, shown as "26 Hours, 0
    ''' Minutes"; a last play 30 hours ago gives TotalDays 1.25, shown as "1 Days ago".
    ''' </summary>
    Sub stats_read(ByVal game_id, ByVal app_code)
        Dim stats_dir As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Game Stats\"
        If Not Directory.Exists(stats_dir) Then
            Directory.CreateDirectory(stats_dir)
        End If
        ' Checking of stats file
        Dim file_stats As String = stats_dir & game_id & ".xml"
        Dim last As String
        Dim total As String
        If Not File.Exists(file_stats) Then
            create_xml(file_stats, app_code)
            last = "Never Played"
            total = "0 Hours"
        Else
            ' read_xml returns an Object holding the element text, which VB converts to Integer
            ' here.
            Dim launch_time As Integer = read_xml(file_stats, "Stats", "Total_Time")
            Dim time As New TimeSpan(0, 0, launch_time)
            total = CStr(time.Hours + time.Days * 24) & " Hours, " & CStr(time.Minutes) & " Minutes"
            Dim last_launch As String = read_xml(file_stats, "Stats", "Last")
            ' "Never Played" is the placeholder create_xml writes; any other value is treated as a
            ' date string written by save_time.
            If last_launch <> "Never Played" Then
                Dim last_launch_date As DateTime = Convert.ToDateTime(last_launch)
                Dim now As DateTime = DateTime.Now
                Dim difference As TimeSpan = now - last_launch_date
                Dim hours_passed As Integer = Math.Truncate(difference.TotalHours)
                ' Under 1 hour shows minutes, under 24 hours shows whole hours, otherwise whole
                ' days, each truncated.
                If hours_passed < 24 Then
                    If hours_passed < 1 Then
                        last = Math.Truncate(difference.TotalMinutes) & " Minutes ago"
                    Else
                        last = hours_passed & " Hours ago"
                    End If
                Else
                    last = Math.Truncate(difference.TotalDays) & " Days ago"
                End If
            Else
                last = "Never Played"
            End If
        End If
        infos_lbl.Text = "Last played: " & last & vbCrLf & "Total time spent: " & total & vbCrLf & vbCrLf & "Game ID: " & game_id & nl & "Code: " & app_code

    End Sub
    ''' <summary>
    ''' Only records the session; no file is touched until save_time runs after the process exits.
    ''' </summary>
    Sub begin_counting(ByVal game_id, ByVal start_time)
        game_boot = start_time
        game_id_boot = game_id
    End Sub
    ''' <summary>
    ''' Adds the whole seconds between the recorded start and now to Total_Time and sets Last to
    ''' now. Example: start 10:00:00, now 11:15:30 adds 4530. The session fields are cleared at the
    ''' end, so a later call with no new click exits at the first check.
    ''' </summary>
    Sub save_time()
        If game_boot Is Nothing Then Exit Sub
        Dim old_boot As DateTime = Convert.ToDateTime(game_boot)
        Dim now As DateTime = DateTime.Now
        Dim difference As TimeSpan = now - old_boot
        Dim second_passed As String = Math.Truncate(difference.TotalSeconds)
        Dim stats_dir As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Game Stats\"
        Dim file_stats As String = stats_dir & game_id_boot & ".xml"
        ' A game clicked before any hover has no stats file yet.
        If Not File.Exists(file_stats) Then
            Directory.CreateDirectory(stats_dir)
            ' The second argument only becomes an XML comment, so writing the title id here
            ' instead of the product code changes nothing that is read back.
            create_xml(file_stats, game_id_boot)
        End If
        Dim total As Integer = read_xml(file_stats, "Stats", "Total_Time")
        total = total + second_passed

        edit_xml(file_stats, "/Game_Stats/Stats/Last", now.ToString)
        edit_xml(file_stats, "/Game_Stats/Stats/Total_Time", total)
        game_boot = Nothing
        game_id_boot = Nothing
    End Sub
    ''' <summary>
    ''' Loads the file, replaces the text of the node at the XPath and saves it back.
    ''' SelectSingleNode returns Nothing when the path does not exist, and the assignment then
    ''' throws.
    ''' </summary>
    Sub edit_xml(ByVal file, ByVal node_to_edit, ByVal new_value)
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(file)

        Dim oldNode As XmlNode = xmlDoc.SelectSingleNode(node_to_edit)
        oldNode.InnerText = new_value

        xmlDoc.Save(file)
    End Sub
    ''' <summary>
    ''' Writes Game_Stats/Stats with Total_Time "0" and Last "Never Played", the values stats_read
    ''' and save_time expect. WriteEndDocument closes the still-open Game_Stats element.
    ''' </summary>
    Sub create_xml(ByVal xml_path, ByVal game_id)
        Dim settings As New Xml.XmlWriterSettings()
        settings.Indent = True
        Dim writer As Xml.XmlWriter = Xml.XmlWriter.Create(xml_path, settings)
        With writer
            .WriteStartDocument()
            .WriteComment("Valvitor XML File")
            .WriteComment(game_id)
            .WriteStartElement("Game_Stats")

            .WriteStartElement("Stats")

            .WriteStartElement("Total_Time")
            .WriteString("0")
            .WriteEndElement()

            .WriteStartElement("Last")
            .WriteString("Never Played")
            .WriteEndElement()
            .WriteEndElement()

            .WriteEndDocument()
            .Close()
        End With
    End Sub
    ''' <summary>
    ''' Maps the rating value from meta.xml to a bundled image; 128 and 192 share the 7 and 12
    ''' images. Any other value leaves the image unchanged, which after PictureBoxMouse is empty.
    ''' </summary>
    Sub pegi_image(ByVal age)
        If age = "3" Then
            Pegi_pct.Image = My.Resources.PEGI_3
        ElseIf age = "7" Or age = "128" Then
            Pegi_pct.Image = My.Resources.PEGI_7
        ElseIf age = "12" Or age = "192" Then
            Pegi_pct.Image = My.Resources.PEGI_12
        ElseIf age = "16" Then
            Pegi_pct.Image = My.Resources.PEGI_16
        ElseIf age = "18" Then
            Pegi_pct.Image = My.Resources.PEGI_18
        End If
    End Sub
    ''' <summary>
    ''' Returns the text of the first shortname_en child of the first menu element that has one, or
    ''' Nothing when there is none.
    ''' </summary>
    Private Function read_name(ByVal file As String)
        Dim name_stored

        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(file)

        Dim xmlNodeList As XmlNodeList = xmlDoc.GetElementsByTagName("menu")
        For Each myEleNode As XmlNode In xmlNodeList
            For Each innerNode In myEleNode.ChildNodes
                If innerNode.LocalName = "shortname_en" Then
                    name_stored = innerNode.InnerText
                    Return name_stored
                End If
            Next
        Next

        Return name_stored
    End Function
    ''' <summary>
    ''' Same search as read_name for any parent and child tag: only direct children of FirstParent
    ''' are checked, the first match in document order wins, and Nothing is returned if none
    ''' matches.
    ''' </summary>
    Function read_xml(ByVal xml_path As String, ByVal FirstParent As String, ByVal sub1 As String)
        Dim var_stored
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(xml_path)

        Dim xmlNodeList As XmlNodeList = xmlDoc.GetElementsByTagName(FirstParent)
        For Each myEleNode As XmlNode In xmlNodeList
            For Each innerNode In myEleNode.ChildNodes
                If innerNode.LocalName = sub1 Then
                    var_stored = innerNode.InnerText
                    Return var_stored
                End If
            Next
        Next

        Return var_stored
    End Function
    ''' <summary>
    ''' After the first tick the interval becomes 500 ms. Once no process with the looked-up name is
    ''' running, the window is restored to its idle state, polling stops, gamepad input resumes, and
    ''' the session time is saved.
    ''' </summary>
    Private Sub cemu_track_Tick(sender As Object, e As EventArgs) Handles cemu_track.Tick
        cemu_track.Interval = 500
        Dim processes() As Process = System.Diagnostics.Process.GetProcessesByName("cemu")

        If processes.Count <= 0 Then
            WindowState = FormWindowState.Normal
            Parent_panel.BackgroundImage = My.Resources.Fond
            BackgroundImage = My.Resources.Fond
            Me.Show()
            Pegi_pct.Image = Nothing
            infos_lbl.Text = "Game infos && stats"
            game_title_lbl.Text = "Game Title"
            center_title()
            ' Control timer.
            cemu_track.Stop()
            Xinput.Start()
            ' Save boot time
            save_time()
        End If
    End Sub

    ''' <summary>
    ''' Each tick raises Opacity by 0.1 following the listed values; on reaching 1 the timer stops
    ''' and animation() reveals the grid. A starting value outside the list matches no branch, and
    ''' the fade never completes.
    ''' </summary>
    Private Sub Anim_start_Tick(sender As Object, e As EventArgs) Handles Anim_start.Tick
        If Me.Opacity = 0 Then
            Me.Opacity = 0.1

        ElseIf Me.Opacity = 0.1 Then
            Me.Opacity = 0.2
        ElseIf Me.Opacity = 0.2 Then
            Me.Opacity = 0.3
        ElseIf Me.Opacity = 0.2 Then
            Me.Opacity = 0.3
        ElseIf Me.Opacity = 0.3 Then
            Me.Opacity = 0.4
        ElseIf Me.Opacity = 0.4 Then
            Me.Opacity = 0.5
        ElseIf Me.Opacity = 0.5 Then
            Me.Opacity = 0.6
        ElseIf Me.Opacity = 0.6 Then
            Me.Opacity = 0.7
        ElseIf Me.Opacity = 0.7 Then
            Me.Opacity = 0.8
        ElseIf Me.Opacity = 0.8 Then
            Me.Opacity = 0.9
        ElseIf Me.Opacity = 0.9 Then
            Me.Opacity = 1
            Anim_start.Stop()
            animation()
        End If
    End Sub

    Private Sub Support_lb_Click(sender As Object, e As EventArgs) Handles Support_lb.Click
        Process.Start("https://launcher-support.example/")
    End Sub

    Private Sub settings_pct_Click(sender As Object, e As EventArgs) Handles settings_pct.Click
        Settings.Show()
    End Sub

    ''' <summary>
    ''' Layout is suspended for the whole drag-resize and resumed once at the end, so it is not
    ''' recomputed at every step.
    ''' </summary>
    Private Sub ui_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Me.SuspendLayout()
    End Sub
    Private Sub ui_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Only sets the smoothing mode on this paint's Graphics; nothing is drawn here.
    ''' </summary>
    Private Sub ui_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighSpeed
    End Sub

    ''' <summary>
    ''' Closing this window for any other reason ends the whole application.
    ''' </summary>
    Private Sub ui_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Mono's Application.Exit closes this form again, so it is not called from there.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
    End Sub

    ''' <summary>
    ''' Polls player one every tick. The hint controls are shown only while a pad is connected, and
    ''' each button acts once per press thanks to the edge flags. Several buttons can act in the
    ''' same tick, in the order up, down, right, left, A.
    ''' </summary>
    Private Sub Xinput_Tick(sender As Object, e As EventArgs) Handles Xinput.Tick
        Dim state As GamePadState = GamePad.GetState(Microsoft.Xna.Framework.PlayerIndex.One)
        If state.IsConnected Then
            Nav_lbl.Visible = True
            launch_lbl.Visible = True
            A_xbox.Visible = True
            d_pad.Visible = True

            If state.DPad.Up = Microsoft.Xna.Framework.Input.ButtonState.Pressed Then
                If d_up_count = 0 Then
                    d_up_count += 1
                    d_up()
                End If
            Else
                d_up_count = 0
            End If

            If state.DPad.Down = Microsoft.Xna.Framework.Input.ButtonState.Pressed Then
                If d_down_count = 0 Then
                    d_down_count += 1
                    d_down()
                End If
            Else
                d_down_count = 0
            End If

            If state.DPad.Right = Microsoft.Xna.Framework.Input.ButtonState.Pressed Then
                If d_right_count = 0 Then
                    d_right_count += 1
                    d_right()
                End If
            Else
                d_right_count = 0
            End If

            If state.DPad.Left = Microsoft.Xna.Framework.Input.ButtonState.Pressed Then
                If d_left_count = 0 Then
                    d_left_count += 1
                    d_left()
                End If
            Else
                d_left_count = 0
            End If

            '  A_xbox

            If state.Buttons.A = Microsoft.Xna.Framework.Input.ButtonState.Pressed Then
                If a_btn_count = 0 Then
                    a_btn_count += 1
                    a_btn()
                End If
            Else
                a_btn_count = 0
            End If
        Else
            Nav_lbl.Visible = False
            launch_lbl.Visible = False
            A_xbox.Visible = False
            d_pad.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rows stack upward and are numbered left to right, so the box above is row_games numbers
    ''' later. Example: row_games 7, selection 3 moves to 10 when at least 10 boxes exist.
    ''' </summary>
    Sub d_up()
        If current_selected + row_games < total_games + 1 Then
            current_selected += row_games

            hover_selected(current_selected)
            Vibration.Start()
        End If

    End Sub
    ''' <summary>
    ''' Moves one row down: 10 becomes 3 with row_games 7; from 3 nothing happens, since 3 - 7 &lt;
    ''' 1.
    ''' </summary>
    Sub d_down()
        If current_selected - row_games >= 1 Then
            current_selected -= row_games

            hover_selected(current_selected)
            Vibration.Start()
        End If

    End Sub
    ''' <summary>
    ''' Next box, stopping at the last one; from 0 the first press selects box 1.
    ''' </summary>
    Sub d_right()
        If current_selected < total_games Then

            current_selected += 1
            hover_selected(current_selected)
            Vibration.Start()
        End If

    End Sub
    ''' <summary>
    ''' Previous box, stopping at 1.
    ''' </summary>
    Sub d_left()
        If current_selected > 1 Then
            current_selected -= 1
            hover_selected(current_selected)
            Vibration.Start()
        End If

    End Sub
    ''' <summary>
    ''' Launches the selected box through the matching click handler: numbers up to total_wud go to
    ''' WudClick, higher numbers to PictureBoxClick. Controls.Find also searches nested controls,
    ''' and the first match is used.
    ''' </summary>
    Sub a_btn()
        If current_selected < 1 Then Exit Sub
        If Not current_selected > total_wud Then
            Dim found_boxes As Control() = Controls.Find("Game" & current_selected, True)
            WudClick(CType(found_boxes(0), WudPictureBox), New EventArgs())
        ElseIf total_wud < current_selected < total_games Then
            Dim found_boxes As Control() = Controls.Find("Game" & current_selected, True)
            PictureBoxClick(CType(found_boxes(0), GamePictureBox), New EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Hides the current frame, then runs the hover handler for the box named by current_selected,
    ''' choosing the handler by the same total_wud split as a_btn.
    ''' </summary>
    Sub hover_selected(ByVal index As Integer)

        If Me.Controls.Contains(cadre) Then
            cadre.Visible = False
            Me.Controls.Remove(cadre)
        End If
        If Not current_selected > total_wud Then
            Dim found_boxes As Control() = Controls.Find("Game" & current_selected, True)
            WudMouse(CType(found_boxes(0), WudPictureBox), New EventArgs())
        ElseIf total_wud < current_selected < total_games Then
            Dim found_boxes As Control() = Controls.Find("Game" & current_selected, True)
            PictureBoxMouse(CType(found_boxes(0), GamePictureBox), New EventArgs())
        End If


    End Sub

    ''' <summary>
    ''' Two-phase rumble. The first tick after Vibration.Start turns both motors on and sets a 100
    ''' ms interval; the next tick turns them off, stops the timer and restores Tag "Start" and a 1
    ''' ms interval for the next press. It expects Tag to read Start while idle.
    ''' </summary>
    Private Sub Vibration_Tick(sender As Object, e As EventArgs) Handles Vibration.Tick
        If Vibration.Tag = "Start" Then
            GamePad.SetVibration(Microsoft.Xna.Framework.PlayerIndex.One, 1, 1)
            Vibration.Tag = "nn"
            Vibration.Interval = 100

        Else
            GamePad.SetVibration(Microsoft.Xna.Framework.PlayerIndex.One, 0, 0)
            Vibration.Stop()
            Vibration.Tag = "Start"
            Vibration.Interval = 1
        End If

    End Sub

    Private Sub Parent_panel_Paint(sender As Object, e As PaintEventArgs) Handles Parent_panel.Paint

    End Sub

    ''' <summary>
    ''' On the worker thread: opening the server address checks that it can be reached, then
    ''' Latest.zcf is downloaded to update_info.zcf and its first line is compared with ver. Version
    ''' compares numerically, so "1.10" is newer than "1.8". When newer, Updater.zcf is saved as
    ''' updater.exe, started, and the application exits. Any exception, such as no connection or a
    ''' malformed version line, is shown in a message box.
    ''' </summary>
    Private Sub chk_updt_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles chk_updt.DoWork
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead(My.Settings.update_server)
                    chk_updt.ReportProgress(0, "Checking for updates")

                    Dim latest_url = My.Settings.update_server & "WiiULauncher/Latest.zcf"
                    Dim update_info_path = Application.StartupPath & "\update_info.zcf"
                    If IO.File.Exists(update_info_path) Then
                        IO.File.Delete(update_info_path)
                    End If

                    My.Computer.Network.DownloadFile(latest_url, update_info_path)

                    Dim sr As StreamReader = New StreamReader(update_info_path)
                    ' We store all the liens of the config.zcf \
                    Dim lines As New TextBox()
                    lines.Text = sr.ReadToEnd()
                    ' We close the reading file \
                    sr.Close()

                    Dim ver_zcf = lines.Lines(0)
                    If New Version(ver_zcf) > New Version(ver) Then
                        chk_updt.ReportProgress(50, "Preparing for update")

                        Dim updater_url = My.Settings.update_server & "WiiULauncher/Updater.zcf"
                        Dim updater_path = IO.Path.Combine(Application.StartupPath, "updater.exe") ' Process.Start takes no backslash path under Mono.
                        If IO.File.Exists(updater_path) Then
                            IO.File.Delete(updater_path)
                        End If
                        My.Computer.Network.DownloadFile(updater_url, updater_path)
                        System.Diagnostics.Process.Start(updater_path)
                        Application.Exit()
                    Else
                        ' No newer version: a fixed status text is reported for Support_lb.
                        chk_updt.ReportProgress(0, "Adfly support here :D")
                    End If

                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises ProgressChanged on the thread that started it, so the label can be
    ''' set here directly.
    ''' </summary>
    Private Sub chk_updt_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles chk_updt.ProgressChanged
        Support_lb.Text = e.UserState
    End Sub
End Class
