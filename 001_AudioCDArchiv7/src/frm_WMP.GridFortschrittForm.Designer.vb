Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WMP))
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
        Me.ItemContainer_Dateisymbole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Dateisymbole.Name = "ItemContainer_Dateisymbole"
        Me.ItemContainer_Dateisymbole.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItem6, Me.LabelItem8, Me.LabelItem9, Me.LabelItem10})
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
        'Panel_WMPSync
        '
        Me.Panel_WMPSync.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Panel_WMPSync.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_WMPSync.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_WMPSync.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_WMPSync.Controls.Add(Me.btn_SyncAbbrechen)
        Me.Panel_WMPSync.Controls.Add(Me.ReflectionImage4)
        Me.Panel_WMPSync.Controls.Add(Me.LabelX13)
        Me.Panel_WMPSync.Controls.Add(Me.ProgressBar_WMPSync)
        Me.Panel_WMPSync.Controls.Add(Me.LabelX19)
        Me.Panel_WMPSync.Location = New System.Drawing.Point(232, 324)
        Me.Panel_WMPSync.Name = "Panel_WMPSync"
        Me.Panel_WMPSync.Size = New System.Drawing.Size(452, 196)
        Me.Panel_WMPSync.TabIndex = 31
        Me.Panel_WMPSync.Visible = False
        '
        'btn_SyncAbbrechen
        '
        Me.btn_SyncAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_SyncAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_SyncAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_SyncAbbrechen.FocusCuesEnabled = False
        Me.btn_SyncAbbrechen.Image = My.Resources.Resources.Abbrechen_16
        Me.btn_SyncAbbrechen.Location = New System.Drawing.Point(117, 148)
        Me.btn_SyncAbbrechen.Name = "btn_SyncAbbrechen"
        Me.btn_SyncAbbrechen.Size = New System.Drawing.Size(214, 28)
        Me.btn_SyncAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_SyncAbbrechen.TabIndex = 5
        Me.btn_SyncAbbrechen.Text = "Synchronisation abbrechen"
        '
        'ReflectionImage4
        '
        Me.ReflectionImage4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage4.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage4.Image = My.Resources.Resources.Windows_Media_Player_Sync_48
        Me.ReflectionImage4.Location = New System.Drawing.Point(24, 32)
        Me.ReflectionImage4.Name = "ReflectionImage4"
        Me.ReflectionImage4.Size = New System.Drawing.Size(60, 80)
        Me.ReflectionImage4.TabIndex = 3
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.ForeColor = System.Drawing.Color.Black
        Me.LabelX13.Location = New System.Drawing.Point(100, 44)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(300, 48)
        Me.LabelX13.TabIndex = 2
        Me.LabelX13.Text = "Windows Media Player Bibliothek und Audio-CD-Archiv werden synchronisiert, haben " & _
            "Sie einen Moment Geduld..."
        Me.LabelX13.WordWrap = True
        '
        'ProgressBar_WMPSync
        '
        '
        '
        '
        Me.ProgressBar_WMPSync.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar_WMPSync.FocusCuesEnabled = False
        Me.ProgressBar_WMPSync.Location = New System.Drawing.Point(16, 116)
        Me.ProgressBar_WMPSync.Name = "ProgressBar_WMPSync"
        Me.ProgressBar_WMPSync.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar_WMPSync.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar_WMPSync.TabIndex = 1
        Me.ProgressBar_WMPSync.TextVisible = True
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
        Me.LabelX19.Text = "Synchronisieren mit Windows Media Player Bibliothek"
        '
        'Panel_AenderungenUebernehmen
        '
        Me.Panel_AenderungenUebernehmen.BackColor = System.Drawing.Color.Khaki
        Me.Panel_AenderungenUebernehmen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_AenderungenUebernehmen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_AenderungenUebernehmen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ReflectionImage3)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX17)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.ProgressBar3)
        Me.Panel_AenderungenUebernehmen.Controls.Add(Me.LabelX18)
        Me.Panel_AenderungenUebernehmen.Location = New System.Drawing.Point(493, 273)
        Me.Panel_AenderungenUebernehmen.Name = "Panel_AenderungenUebernehmen"
        Me.Panel_AenderungenUebernehmen.Size = New System.Drawing.Size(452, 155)
        Me.Panel_AenderungenUebernehmen.TabIndex = 28
        Me.Panel_AenderungenUebernehmen.Visible = False
        '
        'ReflectionImage3
        '
        Me.ReflectionImage3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.ReflectionImage3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage3.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage3.Image = My.Resources.Resources.MP3_Datei_32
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
        Me.ProgressBar3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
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
        Me.Panel_VieleLoeschen.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_VieleLoeschen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_VieleLoeschen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_VieleLoeschen.Controls.Add(Me.ReflectionImage2)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX14)
        Me.Panel_VieleLoeschen.Controls.Add(Me.ProgressBar_Loeschen)
        Me.Panel_VieleLoeschen.Controls.Add(Me.LabelX15)
        Me.Panel_VieleLoeschen.Location = New System.Drawing.Point(493, 461)
        Me.Panel_VieleLoeschen.Name = "Panel_VieleLoeschen"
        Me.Panel_VieleLoeschen.Size = New System.Drawing.Size(452, 155)
        Me.Panel_VieleLoeschen.TabIndex = 27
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
        Me.Panel_LangeListeLaden.Location = New System.Drawing.Point(227, 469)
        Me.Panel_LangeListeLaden.Name = "Panel_LangeListeLaden"
        Me.Panel_LangeListeLaden.Size = New System.Drawing.Size(452, 176)
        Me.Panel_LangeListeLaden.TabIndex = 26
        Me.Panel_LangeListeLaden.Visible = False
        '
        'btn_ListeLadenAbbrechen
        '
        Me.btn_ListeLadenAbbrechen.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ListeLadenAbbrechen.BackColor = System.Drawing.Color.Transparent
        Me.btn_ListeLadenAbbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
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
        Me.LabelX12.Text = "Liste mit x Songs wird geladen, haben Sie einen Moment Geduld..."
        Me.LabelX12.WordWrap = True
        '
        'ProgressBar2
        '
        '
        '
        '
        Me.ProgressBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar2.FocusCuesEnabled = False
        Me.ProgressBar2.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBar2.TabIndex = 1
        Me.ProgressBar2.TextVisible = True
        '
        'LabelX11
        '
        Me.LabelX11.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX11.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX11.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX11.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX11.Location = New System.Drawing.Point(0, 0)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.PaddingLeft = 8
        Me.LabelX11.Size = New System.Drawing.Size(450, 24)
        Me.LabelX11.TabIndex = 0
        Me.LabelX11.Text = "Große Liste laden..."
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
        Me.Grid1.Size = New System.Drawing.Size(586, 400)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 32
        Me.Grid1.Tree.NodeImageCollapsed = My.Resources.Resources.GridNodeCollapsed
        Me.Grid1.Tree.NodeImageExpanded = My.Resources.Resources.GridNodeExpanded
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'Panel_BibliothekInfo
        '
        Me.Panel_BibliothekInfo.Controls.Add(Me.InfoGrid)
        Me.Panel_BibliothekInfo.Controls.Add(Me.LabelX20)
        Me.Panel_BibliothekInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_BibliothekInfo.Location = New System.Drawing.Point(306, 32)
        Me.Panel_BibliothekInfo.Name = "Panel_BibliothekInfo"
        Me.Panel_BibliothekInfo.Size = New System.Drawing.Size(586, 256)
        Me.Panel_BibliothekInfo.TabIndex = 33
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
        Me.InfoGrid.Size = New System.Drawing.Size(586, 232)
        Me.InfoGrid.StyleInfo = resources.GetString("InfoGrid.StyleInfo")
        Me.InfoGrid.TabIndex = 11
        Me.InfoGrid.Tree.NodeImageCollapsed = My.Resources.Resources.GridNodeCollapsed
        Me.InfoGrid.Tree.NodeImageExpanded = My.Resources.Resources.GridNodeExpanded
        Me.InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'LabelX20
        '
        Me.LabelX20.BackColor = System.Drawing.SystemColors.ActiveCaption
        '
        '
        '
        Me.LabelX20.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX20.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX20.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX20.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX20.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX20.Location = New System.Drawing.Point(0, 0)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.PaddingLeft = 8
        Me.LabelX20.Size = New System.Drawing.Size(586, 24)
        Me.LabelX20.TabIndex = 1
        Me.LabelX20.Text = "Bibliothek-Information"
        '
        'tmr_GridSelChange
        '
        Me.tmr_GridSelChange.Interval = 10
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'StyleManager1
        '
        Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
        Me.StyleManager1.MetroColorParameters = New DevComponents.DotNetBar.Metro.ColorTables.MetroColorGeneratorParameters(System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(163, Byte), Integer), CType(CType(26, Byte), Integer)))
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.SuperTooltip1.MaximumWidth = 400
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 16)
        '
        'frm_WMP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1247, 918)
        Me.ControlBox = False
        Me.Controls.Add(Me.RibbonBarMergeContainer1)
        Me.Controls.Add(Me.Panel_WMPSync)
        Me.Controls.Add(Me.Panel_VieleLoeschen)
        Me.Controls.Add(Me.Panel_Sucheinstellung)
        Me.Controls.Add(Me.Panel_LangeListeLaden)
        Me.Controls.Add(Me.Panel_AenderungenUebernehmen)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.Panel_BibliothekInfo)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.ExpandableSplitter2)
        Me.Controls.Add(Me.ExpandablePanel_ID3Tag)
        Me.Controls.Add(Me.Panel_Player)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Panel_Top)
        Me.Controls.Add(Me.Panel_Filter)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_WMP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.RibbonBarMergeContainer1.ResumeLayout(False)
        CType(Me.ContextMenuBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ExpandablePanel_ID3Tag.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.num_Tag_Jahr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_Tag_Track, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_MehrfachTag.ResumeLayout(False)
        Me.Panel_EinzelTag.ResumeLayout(False)
        Me.Panel_BildEdit.ResumeLayout(False)
        CType(Me.BubbleBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel_Tag_Uebernehmen.ResumeLayout(False)
        CType(Me.img_Tag_Cover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Filter.ResumeLayout(False)
        CType(Me.Tree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Player.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel_Info1_Lyric.ResumeLayout(False)
        Me.Panel_LyricEdit.ResumeLayout(False)
        Me.Panel_LyricEdit2.ResumeLayout(False)
        CType(Me.num_Info1_StartScroll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_Info1_MedImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Spectrum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel_Top.ResumeLayout(False)
        Me.RibbonBar_Suchhintergrund.ResumeLayout(False)
        Me.Panel_Sucheinstellung.ResumeLayout(False)
        CType(Me.pic_VU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_WMPSync.ResumeLayout(False)
        Me.Panel_AenderungenUebernehmen.ResumeLayout(False)
        Me.Panel_VieleLoeschen.ResumeLayout(False)
        Me.Panel_LangeListeLaden.ResumeLayout(False)
        CType(Me.Grid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_BibliothekInfo.ResumeLayout(False)
        CType(Me.InfoGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
