#Region " Imports "

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports AudioCDArchiv7.Tools
Imports AudioCDArchiv7.frm_Main

#End Region

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()

        '
        'LabelX32
        '
        Me.LabelX32.Name = "LabelX32"
        Me.LabelX32.Size = New System.Drawing.Size(244, 21)
        Me.LabelX32.TabIndex = 3
        Me.LabelX32.Text = "Zurückgeben am:"
        Me.LabelX32.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX33
        '
        Me.LabelX33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX33.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX33.ForeColor = System.Drawing.Color.Black
        Me.LabelX33.Location = New System.Drawing.Point(3, 84)
        Me.LabelX33.Name = "LabelX33"
        Me.LabelX33.Size = New System.Drawing.Size(244, 21)
        Me.LabelX33.TabIndex = 4
        Me.LabelX33.Text = "Notiz:"
        Me.LabelX33.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txt_Ausleih_Von
        '
        Me.txt_Ausleih_Von.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Ausleih_Von.Border.Class = "TextBoxBorder"
        Me.txt_Ausleih_Von.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Ausleih_Von, True)
        Me.txt_Ausleih_Von.Location = New System.Drawing.Point(263, 3)
        Me.txt_Ausleih_Von.MaxLength = 250
        Me.txt_Ausleih_Von.Name = "txt_Ausleih_Von"
        Me.txt_Ausleih_Von.Size = New System.Drawing.Size(466, 23)
        Me.txt_Ausleih_Von.TabIndex = 5
        Me.txt_Ausleih_Von.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Ausleih_Von.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Ausleih_Von.WatermarkText = "Name der Person, von der Sie diese CD ausgeliehen haben"
        '
        'txt_Ausleih_Notiz
        '
        Me.txt_Ausleih_Notiz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Ausleih_Notiz.Border.Class = "TextBoxBorder"
        Me.txt_Ausleih_Notiz.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Ausleih_Notiz, True)
        Me.txt_Ausleih_Notiz.Location = New System.Drawing.Point(263, 84)
        Me.txt_Ausleih_Notiz.Multiline = True
        Me.txt_Ausleih_Notiz.Name = "txt_Ausleih_Notiz"
        Me.txt_Ausleih_Notiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Ausleih_Notiz.Size = New System.Drawing.Size(466, 134)
        Me.txt_Ausleih_Notiz.TabIndex = 6
        Me.txt_Ausleih_Notiz.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Ausleih_Notiz.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Ausleih_Notiz.WatermarkText = "Notiz"
        '
        'dtp_Ausleih_Datum
        '
        Me.dtp_Ausleih_Datum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtp_Ausleih_Datum.AntiAlias = True
        '
        '
        '
        Me.dtp_Ausleih_Datum.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtp_Ausleih_Datum.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtp_Ausleih_Datum.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtp_Ausleih_Datum.ButtonDropDown.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.dtp_Ausleih_Datum, True)
        Me.dtp_Ausleih_Datum.IsPopupCalendarOpen = False
        Me.dtp_Ausleih_Datum.Location = New System.Drawing.Point(263, 30)
        '
        '
        '
        '
        '
        '
        Me.dtp_Ausleih_Datum.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Ausleih_Datum.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtp_Ausleih_Datum.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Datum.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtp_Ausleih_Datum.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtp_Ausleih_Datum.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Datum.MonthCalendar.DisplayMonth = New Date(2009, 5, 1, 0, 0, 0, 0)
        Me.dtp_Ausleih_Datum.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtp_Ausleih_Datum.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtp_Ausleih_Datum.MonthCalendar.MaxSelectionCount = 1
        Me.dtp_Ausleih_Datum.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Ausleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtp_Ausleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Ausleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtp_Ausleih_Datum.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Datum.MonthCalendar.ShowWeekNumbers = True
        Me.dtp_Ausleih_Datum.MonthCalendar.TodayButtonVisible = True
        Me.dtp_Ausleih_Datum.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtp_Ausleih_Datum.Name = "dtp_Ausleih_Datum"
        Me.dtp_Ausleih_Datum.Size = New System.Drawing.Size(113, 23)
        Me.dtp_Ausleih_Datum.TabIndex = 7
        '
        'dtp_Ausleih_Rueckgabe
        '
        Me.dtp_Ausleih_Rueckgabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtp_Ausleih_Rueckgabe.AntiAlias = True
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtp_Ausleih_Rueckgabe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtp_Ausleih_Rueckgabe.ButtonDropDown.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.dtp_Ausleih_Rueckgabe, True)
        Me.dtp_Ausleih_Rueckgabe.IsPopupCalendarOpen = False
        Me.dtp_Ausleih_Rueckgabe.Location = New System.Drawing.Point(263, 57)
        '
        '
        '
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.DisplayMonth = New Date(2009, 5, 1, 0, 0, 0, 0)
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.MaxSelectionCount = 1
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.ShowWeekNumbers = True
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.TodayButtonVisible = True
        Me.dtp_Ausleih_Rueckgabe.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtp_Ausleih_Rueckgabe.Name = "dtp_Ausleih_Rueckgabe"
        Me.dtp_Ausleih_Rueckgabe.Size = New System.Drawing.Size(113, 23)
        Me.dtp_Ausleih_Rueckgabe.TabIndex = 8
        '
        'Panel_Verliehen
        '
        Me.Panel_Verliehen.CanvasColor = System.Drawing.SystemColors.Control
        Me.Panel_Verliehen.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Panel_Verliehen.Controls.Add(Me.TableLayoutPanel_DoubleBuffered3)
        Me.Panel_Verliehen.DisabledBackColor = System.Drawing.Color.Empty
        Me.Panel_Verliehen.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Verliehen.ExpandOnTitleClick = True
        Me.Panel_Verliehen.HideControlsWhenCollapsed = True
        Me.Panel_Verliehen.Location = New System.Drawing.Point(1, 1)
        Me.Panel_Verliehen.Name = "Panel_Verliehen"
        Me.Panel_Verliehen.Size = New System.Drawing.Size(732, 247)
        '
        '
        '
        Me.Panel_Verliehen.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Verliehen.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Verliehen.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Panel_Verliehen.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Panel_Verliehen.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Panel_Verliehen.Style.GradientAngle = 90
        Me.Panel_Verliehen.TabIndex = 0
        '
        '
        '
        Me.Panel_Verliehen.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.Panel_Verliehen.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.Panel_Verliehen.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Panel_Verliehen.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Panel_Verliehen.TitleStyle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel_Verliehen.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.Panel_Verliehen.TitleStyle.GradientAngle = 90
        Me.Panel_Verliehen.TitleText = "CD verliehen an..."
        '
        'TableLayoutPanel_DoubleBuffered3
        '
        Me.TableLayoutPanel_DoubleBuffered3.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel_DoubleBuffered3.ColumnCount = 3
        Me.TableLayoutPanel_DoubleBuffered3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel_DoubleBuffered3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_DoubleBuffered3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.chk_Verleih_Verliehen, 0, 0)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.LabelX28, 0, 1)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.LabelX29, 0, 2)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.LabelX30, 0, 3)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.txt_Verleih_An, 2, 0)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.txt_Verleih_Notiz, 2, 3)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.dtp_Verleih_Datum, 2, 1)
        Me.TableLayoutPanel_DoubleBuffered3.Controls.Add(Me.dtp_Verleih_Rueckgabe, 2, 2)
        Me.TableLayoutPanel_DoubleBuffered3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_DoubleBuffered3.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel_DoubleBuffered3.Name = "TableLayoutPanel_DoubleBuffered3"
        Me.TableLayoutPanel_DoubleBuffered3.RowCount = 4
        Me.TableLayoutPanel_DoubleBuffered3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_DoubleBuffered3.Size = New System.Drawing.Size(732, 221)
        Me.TableLayoutPanel_DoubleBuffered3.TabIndex = 2
        '
        'chk_Verleih_Verliehen
        '
        Me.chk_Verleih_Verliehen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Verleih_Verliehen.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.chk_Verleih_Verliehen.FocusCuesEnabled = False
        Me.chk_Verleih_Verliehen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Verleih_Verliehen.Location = New System.Drawing.Point(3, 3)
        Me.chk_Verleih_Verliehen.Name = "chk_Verleih_Verliehen"
        Me.chk_Verleih_Verliehen.Size = New System.Drawing.Size(244, 21)
        Me.chk_Verleih_Verliehen.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.chk_Verleih_Verliehen.TabIndex = 1
        Me.chk_Verleih_Verliehen.Text = "Diese CD habe ich verliehen an:"
        Me.chk_Verleih_Verliehen.TextColor = System.Drawing.Color.Black
        '
        'LabelX28
        '
        Me.LabelX28.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX28.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX28.ForeColor = System.Drawing.Color.Black
        Me.LabelX28.Location = New System.Drawing.Point(3, 30)
        Me.LabelX28.Name = "LabelX28"
        Me.LabelX28.Size = New System.Drawing.Size(244, 21)
        Me.LabelX28.TabIndex = 2
        Me.LabelX28.Text = "Verliehen am:"
        Me.LabelX28.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX29
        '
        Me.LabelX29.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX29.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX29.ForeColor = System.Drawing.Color.Black
        Me.LabelX29.Location = New System.Drawing.Point(3, 57)
        Me.LabelX29.Name = "LabelX29"
        Me.LabelX29.Size = New System.Drawing.Size(244, 21)
        Me.LabelX29.TabIndex = 3
        Me.LabelX29.Text = "Erwartete Rückgabe am:"
        Me.LabelX29.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'LabelX30
        '
        Me.LabelX30.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX30.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX30.ForeColor = System.Drawing.Color.Black
        Me.LabelX30.Location = New System.Drawing.Point(3, 84)
        Me.LabelX30.Name = "LabelX30"
        Me.LabelX30.Size = New System.Drawing.Size(244, 21)
        Me.LabelX30.TabIndex = 4
        Me.LabelX30.Text = "Notiz:"
        Me.LabelX30.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'txt_Verleih_An
        '
        Me.txt_Verleih_An.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Verleih_An.Border.Class = "TextBoxBorder"
        Me.txt_Verleih_An.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Verleih_An, True)
        Me.txt_Verleih_An.Location = New System.Drawing.Point(263, 3)
        Me.txt_Verleih_An.MaxLength = 250
        Me.txt_Verleih_An.Name = "txt_Verleih_An"
        Me.txt_Verleih_An.Size = New System.Drawing.Size(466, 23)
        Me.txt_Verleih_An.TabIndex = 5
        Me.txt_Verleih_An.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Verleih_An.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Verleih_An.WatermarkText = "Name der Person, an die Sie diese CD verliehen haben"
        '
        'txt_Verleih_Notiz
        '
        Me.txt_Verleih_Notiz.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txt_Verleih_Notiz.Border.Class = "TextBoxBorder"
        Me.txt_Verleih_Notiz.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.txt_Verleih_Notiz, True)
        Me.txt_Verleih_Notiz.Location = New System.Drawing.Point(263, 84)
        Me.txt_Verleih_Notiz.Multiline = True
        Me.txt_Verleih_Notiz.Name = "txt_Verleih_Notiz"
        Me.txt_Verleih_Notiz.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_Verleih_Notiz.Size = New System.Drawing.Size(466, 134)
        Me.txt_Verleih_Notiz.TabIndex = 6
        Me.txt_Verleih_Notiz.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.txt_Verleih_Notiz.WatermarkFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Verleih_Notiz.WatermarkText = "Notiz"
        '
        'dtp_Verleih_Datum
        '
        Me.dtp_Verleih_Datum.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtp_Verleih_Datum.AntiAlias = True
        '
        '
        '
        Me.dtp_Verleih_Datum.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtp_Verleih_Datum.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtp_Verleih_Datum.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtp_Verleih_Datum.ButtonDropDown.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.dtp_Verleih_Datum, True)
        Me.dtp_Verleih_Datum.IsPopupCalendarOpen = False
        Me.dtp_Verleih_Datum.Location = New System.Drawing.Point(263, 30)
        '
        '
        '
        '
        '
        '
        Me.dtp_Verleih_Datum.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Verleih_Datum.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtp_Verleih_Datum.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Datum.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtp_Verleih_Datum.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtp_Verleih_Datum.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Datum.MonthCalendar.DisplayMonth = New Date(2009, 5, 1, 0, 0, 0, 0)
        Me.dtp_Verleih_Datum.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtp_Verleih_Datum.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtp_Verleih_Datum.MonthCalendar.MaxSelectionCount = 1
        Me.dtp_Verleih_Datum.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Verleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtp_Verleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Verleih_Datum.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtp_Verleih_Datum.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Datum.MonthCalendar.ShowWeekNumbers = True
        Me.dtp_Verleih_Datum.MonthCalendar.TodayButtonVisible = True
        Me.dtp_Verleih_Datum.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtp_Verleih_Datum.Name = "dtp_Verleih_Datum"
        Me.dtp_Verleih_Datum.Size = New System.Drawing.Size(113, 23)
        Me.dtp_Verleih_Datum.TabIndex = 7
        '
        'dtp_Verleih_Rueckgabe
        '
        Me.dtp_Verleih_Rueckgabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtp_Verleih_Rueckgabe.AntiAlias = True
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.dtp_Verleih_Rueckgabe.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.ButtonDropDown.Shortcut = DevComponents.DotNetBar.eShortcut.AltDown
        Me.dtp_Verleih_Rueckgabe.ButtonDropDown.Visible = True
        Me.Highlighter1.SetHighlightOnFocus(Me.dtp_Verleih_Rueckgabe, True)
        Me.dtp_Verleih_Rueckgabe.IsPopupCalendarOpen = False
        Me.dtp_Verleih_Rueckgabe.Location = New System.Drawing.Point(263, 57)
        '
        '
        '
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.AnnuallyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.BackgroundStyle.BackColor = System.Drawing.SystemColors.Window
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 1)
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.ClearButtonVisible = True
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTopColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.BorderTopWidth = 1
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.CommandsBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.DisplayMonth = New Date(2009, 5, 1, 0, 0, 0, 0)
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.FirstDayOfWeek = System.DayOfWeek.Monday
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.MarkedDates = New Date(-1) {}
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.MaxSelectionCount = 1
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.MonthlyMarkedDates = New Date(-1) {}
        '
        '
        '
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColorGradientAngle = 90
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.NavigationBackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.ShowWeekNumbers = True
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.TodayButtonVisible = True
        Me.dtp_Verleih_Rueckgabe.MonthCalendar.WeeklyMarkedDays = New System.DayOfWeek(-1) {}
        Me.dtp_Verleih_Rueckgabe.Name = "dtp_Verleih_Rueckgabe"
        Me.dtp_Verleih_Rueckgabe.Size = New System.Drawing.Size(113, 23)
        Me.dtp_Verleih_Rueckgabe.TabIndex = 8
        '
        'TabItem_Leihen
        '
        Me.TabItem_Leihen.AttachedControl = Me.TabControlPanel6
        Me.TabItem_Leihen.Name = "TabItem_Leihen"
        Me.TabItem_Leihen.Text = "Ausleihen und verleihen"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.Panel_CDNotiz)
        Me.TabControlPanel5.Controls.Add(Me.TableLayoutPanel_DoubleBuffered2)
        Me.TabControlPanel5.DisabledBackColor = System.Drawing.Color.Empty
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 25)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(734, 744)
        '
        '
        '
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(199, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Left) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.Style.GradientAngle = 90
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.TabItem_Weitere
        '
        'Panel_CDNotiz
        '
        Me.Panel_CDNotiz.BackColor = System.Drawing.Color.Transparent
        Me.Panel_CDNotiz.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_CDNotiz.Location = New System.Drawing.Point(1, 236)
        Me.Panel_CDNotiz.Name = "Panel_CDNotiz"
        Me.Panel_CDNotiz.Size = New System.Drawing.Size(732, 507)
        Me.Panel_CDNotiz.TabIndex = 1
        '
        'TableLayoutPanel_DoubleBuffered2
        '
        Me.TableLayoutPanel_DoubleBuffered2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel_DoubleBuffered2.ColumnCount = 7
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 110.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_DoubleBuffered2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 12.0!))
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.num_Info2_Jahr, 2, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX12, 1, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX14, 1, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX15, 1, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX16, 1, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX17, 1, 5)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX18, 1, 6)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX19, 1, 7)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX24, 4, 6)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX23, 4, 5)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX22, 4, 4)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX21, 4, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX20, 4, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.LabelX25, 4, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.num_Info2_Kaufpreis, 2, 6)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_EAN, 2, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_AufbewOrt, 5, 0)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Herausgeber, 2, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Studio, 2, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Komponist, 5, 2)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Dirigent, 5, 3)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Orchester, 5, 4)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Choere, 5, 5)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Solisten, 5, 6)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Kaufdatum, 2, 5)
        Me.TableLayoutPanel_DoubleBuffered2.Controls.Add(Me.txt_Info2_Bezugsquelle, 2, 7)
        Me.TableLayoutPanel_DoubleBuffered2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel_DoubleBuffered2.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel_DoubleBuffered2.Name = "TableLayoutPanel_DoubleBuffered2"
        Me.TableLayoutPanel_DoubleBuffered2.RowCount = 10
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel_DoubleBuffered2.Size = New System.Drawing.Size(732, 235)
        Me.TableLayoutPanel_DoubleBuffered2.TabIndex = 0
        '
        'num_Info2_Jahr
        '
        '
        '
        '
        Me.num_Info2_Jahr.BackgroundStyle.Class = "DateTimeInputBackground"
        Me.num_Info2_Jahr.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.num_Info2_Jahr.ButtonClear.Visible = True
        Me.num_Info2_Jahr.ButtonFreeText.Shortcut = DevComponents.DotNetBar.eShortcut.F2
        Me.Highlighter1.SetHighlightOnFocus(Me.num_Info2_Jahr, True)
        Me.num_Info2_Jahr.Location = New System.Drawing.Point(103, 3)
        Me.num_Info2_Jahr.MaxValue = 2999
        Me.num_Info2_Jahr.MinValue = 0
        Me.num_Info2_Jahr.Name = "num_Info2_Jahr"
        Me.num_Info2_Jahr.ShowUpDown = True
        Me.num_Info2_Jahr.Size = New System.Drawing.Size(137, 23)
        Me.num_Info2_Jahr.TabIndex = 0
        '
        'LabelX12
        '
        Me.LabelX12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX12.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX12.ForeColor = System.Drawing.Color.Black
        Me.LabelX12.Location = New System.Drawing.Point(13, 3)
        Me.LabelX12.Name = "LabelX12"
        Me.LabelX12.Size = New System.Drawing.Size(84, 21)
        Me.LabelX12.TabIndex = 1
        Me.LabelX12.Text = "Jahr:"
        '
        'LabelX14
        '
        Me.LabelX14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX14.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX14.ForeColor = System.Drawing.Color.Black
        Me.LabelX14.Location = New System.Drawing.Point(13, 30)
        Me.LabelX14.Name = "LabelX14"
        Me.LabelX14.Size = New System.Drawing.Size(84, 21)
        Me.LabelX14.TabIndex = 2
        Me.LabelX14.Text = "EAN:"
        '
        'LabelX15
        '
        Me.LabelX15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX15.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX15.ForeColor = System.Drawing.Color.Black
        Me.LabelX15.Location = New System.Drawing.Point(13, 57)
        Me.LabelX15.Name = "LabelX15"
        Me.LabelX15.Size = New System.Drawing.Size(84, 21)
        Me.LabelX15.TabIndex = 3
        Me.LabelX15.Text = "Herausgeber:"
        '
        'LabelX16
        '
        Me.LabelX16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX16.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX16.ForeColor = System.Drawing.Color.Black
        Me.LabelX16.Location = New System.Drawing.Point(13, 84)
        Me.LabelX16.Name = "LabelX16"
        Me.LabelX16.Size = New System.Drawing.Size(84, 21)
        Me.LabelX16.TabIndex = 4
        Me.LabelX16.Text = "Studio:"
        '
        'LabelX17
        '
        Me.LabelX17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.ForeColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(13, 138)
        Me.LabelX17.Name = "LabelX17"
        Me.LabelX17.Size = New System.Drawing.Size(84, 21)
        Me.LabelX17.TabIndex = 5
        Me.LabelX17.Text = "Kaufdatum:"
        '
        'LabelX18
        '
        Me.LabelX18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.ForeColor = System.Drawing.Color.Black
        Me.LabelX18.Location = New System.Drawing.Point(13, 165)
        Me.LabelX18.Name = "LabelX18"
        Me.LabelX18.Size = New System.Drawing.Size(84, 21)
        Me.LabelX18.TabIndex = 6
        Me.LabelX18.Text = "Kaufpreis:"
        '
        'LabelX19
        '
        Me.LabelX19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.ForeColor = System.Drawing.Color.Black
        Me.LabelX19.Location = New System.Drawing.Point(13, 192)
        Me.LabelX19.Name = "LabelX19"
        Me.LabelX19.Size = New System.Drawing.Size(84, 21)
        Me.LabelX19.TabIndex = 7
        Me.LabelX19.Text = "Bezugsquelle:"
        '
        'LabelX24
        '
        Me.LabelX24.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX24.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX24.ForeColor = System.Drawing.Color.Black
        Me.LabelX24.Location = New System.Drawing.Point(368, 165)
        Me.LabelX24.Name = "LabelX24"
        Me.LabelX24.Size = New System.Drawing.Size(104, 21)
        Me.LabelX24.TabIndex = 12
        Me.LabelX24.Text = "Solisten:"
        '
        'LabelX23
        '
        Me.LabelX23.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX23.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX23.ForeColor = System.Drawing.Color.Black
        Me.LabelX23.Location = New System.Drawing.Point(368, 138)
        Me.LabelX23.Name = "LabelX23"
        Me.LabelX23.Size = New System.Drawing.Size(104, 21)
        Me.LabelX23.TabIndex = 11
        Me.LabelX23.Text = "Chöre:"
        '
        'LabelX22
        '
        Me.LabelX22.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX22.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX22.ForeColor = System.Drawing.Color.Black
        Me.LabelX22.Location = New System.Drawing.Point(368, 111)
        Me.LabelX22.Name = "LabelX22"
        Me.LabelX22.Size = New System.Drawing.Size(104, 21)
        Me.LabelX22.TabIndex = 10
        Me.LabelX22.Text = "Orchester:"
        '
        'LabelX21
        '
        Me.LabelX21.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX21.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX21.ForeColor = System.Drawing.Color.Black
        Me.LabelX21.Location = New System.Drawing.Point(368, 84)
        Me.LabelX21.Name = "LabelX21"
        Me.LabelX21.Size = New System.Drawing.Size(104, 21)
        Me.LabelX21.TabIndex = 9
        Me.LabelX21.Text = "Dirigenten:"
        '
        'LabelX20
        '
        Me.LabelX20.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelX20.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX20.ForeColor = System.Drawing.Color.Black
        Me.LabelX20.Location = New System.Drawing.Point(368, 57)
        Me.LabelX20.Name = "LabelX20"
        Me.LabelX20.Size = New System.Drawing.Size(104, 21)
        Me.LabelX20.TabIndex = 8
        Me.LabelX20.Text = "Komponisten:"
        '
        'LabelX25
        '
        Me.LabelX25.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub
End Class
