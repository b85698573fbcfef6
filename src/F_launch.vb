''' <summary>
''' First-run setup form that stores two user-chosen paths. On load it looks for config.zcf in the
''' current user's application data folder. If the file exists, the form shows ui and closes at
''' once, so it is seen only when no config exists. Otherwise the two browse buttons fill c_path and
''' g_dir, and saving writes both to config.zcf before switching to ui.
''' </summary>
Public Class F_launch

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dialog As New OpenFileDialog
        dialog.FileName = "cemu.exe"
        If dialog.ShowDialog() = DialogResult.OK Then
            Me.c_path.Text = dialog.FileName
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dialog As New FolderBrowserDialog
        dialog.RootFolder = Environment.SpecialFolder.Desktop
        If dialog.ShowDialog() = DialogResult.OK Then
            Me.g_dir.Text = dialog.SelectedPath
        End If
    End Sub

    Private Sub F_launch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.create_config()
    End Sub

    Sub create_config()
        Dim local_app_data As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        If Not My.Computer.FileSystem.DirectoryExists(local_app_data) Then
            My.Computer.FileSystem.CreateDirectory(local_app_data)
        End If
        ' save_btn_Click builds the same path, and the two must match.
        Dim cfg_file As String = local_app_data & "\config.zcf"
        If My.Computer.FileSystem.FileExists(cfg_file) Then
            ui.Show()
            Me.Close()
        Else
            Return
        End If
    End Sub

    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click
        Dim local_app_data As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        Dim cfg_file As String = local_app_data & "\config.zcf"
        Dim cfg = IO.File.Create(cfg_file)
        cfg.Close()
        ' One value per line, with c_path first and then g_dir.
        Dim str As String = c_path.Text + vbNewLine + g_dir.Text
        Dim writer = New IO.StreamWriter(cfg_file)
        writer.Write(str)
        writer.Close()
        ui.Show()
        Me.Close()
    End Sub
End Class
