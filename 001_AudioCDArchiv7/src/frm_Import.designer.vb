Partial Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    '    Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    '    Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Import))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.chk_6direkt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_6backup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_5backup = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_5direkt = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard()
        Me.WizardPage1_willkommen = New DevComponents.DotNetBar.WizardPage()
        Me.WizardPage2_6direkt = New DevComponents.DotNetBar.WizardPage()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.txt_ACA6DB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.WizardPage3_6backup = New DevComponents.DotNetBar.WizardPage()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.txt_ACA6Backup = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.WizardPage4_6import = New DevComponents.DotNetBar.WizardPage()
        Me.Label6 = New DevComponents.DotNetBar.LabelX()
        Me.ProgressBar6 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.WizardPage5_5direkt = New DevComponents.DotNetBar.WizardPage()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.txt_ACA5DB = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.WizardPage6_5backup = New DevComponents.DotNetBar.WizardPage()
        Me.ProgressBar_Restore5Backupfiles = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.txt_ACA5Backup = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.WizardPage7_5import = New DevComponents.DotNetBar.WizardPage()
        Me.Label5 = New DevComponents.DotNetBar.LabelX()
        Me.ProgressBar5 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.WizardPage8_fertig = New DevComponents.DotNetBar.WizardPage()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Import6 = New System.Windows.Forms.Timer(Me.components)
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.tmr_Import5 = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1_willkommen.SuspendLayout()
        Me.WizardPage2_6direkt.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage3_6backup.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage4_6import.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage5_5direkt.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage6_5backup.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage7_5import.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WizardPage8_fertig.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.ACA6_48
        Me.PictureBox1.Location = New System.Drawing.Point(68, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.ACA5_48
        Me.PictureBox2.Location = New System.Drawing.Point(68, 156)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(56, 24)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(416, 28)
        Me.LabelX1.TabIndex = 2
        Me.LabelX1.Text = "Import aus Audio-CD-Archiv 6.x"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(56, 124)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(416, 28)
        Me.LabelX2.TabIndex = 3
        Me.LabelX2.Text = "Import aus Audio-CD-Archiv 5.x"
        '
        'chk_6direkt
        '
        '
        '
        '
        Me.chk_6direkt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_6direkt.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_6direkt.FocusCuesEnabled = False
        Me.chk_6direkt.Location = New System.Drawing.Point(128, 60)
        Me.chk_6direkt.Name = "chk_6direkt"
        Me.chk_6direkt.Size = New System.Drawing.Size(316, 16)
        Me.chk_6direkt.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_6direkt.TabIndex = 4
        Me.chk_6direkt.Text = "Aus einer bestehenden Datenbank importieren"
        '
        'chk_6backup
        '
        '
        '
        '
        Me.chk_6backup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_6backup.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_6backup.FocusCuesEnabled = False
        Me.chk_6backup.Location = New System.Drawing.Point(128, 80)
        Me.chk_6backup.Name = "chk_6backup"
        Me.chk_6backup.Size = New System.Drawing.Size(316, 16)
        Me.chk_6backup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_6backup.TabIndex = 5
        Me.chk_6backup.Text = "Aus einer Datensicherung importieren"
        '
        'chk_5backup
        '
        '
        '
        '
        Me.chk_5backup.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_5backup.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_5backup.FocusCuesEnabled = False
        Me.chk_5backup.Location = New System.Drawing.Point(128, 180)
        Me.chk_5backup.Name = "chk_5backup"
        Me.chk_5backup.Size = New System.Drawing.Size(316, 16)
        Me.chk_5backup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_5backup.TabIndex = 7
        Me.chk_5backup.Text = "Aus einer Datensicherung importieren"
        '
        'chk_5direkt
        '
        '
        '
        '
        Me.chk_5direkt.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_5direkt.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_5direkt.FocusCuesEnabled = False
        Me.chk_5direkt.Location = New System.Drawing.Point(128, 160)
        Me.chk_5direkt.Name = "chk_5direkt"
        Me.chk_5direkt.Size = New System.Drawing.Size(316, 16)
        Me.chk_5direkt.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_5direkt.TabIndex = 6
        Me.chk_5direkt.Text = "Aus einer bestehenden Datenbank importieren"
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonText = "< Zurück"
        Me.Wizard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Wizard1.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.Wizard1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Wizard1.ButtonFocusCuesEnabled = False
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
        Me.Wizard1.HeaderHeight = 90
        Me.Wizard1.HeaderImage = My.Resources.Resources.MainIcon_48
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
        Me.Wizard1.HeaderStyle.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedText
        Me.Wizard1.HeaderTitleIndent = 62
        Me.Wizard1.HelpButtonText = "Hilfe"
        Me.Wizard1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonText = "Weiter >"
        Me.Wizard1.Size = New System.Drawing.Size(591, 391)
        Me.Wizard1.TabIndex = 8
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1_willkommen, Me.WizardPage2_6direkt, Me.WizardPage3_6backup, Me.WizardPage4_6import, Me.WizardPage5_5direkt, Me.WizardPage6_5backup, Me.WizardPage7_5import, Me.WizardPage8_fertig})
        '
        'WizardPage1_willkommen
        '
        Me.WizardPage1_willkommen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage1_willkommen.AntiAlias = False
        Me.WizardPage1_willkommen.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage1_willkommen.Controls.Add(Me.LabelX1)
        Me.WizardPage1_willkommen.Controls.Add(Me.chk_5backup)
        Me.WizardPage1_willkommen.Controls.Add(Me.PictureBox1)
        Me.WizardPage1_willkommen.Controls.Add(Me.chk_5direkt)
        Me.WizardPage1_willkommen.Controls.Add(Me.PictureBox2)
        Me.WizardPage1_willkommen.Controls.Add(Me.chk_6backup)
        Me.WizardPage1_willkommen.Controls.Add(Me.LabelX2)
        Me.WizardPage1_willkommen.Controls.Add(Me.chk_6direkt)
        Me.WizardPage1_willkommen.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage1_willkommen.Name = "WizardPage1_willkommen"
        Me.WizardPage1_willkommen.PageDescription = "Wählen Sie die Version aus, die Sie importieren möchten. Klicken Sie anschließend" & _
            " auf <Weiter>."
        Me.WizardPage1_willkommen.PageTitle = "Datenbankimport aus älterer Version"
        Me.WizardPage1_willkommen.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage1_willkommen.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1_willkommen.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage1_willkommen.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1_willkommen.TabIndex = 7
        '
        'WizardPage2_6direkt
        '
        Me.WizardPage2_6direkt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage2_6direkt.AntiAlias = False
        Me.WizardPage2_6direkt.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage2_6direkt.Controls.Add(Me.LabelX4)
        Me.WizardPage2_6direkt.Controls.Add(Me.txt_ACA6DB)
        Me.WizardPage2_6direkt.Controls.Add(Me.PictureBox3)
        Me.WizardPage2_6direkt.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage2_6direkt.Name = "WizardPage2_6direkt"
        Me.WizardPage2_6direkt.PageDescription = "Wählen Sie die Datenbank Ihrer Audio-CD-Archiv Version 6.x Installation aus."
        Me.WizardPage2_6direkt.PageTitle = "Datenbankimport aus bestehender Audio-CD-Archiv Version 6.x Datenbank"
        Me.WizardPage2_6direkt.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage2_6direkt.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2_6direkt.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage2_6direkt.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2_6direkt.TabIndex = 8
        '
        'LabelX4
        '
        '
        '
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(84, 6)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(384, 44)
        Me.LabelX4.TabIndex = 3
        Me.LabelX4.Text = "Wählen Sie die Audio-CD-Archiv Version 6.0 Datenbank-Datei die Sie importieren mö" & _
            "chten:"
        Me.LabelX4.WordWrap = True
        '
        'txt_ACA6DB
        '
        Me.txt_ACA6DB.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_ACA6DB.Border.Class = "TextBoxBorder"
        Me.txt_ACA6DB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_ACA6DB.ButtonCustom.Image = My.Resources.Resources.Folder_open_16
        Me.txt_ACA6DB.ButtonCustom.Text = "Durchsuchen..."
        Me.txt_ACA6DB.ButtonCustom.Visible = True
        Me.txt_ACA6DB.Location = New System.Drawing.Point(80, 60)
        Me.txt_ACA6DB.Name = "txt_ACA6DB"
        Me.txt_ACA6DB.ReadOnly = True
        Me.txt_ACA6DB.Size = New System.Drawing.Size(492, 23)
        Me.txt_ACA6DB.TabIndex = 2
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.ACA6_48
        Me.PictureBox3.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        '
        'WizardPage3_6backup
        '
        Me.WizardPage3_6backup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage3_6backup.AntiAlias = False
        Me.WizardPage3_6backup.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage3_6backup.Controls.Add(Me.LabelX5)
        Me.WizardPage3_6backup.Controls.Add(Me.txt_ACA6Backup)
        Me.WizardPage3_6backup.Controls.Add(Me.PictureBox4)
        Me.WizardPage3_6backup.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage3_6backup.Name = "WizardPage3_6backup"
        Me.WizardPage3_6backup.PageDescription = "Wählen Sie die Audio-CD-Archiv Version 6.x Datensicherung aus, die Sie importiere" & _
            "n möchten."
        Me.WizardPage3_6backup.PageTitle = "Datenbankimport aus einer Audio-CD-Archiv Version 6.x Datensicherung"
        Me.WizardPage3_6backup.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage3_6backup.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3_6backup.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage3_6backup.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3_6backup.TabIndex = 9
        '
        'LabelX5
        '
        '
        '
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Location = New System.Drawing.Point(80, 8)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(396, 44)
        Me.LabelX5.TabIndex = 5
        Me.LabelX5.Text = "Wählen Sie die Audio-CD-Archiv Version 6.0 Datensicherungsdatei-Datei die Sie impo" & _
            "rtieren möchten:"
        Me.LabelX5.WordWrap = True
        '
        'txt_ACA6Backup
        '
        Me.txt_ACA6Backup.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_ACA6Backup.Border.Class = "TextBoxBorder"
        Me.txt_ACA6Backup.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_ACA6Backup.ButtonCustom.Image = My.Resources.Resources.Folder_open_16
        Me.txt_ACA6Backup.ButtonCustom.Text = "Durchsuchen..."
        Me.txt_ACA6Backup.ButtonCustom.Visible = True
        Me.txt_ACA6Backup.Location = New System.Drawing.Point(76, 62)
        Me.txt_ACA6Backup.Name = "txt_ACA6Backup"
        Me.txt_ACA6Backup.ReadOnly = True
        Me.txt_ACA6Backup.Size = New System.Drawing.Size(492, 23)
        Me.txt_ACA6Backup.TabIndex = 4
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.ACA6_48
        Me.PictureBox4.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 1
        Me.PictureBox4.TabStop = False
        '
        'WizardPage4_6import
        '
        Me.WizardPage4_6import.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage4_6import.AntiAlias = False
        Me.WizardPage4_6import.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage4_6import.Controls.Add(Me.Label6)
        Me.WizardPage4_6import.Controls.Add(Me.ProgressBar6)
        Me.WizardPage4_6import.Controls.Add(Me.PictureBox5)
        Me.WizardPage4_6import.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage4_6import.Name = "WizardPage4_6import"
        Me.WizardPage4_6import.PageDescription = "Ihre Audio-CD-Archiv Version 6.x Datenbank wird jetzt importiert, haben Sie einen" & _
            " Moment Geduld..."
        Me.WizardPage4_6import.PageTitle = "Audio-CD-Archiv Version 6.x Datenbank wird importiert"
        Me.WizardPage4_6import.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage4_6import.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4_6import.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage4_6import.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4_6import.TabIndex = 10
        '
        'Label6
        '
        '
        '
        '
        Me.Label6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label6.Location = New System.Drawing.Point(56, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(512, 40)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Label6"
        Me.Label6.WordWrap = True
        '
        'ProgressBar6
        '
        '
        '
        '
        Me.ProgressBar6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar6.FocusCuesEnabled = False
        Me.ProgressBar6.Location = New System.Drawing.Point(56, 116)
        Me.ProgressBar6.Name = "ProgressBar6"
        Me.ProgressBar6.Size = New System.Drawing.Size(512, 24)
        Me.ProgressBar6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar6.TabIndex = 2
        Me.ProgressBar6.Text = "ProgressBar6"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.Resources.ACA6_48
        Me.PictureBox5.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 1
        Me.PictureBox5.TabStop = False
        '
        'WizardPage5_5direkt
        '
        Me.WizardPage5_5direkt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage5_5direkt.AntiAlias = False
        Me.WizardPage5_5direkt.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage5_5direkt.Controls.Add(Me.LabelX6)
        Me.WizardPage5_5direkt.Controls.Add(Me.txt_ACA5DB)
        Me.WizardPage5_5direkt.Controls.Add(Me.PictureBox6)
        Me.WizardPage5_5direkt.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage5_5direkt.Name = "WizardPage5_5direkt"
        Me.WizardPage5_5direkt.PageDescription = "Wählen Sie die Datenbank Ihrer Audio-CD-Archiv Version 5.x Installation aus."
        Me.WizardPage5_5direkt.PageTitle = "Datenbankimport aus bestehender Audio-CD-Archiv Version 5.x Datenbank"
        Me.WizardPage5_5direkt.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage5_5direkt.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage5_5direkt.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage5_5direkt.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5_5direkt.TabIndex = 11
        '
        'LabelX6
        '
        '
        '
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Location = New System.Drawing.Point(68, 8)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(384, 44)
        Me.LabelX6.TabIndex = 5
        Me.LabelX6.Text = "Wählen Sie die Audio-CD-Archiv Version 5.0 Datenbank-Datei die Sie importieren mö" & _
            "chten:"
        Me.LabelX6.WordWrap = True
        '
        'txt_ACA5DB
        '
        Me.txt_ACA5DB.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_ACA5DB.Border.Class = "TextBoxBorder"
        Me.txt_ACA5DB.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_ACA5DB.ButtonCustom.Image = My.Resources.Resources.Folder_open_16
        Me.txt_ACA5DB.ButtonCustom.Text = "Durchsuchen..."
        Me.txt_ACA5DB.ButtonCustom.Visible = True
        Me.txt_ACA5DB.Location = New System.Drawing.Point(64, 62)
        Me.txt_ACA5DB.Name = "txt_ACA5DB"
        Me.txt_ACA5DB.ReadOnly = True
        Me.txt_ACA5DB.Size = New System.Drawing.Size(492, 23)
        Me.txt_ACA5DB.TabIndex = 4
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.Resources.ACA5_48
        Me.PictureBox6.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 2
        Me.PictureBox6.TabStop = False
        '
        'WizardPage6_5backup
        '
        Me.WizardPage6_5backup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage6_5backup.AntiAlias = False
        Me.WizardPage6_5backup.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage6_5backup.Controls.Add(Me.ProgressBar_Restore5Backupfiles)
        Me.WizardPage6_5backup.Controls.Add(Me.LabelX7)
        Me.WizardPage6_5backup.Controls.Add(Me.txt_ACA5Backup)
        Me.WizardPage6_5backup.Controls.Add(Me.PictureBox7)
        Me.WizardPage6_5backup.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage6_5backup.Name = "WizardPage6_5backup"
        Me.WizardPage6_5backup.PageDescription = "Wählen Sie die Audio-CD-Archiv Version 5.x Datensicherung aus, die Sie importiere" & _
            "n möchten."
        Me.WizardPage6_5backup.PageTitle = "Datenbankimport aus einer Audio-CD-Archiv Version 5.x Datensicherung"
        Me.WizardPage6_5backup.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage6_5backup.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage6_5backup.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage6_5backup.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6_5backup.TabIndex = 12
        '
        'ProgressBar_Restore5Backupfiles
        '
        '
        '
        '
        Me.ProgressBar_Restore5Backupfiles.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar_Restore5Backupfiles.FocusCuesEnabled = False
        Me.ProgressBar_Restore5Backupfiles.Location = New System.Drawing.Point(64, 92)
        Me.ProgressBar_Restore5Backupfiles.Name = "ProgressBar_Restore5Backupfiles"
        Me.ProgressBar_Restore5Backupfiles.Size = New System.Drawing.Size(492, 32)
        Me.ProgressBar_Restore5Backupfiles.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar_Restore5Backupfiles.TabIndex = 8
        Me.ProgressBar_Restore5Backupfiles.Text = "Musik-Dateien werden entpackt..."
        Me.ProgressBar_Restore5Backupfiles.TextVisible = True
        Me.ProgressBar_Restore5Backupfiles.Visible = False
        '
        'LabelX7
        '
        '
        '
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Location = New System.Drawing.Point(68, 8)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(396, 44)
        Me.LabelX7.TabIndex = 7
        Me.LabelX7.Text = "Wählen Sie die Audio-CD-Archiv Version 5.x Datensicherungsdatei-Datei die Sie impo" & _
            "rtieren möchten:"
        Me.LabelX7.WordWrap = True
        '
        'txt_ACA5Backup
        '
        Me.txt_ACA5Backup.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_ACA5Backup.Border.Class = "TextBoxBorder"
        Me.txt_ACA5Backup.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_ACA5Backup.ButtonCustom.Image = My.Resources.Resources.Folder_open_16
        Me.txt_ACA5Backup.ButtonCustom.Text = "Durchsuchen..."
        Me.txt_ACA5Backup.ButtonCustom.Visible = True
        Me.txt_ACA5Backup.Location = New System.Drawing.Point(64, 62)
        Me.txt_ACA5Backup.Name = "txt_ACA5Backup"
        Me.txt_ACA5Backup.ReadOnly = True
        Me.txt_ACA5Backup.Size = New System.Drawing.Size(492, 23)
        Me.txt_ACA5Backup.TabIndex = 6
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.Resources.ACA5_48
        Me.PictureBox7.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 2
        Me.PictureBox7.TabStop = False
        '
        'WizardPage7_5import
        '
        Me.WizardPage7_5import.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage7_5import.AntiAlias = False
        Me.WizardPage7_5import.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage7_5import.Controls.Add(Me.Label5)
        Me.WizardPage7_5import.Controls.Add(Me.ProgressBar5)
        Me.WizardPage7_5import.Controls.Add(Me.PictureBox8)
        Me.WizardPage7_5import.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage7_5import.Name = "WizardPage7_5import"
        Me.WizardPage7_5import.PageDescription = "Ihre Audio-CD-Archiv Version 5.x Datenbank wird jetzt importiert, haben Sie einen" & _
            " Moment Geduld..."
        Me.WizardPage7_5import.PageTitle = "Audio-CD-Archiv Version 5.x Datenbank wird importiert"
        Me.WizardPage7_5import.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage7_5import.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage7_5import.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage7_5import.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7_5import.TabIndex = 13
        '
        'Label5
        '
        '
        '
        '
        Me.Label5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Label5.Location = New System.Drawing.Point(56, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(512, 40)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "LabelX8"
        Me.Label5.WordWrap = True
        '
        'ProgressBar5
        '
        '
        '
        '
        Me.ProgressBar5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar5.FocusCuesEnabled = False
        Me.ProgressBar5.Location = New System.Drawing.Point(56, 116)
        Me.ProgressBar5.Name = "ProgressBar5"
        Me.ProgressBar5.Size = New System.Drawing.Size(512, 24)
        Me.ProgressBar5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar5.TabIndex = 4
        Me.ProgressBar5.Text = "ProgressBarX1"
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.ACA5_48
        Me.PictureBox8.Location = New System.Drawing.Point(12, 4)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 2
        Me.PictureBox8.TabStop = False
        '
        'WizardPage8_fertig
        '
        Me.WizardPage8_fertig.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.WizardPage8_fertig.AntiAlias = False
        Me.WizardPage8_fertig.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage8_fertig.Controls.Add(Me.LabelX8)
        Me.WizardPage8_fertig.Controls.Add(Me.LabelX3)
        Me.WizardPage8_fertig.Controls.Add(Me.ReflectionImage1)
        Me.WizardPage8_fertig.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage8_fertig.Name = "WizardPage8_fertig"
        Me.WizardPage8_fertig.PageDescription = "Der Datenbankimport ist abgeschlossen. Audio-CD-Archiv v7 wird jetzt neu gestarte" & _
            "t, damit alle Daten endgültig übernommen werden."
        Me.WizardPage8_fertig.PageTitle = "Datenbankimport abgeschlossen"
        Me.WizardPage8_fertig.Size = New System.Drawing.Size(577, 231)
        '
        '
        '
        Me.WizardPage8_fertig.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage8_fertig.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.WizardPage8_fertig.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8_fertig.TabIndex = 14
        '
        'LabelX8
        '
        '
        '
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX8.Location = New System.Drawing.Point(124, 32)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(420, 44)
        Me.LabelX8.TabIndex = 2
        Me.LabelX8.Text = "Import abgeschlossen!"
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(124, 168)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(424, 52)
        Me.LabelX3.TabIndex = 1
        Me.LabelX3.Text = "Audio-CD-Archiv v7 wird jetzt neu gestartet, damit alle Änderungen übenommen werd" & _
            "en können."
        Me.LabelX3.WordWrap = True
        '
        'ReflectionImage1
        '
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.OK_48
        Me.ReflectionImage1.Location = New System.Drawing.Point(56, 32)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(60, 116)
        Me.ReflectionImage1.TabIndex = 0
        '
        'tmr_Load
        '
        '
        'tmr_Import6
        '
        '
        'TextControl1
        '
        Me.TextControl1.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.TextControl1.Location = New System.Drawing.Point(868, 128)
        Me.TextControl1.Name = "TextControl1"
        Me.TextControl1.PageMargins.Bottom = 79.0R
        Me.TextControl1.PageMargins.Left = 79.0R
        Me.TextControl1.PageMargins.Right = 79.0R
        Me.TextControl1.PageMargins.Top = 79.0R
        Me.TextControl1.Size = New System.Drawing.Size(404, 376)
        Me.TextControl1.TabIndex = 9
        Me.TextControl1.Text = "TextControl1"
        '
        'tmr_Import5
        '
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_Import
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 391)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextControl1)
        Me.Controls.Add(Me.Wizard1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Import"
        Me.Text = "Import aus älteren Audio-CD-Archiv Versionen"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1_willkommen.ResumeLayout(False)
        Me.WizardPage1_willkommen.PerformLayout()
        Me.WizardPage2_6direkt.ResumeLayout(False)
        Me.WizardPage2_6direkt.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage3_6backup.ResumeLayout(False)
        Me.WizardPage3_6backup.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage4_6import.ResumeLayout(False)
        Me.WizardPage4_6import.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage5_5direkt.ResumeLayout(False)
        Me.WizardPage5_5direkt.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage6_5backup.ResumeLayout(False)
        Me.WizardPage6_5backup.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage7_5import.ResumeLayout(False)
        Me.WizardPage7_5import.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WizardPage8_fertig.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
