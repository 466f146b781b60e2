Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Vom Designer generierter Code"

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'btn_TitelvorschlagOnline2
        '
        Me.btn_TitelvorschlagOnline2.Size = New System.Drawing.Size(179, 28)
        Me.btn_TitelvorschlagOnline2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_TitelvorschlagOnline2.TabIndex = 23
        Me.btn_TitelvorschlagOnline2.Text = "Vorschläge <b>online</b> suchen..."
        '
        'txt_Tag_Orchester
        '
        Me.txt_Tag_Orchester.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Orchester.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Orchester.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Orchester, True)
        Me.txt_Tag_Orchester.Location = New System.Drawing.Point(2, 188)
        Me.txt_Tag_Orchester.Name = "txt_Tag_Orchester"
        Me.txt_Tag_Orchester.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Orchester.TabIndex = 22
        Me.txt_Tag_Orchester.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Orchester.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Orchester.WatermarkText = "Orchester"
        '
        'txt_Tag_Dirigent
        '
        Me.txt_Tag_Dirigent.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Dirigent.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Dirigent.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Dirigent, True)
        Me.txt_Tag_Dirigent.Location = New System.Drawing.Point(2, 165)
        Me.txt_Tag_Dirigent.Name = "txt_Tag_Dirigent"
        Me.txt_Tag_Dirigent.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Dirigent.TabIndex = 21
        Me.txt_Tag_Dirigent.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Dirigent.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Dirigent.WatermarkText = "Dirigent"
        '
        'txt_Tag_Komponist
        '
        Me.txt_Tag_Komponist.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Komponist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Komponist.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Komponist, True)
        Me.txt_Tag_Komponist.Location = New System.Drawing.Point(2, 142)
        Me.txt_Tag_Komponist.Name = "txt_Tag_Komponist"
        Me.txt_Tag_Komponist.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Komponist.TabIndex = 20
        Me.txt_Tag_Komponist.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Komponist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Komponist.WatermarkText = "Komponist"
        '
        'num_Tag_Jahr
        '
        Me.num_Tag_Jahr.AntiAlias = True
        Me.num_Tag_Jahr.BackColor = System.Drawing.Color.White
        Me.num_Tag_Jahr.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Tag_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Tag_Jahr.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Tag_Jahr.ButtonClear.Visible = True
        Me.num_Tag_Jahr.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Tag_Jahr.DisplayFormat = "############"
        Me.num_Tag_Jahr.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Tag_Jahr, True)
        Me.num_Tag_Jahr.Increment = 1.0R
        Me.num_Tag_Jahr.Location = New System.Drawing.Point(2, 119)
        Me.num_Tag_Jahr.MaxValue = 2999.0R
        Me.num_Tag_Jahr.MinValue = 1.0R
        Me.num_Tag_Jahr.Name = "num_Tag_Jahr"
        Me.num_Tag_Jahr.ShowUpDown = True
        Me.num_Tag_Jahr.Size = New System.Drawing.Size(179, 23)
        Me.num_Tag_Jahr.TabIndex = 18
        Me.num_Tag_Jahr.Value = 1.0R
        Me.num_Tag_Jahr.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Tag_Jahr.WatermarkText = "Jahr"
        '
        'num_Tag_Track
        '
        Me.num_Tag_Track.AntiAlias = True
        Me.num_Tag_Track.BackColor = System.Drawing.Color.White
        Me.num_Tag_Track.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Tag_Track.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Tag_Track.ButtonClear.Image = My.Resources.Resources.Loeschen_16
        Me.num_Tag_Track.ButtonClear.Visible = True
        Me.num_Tag_Track.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.num_Tag_Track.DisplayFormat = "############"
        Me.num_Tag_Track.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Tag_Track, True)
        Me.num_Tag_Track.Increment = 1.0R
        Me.num_Tag_Track.Location = New System.Drawing.Point(2, 96)
        Me.num_Tag_Track.MaxValue = 99.0R
        Me.num_Tag_Track.MinValue = 1.0R
        Me.num_Tag_Track.Name = "num_Tag_Track"
        Me.num_Tag_Track.ShowUpDown = True
        Me.num_Tag_Track.Size = New System.Drawing.Size(179, 23)
        Me.num_Tag_Track.TabIndex = 17
        Me.num_Tag_Track.Value = 1.0R
        Me.num_Tag_Track.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_Tag_Track.WatermarkText = "Track (1...99)"
        '
        'cbo_Tag_Genre
        '
        Me.cbo_Tag_Genre.DisplayMember = "Text"
        Me.cbo_Tag_Genre.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbo_Tag_Genre.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbo_Tag_Genre.FocusCuesEnabled = False
        Me.cbo_Tag_Genre.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cbo_Tag_Genre, True)
        Me.cbo_Tag_Genre.ItemHeight = 17
        Me.cbo_Tag_Genre.Location = New System.Drawing.Point(2, 73)
        Me.cbo_Tag_Genre.MaxLength = 230
        Me.cbo_Tag_Genre.Name = "cbo_Tag_Genre"
        Me.cbo_Tag_Genre.Size = New System.Drawing.Size(179, 23)
        Me.cbo_Tag_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.cbo_Tag_Genre.TabIndex = 3
        Me.cbo_Tag_Genre.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.cbo_Tag_Genre.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbo_Tag_Genre.WatermarkText = "Genre"
        '
        'txt_Tag_Title
        '
        Me.txt_Tag_Title.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Title.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Title.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Title, True)
        Me.txt_Tag_Title.Location = New System.Drawing.Point(2, 50)
        Me.txt_Tag_Title.Name = "txt_Tag_Title"
        Me.txt_Tag_Title.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Title.TabIndex = 2
        Me.txt_Tag_Title.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Title.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Title.WatermarkText = "Titel"
        '
        'txt_Tag_Artist
        '
        Me.txt_Tag_Artist.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Artist.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Artist.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Artist, True)
        Me.txt_Tag_Artist.Location = New System.Drawing.Point(2, 27)
        Me.txt_Tag_Artist.Name = "txt_Tag_Artist"
        Me.txt_Tag_Artist.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Artist.TabIndex = 1
        Me.txt_Tag_Artist.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Artist.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Artist.WatermarkText = "Interpret"
        '
        'txt_Tag_Album
        '
        Me.txt_Tag_Album.Border.Class = "TextBoxBorder"
        Me.txt_Tag_Album.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txt_Tag_Album.Dock = System.Windows.Forms.DockStyle.Top
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Tag_Album, True)
        Me.txt_Tag_Album.Location = New System.Drawing.Point(2, 4)
        Me.txt_Tag_Album.Name = "txt_Tag_Album"
        Me.txt_Tag_Album.Size = New System.Drawing.Size(179, 23)
        Me.txt_Tag_Album.TabIndex = 0
        Me.txt_Tag_Album.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Tag_Album.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Tag_Album.WatermarkText = "Album"
        '
        'Panel_MehrfachTag
        '
        Me.Panel_MehrfachTag.BackColor = System.Drawing.Color.Transparent
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Comment)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Orchester)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Dirigent)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Komponist)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Jahr)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Track)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Genre)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Title)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Artist)
        Me.Panel_MehrfachTag.Controls.Add(Me.chk_Tag_Album)
        Me.Panel_MehrfachTag.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_MehrfachTag.Location = New System.Drawing.Point(76, 384)
        Me.Panel_MehrfachTag.Name = "Panel_MehrfachTag"
        Me.Panel_MehrfachTag.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.Panel_MehrfachTag.Size = New System.Drawing.Size(88, 259)
        Me.Panel_MehrfachTag.TabIndex = 5
        '
        'chk_Tag_Comment
        '
        Me.chk_Tag_Comment.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Comment.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Comment.FocusCuesEnabled = False
        Me.chk_Tag_Comment.Location = New System.Drawing.Point(4, 211)
        Me.chk_Tag_Comment.Name = "chk_Tag_Comment"
        Me.chk_Tag_Comment.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Comment.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_Tag_Comment.TabIndex = 6
        Me.chk_Tag_Comment.Text = "Kommentar:"
        Me.chk_Tag_Comment.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Orchester
        '
        Me.chk_Tag_Orchester.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Orchester.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Orchester.FocusCuesEnabled = False
        Me.chk_Tag_Orchester.Location = New System.Drawing.Point(4, 188)
        Me.chk_Tag_Orchester.Name = "chk_Tag_Orchester"
        Me.chk_Tag_Orchester.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Orchester.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_Tag_Orchester.TabIndex = 9
        Me.chk_Tag_Orchester.Text = "Orchester:"
        Me.chk_Tag_Orchester.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Dirigent
        '
        Me.chk_Tag_Dirigent.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Dirigent.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Dirigent.FocusCuesEnabled = False
        Me.chk_Tag_Dirigent.Location = New System.Drawing.Point(4, 165)
        Me.chk_Tag_Dirigent.Name = "chk_Tag_Dirigent"
        Me.chk_Tag_Dirigent.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Dirigent.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_Tag_Dirigent.TabIndex = 8
        Me.chk_Tag_Dirigent.Text = "Dirigent:"
        Me.chk_Tag_Dirigent.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Komponist
        '
        Me.chk_Tag_Komponist.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Komponist.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Komponist.FocusCuesEnabled = False
        Me.chk_Tag_Komponist.Location = New System.Drawing.Point(4, 142)
        Me.chk_Tag_Komponist.Name = "chk_Tag_Komponist"
        Me.chk_Tag_Komponist.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Komponist.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.chk_Tag_Komponist.TabIndex = 7
        Me.chk_Tag_Komponist.Text = "Komponist:"
        Me.chk_Tag_Komponist.TextColor = System.Drawing.Color.Black
        '
        'chk_Tag_Jahr
        '
        Me.chk_Tag_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Tag_Jahr.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_Tag_Jahr.FocusCuesEnabled = False
        Me.chk_Tag_Jahr.Location = New System.Drawing.Point(4, 119)
        Me.chk_Tag_Jahr.Name = "chk_Tag_Jahr"
        Me.chk_Tag_Jahr.Size = New System.Drawing.Size(84, 23)
        Me.chk_Tag_Jahr.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.chk_Tag_Track.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.chk_Tag_Genre.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.chk_Tag_Title.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.chk_Tag_Artist.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.chk_Tag_Album.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.Panel_EinzelTag.Size = New System.Drawing.Size(76, 259)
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
        Me.BubbleBar3.Alignment = DevComponents.DotNetBar.eBubbleButtonAlignment.Far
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
        Me.Panel4.Location = New System.Drawing.Point(0, 643)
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
        Me.btn_Tag_Abbrechen.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_Tag_Abbrechen.FocusCuesEnabled = False
        Me.btn_Tag_Abbrechen.Location = New System.Drawing.Point(128, 4)
        Me.btn_Tag_Abbrechen.Name = "btn_Tag_Abbrechen"
        Me.btn_Tag_Abbrechen.Size = New System.Drawing.Size(80, 28)
        Me.btn_Tag_Abbrechen.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Me.btn_Tag_Abbrechen.TabIndex = 1
        Me.btn_Tag_Abbrechen.Text = "Abbrechen"
        '
        'btn_Tag_Apply
        '
        Me.btn_Tag_Apply.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btn_Tag_Apply.ColorTable = DevComponents.DotNetBar.eButtonColor.Flat
        Me.btn_Tag_Apply.FocusCuesEnabled = False
        Me.btn_Tag_Apply.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tag_Apply.Location = New System.Drawing.Point(8, 4)
        Me.btn_Tag_Apply.Name = "btn_Tag_Apply"
        Me.btn_Tag_Apply.Size = New System.Drawing.Size(112, 28)
        Me.btn_Tag_Apply.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.ProgressBar1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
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
        Me.lbl_Info_KeinBildMoeglich.Text = "Cover-Bilder können nur in den Datiformaten <b>mp3, wma, m4a</b> und <b>mp4</b> ge" & _
            "speichert werden.<br/><br/>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Das speichern von Cover-Bilde" & _
            "rn in den gewählten Musik-Dateiformaten ist nicht möglich."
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
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.ExpandableSplitter1.Expandable = False
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(61, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground2
        Me.ExpandableSplitter1.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(37, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(132, Byte), Integer), CType(CType(146, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(300, 32)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(6, 886)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Mozilla
        Me.ExpandableSplitter1.TabIndex = 22
        Me.ExpandableSplitter1.TabStop = False
        '
        'Panel_Filter
        '
        Me.Panel_Filter.Controls.Add(Me.Tree1)
        Me.Panel_Filter.Controls.Add(Me.RibbonBar3)
        Me.Panel_Filter.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Filter.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Filter.MaximumSize = New System.Drawing.Size(800, 5000)
        Me.Panel_Filter.MinimumSize = New System.Drawing.Size(300, 50)
        Me.Panel_Filter.Name = "Panel_Filter"
    End Sub

#End Region

End Class
