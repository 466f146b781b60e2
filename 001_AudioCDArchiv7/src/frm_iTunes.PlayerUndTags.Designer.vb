Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart3()
        Me.Tree1.NodesConnector = Me.NodeConnector1
        Me.Tree1.NodeStyle = Me.ElementStyle1
        Me.Tree1.PathSeparator = ";"
        Me.Tree1.Size = New System.Drawing.Size(250, 912)
        Me.Tree1.Styles.Add(Me.ElementStyle1)
        Me.Tree1.TabIndex = 6
        Me.Tree1.Text = "AdvTree1"
        'Node1
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
        Me.Node1.Text = "Node1"
        'Node2
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        Me.Node2.Text = "Node2"
        'NodeConnector1
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        'ElementStyle1
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        'Panel_Player
        Me.Panel_Player.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel_Player.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_Player.Controls.Add(Me.Panel7)
        Me.Panel_Player.Controls.Add(Me.Panel_LyricEdit)
        Me.Panel_Player.Controls.Add(Me.img_Info1_MedImage)
        Me.Panel_Player.Controls.Add(Me.Panel9)
        Me.Panel_Player.Controls.Add(Me.Panel5)
        Me.Panel_Player.Controls.Add(Me.lbl_Info1_PlayTitle)
        Me.Panel_Player.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Player.Location = New System.Drawing.Point(256, 738)
        Me.Panel_Player.Name = "Panel_Player"
        Me.Panel_Player.Size = New System.Drawing.Size(1023, 206)
        Me.Panel_Player.TabIndex = 9
        'Panel7
        Me.Panel7.Controls.Add(Me.Panel_Info1_Lyric)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(364, 40)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel7.Size = New System.Drawing.Size(504, 166)
        Me.Panel7.TabIndex = 12
        'Panel_Info1_Lyric
        Me.Panel_Info1_Lyric.AutoScroll = True
        Me.Panel_Info1_Lyric.AutoScrollMinSize = New System.Drawing.Size(0, 1)
        Me.Panel_Info1_Lyric.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Info1_Lyric.Controls.Add(Me.txt_Lyric)
        Me.Panel_Info1_Lyric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Info1_Lyric.Location = New System.Drawing.Point(5, 5)
        Me.Panel_Info1_Lyric.MaximumSize = New System.Drawing.Size(8000, 150)
        Me.Panel_Info1_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.Panel_Info1_Lyric.Name = "Panel_Info1_Lyric"
        Me.Panel_Info1_Lyric.Size = New System.Drawing.Size(494, 150)
        Me.Panel_Info1_Lyric.TabIndex = 37
        'Panel_LyricEdit
        Me.Panel_LyricEdit.Controls.Add(Me.Panel_LyricEdit2)
        Me.Panel_LyricEdit.Controls.Add(Me.btn_LyricEditieren)
        Me.Panel_LyricEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_LyricEdit.Location = New System.Drawing.Point(868, 40)
        Me.Panel_LyricEdit.Name = "Panel_LyricEdit"
        Me.Panel_LyricEdit.Size = New System.Drawing.Size(155, 166)
        Me.Panel_LyricEdit.TabIndex = 11
        'Panel_LyricEdit2
        Me.Panel_LyricEdit2.BackgroundImage = My.Resources.Resources.Square_Orange
        Me.Panel_LyricEdit2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_LyricEdit2.Controls.Add(Me.chk_ScrollThisLyric)
        Me.Panel_LyricEdit2.Controls.Add(Me.LabelX26)
        Me.Panel_LyricEdit2.Controls.Add(Me.LabelX27)
        Me.Panel_LyricEdit2.Controls.Add(Me.num_Info1_StartScroll)
        Me.Panel_LyricEdit2.Controls.Add(Me.btn_Info1_JetztScrollStarten)
        Me.Panel_LyricEdit2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_LyricEdit2.Location = New System.Drawing.Point(0, 36)
        Me.Panel_LyricEdit2.Name = "Panel_LyricEdit2"
        Me.Panel_LyricEdit2.Size = New System.Drawing.Size(155, 130)
        Me.Panel_LyricEdit2.TabIndex = 17
        'chk_ScrollThisLyric
        Me.chk_ScrollThisLyric.BackColor = System.Drawing.Color.Transparent
        Me.chk_ScrollThisLyric.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ScrollThisLyric.FocusCuesEnabled = False
        Me.chk_ScrollThisLyric.Location = New System.Drawing.Point(4, 84)
        Me.chk_ScrollThisLyric.Name = "chk_ScrollThisLyric"
        Me.chk_ScrollThisLyric.Size = New System.Drawing.Size(148, 36)
        Me.chk_ScrollThisLyric.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_ScrollThisLyric.TabIndex = 17
        Me.chk_ScrollThisLyric.Text = "Lyrics für diesen<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Song <b>autom. scrollen</b>."
        Me.chk_ScrollThisLyric.TextColor = System.Drawing.Color.Black
        'LabelX26
        Me.LabelX26.BackColor = System.Drawing.Color.Transparent
        Me.LabelX26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX26.ForeColor = System.Drawing.Color.Black
        Me.LabelX26.Location = New System.Drawing.Point(4, 0)
        Me.LabelX26.Name = "LabelX26"
        Me.LabelX26.Size = New System.Drawing.Size(132, 20)
        Me.LabelX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.LabelX26.TabIndex = 15
        Me.LabelX26.Text = "Scollen starten bei:"
        'LabelX27
        Me.LabelX27.BackColor = System.Drawing.Color.Transparent
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX27.ForeColor = System.Drawing.Color.Black
        Me.LabelX27.Location = New System.Drawing.Point(84, 20)
        Me.LabelX27.Name = "LabelX27"
        Me.LabelX27.Size = New System.Drawing.Size(60, 23)
        Me.LabelX27.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.LabelX27.TabIndex = 16
        Me.LabelX27.Text = "Sekunden"
        'num_Info1_StartScroll
        Me.num_Info1_StartScroll.AllowEmptyState = False
        Me.num_Info1_StartScroll.AntiAlias = True
        Me.num_Info1_StartScroll.AutoOverwrite = True
        Me.num_Info1_StartScroll.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Info1_StartScroll.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Info1_StartScroll.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Info1_StartScroll.DisplayFormat = "##########0.###"
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Info1_StartScroll, True)
        Me.num_Info1_StartScroll.Increment = 1.0R
        Me.num_Info1_StartScroll.Location = New System.Drawing.Point(8, 20)
        Me.num_Info1_StartScroll.MaxValue = 360.0R
        Me.num_Info1_StartScroll.MinValue = 1.0R
        Me.num_Info1_StartScroll.Name = "num_Info1_StartScroll"
        Me.num_Info1_StartScroll.ShowUpDown = True
        Me.num_Info1_StartScroll.Size = New System.Drawing.Size(67, 23)
        Me.num_Info1_StartScroll.TabIndex = 12
        Me.num_Info1_StartScroll.Value = 1.0R
        'btn_Info1_JetztScrollStarten
        Me.btn_Info1_JetztScrollStarten.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Info1_JetztScrollStarten.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_Info1_JetztScrollStarten.Enabled = False
        Me.btn_Info1_JetztScrollStarten.FocusCuesEnabled = False
        Me.btn_Info1_JetztScrollStarten.Location = New System.Drawing.Point(28, 48)
        Me.btn_Info1_JetztScrollStarten.Name = "btn_Info1_JetztScrollStarten"
        Me.btn_Info1_JetztScrollStarten.Size = New System.Drawing.Size(92, 24)
        Me.btn_Info1_JetztScrollStarten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Info1_JetztScrollStarten.TabIndex = 13
        Me.btn_Info1_JetztScrollStarten.Text = "Jetzt starten!"
        'btn_LyricEditieren
        Me.btn_LyricEditieren.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_LyricEditieren.AutoCheckOnClick = True
        Me.btn_LyricEditieren.Checked = True
        Me.btn_LyricEditieren.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_LyricEditieren.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_LyricEditieren.FocusCuesEnabled = False
        Me.btn_LyricEditieren.Image = My.Resources.Resources.StoppUhr_24
        Me.btn_LyricEditieren.Location = New System.Drawing.Point(0, 0)
        Me.btn_LyricEditieren.Name = "btn_LyricEditieren"
        Me.btn_LyricEditieren.Size = New System.Drawing.Size(155, 36)
        Me.btn_LyricEditieren.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_LyricEditieren.TabIndex = 0
        'img_Info1_MedImage
        Me.img_Info1_MedImage.BackColor = System.Drawing.Color.Transparent
        Me.img_Info1_MedImage.Dock = System.Windows.Forms.DockStyle.Left
        Me.img_Info1_MedImage.Location = New System.Drawing.Point(204, 40)
        Me.img_Info1_MedImage.MaximumSize = New System.Drawing.Size(160, 160)
        Me.img_Info1_MedImage.MinimumSize = New System.Drawing.Size(160, 160)
        Me.img_Info1_MedImage.Name = "img_Info1_MedImage"
        Me.img_Info1_MedImage.Size = New System.Drawing.Size(160, 160)
        Me.img_Info1_MedImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.img_Info1_MedImage.TabIndex = 0
        Me.img_Info1_MedImage.TabStop = False
        'Panel9
        Me.Panel9.BackColor = System.Drawing.Color.Transparent
        Me.Panel9.Controls.Add(Me.PictureBox1)
        Me.Panel9.Controls.Add(Me.btn_Stopp)
        Me.Panel9.Controls.Add(Me.pic_Spectrum)
        Me.Panel9.Controls.Add(Me.Slider_Volume)
        Me.Panel9.Controls.Add(Me.btn_Pause)
        Me.Panel9.Controls.Add(Me.btn_Next)
        Me.Panel9.Controls.Add(Me.btn_Prev)
        Me.Panel9.Controls.Add(Me.btn_Play)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(0, 40)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(204, 166)
        Me.Panel9.TabIndex = 10
        'PictureBox1
        Me.PictureBox1.Image = My.Resources.Resources.WMP_Lautsprecher
        Me.PictureBox1.Location = New System.Drawing.Point(16, 124)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        'btn_Stopp
        Me.btn_Stopp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Stopp.BackColor = System.Drawing.Color.Transparent
        Me.btn_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Stopp.DisabledImage = My.Resources.Resources.Stopp_25x25_disabled
        Me.btn_Stopp.Enabled = False
        Me.btn_Stopp.FocusCuesEnabled = False
        Me.btn_Stopp.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btn_Stopp.HoverImage = My.Resources.Resources.Stopp_25x25_hot
        Me.btn_Stopp.Image = My.Resources.Resources.Stopp_25x25_normal
        Me.btn_Stopp.Location = New System.Drawing.Point(16, 88)
        Me.btn_Stopp.MaximumSize = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.MinimumSize = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.Name = "btn_Stopp"
        Me.btn_Stopp.PressedImage = My.Resources.Resources.Stopp_25x25_pressed
        Me.btn_Stopp.Size = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_Stopp.TabIndex = 1
        'pic_Spectrum
        Me.pic_Spectrum.BackColor = System.Drawing.Color.AliceBlue
        Me.pic_Spectrum.Location = New System.Drawing.Point(4, 12)
        Me.pic_Spectrum.Name = "pic_Spectrum"
        Me.pic_Spectrum.Size = New System.Drawing.Size(192, 60)
        Me.pic_Spectrum.TabIndex = 5
        Me.pic_Spectrum.TabStop = False
        'Slider_Volume
        Me.Slider_Volume.BackColor = System.Drawing.Color.Transparent
        Me.Slider_Volume.Location = New System.Drawing.Point(45, 130)
        Me.Slider_Volume.MaximumSize = New System.Drawing.Size(6000, 13)
        Me.Slider_Volume.MinimumSize = New System.Drawing.Size(32, 13)
        Me.Slider_Volume.Name = "Slider_Volume"
        Me.Slider_Volume.Size = New System.Drawing.Size(143, 13)
        Me.Slider_Volume.SliderTyp = 0.0!
        Me.Slider_Volume.TabIndex = 0
        Me.Slider_Volume.Value = 0.0!
        'btn_Pause
        Me.btn_Pause.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Pause.BackColor = System.Drawing.Color.Transparent
        Me.btn_Pause.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Pause.DisabledImage = My.Resources.Resources.Pause_42x43_disabled
        Me.btn_Pause.FocusCuesEnabled = False
        Me.btn_Pause.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btn_Pause.HoverImage = My.Resources.Resources.Pause_42x43_hot
        Me.btn_Pause.Image = My.Resources.Resources.Pause_42x43_normal
        Me.btn_Pause.Location = New System.Drawing.Point(8, 144)
        Me.btn_Pause.MaximumSize = New System.Drawing.Size(42, 43)
        Me.btn_Pause.MinimumSize = New System.Drawing.Size(42, 43)
        Me.btn_Pause.Name = "btn_Pause"
        Me.btn_Pause.PressedImage = My.Resources.Resources.Pause_42x43_pressed
        Me.btn_Pause.Size = New System.Drawing.Size(42, 43)
        Me.btn_Pause.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_Pause.TabIndex = 3
        Me.btn_Pause.Visible = False
        'btn_Next
        Me.btn_Next.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Next.DisabledImage = My.Resources.Resources.Next_51x25x_disabled
        Me.btn_Next.Enabled = False
        Me.btn_Next.FocusCuesEnabled = False
        Me.btn_Next.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btn_Next.HoverImage = My.Resources.Resources.Next_51x25x_hot
        Me.btn_Next.Image = My.Resources.Resources.Next_51x25x_normal
        Me.btn_Next.Location = New System.Drawing.Point(138, 88)
        Me.btn_Next.MaximumSize = New System.Drawing.Size(51, 25)
        Me.btn_Next.MinimumSize = New System.Drawing.Size(51, 25)
        Me.btn_Next.Name = "btn_Next"
        Me.btn_Next.PressedImage = My.Resources.Resources.Next_51x25x_pressed
        Me.btn_Next.Size = New System.Drawing.Size(51, 25)
        Me.btn_Next.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_Next.TabIndex = 7
        'btn_Prev
        Me.btn_Prev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Prev.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Prev.DisabledImage = My.Resources.Resources.Prev_51x25_disabled
        Me.btn_Prev.Enabled = False
        Me.btn_Prev.FocusCuesEnabled = False
        Me.btn_Prev.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btn_Prev.HoverImage = My.Resources.Resources.Prev_51x25_hot
        Me.btn_Prev.Image = My.Resources.Resources.Prev_51x25_normal
        Me.btn_Prev.Location = New System.Drawing.Point(45, 88)
        Me.btn_Prev.MaximumSize = New System.Drawing.Size(51, 25)
        Me.btn_Prev.MinimumSize = New System.Drawing.Size(51, 25)
        Me.btn_Prev.Name = "btn_Prev"
        Me.btn_Prev.PressedImage = My.Resources.Resources.Prev_51x25_pressed
        Me.btn_Prev.Size = New System.Drawing.Size(51, 25)
        Me.btn_Prev.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_Prev.TabIndex = 6
        'btn_Play
        Me.btn_Play.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Play.BackColor = System.Drawing.Color.Transparent
        Me.btn_Play.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Play.DisabledImage = My.Resources.Resources.Play_42x43_disabled
        Me.btn_Play.Enabled = False
        Me.btn_Play.FocusCuesEnabled = False
        Me.btn_Play.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Color
        Me.btn_Play.HoverImage = My.Resources.Resources.Play_42x43_hot
        Me.btn_Play.Image = My.Resources.Resources.Play_42x43_normal
        Me.btn_Play.Location = New System.Drawing.Point(96, 79)
        Me.btn_Play.MaximumSize = New System.Drawing.Size(42, 43)
        Me.btn_Play.MinimumSize = New System.Drawing.Size(42, 43)
        Me.btn_Play.Name = "btn_Play"
        Me.btn_Play.PressedImage = My.Resources.Resources.Play_42x43_pressed
        Me.btn_Play.Size = New System.Drawing.Size(42, 43)
        Me.btn_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.btn_Play.TabIndex = 2
        'Panel5
        Me.Panel5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel5.Controls.Add(Me.Slider_Pos)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(20, 5, 20, 0)
        Me.Panel5.Size = New System.Drawing.Size(1023, 20)
        Me.Panel5.TabIndex = 8
        'Slider_Pos
        Me.Slider_Pos.BackColor = System.Drawing.Color.Transparent
        Me.Slider_Pos.Dock = System.Windows.Forms.DockStyle.Top
        Me.Slider_Pos.Enabled = False
        Me.Slider_Pos.Location = New System.Drawing.Point(20, 5)
        Me.Slider_Pos.MaximumSize = New System.Drawing.Size(6000, 13)
        Me.Slider_Pos.MinimumSize = New System.Drawing.Size(32, 13)
        Me.Slider_Pos.Name = "Slider_Pos"
        Me.Slider_Pos.Size = New System.Drawing.Size(983, 13)
        Me.Slider_Pos.SliderTyp = 0.0!
        Me.Slider_Pos.TabIndex = 1
        Me.Slider_Pos.Value = 0.0!
        'lbl_Info1_PlayTitle
        Me.lbl_Info1_PlayTitle.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderTopColor = System.Drawing.Color.Black
        Me.lbl_Info1_PlayTitle.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_Info1_PlayTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Info1_PlayTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Info1_PlayTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Info1_PlayTitle.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lbl_Info1_PlayTitle.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Info1_PlayTitle.Name = "lbl_Info1_PlayTitle"
        Me.lbl_Info1_PlayTitle.PaddingLeft = 12
        Me.lbl_Info1_PlayTitle.Size = New System.Drawing.Size(1023, 20)
        Me.lbl_Info1_PlayTitle.TabIndex = 7
        Me.lbl_Info1_PlayTitle.Text = "LabelX14"
        'ExpandablePanel_ID3Tag
        Me.ExpandablePanel_ID3Tag.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ID3Tag.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.ExpandablePanel_ID3Tag.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.Panel3)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_MehrfachTag)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_EinzelTag)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_BildEdit)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.Panel4)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.lbl_Info_KeinBildMoeglich)
        Me.ExpandablePanel_ID3Tag.Controls.Add(Me.img_Tag_Cover)
        Me.ExpandablePanel_ID3Tag.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExpandablePanel_ID3Tag.ExpandOnTitleClick = True
        Me.ExpandablePanel_ID3Tag.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ID3Tag.Location = New System.Drawing.Point(930, 32)
        Me.ExpandablePanel_ID3Tag.MaximumSize = New System.Drawing.Size(400, 10000)
        Me.ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(160, 160)
        Me.ExpandablePanel_ID3Tag.Name = "ExpandablePanel_ID3Tag"
        Me.ExpandablePanel_ID3Tag.Size = New System.Drawing.Size(349, 706)
        Me.ExpandablePanel_ID3Tag.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ID3Tag.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandablePanel_ID3Tag.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ID3Tag.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ID3Tag.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.ExpandablePanel_ID3Tag.Style.GradientAngle = 90
        Me.ExpandablePanel_ID3Tag.TabIndex = 12
        Me.ExpandablePanel_ID3Tag.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ID3Tag.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandablePanel_ID3Tag.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ID3Tag.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanel_ID3Tag.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandablePanel_ID3Tag.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarText
        Me.ExpandablePanel_ID3Tag.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel_ID3Tag.TitleText = "Titel Informationen (Tag)"
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.txt_Tag_Comment)
        Me.Panel3.Controls.Add(Me.txt_Tag_Orchester)
        Me.Panel3.Controls.Add(Me.txt_Tag_Dirigent)
        Me.Panel3.Controls.Add(Me.txt_Tag_Komponist)
        Me.Panel3.Controls.Add(Me.num_Tag_Jahr)
        Me.Panel3.Controls.Add(Me.num_Tag_Track)
        Me.Panel3.Controls.Add(Me.cbo_Tag_Genre)
        Me.Panel3.Controls.Add(Me.txt_Tag_Title)
        Me.Panel3.Controls.Add(Me.txt_Tag_Artist)
        Me.Panel3.Controls.Add(Me.txt_Tag_Album)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(164, 384)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(2, 4, 4, 0)
        Me.Panel3.Size = New System.Drawing.Size(185, 285)
        Me.Panel3.TabIndex = 6
        'txt_Tag_Comment
        Me.txt_Tag_Comment.BackColor = System.Drawing.Color.Ivory
        Me.txt_Tag_Comment.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Comment.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Comment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Comment, True)
        Me.txt_Tag_Comment.Location = New System.Drawing.Point(2, 211)
        Me.txt_Tag_Comment.Multiline = True
        Me.txt_Tag_Comment.Name = "txt_Tag_Comment"
        Me.txt_Tag_Comment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Tag_Comment.Size = New System.Drawing.Size(179, 74)
        Me.txt_Tag_Comment.TabIndex = 19
        Me.txt_Tag_Comment.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Comment.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Comment.WatermarkText = "Kommentar zum Titel"
        'txt_Tag_Orchester
        Me.txt_Tag_Orchester.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Orchester.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Orchester.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Orchester, True)
        Me.txt_Tag_Orchester.Location = New System.Drawing.Point(2, 188)
        Me.txt_Tag_Orchester.Name = "txt_Tag_Orchester"
        Me.txt_Tag_Orchester.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Orchester.TabIndex = 22
        Me.txt_Tag_Orchester.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Orchester.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Orchester.WatermarkText = "Orchester"
        'txt_Tag_Dirigent
        Me.txt_Tag_Dirigent.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Dirigent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Dirigent.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Dirigent, True)
        Me.txt_Tag_Dirigent.Location = New System.Drawing.Point(2, 165)
        Me.txt_Tag_Dirigent.Name = "txt_Tag_Dirigent"
        Me.txt_Tag_Dirigent.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Dirigent.TabIndex = 21
        Me.txt_Tag_Dirigent.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Dirigent.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Dirigent.WatermarkText = "Dirigent"
        'txt_Tag_Komponist
        Me.txt_Tag_Komponist.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Komponist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Komponist.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Komponist, True)
        Me.txt_Tag_Komponist.Location = New System.Drawing.Point(2, 142)
        Me.txt_Tag_Komponist.Name = "txt_Tag_Komponist"
        Me.txt_Tag_Komponist.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Komponist.TabIndex = 20
        Me.txt_Tag_Komponist.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Komponist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Komponist.WatermarkText = "Komponist"
        'num_Tag_Jahr
        Me.num_Tag_Jahr.AntiAlias = True
        Me.num_Tag_Jahr.BackColor = System.Drawing.Color.White
        Me.num_Tag_Jahr.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Tag_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Tag_Jahr.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Tag_Jahr.ButtonClear.Visible = True
        Me.num_Tag_Jahr.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Tag_Jahr.DisplayFormat = "############"
        Me.num_Tag_Jahr.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Tag_Jahr, True)
        Me.num_Tag_Jahr.Increment = 1.0R
        Me.num_Tag_Jahr.Location = New System.Drawing.Point(2, 119)
        Me.num_Tag_Jahr.MaxValue = 2999.0R
        Me.num_Tag_Jahr.MinValue = 1.0R
        Me.num_Tag_Jahr.Name = "num_Tag_Jahr"
        Me.num_Tag_Jahr.ShowUpDown = True
        Me.num_Tag_Jahr.Size = New System.Drawing.Size(179, 23)
        Me.num_Tag_Jahr.TabIndex = 18
        Me.num_Tag_Jahr.Value = 1.0R
        Me.num_Tag_Jahr.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Tag_Jahr.WatermarkText = "Jahr"
        'num_Tag_Track
        Me.num_Tag_Track.AntiAlias = True
        Me.num_Tag_Track.BackColor = System.Drawing.Color.White
        Me.num_Tag_Track.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Tag_Track.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Tag_Track.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Tag_Track.ButtonClear.Visible = True
        Me.num_Tag_Track.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Tag_Track.DisplayFormat = "############"
        Me.num_Tag_Track.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Tag_Track, True)
        Me.num_Tag_Track.Increment = 1.0R
        Me.num_Tag_Track.Location = New System.Drawing.Point(2, 96)
        Me.num_Tag_Track.MaxValue = 99.0R
        Me.num_Tag_Track.MinValue = 1.0R
        Me.num_Tag_Track.Name = "num_Tag_Track"
        Me.num_Tag_Track.ShowUpDown = True
        Me.num_Tag_Track.Size = New System.Drawing.Size(179, 23)
        Me.num_Tag_Track.TabIndex = 17
        Me.num_Tag_Track.Value = 1.0R
        Me.num_Tag_Track.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Tag_Track.WatermarkText = "Track (1...99)"
        'cbo_Tag_Genre
        Me.cbo_Tag_Genre.DisplayMember = "Text"
        Me.cbo_Tag_Genre.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_Tag_Genre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Tag_Genre.FocusCuesEnabled = False
        Me.cbo_Tag_Genre.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Tag_Genre, True)
        Me.cbo_Tag_Genre.ItemHeight = 17
        Me.cbo_Tag_Genre.Location = New System.Drawing.Point(2, 73)
        Me.cbo_Tag_Genre.MaxLength = 230
        Me.cbo_Tag_Genre.Name = "cbo_Tag_Genre"
        Me.cbo_Tag_Genre.Size = New System.Drawing.Size(179, 23)
        Me.cbo_Tag_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Tag_Genre.TabIndex = 3
        Me.cbo_Tag_Genre.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.cbo_Tag_Genre.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Tag_Genre.WatermarkText = "Genre"
        'txt_Tag_Title
        Me.txt_Tag_Title.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Title.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Title, True)
        Me.txt_Tag_Title.Location = New System.Drawing.Point(2, 50)
        Me.txt_Tag_Title.Name = "txt_Tag_Title"
        Me.txt_Tag_Title.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Title.TabIndex = 2
        Me.txt_Tag_Title.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Title.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Title.WatermarkText = "Titel"
        'txt_Tag_Artist
        Me.txt_Tag_Artist.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Artist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Artist.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Artist, True)
        Me.txt_Tag_Artist.Location = New System.Drawing.Point(2, 27)
        Me.txt_Tag_Artist.Name = "txt_Tag_Artist"
        Me.txt_Tag_Artist.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Artist.TabIndex = 1
        Me.txt_Tag_Artist.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Artist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Artist.WatermarkText = "Interpret"
        'txt_Tag_Album
        Me.txt_Tag_Album.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Album.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Album.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Album, True)
        Me.txt_Tag_Album.Location = New System.Drawing.Point(2, 4)
        Me.txt_Tag_Album.Name = "txt_Tag_Album"
        Me.txt_Tag_Album.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Album.TabIndex = 0
        Me.txt_Tag_Album.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonFocus
        Me.txt_Tag_Album.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Album.WatermarkText = "Album"
        'Panel_MehrfachTag
        Me.Panel_MehrfachTag.BackColor = System.Drawing.Color.Transparent
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Comment)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Orchester)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Dirigent)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Komponist)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Jahr)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Track)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Genre)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Title)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Artist)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Album)
        Me.Panel_MehrfachTag.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_MehrfachTag.Location = New System.Drawing.Point(76, 384)
        Me.Panel_MehrfachTag.Name = "Panel_MehrfachTag"
        Me.Panel_MehrfachTag.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.Panel_MehrfachTag.Size = New System.Drawing.Size(88, 285)
        Me.Panel_MehrfachTag.TabIndex = 5
        'chk_Tag_Comment
        Me.chk_Tag_Comment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Comment.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Comment.FocusCuesEnabled = False
        Me.chk_Tag_Comment.Location = New System.Drawing.Point(4, 211)
        Me.chk_Tag_Comment.Name = "chk_Tag_Comment"
        Me.chk_Tag_Comment.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Comment.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Tag_Comment.TabIndex = 6
        Me.chk_Tag_Comment.Text = "Kommentar:"
        Me.chk_Tag_Comment.TextColor = System.Drawing.Color.Black
        'chk_Tag_Orchester
        Me.chk_Tag_Orchester.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Orchester.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Orchester.FocusCuesEnabled = False
        Me.chk_Tag_Orchester.Location = New System.Drawing.Point(4, 188)
        Me.chk_Tag_Orchester.Name = "chk_Tag_Orchester"
        Me.chk_Tag_Orchester.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Orchester.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Tag_Orchester.TabIndex = 9
        Me.chk_Tag_Orchester.Text = "Orchester:"
        Me.chk_Tag_Orchester.TextColor = System.Drawing.Color.Black
        'chk_Tag_Dirigent
        Me.chk_Tag_Dirigent.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Dirigent.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Dirigent.FocusCuesEnabled = False
        Me.chk_Tag_Dirigent.Location = New System.Drawing.Point(4, 165)
        Me.chk_Tag_Dirigent.Name = "chk_Tag_Dirigent"
        Me.chk_Tag_Dirigent.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Dirigent.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Tag_Dirigent.TabIndex = 8
        Me.chk_Tag_Dirigent.Text = "Dirigent:"
        Me.chk_Tag_Dirigent.TextColor = System.Drawing.Color.Black
        'chk_Tag_Komponist
        Me.chk_Tag_Komponist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Komponist.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Komponist.FocusCuesEnabled = False
        Me.chk_Tag_Komponist.Location = New System.Drawing.Point(4, 142)
        Me.chk_Tag_Komponist.Name = "chk_Tag_Komponist"
        Me.chk_Tag_Komponist.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Komponist.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Tag_Komponist.TabIndex = 7
        Me.chk_Tag_Komponist.Text = "Komponist:"
        Me.chk_Tag_Komponist.TextColor = System.Drawing.Color.Black
        'chk_Tag_Jahr
        Me.chk_Tag_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Jahr.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Jahr.FocusCuesEnabled = False
    End Sub
End Class
