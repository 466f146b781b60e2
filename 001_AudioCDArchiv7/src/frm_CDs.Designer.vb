Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.RibbonBarMergeContainer1 = New DevComponents.DotNetBar.RibbonBarMergeContainer()
        Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar()
        Me.mnu_TitelWert = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_0 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_1 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_2 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_3 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_4 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_5 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_6 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_7 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_8 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_9 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_10 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_11 = New DevComponents.DotNetBar.ButtonItem()
        Me.lbl_PopupTitelInfo = New DevComponents.DotNetBar.LabelItem()
        Me.mnu_CDs = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDarchivieren2 = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_PlayInJukebox = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopien = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopie_Geraet = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopie_CD = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopie_iTunes = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopie_WMP = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kopie_Export = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Cover = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_Drucken = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_Speichern = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_InetSuche = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_AusDatei = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Coverbild_Scannen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_CDvollLoeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_CDohneMusikLoeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_MusikLoeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_SelAllCDs = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kategorien = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kate_Neu = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kate_Umbenennen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Kate_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_Titelliste = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_AlleFehlendenLyricsLaden = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_LyricNeuLaden = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDarchivieren3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Hoerprobe2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_MusikdateiZuordnen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_MusikdateienLoeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_KlingeltonEditor = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Tracklist = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_TrackAddAbove = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_TrackAddBelow = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_TracksNeuNummern = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_TrackRemove = New DevComponents.DotNetBar.ButtonItem()
        Me.LabelItem7 = New DevComponents.DotNetBar.LabelItem()
        Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer()
        Me.mnu_TTW_0a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_1a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_2a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_3a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_4a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_5a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_6a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_7a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_8a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_9a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_10a = New DevComponents.DotNetBar.ButtonItem()
        Me.mnu_TTW_11a = New DevComponents.DotNetBar.ButtonItem()
        Me.Kontext_Lyric = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_Cut = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_Copy = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_Paste = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_Print = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Lyr_SelAll = New DevComponents.DotNetBar.ButtonItem()
        Me.Lvw_CDs = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList50 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.Grid_FullTitleList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txt_Info1_Lyric = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.RibbonBar1 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_CDarchivieren = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDarchivieren4 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_MP3CDarchivieren = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDausInet = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDvonHand = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Kate_Neu = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Kate_Umbenennen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Kate_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_CDvollstLoeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDLoeschen_OhneMusik = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Loeschen_Musikdateien = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar4 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_PlayInJukebox = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar5 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Kopieren_Geraet = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Kopieren_CD = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Kopieren_iTunes = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Kopieren_WMP = New DevComponents.DotNetBar.ButtonItem()
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_Kopieren_Export = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar6 = New DevComponents.DotNetBar.RibbonBar()
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_DruckerTop = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Drucken_AufgelisteteTitel2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Drucken_MarkierteTitel2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Drucken2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Export_CDs_ohne_Titel = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Export_CDs_mit_Titel = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CoverEdit = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Drucken = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Speichern = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Loeschen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_InetSuche = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_AusDatei = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Scannen = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar7 = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_Extras = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDs_NeuNummern = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_ExtraktCDCover = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Hoerprobe = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer()
        Me.btn_ErneutFreedb = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDKaufen = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_KlingeltonEditor2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDKaufen2 = New DevComponents.DotNetBar.ButtonItem()
        Me.RibbonBar_Equalizer = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_EQ1 = New DevComponents.DotNetBar.ButtonItem()
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio()
        Me.Panel_Kategorien = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Tree_Kategorien = New DevComponents.AdvTree.AdvTree()
        Me.Node1 = New DevComponents.AdvTree.Node()
        Me.Node2 = New DevComponents.AdvTree.Node()
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle()
        Me.Bar_Kate = New DevComponents.DotNetBar.Bar()
        Me.SplitterV1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.Panel_CDs = New DevComponents.DotNetBar.ExpandablePanel()
        Me.Panel_Schnellzugriff = New System.Windows.Forms.Panel()
        Me.SZ_Z = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_Y = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_X = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_W = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_V = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_U = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_T = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_S = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_R = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_Q = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_P = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_O = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_N = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_M = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_L = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_K = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_J = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_I = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_H = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_G = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_F = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_E = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_D = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_C = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_B = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_A = New DevComponents.DotNetBar.ButtonX()
        Me.SZ_0 = New DevComponents.DotNetBar.ButtonX()
        Me.RibbonBar_Schnellsuche = New DevComponents.DotNetBar.RibbonBar()
        Me.txt_Schnellsuche = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ControlContainerItem_Schnellsuche = New DevComponents.DotNetBar.ControlContainerItem()
        Me.RibbonBar_CDs = New DevComponents.DotNetBar.RibbonBar()
        Me.btn_RefreshCDList = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_SortASC = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_SortDESC = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Bezeichnung = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Album = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Interpret = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Genre = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Orchester = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Dirigent = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Komponist = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_CDNo1 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_CDNo2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Wertung = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_AufBewOrt = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Herausgeber = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Studio = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Kaufpreis = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_EAN = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_AnzSongs = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_Dauer = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Sort_ArchDatum = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Druck = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Drucken_AufgelisteteTitel = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Drucken_MarkierteTitel = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Coverbild_Drucken3 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Export_CDs_ohne_Titel2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Export_CDs_mit_Titel2 = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Export_SimpleList = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Ansicht = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_View_Klassik = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_View_CovermitWertung = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_View_CoverohneWertung = New DevComponents.DotNetBar.ButtonItem()
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer()
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.Slider_Coversize = New DevComponents.DotNetBar.SliderItem()
        Me.btn_CDno_Keine = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDno_Ident = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_CDno_CDNr = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_GroupCDs = New DevComponents.DotNetBar.ButtonItem()
        Me.btn_Schnellsuche = New DevComponents.DotNetBar.ButtonItem()
        Me.Bar_CDs = New DevComponents.DotNetBar.Bar()
        Me.ProgressBar_LoadCDs = New DevComponents.DotNetBar.ProgressBarItem()
        Me.lbl_CDListInfo = New DevComponents.DotNetBar.LabelItem()
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.tmr_WatchCDs = New System.Windows.Forms.Timer(Me.components)
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl()
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel_Info1_Lyric = New System.Windows.Forms.Panel()
        Me.Panel_LyricEdit = New System.Windows.Forms.Panel()
        Me.Panel_LyricEdit2 = New System.Windows.Forms.Panel()
        Me.chk_ScrollThisLyric = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX26 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX27 = New DevComponents.DotNetBar.LabelX()
        Me.num_Info1_StartScroll = New DevComponents.Editors.DoubleInput()
        Me.btn_Info1_JetztScrollStarten = New DevComponents.DotNetBar.ButtonX()
        Me.btn_LyricEditieren = New DevComponents.DotNetBar.ButtonX()
        Me.img_Info1_MedImage = New System.Windows.Forms.PictureBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btn_Info1_Stopp = New DevComponents.DotNetBar.ButtonX()
        Me.pic_Info1_Spectrum = New System.Windows.Forms.PictureBox()
        Me.Slider_Volume = New WMP11_VolumeSlider.frmSlider()
        Me.btn_Info1_Pause = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Info1_Next = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Info1_Prev = New DevComponents.DotNetBar.ButtonX()
        Me.btn_Info1_Play = New DevComponents.DotNetBar.ButtonX()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Slider_Pos = New WMP11_VolumeSlider.frmSlider()
        Me.lbl_Info1_PlayTitle = New DevComponents.DotNetBar.LabelX()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.lbl_Info1_Status1 = New DevComponents.DotNetBar.LabelItem()
        Me.ProgressBarItem1 = New DevComponents.DotNetBar.ProgressBarItem()
        Me.TableLayoutPanel_DoubleBuffered1 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX7 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Info1_Bezeichnung = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info1_Artist = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info1_Album = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info1_Veroeffentlicht = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info1_Nummer1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cbo_Info1_Bewertung = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.num_Info1_Nummer2 = New DevComponents.Editors.DoubleInput()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chk_Info1_Wunschliste = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_Info1_inBesitz = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_Info1_Sampler = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.chk_Info1_MaxiCD = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lbl_Info1_SongsDauer = New DevComponents.DotNetBar.LabelX()
        Me.lbl_Info1_Kategorie = New DevComponents.DotNetBar.LabelX()
        Me.cbo_Info1_Genre = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX10 = New DevComponents.DotNetBar.LabelX()
        Me.TabItem_CDInfos = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.TabItem_KeineCD = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel()
        Me.lbl_CVTT = New DevComponents.DotNetBar.LabelX()
        Me.BubbleBar3 = New DevComponents.DotNetBar.BubbleBar()
        Me.BubbleBarTab3 = New DevComponents.DotNetBar.BubbleBarTab(Me.components)
        Me.btn_Cover_Drucken = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Cover_Speichern = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Cover_Loeschen = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Cover_InetSuche = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Cover_AusDatei = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Cover_Scannen = New DevComponents.DotNetBar.BubbleButton()
        Me.img_Cover_BigCover = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.TabItem_Coverbild = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel_Ausgeliehen = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel_DoubleBuffered4 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.chk_Ausleih_Ausgeliehen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX31 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX32 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX33 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Ausleih_Von = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Ausleih_Notiz = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.dtp_Ausleih_Datum = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtp_Ausleih_Rueckgabe = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.Panel_Verliehen = New DevComponents.DotNetBar.ExpandablePanel()
        Me.TableLayoutPanel_DoubleBuffered3 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.chk_Verleih_Verliehen = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelX28 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX29 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX30 = New DevComponents.DotNetBar.LabelX()
        Me.txt_Verleih_An = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Verleih_Notiz = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.dtp_Verleih_Datum = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.dtp_Verleih_Rueckgabe = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TabItem_Leihen = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel_CDNotiz = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_DoubleBuffered2 = New AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered(Me.components)
        Me.num_Info2_Jahr = New DevComponents.Editors.IntegerInput()
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX16 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX24 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX23 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX22 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX21 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX25 = New DevComponents.DotNetBar.LabelX()
        Me.num_Info2_Kaufpreis = New DevComponents.Editors.DoubleInput()
        Me.txt_Info2_EAN = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_AufbewOrt = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Herausgeber = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Studio = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Komponist = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Dirigent = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Orchester = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Choere = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Solisten = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Kaufdatum = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txt_Info2_Bezugsquelle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TabItem_Weitere = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.Panel_Allg_Player = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel_Allg_Lyric = New System.Windows.Forms.Panel()
        Me.txt_Allg_Lyric = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pic_Allg_VU = New System.Windows.Forms.PictureBox()
        Me.btn_Allg_Stopp = New DevComponents.DotNetBar.ButtonX()
        Me.lbl_Allg_PlayingTitle = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.lbl_BBTT = New DevComponents.DotNetBar.LabelX()
        Me.BubbleBar1 = New DevComponents.DotNetBar.BubbleBar()
        Me.BubbleBarTab1 = New DevComponents.DotNetBar.BubbleBarTab(Me.components)
        Me.btn_Allg_PlayJukebox = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_KopieGeraet = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_Brennen = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_iTunes = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_WMP = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_Export = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_Drucken = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_LoeschenMusik = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_Allg_LoeschenCD = New DevComponents.DotNetBar.BubbleButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Grid_Allg_Titel = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl_Allg_Albumname = New DevComponents.DotNetBar.Controls.ReflectionLabel()
        Me.img_Allg_Album = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.TabItem_Allgemein = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.lbl_MCTT = New DevComponents.DotNetBar.LabelX()
        Me.BubbleBar2 = New DevComponents.DotNetBar.BubbleBar()
        Me.BubbleBarTab2 = New DevComponents.DotNetBar.BubbleBarTab(Me.components)
        Me.btn_2CDs_PlayJukebox = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_Geraet = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_Brennen = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_iTunes = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_WMP = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_Export = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_MusikLoeschen = New DevComponents.DotNetBar.BubbleButton()
        Me.btn_2CDs_CDsLoeschen = New DevComponents.DotNetBar.BubbleButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TabItem_MehrereCDs = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.LabelItem4 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem5 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem6 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.tmr_CDSelChange = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_WatchPlayAllg = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_unsichtbar = New System.Windows.Forms.Panel()
        Me.MaskedTextBox1 = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip()
        Me.tmr_WatchPlayInfo1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_StartPlayInfo1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_AenderungenTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_StartPlayAllgemein = New System.Windows.Forms.Timer(Me.components)
        Me.TextControl1 = New TXTextControl.TextControl()
        Me.tmr_chkRibinSZ = New System.Windows.Forms.Timer(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.tmr_ReselectRow = New System.Windows.Forms.Timer(Me.components)
        Me.RibbonBarMergeContainer1.SuspendLayout()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid_FullTitleList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Kategorien.SuspendLayout()
        CType(Me.Tree_Kategorien, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar_Kate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_CDs.SuspendLayout()
        Me.Panel_Schnellzugriff.SuspendLayout()
        Me.RibbonBar_Schnellsuche.SuspendLayout()
        CType(Me.Bar_CDs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel_Info1_Lyric.SuspendLayout()
        Me.Panel_LyricEdit.SuspendLayout()
        Me.Panel_LyricEdit2.SuspendLayout()
        CType(Me.num_Info1_StartScroll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_Info1_MedImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Info1_Spectrum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_DoubleBuffered1.SuspendLayout()
        CType(Me.num_Info1_Nummer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        CType(Me.BubbleBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        Me.Panel_Ausgeliehen.SuspendLayout()
        Me.TableLayoutPanel_DoubleBuffered4.SuspendLayout()
        CType(Me.dtp_Ausleih_Datum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtp_Ausleih_Rueckgabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Verliehen.SuspendLayout()
        Me.TableLayoutPanel_DoubleBuffered3.SuspendLayout()
        CType(Me.dtp_Verleih_Datum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtp_Verleih_Rueckgabe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel5.SuspendLayout()
        Me.TableLayoutPanel_DoubleBuffered2.SuspendLayout()
        CType(Me.num_Info2_Jahr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_Info2_Kaufpreis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel_Allg_Player.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel_Allg_Lyric.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.pic_Allg_VU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BubbleBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Grid_Allg_Titel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.BubbleBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel_unsichtbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonBarMergeContainer1
        '
        Me.RibbonBarMergeContainer1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBarMergeContainer1.Controls.Add(Me.ContextMenuBar1)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar1)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar3)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar2)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar4)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar5)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar6)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar7)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Equalizer)
        Me.RibbonBarMergeContainer1.Location = New System.Drawing.Point(12, 400)
        Me.RibbonBarMergeContainer1.Name = "RibbonBarMergeContainer1"
        Me.RibbonBarMergeContainer1.RibbonTabText = "Musik-CD's"
        Me.RibbonBarMergeContainer1.Size = New System.Drawing.Size(904, 96)
        Me.RibbonBarMergeContainer1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.TabIndex = 0
        Me.RibbonBarMergeContainer1.Visible = False
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TitelWert, Me.mnu_CDs, Me.mnu_Kategorien, Me.mnu_Titelliste, Me.Kontext_Lyric})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(112, 32)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(296, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ContextMenuBar1.TabIndex = 8
        Me.ContextMenuBar1.TabStop = False
        Me.ContextMenuBar1.Text = "ContextMenuBar1"
        '
        'mnu_TitelWert
        '
        Me.mnu_TitelWert.AutoExpandOnClick = True
        Me.mnu_TitelWert.Name = "mnu_TitelWert"
        Me.mnu_TitelWert.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TTW_0, Me.mnu_TTW_1, Me.mnu_TTW_2, Me.mnu_TTW_3, Me.mnu_TTW_4, Me.mnu_TTW_5, Me.mnu_TTW_6, Me.mnu_TTW_7, Me.mnu_TTW_8, Me.mnu_TTW_9, Me.mnu_TTW_10, Me.mnu_TTW_11, Me.lbl_PopupTitelInfo})
        Me.mnu_TitelWert.Text = "TitelWertung"
        '
        'mnu_TTW_0
        '
        Me.mnu_TTW_0.Image = My.Resources.Resources.WertungKeine
        Me.mnu_TTW_0.Name = "mnu_TTW_0"
        Me.mnu_TTW_0.OptionGroup = "mnuTTW"
        Me.mnu_TTW_0.Text = "ButtonItem5"
        '
        'mnu_TTW_1
        '
        Me.mnu_TTW_1.BeginGroup = True
        Me.mnu_TTW_1.Image = My.Resources.Resources.Wertung00
        Me.mnu_TTW_1.Name = "mnu_TTW_1"
        Me.mnu_TTW_1.OptionGroup = "mnuTTW"
        Me.mnu_TTW_1.Text = "ButtonItem6"
        '
        'mnu_TTW_2
        '
        Me.mnu_TTW_2.Image = My.Resources.Resources.Wertung05
        Me.mnu_TTW_2.Name = "mnu_TTW_2"
        Me.mnu_TTW_2.OptionGroup = "mnuTTW"
        Me.mnu_TTW_2.Text = "ButtonItem7"
        '
        'mnu_TTW_3
        '
        Me.mnu_TTW_3.Image = My.Resources.Resources.Wertung10
        Me.mnu_TTW_3.Name = "mnu_TTW_3"
        Me.mnu_TTW_3.OptionGroup = "mnuTTW"
        Me.mnu_TTW_3.Text = "ButtonItem7"
        '
        'mnu_TTW_4
        '
        Me.mnu_TTW_4.Image = My.Resources.Resources.Wertung15
        Me.mnu_TTW_4.Name = "mnu_TTW_4"
        Me.mnu_TTW_4.OptionGroup = "mnuTTW"
        Me.mnu_TTW_4.Text = "ButtonItem7"
        '
        'mnu_TTW_5
        '
        Me.mnu_TTW_5.Image = My.Resources.Resources.Wertung20
        Me.mnu_TTW_5.Name = "mnu_TTW_5"
        Me.mnu_TTW_5.OptionGroup = "mnuTTW"
        Me.mnu_TTW_5.Text = "ButtonItem7"
        '
        'mnu_TTW_6
        '
        Me.mnu_TTW_6.Image = My.Resources.Resources.Wertung25
        Me.mnu_TTW_6.Name = "mnu_TTW_6"
        Me.mnu_TTW_6.OptionGroup = "mnuTTW"
        Me.mnu_TTW_6.Text = "ButtonItem7"
        '
        'mnu_TTW_7
        '
        Me.mnu_TTW_7.Image = My.Resources.Resources.Wertung30
        Me.mnu_TTW_7.Name = "mnu_TTW_7"
        Me.mnu_TTW_7.OptionGroup = "mnuTTW"
        Me.mnu_TTW_7.Text = "ButtonItem7"
        '
        'mnu_TTW_8
        '
        Me.mnu_TTW_8.Image = My.Resources.Resources.Wertung35
        Me.mnu_TTW_8.Name = "mnu_TTW_8"
        Me.mnu_TTW_8.OptionGroup = "mnuTTW"
        Me.mnu_TTW_8.Text = "ButtonItem7"
        '
        'mnu_TTW_9
        '
        Me.mnu_TTW_9.Image = My.Resources.Resources.Wertung40
        Me.mnu_TTW_9.Name = "mnu_TTW_9"
        Me.mnu_TTW_9.OptionGroup = "mnuTTW"
        Me.mnu_TTW_9.Text = "ButtonItem7"
        '
        'mnu_TTW_10
        '
        Me.mnu_TTW_10.Image = My.Resources.Resources.Wertung45
        Me.mnu_TTW_10.Name = "mnu_TTW_10"
        Me.mnu_TTW_10.OptionGroup = "mnuTTW"
        Me.mnu_TTW_10.Text = "ButtonItem7"
        '
        'mnu_TTW_11
        '
        Me.mnu_TTW_11.Image = My.Resources.Resources.Wertung50
        Me.mnu_TTW_11.Name = "mnu_TTW_11"
        Me.mnu_TTW_11.OptionGroup = "mnuTTW"
        Me.mnu_TTW_11.Text = "ButtonItem7"
        '
        'lbl_PopupTitelInfo
        '
        Me.lbl_PopupTitelInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.lbl_PopupTitelInfo.BeginGroup = True
        Me.lbl_PopupTitelInfo.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.lbl_PopupTitelInfo.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.lbl_PopupTitelInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PopupTitelInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lbl_PopupTitelInfo.Name = "lbl_PopupTitelInfo"
        Me.lbl_PopupTitelInfo.PaddingBottom = 1
        Me.lbl_PopupTitelInfo.PaddingLeft = 10
        Me.lbl_PopupTitelInfo.PaddingTop = 1
        Me.lbl_PopupTitelInfo.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.lbl_PopupTitelInfo.Text = "lbl_PopupTitelInfo"
        '
        'mnu_CDs
        '
        Me.mnu_CDs.AutoExpandOnClick = True
        Me.mnu_CDs.Name = "mnu_CDs"
        Me.mnu_CDs.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDarchivieren2, Me.mnu_PlayInJukebox, Me.mnu_Kopien, Me.mnu_Cover, Me.mnu_Loeschen, Me.btn_SelAllCDs})
        Me.mnu_CDs.Text = "CDs"
        '
        'btn_CDarchivieren2
        '
        Me.btn_CDarchivieren2.Image = My.Resources.Resources.CD_archivieren_16
        Me.btn_CDarchivieren2.Name = "btn_CDarchivieren2"
        Me.btn_CDarchivieren2.Text = "CD archivieren oder fehlende Titel kopieren..."
        '
        'mnu_PlayInJukebox
        '
        Me.mnu_PlayInJukebox.BeginGroup = True
        Me.mnu_PlayInJukebox.Image = My.Resources.Resources.Jukebox_16
        Me.mnu_PlayInJukebox.Name = "mnu_PlayInJukebox"
        Me.mnu_PlayInJukebox.Text = "Titel in Jukebox wiedergeben"
        '
        'mnu_Kopien
        '
        Me.mnu_Kopien.BeginGroup = True
        Me.mnu_Kopien.Image = My.Resources.Resources.Musik_Rippen_16
        Me.mnu_Kopien.Name = "mnu_Kopien"
        Me.mnu_Kopien.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_Kopie_Geraet, Me.mnu_Kopie_CD, Me.mnu_Kopie_iTunes, Me.mnu_Kopie_WMP, Me.mnu_Kopie_Export})
        Me.mnu_Kopien.Text = "Titel kopieren..."
        '
        'mnu_Kopie_Geraet
        '
        Me.mnu_Kopie_Geraet.Image = My.Resources.Resources.iPhone_als_Icon_16
        Me.mnu_Kopie_Geraet.Name = "mnu_Kopie_Geraet"
        Me.mnu_Kopie_Geraet.Text = "auf ein iPod, iPhone oder MP3-Player kopieren..."
        '
        'mnu_Kopie_CD
        '
        Me.mnu_Kopie_CD.Image = My.Resources.Resources.Brennen_16
        Me.mnu_Kopie_CD.Name = "mnu_Kopie_CD"
        Me.mnu_Kopie_CD.Text = "auf eine CD oder DVD kopieren..."
        '
        'mnu_Kopie_iTunes
        '
        Me.mnu_Kopie_iTunes.Image = My.Resources.Resources.iTunes_16
        Me.mnu_Kopie_iTunes.Name = "mnu_Kopie_iTunes"
        Me.mnu_Kopie_iTunes.Text = "iTunes Bibliothek hinzufügen..."
        '
        'mnu_Kopie_WMP
        '
        Me.mnu_Kopie_WMP.Image = My.Resources.Resources.Windows_Media_Player_16
        Me.mnu_Kopie_WMP.Name = "mnu_Kopie_WMP"
        Me.mnu_Kopie_WMP.Text = "Windows Media Player Bibliothek hinzufügen..."
        '
        'mnu_Kopie_Export
        '
        Me.mnu_Kopie_Export.Image = My.Resources.Resources.MP3_Datei_16
        Me.mnu_Kopie_Export.Name = "mnu_Kopie_Export"
        Me.mnu_Kopie_Export.Text = "benutzerdefiniert kopieren/exportieren..."
        '
        'mnu_Cover
        '
        Me.mnu_Cover.BeginGroup = True
        Me.mnu_Cover.Image = My.Resources.Resources.MainIcon_16a
        Me.mnu_Cover.Name = "mnu_Cover"
        Me.mnu_Cover.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_Coverbild_Drucken, Me.mnu_Coverbild_Speichern, Me.mnu_Coverbild_Loeschen, Me.mnu_Coverbild_InetSuche, Me.mnu_Coverbild_AusDatei, Me.mnu_Coverbild_Scannen})
        Me.mnu_Cover.Text = "Cover-Bild"
        '
        'mnu_Coverbild_Drucken
        '
        Me.mnu_Coverbild_Drucken.Image = My.Resources.Resources.Drucker_16
        Me.mnu_Coverbild_Drucken.Name = "mnu_Coverbild_Drucken"
        Me.mnu_Coverbild_Drucken.Text = "Drucken..."
        '
        'mnu_Coverbild_Speichern
        '
        Me.mnu_Coverbild_Speichern.Image = My.Resources.Resources.Disk_Schwarz_16
        Me.mnu_Coverbild_Speichern.Name = "mnu_Coverbild_Speichern"
        Me.mnu_Coverbild_Speichern.Text = "Speichern unter..."
        '
        'mnu_Coverbild_Loeschen
        '
        Me.mnu_Coverbild_Loeschen.BeginGroup = True
        Me.mnu_Coverbild_Loeschen.Image = My.Resources.Resources.Loeschen_16
        Me.mnu_Coverbild_Loeschen.Name = "mnu_Coverbild_Loeschen"
        Me.mnu_Coverbild_Loeschen.Text = "Löschen"
        '
        'mnu_Coverbild_InetSuche
        '
        Me.mnu_Coverbild_InetSuche.BeginGroup = True
        Me.mnu_Coverbild_InetSuche.Image = My.Resources.Resources.Inet_Suche_16
        Me.mnu_Coverbild_InetSuche.Name = "mnu_Coverbild_InetSuche"
        Me.mnu_Coverbild_InetSuche.Text = "Im Internet suchen..."
        '
        'mnu_Coverbild_AusDatei
        '
        Me.mnu_Coverbild_AusDatei.BeginGroup = True
        Me.mnu_Coverbild_AusDatei.Image = My.Resources.Resources.Ordner_BildEinfuegen_16
        Me.mnu_Coverbild_AusDatei.Name = "mnu_Coverbild_AusDatei"
        Me.mnu_Coverbild_AusDatei.Text = "Eigenes Bild aus Datei einfügen"
        '
        'mnu_Coverbild_Scannen
        '
        Me.mnu_Coverbild_Scannen.Image = My.Resources.Resources.Scanner_16
        Me.mnu_Coverbild_Scannen.Name = "mnu_Coverbild_Scannen"
        Me.mnu_Coverbild_Scannen.Text = "Bild scannen..."
        '
        'mnu_Loeschen
        '
        Me.mnu_Loeschen.BeginGroup = True
        Me.mnu_Loeschen.Image = My.Resources.Resources.Loeschen_16
        Me.mnu_Loeschen.Name = "mnu_Loeschen"
        Me.mnu_Loeschen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_CDvollLoeschen, Me.mnu_CDohneMusikLoeschen, Me.mnu_MusikLoeschen})
        Me.mnu_Loeschen.Text = "Löschen"
        '
        'mnu_CDvollLoeschen
        '
        Me.mnu_CDvollLoeschen.Image = My.Resources.Resources.Loeschen_CD_16
        Me.mnu_CDvollLoeschen.Name = "mnu_CDvollLoeschen"
        Me.mnu_CDvollLoeschen.Text = "CD vollständig löschen"
        '
        'mnu_CDohneMusikLoeschen
        '
        Me.mnu_CDohneMusikLoeschen.Image = My.Resources.Resources.Loeschen_CD_16
        Me.mnu_CDohneMusikLoeschen.Name = "mnu_CDohneMusikLoeschen"
        Me.mnu_CDohneMusikLoeschen.Text = "CD-Informationen löschen, Musikdateien erhalten"
        '
        'mnu_MusikLoeschen
        '
        Me.mnu_MusikLoeschen.BeginGroup = True
        Me.mnu_MusikLoeschen.Image = My.Resources.Resources.Loeschen_Musikdateien_16
        Me.mnu_MusikLoeschen.Name = "mnu_MusikLoeschen"
        Me.mnu_MusikLoeschen.Text = "Musik-Dateien löschen"
        '
        'btn_SelAllCDs
        '
        Me.btn_SelAllCDs.BeginGroup = True
        Me.btn_SelAllCDs.Name = "btn_SelAllCDs"
        Me.btn_SelAllCDs.Text = "Alle markieren"
        '
        'mnu_Kategorien
        '
        Me.mnu_Kategorien.AutoExpandOnClick = True
        Me.mnu_Kategorien.Name = "mnu_Kategorien"
        Me.mnu_Kategorien.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_Kate_Neu, Me.mnu_Kate_Umbenennen, Me.mnu_Kate_Loeschen})
        Me.mnu_Kategorien.Text = "Kate"
        '
        'mnu_Kate_Neu
        '
        Me.mnu_Kate_Neu.Image = My.Resources.Resources.Kategorie_Neu_16
        Me.mnu_Kate_Neu.Name = "mnu_Kate_Neu"
        Me.mnu_Kate_Neu.Text = "<b>Neue Kategorie</b>"
        '
        'mnu_Kate_Umbenennen
        '
        Me.mnu_Kate_Umbenennen.Enabled = False
        Me.mnu_Kate_Umbenennen.Image = My.Resources.Resources.Edit_16
        Me.mnu_Kate_Umbenennen.Name = "mnu_Kate_Umbenennen"
        Me.mnu_Kate_Umbenennen.Text = "Kategorie umbenennen"
        '
        'mnu_Kate_Loeschen
        '
        Me.mnu_Kate_Loeschen.Enabled = False
        Me.mnu_Kate_Loeschen.Image = My.Resources.Resources.Kategorie_loeschen_16
        Me.mnu_Kate_Loeschen.Name = "mnu_Kate_Loeschen"
        Me.mnu_Kate_Loeschen.Text = "Kategorie löschen"
        '
        'mnu_Titelliste
        '
        Me.mnu_Titelliste.AutoExpandOnClick = True
        Me.mnu_Titelliste.Name = "mnu_Titelliste"
        Me.mnu_Titelliste.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_AlleFehlendenLyricsLaden, Me.btn_LyricNeuLaden, Me.btn_CDarchivieren3, Me.btn_Hoerprobe2, Me.btn_MusikdateiZuordnen, Me.btn_MusikdateienLoeschen, Me.btn_KlingeltonEditor, Me.btn_Tracklist, Me.LabelItem7, Me.ItemContainer8})
        Me.mnu_Titelliste.Text = "Titelliste"
        '
        'btn_AlleFehlendenLyricsLaden
        '
        Me.btn_AlleFehlendenLyricsLaden.Enabled = False
        Me.btn_AlleFehlendenLyricsLaden.Image = My.Resources.Resources.Lyric_16
        Me.btn_AlleFehlendenLyricsLaden.Name = "btn_AlleFehlendenLyricsLaden"
        Me.btn_AlleFehlendenLyricsLaden.Text = "<b>Alle</b> fehlenden Lyrics laden"
        '
        'btn_LyricNeuLaden
        '
        Me.btn_LyricNeuLaden.BeginGroup = True
        Me.btn_LyricNeuLaden.Image = My.Resources.Resources.Lyric_16
        Me.btn_LyricNeuLaden.Name = "btn_LyricNeuLaden"
        Me.btn_LyricNeuLaden.Text = "Lyric neu laden"
        '
        'btn_CDarchivieren3
        '
        Me.btn_CDarchivieren3.BeginGroup = True
        Me.btn_CDarchivieren3.Image = My.Resources.Resources.CD_archivieren_16
        Me.btn_CDarchivieren3.Name = "btn_CDarchivieren3"
        Me.btn_CDarchivieren3.Text = "Fehlende Titel kopieren..."
        '
        'btn_Hoerprobe2
        '
        Me.btn_Hoerprobe2.BeginGroup = True
        Me.btn_Hoerprobe2.Image = My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe2.Name = "btn_Hoerprobe2"
        Me.btn_Hoerprobe2.Text = "Hörprobe suchen..."
        '
        'btn_MusikdateiZuordnen
        '
        Me.btn_MusikdateiZuordnen.BeginGroup = True
        Me.btn_MusikdateiZuordnen.Image = My.Resources.Resources.Folder_open_16
        Me.btn_MusikdateiZuordnen.Name = "btn_MusikdateiZuordnen"
        Me.btn_MusikdateiZuordnen.Text = "Musik-Datei zurordnen..."
        '
        'btn_MusikdateienLoeschen
        '
        Me.btn_MusikdateienLoeschen.BeginGroup = True
        Me.btn_MusikdateienLoeschen.Image = My.Resources.Resources.Loeschen_Musikdateien_16
        Me.btn_MusikdateienLoeschen.Name = "btn_MusikdateienLoeschen"
        Me.btn_MusikdateienLoeschen.Text = "Markierte Musik-Dateien löschen"
        '
        'btn_KlingeltonEditor
        '
        Me.btn_KlingeltonEditor.BeginGroup = True
        Me.btn_KlingeltonEditor.Enabled = False
        Me.btn_KlingeltonEditor.Image = My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor.Name = "btn_KlingeltonEditor"
        Me.btn_KlingeltonEditor.Text = "Klingelton"
        '
        'btn_Tracklist
        '
        Me.btn_Tracklist.BeginGroup = True
        Me.btn_Tracklist.Name = "btn_Tracklist"
        Me.btn_Tracklist.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_TrackAddAbove, Me.btn_TrackAddBelow, Me.btn_TracksNeuNummern, Me.btn_TrackRemove})
        Me.btn_Tracklist.Text = "Trackliste bearbeiten"
        '
        'btn_TrackAddAbove
        '
        Me.btn_TrackAddAbove.Name = "btn_TrackAddAbove"
        Me.btn_TrackAddAbove.Text = "Track oberhalb einfügen"
        '
        'btn_TrackAddBelow
        '
        Me.btn_TrackAddBelow.Name = "btn_TrackAddBelow"
        Me.btn_TrackAddBelow.Text = "Track unterhalb einfügen"
        '
        'btn_TracksNeuNummern
        '
        Me.btn_TracksNeuNummern.BeginGroup = True
        Me.btn_TracksNeuNummern.Image = My.Resources.Resources.No1_16
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
        Me.InitializeComponentPart8()
    End Sub

End Class
