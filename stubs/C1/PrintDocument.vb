' Stand-in for the ComponentOne print document (C1.C1Preview): C1PrintDocument lays out the render
' objects the program adds (tables with text and images, images, empty containers) into pages,
' prints them through System.Drawing.Printing and exports them to files.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace C1.C1Preview

#Region "Enums"
    Public Enum AlignHorzEnum
        Left
        Center
        Right
        Justify
    End Enum
    Public Enum AlignVertEnum
        Top
        Center
        Bottom
        Justify
    End Enum
    Public Enum ImageAlignHorzEnum
        Left
        Center
        Right
    End Enum
    Public Enum ImageAlignVertEnum
        Top
        Center
        Bottom
    End Enum
    Public Enum SplitBehaviorEnum
        Never
        Always
        SplitIfNeeded
        SplitIfLarge
    End Enum
    Public Enum UnitTypeEnum
        Document
        Mm
        Cm
        Inch
        Point
        Pixel
    End Enum
    Public Enum FontHandling
        [Default]
        EmbedFonts
        EmbedActualFonts
    End Enum
    Public Enum RefreshModeEnum
        Full
        [Partial]
    End Enum
#End Region

#Region "Units and styles"
    ''' <summary>A length with its unit; "15mm", "2cm", "1in", "10pt", "auto" or a number (document units) convert to it.</summary>
    Public Structure Unit
        Private ReadOnly _value As Double
        Private ReadOnly _units As UnitTypeEnum
        Private ReadOnly _auto As Boolean
        Public Sub New(value As Double, units As UnitTypeEnum)
            _value = value : _units = units
        End Sub
        Private Sub New(auto As Boolean)
            _auto = auto
        End Sub
        Public Shared ReadOnly Property Auto As Unit
            Get
                Return New Unit(True)
            End Get
        End Property
        Public ReadOnly Property Value As Double
            Get
                Return _value
            End Get
        End Property
        Public ReadOnly Property Units As UnitTypeEnum
            Get
                Return _units
            End Get
        End Property
        Public ReadOnly Property IsAuto As Boolean
            Get
                Return _auto
            End Get
        End Property
        ''' <summary>
        ''' Percentage lengths such as "50%" and expressions that refer to other objects throw a
        ''' FormatException in this stub, whereas the library's Unit also accepts them.
        ''' </summary>
        Public Shared Function Parse(text As String) As Unit
            Dim t = If(text, "").Trim().ToLowerInvariant()
            If t = "" OrElse t = "auto" Then Return Auto
            Dim units = UnitTypeEnum.Document, num = t
            For Each kv In {New KeyValuePair(Of String, UnitTypeEnum)("mm", UnitTypeEnum.Mm), New KeyValuePair(Of String, UnitTypeEnum)("cm", UnitTypeEnum.Cm),
                            New KeyValuePair(Of String, UnitTypeEnum)("in", UnitTypeEnum.Inch), New KeyValuePair(Of String, UnitTypeEnum)("pt", UnitTypeEnum.Point),
                            New KeyValuePair(Of String, UnitTypeEnum)("px", UnitTypeEnum.Pixel)}
                If t.EndsWith(kv.Key) Then units = kv.Value : num = t.Substring(0, t.Length - kv.Key.Length).Trim() : Exit For
            Next
            Dim v As Double
            If Not Double.TryParse(num.Replace(","c, "."c), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
                Throw New FormatException("Not a length: " & text)
            End If
            Return New Unit(v, units)
        End Function
        ''' <summary>The length in millimetres; document units are the document's DefaultUnit.</summary>
        Friend Function ToMm(documentUnit As UnitTypeEnum) As Double
            Return ToMm(_value, If(_units = UnitTypeEnum.Document, documentUnit, _units))
        End Function
        Friend Shared Function ToMm(v As Double, u As UnitTypeEnum) As Double
            Select Case u
                Case UnitTypeEnum.Cm : Return v * 10
                Case UnitTypeEnum.Inch : Return v * 25.4
                Case UnitTypeEnum.Point : Return v * 25.4 / 72
                Case UnitTypeEnum.Pixel : Return v * 25.4 / 96
                Case Else : Return v
            End Select
        End Function
        Friend Shared Function FromMm(mm As Double, u As UnitTypeEnum) As Double
            Return mm / ToMm(1, u)
        End Function
        Public Shared Widening Operator CType(text As String) As Unit
            Return Parse(text)
        End Operator
        Public Shared Widening Operator CType(value As Double) As Unit
            Return New Unit(value, UnitTypeEnum.Document)
        End Operator
        Public Overrides Function ToString() As String
            If _auto Then Return "auto"
            Return _value.ToString(Globalization.CultureInfo.InvariantCulture) & UnitSuffix(_units)
        End Function
        Private Shared Function UnitSuffix(u As UnitTypeEnum) As String
            Select Case u
                Case UnitTypeEnum.Mm : Return "mm"
                Case UnitTypeEnum.Cm : Return "cm"
                Case UnitTypeEnum.Inch : Return "in"
                Case UnitTypeEnum.Point : Return "pt"
                Case UnitTypeEnum.Pixel : Return "px"
                Case Else : Return ""
            End Select
        End Function
    End Structure

    ''' <summary>A line: width, colour and dash style (for table borders).</summary>
    Public Class LineDef
        Public Sub New(width As Unit, color As Color, dashStyle As DashStyle)
            Me.Width = width : Me.Color = color : Me.DashStyle = dashStyle
        End Sub
        Public Sub New(width As Unit, color As Color)
            Me.New(width, color, DashStyle.Solid)
        End Sub
        Public Property Width As Unit
        Public Property Color As Color
        Public Property DashStyle As DashStyle
    End Class

    Public Class Borders
        Public Property Top As LineDef
        Public Property Bottom As LineDef
        Public Property Left As LineDef
        Public Property Right As LineDef
        Public WriteOnly Property All As LineDef
            Set(value As LineDef)
                Top = value : Bottom = value : Left = value : Right = value
            End Set
        End Property
    End Class

    Public Class Padding
        Public Property Left As Unit
        Public Property Right As Unit
        Public Property Top As Unit
        Public Property Bottom As Unit
        Public WriteOnly Property All As Unit
            Set(value As Unit)
                Left = value : Right = value : Top = value : Bottom = value
            End Set
        End Property
    End Class

    Public Class ImageAlign
        Public Property AlignHorz As ImageAlignHorzEnum = ImageAlignHorzEnum.Left
        Public Property AlignVert As ImageAlignVertEnum = ImageAlignVertEnum.Top
        Public Property BestFit As Boolean
        Public Property KeepAspectRatio As Boolean = True
        Public Property StretchHorz As Boolean = True
        Public Property StretchVert As Boolean = True
    End Class

    ''' <summary>Appearance of a render object, table cell, row or column; unset values come from the enclosing object.</summary>
    Public Class Style
        Friend _font As Font
        Friend _textColor As Color?
        Friend _backColor As Color?
        Friend _alignHorz As AlignHorzEnum?
        Friend _alignVert As AlignVertEnum?
        Friend _wordWrap As Boolean?
        Public ReadOnly Property Borders As New Borders
        Public ReadOnly Property Padding As New Padding
        Public ReadOnly Property ImageAlign As New ImageAlign
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property
        Public Property TextColor As Color
            Get
                Return If(_textColor, Color.Black)
            End Get
            Set(value As Color)
                _textColor = value
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return If(_backColor, Color.Transparent)
            End Get
            Set(value As Color)
                _backColor = value
            End Set
        End Property
        Public Property TextAlignHorz As AlignHorzEnum
            Get
                Return If(_alignHorz, AlignHorzEnum.Left)
            End Get
            Set(value As AlignHorzEnum)
                _alignHorz = value
            End Set
        End Property
        Public Property TextAlignVert As AlignVertEnum
            Get
                Return If(_alignVert, AlignVertEnum.Top)
            End Get
            Set(value As AlignVertEnum)
                _alignVert = value
            End Set
        End Property
        Public Property WordWrap As Boolean
            Get
                Return If(_wordWrap, True)
            End Get
            Set(value As Boolean)
                _wordWrap = value
            End Set
        End Property
    End Class

    Public Class C1PageSettings
        Public Sub New()
        End Sub
        Public Sub New(landscape As Boolean, paperKind As PaperKind, color As Boolean, leftMargin As Unit, topMargin As Unit, rightMargin As Unit, bottomMargin As Unit)
            Me.Landscape = landscape : Me.PaperKind = paperKind : Me.Color = color
            Me.LeftMargin = leftMargin : Me.TopMargin = topMargin : Me.RightMargin = rightMargin : Me.BottomMargin = bottomMargin
        End Sub
        Public Property Landscape As Boolean
        Public Property PaperKind As PaperKind = PaperKind.A4
        Public Property Color As Boolean = True
        Public Property LeftMargin As Unit = "25.4mm"
        Public Property TopMargin As Unit = "25.4mm"
        Public Property RightMargin As Unit = "25.4mm"
        Public Property BottomMargin As Unit = "25.4mm"
        ''' <summary>Paper size in millimetres, turned for landscape.</summary>
        Friend Function PaperSizeMm() As SizeF
            Dim s As SizeF
            Select Case PaperKind
                Case PaperKind.Letter : s = New SizeF(215.9F, 279.4F)
                Case PaperKind.Legal : s = New SizeF(215.9F, 355.6F)
                Case PaperKind.A3 : s = New SizeF(297, 420)
                Case PaperKind.A5 : s = New SizeF(148, 210)
                ' Any paper kind other than Letter, Legal, A3 and A5 gets the A4 size in this
                ' stub, whereas the library uses the real dimensions of each paper kind.
                Case Else : s = New SizeF(210, 297)
            End Select
            Return If(Landscape, New SizeF(s.Height, s.Width), s)
        End Function
        Friend Function Clone() As C1PageSettings
            Return DirectCast(MemberwiseClone(), C1PageSettings)
        End Function
    End Class

    Public Class PageLayout
        Public Property PageSettings As C1PageSettings = New C1PageSettings
    End Class

    Public Class PageLayouts
        Public ReadOnly Property [Default] As New PageLayout
    End Class

    ''' <summary>Pages from FromPage to ToPage (1-based); All is every page.</summary>
    Public Class OutputRange
        Public Sub New()
            Me.New(1, Integer.MaxValue)
        End Sub
        Public Sub New(fromPage As Integer, toPage As Integer)
            Me.FromPage = fromPage : Me.ToPage = toPage
        End Sub
        Public Shared ReadOnly Property All As OutputRange
            Get
                Return New OutputRange()
            End Get
        End Property
        Public Property FromPage As Integer
        Public Property ToPage As Integer
        Friend Function Contains(pageNo As Integer) As Boolean
            Return pageNo >= FromPage AndAlso pageNo <= ToPage
        End Function
    End Class
#End Region

#Region "Render objects"
    Public Class RenderObjectCollection
        Inherits System.Collections.ObjectModel.Collection(Of RenderObject)
        Private ReadOnly _owner As RenderObject
        Friend Sub New(owner As RenderObject)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As RenderObject)
            item._parent = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>Base of everything a document shows; children are laid out one below the other.</summary>
    Public Class RenderObject
        Friend _parent As RenderObject
        Friend _cell As TableCell
        Friend _document As C1PrintDocument
        Public Sub New()
            Children = New RenderObjectCollection(Me)
        End Sub
        Public ReadOnly Property Children As RenderObjectCollection
        Public ReadOnly Property Style As New Style
        Public Property X As Unit = Unit.Auto
        Public Property Y As Unit = Unit.Auto
        Public Property Width As Unit = Unit.Auto
        Public Property Height As Unit = Unit.Auto
        Public Property SplitHorzBehavior As SplitBehaviorEnum = SplitBehaviorEnum.SplitIfNeeded
        Public Property SplitVertBehavior As SplitBehaviorEnum = SplitBehaviorEnum.SplitIfNeeded
        Public ReadOnly Property Parent As RenderObject
            Get
                Return _parent
            End Get
        End Property
        Public ReadOnly Property Document As C1PrintDocument
            Get
                Dim o = Me
                While o IsNot Nothing
                    If o._document IsNot Nothing Then Return o._document
                    If o._parent IsNot Nothing Then
                        o = o._parent
                    ElseIf o._cell IsNot Nothing Then
                        o = o._cell.Table
                    Else
                        o = Nothing
                    End If
                End While
                Return Nothing
            End Get
        End Property
        ''' <summary>Size of the object's own content (not the children) for a given width, in mm.</summary>
        Friend Overridable Function ContentSize(ctx As LayoutContext, widthMm As Double) As SizeF
            Return SizeF.Empty
        End Function
        Friend Overridable Sub DrawContent(ctx As LayoutContext, page As PreviewPage, r As RectangleF)
        End Sub
        ''' <summary>Width of the object in mm when it has availMm to fill.</summary>
        Friend Function ResolveWidth(ctx As LayoutContext, availMm As Double) As Double
            If Not Width.IsAuto Then Return ctx.Mm(Width)
            If TypeOf Me Is RenderImage AndAlso DirectCast(Me, RenderImage).Image IsNot Nothing AndAlso Children.Count = 0 Then
                Return Math.Min(availMm, ContentSize(ctx, availMm).Width)
            End If
            Return availMm
        End Function
        Friend Overridable Function Measure(ctx As LayoutContext, widthMm As Double) As Double
            If Not Height.IsAuto Then Return ctx.Mm(Height)
            Dim h = ContentSize(ctx, widthMm).Height
            Dim ch = 0.0
            For Each c In Children
                Dim w = c.ResolveWidth(ctx, widthMm)
                Dim top = If(c.Y.IsAuto, ch, ctx.Mm(c.Y))
                ch = top + c.Measure(ctx, w)
            Next
            Return Math.Max(h, ch)
        End Function
        Friend Overridable Sub Render(ctx As LayoutContext, page As PreviewPage, r As RectangleF)
            If Style._backColor.HasValue Then page.Ops.Add(New FillOp With {.Rect = r, .Color = Style._backColor.Value})
            DrawContent(ctx, page, r)
            Dim y = r.Y
            For Each c In Children
                Dim w = c.ResolveWidth(ctx, r.Width)
                Dim h = c.Measure(ctx, w)
                Dim x = r.X + If(c.X.IsAuto, 0, ctx.Mm(c.X))
                Dim top = If(c.Y.IsAuto, y, r.Y + ctx.Mm(c.Y))
                c.Render(ctx, page, New RectangleF(CSng(x), CSng(top), CSng(w), CSng(h)))
                y = CSng(top + h)
            Next
            Dim b = Style.Borders
            If b.Top IsNot Nothing Then page.AddLine(ctx, b.Top, r.Left, r.Top, r.Right, r.Top)
            If b.Bottom IsNot Nothing Then page.AddLine(ctx, b.Bottom, r.Left, r.Bottom, r.Right, r.Bottom)
            If b.Left IsNot Nothing Then page.AddLine(ctx, b.Left, r.Left, r.Top, r.Left, r.Bottom)
            If b.Right IsNot Nothing Then page.AddLine(ctx, b.Right, r.Right, r.Top, r.Right, r.Bottom)
        End Sub
    End Class

    Public Class RenderEmpty
        Inherits RenderObject
    End Class

    Public Class RenderArea
        Inherits RenderObject
    End Class

    Public Class RenderText
        Inherits RenderObject
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String
        Friend Overrides Function ContentSize(ctx As LayoutContext, widthMm As Double) As SizeF
            Return ctx.MeasureText(Text, ctx.FontOf(Me, Nothing), widthMm, Style.WordWrap)
        End Function
        Friend Overrides Sub DrawContent(ctx As LayoutContext, page As PreviewPage, r As RectangleF)
            page.Ops.Add(New TextOp With {.Text = Text, .Font = ctx.FontOf(Me, Nothing), .Color = Style.TextColor, .Rect = r, .AlignH = Style.TextAlignHorz, .AlignV = Style.TextAlignVert, .Wrap = Style.WordWrap})
        End Sub
    End Class

    Public Class RenderImage
        Inherits RenderObject
        Public Sub New()
        End Sub
        Public Sub New(image As Image)
            Me.Image = image
        End Sub
        Public Property Image As Image
        Friend Overrides Function ContentSize(ctx As LayoutContext, widthMm As Double) As SizeF
            If Image Is Nothing Then Return SizeF.Empty
            Dim wMm = Image.Width * 25.4 / If(Image.HorizontalResolution > 0, Image.HorizontalResolution, 96)
            Dim hMm = Image.Height * 25.4 / If(Image.VerticalResolution > 0, Image.VerticalResolution, 96)
            If wMm > widthMm AndAlso wMm > 0 Then hMm = hMm * widthMm / wMm : wMm = widthMm
            Return New SizeF(CSng(wMm), CSng(hMm))
        End Function
        Friend Overrides Sub DrawContent(ctx As LayoutContext, page As PreviewPage, r As RectangleF)
            If Image Is Nothing Then Return
            page.Ops.Add(New ImageOp With {.Image = Image, .Rect = FitImage(Image, r, Style.ImageAlign)})
        End Sub
        Friend Shared Function FitImage(img As Image, r As RectangleF, a As ImageAlign) As RectangleF
            Dim w = CSng(img.Width), h = CSng(img.Height)
            If w <= 0 OrElse h <= 0 Then Return r
            If Not a.KeepAspectRatio Then
                w = If(a.StretchHorz, r.Width, Math.Min(r.Width, w * 25.4F / 96))
                h = If(a.StretchVert, r.Height, Math.Min(r.Height, h * 25.4F / 96))
            Else
                Dim f = Math.Min(r.Width / w, r.Height / h)
                If Not (a.StretchHorz OrElse a.StretchVert OrElse a.BestFit) Then f = Math.Min(f, 25.4F / 96)
                w *= f : h *= f
            End If
            Dim x = If(a.AlignHorz = ImageAlignHorzEnum.Left, r.X, If(a.AlignHorz = ImageAlignHorzEnum.Center, r.X + (r.Width - w) / 2, r.Right - w))
            Dim y = If(a.AlignVert = ImageAlignVertEnum.Top, r.Y, If(a.AlignVert = ImageAlignVertEnum.Center, r.Y + (r.Height - h) / 2, r.Bottom - h))
            Return New RectangleF(x, y, w, h)
        End Function
    End Class
#End Region

#Region "Tables"
    Public Class TableCell
        Friend ReadOnly Table As RenderTable
        Private _ro As RenderObject
        Friend Sub New(table As RenderTable)
            Me.Table = table
        End Sub
        Public Property Text As String
        Public ReadOnly Property Style As New Style
        Public Property SpanCols As Integer = 1
        ''' <summary>
        ''' This stub stores SpanRows, but its table layout (RowHeights and RenderRows) reads only
        ''' SpanCols. In the library, a cell that spans rows merges with the rows below it.
        ''' </summary>
        Public Property SpanRows As Integer = 1
        Public Property RenderObject As RenderObject
            Get
                Return _ro
            End Get
            Set(value As RenderObject)
                _ro = value
                If value IsNot Nothing Then value._cell = Me
            End Set
        End Property
    End Class

    Public Class TableRow
        Public Property Height As Unit = Unit.Auto
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableCol
        Public Property Width As Unit = Unit.Auto
        Public ReadOnly Property Style As New Style
    End Class

    Public Class TableRowCollection
        Private ReadOnly _t As RenderTable
        Friend Sub New(t As RenderTable)
            _t = t
        End Sub
        Public Property Count As Integer
            Get
                Return _t._rowDefs.Count
            End Get
            Set(value As Integer)
                _t.Resize(value, _t._colDefs.Count)
            End Set
        End Property
        ''' <summary>Reading a row past the end grows the table, as the program fills rows in order.</summary>
        Default Public ReadOnly Property Item(index As Integer) As TableRow
            Get
                If index >= _t._rowDefs.Count Then _t.Resize(index + 1, _t._colDefs.Count)
                Return _t._rowDefs(index)
            End Get
        End Property
        Public Sub Delete(index As Integer, count As Integer)
            _t._rowDefs.RemoveRange(index, count)
            _t._cells.RemoveRange(index, count)
        End Sub
    End Class

    Public Class TableColCollection
        Private ReadOnly _t As RenderTable
        Friend Sub New(t As RenderTable)
            _t = t
        End Sub
        Public Property Count As Integer
            Get
                Return _t._colDefs.Count
            End Get
            Set(value As Integer)
                _t.Resize(_t._rowDefs.Count, value)
            End Set
        End Property
        Default Public ReadOnly Property Item(index As Integer) As TableCol
            Get
                If index >= _t._colDefs.Count Then _t.Resize(_t._rowDefs.Count, index + 1)
                Return _t._colDefs(index)
            End Get
        End Property
        ''' <summary>Removes count columns from index on; the cells to the right move left.</summary>
        Public Sub Delete(index As Integer, count As Integer)
            _t._colDefs.RemoveRange(index, count)
            For Each r In _t._cells
                r.RemoveRange(index, Math.Min(count, r.Count - index))
            Next
        End Sub
    End Class

    ''' <summary>A grid of cells with text or render objects; "auto" columns share the width left by the fixed ones.</summary>
    Public Class RenderTable
        Inherits RenderObject
        Friend ReadOnly _rowDefs As New List(Of TableRow)
        Friend ReadOnly _colDefs As New List(Of TableCol)
        Friend ReadOnly _cells As New List(Of List(Of TableCell))
        Public Sub New()
            Me.New(0, 0)
        End Sub
        Public Sub New(rowCount As Integer, colCount As Integer)
            Rows = New TableRowCollection(Me)
            Cols = New TableColCollection(Me)
            Resize(rowCount, colCount)
        End Sub
        Public ReadOnly Property Rows As TableRowCollection
        Public ReadOnly Property Cols As TableColCollection
        Default Public ReadOnly Property Cells(row As Integer, col As Integer) As TableCell
            Get
                If row >= _rowDefs.Count OrElse col >= _colDefs.Count Then Resize(Math.Max(row + 1, _rowDefs.Count), Math.Max(col + 1, _colDefs.Count))
                Return _cells(row)(col)
            End Get
        End Property
        Friend Sub Resize(rows As Integer, cols As Integer)
            While _rowDefs.Count > rows
                _rowDefs.RemoveAt(_rowDefs.Count - 1) : _cells.RemoveAt(_cells.Count - 1)
            End While
            While _colDefs.Count > cols
                _colDefs.RemoveAt(_colDefs.Count - 1)
                For Each r In _cells
                    r.RemoveAt(r.Count - 1)
                Next
            End While
            While _colDefs.Count < cols
                _colDefs.Add(New TableCol)
                For Each r In _cells
                    r.Add(New TableCell(Me))
                Next
            End While
            While _rowDefs.Count < rows
                _rowDefs.Add(New TableRow)
                _cells.Add(Enumerable.Range(0, _colDefs.Count).Select(Function(i) New TableCell(Me)).ToList())
            End While
        End Sub

        ''' <summary>The table's size (document units) when laid out in the width it gets in the document.</summary>
        Public Function CalcSize(width As Unit, height As Unit) As SizeF
            Dim doc = Document
            Dim ctx = New LayoutContext(If(doc, New C1PrintDocument))
            Dim avail = If(width.IsAuto, AvailableWidth(ctx), ctx.Mm(width))
            Dim w = ResolveWidth(ctx, avail)
            Dim h = If(height.IsAuto, Measure(ctx, w), ctx.Mm(height))
            Return New SizeF(CSng(Unit.FromMm(w, ctx.DocUnit)), CSng(Unit.FromMm(h, ctx.DocUnit)))
        End Function
        ''' <summary>The width this table gets from its container (a table cell, a parent object or the page body).</summary>
        Private Function AvailableWidth(ctx As LayoutContext) As Double
            Dim chain As New List(Of RenderObject)
            Dim o As RenderObject = Me
            While o IsNot Nothing
                chain.Insert(0, o)
                o = If(o._parent, If(o._cell IsNot Nothing, o._cell.Table, Nothing))
            End While
            Dim w = ctx.BodyWidth
            For i = 0 To chain.Count - 2
                Dim outer = chain(i), inner = chain(i + 1)
                w = outer.ResolveWidth(ctx, w)
                If inner._parent Is Nothing AndAlso inner._cell IsNot Nothing AndAlso TypeOf outer Is RenderTable Then
                    Dim t = DirectCast(outer, RenderTable)
                    Dim widths = t.ColumnWidths(ctx, w)
                    For r = 0 To t._rowDefs.Count - 1
                        Dim c = t._cells(r).IndexOf(inner._cell)
                        If c >= 0 Then w = t.SpanWidth(widths, c, inner._cell.SpanCols) : Exit For
                    Next
                End If
            Next
            Return w
        End Function

        Friend Function ColumnWidths(ctx As LayoutContext, totalMm As Double) As Double()
            Dim n = _colDefs.Count
            Dim w(n - 1) As Double
            Dim fixedSum = 0.0, autoCount = 0
            For i = 0 To n - 1
                If _colDefs(i).Width.IsAuto Then
                    autoCount += 1
                Else
                    w(i) = ctx.Mm(_colDefs(i).Width) : fixedSum += w(i)
                End If
            Next
            If autoCount > 0 Then
                ' "auto" columns share what the fixed ones leave, in proportion to their widest unwrapped text.
                Dim remaining = Math.Max(0, totalMm - fixedSum)
                Dim nat(n - 1) As Double
                For i = 0 To n - 1
                    If Not _colDefs(i).Width.IsAuto Then Continue For
                    For r = 0 To _rowDefs.Count - 1
                        Dim cell = _cells(r)(i)
                        If cell.SpanCols > 1 OrElse String.IsNullOrEmpty(cell.Text) Then Continue For
                        Dim st = CellStyleOf(r, i)
                        nat(i) = Math.Max(nat(i), ctx.MeasureText(cell.Text, If(st._font, ctx.FontOf(Me, Nothing)), 100000, False).Width + ctx.Mm(st.Padding.Left) + ctx.Mm(st.Padding.Right) + 1)
                    Next
                Next
                Dim sumNat = nat.Sum()
                For i = 0 To n - 1
                    If _colDefs(i).Width.IsAuto Then w(i) = If(sumNat > 0, remaining * nat(i) / sumNat, remaining / autoCount)
                Next
            End If
            Return w
        End Function
        Friend Function SpanWidth(widths As Double(), col As Integer, span As Integer) As Double
            Dim s = 0.0
            For i = col To Math.Min(widths.Length - 1, col + Math.Max(1, span) - 1)
                s += widths(i)
            Next
            Return s
        End Function
        Friend Function CellStyleOf(r As Integer, c As Integer) As Style
            Dim s As New Style
            For Each src In {Style, _colDefs(c).Style, _rowDefs(r).Style, _cells(r)(c).Style}
                If src._font IsNot Nothing Then s._font = src._font
                If src._textColor.HasValue Then s._textColor = src._textColor
                If src._backColor.HasValue AndAlso src IsNot Style Then s._backColor = src._backColor
                If src._alignHorz.HasValue Then s._alignHorz = src._alignHorz
                If src._alignVert.HasValue Then s._alignVert = src._alignVert
                If src._wordWrap.HasValue Then s._wordWrap = src._wordWrap
            Next
            Dim cs = _cells(r)(c).Style
            s.Padding.Left = cs.Padding.Left : s.Padding.Right = cs.Padding.Right
            s.Padding.Top = cs.Padding.Top : s.Padding.Bottom = cs.Padding.Bottom
            Return s
        End Function
        Private Function CellContentHeight(ctx As LayoutContext, r As Integer, c As Integer, w As Double) As Double
            Dim cell = _cells(r)(c)
            Dim s = CellStyleOf(r, c)
            Dim padH = ctx.Mm(s.Padding.Left) + ctx.Mm(s.Padding.Right)
            Dim h = 0.0
            If Not String.IsNullOrEmpty(cell.Text) Then
                h = ctx.MeasureText(cell.Text, If(s._font, ctx.FontOf(Me, Nothing)), Math.Max(1, w - padH), s.WordWrap).Height
            End If
            If cell.RenderObject IsNot Nothing Then h = Math.Max(h, cell.RenderObject.Measure(ctx, cell.RenderObject.ResolveWidth(ctx, w)))
            Return h + ctx.Mm(s.Padding.Top) + ctx.Mm(s.Padding.Bottom)
        End Function
        Friend Function RowHeights(ctx As LayoutContext, widths As Double()) As Double()
            Dim h(_rowDefs.Count - 1) As Double
            For r = 0 To _rowDefs.Count - 1
                If Not _rowDefs(r).Height.IsAuto Then
                    h(r) = ctx.Mm(_rowDefs(r).Height)
                Else
                    Dim m = 0.0, c = 0
                    While c < _colDefs.Count
                        Dim span = Math.Max(1, _cells(r)(c).SpanCols)
                        m = Math.Max(m, CellContentHeight(ctx, r, c, SpanWidth(widths, c, span)))
                        c += span
                    End While
                    h(r) = m
                End If
            Next
            Return h
        End Function
        Friend Overrides Function Measure(ctx As LayoutContext, widthMm As Double) As Double
            If Not Height.IsAuto Then Return ctx.Mm(Height)
            Return RowHeights(ctx, ColumnWidths(ctx, widthMm)).Sum()
        End Function
        ''' <summary>
        ''' This override replaces RenderObject.Render, and CellStyleOf skips the table's own
        ''' BackColor. So this stub never paints a table's background, which the library does.
        ''' </summary>
        Friend Overrides Sub Render(ctx As LayoutContext, page As PreviewPage, r As RectangleF)
            RenderRows(ctx, page, r, 0, _rowDefs.Count)
        End Sub
        ''' <summary>Draws the rows first to last-1 from the top of r (a table split over pages draws a part per page).</summary>
        Friend Sub RenderRows(ctx As LayoutContext, page As PreviewPage, r As RectangleF, first As Integer, last As Integer)
            Dim widths = ColumnWidths(ctx, r.Width)
            Dim heights = RowHeights(ctx, widths)
            Dim y = CDbl(r.Y)
            For row = first To last - 1
                Dim x = CDbl(r.X), c = 0
                While c < _colDefs.Count
                    Dim cell = _cells(row)(c)
                    Dim span = Math.Max(1, cell.SpanCols)
                    Dim w = SpanWidth(widths, c, span)
                    Dim cr As New RectangleF(CSng(x), CSng(y), CSng(w), CSng(heights(row)))
                    Dim s = CellStyleOf(row, c)
                    If s._backColor.HasValue Then page.Ops.Add(New FillOp With {.Rect = cr, .Color = s._backColor.Value})
                    Dim inner As New RectangleF(CSng(cr.X + ctx.Mm(s.Padding.Left)), CSng(cr.Y + ctx.Mm(s.Padding.Top)),
                                                CSng(Math.Max(0, cr.Width - ctx.Mm(s.Padding.Left) - ctx.Mm(s.Padding.Right))),
                                                CSng(Math.Max(0, cr.Height - ctx.Mm(s.Padding.Top) - ctx.Mm(s.Padding.Bottom))))
                    If Not String.IsNullOrEmpty(cell.Text) Then
                        page.Ops.Add(New TextOp With {.Text = cell.Text, .Font = If(s._font, ctx.FontOf(Me, Nothing)), .Color = s.TextColor, .Rect = inner,
                                                      .AlignH = s.TextAlignHorz, .AlignV = s.TextAlignVert, .Wrap = s.WordWrap})
                    End If
                    If cell.RenderObject IsNot Nothing Then
                        Dim ro = cell.RenderObject
                        Dim rw = ro.ResolveWidth(ctx, inner.Width)
                        Dim rh = Math.Min(ro.Measure(ctx, rw), inner.Height)
                        Dim ia = cell.Style.ImageAlign
                        Dim rx = If(ia.AlignHorz = ImageAlignHorzEnum.Center, inner.X + (inner.Width - rw) / 2, If(ia.AlignHorz = ImageAlignHorzEnum.Right, inner.Right - rw, inner.X))
                        Dim ry = If(ia.AlignVert = ImageAlignVertEnum.Center, inner.Y + (inner.Height - rh) / 2, If(ia.AlignVert = ImageAlignVertEnum.Bottom, inner.Bottom - rh, inner.Y))
                        ro.Render(ctx, page, New RectangleF(CSng(rx), CSng(ry), CSng(rw), CSng(rh)))
                    End If
                    x += w : c += span
                End While
                y += heights(row)
            Next
            ' This stub draws only the table's top and bottom borders, never its left or right
            ' ones. It also ignores borders set on cells, rows and columns, all of which the
            ' library draws.
            Dim b = Style.Borders
            If first = 0 AndAlso b.Top IsNot Nothing Then page.AddLine(ctx, b.Top, r.Left, r.Top, r.Right, r.Top)
            If last = _rowDefs.Count AndAlso b.Bottom IsNot Nothing Then page.AddLine(ctx, b.Bottom, r.Left, CSng(y), r.Right, CSng(y))
        End Sub
    End Class
#End Region

End Namespace
