Partial Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Bibliothek))
        '
        'mnu_Kopie_CD
        '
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
        Me.LabelItem1.BorderType = DevComponents.DotNetBar.eBorderType.Etched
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
        'Kontext_Farbmarkierung
        '
        Me.Kontext_Farbmarkierung.AutoExpandOnClick = True
        Me.Kontext_Farbmarkierung.Name = "Kontext_Farbmarkierung"
        Me.Kontext_Farbmarkierung.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_FarbenUmbenennen})
        Me.Kontext_Farbmarkierung.Text = "Farbmarkierung"
        '
        'btn_FarbenUmbenennen
        '
        Me.btn_FarbenUmbenennen.Image = My.Resources.Resources.Markierung_05_Orange
        Me.btn_FarbenUmbenennen.Name = "btn_FarbenUmbenennen"
        Me.btn_FarbenUmbenennen.Text = "Farbliche Markierungen benennen..."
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
        Me.txt_Lyric.Size = New System.Drawing.Size(438, 150)
        Me.txt_Lyric.TabIndex = 0
        Me.txt_Lyric.WordWrap = False
        '
        'RibbonBar_MusikHinzu
        '
        Me.RibbonBar_MusikHinzu.AutoOverflowEnabled = False
        Me.RibbonBar_MusikHinzu.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_MusikHinzu.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_MusikHinzu.ContainerControlProcessDialogKey = True
        Me.RibbonBar_MusikHinzu.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_MusikHinzu.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_MusikSuchen})
        Me.RibbonBar_MusikHinzu.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_MusikHinzu.Location = New System.Drawing.Point(965, 0)
        Me.RibbonBar_MusikHinzu.Name = "RibbonBar_MusikHinzu"
        Me.RibbonBar_MusikHinzu.Size = New System.Drawing.Size(199, 104)
        Me.RibbonBar_MusikHinzu.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_MusikHinzu.TabIndex = 0
        Me.RibbonBar_MusikHinzu.Text = "Hinzufügen..."
        Me.RibbonBar_MusikHinzu.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_MusikHinzu.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_MusikSuchen
        '
        Me.btn_MusikSuchen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_MusikSuchen.Image = My.Resources.Resources.Musik_Hinzufuegen_48
        Me.btn_MusikSuchen.Name = "btn_MusikSuchen"
        Me.btn_MusikSuchen.SubItemsExpandWidth = 14
        Me.btn_MusikSuchen.Text = "<b>Musik-Dateien</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "von diesem Computer<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dem Archiv <b>hinzufügen</b>..."
        '
        'RibbonBar_ImportPlayer
        '
        Me.RibbonBar_ImportPlayer.AutoOverflowEnabled = False
        Me.RibbonBar_ImportPlayer.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_ImportPlayer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_ImportPlayer.ContainerControlProcessDialogKey = True
        Me.RibbonBar_ImportPlayer.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_ImportPlayer.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Import_iPod, Me.btn_Import_AnderesGeraet})
        Me.RibbonBar_ImportPlayer.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_ImportPlayer.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_ImportPlayer.Location = New System.Drawing.Point(847, 0)
        Me.RibbonBar_ImportPlayer.Name = "RibbonBar_ImportPlayer"
        Me.RibbonBar_ImportPlayer.Size = New System.Drawing.Size(118, 104)
        Me.RibbonBar_ImportPlayer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_ImportPlayer.TabIndex = 14
        Me.RibbonBar_ImportPlayer.Text = "Importieren"
        Me.RibbonBar_ImportPlayer.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_ImportPlayer.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Import_iPod
        '
        Me.btn_Import_iPod.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Import_iPod.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_Import_iPod.Name = "btn_Import_iPod"
        Me.btn_Import_iPod.SubItemsExpandWidth = 14
        Me.btn_Import_iPod.Text = "<b>iPhone/iPod</b><br/>Import..."
        '
        'btn_Import_AnderesGeraet
        '
        Me.btn_Import_AnderesGeraet.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Import_AnderesGeraet.Image = My.Resources.Resources.MP3_Player_32
        Me.btn_Import_AnderesGeraet.Name = "btn_Import_AnderesGeraet"
        Me.btn_Import_AnderesGeraet.SubItemsExpandWidth = 14
        Me.btn_Import_AnderesGeraet.Text = "<b>MP3-Player</b><br/>Import..."
        '
        'RibbonBar_Bearbeiten
        '
        Me.RibbonBar_Bearbeiten.AutoOverflowEnabled = False
        Me.RibbonBar_Bearbeiten.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Bearbeiten.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Bearbeiten.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Bearbeiten.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer2, Me.ItemContainer10})
        Me.RibbonBar_Bearbeiten.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Bearbeiten.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Bearbeiten.Location = New System.Drawing.Point(645, 0)
        Me.RibbonBar_Bearbeiten.Name = "RibbonBar_Bearbeiten"
        Me.RibbonBar_Bearbeiten.Size = New System.Drawing.Size(202, 104)
        Me.RibbonBar_Bearbeiten.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Bearbeiten.TabIndex = 12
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
        Me.btn_RemoveMusikDateien2.Text = "Musik-Dateien aus dem Archiv entfernen,<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Dateien auf Festplatte aber <b>NICHT</b> löschen."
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
        'ItemContainer10
        '
        Me.ItemContainer10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer10.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer10.Name = "ItemContainer10"
        Me.ItemContainer10.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Farbmarkierung2})
        Me.ItemContainer10.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Farbmarkierung2
        '
        Me.btn_Farbmarkierung2.AutoExpandOnClick = True
        Me.btn_Farbmarkierung2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Farbmarkierung2.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Farbmarkierung2.Name = "btn_Farbmarkierung2"
        Me.btn_Farbmarkierung2.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Markierung_00, Me.btn_Markierung_01, Me.btn_Markierung_02, Me.btn_Markierung_03, Me.btn_Markierung_04, Me.btn_Markierung_05, Me.btn_Markierung_06, Me.btn_FarbenUmbenennen3})
        Me.btn_Farbmarkierung2.Text = "Farbliche Markierung"
        '
        'btn_Markierung_00
        '
        Me.btn_Markierung_00.AlternateShortCutText = "Strg+0"
        Me.btn_Markierung_00.Name = "btn_Markierung_00"
        Me.btn_Markierung_00.Text = "Keine Markierung"
        '
        'btn_Markierung_01
        '
        Me.btn_Markierung_01.AlternateShortCutText = "Strg+1"
        Me.btn_Markierung_01.BeginGroup = True
        Me.btn_Markierung_01.Image = My.Resources.Resources.Markierung_01_Blau
        Me.btn_Markierung_01.Name = "btn_Markierung_01"
        Me.btn_Markierung_01.Text = "Blaue Markierung"
        '
        'btn_Markierung_02
        '
        Me.btn_Markierung_02.AlternateShortCutText = "Strg+2"
        Me.btn_Markierung_02.Image = My.Resources.Resources.Markierung_02_Gelb
        Me.btn_Markierung_02.Name = "btn_Markierung_02"
        Me.btn_Markierung_02.Text = "Gelbe Markierung"
        '
        'btn_Markierung_03
        '
        Me.btn_Markierung_03.AlternateShortCutText = "Strg+3"
        Me.btn_Markierung_03.Image = My.Resources.Resources.Markierung_03_Gruen
        Me.btn_Markierung_03.Name = "btn_Markierung_03"
        Me.btn_Markierung_03.Text = "Grüne Markierung"
        '
        'btn_Markierung_04
        '
        Me.btn_Markierung_04.AlternateShortCutText = "Strg+4"
        Me.btn_Markierung_04.Image = My.Resources.Resources.Markierung_04_Lila
        Me.btn_Markierung_04.Name = "btn_Markierung_04"
        Me.btn_Markierung_04.Text = "Lila Markierung"
        '
        'btn_Markierung_05
        '
        Me.btn_Markierung_05.AlternateShortCutText = "Strg+5"
        Me.btn_Markierung_05.Image = My.Resources.Resources.Markierung_05_Orange
        Me.btn_Markierung_05.Name = "btn_Markierung_05"
        Me.btn_Markierung_05.Text = "Orange Markierung"
        '
        'btn_Markierung_06
        '
        Me.btn_Markierung_06.AlternateShortCutText = "Strg+6"
        Me.btn_Markierung_06.Image = My.Resources.Resources.Markierung_06_Rot
        Me.btn_Markierung_06.Name = "btn_Markierung_06"
        Me.btn_Markierung_06.Text = "Rote Markierung"
        '
        'btn_FarbenUmbenennen3
        '
        Me.btn_FarbenUmbenennen3.BeginGroup = True
        Me.btn_FarbenUmbenennen3.Name = "btn_FarbenUmbenennen3"
        Me.btn_FarbenUmbenennen3.Text = "Farbliche Markierungen benennen..."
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
        Me.RibbonBar_Play.Location = New System.Drawing.Point(601, 0)
        Me.RibbonBar_Play.Name = "RibbonBar_Play"
        Me.RibbonBar_Play.Size = New System.Drawing.Size(44, 104)
        Me.RibbonBar_Play.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Play.TabIndex = 13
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
        Me.RibbonBar_Ansicht.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SpaltenPopup, Me.ItemContainer1})
        Me.RibbonBar_Ansicht.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Ansicht.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Ansicht.Location = New System.Drawing.Point(449, 0)
        Me.RibbonBar_Ansicht.Name = "RibbonBar_Ansicht"
        Me.RibbonBar_Ansicht.Size = New System.Drawing.Size(152, 104)
        Me.RibbonBar_Ansicht.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Ansicht.TabIndex = 4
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
        'ItemContainer1
        '
        Me.ItemContainer1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer1.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer1.Name = "ItemContainer1"
        Me.ItemContainer1.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_SortErweitert})
        Me.ItemContainer1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_SortErweitert
        '
        Me.btn_SortErweitert.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_SortErweitert.Image = My.Resources.Resources.Dreieck_Runter_16
        Me.btn_SortErweitert.Name = "btn_SortErweitert"
        Me.btn_SortErweitert.Text = "Erweiterte Sortierung..."
        '
        'RibbonBar_TitelKopieNach
        '
        Me.RibbonBar_TitelKopieNach.AutoOverflowEnabled = False
        Me.RibbonBar_TitelKopieNach.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_TitelKopieNach.ContainerControlProcessDialogKey = True
        Me.RibbonBar_TitelKopieNach.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_TitelKopieNach.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ItemContainer5, Me.ItemContainer6})
        Me.RibbonBar_TitelKopieNach.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_TitelKopieNach.Location = New System.Drawing.Point(294, 0)
        Me.RibbonBar_TitelKopieNach.Name = "RibbonBar_TitelKopieNach"
        Me.RibbonBar_TitelKopieNach.Size = New System.Drawing.Size(155, 104)
        Me.RibbonBar_TitelKopieNach.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_TitelKopieNach.TabIndex = 11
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
        Me.btn_Kopieren_WMP.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem2})
        Me.btn_Kopieren_WMP.Text = "ButtonItem8"
        '
        'ButtonItem2
        '
        Me.ButtonItem2.Name = "ButtonItem2"
        Me.ButtonItem2.Text = "ButtonItem2"
        '
        'ItemContainer6
        '
        Me.ItemContainer6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer6.Name = "ItemContainer6"
        Me.ItemContainer6.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kopieren_Export})
        Me.ItemContainer6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kopieren_Export
        '
        Me.btn_Kopieren_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_Kopieren_Export.Name = "btn_Kopieren_Export"
        Me.btn_Kopieren_Export.Text = "ButtonItem9"
        '
        'RibbonBar_Extras
        '
        Me.RibbonBar_Extras.AutoOverflowEnabled = False
        Me.RibbonBar_Extras.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_Extras.ContainerControlProcessDialogKey = True
        Me.RibbonBar_Extras.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_Extras.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras, Me.ItemContainer9})
        Me.RibbonBar_Extras.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_Extras.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_Extras.Location = New System.Drawing.Point(207, 0)
        Me.RibbonBar_Extras.Name = "RibbonBar_Extras"
        Me.RibbonBar_Extras.Size = New System.Drawing.Size(87, 104)
        Me.RibbonBar_Extras.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Extras.TabIndex = 15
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
        Me.btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Hoerprobe, Me.btn_ResetPlaycount2, Me.btn_AlleFehlendenLyricsLaden2, Me.btn_FehlendeBPM2, Me.btn_iPodImport, Me.btn_MP3PlayerImport, Me.btn_DoppelteSuchen, Me.btn_CDsErstellen, Me.btn_KlingeltonEditor2, Me.btn_LautstaerkeAnpassen})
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
        'btn_DoppelteSuchen
        '
        Me.btn_DoppelteSuchen.BeginGroup = True
        Me.btn_DoppelteSuchen.Image = My.Resources.Resources.DoppeltSuche_16
        Me.btn_DoppelteSuchen.Name = "btn_DoppelteSuchen"
        Me.btn_DoppelteSuchen.Text = "Doppelte Titel suchen"
        '
        'btn_CDsErstellen
        '
        Me.btn_CDsErstellen.BeginGroup = True
        Me.btn_CDsErstellen.Image = My.Resources.Resources.MainIcon_16a
        Me.btn_CDsErstellen.Name = "btn_CDsErstellen"
        Me.btn_CDsErstellen.Text = "Aus den Musik-Dateien " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>Archivierte CD's erstellen</b>..."
        '
        'btn_KlingeltonEditor2
        '
        Me.btn_KlingeltonEditor2.BeginGroup = True
        Me.btn_KlingeltonEditor2.Enabled = False
        Me.btn_KlingeltonEditor2.Image = My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor2.Name = "btn_KlingeltonEditor2"
        Me.btn_KlingeltonEditor2.Text = "Klingelton"
        '
        'btn_LautstaerkeAnpassen
        '
        Me.btn_LautstaerkeAnpassen.BeginGroup = True
        Me.btn_LautstaerkeAnpassen.Image = My.Resources.Resources.Lautsprecher4_16
        Me.btn_LautstaerkeAnpassen.Name = "btn_LautstaerkeAnpassen"
        Me.btn_LautstaerkeAnpassen.Text = "Lautstärke..."
        '
        'ItemContainer9
        '
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ExtrasDrucken})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_ExtrasDrucken
        '
        Me.btn_ExtrasDrucken.AutoExpandOnClick = True
        Me.btn_ExtrasDrucken.Image = My.Resources.Resources.DruckenExcel_50x24
        Me.btn_ExtrasDrucken.Name = "btn_ExtrasDrucken"
        Me.btn_ExtrasDrucken.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ListeSpeichern, Me.btn_ListeDrucken})
        Me.btn_ExtrasDrucken.Text = "Drucken"
        '
        'btn_ListeSpeichern
        '
        Me.btn_ListeSpeichern.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_ListeSpeichern.Enabled = False
        Me.btn_ListeSpeichern.Image = My.Resources.Resources.Excel2007_Sheet_16
        Me.btn_ListeSpeichern.Name = "btn_ListeSpeichern"
        Me.btn_ListeSpeichern.SubItemsExpandWidth = 14
        Me.btn_ListeSpeichern.Text = "Liste speichern unter..."
        '
        'btn_ListeDrucken
        '
        Me.btn_ListeDrucken.BeginGroup = True
        Me.btn_ListeDrucken.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_ListeDrucken.Enabled = False
        Me.btn_ListeDrucken.Image = My.Resources.Resources.Drucker_16
        Me.btn_ListeDrucken.Name = "btn_ListeDrucken"
        Me.btn_ListeDrucken.SubItemsExpandWidth = 14
        Me.btn_ListeDrucken.Text = "Liste drucken..."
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
        Me.RibbonBar_Equalizer.Location = New System.Drawing.Point(136, 0)
        Me.RibbonBar_Equalizer.Name = "RibbonBar_Equalizer"
        Me.RibbonBar_Equalizer.Size = New System.Drawing.Size(71, 104)
        Me.RibbonBar_Equalizer.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_Equalizer.TabIndex = 3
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
        'RibbonBar_DoppelteTitel
        '
        Me.RibbonBar_DoppelteTitel.AutoOverflowEnabled = False
        Me.RibbonBar_DoppelteTitel.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_DoppelteTitel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_DoppelteTitel.ContainerControlProcessDialogKey = True
        Me.RibbonBar_DoppelteTitel.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar_DoppelteTitel.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_DoppelteMarkieren})
        Me.RibbonBar_DoppelteTitel.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar_DoppelteTitel.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar_DoppelteTitel.Location = New System.Drawing.Point(0, 0)
        Me.RibbonBar_DoppelteTitel.Name = "RibbonBar_DoppelteTitel"
        Me.RibbonBar_DoppelteTitel.Size = New System.Drawing.Size(136, 104)
        Me.RibbonBar_DoppelteTitel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.RibbonBar_DoppelteTitel.TabIndex = 6
        Me.RibbonBar_DoppelteTitel.Text = "Ähnlichkeiten"
        Me.RibbonBar_DoppelteTitel.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_DoppelteTitel.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar_DoppelteTitel.Visible = False
        '
        'btn_DoppelteMarkieren
        '
        Me.btn_DoppelteMarkieren.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_DoppelteMarkieren.Image = My.Resources.Resources.DoppeltSuche_24
        Me.btn_DoppelteMarkieren.Name = "btn_DoppelteMarkieren"
        Me.btn_DoppelteMarkieren.SubItemsExpandWidth = 14
        Me.btn_DoppelteMarkieren.Text = "Alle <b>Doppelten</b><br/>markieren, bis auf<br/><b>qualitativ besten</b>"
        '
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = CType(0I, AudioDjStudio.enumErrorCodes)
        Me.AudioDjStudio1.Location = New System.Drawing.Point(1164, 0)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 2
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Controls.Add(Me.Tree1)
        Me.Panel_Filter.Controls.Add(Me.RibbonBar3)
        Me.Panel_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Filter.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Filter.MaximumSize = New System.Drawing.Size(800, 5000)
        Me.Panel_Filter.MinimumSize = New System.Drawing.Size(250, 50)
        Me.Panel_Filter.Name = "Panel_Filter"
        Me.Panel_Filter.Size = New System.Drawing.Size(300, 996)
        Me.Panel_Filter.TabIndex = 5
        '
        'Tree1
        '
        Me.Tree1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree1.AllowDrop = True
        Me.Tree1.BackColor = System.Drawing.SystemColors.Window
        Me.Tree1.BackgroundStyle.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
        Me.Tree1.BackgroundStyle.Class = "TreeBorderKey"
        Me.Tree1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Tree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tree1.DragDropEnabled = False
        Me.Tree1.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        Me.Tree1.ExpandWidth = 16
        Me.Tree1.HotTracking = True
        Me.Tree1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Tree1.Location = New System.Drawing.Point(0, 32)
    End Sub

End Class
