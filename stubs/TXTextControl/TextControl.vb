' Stand-in for TX Text Control .NET's TextControl (namespace TXTextControl), built on the Windows Forms
' RichTextBox: loads and saves RTF, .docx and plain text (DocumentFormats.vb), text, selection, find,
' hypertext links with the HypertextLinkClicked event, page size and margins, and printing through
' System.Drawing.Printing.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms

Namespace TXTextControl

    Public Class TextControl
        Inherits RichTextBox

        Public Event HypertextLinkClicked As HypertextLinkEventHandler

        Private ReadOnly mLinks As HypertextLinkCollection
        Private ReadOnly mTables As New TableCollection()
        Private mPageSize As New PageSize(827, 1169)
        Private mPageMargins As New PageMargins()
        Private mEditMode As EditMode = EditMode.Edit
        Private mZoom As Integer = 100

        Public Sub New()
            MyBase.New()
            mLinks = New HypertextLinkCollection(Me)
            DetectUrls = False
            HideSelection = False
        End Sub

        ' Some rich-text controls (Mono's) drop the formatting of text loaded before their window
        ' exists; the document is put back once it does.
        Protected Overrides Sub CreateHandle()
            Dim saved As String = If(TextLength > 0, Rtf, Nothing)
            Dim s As Integer = SelectionStart
            Dim l As Integer = SelectionLength
            MyBase.CreateHandle()
            If saved IsNot Nothing AndAlso Rtf <> saved Then
                Rtf = saved
                [Select](s, l)
            End If
        End Sub

#Region "Properties"
        Public Shadows Property BorderStyle As TXTextControl.BorderStyle
            Get
                Select Case MyBase.BorderStyle
                    Case System.Windows.Forms.BorderStyle.None : Return TXTextControl.BorderStyle.None
                    Case System.Windows.Forms.BorderStyle.FixedSingle : Return TXTextControl.BorderStyle.FixedSingle
                    Case Else : Return TXTextControl.BorderStyle.Fixed3D
                End Select
            End Get
            Set(ByVal value As TXTextControl.BorderStyle)
                Select Case value
                    Case TXTextControl.BorderStyle.None : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None
                    Case TXTextControl.BorderStyle.FixedSingle : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    Case Else : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                End Select
            End Set
        End Property

        Public Property EditMode As EditMode
            Get
                Return mEditMode
            End Get
            Set(ByVal value As EditMode)
                mEditMode = value
                Dim back As Color = BackColor
                [ReadOnly] = (value = EditMode.ReadOnly)
                BackColor = back
            End Set
        End Property

        ''' <summary>
        ''' The value is stored but never read in this stub, so setting it leaves the display
        ''' unchanged, unlike TX Text Control, where it switches the view.
        ''' </summary>
        Public Property ViewMode As ViewMode

        ''' <summary>Zoom in percent.</summary>
        Public Shadows Property ZoomFactor As Integer
            Get
                Return mZoom
            End Get
            Set(ByVal value As Integer)
                mZoom = Math.Max(10, Math.Min(400, value))
                Try
                    MyBase.ZoomFactor = mZoom / 100.0F
                Catch ex As ArgumentException
                End Try
            End Set
        End Property

        ''' <summary>Page size in hundredths of an inch (A4 to start with).</summary>
        Public Property PageSize As PageSize
            Get
                Return mPageSize
            End Get
            Set(ByVal value As PageSize)
                If value IsNot Nothing Then mPageSize = value
            End Set
        End Property

        ''' <summary>Page margins in hundredths of an inch.</summary>
        Public Property PageMargins As PageMargins
            Get
                Return mPageMargins
            End Get
            Set(ByVal value As PageMargins)
                If value IsNot Nothing Then mPageMargins = value
            End Set
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        Public ReadOnly Property InputPosition As InputPosition
            Get
                Return New InputPosition(Me)
            End Get
        End Property

        Public ReadOnly Property TextChars As TextCharCollection
            Get
                Return New TextCharCollection(Me)
            End Get
        End Property

        Public ReadOnly Property Tables As TableCollection
            Get
                Return mTables
            End Get
        End Property

        Public ReadOnly Property HypertextLinks As HypertextLinkCollection
            Get
                Return mLinks
            End Get
        End Property

        ''' <summary>One entry per picture the document holds.</summary>
        Public ReadOnly Property Images As ImageCollection
            Get
                Dim count As Integer = 0
                Dim r As String = If(Rtf, "")
                Dim i As Integer = r.IndexOf("{\pict")
                While i >= 0
                    count += 1
                    i = r.IndexOf("{\pict", i + 6)
                End While
                Return New ImageCollection(count)
            End Get
        End Property
#End Region

#Region "Load, save, reset"
        Public Sub ResetContents()
            Clear()
            mLinks.Items.Clear()
        End Sub

        Public Overloads Sub Load(ByVal fileName As String, ByVal streamType As StreamType)
            Load(fileName, streamType, Nothing)
        End Sub

        Public Overloads Sub Load(ByVal fileName As String, ByVal streamType As StreamType, ByVal settings As LoadSettings)
            LoadDocument(File.ReadAllBytes(DocumentFormats.NativePath(fileName)), streamType, settings, False)
        End Sub

        Public Overloads Sub Load(ByVal data As Byte(), ByVal streamType As BinaryStreamType)
            LoadDocument(data, CType(streamType, StreamType), Nothing, False)
        End Sub

        Public Overloads Sub Load(ByVal data As Byte(), ByVal streamType As BinaryStreamType, ByVal settings As LoadSettings)
            LoadDocument(data, CType(streamType, StreamType), settings, False)
        End Sub

        ''' <summary>Reads by content (RTF, .docx, text); StreamType.PlainText always reads text.</summary>
        Friend Sub LoadDocument(ByVal data As Byte(), ByVal streamType As StreamType, ByVal settings As LoadSettings, ByVal intoSelection As Boolean)
            Dim doc As LoadedDocument = DocumentFormats.Read(data, streamType = StreamType.PlainText)
            Dim offset As Integer = 0
            If intoSelection Then
                offset = SelectionStart
                If doc.Rtf IsNot Nothing Then SelectedRtf = doc.Rtf Else SelectedText = doc.Text
            Else
                mLinks.Items.Clear()
                If doc.Rtf IsNot Nothing Then
                    Rtf = doc.Rtf
                Else
                    Clear()
                    Text = doc.Text
                End If
                If doc.PageSize IsNot Nothing Then mPageSize = doc.PageSize
                If doc.PageMargins IsNot Nothing Then mPageMargins = doc.PageMargins
                [Select](0, 0)
            End If
            ' Each link is the next place its text shows, after the one before.
            Dim plain As String = Text
            Dim from As Integer = offset
            For Each link As HypertextLink In doc.Links
                If link.Text = "" Then Continue For
                Dim at As Integer = plain.IndexOf(link.Text, Math.Min(from, plain.Length), StringComparison.Ordinal)
                If at < 0 Then Continue For
                link.Start = at + 1
                link.Length = link.Text.Length
                mLinks.Items.Add(link)
                from = at + link.Length
            Next
            If settings IsNot Nothing Then settings.DocumentTitle = doc.Title
        End Sub

        Public Overloads Sub Save(ByVal fileName As String, ByVal streamType As StreamType)
            Save(fileName, streamType, Nothing)
        End Sub

        Public Overloads Sub Save(ByVal fileName As String, ByVal streamType As StreamType, ByVal settings As SaveSettings)
            Dim title As String = If(settings IsNot Nothing, settings.DocumentTitle, "")
            Dim size As PageSize = If(settings IsNot Nothing AndAlso settings.PageSize IsNot Nothing, settings.PageSize, mPageSize)
            Dim margins As PageMargins = If(settings IsNot Nothing AndAlso settings.PageMargins IsNot Nothing, settings.PageMargins, mPageMargins)
            Dim bytes As Byte()
            Dim rtfNow As String = DocumentFormats.TrimExtraPar(Rtf, Text)
            Select Case streamType
                Case StreamType.PlainText
                    bytes = System.Text.Encoding.UTF8.GetBytes(Text.Replace(vbLf, vbCrLf))
                ' MSWord is written as RTF in Latin-1 bytes here, not as the Word 97-2003 binary
                ' format that TX Text Control writes for this stream type.
                Case StreamType.RichTextFormat, StreamType.MSWord
                    bytes = System.Text.Encoding.GetEncoding(28591).GetBytes(DocumentFormats.WithHeader(rtfNow, title, size, margins))
                Case StreamType.WordprocessingML
                    bytes = DocumentFormats.WriteDocx(DocumentFormats.WithHeader(rtfNow, "", size, margins), title, size, margins)
                ' Any other stream type throws here, including ones TX Text Control can save, such
                ' as HTML and PDF.
                Case Else
                    Throw New NotSupportedException("Saving as " & streamType.ToString() & " is not supported here; RTF, .docx and plain text are.")
            End Select
            File.WriteAllBytes(DocumentFormats.NativePath(fileName), bytes)
        End Sub
#End Region

        Public Shadows Sub SelectAll()
            [Select](0, TextLength)
        End Sub

#Region "Find"
        ''' <summary>Selects the next place of text from start on (case ignored) and returns its 0-based
        ''' position, or -1 with the caret left where it was.</summary>
        Public Overloads Function Find(ByVal text As String, ByVal start As Integer, ByVal options As FindOptions) As Integer
            ' Of the options only NoMessageBox has an effect. The search always runs forward and
            ' ignores case, even where TX Text Control would honour MatchCase or a reverse search.
            Dim plain As String = Me.Text
            Dim at As Integer = -1
            If Not String.IsNullOrEmpty(text) AndAlso start >= 0 AndAlso start <= plain.Length Then
                at = plain.IndexOf(text, start, StringComparison.CurrentCultureIgnoreCase)
            End If
            If at >= 0 Then
                [Select](at, text.Length)
            Else
                ' Nothing stays selected, so a caller testing Selection.Length sees the miss.
                SelectionLength = 0
                If (options And FindOptions.NoMessageBox) = 0 Then MessageBox.Show(Me, "'" & text & "' was not found.", "Find", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return at
        End Function
#End Region

#Region "Hypertext links"
        Private Function LinkAt(ByVal p As Point) As HypertextLink
            If mLinks.Items.Count = 0 OrElse TextLength = 0 Then Return Nothing
            Dim idx As Integer = GetCharIndexFromPosition(p)
            Dim charPos As Point = GetPositionFromCharIndex(idx)
            ' Past the end of a line the nearest character is not under the pointer.
            If p.X < charPos.X - 2 OrElse p.X > charPos.X + Font.Height * 2 Then Return Nothing
            For Each link As HypertextLink In mLinks.Items
                If idx >= link.Start - 1 AndAlso idx < link.Start - 1 + link.Length Then Return link
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Cursor = If(LinkAt(e.Location) IsNot Nothing, Cursors.Hand, If([ReadOnly], Cursors.Default, Cursors.IBeam))
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim link As HypertextLink = LinkAt(e.Location)
            If link IsNot Nothing Then RaiseEvent HypertextLinkClicked(Me, New HypertextLinkEventArgs(link))
        End Sub
#End Region

#Region "Print"
        Private mPrintText As String
        Private mPrintPos As Integer

        ''' <summary>Shows the print dialog and prints the text in the control's font, on the page size
        ''' and margins set.</summary>
        Public Sub Print(ByVal docName As String)
            ' Only the plain text is printed, in one font and without the document's colours,
            ' pictures or paragraph layout, unlike TX Text Control, which prints the formatted
            ' pages.
            Using pd As New PrintDocument()
                pd.DocumentName = docName
                pd.DefaultPageSettings.PaperSize = New PaperSize("TextControl", CInt(mPageSize.Width), CInt(mPageSize.Height))
                pd.DefaultPageSettings.Landscape = False
                pd.DefaultPageSettings.Margins = New Margins(CInt(mPageMargins.Left), CInt(mPageMargins.Right), CInt(mPageMargins.Top), CInt(mPageMargins.Bottom))
                AddHandler pd.BeginPrint, Sub(s, ev)
                                              mPrintText = Text.Replace(vbCrLf, vbLf)
                                              mPrintPos = 0
                                          End Sub
                AddHandler pd.PrintPage, AddressOf PrintPage
                Using dlg As New PrintDialog()
                    dlg.Document = pd
                    dlg.UseEXDialog = True
                    If dlg.ShowDialog(Me) = DialogResult.OK Then pd.Print()
                End Using
            End Using
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim area As RectangleF = e.MarginBounds
            Dim rest As String = mPrintText.Substring(mPrintPos)
            Dim fitted, lines As Integer
            Using fmt As New StringFormat(StringFormat.GenericTypographic)
                fmt.Trimming = StringTrimming.Word
                e.Graphics.MeasureString(rest, Font, area.Size, fmt, fitted, lines)
                If fitted = 0 AndAlso rest.Length > 0 Then fitted = 1
                e.Graphics.DrawString(rest.Substring(0, fitted), Font, Brushes.Black, area, fmt)
            End Using
            mPrintPos += fitted
            e.HasMorePages = mPrintPos < mPrintText.Length
        End Sub
#End Region

    End Class

End Namespace
