Partial Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_MP3Export))
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage
        Me.txt_Ordner = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.chk_CreateFolder = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cbo_Musik_Dateiname = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.cbo_Musik_Ordnername = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX21 = New DevComponents.DotNetBar.LabelX
        Me.cbo_EncodeFormat = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabControl2 = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_MP3 = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel16 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_PVF = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem14 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel15 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_PAF = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem13 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel14 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_CAF = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem12 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel13 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_AU = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem11 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel12 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_AIFF = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem10 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel11 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_W64 = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem9 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_VOC = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem8 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel9 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_MP4 = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem7 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_AAC = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem6 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_OGG = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem5 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_FLAC = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_WAV = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem3 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.cbo_WMA = New DevComponents.DotNetBar.Controls.ComboTree
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar2 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.AudioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder
        Me.tmr_AudioKonverter = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.TabControlPanel16.SuspendLayout()
        Me.TabControlPanel15.SuspendLayout()
        Me.TabControlPanel14.SuspendLayout()
        Me.TabControlPanel13.SuspendLayout()
        Me.TabControlPanel12.SuspendLayout()
        Me.TabControlPanel11.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        Me.TabControlPanel9.SuspendLayout()
        Me.TabControlPanel8.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonText = "< Zurück"
        Me.Wizard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Wizard1.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Office2007WizardBack
        Me.Wizard1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Wizard1.ButtonStyle = DevComponents.DotNetBar.eWizardStyle.Office2007
        Me.Wizard1.CancelButtonText = "Abbrechen"
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonText = "Fertigstellen"
        '
        '
        '
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.Transparent
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionIndent = 62
        Me.Wizard1.HeaderDescriptionVisible = False
        Me.Wizard1.HeaderHeight = 90
        Me.Wizard1.HeaderImage = Global.AudioCDArchiv7.My.Resources.Resources.MP3_Datei_48
        Me.Wizard1.HeaderImageAlignment = DevComponents.DotNetBar.eWizardTitleImageAlignment.Left
        '
        '
        '
        Me.Wizard1.HeaderStyle.BackColor = System.Drawing.Color.Transparent
        Me.Wizard1.HeaderStyle.BackColorGradientAngle = 90
        Me.Wizard1.HeaderStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Wizard1.HeaderStyle.BorderBottomColor = System.Drawing.Color.FromArgb(CType(CType(121, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(182, Byte), Integer))
        Me.Wizard1.HeaderStyle.BorderBottomWidth = 1
        Me.Wizard1.HeaderStyle.BorderColor = System.Drawing.SystemColors.Control
        Me.Wizard1.HeaderStyle.BorderLeftWidth = 1
        Me.Wizard1.HeaderStyle.BorderRightWidth = 1
        Me.Wizard1.HeaderStyle.BorderTopWidth = 1
        Me.Wizard1.HeaderStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.HeaderStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Wizard1.HeaderTitleIndent = 62
        Me.Wizard1.HelpButtonText = "Hilfe"
        Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonText = "Weiter >"
        Me.Wizard1.Size = New System.Drawing.Size(679, 438)
        Me.Wizard1.TabIndex = 0
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        '
        'WizardPage1
        '
        Me.WizardPage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage1.Controls.Add(Me.LabelX3)
        Me.WizardPage1.Controls.Add(Me.LabelX2)
        Me.WizardPage1.Controls.Add(Me.LabelX1)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "< Wizard step description >"
        Me.WizardPage1.PageTitle = "Musik-Dateien benutzerdefiniert exportieren"
        Me.WizardPage1.Size = New System.Drawing.Size(665, 278)
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.TabIndex = 7
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(56, 116)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(224, 24)
        Me.LabelX3.TabIndex = 2
        Me.LabelX3.Text = "LabelX3"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(56, 64)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(576, 44)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "LabelX2"
        Me.LabelX2.UseMnemonic = False
        Me.LabelX2.WordWrap = True
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(56, 36)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(224, 20)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Prüfe zu exportierende Dateien:"
        '
        'WizardPage2
        '
        Me.WizardPage2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage2.Controls.Add(Me.txt_Ordner)
        Me.WizardPage2.Controls.Add(Me.LabelX5)
        Me.WizardPage2.Controls.Add(Me.LabelX4)
        Me.WizardPage2.Controls.Add(Me.chk_CreateFolder)
        Me.WizardPage2.Controls.Add(Me.cbo_Musik_Dateiname)
        Me.WizardPage2.Controls.Add(Me.cbo_Musik_Ordnername)
        Me.WizardPage2.Controls.Add(Me.LabelX21)
        Me.WizardPage2.Controls.Add(Me.cbo_EncodeFormat)
        Me.WizardPage2.Controls.Add(Me.TabControl2)
        Me.WizardPage2.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageDescription = "< Wizard step description >"
        Me.WizardPage2.PageTitle = "Export Einstellungen"
        Me.WizardPage2.Size = New System.Drawing.Size(665, 278)
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.TabIndex = 8
        '
        'txt_Ordner
        '
        Me.txt_Ordner.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_Ordner.Border.Class = "TextBoxBorder"
        Me.txt_Ordner.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Ordner.ButtonCustom.Image = Global.AudioCDArchiv7.My.Resources.Resources.Folder_open_16
        Me.txt_Ordner.ButtonCustom.Text = "Durchsuchen..."
        Me.txt_Ordner.ButtonCustom.Visible = True
        Me.txt_Ordner.Location = New System.Drawing.Point(56, 36)
        Me.txt_Ordner.Name = "txt_Ordner"
        Me.txt_Ordner.ReadOnly = True
        Me.txt_Ordner.Size = New System.Drawing.Size(552, 23)
        Me.txt_Ordner.TabIndex = 48
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(56, 8)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(492, 20)
        Me.LabelX5.TabIndex = 47
        Me.LabelX5.Text = "Laufwerk und Ordner, in dem die Musik-Dateien exportiert werden sollen:"
        Me.LabelX5.WordWrap = True
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(132, 108)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(92, 23)
        Me.LabelX4.TabIndex = 46
        Me.LabelX4.Text = "Dateinamen:"
        '
        'chk_CreateFolder
        '
        '
        '
        '
        Me.chk_CreateFolder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CreateFolder.Checked = True
        Me.chk_CreateFolder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_CreateFolder.CheckValue = "Y"
        Me.chk_CreateFolder.FocusCuesEnabled = False
        Me.chk_CreateFolder.Location = New System.Drawing.Point(112, 80)
        Me.chk_CreateFolder.Name = "chk_CreateFolder"
        Me.chk_CreateFolder.Size = New System.Drawing.Size(116, 23)
        Me.chk_CreateFolder.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_CreateFolder.TabIndex = 45
        Me.chk_CreateFolder.Text = "Ordner erstellen:"
        Me.chk_CreateFolder.TextColor = System.Drawing.Color.Black
        '
        'cbo_Musik_Dateiname
        '
        Me.cbo_Musik_Dateiname.DisplayMember = "Text"
        Me.cbo_Musik_Dateiname.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Musik_Dateiname.FormattingEnabled = True
        Me.cbo_Musik_Dateiname.ItemHeight = 17
        Me.cbo_Musik_Dateiname.Location = New System.Drawing.Point(232, 108)
        Me.cbo_Musik_Dateiname.Name = "cbo_Musik_Dateiname"
        Me.cbo_Musik_Dateiname.Size = New System.Drawing.Size(252, 23)
        Me.cbo_Musik_Dateiname.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Musik_Dateiname.TabIndex = 44
        '
        'cbo_Musik_Ordnername
        '
        Me.cbo_Musik_Ordnername.DisplayMember = "Text"
        Me.cbo_Musik_Ordnername.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Musik_Ordnername.FormattingEnabled = True
        Me.cbo_Musik_Ordnername.ItemHeight = 17
        Me.cbo_Musik_Ordnername.Location = New System.Drawing.Point(232, 80)
        Me.cbo_Musik_Ordnername.Name = "cbo_Musik_Ordnername"
        Me.cbo_Musik_Ordnername.Size = New System.Drawing.Size(252, 23)
        Me.cbo_Musik_Ordnername.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Musik_Ordnername.TabIndex = 43
        '
        'LabelX21
        '
        '
        '
        '
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX21.ForeColor = System.Drawing.Color.Black
        Me.LabelX21.Location = New System.Drawing.Point(116, 160)
        Me.LabelX21.Name = "LabelX21"
        Me.LabelX21.Size = New System.Drawing.Size(492, 20)
        Me.LabelX21.TabIndex = 42
        Me.LabelX21.Text = "Wählen Sie das Datei-Format und die Qualität in der die Titel exportiert werden s" & _
            "ollen:"
        Me.LabelX21.WordWrap = True
        '
        'cbo_EncodeFormat
        '
        Me.cbo_EncodeFormat.AntiAlias = True
        Me.cbo_EncodeFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_EncodeFormat.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_EncodeFormat.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_EncodeFormat.ButtonDropDown.Visible = True
        Me.cbo_EncodeFormat.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_EncodeFormat.Location = New System.Drawing.Point(112, 184)
        Me.cbo_EncodeFormat.Name = "cbo_EncodeFormat"
        Me.cbo_EncodeFormat.Size = New System.Drawing.Size(376, 24)
        Me.cbo_EncodeFormat.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_EncodeFormat.TabIndex = 40
        '
        'TabControl2
        '
        Me.TabControl2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl2.CanReorderTabs = True
        Me.TabControl2.Controls.Add(Me.TabControlPanel3)
        Me.TabControl2.Controls.Add(Me.TabControlPanel16)
        Me.TabControl2.Controls.Add(Me.TabControlPanel15)
        Me.TabControl2.Controls.Add(Me.TabControlPanel14)
        Me.TabControl2.Controls.Add(Me.TabControlPanel13)
        Me.TabControl2.Controls.Add(Me.TabControlPanel12)
        Me.TabControl2.Controls.Add(Me.TabControlPanel11)
        Me.TabControl2.Controls.Add(Me.TabControlPanel10)
        Me.TabControl2.Controls.Add(Me.TabControlPanel9)
        Me.TabControl2.Controls.Add(Me.TabControlPanel8)
        Me.TabControl2.Controls.Add(Me.TabControlPanel7)
        Me.TabControl2.Controls.Add(Me.TabControlPanel6)
        Me.TabControl2.Controls.Add(Me.TabControlPanel5)
        Me.TabControl2.Controls.Add(Me.TabControlPanel4)
        Me.TabControl2.KeyboardNavigationEnabled = False
        Me.TabControl2.Location = New System.Drawing.Point(112, 212)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedTabFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TabControl2.SelectedTabIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(376, 72)
        Me.TabControl2.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.TabControl2.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Bottom
        Me.TabControl2.TabIndex = 41
        Me.TabControl2.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.SingleLine
        Me.TabControl2.Tabs.Add(Me.TabItem1)
        Me.TabControl2.Tabs.Add(Me.TabItem2)
        Me.TabControl2.Tabs.Add(Me.TabItem3)
        Me.TabControl2.Tabs.Add(Me.TabItem4)
        Me.TabControl2.Tabs.Add(Me.TabItem5)
        Me.TabControl2.Tabs.Add(Me.TabItem6)
        Me.TabControl2.Tabs.Add(Me.TabItem7)
        Me.TabControl2.Tabs.Add(Me.TabItem8)
        Me.TabControl2.Tabs.Add(Me.TabItem9)
        Me.TabControl2.Tabs.Add(Me.TabItem10)
        Me.TabControl2.Tabs.Add(Me.TabItem11)
        Me.TabControl2.Tabs.Add(Me.TabItem12)
        Me.TabControl2.Tabs.Add(Me.TabItem13)
        Me.TabControl2.Tabs.Add(Me.TabItem14)
        Me.TabControl2.TabsVisible = False
        Me.TabControl2.Text = "TabControl2"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.cbo_MP3)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = -90
        Me.TabControlPanel3.TabIndex = 1
        Me.TabControlPanel3.TabItem = Me.TabItem1
        '
        'cbo_MP3
        '
        Me.cbo_MP3.AntiAlias = True
        Me.cbo_MP3.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_MP3.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_MP3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_MP3.ButtonDropDown.Visible = True
        Me.cbo_MP3.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_MP3.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_MP3.Location = New System.Drawing.Point(1, 1)
        Me.cbo_MP3.Name = "cbo_MP3"
        Me.cbo_MP3.Size = New System.Drawing.Size(374, 24)
        Me.cbo_MP3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_MP3.TabIndex = 14
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel3
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "mp3"
        '
        'TabControlPanel16
        '
        Me.TabControlPanel16.Controls.Add(Me.cbo_PVF)
        Me.TabControlPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel16.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel16.Name = "TabControlPanel16"
        Me.TabControlPanel16.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel16.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel16.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel16.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel16.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel16.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel16.Style.GradientAngle = -90
        Me.TabControlPanel16.TabIndex = 14
        Me.TabControlPanel16.TabItem = Me.TabItem14
        '
        'cbo_PVF
        '
        Me.cbo_PVF.AntiAlias = True
        Me.cbo_PVF.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_PVF.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_PVF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_PVF.ButtonDropDown.Visible = True
        Me.cbo_PVF.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_PVF.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_PVF.Location = New System.Drawing.Point(1, 1)
        Me.cbo_PVF.Name = "cbo_PVF"
        Me.cbo_PVF.Size = New System.Drawing.Size(374, 24)
        Me.cbo_PVF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_PVF.TabIndex = 17
        '
        'TabItem14
        '
        Me.TabItem14.AttachedControl = Me.TabControlPanel16
        Me.TabItem14.Name = "TabItem14"
        Me.TabItem14.Text = "pvf"
        '
        'TabControlPanel15
        '
        Me.TabControlPanel15.Controls.Add(Me.cbo_PAF)
        Me.TabControlPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel15.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel15.Name = "TabControlPanel15"
        Me.TabControlPanel15.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel15.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel15.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel15.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel15.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel15.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel15.Style.GradientAngle = -90
        Me.TabControlPanel15.TabIndex = 13
        Me.TabControlPanel15.TabItem = Me.TabItem13
        '
        'cbo_PAF
        '
        Me.cbo_PAF.AntiAlias = True
        Me.cbo_PAF.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_PAF.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_PAF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_PAF.ButtonDropDown.Visible = True
        Me.cbo_PAF.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_PAF.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_PAF.Location = New System.Drawing.Point(1, 1)
        Me.cbo_PAF.Name = "cbo_PAF"
        Me.cbo_PAF.Size = New System.Drawing.Size(374, 24)
        Me.cbo_PAF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_PAF.TabIndex = 16
        '
        'TabItem13
        '
        Me.TabItem13.AttachedControl = Me.TabControlPanel15
        Me.TabItem13.Name = "TabItem13"
        Me.TabItem13.Text = "paf"
        '
        'TabControlPanel14
        '
        Me.TabControlPanel14.Controls.Add(Me.cbo_CAF)
        Me.TabControlPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel14.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel14.Name = "TabControlPanel14"
        Me.TabControlPanel14.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel14.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel14.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel14.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel14.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel14.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel14.Style.GradientAngle = -90
        Me.TabControlPanel14.TabIndex = 12
        Me.TabControlPanel14.TabItem = Me.TabItem12
        '
        'cbo_CAF
        '
        Me.cbo_CAF.AntiAlias = True
        Me.cbo_CAF.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_CAF.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_CAF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_CAF.ButtonDropDown.Visible = True
        Me.cbo_CAF.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_CAF.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_CAF.Location = New System.Drawing.Point(1, 1)
        Me.cbo_CAF.Name = "cbo_CAF"
        Me.cbo_CAF.Size = New System.Drawing.Size(374, 24)
        Me.cbo_CAF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_CAF.TabIndex = 15
        '
        'TabItem12
        '
        Me.TabItem12.AttachedControl = Me.TabControlPanel14
        Me.TabItem12.Name = "TabItem12"
        Me.TabItem12.Text = "caf"
        '
        'TabControlPanel13
        '
        Me.TabControlPanel13.Controls.Add(Me.cbo_AU)
        Me.TabControlPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel13.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel13.Name = "TabControlPanel13"
        Me.TabControlPanel13.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel13.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel13.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel13.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel13.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel13.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel13.Style.GradientAngle = -90
        Me.TabControlPanel13.TabIndex = 11
        Me.TabControlPanel13.TabItem = Me.TabItem11
        '
        'cbo_AU
        '
        Me.cbo_AU.AntiAlias = True
        Me.cbo_AU.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_AU.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_AU.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_AU.ButtonDropDown.Visible = True
        Me.cbo_AU.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_AU.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_AU.Location = New System.Drawing.Point(1, 1)
        Me.cbo_AU.Name = "cbo_AU"
        Me.cbo_AU.Size = New System.Drawing.Size(374, 24)
        Me.cbo_AU.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_AU.TabIndex = 20
        '
        'TabItem11
        '
        Me.TabItem11.AttachedControl = Me.TabControlPanel13
        Me.TabItem11.Name = "TabItem11"
        Me.TabItem11.Text = "au"
        '
        'TabControlPanel12
        '
        Me.TabControlPanel12.Controls.Add(Me.cbo_AIFF)
        Me.TabControlPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel12.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel12.Name = "TabControlPanel12"
        Me.TabControlPanel12.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel12.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel12.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel12.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel12.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel12.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel12.Style.GradientAngle = -90
        Me.TabControlPanel12.TabIndex = 10
        Me.TabControlPanel12.TabItem = Me.TabItem10
        '
        'cbo_AIFF
        '
        Me.cbo_AIFF.AntiAlias = True
        Me.cbo_AIFF.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_AIFF.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_AIFF.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_AIFF.ButtonDropDown.Visible = True
        Me.cbo_AIFF.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_AIFF.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_AIFF.Location = New System.Drawing.Point(1, 1)
        Me.cbo_AIFF.Name = "cbo_AIFF"
        Me.cbo_AIFF.Size = New System.Drawing.Size(374, 24)
        Me.cbo_AIFF.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_AIFF.TabIndex = 19
        '
        'TabItem10
        '
        Me.TabItem10.AttachedControl = Me.TabControlPanel12
        Me.TabItem10.Name = "TabItem10"
        Me.TabItem10.Text = "aiff"
        '
        'TabControlPanel11
        '
        Me.TabControlPanel11.Controls.Add(Me.cbo_W64)
        Me.TabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel11.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel11.Name = "TabControlPanel11"
        Me.TabControlPanel11.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel11.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel11.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel11.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel11.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel11.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel11.Style.GradientAngle = -90
        Me.TabControlPanel11.TabIndex = 9
        Me.TabControlPanel11.TabItem = Me.TabItem9
        '
        'cbo_W64
        '
        Me.cbo_W64.AntiAlias = True
        Me.cbo_W64.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_W64.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_W64.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_W64.ButtonDropDown.Visible = True
        Me.cbo_W64.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_W64.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_W64.Location = New System.Drawing.Point(1, 1)
        Me.cbo_W64.Name = "cbo_W64"
        Me.cbo_W64.Size = New System.Drawing.Size(374, 24)
        Me.cbo_W64.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_W64.TabIndex = 18
        '
        'TabItem9
        '
        Me.TabItem9.AttachedControl = Me.TabControlPanel11
        Me.TabItem9.Name = "TabItem9"
        Me.TabItem9.Text = "w64"
        '
        'TabControlPanel10
        '
        Me.TabControlPanel10.Controls.Add(Me.cbo_VOC)
        Me.TabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel10.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel10.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel10.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel10.Style.GradientAngle = -90
        Me.TabControlPanel10.TabIndex = 8
        Me.TabControlPanel10.TabItem = Me.TabItem8
        '
        'cbo_VOC
        '
        Me.cbo_VOC.AntiAlias = True
        Me.cbo_VOC.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_VOC.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_VOC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_VOC.ButtonDropDown.Visible = True
        Me.cbo_VOC.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_VOC.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_VOC.Location = New System.Drawing.Point(1, 1)
        Me.cbo_VOC.Name = "cbo_VOC"
        Me.cbo_VOC.Size = New System.Drawing.Size(374, 24)
        Me.cbo_VOC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_VOC.TabIndex = 17
        '
        'TabItem8
        '
        Me.TabItem8.AttachedControl = Me.TabControlPanel10
        Me.TabItem8.Name = "TabItem8"
        Me.TabItem8.Text = "voc"
        '
        'TabControlPanel9
        '
        Me.TabControlPanel9.Controls.Add(Me.cbo_MP4)
        Me.TabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel9.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel9.Name = "TabControlPanel9"
        Me.TabControlPanel9.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel9.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel9.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel9.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel9.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel9.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel9.Style.GradientAngle = -90
        Me.TabControlPanel9.TabIndex = 7
        Me.TabControlPanel9.TabItem = Me.TabItem7
        '
        'cbo_MP4
        '
        Me.cbo_MP4.AntiAlias = True
        Me.cbo_MP4.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_MP4.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_MP4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_MP4.ButtonDropDown.Visible = True
        Me.cbo_MP4.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_MP4.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_MP4.Location = New System.Drawing.Point(1, 1)
        Me.cbo_MP4.Name = "cbo_MP4"
        Me.cbo_MP4.Size = New System.Drawing.Size(374, 24)
        Me.cbo_MP4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_MP4.TabIndex = 16
        '
        'TabItem7
        '
        Me.TabItem7.AttachedControl = Me.TabControlPanel9
        Me.TabItem7.Name = "TabItem7"
        Me.TabItem7.Text = "mp4"
        '
        'TabControlPanel8
        '
        Me.TabControlPanel8.Controls.Add(Me.cbo_AAC)
        Me.TabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel8.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel8.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel8.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel8.Style.GradientAngle = -90
        Me.TabControlPanel8.TabIndex = 6
        Me.TabControlPanel8.TabItem = Me.TabItem6
        '
        'cbo_AAC
        '
        Me.cbo_AAC.AntiAlias = True
        Me.cbo_AAC.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_AAC.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_AAC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_AAC.ButtonDropDown.Visible = True
        Me.cbo_AAC.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_AAC.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_AAC.Location = New System.Drawing.Point(1, 1)
        Me.cbo_AAC.Name = "cbo_AAC"
        Me.cbo_AAC.Size = New System.Drawing.Size(374, 24)
        Me.cbo_AAC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_AAC.TabIndex = 15
        '
        'TabItem6
        '
        Me.TabItem6.AttachedControl = Me.TabControlPanel8
        Me.TabItem6.Name = "TabItem6"
        Me.TabItem6.Text = "aac"
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.Controls.Add(Me.cbo_OGG)
        Me.TabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.Style.GradientAngle = -90
        Me.TabControlPanel7.TabIndex = 5
        Me.TabControlPanel7.TabItem = Me.TabItem5
        '
        'cbo_OGG
        '
        Me.cbo_OGG.AntiAlias = True
        Me.cbo_OGG.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_OGG.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_OGG.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_OGG.ButtonDropDown.Visible = True
        Me.cbo_OGG.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_OGG.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_OGG.Location = New System.Drawing.Point(1, 1)
        Me.cbo_OGG.Name = "cbo_OGG"
        Me.cbo_OGG.Size = New System.Drawing.Size(374, 24)
        Me.cbo_OGG.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_OGG.TabIndex = 16
        '
        'TabItem5
        '
        Me.TabItem5.AttachedControl = Me.TabControlPanel7
        Me.TabItem5.Name = "TabItem5"
        Me.TabItem5.Text = "ogg"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.cbo_FLAC)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = -90
        Me.TabControlPanel6.TabIndex = 4
        Me.TabControlPanel6.TabItem = Me.TabItem4
        '
        'cbo_FLAC
        '
        Me.cbo_FLAC.AntiAlias = True
        Me.cbo_FLAC.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_FLAC.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_FLAC.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_FLAC.ButtonDropDown.Visible = True
        Me.cbo_FLAC.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_FLAC.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_FLAC.Location = New System.Drawing.Point(1, 1)
        Me.cbo_FLAC.Name = "cbo_FLAC"
        Me.cbo_FLAC.Size = New System.Drawing.Size(374, 24)
        Me.cbo_FLAC.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_FLAC.TabIndex = 15
        '
        'TabItem4
        '
        Me.TabItem4.AttachedControl = Me.TabControlPanel6
        Me.TabItem4.Name = "TabItem4"
        Me.TabItem4.Text = "flac"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.cbo_WAV)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = -90
        Me.TabControlPanel5.TabIndex = 3
        Me.TabControlPanel5.TabItem = Me.TabItem3
        '
        'cbo_WAV
        '
        Me.cbo_WAV.AntiAlias = True
        Me.cbo_WAV.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_WAV.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_WAV.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_WAV.ButtonDropDown.Visible = True
        Me.cbo_WAV.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_WAV.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_WAV.Location = New System.Drawing.Point(1, 1)
        Me.cbo_WAV.Name = "cbo_WAV"
        Me.cbo_WAV.Size = New System.Drawing.Size(374, 24)
        Me.cbo_WAV.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_WAV.TabIndex = 16
        '
        'TabItem3
        '
        Me.TabItem3.AttachedControl = Me.TabControlPanel5
        Me.TabItem3.Name = "TabItem3"
        Me.TabItem3.Text = "wav"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.cbo_WMA)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(376, 25)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Top), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = -90
        Me.TabControlPanel4.TabIndex = 2
        Me.TabControlPanel4.TabItem = Me.TabItem2
        '
        'cbo_WMA
        '
        Me.cbo_WMA.AntiAlias = True
        Me.cbo_WMA.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_WMA.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_WMA.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_WMA.ButtonDropDown.Visible = True
        Me.cbo_WMA.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_WMA.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.cbo_WMA.Location = New System.Drawing.Point(1, 1)
        Me.cbo_WMA.Name = "cbo_WMA"
        Me.cbo_WMA.Size = New System.Drawing.Size(374, 24)
        Me.cbo_WMA.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_WMA.TabIndex = 15
        '
        'TabItem2
        '
        Me.TabItem2.AttachedControl = Me.TabControlPanel4
        Me.TabItem2.Name = "TabItem2"
        Me.TabItem2.Text = "wma"
        '
        'WizardPage3
        '
        Me.WizardPage3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage3.Controls.Add(Me.LabelX7)
        Me.WizardPage3.Controls.Add(Me.ProgressBar2)
        Me.WizardPage3.Controls.Add(Me.btn_Abbrechen)
        Me.WizardPage3.Controls.Add(Me.LabelX6)
        Me.WizardPage3.Controls.Add(Me.ProgressBar1)
        Me.WizardPage3.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.PageDescription = "< Wizard step description >"
        Me.WizardPage3.PageTitle = "Dateien werden exportiert..."
        Me.WizardPage3.Size = New System.Drawing.Size(665, 278)
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.TabIndex = 9
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(56, 84)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(552, 24)
        Me.LabelX7.TabIndex = 4
        Me.LabelX7.Text = "LabelX7"
        '
        'ProgressBar2
        '
        '
        '
        '
        Me.ProgressBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar2.FocusCuesEnabled = False
        Me.ProgressBar2.Location = New System.Drawing.Point(56, 156)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(552, 24)
        Me.ProgressBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ProgressBar2.TabIndex = 3
        Me.ProgressBar2.Text = "ProgressBar1"
        '
        'btn_Abbrechen
        '
        Me.btn_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_Abbrechen.FocusCuesEnabled = False
        Me.btn_Abbrechen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Abbrechen_24
        Me.btn_Abbrechen.Location = New System.Drawing.Point(266, 196)
        Me.btn_Abbrechen.Name = "btn_Abbrechen"
        Me.btn_Abbrechen.Size = New System.Drawing.Size(132, 36)
        Me.btn_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Abbrechen.TabIndex = 2
        Me.btn_Abbrechen.Text = "Abbrechen"
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Location = New System.Drawing.Point(56, 52)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(552, 24)
        Me.LabelX6.TabIndex = 1
        Me.LabelX6.Text = "LabelX6"
        '
        'ProgressBar1
        '
        '
        '
        '
        Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar1.FocusCuesEnabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(56, 120)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(552, 24)
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ProgressBar1.TabIndex = 0
        Me.ProgressBar1.Text = "ProgressBar1"
        '
        'WizardPage4
        '
        Me.WizardPage4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage4.Controls.Add(Me.LabelX8)
        Me.WizardPage4.Controls.Add(Me.ReflectionImage1)
        Me.WizardPage4.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.PageDescription = "< Wizard step description >"
        Me.WizardPage4.PageTitle = "Export beendet"
        Me.WizardPage4.Size = New System.Drawing.Size(665, 278)
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.TabIndex = 10
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(164, 56)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(416, 72)
        Me.LabelX8.TabIndex = 1
        Me.LabelX8.Text = "Export beendet"
        '
        'ReflectionImage1
        '
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = Global.AudioCDArchiv7.My.Resources.Resources.Haken_Gruen_32
        Me.ReflectionImage1.Location = New System.Drawing.Point(56, 20)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(96, 156)
        Me.ReflectionImage1.TabIndex = 0
        '
        'tmr_Load
        '
        '
        'AudioSoundRecorder1
        '
        Me.AudioSoundRecorder1.EncodeAacCustomString = Nothing
        Me.AudioSoundRecorder1.EncodeAacMode = AudioSoundRecorder.enumAacEncodeModes.CBR
        Me.AudioSoundRecorder1.EncodeAacQuality = 0
        Me.AudioSoundRecorder1.EncodeAacWrapInMP4 = False
        Me.AudioSoundRecorder1.EncodeFormatForCdRipping = AudioSoundRecorder.enumEncodingFormats.mp3
        Me.AudioSoundRecorder1.EncodeFormatForExporting = AudioSoundRecorder.enumEncodingFormats.mp3
        Me.AudioSoundRecorder1.EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.mp3
        Me.AudioSoundRecorder1.EncodeMp3ABR = 0
        Me.AudioSoundRecorder1.EncodeMp3CBR = 0
        Me.AudioSoundRecorder1.EncodeMp3CustomString = Nothing
        Me.AudioSoundRecorder1.EncodeMp3Downmix = False
        Me.AudioSoundRecorder1.EncodeMp3Mode = AudioSoundRecorder.enumMp3EncodeModes.CBR
        Me.AudioSoundRecorder1.EncodeMp3Presets = AudioSoundRecorder.enumMp3EncodePresets.CustomCBR
        Me.AudioSoundRecorder1.EncodeOggBitrate = -1
        Me.AudioSoundRecorder1.EncodeOggCustomString = ""
        Me.AudioSoundRecorder1.EncodeOggDownmix = False
        Me.AudioSoundRecorder1.EncodeOggMode = AudioSoundRecorder.enumOggEncodeModes.CBR
        Me.AudioSoundRecorder1.EncodeOggQuality = 3.0!
        Me.AudioSoundRecorder1.EncodeOggResampleFreq = -1
        Me.AudioSoundRecorder1.EncodeWmaCBR = -1
        Me.AudioSoundRecorder1.EncodeWmaMode = AudioSoundRecorder.enumWmaEncodeModes.CBR
        Me.AudioSoundRecorder1.EncodeWmaVBRQuality = 100
        Me.AudioSoundRecorder1.Location = New System.Drawing.Point(0, 0)
        Me.AudioSoundRecorder1.Name = "AudioSoundRecorder1"
        Me.AudioSoundRecorder1.SilenceThreshold = CType(0, Short)
        Me.AudioSoundRecorder1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundRecorder1.TabIndex = 1
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_MP3Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(679, 438)
        Me.ControlBox = False
        Me.Controls.Add(Me.AudioSoundRecorder1)
        Me.Controls.Add(Me.Wizard1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_MP3Export"
        Me.Text = "Benutzerdefiniert exportieren"
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        CType(Me.TabControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.TabControlPanel16.ResumeLayout(False)
        Me.TabControlPanel15.ResumeLayout(False)
        Me.TabControlPanel14.ResumeLayout(False)
        Me.TabControlPanel13.ResumeLayout(False)
        Me.TabControlPanel12.ResumeLayout(False)
        Me.TabControlPanel11.ResumeLayout(False)
        Me.TabControlPanel10.ResumeLayout(False)
        Me.TabControlPanel9.ResumeLayout(False)
        Me.TabControlPanel8.ResumeLayout(False)
        Me.TabControlPanel7.ResumeLayout(False)
        Me.TabControlPanel6.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
