<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ui
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Animation2 As BunifuAnimatorNS.Animation = New BunifuAnimatorNS.Animation()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ui))
        Me.cemu_track = New System.Windows.Forms.Timer(Me.components)
        Me.Anim_start = New System.Windows.Forms.Timer(Me.components)
        Me.transparent_transisition = New BunifuAnimatorNS.BunifuTransition(Me.components)
        Me.Right_Panel = New Wii_U_Launcher.Optimized_Panel()
        Me.d_pad = New System.Windows.Forms.PictureBox()
        Me.A_xbox = New System.Windows.Forms.PictureBox()
        Me.Pegi_pct = New System.Windows.Forms.PictureBox()
        Me.Support_lb = New System.Windows.Forms.Label()
        Me.infos_lbl = New System.Windows.Forms.Label()
        Me.Nav_lbl = New System.Windows.Forms.Label()
        Me.launch_lbl = New System.Windows.Forms.Label()
        Me.game_title_lbl = New System.Windows.Forms.Label()
        Me.settings_pct = New System.Windows.Forms.PictureBox()
        Me.Parent_panel = New Wii_U_Launcher.Optimized_Panel()
        Me.Xinput = New System.Windows.Forms.Timer(Me.components)
        Me.Vibration = New System.Windows.Forms.Timer(Me.components)
        Me.chk_updt = New System.ComponentModel.BackgroundWorker()
        Me.Right_Panel.SuspendLayout()
        CType(Me.d_pad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.A_xbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pegi_pct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.settings_pct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cemu_track
        '
        Me.cemu_track.Interval = 8000
        '
        'Anim_start
        '
        Me.Anim_start.Interval = 30
        '
        'transparent_transisition
        '
        Me.transparent_transisition.AnimationType = BunifuAnimatorNS.AnimationType.Transparent
        Me.transparent_transisition.Cursor = Nothing
        Animation2.AnimateOnlyDifferences = True
        Animation2.BlindCoeff = CType(resources.GetObject("Animation2.BlindCoeff"), System.Drawing.PointF)
        Animation2.LeafCoeff = 0!
        Animation2.MaxTime = 1.0!
        Animation2.MinTime = 0!
        Animation2.MosaicCoeff = CType(resources.GetObject("Animation2.MosaicCoeff"), System.Drawing.PointF)
        Animation2.MosaicShift = CType(resources.GetObject("Animation2.MosaicShift"), System.Drawing.PointF)
        Animation2.MosaicSize = 0
        Animation2.Padding = New System.Windows.Forms.Padding(0)
        Animation2.RotateCoeff = 0!
        Animation2.RotateLimit = 0!
        Animation2.ScaleCoeff = CType(resources.GetObject("Animation2.ScaleCoeff"), System.Drawing.PointF)
        Animation2.SlideCoeff = CType(resources.GetObject("Animation2.SlideCoeff"), System.Drawing.PointF)
        Animation2.TimeCoeff = 0!
        Animation2.TransparencyCoeff = 1.0!
        Me.transparent_transisition.DefaultAnimation = Animation2
        Me.transparent_transisition.MaxAnimationTime = 1000
        Me.transparent_transisition.TimeStep = 0.05!
        '
        'Right_Panel
        '
        Me.Right_Panel.BackColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.Right_Panel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Right_Panel.Controls.Add(Me.d_pad)
        Me.Right_Panel.Controls.Add(Me.A_xbox)
        Me.Right_Panel.Controls.Add(Me.Pegi_pct)
        Me.Right_Panel.Controls.Add(Me.Support_lb)
        Me.Right_Panel.Controls.Add(Me.infos_lbl)
        Me.Right_Panel.Controls.Add(Me.Nav_lbl)
        Me.Right_Panel.Controls.Add(Me.launch_lbl)
        Me.Right_Panel.Controls.Add(Me.game_title_lbl)
        Me.Right_Panel.Controls.Add(Me.settings_pct)
        Me.transparent_transisition.SetDecoration(Me.Right_Panel, BunifuAnimatorNS.DecorationType.None)
        Me.Right_Panel.Dock = System.Windows.Forms.DockStyle.Right
        Me.Right_Panel.Location = New System.Drawing.Point(623, 0)
        Me.Right_Panel.Name = "Right_Panel"
        Me.Right_Panel.Size = New System.Drawing.Size(321, 501)
        Me.Right_Panel.TabIndex = 5
        '
        'd_pad
        '
        Me.d_pad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.d_pad.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.d_pad, BunifuAnimatorNS.DecorationType.None)
        Me.d_pad.Image = My.Resources.Resources.icons8_xbox_cross_50
        Me.d_pad.Location = New System.Drawing.Point(74, 463)
        Me.d_pad.Name = "d_pad"
        Me.d_pad.Size = New System.Drawing.Size(25, 25)
        Me.d_pad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.d_pad.TabIndex = 8
        Me.d_pad.TabStop = False
        Me.d_pad.Visible = False
        '
        'A_xbox
        '
        Me.A_xbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.A_xbox.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.A_xbox, BunifuAnimatorNS.DecorationType.None)
        Me.A_xbox.Image = My.Resources.Resources.icons8_xbox_a_50
        Me.A_xbox.Location = New System.Drawing.Point(74, 432)
        Me.A_xbox.Name = "A_xbox"
        Me.A_xbox.Size = New System.Drawing.Size(25, 25)
        Me.A_xbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.A_xbox.TabIndex = 8
        Me.A_xbox.TabStop = False
        Me.A_xbox.Visible = False
        '
        'Pegi_pct
        '
        Me.Pegi_pct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Pegi_pct.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.Pegi_pct, BunifuAnimatorNS.DecorationType.None)
        Me.Pegi_pct.Location = New System.Drawing.Point(18, 432)
        Me.Pegi_pct.Name = "Pegi_pct"
        Me.Pegi_pct.Size = New System.Drawing.Size(50, 61)
        Me.Pegi_pct.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pegi_pct.TabIndex = 7
        Me.Pegi_pct.TabStop = False
        '
        'Support_lb
        '
        Me.Support_lb.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Support_lb.AutoSize = True
        Me.Support_lb.BackColor = System.Drawing.Color.Transparent
        Me.Support_lb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.transparent_transisition.SetDecoration(Me.Support_lb, BunifuAnimatorNS.DecorationType.None)
        Me.Support_lb.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Support_lb.ForeColor = System.Drawing.Color.White
        Me.Support_lb.Location = New System.Drawing.Point(17, 414)
        Me.Support_lb.Name = "Support_lb"
        Me.Support_lb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Support_lb.Size = New System.Drawing.Size(142, 17)
        Me.Support_lb.TabIndex = 6
        Me.Support_lb.Text = "Adfly support here :D"
        '
        'infos_lbl
        '
        Me.infos_lbl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.infos_lbl.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.infos_lbl, BunifuAnimatorNS.DecorationType.None)
        Me.infos_lbl.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.infos_lbl.ForeColor = System.Drawing.Color.White
        Me.infos_lbl.Location = New System.Drawing.Point(15, 64)
        Me.infos_lbl.Name = "infos_lbl"
        Me.infos_lbl.Size = New System.Drawing.Size(294, 350)
        Me.infos_lbl.TabIndex = 0
        Me.infos_lbl.Text = "Game infos && stats"
        '
        'Nav_lbl
        '
        Me.Nav_lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Nav_lbl.AutoSize = True
        Me.Nav_lbl.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.Nav_lbl, BunifuAnimatorNS.DecorationType.None)
        Me.Nav_lbl.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Nav_lbl.ForeColor = System.Drawing.Color.White
        Me.Nav_lbl.Location = New System.Drawing.Point(105, 467)
        Me.Nav_lbl.Name = "Nav_lbl"
        Me.Nav_lbl.Size = New System.Drawing.Size(69, 17)
        Me.Nav_lbl.TabIndex = 0
        Me.Nav_lbl.Text = "Navigate"
        Me.Nav_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Nav_lbl.Visible = False
        '
        'launch_lbl
        '
        Me.launch_lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.launch_lbl.AutoSize = True
        Me.launch_lbl.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.launch_lbl, BunifuAnimatorNS.DecorationType.None)
        Me.launch_lbl.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.launch_lbl.ForeColor = System.Drawing.Color.White
        Me.launch_lbl.Location = New System.Drawing.Point(104, 436)
        Me.launch_lbl.Name = "launch_lbl"
        Me.launch_lbl.Size = New System.Drawing.Size(55, 17)
        Me.launch_lbl.TabIndex = 0
        Me.launch_lbl.Text = "Launch"
        Me.launch_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.launch_lbl.Visible = False
        '
        'game_title_lbl
        '
        Me.game_title_lbl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.game_title_lbl.AutoSize = True
        Me.game_title_lbl.BackColor = System.Drawing.Color.Transparent
        Me.transparent_transisition.SetDecoration(Me.game_title_lbl, BunifuAnimatorNS.DecorationType.None)
        Me.game_title_lbl.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.game_title_lbl.ForeColor = System.Drawing.Color.White
        Me.game_title_lbl.Location = New System.Drawing.Point(130, 21)
        Me.game_title_lbl.Name = "game_title_lbl"
        Me.game_title_lbl.Size = New System.Drawing.Size(77, 17)
        Me.game_title_lbl.TabIndex = 0
        Me.game_title_lbl.Text = "Game Title"
        Me.game_title_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'settings_pct
        '
        Me.settings_pct.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.settings_pct.BackColor = System.Drawing.Color.Transparent
        Me.settings_pct.Cursor = System.Windows.Forms.Cursors.Hand
        Me.transparent_transisition.SetDecoration(Me.settings_pct, BunifuAnimatorNS.DecorationType.None)
        Me.settings_pct.Image = My.Resources.Resources.settings
        Me.settings_pct.Location = New System.Drawing.Point(295, 476)
        Me.settings_pct.Name = "settings_pct"
        Me.settings_pct.Size = New System.Drawing.Size(20, 20)
        Me.settings_pct.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.settings_pct.TabIndex = 5
        Me.settings_pct.TabStop = False
        '
        'Parent_panel
        '
        Me.Parent_panel.BackgroundImage = My.Resources.Resources.Fond
        Me.Parent_panel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.transparent_transisition.SetDecoration(Me.Parent_panel, BunifuAnimatorNS.DecorationType.None)
        Me.Parent_panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Parent_panel.Location = New System.Drawing.Point(0, 0)
        Me.Parent_panel.Name = "Parent_panel"
        Me.Parent_panel.Size = New System.Drawing.Size(944, 501)
        Me.Parent_panel.TabIndex = 6
        '
        'Xinput
        '
        Me.Xinput.Interval = 1
        '
        'Vibration
        '
        Me.Vibration.Interval = 1
        Me.Vibration.Tag = "Start"
        '
        'chk_updt
        '
        Me.chk_updt.WorkerReportsProgress = True
        '
        'ui
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GrayText
        Me.BackgroundImage = My.Resources.Resources.Fond
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(944, 501)
        Me.Controls.Add(Me.Right_Panel)
        Me.Controls.Add(Me.Parent_panel)
        Me.transparent_transisition.SetDecoration(Me, BunifuAnimatorNS.DecorationType.None)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ui"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Valvitor's Wii U Launcher"
        Me.Right_Panel.ResumeLayout(False)
        Me.Right_Panel.PerformLayout()
        CType(Me.d_pad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.A_xbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pegi_pct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.settings_pct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cemu_track As System.Windows.Forms.Timer
    Friend WithEvents game_title_lbl As System.Windows.Forms.Label
    Friend WithEvents settings_pct As System.Windows.Forms.PictureBox
    Friend WithEvents Anim_start As System.Windows.Forms.Timer
    Friend WithEvents Support_lb As System.Windows.Forms.Label
    Friend WithEvents transparent_transisition As BunifuAnimatorNS.BunifuTransition
    Friend WithEvents Right_Panel As Optimized_Panel
    Friend WithEvents Parent_panel As Optimized_Panel
    Friend WithEvents infos_lbl As System.Windows.Forms.Label
    Friend WithEvents Pegi_pct As System.Windows.Forms.PictureBox
    Friend WithEvents Xinput As System.Windows.Forms.Timer
    Friend WithEvents Vibration As System.Windows.Forms.Timer
    Friend WithEvents d_pad As System.Windows.Forms.PictureBox
    Friend WithEvents A_xbox As System.Windows.Forms.PictureBox
    Friend WithEvents Nav_lbl As System.Windows.Forms.Label
    Friend WithEvents launch_lbl As System.Windows.Forms.Label
    Friend WithEvents chk_updt As System.ComponentModel.BackgroundWorker

End Class
