Partial Class frm_Geraete
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Geraete))
        '
        'LabelItem2
        '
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
        Me.btn_KlingeltonEditor.Image = My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor.Name = "btn_KlingeltonEditor"
        Me.btn_KlingeltonEditor.Text = "Klingelton"
        '
        'btn_SaveAsExport
        '
        Me.btn_SaveAsExport.Image = My.Resources.Resources.Disk_Schwarz_16
        Me.btn_SaveAsExport.Name = "btn_SaveAsExport"
        Me.btn_SaveAsExport.Text = "Speichern unter..."
        '
        'mnu_Kopien
        '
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
        Me.btn_AlleFehlendenLyricsLaden.Image = My.Resources.Resources.Lyric_16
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
        'Kontext_iPod
        '
        Me.Kontext_iPod.AutoExpandOnClick = True
        Me.Kontext_iPod.Name = "Kontext_iPod"
        Me.Kontext_iPod.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_iPod_DelAll, Me.btn_Geraetloeschen2})
        Me.Kontext_iPod.Text = "iPod"
        '
        'btn_iPod_DelAll
        '
        Me.btn_iPod_DelAll.Image = My.Resources.Resources.Loeschen_16
        Me.btn_iPod_DelAll.Name = "btn_iPod_DelAll"
        Me.btn_iPod_DelAll.Text = "Alle Playlisten und Musik-Dateien von diesem iPod/iPhone löschen."
        '
        'btn_Geraetloeschen2
        '
        Me.btn_Geraetloeschen2.BeginGroup = True
        Me.btn_Geraetloeschen2.Image = My.Resources.Resources.Geraet_Loeschen_16
        Me.btn_Geraetloeschen2.Name = "btn_Geraetloeschen2"
        Me.btn_Geraetloeschen2.Text = "iPod/iPhone aus dem Archiv löschen"
        '
        'Kontext_MP3Player
        '
        Me.Kontext_MP3Player.AutoExpandOnClick = True
        Me.Kontext_MP3Player.Name = "Kontext_MP3Player"
        Me.Kontext_MP3Player.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Geraetloeschen3})
        Me.Kontext_MP3Player.Text = "MP3-Player"
        '
        'btn_Geraetloeschen3
        '
        Me.btn_Geraetloeschen3.Image = My.Resources.Resources.MP3_Player_Loeschen_16
        Me.btn_Geraetloeschen3.Name = "btn_Geraetloeschen3"
        Me.btn_Geraetloeschen3.Text = "MP3-Player aus dem Archiv löschen"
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
        Me.txt_Lyric.Border.Class = "TextBoxBorder"
        Me.txt_Lyric.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContextMenuBar1.SetContextMenuEx(Me.txt_Lyric, Me.Kontext_Lyric)
        Me.txt_Lyric.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Lyric.ForeColor = System.Drawing.Color.Black
        Me.txt_Lyric.Location = New System.Drawing.Point(0, 0)
        Me.txt_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.txt_Lyric.Multiline = True
        Me.txt_Lyric.Name = "txt_Lyric"
        Me.txt_Lyric.Size = New System.Drawing.Size(388, 150)
        Me.txt_Lyric.TabIndex = 0
        Me.txt_Lyric.WordWrap = False
        '
        'RibbonBar_Player
        '
        Me.RibbonBar_Player.AutoOverflowEnabled = False
        Me.RibbonBar_Player.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Player.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Player.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Player.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Player.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Geraetloeschen, Me.btn_Playlisten})
        Me.RibbonBar_Player.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Player.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Player.Location = New System.Drawing.Point(925, 0)
        Me.RibbonBar_Player.Name = "RibbonBar_Player"
        Me.RibbonBar_Player.Size = New System.Drawing.Size(148, 100)
        Me.RibbonBar_Player.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Player.TabIndex = 1
        Me.RibbonBar_Player.Text = "Player"
        Me.RibbonBar_Player.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Player.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Geraetloeschen
        '
        Me.btn_Geraetloeschen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Geraetloeschen.Image = My.Resources.Resources.Geraet_Loeschen_24
        Me.btn_Geraetloeschen.Name = "btn_Geraetloeschen"
        Me.btn_Geraetloeschen.SubItemsExpandWidth = 14
        Me.btn_Geraetloeschen.Text = "MP3-Player aus" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Archiv löschen"
        '
        'btn_Playlisten
        '
        Me.btn_Playlisten.AutoExpandOnClick = True
        Me.btn_Playlisten.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Playlisten.Image = My.Resources.Resources.WMP_Playlist_24
        Me.btn_Playlisten.Name = "btn_Playlisten"
        Me.btn_Playlisten.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_PlaylistNeu, Me.btn_PlaylistRename, Me.btn_PlaylistLoeschen})
        Me.btn_Playlisten.SubItemsExpandWidth = 14
        Me.btn_Playlisten.Text = "Wiedergabelisten"
        '
        'btn_PlaylistNeu
        '
        Me.btn_PlaylistNeu.Image = My.Resources.Resources.WMP_Playlist_Neu_24
        Me.btn_PlaylistNeu.Name = "btn_PlaylistNeu"
        Me.btn_PlaylistNeu.Text = "Neue Wiedergabeliste"
        '
        'btn_PlaylistRename
        '
        Me.btn_PlaylistRename.Image = My.Resources.Resources.Edit_24
        Me.btn_PlaylistRename.Name = "btn_PlaylistRename"
        Me.btn_PlaylistRename.Text = "Umbenennen"
        '
        'btn_PlaylistLoeschen
        '
        Me.btn_PlaylistLoeschen.BeginGroup = True
        Me.btn_PlaylistLoeschen.Image = My.Resources.Resources.WMP_Playlist_Entfernen_24
        Me.btn_PlaylistLoeschen.Name = "btn_PlaylistLoeschen"
        Me.btn_PlaylistLoeschen.Text = "Wiedergabeliste entfernen"
        '
        'RibbonBar_TitelKopieNach
        '
        Me.RibbonBar_TitelKopieNach.AutoOverflowEnabled = False
        Me.RibbonBar_TitelKopieNach.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.ContainerControlProcessDialogKey = True
        Me.RibbonBar_TitelKopieNach.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_TitelKopieNach.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer5, Me.ItemContainer6, Me.ItemContainer9})
        Me.RibbonBar_TitelKopieNach.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_TitelKopieNach.Location = New System.Drawing.Point(770, 0)
        Me.RibbonBar_TitelKopieNach.Name = "RibbonBar_TitelKopieNach"
        Me.RibbonBar_TitelKopieNach.Size = New System.Drawing.Size(155, 100)
        Me.RibbonBar_TitelKopieNach.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_TitelKopieNach.TabIndex = 19
        Me.RibbonBar_TitelKopieNach.Text = "Titel kopieren nach..."
        Me.RibbonBar_TitelKopieNach.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer5
        '
        Me.ItemContainer5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer5.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer5.Name = "ItemContainer5"
        Me.ItemContainer5.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Geraet, Me.btn_Kopieren_CD})
        Me.ItemContainer5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_Geraet
        '
        Me.btn_Kopieren_Geraet.AutoExpandOnClick = True
        Me.btn_Kopieren_Geraet.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_Kopieren_Geraet.Name = "btn_Kopieren_Geraet"
        Me.btn_Kopieren_Geraet.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        Me.btn_Kopieren_Geraet.Text = "ButtonItem5"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "ButtonItem1"
        '
        'btn_Kopieren_CD
        '
        Me.btn_Kopieren_CD.Image = My.Resources.Resources.Brennen_32
        Me.btn_Kopieren_CD.Name = "btn_Kopieren_CD"
        Me.btn_Kopieren_CD.Text = "ButtonItem6"
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_iTunes, Me.btn_Kopieren_WMP})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.btn_Kopieren_WMP.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2})
        Me.btn_Kopieren_WMP.Text = "ButtonItem8"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "ButtonItem2"
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Export})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_Export
        '
        Me.btn_Kopieren_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_Kopieren_Export.Name = "btn_Kopieren_Export"
        Me.btn_Kopieren_Export.Text = "ButtonItem9"
        '
        'RibbonBar_Bearbeiten
        '
        Me.RibbonBar_Bearbeiten.AutoOverflowEnabled = False
        Me.RibbonBar_Bearbeiten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Bearbeiten.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Bearbeiten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer3, Me.ItemContainer_PlaylistBearbeiten})
        Me.RibbonBar_Bearbeiten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Bearbeiten.Location = New System.Drawing.Point(443, 0)
        Me.RibbonBar_Bearbeiten.Name = "RibbonBar_Bearbeiten"
        Me.RibbonBar_Bearbeiten.Size = New System.Drawing.Size(327, 100)
        Me.RibbonBar_Bearbeiten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Bearbeiten.TabIndex = 16
        Me.RibbonBar_Bearbeiten.Text = "Bearbeiten"
        Me.RibbonBar_Bearbeiten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer3
        '
        Me.ItemContainer3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer3.Name = "ItemContainer3"
        Me.ItemContainer3.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_RemoveMusikDateien2, Me.ItemContainer7})
        Me.ItemContainer3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_RemoveMusikDateien2
        '
        Me.btn_RemoveMusikDateien2.AlternateShortCutText = "Umschalt+Entf"
        Me.btn_RemoveMusikDateien2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_RemoveMusikDateien2.Image = My.Resources.Resources.Entfernen_24
        Me.btn_RemoveMusikDateien2.Name = "btn_RemoveMusikDateien2"
        Me.btn_RemoveMusikDateien2.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.ShiftDel)
        Me.btn_RemoveMusikDateien2.Text = "Musik-Datei(en) vom<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Player entfernen"
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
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
        'ItemContainer_PlaylistBearbeiten
        '
        Me.ItemContainer_PlaylistBearbeiten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_PlaylistBearbeiten.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer_PlaylistBearbeiten.Name = "ItemContainer_PlaylistBearbeiten"
        Me.ItemContainer_PlaylistBearbeiten.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_AddToPlaylist, Me.btn_RemoveFromPlaylist})
        Me.ItemContainer_PlaylistBearbeiten.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_PlaylistBearbeiten.Visible = False
        '
        'btn_AddToPlaylist
        '
        Me.btn_AddToPlaylist.AutoExpandOnClick = True
        Me.btn_AddToPlaylist.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_AddToPlaylist.Image = My.Resources.Resources.WMP_Playlist_Hinzu_24
        Me.btn_AddToPlaylist.Name = "btn_AddToPlaylist"
        Me.btn_AddToPlaylist.Text = "Einer Wiedergabeliste<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>hinzufügen</b>"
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
        Me.RibbonBar_Extras.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Extras.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Extras.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras, Me.ItemContainer1})
        Me.RibbonBar_Extras.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Extras.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Extras.Location = New System.Drawing.Point(311, 0)
        Me.RibbonBar_Extras.Name = "RibbonBar_Extras"
        Me.RibbonBar_Extras.Size = New System.Drawing.Size(132, 100)
        Me.RibbonBar_Extras.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Extras.TabIndex = 0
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
        Me.btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hoerprobe, Me.btn_AddPlayerCustom, Me.btn_KlingeltonEditor2})
        Me.btn_Extras.SubItemsExpandWidth = 14
        Me.btn_Extras.Text = "Extras"
        '
        'btn_Hoerprobe
        '
        Me.btn_Hoerprobe.Image = My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe.Name = "btn_Hoerprobe"
        Me.btn_Hoerprobe.Text = "Hörprobe suchen..."
        '
        'btn_AddPlayerCustom
        '
        Me.btn_AddPlayerCustom.BeginGroup = True
        Me.btn_AddPlayerCustom.Image = My.Resources.Resources.MP3_Player_16
        Me.btn_AddPlayerCustom.Name = "btn_AddPlayerCustom"
        Me.btn_AddPlayerCustom.Text = "Einen nicht erkannten MP3-Player selbst hinzufügen..."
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
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Synchronisieren})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Synchronisieren
        '
        Me.btn_Synchronisieren.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Synchronisieren.Image = My.Resources.Resources.iTunes_iPod_32
        Me.btn_Synchronisieren.Name = "btn_Synchronisieren"
        Me.btn_Synchronisieren.Text = "Synchronisieren"
        '
        'RibbonBar_Play
        '
        Me.RibbonBar_Play.AutoOverflowEnabled = False
        Me.RibbonBar_Play.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Play.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Play.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Play.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Play.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Play_Top, Me.btn_Stopp_Top})
        Me.RibbonBar_Play.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Play.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Play.Location = New System.Drawing.Point(267, 0)
        Me.RibbonBar_Play.Name = "RibbonBar_Play"
        Me.RibbonBar_Play.Size = New System.Drawing.Size(44, 100)
        Me.RibbonBar_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Play.TabIndex = 14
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
        'RibbonBar_Ansicht
        '
        Me.RibbonBar_Ansicht.AutoOverflowEnabled = False
        Me.RibbonBar_Ansicht.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Ansicht.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Ansicht.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Ansicht.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Ansicht.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SpaltenPopup, Me.ItemContainer2})
        Me.RibbonBar_Ansicht.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Ansicht.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Ansicht.Location = New System.Drawing.Point(115, 0)
        Me.RibbonBar_Ansicht.Name = "RibbonBar_Ansicht"
        Me.RibbonBar_Ansicht.Size = New System.Drawing.Size(152, 100)
        Me.RibbonBar_Ansicht.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Ansicht.TabIndex = 15
        Me.RibbonBar_Ansicht.Text = "Ansicht"
        Me.RibbonBar_Ansicht.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'ItemContainer2
        '
        Me.ItemContainer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer2.Name = "ItemContainer2"
        Me.ItemContainer2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SortErweitert, Me.ButtonItem3})
        Me.ItemContainer2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_SortErweitert
        '
        Me.btn_SortErweitert.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SortErweitert.Image = My.Resources.Resources.Dreieck_Runter_16
        Me.btn_SortErweitert.Name = "btn_SortErweitert"
        Me.btn_SortErweitert.Text = "Erweiterte Sortierung..."
        '
        'ButtonItem3
        '
        Me.ButtonItem3.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.ButtonItem3.Image = My.Resources.Resources.Drucker_16
        Me.ButtonItem3.Name = "ButtonItem3"
        Me.ButtonItem3.Text = "ButtonItem3"
        Me.ButtonItem3.Visible = False
        '
        'RibbonBar9
        '
        Me.RibbonBar9.AutoOverflowEnabled = False
        Me.RibbonBar9.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar9.ContainerControlProcessDialogKey = True
        Me.RibbonBar9.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar9.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeDrucken, Me.btn_ListeSpeichern})
        Me.RibbonBar9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar9.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar9.Location = New System.Drawing.Point(71, 0)
        Me.RibbonBar9.Name = "RibbonBar9"
        Me.RibbonBar9.Size = New System.Drawing.Size(44, 100)
        Me.RibbonBar9.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar9.TabIndex = 20
        Me.RibbonBar9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.RibbonBar_Equalizer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Equalizer.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Equalizer.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Equalizer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_EQ1})
        Me.RibbonBar_Equalizer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Equalizer.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        Me.RibbonBar_Equalizer.Size = New System.Drawing.Size(71, 100)
        Me.RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.RibbonBar_Equalizer.TabIndex = 4
        Me.RibbonBar_Equalizer.Text = "Wiedergabe"
        Me.RibbonBar_Equalizer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.ERR_NOERROR
        Me.AudioDjStudio1.Location = New System.Drawing.Point(200, 232)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 3
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Controls.Add(Me.Panel_GeraeteListen)
        Me.Panel_Filter.Controls.Add(Me.Tree1)
        Me.Panel_Filter.Controls.Add(Me.Panel_Geraetehilfe)
        Me.Panel_Filter.Controls.Add(Me.Panel_iPodSync)
        Me.Panel_Filter.Controls.Add(Me.RibbonBar3)
        Me.Panel_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Filter.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Filter.MaximumSize = New System.Drawing.Size(800, 5000)
        Me.Panel_Filter.MinimumSize = New System.Drawing.Size(300, 50)
        Me.Panel_Filter.Name = "Panel_Filter"
        Me.Panel_Filter.Size = New System.Drawing.Size(300, 964)
        Me.Panel_Filter.TabIndex = 6
        '
        'Panel_GeraeteListen
        '
        Me.Panel_GeraeteListen.BackColor = System.Drawing.Color.Transparent
        Me.Panel_GeraeteListen.Controls.Add(Me.ReflectionLabel1)
        Me.Panel_GeraeteListen.Controls.Add(Me.ReflectionImage5)
        Me.Panel_GeraeteListen.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_GeraeteListen.Location = New System.Drawing.Point(0, 552)
        Me.Panel_GeraeteListen.Name = "Panel_GeraeteListen"
        Me.Panel_GeraeteListen.Size = New System.Drawing.Size(300, 100)
        Me.Panel_GeraeteListen.TabIndex = 6
        '
        'ReflectionLabel1
        '
        Me.ReflectionLabel1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionLabel1.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReflectionLabel1.ForeColor = System.Drawing.Color.Black
        Me.ReflectionLabel1.Location = New System.Drawing.Point(64, 24)
        Me.ReflectionLabel1.Name = "ReflectionLabel1"
        Me.ReflectionLabel1.Size = New System.Drawing.Size(172, 76)
        Me.ReflectionLabel1.TabIndex = 1
        Me.ReflectionLabel1.Text = "Geräte suchen..."
        '
        'ReflectionImage5
        '
        Me.ReflectionImage5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage5.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage5.Image = My.Resources.Resources.Sanduhr_Bronze_32
        Me.ReflectionImage5.Location = New System.Drawing.Point(16, 24)
        Me.ReflectionImage5.Name = "ReflectionImage5"
        Me.ReflectionImage5.Size = New System.Drawing.Size(40, 76)
        Me.ReflectionImage5.TabIndex = 0
        '
        'Tree1
        '
        Me.Tree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree1.AllowDrop = True
        Me.Tree1.BackColor = System.Drawing.SystemColors.Window
        Me.Tree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Tree1.DragDropEnabled = False
        Me.Tree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.Tree1.ExpandWidth = 16
        Me.Tree1.HotTracking = True
        Me.Tree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree1.Location = New System.Drawing.Point(0, 452)
        Me.Tree1.MinimumSize = New System.Drawing.Size(190, 100)
        Me.Tree1.Name = "Tree1"
        Me.Tree1.Nodes.AddRange(New DevComponents.AdvTree.Node() {Me.Node1})
        Me.Tree1.NodesConnector = Me.NodeConnector1
        Me.Tree1.NodeStyle = Me.ElementStyle1
        Me.Tree1.PathSeparator = ";"
        Me.Tree1.Size = New System.Drawing.Size(300, 100)
        Me.Tree1.Styles.Add(Me.ElementStyle1)
        Me.Tree1.TabIndex = 4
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
    End Sub

End Class
