' Stand-in for the item-hosting controls of DevComponents DotNetBar: ItemControl (the shared base), Bar, ContextMenuBar,
' RibbonBar, ItemPanel, RibbonControl and NavigationPane. They lay their items out in a row or column, paint them
' (image and text), host the items' controls, track the mouse, click items and open their sub-items as popups.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>Painting shared by the items.</summary>
    Friend Module ItemPainter
        Friend ReadOnly HotBack As Color = Color.FromArgb(255, 231, 162)
        Friend ReadOnly CheckedBack As Color = Color.FromArgb(255, 207, 120)
        Friend ReadOnly PressedBack As Color = Color.FromArgb(251, 165, 80)
        Friend ReadOnly FrameColor As Color = Color.FromArgb(194, 150, 80)

        Friend Sub PaintImageAndText(g As Graphics, item As BaseItem, host As ItemControl, bounds As Rectangle, img As Image, text As String,
                                     checked As Boolean, hot As Boolean, pressed As Boolean, Optional content As Rectangle = Nothing)
            If content.IsEmpty Then content = bounds
            text = Markup.ToPlain(text)
            Dim back As Color = Color.Empty
            If item.Enabled Then
                If pressed Then
                    back = PressedBack
                ElseIf checked Then
                    back = CheckedBack
                ElseIf hot Then
                    back = HotBack
                End If
            End If
            If Not back.IsEmpty Then
                Dim r As Rectangle = Rectangle.Inflate(bounds, -1, -1)
                SchemeColors.Fill(g, r, back, Color.Empty, 0)
                Using p As New Pen(FrameColor)
                    g.DrawRectangle(p, r.Left, r.Top, r.Width - 1, r.Height - 1)
                End Using
            End If
            Dim f As Font = If(item.Font, host.Font)
            Dim bi As ButtonItem = TryCast(item, ButtonItem)
            If bi IsNot Nothing AndAlso (bi.FontBold OrElse (hot AndAlso bi.HotFontBold)) Then f = New Font(f, FontStyle.Bold)
            Dim fc As Color = If(item.ForeColor.IsEmpty, host.ForeColor, item.ForeColor)
            If Not item.Enabled Then fc = SystemColors.GrayText
            Dim top As Boolean = bi IsNot Nothing AndAlso (bi.ImagePosition = eImagePosition.Top OrElse bi.ImagePosition = eImagePosition.Bottom)
            Dim textRect As Rectangle = Rectangle.Inflate(content, -3, -1)
            If img IsNot Nothing Then
                Dim ir As Rectangle
                If top Then
                    ir = New Rectangle(content.Left + (content.Width - img.Width) \ 2, content.Top + 3, img.Width, img.Height)
                    textRect = Rectangle.FromLTRB(content.Left + 1, ir.Bottom + 1, content.Right - 1, content.Bottom - 1)
                Else
                    Dim x As Integer = content.Left + 4
                    If String.IsNullOrEmpty(text) Then x = content.Left + (content.Width - img.Width) \ 2
                    ir = New Rectangle(x, content.Top + (content.Height - img.Height) \ 2, img.Width, img.Height)
                    textRect = Rectangle.FromLTRB(ir.Right + 4, content.Top, content.Right - 2, content.Bottom)
                End If
                If item.Enabled Then
                    g.DrawImage(img, ir)
                Else
                    ControlPaint.DrawImageDisabled(g, img, ir.Left, ir.Top, Color.Transparent)
                End If
            End If
            If Not String.IsNullOrEmpty(text) Then
                Dim flags As TextFormatFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.VerticalCenter
                If top Then
                    flags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.Top Or TextFormatFlags.WordBreak
                ElseIf img Is Nothing Then
                    flags = flags Or TextFormatFlags.HorizontalCenter
                End If
                TextRenderer.DrawText(g, text, f, textRect, fc, flags)
            End If
        End Sub

        Friend Sub PaintArrow(g As Graphics, r As Rectangle, enabled As Boolean)
            Dim cx As Integer = r.Left + r.Width \ 2, cy As Integer = r.Top + r.Height \ 2
            Dim pts As Point() = {New Point(cx - 3, cy - 1), New Point(cx + 4, cy - 1), New Point(cx, cy + 3)}
            g.FillPolygon(If(enabled, Brushes.Black, SystemBrushes.GrayText), pts)
        End Sub

        Friend ReadOnly MeasureGraphics As Graphics = Graphics.FromImage(New Bitmap(1, 1))
    End Module

    ''' <summary>Base of the controls that host items: layout, painting, mouse, hosted controls.</summary>
    <ToolboxItem(False)>
    Public Class ItemControl
        Inherits ContainerControl
        Implements ISupportInitialize

        Private m_NeedLayout As Boolean = True
        Private m_UpdateCount As Integer
        Private ReadOnly m_Placed As New List(Of BaseItem)
        Private ReadOnly m_Hosted As New List(Of Control)
        Private m_Hot As BaseItem
        Private m_Pressed As BaseItem
        Private m_Dragging As BaseItem
        Private m_Tip As ToolTip
        Private m_Orientation As eOrientation = eOrientation.Horizontal

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Items = New SubItemsCollection(Me)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
        Public Property BackgroundStyle As New ElementStyle
        ''' <summary>
        ''' Style is stored but nothing in the layout or painting here reads it, so every style
        ''' looks the same in this stub, whereas the library's controls change their rendering with
        ''' it.
        ''' </summary>
        Public Property Style As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property LicenseKey As String = ""
        ''' <summary>
        ''' AntiAlias is only stored and never applied to the Graphics here, unlike the library,
        ''' where it turns anti-alias smoothing on or off while painting.
        ''' </summary>
        Public Property AntiAlias As Boolean = True
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DragDropSupport As Boolean

        Public Property LayoutOrientation As eOrientation
            Get
                Return m_Orientation
            End Get
            Set(value As eOrientation)
                m_Orientation = value
                InvalidateLayout()
            End Set
        End Property

        ''' <summary>Whether a button item with an image and the default style shows its text too.</summary>
        Friend Overridable ReadOnly Property ShowsTextByDefault As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>The area the items are laid out in.</summary>
        Protected Overridable Function ItemArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            Return Rectangle.FromLTRB(r.Left + Padding.Left + 1, r.Top + Padding.Top + 1, r.Right - Padding.Right - 1, r.Bottom - Padding.Bottom - 1)
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_UpdateCount += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub
        Public Sub BeginUpdate()
            m_UpdateCount += 1
        End Sub
        Public Sub EndUpdate()
            If m_UpdateCount > 0 Then m_UpdateCount -= 1
            If m_UpdateCount = 0 Then InvalidateLayout()
        End Sub

        Friend Sub InvalidateLayout()
            m_NeedLayout = True
            If m_UpdateCount = 0 Then Invalidate()
        End Sub

        Public Overridable Sub RecalcLayout()
            DoLayout()
            Invalidate()
        End Sub

        Public Overrides Sub Refresh()
            InvalidateLayout()
            MyBase.Refresh()
        End Sub

        ''' <summary>Places every visible item and shows the controls of hosting items.</summary>
        Protected Sub DoLayout()
            m_NeedLayout = False
            m_Placed.Clear()
            BeforeLayout()
            Dim area As Rectangle = ItemArea()
            If AutoScroll Then area.Offset(AutoScrollPosition)
            Dim extent As Size = ArrangeItems(Items, area, LayoutOrientation = eOrientation.Vertical, True)
            ContentExtent = extent
            If AutoScroll Then AutoScrollMinSize = If(LayoutOrientation = eOrientation.Vertical, New Size(0, extent.Height + 2), New Size(extent.Width + 2, 0))
            Dim shown As New List(Of Control)
            For Each it As BaseItem In m_Placed
                Dim c As Control = it.HostedControl()
                If c Is Nothing Then Continue For
                If c.Parent IsNot Me Then Controls.Add(c)
                Dim b As Rectangle = it.Bounds
                If c.Height < b.Height AndAlso Not (TypeOf it Is ControlContainerItem AndAlso c.Height >= b.Height - 2) Then b = New Rectangle(b.Left, b.Top + (b.Height - c.Height) \ 2, b.Width, c.Height)
                c.Bounds = b
                c.Visible = True
                shown.Add(c)
                If Not m_Hosted.Contains(c) Then m_Hosted.Add(c)
            Next
            For Each c As Control In m_Hosted
                If Not shown.Contains(c) AndAlso c.Parent Is Me Then c.Visible = False
            Next
            AfterLayout()
        End Sub

        ''' <summary>Size the items took in the last layout.</summary>
        Protected Property ContentExtent As Size

        Protected Overridable Sub BeforeLayout()
        End Sub
        Protected Overridable Sub AfterLayout()
        End Sub

        ''' <summary>Arranges items in a row or a column inside area; returns the size used.</summary>
        Friend Function ArrangeItems(items As IEnumerable(Of BaseItem), area As Rectangle, vertical As Boolean, topLevel As Boolean) As Size
            Dim g As Graphics = ItemPainter.MeasureGraphics
            Dim visibleItems As New List(Of BaseItem)
            For Each it As BaseItem In items
                If it.Visible AndAlso IncludeItem(it) Then visibleItems.Add(it)
            Next
            Dim sizes As New Dictionary(Of BaseItem, Size)
            Dim used As Integer
            For Each it As BaseItem In visibleItems
                Dim s As Size = it.Measure(g, Me)
                sizes(it) = s
                used += If(vertical, s.Height, s.Width) + If(it.BeginGroup, 6, 0)
            Next
            Dim stretchers As Integer
            For Each it As BaseItem In visibleItems
                If it.Stretch AndAlso Not vertical Then stretchers += 1
            Next
            Dim extra As Integer = If(stretchers > 0, Math.Max(0, area.Width - used) \ stretchers, 0)
            Dim pos As Integer = If(vertical, area.Top, area.Left)
            Dim farPos As Integer = If(vertical, area.Bottom, area.Right)
            Dim farItems As New List(Of BaseItem)
            Dim maxCross As Integer
            For Each it As BaseItem In visibleItems
                If it.ItemAlignment = eItemAlignment.Far AndAlso topLevel Then
                    farItems.Insert(0, it)
                    Continue For
                End If
                Dim s As Size = sizes(it)
                If it.BeginGroup Then pos += 6
                If vertical Then
                    it.Bounds = New Rectangle(area.Left, pos, area.Width, s.Height)
                    pos += s.Height
                Else
                    Dim w As Integer = s.Width + If(it.Stretch, extra, 0)
                    it.Bounds = New Rectangle(pos, area.Top, w, If(topLevel, area.Height, Math.Min(area.Height, Math.Max(s.Height, area.Height))))
                    pos += w
                End If
                maxCross = Math.Max(maxCross, If(vertical, s.Width, s.Height))
                Place(it, vertical)
            Next
            For Each it As BaseItem In farItems
                Dim s As Size = sizes(it)
                If vertical Then
                    farPos -= s.Height
                    it.Bounds = New Rectangle(area.Left, farPos, area.Width, s.Height)
                Else
                    farPos -= s.Width
                    it.Bounds = New Rectangle(farPos, area.Top, s.Width, area.Height)
                End If
                If it.BeginGroup Then farPos -= 6
                Place(it, vertical)
            Next
            Return If(vertical, New Size(maxCross, pos - area.Top), New Size(pos - area.Left, maxCross))
        End Function

        Private Sub Place(it As BaseItem, vertical As Boolean)
            PlaceItem(it)
        End Sub

        Friend Sub PlaceItem(it As BaseItem)
            m_Placed.Add(it)
            Dim ic As ItemContainer = TryCast(it, ItemContainer)
            If ic IsNot Nothing Then ic.ArrangeChildren(Me)
        End Sub

        ''' <summary>Whether an item of Items takes part in the layout (the ribbon lays out its tabs itself).</summary>
        Protected Overridable Function IncludeItem(item As BaseItem) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If m_NeedLayout Then DoLayout()
            PaintBackground(e.Graphics)
            For Each it As BaseItem In m_Placed
                If it.BeginGroup AndAlso Not it.IsContainer Then
                    Dim b As Rectangle = it.Bounds
                    If LayoutOrientation = eOrientation.Vertical OrElse (TypeOf it.Parent Is ItemContainer AndAlso DirectCast(it.Parent, ItemContainer).LayoutOrientation = eOrientation.Vertical) Then
                        e.Graphics.DrawLine(SystemPens.ControlDark, b.Left + 2, b.Top - 3, b.Right - 2, b.Top - 3)
                    Else
                        e.Graphics.DrawLine(SystemPens.ControlDark, b.Left - 3, b.Top + 3, b.Left - 3, b.Bottom - 3)
                    End If
                End If
                If it.HostedControl() Is Nothing Then it.Paint(e.Graphics, Me, it Is m_Hot, it Is m_Pressed AndAlso it Is m_Hot)
            Next
            PaintOverlay(e.Graphics)
            MyBase.OnPaint(e)
        End Sub

        Protected Overridable Sub PaintBackground(g As Graphics)
            If BackgroundStyle.GetBackColor().IsEmpty Then
                SchemeColors.Fill(g, ClientRectangle, BackColor, Color.Empty, 0)
            End If
            BackgroundStyle.PaintBackground(g, ClientRectangle)
        End Sub

        Protected Overridable Sub PaintOverlay(g As Graphics)
        End Sub

        Friend Function HitTest(p As Point) As BaseItem
            For i As Integer = m_Placed.Count - 1 To 0 Step -1
                Dim it As BaseItem = m_Placed(i)
                If Not it.IsContainer AndAlso it.Bounds.Contains(p) Then Return it
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If m_Dragging IsNot Nothing Then
                m_Dragging.MouseAction(Me, e, 1)
                Return
            End If
            Dim it As BaseItem = HitTest(e.Location)
            If it IsNot m_Hot Then
                m_Hot = it
                Invalidate()
                ShowItemTooltip(it)
            End If
        End Sub

        Private Sub ShowItemTooltip(it As BaseItem)
            If m_Tip Is Nothing Then m_Tip = New ToolTip()
            Dim t As String = ""
            If it IsNot Nothing Then
                If it.SuperTooltipInfo IsNot Nothing Then
                    t = it.SuperTooltipInfo.DisplayText()
                    m_Tip.ToolTipTitle = ""
                ElseIf it.Tooltip <> "" Then
                    t = it.Tooltip
                End If
            End If
            m_Tip.SetToolTip(Me, t)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            m_Hot = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If PaintAreaMouseDown(e) Then Return
            Dim it As BaseItem = HitTest(e.Location)
            If it IsNot Nothing AndAlso it.Enabled AndAlso it.MouseAction(Me, e, 0) Then
                m_Dragging = it
                Return
            End If
            If it Is Nothing Then
                For i As Integer = m_Placed.Count - 1 To 0 Step -1
                    If m_Placed(i).IsContainer AndAlso m_Placed(i).Bounds.Contains(e.Location) AndAlso m_Placed(i).MouseAction(Me, e, 0) Then
                        Invalidate()
                        Return
                    End If
                Next
            End If
            If e.Button = MouseButtons.Left Then m_Pressed = it
            Invalidate()
        End Sub

        ''' <summary>Mouse press outside the items (title areas, launchers); True = handled.</summary>
        Protected Overridable Function PaintAreaMouseDown(e As MouseEventArgs) As Boolean
            Return False
        End Function

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If m_Dragging IsNot Nothing Then
                m_Dragging = Nothing
                Return
            End If
            Dim it As BaseItem = HitTest(e.Location)
            Dim pressed As BaseItem = m_Pressed
            m_Pressed = Nothing
            Invalidate()
            If it IsNot Nothing AndAlso it Is pressed AndAlso e.Button = MouseButtons.Left Then it.HostClick(Me, e.Location)
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            Dim it As BaseItem = HitTest(e.Location)
            If it IsNot Nothing AndAlso it.Enabled Then it.RaiseDoubleClick()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            InvalidateLayout()
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            InvalidateLayout()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            InvalidateLayout()
        End Sub

        ''' <summary>Called when an item shown by this control changes its checked state.</summary>
        Friend Overridable Sub OnItemCheckedChanged(item As BaseItem)
        End Sub
    End Class

    ''' <summary>A tool bar, menu bar or status bar of items.</summary>
    Public Class Bar
        Inherits ItemControl
        Public Property BarType As eBarType = eBarType.Toolbar
        Public Property CanCustomize As Boolean = True
        ''' <summary>
        ''' DockSide is only stored and never docks the bar in this stub, whereas the library docks
        ''' the bar to the given side of its dock site.
        ''' </summary>
        Public Property DockSide As eDockSide = eDockSide.None
        ''' <summary>
        ''' Of the grab-handle styles, PaintBackground draws only ResizeHandle, as a 14-pixel size
        ''' grip in the lower right corner; the library paints the other grab-handle styles too.
        ''' </summary>
        Public Property GrabHandleStyle As eGrabHandleStyle = eGrabHandleStyle.None
        ''' <summary>
        ''' Bar.Stretch is not read here, so a bar keeps its own width, unlike the library, where a
        ''' docked bar with Stretch set fills the whole width of its dock side.
        ''' </summary>
        Public Property Stretch As Boolean
        Public Property RoundCorners As Boolean = True

        Public Sub New()
            BackColor = SchemeColors.Resolve(eColorSchemePart.BarBackground)
        End Sub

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

        Friend Overrides ReadOnly Property ShowsTextByDefault As Boolean
            Get
                Return BarType <> eBarType.Toolbar
            End Get
        End Property

        Protected Overrides Sub PaintBackground(g As Graphics)
            SchemeColors.Fill(g, ClientRectangle, BackColor, SchemeColors.Resolve(eColorSchemePart.BarBackground2), 90)
            If GrabHandleStyle = eGrabHandleStyle.ResizeHandle Then ControlPaint.DrawSizeGrip(g, BackColor, ClientSize.Width - 14, ClientSize.Height - 14, 14, 14)
        End Sub

        Protected Overrides Sub OnPaddingChanged(e As EventArgs)
            MyBase.OnPaddingChanged(e)
            InvalidateLayout()
        End Sub
    End Class

    ''' <summary>Holds the context menus of a form (its items' sub-items) and opens them on a right click of
    ''' the controls they are set on. It is not shown itself.</summary>
    Public Class ContextMenuBar
        Inherits Bar
        Private ReadOnly m_Menus As New Dictionary(Of Control, BaseItem)

        Public Sub New()
            ' Mono shows a control that is visible from its start without calling SetVisibleCore
            Visible = False
        End Sub

        Protected Overrides Sub SetVisibleCore(value As Boolean)
            MyBase.SetVisibleCore(False)
        End Sub

        ''' <summary>Sets the item whose sub-items open when the control is right-clicked (Nothing = none).</summary>
        Public Sub SetContextMenuEx(control As Control, menu As BaseItem)
            If control Is Nothing Then Return
            If Not m_Menus.ContainsKey(control) Then AddHandler control.MouseUp, AddressOf ControlMouseUp
            m_Menus(control) = menu
        End Sub

        Public Function GetContextMenuEx(control As Control) As BaseItem
            Dim m As BaseItem = Nothing
            m_Menus.TryGetValue(control, m)
            Return m
        End Function

        Private Sub ControlMouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim c As Control = DirectCast(sender, Control)
            Dim pi As PopupItem = TryCast(GetContextMenuEx(c), PopupItem)
            If pi IsNot Nothing Then pi.Popup(c.PointToScreen(e.Location))
        End Sub
    End Class

    ''' <summary>A group of a ribbon: items above, the group's title (Text) below, an optional dialog launcher.</summary>
    Public Class RibbonBar
        Inherits ItemControl
        Public Event LaunchDialog As EventHandler
        ''' <summary>
        ''' AutoOverflowEnabled is not read here, so a group too narrow for its items is never
        ''' collapsed, whereas the library, with this on, collapses such a group into one button
        ''' that opens its items as a popup.
        ''' </summary>
        Public Property AutoOverflowEnabled As Boolean = True
        Public Property BackgroundMouseOverStyle As New ElementStyle
        Public Property TitleStyle As New ElementStyle
        Public Property TitleStyleMouseOver As New ElementStyle
        Public Property DialogLauncherButton As Image
        Public Property DialogLauncherVisible As Boolean
        ''' <summary>
        ''' Neither item alignment is read by the layout here: ArrangeItems lays the items out from
        ''' the left of the item area, apart from Far items and stretched items, unlike the library,
        ''' which aligns them as set.
        ''' </summary>
        Public Property HorizontalItemAlignment As eHorizontalItemsAlignment = eHorizontalItemsAlignment.Left
        Public Property VerticalItemAlignment As eVerticalItemsAlignment = eVerticalItemsAlignment.Top
        Private m_TitleVisible As Boolean = True

        Public Property TitleVisible As Boolean
            Get
                Return m_TitleVisible
            End Get
            Set(value As Boolean)
                m_TitleVisible = value
                InvalidateLayout()
            End Set
        End Property

        Private ReadOnly Property TitleHeight As Integer
            Get
                Return If(m_TitleVisible, Font.Height + 4, 0)
            End Get
        End Property

        Protected Overrides Function ItemArea() As Rectangle
            Dim r As Rectangle = MyBase.ItemArea()
            r.Height -= TitleHeight
            Return r
        End Function

        ''' <summary>A ribbon bar docked at a side of its panel is as wide as its items and title need.</summary>
        Protected Overrides Sub AfterLayout()
            If Dock <> DockStyle.Left AndAlso Dock <> DockStyle.Right Then Return
            Dim need As Integer = ContentExtent.Width + Padding.Horizontal + 6
            If m_TitleVisible Then need = Math.Max(need, TextRenderer.MeasureText(Text, Font).Width + If(DialogLauncherVisible, 30, 14))
            If need <> Width AndAlso need > 10 Then Width = need
        End Sub

        Private Function LauncherRect() As Rectangle
            Return New Rectangle(ClientSize.Width - 16, ClientSize.Height - TitleHeight + 2, 14, TitleHeight - 4)
        End Function

        Protected Overrides Sub PaintBackground(g As Graphics)
            Dim r As Rectangle = ClientRectangle
            SchemeColors.Fill(g, r, Color.FromArgb(238, 245, 255), Color.FromArgb(213, 228, 247), 90)
            If BackgroundStyle.GetBackColor() <> Color.Empty Then BackgroundStyle.PaintBackground(g, r)
            Using p As New Pen(SchemeColors.Resolve(eColorSchemePart.PanelBorder))
                g.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
            End Using
            If m_TitleVisible Then
                Dim tr As New Rectangle(1, r.Height - TitleHeight, r.Width - 2, TitleHeight - 1)
                SchemeColors.Fill(g, tr, Color.FromArgb(193, 217, 241), Color.Empty, 0)
                TextRenderer.DrawText(g, Text, Font, tr, SchemeColors.Resolve(eColorSchemePart.PanelText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                If DialogLauncherVisible Then
                    Dim lr As Rectangle = LauncherRect()
                    If DialogLauncherButton IsNot Nothing Then
                        g.DrawImage(DialogLauncherButton, lr.Left, lr.Top, Math.Min(lr.Width, DialogLauncherButton.Width), Math.Min(lr.Height, DialogLauncherButton.Height))
                    Else
                        g.DrawRectangle(SystemPens.ControlDarkDark, lr.Left + 2, lr.Top + 2, 8, 8)
                    End If
                End If
            End If
        End Sub

        Protected Overrides Function PaintAreaMouseDown(e As MouseEventArgs) As Boolean
            If DialogLauncherVisible AndAlso m_TitleVisible AndAlso LauncherRect().Contains(e.Location) Then
                RaiseEvent LaunchDialog(Me, EventArgs.Empty)
                Return True
            End If
            Return False
        End Function

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub
    End Class

    ''' <summary>A panel of items (here the check boxes of a settings list), laid out in rows or a column, scrollable.</summary>
    Public Class ItemPanel
        Inherits ItemControl

        Public Sub New()
            BackColor = Color.White
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As BaseItem
            Get
                Return Items(index)
            End Get
        End Property
    End Class

    ''' <summary>The ribbon: a strip of tabs (plus quick-access and other items) above the checked tab's panel.</summary>
    Public Class RibbonControl
        Inherits ItemControl
        Private m_Expanded As Boolean = True
        Private m_ExpandedHeight As Integer
        Private Const StripHeight As Integer = 26
        Public Event ExpandedChanged As EventHandler(Of ExpandedChangeEventArgs)

        Public Sub New()
            QuickToolbarItems = New SubItemsCollection(Me)
            BackColor = SchemeColors.Resolve(eColorSchemePart.BarBackground)
        End Sub

        ''' <summary>
        ''' QuickToolbarItems are kept but never laid out or painted in this stub, because DoLayout
        ''' arranges only Items, whereas the library's ribbon shows them in its quick-access
        ''' toolbar.
        ''' </summary>
        Public ReadOnly Property QuickToolbarItems As SubItemsCollection
        Public ReadOnly Property SystemText As New RibbonLocalization
        Public Property AutoExpand As Boolean = True
        Public Property CanCustomize As Boolean = True
        Public Property CaptionVisible As Boolean
        Public Property CategorizeMode As eCategorizeMode
        Public Property EnableQatPlacement As Boolean = True
        Public Property FadeEffect As Boolean = True
        Public Property KeyTipsFont As Font
        Public Property MdiSystemItemVisible As Boolean = True
        Public Property TabGroupHeight As Integer = 14
        Public Property TitleText As String = ""
        Public Property UseCustomizeDialog As Boolean = True

        ''' <summary>Whether the panels are shown (False = only the tab strip).</summary>
        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(value As Boolean)
                If value = m_Expanded Then Return
                m_Expanded = value
                If value Then
                    If m_ExpandedHeight > StripHeight Then Height = m_ExpandedHeight
                Else
                    m_ExpandedHeight = Height
                    Height = StripHeight + 2
                End If
                SyncPanels()
                InvalidateLayout()
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs(value))
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Return New Rectangle(0, StripHeight, ClientSize.Width, Math.Max(0, ClientSize.Height - StripHeight))
            End Get
        End Property

        Protected Overrides Function ItemArea() As Rectangle
            Return New Rectangle(2, 1, ClientSize.Width - 4, StripHeight - 2)
        End Function

        Protected Overrides Sub BeforeLayout()
            SyncPanels()
        End Sub

        ''' <summary>The tab strip shows the quick-access items, then the tabs and other items of Items.</summary>
        Protected Overrides Sub AfterLayout()
        End Sub

        Public ReadOnly Property SelectedRibbonTabItem As RibbonTabItem
            Get
                For Each it As BaseItem In Items
                    If TypeOf it Is RibbonTabItem AndAlso it.Checked AndAlso it.Visible Then Return DirectCast(it, RibbonTabItem)
                Next
                Return Nothing
            End Get
        End Property

        Private Sub SyncPanels()
            Dim sel As RibbonTabItem = SelectedRibbonTabItem
            If sel Is Nothing Then
                For Each it As BaseItem In Items
                    If TypeOf it Is RibbonTabItem AndAlso it.Visible Then
                        sel = DirectCast(it, RibbonTabItem)
                        Exit For
                    End If
                Next
                If sel IsNot Nothing Then
                    sel.Checked = True
                    Return
                End If
            End If
            For Each it As BaseItem In Items
                Dim t As RibbonTabItem = TryCast(it, RibbonTabItem)
                If t Is Nothing OrElse t.Panel Is Nothing Then Continue For
                Dim show As Boolean = t Is sel AndAlso m_Expanded
                If show Then
                    If t.Panel.Parent IsNot Me Then Controls.Add(t.Panel)
                    t.Panel.Dock = DockStyle.Fill
                    t.Panel.BringToFront()
                End If
                t.Panel.Visible = show
            Next
        End Sub

        Friend Sub TabCheckedChanged(tab As RibbonTabItem)
            If tab.Checked Then
                For Each it As BaseItem In Items
                    If TypeOf it Is RibbonTabItem AndAlso it IsNot tab Then it.Checked = False
                Next
            End If
            SyncPanels()
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If TypeOf HitTest(e.Location) Is RibbonTabItem Then Expanded = Not Expanded
        End Sub

        Protected Overrides Sub PaintBackground(g As Graphics)
            SchemeColors.Fill(g, ClientRectangle, BackColor, SchemeColors.Resolve(eColorSchemePart.BarBackground2), 90)
            Using p As New Pen(SchemeColors.Resolve(eColorSchemePart.PanelBorder))
                g.DrawLine(p, 0, StripHeight - 1, ClientSize.Width, StripHeight - 1)
            End Using
        End Sub

        Public Overrides Sub RecalcLayout()
            SyncPanels()
            For Each c As Control In Controls
                If TypeOf c Is RibbonPanel Then c.PerformLayout()
            Next
            MyBase.RecalcLayout()
        End Sub

        ''' <summary>Items of the strip: the quick-access items first, then Items.</summary>
        Protected Overrides Function IncludeItem(item As BaseItem) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            InvalidateLayout()
        End Sub
    End Class

    ''' <summary>The navigation pane: a title, the panel of the checked button, and the stack of buttons below.</summary>
    Public Class NavigationPane
        Inherits ItemControl
        Private m_BarHeight As Integer = 120

        Public Sub New()
            LayoutOrientation = eOrientation.Vertical
            TitlePanel = New PanelEx With {.Dock = DockStyle.Top, .Height = 24, .Name = "panelTitle"}
            TitlePanel.Style.BackColor1.ColorSchemePart = eColorSchemePart.PanelBackground
            TitlePanel.Style.BackColor2.ColorSchemePart = eColorSchemePart.PanelBackground2
            TitlePanel.Style.ForeColor.ColorSchemePart = eColorSchemePart.PanelText
            Controls.Add(TitlePanel)
            BackColor = SchemeColors.Resolve(eColorSchemePart.BarBackground)
        End Sub

        Public ReadOnly Property TitlePanel As PanelEx
        ''' <summary>
        ''' The Configure... flags and both item paddings are only stored; this stub draws no
        ''' configure button at all, unlike the library's pane, whose configure menu these flags
        ''' trim.
        ''' </summary>
        Public Property ConfigureAddRemoveVisible As Boolean = True
        Public Property ConfigureItemVisible As Boolean = True
        Public Property ConfigureNavOptionsVisible As Boolean = True
        Public Property ConfigureShowHideVisible As Boolean = True
        Public Property ItemPaddingTop As Integer = 4
        Public Property ItemPaddingBottom As Integer = 4

        Public Property NavigationBarHeight As Integer
            Get
                Return m_BarHeight
            End Get
            Set(value As Integer)
                m_BarHeight = value
                PerformLayout()
                InvalidateLayout()
            End Set
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                Return Rectangle.FromLTRB(r.Left + Padding.Left, r.Top + Padding.Top, r.Right - Padding.Right, Math.Max(r.Top + Padding.Top, r.Bottom - m_BarHeight))
            End Get
        End Property

        Protected Overrides Function ItemArea() As Rectangle
            Dim r As Rectangle = ClientRectangle
            Return Rectangle.FromLTRB(r.Left + Padding.Left, Math.Max(0, r.Bottom - m_BarHeight), r.Right - Padding.Right, r.Bottom - Padding.Bottom)
        End Function

        Friend Overrides ReadOnly Property ShowsTextByDefault As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>The buttons fill the bar in equal rows.</summary>
        Protected Overrides Sub BeforeLayout()
            Dim n As Integer = 0
            For Each it As BaseItem In Items
                If it.Visible Then n += 1
            Next
            For Each it As BaseItem In Items
                Dim b As ButtonItem = TryCast(it, ButtonItem)
                If b IsNot Nothing AndAlso n > 0 Then b.FixedSize = New Size(Width, Math.Max(24, (m_BarHeight - Padding.Bottom) \ n))
            Next
            SyncPanels()
        End Sub

        Private Sub SyncPanels()
            Dim sel As ButtonItem = Nothing
            For Each it As BaseItem In Items
                If it.Checked AndAlso TypeOf it Is ButtonItem Then sel = DirectCast(it, ButtonItem)
            Next
            If sel Is Nothing Then Return
            For Each c As Control In Controls
                Dim np As NavigationPanePanel = TryCast(c, NavigationPanePanel)
                If np Is Nothing Then Continue For
                np.Visible = np.ParentItem Is sel
                If np.Visible Then np.BringToFront()
            Next
            TitlePanel.Text = sel.Text
            TitlePanel.SendToBack()
        End Sub

        Friend Overrides Sub OnItemCheckedChanged(item As BaseItem)
            If item.Checked Then
                SyncPanels()
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is NavigationPanePanel Then SyncPanels()
        End Sub

        Protected Overrides Sub PaintBackground(g As Graphics)
            SchemeColors.Fill(g, ClientRectangle, BackColor, SchemeColors.Resolve(eColorSchemePart.BarBackground2), 90)
            Using p As New Pen(SchemeColors.Resolve(eColorSchemePart.PanelBorder))
                g.DrawRectangle(p, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End Using
        End Sub
    End Class
End Namespace
