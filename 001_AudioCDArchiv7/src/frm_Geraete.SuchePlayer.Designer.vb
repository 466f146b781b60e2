Partial Class frm_Geraete
    Inherits System.Windows.Forms.Form

    'WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Geraete))
        'Panel_Geraetehilfe
        Me.Panel_Geraetehilfe.BackColor = System.Drawing.Color.LemonChiffon
        Me.Panel_Geraetehilfe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Geraetehilfe.Controls.Add(Me.LabelX21)
        Me.Panel_Geraetehilfe.Controls.Add(Me.Panel2)
        Me.Panel_Geraetehilfe.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Geraetehilfe.Location = New System.Drawing.Point(0, 128)
        Me.Panel_Geraetehilfe.Name = "Panel_Geraetehilfe"
        Me.Panel_Geraetehilfe.Size = New System.Drawing.Size(300, 324)
        Me.Panel_Geraetehilfe.TabIndex = 7
        Me.Panel_Geraetehilfe.Visible = False
        'LabelX21
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX21.ForeColor = System.Drawing.Color.Black
        Me.LabelX21.Location = New System.Drawing.Point(0, 52)
        Me.LabelX21.Name = "LabelX21"
        Me.LabelX21.PaddingBottom = 8
        Me.LabelX21.PaddingLeft = 8
        Me.LabelX21.PaddingRight = 4
        Me.LabelX21.PaddingTop = 4
        Me.LabelX21.Size = New System.Drawing.Size(298, 270)
        Me.LabelX21.TabIndex = 2
        Me.LabelX21.Text = resources.GetString("LabelX21.Text")
        Me.LabelX21.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX21.WordWrap = True
        'Panel2
        Me.Panel2.Controls.Add(Me.LabelX20)
        Me.Panel2.Controls.Add(Me.ReflectionImage6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(298, 52)
        Me.Panel2.TabIndex = 1
        'LabelX20
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelX20.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX20.ForeColor = System.Drawing.Color.Black
        Me.LabelX20.Location = New System.Drawing.Point(44, 0)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.PaddingBottom = 4
        Me.LabelX20.PaddingRight = 4
        Me.LabelX20.PaddingTop = 4
        Me.LabelX20.Size = New System.Drawing.Size(254, 52)
        Me.LabelX20.TabIndex = 1
        Me.LabelX20.Text = "Keine archivierte Geräte"
        'ReflectionImage6
        Me.ReflectionImage6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage6.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage6.Dock = System.Windows.Forms.DockStyle.Left
        Me.ReflectionImage6.Image = My.Resources.Resources.Hilfe_24
        Me.ReflectionImage6.Location = New System.Drawing.Point(0, 0)
        Me.ReflectionImage6.Name = "ReflectionImage6"
        Me.ReflectionImage6.Size = New System.Drawing.Size(44, 52)
        Me.ReflectionImage6.TabIndex = 0
        'Panel_iPodSync
        Me.Panel_iPodSync.BackColor = System.Drawing.Color.LimeGreen
        Me.Panel_iPodSync.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_iPodSync.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_iPodSync.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_iPodSync.Controls.Add(Me.ProgressBar_Sync_iPod)
        Me.Panel_iPodSync.Controls.Add(Me.LabelX23)
        Me.Panel_iPodSync.Controls.Add(Me.ReflectionImage7)
        Me.Panel_iPodSync.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_iPodSync.Location = New System.Drawing.Point(0, 32)
        Me.Panel_iPodSync.Name = "Panel_iPodSync"
        Me.Panel_iPodSync.Padding = New System.Windows.Forms.Padding(10)
        Me.Panel_iPodSync.Size = New System.Drawing.Size(300, 96)
        Me.Panel_iPodSync.TabIndex = 8
        Me.Panel_iPodSync.Visible = False
        'ProgressBar_Sync_iPod
        Me.ProgressBar_Sync_iPod.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar_Sync_iPod.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProgressBar_Sync_iPod.FocusCuesEnabled = False
        Me.ProgressBar_Sync_iPod.Location = New System.Drawing.Point(58, 52)
        Me.ProgressBar_Sync_iPod.Name = "ProgressBar_Sync_iPod"
        Me.ProgressBar_Sync_iPod.Size = New System.Drawing.Size(230, 24)
        Me.ProgressBar_Sync_iPod.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ProgressBar_Sync_iPod.TabIndex = 2
        'LabelX23
        Me.LabelX23.BackColor = System.Drawing.Color.Transparent
        Me.LabelX23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX23.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX23.ForeColor = System.Drawing.Color.Black
        Me.LabelX23.Location = New System.Drawing.Point(58, 10)
        Me.LabelX23.Name = "LabelX23"
        Me.LabelX23.Size = New System.Drawing.Size(230, 42)
        Me.LabelX23.TabIndex = 1
        Me.LabelX23.Text = "<div align='center'><b>Synchronisieren...</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Gerät nicht trennen!</div>"
        'ReflectionImage7
        Me.ReflectionImage7.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage7.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage7.Dock = System.Windows.Forms.DockStyle.Left
        Me.ReflectionImage7.Image = My.Resources.Resources.iPod_48
        Me.ReflectionImage7.Location = New System.Drawing.Point(10, 10)
        Me.ReflectionImage7.Name = "ReflectionImage7"
        Me.ReflectionImage7.Size = New System.Drawing.Size(48, 74)
        Me.ReflectionImage7.TabIndex = 0
        'RibbonBar3
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshTree, Me.btn_Synchronisieren2, Me.btn_EjectiPod})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(300, 32)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar3.TabIndex = 5
        Me.RibbonBar3.Text = "RibbonBar3"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        'btn_RefreshTree
        Me.btn_RefreshTree.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_RefreshTree.Image = My.Resources.Resources.Refresh_Blau_24
        Me.btn_RefreshTree.Name = "btn_RefreshTree"
        Me.btn_RefreshTree.SubItemsExpandWidth = 14
        Me.btn_RefreshTree.Text = "Aktualisieren"
        'btn_Synchronisieren2
        Me.btn_Synchronisieren2.BeginGroup = True
        Me.btn_Synchronisieren2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Synchronisieren2.Image = My.Resources.Resources.iTunes_iPod_24
        Me.btn_Synchronisieren2.Name = "btn_Synchronisieren2"
        Me.btn_Synchronisieren2.SubItemsExpandWidth = 14
        Me.btn_Synchronisieren2.Text = "Synchronisieren"
        'btn_EjectiPod
        Me.btn_EjectiPod.BeginGroup = True
        Me.btn_EjectiPod.Enabled = False
        Me.btn_EjectiPod.Image = My.Resources.Resources.Eject2_24
        Me.btn_EjectiPod.Name = "btn_EjectiPod"
        Me.btn_EjectiPod.SubItemsExpandWidth = 14
        Me.btn_EjectiPod.Text = "Auswerfen"
        'ControlContainerItem2
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        'ExpandableSplitter1
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Expandable = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(300, 0)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 964)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 7
        Me.ExpandableSplitter1.TabStop = False
        'Panel_Top
        Me.Panel_Top.Controls.Add(Me.RibbonBar7)
        Me.Panel_Top.Controls.Add(Me.RibbonBar_Suchhintergrund)
        Me.Panel_Top.Controls.Add(Me.AudioDjStudio2)
        Me.Panel_Top.Controls.Add(Me.pic_VU)
        Me.Panel_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Top.Location = New System.Drawing.Point(306, 0)
        Me.Panel_Top.Name = "Panel_Top"
        Me.Panel_Top.Size = New System.Drawing.Size(917, 32)
        Me.Panel_Top.TabIndex = 8
        'RibbonBar7
        Me.RibbonBar7.AutoOverflowEnabled = False
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        Me.RibbonBar7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Farbmarkierung2})
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Location = New System.Drawing.Point(524, 0)
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Size = New System.Drawing.Size(340, 32)
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar7.TabIndex = 12
        Me.RibbonBar7.Text = "RibbonBar7"
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleVisible = False
        'btn_Farbmarkierung2
        Me.btn_Farbmarkierung2.AutoExpandOnClick = True
        Me.btn_Farbmarkierung2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Farbmarkierung2.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Farbmarkierung2.Name = "btn_Farbmarkierung2"
        Me.btn_Farbmarkierung2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Markierung_00, Me.btn_Markierung_01, Me.btn_Markierung_02, Me.btn_Markierung_03, Me.btn_Markierung_04, Me.btn_Markierung_05, Me.btn_Markierung_06, Me.btn_FarbenUmbenennen3})
        Me.btn_Farbmarkierung2.Text = "Farbliche Markierung"
        'btn_Markierung_00
        Me.btn_Markierung_00.AlternateShortCutText = "Strg+0"
        Me.btn_Markierung_00.Name = "btn_Markierung_00"
        Me.btn_Markierung_00.Text = "Keine Markierung"
        'btn_Markierung_01
        Me.btn_Markierung_01.AlternateShortCutText = "Strg+1"
        Me.btn_Markierung_01.BeginGroup = True
        Me.btn_Markierung_01.Image = My.Resources.Resources.Markierung_01_Blau
        Me.btn_Markierung_01.Name = "btn_Markierung_01"
        Me.btn_Markierung_01.Text = "Blaue Markierung"
        'btn_Markierung_02
        Me.btn_Markierung_02.AlternateShortCutText = "Strg+2"
        Me.btn_Markierung_02.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Markierung_02.Name = "btn_Markierung_02"
        Me.btn_Markierung_02.Text = "Gelbe Markierung"
        'btn_Markierung_03
        Me.btn_Markierung_03.AlternateShortCutText = "Strg+3"
        Me.btn_Markierung_03.Image = My.Resources.Resources.Markierung_03_Gruen
        Me.btn_Markierung_03.Name = "btn_Markierung_03"
        Me.btn_Markierung_03.Text = "Grüne Markierung"
        'btn_Markierung_04
        Me.btn_Markierung_04.AlternateShortCutText = "Strg+4"
        Me.btn_Markierung_04.Image = My.Resources.Resources.Markierung_04_Lila
        Me.btn_Markierung_04.Name = "btn_Markierung_04"
        Me.btn_Markierung_04.Text = "Lila Markierung"
        'btn_Markierung_05
        Me.btn_Markierung_05.AlternateShortCutText = "Strg+5"
        Me.btn_Markierung_05.Image = My.Resources.Resources.Markierung_05_Orange
        Me.btn_Markierung_05.Name = "btn_Markierung_05"
        Me.btn_Markierung_05.Text = "Orange Markierung"
        'btn_Markierung_06
        Me.btn_Markierung_06.AlternateShortCutText = "Strg+6"
        Me.btn_Markierung_06.Image = My.Resources.Resources.Markierung_06_Rot
        Me.btn_Markierung_06.Name = "btn_Markierung_06"
        Me.btn_Markierung_06.Text = "Rote Markierung"
        'btn_FarbenUmbenennen3
        Me.btn_FarbenUmbenennen3.BeginGroup = True
        Me.btn_FarbenUmbenennen3.Name = "btn_FarbenUmbenennen3"
        Me.btn_FarbenUmbenennen3.Text = "Farbliche Markierungen benennen..."
        'RibbonBar_Suchhintergrund
        Me.RibbonBar_Suchhintergrund.AutoOverflowEnabled = False
        Me.RibbonBar_Suchhintergrund.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Suchhintergrund.Controls.Add(Me.txt_BenutzerSuche)
        Me.RibbonBar_Suchhintergrund.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Suchhintergrund.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1})
        Me.RibbonBar_Suchhintergrund.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Suchhintergrund.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_Suchhintergrund.Name = "RibbonBar_Suchhintergrund"
        Me.RibbonBar_Suchhintergrund.Padding = New System.Windows.Forms.Padding(4)
        Me.RibbonBar_Suchhintergrund.Size = New System.Drawing.Size(524, 32)
        Me.RibbonBar_Suchhintergrund.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Suchhintergrund.TabIndex = 11
        Me.RibbonBar_Suchhintergrund.Text = "RibbonBar7"
        Me.RibbonBar_Suchhintergrund.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.TitleVisible = False
        Me.RibbonBar_Suchhintergrund.Visible = False
        'txt_BenutzerSuche
        Me.txt_BenutzerSuche.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.txt_BenutzerSuche.Name = "txt_BenutzerSuche"
        Me.txt_BenutzerSuche.Size = New System.Drawing.Size(512, 24)
        Me.txt_BenutzerSuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.txt_BenutzerSuche.TabIndex = 0
        Me.txt_BenutzerSuche.Text = ""
        Me.txt_BenutzerSuche.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_BenutzerSuche.Visible = False
        Me.txt_BenutzerSuche.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_BenutzerSuche.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BenutzerSuche.WatermarkText = "Geräte durchsuchen..."
        'Panel_Sucheinstellung
        Me.Panel_Sucheinstellung.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Sucheinstellung.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Title)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Artist)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_Album)
        Me.Panel_Sucheinstellung.Controls.Add(Me.LabelX22)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_AsOneWord)
        Me.Panel_Sucheinstellung.Controls.Add(Me.chk_Suche_WholeWord)
        Me.Panel_Sucheinstellung.ExpandButtonVisible = False
        Me.Panel_Sucheinstellung.Location = New System.Drawing.Point(768, 28)
        Me.Panel_Sucheinstellung.Name = "Panel_Sucheinstellung"
        Me.Panel_Sucheinstellung.Size = New System.Drawing.Size(288, 156)
        Me.Panel_Sucheinstellung.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Sucheinstellung.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Sucheinstellung.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Sucheinstellung.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Sucheinstellung.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Sucheinstellung.Style.GradientAngle = 90
        Me.Panel_Sucheinstellung.TabIndex = 25
        Me.Panel_Sucheinstellung.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Sucheinstellung.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Sucheinstellung.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Sucheinstellung.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Sucheinstellung.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Sucheinstellung.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Sucheinstellung.TitleStyle.GradientAngle = 90
        Me.Panel_Sucheinstellung.TitleText = "Such Einstellungen"
        Me.Panel_Sucheinstellung.Visible = False
        'chk_Suche_Title
        Me.chk_Suche_Title.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Title.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Title.FocusCuesEnabled = False
        Me.chk_Suche_Title.Location = New System.Drawing.Point(92, 124)
        Me.chk_Suche_Title.Name = "chk_Suche_Title"
        Me.chk_Suche_Title.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Title.TabIndex = 6
        Me.chk_Suche_Title.Text = "Titel"
        'chk_Suche_Artist
        Me.chk_Suche_Artist.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Artist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Artist.FocusCuesEnabled = False
        Me.chk_Suche_Artist.Location = New System.Drawing.Point(92, 104)
        Me.chk_Suche_Artist.Name = "chk_Suche_Artist"
        Me.chk_Suche_Artist.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Artist.TabIndex = 5
        Me.chk_Suche_Artist.Text = "Interpret"
        'chk_Suche_Album
        Me.chk_Suche_Album.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_Album.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_Album.FocusCuesEnabled = False
        Me.chk_Suche_Album.Location = New System.Drawing.Point(92, 84)
        Me.chk_Suche_Album.Name = "chk_Suche_Album"
        Me.chk_Suche_Album.Size = New System.Drawing.Size(84, 20)
        Me.chk_Suche_Album.TabIndex = 4
        Me.chk_Suche_Album.Text = "Album"
        'LabelX22
        Me.LabelX22.BackColor = System.Drawing.Color.Transparent
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX22.Location = New System.Drawing.Point(28, 84)
        Me.LabelX22.Name = "LabelX22"
        Me.LabelX22.Size = New System.Drawing.Size(64, 20)
        Me.LabelX22.TabIndex = 3
        Me.LabelX22.Text = "Suchen in:"
        'chk_Suche_AsOneWord
        Me.chk_Suche_AsOneWord.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_AsOneWord.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_AsOneWord.FocusCuesEnabled = False
        Me.chk_Suche_AsOneWord.Location = New System.Drawing.Point(8, 56)
        Me.chk_Suche_AsOneWord.Name = "chk_Suche_AsOneWord"
        Me.chk_Suche_AsOneWord.Size = New System.Drawing.Size(268, 20)
        Me.chk_Suche_AsOneWord.TabIndex = 2
        Me.chk_Suche_AsOneWord.Text = "Mehrere Wörter zusammenhängend suchen"
        'chk_Suche_WholeWord
        Me.chk_Suche_WholeWord.BackColor = System.Drawing.Color.Transparent
        Me.chk_Suche_WholeWord.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Suche_WholeWord.FocusCuesEnabled = False
        Me.chk_Suche_WholeWord.Location = New System.Drawing.Point(8, 32)
        Me.chk_Suche_WholeWord.Name = "chk_Suche_WholeWord"
        Me.chk_Suche_WholeWord.Size = New System.Drawing.Size(268, 20)
        Me.chk_Suche_WholeWord.TabIndex = 1
        Me.chk_Suche_WholeWord.Text = "Nur ganze Wörter suchen"
        'ControlContainerItem1
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Control = Me.txt_BenutzerSuche
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        'AudioDjStudio2
        Me.AudioDjStudio2.Fader = CType(resources.GetObject("AudioDjStudio2.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio2.LastError = AudioDjStudio.enumErrorCodes.ADJS_None
        Me.AudioDjStudio2.Location = New System.Drawing.Point(1164, 0)
        Me.AudioDjStudio2.Name = "AudioDjStudio2"
        Me.AudioDjStudio2.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio2.TabIndex = 2
        'pic_VU
        Me.pic_VU.Dock = System.Windows.Forms.DockStyle.Right
        Me.pic_VU.Location = New System.Drawing.Point(864, 0)
        Me.pic_VU.Name = "pic_VU"
        Me.pic_VU.Size = New System.Drawing.Size(53, 32)
        Me.pic_VU.TabIndex = 9
        Me.pic_VU.TabStop = False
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
        Me.Panel_Player.Location = New System.Drawing.Point(306, 758)
        Me.Panel_Player.Name = "Panel_Player"
        Me.Panel_Player.Size = New System.Drawing.Size(917, 206)
        Me.Panel_Player.TabIndex = 9
        'Panel7
        Me.Panel7.Controls.Add(Me.Panel_Info1_Lyric)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(364, 40)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel7.Size = New System.Drawing.Size(398, 166)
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
        Me.Panel_Info1_Lyric.Size = New System.Drawing.Size(388, 150)
        Me.Panel_Info1_Lyric.TabIndex = 37
        'Panel_LyricEdit
        Me.Panel_LyricEdit.Controls.Add(Me.Panel_LyricEdit2)
        Me.Panel_LyricEdit.Controls.Add(Me.btn_LyricEditieren)
        Me.Panel_LyricEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_LyricEdit.Location = New System.Drawing.Point(762, 40)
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
        Me.chk_ScrollThisLyric.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_ScrollThisLyric.TabIndex = 17
        Me.chk_ScrollThisLyric.Text = "Lyrics für diesen<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Song <b>autom" & _
            ". scrollen</b>."
        Me.chk_ScrollThisLyric.TextColor = System.Drawing.Color.Black
        'LabelX26
        Me.LabelX26.BackColor = System.Drawing.Color.Transparent
        Me.LabelX26.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX26.ForeColor = System.Drawing.Color.Black
        Me.LabelX26.Location = New System.Drawing.Point(4, 0)
        Me.LabelX26.Name = "LabelX26"
        Me.LabelX26.Size = New System.Drawing.Size(132, 20)
        Me.LabelX26.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX26.TabIndex = 15
        Me.LabelX26.Text = "Scollen starten bei:"
        'LabelX27
        Me.LabelX27.BackColor = System.Drawing.Color.Transparent
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX27.ForeColor = System.Drawing.Color.Black
        Me.LabelX27.Location = New System.Drawing.Point(84, 20)
        Me.LabelX27.Name = "LabelX27"
        Me.LabelX27.Size = New System.Drawing.Size(60, 23)
        Me.LabelX27.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.btn_Info1_JetztScrollStarten.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Info1_JetztScrollStarten.Enabled = False
        Me.btn_Info1_JetztScrollStarten.FocusCuesEnabled = False
        Me.btn_Info1_JetztScrollStarten.Location = New System.Drawing.Point(28, 48)
        Me.btn_Info1_JetztScrollStarten.Name = "btn_Info1_JetztScrollStarten"
        Me.btn_Info1_JetztScrollStarten.Size = New System.Drawing.Size(92, 24)
        Me.btn_Info1_JetztScrollStarten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_Info1_JetztScrollStarten.TabIndex = 13
        Me.btn_Info1_JetztScrollStarten.Text = "Jetzt starten!"
        'btn_LyricEditieren
        Me.btn_LyricEditieren.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_LyricEditieren.AutoCheckOnClick = True
        Me.btn_LyricEditieren.Checked = True
        Me.btn_LyricEditieren.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_LyricEditieren.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_LyricEditieren.FocusCuesEnabled = False
        Me.btn_LyricEditieren.Image = My.Resources.Resources.StoppUhr_24
        Me.btn_LyricEditieren.Location = New System.Drawing.Point(0, 0)
        Me.btn_LyricEditieren.Name = "btn_LyricEditieren"
        Me.btn_LyricEditieren.Size = New System.Drawing.Size(155, 36)
        Me.btn_LyricEditieren.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.Panel9.Controls.Add(Me.Button1)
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
        'Button1
        Me.Button1.Location = New System.Drawing.Point(60, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 32)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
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
        Me.btn_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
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
        Me.btn_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.btn_Pause.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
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
        Me.btn_Pause.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Pause.TabIndex = 3
        Me.btn_Pause.Visible = False
        'btn_Next
        Me.btn_Next.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Next.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
    End Sub

End Class
