Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CDs))
        Me.LabelX25.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX25.ForeColor = System.Drawing.Color.Black
        Me.LabelX25.Location = New System.Drawing.Point(368, 3)
        Me.LabelX25.Name = "LabelX25"
        Me.LabelX25.Size = New System.Drawing.Size(104, 21)
        Me.LabelX25.TabIndex = 13
        Me.LabelX25.Text = "Aufbewahrungsort:"
        '
        'num_Info2_Kaufpreis
        '
        Me.num_Info2_Kaufpreis.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.num_Info2_Kaufpreis.AntiAlias = True
        Me.num_Info2_Kaufpreis.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Info2_Kaufpreis.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Info2_Kaufpreis.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Info2_Kaufpreis.ButtonClear.Visible = True
        Me.num_Info2_Kaufpreis.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Info2_Kaufpreis.DisplayFormat = "###########0.00"
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Info2_Kaufpreis, True)
        Me.num_Info2_Kaufpreis.Increment = 1.0R
        Me.num_Info2_Kaufpreis.Location = New System.Drawing.Point(103, 165)
        Me.num_Info2_Kaufpreis.MinValue = 0.0R
        Me.num_Info2_Kaufpreis.Name = "num_Info2_Kaufpreis"
        Me.num_Info2_Kaufpreis.ShowUpDown = True
        Me.num_Info2_Kaufpreis.Size = New System.Drawing.Size(117, 23)
        Me.num_Info2_Kaufpreis.TabIndex = 20
        Me.num_Info2_Kaufpreis.Value = 1.0R
        Me.num_Info2_Kaufpreis.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Info2_Kaufpreis.WatermarkText = "Kaufpreis"
        '
        'txt_Info2_EAN
        '
        Me.txt_Info2_EAN.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_EAN.Border.Class = "TextBoxBorder"
        Me.txt_Info2_EAN.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_EAN, True)
        Me.txt_Info2_EAN.Location = New System.Drawing.Point(103, 30)
        Me.txt_Info2_EAN.MaxLength = 100
        Me.txt_Info2_EAN.Name = "txt_Info2_EAN"
        Me.txt_Info2_EAN.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_EAN.TabIndex = 21
        Me.txt_Info2_EAN.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_EAN.WatermarkText = "EAN"
        '
        'txt_Info2_AufbewOrt
        '
        Me.txt_Info2_AufbewOrt.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_AufbewOrt.Border.Class = "TextBoxBorder"
        Me.txt_Info2_AufbewOrt.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_AufbewOrt, True)
        Me.txt_Info2_AufbewOrt.Location = New System.Drawing.Point(478, 3)
        Me.txt_Info2_AufbewOrt.MaxLength = 250
        Me.txt_Info2_AufbewOrt.Name = "txt_Info2_AufbewOrt"
        Me.txt_Info2_AufbewOrt.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_AufbewOrt.TabIndex = 22
        Me.txt_Info2_AufbewOrt.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_AufbewOrt.WatermarkText = "Aufbewahrungsort"
        '
        'txt_Info2_Herausgeber
        '
        Me.txt_Info2_Herausgeber.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Herausgeber.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Herausgeber.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Herausgeber, True)
        Me.txt_Info2_Herausgeber.Location = New System.Drawing.Point(103, 57)
        Me.txt_Info2_Herausgeber.MaxLength = 250
        Me.txt_Info2_Herausgeber.Name = "txt_Info2_Herausgeber"
        Me.txt_Info2_Herausgeber.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Herausgeber.TabIndex = 23
        Me.txt_Info2_Herausgeber.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Herausgeber.WatermarkText = "Herausgeber (Publisher)"
        '
        'txt_Info2_Studio
        '
        Me.txt_Info2_Studio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Studio.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Studio.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Studio, True)
        Me.txt_Info2_Studio.Location = New System.Drawing.Point(103, 84)
        Me.txt_Info2_Studio.MaxLength = 250
        Me.txt_Info2_Studio.Name = "txt_Info2_Studio"
        Me.txt_Info2_Studio.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Studio.TabIndex = 24
        Me.txt_Info2_Studio.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Studio.WatermarkText = "Studio"
        '
        'txt_Info2_Komponist
        '
        Me.txt_Info2_Komponist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Komponist.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Komponist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Komponist, True)
        Me.txt_Info2_Komponist.Location = New System.Drawing.Point(478, 57)
        Me.txt_Info2_Komponist.MaxLength = 250
        Me.txt_Info2_Komponist.Name = "txt_Info2_Komponist"
        Me.txt_Info2_Komponist.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Komponist.TabIndex = 25
        Me.txt_Info2_Komponist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Komponist.WatermarkText = "Komponist(en)"
        '
        'txt_Info2_Dirigent
        '
        Me.txt_Info2_Dirigent.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Dirigent.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Dirigent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Dirigent, True)
        Me.txt_Info2_Dirigent.Location = New System.Drawing.Point(478, 84)
        Me.txt_Info2_Dirigent.MaxLength = 250
        Me.txt_Info2_Dirigent.Name = "txt_Info2_Dirigent"
        Me.txt_Info2_Dirigent.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Dirigent.TabIndex = 26
        Me.txt_Info2_Dirigent.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Dirigent.WatermarkText = "Dirigent(en)"
        '
        'txt_Info2_Orchester
        '
        Me.txt_Info2_Orchester.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Orchester.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Orchester.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Orchester, True)
        Me.txt_Info2_Orchester.Location = New System.Drawing.Point(478, 111)
        Me.txt_Info2_Orchester.MaxLength = 250
        Me.txt_Info2_Orchester.Name = "txt_Info2_Orchester"
        Me.txt_Info2_Orchester.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Orchester.TabIndex = 27
        Me.txt_Info2_Orchester.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Orchester.WatermarkText = "Orchester"
        '
        'txt_Info2_Choere
        '
        Me.txt_Info2_Choere.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Choere.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Choere.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Choere, True)
        Me.txt_Info2_Choere.Location = New System.Drawing.Point(478, 138)
        Me.txt_Info2_Choere.MaxLength = 250
        Me.txt_Info2_Choere.Name = "txt_Info2_Choere"
        Me.txt_Info2_Choere.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Choere.TabIndex = 28
        Me.txt_Info2_Choere.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Choere.WatermarkText = "Chor/Chöre"
        '
        'txt_Info2_Solisten
        '
        Me.txt_Info2_Solisten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Solisten.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Solisten.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Solisten, True)
        Me.txt_Info2_Solisten.Location = New System.Drawing.Point(478, 165)
        Me.txt_Info2_Solisten.MaxLength = 250
        Me.txt_Info2_Solisten.Name = "txt_Info2_Solisten"
        Me.txt_Info2_Solisten.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Solisten.TabIndex = 29
        Me.txt_Info2_Solisten.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Solisten.WatermarkText = "Solist(en)"
        '
        'txt_Info2_Kaufdatum
        '
        Me.txt_Info2_Kaufdatum.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Kaufdatum.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Kaufdatum.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Info2_Kaufdatum.ButtonCustom.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Kaufdatum, True)
        Me.txt_Info2_Kaufdatum.Location = New System.Drawing.Point(103, 138)
        Me.txt_Info2_Kaufdatum.MaxLength = 250
        Me.txt_Info2_Kaufdatum.Name = "txt_Info2_Kaufdatum"
        Me.txt_Info2_Kaufdatum.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Kaufdatum.TabIndex = 30
        Me.txt_Info2_Kaufdatum.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Kaufdatum.WatermarkText = "Kaufdatum"
        '
        'txt_Info2_Bezugsquelle
        '
        Me.txt_Info2_Bezugsquelle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Info2_Bezugsquelle.Border.Class = "TextBoxBorder"
        Me.txt_Info2_Bezugsquelle.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info2_Bezugsquelle, True)
        Me.txt_Info2_Bezugsquelle.Location = New System.Drawing.Point(103, 192)
        Me.txt_Info2_Bezugsquelle.MaxLength = 250
        Me.txt_Info2_Bezugsquelle.Name = "txt_Info2_Bezugsquelle"
        Me.txt_Info2_Bezugsquelle.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info2_Bezugsquelle.TabIndex = 31
        Me.txt_Info2_Bezugsquelle.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info2_Bezugsquelle.WatermarkText = "Bezugsquelle (gekauft bei...)"
        '
        'TabItem_Weitere
        '
        Me.TabItem_Weitere.AttachedControl = Me.TabControlPanel5
        Me.TabItem_Weitere.Name = "TabItem_Weitere"
        Me.TabItem_Weitere.Text = "Mehr Infos"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.Panel_Allg_Player)
        Me.TabControlPanel3.Controls.Add(Me.lbl_BBTT)
        Me.TabControlPanel3.Controls.Add(Me.BubbleBar1)
        Me.TabControlPanel3.Controls.Add(Me.Panel1)
        Me.TabControlPanel3.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(734, 744)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.Style.GradientAngle = 90
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.TabItem_Allgemein
        '
        'Panel_Allg_Player
        '
        Me.Panel_Allg_Player.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Allg_Player.Controls.Add(Me.Panel8)
        Me.Panel_Allg_Player.Controls.Add(Me.Panel2)
        Me.Panel_Allg_Player.Controls.Add(Me.lbl_Allg_PlayingTitle)
        Me.Panel_Allg_Player.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Allg_Player.Location = New System.Drawing.Point(1, 543)
        Me.Panel_Allg_Player.Name = "Panel_Allg_Player"
        Me.Panel_Allg_Player.Padding = New System.Windows.Forms.Padding(32, 4, 8, 4)
        Me.Panel_Allg_Player.Size = New System.Drawing.Size(732, 200)
        Me.Panel_Allg_Player.TabIndex = 1
        Me.Panel_Allg_Player.Visible = False
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Panel_Allg_Lyric)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(100, 44)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(624, 152)
        Me.Panel8.TabIndex = 38
        '
        'Panel_Allg_Lyric
        '
        Me.Panel_Allg_Lyric.AutoScroll = True
        Me.Panel_Allg_Lyric.BackColor = System.Drawing.Color.Transparent
        Me.Panel_Allg_Lyric.Controls.Add(Me.txt_Allg_Lyric)
        Me.Panel_Allg_Lyric.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Allg_Lyric.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Allg_Lyric.MaximumSize = New System.Drawing.Size(8000, 150)
        Me.Panel_Allg_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.Panel_Allg_Lyric.Name = "Panel_Allg_Lyric"
        Me.Panel_Allg_Lyric.Size = New System.Drawing.Size(624, 150)
        Me.Panel_Allg_Lyric.TabIndex = 37
        '
        'txt_Allg_Lyric
        '
        Me.txt_Allg_Lyric.BackColor = System.Drawing.Color.AliceBlue
        Me.txt_Allg_Lyric.Border.Class = "TextBoxBorder"
        Me.txt_Allg_Lyric.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Allg_Lyric.Dock = System.Windows.Forms.DockStyle.Top
        Me.txt_Allg_Lyric.ForeColor = System.Drawing.Color.Black
        Me.txt_Allg_Lyric.Location = New System.Drawing.Point(0, 0)
        Me.txt_Allg_Lyric.MinimumSize = New System.Drawing.Size(80, 150)
        Me.txt_Allg_Lyric.Multiline = True
        Me.txt_Allg_Lyric.Name = "txt_Allg_Lyric"
        Me.txt_Allg_Lyric.ReadOnly = True
        Me.txt_Allg_Lyric.Size = New System.Drawing.Size(624, 150)
        Me.txt_Allg_Lyric.TabIndex = 0
        Me.txt_Allg_Lyric.WordWrap = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.pic_Allg_VU)
        Me.Panel2.Controls.Add(Me.btn_Allg_Stopp)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(32, 44)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(68, 152)
        Me.Panel2.TabIndex = 37
        '
        'pic_Allg_VU
        '
        Me.pic_Allg_VU.BackColor = System.Drawing.Color.AliceBlue
        Me.pic_Allg_VU.Dock = System.Windows.Forms.DockStyle.Top
        Me.pic_Allg_VU.Location = New System.Drawing.Point(0, 80)
        Me.pic_Allg_VU.MaximumSize = New System.Drawing.Size(60, 70)
        Me.pic_Allg_VU.MinimumSize = New System.Drawing.Size(60, 70)
        Me.pic_Allg_VU.Name = "pic_Allg_VU"
        Me.pic_Allg_VU.Size = New System.Drawing.Size(60, 70)
        Me.pic_Allg_VU.TabIndex = 34
        Me.pic_Allg_VU.TabStop = False
        '
        'btn_Allg_Stopp
        '
        Me.btn_Allg_Stopp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Allg_Stopp.BackColor = System.Drawing.Color.Transparent
        Me.btn_Allg_Stopp.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_Allg_Stopp.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_Allg_Stopp.FocusCuesEnabled = False
        Me.btn_Allg_Stopp.HotTrackingStyle = DevComponents.DotNetBar.eHotTrackingStyle.Image
        Me.btn_Allg_Stopp.HoverImage = My.Resources.Resources.Stopp7_Hot_55
        Me.btn_Allg_Stopp.Image = My.Resources.Resources.Stopp7_Normal_55
        Me.btn_Allg_Stopp.Location = New System.Drawing.Point(0, 0)
        Me.btn_Allg_Stopp.MaximumSize = New System.Drawing.Size(68, 80)
        Me.btn_Allg_Stopp.MinimumSize = New System.Drawing.Size(68, 80)
        Me.btn_Allg_Stopp.Name = "btn_Allg_Stopp"
        Me.btn_Allg_Stopp.PressedImage = My.Resources.Resources.Stopp7_Pressed_55
        Me.btn_Allg_Stopp.Size = New System.Drawing.Size(68, 80)
        Me.btn_Allg_Stopp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btn_Allg_Stopp.TabIndex = 0
        '
        'lbl_Allg_PlayingTitle
        '
        Me.lbl_Allg_PlayingTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Allg_PlayingTitle.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Allg_PlayingTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Allg_PlayingTitle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Allg_PlayingTitle.Location = New System.Drawing.Point(32, 4)
        Me.lbl_Allg_PlayingTitle.Name = "lbl_Allg_PlayingTitle"
        Me.lbl_Allg_PlayingTitle.Size = New System.Drawing.Size(692, 40)
        Me.lbl_Allg_PlayingTitle.TabIndex = 35
        Me.lbl_Allg_PlayingTitle.Text = "Hier der Titel"
        '
        'lbl_BBTT
        '
        Me.lbl_BBTT.BackColor = System.Drawing.Color.Transparent
        Me.lbl_BBTT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_BBTT.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_BBTT.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_BBTT.ForeColor = System.Drawing.Color.Black
        Me.lbl_BBTT.Location = New System.Drawing.Point(1, 499)
        Me.lbl_BBTT.Name = "lbl_BBTT"
        Me.lbl_BBTT.Size = New System.Drawing.Size(732, 44)
        Me.lbl_BBTT.TabIndex = 3
        Me.lbl_BBTT.Text = "lbl_BBTT"
        Me.lbl_BBTT.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_BBTT.WordWrap = True
        '
        'BubbleBar1
        '
        Me.BubbleBar1.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Far
        Me.BubbleBar1.AntiAlias = True
        Me.BubbleBar1.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar1.ButtonBackAreaStyle.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar1.ButtonBackAreaStyle.BorderBottomWidth = 1
        Me.BubbleBar1.ButtonBackAreaStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.BubbleBar1.ButtonBackAreaStyle.BorderLeftWidth = 1
        Me.BubbleBar1.ButtonBackAreaStyle.BorderRightWidth = 1
        Me.BubbleBar1.ButtonBackAreaStyle.BorderTopWidth = 1
        Me.BubbleBar1.ButtonBackAreaStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingBottom = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingLeft = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingRight = 3
        Me.BubbleBar1.ButtonBackAreaStyle.PaddingTop = 3
        Me.BubbleBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.BubbleBar1.ImageSizeNormal = New System.Drawing.Size(32, 32)
        Me.BubbleBar1.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BubbleBar1.Location = New System.Drawing.Point(1, 451)
        Me.BubbleBar1.MouseOverTabColors.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BubbleBar1.Name = "BubbleBar1"
        Me.BubbleBar1.SelectedTab = Me.BubbleBarTab1
        Me.BubbleBar1.SelectedTabColors.BorderColor = System.Drawing.Color.Black
        Me.BubbleBar1.Size = New System.Drawing.Size(732, 48)
        Me.BubbleBar1.TabIndex = 2
        Me.BubbleBar1.Tabs.Add(Me.BubbleBarTab1)
        Me.BubbleBar1.TabsVisible = False
        Me.BubbleBar1.Text = "BubbleBar1"
        '
        'BubbleBarTab1
        '
        Me.BubbleBarTab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BubbleBarTab1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.BubbleBarTab1.Buttons.AddRange(New DevComponents.DotNetBar.BubbleButton() {Me.btn_Allg_PlayJukebox, Me.btn_Allg_KopieGeraet, Me.btn_Allg_Brennen, Me.btn_Allg_iTunes, Me.btn_Allg_WMP, Me.btn_Allg_Export, Me.btn_Allg_Drucken, Me.btn_Allg_LoeschenMusik, Me.btn_Allg_LoeschenCD})
        Me.BubbleBarTab1.DarkBorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.BubbleBarTab1.LightBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BubbleBarTab1.Name = "BubbleBarTab1"
        Me.BubbleBarTab1.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.BubbleBarTab1.Text = "BubbleBarTab1"
        Me.BubbleBarTab1.TextColor = System.Drawing.Color.Black
        '
        'btn_Allg_PlayJukebox
        '
        Me.btn_Allg_PlayJukebox.Image = My.Resources.Resources.Jukebox_32
        Me.btn_Allg_PlayJukebox.ImageLarge = My.Resources.Resources.Jukebox_48
        Me.btn_Allg_PlayJukebox.Name = "btn_Allg_PlayJukebox"
        '
        'btn_Allg_KopieGeraet
        '
        Me.btn_Allg_KopieGeraet.Image = My.Resources.Resources.iPhone_als_Icon_32
        Me.btn_Allg_KopieGeraet.ImageLarge = My.Resources.Resources.iPhone_als_Icon_48
        Me.btn_Allg_KopieGeraet.Name = "btn_Allg_KopieGeraet"
        '
        'btn_Allg_Brennen
        '
        Me.btn_Allg_Brennen.Image = My.Resources.Resources.Brennen_32
        Me.btn_Allg_Brennen.ImageLarge = My.Resources.Resources.Brennen_48
        Me.btn_Allg_Brennen.Name = "btn_Allg_Brennen"
        '
        'btn_Allg_iTunes
        '
        Me.btn_Allg_iTunes.Image = My.Resources.Resources.iTunes_32
        Me.btn_Allg_iTunes.ImageLarge = My.Resources.Resources.iTunes_48
        Me.btn_Allg_iTunes.Name = "btn_Allg_iTunes"
        '
        'btn_Allg_WMP
        '
        Me.btn_Allg_WMP.Image = My.Resources.Resources.Windows_Media_Player_32
        Me.btn_Allg_WMP.ImageLarge = My.Resources.Resources.Windows_Media_Player_48
        Me.btn_Allg_WMP.Name = "btn_Allg_WMP"
        '
        'btn_Allg_Export
        '
        Me.btn_Allg_Export.Image = My.Resources.Resources.MP3_Datei_32
        Me.btn_Allg_Export.ImageLarge = My.Resources.Resources.MP3_Datei_48
        Me.btn_Allg_Export.Name = "btn_Allg_Export"
        '
        'btn_Allg_Drucken
        '
        Me.btn_Allg_Drucken.Image = My.Resources.Resources.Drucker_32
        Me.btn_Allg_Drucken.ImageLarge = My.Resources.Resources.Drucker_48
        Me.btn_Allg_Drucken.Name = "btn_Allg_Drucken"
        '
        'btn_Allg_LoeschenMusik
        '
        Me.btn_Allg_LoeschenMusik.Image = My.Resources.Resources.Loeschen_Musikdateien_32
        Me.btn_Allg_LoeschenMusik.ImageLarge = My.Resources.Resources.Loeschen_Musikdateien_48
        Me.btn_Allg_LoeschenMusik.Name = "btn_Allg_LoeschenMusik"
        '
        'btn_Allg_LoeschenCD
        '
        Me.btn_Allg_LoeschenCD.Image = My.Resources.Resources.Loeschen_CD_32
        Me.btn_Allg_LoeschenCD.ImageLarge = My.Resources.Resources.Loeschen_CD_48
        Me.btn_Allg_LoeschenCD.Name = "btn_Allg_LoeschenCD"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Grid_Allg_Titel)
        Me.Panel1.Controls.Add(Me.lbl_Allg_Albumname)
        Me.Panel1.Controls.Add(Me.img_Allg_Album)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.MaximumSize = New System.Drawing.Size(6000, 450)
        Me.Panel1.MinimumSize = New System.Drawing.Size(350, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(732, 450)
        Me.Panel1.TabIndex = 0
        '
        'Grid_Allg_Titel
        '
        Me.Grid_Allg_Titel.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.Grid_Allg_Titel.AllowEditing = False
        Me.Grid_Allg_Titel.BackColor = System.Drawing.Color.Transparent
        Me.Grid_Allg_Titel.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.Grid_Allg_Titel.ColumnInfo = "3,0,0,0,0,110,Columns:"
        Me.Grid_Allg_Titel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid_Allg_Titel.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.Grid_Allg_Titel.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.Grid_Allg_Titel.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Grid_Allg_Titel.ForeColor = System.Drawing.Color.Black
        Me.Grid_Allg_Titel.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.Grid_Allg_Titel.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.Grid_Allg_Titel.Location = New System.Drawing.Point(174, 80)
        Me.Grid_Allg_Titel.Name = "Grid_Allg_Titel"
        Me.Grid_Allg_Titel.Padding = New System.Windows.Forms.Padding(6)
        Me.Grid_Allg_Titel.Rows.Count = 3
        Me.Grid_Allg_Titel.Rows.DefaultSize = 22
        Me.Grid_Allg_Titel.Rows.Fixed = 0
        Me.Grid_Allg_Titel.Size = New System.Drawing.Size(558, 370)
        Me.Grid_Allg_Titel.StyleInfo = resources.GetString("Grid_Allg_Titel.StyleInfo")
        Me.Grid_Allg_Titel.TabIndex = 2
        Me.Grid_Allg_Titel.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
        '
        'lbl_Allg_Albumname
        '
        Me.lbl_Allg_Albumname.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Allg_Albumname.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Allg_Albumname.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Allg_Albumname.ForeColor = System.Drawing.Color.Black
        Me.lbl_Allg_Albumname.Location = New System.Drawing.Point(174, 0)
        Me.lbl_Allg_Albumname.Name = "lbl_Allg_Albumname"
        Me.lbl_Allg_Albumname.Size = New System.Drawing.Size(558, 80)
        Me.lbl_Allg_Albumname.TabIndex = 1
        Me.lbl_Allg_Albumname.Text = "Albumname"
        '
        'img_Allg_Album
        '
        Me.img_Allg_Album.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.img_Allg_Album.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.img_Allg_Album.Dock = System.Windows.Forms.DockStyle.Left
        Me.img_Allg_Album.Image = My.Resources.Resources.Kein_Cover_110
        Me.img_Allg_Album.Location = New System.Drawing.Point(0, 0)
        Me.img_Allg_Album.Name = "img_Allg_Album"
        Me.img_Allg_Album.Size = New System.Drawing.Size(174, 450)
        Me.img_Allg_Album.TabIndex = 0
        '
        'TabItem_Allgemein
        '
        Me.TabItem_Allgemein.AttachedControl = Me.TabControlPanel3
        Me.TabItem_Allgemein.Name = "TabItem_Allgemein"
        Me.TabItem_Allgemein.Text = "Allgemein"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.lbl_MCTT)
        Me.TabControlPanel2.Controls.Add(Me.BubbleBar2)
        Me.TabControlPanel2.Controls.Add(Me.Panel4)
        Me.TabControlPanel2.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(734, 744)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
            Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.Style.GradientAngle = 90
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.TabItem_MehrereCDs
        '
        'lbl_MCTT
        '
        Me.lbl_MCTT.BackColor = System.Drawing.Color.Transparent
        Me.lbl_MCTT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_MCTT.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_MCTT.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MCTT.ForeColor = System.Drawing.Color.Black
        Me.lbl_MCTT.Location = New System.Drawing.Point(1, 245)
        Me.lbl_MCTT.Name = "lbl_MCTT"
        Me.lbl_MCTT.Size = New System.Drawing.Size(732, 44)
        Me.lbl_MCTT.TabIndex = 5
        Me.lbl_MCTT.Text = "lbl_MCTT"
        Me.lbl_MCTT.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_MCTT.WordWrap = True
        '
        'BubbleBar2
        '
        Me.BubbleBar2.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Far
        Me.BubbleBar2.AntiAlias = True
        Me.BubbleBar2.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar2.ButtonBackAreaStyle.BackColor = System.Drawing.Color.Transparent
        Me.BubbleBar2.ButtonBackAreaStyle.BorderBottomWidth = 1
        Me.BubbleBar2.ButtonBackAreaStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.BubbleBar2.ButtonBackAreaStyle.BorderLeftWidth = 1
        Me.BubbleBar2.ButtonBackAreaStyle.BorderRightWidth = 1
        Me.BubbleBar2.ButtonBackAreaStyle.BorderTopWidth = 1
        Me.BubbleBar2.ButtonBackAreaStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.BubbleBar2.ButtonBackAreaStyle.PaddingBottom = 3
        Me.BubbleBar2.ButtonBackAreaStyle.PaddingLeft = 3
        Me.BubbleBar2.ButtonBackAreaStyle.PaddingRight = 3
        Me.BubbleBar2.ButtonBackAreaStyle.PaddingTop = 3
        Me.BubbleBar2.Dock = System.Windows.Forms.DockStyle.Top
        Me.BubbleBar2.ImageSizeNormal = New System.Drawing.Size(32, 32)
        Me.BubbleBar2.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.BubbleBar2.Location = New System.Drawing.Point(1, 197)
        Me.BubbleBar2.MouseOverTabColors.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BubbleBar2.Name = "BubbleBar2"
        Me.BubbleBar2.SelectedTab = Me.BubbleBarTab2
        Me.BubbleBar2.SelectedTabColors.BorderColor = System.Drawing.Color.Black
        Me.BubbleBar2.Size = New System.Drawing.Size(732, 48)
        Me.BubbleBar2.TabIndex = 4
        Me.BubbleBar2.Tabs.Add(Me.BubbleBarTab2)
        Me.BubbleBar2.TabsVisible = False
        Me.BubbleBar2.Text = "BubbleBar2"
        '
        'BubbleBarTab2
        '
        Me.BubbleBarTab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BubbleBarTab2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.BubbleBarTab2.Buttons.AddRange(New DevComponents.DotNetBar.BubbleButton() {Me.btn_2CDs_PlayJukebox, Me.btn_2CDs_Geraet, Me.btn_2CDs_Brennen, Me.btn_2CDs_iTunes, Me.btn_2CDs_WMP, Me.btn_2CDs_Export, Me.btn_2CDs_MusikLoeschen, Me.btn_2CDs_CDsLoeschen})
        Me.BubbleBarTab2.DarkBorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(105, Byte), Integer))
        Me.BubbleBarTab2.LightBorderColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BubbleBarTab2.Name = "BubbleBarTab2"
        Me.BubbleBarTab2.PredefinedColor = DevComponents.DotNetBar.eTabItemColor.Blue
        Me.BubbleBarTab2.Text = "BubbleBarTab1"
        Me.BubbleBarTab2.TextColor = System.Drawing.Color.Black
        '
        'btn_2CDs_PlayJukebox
        '
        Me.btn_2CDs_PlayJukebox.Image = My.Resources.Resources.Jukebox_32
    End Sub

End Class
