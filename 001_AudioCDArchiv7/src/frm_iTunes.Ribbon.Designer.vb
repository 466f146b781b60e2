Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_iTunes))
        '
        'btn_Lyr_Cut
        '
        Me.btn_Lyr_Cut.Name = "btn_Lyr_Cut"
        Me.btn_Lyr_Cut.Text = "Ausschneiden"
        '
        'btn_Lyr_Copy
        '
        Me.btn_Lyr_Copy.Image = My.Resources.Resources.Copy_16
        Me.btn_Lyr_Copy.Name = "btn_Lyr_Copy"
        Me.btn_Lyr_Copy.Text = "Kopieren"
        '
        'btn_Lyr_Paste
        '
        Me.btn_Lyr_Paste.Image = My.Resources.Resources.Paste_16
        Me.btn_Lyr_Paste.Name = "btn_Lyr_Paste"
        Me.btn_Lyr_Paste.Text = "Einfügen"
        '
        'btn_Lyr_Loeschen
        '
        Me.btn_Lyr_Loeschen.BeginGroup = True
        Me.btn_Lyr_Loeschen.Name = "btn_Lyr_Loeschen"
        Me.btn_Lyr_Loeschen.Text = "Löschen"
        '
        'btn_Lyr_Print
        '
        Me.btn_Lyr_Print.BeginGroup = True
        Me.btn_Lyr_Print.Image = My.Resources.Resources.Drucker_16
        Me.btn_Lyr_Print.Name = "btn_Lyr_Print"
        Me.btn_Lyr_Print.Text = "Drucken..."
        '
        'btn_Lyr_SelAll
        '
        Me.btn_Lyr_SelAll.BeginGroup = True
        Me.btn_Lyr_SelAll.Name = "btn_Lyr_SelAll"
        Me.btn_Lyr_SelAll.Text = "Alles auswählen"
        '
        'txt_Lyric
        '
        Me.txt_Lyric.BackColor = System.Drawing.Color.AliceBlue
        '
        '
        '
        Me.txt_Lyric.Border.Class = "TextBoxBorder"
        Me.txt_Lyric.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContextMenuBar1.SetContextMenuEx(Me.txt_Lyric, Me.Kontext_Lyric)
        Me.txt_Lyric.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Lyric.ForeColor = System.Drawing.Color.Black
        Me.txt_Lyric.Location = New System.Drawing.Point(0, 0)
        Me.txt_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.txt_Lyric.Multiline = True
        Me.txt_Lyric.Name = "txt_Lyric"
        Me.txt_Lyric.Size = New System.Drawing.Size(494, 150)
        Me.txt_Lyric.TabIndex = 0
        Me.txt_Lyric.WordWrap = False
        '
        'RibbonBar_Playlisten
        '
        Me.RibbonBar_Playlisten.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Playlisten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Playlisten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Playlisten.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Playlisten.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Playlisten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer5, Me.ItemContainer6})
        Me.RibbonBar_Playlisten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Playlisten.Location = New System.Drawing.Point(928, 0)
        Me.RibbonBar_Playlisten.Name = "RibbonBar_Playlisten"
        Me.RibbonBar_Playlisten.Size = New System.Drawing.Size(225, 100)
        Me.RibbonBar_Playlisten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Playlisten.TabIndex = 9
        Me.RibbonBar_Playlisten.Text = "Wiedergabeliste"
        '
        '
        '
        Me.RibbonBar_Playlisten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Playlisten.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer5
        '
        '
        '
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshTree2})
        '
        '
        '
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_RefreshTree2
        '
        Me.btn_RefreshTree2.Image = My.Resources.Resources.Refresh_Blau_24
        Me.btn_RefreshTree2.Name = "btn_RefreshTree2"
        Me.btn_RefreshTree2.SubItemsExpandWidth = 14
        Me.btn_RefreshTree2.Text = "ButtonItem2"
        '
        'ItemContainer6
        '
        '
        '
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7, Me.btn_Playlist_Loeschen, Me.btn_Playlist_Umbenennen})
        '
        '
        '
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer7
        '
        '
        '
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Playlist_Neu})
        '
        '
        '
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Playlist_Neu
        '
        Me.btn_Playlist_Neu.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Playlist_Neu.Image = My.Resources.Resources.WMP_Playlist_Neu_24
        Me.btn_Playlist_Neu.Name = "btn_Playlist_Neu"
        Me.btn_Playlist_Neu.Text = "<b>Neue</b> Wiedergabeliste"
        '
        'btn_Playlist_Loeschen
        '
        Me.btn_Playlist_Loeschen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Playlist_Loeschen.Image = My.Resources.Resources.Loeschen_16
        Me.btn_Playlist_Loeschen.Name = "btn_Playlist_Loeschen"
        Me.btn_Playlist_Loeschen.Text = "Wiedergabeliste löschen"
        '
        'btn_Playlist_Umbenennen
        '
        Me.btn_Playlist_Umbenennen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Playlist_Umbenennen.Image = My.Resources.Resources.Edit_16
        Me.btn_Playlist_Umbenennen.Name = "btn_Playlist_Umbenennen"
        Me.btn_Playlist_Umbenennen.Text = "Wiedergabeliste umbenennen"
        '
        'RibbonBar_Titel
        '
        Me.RibbonBar_Titel.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Titel.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Titel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Titel.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Titel.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Titel.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer3})
        Me.RibbonBar_Titel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Titel.Location = New System.Drawing.Point(598, 0)
        Me.RibbonBar_Titel.Name = "RibbonBar_Titel"
        Me.RibbonBar_Titel.Size = New System.Drawing.Size(330, 100)
        Me.RibbonBar_Titel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Titel.TabIndex = 8
        Me.RibbonBar_Titel.Text = "Titel"
        '
        '
        '
        Me.RibbonBar_Titel.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Titel.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        '
        '
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveMusikDateien3, Me.ItemContainer4})
        '
        '
        '
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_RemoveMusikDateien3
        '
        Me.btn_RemoveMusikDateien3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_RemoveMusikDateien3.Image = My.Resources.Resources.iTunes_Loeschen_24
        Me.btn_RemoveMusikDateien3.Name = "btn_RemoveMusikDateien3"
        Me.btn_RemoveMusikDateien3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikdateienLoeschen2})
        Me.btn_RemoveMusikDateien3.Text = "Musik-Datei aus iTunes<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mediathek entfernen"
        '
        'btn_MusikdateienLoeschen2
        '
        Me.btn_MusikdateienLoeschen2.AlternateShortCutText = "Strg+D"
        Me.btn_MusikdateienLoeschen2.BeginGroup = True
        Me.btn_MusikdateienLoeschen2.Image = My.Resources.Resources.Loeschen_24
        Me.btn_MusikdateienLoeschen2.Name = "btn_MusikdateienLoeschen2"
        Me.btn_MusikdateienLoeschen2.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlD)
        Me.btn_MusikdateienLoeschen2.Text = "Musik-Dateien aus iTunes Bibliothek<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "entfernen " & _
            " und Musik-Datei <b>endgültig löschen</b>"
        '
        'ItemContainer4
        '
        '
        '
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_BewertPopup2})
        '
        '
        '
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_BewertPopup2
        '
        Me.btn_BewertPopup2.AutoExpandOnClick = True
        Me.btn_BewertPopup2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_BewertPopup2.Image = My.Resources.Resources.WertungKeine
        Me.btn_BewertPopup2.Name = "btn_BewertPopup2"
        Me.btn_BewertPopup2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.mnu_TTW_0b, Me.mnu_TTW_1b, Me.mnu_TTW_2b, Me.mnu_TTW_3b, Me.mnu_TTW_4b, Me.mnu_TTW_5b, Me.mnu_TTW_6b, Me.mnu_TTW_7b, Me.mnu_TTW_8b, Me.mnu_TTW_9b, Me.mnu_TTW_10b, Me.mnu_TTW_11b})
        Me.btn_BewertPopup2.Text = "Titel Bewertung"
        '
        'mnu_TTW_0b
        '
        Me.mnu_TTW_0b.Image = My.Resources.Resources.WertungKeine
        Me.mnu_TTW_0b.Name = "mnu_TTW_0b"
        Me.mnu_TTW_0b.Text = "ButtonItem5"
        Me.mnu_TTW_0b.Visible = False
        '
        'mnu_TTW_1b
        '
        Me.mnu_TTW_1b.BeginGroup = True
        Me.mnu_TTW_1b.Image = My.Resources.Resources.Wertung00
        Me.mnu_TTW_1b.Name = "mnu_TTW_1b"
        Me.mnu_TTW_1b.Text = "ButtonItem6"
        '
        'mnu_TTW_2b
        '
        Me.mnu_TTW_2b.Image = My.Resources.Resources.Wertung05
        Me.mnu_TTW_2b.Name = "mnu_TTW_2b"
        Me.mnu_TTW_2b.Text = "ButtonItem7"
        Me.mnu_TTW_2b.Visible = False
        '
        'mnu_TTW_3b
        '
        Me.mnu_TTW_3b.Image = My.Resources.Resources.Wertung10
        Me.mnu_TTW_3b.Name = "mnu_TTW_3b"
        Me.mnu_TTW_3b.Text = "ButtonItem7"
        '
        'mnu_TTW_4b
        '
        Me.mnu_TTW_4b.Image = My.Resources.Resources.Wertung15
        Me.mnu_TTW_4b.Name = "mnu_TTW_4b"
        Me.mnu_TTW_4b.Text = "ButtonItem7"
        Me.mnu_TTW_4b.Visible = False
        '
        'mnu_TTW_5b
        '
        Me.mnu_TTW_5b.Image = My.Resources.Resources.Wertung20
        Me.mnu_TTW_5b.Name = "mnu_TTW_5b"
        Me.mnu_TTW_5b.Text = "ButtonItem7"
        '
        'mnu_TTW_6b
        '
        Me.mnu_TTW_6b.Image = My.Resources.Resources.Wertung25
        Me.mnu_TTW_6b.Name = "mnu_TTW_6b"
        Me.mnu_TTW_6b.Text = "ButtonItem7"
        Me.mnu_TTW_6b.Visible = False
        '
        'mnu_TTW_7b
        '
        Me.mnu_TTW_7b.Image = My.Resources.Resources.Wertung30
        Me.mnu_TTW_7b.Name = "mnu_TTW_7b"
        Me.mnu_TTW_7b.Text = "ButtonItem7"
        '
        'mnu_TTW_8b
        '
        Me.mnu_TTW_8b.Image = My.Resources.Resources.Wertung35
        Me.mnu_TTW_8b.Name = "mnu_TTW_8b"
        Me.mnu_TTW_8b.Text = "ButtonItem7"
        Me.mnu_TTW_8b.Visible = False
        '
        'mnu_TTW_9b
        '
        Me.mnu_TTW_9b.Image = My.Resources.Resources.Wertung40
        Me.mnu_TTW_9b.Name = "mnu_TTW_9b"
        Me.mnu_TTW_9b.Text = "ButtonItem7"
        '
        'mnu_TTW_10b
        '
        Me.mnu_TTW_10b.Image = My.Resources.Resources.Wertung45
        Me.mnu_TTW_10b.Name = "mnu_TTW_10b"
        Me.mnu_TTW_10b.Text = "ButtonItem7"
        Me.mnu_TTW_10b.Visible = False
        '
        'mnu_TTW_11b
        '
        Me.mnu_TTW_11b.Image = My.Resources.Resources.Wertung50
        Me.mnu_TTW_11b.Name = "mnu_TTW_11b"
        Me.mnu_TTW_11b.Text = "ButtonItem7"
        '
        'ItemContainer3
        '
        '
        '
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveFromPlaylist})
        '
        '
        '
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_RemoveFromPlaylist
        '
        Me.btn_RemoveFromPlaylist.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_RemoveFromPlaylist.Image = My.Resources.Resources.WMP_Playlist_Entfernen_24
        Me.btn_RemoveFromPlaylist.Name = "btn_RemoveFromPlaylist"
        Me.btn_RemoveFromPlaylist.Text = "Von Wiedergabeliste<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>entfernen</b>"
        '
        'RibbonBar_Extras
        '
        Me.RibbonBar_Extras.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Extras.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Extras.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Extras.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Extras.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras, Me.ItemContainer1})
        Me.RibbonBar_Extras.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Extras.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Extras.Location = New System.Drawing.Point(451, 0)
        Me.RibbonBar_Extras.Name = "RibbonBar_Extras"
        Me.RibbonBar_Extras.Size = New System.Drawing.Size(147, 100)
        Me.RibbonBar_Extras.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Extras.TabIndex = 10
        Me.RibbonBar_Extras.Text = "Extras"
        '
        '
        '
        Me.RibbonBar_Extras.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Extras.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Extras
        '
        Me.btn_Extras.AutoExpandOnClick = True
        Me.btn_Extras.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Extras.Image = My.Resources.Resources.Extras2_24
        Me.btn_Extras.Name = "btn_Extras"
        Me.btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hoerprobe, Me.btn_ResetPlaycount2, Me.btn_AlleFehlendenLyricsLaden2, Me.btn_FehlendeBPM2, Me.btn_iPodImport, Me.btn_MP3PlayerImport, Me.btn_KlingeltonEditor2})
        Me.btn_Extras.SubItemsExpandWidth = 14
        Me.btn_Extras.Text = "Extras"
        '
        'btn_Hoerprobe
        '
        Me.btn_Hoerprobe.Image = My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe.Name = "btn_Hoerprobe"
        Me.btn_Hoerprobe.Text = "Hörprobe suchen..."
        '
        'btn_ResetPlaycount2
        '
        Me.btn_ResetPlaycount2.BeginGroup = True
        Me.btn_ResetPlaycount2.Image = My.Resources.Resources.WMP_Nummer_16
        Me.btn_ResetPlaycount2.Name = "btn_ResetPlaycount2"
        Me.btn_ResetPlaycount2.Text = "Zähler zurücksetzen"
        '
        'btn_AlleFehlendenLyricsLaden2
        '
        Me.btn_AlleFehlendenLyricsLaden2.BeginGroup = True
        Me.btn_AlleFehlendenLyricsLaden2.Image = My.Resources.Resources.Lyric_16
        Me.btn_AlleFehlendenLyricsLaden2.Name = "btn_AlleFehlendenLyricsLaden2"
        Me.btn_AlleFehlendenLyricsLaden2.Text = "<b>Alle</b> fehlenden Lyrics laden"
        '
        'btn_FehlendeBPM2
        '
        Me.btn_FehlendeBPM2.Name = "btn_FehlendeBPM2"
        Me.btn_FehlendeBPM2.Text = "<b>Alle</b> fehlenden BPM ermitteln"
        '
        'btn_iPodImport
        '
        Me.btn_iPodImport.BeginGroup = True
        Me.btn_iPodImport.Image = My.Resources.Resources.iPhone_als_Icon_16
        Me.btn_iPodImport.Name = "btn_iPodImport"
        Me.btn_iPodImport.Text = "Musik von einem iPod oder iPhone importieren..."
        '
        'btn_MP3PlayerImport
        '
        Me.btn_MP3PlayerImport.Image = My.Resources.Resources.MP3_Player_16
        Me.btn_MP3PlayerImport.Name = "btn_MP3PlayerImport"
        Me.btn_MP3PlayerImport.Text = "Musik von einem MP3-Player oder externe Festplatte importieren..."
        '
        'btn_KlingeltonEditor2
        '
        Me.btn_KlingeltonEditor2.BeginGroup = True
        Me.btn_KlingeltonEditor2.Enabled = False
        Me.btn_KlingeltonEditor2.Image = My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor2.Name = "btn_KlingeltonEditor2"
        Me.btn_KlingeltonEditor2.Text = "Klingelton"
        '
        'ItemContainer1
        '
        '
        '
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Sync})
        '
        '
        '
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Sync
        '
        Me.btn_Sync.AutoExpandOnClick = True
        Me.btn_Sync.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Sync.Image = My.Resources.Resources.iTunes_iPod_32
        Me.btn_Sync.Name = "btn_Sync"
        Me.btn_Sync.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Sync_iPod, Me.btn_Sync_MP3Player})
        Me.btn_Sync.SubItemsExpandWidth = 14
        Me.btn_Sync.Text = "Synchronisieren"
        '
        'btn_Sync_iPod
        '
        Me.btn_Sync_iPod.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_Sync_iPod.Name = "btn_Sync_iPod"
        Me.btn_Sync_iPod.Text = "Mit einem <b>iPod</b> oder <b>iPhone</b><br/>synchronisieren..."
        '
        'btn_Sync_MP3Player
        '
        Me.btn_Sync_MP3Player.BeginGroup = True
        Me.btn_Sync_MP3Player.Image = My.Resources.Resources.MP3_Player_32
        Me.btn_Sync_MP3Player.Name = "btn_Sync_MP3Player"
        Me.btn_Sync_MP3Player.Text = "Mit einem <b>MP3-Player</b><br/>synchronisieren..."
        '
        'RibbonBar_TitelKopieNach
        '
        Me.RibbonBar_TitelKopieNach.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_TitelKopieNach.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_TitelKopieNach.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.ContainerControlProcessDialogKey = True
        Me.RibbonBar_TitelKopieNach.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_TitelKopieNach.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer10, Me.ItemContainer11})
        Me.RibbonBar_TitelKopieNach.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_TitelKopieNach.Location = New System.Drawing.Point(322, 0)
        Me.RibbonBar_TitelKopieNach.Name = "RibbonBar_TitelKopieNach"
        Me.RibbonBar_TitelKopieNach.Size = New System.Drawing.Size(129, 100)
        Me.RibbonBar_TitelKopieNach.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_TitelKopieNach.TabIndex = 12
        Me.RibbonBar_TitelKopieNach.Text = "Titel kopieren nach..."
        '
        '
        '
        Me.RibbonBar_TitelKopieNach.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_TitelKopieNach.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer10
        '
        '
        '
        '
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Geraet, Me.btn_Kopieren_CD})
        '
        '
        '
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_Geraet
        '
        Me.btn_Kopieren_Geraet.AutoExpandOnClick = True
        Me.btn_Kopieren_Geraet.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_Kopieren_Geraet.Name = "btn_Kopieren_Geraet"
        Me.btn_Kopieren_Geraet.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2})
        Me.btn_Kopieren_Geraet.Text = "ButtonItem5"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "ButtonItem1"
        '
        'btn_Kopieren_CD
        '
        Me.btn_Kopieren_CD.Image = My.Resources.Resources.Brennen_32
        Me.btn_Kopieren_CD.Name = "btn_Kopieren_CD"
        Me.btn_Kopieren_CD.Text = "ButtonItem6"
        '
        'ItemContainer11
        '
        '
        '
        '
        Me.ItemContainer11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer11.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer11.Name = "ItemContainer11"
        Me.ItemContainer11.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Export, Me.btn_Kopieren_WMP})
        '
        '
        '
        Me.ItemContainer11.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_Export
        '
        Me.btn_Kopieren_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_Kopieren_Export.Name = "btn_Kopieren_Export"
        Me.btn_Kopieren_Export.Text = "ButtonItem9"
        '
        'btn_Kopieren_WMP
        '
        Me.btn_Kopieren_WMP.AutoExpandOnClick = True
        Me.btn_Kopieren_WMP.Image = My.Resources.Resources.Windows_Media_Player_32
        Me.btn_Kopieren_WMP.Name = "btn_Kopieren_WMP"
        Me.btn_Kopieren_WMP.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem3})
        Me.btn_Kopieren_WMP.Text = "ButtonItem8"
        '
        'ButtonItem3
        '
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "ButtonItem3"
        '
        'RibbonBar_Ansicht
        '
        Me.RibbonBar_Ansicht.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Ansicht.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Ansicht.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Ansicht.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Ansicht.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Ansicht.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SpaltenPopup, Me.btn_PlaylistSetting})
        Me.RibbonBar_Ansicht.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Ansicht.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Ansicht.Location = New System.Drawing.Point(174, 0)
        Me.RibbonBar_Ansicht.Name = "RibbonBar_Ansicht"
        Me.RibbonBar_Ansicht.Size = New System.Drawing.Size(148, 100)
        Me.RibbonBar_Ansicht.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Ansicht.TabIndex = 5
        Me.RibbonBar_Ansicht.Text = "Ansicht"
        '
        '
        '
        Me.RibbonBar_Ansicht.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Ansicht.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_SpaltenPopup
        '
        Me.btn_SpaltenPopup.AutoExpandOnClick = True
        Me.btn_SpaltenPopup.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SpaltenPopup.Image = My.Resources.Resources.Ansicht_Spalten_24
        Me.btn_SpaltenPopup.Name = "btn_SpaltenPopup"
        Me.btn_SpaltenPopup.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Spalten_OptBreite, Me.btn_Spalten_WIF, Me.btn_Spalten_WINICON, Me.btn_Spalten_WERTUNG, Me.btn_Spalten_ALBUM, Me.btn_Spalten_INTERPRET, Me.btn_Spalten_TITEL, Me.btn_Spalten_DAUER, Me.btn_Spalten_TRACK, Me.btn_Spalten_GENRE, Me.btn_Spalten_JAHR, Me.btn_Spalten_LYRIC, Me.btn_Spalten_BITRATE, Me.btn_Spalten_BPM, Me.btn_Spalten_TYP, Me.btn_Spalten_GROESSE, Me.btn_Spalten_ANZGEHOERT, Me.btn_Spalten_ZULGEHOERT, Me.btn_Spalten_HINZUAM, Me.btn_Spalten_KOMMENTAR, Me.btn_Spalten_KOMPONIST, Me.btn_Spalten_DIRIGENT, Me.btn_Spalten_ORCHESTER, Me.btn_ResetSpaltenAnsicht})
        Me.btn_SpaltenPopup.SubItemsExpandWidth = 14
        Me.btn_SpaltenPopup.Text = "Spalten-Ansicht"
        '
        'btn_Spalten_OptBreite
        '
        Me.btn_Spalten_OptBreite.Name = "btn_Spalten_OptBreite"
        Me.btn_Spalten_OptBreite.Text = "Optimale Spaltenbreite"
        '
        'btn_Spalten_WIF
        '
        Me.btn_Spalten_WIF.BeginGroup = True
        Me.btn_Spalten_WIF.Name = "btn_Spalten_WIF"
        Me.btn_Spalten_WIF.Text = "Info-Symbol"
        '
        'btn_Spalten_WINICON
        '
        Me.btn_Spalten_WINICON.Name = "btn_Spalten_WINICON"
        Me.btn_Spalten_WINICON.Text = "Datei-Symbol"
        '
        'btn_Spalten_WERTUNG
        '
        Me.btn_Spalten_WERTUNG.Name = "btn_Spalten_WERTUNG"
        Me.btn_Spalten_WERTUNG.Text = "Bewertungs-Sterne"
        '
        'btn_Spalten_ALBUM
        '
        Me.btn_Spalten_ALBUM.Name = "btn_Spalten_ALBUM"
        Me.btn_Spalten_ALBUM.Text = "Album"
        '
        'btn_Spalten_INTERPRET
        '
        Me.btn_Spalten_INTERPRET.Name = "btn_Spalten_INTERPRET"
        Me.btn_Spalten_INTERPRET.Text = "Interpret"
        '
        'btn_Spalten_TITEL
        '
        Me.btn_Spalten_TITEL.Name = "btn_Spalten_TITEL"
        Me.btn_Spalten_TITEL.Text = "Titel"
        '
        'btn_Spalten_DAUER
        '
        Me.btn_Spalten_DAUER.Name = "btn_Spalten_DAUER"
        Me.btn_Spalten_DAUER.Text = "Dauer"
        '
        'btn_Spalten_TRACK
        '
        Me.btn_Spalten_TRACK.Name = "btn_Spalten_TRACK"
        Me.btn_Spalten_TRACK.Text = "Track-Nummer"
        '
        'btn_Spalten_GENRE
        '
        Me.btn_Spalten_GENRE.Name = "btn_Spalten_GENRE"
        Me.btn_Spalten_GENRE.Text = "Genre"
        '
        'btn_Spalten_JAHR
        '
        Me.btn_Spalten_JAHR.Name = "btn_Spalten_JAHR"
        Me.btn_Spalten_JAHR.Text = "Jahr"
        '
        'btn_Spalten_LYRIC
        '
        Me.btn_Spalten_LYRIC.Name = "btn_Spalten_LYRIC"
        Me.btn_Spalten_LYRIC.Text = "Lyrics (Lied-Text)"
        '
        'btn_Spalten_BITRATE
        '
        Me.btn_Spalten_BITRATE.Name = "btn_Spalten_BITRATE"
        Me.btn_Spalten_BITRATE.Text = "Bitrate"
        '
        'btn_Spalten_BPM
        '
        Me.btn_Spalten_BPM.Name = "btn_Spalten_BPM"
        Me.btn_Spalten_BPM.Text = "BPM (Beats Per Minute)"
        '
        'btn_Spalten_TYP
        '
        Me.btn_Spalten_TYP.Name = "btn_Spalten_TYP"
        Me.btn_Spalten_TYP.Text = "Datei-Typ"
        '
        'btn_Spalten_GROESSE
        '
        Me.btn_Spalten_GROESSE.Name = "btn_Spalten_GROESSE"
        Me.btn_Spalten_GROESSE.Text = "Datei-Größe"
        '
        'btn_Spalten_ANZGEHOERT
        '
        Me.btn_Spalten_ANZGEHOERT.Name = "btn_Spalten_ANZGEHOERT"
        Me.btn_Spalten_ANZGEHOERT.Text = "Anzahl gehört"
        '
        'btn_Spalten_ZULGEHOERT
        '
        Me.btn_Spalten_ZULGEHOERT.Name = "btn_Spalten_ZULGEHOERT"
        Me.btn_Spalten_ZULGEHOERT.Text = "Zuletzt gehört"
        '
        'btn_Spalten_HINZUAM
        '
        Me.btn_Spalten_HINZUAM.Name = "btn_Spalten_HINZUAM"
        Me.btn_Spalten_HINZUAM.Text = "Zur Bibliothek hinzugefügt am"
        '
        'btn_Spalten_KOMMENTAR
        '
        Me.btn_Spalten_KOMMENTAR.Name = "btn_Spalten_KOMMENTAR"
        Me.btn_Spalten_KOMMENTAR.Text = "Kommentar"
        '
        'btn_Spalten_KOMPONIST
        '
        Me.btn_Spalten_KOMPONIST.Name = "btn_Spalten_KOMPONIST"
        Me.btn_Spalten_KOMPONIST.Text = "Komponist"
        '
        'btn_Spalten_DIRIGENT
        '
        Me.btn_Spalten_DIRIGENT.Name = "btn_Spalten_DIRIGENT"
        Me.btn_Spalten_DIRIGENT.Text = "Dirigent"
        '
        'btn_Spalten_ORCHESTER
        '
        Me.btn_Spalten_ORCHESTER.Name = "btn_Spalten_ORCHESTER"
        Me.btn_Spalten_ORCHESTER.Text = "Orchester"
        '
        'btn_ResetSpaltenAnsicht
        '
        Me.btn_ResetSpaltenAnsicht.BeginGroup = True
        Me.btn_ResetSpaltenAnsicht.Name = "btn_ResetSpaltenAnsicht"
        Me.btn_ResetSpaltenAnsicht.Text = "Ansicht auf Standard zurücksetzen"
        '
        'btn_PlaylistSetting
        '
        Me.btn_PlaylistSetting.AutoExpandOnClick = True
        Me.btn_PlaylistSetting.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_PlaylistSetting.Image = My.Resources.Resources.Extras_24
        Me.btn_PlaylistSetting.Name = "btn_PlaylistSetting"
        Me.btn_PlaylistSetting.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_HideSmartlists})
        Me.btn_PlaylistSetting.SubItemsExpandWidth = 14
        Me.btn_PlaylistSetting.Text = "Wiedergabelisten"
        Me.btn_PlaylistSetting.Visible = False
        '
        'btn_HideSmartlists
        '
        Me.btn_HideSmartlists.Image = My.Resources.Resources.WMP_Playlist_24
        Me.btn_HideSmartlists.Name = "btn_HideSmartlists"
        Me.btn_HideSmartlists.Text = "Vordefinierte (nicht änderbare)<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Wiedergabelisten ausblen" & _
            "den"
        '
        'RibbonBar9
        '
        Me.RibbonBar9.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar9.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.ContainerControlProcessDialogKey = True
        Me.RibbonBar9.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar9.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeDrucken, Me.btn_ListeSpeichern})
        Me.RibbonBar9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar9.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar9.Location = New System.Drawing.Point(130, 0)
        Me.RibbonBar9.Name = "RibbonBar9"
        Me.RibbonBar9.Size = New System.Drawing.Size(44, 100)
        Me.RibbonBar9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar9.TabIndex = 13
        '
        '
        '
        Me.RibbonBar9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar9.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_ListeDrucken
        '
        Me.btn_ListeDrucken.Enabled = False
        Me.btn_ListeDrucken.Image = My.Resources.Resources.Drucker_24
        Me.btn_ListeDrucken.Name = "btn_ListeDrucken"
        Me.btn_ListeDrucken.SubItemsExpandWidth = 14
        Me.btn_ListeDrucken.Text = "ButtonItem4"
        '
        'btn_ListeSpeichern
        '
        Me.btn_ListeSpeichern.Enabled = False
        Me.btn_ListeSpeichern.Image = My.Resources.Resources.Excel2007_Sheet_24
        Me.btn_ListeSpeichern.Name = "btn_ListeSpeichern"
        Me.btn_ListeSpeichern.SubItemsExpandWidth = 14
        Me.btn_ListeSpeichern.Text = "ButtonItem5"
        '
        'RibbonBar_Equalizer
        '
        Me.RibbonBar_Equalizer.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Equalizer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Equalizer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Equalizer.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Equalizer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ1})
        Me.RibbonBar_Equalizer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Equalizer.Location = New System.Drawing.Point(59, 0)
        Me.RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        Me.RibbonBar_Equalizer.Size = New System.Drawing.Size(71, 100)
        Me.RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Equalizer.TabIndex = 7
        Me.RibbonBar_Equalizer.Text = "Wiedergabe"
        '
        '
        '
        Me.RibbonBar_Equalizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Equalizer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_EQ1
        '
        Me.btn_EQ1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_EQ1.Image = My.Resources.Resources.Equalizer_48
        Me.btn_EQ1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_EQ1.Name = "btn_EQ1"
        Me.btn_EQ1.SubItemsExpandWidth = 14
        Me.btn_EQ1.Text = "Equalizer..."
        '
        'RibbonBar_VU
        '
        Me.RibbonBar_VU.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_VU.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_VU.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_VU.ContainerControlProcessDialogKey = True
        Me.RibbonBar_VU.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_VU.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem1})
        Me.RibbonBar_VU.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_VU.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_VU.MinimumSize = New System.Drawing.Size(59, 90)
        Me.RibbonBar_VU.Name = "RibbonBar_VU"
        Me.RibbonBar_VU.Size = New System.Drawing.Size(59, 100)
        Me.RibbonBar_VU.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.RibbonBar_VU.TabIndex = 14
        Me.RibbonBar_VU.Text = "VU"
        '
        '
        '
        Me.RibbonBar_VU.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_VU.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.ERR_NOERROR
        Me.AudioDjStudio1.Location = New System.Drawing.Point(632, 0)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 3
        '
        'Panel_Top
        '
        Me.Panel_Top.Controls.Add(Me.RibbonBar8)
        Me.Panel_Top.Controls.Add(Me.RibbonBar_Suchhintergrund)
        Me.Panel_Top.Controls.Add(Me.pic_VU)
        Me.Panel_Top.Controls.Add(Me.RibbonBar3)
        Me.Panel_Top.Controls.Add(Me.AudioDjStudio1)
        Me.Panel_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Top.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Top.Name = "Panel_Top"
        Me.Panel_Top.Size = New System.Drawing.Size(1279, 32)
        Me.Panel_Top.TabIndex = 4
        Me.Panel_Top.Visible = False
        '
        'RibbonBar8
        '
        Me.RibbonBar8.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar8.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.ContainerControlProcessDialogKey = True
        Me.RibbonBar8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar8.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar8.Location = New System.Drawing.Point(774, 0)
        Me.RibbonBar8.Name = "RibbonBar8"
        Me.RibbonBar8.Size = New System.Drawing.Size(452, 32)
        Me.RibbonBar8.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar8.TabIndex = 14
        Me.RibbonBar8.Text = "RibbonBar8"
        '
        '
        '
        Me.RibbonBar8.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar8.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar8.TitleVisible = False
        '
        'RibbonBar_Suchhintergrund
        '
        Me.RibbonBar_Suchhintergrund.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar_Suchhintergrund.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Suchhintergrund.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Suchhintergrund.Controls.Add(Me.txt_BenutzerSuche)
        Me.RibbonBar_Suchhintergrund.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Suchhintergrund.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ControlContainerItem2})
        Me.RibbonBar_Suchhintergrund.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Suchhintergrund.Location = New System.Drawing.Point(250, 0)
        Me.RibbonBar_Suchhintergrund.Name = "RibbonBar_Suchhintergrund"
        Me.RibbonBar_Suchhintergrund.Padding = New System.Windows.Forms.Padding(4)
        Me.RibbonBar_Suchhintergrund.Size = New System.Drawing.Size(524, 32)
        Me.RibbonBar_Suchhintergrund.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Suchhintergrund.TabIndex = 13
        Me.RibbonBar_Suchhintergrund.Text = "RibbonBar7"
        '
        '
        '
        Me.RibbonBar_Suchhintergrund.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar_Suchhintergrund.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Suchhintergrund.TitleVisible = False
        Me.RibbonBar_Suchhintergrund.Visible = False
        '
        'txt_BenutzerSuche
        '
        Me.txt_BenutzerSuche.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_BenutzerSuche.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.txt_BenutzerSuche.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        '
        '
        '
        Me.txt_BenutzerSuche.BackgroundStyle.Class = "TextBoxBorder"
        Me.txt_BenutzerSuche.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_BenutzerSuche.ButtonCustom.Enabled = False
        Me.txt_BenutzerSuche.ButtonCustom.Image = My.Resources.Resources.Lupe_Blau_16
        Me.txt_BenutzerSuche.ButtonCustom.Text = "Suchen"
        Me.txt_BenutzerSuche.ButtonCustom.Visible = True
        Me.txt_BenutzerSuche.ButtonDropDown.Visible = True
        Me.txt_BenutzerSuche.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.txt_BenutzerSuche.HideSelection = False
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_BenutzerSuche, True)
        Me.txt_BenutzerSuche.Location = New System.Drawing.Point(4, 3)
        Me.txt_BenutzerSuche.MinimumSize = New System.Drawing.Size(120, 24)
        Me.txt_BenutzerSuche.Name = "txt_BenutzerSuche"
        Me.txt_BenutzerSuche.Size = New System.Drawing.Size(512, 24)
        Me.txt_BenutzerSuche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Windows7
        Me.txt_BenutzerSuche.TabIndex = 0
        Me.txt_BenutzerSuche.Text = ""
        Me.txt_BenutzerSuche.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txt_BenutzerSuche.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_BenutzerSuche.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_BenutzerSuche.WatermarkText = "Bibliothek durchsuchen..."
        '
        'ControlContainerItem2
        '
        Me.ControlContainerItem2.AllowItemResize = False
        Me.ControlContainerItem2.Control = Me.txt_BenutzerSuche
        Me.ControlContainerItem2.MenuVisibility = DevComponents.DotNetBar.eMenuVisibility.VisibleAlways
        Me.ControlContainerItem2.Name = "ControlContainerItem2"
        '
        'pic_VU
        '
        Me.pic_VU.Dock = System.Windows.Forms.DockStyle.Right
        Me.pic_VU.Location = New System.Drawing.Point(1226, 0)
        Me.pic_VU.Name = "pic_VU"
        Me.pic_VU.Size = New System.Drawing.Size(53, 32)
        Me.pic_VU.TabIndex = 10
        Me.pic_VU.TabStop = False
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        '
        '
        '
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshTree})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(250, 32)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar3.TabIndex = 7
        Me.RibbonBar3.Text = "RibbonBar3"
        '
        '
        '
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleVisible = False
        '
        'btn_RefreshTree
        '
        Me.btn_RefreshTree.Image = My.Resources.Resources.Refresh_Blau_24
        Me.btn_RefreshTree.Name = "btn_RefreshTree"
        Me.btn_RefreshTree.SubItemsExpandWidth = 14
        Me.btn_RefreshTree.Text = "ButtonItem2"
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Controls.Add(Me.Tree1)
        Me.Panel_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Filter.Location = New System.Drawing.Point(0, 32)
        Me.Panel_Filter.MaximumSize = New System.Drawing.Size(800, 5000)
        Me.Panel_Filter.MinimumSize = New System.Drawing.Size(250, 50)
        Me.Panel_Filter.Name = "Panel_Filter"
        Me.Panel_Filter.Size = New System.Drawing.Size(250, 912)
        Me.Panel_Filter.TabIndex = 5
        '
        'Tree1
        '
        '
        '
        '
        Me.Tree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree1.AllowDrop = True
        Me.Tree1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.Tree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree1.CellEdit = True
        Me.Tree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree1.DragDropEnabled = False
        Me.Tree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.Tree1.ExpandWidth = 16
        Me.Tree1.HotTracking = True
        Me.Tree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree1.Location = New System.Drawing.Point(0, 0)
        Me.Tree1.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Tree1.Name = "Tree1"
        Me.Tree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
    End Sub

End Class
