Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Jukebox))
        Me.lbl_Info_KeinBildMoeglich.Size = New System.Drawing.Size(349, 110)
        Me.lbl_Info_KeinBildMoeglich.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_Info_KeinBildMoeglich.TabIndex = 7
        Me.lbl_Info_KeinBildMoeglich.Text = "Cover-Bilder können nur in den Datiformaten <b>mp3, wma, m4a</b> und <b>mp4</b> g" & _
            "espeichert werden.<br/><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das speichern von Cover-Bildern " & _
            "in den gewählten Musik-Dateiformaten ist nicht möglich."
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
        'tmr_WatchJukebox
        '
        Me.tmr_WatchJukebox.Interval = 250
        '
        'tmr_WatchJukebox_Play
        '
        Me.tmr_WatchJukebox_Play.Interval = 33
        '
        'Bar1
        '
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.MenuBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info1, Me.lbl_Info2, Me.lbl_OrdnerInfo})
        Me.Bar1.Location = New System.Drawing.Point(618, 723)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(431, 22)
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
        'lbl_OrdnerInfo
        '
        Me.lbl_OrdnerInfo.BeginGroup = True
        Me.lbl_OrdnerInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_OrdnerInfo.Image = Global.AudioCDArchiv7.My.Resources.Resources.Folder_open_16
        Me.lbl_OrdnerInfo.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_OrdnerInfo.Name = "lbl_OrdnerInfo"
        Me.lbl_OrdnerInfo.Text = "LabelItem3"
        Me.lbl_OrdnerInfo.Visible = False
        '
        'Grid1
        '
        Me.Grid1.BackColor = System.Drawing.Color.White
        Me.Grid1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Grid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid1.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.DragMode = C1.Win.C1FlexGrid.DragModeEnum.AutomaticMove
        Me.Grid1.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid1.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Automatic
        Me.Grid1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Grid1.ForeColor = System.Drawing.Color.Black
        Me.Grid1.Location = New System.Drawing.Point(0, 58)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows.Count = 3
        Me.Grid1.Rows.DefaultSize = 22
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.Size = New System.Drawing.Size(274, 871)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 16
        Me.Grid1.Tree.NodeImageCollapsed = Global.AudioCDArchiv7.My.Resources.Resources.GridNodeCollapsed
        Me.Grid1.Tree.NodeImageExpanded = Global.AudioCDArchiv7.My.Resources.Resources.GridNodeExpanded
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'ExpandablePanel_ListedTitles
        '
        Me.ExpandablePanel_ListedTitles.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel_ListedTitles.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.ExpandablePanel_ListedTitles.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ExpandablePanel_ListedTitles.Controls.Add(Me.Grid1)
        Me.ExpandablePanel_ListedTitles.Controls.Add(Me.RibbonBar_Suchhintergrund)
        Me.ExpandablePanel_ListedTitles.Controls.Add(Me.Bar2)
        Me.ExpandablePanel_ListedTitles.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel_ListedTitles.Dock = System.Windows.Forms.DockStyle.Left
        Me.ExpandablePanel_ListedTitles.ExpandOnTitleClick = True
        Me.ExpandablePanel_ListedTitles.HideControlsWhenCollapsed = True
        Me.ExpandablePanel_ListedTitles.Location = New System.Drawing.Point(298, 0)
        Me.ExpandablePanel_ListedTitles.MaximumSize = New System.Drawing.Size(800, 8000)
        Me.ExpandablePanel_ListedTitles.MinimumSize = New System.Drawing.Size(250, 250)
        Me.ExpandablePanel_ListedTitles.Name = "ExpandablePanel_ListedTitles"
        Me.ExpandablePanel_ListedTitles.Size = New System.Drawing.Size(274, 951)
        Me.ExpandablePanel_ListedTitles.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ListedTitles.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ListedTitles.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel_ListedTitles.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanel_ListedTitles.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel_ListedTitles.Style.GradientAngle = 90
        Me.ExpandablePanel_ListedTitles.TabIndex = 23
        Me.ExpandablePanel_ListedTitles.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel_ListedTitles.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel_ListedTitles.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel_ListedTitles.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel_ListedTitles.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandablePanel_ListedTitles.TitleStyle.ForeColor.Color = System.Drawing.Color.Maroon
        Me.ExpandablePanel_ListedTitles.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel_ListedTitles.TitleText = "Verfügbare Titel"
        '
        'Bar2
        '
        Me.Bar2.BarType = DevComponents.DotNetBar.eBarType.MenuBar
        Me.Bar2.CanCustomize = False
        Me.Bar2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar2.DockSide = DevComponents.DotNetBar.eDockSide.Left
        Me.Bar2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info3, Me.lbl_Info4, Me.lbl_OrdnerInfo2})
        Me.Bar2.Location = New System.Drawing.Point(0, 929)
        Me.Bar2.Name = "Bar2"
        Me.Bar2.Size = New System.Drawing.Size(274, 22)
        Me.Bar2.Stretch = True
        Me.Bar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Bar2.TabIndex = 17
        Me.Bar2.TabStop = False
        Me.Bar2.Text = "Bar2"
        '
        'lbl_Info3
        '
        Me.lbl_Info3.Name = "lbl_Info3"
        Me.lbl_Info3.Text = "lbl_Info3"
        '
        'lbl_Info4
        '
        Me.lbl_Info4.Name = "lbl_Info4"
        Me.lbl_Info4.Text = "lbl_Info4"
        '
        'lbl_OrdnerInfo2
        '
        Me.lbl_OrdnerInfo2.BeginGroup = True
        Me.lbl_OrdnerInfo2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_OrdnerInfo2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Folder_open_16
        Me.lbl_OrdnerInfo2.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        Me.lbl_OrdnerInfo2.Name = "lbl_OrdnerInfo2"
        Me.lbl_OrdnerInfo2.Text = "LabelItem3"
        '
        'ExpandableSplitter3
        '
        Me.ExpandableSplitter3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter3.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter3.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter3.Expandable = False
        Me.ExpandableSplitter3.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter3.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter3.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter3.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter3.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter3.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter3.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter3.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter3.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter3.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter3.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter3.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter3.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter3.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter3.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter3.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter3.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter3.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter3.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter3.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter3.Location = New System.Drawing.Point(572, 0)
        Me.ExpandableSplitter3.Name = "ExpandableSplitter3"
        Me.ExpandableSplitter3.Size = New System.Drawing.Size(6, 951)
        Me.ExpandableSplitter3.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter3.TabIndex = 25
        Me.ExpandableSplitter3.TabStop = False
        '
        'ExpandablePanel1
        '
        Me.ExpandablePanel1.CanvasColor = System.Drawing.SystemColors.Control
        Me.ExpandablePanel1.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.ExpandablePanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ExpandablePanel1.Controls.Add(Me.Grid2)
        Me.ExpandablePanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.ExpandablePanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpandablePanel1.ExpandButtonVisible = False
        Me.ExpandablePanel1.Location = New System.Drawing.Point(618, 40)
        Me.ExpandablePanel1.Name = "ExpandablePanel1"
        Me.ExpandablePanel1.Size = New System.Drawing.Size(391, 683)
        Me.ExpandablePanel1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.ExpandablePanel1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandablePanel1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandablePanel1.Style.GradientAngle = 90
        Me.ExpandablePanel1.TabIndex = 26
        Me.ExpandablePanel1.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.ExpandablePanel1.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandablePanel1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.ExpandablePanel1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandablePanel1.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExpandablePanel1.TitleStyle.ForeColor.Color = System.Drawing.Color.Maroon
        Me.ExpandablePanel1.TitleStyle.GradientAngle = 90
        Me.ExpandablePanel1.TitleText = "Aktuelle Wiedergabeliste"
        '
        'Grid2
        '
        Me.Grid2.AllowEditing = False
        Me.Grid2.BackColor = System.Drawing.Color.White
        Me.Grid2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Grid2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid2.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid2.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Automatic
        Me.Grid2.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Grid2.ForeColor = System.Drawing.Color.Black
        Me.Grid2.Location = New System.Drawing.Point(0, 26)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.Rows.Count = 3
        Me.Grid2.Rows.DefaultSize = 22
        Me.Grid2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid2.Size = New System.Drawing.Size(391, 657)
        Me.Grid2.StyleInfo = resources.GetString("Grid2.StyleInfo")
        Me.Grid2.TabIndex = 16
        Me.Grid2.Tree.NodeImageCollapsed = Global.AudioCDArchiv7.My.Resources.Resources.GridNodeCollapsed
        Me.Grid2.Tree.NodeImageExpanded = Global.AudioCDArchiv7.My.Resources.Resources.GridNodeExpanded
        Me.Grid2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel_Filter
        '
        Me.Panel_Filter.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Filter.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.Panel_Filter.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.Panel_Filter.Controls.Add(Me.Tree1)
        Me.Panel_Filter.Controls.Add(Me.RibbonBar3)
        Me.Panel_Filter.DisabledBackColor = System.Drawing.Color.Empty
        Me.Panel_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Filter.HideControlsWhenCollapsed = True
        Me.Panel_Filter.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Filter.MaximumSize = New System.Drawing.Size(800, 8000)
        Me.Panel_Filter.MinimumSize = New System.Drawing.Size(250, 250)
        Me.Panel_Filter.Name = "Panel_Filter"
        Me.Panel_Filter.Size = New System.Drawing.Size(292, 951)
        Me.Panel_Filter.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Filter.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Filter.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Filter.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Filter.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Filter.Style.GradientAngle = 90
        Me.Panel_Filter.TabIndex = 27
        Me.Panel_Filter.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Filter.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Filter.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Filter.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Filter.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Filter.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.Panel_Filter.TitleStyle.GradientAngle = 90
        Me.Panel_Filter.TitleText = "Filter und Gesamtliste"
        '
        'Panel_MoveSongs
        '
        Me.Panel_MoveSongs.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel_MoveSongs.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Glas_Back_Vertikal
        Me.Panel_MoveSongs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_MoveSongs.Controls.Add(Me.btn_MoveDown)
        Me.Panel_MoveSongs.Controls.Add(Me.btn_MoveUp)
        Me.Panel_MoveSongs.Controls.Add(Me.btn_RemoveFromPlaylist2)
        Me.Panel_MoveSongs.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_MoveSongs.Location = New System.Drawing.Point(1009, 40)
        Me.Panel_MoveSongs.Name = "Panel_MoveSongs"
        Me.Panel_MoveSongs.Size = New System.Drawing.Size(40, 683)
        Me.Panel_MoveSongs.TabIndex = 28
        '
        'btn_MoveDown
        '
        Me.btn_MoveDown.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_MoveDown.BackColor = System.Drawing.Color.Transparent
        Me.btn_MoveDown.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_MoveDown.FocusCuesEnabled = False
        Me.btn_MoveDown.Image = Global.AudioCDArchiv7.My.Resources.Resources.Pfeil_Runter_24
        Me.btn_MoveDown.Location = New System.Drawing.Point(4, 108)
        Me.btn_MoveDown.Name = "btn_MoveDown"
        Me.btn_MoveDown.Size = New System.Drawing.Size(32, 32)
        Me.btn_MoveDown.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_MoveDown.TabIndex = 4
        '
        'btn_MoveUp
        '
        Me.btn_MoveUp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_MoveUp.BackColor = System.Drawing.Color.Transparent
        Me.btn_MoveUp.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_MoveUp.FocusCuesEnabled = False
        Me.btn_MoveUp.Image = Global.AudioCDArchiv7.My.Resources.Resources.Pfeil_Hoch_24
        Me.btn_MoveUp.Location = New System.Drawing.Point(4, 68)
        Me.btn_MoveUp.Name = "btn_MoveUp"
        Me.btn_MoveUp.Size = New System.Drawing.Size(32, 32)
        Me.btn_MoveUp.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_MoveUp.TabIndex = 3
        '
        'btn_RemoveFromPlaylist2
        '
        Me.btn_RemoveFromPlaylist2.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_RemoveFromPlaylist2.BackColor = System.Drawing.Color.Transparent
        Me.btn_RemoveFromPlaylist2.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_RemoveFromPlaylist2.FocusCuesEnabled = False
        Me.btn_RemoveFromPlaylist2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Entfernen_24
        Me.btn_RemoveFromPlaylist2.Location = New System.Drawing.Point(4, 156)
        Me.btn_RemoveFromPlaylist2.Name = "btn_RemoveFromPlaylist2"
        Me.btn_RemoveFromPlaylist2.Size = New System.Drawing.Size(32, 32)
        Me.btn_RemoveFromPlaylist2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_RemoveFromPlaylist2.TabIndex = 2
        '
        'Panel_AenderungenUebernehmen
        '
        Me.Panel_AenderungenUebernehmen.BackColor = System.Drawing.Color.Khaki
        Me.Panel_AenderungenUebernehmen.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Glas_Back
        Me.Panel_AenderungenUebernehmen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_AenderungenUebernehmen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.btn_TagUebernehmenAbbrechen)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ReflectionImage3)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX17)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ProgressBar3)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX18)
        Me.Panel_AenderungenUebernehmen.Location = New System.Drawing.Point(476, 296)
        Me.Panel_AenderungenUebernehmen.Name = "Panel_AenderungenUebernehmen"
        Me.Panel_AenderungenUebernehmen.Size = New System.Drawing.Size(452, 176)
        Me.Panel_AenderungenUebernehmen.TabIndex = 21
        Me.Panel_AenderungenUebernehmen.Visible = False
        '
        'btn_TagUebernehmenAbbrechen
        '
        Me.btn_TagUebernehmenAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_TagUebernehmenAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_TagUebernehmenAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_TagUebernehmenAbbrechen.FocusCuesEnabled = False
        Me.btn_TagUebernehmenAbbrechen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Abbrechen_16
        Me.btn_TagUebernehmenAbbrechen.Location = New System.Drawing.Point(154, 136)
        Me.btn_TagUebernehmenAbbrechen.Name = "btn_TagUebernehmenAbbrechen"
        Me.btn_TagUebernehmenAbbrechen.Size = New System.Drawing.Size(140, 28)
        Me.btn_TagUebernehmenAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_TagUebernehmenAbbrechen.TabIndex = 5
        Me.btn_TagUebernehmenAbbrechen.Text = "Abbrechen"
        '
        'ReflectionImage3
        '
        Me.ReflectionImage3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage3.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage3.Image = Global.AudioCDArchiv7.My.Resources.Resources.MP3_Datei_32
        Me.ReflectionImage3.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage3.Name = "ReflectionImage3"
        Me.ReflectionImage3.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage3.TabIndex = 3
        '
        'LabelX17
        '
        Me.LabelX17.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(100, 44)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(300, 48)
        Me.LabelX17.TabIndex = 2
        Me.LabelX17.Text = "Änderungen werden auf Dateien angewendet, haben Sie einen Moment Geduld..."
        Me.LabelX17.WordWrap = True
        '
        'ProgressBar3
        '
        '
        '
        '
        Me.ProgressBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar3.FocusCuesEnabled = False
        Me.ProgressBar3.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.ProgressBar3.TabIndex = 1
        Me.ProgressBar3.TextVisible = True
        '
        'LabelX18
        '
        Me.LabelX18.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX18.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX18.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX18.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX18.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX18.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX18.Location = New System.Drawing.Point(0, 0)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.PaddingLeft = 8
        Me.LabelX18.Size = New System.Drawing.Size(450, 24)
        Me.LabelX18.TabIndex = 0
        Me.LabelX18.Text = "Änderungen werden übernommen..."
        '
        'Panel_VieleLoeschen
        '
        Me.Panel_VieleLoeschen.BackColor = System.Drawing.Color.Salmon
        Me.Panel_VieleLoeschen.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Glas_Back
        Me.Panel_VieleLoeschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_VieleLoeschen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_VieleLoeschen.Controls.Add(Me.ReflectionImage2)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX14)
        Me.Panel_VieleLoeschen.Controls.Add(Me.ProgressBar_Loeschen)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX15)
        Me.Panel_VieleLoeschen.Location = New System.Drawing.Point(456, 376)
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
        Me.ReflectionImage2.Image = Global.AudioCDArchiv7.My.Resources.Resources.Loeschen_32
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
        Me.ProgressBar_Loeschen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        'Panel_LangeListeLaden
        '
        Me.Panel_LangeListeLaden.BackColor = System.Drawing.Color.LightBlue
        Me.Panel_LangeListeLaden.BackgroundImage = Global.AudioCDArchiv7.My.Resources.Resources.Glas_Back
        Me.Panel_LangeListeLaden.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_LangeListeLaden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_LangeListeLaden.Controls.Add(Me.btn_ListeLadenAbbrechen)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ReflectionImage1)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX12)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ProgressBar2)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX11)
        Me.Panel_LangeListeLaden.Location = New System.Drawing.Point(468, 624)
        Me.Panel_LangeListeLaden.Name = "Panel_LangeListeLaden"
        Me.Panel_LangeListeLaden.Size = New System.Drawing.Size(452, 176)
        Me.Panel_LangeListeLaden.TabIndex = 19
        Me.Panel_LangeListeLaden.Visible = False
        '
        'btn_ListeLadenAbbrechen
        '
        Me.btn_ListeLadenAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ListeLadenAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_ListeLadenAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_ListeLadenAbbrechen.FocusCuesEnabled = False
        Me.btn_ListeLadenAbbrechen.Image = Global.AudioCDArchiv7.My.Resources.Resources.Abbrechen_16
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
        Me.ReflectionImage1.Image = Global.AudioCDArchiv7.My.Resources.Resources.Sanduhr_Bronze_32
        Me.ReflectionImage1.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(44, 64)
    End Sub
End Class
