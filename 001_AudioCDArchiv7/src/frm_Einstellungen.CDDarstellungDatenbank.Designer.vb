Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        '
        'LabelX16
        '
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.ForeColor = System.Drawing.Color.Black
        Me.LabelX16.Location = New System.Drawing.Point(12, 52)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(628, 36)
        Me.LabelX16.TabIndex = 2
        Me.LabelX16.Text = "Bei der Synchronisation eines Gerätes, Musik-Dateien die sich auf dem Gerät befi" & _
            "nden, aber nicht durch Audio-CD-Archiv hinzugefügt worden sind, wie folgt behan" & _
            "deln:"
        Me.LabelX16.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX16.WordWrap = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel7.Controls.Add(Me.LabelX7)
        Me.Panel7.Controls.Add(Me.PictureBox7)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(1, 1)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(650, 32)
        Me.Panel7.TabIndex = 1
        '
        'LabelX7
        '
        Me.LabelX7.BackColor = System.Drawing.Color.Transparent
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(40, 4)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(604, 24)
        Me.LabelX7.TabIndex = 1
        Me.LabelX7.Text = "Geräte Einstellungen"
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox7.Image = My.Resources.Resources.iPhone_als_Icon_24
        Me.PictureBox7.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 0
        Me.PictureBox7.TabStop = False
        '
        'TabItem_Geraete
        '
        Me.TabItem_Geraete.AttachedControl = Me.TabControlPanel5
        Me.TabItem_Geraete.Name = "TabItem_Geraete"
        Me.TabItem_Geraete.Text = "Geräte"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.LabelX39)
        Me.TabControlPanel3.Controls.Add(Me.chk_CD_SuchMehrInfo)
        Me.TabControlPanel3.Controls.Add(Me.chk_NeuCDOrdner)
        Me.TabControlPanel3.Controls.Add(Me.cbo_CDStandardbezeichnung)
        Me.TabControlPanel3.Controls.Add(Me.LabelX38)
        Me.TabControlPanel3.Controls.Add(Me.chk_CD_autoNummer)
        Me.TabControlPanel3.Controls.Add(Me.chk_CD_Eject)
        Me.TabControlPanel3.Controls.Add(Me.cbo_RippLength)
        Me.TabControlPanel3.Controls.Add(Me.LabelX12)
        Me.TabControlPanel3.Controls.Add(Me.chk_CD_UseLocalDB)
        Me.TabControlPanel3.Controls.Add(Me.CHK_CD_Lyrics)
        Me.TabControlPanel3.Controls.Add(Me.CHK_CD_Coverbilder)
        Me.TabControlPanel3.Controls.Add(Me.CHK_CD_Freedb)
        Me.TabControlPanel3.Controls.Add(Me.CHK_CD_CDTEXT)
        Me.TabControlPanel3.Controls.Add(Me.Panel4)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = -90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.TabItem_CD
        '
        'LabelX39
        '
        Me.LabelX39.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.LabelX39.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(21, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.LabelX39.Location = New System.Drawing.Point(40, 44)
        Me.LabelX39.Name = "LabelX39"
        Me.LabelX39.Size = New System.Drawing.Size(572, 20)
        Me.LabelX39.TabIndex = 19
        Me.LabelX39.Text = "<b>CD-Erkennung...</b>"
        '
        'chk_CD_SuchMehrInfo
        '
        Me.chk_CD_SuchMehrInfo.BackColor = System.Drawing.Color.Transparent
        Me.chk_CD_SuchMehrInfo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CD_SuchMehrInfo.Checked = True
        Me.chk_CD_SuchMehrInfo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_CD_SuchMehrInfo.CheckValue = "Y"
        Me.chk_CD_SuchMehrInfo.FocusCuesEnabled = False
        Me.chk_CD_SuchMehrInfo.Location = New System.Drawing.Point(56, 148)
        Me.chk_CD_SuchMehrInfo.Name = "chk_CD_SuchMehrInfo"
        Me.chk_CD_SuchMehrInfo.Size = New System.Drawing.Size(452, 16)
        Me.chk_CD_SuchMehrInfo.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CD_SuchMehrInfo.TabIndex = 18
        Me.chk_CD_SuchMehrInfo.Text = "Weitere Informationen wie EAN, Studio, etc. sofort laden (wenn verfügbar)"
        Me.chk_CD_SuchMehrInfo.TextColor = System.Drawing.Color.Black
        '
        'chk_NeuCDOrdner
        '
        Me.chk_NeuCDOrdner.BackColor = System.Drawing.Color.Transparent
        Me.chk_NeuCDOrdner.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_NeuCDOrdner.Checked = True
        Me.chk_NeuCDOrdner.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_NeuCDOrdner.CheckValue = "Y"
        Me.chk_NeuCDOrdner.FocusCuesEnabled = False
        Me.chk_NeuCDOrdner.Location = New System.Drawing.Point(40, 332)
        Me.chk_NeuCDOrdner.Name = "chk_NeuCDOrdner"
        Me.chk_NeuCDOrdner.Size = New System.Drawing.Size(544, 16)
        Me.chk_NeuCDOrdner.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_NeuCDOrdner.TabIndex = 17
        Me.chk_NeuCDOrdner.Text = "Musikdateien neu archivierter CDs in eigenen Ordner (wie Bezeichnung) ablegen."
        Me.chk_NeuCDOrdner.TextColor = System.Drawing.Color.Black
        '
        'cbo_CDStandardbezeichnung
        '
        Me.cbo_CDStandardbezeichnung.DisplayMember = "Text"
        Me.cbo_CDStandardbezeichnung.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_CDStandardbezeichnung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_CDStandardbezeichnung.FocusCuesEnabled = False
        Me.cbo_CDStandardbezeichnung.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_CDStandardbezeichnung, True)
        Me.cbo_CDStandardbezeichnung.ItemHeight = 17
        Me.cbo_CDStandardbezeichnung.Location = New System.Drawing.Point(412, 301)
        Me.cbo_CDStandardbezeichnung.Name = "cbo_CDStandardbezeichnung"
        Me.cbo_CDStandardbezeichnung.Size = New System.Drawing.Size(188, 23)
        Me.cbo_CDStandardbezeichnung.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_CDStandardbezeichnung.TabIndex = 16
        '
        'LabelX38
        '
        Me.LabelX38.BackColor = System.Drawing.Color.Transparent
        Me.LabelX38.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX38.ForeColor = System.Drawing.Color.Black
        Me.LabelX38.Location = New System.Drawing.Point(40, 304)
        Me.LabelX38.Name = "LabelX38"
        Me.LabelX38.Size = New System.Drawing.Size(368, 16)
        Me.LabelX38.TabIndex = 15
        Me.LabelX38.Text = "Automatisch vorgeschlagene Bezeichnung für neu archivierte CDs:"
        '
        'chk_CD_autoNummer
        '
        Me.chk_CD_autoNummer.BackColor = System.Drawing.Color.Transparent
        Me.chk_CD_autoNummer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CD_autoNummer.Checked = True
        Me.chk_CD_autoNummer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_CD_autoNummer.CheckValue = "Y"
        Me.chk_CD_autoNummer.FocusCuesEnabled = False
        Me.chk_CD_autoNummer.Location = New System.Drawing.Point(40, 240)
        Me.chk_CD_autoNummer.Name = "chk_CD_autoNummer"
        Me.chk_CD_autoNummer.Size = New System.Drawing.Size(452, 16)
        Me.chk_CD_autoNummer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CD_autoNummer.TabIndex = 14
        Me.chk_CD_autoNummer.Text = "Automatisches Nummerieren von CD's beim archivieren."
        Me.chk_CD_autoNummer.TextColor = System.Drawing.Color.Black
        '
        'chk_CD_Eject
        '
        Me.chk_CD_Eject.BackColor = System.Drawing.Color.Transparent
        Me.chk_CD_Eject.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CD_Eject.Checked = True
        Me.chk_CD_Eject.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_CD_Eject.CheckValue = "Y"
        Me.chk_CD_Eject.FocusCuesEnabled = False
        Me.chk_CD_Eject.Location = New System.Drawing.Point(40, 220)
        Me.chk_CD_Eject.Name = "chk_CD_Eject"
        Me.chk_CD_Eject.Size = New System.Drawing.Size(308, 16)
        Me.chk_CD_Eject.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CD_Eject.TabIndex = 13
        Me.chk_CD_Eject.Text = "CD nach dem archivieren/kopieren auswerfen."
        Me.chk_CD_Eject.TextColor = System.Drawing.Color.Black
        '
        'cbo_RippLength
        '
        Me.cbo_RippLength.DisplayMember = "Text"
        Me.cbo_RippLength.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_RippLength.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_RippLength.FocusCuesEnabled = False
        Me.cbo_RippLength.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_RippLength, True)
        Me.cbo_RippLength.ItemHeight = 17
        Me.cbo_RippLength.Location = New System.Drawing.Point(372, 268)
        Me.cbo_RippLength.Name = "cbo_RippLength"
        Me.cbo_RippLength.Size = New System.Drawing.Size(228, 23)
        Me.cbo_RippLength.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_RippLength.TabIndex = 12
        '
        'LabelX12
        '
        Me.LabelX12.BackColor = System.Drawing.Color.Transparent
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Image = My.Resources.Resources.RippLaenge_24
        Me.LabelX12.Location = New System.Drawing.Point(40, 268)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(320, 23)
        Me.LabelX12.TabIndex = 11
        Me.LabelX12.Text = "Standardlänge für das kopieren der Musik von CD's:"
        '
        'chk_CD_UseLocalDB
        '
        Me.chk_CD_UseLocalDB.BackColor = System.Drawing.Color.Transparent
        Me.chk_CD_UseLocalDB.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_CD_UseLocalDB.Checked = True
        Me.chk_CD_UseLocalDB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_CD_UseLocalDB.CheckValue = "Y"
        Me.chk_CD_UseLocalDB.FocusCuesEnabled = False
        Me.chk_CD_UseLocalDB.Location = New System.Drawing.Point(40, 168)
        Me.chk_CD_UseLocalDB.Name = "chk_CD_UseLocalDB"
        Me.chk_CD_UseLocalDB.Size = New System.Drawing.Size(572, 16)
        Me.chk_CD_UseLocalDB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_CD_UseLocalDB.TabIndex = 6
        Me.chk_CD_UseLocalDB.Text = "Lokale Titeldatenbank verwenden, wenn keine Internetverbindung besteht."
        Me.chk_CD_UseLocalDB.TextColor = System.Drawing.Color.Black
        '
        'CHK_CD_Lyrics
        '
        Me.CHK_CD_Lyrics.BackColor = System.Drawing.Color.Transparent
        Me.CHK_CD_Lyrics.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CHK_CD_Lyrics.Checked = True
        Me.CHK_CD_Lyrics.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_CD_Lyrics.CheckValue = "Y"
        Me.CHK_CD_Lyrics.FocusCuesEnabled = False
        Me.CHK_CD_Lyrics.Location = New System.Drawing.Point(56, 128)
        Me.CHK_CD_Lyrics.Name = "CHK_CD_Lyrics"
        Me.CHK_CD_Lyrics.Size = New System.Drawing.Size(376, 16)
        Me.CHK_CD_Lyrics.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CHK_CD_Lyrics.TabIndex = 5
        Me.CHK_CD_Lyrics.Text = "Lyrics (Liedtexte) sofort laden (wenn verfügbar)"
        Me.CHK_CD_Lyrics.TextColor = System.Drawing.Color.Black
        '
        'CHK_CD_Coverbilder
        '
        Me.CHK_CD_Coverbilder.BackColor = System.Drawing.Color.Transparent
        Me.CHK_CD_Coverbilder.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CHK_CD_Coverbilder.Checked = True
        Me.CHK_CD_Coverbilder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_CD_Coverbilder.CheckValue = "Y"
        Me.CHK_CD_Coverbilder.FocusCuesEnabled = False
        Me.CHK_CD_Coverbilder.Location = New System.Drawing.Point(56, 108)
        Me.CHK_CD_Coverbilder.Name = "CHK_CD_Coverbilder"
        Me.CHK_CD_Coverbilder.Size = New System.Drawing.Size(376, 16)
        Me.CHK_CD_Coverbilder.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CHK_CD_Coverbilder.TabIndex = 4
        Me.CHK_CD_Coverbilder.Text = "Cover-Bild sofort laden (wenn verfügbar)"
        Me.CHK_CD_Coverbilder.TextColor = System.Drawing.Color.Black
        '
        'CHK_CD_Freedb
        '
        Me.CHK_CD_Freedb.BackColor = System.Drawing.Color.Transparent
        Me.CHK_CD_Freedb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CHK_CD_Freedb.Checked = True
        Me.CHK_CD_Freedb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_CD_Freedb.CheckValue = "Y"
        Me.CHK_CD_Freedb.FocusCuesEnabled = False
        Me.CHK_CD_Freedb.Location = New System.Drawing.Point(36, 88)
        Me.CHK_CD_Freedb.Name = "CHK_CD_Freedb"
        Me.CHK_CD_Freedb.Size = New System.Drawing.Size(376, 16)
        Me.CHK_CD_Freedb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CHK_CD_Freedb.TabIndex = 3
        Me.CHK_CD_Freedb.Text = "Internet Datenbanken abfragen"
        Me.CHK_CD_Freedb.TextColor = System.Drawing.Color.Black
        '
        'CHK_CD_CDTEXT
        '
        Me.CHK_CD_CDTEXT.BackColor = System.Drawing.Color.Transparent
        Me.CHK_CD_CDTEXT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.CHK_CD_CDTEXT.Checked = True
        Me.CHK_CD_CDTEXT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_CD_CDTEXT.CheckValue = "Y"
        Me.CHK_CD_CDTEXT.FocusCuesEnabled = False
        Me.CHK_CD_CDTEXT.Location = New System.Drawing.Point(36, 68)
        Me.CHK_CD_CDTEXT.Name = "CHK_CD_CDTEXT"
        Me.CHK_CD_CDTEXT.Size = New System.Drawing.Size(376, 16)
        Me.CHK_CD_CDTEXT.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.CHK_CD_CDTEXT.TabIndex = 2
        Me.CHK_CD_CDTEXT.Text = "CD-TEXT auslesen (wenn vorhanden und lesbar)"
        Me.CHK_CD_CDTEXT.TextColor = System.Drawing.Color.Black
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel4.Controls.Add(Me.LabelX4)
        Me.Panel4.Controls.Add(Me.PictureBox4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(650, 32)
        Me.Panel4.TabIndex = 1
        '
        'LabelX4
        '
        Me.LabelX4.BackColor = System.Drawing.Color.Transparent
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX4.ForeColor = System.Drawing.Color.Black
        Me.LabelX4.Location = New System.Drawing.Point(40, 4)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(604, 24)
        Me.LabelX4.TabIndex = 1
        Me.LabelX4.Text = "CD Archivierung und Kopiereinstellungen"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = My.Resources.Resources.CD_archivieren_24
        Me.PictureBox4.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 0
        Me.PictureBox4.TabStop = False
        '
        'TabItem_CD
        '
        Me.TabItem_CD.AttachedControl = Me.TabControlPanel3
        Me.TabItem_CD.Name = "TabItem_CD"
        Me.TabItem_CD.Text = "CD-Arch"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.TabControlPanel2.Controls.Add(Me.chk_GridOffice)
        Me.TabControlPanel2.Controls.Add(Me.chk_Bubble)
        Me.TabControlPanel2.Controls.Add(Me.chk_KleineToolTipps)
        Me.TabControlPanel2.Controls.Add(Me.chk_Tooltipps)
        Me.TabControlPanel2.Controls.Add(Me.LabelX23)
        Me.TabControlPanel2.Controls.Add(Me.chk_SortIndex_ErsterGelb)
        Me.TabControlPanel2.Controls.Add(Me.chk_ArtistSortierindex)
        Me.TabControlPanel2.Controls.Add(Me.chk_SortIndex_NurErsterBuchstabe)
        Me.TabControlPanel2.Controls.Add(Me.chk_SortIndex_Kennzeichnen)
        Me.TabControlPanel2.Controls.Add(Me.LabelX22)
        Me.TabControlPanel2.Controls.Add(Me.cbo_VisualStyle)
        Me.TabControlPanel2.Controls.Add(Me.Panel3)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = -90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_Darstellung
        '
        'chk_GridOffice
        '
        Me.chk_GridOffice.BackColor = System.Drawing.Color.Transparent
        Me.chk_GridOffice.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_GridOffice.FocusCuesEnabled = False
        Me.chk_GridOffice.Location = New System.Drawing.Point(24, 156)
        Me.chk_GridOffice.Name = "chk_GridOffice"
        Me.chk_GridOffice.Size = New System.Drawing.Size(428, 16)
        Me.chk_GridOffice.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_GridOffice.TabIndex = 16
        Me.chk_GridOffice.Text = "Tabellen im Office-Stil anzeigen"
        Me.chk_GridOffice.TextColor = System.Drawing.Color.Black
        '
        'chk_Bubble
        '
        Me.chk_Bubble.BackColor = System.Drawing.Color.Transparent
        Me.chk_Bubble.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Bubble.FocusCuesEnabled = False
        Me.chk_Bubble.Location = New System.Drawing.Point(24, 180)
        Me.chk_Bubble.Name = "chk_Bubble"
        Me.chk_Bubble.Size = New System.Drawing.Size(428, 16)
        Me.chk_Bubble.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Bubble.TabIndex = 15
        Me.chk_Bubble.Text = "Bubble-Animation der Buttons"
        Me.chk_Bubble.TextColor = System.Drawing.Color.Black
        '
        'chk_KleineToolTipps
        '
        Me.chk_KleineToolTipps.BackColor = System.Drawing.Color.Transparent
        Me.chk_KleineToolTipps.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_KleineToolTipps.FocusCuesEnabled = False
        Me.chk_KleineToolTipps.Location = New System.Drawing.Point(176, 108)
        Me.chk_KleineToolTipps.Name = "chk_KleineToolTipps"
        Me.chk_KleineToolTipps.Size = New System.Drawing.Size(180, 20)
        Me.chk_KleineToolTipps.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_KleineToolTipps.TabIndex = 8
        Me.chk_KleineToolTipps.Text = "Kleine Tooltipps"
        Me.chk_KleineToolTipps.TextColor = System.Drawing.Color.Black
        '
        'chk_Tooltipps
        '
        Me.chk_Tooltipps.BackColor = System.Drawing.Color.Transparent
        Me.chk_Tooltipps.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tooltipps.FocusCuesEnabled = False
        Me.chk_Tooltipps.Location = New System.Drawing.Point(160, 84)
        Me.chk_Tooltipps.Name = "chk_Tooltipps"
        Me.chk_Tooltipps.Size = New System.Drawing.Size(180, 20)
        Me.chk_Tooltipps.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Tooltipps.TabIndex = 7
        Me.chk_Tooltipps.Text = "Tooltipps anzeigen"
        Me.chk_Tooltipps.TextColor = System.Drawing.Color.Black
        '
        'LabelX23
        '
        Me.LabelX23.BackColor = System.Drawing.Color.Transparent
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX23.ForeColor = System.Drawing.Color.DimGray
        Me.LabelX23.Location = New System.Drawing.Point(48, 256)
        Me.LabelX23.Name = "LabelX23"
        Me.LabelX23.Size = New System.Drawing.Size(496, 52)
        Me.LabelX23.TabIndex = 5
        Me.LabelX23.Text = resources.GetString("LabelX23.Text")
        Me.LabelX23.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelX23.WordWrap = True
        '
        'chk_SortIndex_ErsterGelb
        '
        Me.chk_SortIndex_ErsterGelb.BackColor = System.Drawing.Color.Transparent
        Me.chk_SortIndex_ErsterGelb.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_SortIndex_ErsterGelb.Enabled = False
        Me.chk_SortIndex_ErsterGelb.FocusCuesEnabled = False
        Me.chk_SortIndex_ErsterGelb.Location = New System.Drawing.Point(68, 360)
        Me.chk_SortIndex_ErsterGelb.Name = "chk_SortIndex_ErsterGelb"
        Me.chk_SortIndex_ErsterGelb.Size = New System.Drawing.Size(316, 20)
        Me.chk_SortIndex_ErsterGelb.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_SortIndex_ErsterGelb.TabIndex = 6
        Me.chk_SortIndex_ErsterGelb.Text = "Gekennzeichneten Buchstaben gelb hinterlegen."
        Me.chk_SortIndex_ErsterGelb.TextColor = System.Drawing.Color.Gray
        Me.chk_SortIndex_ErsterGelb.Visible = False
        '
        'chk_ArtistSortierindex
        '
        Me.chk_ArtistSortierindex.BackColor = System.Drawing.Color.Transparent
        Me.chk_ArtistSortierindex.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_ArtistSortierindex.Checked = True
        Me.chk_ArtistSortierindex.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_ArtistSortierindex.CheckValue = "Y"
        Me.chk_ArtistSortierindex.FocusCuesEnabled = False
        Me.chk_ArtistSortierindex.Location = New System.Drawing.Point(24, 240)
        Me.chk_ArtistSortierindex.Name = "chk_ArtistSortierindex"
        Me.chk_ArtistSortierindex.Size = New System.Drawing.Size(236, 16)
        Me.chk_ArtistSortierindex.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_ArtistSortierindex.TabIndex = 4
        Me.chk_ArtistSortierindex.Text = "Sortierindex für Interpreten verwenden."
        Me.chk_ArtistSortierindex.TextColor = System.Drawing.Color.Black
        '
        'chk_SortIndex_NurErsterBuchstabe
        '
        Me.chk_SortIndex_NurErsterBuchstabe.BackColor = System.Drawing.Color.Transparent
        Me.chk_SortIndex_NurErsterBuchstabe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_SortIndex_NurErsterBuchstabe.Enabled = False
        Me.chk_SortIndex_NurErsterBuchstabe.FocusCuesEnabled = False
        Me.chk_SortIndex_NurErsterBuchstabe.Location = New System.Drawing.Point(68, 336)
        Me.chk_SortIndex_NurErsterBuchstabe.Name = "chk_SortIndex_NurErsterBuchstabe"
        Me.chk_SortIndex_NurErsterBuchstabe.Size = New System.Drawing.Size(316, 20)
        Me.chk_SortIndex_NurErsterBuchstabe.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_SortIndex_NurErsterBuchstabe.TabIndex = 5
        Me.chk_SortIndex_NurErsterBuchstabe.Text = "Nur ersten Buchstaben des Sortierindex kennzeichnen."
        Me.chk_SortIndex_NurErsterBuchstabe.TextColor = System.Drawing.Color.Gray
        '
        'chk_SortIndex_Kennzeichnen
        '
        Me.chk_SortIndex_Kennzeichnen.BackColor = System.Drawing.Color.Transparent
        Me.chk_SortIndex_Kennzeichnen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_SortIndex_Kennzeichnen.FocusCuesEnabled = False
        Me.chk_SortIndex_Kennzeichnen.Location = New System.Drawing.Point(48, 312)
        Me.chk_SortIndex_Kennzeichnen.Name = "chk_SortIndex_Kennzeichnen"
        Me.chk_SortIndex_Kennzeichnen.Size = New System.Drawing.Size(564, 20)
        Me.chk_SortIndex_Kennzeichnen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_SortIndex_Kennzeichnen.TabIndex = 4
        Me.chk_SortIndex_Kennzeichnen.Text = "Interpret/Name in Listen <b>fett</b> kennzeichnen, wenn deren Sortierindex vom r" & _
            "ealen Namen abweicht."
        Me.chk_SortIndex_Kennzeichnen.TextColor = System.Drawing.Color.Black
        '
        'LabelX22
        '
        Me.LabelX22.BackColor = System.Drawing.Color.Transparent
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX22.ForeColor = System.Drawing.Color.Black
        Me.LabelX22.Location = New System.Drawing.Point(40, 48)
        Me.LabelX22.Name = "LabelX22"
        Me.LabelX22.Size = New System.Drawing.Size(108, 24)
        Me.LabelX22.TabIndex = 3
        Me.LabelX22.Text = "Farbschema:"
        '
        'cbo_VisualStyle
        '
        Me.cbo_VisualStyle.DisplayMember = "Text"
        Me.cbo_VisualStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_VisualStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_VisualStyle.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_VisualStyle, True)
        Me.cbo_VisualStyle.ItemHeight = 17
        Me.cbo_VisualStyle.Location = New System.Drawing.Point(156, 48)
        Me.cbo_VisualStyle.Name = "cbo_VisualStyle"
        Me.cbo_VisualStyle.Size = New System.Drawing.Size(224, 23)
        Me.cbo_VisualStyle.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_VisualStyle.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BackgroundImage = My.Resources.Resources.Glas_Back
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Controls.Add(Me.LabelX3)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(1, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(650, 32)
        Me.Panel3.TabIndex = 1
        '
        'LabelX3
        '
        Me.LabelX3.BackColor = System.Drawing.Color.Transparent
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX3.ForeColor = System.Drawing.Color.Black
        Me.LabelX3.Location = New System.Drawing.Point(40, 4)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(604, 24)
        Me.LabelX3.TabIndex = 1
        Me.LabelX3.Text = "Darstellung"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = My.Resources.Resources.Opt_Darstellung_24
        Me.PictureBox3.Location = New System.Drawing.Point(8, 4)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'TabItem_Darstellung
        '
        Me.TabItem_Darstellung.AttachedControl = Me.TabControlPanel2
        Me.TabItem_Darstellung.Name = "TabItem_Darstellung"
        Me.TabItem_Darstellung.Text = "Darst"
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.Controls.Add(Me.lbl_KeinAdminHinweis2)
        Me.TabControlPanel7.Controls.Add(Me.Panel17)
        Me.TabControlPanel7.Controls.Add(Me.btn_DBOpt)
        Me.TabControlPanel7.Controls.Add(Me.Panel8)
        Me.TabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel7.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(652, 422)
        Me.TabControlPanel7.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.Style.GradientAngle = -90
        Me.TabControlPanel7.TabIndex = 7
        Me.TabControlPanel7.TabItem = Me.TabItem_DB
        '
        'lbl_KeinAdminHinweis2
        '
        Me.lbl_KeinAdminHinweis2.BackColor = System.Drawing.Color.Gold
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderBottomWidth = 1
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderColor = System.Drawing.Color.Black
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderLeftWidth = 1
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderRightWidth = 1
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_KeinAdminHinweis2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_KeinAdminHinweis2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lbl_KeinAdminHinweis2.Location = New System.Drawing.Point(1, 373)
        Me.lbl_KeinAdminHinweis2.Name = "lbl_KeinAdminHinweis2"
        Me.lbl_KeinAdminHinweis2.PaddingLeft = 6
        Me.lbl_KeinAdminHinweis2.PaddingRight = 6
        Me.lbl_KeinAdminHinweis2.Size = New System.Drawing.Size(650, 48)
        Me.lbl_KeinAdminHinweis2.TabIndex = 7
        Me.lbl_KeinAdminHinweis2.Text = resources.GetString("lbl_KeinAdminHinweis2.Text")
        Me.lbl_KeinAdminHinweis2.Visible = False
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.Transparent
        Me.Panel17.Controls.Add(Me.txt_StandardMusikOrdner2)
        Me.Panel17.Controls.Add(Me.LabelX28)
        Me.Panel17.Controls.Add(Me.btn_ConnectOtherDB)
        Me.Panel17.Controls.Add(Me.btn_MoveDB)
        Me.Panel17.Controls.Add(Me.txt_DBOrdner)
        Me.Panel17.Controls.Add(Me.LabelX24)
        Me.Panel17.Location = New System.Drawing.Point(16, 48)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(612, 232)
        Me.Panel17.TabIndex = 3
        '
        'txt_StandardMusikOrdner2
        '
        Me.txt_StandardMusikOrdner2.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txt_StandardMusikOrdner2.Border.Class = "TextBoxBorder"
        Me.txt_StandardMusikOrdner2.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_StandardMusikOrdner2.ButtonCustom.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_StandardMusikOrdner2, True)
        Me.txt_StandardMusikOrdner2.Location = New System.Drawing.Point(244, 32)
        Me.txt_StandardMusikOrdner2.Name = "txt_StandardMusikOrdner2"
        Me.txt_StandardMusikOrdner2.ReadOnly = True
        Me.txt_StandardMusikOrdner2.Size = New System.Drawing.Size(332, 23)
        Me.txt_StandardMusikOrdner2.TabIndex = 18
        '
        'LabelX28
        '
        Me.LabelX28.BackColor = System.Drawing.Color.Transparent
        Me.LabelX28.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX28.ForeColor = System.Drawing.Color.Black
        Me.LabelX28.Image = My.Resources.Resources.Folder_open_24
        Me.LabelX28.Location = New System.Drawing.Point(16, 32)
        Me.LabelX28.Name = "LabelX28"
        Me.LabelX28.Size = New System.Drawing.Size(228, 23)
        Me.LabelX28.TabIndex = 17
        Me.LabelX28.Text = "Standard-Ordner für Musikdateien:"
        '
        'btn_ConnectOtherDB
        '
        Me.btn_ConnectOtherDB.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_ConnectOtherDB.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_ConnectOtherDB.FocusCuesEnabled = False
        Me.btn_ConnectOtherDB.Image = My.Resources.Resources.Net_Idle_16
        Me.btn_ConnectOtherDB.Location = New System.Drawing.Point(8, 136)
        Me.btn_ConnectOtherDB.Name = "btn_ConnectOtherDB"
        Me.btn_ConnectOtherDB.Size = New System.Drawing.Size(388, 36)
        Me.btn_ConnectOtherDB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_ConnectOtherDB.TabIndex = 3
        Me.btn_ConnectOtherDB.Text = "Auf eine andere (gemeinsam genutzte) Datenbank verweisen"
        '
        'btn_MoveDB
        '
        Me.btn_MoveDB.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_MoveDB.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_MoveDB.FocusCuesEnabled = False
        Me.btn_MoveDB.Image = My.Resources.Resources.Folder_open_16
        Me.btn_MoveDB.Location = New System.Drawing.Point(424, 136)
        Me.btn_MoveDB.Name = "btn_MoveDB"
        Me.btn_MoveDB.Size = New System.Drawing.Size(176, 36)
        Me.btn_MoveDB.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_MoveDB.TabIndex = 2
        Me.btn_MoveDB.Text = "Datenbank verschieben"
        '
        'txt_DBOrdner
        '
        Me.txt_DBOrdner.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_DBOrdner.Border.Class = "TextBoxBorder"
        Me.txt_DBOrdner.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_DBOrdner.ButtonCustom.Text = "Verschieben"
        Me.txt_DBOrdner.ButtonCustom2.Text = "Andere DB verwenden"
        Me.txt_DBOrdner.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_DBOrdner, True)
        Me.txt_DBOrdner.Location = New System.Drawing.Point(8, 108)
        Me.txt_DBOrdner.Name = "txt_DBOrdner"
        Me.txt_DBOrdner.ReadOnly = True
        Me.txt_DBOrdner.Size = New System.Drawing.Size(592, 23)
        Me.txt_DBOrdner.TabIndex = 1
        '
        'LabelX24
        '
        Me.LabelX24.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX24.ForeColor = System.Drawing.Color.Black
        Me.LabelX24.Location = New System.Drawing.Point(16, 84)
        Me.LabelX24.Name = "LabelX24"
        Me.LabelX24.Size = New System.Drawing.Size(584, 20)
        Me.LabelX24.TabIndex = 0
        Me.LabelX24.Text = "Speicherort der Audio-CD-Archiv Datenbank (<b>NICHT</b> der  Speicherort der Musik" & _
            "-Dateien):"
        '
        'btn_DBOpt
        '
        Me.btn_DBOpt.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_DBOpt.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btn_DBOpt.FocusCuesEnabled = False
        Me.btn_DBOpt.Image = My.Resources.Resources.DB_32
        Me.btn_DBOpt.Location = New System.Drawing.Point(388, 304)
        Me.btn_DBOpt.Name = "btn_DBOpt"
    End Sub

End Class
