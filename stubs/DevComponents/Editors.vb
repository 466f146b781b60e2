' Stand-in for DevComponents.Editors: ComboItem, the numeric inputs DoubleInput and IntegerInput, and
' DateTimeAdv.DateTimeInput with its drop-down month calendar. The inputs keep a value (or none, when empty states are
' allowed), show it formatted, take typed text, arrow keys and up/down buttons within their limits, and raise
' ValueChanged / ValueObjectChanged.
Imports System.ComponentModel
Imports System.Globalization
Imports DevComponents.DotNetBar

Namespace DevComponents.Editors

    ''' <summary>An entry of a ComboBoxEx: text and image.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ComboItem
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property TextAlignment As StringAlignment = StringAlignment.Near
        Public Property TextLineAlignment As StringAlignment = StringAlignment.Center
        Public Property ForeColor As Color = Color.Empty
        Public Property Tag As Object
        Public Property Value As Object
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>Shared part of the numeric inputs: an inner text box, up/down buttons, a clear button.</summary>
    Public MustInherit Class NumericInputBase
        Inherits Control
        Implements ISupportInitialize
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private ReadOnly m_Box As New Controls.TextBoxX With {.BorderStyle = BorderStyle.None, .Dock = DockStyle.Fill, .TextAlign = HorizontalAlignment.Right}
        Private ReadOnly m_UpDown As New Panel With {.Dock = DockStyle.Right, .Width = 14, .Visible = False}
        Private m_Value As Double
        Private m_HasValue As Boolean = True
        Private m_Format As String = ""
        Private m_Updating As Boolean
        Public Event ValueChanged As EventHandler
        Public Event ValueObjectChanged As EventHandler
        Public Event ButtonClearClick As CancelEventHandler

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = SystemColors.Window
            Padding = New Padding(2)
            ' the up/down arrows: upper half steps up, lower half steps down
            AddHandler m_UpDown.Paint, Sub(s, e)
                                           Dim w As Integer = m_UpDown.Width, h As Integer = m_UpDown.Height \ 2
                                           ControlPaint.DrawScrollButton(e.Graphics, 0, 0, w, h, ScrollButton.Up, ButtonState.Flat)
                                           ControlPaint.DrawScrollButton(e.Graphics, 0, h, w, m_UpDown.Height - h, ScrollButton.Down, ButtonState.Flat)
                                       End Sub
            AddHandler m_UpDown.MouseDown, Sub(s, e) StepBy(If(e.Y < m_UpDown.Height \ 2, 1, -1))
            Controls.Add(m_Box)
            Controls.Add(m_UpDown)
            Dim host As New InputButtonHost(Me)
            host.Add(ButtonClear, "x", Sub()
                                           Dim ce As New CancelEventArgs
                                           RaiseEvent ButtonClearClick(Me, ce)
                                           If Not ce.Cancel Then ValueObject = Nothing
                                       End Sub)
            AddHandler m_Box.KeyDown, AddressOf BoxKeyDown
            AddHandler m_Box.Leave, Sub() Commit()
            AddHandler m_Box.KeyPress, Sub(s, e) OnKeyPress(e)
            ShowText()
        End Sub

        Public Property AllowEmptyState As Boolean = True
        Public Property AutoOverwrite As Boolean = True
        Public Property AntiAlias As Boolean = True
        ''' <summary>
        ''' BackgroundStyle and AntiAlias are only stored in this stub and never change how the
        ''' input is painted, unlike DotNetBar, where they govern the control's background and text
        ''' rendering.
        ''' </summary>
        Public Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonClear As New InputButtonSettings
        Public ReadOnly Property ButtonFreeText As New InputButtonSettings
        Public Property DisabledBackColor As Color = Color.Empty
        Public Property DisabledForeColor As Color = Color.Empty

        Public Property WatermarkText As String
            Get
                Return m_Box.WatermarkText
            End Get
            Set(value As String)
                m_Box.WatermarkText = value
            End Set
        End Property
        Public Property WatermarkFont As Font
            Get
                Return m_Box.WatermarkFont
            End Get
            Set(value As Font)
                m_Box.WatermarkFont = value
            End Set
        End Property

        Public Property ShowUpDown As Boolean
            Get
                Return m_UpDown.Visible
            End Get
            Set(value As Boolean)
                m_UpDown.Visible = value
            End Set
        End Property

        ''' <summary>Format string for the shown value (as for Double.ToString).</summary>
        Public Property DisplayFormat As String
            Get
                Return m_Format
            End Get
            Set(value As String)
                m_Format = If(value, "")
                ShowText()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowText()
        End Sub

        Protected MustOverride ReadOnly Property MinD As Double
        Protected MustOverride ReadOnly Property MaxD As Double
        Protected MustOverride ReadOnly Property IncrementD As Double
        Protected MustOverride Function Normalize(v As Double) As Double
        Protected MustOverride Function Box(v As Double) As Object

        Protected ReadOnly Property ValueD As Double
            Get
                Return m_Value
            End Get
        End Property

        Protected ReadOnly Property HasValue As Boolean
            Get
                Return m_HasValue
            End Get
        End Property

        ''' <summary>The value, or Nothing when the input is empty.</summary>
        Public Property ValueObject As Object
            Get
                Return If(m_HasValue, Box(m_Value), Nothing)
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then
                    SetValue(m_Value, False)
                Else
                    SetValue(Convert.ToDouble(value, CultureInfo.CurrentCulture), True)
                End If
            End Set
        End Property

        Protected Sub SetValue(v As Double, has As Boolean)
            If has Then v = Normalize(Math.Max(MinD, Math.Min(MaxD, v)))
            If Not has AndAlso Not AllowEmptyState Then
                has = True
            End If
            Dim changed As Boolean = v <> m_Value OrElse has <> m_HasValue
            m_Value = v
            m_HasValue = has
            ShowText()
            If changed Then
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
                RaiseEvent ValueObjectChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Sub Reclamp()
            If m_HasValue Then SetValue(m_Value, True)
        End Sub

        Private Sub ShowText()
            m_Updating = True
            m_Box.Text = If(m_HasValue, If(m_Format <> "", m_Value.ToString(m_Format, CultureInfo.CurrentCulture), m_Value.ToString(CultureInfo.CurrentCulture)), "")
            m_Updating = False
        End Sub

        Private Sub StepBy(direction As Integer)
            SetValue(If(m_HasValue, m_Value, 0) + direction * IncrementD, True)
        End Sub

        ''' <summary>Takes the typed text as the value (empty = no value; unreadable text is undone).</summary>
        Private Sub Commit()
            Dim t As String = m_Box.Text.Trim()
            If t = "" Then
                SetValue(m_Value, False)
                Return
            End If
            Dim d As Double
            If Double.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then SetValue(d, True) Else ShowText()
        End Sub

        Private Sub BoxKeyDown(sender As Object, e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.Up : StepBy(1) : e.Handled = True
                Case Keys.Down : StepBy(-1) : e.Handled = True
                Case Keys.Enter : Commit() : e.Handled = True
            End Select
            If Not e.Handled Then OnKeyDown(e)
        End Sub

        Public Overrides Property Text As String
            Get
                Return m_Box.Text
            End Get
            Set(value As String)
                m_Box.Text = value
                Commit()
            End Set
        End Property

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            m_Box.BackColor = If(Enabled, BackColor, If(DisabledBackColor.IsEmpty, SystemColors.Control, DisabledBackColor))
            m_Box.ForeColor = If(Enabled, ForeColor, If(DisabledForeColor.IsEmpty, SystemColors.GrayText, DisabledForeColor))
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            m_Box.Focus()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class

    ''' <summary>An input for a Double value.</summary>
    Public Class DoubleInput
        Inherits NumericInputBase
        Private m_Min As Double = Double.MinValue, m_Max As Double = Double.MaxValue
        Public Property Increment As Double = 1

        Public Property Value As Double
            Get
                Return ValueD
            End Get
            Set(value As Double)
                SetValue(value, True)
            End Set
        End Property
        Public Property MinValue As Double
            Get
                Return m_Min
            End Get
            Set(value As Double)
                m_Min = value
                Reclamp()
            End Set
        End Property
        Public Property MaxValue As Double
            Get
                Return m_Max
            End Get
            Set(value As Double)
                m_Max = value
                Reclamp()
            End Set
        End Property
        Protected Overrides ReadOnly Property MinD As Double
            Get
                Return m_Min
            End Get
        End Property
        Protected Overrides ReadOnly Property MaxD As Double
            Get
                Return m_Max
            End Get
        End Property
        Protected Overrides ReadOnly Property IncrementD As Double
            Get
                Return Increment
            End Get
        End Property
        Protected Overrides Function Normalize(v As Double) As Double
            Return v
        End Function
        Protected Overrides Function Box(v As Double) As Object
            Return v
        End Function
    End Class

    ''' <summary>An input for an Integer value.</summary>
    Public Class IntegerInput
        Inherits NumericInputBase
        Private m_Min As Integer = Integer.MinValue, m_Max As Integer = Integer.MaxValue
        Public Property Increment As Integer = 1

        Public Property Value As Integer
            Get
                Return CInt(ValueD)
            End Get
            Set(value As Integer)
                SetValue(value, True)
            End Set
        End Property
        Public Property MinValue As Integer
            Get
                Return m_Min
            End Get
            Set(value As Integer)
                m_Min = value
                Reclamp()
            End Set
        End Property
        Public Property MaxValue As Integer
            Get
                Return m_Max
            End Get
            Set(value As Integer)
                m_Max = value
                Reclamp()
            End Set
        End Property
        Protected Overrides ReadOnly Property MinD As Double
            Get
                Return m_Min
            End Get
        End Property
        Protected Overrides ReadOnly Property MaxD As Double
            Get
                Return m_Max
            End Get
        End Property
        Protected Overrides ReadOnly Property IncrementD As Double
            Get
                Return Increment
            End Get
        End Property
        Protected Overrides Function Normalize(v As Double) As Double
            Return Math.Round(v)
        End Function
        Protected Overrides Function Box(v As Double) As Object
            Return CInt(v)
        End Function
    End Class
End Namespace

Namespace DevComponents.Editors.DateTimeAdv

    ''' <summary>Settings of the month calendar that drops down from a DateTimeInput.</summary>
    Public Class MonthCalendarItem
        Public Property AnnuallyMarkedDates As Date() = New Date() {}
        Public Property MarkedDates As Date() = New Date() {}
        Public Property MonthlyMarkedDates As Date() = New Date() {}
        Public Property WeeklyMarkedDays As DayOfWeek() = New DayOfWeek() {}
        Public Property BackgroundStyle As New ElementStyle
        Public Property CommandsBackgroundStyle As New ElementStyle
        Public Property NavigationBackgroundStyle As New ElementStyle
        Public Property CalendarDimensions As Size = New Size(1, 1)
        ''' <summary>
        ''' ClearButtonVisible is only stored in this stub and never passed on by ApplyTo, so no
        ''' clear button appears in the drop-down calendar, unlike DotNetBar, which shows one when
        ''' it is set.
        ''' </summary>
        Public Property ClearButtonVisible As Boolean
        Public Property TodayButtonVisible As Boolean
        Public Property DisplayMonth As Date = Date.Today
        Public Property FirstDayOfWeek As DayOfWeek = CultureInfo.CurrentCulture.DateTimeFormat.FirstDayOfWeek
        Public Property MaxSelectionCount As Integer = 1
        Public Property ShowWeekNumbers As Boolean

        ''' <summary>Applies the settings to a WinForms month calendar.</summary>
        Friend Sub ApplyTo(c As MonthCalendar)
            c.AnnuallyBoldedDates = AnnuallyMarkedDates
            c.MonthlyBoldedDates = MonthlyMarkedDates
            Dim bolded As New List(Of Date)(MarkedDates)
            If WeeklyMarkedDays.Length > 0 Then
                Dim d As Date = New Date(DisplayMonth.Year, DisplayMonth.Month, 1).AddMonths(-1)
                For i As Integer = 0 To 92
                    If Array.IndexOf(WeeklyMarkedDays, d.AddDays(i).DayOfWeek) >= 0 Then bolded.Add(d.AddDays(i))
                Next
            End If
            c.BoldedDates = bolded.ToArray()
            c.FirstDayOfWeek = CType((CInt(FirstDayOfWeek) + 6) Mod 7, Day)
            c.ShowWeekNumbers = ShowWeekNumbers
            c.ShowToday = TodayButtonVisible
            c.MaxSelectionCount = Math.Max(1, MaxSelectionCount)
            If CalendarDimensions.Width > 0 AndAlso CalendarDimensions.Height > 0 Then c.CalendarDimensions = CalendarDimensions
        End Sub
    End Class

    ''' <summary>A date input: the date as text, and a month calendar that drops down from its button.</summary>
    Public Class DateTimeInput
        Inherits Control
        Implements ISupportInitialize
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private ReadOnly m_Box As New TextBox With {.BorderStyle = BorderStyle.None, .Dock = DockStyle.Fill}
        Private ReadOnly m_Calendar As New MonthCalendar
        Private m_DropDown As ToolStripDropDown
        Private m_Value As Date = Date.Today
        Private m_HasValue As Boolean = True
        Public Event ValueChanged As EventHandler
        Public Event ValueObjectChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = SystemColors.Window
            Padding = New Padding(2)
            Controls.Add(m_Box)
            ButtonDropDown.Visible = True
            Dim host As New InputButtonHost(Me)
            host.Add(ButtonDropDown, "▼", Sub() IsPopupCalendarOpen = True)
            host.Add(ButtonClear, "x", Sub() ValueObject = Nothing)
            AddHandler m_Box.Leave, Sub() Commit()
            AddHandler m_Box.KeyDown, Sub(s, e)
                                          If e.KeyCode = Keys.Enter Then Commit()
                                          If e.Alt AndAlso e.KeyCode = Keys.Down Then IsPopupCalendarOpen = True
                                      End Sub
            AddHandler m_Calendar.DateSelected, Sub(s, e)
                                                    Value = e.Start
                                                    IsPopupCalendarOpen = False
                                                End Sub
            ShowText()
        End Sub

        Public Property AntiAlias As Boolean = True
        Public Property AllowEmptyState As Boolean = True
        ''' <summary>
        ''' BackgroundStyle and AntiAlias are only stored in this stub and play no part in painting,
        ''' unlike DotNetBar, where they decide the input's background and text rendering.
        ''' </summary>
        Public Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public ReadOnly Property ButtonClear As New InputButtonSettings
        Public ReadOnly Property MonthCalendar As New MonthCalendarItem
        Public Property MinDate As Date = New Date(1800, 1, 1)
        Public Property MaxDate As Date = New Date(9998, 12, 31)
        Public Property CustomFormat As String = ""

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowText()
        End Sub

        Public Property Value As Date
            Get
                Return m_Value
            End Get
            Set(value As Date)
                SetValue(value, True)
            End Set
        End Property

        Public Property ValueObject As Object
            Get
                Return If(m_HasValue, CObj(m_Value), Nothing)
            End Get
            Set(value As Object)
                If value Is Nothing OrElse TypeOf value Is DBNull Then SetValue(m_Value, Not AllowEmptyState) Else SetValue(Convert.ToDateTime(value), True)
            End Set
        End Property

        Private Sub SetValue(v As Date, has As Boolean)
            If v < MinDate Then v = MinDate
            If v > MaxDate Then v = MaxDate
            Dim changed As Boolean = v <> m_Value OrElse has <> m_HasValue
            m_Value = v
            m_HasValue = has
            ShowText()
            If changed Then
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
                RaiseEvent ValueObjectChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub ShowText()
            m_Box.Text = If(m_HasValue, If(CustomFormat <> "", m_Value.ToString(CustomFormat), m_Value.ToShortDateString()), "")
        End Sub

        Private Sub Commit()
            Dim t As String = m_Box.Text.Trim()
            Dim d As Date
            If t = "" Then
                SetValue(m_Value, Not AllowEmptyState)
            ElseIf Date.TryParse(t, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then
                SetValue(d, True)
            Else
                ShowText()
            End If
        End Sub

        ''' <summary>Opens or closes the drop-down month calendar.</summary>
        Public Property IsPopupCalendarOpen As Boolean
            Get
                Return m_DropDown IsNot Nothing AndAlso m_DropDown.Visible
            End Get
            Set(value As Boolean)
                If value Then
                    If m_DropDown Is Nothing Then
                        m_DropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                        m_DropDown.Items.Add(New ToolStripControlHost(m_Calendar) With {.Margin = Padding.Empty, .Padding = Padding.Empty})
                    End If
                    MonthCalendar.ApplyTo(m_Calendar)
                    m_Calendar.SetDate(If(m_HasValue, m_Value, Date.Today))
                    m_DropDown.Show(Me, New Point(0, Height))
                ElseIf m_DropDown IsNot Nothing Then
                    m_DropDown.Close()
                End If
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return m_Box.Text
            End Get
            Set(value As String)
                m_Box.Text = value
                Commit()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub
    End Class
End Namespace
