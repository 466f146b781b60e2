' Stand-in for the items of DevComponents DotNetBar (BaseItem and the items built on it: ButtonItem, LabelItem,
' ItemContainer, CheckBoxItem, SliderItem, ProgressBarItem, ComboBoxItem, TextBoxItem, ControlContainerItem, ...).
' Items are components, not controls: the control hosting them (ItemControl and its kin) lays them out, paints them
' and passes mouse clicks on; their sub-items open as a popup menu.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    Public Class ClickEventArgs
        Inherits EventArgs
        Public Sub New()
        End Sub
        Public Sub New(button As MouseButtons)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As MouseButtons = MouseButtons.Left
    End Class

    Public Class PopupOpenEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    ''' <summary>The items of an item or of a control hosting items; a name selects an item too.</summary>
    Public Class SubItemsCollection
        Inherits Collection(Of BaseItem)
        Friend ReadOnly Owner As Object

        Public Sub New(owner As Object)
            Me.Owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As BaseItem
            Get
                For Each it As BaseItem In Me
                    If String.Equals(it.Name, name, StringComparison.OrdinalIgnoreCase) Then Return it
                Next
                Return Nothing
            End Get
        End Property

        Public Sub AddRange(items As BaseItem())
            For Each it As BaseItem In items
                Add(it)
            Next
        End Sub

        Public Overloads Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            item.SetParent(Owner)
            Changed()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As BaseItem)
            Me(index).SetParent(Nothing)
            MyBase.SetItem(index, item)
            item.SetParent(Owner)
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).SetParent(Nothing)
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            For Each it As BaseItem In Me
                it.SetParent(Nothing)
            Next
            MyBase.ClearItems()
            Changed()
        End Sub

        Private Sub Changed()
            If TypeOf Owner Is BaseItem Then
                DirectCast(Owner, BaseItem).InvalidateLayout()
            ElseIf TypeOf Owner Is ItemControl Then
                DirectCast(Owner, ItemControl).InvalidateLayout()
            End If
        End Sub
    End Class

    ''' <summary>Keyboard shortcuts of a button item; they are active while the item's form is active.</summary>
    Public Class ShortcutsCollection
        Inherits Collection(Of eShortcut)
        Private ReadOnly m_Owner As BaseItem
        Friend Sub New(owner As BaseItem)
            m_Owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As eShortcut)
            MyBase.InsertItem(index, item)
            ShortcutFilter.Register(m_Owner)
        End Sub
    End Class

    ''' <summary>Base of every item: text, image, state, sub-items, events, and how it measures and paints itself.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BaseItem
        Inherits Component

        Private m_Text As String = ""
        Private m_Enabled As Boolean = True
        Private m_Visible As Boolean = True
        Private m_Checked As Boolean
        Private m_Image As Image
        Private m_BeginGroup As Boolean
        Private m_Width As Integer
        Private m_Parent As Object
        Friend Bounds As Rectangle
        Friend ShownAs As ToolStripItem
        Friend SuperTooltipInfo As SuperTooltipInfo
        Friend SuperTooltipOwner As SuperTooltip

        Public Event Click As EventHandler
        Public Event DoubleClick As EventHandler
        Public Event CheckedChanged As EventHandler
        Public Event EnabledChanged As EventHandler
        Public Event VisibleChanged As EventHandler
        Public Event TextChanged As EventHandler

        Public Sub New()
            SubItems = New SubItemsCollection(Me)
        End Sub

        Public ReadOnly Property SubItems As SubItemsCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Tooltip As String = ""
        Public Property AccessibleName As String = ""
        Public Property AccessibleDescription As String = ""
        Public Property AccessibleRole As AccessibleRole = AccessibleRole.Default
        Public Property GlobalItem As Boolean
        Public Property CanCustomize As Boolean = True
        Public Property AutoCollapseOnClick As Boolean = True
        Public Property MenuVisibility As eMenuVisibility = eMenuVisibility.VisibleAlways
        Public Property RecentlyUsed As Boolean
        Public Property Cursor As Cursor
        Public Property Description As String = ""

        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                If value Is Nothing Then value = ""
                If value = m_Text Then Return
                m_Text = value
                If ShownAs IsNot Nothing Then ShownAs.Text = Markup.ToPlain(value)
                InvalidateLayout()
                RaiseEvent TextChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return m_Enabled
            End Get
            Set(value As Boolean)
                If value = m_Enabled Then Return
                m_Enabled = value
                If ShownAs IsNot Nothing Then ShownAs.Enabled = value
                Refresh()
                RaiseEvent EnabledChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                If value = m_Visible Then Return
                m_Visible = value
                If ShownAs IsNot Nothing Then ShownAs.Visible = value
                InvalidateLayout()
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Overridable Property Checked As Boolean
            Get
                Return m_Checked
            End Get
            Set(value As Boolean)
                If value = m_Checked Then Return
                m_Checked = value
                If TypeOf ShownAs Is ToolStripMenuItem Then DirectCast(ShownAs, ToolStripMenuItem).Checked = value
                Refresh()
                OnCheckedChanged()
            End Set
        End Property

        Protected Overridable Sub OnCheckedChanged()
            Dim host As ItemControl = TryCast(ContainerControl, ItemControl)
            If host IsNot Nothing Then host.OnItemCheckedChanged(Me)
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
        End Sub

        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value
                If ShownAs IsNot Nothing AndAlso Not TypeOf ShownAs Is ToolStripControlHost Then ShownAs.Image = value
                InvalidateLayout()
            End Set
        End Property

        Public Property BeginGroup As Boolean
            Get
                Return m_BeginGroup
            End Get
            Set(value As Boolean)
                m_BeginGroup = value
                InvalidateLayout()
            End Set
        End Property

        ''' <summary>Fixed width of the item (0 = as wide as its content).</summary>
        Public Property Width As Integer
            Get
                Return If(m_Width > 0, m_Width, Bounds.Width)
            End Get
            Set(value As Integer)
                m_Width = value
                InvalidateLayout()
            End Set
        End Property
        Friend ReadOnly Property FixedWidth As Integer
            Get
                Return m_Width
            End Get
        End Property

        Public Property Height As Integer
        Public Property ItemAlignment As eItemAlignment = eItemAlignment.Near
        Public Property Stretch As Boolean
        Public Property ForeColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font

        ''' <summary>The item (or item-hosting control) this item belongs to.</summary>
        Public ReadOnly Property Parent As BaseItem
            Get
                Return TryCast(m_Parent, BaseItem)
            End Get
        End Property

        ''' <summary>The control that shows this item, found through the parents.</summary>
        Public ReadOnly Property ContainerControl As Control
            Get
                Dim p As Object = m_Parent
                While TypeOf p Is BaseItem
                    p = DirectCast(p, BaseItem).m_Parent
                End While
                Return TryCast(p, Control)
            End Get
        End Property

        Friend Sub SetParent(p As Object)
            m_Parent = p
        End Sub

        ''' <summary>The item's display area in its host control.</summary>
        Public ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return Bounds
            End Get
        End Property

        Public Sub RecalcSize()
            InvalidateLayout()
        End Sub

        Public Overridable Sub Refresh()
            Dim host As ItemControl = TryCast(ContainerControl, ItemControl)
            If host IsNot Nothing Then host.Invalidate()
        End Sub

        Friend Sub InvalidateLayout()
            Dim host As ItemControl = TryCast(ContainerControl, ItemControl)
            If host IsNot Nothing Then host.InvalidateLayout()
        End Sub

        ''' <summary>Raises Click as a user's click would (option groups and auto-check included).</summary>
        Public Overridable Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Sub RaiseDoubleClick()
            RaiseEvent DoubleClick(Me, EventArgs.Empty)
        End Sub

        ' ---- display, used by the hosting controls ----

        ''' <summary>A real control the host shows at the item's place (Nothing = the item paints itself).</summary>
        Friend Overridable Function HostedControl() As Control
            Return Nothing
        End Function

        Friend Overridable ReadOnly Property IsContainer As Boolean
            Get
                Return False
            End Get
        End Property

        Friend Overridable Function Measure(g As Graphics, host As ItemControl) As Size
            Dim f As Font = If(Font, host.Font)
            Dim ts As Size = TextRenderer.MeasureText(g, If(m_Text = "", " ", Markup.ToPlain(m_Text)), f)
            Dim w As Integer = ts.Width + 8, h As Integer = ts.Height + 6
            If m_Image IsNot Nothing Then
                w += m_Image.Width + 4
                h = Math.Max(h, m_Image.Height + 6)
            End If
            If m_Width > 0 Then w = m_Width
            If Height > 0 Then h = Height
            Return New Size(w, h)
        End Function

        Friend Overridable Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            ItemPainter.PaintImageAndText(g, Me, host, Bounds, m_Image, m_Text, False, hot, pressed)
        End Sub

        ''' <summary>Mouse press inside the item (sliders use it); returns True when the item handled it.</summary>
        Friend Overridable Function MouseAction(host As ItemControl, e As MouseEventArgs, kind As Integer) As Boolean
            Return False
        End Function

        ''' <summary>Called by the host on a click released over the item.</summary>
        Friend Overridable Sub HostClick(host As ItemControl, p As Point)
            If Not Enabled Then Return
            RaiseClick()
        End Sub

        ''' <summary>Makes the entry that shows this item in a popup menu.</summary>
        Friend Overridable Function CreateMenuItem() As ToolStripItem
            Dim mi As New ToolStripMenuItem(Markup.ToPlain(Text), Image)
            mi.Enabled = Enabled
            mi.Checked = Checked
            mi.Name = Name
            If Not String.IsNullOrEmpty(Tooltip) Then mi.ToolTipText = Tooltip
            AddHandler mi.Click, Sub() If SubItems.Count = 0 OrElse TypeOf Me Is ButtonItem Then HostClick(Nothing, Point.Empty)
            If SubItems.Count > 0 Then
                mi.DropDownItems.Add(New ToolStripSeparator())
                AddHandler mi.DropDownOpening, Sub() ItemPopups.FillDropDown(Me, mi)
            End If
            Return mi
        End Function
    End Class

    ''' <summary>An item that shows an image.</summary>
    Public Class ImageItem
        Inherits BaseItem
    End Class

    ''' <summary>An item whose sub-items open as a popup menu.</summary>
    Public Class PopupItem
        Inherits ImageItem

        Friend Menu As ContextMenuStrip
        Public Event PopupOpen As EventHandler(Of PopupOpenEventArgs)
        Public Event PopupClose As EventHandler
        Public Event PopupShowing As EventHandler

        Public Property PopupSide As ePopupSide = ePopupSide.Default
        Public Property PopupWidth As Integer

        ''' <summary>Whether the popup is open.</summary>
        Public ReadOnly Property Expanded As Boolean
            Get
                If Menu IsNot Nothing AndAlso Menu.Visible Then Return True
                Dim dd As ToolStripDropDownItem = TryCast(ShownAs, ToolStripDropDownItem)
                Return dd IsNot Nothing AndAlso dd.DropDown.Visible
            End Get
        End Property

        ''' <summary>Raises PopupOpen; returns False when a handler cancelled the popup.</summary>
        Friend Function OnPopupOpen() As Boolean
            Dim e As New PopupOpenEventArgs
            RaiseEvent PopupOpen(Me, e)
            If Not e.Cancel Then RaiseEvent PopupShowing(Me, EventArgs.Empty)
            Return Not e.Cancel
        End Function

        Friend Sub OnPopupClose()
            RaiseEvent PopupClose(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Opens the sub-items as a popup menu at a screen point.</summary>
        Public Sub Popup(p As Point)
            If Not OnPopupOpen() Then Return
            If Menu Is Nothing Then
                Menu = New ContextMenuStrip()
                AddHandler Menu.Closed, Sub() OnPopupClose()
            End If
            ItemPopups.Fill(Me, Menu.Items)
            If PopupWidth > 0 Then Menu.MinimumSize = New Size(PopupWidth, 0)
            Menu.Show(p)
        End Sub

        Public Sub Popup(x As Integer, y As Integer)
            Popup(New Point(x, y))
        End Sub

        Public Sub ClosePopup()
            If Menu IsNot Nothing AndAlso Menu.Visible Then Menu.Close()
            Dim dd As ToolStripDropDownItem = TryCast(ShownAs, ToolStripDropDownItem)
            If dd IsNot Nothing AndAlso dd.DropDown.Visible Then dd.DropDown.Close()
        End Sub
    End Class

    ''' <summary>A button: text and image, checked state, option groups, sub-items as a popup, shortcuts.</summary>
    Public Class ButtonItem
        Inherits PopupItem

        Public Sub New()
            Shortcuts = New ShortcutsCollection(Me)
        End Sub

        Public Sub New(name As String)
            Me.New()
            Me.Name = name
        End Sub

        Public Sub New(name As String, text As String)
            Me.New(name)
            Me.Text = text
        End Sub

        Public ReadOnly Property Shortcuts As ShortcutsCollection
        Public Property ButtonStyle As eButtonStyle = eButtonStyle.Default
        Public Property ColorTable As eButtonColor = eButtonColor.Blue
        Public Property DisabledImage As Image
        Public Property HoverImage As Image
        Public Property PressedImage As Image
        Public Property FixedSize As Size = Size.Empty
        Public Property FontBold As Boolean
        Public Property HotFontBold As Boolean
        Public Property HotTrackingStyle As eHotTrackingStyle = eHotTrackingStyle.Default
        Public Property ImagePaddingHorizontal As Integer = 8
        Public Property ImagePaddingVertical As Integer = 6
        Public Property ImagePosition As eImagePosition = eImagePosition.Left
        Public Property OptionGroup As String = ""
        Public Property AutoCheckOnClick As Boolean
        Public Property AutoExpandOnClick As Boolean
        Public Property AlternateShortCutText As String = ""
        Public Property SubItemsExpandWidth As Integer = 12
        Public Property RibbonWordWrap As Boolean = True
        Public Property ShowSubItems As Boolean = True
        Private m_PulseLeft As Integer
        Private m_PulseTimer As Timer

        Public Overrides Property Checked As Boolean
            Get
                Return MyBase.Checked
            End Get
            Set(value As Boolean)
                If value AndAlso OptionGroup <> "" Then
                    For Each sib As BaseItem In SiblingItems()
                        Dim b As ButtonItem = TryCast(sib, ButtonItem)
                        If b IsNot Nothing AndAlso b IsNot Me AndAlso b.OptionGroup = OptionGroup Then b.Checked = False
                    Next
                End If
                MyBase.Checked = value
            End Set
        End Property

        Private Function SiblingItems() As IEnumerable(Of BaseItem)
            If Parent IsNot Nothing Then Return Parent.SubItems
            Dim host As ItemControl = TryCast(ContainerControl, ItemControl)
            If host IsNot Nothing Then Return host.Items
            Return New BaseItem() {}
        End Function

        Public Overrides Sub RaiseClick()
            If OptionGroup <> "" Then
                Checked = True
            ElseIf AutoCheckOnClick Then
                Checked = Not Checked
            End If
            MyBase.RaiseClick()
        End Sub

        ''' <summary>Flashes the button a number of times to draw attention to it.</summary>
        Public Sub Pulse(count As Integer)
            m_PulseLeft = count * 2
            If m_PulseTimer Is Nothing Then
                m_PulseTimer = New Timer With {.Interval = 250}
                AddHandler m_PulseTimer.Tick, Sub()
                                                  m_PulseLeft -= 1
                                                  If m_PulseLeft <= 0 Then m_PulseTimer.Stop()
                                                  Refresh()
                                              End Sub
            End If
            m_PulseTimer.Start()
        End Sub
        Friend ReadOnly Property PulseOn As Boolean
            Get
                Return m_PulseLeft > 0 AndAlso m_PulseLeft Mod 2 = 1
            End Get
        End Property

        Friend Function ShowsText(host As ItemControl) As Boolean
            If ButtonStyle <> eButtonStyle.Default OrElse Image Is Nothing Then Return True
            Return host Is Nothing OrElse host.ShowsTextByDefault
        End Function

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            If Not FixedSize.IsEmpty Then Return FixedSize
            Dim f As Font = If(Font, host.Font)
            If FontBold Then f = New Font(f, FontStyle.Bold)
            Dim txt As Boolean = ShowsText(host) AndAlso Text <> ""
            Dim ts As Size = If(txt, TextRenderer.MeasureText(g, Markup.ToPlain(Text).Replace("&", ""), f), New Size(0, f.Height))
            Dim img As Size = If(Image IsNot Nothing, Image.Size, Size.Empty)
            Dim w As Integer, h As Integer
            If ImagePosition = eImagePosition.Top OrElse ImagePosition = eImagePosition.Bottom Then
                w = Math.Max(ts.Width, img.Width) + ImagePaddingHorizontal
                h = img.Height + If(txt, ts.Height, 0) + ImagePaddingVertical
            Else
                w = ts.Width + img.Width + If(txt AndAlso Image IsNot Nothing, 4, 0) + ImagePaddingHorizontal
                h = Math.Max(ts.Height, img.Height) + ImagePaddingVertical
            End If
            If SubItems.Count > 0 AndAlso ShowSubItems Then w += SubItemsExpandWidth
            If FixedWidth > 0 Then w = FixedWidth
            Return New Size(Math.Max(w, 16), Math.Max(h, 20))
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            Dim img As Image = Image
            If Not Enabled AndAlso DisabledImage IsNot Nothing Then img = DisabledImage
            If pressed AndAlso PressedImage IsNot Nothing Then
                img = PressedImage
            ElseIf hot AndAlso HoverImage IsNot Nothing Then
                img = HoverImage
            End If
            Dim r As Rectangle = Bounds
            If SubItems.Count > 0 AndAlso ShowSubItems Then r.Width -= SubItemsExpandWidth
            ItemPainter.PaintImageAndText(g, Me, host, Bounds, img, If(ShowsText(host), Text, ""), Checked OrElse PulseOn, hot, pressed, r)
            If SubItems.Count > 0 AndAlso ShowSubItems Then ItemPainter.PaintArrow(g, New Rectangle(r.Right, Bounds.Top, SubItemsExpandWidth, Bounds.Height), Enabled)
        End Sub

        Friend Overrides Sub HostClick(host As ItemControl, p As Point)
            If Not Enabled Then Return
            If host IsNot Nothing AndAlso SubItems.Count > 0 AndAlso ShowSubItems AndAlso (AutoExpandOnClick OrElse p.X >= Bounds.Right - SubItemsExpandWidth) Then
                Popup(host.PointToScreen(New Point(Bounds.Left, Bounds.Bottom)))
                Return
            End If
            RaiseClick()
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Dim mi As ToolStripMenuItem = DirectCast(MyBase.CreateMenuItem(), ToolStripMenuItem)
            If AlternateShortCutText <> "" Then
                mi.ShortcutKeyDisplayString = AlternateShortCutText
            ElseIf Shortcuts.Count > 0 Then
                mi.ShortcutKeyDisplayString = New KeysConverter().ConvertToString(CType(Shortcuts(0), Keys))
            End If
            If FontBold Then mi.Font = New Font(mi.Font, FontStyle.Bold)
            If Not ForeColor.IsEmpty Then mi.ForeColor = ForeColor
            If Not Enabled AndAlso DisabledImage IsNot Nothing Then mi.Image = DisabledImage
            Return mi
        End Function
    End Class

    ''' <summary>A tab of the ribbon; checking it shows its panel.</summary>
    Public Class RibbonTabItem
        Inherits ButtonItem
        Private m_Panel As RibbonPanel

        Public Property Panel As RibbonPanel
            Get
                Return m_Panel
            End Get
            Set(value As RibbonPanel)
                m_Panel = value
                If value IsNot Nothing Then value.Visible = Checked
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged()
            Dim rc As RibbonControl = TryCast(ContainerControl, RibbonControl)
            If rc IsNot Nothing Then rc.TabCheckedChanged(Me) Else If m_Panel IsNot Nothing Then m_Panel.Visible = Checked
            MyBase.OnCheckedChanged()
        End Sub

        Friend Overrides Sub HostClick(host As ItemControl, p As Point)
            If Not Enabled Then Return
            Checked = True
            RaiseClick()
        End Sub
    End Class

    ''' <summary>The application button at the ribbon's left end; its sub-items open as the application menu.</summary>
    Public Class Office2007StartButton
        Inherits ButtonItem
        Public Sub New()
            AutoExpandOnClick = True
        End Sub
    End Class

    ''' <summary>A text (and image) label with optional border, padding and background.</summary>
    Public Class LabelItem
        Inherits BaseItem
        Public Property BorderSide As eBorderSide = eBorderSide.None
        Public Property BorderType As eBorderType = eBorderType.None
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
        Public Property SingleLineColor As Color = SystemColors.ControlDark
        Public Property TextAlignment As StringAlignment = StringAlignment.Near
        Public Property TextLineAlignment As StringAlignment = StringAlignment.Center
        Public Property WordWrap As Boolean

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Dim s As Size = MyBase.Measure(g, host)
            If FixedWidth <= 0 Then s.Width += PaddingLeft + PaddingRight
            If Height <= 0 Then s.Height += PaddingTop + PaddingBottom
            Return s
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            Dim r As Rectangle = Bounds
            If Not BackColor.IsEmpty Then SchemeColors.Fill(g, r, BackColor, Color.Empty, 0)
            If BorderType <> eBorderType.None Then
                Using p As New Pen(If(BorderType = eBorderType.SingleLine, SingleLineColor, SystemColors.ControlDark))
                    If (BorderSide And eBorderSide.Left) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom - 1)
                    If (BorderSide And eBorderSide.Right) <> 0 Then g.DrawLine(p, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
                    If (BorderSide And eBorderSide.Top) <> 0 Then g.DrawLine(p, r.Left, r.Top, r.Right - 1, r.Top)
                    If (BorderSide And eBorderSide.Bottom) <> 0 Then g.DrawLine(p, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
                End Using
            End If
            r = Rectangle.FromLTRB(r.Left + PaddingLeft + 2, r.Top + PaddingTop, r.Right - PaddingRight - 2, r.Bottom - PaddingBottom)
            If Image IsNot Nothing Then
                g.DrawImage(Image, r.Left, r.Top + (r.Height - Image.Height) \ 2, Image.Width, Image.Height)
                r = Rectangle.FromLTRB(r.Left + Image.Width + 3, r.Top, r.Right, r.Bottom)
            End If
            Using sf As New StringFormat()
                sf.Alignment = TextAlignment
                sf.LineAlignment = TextLineAlignment
                sf.Trimming = StringTrimming.EllipsisCharacter
                If Not WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                Dim fc As Color = If(ForeColor.IsEmpty, host.ForeColor, ForeColor)
                If Not Enabled Then fc = SystemColors.GrayText
                Using b As New SolidBrush(fc)
                    g.DrawString(Markup.ToPlain(Text), If(Font, host.Font), b, r, sf)
                End Using
            End Using
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Dim l As New ToolStripLabel(Markup.ToPlain(Text), Image) With {.Name = Name, .Enabled = Enabled}
            l.Font = New Font(If(Font, l.Font), FontStyle.Bold)
            If Not ForeColor.IsEmpty Then l.ForeColor = ForeColor
            If Not BackColor.IsEmpty Then l.BackColor = BackColor
            Return l
        End Function
    End Class

    ''' <summary>Groups items in a row or a column.</summary>
    Public Class ItemContainer
        Inherits ImageItem
        Public Property BackgroundStyle As New ElementStyle
        Public Property TitleStyle As New ElementStyle
        Public Property LayoutOrientation As eOrientation = eOrientation.Horizontal
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment = eHorizontalItemsAlignment.Left
        Public Property ItemSpacing As Integer
        Public Property MinimumSize As Size = Size.Empty
        Public Property ResizeItemsToFit As Boolean = True

        Friend Overrides ReadOnly Property IsContainer As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Dim w As Integer, h As Integer
            For Each it As BaseItem In SubItems
                If Not it.Visible Then Continue For
                Dim s As Size = it.Measure(g, host)
                If LayoutOrientation = eOrientation.Vertical Then
                    w = Math.Max(w, s.Width) : h += s.Height + ItemSpacing
                Else
                    h = Math.Max(h, s.Height) : w += s.Width + ItemSpacing + If(it.BeginGroup, 6, 0)
                End If
            Next
            Return New Size(Math.Max(w, MinimumSize.Width), Math.Max(h, MinimumSize.Height))
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            BackgroundStyle.PaintBackground(g, Bounds)
        End Sub

        ''' <summary>Lays the sub-items out inside the container's bounds.</summary>
        Friend Overridable Sub ArrangeChildren(host As ItemControl)
            host.ArrangeItems(SubItems, Bounds, LayoutOrientation = eOrientation.Vertical, False)
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Return Nothing
        End Function
    End Class

    ''' <summary>A gallery: its items in a grid of rows inside its default size, scrolled row by row with
    ''' the arrows at its right edge.</summary>
    Public Class GalleryContainer
        Inherits ItemContainer
        Private m_FirstRow As Integer
        Private m_Cols As Integer = 1
        Private m_Rows As Integer = 1
        Private m_Count As Integer
        Private Const ScrollWidth As Integer = 14
        Public Property DefaultSize As Size = Size.Empty
        Public Property IncrementalSizing As Boolean

        Private Function VisibleItems() As List(Of BaseItem)
            Dim l As New List(Of BaseItem)
            For Each it As BaseItem In SubItems
                If it.Visible Then l.Add(it)
            Next
            Return l
        End Function

        ''' <summary>Scrolls the gallery so that the item's row is shown.</summary>
        Public Sub EnsureVisible(item As BaseItem)
            Dim i As Integer = VisibleItems().IndexOf(item)
            If i < 0 Then Return
            Dim row As Integer = i \ Math.Max(1, m_Cols)
            If row < m_FirstRow Then m_FirstRow = row
            If row >= m_FirstRow + m_Rows Then m_FirstRow = row - m_Rows + 1
            InvalidateLayout()
        End Sub

        Public Sub ScrollUp()
            If m_FirstRow > 0 Then m_FirstRow -= 1
            InvalidateLayout()
        End Sub

        Public Sub ScrollDown()
            If (m_FirstRow + m_Rows) * m_Cols < m_Count Then m_FirstRow += 1
            InvalidateLayout()
        End Sub

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            If DefaultSize.IsEmpty Then Return MyBase.Measure(g, host)
            Return DefaultSize
        End Function

        Friend Overrides Sub ArrangeChildren(host As ItemControl)
            If DefaultSize.IsEmpty Then
                MyBase.ArrangeChildren(host)
                Return
            End If
            Dim items As List(Of BaseItem) = VisibleItems()
            m_Count = items.Count
            Dim cell As New Size(16, 16)
            For Each it As BaseItem In items
                Dim s As Size = it.Measure(ItemPainter.MeasureGraphics, host)
                cell = New Size(Math.Max(cell.Width, s.Width), Math.Max(cell.Height, s.Height))
            Next
            Dim area As Rectangle = Rectangle.FromLTRB(Bounds.Left, Bounds.Top, Bounds.Right - ScrollWidth, Bounds.Bottom)
            cell.Height = Math.Min(cell.Height, Math.Max(16, area.Height))
            m_Cols = Math.Max(1, area.Width \ Math.Max(1, cell.Width))
            m_Rows = Math.Max(1, area.Height \ Math.Max(1, cell.Height))
            Dim totalRows As Integer = (items.Count + m_Cols - 1) \ m_Cols
            m_FirstRow = Math.Max(0, Math.Min(m_FirstRow, totalRows - m_Rows))
            Dim w As Integer = area.Width \ m_Cols
            For i As Integer = 0 To items.Count - 1
                Dim row As Integer = i \ m_Cols - m_FirstRow
                If row < 0 OrElse row >= m_Rows Then Continue For
                items(i).Bounds = New Rectangle(area.Left + (i Mod m_Cols) * w, area.Top + row * cell.Height, w, cell.Height)
                host.PlaceItem(items(i))
            Next
        End Sub

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            MyBase.Paint(g, host, hot, pressed)
            If DefaultSize.IsEmpty Then Return
            Dim r As New Rectangle(Bounds.Right - ScrollWidth, Bounds.Top, ScrollWidth, Bounds.Height)
            g.FillRectangle(SystemBrushes.ControlLight, r)
            Dim h As Integer = r.Height \ 2
            Dim cx As Integer = r.Left + r.Width \ 2
            g.FillPolygon(If(m_FirstRow > 0, Brushes.Black, SystemBrushes.GrayText), {New Point(cx - 4, r.Top + h \ 2 + 2), New Point(cx + 4, r.Top + h \ 2 + 2), New Point(cx, r.Top + h \ 2 - 2)})
            ItemPainter.PaintArrow(g, New Rectangle(r.Left, r.Top + h, r.Width, h), (m_FirstRow + m_Rows) * m_Cols < m_Count)
        End Sub

        Friend Overrides Function MouseAction(host As ItemControl, e As MouseEventArgs, kind As Integer) As Boolean
            If kind <> 0 OrElse DefaultSize.IsEmpty OrElse e.X < Bounds.Right - ScrollWidth Then Return False
            If e.Y < Bounds.Top + Bounds.Height \ 2 Then ScrollUp() Else ScrollDown()
            Return True
        End Function
    End Class

    ''' <summary>Hosts any control among the items.</summary>
    Public Class ControlContainerItem
        Inherits ImageItem
        Private m_Control As Control
        Private m_Loaded As Boolean
        Public Event ContainerLoadControl As EventHandler
        Public Property AllowItemResize As Boolean = True

        Public Property Control As Control
            Get
                Return m_Control
            End Get
            Set(value As Control)
                m_Control = value
                InvalidateLayout()
            End Set
        End Property

        Friend Overrides Function HostedControl() As Control
            If Not m_Loaded Then
                m_Loaded = True
                If m_Control Is Nothing Then RaiseEvent ContainerLoadControl(Me, EventArgs.Empty)
            End If
            Return m_Control
        End Function

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Dim c As Control = HostedControl()
            If c Is Nothing Then Return New Size(FixedWidth, 0)
            Return New Size(If(FixedWidth > 0, FixedWidth, c.Width), c.Height)
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Dim c As Control = HostedControl()
            If c Is Nothing Then Return Nothing
            If c.Parent IsNot Nothing Then c.Parent.Controls.Remove(c)
            Return New ToolStripControlHost(c) With {.Name = Name, .AutoSize = False, .Size = c.Size}
        End Function
    End Class

    ''' <summary>A check box (or radio button) item.</summary>
    Public Class CheckBoxItem
        Inherits BaseItem
        Public Property CheckBoxStyle As eCheckBoxStyle = eCheckBoxStyle.CheckBox
        Public Property TextColor As Color = Color.Empty

        ''' <summary>
        ''' Setting Indeterminate stores a plain checked state here, and the getter only ever gives
        ''' Checked or Unchecked, so this stub has no third state, unlike DotNetBar's CheckBoxItem,
        ''' which keeps and reports Indeterminate.
        ''' </summary>
        Public Property CheckState As CheckState
            Get
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = (value <> CheckState.Unchecked)
            End Set
        End Property

        Public Overrides Sub RaiseClick()
            If CheckBoxStyle = eCheckBoxStyle.RadioButton Then Checked = True Else Checked = Not Checked
            MyBase.RaiseClick()
        End Sub

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Dim s As Size = MyBase.Measure(g, host)
            Return New Size(If(FixedWidth > 0, FixedWidth, s.Width + 18), s.Height)
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            Dim b As Rectangle = Bounds
            Dim box As New Rectangle(b.Left + 2, b.Top + (b.Height - 13) \ 2, 13, 13)
            If CheckBoxStyle = eCheckBoxStyle.RadioButton Then
                ControlPaint.DrawRadioButton(g, box, If(Checked, ButtonState.Checked, ButtonState.Normal) Or If(Enabled, ButtonState.Normal, ButtonState.Inactive))
            Else
                ControlPaint.DrawCheckBox(g, box, If(Checked, ButtonState.Checked, ButtonState.Normal) Or If(Enabled, ButtonState.Normal, ButtonState.Inactive))
            End If
            Dim fc As Color = If(Not Enabled, SystemColors.GrayText, If(TextColor.IsEmpty, host.ForeColor, TextColor))
            TextRenderer.DrawText(g, Text, If(Font, host.Font), Rectangle.FromLTRB(box.Right + 4, b.Top, b.Right, b.Bottom), fc, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis)
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Dim mi As New ToolStripMenuItem(Text) With {.Name = Name, .Enabled = Enabled, .Checked = Checked}
            AddHandler mi.Click, Sub() RaiseClick()
            Return mi
        End Function
    End Class

    ''' <summary>A combo box among the items.</summary>
    Public Class ComboBoxItem
        Inherits ImageItem
        Public Event SelectedIndexChanged As EventHandler
        Public ReadOnly Property ComboBoxEx As New Controls.ComboBoxEx With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Public Property Caption As String = ""
        Public Property ComboWidth As Integer = 64

        Public Sub New()
            AddHandler ComboBoxEx.SelectedIndexChanged, Sub(s, e) RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return ComboBoxEx.Items
            End Get
        End Property
        Public Property SelectedIndex As Integer
            Get
                Return ComboBoxEx.SelectedIndex
            End Get
            Set(value As Integer)
                ComboBoxEx.SelectedIndex = value
            End Set
        End Property
        Public Property DropDownHeight As Integer
            Get
                Return ComboBoxEx.DropDownHeight
            End Get
            Set(value As Integer)
                If value > 0 Then ComboBoxEx.DropDownHeight = value
            End Set
        End Property
        Public Property ItemHeight As Integer
            Get
                Return ComboBoxEx.ItemHeight
            End Get
            Set(value As Integer)
                If value > 0 Then ComboBoxEx.ItemHeight = value
            End Set
        End Property

        Friend Overrides Function HostedControl() As Control
            ComboBoxEx.Width = ComboWidth
            ComboBoxEx.Enabled = Enabled
            Return ComboBoxEx
        End Function
        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Return New Size(ComboWidth, ComboBoxEx.Height)
        End Function
        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
        End Sub
        Friend Overrides Function CreateMenuItem() As ToolStripItem
            If ComboBoxEx.Parent IsNot Nothing Then ComboBoxEx.Parent.Controls.Remove(ComboBoxEx)
            ComboBoxEx.Width = ComboWidth
            Return New ToolStripControlHost(ComboBoxEx) With {.Name = Name}
        End Function
    End Class

    ''' <summary>A text box among the items.</summary>
    Public Class TextBoxItem
        Inherits ImageItem
        Public ReadOnly Property TextBox As New Controls.TextBoxX
        Public Property Caption As String = ""
        Public Property WatermarkColor As Color = SystemColors.GrayText
        Public Property TextBoxWidth As Integer = 120

        Public Shadows Property Text As String
            Get
                Return TextBox.Text
            End Get
            Set(value As String)
                TextBox.Text = value
            End Set
        End Property

        Friend Overrides Function HostedControl() As Control
            TextBox.Width = TextBoxWidth
            TextBox.Enabled = Enabled
            TextBox.WatermarkText = Caption
            Return TextBox
        End Function
        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Return New Size(If(FixedWidth > 0, FixedWidth, TextBoxWidth), TextBox.PreferredHeight)
        End Function
        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
        End Sub
        Friend Overrides Function CreateMenuItem() As ToolStripItem
            HostedControl()
            If TextBox.Parent IsNot Nothing Then TextBox.Parent.Controls.Remove(TextBox)
            Return New ToolStripControlHost(TextBox) With {.Name = Name}
        End Function
    End Class

    ''' <summary>A progress bar among the items.</summary>
    Public Class ProgressBarItem
        Inherits ImageItem
        Private m_Value As Integer
        Public Property BackStyle As New ElementStyle
        Public Property ChunkGradientAngle As Single = 90
        Public Property Minimum As Integer
        Public Property Maximum As Integer = 100
        Public Property TextVisible As Boolean
        ''' <summary>
        ''' Paint below never reads ProgressType, so a marquee type still draws a bar filled in
        ''' proportion to Value in this stub, unlike DotNetBar's ProgressBarItem, which animates a
        ''' marquee that ignores Value.
        ''' </summary>
        Public Property ProgressType As eProgressItemType = eProgressItemType.Standard

        Public Property Value As Integer
            Get
                Return m_Value
            End Get
            Set(value As Integer)
                m_Value = Math.Max(Minimum, Math.Min(Maximum, value))
                Refresh()
            End Set
        End Property

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Return New Size(If(FixedWidth > 0, FixedWidth, 120), If(Height > 0, Height, 18))
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            Dim r As Rectangle = Rectangle.Inflate(Bounds, -2, -3)
            If r.Width <= 2 OrElse r.Height <= 2 Then Return
            g.FillRectangle(Brushes.White, r)
            Dim range As Integer = Math.Max(1, Maximum - Minimum)
            Dim w As Integer = CInt((r.Width - 2) * CDbl(m_Value - Minimum) / range)
            If w > 0 Then SchemeColors.Fill(g, New Rectangle(r.Left + 1, r.Top + 1, w, r.Height - 2), Color.FromArgb(120, 200, 90), Color.FromArgb(60, 150, 40), CInt(ChunkGradientAngle))
            g.DrawRectangle(SystemPens.ControlDark, r.Left, r.Top, r.Width - 1, r.Height - 1)
            If TextVisible AndAlso Text <> "" Then TextRenderer.DrawText(g, Text, host.Font, r, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Return New ToolStripProgressBar With {.Name = Name, .Minimum = Minimum, .Maximum = Maximum, .Value = m_Value}
        End Function
    End Class

    ''' <summary>A slider among the items: a label, a track and a thumb that the mouse moves.</summary>
    Public Class SliderItem
        Inherits BaseItem
        Private m_Value As Integer
        Private m_Min As Integer
        Private m_Max As Integer = 100
        Public Event ValueChanged As EventHandler
        Public Property LabelVisible As Boolean = True
        Public Property LabelWidth As Integer = 38
        Public Property TrackMarker As Boolean = True
        Public Property [Step] As Integer = 1

        Public Sub New()
            Width = 136
        End Sub

        Public Property Minimum As Integer
            Get
                Return m_Min
            End Get
            Set(value As Integer)
                m_Min = value
                If m_Value < value Then Me.Value = value
                Refresh()
            End Set
        End Property
        Public Property Maximum As Integer
            Get
                Return m_Max
            End Get
            Set(value As Integer)
                m_Max = value
                If m_Value > value Then Me.Value = value
                Refresh()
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
                Refresh()
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function TrackRect() As Rectangle
            Dim left As Integer = Bounds.Left + If(LabelVisible AndAlso Text <> "", LabelWidth, 0) + 6
            Return Rectangle.FromLTRB(left, Bounds.Top + 2, Bounds.Right - 6, Bounds.Bottom - 2)
        End Function

        Friend Overrides Function Measure(g As Graphics, host As ItemControl) As Size
            Return New Size(Width, 22)
        End Function

        Friend Overrides Sub Paint(g As Graphics, host As ItemControl, hot As Boolean, pressed As Boolean)
            If LabelVisible AndAlso Text <> "" Then
                TextRenderer.DrawText(g, Text, If(Font, host.Font), New Rectangle(Bounds.Left, Bounds.Top, LabelWidth, Bounds.Height), host.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.Right)
            End If
            Dim t As Rectangle = TrackRect()
            Dim cy As Integer = t.Top + t.Height \ 2
            g.DrawLine(SystemPens.ControlDark, t.Left, cy, t.Right, cy)
            Dim x As Integer = t.Left + CInt(t.Width * CDbl(m_Value - m_Min) / Math.Max(1, m_Max - m_Min))
            Dim thumb As New Rectangle(x - 4, cy - 7, 9, 14)
            g.FillRectangle(If(Enabled, Brushes.SteelBlue, SystemBrushes.ControlDark), thumb)
            g.DrawRectangle(SystemPens.ControlDarkDark, thumb)
        End Sub

        Friend Overrides Function MouseAction(host As ItemControl, e As MouseEventArgs, kind As Integer) As Boolean
            If Not Enabled OrElse e.Button <> MouseButtons.Left Then Return False
            Dim t As Rectangle = TrackRect()
            If t.Width <= 0 Then Return True
            Dim v As Double = m_Min + (e.X - t.Left) * CDbl(m_Max - m_Min) / t.Width
            Value = CInt(Math.Round(v / Math.Max(1, [Step]))) * Math.Max(1, [Step])
            Return True
        End Function

        Friend Overrides Sub HostClick(host As ItemControl, p As Point)
        End Sub

        Friend Overrides Function CreateMenuItem() As ToolStripItem
            Return New ToolStripLabel(Text & " " & m_Value) With {.Name = Name}
        End Function
    End Class

    ''' <summary>Builds and fills the popup menus that show sub-items.</summary>
    Friend Module ItemPopups
        ''' <summary>Fills a menu's entries from an item's sub-items (containers are flattened).</summary>
        Friend Sub Fill(owner As BaseItem, target As ToolStripItemCollection)
            Detach(target)
            target.Clear()
            AddItems(owner.SubItems, target)
        End Sub

        Friend Sub FillDropDown(owner As BaseItem, mi As ToolStripMenuItem)
            Dim pi As PopupItem = TryCast(owner, PopupItem)
            If pi IsNot Nothing AndAlso Not pi.OnPopupOpen() Then
                mi.DropDown.Close()
                Return
            End If
            Fill(owner, mi.DropDownItems)
            If pi IsNot Nothing AndAlso Not "hooked".Equals(mi.DropDown.Tag) Then
                mi.DropDown.Tag = "hooked"
                AddHandler mi.DropDown.Closed, Sub() pi.OnPopupClose()
            End If
        End Sub

        Private Sub AddItems(items As IEnumerable(Of BaseItem), target As ToolStripItemCollection)
            For Each it As BaseItem In items
                If Not it.Visible Then Continue For
                If it.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                If it.IsContainer Then
                    AddItems(it.SubItems, target)
                    Continue For
                End If
                Dim ti As ToolStripItem = it.CreateMenuItem()
                If ti Is Nothing Then Continue For
                it.ShownAs = ti
                target.Add(ti)
            Next
        End Sub

        ''' <summary>Takes hosted controls back out of old entries so they can be shown again.</summary>
        Private Sub Detach(target As ToolStripItemCollection)
            For Each ti As ToolStripItem In target
                Dim h As ToolStripControlHost = TryCast(ti, ToolStripControlHost)
                If h IsNot Nothing AndAlso h.Control IsNot Nothing AndAlso h.Control.Parent IsNot Nothing Then h.Control.Parent.Controls.Remove(h.Control)
                Dim dd As ToolStripDropDownItem = TryCast(ti, ToolStripDropDownItem)
                If dd IsNot Nothing AndAlso dd.HasDropDownItems Then Detach(dd.DropDownItems)
            Next
        End Sub
    End Module

    ''' <summary>Keys of ButtonItem.Shortcuts: a message filter clicks the item when its keys are pressed
    ''' while the form that shows the item is active.</summary>
    Friend Class ShortcutFilter
        Implements IMessageFilter
        Private Shared s_Items As New List(Of WeakReference)
        Private Shared s_Installed As Boolean

        Friend Shared Sub Register(item As BaseItem)
            s_Items.Add(New WeakReference(item))
            If Not s_Installed Then
                s_Installed = True
                Try
                    Application.AddMessageFilter(New ShortcutFilter())
                Catch
                End Try
            End If
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg <> &H100 AndAlso m.Msg <> &H104 Then Return False
            Dim keys As Keys = CType(m.WParam.ToInt64() And &HFFFF, Keys) Or Control.ModifierKeys
            For Each w As WeakReference In s_Items.ToArray()
                Dim it As ButtonItem = TryCast(w.Target, ButtonItem)
                If it Is Nothing OrElse Not it.Enabled Then Continue For
                For Each sc As eShortcut In it.Shortcuts
                    If CType(sc, Keys) <> keys Then Continue For
                    Dim f As Form = ItemForm(it)
                    If f Is Nothing OrElse Not (f Is Form.ActiveForm OrElse (f.MdiParent IsNot Nothing AndAlso f.MdiParent Is Form.ActiveForm AndAlso f.MdiParent.ActiveMdiChild Is f)) Then Continue For
                    it.RaiseClick()
                    Return True
                Next
            Next
            Return False
        End Function

        Private Shared Function ItemForm(it As BaseItem) As Form
            Dim c As Control = it.ContainerControl
            Return If(c Is Nothing, Nothing, c.FindForm())
        End Function
    End Class
End Namespace
