' Stand-in for the panels, splitter and tab control of DevComponents DotNetBar: PanelEx, ExpandablePanel,
' TabControlPanel, NavigationPanePanel, RibbonPanel, RibbonBarMergeContainer, Controls.GroupPanel,
' ExpandableSplitter, TabControl and TabItem. Panels paint their style and text; the expandable panel collapses to
' its title; the splitter collapses the control it expands; the tab control shows a strip of tabs and the checked
' tab's panel.
Imports System.ComponentModel
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar

    Public Class ExpandedChangeEventArgs
        Inherits EventArgs
        Public Sub New(newExpandedValue As Boolean)
            Me.NewExpandedValue = newExpandedValue
        End Sub
        Public ReadOnly Property NewExpandedValue As Boolean
        Public Property Cancel As Boolean
    End Class

    ''' <summary>A panel that paints its Style (colours, gradient, border) and its Text.</summary>
    Public Class PanelEx
        Inherits Panel

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Style As New ItemStyle
        ''' <summary>
        ''' Kept but never read in this stub, so the panel always paints Style. DotNetBar's PanelEx
        ''' switches to StyleMouseOver while the pointer is over the panel, and to StyleMouseDown
        ''' (next line) while a mouse button is pressed on it.
        ''' </summary>
        Public Property StyleMouseOver As New ItemStyle
        Public Property StyleMouseDown As New ItemStyle
        Public Property CanvasColor As Color = SystemColors.Control
        Public Property ColorSchemeStyle As eDotNetBarStyle = eDotNetBarStyle.Office2007
        ''' <summary>
        ''' Ignored here, since painting never sets the smoothing mode of the Graphics. DotNetBar's
        ''' PanelEx draws its style anti-aliased when this is True.
        ''' </summary>
        Public Property AntiAlias As Boolean = True
        Public Property DisabledBackColor As Color = Color.Empty

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        ''' <summary>Where the style and text are painted (the whole panel here; the expandable panel's title).</summary>
        Protected Overridable Function StyleArea() As Rectangle
            Return ClientRectangle
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not Enabled AndAlso Not DisabledBackColor.IsEmpty Then
                SchemeColors.Fill(e.Graphics, ClientRectangle, DisabledBackColor, Color.Empty, 0)
            Else
                SchemeColors.Fill(e.Graphics, ClientRectangle, BackColor, Color.Empty, 0)
            End If
            Style.Paint(e.Graphics, StyleArea(), PanelText(), Font, ForeColor)
            MyBase.OnPaint(e)
        End Sub

        Protected Overridable Function PanelText() As String
            Return Text
        End Function
    End Class

    ''' <summary>A panel with a title bar that collapses the panel to the title (and expands it again).</summary>
    Public Class ExpandablePanel
        Inherits PanelEx
        Private m_Expanded As Boolean = True
        Private m_ExpandedSize As Size
        Private m_TitleText As String = ""
        Public Event ExpandedChanged As EventHandler(Of ExpandedChangeEventArgs)
        Public Event ExpandedChanging As EventHandler(Of ExpandedChangeEventArgs)

        Public Property TitleStyle As New ItemStyle
        ''' <summary>
        ''' Stored only, so the title always paints with TitleStyle. DotNetBar's ExpandablePanel
        ''' uses this style for the title while the pointer is over it.
        ''' </summary>
        Public Property TitleStyleMouseOver As New ItemStyle
        Public Property TitleHeight As Integer = 26
        Public Property CollapseDirection As eCollapseDirection = eCollapseDirection.BottomToTop
        Public Property ExpandButtonVisible As Boolean = True
        Public Property ExpandOnTitleClick As Boolean
        Public Property HideControlsWhenCollapsed As Boolean

        Public Sub New()
            TitleStyle.BackColor1.ColorSchemePart = eColorSchemePart.PanelBackground
            TitleStyle.BackColor2.ColorSchemePart = eColorSchemePart.PanelBackground2
            TitleStyle.ForeColor.ColorSchemePart = eColorSchemePart.PanelText
        End Sub

        Public Property TitleText As String
            Get
                Return m_TitleText
            End Get
            Set(value As String)
                m_TitleText = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(value As Boolean)
                If value = m_Expanded Then Return
                SetExpanded(value, False)
            End Set
        End Property

        Private ReadOnly Property Horizontal As Boolean
            Get
                Return CollapseDirection = eCollapseDirection.LeftToRight OrElse CollapseDirection = eCollapseDirection.RightToLeft
            End Get
        End Property

        Private Sub SetExpanded(value As Boolean, byUser As Boolean)
            Dim e As New ExpandedChangeEventArgs(value)
            RaiseEvent ExpandedChanging(Me, e)
            If e.Cancel Then Return
            m_Expanded = value
            m_Resizing = True
            If value Then
                If Not m_ExpandedSize.IsEmpty Then
                    If Horizontal Then Width = m_ExpandedSize.Width Else Height = m_ExpandedSize.Height
                End If
            Else
                m_ExpandedSize = Size
                If Horizontal Then Width = TitleHeight Else Height = TitleHeight
            End If
            m_Resizing = False
            If HideControlsWhenCollapsed Then
                For Each c As Control In Controls
                    c.Visible = value
                Next
            End If
            Invalidate()
            RaiseEvent ExpandedChanged(Me, e)
        End Sub

        Private m_Resizing As Boolean

        ''' <summary>While collapsed, a new size set from outside is kept as the expanded size.</summary>
        Protected Overrides Sub SetBoundsCore(x As Integer, y As Integer, width As Integer, height As Integer, specified As BoundsSpecified)
            If Not m_Expanded AndAlso Not m_Resizing Then
                If Horizontal Then
                    If (specified And BoundsSpecified.Width) <> 0 AndAlso width <> TitleHeight Then m_ExpandedSize = New Size(width, height) : width = TitleHeight
                ElseIf (specified And BoundsSpecified.Height) <> 0 AndAlso height <> TitleHeight Then
                    m_ExpandedSize = New Size(width, height) : height = TitleHeight
                End If
            End If
            MyBase.SetBoundsCore(x, y, width, height, specified)
        End Sub

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                Return Rectangle.FromLTRB(r.Left + Padding.Left, r.Top + TitleHeight + Padding.Top, r.Right - Padding.Right, Math.Max(r.Top + TitleHeight, r.Bottom - Padding.Bottom))
            End Get
        End Property

        Private Function ButtonRect() As Rectangle
            Return New Rectangle(ClientSize.Width - TitleHeight + 4, 4, TitleHeight - 8, TitleHeight - 8)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim tr As New Rectangle(0, 0, ClientSize.Width, TitleHeight)
            TitleStyle.Paint(e.Graphics, tr, m_TitleText, Font, ForeColor)
            If ExpandButtonVisible Then
                Dim b As Rectangle = ButtonRect()
                ItemPainter.PaintArrow(e.Graphics, b, True)
                If m_Expanded Then e.Graphics.DrawLine(SystemPens.ControlDarkDark, b.Left + 2, b.Top + 2, b.Right - 2, b.Top + 2)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse e.Y >= TitleHeight Then Return
            If (ExpandButtonVisible AndAlso ButtonRect().Contains(e.Location)) OrElse ExpandOnTitleClick Then SetExpanded(Not m_Expanded, True)
        End Sub
    End Class

    ''' <summary>The panel of a tab of the DotNetBar TabControl.</summary>
    Public Class TabControlPanel
        Inherits PanelEx
        Public Property TabItem As TabItem

        Protected Overrides Function PanelText() As String
            Return ""
        End Function
    End Class

    ''' <summary>A page of the navigation pane, shown when its ParentItem button is checked.</summary>
    Public Class NavigationPanePanel
        Inherits PanelEx
        Public Property ParentItem As BaseItem

        Protected Overrides Function PanelText() As String
            Return ""
        End Function
    End Class

    ''' <summary>The panel of a ribbon tab; it holds the tab's ribbon bars.</summary>
    Public Class RibbonPanel
        Inherits Panel
        Public Property ColorSchemeStyle As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property Style As New ElementStyle
        Public Property StyleMouseDown As New ElementStyle
        Public Property StyleMouseOver As New ElementStyle

        Public Sub New()
            BackColor = Color.FromArgb(219, 231, 247)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Style.PaintBackground(e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>Ribbon bars of a child form that are merged into the main form's ribbon while the form is shown:
    ''' into the tab named MergeIntoRibbonTabItemName, or into a new tab with the text RibbonTabText.</summary>
    Public Class RibbonBarMergeContainer
        Inherits RibbonPanel
        Public Property MergeIntoRibbonTabItemName As String = ""
        Public Property RibbonTabText As String = ""
        Private m_Merged As New List(Of Control)
        Private m_Tab As RibbonTabItem
        Private m_Target As RibbonPanel

        Public Sub New()
            Visible = False
        End Sub

        Public Sub MergeRibbonBars(ribbon As RibbonControl)
            If ribbon Is Nothing OrElse m_Target IsNot Nothing Then Return
            Dim tab As RibbonTabItem = Nothing
            If MergeIntoRibbonTabItemName <> "" Then tab = TryCast(ribbon.Items(MergeIntoRibbonTabItemName), RibbonTabItem)
            If tab Is Nothing Then
                m_Tab = New RibbonTabItem With {.Text = RibbonTabText, .Name = Name & "_Tab"}
                m_Tab.Panel = New RibbonPanel With {.Dock = DockStyle.Fill}
                ribbon.Controls.Add(m_Tab.Panel)
                ribbon.Items.Add(m_Tab)
                tab = m_Tab
            End If
            If tab.Panel Is Nothing Then
                tab.Panel = New RibbonPanel With {.Dock = DockStyle.Fill}
                ribbon.Controls.Add(tab.Panel)
            End If
            m_Target = tab.Panel
            Dim bars As New List(Of Control)
            For Each c As Control In Controls
                bars.Add(c)
            Next
            m_Target.SuspendLayout()
            For i As Integer = bars.Count - 1 To 0 Step -1
                m_Target.Controls.Add(bars(i))
                bars(i).BringToFront()
            Next
            m_Target.ResumeLayout()
            m_Merged = bars
            tab.Checked = True
            ribbon.RecalcLayout()
        End Sub

        Public Sub RemoveMergedRibbonBars(ribbon As RibbonControl)
            If m_Target Is Nothing Then Return
            SuspendLayout()
            For i As Integer = m_Merged.Count - 1 To 0 Step -1
                Controls.Add(m_Merged(i))
                m_Merged(i).BringToFront()
            Next
            ResumeLayout()
            m_Merged.Clear()
            If m_Tab IsNot Nothing AndAlso ribbon IsNot Nothing Then
                Dim wasChecked As Boolean = m_Tab.Checked
                ribbon.Items.Remove(m_Tab)
                ribbon.Controls.Remove(m_Tab.Panel)
                m_Tab.Panel.Dispose()
                m_Tab = Nothing
                If wasChecked Then
                    For Each it As BaseItem In ribbon.Items
                        If TypeOf it Is RibbonTabItem AndAlso it.Visible Then
                            it.Checked = True
                            Exit For
                        End If
                    Next
                End If
            End If
            m_Target = Nothing
            If ribbon IsNot Nothing Then ribbon.RecalcLayout()
        End Sub
    End Class

    ''' <summary>A splitter that also collapses (and expands again) the control it belongs to when clicked.</summary>
    Public Class ExpandableSplitter
        Inherits Splitter
        Private m_Down As Point
        Private m_Expanded As Boolean = True
        Public Event ExpandedChanged As EventHandler(Of ExpandedChangeEventArgs)

        Public Property Expandable As Boolean = True
        Public Property ExpandableControl As Control
        Public Property Style As eSplitterStyle = eSplitterStyle.Office2007
        Public Property BackColor2 As Color = Color.Empty
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property ExpandFillColor As Color
        Public Property ExpandFillColorSchemePart As eColorSchemePart
        Public Property ExpandLineColor As Color
        Public Property ExpandLineColorSchemePart As eColorSchemePart
        Public Property GripDarkColor As Color
        Public Property GripDarkColorSchemePart As eColorSchemePart
        Public Property GripLightColor As Color
        Public Property GripLightColorSchemePart As eColorSchemePart
        ''' <summary>
        ''' These Hot colours, like the grip, expand-fill and expand-line colours above, are stored
        ''' but never painted in this stub. It draws only its back colours and a fixed row of dots.
        ''' DotNetBar's ExpandableSplitter paints its grip and expand button with these colours and
        ''' switches to the Hot set under the mouse.
        ''' </summary>
        Public Property HotBackColor As Color
        Public Property HotBackColor2 As Color
        Public Property HotBackColorSchemePart As eColorSchemePart
        Public Property HotBackColor2SchemePart As eColorSchemePart
        Public Property HotExpandFillColor As Color
        Public Property HotExpandFillColorSchemePart As eColorSchemePart
        Public Property HotExpandLineColor As Color
        Public Property HotExpandLineColorSchemePart As eColorSchemePart
        Public Property HotGripDarkColor As Color
        Public Property HotGripDarkColorSchemePart As eColorSchemePart
        Public Property HotGripLightColor As Color
        Public Property HotGripLightColorSchemePart As eColorSchemePart

        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(value As Boolean)
                If value = m_Expanded Then Return
                m_Expanded = value
                If ExpandableControl IsNot Nothing Then ExpandableControl.Visible = value
                Invalidate()
                RaiseEvent ExpandedChanged(Me, New ExpandedChangeEventArgs(value))
            End Set
        End Property

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            m_Down = e.Location
            If m_Expanded Then MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If m_Expanded Then MyBase.OnMouseUp(e)
            If Expandable AndAlso e.Button = MouseButtons.Left AndAlso Math.Abs(e.X - m_Down.X) < 3 AndAlso Math.Abs(e.Y - m_Down.Y) < 3 Then Expanded = Not m_Expanded
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim c1 As Color = If(BackColorSchemePart <> eColorSchemePart.None, SchemeColors.Resolve(BackColorSchemePart), BackColor)
            Dim c2 As Color = If(Not BackColor2.IsEmpty, BackColor2, SchemeColors.Resolve(BackColor2SchemePart))
            SchemeColors.Fill(e.Graphics, ClientRectangle, c1, c2, If(Width < Height, 0, 90))
            Dim cx As Integer = ClientSize.Width \ 2, cy As Integer = ClientSize.Height \ 2
            For i As Integer = -12 To 12 Step 4
                If Width < Height Then
                    e.Graphics.FillRectangle(SystemBrushes.ControlDarkDark, cx - 1, cy + i, 2, 2)
                Else
                    e.Graphics.FillRectangle(SystemBrushes.ControlDarkDark, cx + i, cy - 1, 2, 2)
                End If
            Next
        End Sub
    End Class

    ''' <summary>A tab of the DotNetBar TabControl; its AttachedControl is the panel shown when it is selected.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class TabItem
        Inherits Component
        Private m_Text As String = ""
        Private m_Visible As Boolean = True
        Private m_Image As Image
        Friend Owner As TabControl
        Friend Bounds As Rectangle

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Tooltip As String = ""
        Public Property AttachedControl As Control
        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = If(value, "")
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                If Owner IsNot Nothing Then Owner.TabsChanged()
            End Set
        End Property
        Public ReadOnly Property Parent As TabControl
            Get
                Return Owner
            End Get
        End Property
    End Class

    Public Class TabStripTabChangedEventArgs
        Inherits EventArgs
        Public Sub New(oldTab As TabItem, newTab As TabItem)
            Me.OldTab = oldTab
            Me.NewTab = newTab
        End Sub
        Public ReadOnly Property OldTab As TabItem
        Public ReadOnly Property NewTab As TabItem
    End Class

    Public Class TabStripTabChangingEventArgs
        Inherits EventArgs
        Public Sub New(oldTab As TabItem, newTab As TabItem)
            Me.OldTab = oldTab
            Me.NewTab = newTab
        End Sub
        Public ReadOnly Property OldTab As TabItem
        Public ReadOnly Property NewTab As TabItem
        Public Property Cancel As Boolean
    End Class

    Public Class TabsCollection
        Inherits Collection(Of TabItem)
        Private ReadOnly m_Owner As TabControl
        Friend Sub New(owner As TabControl)
            m_Owner = owner
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As TabItem
            Get
                For Each t As TabItem In Me
                    If String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Return Nothing
            End Get
        End Property
        Protected Overrides Sub InsertItem(index As Integer, item As TabItem)
            MyBase.InsertItem(index, item)
            item.Owner = m_Owner
            m_Owner.TabsChanged()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).Owner = Nothing
            MyBase.RemoveItem(index)
            m_Owner.TabsChanged()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            m_Owner.TabsChanged()
        End Sub
    End Class

    ''' <summary>The DotNetBar tab control: a strip of tabs on one side and the selected tab's panel.</summary>
    Public Class TabControl
        Inherits Control
        Implements ISupportInitialize
        Private m_Selected As TabItem
        Private m_Alignment As eTabStripAlignment = eTabStripAlignment.Top
        Private m_TabsVisible As Boolean = True
        Public Event SelectedTabChanged As EventHandler(Of TabStripTabChangedEventArgs)
        Public Event SelectedTabChanging As EventHandler(Of TabStripTabChangingEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ContainerControl, True)
            Tabs = New TabsCollection(Me)
        End Sub

        Public ReadOnly Property Tabs As TabsCollection
        ''' <summary>
        ''' Stored only, so tabs in this stub cannot be dragged to a new position. DotNetBar's
        ''' TabControl lets the user reorder tabs by dragging them when this is True.
        ''' </summary>
        Public Property CanReorderTabs As Boolean
        ''' <summary>
        ''' Ignored here, because the control handles no keys and tabs change only by mouse or code.
        ''' DotNetBar's TabControl lets the user switch tabs from the keyboard when this is True.
        ''' </summary>
        Public Property KeyboardNavigationEnabled As Boolean = True
        Public Property SelectedTabFont As Font
        ''' <summary>
        ''' Not read by painting in this stub, so every style draws the same flat tabs. DotNetBar's
        ''' TabControl changes the look of its tabs with this value.
        ''' </summary>
        Public Property Style As eTabStripStyle = eTabStripStyle.Office2007Document
        ''' <summary>
        ''' Ignored here, so tabs always sit in a single row or column and run past the strip's end
        ''' when they do not fit. In DotNetBar, the other layout values wrap the tabs into several
        ''' lines or add navigation buttons.
        ''' </summary>
        Public Property TabLayoutType As eTabLayoutType = eTabLayoutType.SingleLine
        ''' <summary>
        ''' Typed Object and never read in this stub, so tab colours come only from the fixed scheme
        ''' parts used in OnPaint. DotNetBar's TabControl paints its tabs from the colour scheme set
        ''' here.
        ''' </summary>
        Public Property ColorScheme As Object

        Public Property TabAlignment As eTabStripAlignment
            Get
                Return m_Alignment
            End Get
            Set(value As eTabStripAlignment)
                m_Alignment = value
                TabsChanged()
            End Set
        End Property

        Public Property TabsVisible As Boolean
            Get
                Return m_TabsVisible
            End Get
            Set(value As Boolean)
                m_TabsVisible = value
                TabsChanged()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            TabsChanged()
        End Sub

        Public Property SelectedTab As TabItem
            Get
                Return m_Selected
            End Get
            Set(value As TabItem)
                If value Is m_Selected Then Return
                Dim e As New TabStripTabChangingEventArgs(m_Selected, value)
                RaiseEvent SelectedTabChanging(Me, e)
                If e.Cancel Then Return
                Dim old As TabItem = m_Selected
                m_Selected = value
                ShowSelected()
                RaiseEvent SelectedTabChanged(Me, New TabStripTabChangedEventArgs(old, value))
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return If(m_Selected Is Nothing, -1, Tabs.IndexOf(m_Selected))
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < Tabs.Count Then SelectedTab = Tabs(value)
            End Set
        End Property

        Private Sub ShowSelected()
            For Each t As TabItem In Tabs
                If t.AttachedControl Is Nothing Then Continue For
                t.AttachedControl.Visible = t Is m_Selected
                If t Is m_Selected Then t.AttachedControl.BringToFront()
            Next
            Invalidate()
        End Sub

        Friend Sub TabsChanged()
            If m_Selected Is Nothing AndAlso Tabs.Count > 0 Then
                m_Selected = Tabs(0)
            End If
            ' a selected tab that is hidden hands the selection on to the first visible tab, as DotNetBar does
            If m_Selected IsNot Nothing AndAlso Not m_Selected.Visible AndAlso Tabs.Any(Function(t) t.Visible) Then SelectedTab = Tabs.First(Function(t) t.Visible)
            ShowSelected()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ShowSelected()
        End Sub

        Private ReadOnly Property Vertical As Boolean
            Get
                Return m_Alignment = eTabStripAlignment.Left OrElse m_Alignment = eTabStripAlignment.Right
            End Get
        End Property

        Private Function StripSize() As Integer
            If Not m_TabsVisible Then Return 0
            If Not Vertical Then Return Font.Height + 10
            Dim w As Integer = 60
            For Each t As TabItem In Tabs
                If t.Visible Then w = Math.Max(w, TextRenderer.MeasureText(t.Text, Font).Width + If(t.Image IsNot Nothing, t.Image.Width + 4, 0) + 16)
            Next
            Return Math.Min(w, 220)
        End Function

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                Dim s As Integer = StripSize()
                Select Case m_Alignment
                    Case eTabStripAlignment.Top : Return Rectangle.FromLTRB(r.Left, r.Top + s, r.Right, r.Bottom)
                    Case eTabStripAlignment.Bottom : Return Rectangle.FromLTRB(r.Left, r.Top, r.Right, r.Bottom - s)
                    Case eTabStripAlignment.Left : Return Rectangle.FromLTRB(r.Left + s, r.Top, r.Right, r.Bottom)
                    Case Else : Return Rectangle.FromLTRB(r.Left, r.Top, r.Right - s, r.Bottom)
                End Select
            End Get
        End Property

        Private Sub LayoutTabs()
            Dim s As Integer = StripSize()
            Dim pos As Integer = 2
            For Each t As TabItem In Tabs
                If Not t.Visible OrElse Not m_TabsVisible Then
                    t.Bounds = Rectangle.Empty
                    Continue For
                End If
                If Vertical Then
                    Dim h As Integer = Font.Height + 10
                    t.Bounds = New Rectangle(If(m_Alignment = eTabStripAlignment.Left, 0, ClientSize.Width - s), pos, s, h)
                    pos += h
                Else
                    Dim w As Integer = TextRenderer.MeasureText(t.Text, Font).Width + If(t.Image IsNot Nothing, t.Image.Width + 4, 0) + 16
                    t.Bounds = New Rectangle(pos, If(m_Alignment = eTabStripAlignment.Top, 0, ClientSize.Height - s), w, s)
                    pos += w
                End If
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            LayoutTabs()
            Dim g As Graphics = e.Graphics
            SchemeColors.Fill(g, ClientRectangle, BackColor, Color.Empty, 0)
            For Each t As TabItem In Tabs
                If t.Bounds.IsEmpty Then Continue For
                Dim sel As Boolean = t Is m_Selected
                SchemeColors.Fill(g, t.Bounds, If(sel, Color.White, SchemeColors.Resolve(eColorSchemePart.PanelBackground)), If(sel, Color.Empty, SchemeColors.Resolve(eColorSchemePart.PanelBackground2)), 90)
                Using p As New Pen(SchemeColors.Resolve(eColorSchemePart.PanelBorder))
                    g.DrawRectangle(p, t.Bounds.Left, t.Bounds.Top, t.Bounds.Width - 1, t.Bounds.Height - 1)
                End Using
                Dim tr As Rectangle = Rectangle.Inflate(t.Bounds, -4, 0)
                If t.Image IsNot Nothing Then
                    g.DrawImage(t.Image, tr.Left, tr.Top + (tr.Height - t.Image.Height) \ 2, t.Image.Width, t.Image.Height)
                    tr = Rectangle.FromLTRB(tr.Left + t.Image.Width + 4, tr.Top, tr.Right, tr.Bottom)
                End If
                TextRenderer.DrawText(g, t.Text, If(sel AndAlso SelectedTabFont IsNot Nothing, SelectedTabFont, Font), tr, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            LayoutTabs()
            For Each t As TabItem In Tabs
                If t.Bounds.Contains(e.Location) Then
                    SelectedTab = t
                    Exit For
                End If
            Next
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            TabsChanged()
        End Sub
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls
    ''' <summary>A panel with a caption (its Text) above a framed area holding its controls.</summary>
    Public Class GroupPanel
        Inherits Panel
        Public Property CanvasColor As Color = SystemColors.Control
        Public Property ColorSchemeStyle As eDotNetBarStyle = eDotNetBarStyle.Office2007
        Public Property Style As New ElementStyle
        Public Property StyleMouseDown As New ElementStyle
        Public Property StyleMouseOver As New ElementStyle
        ''' <summary>
        ''' Stored only, so the caption is always drawn as plain text over a canvas-coloured patch.
        ''' DotNetBar's GroupPanel draws a box around the title when this is True.
        ''' </summary>
        Public Property DrawTitleBox As Boolean = True

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property TitleHeight As Integer
            Get
                Return If(Text = "", 0, Font.Height + 4)
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayRectangle As Rectangle
            Get
                Dim r As Rectangle = ClientRectangle
                Return Rectangle.FromLTRB(r.Left + Padding.Left + 2, r.Top + TitleHeight + Padding.Top + 2, r.Right - Padding.Right - 2, r.Bottom - Padding.Bottom - 2)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            SchemeColors.Fill(e.Graphics, ClientRectangle, CanvasColor, Color.Empty, 0)
            Dim r As Rectangle = Rectangle.FromLTRB(0, TitleHeight \ 2, ClientSize.Width, ClientSize.Height)
            Style.PaintBackground(e.Graphics, r)
            Using p As New Pen(SchemeColors.Resolve(eColorSchemePart.PanelBorder))
                e.Graphics.DrawRectangle(p, 0, TitleHeight \ 2, ClientSize.Width - 1, ClientSize.Height - 1 - TitleHeight \ 2)
            End Using
            If Text <> "" Then
                Dim sz As Size = TextRenderer.MeasureText(Text, Font)
                Dim tr As New Rectangle(8, 0, Math.Min(sz.Width + 4, ClientSize.Width - 16), TitleHeight)
                SchemeColors.Fill(e.Graphics, tr, CanvasColor, Color.Empty, 0)
                TextRenderer.DrawText(e.Graphics, Text, Font, tr, Style.GetTextColor(ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
