' Stand-in for the ComponentOne print document (C1.C1Preview.C1PrintDocument): page generation,
' page drawing, printing through System.Drawing.Printing and export to files (PDF through PDFsharp,
' XLS/XLSX/DOCX through NPOI, PNG/JPEG through System.Drawing, RTF and HTML written directly).
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO

Namespace C1.C1Preview

#Region "Pages"
    Friend MustInherit Class PageOp
        ''' <summary>Draws in the graphics' units, k of them to a millimetre; fonts are scaled by fontScale.</summary>
        Public MustOverride Sub Draw(g As Graphics, k As Single, fontScale As Single)
        Protected Shared Function Scale(r As RectangleF, k As Single) As RectangleF
            Return New RectangleF(r.X * k, r.Y * k, r.Width * k, r.Height * k)
        End Function
    End Class
    Friend Class TextOp
        Inherits PageOp
        Public Text As String, Font As Font, Color As Color, Rect As RectangleF
        Public AlignH As AlignHorzEnum, AlignV As AlignVertEnum, Wrap As Boolean
        Public Overrides Sub Draw(g As Graphics, k As Single, fontScale As Single)
            Using sf As New StringFormat, b As New SolidBrush(Color), f As New Font(Font.FontFamily, Font.SizeInPoints * fontScale, Font.Style, GraphicsUnit.Point)
                sf.Alignment = If(AlignH = AlignHorzEnum.Center, StringAlignment.Center, If(AlignH = AlignHorzEnum.Right, StringAlignment.Far, StringAlignment.Near))
                sf.LineAlignment = If(AlignV = AlignVertEnum.Center, StringAlignment.Center, If(AlignV = AlignVertEnum.Bottom, StringAlignment.Far, StringAlignment.Near))
                If Not Wrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                sf.Trimming = StringTrimming.EllipsisCharacter
                g.DrawString(Text, f, b, Scale(Rect, k), sf)
            End Using
        End Sub
    End Class
    Friend Class ImageOp
        Inherits PageOp
        Public Image As Image, Rect As RectangleF
        Public Overrides Sub Draw(g As Graphics, k As Single, fontScale As Single)
            g.DrawImage(Image, Scale(Rect, k))
        End Sub
    End Class
    Friend Class LineOp
        Inherits PageOp
        Public P1, P2 As PointF, Width As Single, Color As Color, Dash As DashStyle
        Public Overrides Sub Draw(g As Graphics, k As Single, fontScale As Single)
            Using p As New Pen(Color, Math.Max(1, Width * k))
                p.DashStyle = Dash
                g.DrawLine(p, P1.X * k, P1.Y * k, P2.X * k, P2.Y * k)
            End Using
        End Sub
    End Class
    Friend Class FillOp
        Inherits PageOp
        Public Rect As RectangleF, Color As Color
        Public Overrides Sub Draw(g As Graphics, k As Single, fontScale As Single)
            Using b As New SolidBrush(Color)
                g.FillRectangle(b, Scale(Rect, k))
            End Using
        End Sub
    End Class

    ''' <summary>One generated page: its size in mm and what is drawn on it, in mm from the paper's top-left corner.</summary>
    Public Class PreviewPage
        Friend ReadOnly Ops As New List(Of PageOp)
        Friend ReadOnly SizeMm As SizeF
        Friend Sub New(sizeMm As SizeF)
            Me.SizeMm = sizeMm
        End Sub
        Friend Sub AddLine(ctx As LayoutContext, d As LineDef, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            Ops.Add(New LineOp With {.P1 = New PointF(x1, y1), .P2 = New PointF(x2, y2), .Width = CSng(ctx.Mm(d.Width)), .Color = d.Color, .Dash = d.DashStyle})
        End Sub
        ''' <summary>Draws the page in the graphics' units, k of them to a millimetre.</summary>
        Friend Sub Draw(g As Graphics, k As Single, fontScale As Single)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.TextRenderingHint = Text.TextRenderingHint.AntiAlias
            For Each op In Ops
                op.Draw(g, k, fontScale)
            Next
        End Sub
        ''' <summary>The page as a bitmap at the given resolution, on white paper.</summary>
        Public Function ToBitmap(dpi As Single) As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, CInt(SizeMm.Width / 25.4 * dpi)), Math.Max(1, CInt(SizeMm.Height / 25.4 * dpi)))
            bmp.SetResolution(dpi, dpi)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.PageUnit = GraphicsUnit.Pixel
                ' Fonts are given in points; the graphics may convert them at its own resolution.
                Draw(g, CSng(dpi / 25.4), CSng(dpi / If(g.DpiX > 0, g.DpiX, dpi)))
            End Using
            Return bmp
        End Function
        ''' <summary>The page's text pieces, top to bottom, as lines of cells left to right.</summary>
        Friend Function TextLines() As List(Of List(Of String))
            Dim lines As New List(Of List(Of String))
            Dim texts = Ops.OfType(Of TextOp)().OrderBy(Function(t) Math.Round(t.Rect.Y, 0)).ThenBy(Function(t) t.Rect.X).ToList()
            Dim lastY = Double.NaN
            For Each t In texts
                If Double.IsNaN(lastY) OrElse Math.Abs(t.Rect.Y - lastY) > 1 Then lines.Add(New List(Of String)) : lastY = t.Rect.Y
                lines(lines.Count - 1).Add(t.Text)
            Next
            Return lines
        End Function
    End Class

    Public Class PageCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of PreviewPage)
        Friend Sub New(list As IList(Of PreviewPage))
            MyBase.New(list)
        End Sub
    End Class

    ''' <summary>Measuring and unit conversion while a document is laid out.</summary>
    Friend Class LayoutContext
        Public ReadOnly Doc As C1PrintDocument
        Private Shared ReadOnly _measureBmp As New Bitmap(1, 1)
        Private ReadOnly _g As Graphics
        Public Sub New(doc As C1PrintDocument)
            Me.Doc = doc
            _g = Graphics.FromImage(_measureBmp)
            _g.PageUnit = GraphicsUnit.Pixel
        End Sub
        Public ReadOnly Property DocUnit As UnitTypeEnum
            Get
                Return If(Doc.DefaultUnit = UnitTypeEnum.Document, UnitTypeEnum.Mm, Doc.DefaultUnit)
            End Get
        End Property
        Public Function Mm(u As Unit) As Double
            If u.IsAuto Then Return 0
            Return u.ToMm(DocUnit)
        End Function
        Public ReadOnly Property PaperMm As SizeF
            Get
                Return Doc.PageLayout.PageSettings.PaperSizeMm()
            End Get
        End Property
        Public ReadOnly Property BodyRect As RectangleF
            Get
                Dim ps = Doc.PageLayout.PageSettings
                Dim l = Mm(ps.LeftMargin), t = Mm(ps.TopMargin)
                Return New RectangleF(CSng(l), CSng(t), CSng(Math.Max(10, PaperMm.Width - l - Mm(ps.RightMargin))), CSng(Math.Max(10, PaperMm.Height - t - Mm(ps.BottomMargin))))
            End Get
        End Property
        Public ReadOnly Property BodyWidth As Double
            Get
                Return BodyRect.Width
            End Get
        End Property
        ''' <summary>The font of an object: its own style, else its container's, else the document's.</summary>
        Public Function FontOf(o As RenderObject, fallback As Font) As Font
            While o IsNot Nothing
                If o.Style._font IsNot Nothing Then Return o.Style._font
                o = If(o._parent, If(o._cell IsNot Nothing, o._cell.Table, Nothing))
            End While
            Return If(fallback, If(Doc.Style._font, New Font("Arial", 10)))
        End Function
        Public Function MeasureText(text As String, font As Font, widthMm As Double, wrap As Boolean) As SizeF
            If String.IsNullOrEmpty(text) Then Return SizeF.Empty
            Using sf As New StringFormat
                If Not wrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                SyncLock _measureBmp
                    Dim pxPerMm = _g.DpiX / 25.4F
                    Dim s = _g.MeasureString(text, font, New SizeF(CSng(Math.Max(1, widthMm) * pxPerMm), 100000), sf)
                    Return New SizeF(s.Width / pxPerMm, s.Height / pxPerMm)
                End SyncLock
            End Using
        End Function
    End Class
#End Region

End Namespace

Namespace C1.C1Preview.Export
        ''' <summary>A file format the document exports to.</summary>
        Public Class ExportProvider
            Friend Sub New(key As String, ext As String)
                FormatKey = key : DefaultExtension = ext
            End Sub
            Public ReadOnly Property FormatKey As String
            Public ReadOnly Property DefaultExtension As String
        End Class
        Public Class ExportProviders
            Private Sub New()
            End Sub
            Public Shared ReadOnly Property PdfExportProvider As New ExportProvider("pdf", "pdf")
            Public Shared ReadOnly Property XlsExportProvider As New ExportProvider("xls", "xls")
            Public Shared ReadOnly Property XlsxExportProvider As New ExportProvider("xlsx", "xlsx")
            Public Shared ReadOnly Property DocxExportProvider As New ExportProvider("docx", "docx")
            Public Shared ReadOnly Property RtfExportProvider As New ExportProvider("rtf", "rtf")
            Public Shared ReadOnly Property HtmlExportProvider As New ExportProvider("html", "htm")
            Public Shared ReadOnly Property JpegExportProvider As New ExportProvider("jpeg", "jpg")
            Public Shared ReadOnly Property PngExportProvider As New ExportProvider("png", "png")
        End Class
End Namespace

Namespace C1.C1Preview

    ''' <summary>A document made of render objects in Body; Generate lays them out into Pages.</summary>
    Public Class C1PrintDocument
        Inherits System.ComponentModel.Component
        Private ReadOnly _pages As New List(Of PreviewPage)
        Private _body As RenderArea

        Public Sub New()
            _body = New RenderArea With {._document = Me}
        End Sub
        Public Sub New(container As System.ComponentModel.IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Body As RenderObject
            Get
                Return _body
            End Get
        End Property
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property PageLayouts As New PageLayouts
        Public ReadOnly Property PageLayout As PageLayout
            Get
                Return PageLayouts.Default
            End Get
        End Property
        Public Property DefaultUnit As UnitTypeEnum = UnitTypeEnum.Mm
        Public Property FontHandling As FontHandling
        Public Property AllowNonReflowableDocs As Boolean
        ''' <summary>
        ''' IsGenerating is never assigned, so it always reads False. In the real C1PrintDocument it
        ''' is True while a document is being generated between StartDoc and EndDoc.
        ''' </summary>
        Public ReadOnly Property IsGenerating As Boolean
        Public ReadOnly Property Pages As PageCollection
            Get
                Return New PageCollection(_pages)
            End Get
        End Property
        ''' <summary>Raised when pages were generated or cleared (the preview redraws).</summary>
        Friend Event PagesChanged As EventHandler

        Public Sub Clear()
            _justGenerated = False
            _body = New RenderArea With {._document = Me}
            _pages.Clear()
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub
        Public Sub StartDoc()
        End Sub
        Private _justGenerated As Boolean
        Public Sub EndDoc()
            Generate()
            _justGenerated = True
        End Sub
        Public Sub Generate()
            Generate(RefreshModeEnum.Full)
        End Sub
        ''' <summary>Lays the body's objects out one below the other, starting a new page for an object that does not fit.</summary>
        Public Sub Generate(mode As RefreshModeEnum)
            ' In this stub, the first Generate after EndDoc returns without laying out again, and
            ' mode is ignored. Every other call clears the pages and does a full layout of Body.
            ' The real document's Generate lays the document out again on each call.
            If _justGenerated Then _justGenerated = False : Return
            _pages.Clear()
            Dim ctx As New LayoutContext(Me)
            Dim body = ctx.BodyRect
            Dim page As New PreviewPage(ctx.PaperMm)
            _pages.Add(page)
            Dim y = CDbl(body.Y)
            For Each o In _body.Children
                Dim w = o.ResolveWidth(ctx, body.Width)
                Dim x = body.X + If(o.X.IsAuto, 0, ctx.Mm(o.X))
                If Not o.Y.IsAuto Then
                    Dim h0 = o.Measure(ctx, w)
                    o.Render(ctx, page, New RectangleF(CSng(x), CSng(body.Y + ctx.Mm(o.Y)), CSng(w), CSng(h0)))
                    y = Math.Max(y, body.Y + ctx.Mm(o.Y) + h0)
                    Continue For
                End If
                Dim h = o.Measure(ctx, w)
                If y + h > body.Bottom + 0.01 AndAlso y > body.Y Then
                    If TypeOf o Is RenderTable AndAlso o.SplitVertBehavior <> SplitBehaviorEnum.Never AndAlso o.Height.IsAuto Then
                        y = RenderSplitTable(ctx, DirectCast(o, RenderTable), page, body, CSng(x), w, y)
                        page = _pages(_pages.Count - 1)
                        Continue For
                    End If
                    page = New PreviewPage(ctx.PaperMm) : _pages.Add(page)
                    y = body.Y
                ElseIf y + h > body.Bottom + 0.01 AndAlso TypeOf o Is RenderTable AndAlso o.SplitVertBehavior <> SplitBehaviorEnum.Never AndAlso o.Height.IsAuto Then
                    y = RenderSplitTable(ctx, DirectCast(o, RenderTable), page, body, CSng(x), w, y)
                    page = _pages(_pages.Count - 1)
                    Continue For
                End If
                o.Render(ctx, page, New RectangleF(CSng(x), CSng(y), CSng(w), CSng(h)))
                y += h
            Next
            RaiseEvent PagesChanged(Me, EventArgs.Empty)
        End Sub
        Private Function RenderSplitTable(ctx As LayoutContext, t As RenderTable, page As PreviewPage, body As RectangleF, x As Single, w As Double, y As Double) As Double
            Dim heights = t.RowHeights(ctx, t.ColumnWidths(ctx, w))
            Dim first = 0
            While first < heights.Length
                Dim last = first, h = 0.0
                While last < heights.Length AndAlso (y + h + heights(last) <= body.Bottom + 0.01 OrElse last = first AndAlso y <= body.Y)
                    h += heights(last) : last += 1
                End While
                If last = first Then
                    page = New PreviewPage(ctx.PaperMm) : _pages.Add(page) : y = body.Y
                    Continue While
                End If
                t.RenderRows(ctx, page, New RectangleF(x, CSng(y), CSng(w), CSng(h)), first, last)
                y += h : first = last
                If first < heights.Length Then page = New PreviewPage(ctx.PaperMm) : _pages.Add(page) : y = body.Y
            End While
            Return y
        End Function

        ''' <summary>Converts a length (a Unit, or a number in document units) to the given unit.</summary>
        Public Function ConvertUnit(value As Object, toUnit As UnitTypeEnum) As Double
            Dim ctx As New LayoutContext(Me)
            Dim mm As Double
            If TypeOf value Is Unit Then
                mm = ctx.Mm(DirectCast(value, Unit))
            ElseIf TypeOf value Is String Then
                mm = ctx.Mm(Unit.Parse(CStr(value)))
            Else
                mm = Unit.ToMm(Convert.ToDouble(value), ctx.DocUnit)
            End If
            Return Unit.FromMm(mm, If(toUnit = UnitTypeEnum.Document, ctx.DocUnit, toUnit))
        End Function

        Private Function PagesIn(range As OutputRange) As List(Of PreviewPage)
            If range Is Nothing Then range = OutputRange.All
            Return _pages.Where(Function(p, i) range.Contains(i + 1)).ToList()
        End Function

#Region "Printing"
        ''' <summary>Prints the pages in range on the printer the settings name.</summary>
        Public Sub Print(settings As PrinterSettings, range As OutputRange, showProgress As Boolean)
            Dim list = PagesIn(range)
            If list.Count = 0 Then Return
            Dim idx = 0
            Using pd As New PrintDocument
                If settings IsNot Nothing Then pd.PrinterSettings = settings
                pd.DefaultPageSettings.Landscape = PageLayout.PageSettings.Landscape
                AddHandler pd.PrintPage, Sub(s, e)
                                             e.Graphics.PageUnit = GraphicsUnit.Display
                                             If Not pd.OriginAtMargins Then e.Graphics.TranslateTransform(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY)
                                             list(idx).Draw(e.Graphics, CSng(100 / 25.4), 1)
                                             idx += 1
                                             e.HasMorePages = idx < list.Count
                                         End Sub
                pd.Print()
            End Using
        End Sub
        Public Sub Print(settings As PrinterSettings)
            Print(settings, OutputRange.All, False)
        End Sub
#End Region

#Region "Export"
        ''' <summary>Writes the pages in range to fileName in the provider's format; JPEG and PNG write one file per page, named name_pageN.ext.</summary>
        Public Sub Export(fileName As String, provider As Global.C1.C1Preview.Export.ExportProvider, range As OutputRange, showOptions As Boolean)
            ' showOptions is ignored here. No export options dialog is shown, unlike the real
            ' document. A provider whose FormatKey matches no case writes no file and raises no
            ' error.
            Dim list = PagesIn(range)
            Select Case provider.FormatKey
                Case "png", "jpeg"
                    Dim fmt = If(provider.FormatKey = "png", Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg)
                    Dim stem = Path.Combine(Path.GetDirectoryName(fileName), Path.GetFileNameWithoutExtension(fileName))
                    For i = 0 To list.Count - 1
                        Using bmp = list(i).ToBitmap(150)
                            bmp.Save(stem & "_page" & (i + 1) & Path.GetExtension(fileName), fmt)
                        End Using
                    Next
                Case "pdf"
                    ExportPdf(fileName, list)
                Case "xls", "xlsx"
                    ExportExcel(fileName, list, provider.FormatKey = "xlsx")
                Case "docx"
                    ExportDocx(fileName, list)
                Case "rtf"
                    ExportRtf(fileName, list)
                Case "html"
                    ExportHtml(fileName, list)
            End Select
        End Sub
        Public Sub Export(fileName As String, provider As Global.C1.C1Preview.Export.ExportProvider)
            Export(fileName, provider, OutputRange.All, False)
        End Sub

        Private Shared Function PagePng(p As PreviewPage, dpi As Single) As Byte()
            Using bmp = p.ToBitmap(dpi), ms As New MemoryStream
                bmp.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>PDF through PDFsharp: each page as a picture of the page.</summary>
        Private Shared Sub ExportPdf(fileName As String, list As List(Of PreviewPage))
            Using pdf As New PdfSharp.Pdf.PdfDocument
                For Each p In list
                    Dim pg = pdf.AddPage()
                    pg.Width = PdfSharp.Drawing.XUnit.FromMillimeter(p.SizeMm.Width)
                    pg.Height = PdfSharp.Drawing.XUnit.FromMillimeter(p.SizeMm.Height)
                    Using ms As New MemoryStream(PagePng(p, 150)), gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(pg)
                        Dim img = PdfSharp.Drawing.XImage.FromStream(ms)
                        gfx.DrawImage(img, 0, 0, pg.Width.Point, pg.Height.Point)
                    End Using
                Next
                If pdf.PageCount = 0 Then pdf.AddPage()
                pdf.Save(fileName)
            End Using
        End Sub

        ''' <summary>Excel through NPOI: the pages' text, a sheet row per line of text.</summary>
        Private Shared Sub ExportExcel(fileName As String, list As List(Of PreviewPage), openXml As Boolean)
            Dim wb As NPOI.SS.UserModel.IWorkbook = If(openXml, CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), NPOI.SS.UserModel.IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
            Dim sh = wb.CreateSheet("Document")
            Dim rowNo = 0
            For Each p In list
                For Each line In p.TextLines()
                    Dim r = sh.CreateRow(rowNo)
                    For c = 0 To line.Count - 1
                        r.CreateCell(c).SetCellValue(line(c))
                    Next
                    rowNo += 1
                Next
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

        ''' <summary>Word (.docx) through NPOI: each page as a picture on its own page.</summary>
        Private Shared Sub ExportDocx(fileName As String, list As List(Of PreviewPage))
            Dim doc As New NPOI.XWPF.UserModel.XWPFDocument()
            For i = 0 To list.Count - 1
                Dim para = doc.CreateParagraph()
                If i > 0 Then para.IsPageBreak = True
                Dim run = para.CreateRun()
                Dim p = list(i)
                Dim wEmu = CInt(Math.Min(160, p.SizeMm.Width) * 36000)
                Dim hEmu = CInt(wEmu * p.SizeMm.Height / p.SizeMm.Width)
                Using ms As New MemoryStream(PagePng(p, 150))
                    run.AddPicture(ms, NPOI.XWPF.UserModel.PictureType.PNG, "page" & (i + 1) & ".png", wEmu, hEmu)
                End Using
            Next
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                doc.Write(fs)
            End Using
        End Sub

        ''' <summary>RTF, written directly: each page as a PNG picture.</summary>
        Private Shared Sub ExportRtf(fileName As String, list As List(Of PreviewPage))
            Dim sb As New System.Text.StringBuilder("{\rtf1\ansi\deff0" & vbCrLf)
            For i = 0 To list.Count - 1
                Dim p = list(i)
                If i > 0 Then sb.Append("\page" & vbCrLf)
                Dim png = PagePng(p, 120)
                sb.AppendFormat("{{\pict\pngblip\picw{0}\pich{1}\picwgoal{2}\pichgoal{3}" & vbCrLf, CInt(p.SizeMm.Width * 100), CInt(p.SizeMm.Height * 100),
                                CInt(Math.Min(160, p.SizeMm.Width) * 56.7), CInt(Math.Min(160, p.SizeMm.Width) * 56.7 * p.SizeMm.Height / p.SizeMm.Width))
                For j = 0 To png.Length - 1
                    sb.Append(png(j).ToString("x2"))
                    If j Mod 64 = 63 Then sb.Append(vbCrLf)
                Next
                sb.Append("}\par" & vbCrLf)
            Next
            sb.Append("}")
            File.WriteAllText(fileName, sb.ToString(), System.Text.Encoding.ASCII)
        End Sub

        ''' <summary>HTML, written directly: the pages as embedded PNG pictures, with their text for searching.</summary>
        Private Shared Sub ExportHtml(fileName As String, list As List(Of PreviewPage))
            Dim sb As New System.Text.StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>Document</title></head><body style=""background:#ccc"">" & vbCrLf)
            For Each p In list
                Dim alt = Net.WebUtility.HtmlEncode(String.Join(" ", p.TextLines().Select(Function(l) String.Join(" ", l))))
                sb.AppendFormat("<p><img style=""width:{0}mm;background:#fff"" alt=""{1}"" src=""data:image/png;base64,{2}""></p>" & vbCrLf, p.SizeMm.Width.ToString(Globalization.CultureInfo.InvariantCulture), alt, Convert.ToBase64String(PagePng(p, 120)))
            Next
            sb.Append("</body></html>")
            File.WriteAllText(fileName, sb.ToString(), System.Text.Encoding.UTF8)
        End Sub
#End Region
    End Class

End Namespace
