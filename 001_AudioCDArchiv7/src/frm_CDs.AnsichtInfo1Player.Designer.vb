Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponentPart4()
    '
    'btn_Coverbild_Drucken3
    '
    Me.btn_Coverbild_Drucken3.BeginGroup = True
    Me.btn_Coverbild_Drucken3.Image = Global.AudioCDArchiv7.My.Resources.Resources.DruckerWord_40x16
    Me.btn_Coverbild_Drucken3.Name = "btn_Coverbild_Drucken3"
    Me.btn_Coverbild_Drucken3.Text = "Cover-Bild drucken..."
    '
    'btn_Export_CDs_ohne_Titel2
    '
    Me.btn_Export_CDs_ohne_Titel2.BeginGroup = True
    Me.btn_Export_CDs_ohne_Titel2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Excel2007_Sheet_16
    Me.btn_Export_CDs_ohne_Titel2.Name = "btn_Export_CDs_ohne_Titel2"
    Me.btn_Export_CDs_ohne_Titel2.Text = "Aufgelistete CD's ohne Titel"
    '
    'btn_Export_CDs_mit_Titel2
    '
    Me.btn_Export_CDs_mit_Titel2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Excel2007_Sheet_16
    Me.btn_Export_CDs_mit_Titel2.Name = "btn_Export_CDs_mit_Titel2"
    Me.btn_Export_CDs_mit_Titel2.Text = "Aufgelistete CD's mit Titel..."
    '
    'btn_Export_SimpleList
    '
    Me.btn_Export_SimpleList.Image = Global.AudioCDArchiv7.My.Resources.Resources.Excel2007_Sheet_16
    Me.btn_Export_SimpleList.Name = "btn_Export_SimpleList"
    Me.btn_Export_SimpleList.Text = "ButtonItem3"
    '
    'btn_Ansicht
    '
    Me.btn_Ansicht.AutoExpandOnClick = True
    Me.btn_Ansicht.BeginGroup = True
    Me.btn_Ansicht.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btn_Ansicht.Image = Global.AudioCDArchiv7.My.Resources.Resources.Ansicht4_16
    Me.btn_Ansicht.Name = "btn_Ansicht"
    Me.btn_Ansicht.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_View_Klassik, Me.btn_View_CovermitWertung, Me.btn_View_CoverohneWertung, Me.ItemContainer1, Me.btn_CDno_Keine, Me.btn_CDno_Ident, Me.btn_CDno_CDNr, Me.btn_GroupCDs})
    Me.btn_Ansicht.SubItemsExpandWidth = 14
    Me.btn_Ansicht.Text = "Ansicht"
    '
    'btn_View_Klassik
    '
    Me.btn_View_Klassik.BeginGroup = True
    Me.btn_View_Klassik.Name = "btn_View_Klassik"
    Me.btn_View_Klassik.OptionGroup = "btnView"
    Me.btn_View_Klassik.Text = "Klassische Listenansicht"
    '
    'btn_View_CovermitWertung
    '
    Me.btn_View_CovermitWertung.Checked = True
    Me.btn_View_CovermitWertung.Name = "btn_View_CovermitWertung"
    Me.btn_View_CovermitWertung.OptionGroup = "btnView"
    Me.btn_View_CovermitWertung.Text = "Coverbilder mit Wertungssterne"
    '
    'btn_View_CoverohneWertung
    '
    Me.btn_View_CoverohneWertung.Name = "btn_View_CoverohneWertung"
    Me.btn_View_CoverohneWertung.OptionGroup = "btnView"
    Me.btn_View_CoverohneWertung.Text = "Coverbilder ohne Wertungssterne"
    '
    'ItemContainer1
    '
    Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer1.Name = "ItemContainer1"
    Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer3})
    Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'ItemContainer2
    '
    Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuColumnTwoContainer"
    Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer2.Name = "ItemContainer2"
    Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2})
    Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'LabelItem2
    '
    Me.LabelItem2.Name = "LabelItem2"
    Me.LabelItem2.Width = 22
    '
    'ItemContainer3
    '
    Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
    Me.ItemContainer3.Name = "ItemContainer3"
    Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem3, Me.Slider_Coversize})
    Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    '
    'LabelItem3
    '
    Me.LabelItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
    Me.LabelItem3.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
    Me.LabelItem3.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.LabelItem3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
    Me.LabelItem3.Name = "LabelItem3"
    Me.LabelItem3.PaddingBottom = 1
    Me.LabelItem3.PaddingLeft = 10
    Me.LabelItem3.PaddingTop = 1
    Me.LabelItem3.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
    Me.LabelItem3.Text = "Größe des Covers:"
    '
    'Slider_Coversize
    '
    Me.Slider_Coversize.AutoCollapseOnClick = False
    Me.Slider_Coversize.LabelVisible = False
    Me.Slider_Coversize.Maximum = 4
    Me.Slider_Coversize.Name = "Slider_Coversize"
    Me.Slider_Coversize.Text = "SliderItem1"
    Me.Slider_Coversize.TrackMarker = False
    Me.Slider_Coversize.Value = 0
    Me.Slider_Coversize.Width = 220
    '
    'btn_CDno_Keine
    '
    Me.btn_CDno_Keine.BeginGroup = True
    Me.btn_CDno_Keine.Checked = True
    Me.btn_CDno_Keine.Name = "btn_CDno_Keine"
    Me.btn_CDno_Keine.OptionGroup = "CDNummer"
    Me.btn_CDno_Keine.Text = "Keine CD-Nummer"
    '
    'btn_CDno_Ident
    '
    Me.btn_CDno_Ident.Name = "btn_CDno_Ident"
    Me.btn_CDno_Ident.OptionGroup = "CDNummer"
    Me.btn_CDno_Ident.Text = "Ident-Nummer anzeigen"
    '
    'btn_CDno_CDNr
    '
    Me.btn_CDno_CDNr.Name = "btn_CDno_CDNr"
    Me.btn_CDno_CDNr.OptionGroup = "CDNummer"
    Me.btn_CDno_CDNr.Text = "CD-Nummer anzeigen"
    '
    'btn_GroupCDs
    '
    Me.btn_GroupCDs.BeginGroup = True
    Me.btn_GroupCDs.Name = "btn_GroupCDs"
    Me.btn_GroupCDs.Text = "Doppel-CD's und CD-Boxen" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in Gruppen zusammenfassen"
    '
    'btn_Schnellsuche
    '
    Me.btn_Schnellsuche.BeginGroup = True
    Me.btn_Schnellsuche.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
    Me.btn_Schnellsuche.Image = Global.AudioCDArchiv7.My.Resources.Resources.Lupe_Blau_16
    Me.btn_Schnellsuche.Name = "btn_Schnellsuche"
    Me.btn_Schnellsuche.SubItemsExpandWidth = 14
    Me.btn_Schnellsuche.Text = "Suchen"
    '
    'Bar_CDs
    '
    Me.Bar_CDs.AntiAlias = True
    Me.Bar_CDs.BarType = DevComponents.DotNetBar.eBarType.StatusBar
    Me.Bar_CDs.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Bar_CDs.DockSide = DevComponents.DotNetBar.eDockSide.Bottom
    Me.Bar_CDs.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.Bar_CDs.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ProgressBar_LoadCDs, Me.lbl_CDListInfo})
    Me.Bar_CDs.Location = New System.Drawing.Point(0, 743)
    Me.Bar_CDs.MaximumSize = New System.Drawing.Size(8000, 26)
    Me.Bar_CDs.MinimumSize = New System.Drawing.Size(80, 26)
    Me.Bar_CDs.Name = "Bar_CDs"
    Me.Bar_CDs.PaddingBottom = 3
    Me.Bar_CDs.PaddingLeft = 3
    Me.Bar_CDs.PaddingRight = 8
    Me.Bar_CDs.PaddingTop = 3
    Me.Bar_CDs.Size = New System.Drawing.Size(346, 26)
    Me.Bar_CDs.Stretch = True
    Me.Bar_CDs.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
    Me.Bar_CDs.TabIndex = 2
    Me.Bar_CDs.TabStop = False
    Me.Bar_CDs.Text = "Bar2"
    '
    'ProgressBar_LoadCDs
    '
    Me.ProgressBar_LoadCDs.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ProgressBar_LoadCDs.ChunkGradientAngle = 0.0!
    Me.ProgressBar_LoadCDs.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
    Me.ProgressBar_LoadCDs.Name = "ProgressBar_LoadCDs"
    Me.ProgressBar_LoadCDs.RecentlyUsed = False
    Me.ProgressBar_LoadCDs.Stretch = True
    Me.ProgressBar_LoadCDs.TextVisible = True
    Me.ProgressBar_LoadCDs.Visible = False
    '
    'lbl_CDListInfo
    '
    Me.lbl_CDListInfo.Height = 16
    Me.lbl_CDListInfo.Name = "lbl_CDListInfo"
    Me.lbl_CDListInfo.Stretch = True
    Me.lbl_CDListInfo.Text = "lbl_CDListInfo"
    Me.lbl_CDListInfo.Visible = False
    Me.lbl_CDListInfo.Width = 200
    '
    'ExpandableSplitter1
    '
    Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
    Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
    Me.ExpandableSplitter1.Expandable = False
    Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
    Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
    Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
    Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
    Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
    Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
    Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ButtonPressedBorder
    Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ButtonPressedBackground
    Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
    Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
    Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
    Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
    Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
    Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
    Me.ExpandableSplitter1.Location = New System.Drawing.Point(552, 0)
    Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
    Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 769)
    Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
    Me.ExpandableSplitter1.TabIndex = 10
    Me.ExpandableSplitter1.TabStop = False
    '
    'tmr_WatchCDs
    '
    Me.tmr_WatchCDs.Interval = 250
    '
    'LabelItem1
    '
    Me.LabelItem1.Name = "LabelItem1"
    Me.LabelItem1.Text = "..."
    Me.LabelItem1.Width = 24
    '
    'TabControl1
    '
    Me.TabControl1.CanReorderTabs = True
    Me.TabControl1.Controls.Add(Me.TabControlPanel1)
    Me.TabControl1.Controls.Add(Me.TabControlPanel4)
    Me.TabControl1.Controls.Add(Me.TabControlPanel7)
    Me.TabControl1.Controls.Add(Me.TabControlPanel6)
    Me.TabControl1.Controls.Add(Me.TabControlPanel5)
    Me.TabControl1.Controls.Add(Me.TabControlPanel3)
    Me.TabControl1.Controls.Add(Me.TabControlPanel2)
    Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControl1.Location = New System.Drawing.Point(558, 0)
    Me.TabControl1.MaximumSize = New System.Drawing.Size(4000, 4000)
    Me.TabControl1.MinimumSize = New System.Drawing.Size(300, 300)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedTabFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
    Me.TabControl1.SelectedTabIndex = 1
    Me.TabControl1.Size = New System.Drawing.Size(734, 769)
    Me.TabControl1.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005
    Me.TabControl1.TabIndex = 11
    Me.TabControl1.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
    Me.TabControl1.Tabs.Add(Me.TabItem_KeineCD)
    Me.TabControl1.Tabs.Add(Me.TabItem_MehrereCDs)
    Me.TabControl1.Tabs.Add(Me.TabItem_Allgemein)
    Me.TabControl1.Tabs.Add(Me.TabItem_CDInfos)
    Me.TabControl1.Tabs.Add(Me.TabItem_Weitere)
    Me.TabControl1.Tabs.Add(Me.TabItem_Leihen)
    Me.TabControl1.Tabs.Add(Me.TabItem_Coverbild)
    Me.TabControl1.Text = "TabControl1"
    '
    'TabControlPanel4
    '
    Me.TabControlPanel4.Controls.Add(Me.Grid_FullTitleList)
    Me.TabControlPanel4.Controls.Add(Me.Panel3)
    Me.TabControlPanel4.Controls.Add(Me.Bar1)
    Me.TabControlPanel4.Controls.Add(Me.TableLayoutPanel_DoubleBuffered1)
    Me.TabControlPanel4.DisabledBackColor = System.Drawing.Color.Empty
    Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControlPanel4.Location = New System.Drawing.Point(0, 25)
    Me.TabControlPanel4.Name = "TabControlPanel4"
    Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1, 20, 1, 1)
    Me.TabControlPanel4.Size = New System.Drawing.Size(734, 744)
    Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
    Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel4.Style.GradientAngle = 90
    Me.TabControlPanel4.TabIndex = 4
    Me.TabControlPanel4.TabItem = Me.TabItem_CDInfos
    '
    'Panel3
    '
    Me.Panel3.BackColor = System.Drawing.Color.AliceBlue
    Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.Panel3.Controls.Add(Me.Panel7)
    Me.Panel3.Controls.Add(Me.Panel_LyricEdit)
    Me.Panel3.Controls.Add(Me.img_Info1_MedImage)
    Me.Panel3.Controls.Add(Me.Panel9)
    Me.Panel3.Controls.Add(Me.Panel5)
    Me.Panel3.Controls.Add(Me.lbl_Info1_PlayTitle)
    Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel3.Location = New System.Drawing.Point(1, 515)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(732, 206)
    Me.Panel3.TabIndex = 1
    '
    'Panel7
    '
    Me.Panel7.Controls.Add(Me.Panel_Info1_Lyric)
    Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel7.Location = New System.Drawing.Point(364, 40)
    Me.Panel7.Name = "Panel7"
    Me.Panel7.Padding = New System.Windows.Forms.Padding(5)
    Me.Panel7.Size = New System.Drawing.Size(213, 166)
    Me.Panel7.TabIndex = 12
    '
    'Panel_Info1_Lyric
    '
    Me.Panel_Info1_Lyric.AutoScroll = True
    Me.Panel_Info1_Lyric.AutoScrollMinSize = New System.Drawing.Size(0, 1)
    Me.Panel_Info1_Lyric.BackColor = System.Drawing.Color.Transparent
    Me.Panel_Info1_Lyric.Controls.Add(Me.txt_Info1_Lyric)
    Me.Panel_Info1_Lyric.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel_Info1_Lyric.Location = New System.Drawing.Point(5, 5)
    Me.Panel_Info1_Lyric.MaximumSize = New System.Drawing.Size(8000, 150)
    Me.Panel_Info1_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
    Me.Panel_Info1_Lyric.Name = "Panel_Info1_Lyric"
    Me.Panel_Info1_Lyric.Size = New System.Drawing.Size(203, 150)
    Me.Panel_Info1_Lyric.TabIndex = 37
    '
    'Panel_LyricEdit
    '
    Me.Panel_LyricEdit.Controls.Add(Me.Panel_LyricEdit2)
    Me.Panel_LyricEdit.Controls.Add(Me.btn_LyricEditieren)
    Me.Panel_LyricEdit.Dock = System.Windows.Forms.DockStyle.Right
    Me.Panel_LyricEdit.Location = New System.Drawing.Point(577, 40)
    Me.Panel_LyricEdit.Name = "Panel_LyricEdit"
    Me.Panel_LyricEdit.Size = New System.Drawing.Size(155, 166)
    Me.Panel_LyricEdit.TabIndex = 11
    '
    'Panel_LyricEdit2
    '
    Me.Panel_LyricEdit2.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Square_Orange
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
    Me.LabelX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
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
    Me.LabelX27.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.LabelX27.TabIndex = 16
    Me.LabelX27.Text = "Sekunden"
    '
    'num_Info1_StartScroll
    '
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
    '
    'btn_Info1_JetztScrollStarten
    '
    Me.btn_Info1_JetztScrollStarten.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_JetztScrollStarten.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
    Me.btn_Info1_JetztScrollStarten.FocusCuesEnabled = False
    Me.btn_Info1_JetztScrollStarten.Location = New System.Drawing.Point(28, 48)
    Me.btn_Info1_JetztScrollStarten.Name = "btn_Info1_JetztScrollStarten"
    Me.btn_Info1_JetztScrollStarten.Size = New System.Drawing.Size(92, 24)
    Me.btn_Info1_JetztScrollStarten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_JetztScrollStarten.TabIndex = 13
    Me.btn_Info1_JetztScrollStarten.Text = "Jetzt starten!"
    '
    'btn_LyricEditieren
    '
    Me.btn_LyricEditieren.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_LyricEditieren.AutoCheckOnClick = True
    Me.btn_LyricEditieren.Checked = True
    Me.btn_LyricEditieren.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_LyricEditieren.Dock = System.Windows.Forms.DockStyle.Top
    Me.btn_LyricEditieren.FocusCuesEnabled = False
    Me.btn_LyricEditieren.Image = Global.AudioCDArchiv7.My.Resources.Resources.StoppUhr_24
    Me.btn_LyricEditieren.Location = New System.Drawing.Point(0, 0)
    Me.btn_LyricEditieren.Name = "btn_LyricEditieren"
    Me.btn_LyricEditieren.Size = New System.Drawing.Size(155, 36)
    Me.btn_LyricEditieren.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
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
    Me.Panel9.Controls.Add(Me.btn_Info1_Stopp)
    Me.Panel9.Controls.Add(Me.pic_Info1_Spectrum)
    Me.Panel9.Controls.Add(Me.Slider_Volume)
    Me.Panel9.Controls.Add(Me.btn_Info1_Pause)
    Me.Panel9.Controls.Add(Me.btn_Info1_Next)
    Me.Panel9.Controls.Add(Me.btn_Info1_Prev)
    Me.Panel9.Controls.Add(Me.btn_Info1_Play)
    Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
    Me.Panel9.Location = New System.Drawing.Point(0, 40)
    Me.Panel9.Name = "Panel9"
    Me.Panel9.Size = New System.Drawing.Size(204, 166)
    Me.Panel9.TabIndex = 10
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = Global.AudioCDArchiv7.My.Resources.Resources.WMP_Lautsprecher
    Me.PictureBox1.Location = New System.Drawing.Point(16, 124)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(25, 25)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.PictureBox1.TabIndex = 8
    Me.PictureBox1.TabStop = False
    '
    'btn_Info1_Stopp
    '
    Me.btn_Info1_Stopp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_Stopp.BackColor = System.Drawing.Color.Transparent
    Me.btn_Info1_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_Info1_Stopp.DisabledImage = Global.AudioCDArchiv7.My.Resources.Resources.Stopp_25x25_disabled
    Me.btn_Info1_Stopp.FocusCuesEnabled = False
    Me.btn_Info1_Stopp.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
    Me.btn_Info1_Stopp.HoverImage = Global.AudioCDArchiv7.My.Resources.Resources.Stopp_25x25_hot
    Me.btn_Info1_Stopp.Image = Global.AudioCDArchiv7.My.Resources.Resources.Stopp_25x25_normal
    Me.btn_Info1_Stopp.Location = New System.Drawing.Point(16, 88)
    Me.btn_Info1_Stopp.MaximumSize = New System.Drawing.Size(25, 25)
    Me.btn_Info1_Stopp.MinimumSize = New System.Drawing.Size(25, 25)
    Me.btn_Info1_Stopp.Name = "btn_Info1_Stopp"
    Me.btn_Info1_Stopp.PressedImage = Global.AudioCDArchiv7.My.Resources.Resources.Stopp_25x25_pressed
    Me.btn_Info1_Stopp.Size = New System.Drawing.Size(25, 25)
    Me.btn_Info1_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_Stopp.TabIndex = 1
    '
    'pic_Info1_Spectrum
    '
    Me.pic_Info1_Spectrum.BackColor = System.Drawing.Color.AliceBlue
    Me.pic_Info1_Spectrum.Location = New System.Drawing.Point(4, 12)
    Me.pic_Info1_Spectrum.Name = "pic_Info1_Spectrum"
    Me.pic_Info1_Spectrum.Size = New System.Drawing.Size(192, 60)
    Me.pic_Info1_Spectrum.TabIndex = 5
    Me.pic_Info1_Spectrum.TabStop = False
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
    'btn_Info1_Pause
    '
    Me.btn_Info1_Pause.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_Pause.BackColor = System.Drawing.Color.Transparent
    Me.btn_Info1_Pause.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_Info1_Pause.DisabledImage = Global.AudioCDArchiv7.My.Resources.Resources.Pause_42x43_disabled
    Me.btn_Info1_Pause.FocusCuesEnabled = False
    Me.btn_Info1_Pause.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
    Me.btn_Info1_Pause.HoverImage = Global.AudioCDArchiv7.My.Resources.Resources.Pause_42x43_hot
    Me.btn_Info1_Pause.Image = Global.AudioCDArchiv7.My.Resources.Resources.Pause_42x43_normal
    Me.btn_Info1_Pause.Location = New System.Drawing.Point(8, 144)
    Me.btn_Info1_Pause.MaximumSize = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Pause.MinimumSize = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Pause.Name = "btn_Info1_Pause"
    Me.btn_Info1_Pause.PressedImage = Global.AudioCDArchiv7.My.Resources.Resources.Pause_42x43_pressed
    Me.btn_Info1_Pause.Size = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Pause.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_Pause.TabIndex = 3
    '
    'btn_Info1_Next
    '
    Me.btn_Info1_Next.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_Info1_Next.DisabledImage = Global.AudioCDArchiv7.My.Resources.Resources.Next_51x25x_disabled
    Me.btn_Info1_Next.FocusCuesEnabled = False
    Me.btn_Info1_Next.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
    Me.btn_Info1_Next.HoverImage = Global.AudioCDArchiv7.My.Resources.Resources.Next_51x25x_hot
    Me.btn_Info1_Next.Image = Global.AudioCDArchiv7.My.Resources.Resources.Next_51x25x_normal
    Me.btn_Info1_Next.Location = New System.Drawing.Point(138, 88)
    Me.btn_Info1_Next.MaximumSize = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Next.MinimumSize = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Next.Name = "btn_Info1_Next"
    Me.btn_Info1_Next.PressedImage = Global.AudioCDArchiv7.My.Resources.Resources.Next_51x25x_pressed
    Me.btn_Info1_Next.Size = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Next.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_Next.TabIndex = 7
    '
    'btn_Info1_Prev
    '
    Me.btn_Info1_Prev.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_Prev.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_Info1_Prev.DisabledImage = Global.AudioCDArchiv7.My.Resources.Resources.Prev_51x25_disabled
    Me.btn_Info1_Prev.FocusCuesEnabled = False
    Me.btn_Info1_Prev.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
    Me.btn_Info1_Prev.HoverImage = Global.AudioCDArchiv7.My.Resources.Resources.Prev_51x25_hot
    Me.btn_Info1_Prev.Image = Global.AudioCDArchiv7.My.Resources.Resources.Prev_51x25_normal
    Me.btn_Info1_Prev.Location = New System.Drawing.Point(45, 88)
    Me.btn_Info1_Prev.MaximumSize = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Prev.MinimumSize = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Prev.Name = "btn_Info1_Prev"
    Me.btn_Info1_Prev.PressedImage = Global.AudioCDArchiv7.My.Resources.Resources.Prev_51x25_pressed
    Me.btn_Info1_Prev.Size = New System.Drawing.Size(51, 25)
    Me.btn_Info1_Prev.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_Prev.TabIndex = 6
    '
    'btn_Info1_Play
    '
    Me.btn_Info1_Play.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
    Me.btn_Info1_Play.BackColor = System.Drawing.Color.Transparent
    Me.btn_Info1_Play.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
    Me.btn_Info1_Play.DisabledImage = Global.AudioCDArchiv7.My.Resources.Resources.Play_42x43_disabled
    Me.btn_Info1_Play.Enabled = False
    Me.btn_Info1_Play.FocusCuesEnabled = False
    Me.btn_Info1_Play.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
    Me.btn_Info1_Play.HoverImage = Global.AudioCDArchiv7.My.Resources.Resources.Play_42x43_hot
    Me.btn_Info1_Play.Image = Global.AudioCDArchiv7.My.Resources.Resources.Play_42x43_normal
    Me.btn_Info1_Play.Location = New System.Drawing.Point(96, 79)
    Me.btn_Info1_Play.MaximumSize = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Play.MinimumSize = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Play.Name = "btn_Info1_Play"
    Me.btn_Info1_Play.PressedImage = Global.AudioCDArchiv7.My.Resources.Resources.Play_42x43_pressed
    Me.btn_Info1_Play.Size = New System.Drawing.Size(42, 43)
    Me.btn_Info1_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.btn_Info1_Play.TabIndex = 2
    '
    'Panel5
    '
    Me.Panel5.BackColor = System.Drawing.SystemColors.ActiveCaption
    Me.Panel5.Controls.Add(Me.Slider_Pos)
    Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
    Me.Panel5.Location = New System.Drawing.Point(0, 20)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Padding = New System.Windows.Forms.Padding(20, 5, 20, 0)
    Me.Panel5.Size = New System.Drawing.Size(732, 20)
    Me.Panel5.TabIndex = 8
    '
    'Slider_Pos
    '
    Me.Slider_Pos.BackColor = System.Drawing.Color.Transparent
    Me.Slider_Pos.Dock = System.Windows.Forms.DockStyle.Top
    Me.Slider_Pos.Location = New System.Drawing.Point(20, 5)
    Me.Slider_Pos.MaximumSize = New System.Drawing.Size(6000, 13)
    Me.Slider_Pos.MinimumSize = New System.Drawing.Size(32, 13)
    Me.Slider_Pos.Name = "Slider_Pos"
    Me.Slider_Pos.Size = New System.Drawing.Size(692, 13)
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
    Me.lbl_Info1_PlayTitle.Size = New System.Drawing.Size(732, 20)
    Me.lbl_Info1_PlayTitle.TabIndex = 7
    Me.lbl_Info1_PlayTitle.Text = "LabelX14"
    '
    'Bar1
    '
    Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
    Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Bar1.DockSide = DevComponents.DotNetBar.eDockSide.Document
    Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
    Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info1_Status1, Me.ProgressBarItem1})
    Me.Bar1.Location = New System.Drawing.Point(1, 721)
    Me.Bar1.MaximumSize = New System.Drawing.Size(8000, 22)
    Me.Bar1.MinimumSize = New System.Drawing.Size(80, 22)
    Me.Bar1.Name = "Bar1"
    Me.Bar1.Size = New System.Drawing.Size(732, 22)
    Me.Bar1.Stretch = True
    Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
    Me.Bar1.TabIndex = 3
    Me.Bar1.TabStop = False
    Me.Bar1.Text = "Bar1"
    '
    'lbl_Info1_Status1
    '
    Me.lbl_Info1_Status1.Name = "lbl_Info1_Status1"
    Me.lbl_Info1_Status1.Text = "LabelItem9"
    Me.lbl_Info1_Status1.Visible = False
    '
    'ProgressBarItem1
    '
    Me.ProgressBarItem1.BackStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.ProgressBarItem1.ChunkGradientAngle = 0.0!
    Me.ProgressBarItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
    Me.ProgressBarItem1.Name = "ProgressBarItem1"
    Me.ProgressBarItem1.RecentlyUsed = False
    Me.ProgressBarItem1.Stretch = True
    Me.ProgressBarItem1.Visible = False
    Me.ProgressBarItem1.Width = 200
    '
    'TableLayoutPanel_DoubleBuffered1
    '
    Me.TableLayoutPanel_DoubleBuffered1.BackColor = System.Drawing.Color.Transparent
    Me.TableLayoutPanel_DoubleBuffered1.ColumnCount = 7
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX3, 1, 0)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX4, 1, 1)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX5, 1, 2)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX6, 1, 3)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX7, 1, 4)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX8, 1, 5)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX9, 1, 6)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Info1_Bezeichnung, 2, 0)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Info1_Artist, 2, 1)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Info1_Album, 2, 2)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Info1_Veroeffentlicht, 2, 3)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Info1_Nummer1, 2, 5)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.cbo_Info1_Bewertung, 2, 4)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.num_Info1_Nummer2, 2, 6)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.Panel6, 5, 4)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.lbl_Info1_SongsDauer, 5, 3)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.lbl_Info1_Kategorie, 5, 2)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.cbo_Info1_Genre, 5, 1)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX13, 4, 3)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX11, 4, 2)
    Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX10, 4, 1)
    Me.TableLayoutPanel_DoubleBuffered1.Dock = System.Windows.Forms.DockStyle.Top
    Me.TableLayoutPanel_DoubleBuffered1.Location = New System.Drawing.Point(1, 20)
    Me.TableLayoutPanel_DoubleBuffered1.Name = "TableLayoutPanel_DoubleBuffered1"
    Me.TableLayoutPanel_DoubleBuffered1.RowCount = 8
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
    Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel_DoubleBuffered1.Size = New System.Drawing.Size(732, 195)
    Me.TableLayoutPanel_DoubleBuffered1.TabIndex = 0
    '
    'LabelX3
    '
    Me.LabelX3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX3.ForeColor = System.Drawing.Color.Black
    Me.LabelX3.Location = New System.Drawing.Point(23, 3)
    Me.LabelX3.Name = "LabelX3"
    Me.LabelX3.Size = New System.Drawing.Size(84, 21)
    Me.LabelX3.TabIndex = 0
    Me.LabelX3.Text = "Bezeichnung:"
    '
    'LabelX4
    '
    Me.LabelX4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
    Me.LabelX4.ForeColor = System.Drawing.Color.Black
    Me.LabelX4.Location = New System.Drawing.Point(23, 30)
    Me.LabelX4.Name = "LabelX4"
    Me.LabelX4.Size = New System.Drawing.Size(84, 21)
  End Sub

End Class
