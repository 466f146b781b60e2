Partial Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. 
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.RibbonControlMain = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanel1 = New DevComponents.DotNetBar.RibbonPanel()
        Me.lbl_DrawDummy = New DevComponents.DotNetBar.LabelX()
        Me.RibbonBar_Equalizer = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_EQ1 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar_Navigation = New DevComponents.DotNetBar.RibbonBar()
        Me.GalleryContainer2 = New DevComponents.DotNetBar.GalleryContainer()
        Me.GalleryButton_CDs = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryButton_Bibliothek = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryButton_Jukebox = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryButton_WMP = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryButton_iTunes = New DevComponents.DotNetBar.ButtonItem()
        Me.GalleryButton_Geraete = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_BigRibbonNav = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_SmallRibbonNav = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_KeineRibbonNav = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel3 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar5 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Import = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Backup = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Restore = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonPanel2 = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_VermissteSuchen = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_MusikNeuOrganisation = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_MusikPruefen = New DevComponents.DotNetBar.ButtonItem()
        Me.Office2007StartButton1 = New DevComponents.DotNetBar.Office2007StartButton()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.MenuButton_CDs = New DevComponents.DotNetBar.ButtonItem()
        Me.MenuButton_Bibliothek = New DevComponents.DotNetBar.ButtonItem()
        Me.MenuButton_Jukebox = New DevComponents.DotNetBar.ButtonItem()
        Me.MenuButton_WMP = New DevComponents.DotNetBar.ButtonItem()
        Me.MenuButton_iTunes = New DevComponents.DotNetBar.ButtonItem()
        Me.MenuButton_Geraete = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_ResetSoundEngine = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Welcome = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_EQ3 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Backup2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer_RestartAdmin = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_RestartAdmin = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Updateservice = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_About = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDFHilfe = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF4 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF5 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_PDF6 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Videos = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Video1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Video2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Video3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Video4 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Video5 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Einstellungen = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Beenden = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonTabItem1 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem2 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonTabItem3 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.lbl_DebugInfo = New DevComponents.DotNetBar.LabelItem()
        Me.btn_Sprache = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Deutsch = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Englisch = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_MainRibbonExpandChange = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Hilfe1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_EQ2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Einstellungen2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_CDs = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_Bibliothek = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_iTunes = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_Geraete = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_WMP = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Stopp_Jukebox = New DevComponents.DotNetBar.ButtonItem()
        Me.BubbleBar1 = New DevComponents.DotNetBar.BubbleBar()
        Me.BubbleBarTab1 = New DevComponents.DotNetBar.BubbleBarTab(Me.components)
        Me.BubbleButton_CDs = New DevComponents.DotNetBar.BubbleButton()
        Me.BubbleButton_Bibliothek = New DevComponents.DotNetBar.BubbleButton()
        Me.BubbleButton_Jukebox = New DevComponents.DotNetBar.BubbleButton()
        Me.BubbleButton_WMP = New DevComponents.DotNetBar.BubbleButton()
        Me.BubbleButton_iTunes = New DevComponents.DotNetBar.BubbleButton()
        Me.BubbleButton_Geraete = New DevComponents.DotNetBar.BubbleButton()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.lbl_Info1 = New DevComponents.DotNetBar.LabelX()
        Me.pic_Anim = New System.Windows.Forms.PictureBox()
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.lbl_StatusInfo = New DevComponents.DotNetBar.LabelItem()
        Me.lbl_Kein_Internet = New DevComponents.DotNetBar.LabelItem()
        Me.lbl_iTunesSyncs = New DevComponents.DotNetBar.LabelItem()
        Me.ControlContainer_BGactivity = New DevComponents.DotNetBar.ControlContainerItem()
        Me.lbl_VersionInfo = New DevComponents.DotNetBar.LabelItem()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.tmr_WatchAll = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_UpdateService = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Close = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.tmr_LoadIndikator = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_UpdateWMPDBdate = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_DragDropImport = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_FrmCDs_CDSListen = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_LoadIndikator = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.ReflectionLabel1 = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.GridPrinter = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.tmr_Messenger = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_RemoteAction = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_ZeigeRegistrieung = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonControlMain.SuspendLayout()
        Me.RibbonPanel1.SuspendLayout()
        Me.RibbonPanel3.SuspendLayout()
        Me.RibbonPanel2.SuspendLayout()
        CType(Me.BubbleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Bar1.SuspendLayout()
        CType(Me.pic_Anim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_LoadIndikator.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GridPrinter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControlMain
        '
        Me.RibbonControlMain.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonControlMain.CanCustomize = False
        Me.RibbonControlMain.CaptionVisible = True
        Me.RibbonControlMain.Controls.Add(Me.RibbonPanel1)
        Me.RibbonControlMain.Controls.Add(Me.RibbonPanel3)
        Me.RibbonControlMain.Controls.Add(Me.RibbonPanel2)
        Me.RibbonControlMain.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonControlMain.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.Office2007StartButton1, Me.RibbonTabItem1, Me.RibbonTabItem2, Me.RibbonTabItem3, Me.lbl_DebugInfo, Me.btn_Sprache, Me.btn_MainRibbonExpandChange, Me.btn_Hilfe1})
        Me.RibbonControlMain.KeyTipsFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RibbonControlMain.Location = New System.Drawing.Point(5, 1)
        Me.RibbonControlMain.MdiSystemItemVisible = False
        Me.RibbonControlMain.Name = "RibbonControlMain"
        Me.RibbonControlMain.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.RibbonControlMain.QuickToolbarItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ2, Me.btn_Einstellungen2, Me.btn_Stopp_CDs, Me.btn_Stopp_Bibliothek, Me.btn_Stopp_iTunes, Me.btn_Stopp_Geraete, Me.btn_Stopp_WMP, Me.btn_Stopp_Jukebox})
        Me.RibbonControlMain.Size = New System.Drawing.Size(1196, 154)
        Me.RibbonControlMain.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonControlMain.SystemText.MaximizeRibbonText = "&Maximize the Ribbon"
        Me.RibbonControlMain.SystemText.MinimizeRibbonText = "Mi&nimize the Ribbon"
        Me.RibbonControlMain.SystemText.QatAddItemText = "&Add to Quick Access Toolbar"
        Me.RibbonControlMain.SystemText.QatCustomizeMenuLabel = "<b>Customize Quick Access Toolbar</b>"
        Me.RibbonControlMain.SystemText.QatCustomizeText = "&Customize Quick Access Toolbar..."
        Me.RibbonControlMain.SystemText.QatDialogAddButton = "&Add >>"
        Me.RibbonControlMain.SystemText.QatDialogCancelButton = "Cancel"
        Me.RibbonControlMain.SystemText.QatDialogCaption = "Customize Quick Access Toolbar"
        Me.RibbonControlMain.SystemText.QatDialogCategoriesLabel = "&Choose commands from:"
        Me.RibbonControlMain.SystemText.QatDialogOkButton = "OK"
        Me.RibbonControlMain.SystemText.QatDialogPlacementCheckbox = "&Place Quick Access Toolbar below the Ribbon"
        Me.RibbonControlMain.SystemText.QatDialogRemoveButton = "&Remove"
        Me.RibbonControlMain.SystemText.QatPlaceAboveRibbonText = "&Place Quick Access Toolbar above the Ribbon"
        Me.RibbonControlMain.SystemText.QatPlaceBelowRibbonText = "&Place Quick Access Toolbar below the Ribbon"
        Me.RibbonControlMain.SystemText.QatRemoveItemText = "&Remove from Quick Access Toolbar"
        Me.RibbonControlMain.TabGroupHeight = 14
        Me.RibbonControlMain.TabIndex = 1
        '
        'RibbonPanel1
        '
        Me.RibbonPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel1.Controls.Add(Me.lbl_DrawDummy)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar_Equalizer)
        Me.RibbonPanel1.Controls.Add(Me.RibbonBar_Navigation)
        Me.RibbonPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel1.Location = New System.Drawing.Point(0, 52)
        Me.RibbonPanel1.Name = "RibbonPanel1"
        Me.RibbonPanel1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel1.Size = New System.Drawing.Size(1196, 99)
        '
        '
        '
        Me.RibbonPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel1.TabIndex = 1
        '
        'lbl_DrawDummy
        '
        '
        '
        '
        Me.lbl_DrawDummy.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_DrawDummy.BackgroundStyle.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.lbl_DrawDummy.BackgroundStyle.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.Character
        Me.lbl_DrawDummy.BackgroundStyle.WordWrap = True
        Me.lbl_DrawDummy.ForeColor = System.Drawing.Color.Black
        Me.lbl_DrawDummy.Location = New System.Drawing.Point(356, 38)
        Me.lbl_DrawDummy.Name = "lbl_DrawDummy"
        Me.lbl_DrawDummy.PaddingLeft = 2
        Me.lbl_DrawDummy.PaddingRight = 2
        Me.lbl_DrawDummy.Size = New System.Drawing.Size(164, 22)
        Me.lbl_DrawDummy.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_DrawDummy.TabIndex = 16
        Me.lbl_DrawDummy.Text = "lbl_DrawDummy"
        Me.lbl_DrawDummy.UseMnemonic = False
        '
        'RibbonBar_Equalizer
        '
        Me.RibbonBar_Equalizer.AutoOverflowEnabled = True
        Me.RibbonBar_Equalizer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Equalizer.Dock = System.Windows.Forms.DockStyle.Right
        Me.RibbonBar_Equalizer.DragDropSupport = True
        Me.RibbonBar_Equalizer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ1})
        Me.RibbonBar_Equalizer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Equalizer.Location = New System.Drawing.Point(1098, 0)
        Me.RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        Me.RibbonBar_Equalizer.Size = New System.Drawing.Size(95, 96)
        Me.RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Equalizer.TabIndex = 1
        Me.RibbonBar_Equalizer.Text = "Wiedergabe"
        '
        '
        '
        Me.RibbonBar_Equalizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.Visible = False
        '
        'btn_EQ1
        '
        Me.btn_EQ1.AlternateShortCutText = "Strg+Q"
        Me.btn_EQ1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_EQ1.Image = My.Resources.Resources.Equalizer_48
        Me.btn_EQ1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_EQ1.Name = "btn_EQ1"
        Me.btn_EQ1.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlQ)
        Me.btn_EQ1.SubItemsExpandWidth = 14
        Me.btn_EQ1.Text = "Equalizer..."
        '
        'RibbonBar_Navigation
        '
        Me.RibbonBar_Navigation.AutoOverflowEnabled = False
        Me.RibbonBar_Navigation.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Navigation.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Navigation.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Navigation.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Navigation.DragDropSupport = True
        Me.RibbonBar_Navigation.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.GalleryContainer2, Me.ItemContainer5})
        Me.RibbonBar_Navigation.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Navigation.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar_Navigation.Name = "RibbonBar_Navigation"
        Me.RibbonBar_Navigation.Size = New System.Drawing.Size(176, 96)
        Me.RibbonBar_Navigation.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Navigation.TabIndex = 0
        Me.RibbonBar_Navigation.Text = "Bereiche"
        '
        '
        '
        Me.RibbonBar_Navigation.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Navigation.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'GalleryContainer2
        '
        '
        '
        '
        Me.GalleryContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.GalleryContainer2.CanCustomize = False
        Me.GalleryContainer2.DefaultSize = New System.Drawing.Size(120, 74)
        Me.GalleryContainer2.IncrementalSizing = False
        Me.GalleryContainer2.MinimumSize = New System.Drawing.Size(58, 58)
        Me.GalleryContainer2.Name = "GalleryContainer2"
        Me.GalleryContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.GalleryButton_CDs, Me.GalleryButton_Bibliothek, Me.GalleryButton_Jukebox, Me.GalleryButton_WMP, Me.GalleryButton_iTunes, Me.GalleryButton_Geraete})
        '
        '
        '
        Me.GalleryContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'GalleryButton_CDs
        '
        Me.GalleryButton_CDs.AlternateShortCutText = "Umschalt+F1"
        Me.GalleryButton_CDs.Image = My.Resources.Resources.Musik_CDs_24
        Me.GalleryButton_CDs.Name = "GalleryButton_CDs"
        Me.GalleryButton_CDs.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF1)
        Me.GalleryButton_CDs.Text = "<font size='9'><span width='180'>Archivierte Musik-CD's</span></font>"
        '
        'GalleryButton_Bibliothek
        '
        Me.GalleryButton_Bibliothek.AlternateShortCutText = "Umschalt+F2"
        Me.GalleryButton_Bibliothek.Image = My.Resources.Resources.Musik_Dateien_24
        Me.GalleryButton_Bibliothek.Name = "GalleryButton_Bibliothek"
        Me.GalleryButton_Bibliothek.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF2)
        Me.GalleryButton_Bibliothek.Text = "<font size='9'><span width='180'>Eigene Bibliothek</span></font>"
        '
        'GalleryButton_Jukebox
        '
        Me.GalleryButton_Jukebox.AlternateShortCutText = "Umschalt+F3"
        Me.GalleryButton_Jukebox.Image = My.Resources.Resources.Jukebox_24
        Me.GalleryButton_Jukebox.Name = "GalleryButton_Jukebox"
        Me.GalleryButton_Jukebox.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF3)
        Me.GalleryButton_Jukebox.Text = "<font size='9'><span width='180'>Jukebox</span></font>"
        '
        'GalleryButton_WMP
        '
        Me.GalleryButton_WMP.AlternateShortCutText = "Umschalt+F4"
        Me.GalleryButton_WMP.Image = My.Resources.Resources.Windows_Media_Player_24
        Me.GalleryButton_WMP.Name = "GalleryButton_WMP"
        Me.GalleryButton_WMP.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF4)
        Me.GalleryButton_WMP.Text = "<font size='9'><span width='180'>Windows Media Player Bibliothek</span></font>"
        Me.GalleryButton_WMP.Visible = False
        '
        'GalleryButton_iTunes
        '
        Me.GalleryButton_iTunes.AlternateShortCutText = "Umschalt+F5"
        Me.GalleryButton_iTunes.Image = My.Resources.Resources.iTunes_24
        Me.GalleryButton_iTunes.Name = "GalleryButton_iTunes"
        Me.GalleryButton_iTunes.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF5)
        Me.GalleryButton_iTunes.Text = "<font size='9'><span width='180'>iTunes Bibliothek</span></font>"
        Me.GalleryButton_iTunes.Visible = False
        '
        'GalleryButton_Geraete
        '
        Me.GalleryButton_Geraete.AlternateShortCutText = "Umschalt+F6"
        Me.GalleryButton_Geraete.Image = My.Resources.Resources.iPhone_als_Icon_24
        Me.GalleryButton_Geraete.Name = "GalleryButton_Geraete"
        Me.GalleryButton_Geraete.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftF6)
        Me.GalleryButton_Geraete.Text = "<font size='9'><span width='180'>Geräte und Player</span></font>"
        '
        'ItemContainer5
        '
        '
        '
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_BigRibbonNav, Me.btn_SmallRibbonNav, Me.btn_KeineRibbonNav})
        '
        '
        '
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_BigRibbonNav
        '
        Me.btn_BigRibbonNav.Checked = True
        Me.btn_BigRibbonNav.Image = My.Resources.Resources.Ansicht1_16
        Me.btn_BigRibbonNav.Name = "btn_BigRibbonNav"
        Me.btn_BigRibbonNav.OptionGroup = "NavAnsicht"
        Me.btn_BigRibbonNav.Text = "ButtonItem14"
        '
        'btn_SmallRibbonNav
        '
        Me.btn_SmallRibbonNav.Image = My.Resources.Resources.Ansicht3_16
        Me.btn_SmallRibbonNav.Name = "btn_SmallRibbonNav"
        Me.btn_SmallRibbonNav.OptionGroup = "NavAnsicht"
        Me.btn_SmallRibbonNav.SubItemsExpandWidth = 14
        Me.btn_SmallRibbonNav.Text = "ButtonItem14"
        '
        'btn_KeineRibbonNav
        '
        Me.btn_KeineRibbonNav.Image = My.Resources.Resources.Kreuz_Grau_16
        Me.btn_KeineRibbonNav.Name = "btn_KeineRibbonNav"
        Me.btn_KeineRibbonNav.OptionGroup = "NavAnsicht"
        Me.btn_KeineRibbonNav.SubItemsExpandWidth = 14
        Me.btn_KeineRibbonNav.Text = "ButtonItem14"
        '
        'RibbonPanel3
        '
        Me.RibbonPanel3.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar5)
        Me.RibbonPanel3.Controls.Add(Me.RibbonBar4)
        Me.RibbonPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel3.Location = New System.Drawing.Point(0, 51)
        Me.RibbonPanel3.Name = "RibbonPanel3"
        Me.RibbonPanel3.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel3.Size = New System.Drawing.Size(1196, 101)
        '
        '
        '
        Me.RibbonPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel3.TabIndex = 3
        Me.RibbonPanel3.Visible = False
        '
        'RibbonBar5
        '
        Me.RibbonBar5.AutoOverflowEnabled = True
        Me.RibbonBar5.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.ContainerControlProcessDialogKey = True
        Me.RibbonBar5.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar5.DragDropSupport = True
        Me.RibbonBar5.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Import})
        Me.RibbonBar5.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar5.Location = New System.Drawing.Point(286, 0)
        Me.RibbonBar5.Name = "RibbonBar5"
        Me.RibbonBar5.Size = New System.Drawing.Size(192, 98)
        Me.RibbonBar5.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar5.TabIndex = 1
        Me.RibbonBar5.Text = "Import"
        '
        '
        '
        Me.RibbonBar5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Import
        '
        Me.btn_Import.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Import.Image = My.Resources.Resources.ACA6_48
        Me.btn_Import.Name = "btn_Import"
        Me.btn_Import.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlI)
        Me.btn_Import.SubItemsExpandWidth = 14
        Me.btn_Import.Text = "Audio-CD-Archiv<br/>Version 6.x oder 5.x<br/><b>importieren</b>..."
        '
        'RibbonBar4
        '
        Me.RibbonBar4.AutoOverflowEnabled = False
        Me.RibbonBar4.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.ContainerControlProcessDialogKey = True
        Me.RibbonBar4.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar4.DragDropSupport = True
        Me.RibbonBar4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Backup, Me.btn_Restore})
        Me.RibbonBar4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar4.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Size = New System.Drawing.Size(283, 98)
        Me.RibbonBar4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar4.TabIndex = 0
        Me.RibbonBar4.Text = "Datensicherheit"
        '
        '
        '
        Me.RibbonBar4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Backup
        '
        Me.btn_Backup.AlternateShortCutText = "F8"
        Me.btn_Backup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Backup.Image = My.Resources.Resources.Backup_64x32
        Me.btn_Backup.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_Backup.Name = "btn_Backup"
        Me.btn_Backup.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F8)
        Me.btn_Backup.SubItemsExpandWidth = 14
        Me.btn_Backup.Text = "<b>Datensicherung...</b>"
        '
        'btn_Restore
        '
        Me.btn_Restore.BeginGroup = True
        Me.btn_Restore.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Restore.Image = My.Resources.Resources.Restore_64x32
        Me.btn_Restore.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_Restore.Name = "btn_Restore"
        Me.btn_Restore.SubItemsExpandWidth = 14
        Me.btn_Restore.Text = "Datenwiederherstellung..."
        '
        'RibbonPanel2
        '
        Me.RibbonPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar3)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar2)
        Me.RibbonPanel2.Controls.Add(Me.RibbonBar1)
        Me.RibbonPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonPanel2.Location = New System.Drawing.Point(0, 51)
        Me.RibbonPanel2.Name = "RibbonPanel2"
        Me.RibbonPanel2.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.RibbonPanel2.Size = New System.Drawing.Size(1043, 101)
        '
        '
        '
        Me.RibbonPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonPanel2.TabIndex = 2
        Me.RibbonPanel2.Visible = False
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar3.DragDropSupport = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_VermissteSuchen})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(361, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(286, 98)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar3.TabIndex = 2
        Me.RibbonBar3.Text = "Verschobene Dateien suchen"
        '
        '
        '
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_VermissteSuchen
        '
        Me.btn_VermissteSuchen.AlternateShortCutText = "Strg+W"
        Me.btn_VermissteSuchen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_VermissteSuchen.Image = My.Resources.Resources.Broken_MusicFiles_48
        Me.btn_VermissteSuchen.Name = "btn_VermissteSuchen"
        Me.btn_VermissteSuchen.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlW)
        Me.btn_VermissteSuchen.SubItemsExpandWidth = 14
        Me.btn_VermissteSuchen.Text = "Dateien <b>wiederfinden</b> die von einem<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "anderen Programm " & _
             " oder von Hand<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "verschoben worden sind..."
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.DragDropSupport = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikNeuOrganisation})
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(169, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(192, 98)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar2.TabIndex = 1
        Me.RibbonBar2.Text = "Neu Organisation"
        '
        '
        '
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_MusikNeuOrganisation
        '
        Me.btn_MusikNeuOrganisation.AlternateShortCutText = "Strg+O"
        Me.btn_MusikNeuOrganisation.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_MusikNeuOrganisation.Image = My.Resources.Resources.Musik_Dateien_48_OK
        Me.btn_MusikNeuOrganisation.Name = "btn_MusikNeuOrganisation"
        Me.btn_MusikNeuOrganisation.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlO)
        Me.btn_MusikNeuOrganisation.SubItemsExpandWidth = 14
        Me.btn_MusikNeuOrganisation.Text = "Musik-Dateien<br/><b>neu organisieren</b>..."
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = False
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikPruefen})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(3, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(166, 98)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "Prüfen"
        '
        '
        '
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_MusikPruefen
        '
        Me.btn_MusikPruefen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_MusikPruefen.Image = My.Resources.Resources.Musik_Pruefen_48
        Me.btn_MusikPruefen.Name = "btn_MusikPruefen"
        Me.btn_MusikPruefen.RibbonWordWrap = False
        Me.btn_MusikPruefen.SubItemsExpandWidth = 14
        Me.btn_MusikPruefen.Text = "Musik-Dateien<br/><b>prüfen</b>..."
        '
        'Office2007StartButton1
        '
        Me.Office2007StartButton1.AutoExpandOnClick = True
        Me.Office2007StartButton1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.Office2007StartButton1.CanCustomize = False
        Me.Office2007StartButton1.FixedSize = New System.Drawing.Size(50, 23)
        Me.Office2007StartButton1.Image = My.Resources.Resources.MainIcon_16a
        Me.Office2007StartButton1.ImagePaddingHorizontal = 0
        Me.Office2007StartButton1.ImagePaddingVertical = 0
        Me.Office2007StartButton1.Name = "Office2007StartButton1"
        Me.Office2007StartButton1.ShowSubItems = False
        Me.Office2007StartButton1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer1})
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.Class = "RibbonFileMenuContainer"
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer4})
        '
        '
        '
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.Class = "RibbonFileMenuTwoColumnContainer"
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.ItemSpacing = 0
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.ItemContainer8})
        '
        '
        '
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        '
        '
        '
        Me.ItemContainer3.BackgroundStyle.Class = "RibbonFileMenuColumnOneContainer"
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.MinimumSize = New System.Drawing.Size(120, 0)
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.MenuButton_CDs, Me.MenuButton_Bibliothek, Me.MenuButton_Jukebox, Me.MenuButton_WMP, Me.MenuButton_iTunes, Me.MenuButton_Geraete})
        '
        '
        '
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'MenuButton_CDs
        '
        Me.MenuButton_CDs.AlternateShortCutText = "Umschalt+F1"
        Me.MenuButton_CDs.BeginGroup = True
        Me.MenuButton_CDs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_CDs.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_CDs.Image = My.Resources.Resources.Musik_CDs_48
        Me.MenuButton_CDs.Name = "MenuButton_CDs"
        Me.MenuButton_CDs.SubItemsExpandWidth = 24
        Me.MenuButton_CDs.Text = "<font size='+2'><b>Archivierte Musik-CD's</b></font><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In den " & _
    "Archivierten CD's verwalten Sie die CD's, die Sie eingelesen oder aus der Intern" & _
    "et-Datenbank ausgewählt haben..."
        '
        'MenuButton_Bibliothek
        '
        Me.MenuButton_Bibliothek.AlternateShortCutText = "Umschalt+F2"
        Me.MenuButton_Bibliothek.BeginGroup = True
        Me.MenuButton_Bibliothek.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_Bibliothek.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_Bibliothek.Image = My.Resources.Resources.Musik_Dateien_48
        Me.MenuButton_Bibliothek.Name = "MenuButton_Bibliothek"
        Me.MenuButton_Bibliothek.SubItemsExpandWidth = 24
        Me.MenuButton_Bibliothek.Text = "<font size='+2'><b>Eigene Bibliothek</b></font><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In der " & _
    "Bibliothek verwalten Sie alle Musik-Dateien die Sie von Ihren CD's oder von Ihre" & _
    "n Online-Einkäufen auf der Festplatte haben."
        '
        'MenuButton_Jukebox
        '
        Me.MenuButton_Jukebox.AlternateShortCutText = "Umschalt+F3"
        Me.MenuButton_Jukebox.BeginGroup = True
        Me.MenuButton_Jukebox.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_Jukebox.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_Jukebox.Image = My.Resources.Resources.Jukebox_48
        Me.MenuButton_Jukebox.Name = "MenuButton_Jukebox"
        Me.MenuButton_Jukebox.SubItemsExpandWidth = 24
        Me.MenuButton_Jukebox.Text = "<font size='+2'><b>Jukebox</b></font><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit der " & _
    "Jukebox können Sie Ihre Musik-Dateien wiedergeben, Wiedergabelisten erstellen un" & _
    "d auf Ihrer Party für Stimmung sorgen..."
        '
        'MenuButton_WMP
        '
        Me.MenuButton_WMP.AlternateShortCutText = "Umschalt+F4"
        Me.MenuButton_WMP.BeginGroup = True
        Me.MenuButton_WMP.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_WMP.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_WMP.Image = My.Resources.Resources.Windows_Media_Player_48
        Me.MenuButton_WMP.Name = "MenuButton_WMP"
        Me.MenuButton_WMP.SubItemsExpandWidth = 24
        Me.MenuButton_WMP.Text = "<font size='+2'><b>Windows Media Player Bibliothek</b></font><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit" & _
    " Audio-CD-Archiv verwalten Sie auch direkt Ihre Windows-Media-Player Bibliothek."
        '
        'MenuButton_iTunes
        '
        Me.MenuButton_iTunes.AlternateShortCutText = "Umschalt+F5"
        Me.MenuButton_iTunes.BeginGroup = True
        Me.MenuButton_iTunes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_iTunes.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_iTunes.Image = My.Resources.Resources.iTunes_48
        Me.MenuButton_iTunes.Name = "MenuButton_iTunes"
        Me.MenuButton_iTunes.SubItemsExpandWidth = 24
        Me.MenuButton_iTunes.Text = "<font size='+2'><b>iTunes Mediathek</b></font><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mit Au" & _
    "dio-CD-Archiv verwalten Sie direkt Ihrer iTunes Mediathek."
        '
        'MenuButton_Geraete
        '
        Me.MenuButton_Geraete.AlternateShortCutText = "Umschalt+F6"
        Me.MenuButton_Geraete.BeginGroup = True
        Me.MenuButton_Geraete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.MenuButton_Geraete.FixedSize = New System.Drawing.Size(450, 72)
        Me.MenuButton_Geraete.Image = My.Resources.Resources.iPhone_als_Icon_48
        Me.MenuButton_Geraete.Name = "MenuButton_Geraete"
        Me.MenuButton_Geraete.SubItemsExpandWidth = 24
        Me.MenuButton_Geraete.Text = resources.GetString("MenuButton_Geraete.Text")
        '
        'ItemContainer8
        '
        '
        '
        '
        Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer8.Name = "ItemContainer8"
        Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ResetSoundEngine, Me.btn_Welcome, Me.btn_EQ3, Me.ItemContainer7, Me.ItemContainer_RestartAdmin, Me.btn_Updateservice, Me.btn_About, Me.btn_PDFHilfe, Me.btn_Videos})
        '
        '
        '
        Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_ResetSoundEngine
        '
        Me.btn_ResetSoundEngine.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_ResetSoundEngine.Image = My.Resources.Resources.ResetSoundEngine_32
        Me.btn_ResetSoundEngine.Name = "btn_ResetSoundEngine"
        Me.btn_ResetSoundEngine.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlShiftR)
        Me.btn_ResetSoundEngine.Text = "Audio-CD-Archiv Multimedia Engine" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zurücksetzen und neu starten."
        Me.btn_ResetSoundEngine.Visible = False
        '
        'btn_Welcome
        '
        Me.btn_Welcome.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Welcome.Image = My.Resources.Resources.MainIcon_48
        Me.btn_Welcome.Name = "btn_Welcome"
        Me.btn_Welcome.Text = "Willkommen-Bildschirm öffnen"
        '
        'btn_EQ3
        '
        Me.btn_EQ3.AlternateShortCutText = "Strg+Q"
        Me.btn_EQ3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_EQ3.Image = My.Resources.Resources.Equalizer_48
        Me.btn_EQ3.Name = "btn_EQ3"
        Me.btn_EQ3.Text = "Equalizer..."
        '
        'ItemContainer7
        '
        '
        '
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Backup2})
        '
        '
        '
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Backup2
        '
        Me.btn_Backup2.AlternateShortCutText = "F8"
        Me.btn_Backup2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Backup2.FixedSize = New System.Drawing.Size(240, 48)
        Me.btn_Backup2.Image = My.Resources.Resources.Backup_64x32
        Me.btn_Backup2.Name = "btn_Backup2"
        Me.btn_Backup2.Text = "<b>Datensicherung...</b>"
        '
        'ItemContainer_RestartAdmin
        '
        '
        '
        '
        Me.ItemContainer_RestartAdmin.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_RestartAdmin.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer_RestartAdmin.Name = "ItemContainer_RestartAdmin"
        Me.ItemContainer_RestartAdmin.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RestartAdmin})
        '
        '
        '
        Me.ItemContainer_RestartAdmin.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_RestartAdmin
        '
        Me.btn_RestartAdmin.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_RestartAdmin.FixedSize = New System.Drawing.Size(240, 60)
        Me.btn_RestartAdmin.Image = My.Resources.Resources.UAC_Shield_32
        Me.btn_RestartAdmin.Name = "btn_RestartAdmin"
        Me.btn_RestartAdmin.Text = "Audio-CD-Archiv mit<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>Administratoren-Rechten</b>" & _
    "<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "neu starten"
        '
        'btn_Updateservice
        '
        Me.btn_Updateservice.AlternateShortCutText = "F12"
        Me.btn_Updateservice.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Updateservice.Image = My.Resources.Resources.UpdateService_48
        Me.btn_Updateservice.Name = "btn_Updateservice"
        Me.btn_Updateservice.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F12)
        Me.btn_Updateservice.Text = "Auf kostenlose Updates prüfen..."
        '
        'btn_About
        '
        Me.btn_About.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_About.Image = My.Resources.Resources.Info_48
        Me.btn_About.Name = "btn_About"
        Me.btn_About.Text = "info"
        '
        'btn_PDFHilfe
        '
        Me.btn_PDFHilfe.AutoExpandOnClick = True
        Me.btn_PDFHilfe.BeginGroup = True
        Me.btn_PDFHilfe.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_PDFHilfe.Image = My.Resources.Resources.PDF_Datei_48
        Me.btn_PDFHilfe.Name = "btn_PDFHilfe"
        Me.btn_PDFHilfe.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_PDF1, Me.btn_PDF2, Me.btn_PDF3, Me.btn_PDF4, Me.btn_PDF5, Me.btn_PDF6})
        Me.btn_PDFHilfe.Text = "<b>Kurzanleitungen</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und Hilfedatei<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zum A" & _
    "usdrucken<br/>"
        '
        'btn_PDF1
        '
        Me.btn_PDF1.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF1.Name = "btn_PDF1"
        Me.btn_PDF1.Text = "1.Teil - Vorwort und Installation"
        '
        'btn_PDF2
        '
        Me.btn_PDF2.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF2.Name = "btn_PDF2"
        Me.btn_PDF2.Text = "2.Teil - Import"
        '
        'btn_PDF3
        '
        Me.btn_PDF3.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF3.Name = "btn_PDF3"
        Me.btn_PDF3.Text = "3.Teil - Speicherort der Datenbank und Mehrplatzlizenz"
        '
        'btn_PDF4
        '
        Me.btn_PDF4.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF4.Name = "btn_PDF4"
        Me.btn_PDF4.Text = "4.Teil - Musik-CD archivieren"
        '
        'btn_PDF5
        '
        Me.btn_PDF5.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF5.Name = "btn_PDF5"
        Me.btn_PDF5.Text = "5.Teil - Eigene Bibliothek"
        '
        'btn_PDF6
        '
        Me.btn_PDF6.BeginGroup = True
        Me.btn_PDF6.Image = My.Resources.Resources.PDF_Datei_16
        Me.btn_PDF6.Name = "btn_PDF6"
        Me.btn_PDF6.Text = "Komplette Hilfedatei als Handbuch"
        '
        'btn_Videos
        '
        Me.btn_Videos.AutoExpandOnClick = True
        Me.btn_Videos.BeginGroup = True
        Me.btn_Videos.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Videos.FontBold = True
        Me.btn_Videos.HotFontBold = True
        Me.btn_Videos.Image = My.Resources.Resources.Lernvideo_48
        Me.btn_Videos.Name = "btn_Videos"
        Me.btn_Videos.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Video1, Me.btn_Video2, Me.btn_Video3, Me.btn_Video4, Me.btn_Video5})
        Me.btn_Videos.Text = "Lv"
        '
        'btn_Video1
        '
        Me.btn_Video1.Image = My.Resources.Resources.Lernvideo_16
        Me.btn_Video1.Name = "btn_Video1"
        Me.btn_Video1.Text = "ButtonItem1"
        '
        'btn_Video2
        '
        Me.btn_Video2.Image = My.Resources.Resources.Lernvideo_16
        Me.btn_Video2.Name = "btn_Video2"
        Me.btn_Video2.Text = "ButtonItem2"
        '
        'btn_Video3
        '
        Me.btn_Video3.Image = My.Resources.Resources.Lernvideo_16
        Me.btn_Video3.Name = "btn_Video3"
        Me.btn_Video3.Text = "ButtonItem3"
        '
        'btn_Video4
        '
        Me.btn_Video4.Image = My.Resources.Resources.Lernvideo_16
        Me.btn_Video4.Name = "btn_Video4"
        Me.btn_Video4.Text = "ButtonItem4"
        '
        'btn_Video5
        '
        Me.btn_Video5.Image = My.Resources.Resources.Lernvideo_16
        Me.btn_Video5.Name = "btn_Video5"
        Me.btn_Video5.Text = "ButtonItem5"
        '
        'ItemContainer4
        '
        '
        '
        '
        Me.ItemContainer4.BackgroundStyle.Class = "RibbonFileMenuBottomContainer"
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.HorizontalItemAlignment = DevComponents.DotNetBar.eHorizontalItemsAlignment.Right
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Einstellungen, Me.ItemContainer6})
        '
        '
        '
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Einstellungen
        '
        Me.btn_Einstellungen.AlternateShortCutText = "Strg+E"
        Me.btn_Einstellungen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Einstellungen.Image = My.Resources.Resources.Einstellungen_161
        Me.btn_Einstellungen.Name = "btn_Einstellungen"
        Me.btn_Einstellungen.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlE)
        Me.btn_Einstellungen.SubItemsExpandWidth = 24
        Me.btn_Einstellungen.Text = "Einstellungen"
        '
        'ItemContainer6
        '
        '
        '
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Beenden})
        '
        '
        '
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Beenden
        '
        Me.btn_Beenden.AlternateShortCutText = "Alt+F4"
        Me.btn_Beenden.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Beenden.Image = My.Resources.Resources.Beenden_24x18
        Me.btn_Beenden.Name = "btn_Beenden"
        Me.btn_Beenden.SubItemsExpandWidth = 24
        Me.btn_Beenden.Text = "Beenden"
        '
        'RibbonTabItem1
        '
        Me.RibbonTabItem1.Checked = True
        Me.RibbonTabItem1.Name = "RibbonTabItem1"
        Me.RibbonTabItem1.Panel = Me.RibbonPanel1
        Me.RibbonTabItem1.Text = "Allgemein"
        '
        'RibbonTabItem2
        '
        Me.RibbonTabItem2.Name = "RibbonTabItem2"
        Me.RibbonTabItem2.Panel = Me.RibbonPanel2
        Me.RibbonTabItem2.Text = "Organisieren"
        '
        'RibbonTabItem3
        '
        Me.RibbonTabItem3.Name = "RibbonTabItem3"
        Me.RibbonTabItem3.Panel = Me.RibbonPanel3
        Me.RibbonTabItem3.Text = "Datensicherung und Import"
        '
        'lbl_DebugInfo
        '
        Me.lbl_DebugInfo.BackColor = System.Drawing.Color.Gold
        Me.lbl_DebugInfo.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DebugInfo.ForeColor = System.Drawing.Color.Black
        Me.lbl_DebugInfo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_DebugInfo.Name = "lbl_DebugInfo"
        Me.lbl_DebugInfo.PaddingRight = 4
        Me.lbl_DebugInfo.Text = "LabelItem1"
        Me.lbl_DebugInfo.TextAlignment = System.Drawing.StringAlignment.Far
        Me.lbl_DebugInfo.Visible = False
        Me.lbl_DebugInfo.Width = 120
        '
        'btn_Sprache
        '
        Me.btn_Sprache.AutoExpandOnClick = True
        Me.btn_Sprache.Image = My.Resources.Resources.flag_germany_16
        Me.btn_Sprache.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Sprache.Name = "btn_Sprache"
        Me.btn_Sprache.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Deutsch, Me.btn_Englisch})
        Me.btn_Sprache.Text = "ButtonItem1"
        '
        'btn_Deutsch
        '
        Me.btn_Deutsch.Image = My.Resources.Resources.flag_germany_16
        Me.btn_Deutsch.Name = "btn_Deutsch"
        Me.btn_Deutsch.Text = "Deutsch (German)"
        '
        'btn_Englisch
        '
        Me.btn_Englisch.Image = My.Resources.Resources.flag_usa_16
        Me.btn_Englisch.Name = "btn_Englisch"
        Me.btn_Englisch.Text = "English (Englisch)"
        '
        'btn_MainRibbonExpandChange
        '
        Me.btn_MainRibbonExpandChange.AlternateShortCutText = "Strg+F1"
        Me.btn_MainRibbonExpandChange.Image = My.Resources.Resources.Dreieck_Gelb_Hoch_16x12
        Me.btn_MainRibbonExpandChange.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_MainRibbonExpandChange.Name = "btn_MainRibbonExpandChange"
        '
        'btn_Hilfe1
        '
        Me.btn_Hilfe1.AlternateShortCutText = "F1"
        Me.btn_Hilfe1.Image = My.Resources.Resources.Hilfe_161
        Me.btn_Hilfe1.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Hilfe1.Name = "btn_Hilfe1"
        Me.btn_Hilfe1.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.btn_Hilfe1.Text = "Hilfethemen..."
        '
        'btn_EQ2
        '
        Me.btn_EQ2.AlternateShortCutText = "Strg+Q"
        Me.btn_EQ2.Image = My.Resources.Resources.Equalizer_16
        Me.btn_EQ2.Name = "btn_EQ2"
        Me.btn_EQ2.Text = "Equalizer"
        '
        'btn_Einstellungen2
        '
        Me.btn_Einstellungen2.AlternateShortCutText = "Strg+E"
        Me.btn_Einstellungen2.Image = My.Resources.Resources.Einstellungen_161
        Me.btn_Einstellungen2.Name = "btn_Einstellungen2"
        Me.btn_Einstellungen2.Text = "Einstellungen"
        '
        'btn_Stopp_CDs
        '
        Me.btn_Stopp_CDs.BeginGroup = True
        Me.btn_Stopp_CDs.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_CDs.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_CDs.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_CDs.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_CDs.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_CDs.Name = "btn_Stopp_CDs"
        Me.btn_Stopp_CDs.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_CDs.Text = "CD's"
        Me.btn_Stopp_CDs.Visible = False
        '
        'btn_Stopp_Bibliothek
        '
        Me.btn_Stopp_Bibliothek.BeginGroup = True
        Me.btn_Stopp_Bibliothek.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_Bibliothek.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_Bibliothek.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Bibliothek.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_Bibliothek.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_Bibliothek.Name = "btn_Stopp_Bibliothek"
        Me.btn_Stopp_Bibliothek.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Bibliothek.Text = "Bibliothek"
        Me.btn_Stopp_Bibliothek.Visible = False
        '
        'btn_Stopp_iTunes
        '
        Me.btn_Stopp_iTunes.BeginGroup = True
        Me.btn_Stopp_iTunes.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_iTunes.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_iTunes.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_iTunes.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_iTunes.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_iTunes.Name = "btn_Stopp_iTunes"
        Me.btn_Stopp_iTunes.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_iTunes.Text = "iTunes"
        Me.btn_Stopp_iTunes.Visible = False
        '
        'btn_Stopp_Geraete
        '
        Me.btn_Stopp_Geraete.BeginGroup = True
        Me.btn_Stopp_Geraete.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_Geraete.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_Geraete.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Geraete.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_Geraete.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_Geraete.Name = "btn_Stopp_Geraete"
        Me.btn_Stopp_Geraete.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Geraete.Text = "Geräte"
        Me.btn_Stopp_Geraete.Visible = False
        '
        'btn_Stopp_WMP
        '
        Me.btn_Stopp_WMP.BeginGroup = True
        Me.btn_Stopp_WMP.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_WMP.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_WMP.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_WMP.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_WMP.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_WMP.Name = "btn_Stopp_WMP"
        Me.btn_Stopp_WMP.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_WMP.Text = "Media Player"
        Me.btn_Stopp_WMP.Visible = False
        '
        'btn_Stopp_Jukebox
        '
        Me.btn_Stopp_Jukebox.BeginGroup = True
        Me.btn_Stopp_Jukebox.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Stopp_Jukebox.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_Jukebox.HoverImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Jukebox.Image = My.Resources.Resources.Stopp_Normal_16
        Me.btn_Stopp_Jukebox.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.btn_Stopp_Jukebox.Name = "btn_Stopp_Jukebox"
        Me.btn_Stopp_Jukebox.PressedImage = My.Resources.Resources.Stopp_Hot_16
        Me.btn_Stopp_Jukebox.Text = "Jukebox"
        Me.btn_Stopp_Jukebox.Visible = False
        '
        'BubbleBar1
        '
        Me.BubbleBar1.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Near
        Me.BubbleBar1.AntiAlias = True
        Me.BubbleBar1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.BubbleBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.BubbleBar1.ButtonBackAreaStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingBottom = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingLeft = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingRight = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingTop = 3
        Me.BubbleBar1.ImageSizeNormal = New System.Drawing.Size(32, 32)
        Me.BubbleBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BubbleBar1.Location = New System.Drawing.Point(3, 4)
        Me.BubbleBar1.MouseOverTabColors.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BubbleBar1.Name = "BubbleBar1"
        Me.BubbleBar1.SelectedTab = Me.BubbleBarTab1
        Me.BubbleBar1.SelectedTabColors.BorderColor = System.Drawing.Color.Black
        Me.BubbleBar1.ShowTooltips = False
        Me.BubbleBar1.Size = New System.Drawing.Size(244, 41)
        Me.BubbleBar1.TabIndex = 7
        '
        '
        '
        Me.BubbleBar1.Tabs.Add(Me.BubbleBarTab1)
        Me.BubbleBar1.TabsVisible = False
        Me.BubbleBar1.Text = "BubbleBar2"
        Me.BubbleBar1.TooltipFont = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'BubbleBarTab1
        '
        Me.BubbleBarTab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        '
        '
        '
        Me.BubbleBarTab1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        '
        '
        '
        Me.BubbleBarTab1.Buttons.AddRange(New DevComponents.DotNetBar.BubbleButton() {Me.BubbleButton_CDs, Me.BubbleButton_Bibliothek, Me.BubbleButton_Jukebox, Me.BubbleButton_WMP, Me.BubbleButton_iTunes, Me.BubbleButton_Geraete})
        '
        '
        '
        Me.BubbleBarTab1.DarkBorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        '
        '
        '
        Me.BubbleBarTab1.LightBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BubbleBarTab1.Name = "BubbleBarTab1"
        Me.BubbleBarTab1.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.BubbleBarTab1.Text = "BubbleBarTab1"
        Me.BubbleBarTab1.TextColor = System.Drawing.Color.Black
        '
        'BubbleButton_CDs
        '
        Me.BubbleButton_CDs.Image = My.Resources.Resources.Musik_CDs_32
        Me.BubbleButton_CDs.ImageLarge = My.Resources.Resources.Musik_CDs_48
        Me.BubbleButton_CDs.Name = "BubbleButton_CDs"
        Me.BubbleButton_CDs.TooltipText = "Musik-CD's"
        '
        'BubbleButton_Bibliothek
        '
        Me.BubbleButton_Bibliothek.Image = My.Resources.Resources.Musik_Dateien_32
        Me.BubbleButton_Bibliothek.ImageLarge = My.Resources.Resources.Musik_Dateien_48
        Me.BubbleButton_Bibliothek.Name = "BubbleButton_Bibliothek"
        Me.BubbleButton_Bibliothek.TooltipText = "Musik Bibliothek"
        '
        'BubbleButton_Jukebox
        '
        Me.BubbleButton_Jukebox.Image = My.Resources.Resources.Jukebox_32
        Me.BubbleButton_Jukebox.ImageLarge = My.Resources.Resources.Jukebox_48
        Me.BubbleButton_Jukebox.Name = "BubbleButton_Jukebox"
        Me.BubbleButton_Jukebox.TooltipText = "Jukebox"
        '
        'BubbleButton_WMP
        '
        Me.BubbleButton_WMP.Image = My.Resources.Resources.Windows_Media_Player_32
        Me.BubbleButton_WMP.ImageLarge = My.Resources.Resources.Windows_Media_Player_48
        Me.BubbleButton_WMP.Name = "BubbleButton_WMP"
        Me.BubbleButton_WMP.TooltipText = "Windows Media Player Bibliothek"
        '
        'BubbleButton_iTunes
        '
        Me.BubbleButton_iTunes.Image = My.Resources.Resources.iTunes_32
        Me.BubbleButton_iTunes.ImageLarge = My.Resources.Resources.iTunes_48
        Me.BubbleButton_iTunes.Name = "BubbleButton_iTunes"
        Me.BubbleButton_iTunes.TooltipText = "iTunes Bibliothek"
        '
        'BubbleButton_Geraete
        '
        Me.BubbleButton_Geraete.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.BubbleButton_Geraete.ImageLarge = My.Resources.Resources.iPhone_als_Icon_48
        Me.BubbleButton_Geraete.Name = "BubbleButton_Geraete"
        Me.BubbleButton_Geraete.TooltipText = "MP3-Player, iPod, iPhone, ..."
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "DotNetBar Bar (Bar1)"
        Me.Bar1.AccessibleName = "DotNetBar Bar"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Controls.Add(Me.lbl_Info1)
        Me.Bar1.Controls.Add(Me.BubbleBar1)
        Me.Bar1.Controls.Add(Me.pic_Anim)
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.Office2003
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem2, Me.ControlContainerItem1, Me.lbl_StatusInfo, Me.lbl_Kein_Internet, Me.lbl_iTunesSyncs, Me.ControlContainer_BGactivity, Me.lbl_VersionInfo})
        Me.Bar1.Location = New System.Drawing.Point(5, 743)
        Me.Bar1.MaximumSize = New System.Drawing.Size(6000, 45)
        Me.Bar1.MinimumSize = New System.Drawing.Size(45, 45)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(1196, 45)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.Bar1.TabIndex = 9
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Info1
        '
        Me.lbl_Info1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.lbl_Info1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Info1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_Info1.Location = New System.Drawing.Point(256, 4)
        Me.lbl_Info1.Name = "lbl_Info1"
        Me.lbl_Info1.Size = New System.Drawing.Size(32, 36)
        Me.lbl_Info1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_Info1.TabIndex = 8
        Me.lbl_Info1.Text = "lbl_Info1"
        '
        'pic_Anim
        '
        Me.pic_Anim.BackColor = System.Drawing.Color.Transparent
        Me.pic_Anim.Image = My.Resources.Resources.ajax_loader_SmallIndicator
        Me.pic_Anim.Location = New System.Drawing.Point(1101, 16)
        Me.pic_Anim.Name = "pic_Anim"
        Me.pic_Anim.Size = New System.Drawing.Size(16, 16)
        Me.pic_Anim.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_Anim.TabIndex = 17
        Me.pic_Anim.TabStop = False
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.BubbleBar1
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.BeginGroup = True
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'lbl_StatusInfo
        '
        Me.lbl_StatusInfo.BeginGroup = True
        Me.lbl_StatusInfo.Name = "lbl_StatusInfo"
        Me.lbl_StatusInfo.Text = "LabelItem1<br/>Test"
        Me.lbl_StatusInfo.WordWrap = True
        '
        'lbl_Kein_Internet
        '
        Me.lbl_Kein_Internet.BackColor = System.Drawing.Color.OrangeRed
        Me.lbl_Kein_Internet.BorderType = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.lbl_Kein_Internet.Image = My.Resources.Resources.Kein_Inet_32
        Me.lbl_Kein_Internet.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_Kein_Internet.Name = "lbl_Kein_Internet"
        Me.lbl_Kein_Internet.PaddingLeft = 8
        Me.lbl_Kein_Internet.PaddingRight = 12
        Me.lbl_Kein_Internet.Text = "<font color='Black'><b>Keine Internetverbindung!</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DNS " & _
    "Einträge falsch?, Internet-Security?, ...</font>"
        Me.lbl_Kein_Internet.Visible = False
        '
        'lbl_iTunesSyncs
        '
        Me.lbl_iTunesSyncs.BackColor = System.Drawing.Color.LemonChiffon
        Me.lbl_iTunesSyncs.BorderType = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.lbl_iTunesSyncs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_iTunesSyncs.ForeColor = System.Drawing.Color.Black
        Me.lbl_iTunesSyncs.Image = My.Resources.Resources.iTunes_32
        Me.lbl_iTunesSyncs.Name = "lbl_iTunesSyncs"
        Me.lbl_iTunesSyncs.PaddingLeft = 8
        Me.lbl_iTunesSyncs.PaddingRight = 8
        Me.lbl_iTunesSyncs.Text = "<b>Synchronization nearly finished...<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "</b>Don't disco" & _
    "nnect yet the device!"
        Me.lbl_iTunesSyncs.Visible = False
        Me.lbl_iTunesSyncs.Width = 270
        Me.lbl_iTunesSyncs.WordWrap = True
        '
        'ControlContainer_BGactivity
        '
        Me.ControlContainer_BGactivity.AllowItemResize = False
        Me.ControlContainer_BGactivity.BeginGroup = True
        Me.ControlContainer_BGactivity.Control = Me.pic_Anim
        Me.ControlContainer_BGactivity.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.ControlContainer_BGactivity.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainer_BGactivity.Name = "ControlContainer_BGactivity"
        Me.ControlContainer_BGactivity.Visible = False
        '
        'lbl_VersionInfo
        '
        Me.lbl_VersionInfo.BeginGroup = True
        Me.lbl_VersionInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_VersionInfo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_VersionInfo.Name = "lbl_VersionInfo"
        Me.lbl_VersionInfo.Text = "LabelItem1"
        Me.lbl_VersionInfo.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'tmr_Load
        '
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("", "", "", Nothing, Nothing, CType((DevComponents.DotNetBar.eTooltipColor.Gray Or DevComponents.DotNetBar.eTooltipColor.System), DevComponents.DotNetBar.eTooltipColor))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'tmr_WatchAll
        '
        Me.tmr_WatchAll.Interval = 750
        '
        'tmr_UpdateService
        '
        Me.tmr_UpdateService.Interval = 30000
        '
        'tmr_Close
        '
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackColor = System.Drawing.Color.Transparent
        Me.ProgressBarX1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.ProgressBarX1.BackgroundStyle.BackColor2 = System.Drawing.Color.Transparent
        Me.ProgressBarX1.BackgroundStyle.BackgroundImage = My.Resources.Resources.CD_archivieren_32
        Me.ProgressBarX1.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.FocusCuesEnabled = False
        Me.ProgressBarX1.Location = New System.Drawing.Point(314, 3)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(164, 40)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ProgressBarX1.TabIndex = 11
        Me.ProgressBarX1.Text = "ProgressBarX1"
        Me.ProgressBarX1.Value = 50
        '
        'tmr_LoadIndikator
        '
        Me.tmr_LoadIndikator.Interval = 250
        '
        'tmr_UpdateWMPDBdate
        '
        Me.tmr_UpdateWMPDBdate.Interval = 10000
        '
        'tmr_DragDropImport
        '
        '
        'tmr_FrmCDs_CDSListen
        '
        Me.tmr_FrmCDs_CDSListen.Interval = 333
        '
        'Panel_LoadIndikator
        '
        Me.Panel_LoadIndikator.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Panel_LoadIndikator.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_LoadIndikator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_LoadIndikator.Controls.Add(Me.Panel1)
        Me.Panel_LoadIndikator.Controls.Add(Me.Panel2)
        Me.Panel_LoadIndikator.Controls.Add(Me.ReflectionLabel1)
        Me.Panel_LoadIndikator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_LoadIndikator.Location = New System.Drawing.Point(5, 155)
        Me.Panel_LoadIndikator.Name = "Panel_LoadIndikator"
        Me.Panel_LoadIndikator.Padding = New System.Windows.Forms.Padding(32)
        Me.Panel_LoadIndikator.Size = New System.Drawing.Size(1196, 588)
        Me.Panel_LoadIndikator.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.LabelX3)
        Me.Panel1.Controls.Add(Me.LabelX2)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(224, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 25, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(940, 467)
        Me.Panel1.TabIndex = 2
        '
        'LabelX3
        '
        '
        '
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.Location = New System.Drawing.Point(0, 81)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 20
        Me.LabelX3.Size = New System.Drawing.Size(940, 24)
        Me.LabelX3.TabIndex = 2
        Me.LabelX3.Text = "wird geladen..."
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX2.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.Location = New System.Drawing.Point(0, 49)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 20
        Me.LabelX2.Size = New System.Drawing.Size(940, 32)
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "Musik-CD's"
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(0, 25)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 20
        Me.LabelX1.Size = New System.Drawing.Size(940, 24)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Bereich"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.ReflectionImage1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(32, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(192, 467)
        Me.Panel2.TabIndex = 3
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReflectionImage1.Image = My.Resources.Resources.MainIcon_hell_128
        Me.ReflectionImage1.Location = New System.Drawing.Point(0, 0)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(192, 212)
        Me.ReflectionImage1.TabIndex = 1
        '
        'ReflectionLabel1
        '
        Me.ReflectionLabel1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionLabel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ReflectionLabel1.Location = New System.Drawing.Point(32, 499)
        Me.ReflectionLabel1.Name = "ReflectionLabel1"
        Me.ReflectionLabel1.Size = New System.Drawing.Size(1132, 57)
        Me.ReflectionLabel1.TabIndex = 0
        Me.ReflectionLabel1.Text = "<div align='right'><font size='+4' color='Firebrick'><b>Audio-CD-Archiv v7</b></f" & _
            "ont></div>"
        '
        'GridPrinter
        '
        Me.GridPrinter.BackColor = System.Drawing.Color.Transparent
        Me.GridPrinter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GridPrinter.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GridPrinter.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.GridPrinter.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.GridPrinter.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.GridPrinter.ForeColor = System.Drawing.Color.Black
        Me.GridPrinter.Location = New System.Drawing.Point(219, 320)
        Me.GridPrinter.MinimumSize = New System.Drawing.Size(600, 300)
        Me.GridPrinter.Name = "GridPrinter"
        Me.GridPrinter.Rows.Count = 3
        Me.GridPrinter.Rows.DefaultSize = 22
        Me.GridPrinter.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.GridPrinter.Size = New System.Drawing.Size(628, 352)
        Me.GridPrinter.StyleInfo = resources.GetString("GridPrinter.StyleInfo")
        Me.GridPrinter.TabIndex = 13
        Me.GridPrinter.Tree.NodeImageCollapsed = My.Resources.Resources.GridNodeCollapsed
        Me.GridPrinter.Tree.NodeImageExpanded = My.Resources.Resources.GridNodeExpanded
        Me.GridPrinter.Visible = False
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'tmr_Messenger
        '
        Me.tmr_Messenger.Interval = 10
        '
        'tmr_RemoteAction
        '
        Me.tmr_RemoteAction.Interval = 10
        '
        'tmr_ZeigeRegistrieung
        '
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1206, 790)
        Me.Controls.Add(Me.GridPrinter)
        Me.Controls.Add(Me.Panel_LoadIndikator)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.RibbonControlMain)
        Me.DoubleBuffered = False
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1015, 766)
        Me.Name = "frmMain"
        Me.Text = "Audio-CD-Archiv v7"
        Me.RibbonControlMain.ResumeLayout(False)
        Me.RibbonControlMain.PerformLayout()
        Me.RibbonPanel1.ResumeLayout(False)
        Me.RibbonPanel3.ResumeLayout(False)
        Me.RibbonPanel2.ResumeLayout(False)
        CType(Me.BubbleBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Bar1.ResumeLayout(False)
        Me.Bar1.PerformLayout()
        CType(Me.pic_Anim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_LoadIndikator.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.GridPrinter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
