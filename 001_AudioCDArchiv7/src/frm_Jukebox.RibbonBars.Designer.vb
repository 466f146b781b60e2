Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten ist mit dem Code-Editor nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Jukebox))
        Me.Kontext_Playlist.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_PlaylistUmbenennen, Me.btn_DeletePlaylist})
        '
        'Kontext_Playlist
        '
        Me.Kontext_Playlist.Text = "Kontext_Playlist"
        '
        'btn_PlaylistUmbenennen
        '
        Me.btn_PlaylistUmbenennen.Image = My.Resources.Resources.Edit_16
        Me.btn_PlaylistUmbenennen.Name = "btn_PlaylistUmbenennen"
        Me.btn_PlaylistUmbenennen.Text = "Umbenennen"
        '
        'btn_DeletePlaylist
        '
        Me.btn_DeletePlaylist.BeginGroup = True
        Me.btn_DeletePlaylist.Image = My.Resources.Resources.Loeschen_16
        Me.btn_DeletePlaylist.Name = "btn_DeletePlaylist"
        Me.btn_DeletePlaylist.Text = "Wiedergabeliste löschen"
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
        Me.btn_Lyr_Cut.Image = My.Resources.Resources.Cut_16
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
        Me.txt_Lyric.Size = New System.Drawing.Size(257, 150)
        Me.txt_Lyric.TabIndex = 0
        Me.txt_Lyric.WordWrap = False
        '
        'RibbonBar_Play
        '
        Me.RibbonBar_Play.AutoOverflowEnabled = False
        Me.RibbonBar_Play.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Play.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Play.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Play.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Play.DragDropSupport = True
        Me.RibbonBar_Play.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Play_Top, Me.btn_Stopp_Top})
        Me.RibbonBar_Play.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Play.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Play.Location = New System.Drawing.Point(596, 0)
        Me.RibbonBar_Play.Name = "RibbonBar_Play"
        Me.RibbonBar_Play.Size = New System.Drawing.Size(44, 96)
        Me.RibbonBar_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Play.TabIndex = 22
        Me.RibbonBar_Play.Text = "Play"
        Me.RibbonBar_Play.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Play.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Play_Top
        '
        Me.btn_Play_Top.DisabledImage = My.Resources.Resources.Play7_Disabled_29
        Me.btn_Play_Top.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Play_Top.HoverImage = My.Resources.Resources.Play7_Hot_29
        Me.btn_Play_Top.Image = My.Resources.Resources.Play7_Normal_29
        Me.btn_Play_Top.Name = "btn_Play_Top"
        Me.btn_Play_Top.PressedImage = My.Resources.Resources.Play7_Pressed_29
        Me.btn_Play_Top.SubItemsExpandWidth = 14
        Me.btn_Play_Top.Text = "ButtonItem1"
        '
        'btn_Stopp_Top
        '
        Me.btn_Stopp_Top.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Stopp_Top.HoverImage = My.Resources.Resources.Stopp7_Hot_29
        Me.btn_Stopp_Top.Image = My.Resources.Resources.Stopp7_Normal_29
        Me.btn_Stopp_Top.Name = "btn_Stopp_Top"
        Me.btn_Stopp_Top.PressedImage = My.Resources.Resources.Stopp7_Pressed_29
        Me.btn_Stopp_Top.SubItemsExpandWidth = 14
        Me.btn_Stopp_Top.Text = "ButtonItem2"
        '
        'RibbonBar_Bearbeiten
        '
        Me.RibbonBar_Bearbeiten.AutoOverflowEnabled = False
        Me.RibbonBar_Bearbeiten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Bearbeiten.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Bearbeiten.DragDropSupport = True
        Me.RibbonBar_Bearbeiten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer3})
        Me.RibbonBar_Bearbeiten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Bearbeiten.Location = New System.Drawing.Point(394, 0)
        Me.RibbonBar_Bearbeiten.Name = "RibbonBar_Bearbeiten"
        Me.RibbonBar_Bearbeiten.Size = New System.Drawing.Size(202, 96)
        Me.RibbonBar_Bearbeiten.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Bearbeiten.TabIndex = 20
        Me.RibbonBar_Bearbeiten.Text = "Bearbeiten"
        Me.RibbonBar_Bearbeiten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikdateienLoeschen2, Me.ItemContainer7})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_MusikdateienLoeschen2
        '
        Me.btn_MusikdateienLoeschen2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_MusikdateienLoeschen2.Image = My.Resources.Resources.Loeschen_24
        Me.btn_MusikdateienLoeschen2.Name = "btn_MusikdateienLoeschen2"
        Me.btn_MusikdateienLoeschen2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveMusikDateien2})
        Me.btn_MusikdateienLoeschen2.SubItemsExpandWidth = 14
        Me.btn_MusikdateienLoeschen2.Text = "Musik-Dateien<br/><b>endgültig</b> löschen"
        '
        'btn_RemoveMusikDateien2
        '
        Me.btn_RemoveMusikDateien2.Image = My.Resources.Resources.Loeschen_Musikdateien_32
        Me.btn_RemoveMusikDateien2.Name = "btn_RemoveMusikDateien2"
        Me.btn_RemoveMusikDateien2.Text = "Musik-Dateien aus dem Archiv entfernen,<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dateien auf" & _
            " Festplatte aber <b>NICHT</b> löschen."
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_BewertPopup2})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        '
        'mnu_TTW_11b
        '
        Me.mnu_TTW_11b.Image = My.Resources.Resources.Wertung50
        Me.mnu_TTW_11b.Name = "mnu_TTW_11b"
        Me.mnu_TTW_11b.Text = "ButtonItem7"
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'RibbonBar_TitelKopieNach
        '
        Me.RibbonBar_TitelKopieNach.AutoOverflowEnabled = False
        Me.RibbonBar_TitelKopieNach.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.ContainerControlProcessDialogKey = True
        Me.RibbonBar_TitelKopieNach.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_TitelKopieNach.DragDropSupport = True
        Me.RibbonBar_TitelKopieNach.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ItemContainer5, Me.ItemContainer6})
        Me.RibbonBar_TitelKopieNach.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_TitelKopieNach.Location = New System.Drawing.Point(239, 0)
        Me.RibbonBar_TitelKopieNach.Name = "RibbonBar_TitelKopieNach"
        Me.RibbonBar_TitelKopieNach.Size = New System.Drawing.Size(155, 96)
        Me.RibbonBar_TitelKopieNach.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_TitelKopieNach.TabIndex = 17
        Me.RibbonBar_TitelKopieNach.Text = "Titel kopieren nach..."
        Me.RibbonBar_TitelKopieNach.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer4
        '
        Me.ItemContainer4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer4.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer4.Name = "ItemContainer4"
        Me.ItemContainer4.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Geraet, Me.btn_Kopieren_CD})
        Me.ItemContainer4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_iTunes, Me.btn_Kopieren_WMP})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_iTunes
        '
        Me.btn_Kopieren_iTunes.Image = My.Resources.Resources.iTunes_32
        Me.btn_Kopieren_iTunes.Name = "btn_Kopieren_iTunes"
        Me.btn_Kopieren_iTunes.Text = "ButtonItem7"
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
        Me.ButtonItem3.Text = "ButtonItem2"
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Export})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.Visible = False
        '
        'btn_Kopieren_Export
        '
        Me.btn_Kopieren_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_Kopieren_Export.Name = "btn_Kopieren_Export"
        Me.btn_Kopieren_Export.Text = "ButtonItem9"
        Me.btn_Kopieren_Export.Visible = False
        '
        'RibbonBar_Partymodus
        '
        Me.RibbonBar_Partymodus.AutoOverflowEnabled = True
        Me.RibbonBar_Partymodus.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Partymodus.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Partymodus.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Partymodus.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Partymodus.DragDropSupport = True
        Me.RibbonBar_Partymodus.Enabled = False
        Me.RibbonBar_Partymodus.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Partymodus})
        Me.RibbonBar_Partymodus.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Partymodus.Location = New System.Drawing.Point(158, 0)
        Me.RibbonBar_Partymodus.Name = "RibbonBar_Partymodus"
        Me.RibbonBar_Partymodus.Size = New System.Drawing.Size(81, 96)
        Me.RibbonBar_Partymodus.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Partymodus.TabIndex = 0
        Me.RibbonBar_Partymodus.Text = "Partymodus"
        Me.RibbonBar_Partymodus.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Partymodus.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Partymodus
        '
        Me.btn_Partymodus.AlternateShortCutText = "F9"
        Me.btn_Partymodus.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Partymodus.Image = My.Resources.Resources.Partymode_48
        Me.btn_Partymodus.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_Partymodus.Name = "btn_Partymodus"
        Me.btn_Partymodus.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F9)
        Me.btn_Partymodus.SubItemsExpandWidth = 14
        Me.btn_Partymodus.Text = "Partymodus"
        '
        'RibbonBar_Extras
        '
        Me.RibbonBar_Extras.AutoOverflowEnabled = False
        Me.RibbonBar_Extras.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Extras.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Extras.DragDropSupport = True
        Me.RibbonBar_Extras.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras})
        Me.RibbonBar_Extras.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Extras.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Extras.Location = New System.Drawing.Point(71, 0)
        Me.RibbonBar_Extras.Name = "RibbonBar_Extras"
        Me.RibbonBar_Extras.Size = New System.Drawing.Size(87, 96)
        Me.RibbonBar_Extras.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Extras.TabIndex = 18
        Me.RibbonBar_Extras.Text = "Extras"
        Me.RibbonBar_Extras.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Extras
        '
        Me.btn_Extras.AutoExpandOnClick = True
        Me.btn_Extras.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Extras.Image = My.Resources.Resources.Extras2_24
        Me.btn_Extras.Name = "btn_Extras"
        Me.btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_InstallRemote_iPhone, Me.btn_InstallRemote_WinMobile, Me.btn_Hoerprobe, Me.btn_ResetPlaycount2, Me.btn_AlleFehlendenLyricsLaden2, Me.btn_FehlendeBPM2, Me.btn_iPodImport, Me.btn_MP3PlayerImport, Me.btn_CDsErstellen, Me.btn_KlingeltonEditor2})
        Me.btn_Extras.SubItemsExpandWidth = 14
        Me.btn_Extras.Text = "Extras"
        '
        'btn_InstallRemote_iPhone
        '
        Me.btn_InstallRemote_iPhone.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_InstallRemote_iPhone.Name = "btn_InstallRemote_iPhone"
        Me.btn_InstallRemote_iPhone.Text = "iPhone App installieren"
        '
        'btn_InstallRemote_WinMobile
        '
        Me.btn_InstallRemote_WinMobile.BeginGroup = True
        Me.btn_InstallRemote_WinMobile.Image = My.Resources.Resources.Windowsfahne_32
        Me.btn_InstallRemote_WinMobile.Name = "btn_InstallRemote_WinMobile"
        Me.btn_InstallRemote_WinMobile.Text = "WLAN-Fernbedienung auf ein Smartphone<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "mit <b>W" & _
            "indows Mobile 5.x oder 6.x</b> installieren..."
        '
        'btn_Hoerprobe
        '
        Me.btn_Hoerprobe.Image = My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe.Name = "btn_Hoerprobe"
        Me.btn_Hoerprobe.Text = "Hörprobe suchen..."
        Me.btn_Hoerprobe.Visible = False
        '
        'btn_ResetPlaycount2
        '
        Me.btn_ResetPlaycount2.BeginGroup = True
        Me.btn_ResetPlaycount2.Image = My.Resources.Resources.WMP_Nummer_16
        Me.btn_ResetPlaycount2.Name = "btn_ResetPlaycount2"
        Me.btn_ResetPlaycount2.Text = "Zähler zurücksetzen"
        Me.btn_ResetPlaycount2.Visible = False
        '
        'btn_AlleFehlendenLyricsLaden2
        '
        Me.btn_AlleFehlendenLyricsLaden2.BeginGroup = True
        Me.btn_AlleFehlendenLyricsLaden2.Image = My.Resources.Resources.Lyric_16
        Me.btn_AlleFehlendenLyricsLaden2.Name = "btn_AlleFehlendenLyricsLaden2"
        Me.btn_AlleFehlendenLyricsLaden2.Text = "<b>Alle</b> fehlenden Lyrics laden"
        Me.btn_AlleFehlendenLyricsLaden2.Visible = False
        '
        'btn_FehlendeBPM2
        '
        Me.btn_FehlendeBPM2.Name = "btn_FehlendeBPM2"
        Me.btn_FehlendeBPM2.Text = "<b>Alle</b> fehlenden BPM ermitteln"
        Me.btn_FehlendeBPM2.Visible = False
        '
        'btn_iPodImport
        '
        Me.btn_iPodImport.BeginGroup = True
        Me.btn_iPodImport.Image = My.Resources.Resources.iPhone_als_Icon_16
        Me.btn_iPodImport.Name = "btn_iPodImport"
        Me.btn_iPodImport.Text = "Musik von einem iPod oder iPhone importieren..."
        Me.btn_iPodImport.Visible = False
        '
        'btn_MP3PlayerImport
        '
        Me.btn_MP3PlayerImport.Image = My.Resources.Resources.MP3_Player_16
        Me.btn_MP3PlayerImport.Name = "btn_MP3PlayerImport"
        Me.btn_MP3PlayerImport.Text = "Musik von einem MP3-Player oder externe Festplatte importieren..."
        Me.btn_MP3PlayerImport.Visible = False
        '
        'btn_CDsErstellen
        '
        Me.btn_CDsErstellen.BeginGroup = True
        Me.btn_CDsErstellen.Image = My.Resources.Resources.MainIcon_16a
        Me.btn_CDsErstellen.Name = "btn_CDsErstellen"
        Me.btn_CDsErstellen.Text = "Aus den Musik-Dateien " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>Archivierte CD's erstellen</b>..."
        Me.btn_CDsErstellen.Visible = False
        '
        'btn_KlingeltonEditor2
        '
        Me.btn_KlingeltonEditor2.BeginGroup = True
        Me.btn_KlingeltonEditor2.Enabled = False
        Me.btn_KlingeltonEditor2.Image = My.Resources.Resources.Klingelton_32
        Me.btn_KlingeltonEditor2.Name = "btn_KlingeltonEditor2"
        Me.btn_KlingeltonEditor2.Text = "Klingelton"
        '
        'RibbonBar_Equalizer
        '
        Me.RibbonBar_Equalizer.AutoOverflowEnabled = False
        Me.RibbonBar_Equalizer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Equalizer.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Equalizer.DragDropSupport = True
        Me.RibbonBar_Equalizer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ1})
        Me.RibbonBar_Equalizer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Equalizer.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        Me.RibbonBar_Equalizer.Size = New System.Drawing.Size(71, 96)
        Me.RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar_Equalizer.TabIndex = 16
        Me.RibbonBar_Equalizer.Text = "Wiedergabe"
        Me.RibbonBar_Equalizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_EQ1
        '
        Me.btn_EQ1.AlternateShortCutText = "Strg+Q"
        Me.btn_EQ1.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_EQ1.Image = My.Resources.Resources.Equalizer_48
        Me.btn_EQ1.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_EQ1.Name = "btn_EQ1"
        Me.btn_EQ1.SubItemsExpandWidth = 14
        Me.btn_EQ1.Text = "Equalizer..."
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.DragDropSupport = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SpaltenPopup, Me.ItemContainer1})
        Me.RibbonBar2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(0, 26)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(152, 872)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.RibbonBar2.TabIndex = 21
        Me.RibbonBar2.Text = "Ansicht"
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SortErweitert, Me.ButtonItem4})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_SortErweitert
        '
        Me.btn_SortErweitert.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SortErweitert.Image = My.Resources.Resources.Dreieck_Runter_16
        Me.btn_SortErweitert.Name = "btn_SortErweitert"
        Me.btn_SortErweitert.Text = "Erweiterte Sortierung..."
        '
        'ButtonItem4
        '
        Me.ButtonItem4.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem4.Image = My.Resources.Resources.Drucker_16
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "ButtonItem3"
        Me.ButtonItem4.Visible = False
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.ERR_NOERROR
        Me.AudioDjStudio1.Location = New System.Drawing.Point(408, -4)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 3
        '
        'Tree1
        '
        Me.Tree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree1.AllowDrop = True
        Me.Tree1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Tree1.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.TopRight
        Me.Tree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree1.DragDropEnabled = False
        Me.Tree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Plus
        Me.Tree1.ExpandWidth = 16
        Me.Tree1.ForeColor = System.Drawing.Color.Black
        Me.Tree1.HotTracking = True
        Me.Tree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree1.Location = New System.Drawing.Point(0, 58)
        Me.Tree1.Name = "Tree1"
        Me.Tree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.Tree1.NodesConnector = Me.NodeConnector1
        Me.Tree1.NodeStyle = Me.ElementStyle1
        Me.Tree1.PathSeparator = ";"
        Me.Tree1.Size = New System.Drawing.Size(292, 893)
        Me.Tree1.Styles.Add(Me.ElementStyle1)
        Me.Tree1.TabIndex = 7
        Me.Tree1.Text = "AdvTree1"
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        Me.Node1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node2})
        Me.Node1.Text = "Node1"
        '
        'Node2
        '
        Me.Node2.Expanded = True
        Me.Node2.Name = "Node2"
        Me.Node2.Text = "Node2"
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineColor = System.Drawing.Color.Silver
        '
        'ElementStyle1
        '
        Me.ElementStyle1.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.SystemColors.ControlText
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Top
        Me.RibbonBar3.DragDropSupport = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RefreshTree})
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(0, 26)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(292, 32)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar3.TabIndex = 6
        Me.RibbonBar3.Text = "RibbonBar3"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 58)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(300, 592)
        Me.Panel2.TabIndex = 7
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Expandable = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(292, 0)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 951)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 5
        Me.ExpandableSplitter1.TabStop = False
        '
        'Panel_Top
        '
        Me.Panel_Top.Controls.Add(Me.RibbonBar7)
        Me.Panel_Top.Controls.Add(Me.pic_VU)
        Me.Panel_Top.Controls.Add(Me.AudioDjStudio1)
        Me.Panel_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Top.Location = New System.Drawing.Point(618, 0)
        Me.Panel_Top.Name = "Panel_Top"
        Me.Panel_Top.Size = New System.Drawing.Size(786, 40)
        Me.Panel_Top.TabIndex = 6
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = False
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        Me.RibbonBar7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonBar7.DragDropSupport = True
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Wiederholen, Me.btn_Zufallsliste, Me.btn_ReShuffle, Me.btn_Top50, Me.btn_NeuePlaylist, Me.ItemContainer9, Me.btn_SavePlaylist})
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Size = New System.Drawing.Size(733, 40)
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar7.TabIndex = 14
        Me.RibbonBar7.Text = "RibbonBar7"
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleVisible = False
        '
        'btn_Wiederholen
        '
        Me.btn_Wiederholen.Image = My.Resources.Resources.Wiederholen_24
        Me.btn_Wiederholen.Name = "btn_Wiederholen"
        Me.btn_Wiederholen.SubItemsExpandWidth = 14
        '
        'btn_Zufallsliste
        '
        Me.btn_Zufallsliste.AlternateShortCutText = "Strg+Z"
        Me.btn_Zufallsliste.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Zufallsliste.Image = My.Resources.Resources.Zufallsliste_24
        Me.btn_Zufallsliste.Name = "btn_Zufallsliste"
        Me.btn_Zufallsliste.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.btn_Zufallsliste.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem2, Me.cbo_Zufalltyp, Me.btn_Zufall_010, Me.btn_Zufall_020, Me.btn_Zufall_050, Me.btn_Zufall_075, Me.btn_Zufall_100, Me.btn_Zufall_150, Me.btn_Zufall_200, Me.btn_Zufall_250})
        Me.btn_Zufallsliste.SubItemsExpandWidth = 14
        Me.btn_Zufallsliste.Text = "<font size='+2' color='Black'><b>Zufällig</b> (50)</font>"
        '
        'LabelItem2
        '
        Me.LabelItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.LabelItem2.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelItem2.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LabelItem2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.PaddingBottom = 1
        Me.LabelItem2.PaddingLeft = 10
        Me.LabelItem2.PaddingTop = 1
        Me.LabelItem2.SingleLineColor = System.Drawing.Color.FromArgb(CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(197, Byte), Integer))
        Me.LabelItem2.Text = "Zufallstitel auswählen aus:"
        '
        'cbo_Zufalltyp
        '
        Me.cbo_Zufalltyp.AutoCollapseOnClick = False
        Me.cbo_Zufalltyp.ComboWidth = 200
        Me.cbo_Zufalltyp.DropDownHeight = 300
        Me.cbo_Zufalltyp.ItemHeight = 17
        Me.cbo_Zufalltyp.Name = "cbo_Zufalltyp"
        '
        'btn_Zufall_010
        '
        Me.btn_Zufall_010.BeginGroup = True
        Me.btn_Zufall_010.Image = My.Resources.Resources.Zufallsliste_16
        Me.btn_Zufall_010.Name = "btn_Zufall_010"
        Me.btn_Zufall_010.Text = "<b>Zufällig</b> - 10 Titel"
        '
        'btn_Zufall_020
        '
        Me.btn_Zufall_020.Image = My.Resources.Resources.Zufallsliste_16
        Me.btn_Zufall_020.Name = "btn_Zufall_020"
        Me.btn_Zufall_020.Text = "<b>Zufällig</b> - 20 Titel"
        '
        'btn_Zufall_050
        '
        Me.btn_Zufall_050.Image = My.Resources.Resources.Zufallsliste_16
        Me.btn_Zufall_050.Name = "btn_Zufall_050"
        Me.btn_Zufall_050.Text = "<b>Zufällig</b> - 50 Titel"
        '
    End Sub

End Class
