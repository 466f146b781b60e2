Partial Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CDvonHand))
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.lbl_Statusinfo = New DevComponents.DotNetBar.LabelItem()
        Me.Panel_Uebernehmen = New System.Windows.Forms.Panel()
        Me.Panel_CDPlayer = New System.Windows.Forms.Panel()
        Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio()
        Me.lbl_CDPlayTitel = New DevComponents.DotNetBar.LabelX()
        Me.pic_VU = New System.Windows.Forms.PictureBox()
        Me.lbl_CDPlayPosition = New DevComponents.DotNetBar.LabelX()
        Me.pic_Spectrum = New System.Windows.Forms.PictureBox()
        Me.btn_Stopp_CDPlayer = New DevComponents.DotNetBar.ButtonX()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btn_Hilfe = New DevComponents.DotNetBar.ButtonX()
        Me.btn_CDuebernehmen = New DevComponents.DotNetBar.ButtonX()
        Me.btn_CDuebernehmen2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Close = New DevComponents.DotNetBar.ButtonX()
        Me.Panel_CDInfo = New System.Windows.Forms.Panel()
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel_unsichtbar = New System.Windows.Forms.Panel()
        Me.MaskedTextBox1 = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TableLayoutPanel1 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Artist = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Album = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cbo_Genre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.cbo_Kategorie = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Notiz = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX23 = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Bewertung = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chk_Wunschliste = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_inBesitz = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_Sampler = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_MaxiCD = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Nummer1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.num_Nummer2 = New DevComponents.Editors.DoubleInput()
        Me.btn_Refresh_KateCombo = New DevComponents.DotNetBar.ButtonX()
        Me.num_Jahr = New DevComponents.Editors.DoubleInput()
        Me.LabelX39 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Bezeichnung = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TabItem_Allgemein = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel17 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TableLayoutPanel_DoubleBuffered2 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.LabelX27 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX28 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX29 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX30 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX31 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX32 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX33 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX34 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX35 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Kaufdatum = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Bezugsquelle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Releasedate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX5 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX6 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX7 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX8 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX9 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.num_Kaufpreis = New DevComponents.Editors.DoubleInput()
        Me.TabItem15 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.TableLayoutPanel_DoubleBuffered1 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX()
        Me.txt_EAN = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_AufbewOrt = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Herausgeber = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Komponist = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Dirigent = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Orchester = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Choere = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX22 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Solisten = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TabItem_Mehr = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_CoverAdd = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CoverRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.cbo_AnzTracks = New DevComponents.DotNetBar.ComboBoxItem()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.tmr_Playing = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Uebernehmen.SuspendLayout()
        Me.Panel_CDPlayer.SuspendLayout()
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel_CDInfo.SuspendLayout()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel_unsichtbar.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.num_Nummer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_Jahr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel17.SuspendLayout()
        Me.TableLayoutPanel_DoubleBuffered2.SuspendLayout()
        CType(Me.num_Kaufpreis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel2.SuspendLayout()
        Me.TableLayoutPanel_DoubleBuffered1.SuspendLayout()
        Me.RibbonBar1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "DotNetBar Bar (Bar1)"
        Me.Bar1.AccessibleName = "DotNetBar Bar"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.StatusBar
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.GrabHandleStyle = DevComponents.DotNetBar.eGrabHandleStyle.ResizeHandle
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Statusinfo})
        Me.Bar1.Location = New System.Drawing.Point(0, 683)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(999, 21)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Bar1.TabIndex = 2
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Statusinfo
        '
        Me.lbl_Statusinfo.Image = My.Resources.Resources.Info_16
        Me.lbl_Statusinfo.Name = "lbl_Statusinfo"
        Me.lbl_Statusinfo.Text = "Initialisieren..."
        '
        'Panel_Uebernehmen
        '
        Me.Panel_Uebernehmen.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.Panel_Uebernehmen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_Uebernehmen.Controls.Add(Me.Panel_CDPlayer)
        Me.Panel_Uebernehmen.Controls.Add(Me.Panel4)
        Me.Panel_Uebernehmen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Uebernehmen.Location = New System.Drawing.Point(0, 596)
        Me.Panel_Uebernehmen.Name = "Panel_Uebernehmen"
        Me.Panel_Uebernehmen.Size = New System.Drawing.Size(999, 87)
        Me.Panel_Uebernehmen.TabIndex = 4
        '
        'Panel_CDPlayer
        '
        Me.Panel_CDPlayer.BackColor = System.Drawing.Color.Transparent
        Me.Panel_CDPlayer.Controls.Add(Me.AudioDjStudio1)
        Me.Panel_CDPlayer.Controls.Add(Me.lbl_CDPlayTitel)
        Me.Panel_CDPlayer.Controls.Add(Me.pic_VU)
        Me.Panel_CDPlayer.Controls.Add(Me.lbl_CDPlayPosition)
        Me.Panel_CDPlayer.Controls.Add(Me.pic_Spectrum)
        Me.Panel_CDPlayer.Controls.Add(Me.btn_Stopp_CDPlayer)
        Me.Panel_CDPlayer.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_CDPlayer.Location = New System.Drawing.Point(0, 0)
        Me.Panel_CDPlayer.Name = "Panel_CDPlayer"
        Me.Panel_CDPlayer.Size = New System.Drawing.Size(384, 87)
        Me.Panel_CDPlayer.TabIndex = 37
        Me.Panel_CDPlayer.Visible = False
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.vbErrorNone
        Me.AudioDjStudio1.Location = New System.Drawing.Point(224, 19)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 35
        '
        'lbl_CDPlayTitel
        '
        Me.lbl_CDPlayTitel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_CDPlayTitel.ForeColor = System.Drawing.Color.Black
        Me.lbl_CDPlayTitel.Location = New System.Drawing.Point(4, 4)
        Me.lbl_CDPlayTitel.Name = "lbl_CDPlayTitel"
        Me.lbl_CDPlayTitel.Size = New System.Drawing.Size(280, 20)
        Me.lbl_CDPlayTitel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_CDPlayTitel.TabIndex = 2
        Me.lbl_CDPlayTitel.Text = "LabelX7"
        Me.lbl_CDPlayTitel.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_CDPlayTitel.WordWrap = True
        '
        'pic_VU
        '
        Me.pic_VU.Location = New System.Drawing.Point(8, 88)
        Me.pic_VU.Name = "pic_VU"
        Me.pic_VU.Size = New System.Drawing.Size(92, 48)
        Me.pic_VU.TabIndex = 34
        Me.pic_VU.TabStop = False
        Me.pic_VU.Visible = False
        '
        'lbl_CDPlayPosition
        '
        Me.lbl_CDPlayPosition.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_CDPlayPosition.ForeColor = System.Drawing.Color.Black
        Me.lbl_CDPlayPosition.Location = New System.Drawing.Point(288, 4)
        Me.lbl_CDPlayPosition.Name = "lbl_CDPlayPosition"
        Me.lbl_CDPlayPosition.Size = New System.Drawing.Size(92, 20)
        Me.lbl_CDPlayPosition.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_CDPlayPosition.TabIndex = 1
        Me.lbl_CDPlayPosition.Text = "12:00 / (12:00)"
        Me.lbl_CDPlayPosition.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'pic_Spectrum
        '
        Me.pic_Spectrum.Location = New System.Drawing.Point(8, 28)
        Me.pic_Spectrum.Name = "pic_Spectrum"
        Me.pic_Spectrum.Size = New System.Drawing.Size(256, 48)
        Me.pic_Spectrum.TabIndex = 33
        Me.pic_Spectrum.TabStop = False
        '
        'btn_Stopp_CDPlayer
        '
        Me.btn_Stopp_CDPlayer.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Stopp_CDPlayer.BackColor = System.Drawing.Color.Transparent
        Me.btn_Stopp_CDPlayer.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_Stopp_CDPlayer.FocusCuesEnabled = False
        Me.btn_Stopp_CDPlayer.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_CDPlayer.HoverImage = My.Resources.Resources.Stopp7_Hot_55
        Me.btn_Stopp_CDPlayer.Image = My.Resources.Resources.Stopp7_Normal_55
        Me.btn_Stopp_CDPlayer.Location = New System.Drawing.Point(296, 28)
        Me.btn_Stopp_CDPlayer.Name = "btn_Stopp_CDPlayer"
        Me.btn_Stopp_CDPlayer.PressedImage = My.Resources.Resources.Stopp7_Pressed_55
        Me.btn_Stopp_CDPlayer.Size = New System.Drawing.Size(64, 56)
        Me.btn_Stopp_CDPlayer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Stopp_CDPlayer.TabIndex = 0
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.btn_Hilfe)
        Me.Panel4.Controls.Add(Me.btn_CDuebernehmen)
        Me.Panel4.Controls.Add(Me.btn_Close)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(580, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(419, 87)
        Me.Panel4.TabIndex = 1
        '
        'btn_Hilfe
        '
        Me.btn_Hilfe.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Hilfe.BackColor = System.Drawing.Color.Transparent
        Me.btn_Hilfe.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_Hilfe.FocusCuesEnabled = False
        Me.btn_Hilfe.Image = My.Resources.Resources.Hilfe_24
        Me.btn_Hilfe.Location = New System.Drawing.Point(20, 4)
        Me.btn_Hilfe.Name = "btn_Hilfe"
        Me.btn_Hilfe.Size = New System.Drawing.Size(32, 32)
        Me.btn_Hilfe.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Hilfe.TabIndex = 17
        '
        'btn_CDuebernehmen
        '
        Me.btn_CDuebernehmen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_CDuebernehmen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_CDuebernehmen.Enabled = False
        Me.btn_CDuebernehmen.FocusCuesEnabled = False
        Me.btn_CDuebernehmen.Location = New System.Drawing.Point(116, 40)
        Me.btn_CDuebernehmen.Name = "btn_CDuebernehmen"
        Me.btn_CDuebernehmen.Size = New System.Drawing.Size(288, 32)
        Me.btn_CDuebernehmen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_CDuebernehmen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDuebernehmen2})
        Me.btn_CDuebernehmen.TabIndex = 1
        Me.btn_CDuebernehmen.Text = "<div align='center'>CD ins Archiv <b>übernehmen</b> " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und schließen</div>"
        '
        'btn_CDuebernehmen2
        '
        Me.btn_CDuebernehmen2.GlobalItem = False
        Me.btn_CDuebernehmen2.Name = "btn_CDuebernehmen2"
        Me.btn_CDuebernehmen2.Text = "<div align='center'>CD ins Archiv <b>übernehmen</b> und neue CD</div>"
        '
        'btn_Close
        '
        Me.btn_Close.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Close.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Close.FocusCuesEnabled = False
        Me.btn_Close.Image = My.Resources.Resources.Kreuz_Schwarz_1
        Me.btn_Close.Location = New System.Drawing.Point(16, 40)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(92, 32)
        Me.btn_Close.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.btn_Close.TabIndex = 0
        Me.btn_Close.Text = "Schließen"
        '
        'Panel_CDInfo
        '
        Me.Panel_CDInfo.BackgroundImage = My.Resources.Resources.Office2007WizardBack
        Me.Panel_CDInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_CDInfo.Controls.Add(Me.Grid1)
        Me.Panel_CDInfo.Controls.Add(Me.Panel5)
        Me.Panel_CDInfo.Controls.Add(Me.TabControl1)
        Me.Panel_CDInfo.Controls.Add(Me.RibbonBar1)
        Me.Panel_CDInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_CDInfo.Location = New System.Drawing.Point(0, 0)
        Me.Panel_CDInfo.Name = "Panel_CDInfo"
        Me.Panel_CDInfo.Size = New System.Drawing.Size(999, 596)
        Me.Panel_CDInfo.TabIndex = 6
        '
        'Grid1
        '
        Me.Grid1.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid1.BackColor = System.Drawing.Color.Transparent
        Me.Grid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid1.ColumnInfo = "5,1,0,0,0,110,Columns:"
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.EditOptions = CType(122, C1.Win.C1FlexGrid.EditFlags)
        Me.Grid1.ForeColor = System.Drawing.Color.Black
        Me.Grid1.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.Grid1.Location = New System.Drawing.Point(160, 236)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows.Count = 1
        Me.Grid1.Rows.DefaultSize = 22
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.Grid1.Size = New System.Drawing.Size(839, 360)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 4
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.Panel_unsichtbar)
        Me.Panel5.Controls.Add(Me.ReflectionImage1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 236)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(160, 360)
        Me.Panel5.TabIndex = 3
        '
        'Panel_unsichtbar
        '
        Me.Panel_unsichtbar.Controls.Add(Me.MaskedTextBox1)
        Me.Panel_unsichtbar.Location = New System.Drawing.Point(8, 236)
        Me.Panel_unsichtbar.Name = "Panel_unsichtbar"
        Me.Panel_unsichtbar.Size = New System.Drawing.Size(96, 100)
        Me.Panel_unsichtbar.TabIndex = 14
        Me.Panel_unsichtbar.Visible = False
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.AntiAlias = True
        '
        '
        '
        Me.MaskedTextBox1.BackgroundStyle.Class = "TextBoxBorder"
        Me.MaskedTextBox1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.MaskedTextBox1.BeepOnError = True
        Me.MaskedTextBox1.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.IncludeLiterals
        Me.MaskedTextBox1.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Default
        Me.MaskedTextBox1.Location = New System.Drawing.Point(16, 52)
        Me.MaskedTextBox1.Mask = "##0:00"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(48, 23)
        Me.MaskedTextBox1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.MaskedTextBox1.TabIndex = 9
        Me.MaskedTextBox1.Text = ""
        Me.MaskedTextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MaskedTextBox1.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludeLiterals
        '
        'ReflectionImage1
        '
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReflectionImage1.Location = New System.Drawing.Point(0, 0)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(160, 268)
        Me.ReflectionImage1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabControl1.CanReorderTabs = True
        Me.TabControl1.Controls.Add(Me.TabControlPanel1)
        Me.TabControl1.Controls.Add(Me.TabControlPanel17)
        Me.TabControl1.Controls.Add(Me.TabControlPanel2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 68)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.SelectedTabIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(999, 168)
        Me.TabControl1.Style = DevComponents.DotNetBar.eTabStripStyle.Metro
        Me.TabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.TabControl1.TabIndex = 2
        Me.TabControl1.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl1.Tabs.Add(Me.TabItem_Allgemein)
        Me.TabControl1.Tabs.Add(Me.TabItem_Mehr)
        Me.TabControl1.Tabs.Add(Me.TabItem15)
        Me.TabControl1.Text = "TabControl1"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(33, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(966, 168)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_Allgemein
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 9
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX4, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX5, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX6, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX8, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txt_Artist, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txt_Album, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cbo_Genre, 8, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cbo_Kategorie, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX9, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txt_Notiz, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX23, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cbo_Bewertung, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 8, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX12, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txt_Nummer1, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX10, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.num_Nummer2, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btn_Refresh_KateCombo, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.num_Jahr, 8, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelX39, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txt_Bezeichnung, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(964, 166)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LabelX7
        '
        Me.LabelX7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Image = My.Resources.Resources.Kategorie_16
        Me.LabelX7.Location = New System.Drawing.Point(3, 138)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(104, 21)
        Me.LabelX7.TabIndex = 11
        Me.LabelX7.Text = "Kategorie:"
        '
        'LabelX4
        '
        Me.LabelX4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Image = My.Resources.Resources.WMP_Interpret_16
        Me.LabelX4.Location = New System.Drawing.Point(3, 30)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(104, 21)
        Me.LabelX4.TabIndex = 0
        Me.LabelX4.Text = "Interpret:"
        '
        'LabelX5
        '
        Me.LabelX5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Image = My.Resources.Resources.WMP_Album_16
        Me.LabelX5.Location = New System.Drawing.Point(3, 57)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(104, 21)
        Me.LabelX5.TabIndex = 1
        Me.LabelX5.Text = "Album:"
        '
        'LabelX6
        '
        Me.LabelX6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Image = My.Resources.Resources.WMP_Genre_16
        Me.LabelX6.Location = New System.Drawing.Point(739, 30)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(64, 21)
        Me.LabelX6.TabIndex = 2
        Me.LabelX6.Text = "Genre:"
        '
        'LabelX8
        '
        Me.LabelX8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Image = My.Resources.Resources.WMP_Jahr_16
        Me.LabelX8.Location = New System.Drawing.Point(739, 57)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(64, 21)
        Me.LabelX8.TabIndex = 3
        Me.LabelX8.Text = "Jahr:"
        '
        'txt_Artist
        '
        Me.txt_Artist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Artist.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Artist.Border.Class = "TextBoxBorder"
        Me.txt_Artist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.txt_Artist, 5)
        Me.txt_Artist.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Artist, True)
        Me.txt_Artist.Location = New System.Drawing.Point(113, 30)
        Me.txt_Artist.MaxLength = 230
        Me.txt_Artist.Name = "txt_Artist"
        Me.txt_Artist.Size = New System.Drawing.Size(610, 23)
        Me.txt_Artist.TabIndex = 0
        Me.txt_Artist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Artist.WatermarkText = "Interpret"
        '
        'txt_Album
        '
        Me.txt_Album.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Album.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Album.Border.Class = "TextBoxBorder"
        Me.txt_Album.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.txt_Album, 5)
        Me.txt_Album.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Album.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Album, True)
        Me.txt_Album.Location = New System.Drawing.Point(113, 57)
        Me.txt_Album.MaxLength = 230
        Me.txt_Album.Name = "txt_Album"
        Me.txt_Album.Size = New System.Drawing.Size(610, 23)
        Me.txt_Album.TabIndex = 1
        Me.txt_Album.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Album.WatermarkText = "Album"
        '
        'cbo_Genre
        '
        Me.cbo_Genre.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbo_Genre.DisplayMember = "Text"
        Me.cbo_Genre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Genre.FocusCuesEnabled = False
        Me.cbo_Genre.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Genre, True)
        Me.cbo_Genre.ItemHeight = 17
        Me.cbo_Genre.Location = New System.Drawing.Point(809, 30)
        Me.cbo_Genre.MaxLength = 230
        Me.cbo_Genre.Name = "cbo_Genre"
        Me.cbo_Genre.Size = New System.Drawing.Size(152, 23)
        Me.cbo_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Genre.TabIndex = 2
        Me.cbo_Genre.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Genre.WatermarkText = "Genre"
        '
        'cbo_Kategorie
        '
        Me.cbo_Kategorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbo_Kategorie.BackColor = System.Drawing.SystemColors.Window
        Me.cbo_Kategorie.BackgroundStyle.Class = "TextBoxBorder"
        Me.cbo_Kategorie.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.cbo_Kategorie.ButtonDropDown.Visible = True
        Me.cbo_Kategorie.DropDownHeight = 500
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Kategorie, True)
        Me.cbo_Kategorie.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.cbo_Kategorie.Location = New System.Drawing.Point(113, 138)
        Me.cbo_Kategorie.Name = "cbo_Kategorie"
        Me.cbo_Kategorie.Size = New System.Drawing.Size(307, 23)
        Me.cbo_Kategorie.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Kategorie.TabIndex = 18
        Me.cbo_Kategorie.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Kategorie.WatermarkText = "Kategorie"
        '
        'LabelX9
        '
        Me.LabelX9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Image = My.Resources.Resources.WMP_Notiz_16
        Me.LabelX9.Location = New System.Drawing.Point(3, 84)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(104, 21)
        Me.LabelX9.TabIndex = 8
        Me.LabelX9.Text = "Notiz:"
        '
        'txt_Notiz
        '
        Me.txt_Notiz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Notiz.BackColor = System.Drawing.Color.Ivory
        '
        '
        '
        Me.txt_Notiz.Border.Class = "TextBoxBorder"
        Me.txt_Notiz.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.txt_Notiz, 2)
        Me.txt_Notiz.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Notiz, True)
        Me.txt_Notiz.Location = New System.Drawing.Point(113, 84)
        Me.txt_Notiz.MaxLength = 230
        Me.txt_Notiz.Multiline = True
        Me.txt_Notiz.Name = "txt_Notiz"
        Me.TableLayoutPanel1.SetRowSpan(Me.txt_Notiz, 2)
        Me.txt_Notiz.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Notiz.Size = New System.Drawing.Size(339, 48)
        Me.txt_Notiz.TabIndex = 4
        Me.txt_Notiz.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Notiz.WatermarkText = "Notiz zu dieser CD"
        '
        'LabelX23
        '
        Me.LabelX23.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX23.ForeColor = System.Drawing.Color.Black
        Me.LabelX23.Image = My.Resources.Resources.WMP_Bewertung_16
        Me.LabelX23.Location = New System.Drawing.Point(468, 84)
        Me.LabelX23.Name = "LabelX23"
        Me.LabelX23.Size = New System.Drawing.Size(99, 21)
        Me.LabelX23.TabIndex = 17
        Me.LabelX23.Text = "Bewertung:"
        '
        'cbo_Bewertung
        '
        Me.cbo_Bewertung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbo_Bewertung.DisplayMember = "Text"
        Me.cbo_Bewertung.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Bewertung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Bewertung.FocusCuesEnabled = False
        Me.cbo_Bewertung.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Bewertung, True)
        Me.cbo_Bewertung.ItemHeight = 17
        Me.cbo_Bewertung.Location = New System.Drawing.Point(573, 84)
        Me.cbo_Bewertung.Name = "cbo_Bewertung"
        Me.cbo_Bewertung.Size = New System.Drawing.Size(150, 23)
        Me.cbo_Bewertung.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.cbo_Bewertung.TabIndex = 5
        Me.cbo_Bewertung.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Bewertung.WatermarkText = "Bewertung"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.chk_Wunschliste)
        Me.Panel6.Controls.Add(Me.chk_inBesitz)
        Me.Panel6.Controls.Add(Me.chk_Sampler)
        Me.Panel6.Controls.Add(Me.chk_MaxiCD)
        Me.Panel6.Location = New System.Drawing.Point(809, 84)
        Me.Panel6.Name = "Panel6"
        Me.TableLayoutPanel1.SetRowSpan(Me.Panel6, 3)
        Me.Panel6.Size = New System.Drawing.Size(152, 79)
        Me.Panel6.TabIndex = 10
        '
        'chk_Wunschliste
        '
        Me.chk_Wunschliste.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Wunschliste.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Wunschliste.FocusCuesEnabled = False
        Me.chk_Wunschliste.Location = New System.Drawing.Point(0, 60)
        Me.chk_Wunschliste.Name = "chk_Wunschliste"
        Me.chk_Wunschliste.Size = New System.Drawing.Size(152, 20)
        Me.chk_Wunschliste.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Wunschliste.TabIndex = 3
        Me.chk_Wunschliste.Text = "CD auf meine Wunschliste"
        Me.chk_Wunschliste.TextColor = System.Drawing.Color.Black
        '
        'chk_inBesitz
        '
        Me.chk_inBesitz.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_inBesitz.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_inBesitz.FocusCuesEnabled = False
        Me.chk_inBesitz.Location = New System.Drawing.Point(0, 40)
        Me.chk_inBesitz.Name = "chk_inBesitz"
        Me.chk_inBesitz.Size = New System.Drawing.Size(152, 20)
        Me.chk_inBesitz.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_inBesitz.TabIndex = 2
        Me.chk_inBesitz.Text = "CD ist in meinem Besitz"
        Me.chk_inBesitz.TextColor = System.Drawing.Color.Black
        '
        'chk_Sampler
        '
        Me.chk_Sampler.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Sampler.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Sampler.FocusCuesEnabled = False
        Me.chk_Sampler.Location = New System.Drawing.Point(0, 20)
        Me.chk_Sampler.Name = "chk_Sampler"
        Me.chk_Sampler.Size = New System.Drawing.Size(152, 20)
        Me.chk_Sampler.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_Sampler.TabIndex = 1
        Me.chk_Sampler.Text = "Sampler"
        Me.chk_Sampler.TextColor = System.Drawing.Color.Black
        '
        'chk_MaxiCD
        '
        Me.chk_MaxiCD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_MaxiCD.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_MaxiCD.FocusCuesEnabled = False
        Me.chk_MaxiCD.Location = New System.Drawing.Point(0, 0)
        Me.chk_MaxiCD.Name = "chk_MaxiCD"
        Me.chk_MaxiCD.Size = New System.Drawing.Size(152, 20)
        Me.chk_MaxiCD.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.chk_MaxiCD.TabIndex = 0
        Me.chk_MaxiCD.Text = "Maxi-CD"
        Me.chk_MaxiCD.TextColor = System.Drawing.Color.Black
        '
        'LabelX12
        '
        Me.LabelX12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Image = My.Resources.Resources.WMP_Nummer_16
        Me.LabelX12.Location = New System.Drawing.Point(468, 111)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(99, 21)
        Me.LabelX12.TabIndex = 15
        Me.LabelX12.Text = "Ident-Nr.:"
        '
        'txt_Nummer1
        '
        Me.txt_Nummer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Nummer1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Nummer1.Border.Class = "TextBoxBorder"
        Me.txt_Nummer1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Nummer1.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Nummer1, True)
        Me.txt_Nummer1.Location = New System.Drawing.Point(573, 111)
        Me.txt_Nummer1.MaxLength = 230
        Me.txt_Nummer1.Name = "txt_Nummer1"
        Me.txt_Nummer1.Size = New System.Drawing.Size(150, 23)
        Me.txt_Nummer1.TabIndex = 14
        Me.txt_Nummer1.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Nummer1.WatermarkText = "Freie Nummer"
        '
        'LabelX10
        '
        Me.LabelX10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Image = My.Resources.Resources.WMP_Nummer_16
        Me.LabelX10.Location = New System.Drawing.Point(468, 138)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(99, 23)
        Me.LabelX10.TabIndex = 13
        Me.LabelX10.Text = "CD-Nummer:"
        '
        'num_Nummer2
        '
        Me.num_Nummer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.num_Nummer2.AntiAlias = True
        Me.num_Nummer2.BackColor = System.Drawing.Color.White
        Me.num_Nummer2.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Nummer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Nummer2.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Nummer2.ButtonClear.Visible = True
        Me.num_Nummer2.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Nummer2.DisabledBackColor = System.Drawing.Color.White
        Me.num_Nummer2.DisabledForeColor = System.Drawing.Color.Black
        Me.num_Nummer2.DisplayFormat = "############"
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Nummer2, True)
        Me.num_Nummer2.Increment = 1.0R
        Me.num_Nummer2.Location = New System.Drawing.Point(573, 138)
        Me.num_Nummer2.MinValue = 1.0R
        Me.num_Nummer2.Name = "num_Nummer2"
        Me.num_Nummer2.ShowUpDown = True
        Me.num_Nummer2.Size = New System.Drawing.Size(150, 23)
        Me.num_Nummer2.TabIndex = 16
        Me.num_Nummer2.Value = 1.0R
        Me.num_Nummer2.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Nummer2.WatermarkText = "Nummer (reine Zahl)"
        '
        'btn_Refresh_KateCombo
        '
        Me.btn_Refresh_KateCombo.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Refresh_KateCombo.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.btn_Refresh_KateCombo.FocusCuesEnabled = False
        Me.btn_Refresh_KateCombo.Image = My.Resources.Resources.Refresh_Blau_16
        Me.btn_Refresh_KateCombo.Location = New System.Drawing.Point(426, 138)
        Me.btn_Refresh_KateCombo.Name = "btn_Refresh_KateCombo"
        Me.btn_Refresh_KateCombo.Size = New System.Drawing.Size(23, 23)
        Me.btn_Refresh_KateCombo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Refresh_KateCombo.TabIndex = 19
        '
        'num_Jahr
        '
        Me.num_Jahr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.num_Jahr.AntiAlias = True
        Me.num_Jahr.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Jahr.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Jahr.ButtonClear.Visible = True
        Me.num_Jahr.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Jahr.DisplayFormat = "####"
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Jahr, True)
        Me.num_Jahr.Increment = 1.0R
        Me.num_Jahr.Location = New System.Drawing.Point(809, 57)
        Me.num_Jahr.MinValue = 1800.0R
        Me.num_Jahr.Name = "num_Jahr"
        Me.num_Jahr.ShowUpDown = True
        Me.num_Jahr.Size = New System.Drawing.Size(75, 23)
        Me.num_Jahr.TabIndex = 20
        Me.num_Jahr.Value = 1800.0R
        Me.num_Jahr.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Jahr.WatermarkText = "Jahr"
        '
        'LabelX39
        '
        Me.LabelX39.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX39.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX39.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX39.ForeColor = System.Drawing.Color.Black
        Me.LabelX39.Image = My.Resources.Resources.MainIcon_16a
        Me.LabelX39.Location = New System.Drawing.Point(3, 3)
        Me.LabelX39.Name = "LabelX39"
        Me.LabelX39.Size = New System.Drawing.Size(104, 21)
        Me.LabelX39.TabIndex = 21
        Me.LabelX39.Text = "Bezeichnung:"
        '
        'txt_Bezeichnung
        '
        Me.txt_Bezeichnung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Bezeichnung.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Bezeichnung.Border.Class = "TextBoxBorder"
        Me.txt_Bezeichnung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel1.SetColumnSpan(Me.txt_Bezeichnung, 8)
        Me.txt_Bezeichnung.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bezeichnung.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Bezeichnung, True)
        Me.txt_Bezeichnung.Location = New System.Drawing.Point(113, 3)
        Me.txt_Bezeichnung.MaxLength = 230
        Me.txt_Bezeichnung.Name = "txt_Bezeichnung"
        Me.txt_Bezeichnung.Size = New System.Drawing.Size(848, 23)
        Me.txt_Bezeichnung.TabIndex = 22
        Me.txt_Bezeichnung.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bezeichnung.WatermarkText = "Bezeichnung des Albums"
        '
        'TabItem_Allgemein
        '
        Me.TabItem_Allgemein.AttachedControl = Me.TabControlPanel1
        Me.TabItem_Allgemein.Image = My.Resources.Resources.No1_24
        Me.TabItem_Allgemein.Name = "TabItem_Allgemein"
        Me.TabItem_Allgemein.Text = ""
        '
        'TabControlPanel17
        '
        Me.TabControlPanel17.Controls.Add(Me.TableLayoutPanel_DoubleBuffered2)
        Me.TabControlPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel17.Location = New System.Drawing.Point(33, 0)
        Me.TabControlPanel17.Name = "TabControlPanel17"
        Me.TabControlPanel17.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel17.Size = New System.Drawing.Size(966, 168)
        Me.TabControlPanel17.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel17.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel17.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel17.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel17.TabIndex = 3
        Me.TabControlPanel17.TabItem = Me.TabItem15
        '
        'TableLayoutPanel_DoubleBuffered2
        '
        Me.TableLayoutPanel_DoubleBuffered2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel_DoubleBuffered2.ColumnCount = 5
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX27, 0, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX28, 0, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX29, 0, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX30, 0, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX31, 3, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX32, 3, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX33, 3, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX34, 3, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX35, 3, 4)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Kaufdatum, 1, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Bezugsquelle, 1, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Releasedate, 1, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.TextBoxX5, 4, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.TextBoxX6, 4, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.TextBoxX7, 4, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.TextBoxX8, 4, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.TextBoxX9, 4, 4)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.num_Kaufpreis, 1, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_DoubleBuffered2.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Name = "TableLayoutPanel_DoubleBuffered2"
        Me.TableLayoutPanel_DoubleBuffered2.RowCount = 5
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered2.Size = New System.Drawing.Size(964, 166)
        Me.TableLayoutPanel_DoubleBuffered2.TabIndex = 1
        '
        'LabelX27
        '
        Me.LabelX27.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX27.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX27.ForeColor = System.Drawing.Color.Black
        Me.LabelX27.Location = New System.Drawing.Point(3, 3)
        Me.LabelX27.Name = "LabelX27"
        Me.LabelX27.Size = New System.Drawing.Size(114, 21)
        Me.LabelX27.TabIndex = 0
        Me.LabelX27.Text = "Kaufdatum:"
        '
        'LabelX28
        '
        Me.LabelX28.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX28.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX28.ForeColor = System.Drawing.Color.Black
        Me.LabelX28.Location = New System.Drawing.Point(3, 30)
        Me.LabelX28.Name = "LabelX28"
        Me.LabelX28.Size = New System.Drawing.Size(114, 21)
        Me.LabelX28.TabIndex = 1
        Me.LabelX28.Text = "Bezugsquelle:"
        '
        'LabelX29
        '
        Me.LabelX29.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX29.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX29.ForeColor = System.Drawing.Color.Black
        Me.LabelX29.Location = New System.Drawing.Point(3, 57)
        Me.LabelX29.Name = "LabelX29"
        Me.LabelX29.Size = New System.Drawing.Size(114, 21)
        Me.LabelX29.TabIndex = 2
        Me.LabelX29.Text = "Kaufpreis:"
        '
        'LabelX30
        '
        Me.LabelX30.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX30.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX30.ForeColor = System.Drawing.Color.Black
        Me.LabelX30.Location = New System.Drawing.Point(3, 84)
        Me.LabelX30.Name = "LabelX30"
        Me.LabelX30.Size = New System.Drawing.Size(114, 21)
        Me.LabelX30.TabIndex = 3
        Me.LabelX30.Text = "Veröffentlicht am:"
        '
        'LabelX31
        '
        Me.LabelX31.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX31.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX31.ForeColor = System.Drawing.Color.Black
        Me.LabelX31.Location = New System.Drawing.Point(510, 3)
        Me.LabelX31.Name = "LabelX31"
        Me.LabelX31.Size = New System.Drawing.Size(94, 21)
        Me.LabelX31.TabIndex = 4
        Me.LabelX31.Text = "x:"
        Me.LabelX31.Visible = False
        '
        'LabelX32
        '
        Me.LabelX32.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX32.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX32.ForeColor = System.Drawing.Color.Black
        Me.LabelX32.Location = New System.Drawing.Point(510, 30)
        Me.LabelX32.Name = "LabelX32"
        Me.LabelX32.Size = New System.Drawing.Size(94, 21)
        Me.LabelX32.TabIndex = 5
        Me.LabelX32.Text = "x:"
        Me.LabelX32.Visible = False
        '
        'LabelX33
        '
        Me.LabelX33.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX33.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX33.ForeColor = System.Drawing.Color.Black
        Me.LabelX33.Location = New System.Drawing.Point(510, 57)
        Me.LabelX33.Name = "LabelX33"
        Me.LabelX33.Size = New System.Drawing.Size(94, 21)
        Me.LabelX33.TabIndex = 6
        Me.LabelX33.Text = "x:"
        Me.LabelX33.Visible = False
        '
        'LabelX34
        '
        Me.LabelX34.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX34.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX34.ForeColor = System.Drawing.Color.Black
        Me.LabelX34.Location = New System.Drawing.Point(510, 84)
        Me.LabelX34.Name = "LabelX34"
        Me.LabelX34.Size = New System.Drawing.Size(94, 21)
        Me.LabelX34.TabIndex = 7
        Me.LabelX34.Text = "x:"
        Me.LabelX34.Visible = False
        '
        'LabelX35
        '
        Me.LabelX35.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX35.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX35.ForeColor = System.Drawing.Color.Black
        Me.LabelX35.Location = New System.Drawing.Point(510, 111)
        Me.LabelX35.Name = "LabelX35"
        Me.LabelX35.Size = New System.Drawing.Size(94, 52)
        Me.LabelX35.TabIndex = 9
        Me.LabelX35.Text = "x:"
        Me.LabelX35.Visible = False
        '
        'txt_Kaufdatum
        '
        Me.txt_Kaufdatum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Kaufdatum.Border.Class = "TextBoxBorder"
        Me.txt_Kaufdatum.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Kaufdatum.ButtonCustom.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Kaufdatum, True)
        Me.txt_Kaufdatum.Location = New System.Drawing.Point(123, 3)
        Me.txt_Kaufdatum.MaxLength = 50
        Me.txt_Kaufdatum.Name = "txt_Kaufdatum"
        Me.txt_Kaufdatum.Size = New System.Drawing.Size(351, 23)
        Me.txt_Kaufdatum.TabIndex = 10
        Me.txt_Kaufdatum.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Kaufdatum.WatermarkText = "Kaufdatum"
        '
        'txt_Bezugsquelle
        '
        Me.txt_Bezugsquelle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Bezugsquelle.Border.Class = "TextBoxBorder"
        Me.txt_Bezugsquelle.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Bezugsquelle, True)
        Me.txt_Bezugsquelle.Location = New System.Drawing.Point(123, 30)
        Me.txt_Bezugsquelle.MaxLength = 230
        Me.txt_Bezugsquelle.Name = "txt_Bezugsquelle"
        Me.txt_Bezugsquelle.Size = New System.Drawing.Size(351, 23)
        Me.txt_Bezugsquelle.TabIndex = 11
        Me.txt_Bezugsquelle.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Bezugsquelle.WatermarkText = "Bezugsquelle (gekauft bei...)"
        '
        'txt_Releasedate
        '
        Me.txt_Releasedate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Releasedate.Border.Class = "TextBoxBorder"
        Me.txt_Releasedate.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Releasedate.ButtonCustom.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Releasedate, True)
        Me.txt_Releasedate.Location = New System.Drawing.Point(123, 84)
        Me.txt_Releasedate.MaxLength = 230
        Me.txt_Releasedate.Name = "txt_Releasedate"
        Me.txt_Releasedate.Size = New System.Drawing.Size(351, 23)
        Me.txt_Releasedate.TabIndex = 13
        Me.txt_Releasedate.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Releasedate.WatermarkText = "Datum der Veröffentlichung des Albums"
        '
        'TextBoxX5
        '
        Me.TextBoxX5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxX5.Border.Class = "TextBoxBorder"
        Me.TextBoxX5.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxX5, True)
        Me.TextBoxX5.Location = New System.Drawing.Point(610, 3)
        Me.TextBoxX5.MaxLength = 230
        Me.TextBoxX5.Name = "TextBoxX5"
        Me.TextBoxX5.Size = New System.Drawing.Size(351, 23)
        Me.TextBoxX5.TabIndex = 14
        Me.TextBoxX5.Visible = False
        Me.TextBoxX5.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxX5.WatermarkText = "..."
        '
        'TextBoxX6
        '
        Me.TextBoxX6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxX6.Border.Class = "TextBoxBorder"
        Me.TextBoxX6.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxX6, True)
        Me.TextBoxX6.Location = New System.Drawing.Point(610, 30)
        Me.TextBoxX6.MaxLength = 230
        Me.TextBoxX6.Name = "TextBoxX6"
        Me.TextBoxX6.Size = New System.Drawing.Size(351, 23)
        Me.TextBoxX6.TabIndex = 15
        Me.TextBoxX6.Visible = False
        Me.TextBoxX6.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxX6.WatermarkText = "..."
        '
        'TextBoxX7
        '
        Me.TextBoxX7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxX7.Border.Class = "TextBoxBorder"
        Me.TextBoxX7.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxX7, True)
        Me.TextBoxX7.Location = New System.Drawing.Point(610, 57)
        Me.TextBoxX7.MaxLength = 230
        Me.TextBoxX7.Name = "TextBoxX7"
        Me.TextBoxX7.Size = New System.Drawing.Size(351, 23)
        Me.TextBoxX7.TabIndex = 16
        Me.TextBoxX7.Visible = False
        Me.TextBoxX7.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxX7.WatermarkText = "..."
        '
        'TextBoxX8
        '
        Me.TextBoxX8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxX8.Border.Class = "TextBoxBorder"
        Me.TextBoxX8.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxX8, True)
        Me.TextBoxX8.Location = New System.Drawing.Point(610, 84)
        Me.TextBoxX8.MaxLength = 230
        Me.TextBoxX8.Name = "TextBoxX8"
        Me.TextBoxX8.Size = New System.Drawing.Size(351, 23)
        Me.TextBoxX8.TabIndex = 17
        Me.TextBoxX8.Visible = False
        Me.TextBoxX8.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxX8.WatermarkText = "..."
        '
        'TextBoxX9
        '
        Me.TextBoxX9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxX9.Border.Class = "TextBoxBorder"
        Me.TextBoxX9.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxX9, True)
        Me.TextBoxX9.Location = New System.Drawing.Point(610, 111)
        Me.TextBoxX9.MaxLength = 230
        Me.TextBoxX9.Name = "TextBoxX9"
        Me.TextBoxX9.Size = New System.Drawing.Size(351, 23)
        Me.TextBoxX9.TabIndex = 18
        Me.TextBoxX9.Visible = False
        Me.TextBoxX9.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxX9.WatermarkText = "..."
        '
        'num_Kaufpreis
        '
        Me.num_Kaufpreis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.num_Kaufpreis.AntiAlias = True
        Me.num_Kaufpreis.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Kaufpreis.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Kaufpreis.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Kaufpreis.ButtonClear.Visible = True
        Me.num_Kaufpreis.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Kaufpreis.DisplayFormat = "###########0.00"
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Kaufpreis, True)
        Me.num_Kaufpreis.Increment = 1.0R
        Me.num_Kaufpreis.Location = New System.Drawing.Point(123, 57)
        Me.num_Kaufpreis.MinValue = 1.0R
        Me.num_Kaufpreis.Name = "num_Kaufpreis"
        Me.num_Kaufpreis.ShowUpDown = True
        Me.num_Kaufpreis.Size = New System.Drawing.Size(117, 23)
        Me.num_Kaufpreis.TabIndex = 19
        Me.num_Kaufpreis.Value = 1.0R
        Me.num_Kaufpreis.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Kaufpreis.WatermarkText = "Kaufpreis"
        '
        'TabItem15
        '
        Me.TabItem15.AttachedControl = Me.TabControlPanel17
        Me.TabItem15.Image = My.Resources.Resources.No3_24
        Me.TabItem15.Name = "TabItem15"
        Me.TabItem15.Text = ""
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.TableLayoutPanel_DoubleBuffered1)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(33, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(966, 168)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Mehr
        '
        'TableLayoutPanel_DoubleBuffered1
        '
        Me.TableLayoutPanel_DoubleBuffered1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel_DoubleBuffered1.ColumnCount = 5
        Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX13, 0, 0)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX14, 0, 1)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX15, 0, 2)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX16, 0, 3)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX17, 3, 0)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX18, 3, 1)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX19, 3, 2)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX20, 3, 3)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_EAN, 1, 0)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_AufbewOrt, 1, 1)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Herausgeber, 1, 2)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Studio, 1, 3)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Komponist, 4, 0)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Dirigent, 4, 1)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Orchester, 4, 2)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Choere, 4, 3)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.LabelX22, 3, 4)
        Me.TableLayoutPanel_DoubleBuffered1.Controls.Add(Me.txt_Solisten, 4, 4)
        Me.TableLayoutPanel_DoubleBuffered1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_DoubleBuffered1.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel_DoubleBuffered1.Name = "TableLayoutPanel_DoubleBuffered1"
        Me.TableLayoutPanel_DoubleBuffered1.RowCount = 6
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered1.Size = New System.Drawing.Size(964, 166)
        Me.TableLayoutPanel_DoubleBuffered1.TabIndex = 0
        '
        'LabelX13
        '
        Me.LabelX13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.ForeColor = System.Drawing.Color.Black
        Me.LabelX13.Location = New System.Drawing.Point(3, 3)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(114, 21)
        Me.LabelX13.TabIndex = 0
        Me.LabelX13.Text = "EAN:"
        '
        'LabelX14
        '
        Me.LabelX14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Location = New System.Drawing.Point(3, 30)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(114, 21)
        Me.LabelX14.TabIndex = 1
        Me.LabelX14.Text = "Aufbewahrungsort:"
        '
        'LabelX15
        '
        Me.LabelX15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.ForeColor = System.Drawing.Color.Black
        Me.LabelX15.Location = New System.Drawing.Point(3, 57)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(114, 21)
        Me.LabelX15.TabIndex = 2
        Me.LabelX15.Text = "Herausgeber:"
        '
        'LabelX16
        '
        Me.LabelX16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.ForeColor = System.Drawing.Color.Black
        Me.LabelX16.Location = New System.Drawing.Point(3, 84)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(114, 21)
        Me.LabelX16.TabIndex = 3
        Me.LabelX16.Text = "Studio:"
        '
        'LabelX17
        '
        Me.LabelX17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(510, 3)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(94, 21)
        Me.LabelX17.TabIndex = 4
        Me.LabelX17.Text = "Komponisten:"
        '
        'LabelX18
        '
        Me.LabelX18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.ForeColor = System.Drawing.Color.Black
        Me.LabelX18.Location = New System.Drawing.Point(510, 30)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(94, 21)
        Me.LabelX18.TabIndex = 5
        Me.LabelX18.Text = "Dirigenten:"
        '
        'LabelX19
        '
        Me.LabelX19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.ForeColor = System.Drawing.Color.Black
        Me.LabelX19.Location = New System.Drawing.Point(510, 57)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.Size = New System.Drawing.Size(94, 21)
        Me.LabelX19.TabIndex = 6
        Me.LabelX19.Text = "Orchester:"
        '
        'LabelX20
        '
        Me.LabelX20.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.ForeColor = System.Drawing.Color.Black
        Me.LabelX20.Location = New System.Drawing.Point(510, 84)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.Size = New System.Drawing.Size(94, 21)
        Me.LabelX20.TabIndex = 7
        Me.LabelX20.Text = "Chöre:"
        '
        'txt_EAN
        '
        Me.txt_EAN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_EAN.Border.Class = "TextBoxBorder"
        Me.txt_EAN.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_EAN, True)
        Me.txt_EAN.Location = New System.Drawing.Point(123, 3)
        Me.txt_EAN.MaxLength = 230
        Me.txt_EAN.Name = "txt_EAN"
        Me.txt_EAN.Size = New System.Drawing.Size(351, 23)
        Me.txt_EAN.TabIndex = 10
        Me.txt_EAN.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_EAN.WatermarkText = "EAN"
        '
        'txt_AufbewOrt
        '
        Me.txt_AufbewOrt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_AufbewOrt.Border.Class = "TextBoxBorder"
        Me.txt_AufbewOrt.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_AufbewOrt, True)
        Me.txt_AufbewOrt.Location = New System.Drawing.Point(123, 30)
        Me.txt_AufbewOrt.MaxLength = 230
        Me.txt_AufbewOrt.Name = "txt_AufbewOrt"
        Me.txt_AufbewOrt.Size = New System.Drawing.Size(351, 23)
        Me.txt_AufbewOrt.TabIndex = 11
        Me.txt_AufbewOrt.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_AufbewOrt.WatermarkText = "Aufbewahrungsort"
        '
        'txt_Herausgeber
        '
        Me.txt_Herausgeber.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Herausgeber.Border.Class = "TextBoxBorder"
        Me.txt_Herausgeber.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Herausgeber, True)
        Me.txt_Herausgeber.Location = New System.Drawing.Point(123, 57)
        Me.txt_Herausgeber.MaxLength = 230
        Me.txt_Herausgeber.Name = "txt_Herausgeber"
        Me.txt_Herausgeber.Size = New System.Drawing.Size(351, 23)
        Me.txt_Herausgeber.TabIndex = 12
        Me.txt_Herausgeber.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Herausgeber.WatermarkText = "Herausgeber (Publisher)"
        '
        'txt_Studio
        '
        Me.txt_Studio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Studio.Border.Class = "TextBoxBorder"
        Me.txt_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Studio, True)
        Me.txt_Studio.Location = New System.Drawing.Point(123, 84)
        Me.txt_Studio.MaxLength = 230
        Me.txt_Studio.Name = "txt_Studio"
        Me.txt_Studio.Size = New System.Drawing.Size(351, 23)
        Me.txt_Studio.TabIndex = 13
        Me.txt_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Studio.WatermarkText = "Studio"
        '
        'txt_Komponist
        '
        Me.txt_Komponist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Komponist.Border.Class = "TextBoxBorder"
        Me.txt_Komponist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Komponist, True)
        Me.txt_Komponist.Location = New System.Drawing.Point(610, 3)
        Me.txt_Komponist.MaxLength = 230
        Me.txt_Komponist.Name = "txt_Komponist"
        Me.txt_Komponist.Size = New System.Drawing.Size(351, 23)
        Me.txt_Komponist.TabIndex = 14
        Me.txt_Komponist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Komponist.WatermarkText = "Komponist(en)"
        '
        'txt_Dirigent
        '
        Me.txt_Dirigent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Dirigent.Border.Class = "TextBoxBorder"
        Me.txt_Dirigent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Dirigent, True)
        Me.txt_Dirigent.Location = New System.Drawing.Point(610, 30)
        Me.txt_Dirigent.MaxLength = 230
        Me.txt_Dirigent.Name = "txt_Dirigent"
        Me.txt_Dirigent.Size = New System.Drawing.Size(351, 23)
        Me.txt_Dirigent.TabIndex = 15
        Me.txt_Dirigent.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Dirigent.WatermarkText = "Dirigent(en)"
        '
        'txt_Orchester
        '
        Me.txt_Orchester.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Orchester.Border.Class = "TextBoxBorder"
        Me.txt_Orchester.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Orchester, True)
        Me.txt_Orchester.Location = New System.Drawing.Point(610, 57)
        Me.txt_Orchester.MaxLength = 230
        Me.txt_Orchester.Name = "txt_Orchester"
        Me.txt_Orchester.Size = New System.Drawing.Size(351, 23)
        Me.txt_Orchester.TabIndex = 16
        Me.txt_Orchester.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Orchester.WatermarkText = "Orchester"
        '
        'txt_Choere
        '
        Me.txt_Choere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Choere.Border.Class = "TextBoxBorder"
        Me.txt_Choere.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Choere, True)
        Me.txt_Choere.Location = New System.Drawing.Point(610, 84)
        Me.txt_Choere.MaxLength = 230
        Me.txt_Choere.Name = "txt_Choere"
        Me.txt_Choere.Size = New System.Drawing.Size(351, 23)
        Me.txt_Choere.TabIndex = 17
        Me.txt_Choere.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Choere.WatermarkText = "Chor/Chöre"
        '
        'LabelX22
        '
        Me.LabelX22.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX22.ForeColor = System.Drawing.Color.Black
        Me.LabelX22.Location = New System.Drawing.Point(510, 111)
        Me.LabelX22.Name = "LabelX22"
        Me.LabelX22.Size = New System.Drawing.Size(94, 21)
        Me.LabelX22.TabIndex = 9
        Me.LabelX22.Text = "Solisten:"
        '
        'txt_Solisten
        '
        Me.txt_Solisten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Solisten.Border.Class = "TextBoxBorder"
        Me.txt_Solisten.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Solisten, True)
        Me.txt_Solisten.Location = New System.Drawing.Point(610, 111)
        Me.txt_Solisten.MaxLength = 230
        Me.txt_Solisten.Name = "txt_Solisten"
        Me.txt_Solisten.Size = New System.Drawing.Size(351, 23)
        Me.txt_Solisten.TabIndex = 18
        Me.txt_Solisten.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Solisten.WatermarkText = "Solist(en)"
        '
        'TabItem_Mehr
        '
        Me.TabItem_Mehr.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Mehr.Image = My.Resources.Resources.No2_24
        Me.TabItem_Mehr.Name = "TabItem_Mehr"
        Me.TabItem_Mehr.Text = ""
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = True
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Controls.Add(Me.RibbonBar3)
        Me.RibbonBar1.Controls.Add(Me.RibbonBar2)
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(999, 68)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar1.TabIndex = 5
        Me.RibbonBar1.Text = "RibbonBar1"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleVisible = False
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = True
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CoverAdd, Me.btn_CoverRemove})
        Me.RibbonBar3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(84, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(152, 68)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar3.TabIndex = 10001
        Me.RibbonBar3.Text = "Cover"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_CoverAdd
        '
        Me.btn_CoverAdd.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.TextOnlyAlways
        Me.btn_CoverAdd.Image = My.Resources.Resources.Folder_open_16
        Me.btn_CoverAdd.Name = "btn_CoverAdd"
        Me.btn_CoverAdd.SubItemsExpandWidth = 14
        Me.btn_CoverAdd.Text = "Coverbild einfügen..."
        '
        'btn_CoverRemove
        '
        Me.btn_CoverRemove.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.TextOnlyAlways
        Me.btn_CoverRemove.Enabled = False
        Me.btn_CoverRemove.Image = My.Resources.Resources.Entfernen_16
        Me.btn_CoverRemove.Name = "btn_CoverRemove"
        Me.btn_CoverRemove.SubItemsExpandWidth = 14
        Me.btn_CoverRemove.Text = "Coverbild entfernen"
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem1, Me.cbo_AnzTracks})
        Me.RibbonBar2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(84, 68)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar2.TabIndex = 10000
        Me.RibbonBar2.Text = "Tracks"
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'LabelItem1
        '
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Anzahl Tracks:"
        '
        'cbo_AnzTracks
        '
        Me.cbo_AnzTracks.Caption = "ComboBoxItem1"
        Me.cbo_AnzTracks.DropDownHeight = 400
        Me.cbo_AnzTracks.ItemHeight = 17
        Me.cbo_AnzTracks.Name = "cbo_AnzTracks"
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'tmr_Playing
        '
        Me.tmr_Playing.Interval = 333
        '
        'tmr_Load
        '
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'frm_CDvonHand
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(999, 704)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel_CDInfo)
        Me.Controls.Add(Me.Panel_Uebernehmen)
        Me.Controls.Add(Me.Bar1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1015, 720)
        Me.Name = "frm_CDvonHand"
        Me.Text = "CD von Hand eingeben"
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Uebernehmen.ResumeLayout(False)
        Me.Panel_CDPlayer.ResumeLayout(False)
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel_CDInfo.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel_unsichtbar.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.num_Nummer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Jahr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel17.ResumeLayout(False)
        Me.TableLayoutPanel_DoubleBuffered2.ResumeLayout(False)
        CType(Me.num_Kaufpreis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.TableLayoutPanel_DoubleBuffered1.ResumeLayout(False)
        Me.RibbonBar1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
