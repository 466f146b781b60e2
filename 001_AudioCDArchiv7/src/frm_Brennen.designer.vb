Partial Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Brennen))
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Close = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_BrennenStarten = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_LoschenFragen = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_WatchAudioTrackList = New System.Windows.Forms.Timer(Me.components)
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem
        Me.tmr_RebuildSubnodes = New System.Windows.Forms.Timer(Me.components)
        Me.AudioSoundRecorder1 = New AudioSoundRecorder.AudioSoundRecorder
        Me.tmr_AudioKonverter = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_WatchDataTracklist = New System.Windows.Forms.Timer(Me.components)
        Me.chk_MP3Wandeln = New DevComponents.DotNetBar.CheckBoxItem
        Me.tmr_SortDateien = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_DataKonverter = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_DataBrennen = New System.Windows.Forms.Timer(Me.components)
        Me.Wizard1 = New DevComponents.DotNetBar.Wizard
        Me.WizardPage1 = New DevComponents.DotNetBar.WizardPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.chk_AudioCD = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_MP3 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.WizardPage2 = New DevComponents.DotNetBar.WizardPage
        Me.Tree_Audio_Tracks = New DevComponents.AdvTree.AdvTree
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.lbl_Audio_Spielzeit = New DevComponents.DotNetBar.LabelItem
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_Audio_MoveUp = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Audio_MoveDown = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Audio_RemoveTrack = New DevComponents.DotNetBar.ButtonItem
        Me.WizardPage3 = New DevComponents.DotNetBar.WizardPage
        Me.Panel_WriterSettings = New System.Windows.Forms.Panel
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.cbo_Brenner = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txt_VolumeLabel = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.chkFinalizeDisc = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cbo_WriteSpeed = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chkUseBufferProtect = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.WizardPage4 = New DevComponents.DotNetBar.WizardPage
        Me.ProgressBarX2 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.WizardPage5 = New DevComponents.DotNetBar.WizardPage
        Me.Panel_StatusInfo = New System.Windows.Forms.Panel
        Me.btn_NochnVersuchBrennen = New DevComponents.DotNetBar.ButtonX
        Me.lbl_Status = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.WizardPage6 = New DevComponents.DotNetBar.WizardPage
        Me.Tree_MP3_Dateien = New DevComponents.AdvTree.AdvTree
        Me.NodeConnector3 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.Tree_MP3_Ordner = New DevComponents.AdvTree.AdvTree
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle
        Me.Bar2 = New DevComponents.DotNetBar.Bar
        Me.lbl_GesGroesse = New DevComponents.DotNetBar.LabelItem
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_Folder_Rename = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Folder_Remove = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Datei_Rename = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Datei_Remove = New DevComponents.DotNetBar.ButtonItem
        Me.WizardPage7 = New DevComponents.DotNetBar.WizardPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.chk_EraseRW = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.txt_DiskBezeichnung = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.chk_CloseDisk = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.WizardPage8 = New DevComponents.DotNetBar.WizardPage
        Me.ProgressBarX4 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.ProgressBarX3 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.WizardPage9 = New DevComponents.DotNetBar.WizardPage
        Me.btn_ListeBearbeiten = New DevComponents.DotNetBar.ButtonX
        Me.WizardPage10 = New DevComponents.DotNetBar.WizardPage
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.tmr_AfterMP3FileDrag = New System.Windows.Forms.Timer(Me.components)
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.Wizard1.SuspendLayout()
        Me.WizardPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        CType(Me.Tree_Audio_Tracks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.Panel_WriterSettings.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.WizardPage5.SuspendLayout()
        Me.Panel_StatusInfo.SuspendLayout()
        Me.WizardPage6.SuspendLayout()
        CType(Me.Tree_MP3_Dateien, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tree_MP3_Ordner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.WizardPage7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.WizardPage8.SuspendLayout()
        Me.WizardPage9.SuspendLayout()
        Me.WizardPage10.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmr_Close
        '
        Me.tmr_Close.Interval = 1000
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Legen Sie die Titel und die Reihenfolge fest."
        '
        'LabelItem2
        '
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Text = "Legen Sie die Titel und die Reihenfolge fest."
        '
        'AudioSoundRecorder1
        '
        Me.AudioSoundRecorder1.EncodeAacCustomString = Nothing
        Me.AudioSoundRecorder1.EncodeAacMode = AudioSoundRecorder.enumAacEncodeModes.ABR
        Me.AudioSoundRecorder1.EncodeAacQuality = 0!
        Me.AudioSoundRecorder1.EncodeAacWrapInMP4 = False
        Me.AudioSoundRecorder1.EncodeFormatForCdRipping = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeFormatForExporting = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeFormatForRecording = AudioSoundRecorder.enumEncodingFormats.MP3
        Me.AudioSoundRecorder1.EncodeMp3ABR = 0
        Me.AudioSoundRecorder1.EncodeMp3CBR = 0
        Me.AudioSoundRecorder1.EncodeMp3CustomString = Nothing
        Me.AudioSoundRecorder1.EncodeMp3Downmix = False
        Me.AudioSoundRecorder1.EncodeMp3Mode = AudioSoundRecorder.enumMp3EncodeModes.VBR
        Me.AudioSoundRecorder1.EncodeMp3Presets = AudioSoundRecorder.enumMp3EncodePresets.STANDARD
        Me.AudioSoundRecorder1.EncodeOggBitrate = -1
        Me.AudioSoundRecorder1.EncodeOggCustomString = ""
        Me.AudioSoundRecorder1.EncodeOggDownmix = False
        Me.AudioSoundRecorder1.EncodeOggMode = AudioSoundRecorder.enumOggEncodeModes.VBR
        Me.AudioSoundRecorder1.EncodeOggQuality = 3.0!
        Me.AudioSoundRecorder1.EncodeOggResampleFreq = -1
        Me.AudioSoundRecorder1.EncodeWmaCBR = -1
        Me.AudioSoundRecorder1.EncodeWmaMode = AudioSoundRecorder.enumWmaEncodeModes.VBR
        Me.AudioSoundRecorder1.EncodeWmaVBRQuality = 100
        Me.AudioSoundRecorder1.Location = New System.Drawing.Point(452, 0)
        Me.AudioSoundRecorder1.Name = "AudioSoundRecorder1"
        Me.AudioSoundRecorder1.SilenceThreshold = CType(0, Short)
        Me.AudioSoundRecorder1.Size = New System.Drawing.Size(48, 48)
        Me.AudioSoundRecorder1.TabIndex = 1
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'chk_MP3Wandeln
        '
        Me.chk_MP3Wandeln.BeginGroup = True
        Me.chk_MP3Wandeln.Checked = True
        Me.chk_MP3Wandeln.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_MP3Wandeln.Name = "chk_MP3Wandeln"
        Me.chk_MP3Wandeln.Text = "Alle nicht MP3-Dateien<br/>in <b>MP3</b> umwandeln"
        '
        'Wizard1
        '
        Me.Wizard1.BackButtonText = "< Zurück"
        Me.Wizard1.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.Wizard1.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.Wizard1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Wizard1.ButtonStyle = DevComponents.DotNetBar.eWizardStyle.Office2007
        Me.Wizard1.CancelButtonText = "Abbrechen"
        Me.Wizard1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Wizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Wizard1.FinishButtonTabIndex = 3
        Me.Wizard1.FinishButtonText = "Fertigstellen"
        Me.Wizard1.FooterStyle.BackColor = System.Drawing.Color.Transparent
        Me.Wizard1.FooterStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Wizard1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(57, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.Wizard1.HeaderCaptionFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Wizard1.HeaderDescriptionIndent = 62
        Me.Wizard1.HeaderDescriptionVisible = False
        Me.Wizard1.HeaderHeight = 90
        Me.Wizard1.HeaderImage = My.Resources.Resources.Brennen_48
        Me.Wizard1.HeaderImageAlignment = DevComponents.DotNetBar.eWizardTitleImageAlignment.Left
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
        Me.Wizard1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Wizard1.Location = New System.Drawing.Point(0, 0)
        Me.Wizard1.Name = "Wizard1"
        Me.Wizard1.NextButtonText = "Weiter >"
        Me.Wizard1.Size = New System.Drawing.Size(792, 552)
        Me.Wizard1.TabIndex = 0
        '
        'Wizard1.WizardPages
        '
        Me.Wizard1.WizardPages.AddRange(New DevComponents.DotNetBar.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4, Me.WizardPage5, Me.WizardPage6, Me.WizardPage7, Me.WizardPage8, Me.WizardPage9, Me.WizardPage10})
        '
        'WizardPage1
        '
        Me.WizardPage1.AntiAlias = False
        Me.WizardPage1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage1.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage1.Controls.Add(Me.Panel1)
        Me.WizardPage1.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.PageDescription = "< Wizard step description >"
        Me.WizardPage1.PageTitle = "Wählen Sie aus, ob Sie eine Audio-CD oder eine MP3-CD erstellen möchten..."
        Me.WizardPage1.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage1.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LabelX6)
        Me.Panel1.Controls.Add(Me.chk_AudioCD)
        Me.Panel1.Controls.Add(Me.chk_MP3)
        Me.Panel1.Location = New System.Drawing.Point(56, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(668, 212)
        Me.Panel1.TabIndex = 0
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.BackColor = System.Drawing.Color.Gold
        Me.LabelX6.BackgroundStyle.BackColor2 = System.Drawing.Color.LemonChiffon
        Me.LabelX6.BackgroundStyle.BackColorGradientAngle = 270
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(0, 0)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(668, 28)
        Me.LabelX6.TabIndex = 2
        Me.LabelX6.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'chk_AudioCD
        '
        Me.chk_AudioCD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_AudioCD.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_AudioCD.FocusCuesEnabled = False
        Me.chk_AudioCD.Location = New System.Drawing.Point(12, 128)
        Me.chk_AudioCD.Name = "chk_AudioCD"
        Me.chk_AudioCD.Size = New System.Drawing.Size(488, 24)
        Me.chk_AudioCD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_AudioCD.TabIndex = 1
        Me.chk_AudioCD.Text = "<b>Audio-CD</b> erstellen"
        Me.chk_AudioCD.TextColor = System.Drawing.Color.Black
        '
        'chk_MP3
        '
        Me.chk_MP3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_MP3.CheckBoxStyle = DevComponents.DotNetBar.eCheckBoxStyle.RadioButton
        Me.chk_MP3.FocusCuesEnabled = False
        Me.chk_MP3.Location = New System.Drawing.Point(12, 78)
        Me.chk_MP3.Name = "chk_MP3"
        Me.chk_MP3.Size = New System.Drawing.Size(488, 24)
        Me.chk_MP3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_MP3.TabIndex = 0
        Me.chk_MP3.Text = "<b>MP3-CD</b> oder DVD erstellen"
        Me.chk_MP3.TextColor = System.Drawing.Color.Black
        '
        'WizardPage2
        '
        Me.WizardPage2.AntiAlias = False
        Me.WizardPage2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage2.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage2.Controls.Add(Me.Tree_Audio_Tracks)
        Me.WizardPage2.Controls.Add(Me.Bar1)
        Me.WizardPage2.Controls.Add(Me.Panel3)
        Me.WizardPage2.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.PageDescription = "< Wizard step description >"
        Me.WizardPage2.PageTitle = "Stellen Sie die Trackliste zusammen..."
        Me.WizardPage2.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage2.TabIndex = 8
        '
        'Tree_Audio_Tracks
        '
        Me.Tree_Audio_Tracks.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree_Audio_Tracks.AllowDrop = True
        Me.Tree_Audio_Tracks.BackColor = System.Drawing.SystemColors.Window
        Me.Tree_Audio_Tracks.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree_Audio_Tracks.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree_Audio_Tracks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree_Audio_Tracks.DragDropNodeCopyEnabled = False
        Me.Tree_Audio_Tracks.DropAsChildOffset = 0
        Me.Tree_Audio_Tracks.ExpandWidth = 4
        Me.Tree_Audio_Tracks.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree_Audio_Tracks.Location = New System.Drawing.Point(0, 36)
        Me.Tree_Audio_Tracks.MultiSelect = True
        Me.Tree_Audio_Tracks.Name = "Tree_Audio_Tracks"
        Me.Tree_Audio_Tracks.NodesConnector = Me.NodeConnector1
        Me.Tree_Audio_Tracks.NodeStyle = Me.ElementStyle1
        Me.Tree_Audio_Tracks.PathSeparator = ";"
        Me.Tree_Audio_Tracks.Size = New System.Drawing.Size(778, 328)
        Me.Tree_Audio_Tracks.Styles.Add(Me.ElementStyle1)
        Me.Tree_Audio_Tracks.TabIndex = 2
        Me.Tree_Audio_Tracks.Text = "AdvTree1"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Bar1
        '
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.lbl_Audio_Spielzeit})
        Me.Bar1.Location = New System.Drawing.Point(0, 364)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(778, 28)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 1
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Audio_Spielzeit
        '
        Me.lbl_Audio_Spielzeit.BeginGroup = True
        Me.lbl_Audio_Spielzeit.Image = My.Resources.Resources.Info_24
        Me.lbl_Audio_Spielzeit.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_Audio_Spielzeit.Name = "lbl_Audio_Spielzeit"
        Me.lbl_Audio_Spielzeit.Text = "Spielzeit: 0:00"
        Me.lbl_Audio_Spielzeit.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_Audio_Spielzeit.Width = 150
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RibbonBar1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(778, 36)
        Me.Panel3.TabIndex = 0
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Audio_MoveUp, Me.btn_Audio_MoveDown, Me.btn_Audio_RemoveTrack})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(778, 68)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'btn_Audio_MoveUp
        '
        Me.btn_Audio_MoveUp.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Audio_MoveUp.Enabled = False
        Me.btn_Audio_MoveUp.Image = My.Resources.Resources.Pfeil_Hoch_24
        Me.btn_Audio_MoveUp.Name = "btn_Audio_MoveUp"
        Me.btn_Audio_MoveUp.SubItemsExpandWidth = 14
        Me.btn_Audio_MoveUp.Text = "Nach oben"
        '
        'btn_Audio_MoveDown
        '
        Me.btn_Audio_MoveDown.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Audio_MoveDown.Enabled = False
        Me.btn_Audio_MoveDown.Image = My.Resources.Resources.Pfeil_Runter_24
        Me.btn_Audio_MoveDown.Name = "btn_Audio_MoveDown"
        Me.btn_Audio_MoveDown.SubItemsExpandWidth = 14
        Me.btn_Audio_MoveDown.Text = "Nach unten"
        '
        'btn_Audio_RemoveTrack
        '
        Me.btn_Audio_RemoveTrack.BeginGroup = True
        Me.btn_Audio_RemoveTrack.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Audio_RemoveTrack.Enabled = False
        Me.btn_Audio_RemoveTrack.Image = My.Resources.Resources.Entfernen_24
        Me.btn_Audio_RemoveTrack.Name = "btn_Audio_RemoveTrack"
        Me.btn_Audio_RemoveTrack.SubItemsExpandWidth = 14
        Me.btn_Audio_RemoveTrack.Text = "Entfernen"
        '
        'WizardPage3
        '
        Me.WizardPage3.AntiAlias = False
        Me.WizardPage3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage3.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage3.Controls.Add(Me.Panel_WriterSettings)
        Me.WizardPage3.Controls.Add(Me.Panel2)
        Me.WizardPage3.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.PageDescription = "< Wizard step description >"
        Me.WizardPage3.PageTitle = "Wählen Sie den Brenner, der benutzt werden soll..."
        Me.WizardPage3.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage3.TabIndex = 9
        '
        'Panel_WriterSettings
        '
        Me.Panel_WriterSettings.Controls.Add(Me.LabelX1)
        Me.Panel_WriterSettings.Controls.Add(Me.cbo_Brenner)
        Me.Panel_WriterSettings.Location = New System.Drawing.Point(56, 32)
        Me.Panel_WriterSettings.Name = "Panel_WriterSettings"
        Me.Panel_WriterSettings.Size = New System.Drawing.Size(520, 56)
        Me.Panel_WriterSettings.TabIndex = 5
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(8, 16)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(156, 24)
        Me.LabelX1.TabIndex = 5
        Me.LabelX1.Text = "CD/DVD Brenner:"
        '
        'cbo_Brenner
        '
        Me.cbo_Brenner.DisplayMember = "Text"
        Me.cbo_Brenner.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Brenner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Brenner.FocusCuesEnabled = False
        Me.cbo_Brenner.FormattingEnabled = True
        Me.cbo_Brenner.ItemHeight = 17
        Me.cbo_Brenner.Location = New System.Drawing.Point(168, 16)
        Me.cbo_Brenner.Name = "cbo_Brenner"
        Me.cbo_Brenner.Size = New System.Drawing.Size(280, 23)
        Me.cbo_Brenner.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Brenner.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txt_VolumeLabel)
        Me.Panel2.Controls.Add(Me.chkFinalizeDisc)
        Me.Panel2.Controls.Add(Me.cbo_WriteSpeed)
        Me.Panel2.Controls.Add(Me.chkUseBufferProtect)
        Me.Panel2.Location = New System.Drawing.Point(424, 42)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(188, 204)
        Me.Panel2.TabIndex = 3
        Me.Panel2.Visible = False
        '
        'txt_VolumeLabel
        '
        Me.txt_VolumeLabel.Border.Class = "TextBoxBorder"
        Me.txt_VolumeLabel.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_VolumeLabel.Location = New System.Drawing.Point(20, 104)
        Me.txt_VolumeLabel.Name = "txt_VolumeLabel"
        Me.txt_VolumeLabel.Size = New System.Drawing.Size(148, 23)
        Me.txt_VolumeLabel.TabIndex = 11
        Me.txt_VolumeLabel.Text = "AudioCDArchiv"
        '
        'chkFinalizeDisc
        '
        Me.chkFinalizeDisc.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkFinalizeDisc.Checked = True
        Me.chkFinalizeDisc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFinalizeDisc.CheckValue = "Y"
        Me.chkFinalizeDisc.FocusCuesEnabled = False
        Me.chkFinalizeDisc.Location = New System.Drawing.Point(16, 72)
        Me.chkFinalizeDisc.Name = "chkFinalizeDisc"
        Me.chkFinalizeDisc.Size = New System.Drawing.Size(114, 23)
        Me.chkFinalizeDisc.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chkFinalizeDisc.TabIndex = 10
        Me.chkFinalizeDisc.Text = "Disk abschliessen"
        Me.chkFinalizeDisc.TextColor = System.Drawing.Color.Black
        '
        'cbo_WriteSpeed
        '
        Me.cbo_WriteSpeed.DisplayMember = "Text"
        Me.cbo_WriteSpeed.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_WriteSpeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_WriteSpeed.FocusCuesEnabled = False
        Me.cbo_WriteSpeed.FormattingEnabled = True
        Me.cbo_WriteSpeed.ItemHeight = 17
        Me.cbo_WriteSpeed.Location = New System.Drawing.Point(48, 20)
        Me.cbo_WriteSpeed.Name = "cbo_WriteSpeed"
        Me.cbo_WriteSpeed.Size = New System.Drawing.Size(115, 23)
        Me.cbo_WriteSpeed.TabIndex = 3
        '
        'chkUseBufferProtect
        '
        Me.chkUseBufferProtect.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chkUseBufferProtect.Checked = True
        Me.chkUseBufferProtect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseBufferProtect.CheckValue = "Y"
        Me.chkUseBufferProtect.Location = New System.Drawing.Point(12, 52)
        Me.chkUseBufferProtect.Name = "chkUseBufferProtect"
        Me.chkUseBufferProtect.Size = New System.Drawing.Size(164, 16)
        Me.chkUseBufferProtect.TabIndex = 4
        Me.chkUseBufferProtect.Text = "Use Buffer Protection"
        '
        'WizardPage4
        '
        Me.WizardPage4.AntiAlias = False
        Me.WizardPage4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage4.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage4.Controls.Add(Me.ProgressBarX2)
        Me.WizardPage4.Controls.Add(Me.ProgressBarX1)
        Me.WizardPage4.Controls.Add(Me.LabelX3)
        Me.WizardPage4.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.PageDescription = "< Wizard step description >"
        Me.WizardPage4.PageTitle = "Dateien werden angepasst..."
        Me.WizardPage4.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage4.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage4.TabIndex = 10
        '
        'ProgressBarX2
        '
        Me.ProgressBarX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX2.FocusCuesEnabled = False
        Me.ProgressBarX2.Location = New System.Drawing.Point(32, 156)
        Me.ProgressBarX2.Name = "ProgressBarX2"
        Me.ProgressBarX2.Size = New System.Drawing.Size(692, 20)
        Me.ProgressBarX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX2.TabIndex = 2
        Me.ProgressBarX2.Text = "ProgressBarX2"
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.FocusCuesEnabled = False
        Me.ProgressBarX1.Location = New System.Drawing.Point(32, 124)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(692, 20)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX1.TabIndex = 1
        Me.ProgressBarX1.Text = "ProgressBarX1"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(32, 60)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(692, 40)
        Me.LabelX3.TabIndex = 0
        Me.LabelX3.Text = "Musik-Dateien werden angepasst, haben Sie einen Moment Geduld..."
        Me.LabelX3.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'WizardPage5
        '
        Me.WizardPage5.AntiAlias = False
        Me.WizardPage5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage5.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage5.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage5.Controls.Add(Me.Panel_StatusInfo)
        Me.WizardPage5.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage5.Name = "WizardPage5"
        Me.WizardPage5.PageDescription = "< Wizard step description >"
        Me.WizardPage5.PageTitle = "CD wird geschrieben..."
        Me.WizardPage5.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage5.TabIndex = 11
        '
        'Panel_StatusInfo
        '
        Me.Panel_StatusInfo.Controls.Add(Me.btn_NochnVersuchBrennen)
        Me.Panel_StatusInfo.Controls.Add(Me.lbl_Status)
        Me.Panel_StatusInfo.Controls.Add(Me.ProgressBar1)
        Me.Panel_StatusInfo.Location = New System.Drawing.Point(56, 32)
        Me.Panel_StatusInfo.Name = "Panel_StatusInfo"
        Me.Panel_StatusInfo.Size = New System.Drawing.Size(668, 192)
        Me.Panel_StatusInfo.TabIndex = 15
        '
        'btn_NochnVersuchBrennen
        '
        Me.btn_NochnVersuchBrennen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_NochnVersuchBrennen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_NochnVersuchBrennen.FocusCuesEnabled = False
        Me.btn_NochnVersuchBrennen.Image = My.Resources.Resources.Brennen_32
        Me.btn_NochnVersuchBrennen.Location = New System.Drawing.Point(218, 112)
        Me.btn_NochnVersuchBrennen.Name = "btn_NochnVersuchBrennen"
        Me.btn_NochnVersuchBrennen.Size = New System.Drawing.Size(232, 44)
        Me.btn_NochnVersuchBrennen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_NochnVersuchBrennen.TabIndex = 15
        Me.btn_NochnVersuchBrennen.Text = "Brennen starten"
        '
        'lbl_Status
        '
        Me.lbl_Status.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Status.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Status.ForeColor = System.Drawing.Color.Black
        Me.lbl_Status.Location = New System.Drawing.Point(4, 20)
        Me.lbl_Status.Name = "lbl_Status"
        Me.lbl_Status.Size = New System.Drawing.Size(660, 44)
        Me.lbl_Status.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.lbl_Status.TabIndex = 13
        Me.lbl_Status.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_Status.WordWrap = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar1.FocusCuesEnabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 72)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(660, 28)
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar1.TabIndex = 14
        '
        'WizardPage6
        '
        Me.WizardPage6.AntiAlias = False
        Me.WizardPage6.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage6.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage6.Controls.Add(Me.Tree_MP3_Dateien)
        Me.WizardPage6.Controls.Add(Me.ExpandableSplitter1)
        Me.WizardPage6.Controls.Add(Me.Tree_MP3_Ordner)
        Me.WizardPage6.Controls.Add(Me.Bar2)
        Me.WizardPage6.Controls.Add(Me.Panel4)
        Me.WizardPage6.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage6.Name = "WizardPage6"
        Me.WizardPage6.PageDescription = "< Wizard step description >"
        Me.WizardPage6.PageTitle = "Stellen Sie die Trackliste zusammen..."
        Me.WizardPage6.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage6.TabIndex = 12
        '
        'Tree_MP3_Dateien
        '
        Me.Tree_MP3_Dateien.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree_MP3_Dateien.AllowDrop = True
        Me.Tree_MP3_Dateien.BackColor = System.Drawing.SystemColors.Window
        Me.Tree_MP3_Dateien.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree_MP3_Dateien.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree_MP3_Dateien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree_MP3_Dateien.ExpandWidth = 4
        Me.Tree_MP3_Dateien.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree_MP3_Dateien.Location = New System.Drawing.Point(270, 40)
        Me.Tree_MP3_Dateien.MaximumSize = New System.Drawing.Size(5000, 2000)
        Me.Tree_MP3_Dateien.MinimumSize = New System.Drawing.Size(120, 100)
        Me.Tree_MP3_Dateien.MultiSelect = True
        Me.Tree_MP3_Dateien.Name = "Tree_MP3_Dateien"
        Me.Tree_MP3_Dateien.NodesConnector = Me.NodeConnector3
        Me.Tree_MP3_Dateien.NodeStyle = Me.ElementStyle3
        Me.Tree_MP3_Dateien.PathSeparator = ";"
        Me.Tree_MP3_Dateien.Size = New System.Drawing.Size(508, 324)
        Me.Tree_MP3_Dateien.Styles.Add(Me.ElementStyle3)
        Me.Tree_MP3_Dateien.TabIndex = 6
        Me.Tree_MP3_Dateien.Text = "AdvTree2"
        '
        'NodeConnector3
        '
        Me.NodeConnector3.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle3
        '
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Name = "ElementStyle3"
        Me.ElementStyle3.TextColor = System.Drawing.SystemColors.ControlText
        '
        'ExpandableSplitter1
        '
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
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(264, 40)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 324)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 5
        Me.ExpandableSplitter1.TabStop = False
        '
        'Tree_MP3_Ordner
        '
        Me.Tree_MP3_Ordner.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree_MP3_Ordner.AllowDrop = True
        Me.Tree_MP3_Ordner.BackColor = System.Drawing.SystemColors.Window
        Me.Tree_MP3_Ordner.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree_MP3_Ordner.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree_MP3_Ordner.Dock = System.Windows.Forms.DockStyle.Left
        Me.Tree_MP3_Ordner.ExpandWidth = 4
        Me.Tree_MP3_Ordner.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree_MP3_Ordner.Location = New System.Drawing.Point(0, 40)
        Me.Tree_MP3_Ordner.MaximumSize = New System.Drawing.Size(410, 2000)
        Me.Tree_MP3_Ordner.MinimumSize = New System.Drawing.Size(120, 100)
        Me.Tree_MP3_Ordner.Name = "Tree_MP3_Ordner"
        Me.Tree_MP3_Ordner.NodesConnector = Me.NodeConnector2
        Me.Tree_MP3_Ordner.NodeStyle = Me.ElementStyle2
        Me.Tree_MP3_Ordner.PathSeparator = ";"
        Me.Tree_MP3_Ordner.Size = New System.Drawing.Size(264, 324)
        Me.Tree_MP3_Ordner.Styles.Add(Me.ElementStyle2)
        Me.Tree_MP3_Ordner.TabIndex = 4
        Me.Tree_MP3_Ordner.Text = "AdvTree1"
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.ControlText
        '
        'Bar2
        '
        Me.Bar2.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.lbl_GesGroesse})
        Me.Bar2.Location = New System.Drawing.Point(0, 364)
        Me.Bar2.Name = "Bar2"
        Me.Bar2.Size = New System.Drawing.Size(778, 28)
        Me.Bar2.Stretch = True
        Me.Bar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar2.TabIndex = 3
        Me.Bar2.TabStop = False
        Me.Bar2.Text = "Bar2"
        '
        'lbl_GesGroesse
        '
        Me.lbl_GesGroesse.BeginGroup = True
        Me.lbl_GesGroesse.Image = My.Resources.Resources.Info_24
        Me.lbl_GesGroesse.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_GesGroesse.Name = "lbl_GesGroesse"
        Me.lbl_GesGroesse.Text = "Spielzeit: 0:00"
        Me.lbl_GesGroesse.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_GesGroesse.Width = 150
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.RibbonBar2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(778, 40)
        Me.Panel4.TabIndex = 2
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = True
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Folder_Rename, Me.btn_Folder_Remove, Me.btn_Datei_Rename, Me.btn_Datei_Remove, Me.chk_MP3Wandeln})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(778, 68)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar2.TabIndex = 0
        Me.RibbonBar2.Text = "RibbonBar2"
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleVisible = False
        '
        'btn_Folder_Rename
        '
        Me.btn_Folder_Rename.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Folder_Rename.Image = My.Resources.Resources.Edit_24
        Me.btn_Folder_Rename.Name = "btn_Folder_Rename"
        Me.btn_Folder_Rename.SubItemsExpandWidth = 14
        Me.btn_Folder_Rename.Text = "<b>Ordner</b> umbenennen"
        '
        'btn_Folder_Remove
        '
        Me.btn_Folder_Remove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Folder_Remove.Image = My.Resources.Resources.Entfernen_24
        Me.btn_Folder_Remove.Name = "btn_Folder_Remove"
        Me.btn_Folder_Remove.SubItemsExpandWidth = 14
        Me.btn_Folder_Remove.Text = "<b>Ordner</b> entfernen"
        '
        'btn_Datei_Rename
        '
        Me.btn_Datei_Rename.BeginGroup = True
        Me.btn_Datei_Rename.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Datei_Rename.Image = My.Resources.Resources.Edit_24
        Me.btn_Datei_Rename.Name = "btn_Datei_Rename"
        Me.btn_Datei_Rename.SubItemsExpandWidth = 14
        Me.btn_Datei_Rename.Text = "<b>Datei</b> umbenennen"
        '
        'btn_Datei_Remove
        '
        Me.btn_Datei_Remove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Datei_Remove.Image = My.Resources.Resources.Entfernen_24
        Me.btn_Datei_Remove.Name = "btn_Datei_Remove"
        Me.btn_Datei_Remove.SubItemsExpandWidth = 14
        Me.btn_Datei_Remove.Text = "<b>Datei</b> entfernen"
        '
        'WizardPage7
        '
        Me.WizardPage7.AntiAlias = False
        Me.WizardPage7.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage7.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage7.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage7.Controls.Add(Me.Panel5)
        Me.WizardPage7.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage7.Name = "WizardPage7"
        Me.WizardPage7.PageDescription = "< Wizard step description >"
        Me.WizardPage7.PageTitle = "Wählen Sie den Brenner, der benutzt werden soll..."
        Me.WizardPage7.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage7.TabIndex = 13
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chk_EraseRW)
        Me.Panel5.Controls.Add(Me.LabelX2)
        Me.Panel5.Controls.Add(Me.txt_DiskBezeichnung)
        Me.Panel5.Controls.Add(Me.chk_CloseDisk)
        Me.Panel5.Location = New System.Drawing.Point(56, 96)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(664, 216)
        Me.Panel5.TabIndex = 7
        '
        'chk_EraseRW
        '
        Me.chk_EraseRW.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_EraseRW.FocusCuesEnabled = False
        Me.chk_EraseRW.Location = New System.Drawing.Point(136, 96)
        Me.chk_EraseRW.Name = "chk_EraseRW"
        Me.chk_EraseRW.Size = New System.Drawing.Size(260, 20)
        Me.chk_EraseRW.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_EraseRW.TabIndex = 3
        Me.chk_EraseRW.Text = "Wiederbeschreibare Disk vorher löschen."
        Me.chk_EraseRW.TextColor = System.Drawing.Color.Black
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(28, 36)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(100, 23)
        Me.LabelX2.TabIndex = 2
        Me.LabelX2.Text = "Bezeichnung:"
        '
        'txt_DiskBezeichnung
        '
        Me.txt_DiskBezeichnung.Border.Class = "TextBoxBorder"
        Me.txt_DiskBezeichnung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_DiskBezeichnung.Location = New System.Drawing.Point(136, 36)
        Me.txt_DiskBezeichnung.MaxLength = 12
        Me.txt_DiskBezeichnung.Name = "txt_DiskBezeichnung"
        Me.txt_DiskBezeichnung.Size = New System.Drawing.Size(280, 23)
        Me.txt_DiskBezeichnung.TabIndex = 1
        Me.txt_DiskBezeichnung.Text = "MP3CD"
        '
        'chk_CloseDisk
        '
        Me.chk_CloseDisk.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CloseDisk.FocusCuesEnabled = False
        Me.chk_CloseDisk.Location = New System.Drawing.Point(136, 68)
        Me.chk_CloseDisk.Name = "chk_CloseDisk"
        Me.chk_CloseDisk.Size = New System.Drawing.Size(260, 20)
        Me.chk_CloseDisk.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CloseDisk.TabIndex = 0
        Me.chk_CloseDisk.Text = "Disk abschließen"
        Me.chk_CloseDisk.TextColor = System.Drawing.Color.Black
        '
        'WizardPage8
        '
        Me.WizardPage8.AntiAlias = False
        Me.WizardPage8.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage8.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage8.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage8.Controls.Add(Me.ProgressBarX4)
        Me.WizardPage8.Controls.Add(Me.ProgressBarX3)
        Me.WizardPage8.Controls.Add(Me.LabelX4)
        Me.WizardPage8.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage8.Name = "WizardPage8"
        Me.WizardPage8.PageDescription = "< Wizard step description >"
        Me.WizardPage8.PageTitle = "Dateien werden angepasst..."
        Me.WizardPage8.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage8.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage8.TabIndex = 14
        '
        'ProgressBarX4
        '
        Me.ProgressBarX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX4.FocusCuesEnabled = False
        Me.ProgressBarX4.Location = New System.Drawing.Point(32, 156)
        Me.ProgressBarX4.Name = "ProgressBarX4"
        Me.ProgressBarX4.Size = New System.Drawing.Size(692, 20)
        Me.ProgressBarX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX4.TabIndex = 5
        Me.ProgressBarX4.Text = "ProgressBarX3"
        '
        'ProgressBarX3
        '
        Me.ProgressBarX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX3.FocusCuesEnabled = False
        Me.ProgressBarX3.Location = New System.Drawing.Point(32, 124)
        Me.ProgressBarX3.Name = "ProgressBarX3"
        Me.ProgressBarX3.Size = New System.Drawing.Size(692, 20)
        Me.ProgressBarX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX3.TabIndex = 4
        Me.ProgressBarX3.Text = "ProgressBarX4"
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(32, 60)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(692, 40)
        Me.LabelX4.TabIndex = 3
        Me.LabelX4.Text = "Musik-Dateien werden angepasst, haben Sie einen Moment Geduld..."
        Me.LabelX4.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'WizardPage9
        '
        Me.WizardPage9.AntiAlias = False
        Me.WizardPage9.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage9.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage9.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage9.Controls.Add(Me.btn_ListeBearbeiten)
        Me.WizardPage9.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage9.Name = "WizardPage9"
        Me.WizardPage9.PageDescription = "< Wizard step description >"
        Me.WizardPage9.PageTitle = "CD wird geschrieben..."
        Me.WizardPage9.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage9.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage9.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage9.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage9.TabIndex = 15
        '
        'btn_ListeBearbeiten
        '
        Me.btn_ListeBearbeiten.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ListeBearbeiten.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_ListeBearbeiten.FocusCuesEnabled = False
        Me.btn_ListeBearbeiten.Image = My.Resources.Resources.Edit_24
        Me.btn_ListeBearbeiten.Location = New System.Drawing.Point(270, 228)
        Me.btn_ListeBearbeiten.Name = "btn_ListeBearbeiten"
        Me.btn_ListeBearbeiten.Size = New System.Drawing.Size(240, 48)
        Me.btn_ListeBearbeiten.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_ListeBearbeiten.TabIndex = 0
        Me.btn_ListeBearbeiten.Text = "Zusammenstellung bearbeiten"
        Me.btn_ListeBearbeiten.Visible = False
        '
        'WizardPage10
        '
        Me.WizardPage10.AntiAlias = False
        Me.WizardPage10.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.WizardPage10.BackColor = System.Drawing.Color.Transparent
        Me.WizardPage10.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.WizardPage10.Controls.Add(Me.LabelX5)
        Me.WizardPage10.Controls.Add(Me.ReflectionImage1)
        Me.WizardPage10.Location = New System.Drawing.Point(7, 102)
        Me.WizardPage10.Name = "WizardPage10"
        Me.WizardPage10.PageDescription = "< Wizard step description >"
        Me.WizardPage10.PageTitle = "Brennvorgang abgeschlossen"
        Me.WizardPage10.Size = New System.Drawing.Size(778, 392)
        Me.WizardPage10.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage10.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage10.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.WizardPage10.TabIndex = 16
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX5.Location = New System.Drawing.Point(132, 40)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(612, 56)
        Me.LabelX5.TabIndex = 1
        Me.LabelX5.Text = "Brennvorgang erfolgreich abgeschlossen!"
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.Brennen_Fertig_60
        Me.ReflectionImage1.Location = New System.Drawing.Point(56, 28)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(68, 120)
        Me.ReflectionImage1.TabIndex = 0
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_Brennen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(792, 552)
        Me.ControlBox = False
        Me.Controls.Add(Me.AudioSoundRecorder1)
        Me.Controls.Add(Me.Wizard1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(2000, 2000)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(638, 455)
        Me.Name = "frm_Brennen"
        Me.Text = "Musik auf CD, DVD oder Blu-ray kopieren..."
        Me.Wizard1.ResumeLayout(False)
        Me.WizardPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        CType(Me.Tree_Audio_Tracks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.Panel_WriterSettings.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.WizardPage5.ResumeLayout(False)
        Me.Panel_StatusInfo.ResumeLayout(False)
        Me.WizardPage6.ResumeLayout(False)
        CType(Me.Tree_MP3_Dateien, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tree_MP3_Ordner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.WizardPage7.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.WizardPage8.ResumeLayout(False)
        Me.WizardPage9.ResumeLayout(False)
        Me.WizardPage10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
