' Part of the stand-in for TX Text Control .NET: reading and writing the document formats for the
' RichTextBox-based TextControl. Reads RTF (hypertext fields, title and page set-up included), .docx
' (the RTF it carries as an alternative-format chunk, else the text of its paragraphs and links) and
' plain text; writes RTF (also for MSWord), .docx (WordprocessingML, carrying the RTF as a chunk) and
' plain text. Word 97-2003 binary files and PDF are not read.
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml

Namespace TXTextControl

    Friend Class LoadedDocument
        Public Rtf As String
        Public Text As String
        Public Title As String = ""
        Public Links As New List(Of HypertextLink)
        Public PageSize As PageSize
        Public PageMargins As PageMargins
    End Class

    Friend NotInheritable Class DocumentFormats

        Private Const RelChunk As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships/aFChunk"
        Private Const NsW As String = "http://schemas.openxmlformats.org/wordprocessingml/2006/main"
        Private Const NsR As String = "http://schemas.openxmlformats.org/officeDocument/2006/relationships"

        Private Sub New()
        End Sub

        ' The code builds paths with backslashes; on Unix they are folder separators too.
        Friend Shared Function NativePath(ByVal p As String) As String
            If p Is Nothing OrElse Path.DirectorySeparatorChar = "\"c Then Return p
            Return p.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

        Private Shared Function Ansi() As Encoding
            Try
                Return Encoding.GetEncoding(1252)
            Catch ex As Exception
                Return Latin1
            End Try
        End Function

        Private Shared Function StartsWith(ByVal data As Byte(), ByVal ParamArray sig() As Byte) As Boolean
            If data.Length < sig.Length Then Return False
            For i As Integer = 0 To sig.Length - 1
                If data(i) <> sig(i) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' The format is chosen from the bytes themselves, and of the StreamType the caller passed
        ''' only PlainText changes anything, whereas TX Text Control reads the data as the stream
        ''' type it is given.
        ''' </summary>
        Friend Shared Function Read(ByVal data As Byte(), ByVal plainTextOnly As Boolean) As LoadedDocument
            If data Is Nothing Then Throw New ArgumentNullException("data", "No document data.")
            If plainTextOnly Then Return New LoadedDocument With {.Text = DecodeText(data)}
            ' Word 97-2003 binary .doc files are refused in this stub, while TX Text Control loads
            ' them.
            If StartsWith(data, &HD0, &HCF, &H11, &HE0) Then
                Throw New NotSupportedException("Word 97-2003 binary documents cannot be read here; RTF, .docx and plain text can.")
            End If
            If StartsWith(data, &H25, &H50, &H44, &H46) Then
                Throw New NotSupportedException("PDF documents cannot be read here; RTF, .docx and plain text can.")
            End If
            If StartsWith(data, &H50, &H4B, 3, 4) Then Return ReadDocx(data)
            Dim head As String = Latin1.GetString(data, 0, Math.Min(data.Length, 16)).TrimStart(ChrW(&HEF), ChrW(&HBB), ChrW(&HBF), " "c, ChrW(13), ChrW(10), ChrW(9))
            If head.StartsWith("{\rtf") Then Return ReadRtf(Latin1.GetString(data))
            Return New LoadedDocument With {.Text = DecodeText(data)}
        End Function

        Private Shared Function DecodeText(ByVal data As Byte()) As String
            If StartsWith(data, &HEF, &HBB, &HBF) Then Return Encoding.UTF8.GetString(data, 3, data.Length - 3)
            If StartsWith(data, &HFF, &HFE) Then Return Encoding.Unicode.GetString(data, 2, data.Length - 2)
            If StartsWith(data, &HFE, &HFF) Then Return Encoding.BigEndianUnicode.GetString(data, 2, data.Length - 2)
            Try
                Return New UTF8Encoding(False, True).GetString(data)
            Catch ex As DecoderFallbackException
                Return Ansi().GetString(data)
            End Try
        End Function

#Region "RTF"
        ''' <summary>Hypertext fields are replaced by their visible result (the rich-text control shows no
        ''' fields) and remembered as links; the title and page set-up are read from the header.</summary>
        Friend Shared Function ReadRtf(ByVal rtf As String) As LoadedDocument
            Dim doc As New LoadedDocument
            Dim infoStart As Integer = rtf.IndexOf("{\info")
            If infoStart >= 0 Then
                Dim infoEnd As Integer = GroupEnd(rtf, infoStart)
                Dim t As Integer = rtf.IndexOf("{\title", infoStart)
                If t >= 0 AndAlso t < infoEnd Then doc.Title = RtfToPlain(rtf.Substring(t + 7, GroupEnd(rtf, t) - t - 7)).Trim()
            End If
            doc.PageSize = New PageSize(TwipsValue(rtf, "paperw", 11906) / 14.4, TwipsValue(rtf, "paperh", 16838) / 14.4)
            doc.PageMargins = New PageMargins(TwipsValue(rtf, "margl", 1800) / 14.4, TwipsValue(rtf, "margt", 1440) / 14.4,
                                              TwipsValue(rtf, "margr", 1800) / 14.4, TwipsValue(rtf, "margb", 1440) / 14.4)
            Dim sb As New StringBuilder()
            Dim pos As Integer = 0
            Do
                ' Each field is replaced by its result text and only a hyperlink target is kept,
                ' so other fields and their codes are lost on load; TX Text Control keeps them as
                ' fields in the document.
                Dim f As Integer = rtf.IndexOf("{\field", pos)
                If f < 0 Then Exit Do
                Dim fEnd As Integer = GroupEnd(rtf, f)
                sb.Append(rtf, pos, f - pos)
                Dim inst As String = SubGroup(rtf, f, fEnd, "\fldinst")
                Dim rslt As String = SubGroup(rtf, f, fEnd, "\fldrslt")
                sb.Append("{").Append(rslt).Append("}")
                Dim m As Match = Regex.Match(RtfToPlain(inst), "HYPERLINK\s+(?:\\l\s+)?""([^""]*)""(?:\s+\\l\s+""([^""]*)"")?", RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim target As String = m.Groups(1).Value
                    If m.Groups(2).Success AndAlso m.Groups(2).Value <> "" Then target &= "#" & m.Groups(2).Value
                    doc.Links.Add(New HypertextLink(RtfToPlain(rslt), target))
                End If
                pos = fEnd + 1
            Loop
            sb.Append(rtf, pos, rtf.Length - pos)
            doc.Rtf = sb.ToString()
            Return doc
        End Function

        Private Shared Function TwipsValue(ByVal rtf As String, ByVal word As String, ByVal fallback As Integer) As Double
            Dim m As Match = Regex.Match(rtf, "\\" & word & "(\d+)")
            Return If(m.Success, CDbl(m.Groups(1).Value), fallback)
        End Function

        ''' <summary>Index of the "}" closing the group opened at start.</summary>
        Friend Shared Function GroupEnd(ByVal rtf As String, ByVal start As Integer) As Integer
            Dim depth As Integer = 0
            Dim i As Integer = start
            While i < rtf.Length
                Dim c As Char = rtf(i)
                If c = "\"c Then
                    i += 1
                ElseIf c = "{"c Then
                    depth += 1
                ElseIf c = "}"c Then
                    depth -= 1
                    If depth = 0 Then Return i
                End If
                i += 1
            End While
            Return rtf.Length - 1
        End Function

        ''' <summary>The inside of the group (within start..stop) that begins with the control word.</summary>
        Private Shared Function SubGroup(ByVal rtf As String, ByVal start As Integer, ByVal [stop] As Integer, ByVal word As String) As String
            Dim w As Integer = rtf.IndexOf(word, start)
            If w < 0 OrElse w > [stop] Then Return ""
            Dim open As Integer = rtf.LastIndexOf("{"c, w)
            Dim close As Integer = GroupEnd(rtf, open)
            Dim inner As Integer = w + word.Length
            Return rtf.Substring(inner, Math.Max(0, close - inner))
        End Function

        ''' <summary>The visible text of an RTF fragment.</summary>
        Friend Shared Function RtfToPlain(ByVal rtf As String) As String
            Dim sb As New StringBuilder()
            Dim enc As Encoding = Ansi()
            Dim i As Integer = 0
            Dim skipDepth As Integer = -1
            Dim depth As Integer = 0
            While i < rtf.Length
                Dim c As Char = rtf(i)
                If c = "{"c Then
                    depth += 1
                    If rtf.Length > i + 2 AndAlso rtf.Substring(i + 1, 2) = "\*" AndAlso skipDepth < 0 Then skipDepth = depth
                    i += 1
                ElseIf c = "}"c Then
                    If depth = skipDepth Then skipDepth = -1
                    depth -= 1
                    i += 1
                ElseIf c = "\"c AndAlso i + 1 < rtf.Length Then
                    Dim n As Char = rtf(i + 1)
                    If n = "'"c AndAlso i + 3 < rtf.Length Then
                        If skipDepth < 0 Then sb.Append(enc.GetString(New Byte() {Convert.ToByte(rtf.Substring(i + 2, 2), 16)}))
                        i += 4
                    ElseIf Not Char.IsLetter(n) Then
                        If skipDepth < 0 AndAlso (n = "\"c OrElse n = "{"c OrElse n = "}"c) Then sb.Append(n)
                        If skipDepth < 0 AndAlso n = "~"c Then sb.Append(" "c)
                        i += 2
                    Else
                        Dim m As Match = Regex.Match(rtf.Substring(i), "^\\([a-zA-Z]+)(-?\d+)? ?")
                        Dim word As String = m.Groups(1).Value
                        i += m.Length
                        If skipDepth < 0 Then
                            Select Case word
                                Case "par", "line" : sb.Append(vbLf)
                                Case "tab" : sb.Append(vbTab)
                                Case "u"
                                    Dim code As Integer = CInt(m.Groups(2).Value)
                                    If code < 0 Then code += 65536
                                    sb.Append(ChrW(code))
                                    If i + 1 < rtf.Length AndAlso rtf(i) = "\"c AndAlso rtf(i + 1) = "'"c Then
                                        i += 4
                                    ElseIf i < rtf.Length AndAlso rtf(i) <> "\"c AndAlso rtf(i) <> "{"c AndAlso rtf(i) <> "}"c Then
                                        i += 1
                                    End If
                            End Select
                        End If
                    End If
                Else
                    If skipDepth < 0 AndAlso c <> ChrW(13) AndAlso c <> ChrW(10) Then sb.Append(c)
                    i += 1
                End If
            End While
            Return sb.ToString()
        End Function

        ''' <summary>Drops a closing \par the text does not have (some rich-text controls write one
        ''' more paragraph mark than their text holds, which would grow the document on every save).</summary>
        Friend Shared Function TrimExtraPar(ByVal rtf As String, ByVal text As String) As String
            Dim pars As Integer = Regex.Matches(rtf, "\\par(?![a-zA-Z])").Count
            Dim breaks As Integer = text.Split(ChrW(10)).Length - 1
            If pars <= breaks Then Return rtf
            Dim last As Match = Regex.Match(rtf, "\\par(?![a-zA-Z])\s*}\s*$")
            If Not last.Success Then Return rtf
            Return rtf.Substring(0, last.Index) & "}"
        End Function

        ''' <summary>The control's RTF with the title and page set-up put into its header.</summary>
        Friend Shared Function WithHeader(ByVal rtf As String, ByVal title As String, ByVal size As PageSize, ByVal margins As PageMargins) As String
            Dim extra As New StringBuilder()
            If Not String.IsNullOrEmpty(title) Then
                extra.Append("{\info{\title ")
                For Each ch As Char In title
                    If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                        extra.Append("\").Append(ch)
                    ElseIf AscW(ch) > 127 Then
                        extra.Append("\u").Append(CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0))).Append("?")
                    Else
                        extra.Append(ch)
                    End If
                Next
                extra.Append("}}")
            End If
            If size IsNot Nothing Then extra.AppendFormat("\paperw{0}\paperh{1}", CInt(size.Width * 14.4), CInt(size.Height * 14.4))
            If margins IsNot Nothing Then extra.AppendFormat("\margl{0}\margr{1}\margt{2}\margb{3}", CInt(margins.Left * 14.4), CInt(margins.Right * 14.4), CInt(margins.Top * 14.4), CInt(margins.Bottom * 14.4))
            If extra.Length = 0 Then Return rtf
            extra.Append(" ")
            ' After the header groups (font, colour and style tables, generator), before the text.
            Dim i As Integer = rtf.IndexOf("{\rtf")
            If i < 0 Then Return rtf
            i += 1 + Regex.Match(rtf.Substring(i + 1), "^\\rtf\d* ?").Length
            Dim insertAt As Integer = -1
            While i < rtf.Length
                Dim c As Char = rtf(i)
                If c = "{"c Then
                    Dim rest As String = rtf.Substring(i, Math.Min(14, rtf.Length - i))
                    If rest.StartsWith("{\fonttbl") OrElse rest.StartsWith("{\colortbl") OrElse rest.StartsWith("{\stylesheet") OrElse rest.StartsWith("{\*") OrElse rest.StartsWith("{\info") Then
                        i = GroupEnd(rtf, i) + 1
                        insertAt = i
                        Continue While
                    End If
                    Exit While
                ElseIf c = "\"c Then
                    Dim m As Match = Regex.Match(rtf.Substring(i, Math.Min(40, rtf.Length - i)), "^\\([a-zA-Z]+)(-?\d+)? ?")
                    If Not m.Success OrElse m.Groups(1).Value = "pard" OrElse m.Groups(1).Value = "viewkind" OrElse m.Groups(1).Value = "sectd" Then Exit While
                    i += m.Length
                    If insertAt >= 0 Then insertAt = i
                ElseIf c = ChrW(13) OrElse c = ChrW(10) Then
                    i += 1
                Else
                    Exit While
                End If
            End While
            If insertAt < 0 Then insertAt = i
            Return rtf.Insert(insertAt, extra.ToString())
        End Function
#End Region

#Region "WordprocessingML (.docx)"
        Private Shared Function ReadDocx(ByVal data As Byte()) As LoadedDocument
            Using za As New ZipArchive(New MemoryStream(data), ZipArchiveMode.Read)
                Dim title As String = ""
                Dim core As ZipArchiveEntry = za.GetEntry("docProps/core.xml")
                If core IsNot Nothing Then
                    Dim cx As New XmlDocument()
                    Using s As Stream = core.Open()
                        cx.Load(s)
                    End Using
                    Dim t As XmlNodeList = cx.GetElementsByTagName("title", "http://purl.org/dc/elements/1.1/")
                    If t.Count > 0 Then title = t(0).InnerText
                End If
                Dim rels As New Dictionary(Of String, XmlElement)
                Dim relEntry As ZipArchiveEntry = za.GetEntry("word/_rels/document.xml.rels")
                If relEntry IsNot Nothing Then
                    Dim rx As New XmlDocument()
                    Using s As Stream = relEntry.Open()
                        rx.Load(s)
                    End Using
                    For Each r As XmlElement In rx.GetElementsByTagName("Relationship")
                        rels(r.GetAttribute("Id")) = r
                    Next
                End If
                Dim docEntry As ZipArchiveEntry = za.GetEntry("word/document.xml")
                If docEntry Is Nothing Then Throw New InvalidDataException("The .docx file has no word/document.xml.")
                Dim dx As New XmlDocument()
                Using s As Stream = docEntry.Open()
                    dx.Load(s)
                End Using
                Dim body As XmlNodeList = dx.GetElementsByTagName("body", NsW)
                ' A document that is one RTF chunk (as this control writes it) is read as that RTF.
                Dim chunks As XmlNodeList = dx.GetElementsByTagName("altChunk", NsW)
                If chunks.Count = 1 AndAlso dx.GetElementsByTagName("t", NsW).Count = 0 Then
                    Dim id As String = CType(chunks(0), XmlElement).GetAttribute("id", NsR)
                    If rels.ContainsKey(id) Then
                        Dim target As String = rels(id).GetAttribute("Target").TrimStart("/"c)
                        If Not target.StartsWith("word/") Then target = "word/" & target
                        Dim ce As ZipArchiveEntry = za.GetEntry(target)
                        If ce IsNot Nothing Then
                            Using ms As New MemoryStream()
                                Using s As Stream = ce.Open()
                                    s.CopyTo(ms)
                                End Using
                                Dim d As LoadedDocument = ReadRtf(Latin1.GetString(ms.ToArray()))
                                If d.Title = "" Then d.Title = title
                                Return d
                            End Using
                        End If
                    End If
                End If
                ' Without the single RTF chunk only the text and the links are taken, so the
                ' formatting, tables and pictures of an ordinary .docx are dropped, unlike TX Text
                ' Control, which imports them.
                Dim doc As New LoadedDocument With {.Title = title}
                Dim sb As New StringBuilder()
                If body.Count > 0 Then AppendText(CType(body(0), XmlElement), sb, doc, rels)
                doc.Text = sb.ToString().TrimEnd(ChrW(10))
                Return doc
            End Using
        End Function

        Private Shared Sub AppendText(ByVal el As XmlElement, ByVal sb As StringBuilder, ByVal doc As LoadedDocument, ByVal rels As Dictionary(Of String, XmlElement))
            For Each n As XmlNode In el.ChildNodes
                Dim c As XmlElement = TryCast(n, XmlElement)
                If c Is Nothing OrElse c.NamespaceURI <> NsW Then Continue For
                Select Case c.LocalName
                    Case "t" : sb.Append(c.InnerText)
                    Case "tab" : sb.Append(vbTab)
                    Case "br", "cr" : sb.Append(vbLf)
                    Case "hyperlink"
                        Dim linkText As New StringBuilder()
                        AppendText(c, linkText, doc, rels)
                        Dim target As String = c.GetAttribute("anchor", NsW)
                        Dim id As String = c.GetAttribute("id", NsR)
                        If id <> "" AndAlso rels.ContainsKey(id) Then target = rels(id).GetAttribute("Target")
                        doc.Links.Add(New HypertextLink(linkText.ToString(), target))
                        sb.Append(linkText.ToString())
                    Case "p"
                        AppendText(c, sb, doc, rels)
                        sb.Append(vbLf)
                    Case "pPr", "rPr", "sectPr", "instrText", "delText" ' formatting and hidden text
                    Case Else
                        AppendText(c, sb, doc, rels)
                End Select
            Next
        End Sub

        ''' <summary>A .docx whose body is the control's RTF as an alternative-format chunk, with the
        ''' title in the core properties and the page set-up in the section properties.</summary>
        Friend Shared Function WriteDocx(ByVal rtf As String, ByVal title As String, ByVal size As PageSize, ByVal margins As PageMargins) As Byte()
            ' The .docx written here holds the RTF as one altChunk instead of native
            ' WordprocessingML paragraphs, unlike the .docx TX Text Control writes. Word converts
            ' the chunk when it opens the file, but a reader without altChunk support sees an
            ' empty body.
            Dim sect As String = ""
            If size IsNot Nothing Then sect &= String.Format("<w:pgSz w:w=""{0}"" w:h=""{1}""/>", CInt(size.Width * 14.4), CInt(size.Height * 14.4))
            If margins IsNot Nothing Then sect &= String.Format("<w:pgMar w:top=""{0}"" w:right=""{1}"" w:bottom=""{2}"" w:left=""{3}"" w:header=""708"" w:footer=""708"" w:gutter=""0""/>",
                                                               CInt(margins.Top * 14.4), CInt(margins.Right * 14.4), CInt(margins.Bottom * 14.4), CInt(margins.Left * 14.4))
            Dim parts As New List(Of KeyValuePair(Of String, String)) From {
                New KeyValuePair(Of String, String)("[Content_Types].xml",
                    "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
                    "<Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types"">" &
                    "<Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/>" &
                    "<Default Extension=""xml"" ContentType=""application/xml""/>" &
                    "<Default Extension=""rtf"" ContentType=""application/rtf""/>" &
                    "<Override PartName=""/word/document.xml"" ContentType=""application/vnd.openxmlformats-officedocument.wordprocessingml.document.main+xml""/>" &
                    "<Override PartName=""/docProps/core.xml"" ContentType=""application/vnd.openxmlformats-package.core-properties+xml""/>" &
                    "</Types>"),
                New KeyValuePair(Of String, String)("_rels/.rels",
                    "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
                    "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" &
                    "<Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""word/document.xml""/>" &
                    "<Relationship Id=""rId2"" Type=""http://schemas.openxmlformats.org/package/2006/relationships/metadata/core-properties"" Target=""docProps/core.xml""/>" &
                    "</Relationships>"),
                New KeyValuePair(Of String, String)("docProps/core.xml",
                    "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
                    "<cp:coreProperties xmlns:cp=""http://schemas.openxmlformats.org/package/2006/metadata/core-properties"" xmlns:dc=""http://purl.org/dc/elements/1.1/"">" &
                    "<dc:title>" & SecurityElementEscape(title) & "</dc:title></cp:coreProperties>"),
                New KeyValuePair(Of String, String)("word/_rels/document.xml.rels",
                    "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
                    "<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" &
                    "<Relationship Id=""rIdChunk1"" Type=""" & RelChunk & """ Target=""chunk1.rtf""/>" &
                    "</Relationships>"),
                New KeyValuePair(Of String, String)("word/document.xml",
                    "<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?>" &
                    "<w:document xmlns:w=""" & NsW & """ xmlns:r=""" & NsR & """><w:body>" &
                    "<w:altChunk r:id=""rIdChunk1""/><w:sectPr>" & sect & "</w:sectPr></w:body></w:document>")
            }
            Using ms As New MemoryStream()
                Using za As New ZipArchive(ms, ZipArchiveMode.Create, True)
                    For Each p As KeyValuePair(Of String, String) In parts
                        Using w As New StreamWriter(za.CreateEntry(p.Key).Open(), New UTF8Encoding(False))
                            w.Write(p.Value)
                        End Using
                    Next
                    Using s As Stream = za.CreateEntry("word/chunk1.rtf").Open()
                        Dim b As Byte() = Latin1.GetBytes(rtf)
                        s.Write(b, 0, b.Length)
                    End Using
                End Using
                Return ms.ToArray()
            End Using
        End Function

        Private Shared Function SecurityElementEscape(ByVal s As String) As String
            Return System.Security.SecurityElement.Escape(If(s, ""))
        End Function
#End Region

    End Class

End Namespace
