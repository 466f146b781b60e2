Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_iTunes))
        '
        'chk_Tag_Jahr
        '
        Me.chk_Tag_Jahr.Location = New System.Drawing.Point(4, 119)
        Me.chk_Tag_Jahr.Name = "chk_Tag_Jahr"
        Me.chk_Tag_Jahr.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Jahr.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Jahr.TabIndex = 5
        Me.chk_Tag_Jahr.Text = "Jahr:"
        Me.chk_Tag_Jahr.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Track
        '
        Me.chk_Tag_Track.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Track.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Track.FocusCuesEnabled = False
        Me.chk_Tag_Track.Location = New System.Drawing.Point(4, 96)
        Me.chk_Tag_Track.Name = "chk_Tag_Track"
        Me.chk_Tag_Track.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Track.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Track.TabIndex = 4
        Me.chk_Tag_Track.Text = "Track:"
        Me.chk_Tag_Track.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Genre
        '
        Me.chk_Tag_Genre.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Genre.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Genre.FocusCuesEnabled = False
        Me.chk_Tag_Genre.Location = New System.Drawing.Point(4, 73)
        Me.chk_Tag_Genre.Name = "chk_Tag_Genre"
        Me.chk_Tag_Genre.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Genre.TabIndex = 3
        Me.chk_Tag_Genre.Text = "Genre:"
        Me.chk_Tag_Genre.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Title
        '
        Me.chk_Tag_Title.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Title.FocusCuesEnabled = False
        Me.chk_Tag_Title.Location = New System.Drawing.Point(4, 50)
        Me.chk_Tag_Title.Name = "chk_Tag_Title"
        Me.chk_Tag_Title.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Title.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Title.TabIndex = 2
        Me.chk_Tag_Title.Text = "Titel:"
        Me.chk_Tag_Title.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Artist
        '
        Me.chk_Tag_Artist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Artist.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Artist.FocusCuesEnabled = False
        Me.chk_Tag_Artist.Location = New System.Drawing.Point(4, 27)
        Me.chk_Tag_Artist.Name = "chk_Tag_Artist"
        Me.chk_Tag_Artist.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Artist.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Artist.TabIndex = 1
        Me.chk_Tag_Artist.Text = "Interpret:"
        Me.chk_Tag_Artist.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Album
        '
        Me.chk_Tag_Album.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Album.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Album.FocusCuesEnabled = False
        Me.chk_Tag_Album.Location = New System.Drawing.Point(4, 4)
        Me.chk_Tag_Album.Name = "chk_Tag_Album"
        Me.chk_Tag_Album.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Album.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.chk_Tag_Album.TabIndex = 0
        Me.chk_Tag_Album.Text = "Album:"
        Me.chk_Tag_Album.TextColor = System.Drawing.Color.Black
        '
        'Panel_EinzelTag
        '
        Me.Panel_EinzelTag.BackColor = System.Drawing.Color.Transparent
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX10)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX9)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX8)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX7)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX6)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX5)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX4)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX3)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX2)
        Me.Panel_EinzelTag.Controls.Add(Me.LabelX1)
        Me.Panel_EinzelTag.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_EinzelTag.Location = New System.Drawing.Point(0, 384)
        Me.Panel_EinzelTag.Name = "Panel_EinzelTag"
        Me.Panel_EinzelTag.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.Panel_EinzelTag.Size = New System.Drawing.Size(76, 285)
        Me.Panel_EinzelTag.TabIndex = 4
        '
        'LabelX10
        '
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Location = New System.Drawing.Point(0, 211)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.PaddingLeft = 4
        Me.LabelX10.Size = New System.Drawing.Size(76, 23)
        Me.LabelX10.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX10.TabIndex = 9
        Me.LabelX10.Text = "Kommentar:"
        '
        'LabelX9
        '
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(0, 188)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.PaddingLeft = 4
        Me.LabelX9.Size = New System.Drawing.Size(76, 23)
        Me.LabelX9.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX9.TabIndex = 8
        Me.LabelX9.Text = "Orchester:"
        '
        'LabelX8
        '
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(0, 165)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.PaddingLeft = 4
        Me.LabelX8.Size = New System.Drawing.Size(76, 23)
        Me.LabelX8.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX8.TabIndex = 7
        Me.LabelX8.Text = "Dirigent:"
        '
        'LabelX7
        '
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(0, 142)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.PaddingLeft = 4
        Me.LabelX7.Size = New System.Drawing.Size(76, 23)
        Me.LabelX7.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX7.TabIndex = 6
        Me.LabelX7.Text = "Komponist:"
        '
        'LabelX6
        '
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(0, 119)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.PaddingLeft = 4
        Me.LabelX6.Size = New System.Drawing.Size(76, 23)
        Me.LabelX6.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX6.TabIndex = 5
        Me.LabelX6.Text = "Jahr:"
        '
        'LabelX5
        '
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(0, 96)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.PaddingLeft = 4
        Me.LabelX5.Size = New System.Drawing.Size(76, 23)
        Me.LabelX5.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX5.TabIndex = 4
        Me.LabelX5.Text = "Track:"
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(0, 73)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.PaddingLeft = 4
        Me.LabelX4.Size = New System.Drawing.Size(76, 23)
        Me.LabelX4.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX4.TabIndex = 3
        Me.LabelX4.Text = "Genre:"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(0, 50)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.PaddingLeft = 4
        Me.LabelX3.Size = New System.Drawing.Size(76, 23)
        Me.LabelX3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX3.TabIndex = 2
        Me.LabelX3.Text = "Titel:"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX2.ForeColor = System.Drawing.Color.Black
        Me.LabelX2.Location = New System.Drawing.Point(0, 27)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.PaddingLeft = 4
        Me.LabelX2.Size = New System.Drawing.Size(76, 23)
        Me.LabelX2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX2.TabIndex = 1
        Me.LabelX2.Text = "Interpret:"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(0, 4)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.PaddingLeft = 4
        Me.LabelX1.Size = New System.Drawing.Size(76, 23)
        Me.LabelX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Album:"
        '
        'Panel_BildEdit
        '
        Me.Panel_BildEdit.BackColor = System.Drawing.Color.Transparent
        Me.Panel_BildEdit.Controls.Add(Me.lbl_CVTT)
        Me.Panel_BildEdit.Controls.Add(Me.BubbleBar3)
        Me.Panel_BildEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_BildEdit.Location = New System.Drawing.Point(0, 296)
        Me.Panel_BildEdit.Name = "Panel_BildEdit"
        Me.Panel_BildEdit.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Panel_BildEdit.Size = New System.Drawing.Size(349, 88)
        Me.Panel_BildEdit.TabIndex = 3
        '
        'lbl_CVTT
        '
        Me.lbl_CVTT.BackColor = System.Drawing.Color.Transparent
        Me.lbl_CVTT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_CVTT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_CVTT.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CVTT.ForeColor = System.Drawing.Color.Black
        Me.lbl_CVTT.Location = New System.Drawing.Point(4, 48)
        Me.lbl_CVTT.Name = "lbl_CVTT"
        Me.lbl_CVTT.Size = New System.Drawing.Size(341, 40)
        Me.lbl_CVTT.TabIndex = 8
        Me.lbl_CVTT.Text = "lbl_CVTT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2. Zeile"
        Me.lbl_CVTT.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_CVTT.WordWrap = True
        '
        'BubbleBar3
        '
        Me.BubbleBar3.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Center
        Me.BubbleBar3.AntiAlias = True
        Me.BubbleBar3.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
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
        Me.BubbleBar3.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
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
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Panel_Tag_Uebernehmen)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 669)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(349, 37)
        Me.Panel4.TabIndex = 2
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
        Me.btn_Tag_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_Tag_Abbrechen.FocusCuesEnabled = False
        Me.btn_Tag_Abbrechen.Location = New System.Drawing.Point(128, 4)
        Me.btn_Tag_Abbrechen.Name = "btn_Tag_Abbrechen"
        Me.btn_Tag_Abbrechen.Size = New System.Drawing.Size(80, 28)
        Me.btn_Tag_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btn_Tag_Abbrechen.TabIndex = 1
        Me.btn_Tag_Abbrechen.Text = "Abbrechen"
        '
        'btn_Tag_Apply
        '
        Me.btn_Tag_Apply.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Tag_Apply.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btn_Tag_Apply.FocusCuesEnabled = False
        Me.btn_Tag_Apply.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tag_Apply.Location = New System.Drawing.Point(8, 4)
        Me.btn_Tag_Apply.Name = "btn_Tag_Apply"
        Me.btn_Tag_Apply.Size = New System.Drawing.Size(112, 28)
        Me.btn_Tag_Apply.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btn_Tag_Apply.TabIndex = 0
        Me.btn_Tag_Apply.Text = "Übernehmen"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar1.FocusCuesEnabled = False
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 4)
        Me.ProgressBar1.MaximumSize = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.MinimumSize = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(212, 28)
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ProgressBar1.TabIndex = 2
        Me.ProgressBar1.Text = "ProgressBarX1"
        Me.ProgressBar1.TextVisible = True
        Me.ProgressBar1.Visible = False
        '
        'lbl_Info_KeinBildMoeglich
        '
        Me.lbl_Info_KeinBildMoeglich.BackColor = System.Drawing.Color.Gold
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
        Me.lbl_Info_KeinBildMoeglich.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.lbl_Info_KeinBildMoeglich.TabIndex = 7
        Me.lbl_Info_KeinBildMoeglich.Text = "Cover-Bilder können nur in den Datiformaten <b>mp3, wma, m4a</b> und <b>mp4</b> g" & _
            "espeichert werden.<br/><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das spei" & _
            "chern von Cover-Bildern in den gewählten Musik-Dateiformaten ist nicht möglich." & _
            ""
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
        'Bar1
        '
        Me.Bar1.BarType = DevComponents.DotNetBar.eBarType.StatusBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_Info1, Me.lbl_Info2, Me.lbl_Groesse, Me.ItemContainer_Infosymbole, Me.ItemContainer_Dateisymbole, Me.lbl_OrdnerInfo})
        Me.Bar1.Location = New System.Drawing.Point(256, 714)
        Me.Bar1.MinimumSize = New System.Drawing.Size(80, 24)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.PaddingTop = 3
        Me.Bar1.Size = New System.Drawing.Size(668, 24)
        Me.Bar1.Stretch = True
        Me.Bar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.Bar1.TabIndex = 14
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'lbl_Info1
        '
        Me.lbl_Info1.Image = My.Resources.Resources.Info_16
        Me.lbl_Info1.Name = "lbl_Info1"
        Me.lbl_Info1.Text = "LabelItem1"
        '
        'lbl_Info2
        '
        Me.lbl_Info2.Name = "lbl_Info2"
        Me.lbl_Info2.Text = "lbl_Info2"
        '
        'lbl_Groesse
        '
        Me.lbl_Groesse.BeginGroup = True
        Me.lbl_Groesse.Name = "lbl_Groesse"
        Me.lbl_Groesse.Text = "LabelItem2"
        '
        'ItemContainer_Infosymbole
        '
        Me.ItemContainer_Infosymbole.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ItemContainer_Infosymbole.Name = "ItemContainer_Infosymbole"
        Me.ItemContainer_Infosymbole.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.lbl_AlbumFehlt, Me.lbl_ArtistFehlt, Me.lbl_Fehlerdatei})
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
        'Grid1
        '
        Me.Grid1.BackColor = System.Drawing.Color.Transparent
        Me.Grid1.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid1.ColumnInfo = "3,1,0,0,0,110,Columns:"
        Me.Grid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid1.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.Grid1.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid1.ForeColor = System.Drawing.Color.Black
        Me.Grid1.Location = New System.Drawing.Point(256, 204)
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Rows.Count = 3
        Me.Grid1.Rows.DefaultSize = 22
        Me.Grid1.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.Grid1.Size = New System.Drawing.Size(668, 510)
        Me.Grid1.StyleInfo = resources.GetString("Grid1.StyleInfo")
        Me.Grid1.TabIndex = 15
        Me.Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'tmr_Watch_iTunes
        '
        Me.tmr_Watch_iTunes.Interval = 250
        '
        'tmr_Watch_iTunes_Play
        '
        Me.tmr_Watch_iTunes_Play.Interval = 33
        '
        'Panel_iTunesFehler
        '
        Me.Panel_iTunesFehler.BackColor = System.Drawing.Color.Gold
        Me.Panel_iTunesFehler.Controls.Add(Me.ButtonX1)
        Me.Panel_iTunesFehler.Controls.Add(Me.LabelX11)
        Me.Panel_iTunesFehler.Controls.Add(Me.ReflectionImage1)
        Me.Panel_iTunesFehler.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_iTunesFehler.Location = New System.Drawing.Point(256, 32)
        Me.Panel_iTunesFehler.Name = "Panel_iTunesFehler"
        Me.Panel_iTunesFehler.Size = New System.Drawing.Size(668, 172)
        Me.Panel_iTunesFehler.TabIndex = 16
        Me.Panel_iTunesFehler.Visible = False
        '
        'ButtonX1
        '
        Me.ButtonX1.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonX1.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonX1.FocusCuesEnabled = False
        Me.ButtonX1.Location = New System.Drawing.Point(104, 80)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(160, 44)
        Me.ButtonX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonX1.TabIndex = 2
        Me.ButtonX1.Text = "ButtonX1"
        '
        'LabelX11
        '
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.Location = New System.Drawing.Point(92, 24)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(412, 32)
        Me.LabelX11.TabIndex = 1
        Me.LabelX11.Text = "LabelX11"
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.Achtung_48
        Me.ReflectionImage1.Location = New System.Drawing.Point(16, 16)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(64, 88)
        Me.ReflectionImage1.TabIndex = 0
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Expandable = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(250, 32)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 912)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter1.TabIndex = 17
        Me.ExpandableSplitter1.TabStop = False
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
        Me.ExpandableSplitter2.Location = New System.Drawing.Point(924, 32)
        Me.ExpandableSplitter2.Name = "ExpandableSplitter2"
        Me.ExpandableSplitter2.Size = New System.Drawing.Size(6, 706)
        Me.ExpandableSplitter2.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter2.TabIndex = 18
        Me.ExpandableSplitter2.TabStop = False
        '
        'Panel_LangeListeLaden
        '
        Me.Panel_LangeListeLaden.BackColor = System.Drawing.Color.LightBlue
        Me.Panel_LangeListeLaden.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel_LangeListeLaden.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_LangeListeLaden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_LangeListeLaden.Controls.Add(Me.btn_ListeLadenAbbrechen)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ReflectionImage3)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX12)
        Me.Panel_LangeListeLaden.Controls.Add(Me.ProgressBar2)
        Me.Panel_LangeListeLaden.Controls.Add(Me.LabelX13)
        Me.Panel_LangeListeLaden.Location = New System.Drawing.Point(152, 368)
        Me.Panel_LangeListeLaden.Name = "Panel_LangeListeLaden"
        Me.Panel_LangeListeLaden.Size = New System.Drawing.Size(452, 176)
        Me.Panel_LangeListeLaden.TabIndex = 20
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
        Me.btn_ListeLadenAbbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.btn_ListeLadenAbbrechen.TabIndex = 4
        Me.btn_ListeLadenAbbrechen.Text = "Laden abbrechen"
        '
        'ReflectionImage3
        '
        Me.ReflectionImage3.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage3.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage3.Image = My.Resources.Resources.Sanduhr_Bronze_32
        Me.ReflectionImage3.Location = New System.Drawing.Point(24, 36)
        Me.ReflectionImage3.Name = "ReflectionImage3"
        Me.ReflectionImage3.Size = New System.Drawing.Size(44, 64)
        Me.ReflectionImage3.TabIndex = 3
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Location = New System.Drawing.Point(72, 24)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(372, 80)
        Me.LabelX12.TabIndex = 2
        Me.LabelX12.Text = "Audio-CD-Archiv Bibliothek und iTunes Mediathek synchronisieren...<br/>Dies Synchr" & _
            "onisation findet nur statt, wenn die iTunes-Datenbank außerhalb von Audio-CD-Arc" & _
            "hiv verändert wurde."
        Me.LabelX12.WordWrap = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBar2.FocusCuesEnabled = False
        Me.ProgressBar2.Location = New System.Drawing.Point(16, 104)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(416, 24)
        Me.ProgressBar2.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ProgressBar2.TabIndex = 1
        Me.ProgressBar2.TextVisible = True
        '
        'LabelX13
        '
        Me.LabelX13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.LabelX13.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.LabelX13.BackgroundStyle.BorderBottomColor = System.Drawing.Color.Black
        Me.LabelX13.BackgroundStyle.BorderBottomWidth = 1
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LabelX13.Location = New System.Drawing.Point(0, 0)
    End Sub

End Class
