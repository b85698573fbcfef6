<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.c_path = New Bunifu.Framework.UI.BunifuMetroTextbox()
        Me.g_dir = New Bunifu.Framework.UI.BunifuMetroTextbox()
        Me.Button1 = New Bunifu.Framework.UI.BunifuThinButton2()
        Me.Button2 = New Bunifu.Framework.UI.BunifuThinButton2()
        Me.save_btn = New Bunifu.Framework.UI.BunifuThinButton2()
        Me.fs_mode = New Bunifu.Framework.UI.BunifuCheckbox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fs_launcher = New Bunifu.Framework.UI.BunifuCheckbox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'c_path
        '
        Me.c_path.BorderColorFocused = System.Drawing.Color.MediumTurquoise
        Me.c_path.BorderColorIdle = System.Drawing.Color.LightSeaGreen
        Me.c_path.BorderColorMouseHover = System.Drawing.Color.MediumTurquoise
        Me.c_path.BorderThickness = 3
        Me.c_path.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.c_path.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.c_path.ForeColor = System.Drawing.Color.LightSeaGreen
        Me.c_path.isPassword = False
        Me.c_path.Location = New System.Drawing.Point(15, 23)
        Me.c_path.Margin = New System.Windows.Forms.Padding(4)
        Me.c_path.Name = "c_path"
        Me.c_path.Size = New System.Drawing.Size(370, 44)
        Me.c_path.TabIndex = 15
        Me.c_path.Text = "Cemu Path"
        Me.c_path.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'g_dir
        '
        Me.g_dir.BorderColorFocused = System.Drawing.Color.MediumTurquoise
        Me.g_dir.BorderColorIdle = System.Drawing.Color.LightSeaGreen
        Me.g_dir.BorderColorMouseHover = System.Drawing.Color.MediumTurquoise
        Me.g_dir.BorderThickness = 3
        Me.g_dir.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.g_dir.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.g_dir.ForeColor = System.Drawing.Color.LightSeaGreen
        Me.g_dir.isPassword = False
        Me.g_dir.Location = New System.Drawing.Point(15, 84)
        Me.g_dir.Margin = New System.Windows.Forms.Padding(4)
        Me.g_dir.Name = "g_dir"
        Me.g_dir.Size = New System.Drawing.Size(370, 44)
        Me.g_dir.TabIndex = 15
        Me.g_dir.Text = "Games' Path"
        Me.g_dir.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'Button1
        '
        Me.Button1.ActiveBorderThickness = 1
        Me.Button1.ActiveCornerRadius = 20
        Me.Button1.ActiveFillColor = System.Drawing.Color.LightSeaGreen
        Me.Button1.ActiveForecolor = System.Drawing.Color.Transparent
        Me.Button1.ActiveLineColor = System.Drawing.Color.LightSeaGreen
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.ButtonText = "..."
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.SeaGreen
        Me.Button1.IdleBorderThickness = 1
        Me.Button1.IdleCornerRadius = 20
        Me.Button1.IdleFillColor = System.Drawing.Color.Transparent
        Me.Button1.IdleForecolor = System.Drawing.Color.LightSeaGreen
        Me.Button1.IdleLineColor = System.Drawing.Color.LightSeaGreen
        Me.Button1.Location = New System.Drawing.Point(394, 23)
        Me.Button1.Margin = New System.Windows.Forms.Padding(5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(181, 41)
        Me.Button1.TabIndex = 16
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.ActiveBorderThickness = 1
        Me.Button2.ActiveCornerRadius = 20
        Me.Button2.ActiveFillColor = System.Drawing.Color.LightSeaGreen
        Me.Button2.ActiveForecolor = System.Drawing.Color.White
        Me.Button2.ActiveLineColor = System.Drawing.Color.LightSeaGreen
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.ButtonText = "..."
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.SeaGreen
        Me.Button2.IdleBorderThickness = 1
        Me.Button2.IdleCornerRadius = 20
        Me.Button2.IdleFillColor = System.Drawing.Color.Transparent
        Me.Button2.IdleForecolor = System.Drawing.Color.LightSeaGreen
        Me.Button2.IdleLineColor = System.Drawing.Color.LightSeaGreen
        Me.Button2.Location = New System.Drawing.Point(394, 87)
        Me.Button2.Margin = New System.Windows.Forms.Padding(5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(181, 41)
        Me.Button2.TabIndex = 16
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'save_btn
        '
        Me.save_btn.ActiveBorderThickness = 1
        Me.save_btn.ActiveCornerRadius = 20
        Me.save_btn.ActiveFillColor = System.Drawing.Color.LightSeaGreen
        Me.save_btn.ActiveForecolor = System.Drawing.Color.White
        Me.save_btn.ActiveLineColor = System.Drawing.Color.LightSeaGreen
        Me.save_btn.BackColor = System.Drawing.SystemColors.Control
        Me.save_btn.BackgroundImage = CType(resources.GetObject("save_btn.BackgroundImage"), System.Drawing.Image)
        Me.save_btn.ButtonText = "Save && Restart"
        Me.save_btn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.save_btn.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.save_btn.ForeColor = System.Drawing.Color.SeaGreen
        Me.save_btn.IdleBorderThickness = 1
        Me.save_btn.IdleCornerRadius = 20
        Me.save_btn.IdleFillColor = System.Drawing.Color.Transparent
        Me.save_btn.IdleForecolor = System.Drawing.Color.LightSeaGreen
        Me.save_btn.IdleLineColor = System.Drawing.Color.LightSeaGreen
        Me.save_btn.Location = New System.Drawing.Point(394, 154)
        Me.save_btn.Margin = New System.Windows.Forms.Padding(5)
        Me.save_btn.Name = "save_btn"
        Me.save_btn.Size = New System.Drawing.Size(181, 41)
        Me.save_btn.TabIndex = 16
        Me.save_btn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fs_mode
        '
        Me.fs_mode.BackColor = System.Drawing.Color.LightSeaGreen
        Me.fs_mode.ChechedOffColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fs_mode.Checked = True
        Me.fs_mode.CheckedOnColor = System.Drawing.Color.LightSeaGreen
        Me.fs_mode.ForeColor = System.Drawing.Color.White
        Me.fs_mode.Location = New System.Drawing.Point(15, 150)
        Me.fs_mode.Name = "fs_mode"
        Me.fs_mode.Size = New System.Drawing.Size(20, 20)
        Me.fs_mode.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(40, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Launch games in fullscreen mode"
        '
        'fs_launcher
        '
        Me.fs_launcher.BackColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fs_launcher.ChechedOffColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.fs_launcher.Checked = False
        Me.fs_launcher.CheckedOnColor = System.Drawing.Color.LightSeaGreen
        Me.fs_launcher.ForeColor = System.Drawing.Color.White
        Me.fs_launcher.Location = New System.Drawing.Point(15, 176)
        Me.fs_launcher.Name = "fs_launcher"
        Me.fs_launcher.Size = New System.Drawing.Size(20, 20)
        Me.fs_launcher.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(40, 178)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(218, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Start launcher in fullscreen mode"
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 207)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.fs_launcher)
        Me.Controls.Add(Me.fs_mode)
        Me.Controls.Add(Me.save_btn)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.g_dir)
        Me.Controls.Add(Me.c_path)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents c_path As Bunifu.Framework.UI.BunifuMetroTextbox
    Friend WithEvents g_dir As Bunifu.Framework.UI.BunifuMetroTextbox
    Friend WithEvents Button1 As Bunifu.Framework.UI.BunifuThinButton2
    Friend WithEvents Button2 As Bunifu.Framework.UI.BunifuThinButton2
    Friend WithEvents save_btn As Bunifu.Framework.UI.BunifuThinButton2
    Friend WithEvents fs_mode As Bunifu.Framework.UI.BunifuCheckbox
    Friend WithEvents Label1 As Label
    Friend WithEvents fs_launcher As Bunifu.Framework.UI.BunifuCheckbox
    Friend WithEvents Label2 As Label
End Class
