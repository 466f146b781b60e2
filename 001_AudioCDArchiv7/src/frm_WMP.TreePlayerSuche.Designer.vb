Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Size = New System.Drawing.Size(300, 918)
        Me.Panel_Filter.TabIndex = 19
        '
        'Tree1
        '
        Me.Tree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree1.AllowDrop = True
        Me.Tree1.BackColor = System.Drawing.SystemColors.Window
        Me.Tree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree1.DragDropEnabled = False
        Me.Tree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.Tree1.ExpandWidth = 16
        Me.Tree1.HotTracking = True
        Me.Tree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree1.Location = New System.Drawing.Point(0, 32)
        Me.Tree1.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Tree1.Name = "Tree1"
        Me.Tree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.Tree1.NodesConnector = Me.NodeConnector1
        Me.Tree1.NodeStyle = Me.ElementStyle1
        Me.Tree1.PathSeparator = ";"
        Me.Tree1.Size = New System.Drawing.Size(300, 886)
        Me.Tree1.Styles.Add(Me.ElementStyle1)
        Me.Tree1.TabIndex = 6
        Me.Tree1.Text = "AdvTree1"
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
        Me.Node1.Text = "Node1"
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        Me.Node2.Text = "Node2"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshTree})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(300, 32)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar3.TabIndex = 7
        Me.RibbonBar3.Text = "RibbonBar3"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        '
        'btn_RefreshTree
        '
        Me.btn_RefreshTree.Image = My.Resources.Resources.Refresh_Blau_24
        Me.btn_RefreshTree.Name = "btn_RefreshTree"
        Me.btn_RefreshTree.SubItemsExpandWidth = 14
        Me.btn_RefreshTree.Text = "ButtonItem2"
        '
        'Panel_Player
        '
        Me.Panel_Player.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel_Player.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_Player.Controls.Add(Me.Panel7)
        Me.Panel_Player.Controls.Add(Me.Panel_LyricEdit)
        Me.Panel_Player.Controls.Add(Me.img_Info1_MedImage)
        Me.Panel_Player.Controls.Add(Me.Panel9)
        Me.Panel_Player.Controls.Add(Me.Panel5)
        Me.Panel_Player.Controls.Add(Me.lbl_Info1_PlayTitle)
        Me.Panel_Player.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Player.Location = New System.Drawing.Point(306, 712)
        Me.Panel_Player.Name = "Panel_Player"
        Me.Panel_Player.Size = New System.Drawing.Size(941, 206)
        Me.Panel_Player.TabIndex = 24
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Panel_Info1_Lyric)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(364, 40)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel7.Size = New System.Drawing.Size(422, 166)
        Me.Panel7.TabIndex = 12
        '
        'Panel_Info1_Lyric
        '
        Me.Panel_Info1_Lyric.AutoScroll = True
        Me.Panel_Info1_Lyric.AutoScrollMinSize = New System.Drawing.Size(0, 1)
        Me.Panel_Info1_Lyric.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Info1_Lyric.Controls.Add(Me.txt_Lyric)
        Me.Panel_Info1_Lyric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Info1_Lyric.Location = New System.Drawing.Point(5, 5)
        Me.Panel_Info1_Lyric.MaximumSize = New System.Drawing.Size(8000, 150)
        Me.Panel_Info1_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.Panel_Info1_Lyric.Name = "Panel_Info1_Lyric"
        Me.Panel_Info1_Lyric.Size = New System.Drawing.Size(412, 150)
        Me.Panel_Info1_Lyric.TabIndex = 37
        '
        'Panel_LyricEdit
        '
        Me.Panel_LyricEdit.Controls.Add(Me.Panel_LyricEdit2)
        Me.Panel_LyricEdit.Controls.Add(Me.btn_LyricEditieren)
        Me.Panel_LyricEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_LyricEdit.Location = New System.Drawing.Point(786, 40)
        Me.Panel_LyricEdit.Name = "Panel_LyricEdit"
        Me.Panel_LyricEdit.Size = New System.Drawing.Size(155, 166)
        Me.Panel_LyricEdit.TabIndex = 11
        '
        'Panel_LyricEdit2
        '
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
        '
        'chk_ScrollThisLyric
        '
        Me.chk_ScrollThisLyric.BackColor = System.Drawing.Color.Transparent
        Me.chk_ScrollThisLyric.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ScrollThisLyric.FocusCuesEnabled = False
        Me.chk_ScrollThisLyric.Location = New System.Drawing.Point(4, 84)
        Me.chk_ScrollThisLyric.Name = "chk_ScrollThisLyric"
        Me.chk_ScrollThisLyric.Size = New System.Drawing.Size(148, 36)
        Me.chk_ScrollThisLyric.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_ScrollThisLyric.TabIndex = 17
        Me.chk_ScrollThisLyric.Text = "Lyrics für diesen<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Song <b>autom. scrollen</b>."
        Me.chk_ScrollThisLyric.TextColor = System.Drawing.Color.Black
        '
        'LabelX26
        '
        Me.LabelX26.BackColor = System.Drawing.Color.Transparent
        Me.LabelX26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX26.ForeColor = System.Drawing.Color.Black
        Me.LabelX26.Location = New System.Drawing.Point(4, 0)
        Me.LabelX26.Name = "LabelX26"
        Me.LabelX26.Size = New System.Drawing.Size(132, 20)
        Me.LabelX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.LabelX26.TabIndex = 15
        Me.LabelX26.Text = "Scollen starten bei:"
        '
        'LabelX27
        '
        Me.LabelX27.BackColor = System.Drawing.Color.Transparent
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX27.ForeColor = System.Drawing.Color.Black
        Me.LabelX27.Location = New System.Drawing.Point(84, 20)
        Me.LabelX27.Name = "LabelX27"
        Me.LabelX27.Size = New System.Drawing.Size(60, 23)
        Me.LabelX27.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.LabelX27.TabIndex = 16
        Me.LabelX27.Text = "Sekunden"
        '
        'num_Info1_StartScroll
        '
        '
        '
        '
        Me.num_Info1_StartScroll.AllowEmptyState = False
        Me.num_Info1_StartScroll.AntiAlias = True
        Me.num_Info1_StartScroll.AutoOverwrite = True
        '
        '
        '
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
        '
        'btn_Info1_JetztScrollStarten
        '
        Me.btn_Info1_JetztScrollStarten.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Info1_JetztScrollStarten.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueOrb
        Me.btn_Info1_JetztScrollStarten.Enabled = False
        Me.btn_Info1_JetztScrollStarten.FocusCuesEnabled = False
        Me.btn_Info1_JetztScrollStarten.Location = New System.Drawing.Point(28, 48)
        Me.btn_Info1_JetztScrollStarten.Name = "btn_Info1_JetztScrollStarten"
        Me.btn_Info1_JetztScrollStarten.Size = New System.Drawing.Size(92, 24)
        Me.btn_Info1_JetztScrollStarten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.btn_Info1_JetztScrollStarten.TabIndex = 13
        Me.btn_Info1_JetztScrollStarten.Text = "Jetzt starten!"
        '
        'btn_LyricEditieren
        '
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
        Me.btn_LyricEditieren.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_LyricEditieren.TabIndex = 0
        '
        'img_Info1_MedImage
        '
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
        '
        'Panel9
        '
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
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.WMP_Lautsprecher
        Me.PictureBox1.Location = New System.Drawing.Point(16, 124)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'btn_Stopp
        '
        Me.btn_Stopp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Stopp.BackColor = System.Drawing.Color.Transparent
        Me.btn_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Stopp.DisabledImage = My.Resources.Resources.Stopp_25x25_disabled
        Me.btn_Stopp.Enabled = False
        Me.btn_Stopp.FocusCuesEnabled = False
        Me.btn_Stopp.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp.HoverImage = My.Resources.Resources.Stopp_25x25_hot
        Me.btn_Stopp.Image = My.Resources.Resources.Stopp_25x25_normal
        Me.btn_Stopp.Location = New System.Drawing.Point(16, 88)
        Me.btn_Stopp.MaximumSize = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.MinimumSize = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.Name = "btn_Stopp"
        Me.btn_Stopp.PressedImage = My.Resources.Resources.Stopp_25x25_pressed
        Me.btn_Stopp.Size = New System.Drawing.Size(25, 25)
        Me.btn_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_Stopp.TabIndex = 1
        '
        'pic_Spectrum
        '
        Me.pic_Spectrum.BackColor = System.Drawing.Color.AliceBlue
        Me.pic_Spectrum.Location = New System.Drawing.Point(4, 12)
        Me.pic_Spectrum.Name = "pic_Spectrum"
        Me.pic_Spectrum.Size = New System.Drawing.Size(192, 60)
        Me.pic_Spectrum.TabIndex = 5
        Me.pic_Spectrum.TabStop = False
        Me.pic_Spectrum.WaitOnLoad = True
        '
        'Slider_Volume
        '
        Me.Slider_Volume.BackColor = System.Drawing.Color.Transparent
        Me.Slider_Volume.Location = New System.Drawing.Point(45, 130)
        Me.Slider_Volume.MaximumSize = New System.Drawing.Size(6000, 13)
        Me.Slider_Volume.MinimumSize = New System.Drawing.Size(32, 13)
        Me.Slider_Volume.Name = "Slider_Volume"
        Me.Slider_Volume.Size = New System.Drawing.Size(143, 13)
        Me.Slider_Volume.SliderTyp = 0.0!
        Me.Slider_Volume.TabIndex = 0
        Me.Slider_Volume.Value = 0.0!
        '
        'btn_Pause
        '
        Me.btn_Pause.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Pause.BackColor = System.Drawing.Color.Transparent
        Me.btn_Pause.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Pause.DisabledImage = My.Resources.Resources.Pause_42x43_disabled
        Me.btn_Pause.FocusCuesEnabled = False
        Me.btn_Pause.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Pause.HoverImage = My.Resources.Resources.Pause_42x43_hot
        Me.btn_Pause.Image = My.Resources.Resources.Pause_42x43_normal
        Me.btn_Pause.Location = New System.Drawing.Point(8, 144)
        Me.btn_Pause.MaximumSize = New System.Drawing.Size(42, 43)
        Me.btn_Pause.MinimumSize = New System.Drawing.Size(42, 43)
        Me.btn_Pause.Name = "btn_Pause"
        Me.btn_Pause.PressedImage = My.Resources.Resources.Pause_42x43_pressed
        Me.btn_Pause.Size = New System.Drawing.Size(42, 43)
        Me.btn_Pause.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_Pause.TabIndex = 3
        Me.btn_Pause.Visible = False
        '
        'btn_Next
        '
        Me.btn_Next.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Next.DisabledImage = My.Resources.Resources.Next_51x25x_disabled
        Me.btn_Next.Enabled = False
        Me.btn_Next.FocusCuesEnabled = False
        Me.btn_Next.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Next.HoverImage = My.Resources.Resources.Next_51x25x_hot
        Me.btn_Next.Image = My.Resources.Resources.Next_51x25x_normal
        Me.btn_Next.Location = New System.Drawing.Point(138, 88)
        Me.btn_Next.MaximumSize = New System.Drawing.Size(51, 25)
        Me.btn_Next.MinimumSize = New System.Drawing.Size(51, 25)
        Me.btn_Next.Name = "btn_Next"
        Me.btn_Next.PressedImage = My.Resources.Resources.Next_51x25x_pressed
        Me.btn_Next.Size = New System.Drawing.Size(51, 25)
        Me.btn_Next.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_Next.TabIndex = 7
        '
        'btn_Prev
        '
        Me.btn_Prev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Prev.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Prev.DisabledImage = My.Resources.Resources.Prev_51x25_disabled
        Me.btn_Prev.Enabled = False
        Me.btn_Prev.FocusCuesEnabled = False
        Me.btn_Prev.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Prev.HoverImage = My.Resources.Resources.Prev_51x25_hot
        Me.btn_Prev.Image = My.Resources.Resources.Prev_51x25_normal
        Me.btn_Prev.Location = New System.Drawing.Point(45, 88)
        Me.btn_Prev.MaximumSize = New System.Drawing.Size(51, 25)
        Me.btn_Prev.MinimumSize = New System.Drawing.Size(51, 25)
        Me.btn_Prev.Name = "btn_Prev"
        Me.btn_Prev.PressedImage = My.Resources.Resources.Prev_51x25_pressed
        Me.btn_Prev.Size = New System.Drawing.Size(51, 25)
        Me.btn_Prev.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_Prev.TabIndex = 6
        '
        'btn_Play
        '
        Me.btn_Play.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Play.BackColor = System.Drawing.Color.Transparent
        Me.btn_Play.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Play.DisabledImage = My.Resources.Resources.Play_42x43_disabled
        Me.btn_Play.Enabled = False
        Me.btn_Play.FocusCuesEnabled = False
        Me.btn_Play.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Play.HoverImage = My.Resources.Resources.Play_42x43_hot
        Me.btn_Play.Image = My.Resources.Resources.Play_42x43_normal
        Me.btn_Play.Location = New System.Drawing.Point(96, 79)
        Me.btn_Play.MaximumSize = New System.Drawing.Size(42, 43)
        Me.btn_Play.MinimumSize = New System.Drawing.Size(42, 43)
        Me.btn_Play.Name = "btn_Play"
        Me.btn_Play.PressedImage = My.Resources.Resources.Play_42x43_pressed
        Me.btn_Play.Size = New System.Drawing.Size(42, 43)
        Me.btn_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.btn_Play.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel5.Controls.Add(Me.Slider_Pos)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(20, 5, 20, 0)
        Me.Panel5.Size = New System.Drawing.Size(941, 20)
        Me.Panel5.TabIndex = 8
        '
        'Slider_Pos
        '
        Me.Slider_Pos.BackColor = System.Drawing.Color.Transparent
        Me.Slider_Pos.Dock = System.Windows.Forms.DockStyle.Top
        Me.Slider_Pos.Enabled = False
        Me.Slider_Pos.Location = New System.Drawing.Point(20, 5)
        Me.Slider_Pos.MaximumSize = New System.Drawing.Size(6000, 13)
        Me.Slider_Pos.MinimumSize = New System.Drawing.Size(32, 13)
        Me.Slider_Pos.Name = "Slider_Pos"
        Me.Slider_Pos.Size = New System.Drawing.Size(901, 13)
        Me.Slider_Pos.SliderTyp = 0.0!
        Me.Slider_Pos.TabIndex = 1
        Me.Slider_Pos.Value = 0.0!
        '
        'lbl_Info1_PlayTitle
        '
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
        Me.lbl_Info1_PlayTitle.Size = New System.Drawing.Size(941, 20)
        Me.lbl_Info1_PlayTitle.TabIndex = 7
        Me.lbl_Info1_PlayTitle.Text = "LabelX14"
        '
        'Panel_Top
        '
        Me.Panel_Top.Controls.Add(Me.RibbonBar7)
        Me.Panel_Top.Controls.Add(Me.RibbonBar_Suchhintergrund)
        Me.Panel_Top.Controls.Add(Me.pic_VU)
        Me.Panel_Top.Controls.Add(Me.AudioDjStudio1)
        Me.Panel_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Top.Location = New System.Drawing.Point(300, 0)
        Me.Panel_Top.Name = "Panel_Top"
        Me.Panel_Top.Size = New System.Drawing.Size(947, 32)
        Me.Panel_Top.TabIndex = 25
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = False
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        Me.RibbonBar7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Farbmarkierung2})
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Location = New System.Drawing.Point(524, 0)
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Size = New System.Drawing.Size(370, 32)
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar7.TabIndex = 15
        Me.RibbonBar7.Text = "RibbonBar7"
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleVisible = False
        '
        'btn_Farbmarkierung2
        '
        Me.btn_Farbmarkierung2.AutoExpandOnClick = True
        Me.btn_Farbmarkierung2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Farbmarkierung2.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Farbmarkierung2.Name = "btn_Farbmarkierung2"
        Me.btn_Farbmarkierung2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Markierung_00, Me.btn_Markierung_01, Me.btn_Markierung_02, Me.btn_Markierung_03, Me.btn_Markierung_04, Me.btn_Markierung_05, Me.btn_Markierung_06, Me.btn_FarbenUmbenennen3})
        Me.btn_Farbmarkierung2.Text = "Farbliche Markierung"
        Me.btn_Farbmarkierung2.Visible = False
        '
        'btn_Markierung_00
        '
        Me.btn_Markierung_00.Name = "btn_Markierung_00"
        Me.btn_Markierung_00.Text = "Keine Markierung"
        '
        'btn_Markierung_01
        '
        Me.btn_Markierung_01.BeginGroup = True
        Me.btn_Markierung_01.Image = My.Resources.Resources.Markierung_01_Blau
        Me.btn_Markierung_01.Name = "btn_Markierung_01"
        Me.btn_Markierung_01.Text = "Blaue Markierung"
        '
        'btn_Markierung_02
        '
        Me.btn_Markierung_02.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Markierung_02.Name = "btn_Markierung_02"
        Me.btn_Markierung_02.Text = "Gelbe Markierung"
        '
        'btn_Markierung_03
        '
        Me.btn_Markierung_03.Image = My.Resources.Resources.Markierung_03_Gruen
        Me.btn_Markierung_03.Name = "btn_Markierung_03"
        Me.btn_Markierung_03.Text = "Grüne Markierung"
        '
        'btn_Markierung_04
        '
        Me.btn_Markierung_04.Image = My.Resources.Resources.Markierung_04_Lila
        Me.btn_Markierung_04.Name = "btn_Markierung_04"
        Me.btn_Markierung_04.Text = "Lila Markierung"
        '
        'btn_Markierung_05
        '
        Me.btn_Markierung_05.Image = My.Resources.Resources.Markierung_05_Orange
        Me.btn_Markierung_05.Name = "btn_Markierung_05"
        Me.btn_Markierung_05.Text = "Orange Markierung"
        '
        'btn_Markierung_06
        '
        Me.btn_Markierung_06.Image = My.Resources.Resources.Markierung_06_Rot
        Me.btn_Markierung_06.Name = "btn_Markierung_06"
        Me.btn_Markierung_06.Text = "Rote Markierung"
        '
        'btn_FarbenUmbenennen3
        '
        Me.btn_FarbenUmbenennen3.BeginGroup = True
        Me.btn_FarbenUmbenennen3.Name = "btn_FarbenUmbenennen3"
        Me.btn_FarbenUmbenennen3.Text = "Farbliche Markierungen benennen..."
        '
        'RibbonBar_Suchhintergrund
        '
        Me.RibbonBar_Suchhintergrund.AutoOverflowEnabled = False
        Me.RibbonBar_Suchhintergrund.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Suchhintergrund.Controls.Add(Me.txt_BenutzerSuche)
        Me.RibbonBar_Suchhintergrund.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Suchhintergrund.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem2})
        Me.RibbonBar_Suchhintergrund.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Suchhintergrund.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_Suchhintergrund.Name = "RibbonBar_Suchhintergrund"
        Me.RibbonBar_Suchhintergrund.Padding = New System.Windows.Forms.Padding(4)
        Me.RibbonBar_Suchhintergrund.Size = New System.Drawing.Size(524, 32)
        Me.RibbonBar_Suchhintergrund.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Suchhintergrund.TabIndex = 14
        Me.RibbonBar_Suchhintergrund.Text = "RibbonBar7"
        Me.RibbonBar_Suchhintergrund.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.TitleVisible = False
        '
        'txt_BenutzerSuche
        '
        Me.txt_BenutzerSuche.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_BenutzerSuche.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.txt_BenutzerSuche.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.txt_BenutzerSuche.BackgroundStyle.Class = "TextBoxBorder"
        Me.txt_BenutzerSuche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_BenutzerSuche.ButtonCustom.Enabled = False
        Me.txt_BenutzerSuche.ButtonCustom.Image = My.Resources.Resources.Lupe_Blau_16
        Me.txt_BenutzerSuche.ButtonCustom.Text = "Suchen"
        Me.txt_BenutzerSuche.ButtonCustom.Visible = True
        Me.txt_BenutzerSuche.ButtonDropDown.Visible = True
        Me.txt_BenutzerSuche.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txt_BenutzerSuche.DropDownControl = Me.Panel_Sucheinstellung
        Me.txt_BenutzerSuche.HideSelection = False
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_BenutzerSuche, True)
        Me.txt_BenutzerSuche.Location = New System.Drawing.Point(4, 3)
        Me.txt_BenutzerSuche.MinimumSize = New System.Drawing.Size(120, 24)
        Me.txt_BenutzerSuche.Name = "txt_BenutzerSuche"
        Me.txt_BenutzerSuche.Size = New System.Drawing.Size(512, 24)
        Me.txt_BenutzerSuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.txt_BenutzerSuche.TabIndex = 0
        Me.txt_BenutzerSuche.Text = ""
        Me.txt_BenutzerSuche.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_BenutzerSuche.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_BenutzerSuche.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BenutzerSuche.WatermarkText = "Bibliothek durchsuchen..."
        '
        'Panel_Sucheinstellung
        '
        Me.Panel_Sucheinstellung.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Sucheinstellung.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Title)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Artist)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Album)
        Me.Panel_Sucheinstellung.Controls.Add(Me.LabelX16)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_AsOneWord)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_WholeWord)
        Me.Panel_Sucheinstellung.ExpandButtonVisible = False
        Me.Panel_Sucheinstellung.Location = New System.Drawing.Point(544, 44)
        Me.Panel_Sucheinstellung.Name = "Panel_Sucheinstellung"
        Me.Panel_Sucheinstellung.Size = New System.Drawing.Size(288, 156)
        Me.Panel_Sucheinstellung.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Sucheinstellung.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Sucheinstellung.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Sucheinstellung.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Sucheinstellung.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Sucheinstellung.Style.GradientAngle = 90
        Me.Panel_Sucheinstellung.TabIndex = 29
        Me.Panel_Sucheinstellung.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Sucheinstellung.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Sucheinstellung.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Sucheinstellung.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Sucheinstellung.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Sucheinstellung.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Sucheinstellung.TitleStyle.GradientAngle = 90
        Me.Panel_Sucheinstellung.TitleText = "Such Einstellungen"
        Me.Panel_Sucheinstellung.Visible = False
        '
        'chk_Suche_Title
        '
        Me.chk_Suche_Title.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Title.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Title.FocusCuesEnabled = False
        Me.chk_Suche_Title.Location = New System.Drawing.Point(92, 124)
        Me.chk_Suche_Title.Name = "chk_Suche_Title"
        Me.chk_Suche_Title.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Title.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Suche_Title.TabIndex = 6
        Me.chk_Suche_Title.Text = "Titel"
        '
        'chk_Suche_Artist
        '
        Me.chk_Suche_Artist.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Artist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Artist.FocusCuesEnabled = False
        Me.chk_Suche_Artist.Location = New System.Drawing.Point(92, 104)
        Me.chk_Suche_Artist.Name = "chk_Suche_Artist"
        Me.chk_Suche_Artist.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Artist.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Suche_Artist.TabIndex = 5
        Me.chk_Suche_Artist.Text = "Interpret"
        '
        'chk_Suche_Album
        '
        Me.chk_Suche_Album.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Album.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Album.FocusCuesEnabled = False
        Me.chk_Suche_Album.Location = New System.Drawing.Point(92, 84)
        Me.chk_Suche_Album.Name = "chk_Suche_Album"
        Me.chk_Suche_Album.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Album.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Suche_Album.TabIndex = 4
        Me.chk_Suche_Album.Text = "Album"
        '
        'LabelX16
        '
        Me.LabelX16.BackColor = System.Drawing.Color.Transparent
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.Location = New System.Drawing.Point(28, 84)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(64, 20)
        Me.LabelX16.TabIndex = 3
        Me.LabelX16.Text = "Suchen in:"
        '
        'chk_Suche_AsOneWord
        '
        Me.chk_Suche_AsOneWord.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_AsOneWord.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_AsOneWord.FocusCuesEnabled = False
        Me.chk_Suche_AsOneWord.Location = New System.Drawing.Point(8, 56)
        Me.chk_Suche_AsOneWord.Name = "chk_Suche_AsOneWord"
        Me.chk_Suche_AsOneWord.Size = New System.Drawing.Size(268, 20)
        Me.chk_Suche_AsOneWord.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Suche_AsOneWord.TabIndex = 2
        Me.chk_Suche_AsOneWord.Text = "Mehrere Wörter zusammenhängend suchen"
        '
        'chk_Suche_WholeWord
        '
        Me.chk_Suche_WholeWord.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_WholeWord.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_WholeWord.FocusCuesEnabled = False
        Me.chk_Suche_WholeWord.Location = New System.Drawing.Point(8, 32)
        Me.chk_Suche_WholeWord.Name = "chk_Suche_WholeWord"
        Me.chk_Suche_WholeWord.Size = New System.Drawing.Size(268, 20)
        Me.chk_Suche_WholeWord.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.chk_Suche_WholeWord.TabIndex = 1
        Me.chk_Suche_WholeWord.Text = "Nur ganze Wörter suchen"
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.txt_BenutzerSuche
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'pic_VU
        '
        Me.pic_VU.Dock = System.Windows.Forms.DockStyle.Right
        Me.pic_VU.Location = New System.Drawing.Point(894, 0)
        Me.pic_VU.Name = "pic_VU"
        Me.pic_VU.Size = New System.Drawing.Size(53, 32)
        Me.pic_VU.TabIndex = 13
        Me.pic_VU.TabStop = False
        '
        'tmr_WatchWMP
        '
        Me.tmr_WatchWMP.Interval = 250
        '
        'tmr_WatchWMP_Play
        '
        Me.tmr_WatchWMP_Play.Interval = 33
        '
        'Bar1
        '
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info1, Me.lbl_Info2, Me.ItemContainer_Infosymbole, Me.ItemContainer_Dateisymbole, Me.lbl_OrdnerInfo})
        Me.Bar1.Location = New System.Drawing.Point(306, 688)
        Me.Bar1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingTop = 3
        Me.Bar1.Size = New System.Drawing.Size(586, 24)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Bar1.TabIndex = 30
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Info1
        '
        Me.lbl_Info1.Name = "lbl_Info1"
        Me.lbl_Info1.Text = "lbl_Info1"
        '
        'lbl_Info2
        '
        Me.lbl_Info2.Name = "lbl_Info2"
        Me.lbl_Info2.Text = "lbl_Info2"
        '
        'ItemContainer_Infosymbole
        '
        Me.ItemContainer_Infosymbole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Infosymbole.Name = "ItemContainer_Infosymbole"
        Me.ItemContainer_Infosymbole.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_AlbumFehlt, Me.lbl_ArtistFehlt, Me.lbl_Fehlerdatei})
        Me.ItemContainer_Infosymbole.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Infosymbole.Visible = False
        '
        'lbl_AlbumFehlt
        '
        Me.lbl_AlbumFehlt.Image = My.Resources.Resources.Info_16
        Me.lbl_AlbumFehlt.Name = "lbl_AlbumFehlt"
        Me.lbl_AlbumFehlt.Text = "Albumangabe fehlt,"
    End Sub

End Class
