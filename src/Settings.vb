' Loads and saves a four-line configuration file in the user's application-data folder. The lines
' hold an executable path, a game folder, a display mode and a launch mode. On load they are read
' by position into the form's controls, and keyword strings set the two checkboxes. Saving writes
' the same four lines in the same order and then restarts the application, so load and save must
' agree on line order and keywords.
Imports System.IO
Public Class Settings

    Dim appdata As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
    Dim config_file As String = appdata + "\config.zcf"

    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The file must exist and hold at least four lines, or opening it or indexing Lines below
        ' throws.
        Dim reader As New StreamReader(config_file)
        Dim lines As New TextBox
        ' Assigning to a TextBox lets its Lines property split the content on line breaks.
        lines.Text = reader.ReadToEnd
        reader.Close()

        c_path.Text = lines.Lines(0)
        g_dir.Text = lines.Lines(1)
        Dim display_mode As String = lines.Lines(2)
        ' Any text other than exactly "fullscreen", such as "windowed", leaves fs_mode unchecked.
        If display_mode = "fullscreen" Then
            fs_mode.Checked = True
        Else
            fs_mode.Checked = False
        End If

        Dim launch_mode As String = lines.Lines(3)
        ' Only exactly "launch_normal" unchecks fs_launcher; anything else, even an empty line,
        ' checks it.
        If launch_mode = "launch_normal" Then
            fs_launcher.Checked = False
        Else
            fs_launcher.Checked = True
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ofd As New OpenFileDialog
        ofd.FileName = "cemu.exe"
        If ofd.ShowDialog = DialogResult.OK Then
            c_path.Text = ofd.FileName
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim fbd As New FolderBrowserDialog
        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = DialogResult.OK Then
            g_dir.Text = fbd.SelectedPath
        End If
    End Sub

    Sub save_settings()
        Dim appdata As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim config_file As String = appdata + "\config.zcf"
        ' Empties or creates the file, then closes its handle so the StreamWriter below can open
        ' it.
        File.Create(config_file).Close()
        Dim display_mode As String
        Dim launch_mode As String
        If fs_mode.Checked = True Then
            display_mode = "fullscreen"
        Else
            display_mode = "windowed"
        End If
        If fs_launcher.Checked = True Then
            launch_mode = "launch_fs"
        Else
            launch_mode = "launch_normal"
        End If
        ' Must match Settings_Load: path at index 0, folder at 1, display at 2, launch at 3.
        Dim config_string As String = c_path.Text + vbNewLine + g_dir.Text + vbNewLine + display_mode + vbNewLine + launch_mode
        Dim stream As New StreamWriter(config_file)
        stream.Write(config_string)
        stream.Close()
        ui.Close()
        Application.Restart()
    End Sub

    Private Sub Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        save_settings()
    End Sub
End Class
