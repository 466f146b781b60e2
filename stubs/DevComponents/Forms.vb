' Stand-in for the forms and components of DevComponents DotNetBar: Office2007Form, Office2007RibbonForm,
' SuperTooltip/SuperTooltipInfo, StyleManager, Validator.Highlighter and the BubbleBar with its tabs and buttons.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    ''' <summary>A form in the Office 2007 look (here a plain form with a caption font setting).</summary>
    Public Class Office2007Form
        Inherits Form
        ''' <summary>
        ''' This stub only stores CaptionFont and EnableGlass and nothing reads them, so the caption
        ''' is the ordinary Windows one; the library's Office2007Form draws its own title bar in the
        ''' Office style.
        ''' </summary>
        Public Property CaptionFont As Font
        Public Property EnableGlass As Boolean = True
    End Class

    ''' <summary>The form that hosts a ribbon.</summary>
    Public Class Office2007RibbonForm
        Inherits Office2007Form
    End Class

    ''' <summary>Header, body and footer of a super tooltip.</summary>
    Public Class SuperTooltipInfo
        Public Sub New()
        End Sub
        Public Sub New(headerText As String, footerText As String, bodyText As String, bodyImage As Image, footerImage As Image, color As eTooltipColor)
            Me.HeaderText = headerText
            Me.FooterText = footerText
            Me.BodyText = bodyText
            Me.BodyImage = bodyImage
            Me.FooterImage = footerImage
            Me.Color = color
        End Sub
        Public Property HeaderText As String = ""
        Public Property FooterText As String = ""
        Public Property BodyText As String = ""
        Public Property BodyImage As Image
        Public Property FooterImage As Image
        Public Property Color As eTooltipColor = eTooltipColor.Default
        Public Property HeaderVisible As Boolean = True
        Public Property FooterVisible As Boolean = True

        ''' <summary>The tooltip as plain text: header, body and footer on their own lines.</summary>
        Friend Function DisplayText() As String
            Dim parts As New List(Of String)
            If HeaderVisible AndAlso Not String.IsNullOrEmpty(HeaderText) Then parts.Add(Markup.ToPlain(HeaderText))
            If Not String.IsNullOrEmpty(BodyText) Then parts.Add(Markup.ToPlain(BodyText))
            If FooterVisible AndAlso Not String.IsNullOrEmpty(FooterText) Then parts.Add(Markup.ToPlain(FooterText))
            Return String.Join(vbCrLf, parts)
        End Function
    End Class

    ''' <summary>Shows tooltips with a header, body and footer for controls and items.</summary>
    Public Class SuperTooltip
        Inherits Component
        ''' <summary>
        ''' Every tooltip in this stub goes through one plain WinForms ToolTip that shows
        ''' DisplayText, so header styling, BodyImage, FooterImage and Color never appear. The
        ''' library's SuperTooltip draws the header, body and footer with their images.
        ''' </summary>
        Private ReadOnly m_Tip As New ToolTip With {.ShowAlways = True}
        Private ReadOnly m_Infos As New Dictionary(Of Object, SuperTooltipInfo)
        Private m_Shown As Control
        ''' <summary>A link in a tooltip's markup was clicked (this stand-in shows tooltips as plain ToolTips, which take no click).</summary>
        Public Event MarkupLinkClick As EventHandler(Of MarkupLinkClickEventArgs)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property DefaultFont As Font
        Public Property DefaultTooltipSettings As New SuperTooltipInfo
        Public Property DelayTooltipHideDuration As Integer
        Public Property LicenseKey As String = ""
        ''' <summary>
        ''' MaximumWidth and MinimumTooltipSize are only stored in this stub, and nothing here
        ''' limits the tooltip's size with them.
        ''' </summary>
        Public Property MaximumWidth As Integer = 300
        Public Property MinimumTooltipSize As Size = New Size(150, 20)
        Public Property PositionBelowControl As Boolean = True

        ''' <summary>Sets (or with Nothing removes) the tooltip of a control, item or bubble button.</summary>
        Public Sub SetSuperTooltip(obj As Object, info As SuperTooltipInfo)
            If obj Is Nothing Then Return
            If info Is Nothing Then m_Infos.Remove(obj) Else m_Infos(obj) = info
            If TypeOf obj Is BaseItem Then
                DirectCast(obj, BaseItem).SuperTooltipInfo = info
            ElseIf TypeOf obj Is BubbleButton Then
                DirectCast(obj, BubbleButton).SuperTooltipInfo = info
            ElseIf TypeOf obj Is Control Then
                Dim c As Control = DirectCast(obj, Control)
                m_Tip.SetToolTip(c, If(info Is Nothing, Nothing, info.DisplayText()))
                If info IsNot Nothing AndAlso info.HeaderVisible Then m_Tip.ToolTipTitle = ""
            End If
        End Sub

        Public Function GetSuperTooltip(obj As Object) As SuperTooltipInfo
            Dim i As SuperTooltipInfo = Nothing
            If obj IsNot Nothing Then m_Infos.TryGetValue(obj, i)
            Return i
        End Function

        ''' <summary>Shows the tooltip of a control at once, below it.</summary>
        Public Sub ShowTooltip(obj As Object)
            Dim c As Control = TryCast(obj, Control)
            Dim info As SuperTooltipInfo = GetSuperTooltip(obj)
            If c Is Nothing OrElse info Is Nothing Then Return
            HideTooltip()
            m_Shown = c
            Dim p As Point = If(PositionBelowControl, New Point(0, c.Height), c.PointToClient(Control.MousePosition) + New Size(0, 20))
            m_Tip.Show(info.DisplayText(), c, p, If(DelayTooltipHideDuration > 0, DelayTooltipHideDuration, 5000))
        End Sub

        Public Sub HideTooltip()
            If m_Shown IsNot Nothing Then m_Tip.Hide(m_Shown)
            m_Shown = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then m_Tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Holds the colour style the forms of the program are drawn in.</summary>
    Public Class StyleManager
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        ''' <summary>
        ''' Setting ManagerStyle or ManagerColorTint here only stores the value. The library's
        ''' StyleManager restyles the program's DotNetBar forms and controls when these change.
        ''' </summary>
        Public Property ManagerStyle As eStyle = eStyle.Office2007Blue
        Public Property ManagerColorTint As Color = Color.Empty
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

    ''' <summary>A button of a bubble bar.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BubbleButton
        Inherits Component
        Private m_Enabled As Boolean = True
        Private m_Visible As Boolean = True
        Private m_Image As Image
        Friend Owner As BubbleBarTab
        Friend Bounds As Rectangle
        Friend SuperTooltipInfo As SuperTooltipInfo
        Public Event Click As EventHandler(Of ClickEventArgs)
        Public Event MouseEnter As EventHandler

        Public Property Name As String = ""
        Public Property TagString As String = ""
        Public Property Tag As Object
        Public Property TooltipText As String = ""
        Public Property ImageLarge As Image

        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value
                Refresh()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return m_Enabled
            End Get
            Set(value As Boolean)
                m_Enabled = value
                Refresh()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                Refresh()
            End Set
        End Property

        Private Sub Refresh()
            If Owner IsNot Nothing AndAlso Owner.Bar IsNot Nothing Then Owner.Bar.Invalidate()
        End Sub

        Friend Sub RaiseClick(button As MouseButtons)
            RaiseEvent Click(Me, New ClickEventArgs(button))
        End Sub
        Friend Sub RaiseMouseEnter()
            RaiseEvent MouseEnter(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class BubbleButtonCollection
        Inherits Collection(Of BubbleButton)
        Private ReadOnly m_Owner As BubbleBarTab
        Friend Sub New(owner As BubbleBarTab)
            m_Owner = owner
        End Sub
        Public Sub AddRange(buttons As BubbleButton())
            For Each b As BubbleButton In buttons
                Add(b)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As BubbleButton)
            MyBase.InsertItem(index, item)
            item.Owner = m_Owner
            If m_Owner.Bar IsNot Nothing Then m_Owner.Bar.Invalidate()
        End Sub
    End Class

    ''' <summary>A tab of a bubble bar holding its buttons.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BubbleBarTab
        Inherits Component
        Friend Bar As BubbleBar
        Friend Bounds As Rectangle

        Public Sub New()
            Buttons = New BubbleButtonCollection(Me)
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Buttons As BubbleButtonCollection
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property DarkBorderColor As Color = Color.Empty
        Public Property LightBorderColor As Color = Color.Empty
        Public Property TextColor As Color = Color.Empty
        Public Property PredefinedColor As eTabItemColor = eTabItemColor.Default
        Public Property Visible As Boolean = True
    End Class

    Public Class BubbleBarTabCollection
        Inherits Collection(Of BubbleBarTab)
        Private ReadOnly m_Owner As BubbleBar
        Friend Sub New(owner As BubbleBar)
            m_Owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As BubbleBarTab)
            MyBase.InsertItem(index, item)
            item.Bar = m_Owner
            If m_Owner.SelectedTab Is Nothing Then m_Owner.SelectedTab = item
            m_Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A bar of image buttons (grouped in tabs) that magnifies the button under the mouse.</summary>
    Public Class BubbleBar
        Inherits Control
        Implements ISupportInitialize
        Private m_Selected As BubbleBarTab
        Private m_Hot As BubbleButton
        Private ReadOnly m_Tip As New ToolTip
        Public Event BubbleEnd As EventHandler
        Public Event BubbleStart As EventHandler

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            Tabs = New BubbleBarTabCollection(Me)
        End Sub

        Public ReadOnly Property Tabs As BubbleBarTabCollection
        Public Property Alignment As eBubbleButtonAlignment = eBubbleButtonAlignment.Center
        ''' <summary>
        ''' AnimationEnabled, AntiAlias and ImageSizeLarge are only stored in this stub. The hot
        ''' button is drawn 4 pixels larger on each side with no animation, whereas the library's
        ''' BubbleBar animates the magnification of the button under the mouse.
        ''' </summary>
        Public Property AnimationEnabled As Boolean = True
        Public Property AntiAlias As Boolean = True
        Public Property BackgroundStyle As New ElementStyle
        Public Property ButtonBackAreaStyle As New ElementStyle
        Public Property ImageSizeNormal As Size = New Size(24, 24)
        Public Property ImageSizeLarge As Size = New Size(48, 48)
        Public Property LicenseKey As String = ""
        Public Property MouseOverTabColors As New BubbleButtonDisplayInfo
        Public Property SelectedTabColors As New BubbleButtonDisplayInfo
        Public Property ShowTooltips As Boolean = True
        Public Property TabsVisible As Boolean = True
        Public Property TooltipFont As Font

        Public Property SelectedTab As BubbleBarTab
            Get
                Return m_Selected
            End Get
            Set(value As BubbleBarTab)
                m_Selected = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Public Sub RecalcLayout()
            Invalidate()
        End Sub

        Private ReadOnly Property TabHeight As Integer
            Get
                Return If(TabsVisible AndAlso Tabs.Count > 0, Font.Height + 6, 0)
            End Get
        End Property

        Private Sub LayoutButtons()
            Dim x As Integer = 2
            For Each t As BubbleBarTab In Tabs
                Dim w As Integer = TextRenderer.MeasureText(t.Text, Font).Width + 12
                t.Bounds = If(TabsVisible, New Rectangle(x, 0, w, TabHeight), Rectangle.Empty)
                x += w
            Next
            If m_Selected Is Nothing Then Return
            Dim visible As New List(Of BubbleButton)
            For Each b As BubbleButton In m_Selected.Buttons
                If b.Visible Then visible.Add(b)
            Next
            Dim sz As Size = ImageSizeNormal
            Dim gap As Integer = 6
            Dim total As Integer = visible.Count * (sz.Width + gap)
            Dim left As Integer = 4
            If Alignment = eBubbleButtonAlignment.Center Then left = Math.Max(4, (ClientSize.Width - total) \ 2)
            If Alignment = eBubbleButtonAlignment.Far Then left = Math.Max(4, ClientSize.Width - total - 4)
            Dim top As Integer = TabHeight + Math.Max(0, (ClientSize.Height - TabHeight - sz.Height) \ 2)
            For Each b As BubbleButton In visible
                b.Bounds = New Rectangle(left, top, sz.Width, sz.Height)
                left += sz.Width + gap
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            LayoutButtons()
            Dim g As Graphics = e.Graphics
            SchemeColors.Fill(g, ClientRectangle, BackColor, Color.Empty, 0)
            BackgroundStyle.PaintBackground(g, ClientRectangle)
            For Each t As BubbleBarTab In Tabs
                If t.Bounds.IsEmpty Then Continue For
                Dim back As Color = If(t.BackColor.IsEmpty, SchemeColors.Resolve(eColorSchemePart.PanelBackground), t.BackColor)
                SchemeColors.Fill(g, t.Bounds, back, If(t Is m_Selected, t.BackColor2, Color.Empty), 90)
                If t Is m_Selected Then g.DrawRectangle(New Pen(If(SelectedTabColors.BorderColor.IsEmpty, SystemColors.ControlDark, SelectedTabColors.BorderColor)), t.Bounds.Left, t.Bounds.Top, t.Bounds.Width - 1, t.Bounds.Height - 1)
                TextRenderer.DrawText(g, t.Text, Font, t.Bounds, If(t.TextColor.IsEmpty, ForeColor, t.TextColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            If m_Selected Is Nothing Then Return
            Dim area As Rectangle = Rectangle.FromLTRB(0, TabHeight, ClientSize.Width, ClientSize.Height)
            ButtonBackAreaStyle.PaintBackground(g, area)
            For Each b As BubbleButton In m_Selected.Buttons
                If Not b.Visible OrElse b.Image Is Nothing Then Continue For
                Dim r As Rectangle = b.Bounds
                If b Is m_Hot AndAlso b.Enabled Then r = Rectangle.Inflate(r, 4, 4)
                Dim img As Image = If(b Is m_Hot AndAlso b.ImageLarge IsNot Nothing, b.ImageLarge, b.Image)
                If b.Enabled Then
                    g.DrawImage(img, r)
                Else
                    ControlPaint.DrawImageDisabled(g, New Bitmap(img, r.Size), r.Left, r.Top, BackColor)
                End If
            Next
        End Sub

        Private Function HitButton(p As Point) As BubbleButton
            If m_Selected Is Nothing Then Return Nothing
            For Each b As BubbleButton In m_Selected.Buttons
                If b.Visible AndAlso Rectangle.Inflate(b.Bounds, 3, 3).Contains(p) Then Return b
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim b As BubbleButton = HitButton(e.Location)
            If b Is m_Hot Then Return
            If m_Hot Is Nothing AndAlso b IsNot Nothing Then RaiseEvent BubbleStart(Me, EventArgs.Empty)
            m_Hot = b
            Invalidate()
            If b IsNot Nothing Then
                b.RaiseMouseEnter()
                If ShowTooltips Then m_Tip.SetToolTip(Me, If(b.SuperTooltipInfo IsNot Nothing, b.SuperTooltipInfo.DisplayText(), b.TooltipText))
            Else
                m_Tip.SetToolTip(Me, "")
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If m_Hot IsNot Nothing Then
                m_Hot = Nothing
                Invalidate()
            End If
            RaiseEvent BubbleEnd(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            For Each t As BubbleBarTab In Tabs
                If t.Bounds.Contains(e.Location) Then
                    SelectedTab = t
                    Return
                End If
            Next
            Dim b As BubbleButton = HitButton(e.Location)
            If b IsNot Nothing AndAlso b.Enabled Then b.RaiseClick(e.Button)
        End Sub
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Validator
    ''' <summary>Draws a coloured frame around a control while it has the focus.</summary>
    Public Class Highlighter
        Inherits Component
        Private ReadOnly m_Controls As New HashSet(Of Control)
        Private ReadOnly m_Parents As New HashSet(Of Control)
        Private m_Focused As Control

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' This stub ignores ContainerControl and draws on the focused control's own parent in its
        ''' Paint event. The library's Highlighter draws its highlight in the control that is set
        ''' here.
        ''' </summary>
        Public Property ContainerControl As Control
        Public Property LicenseKey As String = ""
        Public Property FocusHighlightColor As Color = Color.FromArgb(255, 180, 60)

        Public Sub SetHighlightOnFocus(c As Control, highlight As Boolean)
            If c Is Nothing Then Return
            If highlight Then
                If m_Controls.Add(c) Then
                    AddHandler c.Enter, AddressOf ControlEnter
                    AddHandler c.Leave, AddressOf ControlLeave
                End If
            ElseIf m_Controls.Remove(c) Then
                RemoveHandler c.Enter, AddressOf ControlEnter
                RemoveHandler c.Leave, AddressOf ControlLeave
            End If
        End Sub

        Public Function GetHighlightOnFocus(c As Control) As Boolean
            Return m_Controls.Contains(c)
        End Function

        Private Sub ControlEnter(sender As Object, e As EventArgs)
            m_Focused = DirectCast(sender, Control)
            Dim p As Control = m_Focused.Parent
            If p Is Nothing Then Return
            If m_Parents.Add(p) Then AddHandler p.Paint, AddressOf ParentPaint
            p.Invalidate(Rectangle.Inflate(m_Focused.Bounds, 3, 3))
        End Sub

        Private Sub ControlLeave(sender As Object, e As EventArgs)
            Dim c As Control = DirectCast(sender, Control)
            If m_Focused Is c Then m_Focused = Nothing
            If c.Parent IsNot Nothing Then c.Parent.Invalidate(Rectangle.Inflate(c.Bounds, 3, 3))
        End Sub

        Private Sub ParentPaint(sender As Object, e As PaintEventArgs)
            If m_Focused Is Nothing OrElse m_Focused.Parent IsNot sender OrElse Not m_Focused.Visible Then Return
            Dim r As Rectangle = Rectangle.Inflate(m_Focused.Bounds, 2, 2)
            Using p As New Pen(FocusHighlightColor, 2)
                e.Graphics.DrawRectangle(p, r)
            End Using
        End Sub
    End Class
End Namespace
