Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wichtig für den Designer - kann mit dem Designer geändert werden.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btn_Hilfe = New DevComponents.DotNetBar.ButtonX
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ItemPanel1 = New DevComponents.DotNetBar.ItemPanel
        Me.btn_Allgemein = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Darstellung = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lautsprecher = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Dateinamen = New DevComponents.DotNetBar.ButtonItem
        Me.btn_CDarchivieren = New DevComponents.DotNetBar.ButtonItem
        Me.btn_EigeneCDs = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Bibliothek = New DevComponents.DotNetBar.ButtonItem
        Me.btn_iTunes = New DevComponents.DotNetBar.ButtonItem
        Me.btn_WMP = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Geraete = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Jukebox = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Datenbank = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Erweitert = New DevComponents.DotNetBar.ButtonItem
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel
        Me.LabelX41 = New DevComponents.DotNetBar.LabelX
        Me.chk_disable_iTunes = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.chk_iTunes_autoSuche = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.TabItem_iTunes = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel12 = New DevComponents.DotNetBar.TabControlPanel
        Me.LabelX42 = New DevComponents.DotNetBar.LabelX
        Me.chk_disable_WMP = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.chk_WMP_Delnotfound = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.LabelX21 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.TabItem_WMP = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.chk_BIB_SofortFileExist = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.TabItem_Bibliothek = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.LabelX36 = New DevComponents.DotNetBar.LabelX
        Me.cbo_Sprache = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX34 = New DevComponents.DotNetBar.LabelX
        Me.LabelX33 = New DevComponents.DotNetBar.LabelX
        Me.Slider_FadeOut = New DevComponents.DotNetBar.Controls.Slider
        Me.LabelX32 = New DevComponents.DotNetBar.LabelX
        Me.Slider_FadeIn = New DevComponents.DotNetBar.Controls.Slider
        Me.chk_ShowWelcome = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_PlayCompleteSound = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_NoListBackground = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_LyricsNieScroll = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabItem_Allgemein = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel13 = New DevComponents.DotNetBar.TabControlPanel
        Me.lbl_KeinSurround = New DevComponents.DotNetBar.LabelX
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.chk_Speaker_CenterLFE = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_Speaker_Rear = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_Speaker_Keine = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.LabelX40 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.TabItem_Lautsprecher = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel
        Me.btn_RestMSGs = New DevComponents.DotNetBar.ButtonX
        Me.LabelX31 = New DevComponents.DotNetBar.LabelX
        Me.LabelX30 = New DevComponents.DotNetBar.LabelX
        Me.Slider_RAMusage = New DevComponents.DotNetBar.Controls.Slider
        Me.LabelX29 = New DevComponents.DotNetBar.LabelX
        Me.btn_LizAendern = New DevComponents.DotNetBar.ButtonX
        Me.btn_CacheLoeschen = New DevComponents.DotNetBar.ButtonX
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX
        Me.ItemPanel_CPUCores = New DevComponents.DotNetBar.ItemPanel
        Me.CheckBoxItem1 = New DevComponents.DotNetBar.CheckBoxItem
        Me.cbo_ProzessPrio = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.chk_ExklusivCDLaufwerke = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.btn_ResetCUsettings = New DevComponents.DotNetBar.ButtonX
        Me.lbl_KeinAdminHinweis1 = New DevComponents.DotNetBar.LabelX
        Me.chk_Updatesuche = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.TabItem_Erweitert = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.chk_PM_usePWD = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_PMWallpaper_dontMove = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_PMWallpaper_Zufall = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LabelX27 = New DevComponents.DotNetBar.LabelX
        Me.num_PMWallpaper_Sekunden = New DevComponents.Editors.IntegerInput
        Me.chk_PMWallpaper_Zeitwechsel = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_PMWallpaper_Songwechsel = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.btn_PartyfolderAdd = New DevComponents.DotNetBar.ButtonX
        Me.lvw_PartyBildOrdner = New DevComponents.DotNetBar.Controls.ListViewEx
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.LabelX26 = New DevComponents.DotNetBar.LabelX
        Me.Panel19 = New System.Windows.Forms.Panel
        Me.LabelX25 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.cbo_localIPs = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX37 = New DevComponents.DotNetBar.LabelX
        Me.chk_Remotecontrol = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_JB_PlayAfterLoad = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_ForceSaveShuffle = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_JB_PlayAfterShuffle = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.TabItem_Jukebox = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel9 = New DevComponents.DotNetBar.TabControlPanel
        Me.chk_CDS_BereicheAusblenden = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_ChKatDrag = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.TabItem_EigeneCDs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel11 = New DevComponents.DotNetBar.TabControlPanel
        Me.chk_ID3v2_Unicode = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_UseTrack00 = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX
        Me.txt_StandardMusikOrdner = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.cbo_Musik_Ordnername = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX
        Me.cbo_Musik_Dateiname = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.TabItem_Dateinamen = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.LabelX35 = New DevComponents.DotNetBar.LabelX
        Me.chk_WindowsMobileDevices = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_AppleDevices = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cbo_Geraet_Konflikte = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.TabItem_Geraete = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.LabelX39 = New DevComponents.DotNetBar.LabelX
        Me.chk_CD_SuchMehrInfo = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_NeuCDOrdner = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cbo_CDStandardbezeichnung = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX38 = New DevComponents.DotNetBar.LabelX
        Me.chk_CD_autoNummer = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_CD_Eject = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.cbo_RippLength = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX
        Me.chk_CD_UseLocalDB = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.CHK_CD_Lyrics = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.CHK_CD_Coverbilder = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.CHK_CD_Freedb = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.CHK_CD_CDTEXT = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.TabItem_CD = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.chk_GridOffice = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_Bubble = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_KleineToolTipps = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_Tooltipps = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LabelX23 = New DevComponents.DotNetBar.LabelX
        Me.chk_SortIndex_ErsterGelb = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_ArtistSortierindex = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_SortIndex_NurErsterBuchstabe = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.chk_SortIndex_Kennzeichnen = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.LabelX22 = New DevComponents.DotNetBar.LabelX
        Me.cbo_VisualStyle = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.TabItem_Darstellung = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel
        Me.lbl_KeinAdminHinweis2 = New DevComponents.DotNetBar.LabelX
        Me.Panel17 = New System.Windows.Forms.Panel
        Me.txt_StandardMusikOrdner2 = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX28 = New DevComponents.DotNetBar.LabelX
        Me.btn_ConnectOtherDB = New DevComponents.DotNetBar.ButtonX
        Me.btn_MoveDB = New DevComponents.DotNetBar.ButtonX
        Me.txt_DBOrdner = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelX24 = New DevComponents.DotNetBar.LabelX
        Me.btn_DBOpt = New DevComponents.DotNetBar.ButtonX
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.TabItem_DB = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.btn_OK = New DevComponents.DotNetBar.ButtonX
        Me.btn_Abbrechen = New DevComponents.DotNetBar.ButtonX
        Me.btn_Uebernehmen = New DevComponents.DotNetBar.ButtonX
        Me.Panel_Buttons = New System.Windows.Forms.Panel
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.chk_BereicheOffenHalten = New DevComponents.DotNetBar.Controls.CheckBoxX
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel12.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel14.SuspendLayout()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel13.SuspendLayout()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel20.SuspendLayout()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        CType(Me.num_PMWallpaper_Sekunden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel19.SuspendLayout()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel18.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel7.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Buttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.btn_Hilfe)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(859, 64)
        Me.Panel1.TabIndex = 0
        '
        'btn_Hilfe
        '
        Me.btn_Hilfe.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Hilfe.BackColor = System.Drawing.Color.Transparent
        Me.btn_Hilfe.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Hilfe.FocusCuesEnabled = False
        Me.btn_Hilfe.Image = My.Resources.Resources.Hilfe_24
        Me.btn_Hilfe.Location = New System.Drawing.Point(820, 4)
        Me.btn_Hilfe.Name = "btn_Hilfe"
        Me.btn_Hilfe.Size = New System.Drawing.Size(32, 32)
        Me.btn_Hilfe.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_Hilfe.TabIndex = 17
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(64, 8)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(152, 28)
        Me.LabelX1.TabIndex = 1
        Me.LabelX1.Text = "Einstellungen..."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Einstellungen_48
        Me.PictureBox1.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ItemPanel1
        '
        Me.ItemPanel1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.ItemPanel1.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel1.BackgroundStyle.BorderBottomWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.ItemPanel1.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel1.BackgroundStyle.BorderLeftWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel1.BackgroundStyle.BorderRightWidth = 1
        Me.ItemPanel1.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ItemPanel1.BackgroundStyle.BorderTopWidth = 1
        Me.ItemPanel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemPanel1.BackgroundStyle.PaddingBottom = 1
        Me.ItemPanel1.BackgroundStyle.PaddingLeft = 1
        Me.ItemPanel1.BackgroundStyle.PaddingRight = 1
        Me.ItemPanel1.BackgroundStyle.PaddingTop = 1
        Me.ItemPanel1.ContainerControlProcessDialogKey = True
        Me.ItemPanel1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Allgemein, Me.btn_Darstellung, Me.btn_Lautsprecher, Me.btn_Dateinamen, Me.btn_CDarchivieren, Me.btn_EigeneCDs, Me.btn_Bibliothek, Me.btn_iTunes, Me.btn_WMP, Me.btn_Geraete, Me.btn_Jukebox, Me.btn_Datenbank, Me.btn_Erweitert})
        Me.ItemPanel1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemPanel1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.ItemPanel1.Location = New System.Drawing.Point(8, 72)
        Me.ItemPanel1.Name = "ItemPanel1"
        Me.ItemPanel1.Size = New System.Drawing.Size(188, 428)
        Me.ItemPanel1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ItemPanel1.TabIndex = 1
        Me.ItemPanel1.Text = "ItemPanel1"
        '
        'btn_Allgemein
        '
        Me.btn_Allgemein.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Allgemein.ForeColor = System.Drawing.Color.Black
        Me.btn_Allgemein.Image = My.Resources.Resources.Opt_Allgemein_24
        Me.btn_Allgemein.Name = "btn_Allgemein"
        Me.btn_Allgemein.OptionGroup = "Einstellungen"
        Me.btn_Allgemein.Text = "Allgemein"
        '
        'btn_Darstellung
        '
        Me.btn_Darstellung.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Darstellung.ForeColor = System.Drawing.Color.Black
        Me.btn_Darstellung.Image = My.Resources.Resources.Opt_Darstellung_24
        Me.btn_Darstellung.Name = "btn_Darstellung"
        Me.btn_Darstellung.OptionGroup = "Einstellungen"
        Me.btn_Darstellung.Text = "Darstellung"
        '
        'btn_Lautsprecher
        '
        Me.btn_Lautsprecher.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Lautsprecher.ForeColor = System.Drawing.Color.Black
        Me.btn_Lautsprecher.Image = My.Resources.Resources.Lautsprecher4_24
        Me.btn_Lautsprecher.Name = "btn_Lautsprecher"
        Me.btn_Lautsprecher.OptionGroup = "Einstellungen"
        Me.btn_Lautsprecher.Text = "Lautsprecherkonfiguration"
        '
        'btn_Dateinamen
        '
        Me.btn_Dateinamen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Dateinamen.ForeColor = System.Drawing.Color.Black
        Me.btn_Dateinamen.Image = My.Resources.Resources.MP3_Datei_24
        Me.btn_Dateinamen.Name = "btn_Dateinamen"
        Me.btn_Dateinamen.OptionGroup = "Einstellungen"
        Me.btn_Dateinamen.Text = "Dateinamen"
        '
        'btn_CDarchivieren
        '
        Me.btn_CDarchivieren.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_CDarchivieren.ForeColor = System.Drawing.Color.Black
        Me.btn_CDarchivieren.Image = My.Resources.Resources.CD_archivieren_24
        Me.btn_CDarchivieren.Name = "btn_CDarchivieren"
        Me.btn_CDarchivieren.OptionGroup = "Einstellungen"
        Me.btn_CDarchivieren.Text = "CD Archivierung und<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Kopiereinstellungen"
        '
        'btn_EigeneCDs
        '
        Me.btn_EigeneCDs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_EigeneCDs.ForeColor = System.Drawing.Color.Black
        Me.btn_EigeneCDs.Image = My.Resources.Resources.Musik_CDs_24
        Me.btn_EigeneCDs.Name = "btn_EigeneCDs"
        Me.btn_EigeneCDs.OptionGroup = "Einstellungen"
        Me.btn_EigeneCDs.Text = "Archivierte CD's"
        '
        'btn_Bibliothek
        '
        Me.btn_Bibliothek.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Bibliothek.ForeColor = System.Drawing.Color.Black
        Me.btn_Bibliothek.Image = My.Resources.Resources.Musik_Dateien_24
        Me.btn_Bibliothek.Name = "btn_Bibliothek"
        Me.btn_Bibliothek.OptionGroup = "Einstellungen"
        Me.btn_Bibliothek.Text = "Eigene Bibliothek"
        '
        'btn_iTunes
        '
        Me.btn_iTunes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_iTunes.ForeColor = System.Drawing.Color.Black
        Me.btn_iTunes.Image = My.Resources.Resources.iTunes_24
        Me.btn_iTunes.Name = "btn_iTunes"
        Me.btn_iTunes.OptionGroup = "Einstellungen"
        Me.btn_iTunes.Text = "iTunes Mediathek"
        '
        'btn_WMP
        '
        Me.btn_WMP.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_WMP.ForeColor = System.Drawing.Color.Black
        Me.btn_WMP.Image = My.Resources.Resources.Windows_Media_Player_24
        Me.btn_WMP.Name = "btn_WMP"
        Me.btn_WMP.OptionGroup = "Einstellungen"
        Me.btn_WMP.Text = "Windows Media Player<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bibliothek"
        '
        'btn_Geraete
        '
        Me.btn_Geraete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Geraete.ForeColor = System.Drawing.Color.Black
        Me.btn_Geraete.Image = My.Resources.Resources.iPhone_als_Icon_24
        Me.btn_Geraete.Name = "btn_Geraete"
        Me.btn_Geraete.OptionGroup = "Einstellungen"
        Me.btn_Geraete.Text = "Geräte Einstellungen"
        '
        'btn_Jukebox
        '
        Me.btn_Jukebox.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Jukebox.ForeColor = System.Drawing.Color.Black
        Me.btn_Jukebox.Image = My.Resources.Resources.Jukebox_24
        Me.btn_Jukebox.Name = "btn_Jukebox"
        Me.btn_Jukebox.OptionGroup = "Einstellungen"
        Me.btn_Jukebox.Text = "Jukebox"
        '
        'btn_Datenbank
        '
        Me.btn_Datenbank.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Datenbank.ForeColor = System.Drawing.Color.Black
        Me.btn_Datenbank.Image = My.Resources.Resources.Opt_Datenbank_24
        Me.btn_Datenbank.Name = "btn_Datenbank"
        Me.btn_Datenbank.OptionGroup = "Einstellungen"
        Me.btn_Datenbank.Text = "Datenbank"
        '
        'btn_Erweitert
        '
        Me.btn_Erweitert.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Erweitert.ForeColor = System.Drawing.Color.Black
        Me.btn_Erweitert.Image = My.Resources.Resources.Opt_Erweitert_24
        Me.btn_Erweitert.Name = "btn_Erweitert"
        Me.btn_Erweitert.OptionGroup = "Einstellungen"
        Me.btn_Erweitert.Text = "Erweiterte Einstellungen"
        '
        'TabControl1
        '
        Me.TabControl1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl1.CanReorderTabs = True
        Me.TabControl1.Controls.Add(Me.TabControlPanel1)
        Me.TabControl1.Controls.Add(Me.TabControlPanel10)
        Me.TabControl1.Controls.Add(Me.TabControlPanel12)
        Me.TabControl1.Controls.Add(Me.TabControlPanel4)
        Me.TabControl1.Controls.Add(Me.TabControlPanel13)
        Me.TabControl1.Controls.Add(Me.TabControlPanel8)
        Me.TabControl1.Controls.Add(Me.TabControlPanel6)
        Me.TabControl1.Controls.Add(Me.TabControlPanel9)
        Me.TabControl1.Controls.Add(Me.TabControlPanel11)
        Me.TabControl1.Controls.Add(Me.TabControlPanel5)
        Me.TabControl1.Controls.Add(Me.TabControlPanel3)
        Me.TabControl1.Controls.Add(Me.TabControlPanel2)
        Me.TabControl1.Controls.Add(Me.TabControlPanel7)
        Me.TabControl1.Location = New System.Drawing.Point(200, 72)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.SelectedTabIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(652, 448)
        Me.TabControl1.Style = CType(7, DevComponents.DotNetBar.eTabStripStyle)
        Me.TabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Right
        Me.TabControl1.TabIndex = 2
        Me.TabControl1.TabLayoutType = CType(3, DevComponents.DotNetBar.eTabLayoutType)
        Me.TabControl1.Tabs.Add(Me.TabItem_Allgemein)
        Me.TabControl1.Tabs.Add(Me.TabItem_Darstellung)
        Me.TabControl1.Tabs.Add(Me.TabItem_CD)
        Me.TabControl1.Tabs.Add(Me.TabItem_EigeneCDs)
        Me.TabControl1.Tabs.Add(Me.TabItem_Bibliothek)
        Me.TabControl1.Tabs.Add(Me.TabItem_Jukebox)
        Me.TabControl1.Tabs.Add(Me.TabItem_Geraete)
        Me.TabControl1.Tabs.Add(Me.TabItem_DB)
        Me.TabControl1.Tabs.Add(Me.TabItem_Erweitert)
        Me.TabControl1.Tabs.Add(Me.TabItem_iTunes)
        Me.TabControl1.Tabs.Add(Me.TabItem_Dateinamen)
        Me.TabControl1.Tabs.Add(Me.TabItem_WMP)
        Me.TabControl1.Tabs.Add(Me.TabItem_Lautsprecher)
        Me.TabControl1.Text = "TabControl1"
        '
        'TabControlPanel10
        '
        Me.TabControlPanel10.Controls.Add(Me.LabelX41)
        Me.TabControlPanel10.Controls.Add(Me.chk_disable_iTunes)
        Me.TabControlPanel10.Controls.Add(Me.Panel15)
        Me.TabControlPanel10.Controls.Add(Me.Panel11)
        Me.TabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel10.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel10.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel10.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel10.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel10.Style.GradientAngle = -90
        Me.TabControlPanel10.TabIndex = 10
        Me.TabControlPanel10.TabItem = Me.TabItem_iTunes
        '
        'LabelX41
        '
        Me.LabelX41.BackColor = System.Drawing.Color.Gold
        Me.LabelX41.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX41.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX41.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX41.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX41.BackgroundStyle.BorderLeftWidth = 1
        Me.LabelX41.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX41.BackgroundStyle.BorderRightWidth = 1
        Me.LabelX41.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX41.BackgroundStyle.BorderTopWidth = 1
        Me.LabelX41.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX41.ForeColor = System.Drawing.Color.Black
        Me.LabelX41.Location = New System.Drawing.Point(36, 76)
        Me.LabelX41.Name = "LabelX41"
        Me.LabelX41.PaddingLeft = 6
        Me.LabelX41.PaddingRight = 6
        Me.LabelX41.Size = New System.Drawing.Size(596, 60)
        Me.LabelX41.TabIndex = 6
        Me.LabelX41.Text = resources.GetString("LabelX41.Text")
        Me.LabelX41.WordWrap = True
        '
        'chk_disable_iTunes
        '
        Me.chk_disable_iTunes.BackColor = System.Drawing.Color.Transparent
        Me.chk_disable_iTunes.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_disable_iTunes.FocusCuesEnabled = False
        Me.chk_disable_iTunes.Location = New System.Drawing.Point(32, 52)
        Me.chk_disable_iTunes.Name = "chk_disable_iTunes"
        Me.chk_disable_iTunes.Size = New System.Drawing.Size(480, 20)
        Me.chk_disable_iTunes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_disable_iTunes.TabIndex = 5
        Me.chk_disable_iTunes.Text = "Unterstützung und Synchronisation der <b>iTunes Mediathek einschalten</b>."
        Me.chk_disable_iTunes.TextColor = System.Drawing.Color.Black
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.Transparent
        Me.Panel15.Controls.Add(Me.chk_iTunes_autoSuche)
        Me.Panel15.Location = New System.Drawing.Point(16, 152)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(620, 252)
        Me.Panel15.TabIndex = 4
        '
        'chk_iTunes_autoSuche
        '
        Me.chk_iTunes_autoSuche.BackColor = System.Drawing.Color.Transparent
        Me.chk_iTunes_autoSuche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_iTunes_autoSuche.Checked = True
        Me.chk_iTunes_autoSuche.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_iTunes_autoSuche.CheckValue = "Y"
        Me.chk_iTunes_autoSuche.FocusCuesEnabled = False
        Me.chk_iTunes_autoSuche.Location = New System.Drawing.Point(16, 12)
        Me.chk_iTunes_autoSuche.Name = "chk_iTunes_autoSuche"
        Me.chk_iTunes_autoSuche.Size = New System.Drawing.Size(592, 40)
        Me.chk_iTunes_autoSuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_iTunes_autoSuche.TabIndex = 3
        Me.chk_iTunes_autoSuche.Text = "Vermisste Dateien automatisch in der Audio-CD-Archiv Bibliothek suchen<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und der iTunes Mediathek " & _
            "neu zuordnen."
        Me.chk_iTunes_autoSuche.TextColor = System.Drawing.Color.Black
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.White
        Me.Panel11.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel11.Controls.Add(Me.LabelX15)
        Me.Panel11.Controls.Add(Me.PictureBox11)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(1, 1)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(650, 32)
        Me.Panel11.TabIndex = 2
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.Color.Transparent
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX15.ForeColor = System.Drawing.Color.Black
        Me.LabelX15.Location = New System.Drawing.Point(40, 4)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(604, 24)
        Me.LabelX15.TabIndex = 1
        Me.LabelX15.Text = "iTunes Mediathek"
        '
        'PictureBox11
        '
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox11.Image = My.Resources.Resources.iTunes_24
        Me.PictureBox11.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 0
        Me.PictureBox11.TabStop = False
        '
        'TabItem_iTunes
        '
        Me.TabItem_iTunes.AttachedControl = Me.TabControlPanel10
        Me.TabItem_iTunes.Name = "TabItem_iTunes"
        Me.TabItem_iTunes.Text = "iTunes"
        '
        'TabControlPanel12
        '
        Me.TabControlPanel12.Controls.Add(Me.LabelX42)
        Me.TabControlPanel12.Controls.Add(Me.chk_disable_WMP)
        Me.TabControlPanel12.Controls.Add(Me.Panel16)
        Me.TabControlPanel12.Controls.Add(Me.Panel14)
        Me.TabControlPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel12.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel12.Name = "TabControlPanel12"
        Me.TabControlPanel12.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel12.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel12.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel12.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel12.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel12.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel12.Style.GradientAngle = -90
        Me.TabControlPanel12.TabIndex = 12
        Me.TabControlPanel12.TabItem = Me.TabItem_WMP
        '
        'LabelX42
        '
        Me.LabelX42.BackColor = System.Drawing.Color.Gold
        Me.LabelX42.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX42.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX42.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.LabelX42.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX42.BackgroundStyle.BorderLeftWidth = 1
        Me.LabelX42.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX42.BackgroundStyle.BorderRightWidth = 1
        Me.LabelX42.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX42.BackgroundStyle.BorderTopWidth = 1
        Me.LabelX42.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX42.ForeColor = System.Drawing.Color.Black
        Me.LabelX42.Location = New System.Drawing.Point(36, 76)
        Me.LabelX42.Name = "LabelX42"
        Me.LabelX42.PaddingLeft = 6
        Me.LabelX42.PaddingRight = 6
        Me.LabelX42.Size = New System.Drawing.Size(596, 60)
        Me.LabelX42.TabIndex = 7
        Me.LabelX42.Text = resources.GetString("LabelX42.Text")
        Me.LabelX42.WordWrap = True
        '
        'chk_disable_WMP
        '
        Me.chk_disable_WMP.BackColor = System.Drawing.Color.Transparent
        Me.chk_disable_WMP.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_disable_WMP.FocusCuesEnabled = False
        Me.chk_disable_WMP.Location = New System.Drawing.Point(32, 52)
        Me.chk_disable_WMP.Name = "chk_disable_WMP"
        Me.chk_disable_WMP.Size = New System.Drawing.Size(584, 20)
        Me.chk_disable_WMP.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_disable_WMP.TabIndex = 6
        Me.chk_disable_WMP.Text = "Unterstützung und Synchronisation der <b>Windows Media Player Bibliothek einschal" & _
            "ten</b>."
        Me.chk_disable_WMP.TextColor = System.Drawing.Color.Black
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.Transparent
        Me.Panel16.Controls.Add(Me.chk_WMP_Delnotfound)
        Me.Panel16.Location = New System.Drawing.Point(16, 152)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(620, 252)
        Me.Panel16.TabIndex = 5
        '
        'chk_WMP_Delnotfound
        '
        Me.chk_WMP_Delnotfound.BackColor = System.Drawing.Color.Transparent
        Me.chk_WMP_Delnotfound.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_WMP_Delnotfound.Checked = True
        Me.chk_WMP_Delnotfound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_WMP_Delnotfound.CheckValue = "Y"
        Me.chk_WMP_Delnotfound.FocusCuesEnabled = False
        Me.chk_WMP_Delnotfound.Location = New System.Drawing.Point(16, 12)
        Me.chk_WMP_Delnotfound.Name = "chk_WMP_Delnotfound"
        Me.chk_WMP_Delnotfound.Size = New System.Drawing.Size(580, 20)
        Me.chk_WMP_Delnotfound.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_WMP_Delnotfound.TabIndex = 4
        Me.chk_WMP_Delnotfound.Text = "Nicht auffindbare Dateien aus der Medienbibliothek entfernen"
        Me.chk_WMP_Delnotfound.TextColor = System.Drawing.Color.Black
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.White
        Me.Panel14.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel14.Controls.Add(Me.LabelX21)
        Me.Panel14.Controls.Add(Me.PictureBox13)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel14.Location = New System.Drawing.Point(1, 1)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(650, 32)
        Me.Panel14.TabIndex = 3
        '
        'LabelX21
        '
        Me.LabelX21.BackColor = System.Drawing.Color.Transparent
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX21.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX21.ForeColor = System.Drawing.Color.Black
        Me.LabelX21.Location = New System.Drawing.Point(40, 4)
        Me.LabelX21.Name = "LabelX21"
        Me.LabelX21.Size = New System.Drawing.Size(604, 24)
        Me.LabelX21.TabIndex = 1
        Me.LabelX21.Text = "Windows Media Player Bibliothek"
        '
        'PictureBox13
        '
        Me.PictureBox13.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox13.Image = My.Resources.Resources.Windows_Media_Player_24
        Me.PictureBox13.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox13.TabIndex = 0
        Me.PictureBox13.TabStop = False
        '
        'TabItem_WMP
        '
        Me.TabItem_WMP.AttachedControl = Me.TabControlPanel12
        Me.TabItem_WMP.Name = "TabItem_WMP"
        Me.TabItem_WMP.Text = "WMP"
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.chk_BIB_SofortFileExist)
        Me.TabControlPanel4.Controls.Add(Me.Panel5)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.Style.GradientAngle = -90
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.TabItem_Bibliothek
        '
        'chk_BIB_SofortFileExist
        '
        Me.chk_BIB_SofortFileExist.BackColor = System.Drawing.Color.Transparent
        Me.chk_BIB_SofortFileExist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_BIB_SofortFileExist.FocusCuesEnabled = False
        Me.chk_BIB_SofortFileExist.Location = New System.Drawing.Point(32, 52)
        Me.chk_BIB_SofortFileExist.Name = "chk_BIB_SofortFileExist"
        Me.chk_BIB_SofortFileExist.Size = New System.Drawing.Size(604, 16)
        Me.chk_BIB_SofortFileExist.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_BIB_SofortFileExist.TabIndex = 17
        Me.chk_BIB_SofortFileExist.Text = "Beim laden einer Liste sofort prüfen ob die Musik-Dateien existieren."
        Me.chk_BIB_SofortFileExist.TextColor = System.Drawing.Color.Black
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.White
        Me.Panel5.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.Controls.Add(Me.LabelX5)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(1, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(650, 32)
        Me.Panel5.TabIndex = 1
        '
        'LabelX5
        '
        Me.LabelX5.BackColor = System.Drawing.Color.Transparent
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(40, 4)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(604, 24)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
