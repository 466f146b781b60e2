' Stand-in for the ComponentOne FlexGrid control (C1.Win.C1FlexGrid.C1FlexGrid): a Windows Forms
' control that keeps rows and columns of cells (values, user data, images, styles), paints them
' itself, and handles selection, sorting, editing, outline nodes, dragging and Excel export.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports GRow = C1.Win.C1FlexGrid.Row

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Friend ReadOnly RowList As New List(Of GRow)
        Friend ReadOnly ColList As New List(Of Column)
        Private ReadOnly _rows As RowCollection
        Private ReadOnly _cols As ColumnCollection
        Private ReadOnly _styles As CellStyleCollection
        Private ReadOnly _tree As GridTree
        Private ReadOnly _vScroll As New VScrollBar
        Private ReadOnly _hScroll As New HScrollBar
        Private _row As Integer = -1, _col As Integer = -1
        Private _selRow2 As Integer = -1, _selCol2 As Integer = -1
        Private _anchorRow As Integer = -1
        Private _updating As Integer
        Private _layoutDirty As Boolean = True
        Private _shownRows As New List(Of GRow)     ' scrollable rows that are shown
        Private _topIndex As Integer                 ' first of _shownRows at the top of the view
        Private _hOffset As Integer
        Private _sortCol As Integer = -1
        Private _sortOrder As SortFlags = SortFlags.None
        Private _drawMode As DrawModeEnum
        Private _dropMode As DropModeEnum = DropModeEnum.None

        Public Event AfterDragColumn(sender As Object, e As DragRowColEventArgs)
        Public Event AfterEdit(sender As Object, e As RowColEventArgs)
        Public Event AfterResizeColumn(sender As Object, e As RowColEventArgs)
        Public Event AfterScroll(sender As Object, e As RangeEventArgs)
        Public Event AfterSort(sender As Object, e As SortColEventArgs)
        Public Event BeforeEdit(sender As Object, e As RowColEventArgs)
        Public Event BeforeSort(sender As Object, e As SortColEventArgs)
        Public Event CellButtonClick(sender As Object, e As RowColEventArgs)
        Public Event CellChanged(sender As Object, e As RowColEventArgs)
        Public Event ComboCloseUp(sender As Object, e As RowColEventArgs)
        Public Event ComboDropDown(sender As Object, e As RowColEventArgs)
        Public Event MouseEnterCell(sender As Object, e As RowColEventArgs)
        Public Event OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs)
        Public Event RowColChange(sender As Object, e As EventArgs)
        Public Event SelChange(sender As Object, e As EventArgs)
        Public Event StartDrag(sender As Object, e As DragEventArgs)
        Public Event StartEdit(sender As Object, e As RowColEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.Selectable, True)
            _rows = New RowCollection(Me)
            _cols = New ColumnCollection(Me)
            _styles = New CellStyleCollection(Me)
            _tree = New GridTree(Me)
            _rows.Count = 50
            _cols.Count = 10
            BackColor = SystemColors.Window
            _vScroll.Dock = DockStyle.Right
            _hScroll.Dock = DockStyle.Bottom
            _vScroll.Visible = False
            _hScroll.Visible = False
            Controls.Add(_vScroll)
            Controls.Add(_hScroll)
            AddHandler _vScroll.ValueChanged, Sub() ScrollTo(_vScroll.Value, _hOffset)
            AddHandler _hScroll.ValueChanged, Sub() ScrollTo(_topIndex, _hScroll.Value)
        End Sub

#Region "Settings"
        Public Property AllowEditing As Boolean = True
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowMerging As AllowMergingEnum
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        ''' <summary>
        ''' Fixed at True and not settable here. C1FlexGrid exposes a settable AllowResizing
        ''' property that can also permit row resizing. This class only ever resizes columns,
        ''' through ResizeColAt and the mouse handlers.
        ''' </summary>
        Private ReadOnly AllowResizing As Boolean = True
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.FixedSingle
        Public Property DoubleBuffer As Boolean = True
        Public Property DragMode As DragModeEnum = DragModeEnum.Manual
        Public Property EditOptions As EditFlags = EditFlags.All
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Light
        Public Property HighLight As HighLightEnum = HighLightEnum.Always
        Public Property KeyActionEnter As KeyActionEnum = KeyActionEnum.MoveDown
        Public Property KeyActionTab As KeyActionEnum = KeyActionEnum.None
        ''' <summary>
        ''' Stored only: nothing reads it, so no sort glyph is ever painted in a header cell, unlike
        ''' C1FlexGrid, which draws the sort indicator according to this setting.
        ''' </summary>
        Public Property ShowSortPosition As ShowSortPositionEnum = ShowSortPositionEnum.Top
        ''' <summary>
        ''' Stored only: the string is never parsed, so assigning it changes no entry in Styles,
        ''' unlike C1FlexGrid, which rebuilds its styles from it.
        ''' </summary>
        Public Property StyleInfo As String
        Public Property VisualStyle As VisualStyle = VisualStyle.Custom
        Public Property SelectionMode As SelectionModeEnum = SelectionModeEnum.Default

        Public Property DrawMode As DrawModeEnum
            Get
                Return _drawMode
            End Get
            Set(value As DrawModeEnum)
                _drawMode = value : Invalidate()
            End Set
        End Property
        Public Property DropMode As DropModeEnum
            Get
                Return _dropMode
            End Get
            Set(value As DropModeEnum)
                _dropMode = value
                AllowDrop = value <> DropModeEnum.None
            End Set
        End Property
        ''' <summary>"cols,fixedcols,...,defaultwidth,Columns:..." as the designer writes it: sets the column count, fixed columns and default width.</summary>
        Public Property ColumnInfo As String
            Get
                Return String.Format("{0},{1},0,0,0,{2},Columns:", _cols.Count, _cols.Fixed, _cols.DefaultSize)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                ' Only the first, second and sixth comma-separated fields are read, as column
                ' count, fixed columns and default width. Everything after "Columns:" (per-column
                ' widths, captions and the like) is ignored, unlike C1FlexGrid, which restores
                ' each column from it. The getter writes zeros for the unread fields and nothing
                ' after "Columns:".
                Dim p = value.Split(","c)
                Dim n As Integer
                If p.Length > 0 AndAlso Integer.TryParse(p(0), n) Then _cols.Count = n
                If p.Length > 1 AndAlso Integer.TryParse(p(1), n) Then _cols.Fixed = n
                If p.Length > 5 AndAlso Integer.TryParse(p(5), n) AndAlso n > 0 Then _cols.DefaultSize = n
            End Set
        End Property

        Public ReadOnly Property Rows As RowCollection
            Get
                Return _rows
            End Get
        End Property
        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return _cols
            End Get
        End Property
        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return _styles
            End Get
        End Property
        Public ReadOnly Property Tree As GridTree
            Get
                Return _tree
            End Get
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
            EndUpdate()
        End Sub
        Public Sub BeginUpdate()
            _updating += 1
        End Sub
        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            If _updating = 0 Then LayoutChanged()
        End Sub
        Friend Sub LayoutChanged()
            _layoutDirty = True
            If _updating = 0 Then Invalidate()
        End Sub
#End Region

#Region "Cell data"
        Private Function Cell(row As Integer, col As Integer, create As Boolean) As CellData
            Dim r = RowList(row)
            Dim c = ColList(col)
            Dim d As CellData = Nothing
            If Not r.Cells.TryGetValue(c, d) AndAlso create Then
                d = New CellData
                r.Cells(c) = d
            End If
            Return d
        End Function

        Public Function GetData(row As Integer, col As Integer) As Object
            Dim d = Cell(row, col, False)
            Return If(d Is Nothing, Nothing, d.Value)
        End Function
        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, ColIndex(colName))
        End Function
        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Return SetData(row, col, value, True)
        End Function
        Public Function SetData(row As Integer, col As Integer, value As Object, coerce As Boolean) As Boolean
            ' When coercion to the column or style data type fails, the exception is swallowed,
            ' the raw value is stored as given, and True is still returned. C1FlexGrid instead
            ' reports a failed conversion by returning False.
            Dim t = If(ColList(col).DataType, EffectiveStyle(row, col)._dataType)
            If coerce AndAlso t IsNot Nothing AndAlso value IsNot Nothing AndAlso Not TypeOf value Is DBNull AndAlso Not t.IsInstanceOfType(value) Then
                Try
                    value = Convert.ChangeType(value, t, Globalization.CultureInfo.CurrentCulture)
                Catch ex As Exception
                End Try
            End If
            Cell(row, col, True).Value = value
            If _updating = 0 Then Invalidate()
            RaiseEvent CellChanged(Me, New RowColEventArgs(row, col))
            Return True
        End Function
        Public Function SetData(row As Integer, colName As String, value As Object) As Boolean
            Return SetData(row, ColIndex(colName), value)
        End Function
        Private Function ColIndex(name As String) As Integer
            Dim i = _cols.IndexOf(name)
            If i < 0 Then Throw New ArgumentException("Column not found: " & name)
            Return i
        End Function

        ''' <summary>The cell's value as text, formatted as the grid shows it.</summary>
        Public Function GetDataDisplay(row As Integer, col As Integer) As String
            ' Display text here is only the value's ToString (empty for Nothing or DBNull). No
            ' style Format, data map or ComboList translation is applied, unlike C1FlexGrid.
            ' AutoSizeCol, Subtotal keys, edit text and Excel export all see this unformatted
            ' text.
            Dim v = GetData(row, col)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return v.ToString()
        End Function
        Public Function GetUserData(row As Integer, col As Integer) As Object
            Dim d = Cell(row, col, False)
            Return If(d Is Nothing, Nothing, d.UserData)
        End Function
        Public Sub SetUserData(row As Integer, col As Integer, data As Object)
            Cell(row, col, True).UserData = data
        End Sub
        Public Function GetCellImage(row As Integer, col As Integer) As Image
            Dim d = Cell(row, col, False)
            Return If(d Is Nothing, Nothing, d.Image)
        End Function
        Public Sub SetCellImage(row As Integer, col As Integer, newImage As Image)
            Cell(row, col, True).Image = newImage
            If _updating = 0 Then Invalidate()
        End Sub
        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim d = Cell(row, col, False)
            Return If(d Is Nothing, Nothing, d.Style)
        End Function
        Public Sub SetCellStyle(row As Integer, col As Integer, newStyle As CellStyle)
            Cell(row, col, True).Style = newStyle
            If _updating = 0 Then Invalidate()
        End Sub
        Public Function GetCellRange(row As Integer, col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function
        Public Function GetCellRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer) As CellRange
            Return New CellRange(Me, row1, col1, row2, col2)
        End Function

        Public Sub Clear()
            Clear(ClearFlags.All)
        End Sub
        Public Sub Clear(flags As ClearFlags)
            For Each r In RowList
                For Each d In r.Cells.Values
                    If (flags And ClearFlags.Content) <> 0 Then d.Value = Nothing : d.Image = Nothing
                    If (flags And ClearFlags.Style) <> 0 Then d.Style = Nothing
                    If (flags And ClearFlags.UserData) <> 0 Then d.UserData = Nothing
                Next
                If (flags And ClearFlags.All) = ClearFlags.All Then r.Cells.Clear()
            Next
            LayoutChanged()
        End Sub

        ''' <summary>Adds a row whose cells take the tab-separated parts of item, from column 0 on.</summary>
        Public Function AddItem(item As String) As GRow
            Dim r = _rows.Add()
            Dim idx = RowList.Count - 1
            Dim parts = If(item, "").Split(ControlChars.Tab)
            For c As Integer = 0 To Math.Min(parts.Length, ColList.Count) - 1
                If parts(c) <> "" Then Cell(idx, c, True).Value = parts(c)
            Next
            Return r
        End Function
#End Region

#Region "Cursor and selection"
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= RowList.Count Then Throw New ArgumentOutOfRangeException("Row")
                MoveCursor(value, _col, False, SelectionMode = SelectionModeEnum.ListBox AndAlso value >= 0 AndAlso Not RowList(value)._selected)
            End Set
        End Property
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= ColList.Count Then Throw New ArgumentOutOfRangeException("Col")
                MoveCursor(_row, value, False, False)
            End Set
        End Property
        Public ReadOnly Property RowSel As Integer
            Get
                Return _selRow2
            End Get
        End Property
        Public ReadOnly Property ColSel As Integer
            Get
                Return _selCol2
            End Get
        End Property
        ''' <summary>The block from the cursor (Row, Col) to (RowSel, ColSel), top row first; whole rows in row and list-box modes.</summary>
        Public ReadOnly Property Selection As CellRange
            Get
                Dim r2 = If(SelectionMode = SelectionModeEnum.Row, _row, _selRow2)
                If SelectionMode = SelectionModeEnum.ListBox OrElse SelectionMode = SelectionModeEnum.Row OrElse SelectionMode = SelectionModeEnum.RowRange Then
                    Return New CellRange(Me, Math.Min(_row, r2), 0, Math.Max(_row, r2), ColList.Count - 1)
                End If
                Return New CellRange(Me, Math.Min(_row, _selRow2), Math.Min(_col, _selCol2), Math.Max(_row, _selRow2), Math.Max(_col, _selCol2))
            End Get
        End Property

        Friend Function IsRowSelected(r As GRow) As Boolean
            If SelectionMode = SelectionModeEnum.ListBox Then Return r._selected
            Return IsRowSelectedAt(RowList.IndexOf(r))
        End Function
        Friend Function IsRowSelectedAt(i As Integer) As Boolean
            Dim r = RowList(i)
            Select Case SelectionMode
                Case SelectionModeEnum.ListBox
                    Return r._selected
                Case Else
                    If i < _rows.Fixed OrElse _row < 0 Then Return r._selected
                    If SelectionMode = SelectionModeEnum.Row Then Return i = _row
                    Dim rng = New CellRange(Me, _row, _col, _selRow2, _selCol2)
                    Dim full = SelectionMode = SelectionModeEnum.RowRange OrElse (rng.LeftCol <= _cols.Fixed AndAlso rng.RightCol >= ColList.Count - 1)
                    Return r._selected OrElse (full AndAlso rng.ContainsRow(i))
            End Select
        End Function
        Friend Sub SetRowSelected(r As GRow, value As Boolean)
            If r._selected = value Then Return
            r._selected = value
            If _updating = 0 Then Invalidate()
            RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub
        Private Sub ClearRowFlags()
            For Each r In RowList
                r._selected = False
            Next
        End Sub

        ''' <summary>Moves the cursor; extend keeps the anchor (shift), selectOnly makes the cursor row the one selected row.</summary>
        Private Sub MoveCursor(row As Integer, col As Integer, extend As Boolean, selectOnly As Boolean)
            Dim oldRow = _row, oldCol = _col
            If extend AndAlso _anchorRow >= 0 AndAlso _anchorRow < RowList.Count Then
                ' The cursor stays where the selection started; RowSel/ColSel go to the new cell.
                _row = _anchorRow
                If _col < 0 Then _col = col
            Else
                _row = row : _col = col : _anchorRow = row
            End If
            _selRow2 = row : _selCol2 = col
            Dim changed = _row <> oldRow OrElse _col <> oldCol
            If SelectionMode = SelectionModeEnum.ListBox AndAlso row >= _rows.Fixed Then
                If extend Then
                    ClearRowFlags()
                    For i = Math.Min(_anchorRow, row) To Math.Max(_anchorRow, row)
                        If i >= _rows.Fixed Then RowList(i)._selected = True
                    Next
                ElseIf selectOnly Then
                    ClearRowFlags()
                    RowList(row)._selected = True
                End If
            End If
            If row >= 0 Then ShowCell(row, Math.Max(col, 0))
            Invalidate()
            If changed Then RaiseEvent RowColChange(Me, EventArgs.Empty)
            RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        Public Overloads Sub [Select](row As Integer, col As Integer)
            [Select](row, col, row, col, True)
        End Sub
        Public Overloads Sub [Select](rg As CellRange)
            [Select](rg.r1, rg.c1, rg.r2, rg.c2, True)
        End Sub
        Public Overloads Sub [Select](rg As CellRange, show As Boolean)
            [Select](rg.r1, rg.c1, rg.r2, rg.c2, show)
        End Sub
        ''' <summary>Selects the block from (row, col) to (rowSel, colSel); the cursor goes to (row, col).</summary>
        Public Overloads Sub [Select](row As Integer, col As Integer, rowSel As Integer, colSel As Integer, show As Boolean)
            If row >= RowList.Count OrElse rowSel >= RowList.Count OrElse col >= ColList.Count OrElse colSel >= ColList.Count Then Throw New ArgumentOutOfRangeException("row")
            Dim changed = row <> _row OrElse col <> _col
            _row = row : _col = col : _selRow2 = rowSel : _selCol2 = colSel : _anchorRow = row
            If SelectionMode = SelectionModeEnum.ListBox Then
                ClearRowFlags()
                For i = Math.Max(Math.Min(row, rowSel), _rows.Fixed) To Math.Max(row, rowSel)
                    RowList(i)._selected = True
                Next
            End If
            If show AndAlso row >= 0 Then ShowCell(row, Math.Max(col, 0))
            Invalidate()
            If changed Then RaiseEvent RowColChange(Me, EventArgs.Empty)
            RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        Friend Sub CheckCursor()
            If _row >= RowList.Count Then _row = RowList.Count - 1
            If _col >= ColList.Count Then _col = ColList.Count - 1
            If _selRow2 >= RowList.Count Then _selRow2 = RowList.Count - 1
            If _selCol2 >= ColList.Count Then _selCol2 = ColList.Count - 1
            If _anchorRow >= RowList.Count Then _anchorRow = _row
        End Sub
#End Region

#Region "Layout and scrolling"
        Private Sub EnsureLayout()
            If Not _layoutDirty Then Return
            _layoutDirty = False
            ' Rows under a collapsed node are hidden.
            Dim hidden = False
            ' A node row resets the hidden flag from its own collapsed state, whatever its level.
            ' A deeper node inside a collapsed parent is therefore shown again, along with the
            ' rows after it, and only rows up to the next node of any level are hidden. C1FlexGrid
            ' hides the whole subtree of a collapsed node, including nested nodes.
            For i = _rows.Fixed To RowList.Count - 1
                Dim r = RowList(i)
                If r._isNode Then
                    hidden = r._collapsed
                    r._hiddenByNode = False
                Else
                    r._hiddenByNode = hidden
                End If
            Next
            _shownRows = RowList.Skip(_rows.Fixed).Where(Function(r) r.IsShown).ToList()
            UpdateScrollBars()
        End Sub
        Private ReadOnly Property FixedHeight As Integer
            Get
                Dim h = 0
                For i = 0 To Math.Min(_rows.Fixed, RowList.Count) - 1
                    If RowList(i).IsShown Then h += RowList(i).Height
                Next
                Return h
            End Get
        End Property
        Private ReadOnly Property FixedWidth As Integer
            Get
                Dim w = 0
                For i = 0 To Math.Min(_cols.Fixed, ColList.Count) - 1
                    If ColList(i).Visible Then w += ColList(i).Width
                Next
                Return w
            End Get
        End Property
        Private ReadOnly Property ScrollWidth As Integer
            Get
                Dim w = 0
                For i = _cols.Fixed To ColList.Count - 1
                    If ColList(i).Visible Then w += ColList(i).Width
                Next
                Return w
            End Get
        End Property
        Private ReadOnly Property ViewHeight As Integer
            Get
                Return ClientSize.Height - If(_hScroll.Visible, _hScroll.Height, 0)
            End Get
        End Property
        Private ReadOnly Property ViewWidth As Integer
            Get
                Return ClientSize.Width - If(_vScroll.Visible, _vScroll.Width, 0)
            End Get
        End Property
        ''' <summary>How many scrollable rows fit below the fixed rows, counted from the bottom.</summary>
        Private Function RowsFittingAtEnd() As Integer
            Dim avail = ViewHeight - FixedHeight, n = 0
            For i = _shownRows.Count - 1 To 0 Step -1
                avail -= _shownRows(i).Height
                If avail < 0 Then Exit For
                n += 1
            Next
            Return Math.Max(1, n)
        End Function
        Private Sub UpdateScrollBars()
            Dim total = _shownRows.Sum(Function(r) r.Height)
            _hScroll.Visible = FixedWidth + ScrollWidth > ClientSize.Width - If(total + FixedHeight > ClientSize.Height, _vScroll.Width, 0)
            _vScroll.Visible = total + FixedHeight > ViewHeight
            Dim maxTop = Math.Max(0, _shownRows.Count - RowsFittingAtEnd())
            If _topIndex > maxTop Then _topIndex = maxTop
            _vScroll.Minimum = 0
            _vScroll.LargeChange = Math.Max(1, RowsFittingAtEnd())
            _vScroll.Maximum = Math.Max(0, maxTop + _vScroll.LargeChange - 1)
            If _vScroll.Value <> _topIndex Then _vScroll.Value = Math.Min(_topIndex, _vScroll.Maximum)
            Dim maxH = Math.Max(0, ScrollWidth - (ViewWidth - FixedWidth))
            If _hOffset > maxH Then _hOffset = maxH
            _hScroll.Minimum = 0
            _hScroll.LargeChange = Math.Max(1, ViewWidth - FixedWidth)
            _hScroll.SmallChange = 20
            _hScroll.Maximum = Math.Max(0, maxH + _hScroll.LargeChange - 1)
            If _hScroll.Value <> _hOffset Then _hScroll.Value = Math.Min(_hOffset, _hScroll.Maximum)
        End Sub
        Private Sub ScrollTo(topIndex As Integer, hOffset As Integer)
            EnsureLayout()
            topIndex = Math.Max(0, Math.Min(topIndex, Math.Max(0, _shownRows.Count - RowsFittingAtEnd())))
            hOffset = Math.Max(0, Math.Min(hOffset, Math.Max(0, ScrollWidth - (ViewWidth - FixedWidth))))
            If topIndex = _topIndex AndAlso hOffset = _hOffset Then Return
            Dim oldRange = New CellRange(Me, TopRow, LeftCol, BottomRow, RightCol)
            _topIndex = topIndex : _hOffset = hOffset
            If _vScroll.Value <> topIndex AndAlso topIndex <= _vScroll.Maximum Then _vScroll.Value = topIndex
            If _hScroll.Value <> hOffset AndAlso hOffset <= _hScroll.Maximum Then _hScroll.Value = hOffset
            Invalidate()
            RaiseEvent AfterScroll(Me, New RangeEventArgs(oldRange, New CellRange(Me, TopRow, LeftCol, BottomRow, RightCol)))
        End Sub
        Protected Overrides Sub OnResize(e As EventArgs)
            _layoutDirty = True
            MyBase.OnResize(e)
            Invalidate()
        End Sub

        ''' <summary>The first scrollable row at the top of the view.</summary>
        Public Property TopRow As Integer
            Get
                EnsureLayout()
                If _topIndex < _shownRows.Count Then Return RowList.IndexOf(_shownRows(_topIndex))
                Return _rows.Fixed
            End Get
            Set(value As Integer)
                EnsureLayout()
                Dim i = 0
                While i < _shownRows.Count AndAlso RowList.IndexOf(_shownRows(i)) < value
                    i += 1
                End While
                ScrollTo(i, _hOffset)
            End Set
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                EnsureLayout()
                Dim y = FixedHeight, i = _topIndex, last = TopRow
                While i < _shownRows.Count AndAlso y < ViewHeight
                    last = RowList.IndexOf(_shownRows(i))
                    y += _shownRows(i).Height
                    i += 1
                End While
                Return last
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Dim x = 0
                For i = _cols.Fixed To ColList.Count - 1
                    If ColList(i).Visible Then
                        x += ColList(i).Width
                        If x > _hOffset Then Return i
                    End If
                Next
                Return _cols.Fixed
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Dim x = FixedWidth - _hOffset, last = LeftCol
                For i = _cols.Fixed To ColList.Count - 1
                    If ColList(i).Visible Then
                        If x < ViewWidth Then last = i
                        x += ColList(i).Width
                    End If
                Next
                Return last
            End Get
        End Property
        Public Sub ShowCell(row As Integer, col As Integer)
            EnsureLayout()
            If row >= _rows.Fixed AndAlso row < RowList.Count Then
                Dim idx = _shownRows.IndexOf(RowList(row))
                If idx >= 0 Then
                    If idx < _topIndex Then
                        ScrollTo(idx, _hOffset)
                    Else
                        Dim y = FixedHeight
                        For i = _topIndex To idx
                            y += _shownRows(i).Height
                        Next
                        If y > ViewHeight Then
                            Dim t = _topIndex
                            While y > ViewHeight AndAlso t < idx
                                y -= _shownRows(t).Height
                                t += 1
                            End While
                            ScrollTo(t, _hOffset)
                        End If
                    End If
                End If
            End If
            If col >= _cols.Fixed AndAlso col < ColList.Count AndAlso ColList(col).Visible Then
                Dim x = 0
                For i = _cols.Fixed To col - 1
                    If ColList(i).Visible Then x += ColList(i).Width
                Next
                Dim w = ColList(col).Width, view = ViewWidth - FixedWidth
                If x < _hOffset Then
                    ScrollTo(_topIndex, x)
                ElseIf x + w > _hOffset + view Then
                    ScrollTo(_topIndex, Math.Min(x, x + w - view))
                End If
            End If
        End Sub

        ''' <summary>The rectangle of a cell in client coordinates (empty when it is not in view).</summary>
        Public Function GetCellRect(row As Integer, col As Integer) As Rectangle
            EnsureLayout()
            Dim y As Integer = -1
            If row < _rows.Fixed Then
                y = 0
                For i = 0 To row - 1
                    If RowList(i).IsShown Then y += RowList(i).Height
                Next
            Else
                Dim idx = _shownRows.IndexOf(RowList(row))
                If idx < _topIndex Then Return Rectangle.Empty
                y = FixedHeight
                For i = _topIndex To idx - 1
                    y += _shownRows(i).Height
                Next
            End If
            Dim x = ColLeft(col)
            Return New Rectangle(x, y, ColList(col).Width, RowList(row).Height)
        End Function
        Private Function ColLeft(col As Integer) As Integer
            Dim x = 0
            For i = 0 To Math.Min(col, _cols.Fixed) - 1
                If ColList(i).Visible Then x += ColList(i).Width
            Next
            If col >= _cols.Fixed Then
                x -= _hOffset
                For i = _cols.Fixed To col - 1
                    If ColList(i).Visible Then x += ColList(i).Width
                Next
            End If
            Return x
        End Function

        Private Function HitRow(y As Integer) As Integer
            EnsureLayout()
            Dim yy = 0
            For i = 0 To Math.Min(_rows.Fixed, RowList.Count) - 1
                If RowList(i).IsShown Then
                    yy += RowList(i).Height
                    If y < yy Then Return i
                End If
            Next
            For i = _topIndex To _shownRows.Count - 1
                yy += _shownRows(i).Height
                If y < yy Then Return RowList.IndexOf(_shownRows(i))
                If yy > ViewHeight Then Exit For
            Next
            Return -1
        End Function
        Private Function HitCol(x As Integer) As Integer
            Dim xx = 0
            For i = 0 To Math.Min(_cols.Fixed, ColList.Count) - 1
                If ColList(i).Visible Then
                    xx += ColList(i).Width
                    If x < xx Then Return i
                End If
            Next
            If x < xx Then Return -1
            xx -= _hOffset
            For i = _cols.Fixed To ColList.Count - 1
                If ColList(i).Visible Then
                    xx += ColList(i).Width
                    If x < xx Then Return i
                End If
            Next
            Return -1
        End Function
#End Region

#Region "Painting"
        ''' <summary>The style a cell is drawn with: Normal, then Fixed, column, row, node and cell styles.</summary>
        Friend Function EffectiveStyle(row As Integer, col As Integer) As CellStyle
            Dim s As New CellStyle("", Nothing)
            _styles.Normal.MergeInto(s)
            s._font = If(s._font, Font)
            If Not BackColor.IsEmpty AndAlso BackColor.A = 255 AndAlso BackColor <> SystemColors.Window AndAlso Not _styles.Normal._back.HasValue Then s._back = BackColor
            If ForeColor <> DefaultForeColor Then s._fore = ForeColor
            Dim isFixed = row < _rows.Fixed OrElse col < _cols.Fixed
            If isFixed Then
                _styles.Fixed.MergeInto(s)
                s._textAlign = TextAlignEnum.LeftCenter
            ElseIf ColList(col)._textAlign.HasValue Then
                s._textAlign = ColList(col)._textAlign
            End If
            If isFixed Then
                s._imageAlign = ColList(col).ImageAlignFixed
            Else
                s._imageAlign = ColList(col).ImageAlign
            End If
            If ColList(col)._style IsNot Nothing AndAlso Not isFixed Then ColList(col)._style.MergeInto(s)
            Dim r = RowList(row)
            If r._style IsNot Nothing Then r._style.MergeInto(s)
            If r._isNode Then
                _styles(CellStyleEnum.GrandTotal).MergeInto(s)
                _styles("Subtotal" & Math.Max(0, Math.Min(5, r._level))).MergeInto(s)
            End If
            Dim d As CellData = Nothing
            If r.Cells.TryGetValue(ColList(col), d) AndAlso d.Style IsNot Nothing Then d.Style.MergeInto(s)
            Return s
        End Function

        Private Function IsCellHighlighted(row As Integer, col As Integer) As Boolean
            If HighLight = HighLightEnum.Never OrElse row < _rows.Fixed OrElse col < _cols.Fixed OrElse _row < 0 Then Return False
            If HighLight = HighLightEnum.WithFocus AndAlso Not ContainsFocus Then Return False
            Select Case SelectionMode
                Case SelectionModeEnum.ListBox, SelectionModeEnum.Row, SelectionModeEnum.RowRange
                    Return IsRowSelectedAt(row)
                Case Else
                    Dim rng = New CellRange(Me, _row, _col, _selRow2, _selCol2)
                    If RowList(row)._selected Then Return True
                    Return rng.Contains(row, col) AndAlso Not (row = _row AndAlso col = _col)
            End Select
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureLayout()
            Dim g = e.Graphics
            Dim vw = ViewWidth, vh = ViewHeight
            Dim fh = FixedHeight, fw = FixedWidth
            ' Scrollable rows, then the fixed rows over them.
            Dim y = fh
            For i = _topIndex To _shownRows.Count - 1
                If y >= vh Then Exit For
                Dim r = RowList.IndexOf(_shownRows(i))
                PaintRow(g, r, y, fw, vw)
                y += _shownRows(i).Height
            Next
            y = 0
            For i = 0 To Math.Min(_rows.Fixed, RowList.Count) - 1
                If RowList(i).IsShown Then
                    PaintRow(g, i, y, fw, vw)
                    y += RowList(i).Height
                End If
            Next
            If BorderStyle <> Util.BaseControls.BorderStyleEnum.None Then
                g.DrawRectangle(SystemPens.ControlDark, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintRow(g As Graphics, row As Integer, y As Integer, fw As Integer, vw As Integer)
            Dim r = RowList(row)
            Dim h = r.Height
            Dim state = g.Save()
            ' AllowMerging only decides whether a node row is painted as one caption spanning the
            ' row. Adjacent cells with equal content are never merged here, unlike C1FlexGrid,
            ' which merges them according to this setting.
            If r._isNode AndAlso AllowMerging <> AllowMergingEnum.None Then
                ' A node row shows its caption across the whole row.
                Dim c0 = If(_tree.Column >= 0 AndAlso _tree.Column < ColList.Count, _tree.Column, 0)
                Dim rect = New Rectangle(ColLeft(Math.Min(c0, ColList.Count - 1)), y, Math.Max(vw, FixedWidth + ScrollWidth), h)
                PaintCell(g, row, c0, rect)
                g.Restore(state)
                Return
            End If
            ' Scrollable columns, clipped to the right of the fixed columns, then the fixed ones.
            g.SetClip(New Rectangle(fw, y, Math.Max(0, vw - fw), h))
            Dim x = fw - _hOffset
            For c = _cols.Fixed To ColList.Count - 1
                If Not ColList(c).Visible Then Continue For
                Dim w = ColList(c).Width
                If x + w > fw AndAlso x < vw Then PaintCell(g, row, c, New Rectangle(x, y, w, h))
                x += w
                If x >= vw Then Exit For
            Next
            g.Restore(state)
            x = 0
            For c = 0 To Math.Min(_cols.Fixed, ColList.Count) - 1
                If Not ColList(c).Visible Then Continue For
                PaintCell(g, row, c, New Rectangle(x, y, ColList(c).Width, h))
                x += ColList(c).Width
            Next
        End Sub

        Private Sub PaintCell(g As Graphics, row As Integer, col As Integer, rect As Rectangle)
            Dim text = GetDataDisplay(row, col)
            Dim img = GetCellImage(row, col)
            If _drawMode = DrawModeEnum.OwnerDraw Then
                Dim args As New OwnerDrawCellEventArgs(Me, g, row, col, rect, EffectiveStyle(row, col), text, img)
                RaiseEvent OwnerDrawCell(Me, args)
                If args.Handled Then Return
                text = args.Text : img = args.Image
            End If
            DrawCellParts(g, row, col, rect, text, img, DrawCellFlags.All)
        End Sub

        Friend Sub DrawCellParts(g As Graphics, row As Integer, col As Integer, rect As Rectangle, text As String, img As Image, flags As DrawCellFlags)
            Dim s = EffectiveStyle(row, col)
            Dim isFixed = row < _rows.Fixed OrElse col < _cols.Fixed
            Dim hi = IsCellHighlighted(row, col)
            Dim fore = If(s._fore, SystemColors.WindowText)
            If (flags And DrawCellFlags.Background) <> 0 Then
                If hi AndAlso _styles.Highlight._backImage IsNot Nothing Then
                    g.DrawImage(_styles.Highlight._backImage, rect)
                ElseIf hi Then
                    Using b As New SolidBrush(If(_styles.Highlight._back, SystemColors.Highlight))
                        g.FillRectangle(b, rect)
                    End Using
                ElseIf isFixed Then
                    Using b As New LinearGradientBrush(New Rectangle(rect.X, rect.Y, Math.Max(1, rect.Width), Math.Max(1, rect.Height)), HeaderColor(True), HeaderColor(False), LinearGradientMode.Vertical)
                        g.FillRectangle(b, rect)
                    End Using
                Else
                    Dim back = If(s._back, SystemColors.Window)
                    If back.A > 0 Then
                        Using b As New SolidBrush(back)
                            g.FillRectangle(b, rect)
                        End Using
                    End If
                    If s._backImage IsNot Nothing Then g.DrawImage(s._backImage, rect)
                End If
            End If
            If hi AndAlso _styles.Highlight._fore.HasValue AndAlso _styles.Highlight._backImage Is Nothing Then fore = _styles.Highlight._fore.Value
            If (flags And DrawCellFlags.Border) <> 0 Then
                Using p As New Pen(If(isFixed, SystemColors.ControlDark, Color.FromArgb(224, 224, 224)))
                    g.DrawLine(p, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                    g.DrawLine(p, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                End Using
                If row = _row AndAlso col = _col AndAlso FocusRect <> FocusRectEnum.None AndAlso Focused AndAlso Not isFixed AndAlso
                   SelectionMode <> SelectionModeEnum.ListBox Then
                    ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rect, -1, -1))
                End If
            End If
            If (flags And DrawCellFlags.Content) = 0 Then Return
            Dim inner = Rectangle.Inflate(rect, -2, 0)
            ' Outline node symbol in the tree column.
            Dim rr = RowList(row)
            If rr._isNode AndAlso col = _tree.Column AndAlso (_tree.Style And TreeStyleFlags.Symbols) <> 0 Then
                Dim symbol = If(rr._collapsed, _tree.NodeImageCollapsed, _tree.NodeImageExpanded)
                Dim box = New Rectangle(inner.X + 1, rect.Y + (rect.Height - 9) \ 2, 9, 9)
                If symbol IsNot Nothing Then
                    g.DrawImage(symbol, inner.X, rect.Y + (rect.Height - symbol.Height) \ 2, symbol.Width, symbol.Height)
                    inner = New Rectangle(inner.X + symbol.Width + 2, inner.Y, Math.Max(0, inner.Width - symbol.Width - 2), inner.Height)
                Else
                    g.DrawRectangle(Pens.Gray, box)
                    g.DrawLine(Pens.Black, box.X + 2, box.Y + 4, box.X + 6, box.Y + 4)
                    If rr._collapsed Then g.DrawLine(Pens.Black, box.X + 4, box.Y + 2, box.X + 4, box.Y + 6)
                    inner = New Rectangle(inner.X + 13, inner.Y, Math.Max(0, inner.Width - 13), inner.Height)
                End If
            End If
            ' Cell button (ComboList "...") or drop-down arrow on the current cell.
            Dim combo = s._comboList
            If Not String.IsNullOrEmpty(combo) AndAlso row = _row AndAlso col = _col AndAlso Not isFixed AndAlso AllowEditing Then
                Dim btn = ButtonRect(rect)
                ControlPaint.DrawButton(g, btn, ButtonState.Normal)
                If combo.EndsWith("...") Then
                    TextRenderer.DrawText(g, "...", Font, btn, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                Else
                    ControlPaint.DrawComboButton(g, btn, ButtonState.Flat)
                End If
                inner.Width -= btn.Width
            End If
            Dim disp = s.Display
            If img IsNot Nothing AndAlso disp <> DisplayEnum.TextOnly AndAlso disp <> DisplayEnum.None Then
                Dim ir = AlignImage(img, inner, s.ImageAlign)
                g.DrawImage(img, ir)
                If disp = DisplayEnum.ImageOnly Then Return
                If disp = DisplayEnum.Stack AndAlso Not String.IsNullOrEmpty(text) Then
                    Select Case s.ImageAlign
                        Case ImageAlignEnum.LeftTop, ImageAlignEnum.LeftCenter, ImageAlignEnum.LeftBottom
                            Dim dx = ir.Right - inner.X + s.ImageSpacing
                            inner = New Rectangle(inner.X + dx, inner.Y, Math.Max(0, inner.Width - dx), inner.Height)
                        Case ImageAlignEnum.RightTop, ImageAlignEnum.RightCenter, ImageAlignEnum.RightBottom
                            inner.Width = Math.Max(0, ir.X - inner.X - s.ImageSpacing)
                    End Select
                End If
            End If
            If String.IsNullOrEmpty(text) OrElse disp = DisplayEnum.ImageOnly Then Return
            Using sf As New StringFormat
                sf.Trimming = s.Trimming
                If Not s.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                Dim ta = s.TextAlign
                If ta >= TextAlignEnum.GeneralTop Then
                    Dim v = GetData(row, col)
                    Dim numeric = v IsNot Nothing AndAlso (TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long OrElse TypeOf v Is Single)
                    ta = CType(If(numeric, TextAlignEnum.RightTop, TextAlignEnum.LeftTop) + (ta - TextAlignEnum.GeneralTop), TextAlignEnum)
                End If
                Dim ti = CInt(ta)
                sf.Alignment = If(ti < 3, StringAlignment.Near, If(ti < 6, StringAlignment.Center, StringAlignment.Far))
                sf.LineAlignment = CType(ti Mod 3, StringAlignment)
                Using b As New SolidBrush(fore)
                    g.DrawString(text, If(s._font, Font), b, inner, sf)
                End Using
            End Using
        End Sub

        Private Function HeaderColor(top As Boolean) As Color
            Select Case VisualStyle
                Case VisualStyle.Office2007Blue, VisualStyle.Office2010Blue
                    Return If(top, Color.FromArgb(248, 251, 255), Color.FromArgb(214, 228, 245))
                Case VisualStyle.Office2007Black, VisualStyle.Office2010Black
                    Return If(top, Color.FromArgb(245, 245, 245), Color.FromArgb(200, 200, 200))
                Case VisualStyle.Office2007Silver, VisualStyle.Office2010Silver
                    Return If(top, Color.FromArgb(250, 250, 252), Color.FromArgb(222, 224, 230))
                Case Else
                    Return If(_styles.Fixed._back, SystemColors.Control)
            End Select
        End Function

        Private Shared Function AlignImage(img As Image, r As Rectangle, a As ImageAlignEnum) As Rectangle
            Dim w = img.Width, h = img.Height
            Select Case a
                Case ImageAlignEnum.Stretch
                    Return r
                Case ImageAlignEnum.Scale
                    Dim f = Math.Min(r.Width / Math.Max(1, w), r.Height / Math.Max(1, h))
                    w = CInt(w * f) : h = CInt(h * f)
                    Return New Rectangle(r.X + (r.Width - w) \ 2, r.Y + (r.Height - h) \ 2, w, h)
            End Select
            If h > r.Height AndAlso h > 0 Then w = CInt(w * r.Height / h) : h = r.Height
            Dim ai = CInt(a) : If ai > 8 Then ai = 1
            Dim x = If(ai < 3, r.X, If(ai < 6, r.X + (r.Width - w) \ 2, r.Right - w))
            Dim y = OneOfThree(ai Mod 3, r.Y, r.Y + (r.Height - h) \ 2, r.Bottom - h)
            Return New Rectangle(x, y, w, h)
        End Function
        Private Shared Function OneOfThree(i As Integer, a As Integer, b As Integer, c As Integer) As Integer
            Return If(i = 0, a, If(i = 1, b, c))
        End Function
        Private Shared Function ButtonRect(cellRect As Rectangle) As Rectangle
            Return New Rectangle(cellRect.Right - 18, cellRect.Y + 1, 17, cellRect.Height - 2)
        End Function
#End Region

#Region "Sorting, sizing, outline"
        Public Sub Sort(order As SortFlags, col As Integer)
            Sort(order, col, col)
        End Sub
        ''' <summary>Sorts the scrollable rows by the columns col1 to col2 (stable).</summary>
        Public Sub Sort(order As SortFlags, col1 As Integer, col2 As Integer)
            Dim fixedRows = RowList.Take(_rows.Fixed).ToList()
            Dim body = RowList.Skip(_rows.Fixed).Select(Function(r, i) New KeyValuePair(Of Integer, GRow)(i, r)).ToList()
            Dim cols = Enumerable.Range(col1, col2 - col1 + 1).Select(Function(c) ColList(c)).ToList()
            Dim sign = If((order And SortFlags.Descending) <> 0, -1, 1)
            body.Sort(Function(a, b)
                          For Each c In cols
                              Dim da As CellData = Nothing, db As CellData = Nothing
                              a.Value.Cells.TryGetValue(c, da) : b.Value.Cells.TryGetValue(c, db)
                              Dim r = CompareValues(If(da Is Nothing, Nothing, da.Value), If(db Is Nothing, Nothing, db.Value))
                              If r <> 0 Then Return sign * r
                          Next
                          Return a.Key.CompareTo(b.Key)
                      End Function)
            RowList.Clear()
            RowList.AddRange(fixedRows)
            RowList.AddRange(body.Select(Function(kv) kv.Value))
            _sortCol = col1 : _sortOrder = order
            LayoutChanged()
        End Sub
        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim na = a Is Nothing OrElse TypeOf a Is DBNull OrElse (TypeOf a Is String AndAlso CStr(a) = "")
            Dim nb = b Is Nothing OrElse TypeOf b Is DBNull OrElse (TypeOf b Is String AndAlso CStr(b) = "")
            If na OrElse nb Then Return If(na, 0, 1) - If(nb, 0, 1)
            Dim da, db As Double
            Dim numA = Not TypeOf a Is String AndAlso TypeOf a Is IConvertible AndAlso Double.TryParse(Convert.ToString(a, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, da)
            Dim numB = Not TypeOf b Is String AndAlso TypeOf b Is IConvertible AndAlso Double.TryParse(Convert.ToString(b, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, db)
            If numA AndAlso numB Then Return da.CompareTo(db)
            If TypeOf a Is DateTime AndAlso TypeOf b Is DateTime Then Return DirectCast(a, DateTime).CompareTo(DirectCast(b, DateTime))
            Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Public Sub AutoSizeCol(col As Integer)
            AutoSizeCol(col, 0)
        End Sub
        Public Sub AutoSizeCol(col As Integer, extraSpace As Integer)
            Dim w = 0
            Using g = CreateGraphics()
                For r = 0 To RowList.Count - 1
                    Dim t = GetDataDisplay(r, col)
                    Dim f = If(EffectiveStyle(r, col)._font, Font)
                    Dim cw = If(t = "", 0, CInt(Math.Ceiling(g.MeasureString(t, f).Width)))
                    Dim img = GetCellImage(r, col)
                    If img IsNot Nothing Then cw += img.Width + 2
                    w = Math.Max(w, cw + 6)
                Next
            End Using
            w += extraSpace
            If _cols.MinSize > 0 Then w = Math.Max(w, _cols.MinSize)
            If _cols.MaxSize > 0 Then w = Math.Min(w, _cols.MaxSize)
            ColList(col).Width = w
        End Sub
        Public Sub AutoSizeCols()
            AutoSizeCols(0)
        End Sub
        Public Sub AutoSizeCols(extraSpace As Integer)
            BeginUpdate()
            For c = 0 To ColList.Count - 1
                If ColList(c).Visible Then AutoSizeCol(c, extraSpace)
            Next
            EndUpdate()
        End Sub

        Public Sub Subtotal(aggregate As AggregateEnum)
            Subtotal(aggregate, 0, -1, -1, "")
        End Sub
        ''' <summary>Clear removes the node rows; otherwise a node row captioned String.Format(caption, value) goes above each group of equal values in columns up to groupOn.</summary>
        Public Sub Subtotal(aggregate As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer, caption As String)
            ' Every call first removes all node rows, so levels cannot be built up by successive
            ' calls the way they can in C1FlexGrid. Aggregate values other than Clear and totalOn
            ' are not used at all: no totals are computed into the node row, only the formatted
            ' caption in the tree column (or groupOn). C1FlexGrid fills node rows with the
            ' aggregate of totalOn.
            BeginUpdate()
            RowList.RemoveAll(Function(r) r._isNode)
            If aggregate <> AggregateEnum.Clear AndAlso groupOn >= 0 AndAlso groupOn < ColList.Count Then
                Dim i = _rows.Fixed
                Dim prevKey As String = Nothing
                Dim capCol = If(_tree.Column >= 0 AndAlso _tree.Column < ColList.Count, _tree.Column, groupOn)
                While i < RowList.Count
                    Dim key = String.Join(ControlChars.Tab, Enumerable.Range(0, groupOn + 1).Select(Function(c) GetDataDisplay(i, c)))
                    If prevKey Is Nothing OrElse key <> prevKey Then
                        Dim node As New GRow(Me) With {._isNode = True, ._level = level}
                        RowList.Insert(i, node)
                        Cell(i, capCol, True).Value = String.Format(If(caption, "{0}"), GetDataDisplay(i + 1, groupOn))
                        i += 1
                        prevKey = key
                    End If
                    i += 1
                End While
            End If
            CheckCursor()
            EndUpdate()
        End Sub
#End Region

#Region "Editing"
        Private _editor As Control
        Private _editRow, _editCol As Integer
        Private _editOwnControl As Boolean
        Private _committing As Boolean

        Public ReadOnly Property Editor As Control
            Get
                Return _editor
            End Get
        End Property

        Public Function StartEditing() As Boolean
            Return StartEditing(_row, _col)
        End Function
        ''' <summary>Opens the editor on a cell (text box, drop-down list or the style's own editor control).</summary>
        Public Function StartEditing(row As Integer, col As Integer) As Boolean
            FinishEditing(False)
            If Not AllowEditing OrElse row < _rows.Fixed OrElse col < _cols.Fixed OrElse row >= RowList.Count OrElse col >= ColList.Count Then Return False
            If Not ColList(col).AllowEditing Then Return False
            If row <> _row OrElse col <> _col Then MoveCursor(row, col, False, SelectionMode = SelectionModeEnum.ListBox AndAlso Not RowList(row)._selected)
            Dim be As New RowColEventArgs(row, col)
            RaiseEvent BeforeEdit(Me, be)
            If be.Cancel Then Return False
            Dim se As New RowColEventArgs(row, col)
            RaiseEvent StartEdit(Me, se)
            If se.Cancel Then Return False
            Dim s = EffectiveStyle(row, col)
            Dim text = GetDataDisplay(row, col)
            Dim rect = GetCellRect(row, col)
            _editRow = row : _editCol = col
            Dim list = s._comboList
            If s._editor IsNot Nothing Then
                _editor = s._editor : _editOwnControl = False
                _editor.Text = text
            ElseIf Not String.IsNullOrEmpty(list) AndAlso Not list.EndsWith("...") Then
                Dim cb As New ComboBox
                cb.DropDownStyle = If(list.StartsWith("|"), ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                For Each it In list.Split("|"c)
                    If it <> "" Then cb.Items.Add(it)
                Next
                cb.Font = If(s._font, Font)
                If cb.DropDownStyle = ComboBoxStyle.DropDownList Then cb.SelectedItem = If(cb.Items.Contains(text), text, Nothing) Else cb.Text = text
                AddHandler cb.DropDown, Sub() RaiseEvent ComboDropDown(Me, New RowColEventArgs(_editRow, _editCol))
                AddHandler cb.DropDownClosed, Sub()
                                                  RaiseEvent ComboCloseUp(Me, New RowColEventArgs(_editRow, _editCol))
                                                  If cb.DropDownStyle = ComboBoxStyle.DropDownList Then BeginInvoke(New MethodInvoker(Sub() FinishEditing(True)))
                                              End Sub
                _editor = cb : _editOwnControl = True
            Else
                Dim tb As New TextBox With {.BorderStyle = System.Windows.Forms.BorderStyle.None, .Text = text, .Font = If(s._font, Font)}
                _editor = tb : _editOwnControl = True
            End If
            If _editor.Parent IsNot Me Then Controls.Add(_editor)
            _editor.Bounds = New Rectangle(rect.X + 1, rect.Y + 1, Math.Max(10, rect.Width - 2 - If(list IsNot Nothing AndAlso list.EndsWith("..."), 18, 0)), Math.Max(10, rect.Height - 2))
            _editor.Visible = True
            _editor.BringToFront()
            AddHandler _editor.KeyDown, AddressOf Editor_KeyDown
            AddHandler _editor.Leave, AddressOf Editor_Leave
            _editor.Focus()
            If TypeOf _editor Is ComboBox AndAlso DirectCast(_editor, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then DirectCast(_editor, ComboBox).DroppedDown = True
            Return True
        End Function
        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                e.Handled = True : FinishEditing(True) : Focus()
            ElseIf e.KeyCode = Keys.Escape Then
                e.Handled = True : FinishEditing(False) : Focus()
            End If
        End Sub
        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            FinishEditing(True)
        End Sub
        ''' <summary>Closes the editor; commit writes its text into the cell and raises AfterEdit.</summary>
        Public Function FinishEditing(commit As Boolean) As Boolean
            ' No ValidateEdit event exists or is raised before the editor text is written into the
            ' cell, unlike C1FlexGrid, where a handler can cancel the commit. AfterEdit is the
            ' only notification, and it is raised whether or not the value changed.
            If _editor Is Nothing OrElse _committing Then Return False
            _committing = True
            Dim ed = _editor
            _editor = Nothing
            Try
                RemoveHandler ed.KeyDown, AddressOf Editor_KeyDown
                RemoveHandler ed.Leave, AddressOf Editor_Leave
                If commit AndAlso _editRow < RowList.Count AndAlso _editCol < ColList.Count Then
                    Dim value = ed.Text
                    If TypeOf ed Is ComboBox AndAlso DirectCast(ed, ComboBox).SelectedItem IsNot Nothing AndAlso DirectCast(ed, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then value = DirectCast(ed, ComboBox).SelectedItem.ToString()
                    If value <> GetDataDisplay(_editRow, _editCol) Then SetData(_editRow, _editCol, value, True)
                    RaiseEvent AfterEdit(Me, New RowColEventArgs(_editRow, _editCol))
                End If
                ed.Visible = False
                If _editOwnControl Then
                    Controls.Remove(ed)
                    ed.Dispose()
                End If
            Finally
                _committing = False
            End Try
            Invalidate()
            Return True
        End Function
#End Region

#Region "Mouse and keyboard"
        Private _mouseRow As Integer = -1, _mouseCol As Integer = -1
        Private _downPoint As Point
        Private _downRow As Integer = -1, _downCol As Integer = -1
        Private _resizeCol As Integer = -1, _resizeStartX, _resizeStartW As Integer
        Private _dragCol As Integer = -1, _draggingCol As Boolean
        Private _rowDragArmed As Boolean

        Public ReadOnly Property MouseRow As Integer
            Get
                Return _mouseRow
            End Get
        End Property
        Public ReadOnly Property MouseCol As Integer
            Get
                Return _mouseCol
            End Get
        End Property

        Private Function ResizeColAt(x As Integer, y As Integer) As Integer
            If Not AllowResizing OrElse y >= FixedHeight Then Return -1
            For c = 0 To ColList.Count - 1
                If Not ColList(c).Visible Then Continue For
                Dim right = ColLeft(c) + ColList(c).Width
                If Math.Abs(x - right) <= 3 AndAlso (c < _cols.Fixed OrElse right > FixedWidth) Then Return c
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused Then Focus()
            FinishEditing(True)
            Dim r = HitRow(e.Y), c = HitCol(e.X)
            _mouseRow = r : _mouseCol = c
            _downPoint = e.Location : _downRow = r : _downCol = c
            _rowDragArmed = False
            If e.Button = MouseButtons.Left Then
                _resizeCol = ResizeColAt(e.X, e.Y)
                If _resizeCol >= 0 Then
                    _resizeStartX = e.X : _resizeStartW = ColList(_resizeCol).Width
                ElseIf r >= 0 AndAlso r < _rows.Fixed AndAlso c >= _cols.Fixed Then
                    _dragCol = c
                ElseIf r >= _rows.Fixed AndAlso c >= 0 Then
                    Dim rr = RowList(r)
                    Dim rect = GetCellRect(r, c)
                    If rr._isNode AndAlso (c = _tree.Column OrElse AllowMerging <> AllowMergingEnum.None) AndAlso e.X < ColLeft(Math.Max(0, _tree.Column)) + 20 Then
                        rr._collapsed = Not rr._collapsed
                        LayoutChanged()
                    ElseIf r = _row AndAlso c = _col AndAlso AllowEditing AndAlso Not String.IsNullOrEmpty(EffectiveStyle(r, c)._comboList) AndAlso ButtonRect(rect).Contains(e.Location) Then
                        If EffectiveStyle(r, c)._comboList.EndsWith("...") Then
                            RaiseEvent CellButtonClick(Me, New RowColEventArgs(r, c))
                        Else
                            StartEditing(r, c)
                        End If
                    Else
                        Dim ctrl = (ModifierKeys And Keys.Control) <> 0
                        Dim shift = (ModifierKeys And Keys.Shift) <> 0
                        If SelectionMode = SelectionModeEnum.ListBox AndAlso ctrl Then
                            rr._selected = Not rr._selected
                            _anchorRow = r
                            MoveCursor(r, c, False, False)
                        ElseIf SelectionMode = SelectionModeEnum.ListBox AndAlso rr._selected AndAlso Not shift AndAlso DragMode <> DragModeEnum.Manual Then
                            ' Keep a multi-row selection so it can be dragged; a click without drag selects the row on mouse up.
                            _rowDragArmed = True
                            MoveCursor(r, c, False, False)
                        Else
                            MoveCursor(r, c, shift, True)
                        End If
                    End If
                End If
            ElseIf e.Button = MouseButtons.Right AndAlso r >= _rows.Fixed AndAlso c >= 0 AndAlso SelectionMode = SelectionModeEnum.ListBox AndAlso Not RowList(r)._selected Then
                MoveCursor(r, c, False, True)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim r = HitRow(e.Y), c = HitCol(e.X)
            If r <> _mouseRow OrElse c <> _mouseCol Then
                _mouseRow = r : _mouseCol = c
                If r >= 0 AndAlso c >= 0 Then RaiseEvent MouseEnterCell(Me, New RowColEventArgs(r, c))
            End If
            Dim moved = Math.Abs(e.X - _downPoint.X) > SystemInformation.DragSize.Width OrElse Math.Abs(e.Y - _downPoint.Y) > SystemInformation.DragSize.Height
            If e.Button = MouseButtons.Left AndAlso _resizeCol >= 0 Then
                Dim w = Math.Max(1, _resizeStartW + e.X - _resizeStartX)
                If _cols.MinSize > 0 Then w = Math.Max(w, _cols.MinSize)
                If _cols.MaxSize > 0 Then w = Math.Min(w, _cols.MaxSize)
                ColList(_resizeCol).Width = w
            ElseIf e.Button = MouseButtons.Left AndAlso _dragCol >= 0 AndAlso moved AndAlso AllowDragging <> AllowDraggingEnum.None AndAlso AllowDragging <> AllowDraggingEnum.Rows Then
                _draggingCol = True
                Cursor = Cursors.SizeWE
            ElseIf e.Button = MouseButtons.Left AndAlso moved AndAlso _downRow >= _rows.Fixed AndAlso _downCol >= 0 AndAlso
                   (DragMode = DragModeEnum.Automatic OrElse DragMode = DragModeEnum.AutomaticMove OrElse DragMode = DragModeEnum.AutomaticCopy) Then
                _downRow = -1 : _rowDragArmed = False
                Dim data As New DataObject
                Dim args As New DragEventArgs(data, 0, e.X, e.Y, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.Move)
                RaiseEvent StartDrag(Me, args)
                If data.GetFormats().Length > 0 Then DoDragDrop(data, DragDropEffects.Copy Or DragDropEffects.Move)
            ElseIf e.Button = MouseButtons.None Then
                Dim rc = ResizeColAt(e.X, e.Y)
                If rc >= 0 Then
                    If Cursor IsNot Cursors.VSplit Then Cursor = Cursors.VSplit
                ElseIf Cursor Is Cursors.VSplit Then
                    Cursor = Cursors.Default
                End If
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            Dim r = HitRow(e.Y), c = HitCol(e.X)
            _mouseRow = r : _mouseCol = c
            If _resizeCol >= 0 Then
                Dim rc = _resizeCol
                _resizeCol = -1
                If ColList(rc).Width <> _resizeStartW Then RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, rc))
            ElseIf _dragCol >= 0 Then
                Dim from = _dragCol
                _dragCol = -1
                If _draggingCol Then
                    _draggingCol = False
                    Cursor = Cursors.Default
                    If c >= _cols.Fixed AndAlso c <> from Then
                        _cols.MoveCol(from, c)
                        RaiseEvent AfterDragColumn(Me, New DragRowColEventArgs(c, c))
                    End If
                ElseIf c = from AndAlso r >= 0 AndAlso r < _rows.Fixed AndAlso AllowSorting <> AllowSortingEnum.None Then
                    DoHeaderSort(c)
                End If
            ElseIf _rowDragArmed AndAlso r = _downRow Then
                MoveCursor(r, Math.Max(0, c), False, True)
            End If
            _rowDragArmed = False
            MyBase.OnMouseUp(e)
        End Sub

        Private Sub DoHeaderSort(col As Integer)
            Dim order = If(_sortCol = col AndAlso (_sortOrder And SortFlags.Ascending) <> 0, SortFlags.Descending, SortFlags.Ascending)
            Dim args As New SortColEventArgs(col, order)
            RaiseEvent BeforeSort(Me, args)
            If args.Cancel Then Return
            If Not args.Handled Then Sort(order, col)
            _sortCol = col : _sortOrder = order
            RaiseEvent AfterSort(Me, New SortColEventArgs(col, order))
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            If _mouseRow >= _rows.Fixed AndAlso _mouseCol >= _cols.Fixed AndAlso AllowEditing Then StartEditing(_mouseRow, _mouseCol)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            ScrollTo(_topIndex - Math.Sign(e.Delta) * 3, _hOffset)
            MyBase.OnMouseWheel(e)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End, Keys.Enter
                    Return True
                Case Keys.Tab
                    Return KeyActionTab <> KeyActionEnum.None
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse RowList.Count <= _rows.Fixed Then Return
            EnsureLayout()
            Dim idx = If(_row >= _rows.Fixed, _shownRows.IndexOf(RowList(_row)), -1)
            Dim newIdx = idx, newCol = Math.Max(_col, _cols.Fixed)
            Select Case e.KeyCode
                Case Keys.Up : newIdx = idx - 1
                Case Keys.Down : newIdx = idx + 1
                Case Keys.PageUp : newIdx = idx - RowsFittingAtEnd()
                Case Keys.PageDown : newIdx = idx + RowsFittingAtEnd()
                Case Keys.Home : If e.Control Then newIdx = 0 Else newCol = _cols.Fixed
                Case Keys.End : If e.Control Then newIdx = _shownRows.Count - 1 Else newCol = ColList.Count - 1
                Case Keys.Left : newCol = NextVisibleCol(_col, -1)
                Case Keys.Right : newCol = NextVisibleCol(_col, 1)
                Case Keys.Tab
                    If KeyActionTab = KeyActionEnum.MoveAcross Then newCol = NextVisibleCol(_col, If(e.Shift, -1, 1))
                Case Keys.Enter
                    If KeyActionEnter = KeyActionEnum.MoveDown Then
                        newIdx = idx + 1
                    ElseIf KeyActionEnter = KeyActionEnum.MoveAcross Then
                        newCol = NextVisibleCol(_col, 1)
                    End If
                Case Keys.F2
                    StartEditing(_row, _col) : e.Handled = True : Return
                Case Else
                    Return
            End Select
            e.Handled = True
            If _shownRows.Count = 0 Then Return
            newIdx = Math.Max(0, Math.Min(newIdx, _shownRows.Count - 1))
            Dim nr = RowList.IndexOf(_shownRows(newIdx))
            MoveCursor(nr, newCol, e.Shift AndAlso e.KeyCode <> Keys.Tab, True)
        End Sub
        Private Function NextVisibleCol(c As Integer, dir As Integer) As Integer
            Dim n = c + dir
            While n >= _cols.Fixed AndAlso n < ColList.Count AndAlso Not ColList(n).Visible
                n += dir
            End While
            If n < _cols.Fixed OrElse n >= ColList.Count Then Return c
            Return n
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) OrElse Not AllowEditing OrElse _row < _rows.Fixed OrElse _col < _cols.Fixed Then Return
            If StartEditing(_row, _col) AndAlso TypeOf _editor Is TextBox Then
                Dim tb = DirectCast(_editor, TextBox)
                tb.Text = e.KeyChar.ToString()
                tb.SelectionStart = tb.Text.Length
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
#End Region

#Region "Excel"
        ''' <summary>Writes the grid into an Excel workbook (.xlsx with FileFlags.OpenXml, else .xls) through NPOI.</summary>
        Public Sub SaveExcel(fileName As String, sheetName As String, flags As FileFlags)
            Dim wb As NPOI.SS.UserModel.IWorkbook
            If (flags And FileFlags.OpenXml) <> 0 Then
                wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim sh = wb.CreateSheet(If(String.IsNullOrEmpty(sheetName), "Sheet1", NPOI.SS.Util.WorkbookUtil.CreateSafeSheetName(sheetName)))
            Dim bold = wb.CreateFont() : bold.IsBold = True
            Dim headStyle = wb.CreateCellStyle() : headStyle.SetFont(bold)
            Dim withFixed = (flags And FileFlags.IncludeFixedCells) <> 0
            Dim asDisplayed = (flags And FileFlags.AsDisplayed) <> 0
            Dim cols = Enumerable.Range(If(withFixed, 0, _cols.Fixed), Math.Max(0, ColList.Count - If(withFixed, 0, _cols.Fixed))).Where(Function(c) ColList(c).Visible).ToList()
            Dim outRow = 0
            For r = If(withFixed, 0, _rows.Fixed) To RowList.Count - 1
                If Not RowList(r).Visible Then Continue For
                Dim xr = sh.CreateRow(outRow)
                For i = 0 To cols.Count - 1
                    Dim v = GetData(r, cols(i))
                    If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                    Dim xc = xr.CreateCell(i)
                    If Not asDisplayed AndAlso (TypeOf v Is Integer OrElse TypeOf v Is Double OrElse TypeOf v Is Long OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single OrElse TypeOf v Is Short) Then
                        xc.SetCellValue(Convert.ToDouble(v))
                    Else
                        xc.SetCellValue(GetDataDisplay(r, cols(i)))
                    End If
                    If r < _rows.Fixed Then xc.CellStyle = headStyle
                Next
                outRow += 1
            Next
            For i = 0 To cols.Count - 1
                sh.SetColumnWidth(i, Math.Min(255 * 256, ColList(cols(i)).Width * 256 \ 7))
            Next
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub
#End Region

    End Class

End Namespace
