Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CDs))
        '
        'btn_TracksNeuNummern
        '
        Me.btn_TracksNeuNummern.Name = "btn_TracksNeuNummern"
        Me.btn_TracksNeuNummern.Text = "Tracks neu durchnummerieren"
        '
        'btn_TrackRemove
        '
        Me.btn_TrackRemove.BeginGroup = True
        Me.btn_TrackRemove.Image = My.Resources.Resources.Entfernen_16
        Me.btn_TrackRemove.Name = "btn_TrackRemove"
        Me.btn_TrackRemove.Text = "Track(s) entfernen"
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
        Me.mnu_TTW_0a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_0a.Text = "ButtonItem5"
        '
        'mnu_TTW_1a
        '
        Me.mnu_TTW_1a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_1a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_1a.Image = My.Resources.Resources.Wertung00
        Me.mnu_TTW_1a.Name = "mnu_TTW_1a"
        Me.mnu_TTW_1a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_1a.Text = "ButtonItem6"
        '
        'mnu_TTW_2a
        '
        Me.mnu_TTW_2a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_2a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_2a.Image = My.Resources.Resources.Wertung05
        Me.mnu_TTW_2a.Name = "mnu_TTW_2a"
        Me.mnu_TTW_2a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_2a.Text = "ButtonItem7"
        '
        'mnu_TTW_3a
        '
        Me.mnu_TTW_3a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_3a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_3a.Image = My.Resources.Resources.Wertung10
        Me.mnu_TTW_3a.Name = "mnu_TTW_3a"
        Me.mnu_TTW_3a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_3a.Text = "ButtonItem7"
        '
        'mnu_TTW_4a
        '
        Me.mnu_TTW_4a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_4a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_4a.Image = My.Resources.Resources.Wertung15
        Me.mnu_TTW_4a.Name = "mnu_TTW_4a"
        Me.mnu_TTW_4a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_4a.Text = "ButtonItem7"
        '
        'mnu_TTW_5a
        '
        Me.mnu_TTW_5a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_5a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_5a.Image = My.Resources.Resources.Wertung20
        Me.mnu_TTW_5a.Name = "mnu_TTW_5a"
        Me.mnu_TTW_5a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_5a.Text = "ButtonItem7"
        '
        'mnu_TTW_6a
        '
        Me.mnu_TTW_6a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_6a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_6a.Image = My.Resources.Resources.Wertung25
        Me.mnu_TTW_6a.Name = "mnu_TTW_6a"
        Me.mnu_TTW_6a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_6a.Text = "ButtonItem7"
        '
        'mnu_TTW_7a
        '
        Me.mnu_TTW_7a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_7a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_7a.Image = My.Resources.Resources.Wertung30
        Me.mnu_TTW_7a.Name = "mnu_TTW_7a"
        Me.mnu_TTW_7a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_7a.Text = "ButtonItem7"
        '
        'mnu_TTW_8a
        '
        Me.mnu_TTW_8a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_8a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_8a.Image = My.Resources.Resources.Wertung35
        Me.mnu_TTW_8a.Name = "mnu_TTW_8a"
        Me.mnu_TTW_8a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_8a.Text = "ButtonItem7"
        '
        'mnu_TTW_9a
        '
        Me.mnu_TTW_9a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_9a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_9a.Image = My.Resources.Resources.Wertung40
        Me.mnu_TTW_9a.Name = "mnu_TTW_9a"
        Me.mnu_TTW_9a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_9a.Text = "ButtonItem7"
        '
        'mnu_TTW_10a
        '
        Me.mnu_TTW_10a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_10a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_10a.Image = My.Resources.Resources.Wertung45
        Me.mnu_TTW_10a.Name = "mnu_TTW_10a"
        Me.mnu_TTW_10a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_10a.Text = "ButtonItem7"
        '
        'mnu_TTW_11a
        '
        Me.mnu_TTW_11a.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.mnu_TTW_11a.FixedSize = New System.Drawing.Size(240, 22)
        Me.mnu_TTW_11a.Image = My.Resources.Resources.Wertung50
        Me.mnu_TTW_11a.Name = "mnu_TTW_11a"
        Me.mnu_TTW_11a.OptionGroup = "mnuTTW"
        Me.mnu_TTW_11a.Text = "ButtonItem7"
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
        'Lvw_CDs
        '
        Me.Lvw_CDs.BackColor = System.Drawing.Color.White
        Me.Lvw_CDs.Border.Class = "ListViewBorder"
        Me.Lvw_CDs.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Lvw_CDs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ContextMenuBar1.SetContextMenuEx(Me.Lvw_CDs, Me.mnu_CDs)
        Me.Lvw_CDs.DisabledBackColor = System.Drawing.Color.Empty
        Me.Lvw_CDs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Lvw_CDs.FullRowSelect = True
        Me.Lvw_CDs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.Lvw_CDs.LargeImageList = Me.ImageList50
        Me.Lvw_CDs.Location = New System.Drawing.Point(0, 81)
        Me.Lvw_CDs.Name = "Lvw_CDs"
        Me.Lvw_CDs.ShowGroups = False
        Me.Lvw_CDs.ShowItemToolTips = True
        Me.Lvw_CDs.Size = New System.Drawing.Size(324, 662)
        Me.Lvw_CDs.SmallImageList = Me.ImageList16
        Me.Lvw_CDs.TabIndex = 6
        Me.Lvw_CDs.TileSize = New System.Drawing.Size(228, 80)
        Me.Lvw_CDs.UseCompatibleStateImageBehavior = False
        Me.Lvw_CDs.View = System.Windows.Forms.View.Tile
        '
        'ImageList50
        '
        Me.ImageList50.ImageStream = CType(resources.GetObject("ImageList50.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList50.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList50.Images.SetKeyName(0, "KEIN")
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "KEIN")
        '
        'Grid_FullTitleList
        '
        Me.Grid_FullTitleList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.Grid_FullTitleList.BackColor = System.Drawing.Color.Transparent
        Me.Grid_FullTitleList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid_FullTitleList.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.ContextMenuBar1.SetContextMenuEx(Me.Grid_FullTitleList, Me.mnu_Titelliste)
        Me.Grid_FullTitleList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_FullTitleList.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_FullTitleList.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Grid_FullTitleList.ForeColor = System.Drawing.Color.Black
        Me.Grid_FullTitleList.Location = New System.Drawing.Point(1, 215)
        Me.Grid_FullTitleList.Name = "Grid_FullTitleList"
        Me.Grid_FullTitleList.Rows.Count = 3
        Me.Grid_FullTitleList.Rows.DefaultSize = 22
        Me.Grid_FullTitleList.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid_FullTitleList.Size = New System.Drawing.Size(732, 300)
        Me.Grid_FullTitleList.StyleInfo = resources.GetString("Grid_FullTitleList.StyleInfo")
        Me.Grid_FullTitleList.TabIndex = 2
        Me.Grid_FullTitleList.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'txt_Info1_Lyric
        '
        Me.txt_Info1_Lyric.BackColor = System.Drawing.Color.AliceBlue
        Me.txt_Info1_Lyric.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Lyric.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ContextMenuBar1.SetContextMenuEx(Me.txt_Info1_Lyric, Me.Kontext_Lyric)
        Me.txt_Info1_Lyric.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Info1_Lyric.ForeColor = System.Drawing.Color.Black
        Me.txt_Info1_Lyric.Location = New System.Drawing.Point(0, 0)
        Me.txt_Info1_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.txt_Info1_Lyric.Multiline = True
        Me.txt_Info1_Lyric.Name = "txt_Info1_Lyric"
        Me.txt_Info1_Lyric.Size = New System.Drawing.Size(203, 150)
        Me.txt_Info1_Lyric.TabIndex = 0
        Me.txt_Info1_Lyric.WordWrap = False
        '
        'RibbonBar1
        '
        Me.RibbonBar1.AutoOverflowEnabled = False
        Me.RibbonBar1.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.ContainerControlProcessDialogKey = True
        Me.RibbonBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar1.DragDropSupport = True
        Me.RibbonBar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDarchivieren})
        Me.RibbonBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar1.Location = New System.Drawing.Point(713, 0)
        Me.RibbonBar1.Name = "RibbonBar1"
        Me.RibbonBar1.Size = New System.Drawing.Size(169, 96)
        Me.RibbonBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar1.TabIndex = 0
        Me.RibbonBar1.Text = "Audio-CD"
        Me.RibbonBar1.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar1.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_CDarchivieren
        '
        Me.btn_CDarchivieren.AlternateShortCutText = "F4"
        Me.btn_CDarchivieren.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_CDarchivieren.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_CDarchivieren.Image = My.Resources.Resources.CD_archivieren_48
        Me.btn_CDarchivieren.Name = "btn_CDarchivieren"
        Me.btn_CDarchivieren.PopupSide = DevComponents.DotNetBar.ePopupSide.Bottom
        Me.btn_CDarchivieren.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F4)
        Me.btn_CDarchivieren.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDarchivieren4, Me.btn_MP3CDarchivieren, Me.btn_CDausInet, Me.btn_CDvonHand})
        Me.btn_CDarchivieren.SubItemsExpandWidth = 14
        Me.btn_CDarchivieren.Text = "Eine<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<b>Audio-CD</b><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "archivieren,<br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Musik kopieren" & _
            "..."
        '
        'btn_CDarchivieren4
        '
        Me.btn_CDarchivieren4.AlternateShortCutText = "F4"
        Me.btn_CDarchivieren4.Image = My.Resources.Resources.CD_archivieren_16
        Me.btn_CDarchivieren4.Name = "btn_CDarchivieren4"
        Me.btn_CDarchivieren4.Text = "Eine <b>Audio-CD</b> archivieren, Musik kopieren..."
        '
        'btn_MP3CDarchivieren
        '
        Me.btn_MP3CDarchivieren.AlternateShortCutText = "F6"
        Me.btn_MP3CDarchivieren.Image = My.Resources.Resources.MP3_Datei_16
        Me.btn_MP3CDarchivieren.Name = "btn_MP3CDarchivieren"
        Me.btn_MP3CDarchivieren.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F6)
        Me.btn_MP3CDarchivieren.Text = "Eine <b>MP3-CD</b> archivieren..."
        '
        'btn_CDausInet
        '
        Me.btn_CDausInet.AlternateShortCutText = "F7"
        Me.btn_CDausInet.Image = My.Resources.Resources.Inet_Suche_16
        Me.btn_CDausInet.Name = "btn_CDausInet"
        Me.btn_CDausInet.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F7)
        Me.btn_CDausInet.Text = "CD aus <b>Internet-Datenbanken</b> auswählen..."
        '
        'btn_CDvonHand
        '
        Me.btn_CDvonHand.AlternateShortCutText = "Strg+H"
        Me.btn_CDvonHand.Image = My.Resources.Resources.Audio_CD_16
        Me.btn_CDvonHand.Name = "btn_CDvonHand"
        Me.btn_CDvonHand.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlH)
        Me.btn_CDvonHand.Text = "Von Hand eingeben"
        '
        'RibbonBar3
        '
        Me.RibbonBar3.AutoOverflowEnabled = False
        Me.RibbonBar3.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.ContainerControlProcessDialogKey = True
        Me.RibbonBar3.DialogLauncherButton = My.Resources.Resources.Refresh_Blau_16
        Me.RibbonBar3.DialogLauncherVisible = True
        Me.RibbonBar3.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar3.DragDropSupport = True
        Me.RibbonBar3.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Kate_Neu, Me.btn_Kate_Umbenennen, Me.btn_Kate_Loeschen})
        Me.RibbonBar3.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar3.Location = New System.Drawing.Point(609, 0)
        Me.RibbonBar3.Name = "RibbonBar3"
        Me.RibbonBar3.Size = New System.Drawing.Size(104, 96)
        Me.RibbonBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar3.TabIndex = 3
        Me.RibbonBar3.Text = "Kategorie"
        Me.RibbonBar3.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar3.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Kate_Neu
        '
        Me.btn_Kate_Neu.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Kate_Neu.Image = My.Resources.Resources.Kategorie_Neu_16
        Me.btn_Kate_Neu.Name = "btn_Kate_Neu"
        Me.btn_Kate_Neu.SubItemsExpandWidth = 14
        Me.btn_Kate_Neu.Text = "<b>Neu</b>"
        '
        'btn_Kate_Umbenennen
        '
        Me.btn_Kate_Umbenennen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Kate_Umbenennen.Enabled = False
        Me.btn_Kate_Umbenennen.Image = My.Resources.Resources.Edit_16
        Me.btn_Kate_Umbenennen.Name = "btn_Kate_Umbenennen"
        Me.btn_Kate_Umbenennen.SubItemsExpandWidth = 14
        Me.btn_Kate_Umbenennen.Text = "Umbenennen"
        '
        'btn_Kate_Loeschen
        '
        Me.btn_Kate_Loeschen.BeginGroup = True
        Me.btn_Kate_Loeschen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Kate_Loeschen.Enabled = False
        Me.btn_Kate_Loeschen.Image = My.Resources.Resources.Kategorie_loeschen_16
        Me.btn_Kate_Loeschen.Name = "btn_Kate_Loeschen"
        Me.btn_Kate_Loeschen.SubItemsExpandWidth = 14
        Me.btn_Kate_Loeschen.Text = "Löschen"
        '
        'RibbonBar2
        '
        Me.RibbonBar2.AutoOverflowEnabled = False
        Me.RibbonBar2.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.ContainerControlProcessDialogKey = True
        Me.RibbonBar2.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar2.DragDropSupport = True
        Me.RibbonBar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDvollstLoeschen, Me.btn_Loeschen_Musikdateien})
        Me.RibbonBar2.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar2.Location = New System.Drawing.Point(513, 0)
        Me.RibbonBar2.Name = "RibbonBar2"
        Me.RibbonBar2.Size = New System.Drawing.Size(96, 96)
        Me.RibbonBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar2.TabIndex = 4
        Me.RibbonBar2.Text = "Löschen"
        Me.RibbonBar2.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar2.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_CDvollstLoeschen
        '
        Me.btn_CDvollstLoeschen.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_CDvollstLoeschen.Image = My.Resources.Resources.Loeschen_CD_24
        Me.btn_CDvollstLoeschen.Name = "btn_CDvollstLoeschen"
        Me.btn_CDvollstLoeschen.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDLoeschen_OhneMusik})
        Me.btn_CDvollstLoeschen.SubItemsExpandWidth = 14
        Me.btn_CDvollstLoeschen.Text = "CD<br/>löschen"
        '
        'btn_CDLoeschen_OhneMusik
        '
        Me.btn_CDLoeschen_OhneMusik.Image = My.Resources.Resources.Loeschen_CD_16
        Me.btn_CDLoeschen_OhneMusik.Name = "btn_CDLoeschen_OhneMusik"
        Me.btn_CDLoeschen_OhneMusik.Text = "CD-Informationen löschen, Musikdateien aber in der Bibliothek erhalten."
        '
        'btn_Loeschen_Musikdateien
        '
        Me.btn_Loeschen_Musikdateien.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Loeschen_Musikdateien.Image = My.Resources.Resources.Loeschen_Musikdateien_24
        Me.btn_Loeschen_Musikdateien.Name = "btn_Loeschen_Musikdateien"
        Me.btn_Loeschen_Musikdateien.SubItemsExpandWidth = 14
        Me.btn_Loeschen_Musikdateien.Text = "Musik<br/>löschen"
        '
        'RibbonBar4
        '
        Me.RibbonBar4.AutoOverflowEnabled = False
        Me.RibbonBar4.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.ContainerControlProcessDialogKey = True
        Me.RibbonBar4.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar4.DragDropSupport = True
        Me.RibbonBar4.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_PlayInJukebox})
        Me.RibbonBar4.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar4.Location = New System.Drawing.Point(450, 0)
        Me.RibbonBar4.Name = "RibbonBar4"
        Me.RibbonBar4.Size = New System.Drawing.Size(63, 96)
        Me.RibbonBar4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar4.TabIndex = 9
        Me.RibbonBar4.Text = "Jukebox"
        Me.RibbonBar4.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar4.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_PlayInJukebox
        '
        Me.btn_PlayInJukebox.AlternateShortCutText = "Strg+P"
        Me.btn_PlayInJukebox.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_PlayInJukebox.Image = My.Resources.Resources.Jukebox_48
        Me.btn_PlayInJukebox.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.btn_PlayInJukebox.Name = "btn_PlayInJukebox"
        Me.btn_PlayInJukebox.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlP)
        Me.btn_PlayInJukebox.SubItemsExpandWidth = 14
        Me.btn_PlayInJukebox.Text = "Jukebox"
        '
        'RibbonBar5
        '
        Me.RibbonBar5.AutoOverflowEnabled = False
        Me.RibbonBar5.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.ContainerControlProcessDialogKey = True
        Me.RibbonBar5.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar5.DragDropSupport = True
        Me.RibbonBar5.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer4, Me.ItemContainer5, Me.ItemContainer6})
        Me.RibbonBar5.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar5.Location = New System.Drawing.Point(295, 0)
        Me.RibbonBar5.Name = "RibbonBar5"
        Me.RibbonBar5.Size = New System.Drawing.Size(155, 96)
        Me.RibbonBar5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar5.TabIndex = 10
        Me.RibbonBar5.Text = "Titel kopieren nach..."
        Me.RibbonBar5.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar5.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        'RibbonBar6
        '
        Me.RibbonBar6.AutoOverflowEnabled = False
        Me.RibbonBar6.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.ContainerControlProcessDialogKey = True
        Me.RibbonBar6.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar6.DragDropSupport = True
        Me.RibbonBar6.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ItemContainer7, Me.btn_CoverEdit})
        Me.RibbonBar6.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar6.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar6.Location = New System.Drawing.Point(166, 0)
        Me.RibbonBar6.Name = "RibbonBar6"
        Me.RibbonBar6.Size = New System.Drawing.Size(129, 96)
        Me.RibbonBar6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar6.TabIndex = 11
        Me.RibbonBar6.Text = "Bearbeiten"
        Me.RibbonBar6.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar6.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'ItemContainer7
        '
        Me.ItemContainer7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.ItemContainer7.Name = "ItemContainer7"
        Me.ItemContainer7.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_DruckerTop})
        Me.ItemContainer7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_DruckerTop
        '
        Me.btn_DruckerTop.AutoExpandOnClick = True
        Me.btn_DruckerTop.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_DruckerTop.Image = My.Resources.Resources.Drucker_32
        Me.btn_DruckerTop.Name = "btn_DruckerTop"
        Me.btn_DruckerTop.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Drucken_AufgelisteteTitel2, Me.btn_Drucken_MarkierteTitel2, Me.btn_Coverbild_Drucken2, Me.btn_Export_CDs_ohne_Titel, Me.btn_Export_CDs_mit_Titel})
        Me.btn_DruckerTop.Text = "Drucken und" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "exportieren"
        '
        'btn_Drucken_AufgelisteteTitel2
        '
        Me.btn_Drucken_AufgelisteteTitel2.Image = My.Resources.Resources.DruckerWord_40x16
        Me.btn_Drucken_AufgelisteteTitel2.Name = "btn_Drucken_AufgelisteteTitel2"
        Me.btn_Drucken_AufgelisteteTitel2.Text = "Aufgelistete Titel..."
        '
        'btn_Drucken_MarkierteTitel2
        '
        Me.btn_Drucken_MarkierteTitel2.Image = My.Resources.Resources.DruckerWord_40x16
        Me.btn_Drucken_MarkierteTitel2.Name = "btn_Drucken_MarkierteTitel2"
        Me.btn_Drucken_MarkierteTitel2.Text = "Markierte Titel..."
        '
        'btn_Coverbild_Drucken2
        '
        Me.btn_Coverbild_Drucken2.BeginGroup = True
        Me.btn_Coverbild_Drucken2.Image = My.Resources.Resources.DruckerWord_40x16
        Me.btn_Coverbild_Drucken2.Name = "btn_Coverbild_Drucken2"
        Me.btn_Coverbild_Drucken2.Text = "Cover-Bild drucken..."
        '
        'btn_Export_CDs_ohne_Titel
        '
        Me.btn_Export_CDs_ohne_Titel.BeginGroup = True
        Me.btn_Export_CDs_ohne_Titel.Image = My.Resources.Resources.Excel2007_Sheet_16
        Me.btn_Export_CDs_ohne_Titel.Name = "btn_Export_CDs_ohne_Titel"
        Me.btn_Export_CDs_ohne_Titel.Text = "Aufgelistete CD's ohne Titel"
        '
        'btn_Export_CDs_mit_Titel
        '
        Me.btn_Export_CDs_mit_Titel.Image = My.Resources.Resources.Excel2007_Sheet_16
        Me.btn_Export_CDs_mit_Titel.Name = "btn_Export_CDs_mit_Titel"
        Me.btn_Export_CDs_mit_Titel.Text = "Aufgelistete CD's mit Titel..."
        '
        'btn_CoverEdit
        '
        Me.btn_CoverEdit.AutoExpandOnClick = True
        Me.btn_CoverEdit.BeginGroup = True
        Me.btn_CoverEdit.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_CoverEdit.Image = My.Resources.Resources.Ordner_BildEinfuegen_24
        Me.btn_CoverEdit.Name = "btn_CoverEdit"
        Me.btn_CoverEdit.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Coverbild_Drucken, Me.btn_Coverbild_Speichern, Me.btn_Coverbild_Loeschen, Me.btn_Coverbild_InetSuche, Me.btn_Coverbild_AusDatei, Me.btn_Coverbild_Scannen})
        Me.btn_CoverEdit.SubItemsExpandWidth = 14
        Me.btn_CoverEdit.Text = "Cover"
        '
        'btn_Coverbild_Drucken
        '
        Me.btn_Coverbild_Drucken.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Coverbild_Drucken.Image = My.Resources.Resources.Drucker_16
        Me.btn_Coverbild_Drucken.Name = "btn_Coverbild_Drucken"
        Me.btn_Coverbild_Drucken.Text = "Drucken"
        '
        'btn_Coverbild_Speichern
        '
        Me.btn_Coverbild_Speichern.BeginGroup = True
        Me.btn_Coverbild_Speichern.Image = My.Resources.Resources.Disk_Schwarz_16
        Me.btn_Coverbild_Speichern.Name = "btn_Coverbild_Speichern"
        Me.btn_Coverbild_Speichern.Text = "Cover-Bild speichern unter..."
        '
        'btn_Coverbild_Loeschen
        '
        Me.btn_Coverbild_Loeschen.BeginGroup = True
        Me.btn_Coverbild_Loeschen.Image = My.Resources.Resources.Loeschen_16
        Me.btn_Coverbild_Loeschen.Name = "btn_Coverbild_Loeschen"
        Me.btn_Coverbild_Loeschen.Text = "Cover-Bild löschen"
        '
        'btn_Coverbild_InetSuche
        '
        Me.btn_Coverbild_InetSuche.BeginGroup = True
        Me.btn_Coverbild_InetSuche.Image = My.Resources.Resources.Inet_Suche_16
        Me.btn_Coverbild_InetSuche.Name = "btn_Coverbild_InetSuche"
        Me.btn_Coverbild_InetSuche.Text = "Cover-Bild im Internet suchen..."
        '
        'btn_Coverbild_AusDatei
        '
        Me.btn_Coverbild_AusDatei.BeginGroup = True
        Me.btn_Coverbild_AusDatei.Image = My.Resources.Resources.Ordner_BildEinfuegen_16
        Me.btn_Coverbild_AusDatei.Name = "btn_Coverbild_AusDatei"
        Me.btn_Coverbild_AusDatei.Text = "Eigenes Cover-Bild aus Datei einfügen..."
        '
        'btn_Coverbild_Scannen
        '
        Me.btn_Coverbild_Scannen.Image = My.Resources.Resources.Scanner_16
        Me.btn_Coverbild_Scannen.Name = "btn_Coverbild_Scannen"
        Me.btn_Coverbild_Scannen.Text = "Bild scannen..."
        '
        'RibbonBar7
        '
        Me.RibbonBar7.AutoOverflowEnabled = False
        Me.RibbonBar7.BackgroundMouseOverStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.ContainerControlProcessDialogKey = True
        Me.RibbonBar7.Dock = System.Windows.Forms.DockStyle.Left
        Me.RibbonBar7.DragDropSupport = True
        Me.RibbonBar7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_Extras, Me.btn_CDKaufen2})
        Me.RibbonBar7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.RibbonBar7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.RibbonBar7.Location = New System.Drawing.Point(71, 0)
        Me.RibbonBar7.Name = "RibbonBar7"
        Me.RibbonBar7.Size = New System.Drawing.Size(95, 96)
        Me.RibbonBar7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RibbonBar7.TabIndex = 12
        Me.RibbonBar7.Text = "Extras"
        Me.RibbonBar7.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.RibbonBar7.TitleStyleMouseOver.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_Extras
        '
        Me.btn_Extras.AutoExpandOnClick = True
        Me.btn_Extras.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_Extras.Image = My.Resources.Resources.Extras2_24
        Me.btn_Extras.Name = "btn_Extras"
        Me.btn_Extras.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_CDs_NeuNummern, Me.btn_ExtraktCDCover, Me.btn_Hoerprobe, Me.ItemContainer9, Me.btn_CDKaufen, Me.btn_KlingeltonEditor2})
        Me.btn_Extras.SubItemsExpandWidth = 14
        Me.btn_Extras.Text = "Extras"
        '
        'btn_CDs_NeuNummern
        '
        Me.btn_CDs_NeuNummern.Image = My.Resources.Resources.No1_16
        Me.btn_CDs_NeuNummern.Name = "btn_CDs_NeuNummern"
        Me.btn_CDs_NeuNummern.Text = "CD's neu durchnummerieren..."
        '
        'btn_ExtraktCDCover
        '
        Me.btn_ExtraktCDCover.BeginGroup = True
        Me.btn_ExtraktCDCover.Image = My.Resources.Resources.Audio_CD_16
        Me.btn_ExtraktCDCover.Name = "btn_ExtraktCDCover"
        Me.btn_ExtraktCDCover.Text = "Fehlende Coverbilder aus Musik-Dateien extrahieren..."
        '
        'btn_Hoerprobe
        '
        Me.btn_Hoerprobe.BeginGroup = True
        Me.btn_Hoerprobe.Image = My.Resources.Resources.Inet_Musik_16
        Me.btn_Hoerprobe.Name = "btn_Hoerprobe"
        Me.btn_Hoerprobe.Text = "Hörprobe suchen..."
        '
        'ItemContainer9
        '
        Me.ItemContainer9.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuItem
        Me.ItemContainer9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer9.BeginGroup = True
        Me.ItemContainer9.Name = "ItemContainer9"
        Me.ItemContainer9.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.btn_ErneutFreedb})
        Me.ItemContainer9.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        'btn_ErneutFreedb
        '
        Me.btn_ErneutFreedb.BeginGroup = True
        Me.btn_ErneutFreedb.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_ErneutFreedb.Image = My.Resources.Resources.FreeDB_Logo_68x16
        Me.btn_ErneutFreedb.Name = "btn_ErneutFreedb"
        Me.btn_ErneutFreedb.Text = "für diese CD erneut abfragen..."
        '
        'btn_CDKaufen
        '
        Me.btn_CDKaufen.BeginGroup = True
        Me.btn_CDKaufen.Image = My.Resources.Resources.amazon_16
        Me.btn_CDKaufen.Name = "btn_CDKaufen"
        Me.btn_CDKaufen.Text = "Diese CD jetzt bei Amazon kaufen..."
        '
        'btn_KlingeltonEditor2
        '
        Me.btn_KlingeltonEditor2.BeginGroup = True
        Me.btn_KlingeltonEditor2.Enabled = False
        Me.btn_KlingeltonEditor2.Image = My.Resources.Resources.Klingelton2_16
        Me.btn_KlingeltonEditor2.Name = "btn_KlingeltonEditor2"
        Me.btn_KlingeltonEditor2.Text = "Klingelton"
        '
        'btn_CDKaufen2
        '
        Me.btn_CDKaufen2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.btn_CDKaufen2.Image = My.Resources.Resources.amazon_24
        Me.btn_CDKaufen2.Name = "btn_CDKaufen2"
        Me.btn_CDKaufen2.SubItemsExpandWidth = 14
        Me.btn_CDKaufen2.Text = "CD kaufen"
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
        Me.RibbonBar_Equalizer.TabIndex = 2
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
        'AudioDjStudio1
        '
        Me.AudioDjStudio1.Fader = CType(resources.GetObject("AudioDjStudio1.Fader"), AudioDjStudio.FaderObject)
        Me.AudioDjStudio1.LastError = AudioDjStudio.enumErrorCodes.audSERR_None
        Me.AudioDjStudio1.Location = New System.Drawing.Point(496, 124)
        Me.AudioDjStudio1.Name = "AudioDjStudio1"
        Me.AudioDjStudio1.Size = New System.Drawing.Size(48, 48)
        Me.AudioDjStudio1.TabIndex = 5
        '
        'Panel_Kategorien
        '
        Me.Panel_Kategorien.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Kategorien.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.AutoHideScreen
        Me.Panel_Kategorien.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Panel_Kategorien.Controls.Add(Me.Tree_Kategorien)
        Me.Panel_Kategorien.Controls.Add(Me.Bar_Kate)
        Me.Panel_Kategorien.DisabledBackColor = System.Drawing.Color.Empty
        Me.Panel_Kategorien.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Kategorien.HideControlsWhenCollapsed = True
        Me.Panel_Kategorien.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Kategorien.MaximumSize = New System.Drawing.Size(800, 6000)
        Me.Panel_Kategorien.MinimumSize = New System.Drawing.Size(200, 100)
        Me.Panel_Kategorien.Name = "Panel_Kategorien"
        Me.Panel_Kategorien.Size = New System.Drawing.Size(200, 769)
        Me.Panel_Kategorien.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Kategorien.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Kategorien.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Kategorien.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Kategorien.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Kategorien.Style.GradientAngle = 90
        Me.Panel_Kategorien.TabIndex = 7
        Me.Panel_Kategorien.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Kategorien.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Kategorien.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Kategorien.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Kategorien.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Kategorien.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Kategorien.TitleStyle.GradientAngle = 90
        Me.Panel_Kategorien.TitleText = "Kategorien"
        '
        'Tree_Kategorien
        '
        Me.Tree_Kategorien.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.Tree_Kategorien.AllowDrop = True
        Me.Tree_Kategorien.BackColor = System.Drawing.SystemColors.Window
    End Sub

End Class
