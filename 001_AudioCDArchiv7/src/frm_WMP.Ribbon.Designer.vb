Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    'Wichtig für den Windows Form-Designer.
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WMP))
        btn_Sel_All.AlternateShortCutText = "Strg+A"
        btn_Sel_All.BeginGroup = True
        btn_Sel_All.Name = "btn_Sel_All"
        btn_Sel_All.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        btn_Sel_All.Text = "Alle markieren"
        btn_MusikdateienLoeschen.Name = "btn_MusikdateienLoeschen"
        btn_MusikdateienLoeschen.Text = "..."
        btn_MusikdateienLoeschen.Visible = False
        Kontext_Lyric.AutoExpandOnClick = True
        Kontext_Lyric.Name = "Kontext_Lyric"
        Kontext_Lyric.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Lyr_Cut, Me.btn_Lyr_Copy, Me.btn_Lyr_Paste, Me.btn_Lyr_Loeschen, Me.btn_Lyr_Print, Me.btn_Lyr_SelAll})
        Kontext_Lyric.Text = "Lyrics"
        btn_Lyr_Cut.Image = My.Resources.Resources.Cut_16
        btn_Lyr_Cut.Name = "btn_Lyr_Cut"
        btn_Lyr_Cut.Text = "Ausschneiden"
        btn_Lyr_Copy.Image = My.Resources.Resources.Copy_16
        btn_Lyr_Copy.Name = "btn_Lyr_Copy"
        btn_Lyr_Copy.Text = "Kopieren"
        btn_Lyr_Paste.Image = My.Resources.Resources.Paste_16
        btn_Lyr_Paste.Name = "btn_Lyr_Paste"
        btn_Lyr_Paste.Text = "Einfügen"
        btn_Lyr_Loeschen.BeginGroup = True
        btn_Lyr_Loeschen.Name = "btn_Lyr_Loeschen"
        btn_Lyr_Loeschen.Text = "Löschen"
        btn_Lyr_Print.BeginGroup = True
        btn_Lyr_Print.Image = My.Resources.Resources.Drucker_16
        btn_Lyr_Print.Name = "btn_Lyr_Print"
        btn_Lyr_Print.Text = "Drucken..."
        btn_Lyr_SelAll.BeginGroup = True
        btn_Lyr_SelAll.Name = "btn_Lyr_SelAll"
        btn_Lyr_SelAll.Text = "Alles auswählen"
        txt_Lyric.BackColor = System.Drawing.Color.AliceBlue
        txt_Lyric.Border.Class = "TextBoxBorder"
        txt_Lyric.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContextMenuBar1.SetContextMenuEx(txt_Lyric, Kontext_Lyric)
        txt_Lyric.Dock = System.Windows.Forms.DockStyle.Top
        txt_Lyric.ForeColor = System.Drawing.Color.Black
        txt_Lyric.Location = New System.Drawing.Point(0, 0)
        txt_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        txt_Lyric.Multiline = True
        txt_Lyric.Name = "txt_Lyric"
        txt_Lyric.Size = New System.Drawing.Size(412, 150)
        txt_Lyric.TabIndex = 0
        txt_Lyric.WordWrap = False
        RibbonBar_Playlisten.AutoOverflowEnabled = False
        RibbonBar_Playlisten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Playlisten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Playlisten.ContainerControlProcessDialogKey = True
        RibbonBar_Playlisten.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Playlisten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer10})
        RibbonBar_Playlisten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Playlisten.Location = New System.Drawing.Point(1033, 0)
        RibbonBar_Playlisten.Name = "RibbonBar_Playlisten"
        RibbonBar_Playlisten.Size = New System.Drawing.Size(192, 100)
        RibbonBar_Playlisten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Playlisten.TabIndex = 22
        RibbonBar_Playlisten.Text = "Wiedergabelisten"
        RibbonBar_Playlisten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Playlisten.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer10.Name = "ItemContainer10"
        ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer11, Me.btn_Playlist_Loeschen, Me.btn_Playlist_Umbenennen})
        ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer11.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer11.Name = "ItemContainer11"
        ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Playlist_Neu})
        ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_Playlist_Neu.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Playlist_Neu.Image = My.Resources.Resources.WMP_Playlist_Neu_24
        btn_Playlist_Neu.Name = "btn_Playlist_Neu"
        btn_Playlist_Neu.Text = "<b>Neue</b> Wiedergabeliste"
        btn_Playlist_Loeschen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Playlist_Loeschen.Image = My.Resources.Resources.Loeschen_16
        btn_Playlist_Loeschen.Name = "btn_Playlist_Loeschen"
        btn_Playlist_Loeschen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Playlists_Alle_Loeschen})
        btn_Playlist_Loeschen.Text = "Wiedergabeliste löschen"
        btn_Playlists_Alle_Loeschen.Image = My.Resources.Resources.Loeschen_16
        btn_Playlists_Alle_Loeschen.Name = "btn_Playlists_Alle_Loeschen"
        btn_Playlists_Alle_Loeschen.Text = "Alle Wiedergabelisten löschen"
        btn_Playlist_Umbenennen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Playlist_Umbenennen.Image = My.Resources.Resources.Edit_16
        btn_Playlist_Umbenennen.Name = "btn_Playlist_Umbenennen"
        btn_Playlist_Umbenennen.Text = "Wiedergabeliste umbenennen"
        RibbonBar_ImportPlayer.AutoOverflowEnabled = False
        RibbonBar_ImportPlayer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_ImportPlayer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_ImportPlayer.ContainerControlProcessDialogKey = True
        RibbonBar_ImportPlayer.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_ImportPlayer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Import_iPod, Me.btn_Import_AnderesGeraet})
        RibbonBar_ImportPlayer.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        RibbonBar_ImportPlayer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_ImportPlayer.Location = New System.Drawing.Point(915, 0)
        RibbonBar_ImportPlayer.Name = "RibbonBar_ImportPlayer"
        RibbonBar_ImportPlayer.Size = New System.Drawing.Size(118, 100)
        RibbonBar_ImportPlayer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_ImportPlayer.TabIndex = 20
        RibbonBar_ImportPlayer.Text = "Importieren"
        RibbonBar_ImportPlayer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_ImportPlayer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_ImportPlayer.Visible = False
        btn_Import_iPod.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Import_iPod.Image = My.Resources.Resources.iPhone_als_Icon_32
        btn_Import_iPod.Name = "btn_Import_iPod"
        btn_Import_iPod.SubItemsExpandWidth = 14
        btn_Import_iPod.Text = "<b>iPhone/iPod</b><br/>Import..."
        btn_Import_AnderesGeraet.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Import_AnderesGeraet.Image = My.Resources.Resources.MP3_Player_32
        btn_Import_AnderesGeraet.Name = "btn_Import_AnderesGeraet"
        btn_Import_AnderesGeraet.SubItemsExpandWidth = 14
        btn_Import_AnderesGeraet.Text = "<b>MP3-Player</b><br/>Import..."
        RibbonBar_Bearbeiten.AutoOverflowEnabled = False
        RibbonBar_Bearbeiten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Bearbeiten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Bearbeiten.ContainerControlProcessDialogKey = True
        RibbonBar_Bearbeiten.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Bearbeiten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer3})
        RibbonBar_Bearbeiten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Bearbeiten.Location = New System.Drawing.Point(530, 0)
        RibbonBar_Bearbeiten.Name = "RibbonBar_Bearbeiten"
        RibbonBar_Bearbeiten.Size = New System.Drawing.Size(385, 100)
        RibbonBar_Bearbeiten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Bearbeiten.TabIndex = 18
        RibbonBar_Bearbeiten.Text = "Bearbeiten"
        RibbonBar_Bearbeiten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Bearbeiten.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer2.Name = "ItemContainer2"
        ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveMusikDateien2, Me.ItemContainer7})
        ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_RemoveMusikDateien2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_RemoveMusikDateien2.Image = My.Resources.Resources.Windows_Media_Player_Loeschen_24
        btn_RemoveMusikDateien2.Name = "btn_RemoveMusikDateien2"
        btn_RemoveMusikDateien2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikdateienLoeschen2})
        btn_RemoveMusikDateien2.Text = "Musik-Dateien aus der Windows<br/>Media Player Bibliothek entfernen"
        btn_MusikdateienLoeschen2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_MusikdateienLoeschen2.Image = My.Resources.Resources.Loeschen_24
        btn_MusikdateienLoeschen2.Name = "btn_MusikdateienLoeschen2"
        btn_MusikdateienLoeschen2.SubItemsExpandWidth = 14
        btn_MusikdateienLoeschen2.Text = "Musik-Dateien aus Media Player Bibliothek<br/>entfernen und <b>endgültig</b> löschen"
        ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer7.Name = "ItemContainer7"
        ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_BewertPopup2})
        ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_BewertPopup2.AutoExpandOnClick = True
        btn_BewertPopup2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_BewertPopup2.Image = My.Resources.Resources.WertungKeine
        btn_BewertPopup2.Name = "btn_BewertPopup2"
        btn_BewertPopup2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TTW_0b, Me.mnu_TTW_1b, Me.mnu_TTW_2b, Me.mnu_TTW_3b, Me.mnu_TTW_4b, Me.mnu_TTW_5b, Me.mnu_TTW_6b, Me.mnu_TTW_7b, Me.mnu_TTW_8b, Me.mnu_TTW_9b, Me.mnu_TTW_10b, Me.mnu_TTW_11b})
        btn_BewertPopup2.Text = "Titel Bewertung"
        mnu_TTW_0b.Image = My.Resources.Resources.WertungKeine
        mnu_TTW_0b.Name = "mnu_TTW_0b"
        mnu_TTW_0b.Text = "ButtonItem5"
        mnu_TTW_1b.BeginGroup = True
        mnu_TTW_1b.Image = My.Resources.Resources.Wertung00
        mnu_TTW_1b.Name = "mnu_TTW_1b"
        mnu_TTW_1b.Text = "ButtonItem6"
        mnu_TTW_2b.Image = My.Resources.Resources.Wertung05
        mnu_TTW_2b.Name = "mnu_TTW_2b"
        mnu_TTW_2b.Text = "ButtonItem7"
        mnu_TTW_3b.Image = My.Resources.Resources.Wertung10
        mnu_TTW_3b.Name = "mnu_TTW_3b"
        mnu_TTW_3b.Text = "ButtonItem7"
        mnu_TTW_4b.Image = My.Resources.Resources.Wertung15
        mnu_TTW_4b.Name = "mnu_TTW_4b"
        mnu_TTW_4b.Text = "ButtonItem7"
        mnu_TTW_5b.Image = My.Resources.Resources.Wertung20
        mnu_TTW_5b.Name = "mnu_TTW_5b"
        mnu_TTW_5b.Text = "ButtonItem7"
        mnu_TTW_6b.Image = My.Resources.Resources.Wertung25
        mnu_TTW_6b.Name = "mnu_TTW_6b"
        mnu_TTW_6b.Text = "ButtonItem7"
        mnu_TTW_7b.Image = My.Resources.Resources.Wertung30
        mnu_TTW_7b.Name = "mnu_TTW_7b"
        mnu_TTW_7b.Text = "ButtonItem7"
        mnu_TTW_8b.Image = My.Resources.Resources.Wertung35
        mnu_TTW_8b.Name = "mnu_TTW_8b"
        mnu_TTW_8b.Text = "ButtonItem7"
        mnu_TTW_9b.Image = My.Resources.Resources.Wertung40
        mnu_TTW_9b.Name = "mnu_TTW_9b"
        mnu_TTW_9b.Text = "ButtonItem7"
        mnu_TTW_10b.Image = My.Resources.Resources.Wertung45
        mnu_TTW_10b.Name = "mnu_TTW_10b"
        mnu_TTW_10b.Text = "ButtonItem7"
        mnu_TTW_11b.Image = My.Resources.Resources.Wertung50
        mnu_TTW_11b.Name = "mnu_TTW_11b"
        mnu_TTW_11b.Text = "ButtonItem7"
        ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer3.Name = "ItemContainer3"
        ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_TitelPlayList, Me.btn_RemoveFromPlaylist})
        ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_TitelPlayList.AutoExpandOnClick = True
        btn_TitelPlayList.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_TitelPlayList.Image = My.Resources.Resources.WMP_Playlist_Hinzu_24
        btn_TitelPlayList.Name = "btn_TitelPlayList"
        btn_TitelPlayList.Text = "Titel Wiedergabelisten<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "zuordnen..."
        btn_RemoveFromPlaylist.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_RemoveFromPlaylist.Image = My.Resources.Resources.WMP_Playlist_Entfernen_24
        btn_RemoveFromPlaylist.Name = "btn_RemoveFromPlaylist"
        btn_RemoveFromPlaylist.Text = "Von Wiedergabeliste<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>entfernen</b>"
        RibbonBar_Play.AutoOverflowEnabled = False
        RibbonBar_Play.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Play.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Play.ContainerControlProcessDialogKey = True
        RibbonBar_Play.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Play.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Play_Top, Me.btn_Stopp_Top})
        RibbonBar_Play.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        RibbonBar_Play.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Play.Location = New System.Drawing.Point(486, 0)
        RibbonBar_Play.Name = "RibbonBar_Play"
        RibbonBar_Play.Size = New System.Drawing.Size(44, 100)
        RibbonBar_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Play.TabIndex = 19
        RibbonBar_Play.Text = "Play"
        RibbonBar_Play.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Play.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_Play_Top.DisabledImage = My.Resources.Resources.Play7_Disabled_29
        btn_Play_Top.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.None
        btn_Play_Top.HoverImage = My.Resources.Resources.Play7_Hot_29
        btn_Play_Top.Image = My.Resources.Resources.Play7_Normal_29
        btn_Play_Top.Name = "btn_Play_Top"
        btn_Play_Top.PressedImage = My.Resources.Resources.Play7_Pressed_29
        btn_Play_Top.SubItemsExpandWidth = 14
        btn_Play_Top.Text = "ButtonItem1"
        btn_Stopp_Top.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.None
        btn_Stopp_Top.HoverImage = My.Resources.Resources.Stopp7_Hot_29
        btn_Stopp_Top.Image = My.Resources.Resources.Stopp7_Normal_29
        btn_Stopp_Top.Name = "btn_Stopp_Top"
        btn_Stopp_Top.PressedImage = My.Resources.Resources.Stopp7_Pressed_29
        btn_Stopp_Top.SubItemsExpandWidth = 14
        btn_Stopp_Top.Text = "ButtonItem2"
        RibbonBar_Ansicht.AutoOverflowEnabled = False
        RibbonBar_Ansicht.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Ansicht.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Ansicht.ContainerControlProcessDialogKey = True
        RibbonBar_Ansicht.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Ansicht.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SpaltenPopup, Me.ItemContainer1})
        RibbonBar_Ansicht.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        RibbonBar_Ansicht.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Ansicht.Location = New System.Drawing.Point(334, 0)
        RibbonBar_Ansicht.Name = "RibbonBar_Ansicht"
        RibbonBar_Ansicht.Size = New System.Drawing.Size(152, 100)
        RibbonBar_Ansicht.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Ansicht.TabIndex = 16
        RibbonBar_Ansicht.Text = "Ansicht"
        RibbonBar_Ansicht.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Ansicht.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_SpaltenPopup.AutoExpandOnClick = True
        btn_SpaltenPopup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_SpaltenPopup.Image = My.Resources.Resources.Ansicht_Spalten_24
        btn_SpaltenPopup.Name = "btn_SpaltenPopup"
        btn_SpaltenPopup.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Spalten_OptBreite, Me.btn_Spalten_WIF, Me.btn_Spalten_WINICON, Me.btn_Spalten_WERTUNG, Me.btn_Spalten_ALBUM, Me.btn_Spalten_INTERPRET, Me.btn_Spalten_TITEL, Me.btn_Spalten_DAUER, Me.btn_Spalten_TRACK, Me.btn_Spalten_GENRE, Me.btn_Spalten_JAHR, Me.btn_Spalten_LYRIC, Me.btn_Spalten_BITRATE, Me.btn_Spalten_BPM, Me.btn_Spalten_TYP, Me.btn_Spalten_GROESSE, Me.btn_Spalten_ANZGEHOERT, Me.btn_Spalten_ZULGEHOERT, Me.btn_Spalten_HINZUAM, Me.btn_Spalten_KOMMENTAR, Me.btn_Spalten_KOMPONIST, Me.btn_Spalten_DIRIGENT, Me.btn_Spalten_ORCHESTER, Me.btn_ResetSpaltenAnsicht})
        btn_SpaltenPopup.SubItemsExpandWidth = 14
        btn_SpaltenPopup.Text = "Spalten-Ansicht"
        btn_Spalten_OptBreite.Name = "btn_Spalten_OptBreite"
        btn_Spalten_OptBreite.Text = "Optimale Spaltenbreite"
        btn_Spalten_WIF.BeginGroup = True
        btn_Spalten_WIF.Name = "btn_Spalten_WIF"
        btn_Spalten_WIF.Text = "Info-Symbol"
        btn_Spalten_WINICON.Name = "btn_Spalten_WINICON"
        btn_Spalten_WINICON.Text = "Datei-Symbol"
        btn_Spalten_WERTUNG.Name = "btn_Spalten_WERTUNG"
        btn_Spalten_WERTUNG.Text = "Bewertungs-Sterne"
        btn_Spalten_ALBUM.Name = "btn_Spalten_ALBUM"
        btn_Spalten_ALBUM.Text = "Album"
        btn_Spalten_INTERPRET.Name = "btn_Spalten_INTERPRET"
        btn_Spalten_INTERPRET.Text = "Interpret"
        btn_Spalten_TITEL.Name = "btn_Spalten_TITEL"
        btn_Spalten_TITEL.Text = "Titel"
        btn_Spalten_DAUER.Name = "btn_Spalten_DAUER"
        btn_Spalten_DAUER.Text = "Dauer"
        btn_Spalten_TRACK.Name = "btn_Spalten_TRACK"
        btn_Spalten_TRACK.Text = "Track-Nummer"
        btn_Spalten_GENRE.Name = "btn_Spalten_GENRE"
        btn_Spalten_GENRE.Text = "Genre"
        btn_Spalten_JAHR.Name = "btn_Spalten_JAHR"
        btn_Spalten_JAHR.Text = "Jahr"
        btn_Spalten_LYRIC.Name = "btn_Spalten_LYRIC"
        btn_Spalten_LYRIC.Text = "Lyrics (Lied-Text)"
        btn_Spalten_BITRATE.Name = "btn_Spalten_BITRATE"
        btn_Spalten_BITRATE.Text = "Bitrate"
        btn_Spalten_BPM.Name = "btn_Spalten_BPM"
        btn_Spalten_BPM.Text = "BPM (Beats Per Minute)"
        btn_Spalten_TYP.Name = "btn_Spalten_TYP"
        btn_Spalten_TYP.Text = "Datei-Typ"
        btn_Spalten_GROESSE.Name = "btn_Spalten_GROESSE"
        btn_Spalten_GROESSE.Text = "Datei-Größe"
        btn_Spalten_ANZGEHOERT.Name = "btn_Spalten_ANZGEHOERT"
        btn_Spalten_ANZGEHOERT.Text = "Anzahl gehört"
        btn_Spalten_ZULGEHOERT.Name = "btn_Spalten_ZULGEHOERT"
        btn_Spalten_ZULGEHOERT.Text = "Zuletzt gehört"
        btn_Spalten_HINZUAM.Name = "btn_Spalten_HINZUAM"
        btn_Spalten_HINZUAM.Text = "Zur Bibliothek hinzugefügt am"
        btn_Spalten_KOMMENTAR.Name = "btn_Spalten_KOMMENTAR"
        btn_Spalten_KOMMENTAR.Text = "Kommentar"
        btn_Spalten_KOMPONIST.Name = "btn_Spalten_KOMPONIST"
        btn_Spalten_KOMPONIST.Text = "Komponist"
        btn_Spalten_DIRIGENT.Name = "btn_Spalten_DIRIGENT"
        btn_Spalten_DIRIGENT.Text = "Dirigent"
        btn_Spalten_ORCHESTER.Name = "btn_Spalten_ORCHESTER"
        btn_Spalten_ORCHESTER.Text = "Orchester"
        btn_ResetSpaltenAnsicht.BeginGroup = True
        btn_ResetSpaltenAnsicht.Name = "btn_ResetSpaltenAnsicht"
        btn_ResetSpaltenAnsicht.Text = "Ansicht auf Standard zurücksetzen"
        ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer1.Name = "ItemContainer1"
        ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SortErweitert, Me.ButtonItem3})
        ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_SortErweitert.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_SortErweitert.Image = My.Resources.Resources.Dreieck_Runter_16
        btn_SortErweitert.Name = "btn_SortErweitert"
        btn_SortErweitert.Text = "Erweiterte Sortierung..."
        ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        ButtonItem3.Image = My.Resources.Resources.Drucker_16
        ButtonItem3.Name = "ButtonItem3"
        ButtonItem3.Text = "ButtonItem3"
        ButtonItem3.Visible = False
        RibbonBar_TitelKopieNach.AutoOverflowEnabled = False
        RibbonBar_TitelKopieNach.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_TitelKopieNach.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_TitelKopieNach.ContainerControlProcessDialogKey = True
        RibbonBar_TitelKopieNach.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_TitelKopieNach.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ItemContainer5})
        RibbonBar_TitelKopieNach.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_TitelKopieNach.Location = New System.Drawing.Point(192, 0)
        RibbonBar_TitelKopieNach.Name = "RibbonBar_TitelKopieNach"
        RibbonBar_TitelKopieNach.Size = New System.Drawing.Size(142, 100)
        RibbonBar_TitelKopieNach.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_TitelKopieNach.TabIndex = 17
        RibbonBar_TitelKopieNach.Text = "Titel kopieren nach..."
        RibbonBar_TitelKopieNach.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_TitelKopieNach.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer4.Name = "ItemContainer4"
        ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Geraet, Me.btn_Kopieren_CD})
        ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_Kopieren_Geraet.AutoExpandOnClick = True
        btn_Kopieren_Geraet.Image = My.Resources.Resources.iPhone_als_Icon_32
        btn_Kopieren_Geraet.Name = "btn_Kopieren_Geraet"
        btn_Kopieren_Geraet.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        btn_Kopieren_Geraet.Text = "ButtonItem5"
        ButtonItem1.Name = "ButtonItem1"
        ButtonItem1.Text = "ButtonItem1"
        btn_Kopieren_CD.Image = My.Resources.Resources.Brennen_32
        btn_Kopieren_CD.Name = "btn_Kopieren_CD"
        btn_Kopieren_CD.Text = "ButtonItem6"
        ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer5.Name = "ItemContainer5"
        ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_iTunes, Me.btn_Kopieren_Export})
        ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_Kopieren_iTunes.Image = My.Resources.Resources.iTunes_32
        btn_Kopieren_iTunes.Name = "btn_Kopieren_iTunes"
        btn_Kopieren_iTunes.Text = "ButtonItem7"
        btn_Kopieren_Export.Image = My.Resources.Resources.MP3_Datei_32
        btn_Kopieren_Export.Name = "btn_Kopieren_Export"
        btn_Kopieren_Export.Text = "ButtonItem9"
        RibbonBar_Extras.AutoOverflowEnabled = False
        RibbonBar_Extras.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Extras.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Extras.ContainerControlProcessDialogKey = True
        RibbonBar_Extras.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Extras.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras, Me.ItemContainer9})
        RibbonBar_Extras.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        RibbonBar_Extras.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Extras.Location = New System.Drawing.Point(71, 0)
        RibbonBar_Extras.Name = "RibbonBar_Extras"
        RibbonBar_Extras.Size = New System.Drawing.Size(121, 100)
        RibbonBar_Extras.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Extras.TabIndex = 23
        RibbonBar_Extras.Text = "Extras"
        RibbonBar_Extras.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Extras.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_Extras.AutoExpandOnClick = True
        btn_Extras.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_Extras.Image = My.Resources.Resources.Extras2_24
        btn_Extras.Name = "btn_Extras"
        btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hoerprobe, Me.btn_KlingeltonEditor2})
        btn_Extras.SubItemsExpandWidth = 14
        btn_Extras.Text = "Extras"
        btn_Hoerprobe.BeginGroup = True
        btn_Hoerprobe.Image = My.Resources.Resources.Inet_Musik_16
        btn_Hoerprobe.Name = "btn_Hoerprobe"
        btn_Hoerprobe.Text = "Hörprobe suchen..."
        btn_KlingeltonEditor2.BeginGroup = True
        btn_KlingeltonEditor2.Enabled = False
        btn_KlingeltonEditor2.Image = My.Resources.Resources.Klingelton2_16
        btn_KlingeltonEditor2.Name = "btn_KlingeltonEditor2"
        btn_KlingeltonEditor2.Text = "Klingelton"
        ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        ItemContainer9.Name = "ItemContainer9"
        ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ExtrasDrucken})
        ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_ExtrasDrucken.AutoExpandOnClick = True
        btn_ExtrasDrucken.Image = My.Resources.Resources.DruckenExcel_50x24
        btn_ExtrasDrucken.Name = "btn_ExtrasDrucken"
        btn_ExtrasDrucken.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeSpeichern, Me.btn_ListeDrucken})
        btn_ExtrasDrucken.Text = "Drucken"
        btn_ListeSpeichern.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_ListeSpeichern.Enabled = False
        btn_ListeSpeichern.Image = My.Resources.Resources.Excel2007_Sheet_16
        btn_ListeSpeichern.Name = "btn_ListeSpeichern"
        btn_ListeSpeichern.SubItemsExpandWidth = 14
        btn_ListeSpeichern.Text = "Liste speichern unter..."
        btn_ListeDrucken.BeginGroup = True
        btn_ListeDrucken.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_ListeDrucken.Enabled = False
        btn_ListeDrucken.Image = My.Resources.Resources.Drucker_16
        btn_ListeDrucken.Name = "btn_ListeDrucken"
        btn_ListeDrucken.SubItemsExpandWidth = 14
        btn_ListeDrucken.Text = "Liste drucken..."
        RibbonBar_Equalizer.AutoOverflowEnabled = False
        RibbonBar_Equalizer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Equalizer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Equalizer.ContainerControlProcessDialogKey = True
        RibbonBar_Equalizer.Dock = System.Windows.Forms.DockStyle.Left
        RibbonBar_Equalizer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ1})
        RibbonBar_Equalizer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        RibbonBar_Equalizer.Location = New System.Drawing.Point(0, 0)
        RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        RibbonBar_Equalizer.Size = New System.Drawing.Size(71, 100)
        RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        RibbonBar_Equalizer.TabIndex = 15
        RibbonBar_Equalizer.Text = "Wiedergabe"
        RibbonBar_Equalizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        RibbonBar_Equalizer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        btn_EQ1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btn_EQ1.Image = My.Resources.Resources.Equalizer_48
        btn_EQ1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        btn_EQ1.Name = "btn_EQ1"
        btn_EQ1.SubItemsExpandWidth = 14
        btn_EQ1.Text = "Equalizer..."
        AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        AudioDjStudio1.LastError = CType(0, AudioDjStudio.enumErrorCodes)
        AudioDjStudio1.Location = New System.Drawing.Point(928, 4)
        AudioDjStudio1.Name = "AudioDjStudio1"
        AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        AudioDjStudio1.TabIndex = 3
        ExpandableSplitter2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        ExpandableSplitter2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        ExpandableSplitter2.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandableSplitter2.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandableSplitter2.Dock = System.Windows.Forms.DockStyle.Right
        ExpandableSplitter2.Expandable = False
        ExpandableSplitter2.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        ExpandableSplitter2.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandableSplitter2.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        ExpandableSplitter2.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter2.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        ExpandableSplitter2.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter2.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        ExpandableSplitter2.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        ExpandableSplitter2.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        ExpandableSplitter2.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        ExpandableSplitter2.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        ExpandableSplitter2.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemCheckedBackground
        ExpandableSplitter2.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        ExpandableSplitter2.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandableSplitter2.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        ExpandableSplitter2.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandableSplitter2.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        ExpandableSplitter2.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandableSplitter2.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        ExpandableSplitter2.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        ExpandableSplitter2.Location = New System.Drawing.Point(892, 32)
        ExpandableSplitter2.Name = "ExpandableSplitter2"
        ExpandableSplitter2.Size = New System.Drawing.Size(6, 680)
        ExpandableSplitter2.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        ExpandableSplitter2.TabIndex = 23
        ExpandableSplitter2.TabStop = False
        ExpandablePanel_ID3Tag.CanvasColor = System.Drawing.SystemColors.Control
        ExpandablePanel_ID3Tag.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.BottomToTop
        ExpandablePanel_ID3Tag.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        ExpandablePanel_ID3Tag.Controls.Add(Me.Panel3)
        ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_MehrfachTag)
        ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_EinzelTag)
        ExpandablePanel_ID3Tag.Controls.Add(Me.Panel_BildEdit)
        ExpandablePanel_ID3Tag.Controls.Add(Me.Panel4)
        ExpandablePanel_ID3Tag.Controls.Add(Me.lbl_Info_KeinBildMoeglich)
        ExpandablePanel_ID3Tag.Controls.Add(Me.img_Tag_Cover)
        ExpandablePanel_ID3Tag.Dock = System.Windows.Forms.DockStyle.Right
        ExpandablePanel_ID3Tag.ExpandOnTitleClick = True
        ExpandablePanel_ID3Tag.HideControlsWhenCollapsed = True
        ExpandablePanel_ID3Tag.Location = New System.Drawing.Point(898, 32)

        ExpandablePanel_ID3Tag.MaximumSize = New System.Drawing.Size(400, 10000)
        ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(160, 160)


        ExpandablePanel_ID3Tag.Name = "ExpandablePanel_ID3Tag"
        ExpandablePanel_ID3Tag.Size = New System.Drawing.Size(349, 680)
        ExpandablePanel_ID3Tag.Style.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanel_ID3Tag.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanel_ID3Tag.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        ExpandablePanel_ID3Tag.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        ExpandablePanel_ID3Tag.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        ExpandablePanel_ID3Tag.Style.GradientAngle = 90
        ExpandablePanel_ID3Tag.TabIndex = 20
        ExpandablePanel_ID3Tag.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        ExpandablePanel_ID3Tag.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        ExpandablePanel_ID3Tag.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        ExpandablePanel_ID3Tag.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        ExpandablePanel_ID3Tag.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ExpandablePanel_ID3Tag.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        ExpandablePanel_ID3Tag.TitleStyle.GradientAngle = 90
        ExpandablePanel_ID3Tag.TitleText = "Titel Informationen (Tag)"

        Panel3.BackColor = System.Drawing.Color.Transparent
        Panel3.Controls.Add(Me.txt_Tag_Comment)
        Panel3.Controls.Add(Me.btn_TitelvorschlagOnline2)
        Panel3.Controls.Add(Me.txt_Tag_Orchester)
        Panel3.Controls.Add(Me.txt_Tag_Dirigent)
        Panel3.Controls.Add(Me.txt_Tag_Komponist)
        Panel3.Controls.Add(Me.num_Tag_Jahr)
        Panel3.Controls.Add(Me.num_Tag_Track)
        Panel3.Controls.Add(Me.cbo_Tag_Genre)
        Panel3.Controls.Add(Me.txt_Tag_Title)
        Panel3.Controls.Add(Me.txt_Tag_Artist)
        Panel3.Controls.Add(Me.txt_Tag_Album)
        Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Panel3.Location = New System.Drawing.Point(164, 384)
        Panel3.Name = "Panel3"
        Panel3.Padding = New System.Windows.Forms.Padding(2, 4, 4, 0)
        Panel3.Size = New System.Drawing.Size(185, 259)
        Panel3.TabIndex = 8
        txt_Tag_Comment.BackColor = System.Drawing.Color.Ivory
        txt_Tag_Comment.Border.Class = "TextBoxBorder"
        txt_Tag_Comment.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        txt_Tag_Comment.Dock = System.Windows.Forms.DockStyle.Fill
        Highlighter1.SetHighlightOnFocus(txt_Tag_Comment, True)
        txt_Tag_Comment.Location = New System.Drawing.Point(2, 211)
        txt_Tag_Comment.Multiline = True
        txt_Tag_Comment.Name = "txt_Tag_Comment"
        txt_Tag_Comment.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        txt_Tag_Comment.Size = New System.Drawing.Size(179, 20)
        txt_Tag_Comment.TabIndex = 19
        txt_Tag_Comment.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        txt_Tag_Comment.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txt_Tag_Comment.WatermarkText = "Kommentar zum Titel"
        btn_TitelvorschlagOnline2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        btn_TitelvorschlagOnline2.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        btn_TitelvorschlagOnline2.Dock = System.Windows.Forms.DockStyle.Bottom
        btn_TitelvorschlagOnline2.FocusCuesEnabled = False
        btn_TitelvorschlagOnline2.Image = My.Resources.Resources.Online_Titelsuche_16
        btn_TitelvorschlagOnline2.Location = New System.Drawing.Point(2, 231)
        btn_TitelvorschlagOnline2.Name = "btn_TitelvorschlagOnline2"
    End Sub


End Class
