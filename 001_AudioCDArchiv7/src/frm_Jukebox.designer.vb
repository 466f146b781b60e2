Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich. Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.RibbonBarMergeContainer1 = New DevComponents.DotNetBar.RibbonBarMergeContainer
		Me.ContextMenuBar1 = New DevComponents.DotNetBar.ContextMenuBar
		Me.mnu_TitelWert = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_0 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_1 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_2 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_3 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_4 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_5 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_6 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_7 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_8 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_9 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_10 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_11 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_Titelliste = New DevComponents.DotNetBar.ButtonItem
		Me.btn_ListeNeuLaden = New DevComponents.DotNetBar.ButtonItem
		Me.btn_BewertPopup = New DevComponents.DotNetBar.ButtonItem
		Me.LabelItem7 = New DevComponents.DotNetBar.LabelItem
		Me.ItemContainer8 = New DevComponents.DotNetBar.ItemContainer
		Me.mnu_TTW_0a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_1a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_2a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_3a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_4a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_5a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_6a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_7a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_8a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_9a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_10a = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_11a = New DevComponents.DotNetBar.ButtonItem
		Me.btn_LyricNeuLaden = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SortIndex = New DevComponents.DotNetBar.ButtonItem
		Me.btn_TagKorrektur = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Full1 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Full2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Full3 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Full4 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Album = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Artist = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Korrekt_Title = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SwapArtistTitle = New DevComponents.DotNetBar.ButtonItem
		Me.btn_TitelvorschlagOnline = New DevComponents.DotNetBar.ButtonItem
		Me.btn_KonvertDateien = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Dateisuchen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Hoerprobe2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_ResetPlaycount = New DevComponents.DotNetBar.ButtonItem
		Me.btn_MusikdateienLoeschen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_RemoveMusikDateien = New DevComponents.DotNetBar.ButtonItem
		Me.btn_MusikdateienLoeschen3 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Farbmarkierung = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_0 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_1 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_3 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_4 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_5 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Markierung_6 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_FarbenUmbenennen2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Kaufen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_KlingeltonEditor = New DevComponents.DotNetBar.ButtonItem
		Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem
		Me.btn_AlleFehlendenLyricsLaden = New DevComponents.DotNetBar.ButtonItem
		Me.btn_FehlendeBPM = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Sel_All = New DevComponents.DotNetBar.ButtonItem
		Me.Kontext_Playlist = New DevComponents.DotNetBar.ButtonItem
		Me.btn_PlaylistUmbenennen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_DeletePlaylist = New DevComponents.DotNetBar.ButtonItem
		Me.Kontext_Lyric = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_Cut = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_Copy = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_Paste = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_Loeschen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_Print = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Lyr_SelAll = New DevComponents.DotNetBar.ButtonItem
		Me.txt_Lyric = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.RibbonBar_Play = New DevComponents.DotNetBar.RibbonBar
		Me.btn_Play_Top = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Stopp_Top = New DevComponents.DotNetBar.ButtonItem
		Me.RibbonBar_Bearbeiten = New DevComponents.DotNetBar.RibbonBar
		Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_MusikdateienLoeschen2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_RemoveMusikDateien2 = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_BewertPopup2 = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_0b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_1b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_2b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_3b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_4b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_5b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_6b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_7b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_8b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_9b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_10b = New DevComponents.DotNetBar.ButtonItem
		Me.mnu_TTW_11b = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer3 = New DevComponents.DotNetBar.ItemContainer
		Me.RibbonBar_TitelKopieNach = New DevComponents.DotNetBar.RibbonBar
		Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_Kopieren_Geraet = New DevComponents.DotNetBar.ButtonItem
		Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Kopieren_CD = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_Kopieren_iTunes = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Kopieren_WMP = New DevComponents.DotNetBar.ButtonItem
		Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_Kopieren_Export = New DevComponents.DotNetBar.ButtonItem
		Me.RibbonBar_Partymodus = New DevComponents.DotNetBar.RibbonBar
		Me.btn_Partymodus = New DevComponents.DotNetBar.ButtonItem
		Me.RibbonBar_Extras = New DevComponents.DotNetBar.RibbonBar
		Me.btn_Extras = New DevComponents.DotNetBar.ButtonItem
		Me.btn_InstallRemote_iPhone = New DevComponents.DotNetBar.ButtonItem
		Me.btn_InstallRemote_WinMobile = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Hoerprobe = New DevComponents.DotNetBar.ButtonItem
		Me.btn_ResetPlaycount2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_AlleFehlendenLyricsLaden2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_FehlendeBPM2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_iPodImport = New DevComponents.DotNetBar.ButtonItem
		Me.btn_MP3PlayerImport = New DevComponents.DotNetBar.ButtonItem
		Me.btn_CDsErstellen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_KlingeltonEditor2 = New DevComponents.DotNetBar.ButtonItem
		Me.RibbonBar_Equalizer = New DevComponents.DotNetBar.RibbonBar
		Me.btn_EQ1 = New DevComponents.DotNetBar.ButtonItem
		Me.RibbonBar2 = New DevComponents.DotNetBar.RibbonBar
		Me.btn_SpaltenPopup = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_OptBreite = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_WIF = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_WINICON = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_WERTUNG = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_ALBUM = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_INTERPRET = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_TITEL = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_DAUER = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_TRACK = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_GENRE = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_JAHR = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_LYRIC = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_BITRATE = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_BPM = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_TYP = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_GROESSE = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_ANZGEHOERT = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_ZULGEHOERT = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_HINZUAM = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_KOMMENTAR = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_KOMPONIST = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_DIRIGENT = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Spalten_ORCHESTER = New DevComponents.DotNetBar.ButtonItem
		Me.btn_ResetSpaltenAnsicht = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
		Me.btn_SortErweitert = New DevComponents.DotNetBar.ButtonItem
		Me.ButtonItem4 = New DevComponents.DotNetBar.ButtonItem
		Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
		Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio
		Me.Tree1 = New DevComponents.AdvTree.AdvTree
		Me.Node1 = New DevComponents.AdvTree.Node
		Me.Node2 = New DevComponents.AdvTree.Node
		Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
		Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
		Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar
		Me.btn_RefreshTree = New DevComponents.DotNetBar.ButtonItem
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
		Me.Panel_Top = New System.Windows.Forms.Panel
		Me.RibbonBar7 = New DevComponents.DotNetBar.RibbonBar
		Me.btn_Wiederholen = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufallsliste = New DevComponents.DotNetBar.ButtonItem
		Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem
		Me.cbo_Zufalltyp = New DevComponents.DotNetBar.ComboBoxItem
		Me.btn_Zufall_010 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_020 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_050 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_075 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_100 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_150 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_200 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Zufall_250 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_ReShuffle = New DevComponents.DotNetBar.ButtonItem
		Me.btn_Top50 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_NeuePlaylist = New DevComponents.DotNetBar.ButtonItem
		Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer
		Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem
		Me.txt_PLName = New DevComponents.DotNetBar.TextBoxItem
		Me.btn_SavePlaylist = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SavePlaylist2 = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SavePlaylistAs = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SaveAsM3U = New DevComponents.DotNetBar.ButtonItem
		Me.btn_SaveFilesInFolder = New DevComponents.DotNetBar.ButtonItem
		Me.pic_VU = New System.Windows.Forms.PictureBox
		Me.RibbonBar_Suchhintergrund = New DevComponents.DotNetBar.RibbonBar
		Me.txt_BenutzerSuche = New DevComponents.DotNetBar.Controls.TextBoxDropDown
		Me.Panel_Sucheinstellung = New DevComponents.DotNetBar.ExpandablePanel
		Me.chk_Suche_Title = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Suche_Artist = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Suche_Album = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.LabelX16 = New DevComponents.DotNetBar.LabelX
		Me.chk_Suche_AsOneWord = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Suche_WholeWord = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem
		Me.Panel_Player = New System.Windows.Forms.Panel
		Me.Panel7 = New System.Windows.Forms.Panel
		Me.Panel_Info1_Lyric = New System.Windows.Forms.Panel
		Me.Panel_LyricEdit = New System.Windows.Forms.Panel
		Me.Panel_LyricEdit2 = New System.Windows.Forms.Panel
		Me.chk_ScrollThisLyric = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.LabelX26 = New DevComponents.DotNetBar.LabelX
		Me.LabelX27 = New DevComponents.DotNetBar.LabelX
		Me.num_Info1_StartScroll = New DevComponents.Editors.DoubleInput
		Me.btn_Info1_JetztScrollStarten = New DevComponents.DotNetBar.ButtonX
		Me.btn_LyricEditieren = New DevComponents.DotNetBar.ButtonX
		Me.img_Info1_MedImage = New System.Windows.Forms.PictureBox
		Me.Panel9 = New System.Windows.Forms.Panel
		Me.Button1 = New System.Windows.Forms.Button
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.btn_Stopp = New DevComponents.DotNetBar.ButtonX
		Me.pic_Spectrum = New System.Windows.Forms.PictureBox
		Me.Slider_Volume = New WMP11_VolumeSlider.frmSlider
		Me.btn_Pause = New DevComponents.DotNetBar.ButtonX
		Me.btn_Next = New DevComponents.DotNetBar.ButtonX
		Me.btn_Prev = New DevComponents.DotNetBar.ButtonX
		Me.btn_Play = New DevComponents.DotNetBar.ButtonX
		Me.Panel5 = New System.Windows.Forms.Panel
		Me.Slider_Pos = New WMP11_VolumeSlider.frmSlider
		Me.lbl_Info1_PlayTitle = New DevComponents.DotNetBar.LabelX
		Me.ExpandableSplitter2 = New DevComponents.DotNetBar.ExpandableSplitter
		Me.ExpandablePanel_ID3Tag = New DevComponents.DotNetBar.ExpandablePanel
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.txt_Tag_Comment = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.btn_TitelvorschlagOnline2 = New DevComponents.DotNetBar.ButtonX
		Me.txt_Tag_Orchester = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.txt_Tag_Dirigent = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.txt_Tag_Komponist = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.num_Tag_Jahr = New DevComponents.Editors.DoubleInput
		Me.num_Tag_Track = New DevComponents.Editors.DoubleInput
		Me.cbo_Tag_Genre = New DevComponents.DotNetBar.Controls.ComboBoxEx
		Me.txt_Tag_Title = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.txt_Tag_Artist = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.txt_Tag_Album = New DevComponents.DotNetBar.Controls.TextBoxX
		Me.Panel_MehrfachTag = New System.Windows.Forms.Panel
		Me.chk_Tag_Comment = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Orchester = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Dirigent = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Komponist = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Jahr = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Track = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Genre = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Title = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Artist = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.chk_Tag_Album = New DevComponents.DotNetBar.Controls.CheckBoxX
		Me.Panel_EinzelTag = New System.Windows.Forms.Panel
		Me.LabelX10 = New DevComponents.DotNetBar.LabelX
		Me.LabelX9 = New DevComponents.DotNetBar.LabelX
		Me.LabelX8 = New DevComponents.DotNetBar.LabelX
		Me.LabelX7 = New DevComponents.DotNetBar.LabelX
		Me.LabelX6 = New DevComponents.DotNetBar.LabelX
		Me.LabelX5 = New DevComponents.DotNetBar.LabelX
		Me.LabelX4 = New DevComponents.DotNetBar.LabelX
		Me.LabelX3 = New DevComponents.DotNetBar.LabelX
		Me.LabelX2 = New DevComponents.DotNetBar.LabelX
		Me.LabelX1 = New DevComponents.DotNetBar.LabelX
		Me.Panel_BildEdit = New System.Windows.Forms.Panel
		Me.lbl_CVTT = New DevComponents.DotNetBar.LabelX
		Me.BubbleBar3 = New DevComponents.DotNetBar.BubbleBar
		Me.BubbleBarTab3 = New DevComponents.DotNetBar.BubbleBarTab(Me.components)
		Me.btn_Cover_Drucken = New DevComponents.DotNetBar.BubbleButton
		Me.btn_Cover_Speichern = New DevComponents.DotNetBar.BubbleButton
		Me.btn_Cover_Loeschen = New DevComponents.DotNetBar.BubbleButton
		Me.btn_Cover_InetSuche = New DevComponents.DotNetBar.BubbleButton
		Me.btn_Cover_AusDatei = New DevComponents.DotNetBar.BubbleButton
		Me.btn_Cover_Scannen = New DevComponents.DotNetBar.BubbleButton
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Panel_Tag_Uebernehmen = New System.Windows.Forms.Panel
		Me.btn_Tag_Abbrechen = New DevComponents.DotNetBar.ButtonX
		Me.btn_Tag_Apply = New DevComponents.DotNetBar.ButtonX
		Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX
		Me.lbl_Info_KeinBildMoeglich = New DevComponents.DotNetBar.LabelX
		Me.img_Tag_Cover = New System.Windows.Forms.PictureBox
		Me.tmr_WatchJukebox = New System.Windows.Forms.Timer(Me.components)
		Me.tmr_WatchJukebox_Play = New System.Windows.Forms.Timer(Me.components)
		Me.tmr_PlayStart = New System.Windows.Forms.Timer(Me.components)
		Me.tmr_NextPlay = New System.Windows.Forms.Timer(Me.components)
		Me.Bar1 = New DevComponents.DotNetBar.Bar
		Me.lbl_Info1 = New DevComponents.DotNetBar.LabelItem
		Me.lbl_Info2 = New DevComponents.DotNetBar.LabelItem
		Me.lbl_OrdnerInfo = New DevComponents.DotNetBar.LabelItem
		Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.ExpandablePanel_ListedTitles = New DevComponents.DotNetBar.ExpandablePanel
		Me.Bar2 = New DevComponents.DotNetBar.Bar
		Me.lbl_Info3 = New DevComponents.DotNetBar.LabelItem
		Me.lbl_Info4 = New DevComponents.DotNetBar.LabelItem
		Me.lbl_OrdnerInfo2 = New DevComponents.DotNetBar.LabelItem
		Me.ExpandableSplitter3 = New DevComponents.DotNetBar.ExpandableSplitter
		Me.ExpandablePanel1 = New DevComponents.DotNetBar.ExpandablePanel
		Me.Grid2 = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.Panel_Filter = New DevComponents.DotNetBar.ExpandablePanel
		Me.Panel_MoveSongs = New System.Windows.Forms.Panel
		Me.btn_MoveDown = New DevComponents.DotNetBar.ButtonX
		Me.btn_MoveUp = New DevComponents.DotNetBar.ButtonX
		Me.btn_RemoveFromPlaylist2 = New DevComponents.DotNetBar.ButtonX
		Me.Panel_AenderungenUebernehmen = New System.Windows.Forms.Panel
		Me.btn_TagUebernehmenAbbrechen = New DevComponents.DotNetBar.ButtonX
		Me.ReflectionImage3 = New DevComponents.DotNetBar.Controls.ReflectionImage
		Me.LabelX17 = New DevComponents.DotNetBar.LabelX
		Me.ProgressBar3 = New DevComponents.DotNetBar.Controls.ProgressBarX
		Me.LabelX18 = New DevComponents.DotNetBar.LabelX
		Me.Panel_VieleLoeschen = New System.Windows.Forms.Panel
		Me.ReflectionImage2 = New DevComponents.DotNetBar.Controls.ReflectionImage
		Me.LabelX14 = New DevComponents.DotNetBar.LabelX
		Me.ProgressBar_Loeschen = New DevComponents.DotNetBar.Controls.ProgressBarX
		Me.LabelX15 = New DevComponents.DotNetBar.LabelX
		Me.Panel_LangeListeLaden = New System.Windows.Forms.Panel
		Me.btn_ListeLadenAbbrechen = New DevComponents.DotNetBar.ButtonX
		Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
		Me.LabelX12 = New DevComponents.DotNetBar.LabelX
		Me.ProgressBar2 = New DevComponents.DotNetBar.Controls.ProgressBarX
		Me.LabelX11 = New DevComponents.DotNetBar.LabelX
		Me.Panel_AddRemoveButtons = New System.Windows.Forms.Panel
		Me.btn_AddAllToPlaylist = New DevComponents.DotNetBar.ButtonX
		Me.btn_RemoveFromPlaylist = New DevComponents.DotNetBar.ButtonX
		Me.btn_AddToPlaylist = New DevComponents.DotNetBar.ButtonX
		Me.tmr_AutoPlay = New System.Windows.Forms.Timer(Me.components)
		Me.tmr_chkRibinSZ = New System.Windows.Forms.Timer(Me.components)
		Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter
		Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
		Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
		Me.RibbonBarMergeContainer1.SuspendLayout()
		CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Tree1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel_Top.SuspendLayout()
		CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.RibbonBar_Suchhintergrund.SuspendLayout()
		Me.Panel_Sucheinstellung.SuspendLayout()
		Me.Panel_Player.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.Panel_Info1_Lyric.SuspendLayout()
		Me.Panel_LyricEdit.SuspendLayout()
		Me.Panel_LyricEdit2.SuspendLayout()
		CType(Me.num_Info1_StartScroll, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.img_Info1_MedImage, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel9.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel5.SuspendLayout()
		Me.ExpandablePanel_ID3Tag.SuspendLayout()
		Me.Panel3.SuspendLayout()
		CType(Me.num_Tag_Jahr, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.num_Tag_Track, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel_MehrfachTag.SuspendLayout()
		Me.Panel_EinzelTag.SuspendLayout()
		Me.Panel_BildEdit.SuspendLayout()
		CType(Me.BubbleBar3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.Panel_Tag_Uebernehmen.SuspendLayout()
		CType(Me.img_Tag_Cover, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ExpandablePanel_ListedTitles.SuspendLayout()
		CType(Me.Bar2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ExpandablePanel1.SuspendLayout()
		CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel_Filter.SuspendLayout()
		Me.Panel_MoveSongs.SuspendLayout()
		Me.Panel_AenderungenUebernehmen.SuspendLayout()
		Me.Panel_VieleLoeschen.SuspendLayout()
		Me.Panel_LangeListeLaden.SuspendLayout()
		Me.Panel_AddRemoveButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'RibbonBarMergeContainer1
		'
		Me.RibbonBarMergeContainer1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
		Me.RibbonBarMergeContainer1.Controls.Add(Me.ContextMenuBar1)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Play)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Bearbeiten)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_TitelKopieNach)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Partymodus)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Extras)
		Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Equalizer)
		Me.RibbonBarMergeContainer1.Location = New System.Drawing.Point(20, 492)
		Me.RibbonBarMergeContainer1.Name = "RibbonBarMergeContainer1"
		Me.RibbonBarMergeContainer1.RibbonTabText = "Jukebox"
		Me.RibbonBarMergeContainer1.Size = New System.Drawing.Size(860, 96)
		Me.RibbonBarMergeContainer1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarMergeContainer1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarMergeContainer1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.RibbonBarMergeContainer1.TabIndex = 1
		Me.RibbonBarMergeContainer1.Visible = False
		'
		'ContextMenuBar1
		'
		Me.ContextMenuBar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TitelWert, Me.mnu_Titelliste, Me.Kontext_Playlist, Me.Kontext_Lyric})
		Me.ContextMenuBar1.Location = New System.Drawing.Point(440, 56)
		Me.ContextMenuBar1.Name = "ContextMenuBar1"
		Me.ContextMenuBar1.Size = New System.Drawing.Size(360, 25)
		Me.ContextMenuBar1.Stretch = True
		Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
		Me.ContextMenuBar1.TabIndex = 19
		Me.ContextMenuBar1.TabStop = False
		Me.ContextMenuBar1.Text = "ContextMenuBar1"
		'
		'mnu_TitelWert
		'
		Me.mnu_TitelWert.AutoExpandOnClick = True
		Me.mnu_TitelWert.Name = "mnu_TitelWert"
		Me.mnu_TitelWert.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TTW_0, Me.mnu_TTW_1, Me.mnu_TTW_2, Me.mnu_TTW_3, Me.mnu_TTW_4, Me.mnu_TTW_5, Me.mnu_TTW_6, Me.mnu_TTW_7, Me.mnu_TTW_8, Me.mnu_TTW_9, Me.mnu_TTW_10, Me.mnu_TTW_11})
		Me.mnu_TitelWert.Text = "TitelWertung"
		'
		'mnu_TTW_0
		'
		Me.mnu_TTW_0.Image = My.Resources.Resources.WertungKeine
		Me.mnu_TTW_0.Name = "mnu_TTW_0"
		Me.mnu_TTW_0.Text = "ButtonItem5"
		'
		'mnu_TTW_1
		'
		Me.mnu_TTW_1.BeginGroup = True
		Me.mnu_TTW_1.Image = My.Resources.Resources.Wertung00
		Me.mnu_TTW_1.Name = "mnu_TTW_1"
		Me.mnu_TTW_1.Text = "ButtonItem6"
		'
		'mnu_TTW_2
		'
		Me.mnu_TTW_2.Image = My.Resources.Resources.Wertung05
		Me.mnu_TTW_2.Name = "mnu_TTW_2"
		Me.mnu_TTW_2.Text = "ButtonItem7"
		'
		'mnu_TTW_3
		'
		Me.mnu_TTW_3.Image = My.Resources.Resources.Wertung10
		Me.mnu_TTW_3.Name = "mnu_TTW_3"
		Me.mnu_TTW_3.Text = "ButtonItem7"
		'
		'mnu_TTW_4
		'
		Me.mnu_TTW_4.Image = My.Resources.Resources.Wertung15
		Me.mnu_TTW_4.Name = "mnu_TTW_4"
		Me.mnu_TTW_4.Text = "ButtonItem7"
		'
		'mnu_TTW_5
		'
		Me.mnu_TTW_5.Image = My.Resources.Resources.Wertung20
		Me.mnu_TTW_5.Name = "mnu_TTW_5"
		Me.mnu_TTW_5.Text = "ButtonItem7"
		'
		'mnu_TTW_6
		'
		Me.mnu_TTW_6.Image = My.Resources.Resources.Wertung25
		Me.mnu_TTW_6.Name = "mnu_TTW_6"
		Me.mnu_TTW_6.Text = "ButtonItem7"
		'
		'mnu_TTW_7
		'
		Me.mnu_TTW_7.Image = My.Resources.Resources.Wertung30
		Me.mnu_TTW_7.Name = "mnu_TTW_7"
		Me.mnu_TTW_7.Text = "ButtonItem7"
		'
		'mnu_TTW_8
		'
		Me.mnu_TTW_8.Image = My.Resources.Resources.Wertung35
		Me.mnu_TTW_8.Name = "mnu_TTW_8"
		Me.mnu_TTW_8.Text = "ButtonItem7"
		'
		'mnu_TTW_9
		'
		Me.mnu_TTW_9.Image = My.Resources.Resources.Wertung40
		Me.mnu_TTW_9.Name = "mnu_TTW_9"
		Me.mnu_TTW_9.Text = "ButtonItem7"
		'
		'mnu_TTW_10
		'
		Me.mnu_TTW_10.Image = My.Resources.Resources.Wertung45
		Me.mnu_TTW_10.Name = "mnu_TTW_10"
		Me.mnu_TTW_10.Text = "ButtonItem7"
		'
		'mnu_TTW_11
		'
		Me.mnu_TTW_11.Image = My.Resources.Resources.Wertung50
		Me.mnu_TTW_11.Name = "mnu_TTW_11"
		Me.mnu_TTW_11.Text = "ButtonItem7"
		'
		'mnu_Titelliste
		'
		Me.mnu_Titelliste.AutoExpandOnClick = True
		Me.mnu_Titelliste.Name = "mnu_Titelliste"
		Me.mnu_Titelliste.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeNeuLaden, Me.btn_BewertPopup, Me.btn_LyricNeuLaden, Me.btn_SortIndex, Me.btn_TagKorrektur, Me.btn_KonvertDateien, Me.btn_Dateisuchen, Me.btn_Hoerprobe2, Me.btn_ResetPlaycount, Me.btn_MusikdateienLoeschen, Me.btn_Farbmarkierung, Me.btn_Kaufen, Me.btn_KlingeltonEditor, Me.LabelItem1, Me.btn_AlleFehlendenLyricsLaden, Me.btn_FehlendeBPM, Me.btn_Sel_All})
		Me.mnu_Titelliste.Text = "Titelliste"
		'
		'btn_ListeNeuLaden
		'
		Me.btn_ListeNeuLaden.Image = My.Resources.Resources.Refresh_Blau_16
		Me.btn_ListeNeuLaden.Name = "btn_ListeNeuLaden"
		Me.btn_ListeNeuLaden.Text = "Diese Liste neu laden"
		'
		'btn_BewertPopup
		'
		Me.btn_BewertPopup.BeginGroup = True
		Me.btn_BewertPopup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.btn_BewertPopup.Image = My.Resources.Resources.Wertungsstern_Gelb_16
		Me.btn_BewertPopup.Name = "btn_BewertPopup"
		Me.btn_BewertPopup.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem7, Me.ItemContainer8})
		Me.btn_BewertPopup.Text = "Bewerten"
		'
		'LabelItem7
		'
		Me.LabelItem7.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
		Me.LabelItem7.BeginGroup = True
		Me.LabelItem7.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
		Me.LabelItem7.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
		Me.LabelItem7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelItem7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
		Me.LabelItem7.Name = "LabelItem7"
		Me.LabelItem7.PaddingBottom = 1
		Me.LabelItem7.PaddingLeft = 10
		Me.LabelItem7.PaddingTop = 1
		Me.LabelItem7.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
		Me.LabelItem7.Text = "Titel Bewertung"
		'
		'ItemContainer8
		'
		Me.ItemContainer8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		Me.ItemContainer8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
		Me.ItemContainer8.Name = "ItemContainer8"
		Me.ItemContainer8.ResizeItemsToFit = False
		Me.ItemContainer8.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TTW_0a, Me.mnu_TTW_1a, Me.mnu_TTW_2a, Me.mnu_TTW_3a, Me.mnu_TTW_4a, Me.mnu_TTW_5a, Me.mnu_TTW_6a, Me.mnu_TTW_7a, Me.mnu_TTW_8a, Me.mnu_TTW_9a, Me.mnu_TTW_10a, Me.mnu_TTW_11a})
		Me.ItemContainer8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
		'
		'mnu_TTW_0a
		'
		Me.mnu_TTW_0a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_0a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_0a.Image = My.Resources.Resources.WertungKeine
		Me.mnu_TTW_0a.Name = "mnu_TTW_0a"
		Me.mnu_TTW_0a.Text = "ButtonItem5"
		'
		'mnu_TTW_1a
		'
		Me.mnu_TTW_1a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_1a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_1a.Image = My.Resources.Resources.Wertung00
		Me.mnu_TTW_1a.Name = "mnu_TTW_1a"
		Me.mnu_TTW_1a.Text = "ButtonItem6"
		'
		'mnu_TTW_2a
		'
		Me.mnu_TTW_2a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_2a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_2a.Image = My.Resources.Resources.Wertung05
		Me.mnu_TTW_2a.Name = "mnu_TTW_2a"
		Me.mnu_TTW_2a.Text = "ButtonItem7"
		'
		'mnu_TTW_3a
		'
		Me.mnu_TTW_3a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_3a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_3a.Image = My.Resources.Resources.Wertung10
		Me.mnu_TTW_3a.Name = "mnu_TTW_3a"
		Me.mnu_TTW_3a.Text = "ButtonItem7"
		'
		'mnu_TTW_4a
		'
		Me.mnu_TTW_4a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_4a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_4a.Image = My.Resources.Resources.Wertung15
		Me.mnu_TTW_4a.Name = "mnu_TTW_4a"
		Me.mnu_TTW_4a.Text = "ButtonItem7"
		'
		'mnu_TTW_5a
		'
		Me.mnu_TTW_5a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_5a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_5a.Image = My.Resources.Resources.Wertung20
		Me.mnu_TTW_5a.Name = "mnu_TTW_5a"
		Me.mnu_TTW_5a.Text = "ButtonItem7"
		'
		'mnu_TTW_6a
		'
		Me.mnu_TTW_6a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_6a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_6a.Image = My.Resources.Resources.Wertung25
		Me.mnu_TTW_6a.Name = "mnu_TTW_6a"
		Me.mnu_TTW_6a.Text = "ButtonItem7"
		'
		'mnu_TTW_7a
		'
		Me.mnu_TTW_7a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_7a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_7a.Image = My.Resources.Resources.Wertung30
		Me.mnu_TTW_7a.Name = "mnu_TTW_7a"
		Me.mnu_TTW_7a.Text = "ButtonItem7"
		'
		'mnu_TTW_8a
		'
		Me.mnu_TTW_8a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_8a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_8a.Image = My.Resources.Resources.Wertung35
		Me.mnu_TTW_8a.Name = "mnu_TTW_8a"
		Me.mnu_TTW_8a.Text = "ButtonItem7"
		'
		'mnu_TTW_9a
		'
		Me.mnu_TTW_9a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_9a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_9a.Image = My.Resources.Resources.Wertung40
		Me.mnu_TTW_9a.Name = "mnu_TTW_9a"
		Me.mnu_TTW_9a.Text = "ButtonItem7"
		'
		'mnu_TTW_10a
		'
		Me.mnu_TTW_10a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_10a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_10a.Image = My.Resources.Resources.Wertung45
		Me.mnu_TTW_10a.Name = "mnu_TTW_10a"
		Me.mnu_TTW_10a.Text = "ButtonItem7"
		'
		'mnu_TTW_11a
		'
		Me.mnu_TTW_11a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
		Me.mnu_TTW_11a.FixedSize = New System.Drawing.Size(240, 22)
		Me.mnu_TTW_11a.Image = My.Resources.Resources.Wertung50
		Me.mnu_TTW_11a.Name = "mnu_TTW_11a"
		Me.mnu_TTW_11a.Text = "ButtonItem7"
		'
		'btn_LyricNeuLaden
		'
		Me.btn_LyricNeuLaden.BeginGroup = True
		Me.btn_LyricNeuLaden.Image = My.Resources.Resources.Lyric_16
		Me.btn_LyricNeuLaden.Name = "btn_LyricNeuLaden"
		Me.btn_LyricNeuLaden.Text = "Lyrics (Liedtexte) neu laden"
		'
		'btn_SortIndex
		'
		Me.btn_SortIndex.BeginGroup = True
		Me.btn_SortIndex.Enabled = False
		Me.btn_SortIndex.Name = "btn_SortIndex"
		Me.btn_SortIndex.Text = "Sortierindex"
		'
		'btn_TagKorrektur
		'
		Me.btn_TagKorrektur.BeginGroup = True
		Me.btn_TagKorrektur.Name = "btn_TagKorrektur"
		Me.btn_TagKorrektur.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Korrekt_Full1, Me.btn_Korrekt_Full2, Me.btn_Korrekt_Full3, Me.btn_Korrekt_Full4, Me.btn_Korrekt_Album, Me.btn_Korrekt_Artist, Me.btn_Korrekt_Title, Me.btn_SwapArtistTitle, Me.btn_TitelvorschlagOnline})
		Me.btn_TagKorrektur.Text = "Titelinformation Korrektur"
		'
		'btn_Korrekt_Full1
		'
		Me.btn_Korrekt_Full1.Enabled = False
		Me.btn_Korrekt_Full1.Name = "btn_Korrekt_Full1"
		Me.btn_Korrekt_Full1.Text = "ButtonItem2"
		'
		'btn_Korrekt_Full2
		'
		Me.btn_Korrekt_Full2.Enabled = False
		Me.btn_Korrekt_Full2.Name = "btn_Korrekt_Full2"
		Me.btn_Korrekt_Full2.Text = "ButtonItem1"
		'
		'btn_Korrekt_Full3
		'
		Me.btn_Korrekt_Full3.Enabled = False
		Me.btn_Korrekt_Full3.Name = "btn_Korrekt_Full3"
		Me.btn_Korrekt_Full3.Text = "ButtonItem4"
		'
		'btn_Korrekt_Full4
		'
		Me.btn_Korrekt_Full4.Enabled = False
		Me.btn_Korrekt_Full4.Name = "btn_Korrekt_Full4"
		Me.btn_Korrekt_Full4.Text = "ButtonItem4"
		'
		'btn_Korrekt_Album
		'
		Me.btn_Korrekt_Album.BeginGroup = True
		Me.btn_Korrekt_Album.Name = "btn_Korrekt_Album"
		Me.btn_Korrekt_Album.Text = "ButtonItem5"
		'
		'btn_Korrekt_Artist
		'
		Me.btn_Korrekt_Artist.Name = "btn_Korrekt_Artist"
		Me.btn_Korrekt_Artist.Text = "ButtonItem5"
		'
		'btn_Korrekt_Title
		'
		Me.btn_Korrekt_Title.Name = "btn_Korrekt_Title"
		Me.btn_Korrekt_Title.Text = "ButtonItem6"
		'
		'btn_SwapArtistTitle
		'
		Me.btn_SwapArtistTitle.AlternateShortCutText = "Strg+Links"
		Me.btn_SwapArtistTitle.BeginGroup = True
		Me.btn_SwapArtistTitle.Name = "btn_SwapArtistTitle"
		Me.btn_SwapArtistTitle.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlLeft)
		Me.btn_SwapArtistTitle.Text = "Interpret und Titel tauschen"
		'
		'btn_TitelvorschlagOnline
		'
		Me.btn_TitelvorschlagOnline.BeginGroup = True
		Me.btn_TitelvorschlagOnline.Image = My.Resources.Resources.Online_Titelsuche_16
		Me.btn_TitelvorschlagOnline.Name = "btn_TitelvorschlagOnline"
		Me.btn_TitelvorschlagOnline.Text = "Weitere Vorschläge <b>online</b> suchen..."
		'
		'btn_KonvertDateien
		'
		Me.btn_KonvertDateien.BeginGroup = True
		Me.btn_KonvertDateien.Name = "btn_KonvertDateien"
		Me.btn_KonvertDateien.Text = "Umwandeln..."
		'
		'btn_Dateisuchen
		'
		Me.btn_Dateisuchen.BeginGroup = True
		Me.btn_Dateisuchen.Image = My.Resources.Resources.Folder_open_16
		Me.btn_Dateisuchen.Name = "btn_Dateisuchen"
		Me.btn_Dateisuchen.Text = "Datei suchen..."
		'
		'btn_Hoerprobe2
		'
		Me.btn_Hoerprobe2.BeginGroup = True
		Me.btn_Hoerprobe2.Image = My.Resources.Resources.Inet_Musik_16
		Me.btn_Hoerprobe2.Name = "btn_Hoerprobe2"
		Me.btn_Hoerprobe2.Text = "Hörprobe suchen..."
		'
		'btn_ResetPlaycount
		'
		Me.btn_ResetPlaycount.BeginGroup = True
		Me.btn_ResetPlaycount.Image = My.Resources.Resources.WMP_Nummer_16
		Me.btn_ResetPlaycount.Name = "btn_ResetPlaycount"
		Me.btn_ResetPlaycount.Text = "Zähler zurücksetzen"
		'
		'btn_MusikdateienLoeschen
		'
		Me.btn_MusikdateienLoeschen.AlternateShortCutText = "Strg+D"
		Me.btn_MusikdateienLoeschen.BeginGroup = True
		Me.btn_MusikdateienLoeschen.Image = My.Resources.Resources.Loeschen_16
		Me.btn_MusikdateienLoeschen.Name = "btn_MusikdateienLoeschen"
		Me.btn_MusikdateienLoeschen.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlD)
		Me.btn_MusikdateienLoeschen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveMusikDateien, Me.btn_MusikdateienLoeschen3})
		Me.btn_MusikdateienLoeschen.Text = "Musik-Dateien <b>endgültig</b> löschen"
		'
		'btn_RemoveMusikDateien
		'
		Me.btn_RemoveMusikDateien.Image = My.Resources.Resources.Loeschen_Musikdateien_16
		Me.btn_RemoveMusikDateien.Name = "btn_RemoveMusikDateien"
		Me.btn_RemoveMusikDateien.Text = "Musik-Dateien aus dem Archiv entfernen,<br/>" & ChrW(13) & ChrW(10) & "Dateien auf Festpl" & _
			"atte aber <b>NICHT</b> löschen."
		'
		'btn_MusikdateienLoeschen3
		'
		Me.btn_MusikdateienLoeschen3.AlternateShortCutText = "Strg+D"
		Me.btn_MusikdateienLoeschen3.BeginGroup = True
		Me.btn_MusikdateienLoeschen3.Image = My.Resources.Resources.Loeschen_16
		Me.btn_MusikdateienLoeschen3.Name = "btn_MusikdateienLoeschen3"
		Me.btn_MusikdateienLoeschen3.Text = "Musik-Dateien <b>endgültig</b> löschen"
		'
		'btn_Farbmarkierung
		'
		Me.btn_Farbmarkierung.BeginGroup = True
		Me.btn_Farbmarkierung.Image = My.Resources.Resources.Markierung_05_Orange
		Me.btn_Farbmarkierung.Name = "btn_Farbmarkierung"
		Me.btn_Farbmarkierung.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Markierung_0, Me.btn_Markierung_1, Me.btn_Markierung_2, Me.btn_Markierung_3, Me.btn_Markierung_4, Me.btn_Markierung_5, Me.btn_Markierung_6, Me.btn_FarbenUmbenennen2})
		Me.btn_Farbmarkierung.Text = "Farbliche Markierung"
		'
		'btn_Markierung_0
		'
		Me.btn_Markierung_0.AccessibleName = "Strg+0"
		Me.btn_Markierung_0.Name = "btn_Markierung_0"
		Me.btn_Markierung_0.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl0)
		Me.btn_Markierung_0.Text = "Keine Markierung"
		'
		'btn_Markierung_1
		'
		Me.btn_Markierung_1.AccessibleName = "Strg+1"
		Me.btn_Markierung_1.BeginGroup = True
		Me.btn_Markierung_1.Image = My.Resources.Resources.Markierung_01_Blau
		Me.btn_Markierung_1.Name = "btn_Markierung_1"
		Me.btn_Markierung_1.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl1)
		Me.btn_Markierung_1.Text = "Blaue Markierung"
		'
		'btn_Markierung_2
		'
		Me.btn_Markierung_2.AccessibleName = "Strg+2"
		Me.btn_Markierung_2.Image = My.Resources.Resources.Markierung_02_Gelb
		Me.btn_Markierung_2.Name = "btn_Markierung_2"
		Me.btn_Markierung_2.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl2)
		Me.btn_Markierung_2.Text = "Gelbe Markierung"
		'
		'btn_Markierung_3
		'
		Me.btn_Markierung_3.AccessibleName = "Strg+3"
		Me.btn_Markierung_3.Image = My.Resources.Resources.Markierung_03_Gruen
		Me.btn_Markierung_3.Name = "btn_Markierung_3"
		Me.btn_Markierung_3.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl3)
		Me.btn_Markierung_3.Text = "Grüne Markierung"
		'
		'btn_Markierung_4
		'
		Me.btn_Markierung_4.AccessibleName = "Strg+4"
		Me.btn_Markierung_4.Image = My.Resources.Resources.Markierung_04_Lila
		Me.btn_Markierung_4.Name = "btn_Markierung_4"
		Me.btn_Markierung_4.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl4)
		Me.btn_Markierung_4.Text = "Lila Markierung"
		'
		'btn_Markierung_5
		'
		Me.btn_Markierung_5.AccessibleName = "Strg+5"
		Me.btn_Markierung_5.Image = My.Resources.Resources.Markierung_05_Orange
		Me.btn_Markierung_5.Name = "btn_Markierung_5"
		Me.btn_Markierung_5.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl5)
		Me.btn_Markierung_5.Text = "Orange Markierung"
		'
		'btn_Markierung_6
		'
		Me.btn_Markierung_6.AccessibleName = "Strg+6"
		Me.btn_Markierung_6.Image = My.Resources.Resources.Markierung_06_Rot
		Me.btn_Markierung_6.Name = "btn_Markierung_6"
		Me.btn_Markierung_6.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.Ctrl6)
		Me.btn_Markierung_6.Text = "Rote Markierung"
		'
		'btn_FarbenUmbenennen2
		'
		Me.btn_FarbenUmbenennen2.BeginGroup = True
		Me.btn_FarbenUmbenennen2.Name = "btn_FarbenUmbenennen2"
		Me.btn_FarbenUmbenennen2.Text = "Farbliche Markierungen benennen..."
		'
		'btn_Kaufen
		'
		Me.btn_Kaufen.BeginGroup = True
		Me.btn_Kaufen.Enabled = False
		Me.btn_Kaufen.Image = My.Resources.Resources.amazon_16
		Me.btn_Kaufen.Name = "btn_Kaufen"
		Me.btn_Kaufen.Text = "Diese CD oder einzelne Titel kaufen..."
		'
		'btn_KlingeltonEditor
		'
		Me.btn_KlingeltonEditor.BeginGroup = True
		Me.btn_KlingeltonEditor.Enabled = False
		Me.btn_KlingeltonEditor.Image = My.Resources.Resources.Klingelton2_16
		Me.btn_KlingeltonEditor.Name = "btn_KlingeltonEditor"
		Me.btn_KlingeltonEditor.Text = "Klingelton"
		'
		'LabelItem1
		'
		Me.LabelItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
		Me.LabelItem1.BeginGroup = True
		Me.LabelItem1.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
		Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
		Me.LabelItem1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
		Me.LabelItem1.Name = "LabelItem1"
		Me.LabelItem1.PaddingBottom = 1
		Me.LabelItem1.PaddingLeft = 10
		Me.LabelItem1.PaddingTop = 1
		Me.LabelItem1.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
		Me.LabelItem1.Text = "Alle gelistete Titel:"
		Me.LabelItem1.Visible = False
		'
		'btn_AlleFehlendenLyricsLaden
		'
		Me.btn_AlleFehlendenLyricsLaden.Image = My.Resources.Resources.Lyric_16
		Me.btn_AlleFehlendenLyricsLaden.Name = "btn_AlleFehlendenLyricsLaden"
		Me.btn_AlleFehlendenLyricsLaden.Text = "<b>Alle</b> fehlenden Lyrics laden"
		Me.btn_AlleFehlendenLyricsLaden.Visible = False
		'
		'btn_FehlendeBPM
		'
		Me.btn_FehlendeBPM.BeginGroup = True
		Me.btn_FehlendeBPM.Name = "btn_FehlendeBPM"
		Me.btn_FehlendeBPM.Text = "<b>Alle</b> fehlenden BPM ermitteln"
		Me.btn_FehlendeBPM.Visible = False
		'
		'btn_Sel_All
		'
		Me.btn_Sel_All.AlternateShortCutText = "Strg+A"
		Me.btn_Sel_All.BeginGroup = True
		Me.btn_Sel_All.Name = "btn_Sel_All"
		Me.btn_Sel_All.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
		Me.btn_Sel_All.Text = "Alle markieren"
		'
		'Kontext_Playlist
		'
		Me.Kontext_Playlist.AutoExpandOnClick = True
		Me.Kontext_Playlist.Name = "Kontext_Playlist"
		Me.InitializeComponentPart2()
		Me.InitializeComponentPart3()
		Me.InitializeComponentPart4()
		Me.InitializeComponentPart5()
		Me.InitializeComponentPart6()
	End Sub

End Class
