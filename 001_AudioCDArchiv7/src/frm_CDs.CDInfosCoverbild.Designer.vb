Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Forms-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Forms-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.LabelX4.TabIndex = 1
        Me.LabelX4.Text = "Interpret:"
        '
        'LabelX5
        '
        Me.LabelX5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX5.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX5.ForeColor = System.Drawing.Color.Black
        Me.LabelX5.Location = New System.Drawing.Point(23, 57)
        Me.LabelX5.Name = "LabelX5"
        Me.LabelX5.Size = New System.Drawing.Size(84, 21)
        Me.LabelX5.TabIndex = 2
        Me.LabelX5.Text = "Album:"
        '
        'LabelX6
        '
        Me.LabelX6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX6.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX6.ForeColor = System.Drawing.Color.Black
        Me.LabelX6.Location = New System.Drawing.Point(23, 84)
        Me.LabelX6.Name = "LabelX6"
        Me.LabelX6.Size = New System.Drawing.Size(84, 21)
        Me.LabelX6.TabIndex = 3
        Me.LabelX6.Text = "Veröffentlicht:"
        '
        'LabelX7
        '
        Me.LabelX7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX7.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX7.ForeColor = System.Drawing.Color.Black
        Me.LabelX7.Location = New System.Drawing.Point(23, 111)
        Me.LabelX7.Name = "LabelX7"
        Me.LabelX7.Size = New System.Drawing.Size(84, 21)
        Me.LabelX7.TabIndex = 4
        Me.LabelX7.Text = "Wertung:"
        '
        'LabelX8
        '
        Me.LabelX8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX8.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX8.ForeColor = System.Drawing.Color.Black
        Me.LabelX8.Location = New System.Drawing.Point(23, 138)
        Me.LabelX8.Name = "LabelX8"
        Me.LabelX8.Size = New System.Drawing.Size(84, 21)
        Me.LabelX8.TabIndex = 5
        Me.LabelX8.Text = "Ident-Nummer:"
        '
        'LabelX9
        '
        Me.LabelX9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX9.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX9.ForeColor = System.Drawing.Color.Black
        Me.LabelX9.Location = New System.Drawing.Point(23, 165)
        Me.LabelX9.Name = "LabelX9"
        Me.LabelX9.Size = New System.Drawing.Size(84, 21)
        Me.LabelX9.TabIndex = 6
        Me.LabelX9.Text = "CD-Nummer:"
        '
        'txt_Info1_Bezeichnung
        '
        Me.txt_Info1_Bezeichnung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Info1_Bezeichnung.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Info1_Bezeichnung.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Bezeichnung.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TableLayoutPanel_DoubleBuffered1.SetColumnSpan(Me.txt_Info1_Bezeichnung, 4)
        Me.txt_Info1_Bezeichnung.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Bezeichnung.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info1_Bezeichnung, True)
        Me.txt_Info1_Bezeichnung.Location = New System.Drawing.Point(113, 3)
        Me.txt_Info1_Bezeichnung.MaxLength = 250
        Me.txt_Info1_Bezeichnung.Name = "txt_Info1_Bezeichnung"
        Me.txt_Info1_Bezeichnung.Size = New System.Drawing.Size(594, 23)
        Me.txt_Info1_Bezeichnung.TabIndex = 7
        Me.txt_Info1_Bezeichnung.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Info1_Bezeichnung.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Bezeichnung.WatermarkText = "Bezeichnung des Albums"
        '
        'txt_Info1_Artist
        '
        Me.txt_Info1_Artist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Info1_Artist.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Info1_Artist.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Artist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Info1_Artist.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info1_Artist, True)
        Me.txt_Info1_Artist.Location = New System.Drawing.Point(113, 30)
        Me.txt_Info1_Artist.MaxLength = 250
        Me.txt_Info1_Artist.Name = "txt_Info1_Artist"
        Me.txt_Info1_Artist.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info1_Artist.TabIndex = 8
        Me.txt_Info1_Artist.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Info1_Artist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Artist.WatermarkText = "Interpret"
        '
        'txt_Info1_Album
        '
        Me.txt_Info1_Album.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Info1_Album.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Info1_Album.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Album.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Info1_Album.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info1_Album, True)
        Me.txt_Info1_Album.Location = New System.Drawing.Point(113, 57)
        Me.txt_Info1_Album.MaxLength = 250
        Me.txt_Info1_Album.Name = "txt_Info1_Album"
        Me.txt_Info1_Album.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info1_Album.TabIndex = 9
        Me.txt_Info1_Album.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Info1_Album.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Album.WatermarkText = "Album"
        '
        'txt_Info1_Veroeffentlicht
        '
        Me.txt_Info1_Veroeffentlicht.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Info1_Veroeffentlicht.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Info1_Veroeffentlicht.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Veroeffentlicht.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Info1_Veroeffentlicht.ButtonCustom.Visible = True
        Me.txt_Info1_Veroeffentlicht.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info1_Veroeffentlicht, True)
        Me.txt_Info1_Veroeffentlicht.Location = New System.Drawing.Point(113, 84)
        Me.txt_Info1_Veroeffentlicht.MaxLength = 250
        Me.txt_Info1_Veroeffentlicht.Name = "txt_Info1_Veroeffentlicht"
        Me.txt_Info1_Veroeffentlicht.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info1_Veroeffentlicht.TabIndex = 10
        Me.txt_Info1_Veroeffentlicht.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Info1_Veroeffentlicht.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Veroeffentlicht.WatermarkText = "Datum der Veröffentlichung des Albums"
        '
        'txt_Info1_Nummer1
        '
        Me.txt_Info1_Nummer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txt_Info1_Nummer1.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.txt_Info1_Nummer1.Border.Class = "TextBoxBorder"
        Me.txt_Info1_Nummer1.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Info1_Nummer1.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Info1_Nummer1, True)
        Me.txt_Info1_Nummer1.Location = New System.Drawing.Point(113, 138)
        Me.txt_Info1_Nummer1.MaxLength = 250
        Me.txt_Info1_Nummer1.Name = "txt_Info1_Nummer1"
        Me.txt_Info1_Nummer1.Size = New System.Drawing.Size(239, 23)
        Me.txt_Info1_Nummer1.TabIndex = 11
        Me.txt_Info1_Nummer1.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Info1_Nummer1.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Info1_Nummer1.WatermarkText = "Freie Nummer"
        '
        'cbo_Info1_Bewertung
        '
        Me.cbo_Info1_Bewertung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cbo_Info1_Bewertung.DisplayMember = "Text"
        Me.cbo_Info1_Bewertung.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Info1_Bewertung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_Info1_Bewertung.FocusCuesEnabled = False
        Me.cbo_Info1_Bewertung.ForeColor = System.Drawing.Color.Black
        Me.cbo_Info1_Bewertung.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Info1_Bewertung, True)
        Me.cbo_Info1_Bewertung.ItemHeight = 17
        Me.cbo_Info1_Bewertung.Location = New System.Drawing.Point(113, 111)
        Me.cbo_Info1_Bewertung.Name = "cbo_Info1_Bewertung"
        Me.cbo_Info1_Bewertung.Size = New System.Drawing.Size(239, 23)
        Me.cbo_Info1_Bewertung.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Info1_Bewertung.TabIndex = 13
        Me.cbo_Info1_Bewertung.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Info1_Bewertung.WatermarkText = "Bewertung"
        '
        'num_Info1_Nummer2
        '
        Me.num_Info1_Nummer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.num_Info1_Nummer2.AntiAlias = True
        '
        '
        '
        Me.num_Info1_Nummer2.BackColor = System.Drawing.Color.White
        Me.num_Info1_Nummer2.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Info1_Nummer2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Info1_Nummer2.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Info1_Nummer2.ButtonClear.Visible = True
        Me.num_Info1_Nummer2.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Info1_Nummer2.DisabledBackColor = System.Drawing.Color.White
        Me.num_Info1_Nummer2.DisabledForeColor = System.Drawing.Color.Black
        Me.num_Info1_Nummer2.DisplayFormat = "############"
        Me.num_Info1_Nummer2.ForeColor = System.Drawing.Color.Black
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Info1_Nummer2, True)
        Me.num_Info1_Nummer2.Increment = 1.0R
        Me.num_Info1_Nummer2.Location = New System.Drawing.Point(113, 165)
        Me.num_Info1_Nummer2.MinValue = 1.0R
        Me.num_Info1_Nummer2.Name = "num_Info1_Nummer2"
        Me.num_Info1_Nummer2.ShowUpDown = True
        Me.num_Info1_Nummer2.Size = New System.Drawing.Size(239, 23)
        Me.num_Info1_Nummer2.TabIndex = 17
        Me.num_Info1_Nummer2.Value = 1.0R
        Me.num_Info1_Nummer2.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Info1_Nummer2.WatermarkText = "Nummer (reine Zahl)"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel6.Controls.Add(Me.chk_Info1_Wunschliste)
        Me.Panel6.Controls.Add(Me.chk_Info1_inBesitz)
        Me.Panel6.Controls.Add(Me.chk_Info1_Sampler)
        Me.Panel6.Controls.Add(Me.chk_Info1_MaxiCD)
        Me.Panel6.Location = New System.Drawing.Point(468, 111)
        Me.Panel6.Name = "Panel6"
        Me.TableLayoutPanel_DoubleBuffered1.SetRowSpan(Me.Panel6, 4)
        Me.Panel6.Size = New System.Drawing.Size(239, 81)
        Me.Panel6.TabIndex = 24
        '
        'chk_Info1_Wunschliste
        '
        Me.chk_Info1_Wunschliste.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Info1_Wunschliste.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Info1_Wunschliste.FocusCuesEnabled = False
        Me.chk_Info1_Wunschliste.Location = New System.Drawing.Point(0, 60)
        Me.chk_Info1_Wunschliste.Name = "chk_Info1_Wunschliste"
        Me.chk_Info1_Wunschliste.Size = New System.Drawing.Size(239, 20)
        Me.chk_Info1_Wunschliste.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Info1_Wunschliste.TabIndex = 3
        Me.chk_Info1_Wunschliste.Text = "CD auf meine Wunschliste"
        Me.chk_Info1_Wunschliste.TextColor = System.Drawing.Color.Black
        '
        'chk_Info1_inBesitz
        '
        Me.chk_Info1_inBesitz.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Info1_inBesitz.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Info1_inBesitz.FocusCuesEnabled = False
        Me.chk_Info1_inBesitz.Location = New System.Drawing.Point(0, 40)
        Me.chk_Info1_inBesitz.Name = "chk_Info1_inBesitz"
        Me.chk_Info1_inBesitz.Size = New System.Drawing.Size(239, 20)
        Me.chk_Info1_inBesitz.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Info1_inBesitz.TabIndex = 2
        Me.chk_Info1_inBesitz.Text = "CD ist in meinem Besitz"
        Me.chk_Info1_inBesitz.TextColor = System.Drawing.Color.Black
        '
        'chk_Info1_Sampler
        '
        Me.chk_Info1_Sampler.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Info1_Sampler.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Info1_Sampler.FocusCuesEnabled = False
        Me.chk_Info1_Sampler.Location = New System.Drawing.Point(0, 20)
        Me.chk_Info1_Sampler.Name = "chk_Info1_Sampler"
        Me.chk_Info1_Sampler.Size = New System.Drawing.Size(239, 20)
        Me.chk_Info1_Sampler.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Info1_Sampler.TabIndex = 1
        Me.chk_Info1_Sampler.Text = "Sampler"
        Me.chk_Info1_Sampler.TextColor = System.Drawing.Color.Black
        '
        'chk_Info1_MaxiCD
        '
        Me.chk_Info1_MaxiCD.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Info1_MaxiCD.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Info1_MaxiCD.FocusCuesEnabled = False
        Me.chk_Info1_MaxiCD.Location = New System.Drawing.Point(0, 0)
        Me.chk_Info1_MaxiCD.Name = "chk_Info1_MaxiCD"
        Me.chk_Info1_MaxiCD.Size = New System.Drawing.Size(239, 20)
        Me.chk_Info1_MaxiCD.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Info1_MaxiCD.TabIndex = 0
        Me.chk_Info1_MaxiCD.Text = "Maxi-CD"
        Me.chk_Info1_MaxiCD.TextColor = System.Drawing.Color.Black
        '
        'lbl_Info1_SongsDauer
        '
        Me.lbl_Info1_SongsDauer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lbl_Info1_SongsDauer.BackColor = System.Drawing.Color.Ivory
        '
        '
        '
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_SongsDauer.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_Info1_SongsDauer.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbl_Info1_SongsDauer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Info1_SongsDauer.ForeColor = System.Drawing.Color.Black
        Me.lbl_Info1_SongsDauer.Location = New System.Drawing.Point(468, 84)
        Me.lbl_Info1_SongsDauer.Name = "lbl_Info1_SongsDauer"
        Me.lbl_Info1_SongsDauer.PaddingLeft = 1
        Me.lbl_Info1_SongsDauer.PaddingRight = 1
        Me.lbl_Info1_SongsDauer.Size = New System.Drawing.Size(239, 21)
        Me.lbl_Info1_SongsDauer.TabIndex = 23
        Me.lbl_Info1_SongsDauer.Text = "LabelX14"
        '
        'lbl_Info1_Kategorie
        '
        Me.lbl_Info1_Kategorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lbl_Info1_Kategorie.BackColor = System.Drawing.Color.Ivory
        '
        '
        '
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderBottomWidth = 1
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderLeftWidth = 1
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderRightWidth = 1
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.lbl_Info1_Kategorie.BackgroundStyle.BorderTopWidth = 1
        Me.lbl_Info1_Kategorie.BackgroundStyle.Class = "TextBoxBorder"
        Me.lbl_Info1_Kategorie.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_Info1_Kategorie.ForeColor = System.Drawing.Color.Black
        Me.lbl_Info1_Kategorie.Location = New System.Drawing.Point(468, 57)
        Me.lbl_Info1_Kategorie.Name = "lbl_Info1_Kategorie"
        Me.lbl_Info1_Kategorie.PaddingLeft = 1
        Me.lbl_Info1_Kategorie.PaddingRight = 1
        Me.lbl_Info1_Kategorie.Size = New System.Drawing.Size(239, 21)
        Me.lbl_Info1_Kategorie.TabIndex = 21
        Me.lbl_Info1_Kategorie.Text = "LabelX12"
        '
        'cbo_Info1_Genre
        '
        Me.cbo_Info1_Genre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cbo_Info1_Genre.DisplayMember = "Text"
        Me.cbo_Info1_Genre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Info1_Genre.FocusCuesEnabled = False
        Me.cbo_Info1_Genre.ForeColor = System.Drawing.Color.Black
        Me.cbo_Info1_Genre.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Info1_Genre, True)
        Me.cbo_Info1_Genre.ItemHeight = 17
        Me.cbo_Info1_Genre.Location = New System.Drawing.Point(468, 30)
        Me.cbo_Info1_Genre.MaxLength = 250
        Me.cbo_Info1_Genre.Name = "cbo_Info1_Genre"
        Me.cbo_Info1_Genre.Size = New System.Drawing.Size(239, 23)
        Me.cbo_Info1_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cbo_Info1_Genre.TabIndex = 19
        Me.cbo_Info1_Genre.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Info1_Genre.WatermarkText = "Genre"
        '
        'LabelX13
        '
        Me.LabelX13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX13.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX13.ForeColor = System.Drawing.Color.Black
        Me.LabelX13.Location = New System.Drawing.Point(378, 84)
        Me.LabelX13.Name = "LabelX13"
        Me.LabelX13.Size = New System.Drawing.Size(84, 21)
        Me.LabelX13.TabIndex = 22
        Me.LabelX13.Text = "Songs/Dauer:"
        '
        'LabelX11
        '
        Me.LabelX11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX11.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX11.ForeColor = System.Drawing.Color.Black
        Me.LabelX11.Location = New System.Drawing.Point(378, 57)
        Me.LabelX11.Name = "LabelX11"
        Me.LabelX11.Size = New System.Drawing.Size(84, 21)
        Me.LabelX11.TabIndex = 20
        Me.LabelX11.Text = "Kategorie:"
        '
        'LabelX10
        '
        Me.LabelX10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX10.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX10.ForeColor = System.Drawing.Color.Black
        Me.LabelX10.Location = New System.Drawing.Point(378, 30)
        Me.LabelX10.Name = "LabelX10"
        Me.LabelX10.Size = New System.Drawing.Size(84, 21)
        Me.LabelX10.TabIndex = 18
        Me.LabelX10.Text = "Genre:"
        '
        'TabItem_CDInfos
        '
        Me.TabItem_CDInfos.AttachedControl = Me.TabControlPanel4
        Me.TabItem_CDInfos.Name = "TabItem_CDInfos"
        Me.TabItem_CDInfos.Text = "CD-Infos und Titel"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.LabelX1)
        Me.TabControlPanel1.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(734, 744)
        '
        '
        '
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.Style.GradientAngle = 90
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.TabItem_KeineCD
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.ForeColor = System.Drawing.Color.Black
        Me.LabelX1.Location = New System.Drawing.Point(24, 32)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(188, 40)
        Me.LabelX1.TabIndex = 0
        Me.LabelX1.Text = "Keine CD ausgewählt"
        '
        'TabItem_KeineCD
        '
        Me.TabItem_KeineCD.AttachedControl = Me.TabControlPanel1
        Me.TabItem_KeineCD.Name = "TabItem_KeineCD"
        Me.TabItem_KeineCD.Text = "Keine"
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.Controls.Add(Me.lbl_CVTT)
        Me.TabControlPanel7.Controls.Add(Me.BubbleBar3)
        Me.TabControlPanel7.Controls.Add(Me.img_Cover_BigCover)
        Me.TabControlPanel7.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel7.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(734, 744)
        '
        '
        '
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.Style.GradientAngle = 90
        Me.TabControlPanel7.TabIndex = 7
        Me.TabControlPanel7.TabItem = Me.TabItem_Coverbild
        '
        'lbl_CVTT
        '
        Me.lbl_CVTT.BackColor = System.Drawing.Color.Transparent
        Me.lbl_CVTT.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lbl_CVTT.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_CVTT.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CVTT.ForeColor = System.Drawing.Color.Black
        Me.lbl_CVTT.Location = New System.Drawing.Point(1, 519)
        Me.lbl_CVTT.Name = "lbl_CVTT"
        Me.lbl_CVTT.Size = New System.Drawing.Size(732, 44)
        Me.lbl_CVTT.TabIndex = 7
        Me.lbl_CVTT.Text = "lbl_CVTT"
        Me.lbl_CVTT.TextAlignment = System.Drawing.StringAlignment.Center
        Me.lbl_CVTT.WordWrap = True
        '
        'BubbleBar3
        '
        Me.BubbleBar3.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Bottom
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
        Me.BubbleBar3.Location = New System.Drawing.Point(1, 471)
        Me.BubbleBar3.MouseOverTabColors.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BubbleBar3.Name = "BubbleBar3"
        Me.BubbleBar3.SelectedTab = Me.BubbleBarTab3
        Me.BubbleBar3.SelectedTabColors.BorderColor = System.Drawing.Color.Black
        Me.BubbleBar3.Size = New System.Drawing.Size(732, 48)
        Me.BubbleBar3.TabIndex = 6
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
        'img_Cover_BigCover
        '
        Me.img_Cover_BigCover.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.img_Cover_BigCover.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.img_Cover_BigCover.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.img_Cover_BigCover.Dock = System.Windows.Forms.DockStyle.Top
        Me.img_Cover_BigCover.Image = My.Resources.Resources.Kein_Cover_110
        Me.img_Cover_BigCover.Location = New System.Drawing.Point(1, 1)
        Me.img_Cover_BigCover.Name = "img_Cover_BigCover"
        Me.img_Cover_BigCover.Size = New System.Drawing.Size(732, 470)
        Me.img_Cover_BigCover.TabIndex = 0
        '
        'TabItem_Coverbild
        '
        Me.TabItem_Coverbild.AttachedControl = Me.TabControlPanel7
        Me.TabItem_Coverbild.Name = "TabItem_Coverbild"
        Me.TabItem_Coverbild.Text = "Cover Bild"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.Panel_Ausgeliehen)
        Me.TabControlPanel6.Controls.Add(Me.Panel_Verliehen)
        Me.TabControlPanel6.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(734, 744)
        '
        '
        '
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.Style.GradientAngle = 90
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.TabItem_Leihen
        '
        'Panel_Ausgeliehen
        '
        Me.Panel_Ausgeliehen.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Ausgeliehen.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Panel_Ausgeliehen.Controls.Add(Me.TableLayoutPanel_DoubleBuffered4)
        Me.Panel_Ausgeliehen.DisabledBackColor = System.Drawing.Color.Empty
        Me.Panel_Ausgeliehen.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Ausgeliehen.ExpandOnTitleClick = True
        Me.Panel_Ausgeliehen.HideControlsWhenCollapsed = True
        Me.Panel_Ausgeliehen.Location = New System.Drawing.Point(1, 248)
        Me.Panel_Ausgeliehen.Name = "Panel_Ausgeliehen"
        Me.Panel_Ausgeliehen.Size = New System.Drawing.Size(732, 247)
        '
        '
        '
        Me.Panel_Ausgeliehen.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Ausgeliehen.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Ausgeliehen.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Ausgeliehen.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Ausgeliehen.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Ausgeliehen.Style.GradientAngle = 90
        Me.Panel_Ausgeliehen.TabIndex = 1
        Me.Panel_Ausgeliehen.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Ausgeliehen.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Ausgeliehen.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Ausgeliehen.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Ausgeliehen.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Ausgeliehen.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Ausgeliehen.TitleStyle.GradientAngle = 90
        Me.Panel_Ausgeliehen.TitleText = "CD ausgeliehen von..."
        '
        'TableLayoutPanel_DoubleBuffered4
        '
        Me.TableLayoutPanel_DoubleBuffered4.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel_DoubleBuffered4.ColumnCount = 3
        Me.TableLayoutPanel_DoubleBuffered4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel_DoubleBuffered4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_DoubleBuffered4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.chk_Ausleih_Ausgeliehen, 0, 0)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.LabelX31, 0, 1)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.LabelX32, 0, 2)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.LabelX33, 0, 3)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.txt_Ausleih_Von, 2, 0)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.txt_Ausleih_Notiz, 2, 3)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.dtp_Ausleih_Datum, 2, 1)
        Me.TableLayoutPanel_DoubleBuffered4.Controls.Add(Me.dtp_Ausleih_Rueckgabe, 2, 2)
        Me.TableLayoutPanel_DoubleBuffered4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_DoubleBuffered4.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel_DoubleBuffered4.Name = "TableLayoutPanel_DoubleBuffered4"
        Me.TableLayoutPanel_DoubleBuffered4.RowCount = 4
        Me.TableLayoutPanel_DoubleBuffered4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_DoubleBuffered4.Size = New System.Drawing.Size(732, 221)
        Me.TableLayoutPanel_DoubleBuffered4.TabIndex = 3
        '
        'chk_Ausleih_Ausgeliehen
        '
        Me.chk_Ausleih_Ausgeliehen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.chk_Ausleih_Ausgeliehen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Ausleih_Ausgeliehen.FocusCuesEnabled = False
        Me.chk_Ausleih_Ausgeliehen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Ausleih_Ausgeliehen.Location = New System.Drawing.Point(3, 3)
        Me.chk_Ausleih_Ausgeliehen.Name = "chk_Ausleih_Ausgeliehen"
        Me.chk_Ausleih_Ausgeliehen.Size = New System.Drawing.Size(244, 21)
        Me.chk_Ausleih_Ausgeliehen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Ausleih_Ausgeliehen.TabIndex = 1
        Me.chk_Ausleih_Ausgeliehen.Text = "Diese CD habe ich ausgeliehen von:"
        Me.chk_Ausleih_Ausgeliehen.TextColor = System.Drawing.Color.Black
        '
        'LabelX31
        '
        Me.LabelX31.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX31.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX31.ForeColor = System.Drawing.Color.Black
        Me.LabelX31.Location = New System.Drawing.Point(3, 30)
        Me.LabelX31.Name = "LabelX31"
        Me.LabelX31.Size = New System.Drawing.Size(244, 21)
        Me.LabelX31.TabIndex = 2
        Me.LabelX31.Text = "Ausgeliehen am:"
        Me.LabelX31.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX32
        '
        Me.LabelX32.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LabelX32.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX32.ForeColor = System.Drawing.Color.Black
        Me.LabelX32.Location = New System.Drawing.Point(3, 57)
    End Sub

End Class
