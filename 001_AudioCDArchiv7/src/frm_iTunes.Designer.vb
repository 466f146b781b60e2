Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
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
        Me.btn_RemoveMusikDateien = New DevComponents.DotNetBar.ButtonItem
        Me.btn_MusikdateienLoeschen = New DevComponents.DotNetBar.ButtonItem
        Me.btn_RemoveMusikDateien2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_TagKorrektur = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Full1 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Full2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Full3 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Album = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Artist = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Korrekt_Title = New DevComponents.DotNetBar.ButtonItem
        Me.btn_SwapArtistTitle = New DevComponents.DotNetBar.ButtonItem
        Me.btn_KonvertDateien = New DevComponents.DotNetBar.ButtonItem
        Me.btn_TitelPlayList3 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_RemoveFromPlaylist2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Dateisuchen = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer9 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_Dateisuchen2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Hoerprobe2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_ResetPlaycount = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Kaufen = New DevComponents.DotNetBar.ButtonItem
        Me.LabelItem2 = New DevComponents.DotNetBar.LabelItem
        Me.btn_KlingeltonEditor = New DevComponents.DotNetBar.ButtonItem
        Me.btn_SaveAsExport = New DevComponents.DotNetBar.ButtonItem
        Me.mnu_Kopien = New DevComponents.DotNetBar.ButtonItem
        Me.mnu_Kopie_Geraet = New DevComponents.DotNetBar.ButtonItem
        Me.mnu_Kopie_CD = New DevComponents.DotNetBar.ButtonItem
        Me.mnu_Kopie_WMP = New DevComponents.DotNetBar.ButtonItem
        Me.mnu_Kopie_Export = New DevComponents.DotNetBar.ButtonItem
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem
        Me.btn_AlleFehlendenLyricsLaden = New DevComponents.DotNetBar.ButtonItem
        Me.btn_FehlendeBPM = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Sel_All = New DevComponents.DotNetBar.ButtonItem
        Me.kontext_Playlist = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Playlist_Neu2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Playlist_Loeschen2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Playlist_Umbenennen2 = New DevComponents.DotNetBar.ButtonItem
        Me.Kontext_Lyric = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_Cut = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_Copy = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_Paste = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_Loeschen = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_Print = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Lyr_SelAll = New DevComponents.DotNetBar.ButtonItem
        Me.txt_Lyric = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.RibbonBar_Playlisten = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer5 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_RefreshTree2 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer6 = New DevComponents.DotNetBar.ItemContainer
        Me.ItemContainer7 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_Playlist_Neu = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Playlist_Loeschen = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Playlist_Umbenennen = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_Titel = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer2 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_RemoveMusikDateien3 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_MusikdateienLoeschen2 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer4 = New DevComponents.DotNetBar.ItemContainer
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
        Me.btn_RemoveFromPlaylist = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_Extras = New DevComponents.DotNetBar.RibbonBar
        Me.btn_Extras = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Hoerprobe = New DevComponents.DotNetBar.ButtonItem
        Me.btn_ResetPlaycount2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_AlleFehlendenLyricsLaden2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_FehlendeBPM2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_iPodImport = New DevComponents.DotNetBar.ButtonItem
        Me.btn_MP3PlayerImport = New DevComponents.DotNetBar.ButtonItem
        Me.btn_KlingeltonEditor2 = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer1 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_Sync = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Sync_iPod = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Sync_MP3Player = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_TitelKopieNach = New DevComponents.DotNetBar.RibbonBar
        Me.ItemContainer10 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_Kopieren_Geraet = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem2 = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Kopieren_CD = New DevComponents.DotNetBar.ButtonItem
        Me.ItemContainer11 = New DevComponents.DotNetBar.ItemContainer
        Me.btn_Kopieren_Export = New DevComponents.DotNetBar.ButtonItem
        Me.btn_Kopieren_WMP = New DevComponents.DotNetBar.ButtonItem
        Me.ButtonItem3 = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_Ansicht = New DevComponents.DotNetBar.RibbonBar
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
        Me.btn_PlaylistSetting = New DevComponents.DotNetBar.ButtonItem
        Me.btn_HideSmartlists = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar9 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_ListeDrucken = New DevComponents.DotNetBar.ButtonItem
        Me.btn_ListeSpeichern = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_Equalizer = New DevComponents.DotNetBar.RibbonBar
        Me.btn_EQ1 = New DevComponents.DotNetBar.ButtonItem
        Me.RibbonBar_VU = New DevComponents.DotNetBar.RibbonBar
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem
        Me.tmr_Load = New System.Windows.Forms.Timer(Me.components)
        Me.AudioDjStudio1 = New AudioDjStudio.AudioDjStudio
        Me.Panel_Top = New System.Windows.Forms.Panel
        Me.RibbonBar8 = New DevComponents.DotNetBar.RibbonBar
        Me.RibbonBar_Suchhintergrund = New DevComponents.DotNetBar.RibbonBar
        Me.txt_BenutzerSuche = New DevComponents.DotNetBar.Controls.TextBoxDropDown
        Me.ControlContainerItem2 = New DevComponents.DotNetBar.ControlContainerItem
        Me.pic_VU = New System.Windows.Forms.PictureBox
        Me.RibbonBar3 = New DevComponents.DotNetBar.RibbonBar
        Me.btn_RefreshTree = New DevComponents.DotNetBar.ButtonItem
        Me.Panel_Filter = New System.Windows.Forms.Panel
        Me.Tree1 = New DevComponents.AdvTree.AdvTree
        Me.Node1 = New DevComponents.AdvTree.Node
        Me.Node2 = New DevComponents.AdvTree.Node
        Me.NodeConnector1 = New DevComponents.AdvTree.NodeConnector
        Me.ElementStyle1 = New DevComponents.DotNetBar.ElementStyle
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
        Me.ExpandablePanel_ID3Tag = New DevComponents.DotNetBar.ExpandablePanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txt_Tag_Comment = New DevComponents.DotNetBar.Controls.TextBoxX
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
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel_Tag_Uebernehmen = New System.Windows.Forms.Panel
        Me.btn_Tag_Abbrechen = New DevComponents.DotNetBar.ButtonX
        Me.btn_Tag_Apply = New DevComponents.DotNetBar.ButtonX
        Me.ProgressBar1 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.lbl_Info_KeinBildMoeglich = New DevComponents.DotNetBar.LabelX
        Me.img_Tag_Cover = New System.Windows.Forms.PictureBox
        Me.Bar1 = New DevComponents.DotNetBar.Bar
        Me.lbl_Info1 = New DevComponents.DotNetBar.LabelItem
        Me.lbl_Info2 = New DevComponents.DotNetBar.LabelItem
        Me.lbl_Groesse = New DevComponents.DotNetBar.LabelItem
        Me.ItemContainer_Infosymbole = New DevComponents.DotNetBar.ItemContainer
        Me.lbl_AlbumFehlt = New DevComponents.DotNetBar.LabelItem
        Me.lbl_ArtistFehlt = New DevComponents.DotNetBar.LabelItem
        Me.lbl_Fehlerdatei = New DevComponents.DotNetBar.LabelItem
        Me.ItemContainer_Dateisymbole = New DevComponents.DotNetBar.ItemContainer
        Me.LabelItem6 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItem8 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItem9 = New DevComponents.DotNetBar.LabelItem
        Me.LabelItem10 = New DevComponents.DotNetBar.LabelItem
        Me.lbl_OrdnerInfo = New DevComponents.DotNetBar.LabelItem
        Me.Grid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.tmr_Watch_iTunes = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_Watch_iTunes_Play = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_PlayStart = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_NextPlay = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_iTunesFehler = New System.Windows.Forms.Panel
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX
        Me.LabelX11 = New DevComponents.DotNetBar.LabelX
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.ExpandableSplitter2 = New DevComponents.DotNetBar.ExpandableSplitter
        Me.Panel_LangeListeLaden = New System.Windows.Forms.Panel
        Me.btn_ListeLadenAbbrechen = New DevComponents.DotNetBar.ButtonX
        Me.ReflectionImage3 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.LabelX12 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar2 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.LabelX13 = New DevComponents.DotNetBar.LabelX
        Me.Panel_VieleLoeschen = New System.Windows.Forms.Panel
        Me.ReflectionImage2 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.LabelX14 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar_Loeschen = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.LabelX15 = New DevComponents.DotNetBar.LabelX
        Me.tmr_ClosPopUp = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_AenderungenUebernehmen = New System.Windows.Forms.Panel
        Me.ReflectionImage4 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX
        Me.ProgressBar3 = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX
        Me.tmr_Close = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_GridSelChange = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_chkRibinSZ = New System.Windows.Forms.Timer(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter
        Me.StyleManager1 = New DevComponents.DotNetBar.StyleManager(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.RibbonBarMergeContainer1.SuspendLayout()
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Top.SuspendLayout()
        Me.RibbonBar_Suchhintergrund.SuspendLayout()
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Filter.SuspendLayout()
        CType(Me.Tree1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Panel4.SuspendLayout()
        Me.Panel_Tag_Uebernehmen.SuspendLayout()
        CType(Me.img_Tag_Cover, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_iTunesFehler.SuspendLayout()
        Me.Panel_LangeListeLaden.SuspendLayout()
        Me.Panel_VieleLoeschen.SuspendLayout()
        Me.Panel_AenderungenUebernehmen.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonBarMergeContainer1
        '
        Me.RibbonBarMergeContainer1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBarMergeContainer1.Controls.Add(Me.ContextMenuBar1)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Playlisten)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Titel)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Extras)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_TitelKopieNach)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Ansicht)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar9)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_Equalizer)
        Me.RibbonBarMergeContainer1.Controls.Add(Me.RibbonBar_VU)
        Me.RibbonBarMergeContainer1.Location = New System.Drawing.Point(12, 92)
        Me.RibbonBarMergeContainer1.Name = "RibbonBarMergeContainer1"
        Me.RibbonBarMergeContainer1.RibbonTabText = "iTunes Bibliothek"
        Me.RibbonBarMergeContainer1.Size = New System.Drawing.Size(1320, 100)
        Me.RibbonBarMergeContainer1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.StyleMouseDown.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.StyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBarMergeContainer1.TabIndex = 2
        Me.RibbonBarMergeContainer1.Visible = False
        '
        'ContextMenuBar1
        '
        Me.ContextMenuBar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContextMenuBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TitelWert, Me.mnu_Titelliste, Me.kontext_Playlist, Me.Kontext_Lyric})
        Me.ContextMenuBar1.Location = New System.Drawing.Point(552, 68)
        Me.ContextMenuBar1.Name = "ContextMenuBar1"
        Me.ContextMenuBar1.Size = New System.Drawing.Size(384, 25)
        Me.ContextMenuBar1.Stretch = True
        Me.ContextMenuBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ContextMenuBar1.TabIndex = 6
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
        Me.mnu_TTW_0.Image = Global.AudioCDArchiv7.My.Resources.Resources.WertungKeine
        Me.mnu_TTW_0.Name = "mnu_TTW_0"
        Me.mnu_TTW_0.Text = "ButtonItem5"
        Me.mnu_TTW_0.Visible = False
        '
        'mnu_TTW_1
        '
        Me.mnu_TTW_1.BeginGroup = True
        Me.mnu_TTW_1.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung00
        Me.mnu_TTW_1.Name = "mnu_TTW_1"
        Me.mnu_TTW_1.Text = "ButtonItem6"
        '
        'mnu_TTW_2
        '
        Me.mnu_TTW_2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung05
        Me.mnu_TTW_2.Name = "mnu_TTW_2"
        Me.mnu_TTW_2.Text = "ButtonItem7"
        Me.mnu_TTW_2.Visible = False
        '
        'mnu_TTW_3
        '
        Me.mnu_TTW_3.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung10
        Me.mnu_TTW_3.Name = "mnu_TTW_3"
        Me.mnu_TTW_3.Text = "ButtonItem7"
        '
        'mnu_TTW_4
        '
        Me.mnu_TTW_4.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung15
        Me.mnu_TTW_4.Name = "mnu_TTW_4"
        Me.mnu_TTW_4.Text = "ButtonItem7"
        Me.mnu_TTW_4.Visible = False
        '
        'mnu_TTW_5
        '
        Me.mnu_TTW_5.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung20
        Me.mnu_TTW_5.Name = "mnu_TTW_5"
        Me.mnu_TTW_5.Text = "ButtonItem7"
        '
        'mnu_TTW_6
        '
        Me.mnu_TTW_6.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung25
        Me.mnu_TTW_6.Name = "mnu_TTW_6"
        Me.mnu_TTW_6.Text = "ButtonItem7"
        Me.mnu_TTW_6.Visible = False
        '
        'mnu_TTW_7
        '
        Me.mnu_TTW_7.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung30
        Me.mnu_TTW_7.Name = "mnu_TTW_7"
        Me.mnu_TTW_7.Text = "ButtonItem7"
        '
        'mnu_TTW_8
        '
        Me.mnu_TTW_8.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung35
        Me.mnu_TTW_8.Name = "mnu_TTW_8"
        Me.mnu_TTW_8.Text = "ButtonItem7"
        Me.mnu_TTW_8.Visible = False
        '
        'mnu_TTW_9
        '
        Me.mnu_TTW_9.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung40
        Me.mnu_TTW_9.Name = "mnu_TTW_9"
        Me.mnu_TTW_9.Text = "ButtonItem7"
        '
        'mnu_TTW_10
        '
        Me.mnu_TTW_10.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung45
        Me.mnu_TTW_10.Name = "mnu_TTW_10"
        Me.mnu_TTW_10.Text = "ButtonItem7"
        Me.mnu_TTW_10.Visible = False
        '
        'mnu_TTW_11
        '
        Me.mnu_TTW_11.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung50
        Me.mnu_TTW_11.Name = "mnu_TTW_11"
        Me.mnu_TTW_11.Text = "ButtonItem7"
        '
        'mnu_Titelliste
        '
        Me.mnu_Titelliste.AutoExpandOnClick = True
        Me.mnu_Titelliste.Name = "mnu_Titelliste"
        Me.mnu_Titelliste.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeNeuLaden, Me.btn_BewertPopup, Me.btn_LyricNeuLaden, Me.btn_SortIndex, Me.btn_RemoveMusikDateien, Me.btn_TagKorrektur, Me.btn_KonvertDateien, Me.btn_TitelPlayList3, Me.btn_RemoveFromPlaylist2, Me.btn_Dateisuchen, Me.btn_Hoerprobe2, Me.btn_ResetPlaycount, Me.btn_Kaufen, Me.LabelItem2, Me.btn_KlingeltonEditor, Me.btn_SaveAsExport, Me.mnu_Kopien, Me.LabelItem1, Me.btn_AlleFehlendenLyricsLaden, Me.btn_FehlendeBPM, Me.btn_Sel_All})
        Me.mnu_Titelliste.Text = "Titelliste"
        '
        'btn_ListeNeuLaden
        '
        Me.btn_ListeNeuLaden.Image = Global.AudioCDArchiv7.My.Resources.Resources.Refresh_Blau_16
        Me.btn_ListeNeuLaden.Name = "btn_ListeNeuLaden"
        Me.btn_ListeNeuLaden.Text = "Diese Liste neu laden"
        '
        'btn_BewertPopup
        '
        Me.btn_BewertPopup.BeginGroup = True
        Me.btn_BewertPopup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_BewertPopup.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertungsstern_16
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
        Me.mnu_TTW_0a.Image = Global.AudioCDArchiv7.My.Resources.Resources.WertungKeine
        Me.mnu_TTW_0a.Name = "mnu_TTW_0a"
        Me.mnu_TTW_0a.Text = "ButtonItem5"
        Me.mnu_TTW_0a.Visible = False
        '
        'mnu_TTW_1a
        '
        Me.mnu_TTW_1a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_1a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_1a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung00
        Me.mnu_TTW_1a.Name = "mnu_TTW_1a"
        Me.mnu_TTW_1a.Text = "ButtonItem6"
        '
        'mnu_TTW_2a
        '
        Me.mnu_TTW_2a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_2a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_2a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung05
        Me.mnu_TTW_2a.Name = "mnu_TTW_2a"
        Me.mnu_TTW_2a.Text = "ButtonItem7"
        Me.mnu_TTW_2a.Visible = False
        '
        'mnu_TTW_3a
        '
        Me.mnu_TTW_3a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_3a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_3a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung10
        Me.mnu_TTW_3a.Name = "mnu_TTW_3a"
        Me.mnu_TTW_3a.Text = "ButtonItem7"
        '
        'mnu_TTW_4a
        '
        Me.mnu_TTW_4a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_4a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_4a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung15
        Me.mnu_TTW_4a.Name = "mnu_TTW_4a"
        Me.mnu_TTW_4a.Text = "ButtonItem7"
        Me.mnu_TTW_4a.Visible = False
        '
        'mnu_TTW_5a
        '
        Me.mnu_TTW_5a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_5a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_5a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung20
        Me.mnu_TTW_5a.Name = "mnu_TTW_5a"
        Me.mnu_TTW_5a.Text = "ButtonItem7"
        '
        'mnu_TTW_6a
        '
        Me.mnu_TTW_6a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_6a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_6a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung25
        Me.mnu_TTW_6a.Name = "mnu_TTW_6a"
        Me.mnu_TTW_6a.Text = "ButtonItem7"
        Me.mnu_TTW_6a.Visible = False
        '
        'mnu_TTW_7a
        '
        Me.mnu_TTW_7a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_7a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_7a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung30
        Me.mnu_TTW_7a.Name = "mnu_TTW_7a"
        Me.mnu_TTW_7a.Text = "ButtonItem7"
        '
        'mnu_TTW_8a
        '
        Me.mnu_TTW_8a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_8a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_8a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung35
        Me.mnu_TTW_8a.Name = "mnu_TTW_8a"
        Me.mnu_TTW_8a.Text = "ButtonItem7"
        Me.mnu_TTW_8a.Visible = False
        '
        'mnu_TTW_9a
        '
        Me.mnu_TTW_9a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_9a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_9a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung40
        Me.mnu_TTW_9a.Name = "mnu_TTW_9a"
        Me.mnu_TTW_9a.Text = "ButtonItem7"
        '
        'mnu_TTW_10a
        '
        Me.mnu_TTW_10a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_10a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_10a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung45
        Me.mnu_TTW_10a.Name = "mnu_TTW_10a"
        Me.mnu_TTW_10a.Text = "ButtonItem7"
        Me.mnu_TTW_10a.Visible = False
        '
        'mnu_TTW_11a
        '
        Me.mnu_TTW_11a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_11a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_11a.Image = Global.AudioCDArchiv7.My.Resources.Resources.Wertung50
        Me.mnu_TTW_11a.Name = "mnu_TTW_11a"
        Me.mnu_TTW_11a.Text = "ButtonItem7"
        '
        'btn_LyricNeuLaden
        '
        Me.btn_LyricNeuLaden.BeginGroup = True
        Me.btn_LyricNeuLaden.Image = Global.AudioCDArchiv7.My.Resources.Resources.Lyric_16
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
        'btn_RemoveMusikDateien
        '
        Me.btn_RemoveMusikDateien.AutoExpandOnClick = True
        Me.btn_RemoveMusikDateien.BeginGroup = True
        Me.btn_RemoveMusikDateien.Image = Global.AudioCDArchiv7.My.Resources.Resources.iTunes_Loeschen_16
        Me.btn_RemoveMusikDateien.Name = "btn_RemoveMusikDateien"
        Me.btn_RemoveMusikDateien.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikdateienLoeschen, Me.btn_RemoveMusikDateien2})
        Me.btn_RemoveMusikDateien.Text = "Musik-Datei aus iTunes Bibliothek entfernen"
        '
        'btn_MusikdateienLoeschen
        '
        Me.btn_MusikdateienLoeschen.AlternateShortCutText = "Strg+D"
        Me.btn_MusikdateienLoeschen.BeginGroup = True
        Me.btn_MusikdateienLoeschen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Loeschen_16
        Me.btn_MusikdateienLoeschen.Name = "btn_MusikdateienLoeschen"
        Me.btn_MusikdateienLoeschen.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlD)
        Me.btn_MusikdateienLoeschen.Text = "Musik-Dateien aus iTunes Bibliothek<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entfernen  und" & _
            " Musik-Datei <b>endgültig löschen</b>"
        '
        'btn_RemoveMusikDateien2
        '
        Me.btn_RemoveMusikDateien2.BeginGroup = True
        Me.btn_RemoveMusikDateien2.Image = Global.AudioCDArchiv7.My.Resources.Resources.iTunes_Loeschen_16
        Me.btn_RemoveMusikDateien2.Name = "btn_RemoveMusikDateien2"
        Me.btn_RemoveMusikDateien2.Text = "Musik-Datei aus iTunes Bibliothek entfernen"
        '
        'btn_TagKorrektur
        '
        Me.btn_TagKorrektur.BeginGroup = True
        Me.btn_TagKorrektur.Name = "btn_TagKorrektur"
        Me.btn_TagKorrektur.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Korrekt_Full1, Me.btn_Korrekt_Full2, Me.btn_Korrekt_Full3, Me.btn_Korrekt_Album, Me.btn_Korrekt_Artist, Me.btn_Korrekt_Title, Me.btn_SwapArtistTitle})
        Me.btn_TagKorrektur.Text = "<b>Titelinformation Korrektur</b>"
        Me.btn_TagKorrektur.Visible = False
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
        'btn_KonvertDateien
        '
        Me.btn_KonvertDateien.BeginGroup = True
        Me.btn_KonvertDateien.Name = "btn_KonvertDateien"
        Me.btn_KonvertDateien.Text = "<b>Umwandeln...</b>"
        Me.btn_KonvertDateien.Visible = False
        '
        'btn_TitelPlayList3
        '
        Me.btn_TitelPlayList3.AutoExpandOnClick = True
        Me.btn_TitelPlayList3.Image = Global.AudioCDArchiv7.My.Resources.Resources.WMP_Playlist_16
        Me.btn_TitelPlayList3.Name = "btn_TitelPlayList3"
        Me.btn_TitelPlayList3.Text = "Titel einer (weiteren) Wiedergabeliste zuordnen"
        '
        'btn_RemoveFromPlaylist2
        '
        Me.btn_RemoveFromPlaylist2.BeginGroup = True
        Me.btn_RemoveFromPlaylist2.Image = Global.AudioCDArchiv7.My.Resources.Resources.WMP_Playlist_Entfernen_16
        Me.btn_RemoveFromPlaylist2.Name = "btn_RemoveFromPlaylist2"
        Me.btn_RemoveFromPlaylist2.Text = "Von Wiedergabeliste entfernen"
        '
        'btn_Dateisuchen
        '
        Me.btn_Dateisuchen.BeginGroup = True
        Me.btn_Dateisuchen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Folder_open_16
        Me.btn_Dateisuchen.Name = "btn_Dateisuchen"
        Me.btn_Dateisuchen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer9, Me.btn_Dateisuchen2})
        Me.btn_Dateisuchen.Text = "Datei suchen..."
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Dateisuchen2
        '
        Me.btn_Dateisuchen2.BeginGroup = True
        Me.btn_Dateisuchen2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Folder_open_16
        Me.btn_Dateisuchen2.Name = "btn_Dateisuchen2"
        Me.btn_Dateisuchen2.Text = "Andere Datei auswählen..."
        '
        'btn_Hoerprobe2
        '
        Me.btn_Hoerprobe2.BeginGroup = True
        Me.btn_Hoerprobe2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe2.Name = "btn_Hoerprobe2"
        Me.btn_Hoerprobe2.Text = "Hörprobe suchen..."
        '
        'btn_ResetPlaycount
        '
        Me.btn_ResetPlaycount.BeginGroup = True
        Me.btn_ResetPlaycount.Image = Global.AudioCDArchiv7.My.Resources.Resources.WMP_Nummer_16
        Me.btn_ResetPlaycount.Name = "btn_ResetPlaycount"
        Me.btn_ResetPlaycount.Text = "Zähler zurücksetzen"
        '
        'btn_Kaufen
        '
        Me.btn_Kaufen.BeginGroup = True
        Me.btn_Kaufen.Enabled = False
        Me.btn_Kaufen.Image = Global.AudioCDArchiv7.My.Resources.Resources.amazon_16
        Me.btn_Kaufen.Name = "btn_Kaufen"
        Me.btn_Kaufen.Text = "Diese CD oder einzelne Titel kaufen..."
        '
        'LabelItem2
        '
        Me.LabelItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.LabelItem2.BeginGroup = True
        Me.LabelItem2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem2.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LabelItem2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.PaddingBottom = 1
        Me.LabelItem2.PaddingLeft = 10
        Me.LabelItem2.PaddingTop = 1
        Me.LabelItem2.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.LabelItem2.Text = "Speichern, kopieren, Export, ..."
        '
        'btn_KlingeltonEditor
        '
        Me.btn_KlingeltonEditor.Enabled = False
        Me.btn_KlingeltonEditor.Image = Global.AudioCDArchiv7.My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor.Name = "btn_KlingeltonEditor"
        Me.btn_KlingeltonEditor.Text = "Klingelton"
        '
        'btn_SaveAsExport
        '
        Me.btn_SaveAsExport.Image = Global.AudioCDArchiv7.My.Resources.Resources.Disk_Schwarz_16
        Me.btn_SaveAsExport.Name = "btn_SaveAsExport"
        Me.btn_SaveAsExport.Text = "Speichern unter..."
        '
        'mnu_Kopien
        '
        Me.mnu_Kopien.Image = Global.AudioCDArchiv7.My.Resources.Resources.Musik_Rippen_16
        Me.mnu_Kopien.Name = "mnu_Kopien"
        Me.mnu_Kopien.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_Kopie_Geraet, Me.mnu_Kopie_CD, Me.mnu_Kopie_WMP, Me.mnu_Kopie_Export})
        Me.mnu_Kopien.Text = "Titel kopieren..."
        '
        'mnu_Kopie_Geraet
        '
        Me.mnu_Kopie_Geraet.Image = Global.AudioCDArchiv7.My.Resources.Resources.iPhone_als_Icon_16
        Me.mnu_Kopie_Geraet.Name = "mnu_Kopie_Geraet"
        Me.mnu_Kopie_Geraet.Text = "auf ein iPod, iPhone oder MP3-Player kopieren..."
        '
        'mnu_Kopie_CD
        '
        Me.mnu_Kopie_CD.Image = Global.AudioCDArchiv7.My.Resources.Resources.Brennen_16
        Me.mnu_Kopie_CD.Name = "mnu_Kopie_CD"
        Me.mnu_Kopie_CD.Text = "auf eine CD oder DVD kopieren..."
        '
        'mnu_Kopie_WMP
        '
        Me.mnu_Kopie_WMP.Image = Global.AudioCDArchiv7.My.Resources.Resources.Windows_Media_Player_16
        Me.mnu_Kopie_WMP.Name = "mnu_Kopie_WMP"
        Me.mnu_Kopie_WMP.Text = "Windows Media Player Bibliothek hinzufügen..."
        '
        'mnu_Kopie_Export
        '
        Me.mnu_Kopie_Export.Image = Global.AudioCDArchiv7.My.Resources.Resources.MP3_Datei_16
        Me.mnu_Kopie_Export.Name = "mnu_Kopie_Export"
        Me.mnu_Kopie_Export.Text = "benutzerdefiniert kopieren/exportieren..."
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
        '
        'btn_AlleFehlendenLyricsLaden
        '
        Me.btn_AlleFehlendenLyricsLaden.Image = Global.AudioCDArchiv7.My.Resources.Resources.Lyric_16
        Me.btn_AlleFehlendenLyricsLaden.Name = "btn_AlleFehlendenLyricsLaden"
        Me.btn_AlleFehlendenLyricsLaden.Text = "<b>Alle</b> fehlenden Lyrics laden"
        '
        'btn_FehlendeBPM
        '
        Me.btn_FehlendeBPM.BeginGroup = True
        Me.btn_FehlendeBPM.Name = "btn_FehlendeBPM"
        Me.btn_FehlendeBPM.Text = "<b>Alle</b> fehlenden BPM ermitteln"
        '
        'btn_Sel_All
        '
        Me.btn_Sel_All.AlternateShortCutText = "Strg+A"
        Me.btn_Sel_All.BeginGroup = True
        Me.btn_Sel_All.Name = "btn_Sel_All"
        Me.btn_Sel_All.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.btn_Sel_All.Text = "Alle markieren"
        '
        'kontext_Playlist
        '
        Me.kontext_Playlist.AutoExpandOnClick = True
        Me.kontext_Playlist.Name = "kontext_Playlist"
        Me.kontext_Playlist.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Playlist_Neu2, Me.btn_Playlist_Loeschen2, Me.btn_Playlist_Umbenennen2})
        Me.kontext_Playlist.Text = "Playlist"
        '
        'btn_Playlist_Neu2
        '
        Me.btn_Playlist_Neu2.Image = Global.AudioCDArchiv7.My.Resources.Resources.WMP_Playlist_Neu_16
        Me.btn_Playlist_Neu2.Name = "btn_Playlist_Neu2"
        Me.btn_Playlist_Neu2.Text = "<b>Neue</b> Wiedergabeliste"
        '
        'btn_Playlist_Loeschen2
        '
        Me.btn_Playlist_Loeschen2.BeginGroup = True
        Me.btn_Playlist_Loeschen2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Loeschen_16
        Me.btn_Playlist_Loeschen2.Name = "btn_Playlist_Loeschen2"
        Me.btn_Playlist_Loeschen2.Text = "Löschen"
        '
        'btn_Playlist_Umbenennen2
        '
        Me.btn_Playlist_Umbenennen2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Edit_16
        Me.btn_Playlist_Umbenennen2.Name = "btn_Playlist_Umbenennen2"
        Me.btn_Playlist_Umbenennen2.Text = "Umbenennen"
        '
        'Kontext_Lyric
        '
        Me.Kontext_Lyric.AutoExpandOnClick = True
        Me.Kontext_Lyric.Name = "Kontext_Lyric"
        Me.Kontext_Lyric.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Lyr_Cut, Me.btn_Lyr_Copy, Me.btn_Lyr_Paste, Me.btn_Lyr_Loeschen, Me.btn_Lyr_Print, Me.btn_Lyr_SelAll})
        Me.Kontext_Lyric.Text = "Lyrics"
        '
        'btn_Lyr_Cut
        '
        Me.btn_Lyr_Cut.Image = Global.AudioCDArchiv7.My.Resources.Resources.Cut_16
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
