' Stand-in for DevComponents.AdvTree: the AdvTree control with its Node, Cell, ColumnHeader, NodeConnector and
' event argument types. The tree holds nodes with cells (shown in columns when there are columns), images and
' hosted controls; it draws, scrolls, selects (one or many), expands and collapses, edits cells in place,
' sorts, moves nodes by drag and drop, opens node context menus, and raises the events the code handles.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.AdvTree

    Public Enum eTreeAction
        Code
        Mouse
        Keyboard
        Expand
        Collapse
    End Enum

    Public Class AdvTreeNodeEventArgs
        Inherits EventArgs
        Public Sub New(action As eTreeAction, node As Node)
            Me.Action = action
            Me.Node = node
        End Sub
        Public ReadOnly Property Action As eTreeAction
        Public ReadOnly Property Node As Node
    End Class

    Public Class AdvTreeNodeCancelEventArgs
        Inherits AdvTreeNodeEventArgs
        Public Sub New(action As eTreeAction, node As Node)
            MyBase.New(action, node)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Class CellEditEventArgs
        Inherits EventArgs
        Public Sub New(cell As Cell, action As eTreeAction, newText As String)
            Me.Cell = cell
            Me.Action = action
            Me.NewText = newText
        End Sub
        Public ReadOnly Property Cell As Cell
        Public ReadOnly Property Action As eTreeAction
        Public Property NewText As String
        Public Property Cancel As Boolean
    End Class

    Public Class TreeDragDropEventArgs
        Inherits EventArgs
        Public Sub New(node As Node, oldParent As Node, newParent As Node)
            Me.Node = node
            Me.OldParentNode = oldParent
            Me.NewParentNode = newParent
        End Sub
        Public ReadOnly Property Node As Node
        Public ReadOnly Property OldParentNode As Node
        Public ReadOnly Property NewParentNode As Node
        Public Property Cancel As Boolean
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits EventArgs
        Public Sub New(node As Node, button As MouseButtons, clicks As Integer, delta As Integer, x As Integer, y As Integer)
            Me.Node = node
            Me.Button = button
            Me.Clicks = clicks
            Me.Delta = delta
            Me.X = x
            Me.Y = y
        End Sub
        Public ReadOnly Property Node As Node
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property Clicks As Integer
        Public ReadOnly Property Delta As Integer
        Public ReadOnly Property X As Integer
        Public ReadOnly Property Y As Integer
    End Class

    ''' <summary>Draws the lines between nodes (only its colour is kept here).</summary>
    Public Class NodeConnector
        Inherits Component
        Public Property LineColor As Color = SystemColors.ControlDark
        ''' <summary>
        ''' LineWidth is never read, and no lines are drawn between nodes in this stub; LineColor
        ''' only outlines the plus/minus expand box. DotNetBar draws connector lines between nodes
        ''' in this colour and width.
        ''' </summary>
        Public Property LineWidth As Integer = 1
    End Class

    ''' <summary>Width of a column: absolute pixels, or sized to the content.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ColumnWidth
        Friend Owner As ColumnHeader
        Private m_Absolute As Integer = 100
        Private m_AutoSize As Boolean
        Public Property Absolute As Integer
            Get
                Return m_Absolute
            End Get
            Set(value As Integer)
                m_Absolute = value
                Owner?.Changed()
            End Set
        End Property
        Public Property AutoSize As Boolean
            Get
                Return m_AutoSize
            End Get
            Set(value As Boolean)
                m_AutoSize = value
                Owner?.Changed()
            End Set
        End Property
        ''' <summary>
        ''' Relative is stored, but DoLayout reads only Absolute and AutoSize, unlike DotNetBar,
        ''' where a relative width sizes the column as a percentage of the tree's width.
        ''' </summary>
        Public Property Relative As Integer
    End Class

    ''' <summary>A column of the tree; cell i of each node is shown in column i.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ColumnHeader
        Inherits Component
        Private m_Text As String = ""
        Friend Tree As AdvTree
        Friend Left As Integer
        Friend ActualWidth As Integer

        Public Sub New()
            Width.Owner = Me
        End Sub
        Public Sub New(text As String)
            Me.New()
            m_Text = text
        End Sub

        Public ReadOnly Property Width As New ColumnWidth
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
        Public Property Tag As Object
        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = If(value, "")
                Changed()
            End Set
        End Property

        Friend Sub Changed()
            If Tree IsNot Nothing Then Tree.InvalidateLayout()
        End Sub
    End Class

    Public Class ColumnHeaderCollection
        Inherits CollectionBase
        Private ReadOnly m_Tree As AdvTree
        Friend Sub New(tree As AdvTree)
            m_Tree = tree
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As ColumnHeader
            Get
                Return DirectCast(List(index), ColumnHeader)
            End Get
        End Property
        Public Function Add(column As ColumnHeader) As Integer
            Return List.Add(column)
        End Function
        Public Sub Remove(column As ColumnHeader)
            List.Remove(column)
        End Sub
        Public Function IndexOf(column As ColumnHeader) As Integer
            Return List.IndexOf(column)
        End Function
        Protected Overrides Sub OnInsertComplete(index As Integer, value As Object)
            DirectCast(value, ColumnHeader).Tree = m_Tree
            m_Tree.InvalidateLayout()
        End Sub
        Protected Overrides Sub OnRemoveComplete(index As Integer, value As Object)
            DirectCast(value, ColumnHeader).Tree = Nothing
            m_Tree.InvalidateLayout()
        End Sub
        Protected Overrides Sub OnClearComplete()
            m_Tree.InvalidateLayout()
        End Sub
    End Class

    ''' <summary>Images of a cell.</summary>
    Public Class CellImages
        Friend Owner As Cell
        Private m_Image As Image
        Public Property Image As Image
            Get
                Return m_Image
            End Get
            Set(value As Image)
                m_Image = value
                Owner?.Changed()
            End Set
        End Property
        ''' <summary>
        ''' ImageIndex is stored but never drawn or measured here, since this stub has no image
        ''' list. Only Image is shown, unlike DotNetBar, where the index picks an image from the
        ''' tree's image list.
        ''' </summary>
        Public Property ImageIndex As Integer = -1
    End Class

    ''' <summary>A cell of a node: text, image and styles. Cell 0 is the node's own text.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Cell
        Inherits Component
        Private m_Text As String = ""
        Friend Node As Node

        Public Sub New()
            Images.Owner = Me
        End Sub
        Public Sub New(text As String)
            Me.New()
            m_Text = If(text, "")
        End Sub

        Public ReadOnly Property Images As New CellImages
        Public Property StyleNormal As ElementStyle
        Public Property StyleSelected As ElementStyle
        Public Property StyleMouseOver As ElementStyle
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Editable As Boolean = True
        ''' <summary>
        ''' A cell's HostedControl is never placed or shown in this stub, because only
        ''' Node.HostedControl is laid out. DotNetBar shows a control hosted by a cell inside that
        ''' cell.
        ''' </summary>
        Public Property HostedControl As Control

        Public Property Text As String
            Get
                Return m_Text
            End Get
            Set(value As String)
                m_Text = If(value, "")
                Changed()
            End Set
        End Property

        Public ReadOnly Property Parent As Node
            Get
                Return Node
            End Get
        End Property

        Friend Sub Changed()
            If Node IsNot Nothing Then Node.Changed()
        End Sub
    End Class

    Public Class CellCollection
        Inherits CollectionBase
        Private ReadOnly m_Node As Node
        Friend Sub New(node As Node)
            m_Node = node
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Cell
            Get
                Return DirectCast(List(index), Cell)
            End Get
        End Property
        Public Function Add(cell As Cell) As Integer
            Return List.Add(cell)
        End Function
        Public Sub AddRange(cells As Cell())
            For Each c As Cell In cells
                Add(c)
            Next
        End Sub
        Public Sub Remove(cell As Cell)
            List.Remove(cell)
        End Sub
        Public Function IndexOf(cell As Cell) As Integer
            Return List.IndexOf(cell)
        End Function
        Protected Overrides Sub OnInsertComplete(index As Integer, value As Object)
            DirectCast(value, Cell).Node = m_Node
            m_Node.Changed()
        End Sub
        Protected Overrides Sub OnRemoveComplete(index As Integer, value As Object)
            m_Node.Changed()
        End Sub
    End Class

    ''' <summary>Nodes of a tree or of a node (or, without owner, a plain list such as SelectedNodes).</summary>
    Public Class NodeCollection
        Inherits CollectionBase
        Private ReadOnly m_OwnerNode As Node
        Private ReadOnly m_OwnerTree As AdvTree
        Private ReadOnly m_Owned As Boolean

        Public Sub New()
        End Sub
        Friend Sub New(owner As Node)
            m_OwnerNode = owner
            m_Owned = True
        End Sub
        Friend Sub New(owner As AdvTree)
            m_OwnerTree = owner
            m_Owned = True
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Node
            Get
                Return DirectCast(List(index), Node)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As Node
            Get
                For Each n As Node In List
                    If String.Equals(n.Name, name, StringComparison.OrdinalIgnoreCase) Then Return n
                Next
                Return Nothing
            End Get
        End Property

        Public Function Add(node As Node) As Integer
            Return List.Add(node)
        End Function
        Public Sub AddRange(nodes As Node())
            For Each n As Node In nodes
                Add(n)
            Next
        End Sub
        Public Sub Insert(index As Integer, node As Node)
            List.Insert(index, node)
        End Sub
        Public Sub Remove(node As Node)
            If List.Contains(node) Then List.Remove(node)
        End Sub
        Public Function Contains(node As Node) As Boolean
            Return List.Contains(node)
        End Function
        Public Function IndexOf(node As Node) As Integer
            Return List.IndexOf(node)
        End Function

        ''' <summary>Nodes with the given name, among these nodes (and their descendants with searchAllChildren).</summary>
        Public Function Find(name As String, searchAllChildren As Boolean) As Node()
            Dim found As New List(Of Node)
            FindInto(Me, name, searchAllChildren, found)
            Return found.ToArray()
        End Function
        Private Shared Sub FindInto(nodes As NodeCollection, name As String, deep As Boolean, found As List(Of Node))
            For Each n As Node In nodes
                If String.Equals(n.Name, name, StringComparison.OrdinalIgnoreCase) Then found.Add(n)
                If deep Then FindInto(n.Nodes, name, True, found)
            Next
        End Sub

        ''' <summary>Sorts the nodes by their text in the current culture.</summary>
        Public Sub Sort()
            Sort(0, Count, Nothing)
        End Sub
        Public Sub Sort(comparer As IComparer)
            Sort(0, Count, comparer)
        End Sub
        Public Sub Sort(index As Integer, count As Integer, comparer As IComparer)
            If count <= 1 OrElse index < 0 OrElse index + count > InnerList.Count Then Return
            InnerList.Sort(index, count, If(comparer, New Comparer(Globalization.CultureInfo.CurrentCulture)))
            Changed()
        End Sub

        Private Sub Changed()
            If m_OwnerNode IsNot Nothing Then m_OwnerNode.Changed()
            If m_OwnerTree IsNot Nothing Then m_OwnerTree.InvalidateLayout()
        End Sub

        Protected Overrides Sub OnInsert(index As Integer, value As Object)
            If m_Owned Then
                Dim n As Node = DirectCast(value, Node)
                If n.Collection IsNot Nothing AndAlso n.Collection IsNot Me Then n.Collection.Remove(n)
            End If
        End Sub
        Protected Overrides Sub OnInsertComplete(index As Integer, value As Object)
            If Not m_Owned Then Return
            Dim n As Node = DirectCast(value, Node)
            n.Collection = Me
            n.SetParent(m_OwnerNode, If(m_OwnerTree, m_OwnerNode?.TreeControl))
            Changed()
        End Sub
        Protected Overrides Sub OnRemoveComplete(index As Integer, value As Object)
            If Not m_Owned Then Return
            Dim n As Node = DirectCast(value, Node)
            Dim tree As AdvTree = n.TreeControl
            n.Collection = Nothing
            n.SetParent(Nothing, Nothing)
            If tree IsNot Nothing Then tree.NodeRemoved(n)
            Changed()
        End Sub
        Protected Overrides Sub OnClear()
            If Not m_Owned Then Return
            Dim tree As AdvTree = If(m_OwnerTree, m_OwnerNode?.TreeControl)
            For Each n As Node In InnerList
                n.Collection = Nothing
                n.SetParent(Nothing, Nothing)
                If tree IsNot Nothing Then tree.NodeRemoved(n)
            Next
        End Sub
        Protected Overrides Sub OnClearComplete()
            Changed()
        End Sub
    End Class

    ''' <summary>A node: cells (cell 0 = Text and Image), child nodes, state and data.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Node
        Inherits Component
        Implements IComparable
        Private m_Parent As Node
        Private m_Tree As AdvTree
        Private m_Expanded As Boolean
        Private m_Visible As Boolean = True
        Private m_Hosted As Control
        Friend Collection As NodeCollection
        Friend RowBounds As Rectangle

        Public Sub New()
            Nodes = New NodeCollection(Me)
            Cells = New CellCollection(Me)
            Cells.Add(New Cell())
        End Sub
        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
        Public ReadOnly Property Cells As CellCollection
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property TagString As String = ""
        Public Property ContextMenu As Object
        Public Property Selectable As Boolean = True
        Public Property Style As ElementStyle
        Public Property StyleSelected As ElementStyle
        Public Property Editable As Boolean = True
        Public Property DataKey As Object

        Public Property Text As String
            Get
                Return Cells(0).Text
            End Get
            Set(value As String)
                Cells(0).Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return Cells(0).Images.Image
            End Get
            Set(value As Image)
                Cells(0).Images.Image = value
            End Set
        End Property

        Public Property HostedControl As Control
            Get
                Return m_Hosted
            End Get
            Set(value As Control)
                If m_Hosted IsNot Nothing AndAlso m_Tree IsNot Nothing AndAlso m_Hosted.Parent Is m_Tree Then m_Tree.Controls.Remove(m_Hosted)
                m_Hosted = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_Visible
            End Get
            Set(value As Boolean)
                m_Visible = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return m_Expanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Sub Expand()
            If m_Expanded Then Return
            If m_Tree IsNot Nothing AndAlso Not m_Tree.OnBeforeExpand(Me) Then Return
            m_Expanded = True
            Changed()
            If m_Tree IsNot Nothing Then m_Tree.OnAfterExpand(Me)
        End Sub

        Public Sub Collapse()
            If Not m_Expanded Then Return
            If m_Tree IsNot Nothing AndAlso Not m_Tree.OnBeforeCollapse(Me) Then Return
            m_Expanded = False
            Changed()
            If m_Tree IsNot Nothing Then m_Tree.OnAfterCollapse(Me)
        End Sub

        Public Sub Toggle()
            Expanded = Not m_Expanded
        End Sub

        Public Sub ExpandAll()
            Expand()
            For Each n As Node In Nodes
                n.ExpandAll()
            Next
        End Sub

        Public Sub CollapseAll()
            For Each n As Node In Nodes
                n.CollapseAll()
            Next
            Collapse()
        End Sub

        Public ReadOnly Property Parent As Node
            Get
                Return m_Parent
            End Get
        End Property

        Public ReadOnly Property TreeControl As AdvTree
            Get
                Return m_Tree
            End Get
        End Property

        Friend Sub SetParent(parent As Node, tree As AdvTree)
            m_Parent = parent
            SetTree(tree)
        End Sub

        Private Sub SetTree(tree As AdvTree)
            If m_Tree IsNot Nothing AndAlso tree Is Nothing AndAlso m_Hosted IsNot Nothing AndAlso m_Hosted.Parent Is m_Tree Then m_Tree.Controls.Remove(m_Hosted)
            m_Tree = tree
            For Each n As Node In Nodes
                n.SetTree(tree)
            Next
        End Sub

        Public ReadOnly Property HasChildNodes As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return If(Collection Is Nothing, -1, Collection.IndexOf(Me))
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Return If(m_Parent Is Nothing, 0, m_Parent.Level + 1)
            End Get
        End Property

        Public ReadOnly Property NextNode As Node
            Get
                Dim i As Integer = Index
                If i < 0 OrElse i + 1 >= Collection.Count Then Return Nothing
                Return Collection(i + 1)
            End Get
        End Property

        Public ReadOnly Property PrevNode As Node
            Get
                Dim i As Integer = Index
                If i <= 0 Then Return Nothing
                Return Collection(i - 1)
            End Get
        End Property

        Public ReadOnly Property FirstNode As Node
            Get
                Return If(Nodes.Count > 0, Nodes(0), Nothing)
            End Get
        End Property

        Public ReadOnly Property LastNode As Node
            Get
                Return If(Nodes.Count > 0, Nodes(Nodes.Count - 1), Nothing)
            End Get
        End Property

        ''' <summary>Texts of the node and its parents, joined by the tree's PathSeparator.</summary>
        Public ReadOnly Property FullPath As String
            Get
                Dim sep As String = If(m_Tree IsNot Nothing, m_Tree.PathSeparator, "\")
                Return If(m_Parent Is Nothing, Text, m_Parent.FullPath & sep & Text)
            End Get
        End Property

        Public Property IsSelected As Boolean
            Get
                Return m_Tree IsNot Nothing AndAlso m_Tree.SelectedNodes.Contains(Me)
            End Get
            Set(value As Boolean)
                If m_Tree Is Nothing Then Return
                If value Then m_Tree.SelectNode(Me, eTreeAction.Code, m_Tree.MultiSelect) Else m_Tree.DeselectNode(Me, eTreeAction.Code)
            End Set
        End Property

        Public Sub Remove()
            If Collection IsNot Nothing Then Collection.Remove(Me)
        End Sub

        Public Sub EnsureVisible()
            Dim p As Node = m_Parent
            While p IsNot Nothing
                p.Expand()
                p = p.Parent
            End While
            If m_Tree IsNot Nothing Then m_Tree.ScrollIntoView(Me)
        End Sub

        ''' <summary>Starts editing cell 0 (or the given cell) in place.</summary>
        Public Sub BeginEdit()
            BeginEdit(0)
        End Sub
        Public Sub BeginEdit(cellIndex As Integer)
            If m_Tree IsNot Nothing Then m_Tree.EditCell(Me, cellIndex)
        End Sub

        Friend Sub Changed()
            If m_Tree IsNot Nothing Then m_Tree.InvalidateLayout()
        End Sub

        Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
            Dim o As Node = TryCast(obj, Node)
            Return String.Compare(Text, If(o Is Nothing, Convert.ToString(obj), o.Text), StringComparison.CurrentCulture)
        End Function

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>Named styles of the tree (ElementStyle components).</summary>
    Public Class ElementStyleCollection
        Inherits CollectionBase
        Default Public ReadOnly Property Item(index As Integer) As ElementStyle
            Get
                Return DirectCast(List(index), ElementStyle)
            End Get
        End Property
        Public Function Add(style As ElementStyle) As Integer
            Return List.Add(style)
        End Function
    End Class

    ''' <summary>The tree control.</summary>
    Public Class AdvTree
        Inherits Control
        Implements ISupportInitialize

        Private m_Selected As Node
        Private m_Anchor As Node
        Private m_Hot As Node
        Private ReadOnly m_Rows As New List(Of Node)
        Private m_NeedLayout As Boolean = True
        Private m_Update As Integer
        Private m_ContentHeight As Integer
        Private m_ContentWidth As Integer
        Private ReadOnly m_VScroll As New VScrollBar With {.Dock = DockStyle.Right, .Visible = False}
        Private ReadOnly m_HScroll As New HScrollBar With {.Dock = DockStyle.Bottom, .Visible = False}
        Private m_EditBox As TextBox
        Private m_EditCell As Cell
        Private m_DownNode As Node
        Private m_DownPoint As Point
        Private m_BorderStyle As BorderStyle = BorderStyle.None

        Public Event AfterNodeSelect As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event AfterNodeDeselect As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event BeforeNodeSelect As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event BeforeExpand As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event BeforeCollapse As EventHandler(Of AdvTreeNodeCancelEventArgs)
        Public Event AfterExpand As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event AfterCollapse As EventHandler(Of AdvTreeNodeEventArgs)
        Public Event BeforeCellEdit As EventHandler(Of CellEditEventArgs)
        Public Event AfterCellEdit As EventHandler(Of CellEditEventArgs)
        Public Event AfterNodeDrop As EventHandler(Of TreeDragDropEventArgs)
        Public Event BeforeNodeDrop As EventHandler(Of TreeDragDropEventArgs)
        Public Event NodeClick As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeDoubleClick As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeMouseDown As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeMouseMove As EventHandler(Of TreeNodeMouseEventArgs)
        Public Event NodeMouseUp As EventHandler(Of TreeNodeMouseEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.Selectable, True)
            BackColor = SystemColors.Window
            Nodes = New NodeCollection(Me)
            SelectedNodes = New NodeCollection()
            Columns = New ColumnHeaderCollection(Me)
            Controls.Add(m_VScroll)
            Controls.Add(m_HScroll)
            AddHandler m_VScroll.ValueChanged, Sub() Invalidate()
            AddHandler m_HScroll.ValueChanged, Sub() Invalidate()
        End Sub

        Public ReadOnly Property Nodes As NodeCollection
        Public ReadOnly Property SelectedNodes As NodeCollection
        Public ReadOnly Property Columns As ColumnHeaderCollection
        Public ReadOnly Property Styles As New ElementStyleCollection
        Public Property BackgroundStyle As New ElementStyle
        Public Property NodeStyle As ElementStyle
        Public Property NodeStyleSelected As ElementStyle
        Public Property NodesConnector As New NodeConnector
        Public Property CellEdit As Boolean
        Public Property ColumnsVisible As Boolean = True
        Public Property DragDropEnabled As Boolean = True
        Public Property DragDropNodeCopyEnabled As Boolean = True
        Public Property DropAsChildOffset As Integer = 10
        Public Property ExpandButtonType As eExpandButtonType = eExpandButtonType.Plus
        Public Property ExpandWidth As Integer = 12
        Public Property GridColumnLines As Boolean = True
        Public Property HotTracking As Boolean
        Public Property Indent As Integer = 16
        Public Property LicenseKey As String = ""
        Public Property MultiSelect As Boolean
        Public Property PathSeparator As String = "\"
        ''' <summary>
        ''' AntiAlias is stored but never applied to the Graphics when painting, unlike DotNetBar,
        ''' where it turns anti-aliased drawing on or off.
        ''' </summary>
        Public Property AntiAlias As Boolean = True

        Public Property BorderStyle As BorderStyle
            Get
                Return m_BorderStyle
            End Get
            Set(value As BorderStyle)
                m_BorderStyle = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            m_Update += 1
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub
        Public Sub BeginUpdate()
            m_Update += 1
        End Sub
        Public Sub EndUpdate()
            If m_Update > 0 Then m_Update -= 1
            If m_Update = 0 Then InvalidateLayout()
        End Sub

        Friend Sub InvalidateLayout()
            m_NeedLayout = True
            If m_Update = 0 Then Invalidate()
        End Sub

        Public Sub RecalcLayout()
            DoLayout()
            Invalidate()
        End Sub

        Public Sub RefreshItems()
            RecalcLayout()
        End Sub

        Public ReadOnly Property IsCellEditing As Boolean
            Get
                Return m_EditBox IsNot Nothing AndAlso m_EditBox.Visible
            End Get
        End Property

        ' ---------- finding ----------

        ''' <summary>All nodes in tree order (depth first).</summary>
        Friend Function AllNodes() As List(Of Node)
            Dim l As New List(Of Node)
            Collect(Nodes, l)
            Return l
        End Function
        Private Shared Sub Collect(nodes As NodeCollection, l As List(Of Node))
            For Each n As Node In nodes
                l.Add(n)
                Collect(n.Nodes, l)
            Next
        End Sub

        Public Function FindNodeByName(name As String) As Node
            For Each n As Node In AllNodes()
                If String.Equals(n.Name, name, StringComparison.OrdinalIgnoreCase) Then Return n
            Next
            Return Nothing
        End Function

        Public Function FindNodeByText(text As String) As Node
            For Each n As Node In AllNodes()
                If n.Text = text Then Return n
            Next
            Return Nothing
        End Function

        Public Function FindNodeByDataKey(key As Object) As Node
            For Each n As Node In AllNodes()
                If Object.Equals(n.DataKey, key) Then Return n
            Next
            Return Nothing
        End Function

        ''' <summary>The node in the row at a client point (Nothing outside the rows).</summary>
        Public Function GetNodeAt(p As Point) As Node
            Return GetNodeAt(p.X, p.Y)
        End Function
        Public Function GetNodeAt(x As Integer, y As Integer) As Node
            If m_NeedLayout Then DoLayout()
            Dim cy As Integer = y + m_VScroll.Value * If(m_VScroll.Visible, 1, 0)
            If y < HeaderHeight Then Return Nothing
            For Each n As Node In m_Rows
                If cy >= n.RowBounds.Top AndAlso cy < n.RowBounds.Bottom Then Return n
            Next
            Return Nothing
        End Function
        Public Function GetNodeAt(y As Integer) As Node
            Return GetNodeAt(0, y)
        End Function

        ' ---------- selection ----------

        Public Property SelectedNode As Node
            Get
                Return m_Selected
            End Get
            Set(value As Node)
                If value Is Nothing Then
                    ClearSelection(eTreeAction.Code)
                    If m_Selected IsNot Nothing Then m_Selected = Nothing
                    Return
                End If
                If value Is m_Selected AndAlso SelectedNodes.Count = 1 Then Return
                SelectNode(value, eTreeAction.Code, False)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return If(m_Selected Is Nothing, -1, m_Rows.IndexOf(m_Selected))
            End Get
            Set(value As Integer)
                If m_NeedLayout Then DoLayout()
                SelectedNode = If(value >= 0 AndAlso value < m_Rows.Count, m_Rows(value), Nothing)
            End Set
        End Property

        Private Sub ClearSelection(action As eTreeAction, Optional keep As Node = Nothing)
            For Each n As Node In New List(Of Node)(SelectedNodes.Cast(Of Node)())
                If n IsNot keep Then DeselectNode(n, action)
            Next
        End Sub

        Friend Sub DeselectNode(n As Node, action As eTreeAction)
            If Not SelectedNodes.Contains(n) Then Return
            SelectedNodes.Remove(n)
            If m_Selected Is n Then m_Selected = If(SelectedNodes.Count > 0, SelectedNodes(SelectedNodes.Count - 1), Nothing)
            Invalidate()
            RaiseEvent AfterNodeDeselect(Me, New AdvTreeNodeEventArgs(action, n))
        End Sub

        ''' <summary>Selects a node (adding it to the selection when add is True).</summary>
        Friend Sub SelectNode(n As Node, action As eTreeAction, add As Boolean)
            If Not n.Selectable Then Return
            Dim ce As New AdvTreeNodeCancelEventArgs(action, n)
            RaiseEvent BeforeNodeSelect(Me, ce)
            If ce.Cancel Then Return
            If Not add Then ClearSelection(action, n)
            If Not SelectedNodes.Contains(n) Then SelectedNodes.Add(n)
            m_Selected = n
            If action <> eTreeAction.Code OrElse IsHandleCreated Then ScrollIntoView(n)
            Invalidate()
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(action, n))
        End Sub

        Friend Sub NodeRemoved(n As Node)
            For Each d As Node In New Node() {n}.Concat(AllOf(n))
                If SelectedNodes.Contains(d) Then
                    SelectedNodes.Remove(d)
                    If m_Selected Is d Then m_Selected = Nothing
                End If
                If m_Hot Is d Then m_Hot = Nothing
            Next
        End Sub

        Private Shared Function AllOf(n As Node) As List(Of Node)
            Dim l As New List(Of Node)
            Collect(n.Nodes, l)
            Return l
        End Function

        ' ---------- expand / collapse events ----------

        Friend Function OnBeforeExpand(n As Node) As Boolean
            Dim e As New AdvTreeNodeCancelEventArgs(eTreeAction.Expand, n)
            RaiseEvent BeforeExpand(Me, e)
            Return Not e.Cancel
        End Function
        Friend Function OnBeforeCollapse(n As Node) As Boolean
            Dim e As New AdvTreeNodeCancelEventArgs(eTreeAction.Collapse, n)
            RaiseEvent BeforeCollapse(Me, e)
            Return Not e.Cancel
        End Function
        Friend Sub OnAfterExpand(n As Node)
            RaiseEvent AfterExpand(Me, New AdvTreeNodeEventArgs(eTreeAction.Expand, n))
        End Sub
        Friend Sub OnAfterCollapse(n As Node)
            If m_Selected IsNot Nothing AndAlso AllOf(n).Contains(m_Selected) Then SelectNode(n, eTreeAction.Collapse, False)
            RaiseEvent AfterCollapse(Me, New AdvTreeNodeEventArgs(eTreeAction.Collapse, n))
        End Sub

        ' ---------- layout ----------

        Private ReadOnly Property ShowColumns As Boolean
            Get
                Return ColumnsVisible AndAlso Columns.Count > 0
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(ShowColumns, Font.Height + 6, 0)
            End Get
        End Property

        Private Function RowHeight(n As Node) As Integer
            Dim h As Integer = Font.Height + 4
            For Each c As Cell In n.Cells
                If c.Images.Image IsNot Nothing Then h = Math.Max(h, c.Images.Image.Height + 2)
                Dim st As ElementStyle = If(c.StyleNormal, If(n.Style, NodeStyle))
                If st IsNot Nothing AndAlso st.Font IsNot Nothing Then h = Math.Max(h, st.Font.Height + 4)
            Next
            If n.HostedControl IsNot Nothing Then h = Math.Max(h, n.HostedControl.Height + 2)
            Return h
        End Function

        Private Function CellFont(n As Node, c As Cell) As Font
            Dim st As ElementStyle = If(c.StyleNormal, If(n.Style, NodeStyle))
            Dim f As Font = If(st IsNot Nothing AndAlso st.Font IsNot Nothing, st.Font, Font)
            ' a text in <b> as a whole is bold, as text markup shows it
            Return If(Markup.IsBold(c.Text) AndAlso c.Text.TrimEnd().EndsWith("</b>", StringComparison.OrdinalIgnoreCase), New Font(f, FontStyle.Bold), f)
        End Function

        Private Sub DoLayout()
            m_NeedLayout = False
            m_Rows.Clear()
            Dim y As Integer = HeaderHeight
            AddRows(Nodes, y)
            m_ContentHeight = y
            ' columns
            Dim x As Integer = 0
            For i As Integer = 0 To Columns.Count - 1
                Dim col As ColumnHeader = Columns(i)
                col.Left = x
                Dim w As Integer = col.Width.Absolute
                If col.Width.AutoSize Then
                    w = TextRenderer.MeasureText(col.Text, Font).Width + 12
                    For Each n As Node In m_Rows
                        If i < n.Cells.Count Then w = Math.Max(w, TextRenderer.MeasureText(Markup.ToPlain(n.Cells(i).Text), CellFont(n, n.Cells(i))).Width + 8 + If(i = 0, TextIndent(n) + ImageWidth(n.Cells(0)), ImageWidth(n.Cells(i))))
                    Next
                End If
                col.ActualWidth = If(col.Visible, w, 0)
                x += col.ActualWidth
            Next
            m_ContentWidth = If(ShowColumns, x, 0)
            If Not ShowColumns Then
                For Each n As Node In m_Rows
                    Dim w As Integer = TextIndent(n) + ImageWidth(n.Cells(0)) + TextRenderer.MeasureText(Markup.ToPlain(n.Text), CellFont(n, n.Cells(0))).Width + 8
                    For i As Integer = 1 To n.Cells.Count - 1
                        w += TextRenderer.MeasureText(Markup.ToPlain(n.Cells(i).Text), CellFont(n, n.Cells(i))).Width + 16
                    Next
                    m_ContentWidth = Math.Max(m_ContentWidth, w)
                Next
            End If
            UpdateScrollBars()
            PlaceHostedControls()
        End Sub

        Private Sub AddRows(nodes As NodeCollection, ByRef y As Integer)
            For Each n As Node In nodes
                If Not n.Visible Then
                    HideHosted(n)
                    Continue For
                End If
                Dim h As Integer = RowHeight(n)
                n.RowBounds = New Rectangle(0, y, 0, h)
                m_Rows.Add(n)
                y += h
                If n.Expanded Then
                    AddRows(n.Nodes, y)
                Else
                    For Each d As Node In AllOf(n)
                        HideHosted(d)
                    Next
                End If
            Next
        End Sub

        Private Sub HideHosted(n As Node)
            If n.HostedControl IsNot Nothing AndAlso n.HostedControl.Parent Is Me Then n.HostedControl.Visible = False
        End Sub

        Private Function TextIndent(n As Node) As Integer
            Return 2 + n.Level * Indent + ExpandWidth + 4
        End Function

        Private Shared Function ImageWidth(c As Cell) As Integer
            Return If(c.Images.Image IsNot Nothing, c.Images.Image.Width + 3, 0)
        End Function

        Private Sub UpdateScrollBars()
            Dim viewH As Integer = ClientSize.Height
            Dim viewW As Integer = ClientSize.Width
            Dim needV As Boolean = m_ContentHeight > viewH
            If needV Then viewW -= m_VScroll.Width
            Dim needH As Boolean = m_ContentWidth > viewW
            If needH Then viewH -= m_HScroll.Height
            If Not needV AndAlso m_ContentHeight > viewH Then
                needV = True
                viewW -= m_VScroll.Width
            End If
            m_VScroll.Visible = needV
            If needV Then
                m_VScroll.Maximum = m_ContentHeight
                m_VScroll.LargeChange = Math.Max(1, viewH - HeaderHeight)
                m_VScroll.SmallChange = Font.Height + 4
                If m_VScroll.Value > m_ContentHeight - m_VScroll.LargeChange + 1 Then m_VScroll.Value = Math.Max(0, m_ContentHeight - m_VScroll.LargeChange + 1)
            Else
                m_VScroll.Value = 0
            End If
            m_HScroll.Visible = needH
            If needH Then
                m_HScroll.Maximum = m_ContentWidth
                m_HScroll.LargeChange = Math.Max(1, viewW)
                m_HScroll.SmallChange = 16
            Else
                m_HScroll.Value = 0
            End If
        End Sub

        Private ReadOnly Property ScrollY As Integer
            Get
                Return If(m_VScroll.Visible, m_VScroll.Value, 0)
            End Get
        End Property
        Private ReadOnly Property ScrollX As Integer
            Get
                Return If(m_HScroll.Visible, m_HScroll.Value, 0)
            End Get
        End Property

        Private ReadOnly Property ViewWidth As Integer
            Get
                Return ClientSize.Width - If(m_VScroll.Visible, m_VScroll.Width, 0)
            End Get
        End Property

        Private ReadOnly Property ViewHeight As Integer
            Get
                Return ClientSize.Height - If(m_HScroll.Visible, m_HScroll.Height, 0)
            End Get
        End Property

        ''' <summary>Client rectangle of a node's row.</summary>
        Private Function RowRect(n As Node) As Rectangle
            Return New Rectangle(-ScrollX, n.RowBounds.Top - ScrollY, Math.Max(ViewWidth, m_ContentWidth), n.RowBounds.Height)
        End Function

        ''' <summary>Client rectangle of cell i of a node (text area for cell 0, after indent).</summary>
        Private Function CellRect(n As Node, i As Integer) As Rectangle
            Dim r As Rectangle = RowRect(n)
            If ShowColumns Then
                If i >= Columns.Count Then Return Rectangle.Empty
                Dim col As ColumnHeader = Columns(i)
                Dim left As Integer = r.Left + col.Left + If(i = 0, TextIndent(n), 2)
                Return Rectangle.FromLTRB(left, r.Top, Math.Max(left, r.Left + col.Left + col.ActualWidth - 2), r.Bottom)
            End If
            Dim x As Integer = r.Left + TextIndent(n)
            For j As Integer = 0 To i
                Dim c As Cell = n.Cells(j)
                Dim w As Integer = ImageWidth(c) + TextRenderer.MeasureText(Markup.ToPlain(c.Text), CellFont(n, c)).Width + 6
                If j = i Then Return New Rectangle(x, r.Top, w, r.Height)
                x += w + 10
            Next
            Return Rectangle.Empty
        End Function

        Private Function ExpandRect(n As Node) As Rectangle
            Dim r As Rectangle = RowRect(n)
            Dim x As Integer = r.Left + 2 + n.Level * Indent
            Return New Rectangle(x, r.Top + (r.Height - ExpandWidth) \ 2, ExpandWidth, ExpandWidth)
        End Function

        Private Sub PlaceHostedControls()
            For Each n As Node In m_Rows
                Dim c As Control = n.HostedControl
                If c Is Nothing Then Continue For
                If c.Parent IsNot Me Then Controls.Add(c)
                Dim cr As Rectangle = CellRect(n, 0)
                Dim textW As Integer = If(n.Text = "", 0, TextRenderer.MeasureText(Markup.ToPlain(n.Text), CellFont(n, n.Cells(0))).Width + 6)
                Dim left As Integer = cr.Left + ImageWidth(n.Cells(0)) + textW
                Dim w As Integer = Math.Max(20, Math.Min(c.Width, ViewWidth - left - 4))
                c.Bounds = New Rectangle(left, cr.Top + (cr.Height - c.Height) \ 2, w, c.Height)
                c.Visible = cr.Bottom > HeaderHeight AndAlso cr.Top < ViewHeight
            Next
        End Sub

        Friend Sub ScrollIntoView(n As Node)
            If m_NeedLayout Then DoLayout()
            If Not m_VScroll.Visible OrElse Not m_Rows.Contains(n) Then Return
            Dim top As Integer = n.RowBounds.Top - HeaderHeight
            Dim viewH As Integer = ViewHeight - HeaderHeight
            If top < m_VScroll.Value Then
                m_VScroll.Value = Math.Max(0, top)
            ElseIf n.RowBounds.Bottom - HeaderHeight > m_VScroll.Value + viewH Then
                m_VScroll.Value = Math.Min(Math.Max(0, m_VScroll.Maximum - m_VScroll.LargeChange + 1), n.RowBounds.Bottom - HeaderHeight - viewH)
            End If
        End Sub

        ' ---------- painting ----------

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If m_NeedLayout Then DoLayout() Else PlaceHostedControls()
            Dim g As Graphics = e.Graphics
            SchemeColors.Fill(g, ClientRectangle, If(Enabled, BackColor, SystemColors.Control), Color.Empty, 0)
            BackgroundStyle.PaintBackground(g, ClientRectangle)
            Dim clip As New Rectangle(0, HeaderHeight, ViewWidth, ViewHeight - HeaderHeight)
            g.SetClip(clip)
            For Each n As Node In m_Rows
                Dim r As Rectangle = RowRect(n)
                If r.Bottom < HeaderHeight OrElse r.Top > ViewHeight Then Continue For
                PaintRow(g, n, r)
            Next
            g.ResetClip()
            If ShowColumns Then PaintHeader(g)
            If m_BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintHeader(g As Graphics)
            Dim hr As New Rectangle(0, 0, ViewWidth, HeaderHeight)
            SchemeColors.Fill(g, hr, SystemColors.Control, SystemColors.ControlLight, 90)
            For Each col As ColumnHeader In Columns
                If col.ActualWidth <= 0 Then Continue For
                Dim r As New Rectangle(col.Left - ScrollX, 0, col.ActualWidth, HeaderHeight)
                TextRenderer.DrawText(g, col.Text, Font, Rectangle.Inflate(r, -4, 0), ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                g.DrawLine(SystemPens.ControlDark, r.Right - 1, 2, r.Right - 1, HeaderHeight - 3)
            Next
            g.DrawLine(SystemPens.ControlDark, 0, HeaderHeight - 1, ViewWidth, HeaderHeight - 1)
        End Sub

        Private Sub PaintRow(g As Graphics, n As Node, r As Rectangle)
            Dim selected As Boolean = SelectedNodes.Contains(n)
            If selected Then
                Dim sr As Rectangle = If(ShowColumns, New Rectangle(r.Left, r.Top, Math.Max(m_ContentWidth, ViewWidth), r.Height), Rectangle.FromLTRB(CellRect(n, 0).Left - 2, r.Top, CellRect(n, n.Cells.Count - 1).Right + 2, r.Bottom))
                Using b As New SolidBrush(If(Focused, Color.FromArgb(168, 205, 241), Color.FromArgb(215, 215, 215)))
                    g.FillRectangle(b, sr)
                End Using
            ElseIf HotTracking AndAlso n Is m_Hot Then
                Using b As New SolidBrush(Color.FromArgb(229, 243, 251))
                    g.FillRectangle(b, r)
                End Using
            End If
            If n.Nodes.Count > 0 Then
                Dim er As Rectangle = ExpandRect(n)
                If ExpandButtonType = eExpandButtonType.Triangle Then
                    Dim cx As Integer = er.Left + er.Width \ 2, cy As Integer = er.Top + er.Height \ 2
                    Dim pts As Point() = If(n.Expanded, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 3)}, {New Point(cx - 2, cy - 4), New Point(cx - 2, cy + 4), New Point(cx + 3, cy)})
                    g.FillPolygon(Brushes.DimGray, pts)
                Else
                    Dim box As New Rectangle(er.Left + 1, er.Top + 1, 8, 8)
                    g.FillRectangle(Brushes.White, box)
                    Using p As New Pen(NodesConnector.LineColor)
                        g.DrawRectangle(p, box)
                    End Using
                    g.DrawLine(Pens.Black, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                    If Not n.Expanded Then g.DrawLine(Pens.Black, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                End If
            End If
            For i As Integer = 0 To n.Cells.Count - 1
                Dim c As Cell = n.Cells(i)
                Dim cr As Rectangle = CellRect(n, i)
                If cr.IsEmpty OrElse cr.Width <= 0 Then Continue For
                Dim st As ElementStyle = If(selected AndAlso c.StyleSelected IsNot Nothing, c.StyleSelected, If(c.StyleNormal, If(n.Style, NodeStyle)))
                If st IsNot Nothing AndAlso Not selected AndAlso Not st.GetBackColor().IsEmpty Then SchemeColors.Fill(g, cr, st.GetBackColor(), st.GetBackColor2(), st.BackColorGradientAngle)
                Dim tr As Rectangle = cr
                If c.Images.Image IsNot Nothing Then
                    Dim img As Image = c.Images.Image
                    g.DrawImage(img, cr.Left, cr.Top + (cr.Height - img.Height) \ 2, img.Width, img.Height)
                    tr = Rectangle.FromLTRB(cr.Left + img.Width + 3, cr.Top, cr.Right, cr.Bottom)
                End If
                If c Is m_EditCell AndAlso IsCellEditing Then Continue For
                Dim fc As Color = If(Not Enabled, SystemColors.GrayText, If(st IsNot Nothing, st.GetTextColor(ForeColor), ForeColor))
                Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
                If st IsNot Nothing AndAlso st.TextAlignment = eStyleTextAlignment.Far Then flags = flags Or TextFormatFlags.Right
                If st IsNot Nothing AndAlso st.TextAlignment = eStyleTextAlignment.Center Then flags = flags Or TextFormatFlags.HorizontalCenter
                ' the text markup's tags are not shown; the text of a right-aligned <div> stands at the cell's right edge
                Dim txt As String = c.Text
                Dim rechts As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(txt, "<div\s+align\s*=\s*['""]?right['""]?\s*>(.*?)(</div>|$)", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
                If rechts.Success Then
                    TextRenderer.DrawText(g, Markup.ToPlain(rechts.Groups(1).Value), CellFont(n, c), tr, fc, flags Or TextFormatFlags.Right)
                    txt = txt.Remove(rechts.Index, rechts.Length)
                End If
                TextRenderer.DrawText(g, Markup.ToPlain(txt), CellFont(n, c), tr, fc, flags)
            Next
            If GridColumnLines AndAlso ShowColumns Then
                For Each col As ColumnHeader In Columns
                    Dim x As Integer = col.Left + col.ActualWidth - 1 - ScrollX
                    g.DrawLine(SystemPens.ControlLight, x, r.Top, x, r.Bottom)
                Next
            End If
        End Sub

        ' ---------- mouse and keyboard ----------

        Private Function MouseArgs(n As Node, e As MouseEventArgs) As TreeNodeMouseEventArgs
            Return New TreeNodeMouseEventArgs(n, e.Button, e.Clicks, e.Delta, e.X, e.Y)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            EndEdit(True)
            If Not Focused Then Focus()
            MyBase.OnMouseDown(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            m_DownNode = n
            m_DownPoint = e.Location
            If n Is Nothing Then Return
            RaiseEvent NodeMouseDown(Me, MouseArgs(n, e))
            If e.Button = MouseButtons.Left AndAlso n.Nodes.Count > 0 AndAlso Rectangle.Inflate(ExpandRect(n), 2, 2).Contains(e.Location) Then
                n.Toggle()
                m_DownNode = Nothing
                Return
            End If
            If e.Button = MouseButtons.Right AndAlso SelectedNodes.Contains(n) Then Return
            Dim wasSelected As Boolean = n Is m_Selected AndAlso SelectedNodes.Count = 1
            If MultiSelect AndAlso (ModifierKeys And Keys.Control) <> 0 Then
                If SelectedNodes.Contains(n) Then DeselectNode(n, eTreeAction.Mouse) Else SelectNode(n, eTreeAction.Mouse, True)
                m_Anchor = n
            ElseIf MultiSelect AndAlso (ModifierKeys And Keys.Shift) <> 0 AndAlso m_Anchor IsNot Nothing AndAlso m_Rows.Contains(m_Anchor) Then
                Dim a As Integer = m_Rows.IndexOf(m_Anchor), b As Integer = m_Rows.IndexOf(n)
                ClearSelection(eTreeAction.Mouse, m_Anchor)
                For i As Integer = Math.Min(a, b) To Math.Max(a, b)
                    If Not SelectedNodes.Contains(m_Rows(i)) Then SelectNode(m_Rows(i), eTreeAction.Mouse, True)
                Next
            ElseIf Not wasSelected Then
                SelectNode(n, eTreeAction.Mouse, False)
                m_Anchor = n
            ElseIf e.Button = MouseButtons.Left AndAlso CellEdit AndAlso e.Clicks = 1 AndAlso CellRect(n, 0).Contains(e.Location) Then
                m_PendingEdit = n
            End If
        End Sub
        Private m_PendingEdit As Node

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot Nothing Then RaiseEvent NodeMouseMove(Me, MouseArgs(n, e))
            If HotTracking AndAlso n IsNot m_Hot Then
                m_Hot = n
                Invalidate()
            End If
            If e.Button = MouseButtons.Left AndAlso DragDropEnabled AndAlso m_DownNode IsNot Nothing AndAlso
               (Math.Abs(e.X - m_DownPoint.X) > 4 OrElse Math.Abs(e.Y - m_DownPoint.Y) > 4) Then
                Dim dragged As Node = m_DownNode
                m_DownNode = Nothing
                m_PendingEdit = Nothing
                If Not AllowDrop Then AllowDrop = True
                DoDragDrop(dragged, DragDropEffects.Move Or If(DragDropNodeCopyEnabled, DragDropEffects.Copy, DragDropEffects.None))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n IsNot Nothing Then
                RaiseEvent NodeMouseUp(Me, MouseArgs(n, e))
                If n Is m_DownNode Then RaiseEvent NodeClick(Me, MouseArgs(n, e))
                If e.Button = MouseButtons.Right AndAlso n.ContextMenu IsNot Nothing Then
                    Dim p As Point = PointToScreen(e.Location)
                    If TypeOf n.ContextMenu Is PopupItem Then
                        DirectCast(n.ContextMenu, PopupItem).Popup(p)
                    ElseIf TypeOf n.ContextMenu Is ContextMenuStrip Then
                        DirectCast(n.ContextMenu, ContextMenuStrip).Show(p)
                    End If
                End If
                If n Is m_PendingEdit AndAlso e.Button = MouseButtons.Left Then EditCell(n, 0)
            End If
            m_PendingEdit = Nothing
            m_DownNode = Nothing
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            m_PendingEdit = Nothing
            Dim n As Node = GetNodeAt(e.X, e.Y)
            If n Is Nothing Then Return
            RaiseEvent NodeDoubleClick(Me, MouseArgs(n, e))
            If n.Nodes.Count > 0 AndAlso Not ExpandRect(n).Contains(e.Location) Then n.Toggle()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not m_VScroll.Visible Then Return
            Dim v As Integer = m_VScroll.Value - Math.Sign(e.Delta) * m_VScroll.SmallChange * 3
            m_VScroll.Value = Math.Max(0, Math.Min(m_VScroll.Maximum - m_VScroll.LargeChange + 1, v))
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If m_Hot IsNot Nothing Then
                m_Hot = Nothing
                Invalidate()
            End If
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            If m_NeedLayout Then DoLayout()
            Dim i As Integer = If(m_Selected Is Nothing, -1, m_Rows.IndexOf(m_Selected))
            Dim target As Node = Nothing
            Select Case e.KeyCode
                Case Keys.Down : If i + 1 < m_Rows.Count Then target = m_Rows(i + 1)
                Case Keys.Up : If i > 0 Then target = m_Rows(i - 1)
                Case Keys.Home : If m_Rows.Count > 0 Then target = m_Rows(0)
                Case Keys.End : If m_Rows.Count > 0 Then target = m_Rows(m_Rows.Count - 1)
                Case Keys.Right
                    If m_Selected IsNot Nothing Then
                        If Not m_Selected.Expanded AndAlso m_Selected.Nodes.Count > 0 Then m_Selected.Expand() Else If m_Selected.Nodes.Count > 0 Then target = m_Selected.Nodes(0)
                    End If
                Case Keys.Left
                    If m_Selected IsNot Nothing Then
                        If m_Selected.Expanded Then m_Selected.Collapse() Else target = m_Selected.Parent
                    End If
                Case Keys.F2
                    If CellEdit AndAlso m_Selected IsNot Nothing Then EditCell(m_Selected, 0)
                Case Keys.A
                    If e.Control AndAlso MultiSelect Then
                        For Each n As Node In m_Rows
                            If Not SelectedNodes.Contains(n) Then SelectNode(n, eTreeAction.Keyboard, True)
                        Next
                    End If
            End Select
            If target IsNot Nothing Then
                If MultiSelect AndAlso e.Shift AndAlso m_Selected IsNot Nothing Then
                    SelectNode(target, eTreeAction.Keyboard, True)
                Else
                    SelectNode(target, eTreeAction.Keyboard, False)
                    m_Anchor = target
                End If
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            InvalidateLayout()
        End Sub
        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            InvalidateLayout()
        End Sub

        ' ---------- drag and drop of nodes ----------

        Private Function DraggedNode(e As DragEventArgs) As Node
            If e.Data Is Nothing OrElse Not e.Data.GetDataPresent(GetType(Node)) Then Return Nothing
            Dim n As Node = TryCast(e.Data.GetData(GetType(Node)), Node)
            Return If(n IsNot Nothing AndAlso n.TreeControl Is Me, n, Nothing)
        End Function

        Private Function DropTarget(e As DragEventArgs, dragged As Node) As Node
            Dim p As Point = PointToClient(New Point(e.X, e.Y))
            Dim t As Node = GetNodeAt(p.X, p.Y)
            If t Is Nothing OrElse t Is dragged Then Return Nothing
            Dim a As Node = t
            While a IsNot Nothing
                If a Is dragged Then Return Nothing
                a = a.Parent
            End While
            Return t
        End Function

        Protected Overrides Sub OnDragOver(e As DragEventArgs)
            Dim n As Node = DraggedNode(e)
            If n IsNot Nothing AndAlso DragDropEnabled Then
                e.Effect = If(DropTarget(e, n) Is Nothing, DragDropEffects.None, If((e.KeyState And 8) <> 0 AndAlso DragDropNodeCopyEnabled, DragDropEffects.Copy, DragDropEffects.Move))
            End If
            MyBase.OnDragOver(e)
        End Sub

        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            Dim n As Node = DraggedNode(e)
            If n IsNot Nothing AndAlso DragDropEnabled Then
                Dim target As Node = DropTarget(e, n)
                If target IsNot Nothing Then
                    Dim args As New TreeDragDropEventArgs(n, n.Parent, target)
                    RaiseEvent BeforeNodeDrop(Me, args)
                    If Not args.Cancel Then
                        ' In this stub every drop makes the node the last child of the node under
                        ' the pointer, and DropAsChildOffset is ignored. Even when OnDragOver
                        ' shows the Copy effect, the node is moved. DotNetBar can also drop a node
                        ' beside the target, and with DragDropNodeCopyEnabled it copies the node
                        ' on a Ctrl-drag.
                        target.Nodes.Add(n)
                        target.Expand()
                        RaiseEvent AfterNodeDrop(Me, args)
                    End If
                End If
            End If
            MyBase.OnDragDrop(e)
        End Sub

        ' ---------- in-place editing ----------

        Friend Sub EditCell(n As Node, index As Integer)
            ' Node.Editable and Cell.Editable are not checked here, so editing starts on any cell
            ' that exists. In DotNetBar, a False value stops the cell from being edited.
            If n Is Nothing OrElse index < 0 OrElse index >= n.Cells.Count Then Return
            EndEdit(True)
            n.EnsureVisible()
            If m_NeedLayout Then DoLayout()
            Dim c As Cell = n.Cells(index)
            Dim be As New CellEditEventArgs(c, eTreeAction.Code, c.Text)
            RaiseEvent BeforeCellEdit(Me, be)
            If be.Cancel Then Return
            If m_EditBox Is Nothing Then
                m_EditBox = New TextBox With {.BorderStyle = BorderStyle.FixedSingle, .Visible = False}
                AddHandler m_EditBox.KeyDown, Sub(s, ke)
                                                  If ke.KeyCode = Keys.Enter Then
                                                      ke.SuppressKeyPress = True
                                                      EndEdit(True)
                                                  ElseIf ke.KeyCode = Keys.Escape Then
                                                      ke.SuppressKeyPress = True
                                                      EndEdit(False)
                                                  End If
                                              End Sub
                AddHandler m_EditBox.LostFocus, Sub() EndEdit(True)
                Controls.Add(m_EditBox)
            End If
            m_EditCell = c
            Dim cr As Rectangle = CellRect(n, index)
            Dim left As Integer = cr.Left + ImageWidth(c)
            m_EditBox.Font = CellFont(n, c)
            m_EditBox.Text = c.Text
            m_EditBox.Bounds = New Rectangle(left, cr.Top, Math.Max(80, Math.Min(ViewWidth - left, cr.Right - left + 40)), cr.Height)
            m_EditBox.Visible = True
            m_EditBox.BringToFront()
            m_EditBox.Focus()
            m_EditBox.SelectAll()
        End Sub

        Private Sub EndEdit(commit As Boolean)
            If m_EditBox Is Nothing OrElse Not m_EditBox.Visible OrElse m_EditCell Is Nothing Then Return
            Dim c As Cell = m_EditCell
            Dim text As String = m_EditBox.Text
            m_EditCell = Nothing
            m_EditBox.Visible = False
            If commit AndAlso text <> c.Text Then
                Dim ae As New CellEditEventArgs(c, eTreeAction.Keyboard, text)
                RaiseEvent AfterCellEdit(Me, ae)
                If Not ae.Cancel Then c.Text = ae.NewText
            End If
            Invalidate()
            If Not Focused AndAlso ContainsFocus Then Focus()
        End Sub
    End Class
End Namespace
