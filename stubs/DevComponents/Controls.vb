' Stand-in for the single controls of DevComponents DotNetBar: ButtonX and LabelX (namespace DevComponents.DotNetBar)
' and, in DevComponents.DotNetBar.Controls, CheckBoxX, TextBoxX, ComboBoxEx, ProgressBarX, ReflectionImage,
' ReflectionLabel, Slider, ListViewEx, ComboTree, TextBoxDropDown and MaskedTextBoxAdv. Each is the WinForms
' control it extends, plus the extra settings (held) and behaviour (watermarks, inner buttons, drop-downs, text
' markup) the code uses.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports DevComponents.Editors

Namespace DevComponents.DotNetBar

    ''' <summary>Text markup of labels (b, i, font, br, a href): shown as plain text, links clickable.</summary>
    Friend Module Markup
        Friend Function ToPlain(s As String) As String
            If String.IsNullOrEmpty(s) OrElse s.IndexOf("<"c) < 0 Then Return s
            Dim t As String = Regex.Replace(s, "<br\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "</?(b|i|u|font|a|div|span|p|expand|strong|em|h\d)(\s[^>]*)?/?>", "", RegexOptions.IgnoreCase)
            Return t.Replace("&lt;", "<").Replace("&gt;", ">").Replace("&nbsp;", " ").Replace("&amp;", "&")
        End Function

        Friend Function FirstLink(s As String) As Match
            If String.IsNullOrEmpty(s) Then Return Match.Empty
            Return Regex.Match(s, "<a(\s+name\s*=\s*""(?<n>[^""]*)"")?(\s+href\s*=\s*""(?<h>[^""]*)"")?[^>]*>", RegexOptions.IgnoreCase)
        End Function

        Friend Function IsBold(s As String) As Boolean
            Return Not String.IsNullOrEmpty(s) AndAlso s.TrimStart().StartsWith("<b>", StringComparison.OrdinalIgnoreCase)
        End Function
    End Module

    ''' <summary>Buttons shown inside an input control (custom, clear, drop-down), bound to their settings.</summary>
    Friend Class InputButtonHost
        Private ReadOnly m_Owner As Control
        Private ReadOnly m_Buttons As New List(Of Button)

        Friend Sub New(owner As Control)
            m_Owner = owner
        End Sub

        Friend Function Add(settings As InputButtonSettings, text As String, handler As EventHandler) As Button
            Dim b As New Button With {.Dock = DockStyle.Right, .Width = 20, .FlatStyle = FlatStyle.Flat, .TabStop = False, .Text = text, .Visible = settings.Visible, .Cursor = Cursors.Default}
            b.FlatAppearance.BorderSize = 0
            If text = "▼" Then
                ' a drop-down button: an arrow is painted instead of a text
                text = ""
                b.Text = ""
                AddHandler b.Paint, Sub(s, e) If b.Image Is Nothing AndAlso b.Text = "" Then ItemPainter.PaintArrow(e.Graphics, b.ClientRectangle, b.Enabled)
            End If
            b.Tag = text
            AddHandler b.Click, handler
            AddHandler settings.Changed, Sub()
                                             b.Visible = settings.Visible
                                             b.Enabled = settings.Enabled
                                             b.Image = settings.Image
                                             b.Text = If(settings.Image IsNot Nothing, "", If(settings.Text <> "", settings.Text, CStr(b.Tag)))
                                             If b.Text.Length > 2 Then b.Width = TextRenderer.MeasureText(b.Text, b.Font).Width + 8
                                             b.Invalidate()
                                         End Sub
            m_Owner.Controls.Add(b)
            m_Buttons.Add(b)
            Return b
        End Function
    End Class

    Public Class MarkupLinkClickEventArgs
        Inherits EventArgs
        Public Sub New(name As String, href As String)
            Me.Name = name
            Me.HRef = href
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property HRef As String
    End Class

    ''' <summary>A button with checked state, hover/pressed images, a colour table and optional sub-items (popup).</summary>
    Public Class ButtonX
        Inherits Button
        Private m_Checked As Boolean
        Private ReadOnly m_Popup As New ButtonItem
        Public Event CheckedChanged As EventHandler

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
            m_Popup.SetParent(Me)
        End Sub

        Public Property AntiAlias As Boolean = True
        Public Property AutoCheckOnClick As Boolean
        Public Property AutoExpandOnClick As Boolean
        Public Property ColorTable As eButtonColor = eButtonColor.Blue
        Public Property DisabledImage As Image
        Public Property FocusCuesEnabled As Boolean = True
        Public Property HotTrackingStyle As eHotTrackingStyle = eHotTrackingStyle.Default
        ''' <summary>
        ''' HoverImage, PressedImage and DisabledImage are held only and never drawn here, unlike
        ''' DotNetBar's ButtonX, which shows them when the mouse is over the button, when it is
        ''' pressed and when it is disabled.
        ''' </summary>
        Public Property HoverImage As Image
        Public Property PressedImage As Image
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        ''' <summary>
        ''' The tooltip text is held only and no tooltip appears on hover here, unlike DotNetBar,
        ''' which shows it when the mouse rests on the button.
        ''' </summary>
        Public Property Tooltip As String = ""
        Public Property OptionGroup As String = ""

        ''' <summary>Sub-items: clicking the button's arrow (or the button, with AutoExpandOnClick) opens them.</summary>
        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                Return m_Popup.SubItems
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return m_Checked
            End Get
            Set(value As Boolean)
                If value = m_Checked Then Return
                m_Checked = value
                If value AndAlso OptionGroup <> "" AndAlso Parent IsNot Nothing Then
                    For Each c As Control In Parent.Controls
                        Dim b As ButtonX = TryCast(c, ButtonX)
                        If b IsNot Nothing AndAlso b IsNot Me AndAlso b.OptionGroup = OptionGroup Then b.Checked = False
                    Next
                End If
                Invalidate()
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private m_PulseLeft As Integer
        Private m_PulseTimer As Timer
        Public Sub Pulse(count As Integer)
            m_PulseLeft = count * 2
            If m_PulseTimer Is Nothing Then
                m_PulseTimer = New Timer With {.Interval = 250}
                AddHandler m_PulseTimer.Tick, Sub()
                                                  m_PulseLeft -= 1
                                                  If m_PulseLeft <= 0 Then m_PulseTimer.Stop()
                                                  Invalidate()
                                              End Sub
            End If
            m_PulseTimer.Start()
        End Sub

        Public Sub StopPulse()
            m_PulseLeft = 0
            Invalidate()
        End Sub

        Private ReadOnly Property HasPopup As Boolean
            Get
                Return SubItems.Count > 0
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If HasPopup Then
                Dim p As Point = PointToClient(MousePosition)
                If AutoExpandOnClick OrElse p.X >= Width - 14 Then
                    m_Popup.Popup(PointToScreen(New Point(0, Height)))
                    Return
                End If
            End If
            If OptionGroup <> "" Then
                Checked = True
            ElseIf AutoCheckOnClick Then
                Checked = Not m_Checked
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Checked OrElse (m_PulseLeft > 0 AndAlso m_PulseLeft Mod 2 = 1) Then
                Using p As New Pen(ItemPainter.FrameColor, 2)
                    e.Graphics.DrawRectangle(p, 2, 2, Width - 5, Height - 5)
                End Using
            End If
            If HasPopup Then ItemPainter.PaintArrow(e.Graphics, New Rectangle(Width - 14, 0, 12, Height), Enabled)
        End Sub
    End Class

    ''' <summary>A label with a background style, paddings, alignment, word wrap and text markup (links raise
    ''' MarkupLinkClick).</summary>
    Public Class LabelX
        Inherits Label
        Public Event MarkupLinkClick As EventHandler(Of MarkupLinkClickEventArgs)
        Private m_TextAlignment As StringAlignment = StringAlignment.Near
        Private m_LineAlignment As StringAlignment = StringAlignment.Center
        Private m_WordWrap As Boolean

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property AntiAlias As Boolean = True
        Public Property SingleLineColor As Color = SystemColors.ControlDark

        Public Property TextAlignment As StringAlignment
            Get
                Return m_TextAlignment
            End Get
            Set(value As StringAlignment)
                m_TextAlignment = value
                Invalidate()
            End Set
        End Property
        Public Property TextLineAlignment As StringAlignment
            Get
                Return m_LineAlignment
            End Get
            Set(value As StringAlignment)
                m_LineAlignment = value
                Invalidate()
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return m_WordWrap
            End Get
            Set(value As Boolean)
                m_WordWrap = value
                Invalidate()
            End Set
        End Property

        Public Property PaddingLeft As Integer
            Get
                Return Padding.Left
            End Get
            Set(value As Integer)
                Padding = New Padding(value, Padding.Top, Padding.Right, Padding.Bottom)
            End Set
        End Property
        Public Property PaddingRight As Integer
            Get
                Return Padding.Right
            End Get
            Set(value As Integer)
                Padding = New Padding(Padding.Left, Padding.Top, value, Padding.Bottom)
            End Set
        End Property
        Public Property PaddingTop As Integer
            Get
                Return Padding.Top
            End Get
            Set(value As Integer)
                Padding = New Padding(Padding.Left, value, Padding.Right, Padding.Bottom)
            End Set
        End Property
        Public Property PaddingBottom As Integer
            Get
                Return Padding.Bottom
            End Get
            Set(value As Integer)
                Padding = New Padding(Padding.Left, Padding.Top, Padding.Right, value)
            End Set
        End Property

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim s As Size = TextRenderer.MeasureText(Markup.ToPlain(Text), Font)
            Return New Size(s.Width + Padding.Horizontal + 4 + If(Image IsNot Nothing, Image.Width + 4, 0), Math.Max(s.Height, If(Image IsNot Nothing, Image.Height, 0)) + Padding.Vertical + 2)
        End Function

        ' Under Mono, painting the parent into the double buffer of a transparent label (the party
        ' mode's title on its picture) left the buffer's Graphics clipped away, so the label came
        ' out black and without its text; a transparent label draws straight onto its window.
        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            SetStyle(ControlStyles.OptimizedDoubleBuffer, BackColor.A = 255)
            MyBase.OnBackColorChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim r As Rectangle = ClientRectangle
            BackgroundStyle.PaintBackground(g, r)
            r = Rectangle.FromLTRB(r.Left + Padding.Left + BackgroundStyle.PaddingLeft, r.Top + Padding.Top + BackgroundStyle.PaddingTop,
                                   r.Right - Padding.Right - BackgroundStyle.PaddingRight, r.Bottom - Padding.Bottom - BackgroundStyle.PaddingBottom)
            Dim txt As String = Markup.ToPlain(Text)
            If Image IsNot Nothing Then
                Dim x As Integer = If(String.IsNullOrEmpty(txt), r.Left + (r.Width - Image.Width) \ 2, r.Left)
                If Enabled Then
                    g.DrawImage(Image, x, r.Top + (r.Height - Image.Height) \ 2, Image.Width, Image.Height)
                Else
                    ControlPaint.DrawImageDisabled(g, Image, x, r.Top + (r.Height - Image.Height) \ 2, BackColor)
                End If
                If Not String.IsNullOrEmpty(txt) Then r = Rectangle.FromLTRB(r.Left + Image.Width + 4, r.Top, r.Right, r.Bottom)
            End If
            If Not String.IsNullOrEmpty(txt) Then
                Using sf As New StringFormat()
                    sf.Alignment = m_TextAlignment
                    sf.LineAlignment = m_LineAlignment
                    sf.Trimming = StringTrimming.EllipsisCharacter
                    If Not (m_WordWrap OrElse BackgroundStyle.WordWrap OrElse txt.Contains(vbLf)) Then sf.FormatFlags = StringFormatFlags.NoWrap
                    ' In this stub the whole text is drawn bold when it starts with a b tag, and
                    ' no other tag changes how it looks. DotNetBar instead renders each marked
                    ' span of the text in its own style.
                    Dim f As Font = If(Markup.IsBold(Text), New Font(Font, FontStyle.Bold), Font)
                    Using b As New SolidBrush(If(Enabled, BackgroundStyle.GetTextColor(ForeColor), SystemColors.GrayText))
                        g.DrawString(txt, f, b, r, sf)
                    End Using
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            ' Here the hand cursor shows over the whole label whenever the text holds any anchor
            ' tag. DotNetBar shows it only while the mouse is over the link itself.
            Cursor = If(Markup.FirstLink(Text).Success, Cursors.Hand, Cursors.Default)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim m As Match = Markup.FirstLink(Text)
            ' In this stub a click anywhere on the label raises MarkupLinkClick for the first
            ' anchor in the text, and any later links are never reported. DotNetBar raises the
            ' event only for the link actually under the click.
            If m.Success Then RaiseEvent MarkupLinkClick(Me, New MarkupLinkClickEventArgs(m.Groups("n").Value, m.Groups("h").Value))
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A check box that can also act as a radio button (CheckBoxStyle) and carries a check value.</summary>
    Public Class CheckBoxX
        Inherits CheckBox
        Private m_Style As eCheckBoxStyle = eCheckBoxStyle.CheckBox

        Public Property BackgroundStyle As New ElementStyle
        Public Property FocusCuesEnabled As Boolean = True
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property CheckValueChecked As Object = "Y"
        Public Property CheckValueUnchecked As Object = "N"

        Public Property CheckBoxStyle As eCheckBoxStyle
            Get
                Return m_Style
            End Get
            Set(value As eCheckBoxStyle)
                m_Style = value
                Invalidate()
            End Set
        End Property

        Public Property TextColor As Color
            Get
                Return ForeColor
            End Get
            Set(value As Color)
                If Not value.IsEmpty Then ForeColor = value
            End Set
        End Property

        ''' <summary>CheckValueChecked when checked, else CheckValueUnchecked; setting it checks the box accordingly.</summary>
        Public Property CheckValue As Object
            Get
                Return If(Checked, CheckValueChecked, CheckValueUnchecked)
            End Get
            Set(value As Object)
                Checked = value IsNot Nothing AndAlso (Object.Equals(value, CheckValueChecked) OrElse (TypeOf value Is Boolean AndAlso CBool(value)))
            End Set
        End Property

        Public Sub RecalcLayout()
            Invalidate()
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            If m_Style = eCheckBoxStyle.RadioButton Then
                If Not Checked Then Checked = True
                OnClickNoToggle(e)
            Else
                MyBase.OnClick(e)
            End If
        End Sub

        Private Sub OnClickNoToggle(e As EventArgs)
            Dim auto As Boolean = AutoCheck
            AutoCheck = False
            MyBase.OnClick(e)
            AutoCheck = auto
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If m_Style = eCheckBoxStyle.RadioButton AndAlso Checked AndAlso Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    Dim o As CheckBoxX = TryCast(c, CheckBoxX)
                    If o IsNot Nothing AndAlso o IsNot Me AndAlso o.CheckBoxStyle = eCheckBoxStyle.RadioButton Then o.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_Style <> eCheckBoxStyle.RadioButton Then Return
            ' paint the box as a round option button
            Dim box As New Rectangle(0, (Height - 14) \ 2, 14, 14)
            If CheckAlign = ContentAlignment.TopLeft Then box.Y = 1
            Using b As New SolidBrush(If(BackColor = Color.Transparent OrElse BackColor.A < 255, If(Parent IsNot Nothing, Parent.BackColor, SystemColors.Control), BackColor))
                e.Graphics.FillRectangle(b, box)
            End Using
            ControlPaint.DrawRadioButton(e.Graphics, New Rectangle(box.X, box.Y, 13, 13), If(Checked, ButtonState.Checked, ButtonState.Normal) Or If(Enabled, ButtonState.Normal, ButtonState.Inactive))
        End Sub
    End Class

    ''' <summary>A text box with a watermark (shown while empty) and up to two custom buttons inside.</summary>
    Public Class TextBoxX
        Inherits TextBox
        Private ReadOnly m_Watermark As New Label With {.AutoSize = False, .ForeColor = SystemColors.GrayText, .BackColor = Color.Transparent, .Visible = False, .Cursor = Cursors.IBeam}
        Private m_Behavior As eWatermarkBehavior = eWatermarkBehavior.HideOnFocus
        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonCustom2Click As EventHandler

        Public Sub New()
            Controls.Add(m_Watermark)
            AddHandler m_Watermark.MouseDown, Sub() Focus()
            Dim host As New InputButtonHost(Me)
            host.Add(ButtonCustom, "...", Sub(s, e) RaiseEvent ButtonCustomClick(Me, e))
            host.Add(ButtonCustom2, "...", Sub(s, e) RaiseEvent ButtonCustom2Click(Me, e))
        End Sub

        Public Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As New InputButtonSettings
        Public ReadOnly Property ButtonCustom2 As New InputButtonSettings
        Public Property WatermarkEnabled As Boolean = True
        Public Property WatermarkColor As Color
            Get
                Return m_Watermark.ForeColor
            End Get
            Set(value As Color)
                m_Watermark.ForeColor = value
            End Set
        End Property

        Public Property WatermarkText As String
            Get
                Return m_Watermark.Text
            End Get
            Set(value As String)
                m_Watermark.Text = value
                UpdateWatermark()
            End Set
        End Property

        Public Property WatermarkFont As Font
            Get
                Return m_Watermark.Font
            End Get
            Set(value As Font)
                m_Watermark.Font = value
            End Set
        End Property

        Public Property WatermarkBehavior As eWatermarkBehavior
            Get
                Return m_Behavior
            End Get
            Set(value As eWatermarkBehavior)
                m_Behavior = value
                UpdateWatermark()
            End Set
        End Property

        Private Sub UpdateWatermark()
            Dim show As Boolean = WatermarkEnabled AndAlso Not String.IsNullOrEmpty(m_Watermark.Text) AndAlso TextLength = 0
            If show AndAlso Focused AndAlso m_Behavior <> eWatermarkBehavior.HideNonEmpty Then show = False
            m_Watermark.Bounds = New Rectangle(1, 1, Math.Max(0, ClientSize.Width - 2), Math.Max(0, ClientSize.Height - 2))
            m_Watermark.Visible = show
        End Sub

        ''' <summary>Windows Forms takes a Text of Nothing as "" (no TextChanged when it is "" already); Mono's text box raises TextChanged for every Nothing.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = If(value, "")
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            UpdateWatermark()
        End Sub
        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            UpdateWatermark()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            UpdateWatermark()
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateWatermark()
        End Sub
    End Class

    ''' <summary>A combo box with a watermark; items of type ComboItem show their image and text.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox
        Private m_UserDraw As Boolean

        Public Sub New()
            MyBase.DrawMode = DrawMode.OwnerDrawFixed
        End Sub

        Public Property FocusCuesEnabled As Boolean = True
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        ''' <summary>
        ''' WatermarkBehavior is held only in this stub; OnDrawItem hides the watermark whenever the
        ''' box has focus. In DotNetBar, HideNonEmpty keeps the watermark visible while the box is
        ''' focused and still empty.
        ''' </summary>
        Public Property WatermarkBehavior As eWatermarkBehavior = eWatermarkBehavior.HideOnFocus
        Public Property WatermarkFont As Font
        Public Property WatermarkText As String = ""
        Public Property WatermarkColor As Color = SystemColors.GrayText

        ''' <summary>Owner drawing chosen by the code itself (it then draws the items in DrawItem).</summary>
        Public Shadows Property DrawMode As DrawMode
            Get
                Return MyBase.DrawMode
            End Get
            Set(value As DrawMode)
                m_UserDraw = value <> DrawMode.Normal
                MyBase.DrawMode = If(value = DrawMode.Normal, DrawMode.OwnerDrawFixed, value)
            End Set
        End Property

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            If m_UserDraw Then
                MyBase.OnDrawItem(e)
                Return
            End If
            e.DrawBackground()
            If e.Index < 0 OrElse e.Index >= Items.Count Then
                If WatermarkText <> "" AndAlso Not Focused Then TextRenderer.DrawText(e.Graphics, WatermarkText, If(WatermarkFont, Font), e.Bounds, WatermarkColor, TextFormatFlags.VerticalCenter)
                Return
            End If
            Dim item As Object = Items(e.Index)
            Dim r As Rectangle = e.Bounds
            Dim ci As ComboItem = TryCast(item, ComboItem)
            If ci IsNot Nothing AndAlso ci.Image IsNot Nothing Then
                Dim h As Integer = Math.Min(ci.Image.Height, r.Height)
                e.Graphics.DrawImage(ci.Image, r.Left + 1, r.Top + (r.Height - h) \ 2, CInt(ci.Image.Width * h / Math.Max(1, ci.Image.Height)), h)
                r = Rectangle.FromLTRB(r.Left + ci.Image.Width + 4, r.Top, r.Right, r.Bottom)
            End If
            Dim fc As Color = If((e.State And DrawItemState.Selected) <> 0, SystemColors.HighlightText, ForeColor)
            TextRenderer.DrawText(e.Graphics, GetItemText(item), Font, r, fc, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
            e.DrawFocusRectangle()
        End Sub
    End Class

    ''' <summary>A progress bar (standard or marquee) with a background style.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar
        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property BackgroundStyle As New ElementStyle
        Public Property FocusCuesEnabled As Boolean = True
        Public Property TextVisible As Boolean
        ' The drawing style (held only).
        Public Shadows Property Style As eDotNetBarStyle

        Public Property ProgressType As eProgressItemType
            Get
                Return If(MyBase.Style = ProgressBarStyle.Marquee, eProgressItemType.Marquee, eProgressItemType.Standard)
            End Get
            Set(value As eProgressItemType)
                MyBase.Style = If(value = eProgressItemType.Marquee, ProgressBarStyle.Marquee, ProgressBarStyle.Continuous)
            End Set
        End Property

        Public Sub RecalcLayout()
            Invalidate()
        End Sub
    End Class

    ''' <summary>A picture box (the reflection effect is not drawn).</summary>
    Public Class ReflectionImage
        Inherits PictureBox
        Public Property BackgroundStyle As New ElementStyle
        Public Property ReflectionEnabled As Boolean = True
    End Class

    ''' <summary>A label with text markup (the reflection effect is not drawn).</summary>
    Public Class ReflectionLabel
        Inherits LabelX
    End Class

    ''' <summary>A slider: optional label, a track and a thumb moved by mouse and arrow keys.</summary>
    Public Class Slider
        Inherits Control
        Implements ISupportInitialize
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private m_Value As Integer, m_Min As Integer, m_Max As Integer = 100
        Public Event ValueChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.Selectable, True)
        End Sub

        Public Property BackgroundStyle As New ElementStyle
        Public Property FocusCuesEnabled As Boolean = True
        Public Property LabelPosition As eSliderLabelPosition = eSliderLabelPosition.Left
        Public Property LabelWidth As Integer = 38
        Public Property LabelVisible As Boolean = True
        Public Property [Step] As Integer = 1
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property TrackMarker As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property Minimum As Integer
            Get
                Return m_Min
            End Get
            Set(value As Integer)
                m_Min = value
                If m_Value < value Then Me.Value = value
                Invalidate()
            End Set
        End Property
        Public Property Maximum As Integer
            Get
                Return m_Max
            End Get
            Set(value As Integer)
                m_Max = value
                If m_Value > value Then Me.Value = value
                Invalidate()
            End Set
        End Property
        Public Property Value As Integer
            Get
                Return m_Value
            End Get
            Set(value As Integer)
                value = Math.Max(m_Min, Math.Min(m_Max, value))
                If value = m_Value Then Return
                m_Value = value
                Invalidate()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function LabelRect() As Rectangle
            If Not LabelVisible OrElse Text = "" Then Return Rectangle.Empty
            If LabelPosition = eSliderLabelPosition.Right Then Return New Rectangle(ClientSize.Width - LabelWidth, 0, LabelWidth, ClientSize.Height)
            Return New Rectangle(0, 0, LabelWidth, ClientSize.Height)
        End Function

        Private Function TrackRect() As Rectangle
            Dim l As Rectangle = LabelRect()
            Dim left As Integer = If(Not l.IsEmpty AndAlso LabelPosition <> eSliderLabelPosition.Right, l.Right, 0) + 6
            Dim right As Integer = If(Not l.IsEmpty AndAlso LabelPosition = eSliderLabelPosition.Right, l.Left, ClientSize.Width) - 6
            Return Rectangle.FromLTRB(left, 2, Math.Max(left + 1, right), ClientSize.Height - 2)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SchemeColors.Fill(e.Graphics, ClientRectangle, BackColor, Color.Empty, 0)
            BackgroundStyle.PaintBackground(e.Graphics, ClientRectangle)
            Dim l As Rectangle = LabelRect()
            If Not l.IsEmpty Then TextRenderer.DrawText(e.Graphics, Text, Font, l, ForeColor, TextFormatFlags.VerticalCenter Or If(LabelPosition = eSliderLabelPosition.Right, TextFormatFlags.Left, TextFormatFlags.Right))
            Dim t As Rectangle = TrackRect()
            Dim cy As Integer = t.Top + t.Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, t.Left, cy, t.Right, cy)
            Dim x As Integer = t.Left + CInt(t.Width * CDbl(m_Value - m_Min) / Math.Max(1, m_Max - m_Min))
            Dim thumb As New Rectangle(x - 4, cy - 7, 9, 14)
            e.Graphics.FillRectangle(If(Enabled, Brushes.SteelBlue, SystemBrushes.ControlDark), thumb)
            e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, thumb)
        End Sub

        Private Sub SetFromMouse(x As Integer)
            Dim t As Rectangle = TrackRect()
            Dim v As Double = m_Min + (x - t.Left) * CDbl(m_Max - m_Min) / Math.Max(1, t.Width)
            Dim s As Integer = Math.Max(1, [Step])
            Value = CInt(Math.Round(v / s)) * s
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Focus()
            If e.Button = MouseButtons.Left Then SetFromMouse(e.X)
        End Sub
        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If e.Button = MouseButtons.Left Then SetFromMouse(e.X)
        End Sub
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return keyData = Keys.Left OrElse keyData = Keys.Right OrElse MyBase.IsInputKey(keyData)
        End Function
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Left Then Value -= Math.Max(1, [Step])
            If e.KeyCode = Keys.Right Then Value += Math.Max(1, [Step])
        End Sub
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>A list view with a border style and a background colour when disabled, drawn by its owner (as
    ''' DotNetBar's): an item without text gets its background, then the program's DrawItem draws it; items with
    ''' text, sub-items and headers are drawn as the list draws them.</summary>
    Public Class ListViewEx
        Inherits ListView
        Public Property Border As New ElementStyle
        Public Property DisabledBackColor As Color = Color.Empty

        Public Sub New()
            OwnerDraw = True
        End Sub
        ' Windows repaints an item only when its colour changes; Mono's list repaints it whenever the colour is set,
        ' so an item whose drawing sets its colour would be drawn again and again: while it is drawn, it repaints
        ' only for a colour that changed (the list's flag that BeginUpdate sets; EndUpdate would repaint it all).
        Private Shared ReadOnly m_Updating As Reflection.FieldInfo = GetType(ListView).GetField("updating", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
            e.DrawDefault = e.Item.Text <> ""
            If Not e.DrawDefault Then e.DrawBackground()
            Dim Farbe As Color = e.Item.BackColor
            Dim Updating As Object = m_Updating.GetValue(Me)
            m_Updating.SetValue(Me, True)
            MyBase.OnDrawItem(e)
            m_Updating.SetValue(Me, Updating)
            If e.Item.BackColor <> Farbe Then e.Item.BackColor = e.Item.BackColor
        End Sub
        Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawSubItem(e)
        End Sub
        Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
            e.DrawDefault = True
            MyBase.OnDrawColumnHeader(e)
        End Sub
    End Class

    ''' <summary>A combo box whose drop-down is a tree of nodes (an AdvTree).</summary>
    Public Class ComboTree
        Inherits Control
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private ReadOnly m_Tree As New DevComponents.AdvTree.AdvTree With {.Dock = DockStyle.Fill, .BorderStyle = BorderStyle.FixedSingle}
        Private m_DropDown As ToolStripDropDown
        Private m_Selected As DevComponents.AdvTree.Node
        Private ReadOnly m_Button As Button
        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            m_Button = New InputButtonHost(Me).Add(ButtonDropDown, "▼", Sub() ShowDropDown())
            ButtonDropDown.Visible = True
            AddHandler m_Tree.NodeClick, Sub(s, e)
                                             SelectedNode = e.Node
                                             CloseDropDown()
                                         End Sub
        End Sub

        Public Property AntiAlias As Boolean = True
        Public Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public Property DropDownHeight As Integer = 200
        Public Property DropDownWidth As Integer
        Public Property LicenseKey As String = ""
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property WatermarkFont As Font
        Public Property WatermarkText As String = ""

        Public ReadOnly Property Nodes As DevComponents.AdvTree.NodeCollection
            Get
                Return m_Tree.Nodes
            End Get
        End Property

        Public ReadOnly Property AdvTree As DevComponents.AdvTree.AdvTree
            Get
                Return m_Tree
            End Get
        End Property

        Public Property SelectedNode As DevComponents.AdvTree.Node
            Get
                Return m_Selected
            End Get
            Set(value As DevComponents.AdvTree.Node)
                If value Is m_Selected Then Return
                m_Selected = value
                m_Tree.SelectedNode = value
                Invalidate()
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Index of the selected node among all nodes, in tree order.</summary>
        Public Property SelectedIndex As Integer
            Get
                Return If(m_Selected Is Nothing, -1, m_Tree.AllNodes().IndexOf(m_Selected))
            End Get
            Set(value As Integer)
                Dim all As List(Of DevComponents.AdvTree.Node) = m_Tree.AllNodes()
                SelectedNode = If(value >= 0 AndAlso value < all.Count, all(value), Nothing)
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(m_Selected Is Nothing, "", m_Selected.Text)
            End Get
            Set(value As String)
                SelectedNode = If(String.IsNullOrEmpty(value), Nothing, m_Tree.FindNodeByText(value))
            End Set
        End Property

        Public Sub RecalcLayout()
            Invalidate()
        End Sub

        Public Sub ShowDropDown()
            If m_DropDown Is Nothing Then
                m_DropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                Dim host As New ToolStripControlHost(m_Tree) With {.AutoSize = False, .Margin = Padding.Empty, .Padding = Padding.Empty}
                m_DropDown.Items.Add(host)
            End If
            Dim h As ToolStripControlHost = DirectCast(m_DropDown.Items(0), ToolStripControlHost)
            h.Size = New Size(If(DropDownWidth > 0, DropDownWidth, Width), DropDownHeight)
            m_DropDown.Show(Me, New Point(0, Height))
        End Sub

        Public Sub CloseDropDown()
            If m_DropDown IsNot Nothing Then m_DropDown.Close()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SchemeColors.Fill(e.Graphics, ClientRectangle, If(Enabled, BackColor, SystemColors.Control), Color.Empty, 0)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
            Dim r As New Rectangle(3, 0, Width - m_Button.Width - 6, Height)
            If m_Selected IsNot Nothing Then
                If m_Selected.Image IsNot Nothing Then
                    e.Graphics.DrawImage(m_Selected.Image, r.Left, (Height - m_Selected.Image.Height) \ 2, m_Selected.Image.Width, m_Selected.Image.Height)
                    r = Rectangle.FromLTRB(r.Left + m_Selected.Image.Width + 3, r.Top, r.Right, r.Bottom)
                End If
                TextRenderer.DrawText(e.Graphics, m_Selected.Text, Font, r, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            ElseIf WatermarkText <> "" Then
                TextRenderer.DrawText(e.Graphics, WatermarkText, If(WatermarkFont, Font), r, SystemColors.GrayText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then ShowDropDown()
        End Sub
    End Class

    ''' <summary>A text box with a clear button, a custom button and a drop-down showing another control.</summary>
    Public Class TextBoxDropDown
        Inherits Control
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private m_DropDown As ToolStripDropDown
        Private m_DropDownControl As Control
        Public Event ButtonClearClick As CancelEventHandler
        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonDropDownClick As CancelEventHandler

        Public Sub New()
            TextBox = New TextBoxX With {.BorderStyle = BorderStyle.None, .Dock = DockStyle.Fill}
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            BackColor = SystemColors.Window
            Padding = New Padding(2)
            Controls.Add(TextBox)
            Dim host As New InputButtonHost(Me)
            host.Add(ButtonDropDown, "▼", Sub()
                                              Dim ce As New CancelEventArgs
                                              RaiseEvent ButtonDropDownClick(Me, ce)
                                              If Not ce.Cancel Then ShowDropDown()
                                          End Sub)
            host.Add(ButtonCustom, "...", Sub(s, e) RaiseEvent ButtonCustomClick(Me, e))
            host.Add(ButtonClear, "x", Sub()
                                           Dim ce As New CancelEventArgs
                                           RaiseEvent ButtonClearClick(Me, ce)
                                           If Not ce.Cancel Then TextBox.Text = ""
                                       End Sub)
            AddHandler TextBox.TextChanged, Sub(s, e) OnTextChanged(e)
            AddHandler TextBox.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler TextBox.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler TextBox.KeyPress, Sub(s, e) OnKeyPress(e)
        End Sub

        Public ReadOnly Property TextBox As TextBoxX
        Public ReadOnly Property ButtonClear As New InputButtonSettings
        Public ReadOnly Property ButtonCustom As New InputButtonSettings
        Public ReadOnly Property ButtonDropDown As New InputButtonSettings
        Public Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007

        Public Property DropDownControl As Control
            Get
                Return m_DropDownControl
            End Get
            Set(value As Control)
                m_DropDownControl = value
                m_DropDown = Nothing
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return TextBox.Text
            End Get
            Set(value As String)
                TextBox.Text = value
            End Set
        End Property

        Public Property AutoCompleteMode As AutoCompleteMode
            Get
                Return TextBox.AutoCompleteMode
            End Get
            Set(value As AutoCompleteMode)
                TextBox.AutoCompleteMode = value
            End Set
        End Property
        Public Property AutoCompleteSource As AutoCompleteSource
            Get
                Return TextBox.AutoCompleteSource
            End Get
            Set(value As AutoCompleteSource)
                TextBox.AutoCompleteSource = value
            End Set
        End Property
        Public ReadOnly Property AutoCompleteCustomSource As AutoCompleteStringCollection
            Get
                Return TextBox.AutoCompleteCustomSource
            End Get
        End Property
        Public Property CharacterCasing As CharacterCasing
            Get
                Return TextBox.CharacterCasing
            End Get
            Set(value As CharacterCasing)
                TextBox.CharacterCasing = value
            End Set
        End Property
        Public Property HideSelection As Boolean
            Get
                Return TextBox.HideSelection
            End Get
            Set(value As Boolean)
                TextBox.HideSelection = value
            End Set
        End Property
        Public Property TextAlign As HorizontalAlignment
            Get
                Return TextBox.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                TextBox.TextAlign = value
            End Set
        End Property
        Public Property WatermarkText As String
            Get
                Return TextBox.WatermarkText
            End Get
            Set(value As String)
                TextBox.WatermarkText = value
            End Set
        End Property
        Public Property WatermarkFont As Font
            Get
                Return TextBox.WatermarkFont
            End Get
            Set(value As Font)
                TextBox.WatermarkFont = value
            End Set
        End Property
        Public Property WatermarkBehavior As eWatermarkBehavior
            Get
                Return TextBox.WatermarkBehavior
            End Get
            Set(value As eWatermarkBehavior)
                TextBox.WatermarkBehavior = value
            End Set
        End Property

        Public Sub ShowDropDown()
            If m_DropDownControl Is Nothing Then Return
            If m_DropDown Is Nothing Then
                If m_DropDownControl.Parent IsNot Nothing Then m_DropDownControl.Parent.Controls.Remove(m_DropDownControl)
                m_DropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
                m_DropDown.Items.Add(New ToolStripControlHost(m_DropDownControl) With {.AutoSize = False, .Size = m_DropDownControl.Size, .Margin = Padding.Empty})
            End If
            m_DropDownControl.Visible = True
            m_DropDown.Show(Me, New Point(0, Height))
        End Sub

        Public Sub CloseDropDown()
            If m_DropDown IsNot Nothing Then m_DropDown.Close()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            TextBox.Focus()
        End Sub
    End Class

    ''' <summary>A masked text box with a background style.</summary>
    Public Class MaskedTextBoxAdv
        Inherits Control
        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 20)
            End Get
        End Property

        Private ReadOnly m_Box As New MaskedTextBox With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(m_Box)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            AddHandler m_Box.TextChanged, Sub(s, e) OnTextChanged(e)
        End Sub

        Public Property AntiAlias As Boolean = True
        Public Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007

        Public ReadOnly Property MaskedTextBox As MaskedTextBox
            Get
                Return m_Box
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return m_Box.Text
            End Get
            Set(value As String)
                m_Box.Text = value
            End Set
        End Property
        Public Property Mask As String
            Get
                Return m_Box.Mask
            End Get
            Set(value As String)
                m_Box.Mask = value
            End Set
        End Property
        Public Property BeepOnError As Boolean
            Get
                Return m_Box.BeepOnError
            End Get
            Set(value As Boolean)
                m_Box.BeepOnError = value
            End Set
        End Property
        Public Property CutCopyMaskFormat As MaskFormat
            Get
                Return m_Box.CutCopyMaskFormat
            End Get
            Set(value As MaskFormat)
                m_Box.CutCopyMaskFormat = value
            End Set
        End Property
        Public Property TextMaskFormat As MaskFormat
            Get
                Return m_Box.TextMaskFormat
            End Get
            Set(value As MaskFormat)
                m_Box.TextMaskFormat = value
            End Set
        End Property
        Public Property InsertKeyMode As InsertKeyMode
            Get
                Return m_Box.InsertKeyMode
            End Get
            Set(value As InsertKeyMode)
                m_Box.InsertKeyMode = value
            End Set
        End Property
        Public Property TextAlign As HorizontalAlignment
            Get
                Return m_Box.TextAlign
            End Get
            Set(value As HorizontalAlignment)
                m_Box.TextAlign = value
            End Set
        End Property
    End Class
End Namespace
