' Stand-in for the ComponentOne FlexGrid library (C1.Win.C1FlexGrid): the enums, event arguments,
' cell styles, rows, columns and ranges the program's grids use. The grid control itself is in
' FlexGrid.vb.
Imports System.Drawing
Imports System.Windows.Forms

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None
        FixedSingle
        Fixed3D
        Light3D
        XpThemes
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid

#Region "Enums"
    Public Enum AggregateEnum
        None
        Clear
        Sum
        Count
    End Enum
    Public Enum AllowDraggingEnum
        None
        Columns
        Rows
        Both
    End Enum
    Public Enum AllowMergingEnum
        None
        Free
        Nodes
    End Enum
    Public Enum AllowSortingEnum
        None
        SingleColumn
        MultiColumn
        Free
    End Enum
    Public Enum CellStyleEnum
        Normal
        Alternate
        Fixed
        Highlight
        Focus
        Editor
        Search
        Frozen
        EmptyArea
        GrandTotal
        Subtotal0
        Subtotal1
        Subtotal2
        Subtotal3
        Subtotal4
        Subtotal5
    End Enum
    <Flags> Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum
    Public Enum DisplayEnum
        TextOnly
        ImageOnly
        Stack
        Overlay
        None
    End Enum
    Public Enum DragModeEnum
        Manual
        Automatic
        AutomaticCopy
        AutomaticMove
    End Enum
    <Flags> Public Enum DrawCellFlags
        Background = 1
        Border = 2
        Content = 4
        All = 7
    End Enum
    Public Enum DrawModeEnum
        Normal
        OwnerDraw
    End Enum
    Public Enum DropModeEnum
        None
        Manual
        Automatic
    End Enum
    <Flags> Public Enum EditFlags
        None = 0
        AutoSearch = 1
        All = 255
    End Enum
    <Flags> Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        AsDisplayed = 2
        OpenXml = 4
    End Enum
    Public Enum FocusRectEnum
        None
        Light
        Heavy
        Solid
    End Enum
    Public Enum HighLightEnum
        Never
        Always
        WithFocus
    End Enum
    Public Enum ImageAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        Stretch
        Tile
        Scale
        Hide
        General
    End Enum
    Public Enum KeyActionEnum
        None
        MoveDown
        MoveAcross
    End Enum
    Public Enum SelectionModeEnum
        [Default]
        Cell
        CellRange
        Row
        RowRange
        Column
        ColumnRange
        ListBox
    End Enum
    Public Enum ShowSortPositionEnum
        None
        Top
        Bottom
    End Enum
    <Flags> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
    End Enum
    Public Enum TextAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralTop
        GeneralCenter
        GeneralBottom
    End Enum
    <Flags> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Complete = 3
    End Enum
    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
        Office2007Silver
        Office2007Black
        Office2010Blue
        Office2010Silver
        Office2010Black
        Classic
    End Enum
#End Region

#Region "Event arguments"
    Public Class RowColEventArgs
        Inherits EventArgs
        Private ReadOnly _row, _col As Integer
        Public Sub New(row As Integer, col As Integer)
            _row = row : _col = col
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return _row
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return _col
            End Get
        End Property
        Public Property Cancel As Boolean
    End Class

    Public Class DragRowColEventArgs
        Inherits EventArgs
        Public Sub New(col As Integer, position As Integer)
            Me.Col = col : Me.Position = position
        End Sub
        Public Property Col As Integer
        Public Property Position As Integer
        Public Property Cancel As Boolean
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Public Sub New(col As Integer, order As SortFlags)
            Me.Col = col : Me.Order = order
        End Sub
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Order As SortFlags
        Public Property Cancel As Boolean
        Public Property Handled As Boolean
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Public Sub New(oldRange As CellRange, newRange As CellRange)
            Me.OldRange = oldRange : Me.NewRange = newRange
        End Sub
        Public ReadOnly Property OldRange As CellRange
        Public ReadOnly Property NewRange As CellRange
        Public Property Cancel As Boolean
    End Class

    ''' <summary>Passed to OwnerDrawCell: the handler draws into Graphics within Bounds, or lets the grid draw parts of the cell.</summary>
    Public Class OwnerDrawCellEventArgs
        Inherits EventArgs
        Private ReadOnly _grid As C1FlexGrid
        Friend Sub New(grid As C1FlexGrid, g As Graphics, row As Integer, col As Integer, bounds As Rectangle, style As CellStyle, text As String, image As Image)
            _grid = grid : Me.Graphics = g : Me.Row = row : Me.Col = col : Me.Bounds = bounds
            Me.Style = style : Me.Text = text : Me.Image = image
        End Sub
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Bounds As Rectangle
        Public Property Style As CellStyle
        Public Property Text As String
        Public Property Image As Image
        Public Property Handled As Boolean
        Public Sub DrawCell()
            DrawCell(DrawCellFlags.All)
        End Sub
        Public Sub DrawCell(flags As DrawCellFlags)
            _grid.DrawCellParts(Graphics, Row, Col, Bounds, Text, Image, flags)
        End Sub
    End Class
#End Region

#Region "Styles"
    ''' <summary>A set of cell appearance settings; what is not set falls back to the style beneath it.</summary>
    Public Class CellStyle
        Friend _back, _fore As Color?
        Friend _font As Font
        Friend _textAlign As TextAlignEnum?
        Friend _imageAlign As ImageAlignEnum?
        Friend _imageSpacing As Integer?
        Friend _trimming As StringTrimming?
        Friend _wordWrap As Boolean?
        Friend _display As DisplayEnum?
        Friend _dataType As Type
        Friend _comboList As String
        Friend _editor As Control
        Friend _backImage As Image
        Friend _owner As CellStyleCollection

        Friend Sub New(name As String, owner As CellStyleCollection)
            Me.Name = name : _owner = owner
        End Sub
        Public ReadOnly Property Name As String
        Private Sub Changed()
            If _owner IsNot Nothing Then _owner.Grid.Invalidate()
        End Sub
        ''' <summary>
        ''' Reading a setting that was never set does not consult any other style here: BackColor
        ''' gives Color.Empty, and the getters below give their fixed defaults in the same way. In
        ''' C1FlexGrid, a style that does not define a setting inherits it from its parent style,
        ''' such as Normal.
        ''' </summary>
        Public Property BackColor As Color
            Get
                Return If(_back, Color.Empty)
            End Get
            Set(value As Color)
                _back = value : Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return If(_fore, Color.Empty)
            End Get
            Set(value As Color)
                _fore = value : Changed()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value : Changed()
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(_textAlign, TextAlignEnum.GeneralCenter)
            End Get
            Set(value As TextAlignEnum)
                _textAlign = value : Changed()
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum
            Get
                Return If(_imageAlign, ImageAlignEnum.LeftCenter)
            End Get
            Set(value As ImageAlignEnum)
                _imageAlign = value : Changed()
            End Set
        End Property
        Public Property ImageSpacing As Integer
            Get
                Return If(_imageSpacing, 2)
            End Get
            Set(value As Integer)
                _imageSpacing = value : Changed()
            End Set
        End Property
        Public Property Trimming As StringTrimming
            Get
                Return If(_trimming, StringTrimming.EllipsisCharacter)
            End Get
            Set(value As StringTrimming)
                _trimming = value : Changed()
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return If(_wordWrap, False)
            End Get
            Set(value As Boolean)
                _wordWrap = value : Changed()
            End Set
        End Property
        Public Property Display As DisplayEnum
            Get
                Return If(_display, DisplayEnum.Stack)
            End Get
            Set(value As DisplayEnum)
                _display = value : Changed()
            End Set
        End Property
        Public Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(value As Type)
                _dataType = value
            End Set
        End Property
        ''' <summary>"a|b|c" gives a drop-down list (editable when it starts with "|"); "..." gives a cell button.</summary>
        Public Property ComboList As String
            Get
                Return _comboList
            End Get
            Set(value As String)
                _comboList = value : Changed()
            End Set
        End Property
        Public Property Editor As Control
            Get
                Return _editor
            End Get
            Set(value As Control)
                _editor = value
            End Set
        End Property
        Public Property BackgroundImage As Image
            Get
                Return _backImage
            End Get
            Set(value As Image)
                _backImage = value : Changed()
            End Set
        End Property

        ''' <summary>Copies every setting made on this style onto target.</summary>
        Friend Sub MergeInto(target As CellStyle)
            If _back.HasValue Then target._back = _back
            If _fore.HasValue Then target._fore = _fore
            If _font IsNot Nothing Then target._font = _font
            If _textAlign.HasValue Then target._textAlign = _textAlign
            If _imageAlign.HasValue Then target._imageAlign = _imageAlign
            If _imageSpacing.HasValue Then target._imageSpacing = _imageSpacing
            If _trimming.HasValue Then target._trimming = _trimming
            If _wordWrap.HasValue Then target._wordWrap = _wordWrap
            If _display.HasValue Then target._display = _display
            If _dataType IsNot Nothing Then target._dataType = _dataType
            If _comboList IsNot Nothing Then target._comboList = _comboList
            If _editor IsNot Nothing Then target._editor = _editor
            If _backImage IsNot Nothing Then target._backImage = _backImage
        End Sub
    End Class

    Public Class CellStyleCollection
        Implements IEnumerable
        Private ReadOnly _styles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Grid As C1FlexGrid
        Friend Sub New(grid As C1FlexGrid)
            Me.Grid = grid
            For Each n As String In [Enum].GetNames(GetType(CellStyleEnum))
                _styles(n) = New CellStyle(n, Me)
            Next
            Normal._back = SystemColors.Window : Normal._fore = SystemColors.WindowText
            Normal._textAlign = TextAlignEnum.LeftCenter
            Fixed._back = SystemColors.Control : Fixed._fore = SystemColors.ControlText
            Highlight._back = SystemColors.Highlight : Highlight._fore = SystemColors.HighlightText
        End Sub
        Public Function Add(name As String) As CellStyle
            Dim s As CellStyle = Nothing
            If Not _styles.TryGetValue(name, s) Then
                s = New CellStyle(name, Me)
                _styles(name) = s
            End If
            Return s
        End Function
        Public Function Add(name As String, basedOn As CellStyle) As CellStyle
            Dim s As CellStyle = Add(name)
            If basedOn IsNot Nothing Then basedOn.MergeInto(s)
            Return s
        End Function
        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                Dim s As CellStyle = Nothing
                If _styles.TryGetValue(name, s) Then Return s
                Return Nothing
            End Get
        End Property
        Default Public ReadOnly Property Item(style As CellStyleEnum) As CellStyle
            Get
                Return _styles(style.ToString())
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return _styles.Count
            End Get
        End Property
        Public ReadOnly Property Normal As CellStyle
            Get
                Return Item(CellStyleEnum.Normal)
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return Item(CellStyleEnum.Fixed)
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return Item(CellStyleEnum.Highlight)
            End Get
        End Property
        Public ReadOnly Property Alternate As CellStyle
            Get
                Return Item(CellStyleEnum.Alternate)
            End Get
        End Property
        Public ReadOnly Property Focus As CellStyle
            Get
                Return Item(CellStyleEnum.Focus)
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _styles.Values.GetEnumerator()
        End Function
    End Class
#End Region

#Region "Rows and columns"
    ''' <summary>What rows and columns share.</summary>
    Public MustInherit Class RowCol
        Friend _grid As C1FlexGrid
        Friend _visible As Boolean = True
        Friend _style As CellStyle
        Friend _size As Integer = -1
        Public Property Name As String
        Public Property UserData As Object
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible <> value Then _visible = value : Changed()
            End Set
        End Property
        Public Property Style As CellStyle
            Get
                Return _style
            End Get
            Set(value As CellStyle)
                _style = value : Changed()
            End Set
        End Property
        Public MustOverride ReadOnly Property Index As Integer
        Friend Sub Changed()
            If _grid IsNot Nothing Then _grid.LayoutChanged()
        End Sub
    End Class

    Public Class Row
        Inherits RowCol
        Friend ReadOnly Cells As New Dictionary(Of Column, CellData)
        Friend _selected As Boolean
        Friend _isNode As Boolean
        Friend _level As Integer
        Friend _collapsed As Boolean
        Friend _hiddenByNode As Boolean
        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Overrides ReadOnly Property Index As Integer
            Get
                Return _grid.RowList.IndexOf(Me)
            End Get
        End Property
        Public Property Height As Integer
            Get
                Return If(_size < 0, _grid.Rows.DefaultSize, _size)
            End Get
            Set(value As Integer)
                _size = value : Changed()
            End Set
        End Property
        Public Property Selected As Boolean
            Get
                Return _grid.IsRowSelected(Me)
            End Get
            Set(value As Boolean)
                _grid.SetRowSelected(Me, value)
            End Set
        End Property
        Public ReadOnly Property IsNode As Boolean
            Get
                Return _isNode
            End Get
        End Property
        Public Sub Move(newIndex As Integer)
            _grid.Rows.MoveRow(Index, newIndex)
        End Sub
        Default Public Property Item(col As Integer) As Object
            Get
                Return _grid.GetData(Index, col)
            End Get
            Set(value As Object)
                _grid.SetData(Index, col, value)
            End Set
        End Property
        Friend ReadOnly Property IsShown As Boolean
            Get
                Return _visible AndAlso Not _hiddenByNode
            End Get
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Friend _textAlign As TextAlignEnum?
        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Overrides ReadOnly Property Index As Integer
            Get
                Return _grid.ColList.IndexOf(Me)
            End Get
        End Property
        Public Property Width As Integer
            Get
                Return If(_size < 0, _grid.Cols.DefaultSize, _size)
            End Get
            Set(value As Integer)
                _size = Math.Max(0, value) : Changed()
            End Set
        End Property
        ''' <summary>The text of the column's first fixed row.</summary>
        Public Property Caption As String
            Get
                If _grid.Rows.Fixed = 0 Then Return ""
                Return CStr(If(_grid.GetData(0, Index), ""))
            End Get
            Set(value As String)
                If _grid.Rows.Fixed > 0 Then _grid.SetData(0, Index, value)
            End Set
        End Property
        Public Property TextAlign As TextAlignEnum
            Get
                Return If(_textAlign, TextAlignEnum.LeftCenter)
            End Get
            Set(value As TextAlignEnum)
                _textAlign = value : Changed()
            End Set
        End Property
        Public Property ImageAlign As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Public Property ImageAlignFixed As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Public Property DataType As Type
        Public Property AllowEditing As Boolean = True
        Public Sub Move(newIndex As Integer)
            _grid.Cols.MoveCol(Index, newIndex)
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Friend Class CellData
        Public Value As Object
        Public UserData As Object
        Public Image As Image
        Public Style As CellStyle
    End Class

    Public Class RowCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGrid
        Private _fixed As Integer = 1
        Private _defaultSize As Integer = 20
        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Property Count As Integer
            Get
                Return _grid.RowList.Count
            End Get
            Set(value As Integer)
                Dim l = _grid.RowList
                If value < 0 Then value = 0
                While l.Count > value
                    l.RemoveAt(l.Count - 1)
                End While
                While l.Count < value
                    l.Add(New Row(_grid))
                End While
                _grid.CheckCursor()
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = Math.Max(0, value)
                If Count < _fixed Then Count = _fixed
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property DefaultSize As Integer
            Get
                Return _defaultSize
            End Get
            Set(value As Integer)
                _defaultSize = value : _grid.LayoutChanged()
            End Set
        End Property
        Public Property MinSize As Integer
        Public Property MaxSize As Integer
        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return _grid.RowList(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As Row
            Get
                Return _grid.RowList.FirstOrDefault(Function(r) String.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        ''' <summary>The rows that are selected, top to bottom.</summary>
        Public ReadOnly Property Selected As List(Of Row)
            Get
                Dim list As New List(Of Row)
                For i = 0 To _grid.RowList.Count - 1
                    If _grid.IsRowSelectedAt(i) Then list.Add(_grid.RowList(i))
                Next
                Return list
            End Get
        End Property
        Public Function Add() As Row
            Count += 1
            Return _grid.RowList(Count - 1)
        End Function
        Public Function Insert(index As Integer) As Row
            Dim r As New Row(_grid)
            _grid.RowList.Insert(index, r)
            _grid.LayoutChanged()
            Return r
        End Function
        Public Sub Remove(index As Integer)
            _grid.RowList.RemoveAt(index)
            _grid.CheckCursor()
            _grid.LayoutChanged()
        End Sub
        Public Sub RemoveRange(index As Integer, count As Integer)
            _grid.RowList.RemoveRange(index, count)
            _grid.CheckCursor()
            _grid.LayoutChanged()
        End Sub
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            MoveRow(oldIndex, newIndex)
        End Sub
        Friend Sub MoveRow(oldIndex As Integer, newIndex As Integer)
            Dim l = _grid.RowList
            If oldIndex = newIndex OrElse newIndex < 0 OrElse newIndex >= l.Count Then Return
            Dim r = l(oldIndex)
            l.RemoveAt(oldIndex)
            l.Insert(newIndex, r)
            _grid.LayoutChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.RowList.GetEnumerator()
        End Function
    End Class

    Public Class ColumnCollection
        Implements IEnumerable
        Private ReadOnly _grid As C1FlexGrid
        Private _fixed As Integer = 1
        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Property Count As Integer
            Get
                Return _grid.ColList.Count
            End Get
            Set(value As Integer)
                Dim l = _grid.ColList
                If value < 0 Then value = 0
                While l.Count > value
                    RemoveCells(l(l.Count - 1))
                    l.RemoveAt(l.Count - 1)
                End While
                While l.Count < value
                    l.Add(New Column(_grid))
                End While
                _grid.CheckCursor()
                _grid.LayoutChanged()
            End Set
        End Property
        Private Sub RemoveCells(c As Column)
            For Each r In _grid.RowList
                r.Cells.Remove(c)
            Next
        End Sub
        Public Property Fixed As Integer
            Get
                Return _fixed
            End Get
            Set(value As Integer)
                _fixed = Math.Max(0, value)
                If Count < _fixed Then Count = _fixed
                _grid.LayoutChanged()
            End Set
        End Property
        Public Property DefaultSize As Integer = 110
        Public Property MinSize As Integer
        Public Property MaxSize As Integer
        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return _grid.ColList(index)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As Column
            Get
                Return _grid.ColList.FirstOrDefault(Function(c) String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
        Public Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function
        Public Function IndexOf(name As String) As Integer
            Dim c = Item(name)
            Return If(c Is Nothing, -1, c.Index)
        End Function
        Public Function Insert(index As Integer) As Column
            Dim c As New Column(_grid)
            _grid.ColList.Insert(index, c)
            _grid.LayoutChanged()
            Return c
        End Function
        Public Sub Remove(index As Integer)
            RemoveCells(_grid.ColList(index))
            _grid.ColList.RemoveAt(index)
            _grid.CheckCursor()
            _grid.LayoutChanged()
        End Sub
        Public Sub Move(oldIndex As Integer, newIndex As Integer)
            MoveCol(oldIndex, newIndex)
        End Sub
        Friend Sub MoveCol(oldIndex As Integer, newIndex As Integer)
            Dim l = _grid.ColList
            If oldIndex = newIndex OrElse newIndex < 0 OrElse newIndex >= l.Count Then Return
            Dim c = l(oldIndex)
            l.RemoveAt(oldIndex)
            l.Insert(newIndex, c)
            _grid.LayoutChanged()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _grid.ColList.GetEnumerator()
        End Function
    End Class

    ''' <summary>A block of cells from (r1, c1) to (r2, c2); setting Style styles every cell in it.</summary>
    Public Structure CellRange
        Friend _grid As C1FlexGrid
        Public r1, c1, r2, c2 As Integer
        Friend Sub New(grid As C1FlexGrid, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            _grid = grid : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub
        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property
        Public ReadOnly Property IsValid As Boolean
            Get
                Return _grid IsNot Nothing AndAlso r1 >= 0 AndAlso c1 >= 0 AndAlso BottomRow < _grid.Rows.Count AndAlso RightCol < _grid.Cols.Count
            End Get
        End Property
        Public Function Contains(row As Integer, col As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow AndAlso col >= LeftCol AndAlso col <= RightCol
        End Function
        Public Function ContainsRow(row As Integer) As Boolean
            Return row >= TopRow AndAlso row <= BottomRow
        End Function
        Public Function ContainsCol(col As Integer) As Boolean
            Return col >= LeftCol AndAlso col <= RightCol
        End Function
        Public Property Style As CellStyle
            Get
                If Not IsValid Then Return Nothing
                Return _grid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(value As CellStyle)
                If _grid Is Nothing Then Return
                For r As Integer = Math.Max(0, TopRow) To Math.Min(BottomRow, _grid.Rows.Count - 1)
                    For c As Integer = Math.Max(0, LeftCol) To Math.Min(RightCol, _grid.Cols.Count - 1)
                        _grid.SetCellStyle(r, c, value)
                    Next
                Next
            End Set
        End Property
        Public Property Data As Object
            Get
                Return _grid.GetData(TopRow, LeftCol)
            End Get
            Set(value As Object)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetData(r, c, value)
                    Next
                Next
            End Set
        End Property
        Public Property Image As Image
            Get
                Return _grid.GetCellImage(TopRow, LeftCol)
            End Get
            Set(value As Image)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetCellImage(r, c, value)
                    Next
                Next
            End Set
        End Property
        Public Property UserData As Object
            Get
                Return _grid.GetUserData(TopRow, LeftCol)
            End Get
            Set(value As Object)
                For r As Integer = TopRow To BottomRow
                    For c As Integer = LeftCol To RightCol
                        _grid.SetUserData(r, c, value)
                    Next
                Next
            End Set
        End Property
    End Structure

    ''' <summary>Outline settings: the column that shows the node symbols, and their images.</summary>
    Public Class GridTree
        Private ReadOnly _grid As C1FlexGrid
        Private _column As Integer = -1
        Friend Sub New(grid As C1FlexGrid)
            _grid = grid
        End Sub
        Public Property Column As Integer
            Get
                Return _column
            End Get
            Set(value As Integer)
                _column = value : _grid.Invalidate()
            End Set
        End Property
        Public Property Style As TreeStyleFlags = TreeStyleFlags.Complete
        Public Property NodeImageCollapsed As Image
        Public Property NodeImageExpanded As Image
        Public Property Indent As Integer = 12
    End Class
#End Region

End Namespace
