Partial Class frm_Geraete
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Geraete))
        '
        'BubbleBar3
        '
        Me.BubbleBar3.ButtonBackAreaStyle.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar3.ButtonBackAreaStyle.BorderBottomWidth = 1
        Me.BubbleBar3.ButtonBackAreaStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.BubbleBar3.ButtonBackAreaStyle.BorderLeftWidth = 1
        Me.BubbleBar3.ButtonBackAreaStyle.BorderRightWidth = 1
        Me.BubbleBar3.ButtonBackAreaStyle.BorderTopWidth = 1
        Me.BubbleBar3.ButtonBackAreaStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar3.ButtonBackAreaStyle.PaddingBottom = 3
        Me.BubbleBar3.ButtonBackAreaStyle.PaddingLeft = 3
        Me.BubbleBar3.ButtonBackAreaStyle.PaddingRight = 3
        Me.BubbleBar3.ButtonBackAreaStyle.PaddingTop = 3
        Me.BubbleBar3.Dock = System.Windows.Forms.DockStyle.Top
        Me.BubbleBar3.ImageSizeNormal = New System.Drawing.Size(32, 32)
        Me.BubbleBar3.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.BubbleBar3.Location = New System.Drawing.Point(4, 0)
        Me.BubbleBar3.MouseOverTabColors.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BubbleBar3.Name = "BubbleBar3"
        Me.BubbleBar3.SelectedTab = Me.BubbleBarTab3
        Me.BubbleBar3.SelectedTabColors.BorderColor = System.Drawing.Color.Black
        Me.BubbleBar3.Size = New System.Drawing.Size(341, 48)
        Me.BubbleBar3.TabIndex = 7
        Me.BubbleBar3.Tabs.Add(Me.BubbleBarTab3)
        Me.BubbleBar3.TabsVisible = False
        Me.BubbleBar3.Text = "BubbleBar3"
        '
        'BubbleBarTab3
        '
        Me.BubbleBarTab3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BubbleBarTab3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.BubbleBarTab3.Buttons.AddRange(New DevComponents.DotNetBar.BubbleButton() {Me.btn_Cover_Drucken, Me.btn_Cover_Speichern, Me.btn_Cover_Loeschen, Me.btn_Cover_InetSuche, Me.btn_Cover_AusDatei, Me.btn_Cover_Scannen})
        Me.BubbleBarTab3.DarkBorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.BubbleBarTab3.LightBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BubbleBarTab3.Name = "BubbleBarTab3"
        Me.BubbleBarTab3.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.BubbleBarTab3.Text = "BubbleBarTab1"
        Me.BubbleBarTab3.TextColor = System.Drawing.Color.Black
        '
        'btn_Cover_Drucken
        '
        Me.btn_Cover_Drucken.Image = My.Resources.Resources.Drucker_32
        Me.btn_Cover_Drucken.ImageLarge = My.Resources.Resources.Drucker_48
        Me.btn_Cover_Drucken.Name = "btn_Cover_Drucken"
        '
        'btn_Cover_Speichern
        '
        Me.btn_Cover_Speichern.Image = My.Resources.Resources.Disk_Schwarz_32
        Me.btn_Cover_Speichern.ImageLarge = My.Resources.Resources.Disk_Schwarz_48
        Me.btn_Cover_Speichern.Name = "btn_Cover_Speichern"
        '
        'btn_Cover_Loeschen
        '
        Me.btn_Cover_Loeschen.Image = My.Resources.Resources.Loeschen_32
        Me.btn_Cover_Loeschen.ImageLarge = My.Resources.Resources.Loeschen_48
        Me.btn_Cover_Loeschen.Name = "btn_Cover_Loeschen"
        '
        'btn_Cover_InetSuche
        '
        Me.btn_Cover_InetSuche.Image = My.Resources.Resources.Inet_Suche_32
        Me.btn_Cover_InetSuche.ImageLarge = My.Resources.Resources.Inet_Suche_48
        Me.btn_Cover_InetSuche.Name = "btn_Cover_InetSuche"
        '
        'btn_Cover_AusDatei
        '
        Me.btn_Cover_AusDatei.Image = My.Resources.Resources.Ordner_BildEinfuegen_32
        Me.btn_Cover_AusDatei.ImageLarge = My.Resources.Resources.Ordner_BildEinfuegen_48
        Me.btn_Cover_AusDatei.Name = "btn_Cover_AusDatei"
        '
        'btn_Cover_Scannen
        '
        Me.btn_Cover_Scannen.Image = My.Resources.Resources.Scanner_und_Kamera_32
        Me.btn_Cover_Scannen.ImageLarge = My.Resources.Resources.Scanner_und_Kamera_48
        Me.btn_Cover_Scannen.Name = "btn_Cover_Scannen"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Panel_Tag_Uebernehmen)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 689)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(349, 37)
        Me.Panel1.TabIndex = 2
        '
        'Panel_Tag_Uebernehmen
        '
        Me.Panel_Tag_Uebernehmen.Controls.Add(Me.btn_Tag_Abbrechen)
        Me.Panel_Tag_Uebernehmen.Controls.Add(Me.btn_Tag_Apply)
        Me.Panel_Tag_Uebernehmen.Controls.Add(Me.ProgressBar1)
        Me.Panel_Tag_Uebernehmen.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_Tag_Uebernehmen.Location = New System.Drawing.Point(124, 0)
        Me.Panel_Tag_Uebernehmen.Name = "Panel_Tag_Uebernehmen"
        Me.Panel_Tag_Uebernehmen.Size = New System.Drawing.Size(225, 37)
        Me.Panel_Tag_Uebernehmen.TabIndex = 0
        Me.Panel_Tag_Uebernehmen.Visible = False
        '
        'btn_Tag_Abbrechen
        '
        Me.btn_Tag_Abbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Tag_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Tag_Abbrechen.FocusCuesEnabled = False
        Me.btn_Tag_Abbrechen.Location = New System.Drawing.Point(128, 4)
        Me.btn_Tag_Abbrechen.Name = "btn_Tag_Abbrechen"
        Me.btn_Tag_Abbrechen.Size = New System.Drawing.Size(80, 28)
        Me.btn_Tag_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Tag_Abbrechen.TabIndex = 1
        Me.btn_Tag_Abbrechen.Text = "Abbrechen"
        '
        'btn_Tag_Apply
        '
        Me.btn_Tag_Apply.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Tag_Apply.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_Tag_Apply.FocusCuesEnabled = False
        Me.btn_Tag_Apply.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tag_Apply.Location = New System.Drawing.Point(8, 4)
        Me.btn_Tag_Apply.Name = "btn_Tag_Apply"
        Me.btn_Tag_Apply.Size = New System.Drawing.Size(112, 28)
        Me.btn_Tag_Apply.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Tag_Apply.TabIndex = 0
        Me.btn_Tag_Apply.Text = "Übernehmen"
        '
        'ProgressBar1
        '
        '
        '
        '
        Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar1.FocusCuesEnabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 4)
        Me.ProgressBar1.MaximumSize = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.MinimumSize = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Text = "ProgressBarX1"
        Me.ProgressBar1.TextVisible = True
        Me.ProgressBar1.Visible = False
        '
        'lbl_Info_KeinBildMoeglich
        '
        Me.lbl_Info_KeinBildMoeglich.BackColor = System.Drawing.Color.Gold
        '
        '
        '
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderBottomWidth = 1
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderLeftWidth = 1
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderRightWidth = 1
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_Info_KeinBildMoeglich.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Info_KeinBildMoeglich.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Info_KeinBildMoeglich.ForeColor = System.Drawing.Color.Black
        Me.lbl_Info_KeinBildMoeglich.Location = New System.Drawing.Point(0, 186)
        Me.lbl_Info_KeinBildMoeglich.Name = "lbl_Info_KeinBildMoeglich"
        Me.lbl_Info_KeinBildMoeglich.PaddingBottom = 8
        Me.lbl_Info_KeinBildMoeglich.PaddingLeft = 12
        Me.lbl_Info_KeinBildMoeglich.PaddingRight = 12
        Me.lbl_Info_KeinBildMoeglich.PaddingTop = 8
        Me.lbl_Info_KeinBildMoeglich.Size = New System.Drawing.Size(349, 110)
        Me.lbl_Info_KeinBildMoeglich.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.lbl_Info_KeinBildMoeglich.TabIndex = 7
        Me.lbl_Info_KeinBildMoeglich.Text = "Cover-Bilder können nur in den Datiformaten <b>mp3, wma, m4a</b> und <b>mp4</b> g" & _
            "espeichert werden.<br/><br/>" & ControlChars.CrLf & ControlChars.CrLf & "Das speichern von Cover-Bildern in den gewählten Musik-Dateiformaten i" & _
            "st nicht möglich."
        Me.lbl_Info_KeinBildMoeglich.Visible = False
        '
        'img_Tag_Cover
        '
        Me.img_Tag_Cover.BackColor = System.Drawing.Color.Transparent
        Me.img_Tag_Cover.Dock = System.Windows.Forms.DockStyle.Top
        Me.img_Tag_Cover.Location = New System.Drawing.Point(0, 26)
        Me.img_Tag_Cover.Name = "img_Tag_Cover"
        Me.img_Tag_Cover.Size = New System.Drawing.Size(349, 160)
        Me.img_Tag_Cover.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.img_Tag_Cover.TabIndex = 1
        Me.img_Tag_Cover.TabStop = False
        '
        'ExpandableSplitter2
        '
        Me.ExpandableSplitter2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter2.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter2.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ExpandableSplitter2.Expandable = False
        Me.ExpandableSplitter2.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter2.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter2.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter2.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter2.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter2.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter2.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter2.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter2.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter2.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter2.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter2.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter2.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter2.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter2.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter2.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter2.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter2.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter2.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter2.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter2.Location = New System.Drawing.Point(868, 32)
        Me.ExpandableSplitter2.Name = "ExpandableSplitter2"
        Me.ExpandableSplitter2.Size = New System.Drawing.Size(6, 726)
        Me.ExpandableSplitter2.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter2.TabIndex = 13
        Me.ExpandableSplitter2.TabStop = False
        '
        'Bar1
        '
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info1, Me.lbl_Info2, Me.ItemContainer_Infosymbole, Me.ItemContainer_Dateisymbole, Me.lbl_OrdnerInfo})
        Me.Bar1.Location = New System.Drawing.Point(306, 734)
        Me.Bar1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingTop = 3
        Me.Bar1.Size = New System.Drawing.Size(562, 24)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Bar1.TabIndex = 15
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Info1
        '
        Me.lbl_Info1.Name = "lbl_Info1"
        Me.lbl_Info1.Text = "lbl_Info1"
        '
        'lbl_Info2
        '
        Me.lbl_Info2.Name = "lbl_Info2"
        Me.lbl_Info2.Text = "lbl_Info2"
        '
        'ItemContainer_Infosymbole
        '
        '
        '
        '
        Me.ItemContainer_Infosymbole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Infosymbole.Name = "ItemContainer_Infosymbole"
        Me.ItemContainer_Infosymbole.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_AlbumFehlt, Me.lbl_ArtistFehlt, Me.lbl_Fehlerdatei})
        '
        '
        '
        Me.ItemContainer_Infosymbole.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Infosymbole.Visible = False
        '
        'lbl_AlbumFehlt
        '
        Me.lbl_AlbumFehlt.Image = My.Resources.Resources.Info_16
        Me.lbl_AlbumFehlt.Name = "lbl_AlbumFehlt"
        Me.lbl_AlbumFehlt.Text = "Albumangabe fehlt,"
        '
        'lbl_ArtistFehlt
        '
        Me.lbl_ArtistFehlt.Image = My.Resources.Resources.Achtung_16
        Me.lbl_ArtistFehlt.Name = "lbl_ArtistFehlt"
        Me.lbl_ArtistFehlt.Text = "Interpret- oder Titel-Angabe fehlt,"
        '
        'lbl_Fehlerdatei
        '
        Me.lbl_Fehlerdatei.Image = My.Resources.Resources.Abbrechen_16
        Me.lbl_Fehlerdatei.Name = "lbl_Fehlerdatei"
        Me.lbl_Fehlerdatei.Text = "Fehlerhafte Datei"
        '
        'ItemContainer_Dateisymbole
        '
        '
        '
        '
        Me.ItemContainer_Dateisymbole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Dateisymbole.Name = "ItemContainer_Dateisymbole"
        Me.ItemContainer_Dateisymbole.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem6, Me.LabelItem8, Me.LabelItem9, Me.LabelItem10})
        '
        '
        '
        Me.ItemContainer_Dateisymbole.TitleStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Dateisymbole.Visible = False
        '
        'LabelItem6
        '
        Me.LabelItem6.Image = My.Resources.Resources.MP3_Datei_16
        Me.LabelItem6.Name = "LabelItem6"
        Me.LabelItem6.Text = "*.mp3, ..., "
        '
        'LabelItem8
        '
        Me.LabelItem8.Image = My.Resources.Resources.Windows_Media_Player_16
        Me.LabelItem8.Name = "LabelItem8"
        Me.LabelItem8.Text = "*.wma, "
        '
        'LabelItem9
        '
        Me.LabelItem9.Image = My.Resources.Resources.Ogg_16
        Me.LabelItem9.Name = "LabelItem9"
        Me.LabelItem9.Text = "*.flac, *.ogg, "
        '
        'LabelItem10
        '
        Me.LabelItem10.Image = My.Resources.Resources.iTunes_16
        Me.LabelItem10.Name = "LabelItem10"
        Me.LabelItem10.Text = "*.aac, *.m4a, *.mp4"
        '
        'lbl_OrdnerInfo
        '
        Me.lbl_OrdnerInfo.BeginGroup = True
        Me.lbl_OrdnerInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_OrdnerInfo.Image = My.Resources.Resources.Folder_open_16
        Me.lbl_OrdnerInfo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_OrdnerInfo.Name = "lbl_OrdnerInfo"
        Me.lbl_OrdnerInfo.Text = "LabelItem3"
        '
        'Panel_BibliothekInfo
        '
        Me.Panel_BibliothekInfo.Controls.Add(Me.InfoGrid)
        Me.Panel_BibliothekInfo.Controls.Add(Me.LabelX13)
        Me.Panel_BibliothekInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_BibliothekInfo.Location = New System.Drawing.Point(306, 32)
        Me.Panel_BibliothekInfo.Name = "Panel_BibliothekInfo"
        Me.Panel_BibliothekInfo.Size = New System.Drawing.Size(562, 256)
        Me.Panel_BibliothekInfo.TabIndex = 22
        Me.Panel_BibliothekInfo.Visible = False
        '
        'InfoGrid
        '
        Me.InfoGrid.BackColor = System.Drawing.Color.Transparent
        Me.InfoGrid.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.InfoGrid.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.InfoGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InfoGrid.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.InfoGrid.ForeColor = System.Drawing.Color.Black
        Me.InfoGrid.Location = New System.Drawing.Point(0, 24)
        Me.InfoGrid.Name = "InfoGrid"
        Me.InfoGrid.Rows.Count = 3
        Me.InfoGrid.Rows.DefaultSize = 22
        Me.InfoGrid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.InfoGrid.Size = New System.Drawing.Size(562, 232)
        Me.InfoGrid.StyleInfo = resources.GetString("InfoGrid.StyleInfo")
        Me.InfoGrid.TabIndex = 11
        Me.InfoGrid.Tree.NodeImageCollapsed = My.Resources.Resources.GridNodeCollapsed
        Me.InfoGrid.Tree.NodeImageExpanded = My.Resources.Resources.GridNodeExpanded
        Me.InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX13.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX13.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX13.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX13.Location = New System.Drawing.Point(0, 0)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.PaddingLeft = 8
        Me.LabelX13.Size = New System.Drawing.Size(562, 24)
        Me.LabelX13.TabIndex = 1
        Me.LabelX13.Text = "Bibliothek-Information"
        '
        'Grid1
        '
        Me.Grid1.BackColor = System.Drawing.Color.Transparent
        Me.Grid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid1.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid1.ForeColor = System.Drawing.Color.Black
        Me.Grid1.Location = New System.Drawing.Point(306, 288)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows.Count = 3
        Me.Grid1.Rows.DefaultSize = 22
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.Size = New System.Drawing.Size(562, 446)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 23
        Me.Grid1.Tree.NodeImageCollapsed = My.Resources.Resources.GridNodeCollapsed
        Me.Grid1.Tree.NodeImageExpanded = My.Resources.Resources.GridNodeExpanded
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tmr_WatchGeraete
        '
        Me.tmr_WatchGeraete.Enabled = True
        Me.tmr_WatchGeraete.Interval = 250
        '
        'tmr_WatchGeraetePlay
        '
        Me.tmr_WatchGeraetePlay.Interval = 33
        '
        'Panel_VieleLoeschen
        '
        Me.Panel_VieleLoeschen.BackColor = System.Drawing.Color.Salmon
        Me.Panel_VieleLoeschen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_VieleLoeschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_VieleLoeschen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_VieleLoeschen.Controls.Add(Me.ReflectionImage2)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX14)
        Me.Panel_VieleLoeschen.Controls.Add(Me.ProgressBar_Loeschen)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX15)
        Me.Panel_VieleLoeschen.Location = New System.Drawing.Point(518, 439)
        Me.Panel_VieleLoeschen.Name = "Panel_VieleLoeschen"
        Me.Panel_VieleLoeschen.Size = New System.Drawing.Size(452, 155)
        Me.Panel_VieleLoeschen.TabIndex = 20
        Me.Panel_VieleLoeschen.Visible = False
        '
        'ReflectionImage2
        '
        Me.ReflectionImage2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage2.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage2.Image = My.Resources.Resources.Loeschen_32
        Me.ReflectionImage2.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage2.Name = "ReflectionImage2"
        Me.ReflectionImage2.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage2.TabIndex = 3
        '
        'LabelX14
        '
        Me.LabelX14.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Location = New System.Drawing.Point(100, 44)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(300, 48)
        Me.LabelX14.TabIndex = 2
        Me.LabelX14.Text = "Liste mit x Songs wird geladen, haben Sie einen Moment Geduld..."
        Me.LabelX14.WordWrap = True
        '
        'ProgressBar_Loeschen
        '
        '
        '
        '
        Me.ProgressBar_Loeschen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar_Loeschen.FocusCuesEnabled = False
        Me.ProgressBar_Loeschen.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar_Loeschen.Name = "ProgressBar_Loeschen"
        Me.ProgressBar_Loeschen.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar_Loeschen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar_Loeschen.TabIndex = 1
        Me.ProgressBar_Loeschen.TextVisible = True
        '
        'LabelX15
        '
        Me.LabelX15.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX15.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX15.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX15.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX15.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX15.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX15.Location = New System.Drawing.Point(0, 0)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.PaddingLeft = 8
        Me.LabelX15.Size = New System.Drawing.Size(450, 24)
        Me.LabelX15.TabIndex = 0
        Me.LabelX15.Text = "Dateien werden entfernt..."
        '
        'Panel_PlayerErfassen
        '
        Me.Panel_PlayerErfassen.BackColor = System.Drawing.Color.LightGreen
        Me.Panel_PlayerErfassen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_PlayerErfassen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_PlayerErfassen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_PlayerErfassen.Controls.Add(Me.btn_iPodImportAbbrechen)
        Me.Panel_PlayerErfassen.Controls.Add(Me.ReflectionImage4)
        Me.Panel_PlayerErfassen.Controls.Add(Me.LabelX16)
        Me.Panel_PlayerErfassen.Controls.Add(Me.ProgressBarX1)
        Me.Panel_PlayerErfassen.Controls.Add(Me.LabelX19)
        Me.Panel_PlayerErfassen.Location = New System.Drawing.Point(244, 284)
        Me.Panel_PlayerErfassen.Name = "Panel_PlayerErfassen"
        Me.Panel_PlayerErfassen.Size = New System.Drawing.Size(452, 164)
        Me.Panel_PlayerErfassen.TabIndex = 24
        Me.Panel_PlayerErfassen.Visible = False
        '
        'btn_iPodImportAbbrechen
        '
        Me.btn_iPodImportAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_iPodImportAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_iPodImportAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btn_iPodImportAbbrechen.FocusCuesEnabled = False
        Me.btn_iPodImportAbbrechen.Image = My.Resources.Resources.Abbrechen_16
        Me.btn_iPodImportAbbrechen.Location = New System.Drawing.Point(174, 132)
        Me.btn_iPodImportAbbrechen.Name = "btn_iPodImportAbbrechen"
        Me.btn_iPodImportAbbrechen.Size = New System.Drawing.Size(100, 24)
        Me.btn_iPodImportAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_iPodImportAbbrechen.TabIndex = 4
        Me.btn_iPodImportAbbrechen.Text = "Abbrechen"
        '
        'ReflectionImage4
        '
        Me.ReflectionImage4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage4.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage4.Image = My.Resources.Resources.MP3_Player_48
        Me.ReflectionImage4.Location = New System.Drawing.Point(24, 32)
        Me.ReflectionImage4.Name = "ReflectionImage4"
        Me.ReflectionImage4.Size = New System.Drawing.Size(44, 68)
        Me.ReflectionImage4.TabIndex = 3
        '
        'LabelX16
        '
        Me.LabelX16.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.ForeColor = System.Drawing.Color.Black
        Me.LabelX16.Location = New System.Drawing.Point(100, 32)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(300, 60)
        Me.LabelX16.TabIndex = 2
        Me.LabelX16.Text = "Dieser iPod/Dieses iPhone ist zum ersten Mal angeschlossen, Daten werden ausgeles" & _
            "en. Haben Sie einen Moment Geduld..."
        Me.LabelX16.WordWrap = True
        '
        'ProgressBarX1
        '
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.FocusCuesEnabled = False
        Me.ProgressBarX1.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee
        Me.ProgressBarX1.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX1.TabIndex = 1
        Me.ProgressBarX1.TextVisible = True
        '
        'LabelX19
        '
        Me.LabelX19.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX19.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX19.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX19.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX19.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX19.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX19.Location = New System.Drawing.Point(0, 0)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.PaddingLeft = 8
        Me.LabelX19.Size = New System.Drawing.Size(450, 24)
        Me.LabelX19.TabIndex = 0
        Me.LabelX19.Text = "Player wird zum ersten Mal erfasst, haben Sie einen Moment Geduld..."
        '
        'Panel_LangeListeLaden
        '
        Me.Panel_LangeListeLaden.BackColor = System.Drawing.Color.LightBlue
        Me.Panel_LangeListeLaden.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_LangeListeLaden.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_LangeListeLaden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_LangeListeLaden.Controls.Add(Me.btn_ListeLadenAbbrechen)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ReflectionImage1)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX12)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ProgressBar2)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX11)
        Me.Panel_LangeListeLaden.Location = New System.Drawing.Point(272, 447)
        Me.Panel_LangeListeLaden.Name = "Panel_LangeListeLaden"
        Me.Panel_LangeListeLaden.Size = New System.Drawing.Size(452, 176)
        Me.Panel_LangeListeLaden.TabIndex = 19
        Me.Panel_LangeListeLaden.Visible = False
        '
        'btn_ListeLadenAbbrechen
        '
        Me.btn_ListeLadenAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ListeLadenAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_ListeLadenAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.btn_ListeLadenAbbrechen.FocusCuesEnabled = False
        Me.btn_ListeLadenAbbrechen.Image = My.Resources.Resources.Abbrechen_16
        Me.btn_ListeLadenAbbrechen.Location = New System.Drawing.Point(154, 136)
        Me.btn_ListeLadenAbbrechen.Name = "btn_ListeLadenAbbrechen"
        Me.btn_ListeLadenAbbrechen.Size = New System.Drawing.Size(140, 28)
        Me.btn_ListeLadenAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_ListeLadenAbbrechen.TabIndex = 4
        Me.btn_ListeLadenAbbrechen.Text = "Laden abbrechen"
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.Sanduhr_Bronze_32
        Me.ReflectionImage1.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage1.TabIndex = 3
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Location = New System.Drawing.Point(100, 44)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(300, 48)
        Me.LabelX12.TabIndex = 2
    End Sub

End Class
