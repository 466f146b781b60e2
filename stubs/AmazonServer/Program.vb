' Stand-in for the online product search the program calls (the Product Advertising API, version 2011-08-01,
' SOAP 1.1): a small local server that answers ItemSearch and ItemLookup from a small catalogue file
' (data/catalogue.xml) and serves the cover pictures it names. Requests must carry the signature header the
' program's signing assertion writes (access key, timestamp, HMAC-SHA256 of operation and timestamp) for a key
' pair of the catalogue; otherwise the answer is a SOAP fault, as the real service refuses unsigned calls.
' Usage: AmazonServer.exe [prefix [data folder]]
'   prefix      default http://127.0.0.1:8732/ (the address in the program's .config: <prefix>onca/soap?Service=AWSECommerceService)
'   data folder default: the folder "data" beside the program (catalogue.xml and images/)
' Addresses served: POST .../onca/soap (SOAP), GET /images/<name>.jpg (the cover, 300 x 300),
' GET /images/<name>._SL<n>_.jpg (the cover scaled to n pixels), GET /dp/<ASIN> (a small product page).
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading
Imports System.Xml

Module Program

    Const AwsNs As String = "http://webservices.amazon.com/AWSECommerceService/2011-08-01"
    Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Const SecurityNs As String = "http://security.amazonaws.com/doc/2007-01-01/"
    Const SeitenGroesse As Integer = 10
    Const KleinesBild As Integer = 75
    Const MittleresBild As Integer = 160

    ''' <summary>One CD of the catalogue.</summary>
    Class CD
        Public ASIN, EAN, Binding, Discs, Publisher, ReleaseDate, Genre, Cover, Title As String
        Public Artists As New List(Of String)
        Public Nodes As New List(Of KeyValuePair(Of String, String))
        Public Disc As New List(Of List(Of String))
        ''' <summary>Normalized search texts: everything (keywords), the artists, the title.</summary>
        Public AllText, ArtistText, TitleText As String
    End Class

    ReadOnly Katalog As New List(Of CD)
    ReadOnly Konten As New Dictionary(Of String, String)
    Dim BildOrdner As String
    ReadOnly BildCache As New Dictionary(Of String, Byte())

    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8732/")
        Dim daten As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        KatalogLaden(Path.Combine(daten, "catalogue.xml"))
        BildOrdner = Path.Combine(daten, "images")
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Product search stand-in listening on " & prefix & " (" & Katalog.Count & " CDs)")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Bearbeiten(ctx))
        Loop
    End Sub

#Region " Catalogue "
    Sub KatalogLaden(datei As String)
        Dim doc As New XmlDocument
        doc.Load(datei)
        For Each k As XmlElement In doc.DocumentElement.SelectNodes("Account")
            Konten(k.GetAttribute("AccessKeyId")) = k.GetAttribute("SecretKey")
        Next
        For Each e As XmlElement In doc.DocumentElement.SelectNodes("CD")
            Dim c As New CD With {.ASIN = e.GetAttribute("ASIN"), .EAN = e.GetAttribute("EAN"), .Binding = e.GetAttribute("Binding"),
                .Discs = e.GetAttribute("Discs"), .Publisher = e.GetAttribute("Publisher"), .ReleaseDate = e.GetAttribute("ReleaseDate"),
                .Genre = e.GetAttribute("Genre"), .Cover = e.GetAttribute("Cover"), .Title = e.SelectSingleNode("Title").InnerText}
            For Each a As XmlElement In e.SelectNodes("Artist")
                c.Artists.Add(a.InnerText)
            Next
            For Each b As XmlElement In e.SelectNodes("BrowseNode")
                c.Nodes.Add(New KeyValuePair(Of String, String)(b.GetAttribute("Id"), b.GetAttribute("Name")))
            Next
            For Each d As XmlElement In e.SelectNodes("Disc")
                Dim titel As New List(Of String)
                For Each t As XmlElement In d.SelectNodes("Track")
                    titel.Add(t.InnerText)
                Next
                c.Disc.Add(titel)
            Next
            c.ArtistText = Normal(String.Join(" ", c.Artists))
            c.TitleText = Normal(c.Title)
            c.AllText = String.Join(" ", {c.TitleText, c.ArtistText, Normal(c.Publisher), Normal(c.Genre), c.EAN,
                                        Normal(String.Join(" ", c.Disc.SelectMany(Function(x) x)))})
            Katalog.Add(c)
        Next
    End Sub

    ''' <summary>
    ''' Text as the search compares it: lower case, umlauts spelled out (ä → ae, ß → ss), other accents
    ''' dropped, anything but letters and digits a single space.
    ''' </summary>
    Function Normal(s As String) As String
        s = If(s, "").ToLowerInvariant().Replace("ä", "ae").Replace("ö", "oe").Replace("ü", "ue").Replace("ß", "ss")
        Dim sb As New StringBuilder(" ")
        For Each ch As Char In s.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(ch) = UnicodeCategory.NonSpacingMark Then Continue For
            If Char.IsLetterOrDigit(ch) Then
                sb.Append(ch)
            ElseIf sb(sb.Length - 1) <> " "c Then
                sb.Append(" "c)
            End If
        Next
        Return sb.ToString().TrimEnd() & " "
    End Function

    Function Woerter(s As String) As String()
        Return Normal(s).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' The CDs a search finds: every keyword occurs in the CD's texts (title, artists, tracks, label,
    ''' genre, EAN), the artist words in its artists, the title words in its title. CDs whose title or
    ''' artist hold more of the keywords come first.
    ''' </summary>
    Function Suchen(keywords As String, artist As String, title As String, index As String) As List(Of CD)
        Dim treffer As New List(Of CD)
        ' Here only the music, all and blended indexes can find anything, and any other index
        ' gives an empty result, where the real service searches that index's own products. An
        ' empty SearchIndex is also accepted here, though the real ItemSearch requires one.
        If index <> "" AndAlso Array.IndexOf({"music", "all", "blended"}, index.ToLowerInvariant()) < 0 Then Return treffer
        Dim kw As String() = Woerter(keywords), aw As String() = Woerter(artist), tw As String() = Woerter(title)
        If kw.Length + aw.Length + tw.Length = 0 Then Return treffer
        For Each c As CD In Katalog
            If kw.All(Function(w) c.AllText.Contains(w)) AndAlso aw.All(Function(w) c.ArtistText.Contains(w)) AndAlso tw.All(Function(w) c.TitleText.Contains(w)) Then treffer.Add(c)
        Next
        Return treffer.OrderByDescending(Function(c) kw.Count(Function(w) (c.TitleText & c.ArtistText).Contains(" " & w & " "))).ToList()
    End Function
#End Region

#Region " HTTP "
    Sub Bearbeiten(ctx As HttpListenerContext)
        Try
            Dim pfad As String = ctx.Request.Url.AbsolutePath
            If ctx.Request.HttpMethod = "POST" AndAlso pfad.StartsWith("/onca/soap", StringComparison.OrdinalIgnoreCase) Then
                Soap(ctx)
            ElseIf ctx.Request.HttpMethod = "GET" AndAlso pfad.StartsWith("/images/", StringComparison.OrdinalIgnoreCase) Then
                Bild(ctx, Uri.UnescapeDataString(pfad.Substring(8)))
            ElseIf ctx.Request.HttpMethod = "GET" AndAlso pfad.StartsWith("/dp/", StringComparison.OrdinalIgnoreCase) Then
                Produktseite(ctx, pfad.Substring(4))
            Else
                Senden(ctx, 404, "text/plain", Encoding.UTF8.GetBytes("Not found"))
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
            Try : Senden(ctx, 500, "text/plain", Encoding.UTF8.GetBytes(ex.Message)) : Catch : End Try
        End Try
    End Sub

    Sub Senden(ctx As HttpListenerContext, status As Integer, typ As String, daten As Byte())
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = typ
        ctx.Response.ContentLength64 = daten.Length
        ctx.Response.OutputStream.Write(daten, 0, daten.Length)
        ctx.Response.Close()
    End Sub

    Function Basis(ctx As HttpListenerContext) As String
        Return ctx.Request.Url.GetLeftPart(UriPartial.Authority)
    End Function

    ''' <summary>A cover: the file itself, or "._SL&lt;n&gt;_" before ".jpg" for the cover scaled to n pixels.</summary>
    Sub Bild(ctx As HttpListenerContext, name As String)
        Dim groesse As Integer = 0
        Dim m = RegularExpressions.Regex.Match(name, "^(?<n>[\w\-]+?)(\._SL(?<s>\d{1,4})_)?\.jpg$", RegularExpressions.RegexOptions.IgnoreCase)
        Dim datei As String = If(m.Success, Path.Combine(BildOrdner, m.Groups("n").Value & ".jpg"), "")
        If datei = "" OrElse Not File.Exists(datei) Then
            Senden(ctx, 404, "text/plain", Encoding.UTF8.GetBytes("No such image"))
            Exit Sub
        End If
        If m.Groups("s").Success Then groesse = CInt(m.Groups("s").Value)
        Dim daten As Byte()
        SyncLock BildCache
            If Not BildCache.TryGetValue(name.ToLowerInvariant(), daten) Then
                daten = If(groesse > 0, Skaliert(datei, groesse), File.ReadAllBytes(datei))
                BildCache(name.ToLowerInvariant()) = daten
            End If
        End SyncLock
        Console.WriteLine("GET /images/" & name & " (" & daten.Length & " bytes)")
        Senden(ctx, 200, "image/jpeg", daten)
    End Sub

    Function Skaliert(datei As String, groesse As Integer) As Byte()
        Using quelle As Image = Image.FromFile(datei)
            Dim f As Double = groesse / Math.Max(quelle.Width, quelle.Height)
            Using ziel As New Bitmap(Math.Max(1, CInt(quelle.Width * f)), Math.Max(1, CInt(quelle.Height * f)))
                Using g As Graphics = Graphics.FromImage(ziel)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(quelle, 0, 0, ziel.Width, ziel.Height)
                End Using
                Using ms As New MemoryStream
                    ziel.Save(ms, ImageFormat.Jpeg)
                    Return ms.ToArray()
                End Using
            End Using
        End Using
    End Function

    Function BildMasse(c As CD) As Size
        Try
            Using i As Image = Image.FromFile(Path.Combine(BildOrdner, c.Cover & ".jpg"))
                Return i.Size
            End Using
        Catch ex As Exception
            Return Size.Empty
        End Try
    End Function

    Sub Produktseite(ctx As HttpListenerContext, asin As String)
        Dim c As CD = Katalog.FirstOrDefault(Function(x) x.ASIN = asin)
        If c Is Nothing Then
            Senden(ctx, 404, "text/plain", Encoding.UTF8.GetBytes("No such product"))
            Exit Sub
        End If
        Dim h As Func(Of String, String) = AddressOf WebUtility.HtmlEncode
        Dim sb As New StringBuilder("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & h(c.Title) & "</title></head><body>")
        sb.Append("<h1>" & h(c.Title) & "</h1><p>" & h(String.Join(", ", c.Artists)) & " &middot; " & h(c.Publisher) & " &middot; " & h(c.ReleaseDate) & "</p>")
        If c.Cover <> "" Then sb.Append("<img src=""/images/" & h(c.Cover) & ".jpg"" alt="""">")
        For Each d In c.Disc
            sb.Append("<ol>" & String.Concat(d.Select(Function(t) "<li>" & h(t) & "</li>")) & "</ol>")
        Next
        sb.Append("</body></html>")
        Senden(ctx, 200, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(sb.ToString()))
    End Sub
#End Region

#Region " SOAP "
    Sub Soap(ctx As HttpListenerContext)
        Dim doc As New XmlDocument
        Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            doc.LoadXml(r.ReadToEnd())
        End Using
        Dim ns As New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("s", SoapNs)
        ns.AddNamespace("aws", SecurityNs)
        Dim body As XmlElement = CType(doc.SelectSingleNode("/s:Envelope/s:Body", ns), XmlElement)
        Dim anfrage As XmlElement = If(body Is Nothing, Nothing, body.ChildNodes.OfType(Of XmlElement)().FirstOrDefault())
        If anfrage Is Nothing Then
            Fehler(ctx, "soap:Client", "The message has no body.")
            Exit Sub
        End If
        Dim op As String = anfrage.LocalName
        Dim aktion As String = Trim(If(ctx.Request.Headers("SOAPAction"), "")).Trim(""""c)
        If aktion <> "" AndAlso aktion <> "http://soap.amazon.com/" & op Then
            Fehler(ctx, "soap:Client", "The SOAP action " & aktion & " does not fit the operation " & op & ".")
            Exit Sub
        End If
        Dim pruefung As String = SignaturFehler(doc, ns, op)
        If pruefung <> "" Then
            Console.WriteLine(op & " refused: " & pruefung)
            Fehler(ctx, "aws:Client." & pruefung.Split(":"c)(0), pruefung)
            Exit Sub
        End If
        If anfrage.NamespaceURI <> AwsNs OrElse (op <> "ItemSearch" AndAlso op <> "ItemLookup") Then
            Fehler(ctx, "aws:Client.InvalidOperation", "The operation " & op & " is not offered here.")
            Exit Sub
        End If

        Dim basisUrl As String = Basis(ctx)
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartDocument()
            w.WriteStartElement("soap", "Envelope", SoapNs)
            w.WriteStartElement("soap", "Body", SoapNs)
            w.WriteStartElement(op & "Response", AwsNs)
            w.WriteStartElement("OperationRequest", AwsNs)
            w.WriteElementString("RequestId", AwsNs, Guid.NewGuid().ToString())
            ' The processing time is always the fixed text 0.01, not the time the real service
            ' measures and reports.
            w.WriteElementString("RequestProcessingTime", AwsNs, "0.01")
            w.WriteEndElement()
            Dim gemeinsam As XmlElement = Kind(anfrage, "Shared")
            For Each req As XmlElement In anfrage.ChildNodes.OfType(Of XmlElement)().Where(Function(x) x.LocalName = "Request")
                If op = "ItemSearch" Then
                    ItemSearch(w, req, gemeinsam, basisUrl)
                Else
                    ItemLookup(w, req, gemeinsam, basisUrl)
                End If
            Next
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Senden(ctx, 200, "text/xml; charset=utf-8", ms.ToArray())
    End Sub

    ''' <summary>
    ''' "" when the header holds a known access key, a timestamp within 15 minutes of now and the
    ''' Base64 HMAC-SHA256 of operation and timestamp under that key's secret; else "Code: message".
    ''' </summary>
    Function SignaturFehler(doc As XmlDocument, ns As XmlNamespaceManager, op As String) As String
        Dim kopf = Function(n As String) As String
                       Dim e As XmlNode = doc.SelectSingleNode("/s:Envelope/s:Header/aws:" & n, ns)
                       Return If(e Is Nothing, "", Trim(e.InnerText))
                   End Function
        ' Only key, timestamp and signature are checked here; no AssociateTag is looked for,
        ' whereas the real service also refuses a request that lacks one.
        Dim schluessel As String = kopf("AWSAccessKeyId"), zeit As String = kopf("Timestamp"), signatur As String = kopf("Signature")
        If schluessel = "" Then Return "MissingClientTokenId: Request must contain AWSAccessKeyId."
        If zeit = "" OrElse signatur = "" Then Return "MissingParameters: The request must contain Timestamp and Signature."
        Dim geheim As String = Nothing
        If Not Konten.TryGetValue(schluessel, geheim) Then Return "InvalidClientTokenId: The AWS Access Key Id you provided does not exist in our records."
        Dim wann As Date
        If Not Date.TryParse(zeit, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal Or DateTimeStyles.AssumeUniversal, wann) Then Return "InvalidParameterValue: The Timestamp is not valid."
        If Math.Abs((Date.UtcNow - wann).TotalMinutes) > 15 Then Return "RequestExpired: The request has expired (timestamp " & zeit & ")."
        Dim soll As String
        Using h As New HMACSHA256(Encoding.UTF8.GetBytes(geheim))
            soll = Convert.ToBase64String(h.ComputeHash(Encoding.UTF8.GetBytes(op & zeit)))
        End Using
        If soll <> signatur Then Return "SignatureDoesNotMatch: The request signature we calculated does not match the signature you provided."
        Return ""
    End Function

    Sub Fehler(ctx As HttpListenerContext, code As String, text As String)
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """ xmlns:aws=""" & SecurityNs & """><soap:Body><soap:Fault>" &
            "<faultcode>" & SecurityElement(code) & "</faultcode><faultstring>" & SecurityElement(text) & "</faultstring></soap:Fault></soap:Body></soap:Envelope>"
        Senden(ctx, 500, "text/xml; charset=utf-8", Encoding.UTF8.GetBytes(xml))
    End Sub

    Function SecurityElement(s As String) As String
        Return Global.System.Security.SecurityElement.Escape(s)
    End Function

    Function Kind(e As XmlElement, name As String) As XmlElement
        If e Is Nothing Then Return Nothing
        Return e.ChildNodes.OfType(Of XmlElement)().FirstOrDefault(Function(x) x.LocalName = name)
    End Function

    ''' <summary>The values of a request field, from the request, else from the Shared part.</summary>
    Function Werte(req As XmlElement, gemeinsam As XmlElement, name As String) As String()
        For Each quelle In {req, gemeinsam}
            If quelle Is Nothing Then Continue For
            Dim v As String() = quelle.ChildNodes.OfType(Of XmlElement)().Where(Function(x) x.LocalName = name).Select(Function(x) Trim(x.InnerText)).ToArray()
            If v.Length > 0 Then Return v
        Next
        Return New String() {}
    End Function

    Function Wert(req As XmlElement, gemeinsam As XmlElement, name As String) As String
        Dim v As String() = Werte(req, gemeinsam, name)
        Return If(v.Length > 0, v(0), "")
    End Function

    Sub ItemSearch(w As XmlWriter, req As XmlElement, gemeinsam As XmlElement, basisUrl As String)
        Dim keywords As String = Wert(req, gemeinsam, "Keywords"), artist As String = Wert(req, gemeinsam, "Artist")
        Dim title As String = Wert(req, gemeinsam, "Title"), index As String = Wert(req, gemeinsam, "SearchIndex")
        Dim gruppen As String() = Werte(req, gemeinsam, "ResponseGroup")
        Dim seite As Integer = 1
        Integer.TryParse(Wert(req, gemeinsam, "ItemPage"), seite)
        Dim treffer As List(Of CD) = Suchen(keywords, artist, title, index)
        Dim seiten As Integer = (treffer.Count + SeitenGroesse - 1) \ SeitenGroesse
        Console.WriteLine("ItemSearch keywords='" & keywords & "' artist='" & artist & "' title='" & title & "' page " & seite & " -> " & treffer.Count & " results")

        w.WriteStartElement("Items", AwsNs)
        Echo(w, "ItemSearchRequest", req)
        Dim fehler As String = ""
        If seite < 1 OrElse seite > 10 Then
            fehler = "AWS.ParameterOutOfRange|The value you specified for ItemPage is invalid. Valid values must be between 1 and 10."
        ElseIf treffer.Count = 0 Then
            fehler = "AWS.ECommerceService.NoExactMatches|We did not find any matches for your request."
        End If
        If fehler <> "" Then Fehlermeldung(w, fehler)
        w.WriteEndElement() ' Request
        w.WriteElementString("TotalResults", AwsNs, treffer.Count.ToString())
        w.WriteElementString("TotalPages", AwsNs, seiten.ToString())
        If fehler = "" Then
            For Each c As CD In treffer.Skip((seite - 1) * SeitenGroesse).Take(SeitenGroesse)
                Artikel(w, c, gruppen, basisUrl)
            Next
        End If
        w.WriteEndElement()
    End Sub

    Sub ItemLookup(w As XmlWriter, req As XmlElement, gemeinsam As XmlElement, basisUrl As String)
        Dim idTyp As String = Wert(req, gemeinsam, "IdType")
        If idTyp = "" Then idTyp = "ASIN"
        ' Any number of ids, comma-separated or in repeated ItemId fields, is looked up here,
        ' where the real ItemLookup accepts at most ten per request.
        Dim ids As String() = Werte(req, gemeinsam, "ItemId").SelectMany(Function(x) x.Split(","c)).Select(Function(x) Trim(x)).Where(Function(x) x <> "").ToArray()
        Dim gruppen As String() = Werte(req, gemeinsam, "ResponseGroup")
        Dim gefunden As New List(Of CD), fehlt As New List(Of String)
        For Each id As String In ids
            Dim c As CD = Nothing
            Select Case idTyp.ToUpperInvariant()
                Case "ASIN" : c = Katalog.FirstOrDefault(Function(x) String.Equals(x.ASIN, id, StringComparison.OrdinalIgnoreCase))
                Case "EAN" : c = Katalog.FirstOrDefault(Function(x) x.EAN = id.Replace("-", "").Replace(" ", ""))
                Case "UPC" : c = Katalog.FirstOrDefault(Function(x) x.EAN = "0" & id)
            End Select
            If c Is Nothing Then fehlt.Add(id) Else gefunden.Add(c)
        Next
        Console.WriteLine("ItemLookup " & idTyp & " " & String.Join(",", ids) & " -> " & gefunden.Count & " found")

        w.WriteStartElement("Items", AwsNs)
        Echo(w, "ItemLookupRequest", req)
        If ids.Length = 0 Then Fehlermeldung(w, "AWS.MissingParameters|Your request is missing required parameters. Required parameters include ItemId.")
        For Each id As String In fehlt
            Fehlermeldung(w, "AWS.InvalidParameterValue|" & id & " is not a valid value for ItemId. Please change this value and retry your request.")
        Next
        w.WriteEndElement() ' Request
        For Each c As CD In gefunden
            Artikel(w, c, gruppen, basisUrl)
        Next
        w.WriteEndElement()
    End Sub

    ''' <summary>The Request part of an answer: valid, and the request's fields repeated.</summary>
    Sub Echo(w As XmlWriter, name As String, req As XmlElement)
        w.WriteStartElement("Request", AwsNs)
        w.WriteElementString("IsValid", AwsNs, "True")
        w.WriteStartElement(name, AwsNs)
        For Each e As XmlElement In req.ChildNodes.OfType(Of XmlElement)()
            w.WriteElementString(e.LocalName, AwsNs, e.InnerText)
        Next
        w.WriteEndElement()
    End Sub

    Sub Fehlermeldung(w As XmlWriter, codeUndText As String)
        Dim t As String() = codeUndText.Split({"|"c}, 2)
        w.WriteStartElement("Errors", AwsNs)
        w.WriteStartElement("Error", AwsNs)
        w.WriteElementString("Code", AwsNs, t(0))
        w.WriteElementString("Message", AwsNs, t(1))
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' One item with the parts its response groups ask for: Small (title, artists, binding), Images,
    ''' ItemAttributes, Tracks, BrowseNodes; Medium = Small, ItemAttributes and Images; Large = Medium,
    ''' Tracks and BrowseNodes. No group at all means Small.
    ''' </summary>
    Sub Artikel(w As XmlWriter, c As CD, gruppen As String(), basisUrl As String)
        ' Only Small, Medium, Large, Images, ItemAttributes, Tracks and BrowseNodes have any
        ' effect, and unknown group names are silently ignored. The real service rejects an
        ' unknown response group with an error, and its Medium and Large also bring parts such as
        ' offers and sales rank, which this stub neither expands to nor writes.
        Dim g As New HashSet(Of String)(gruppen.Select(Function(x) x.ToLowerInvariant()))
        If g.Count = 0 Then g.Add("small")
        If g.Contains("large") Then g.UnionWith({"medium", "tracks", "browsenodes"})
        If g.Contains("medium") Then g.UnionWith({"small", "itemattributes", "images"})

        w.WriteStartElement("Item", AwsNs)
        w.WriteElementString("ASIN", AwsNs, c.ASIN)
        ' The detail link points to this server's own /dp page rather than to the real product
        ' page.
        If g.Contains("small") OrElse g.Contains("itemattributes") Then w.WriteElementString("DetailPageURL", AwsNs, basisUrl & "/dp/" & c.ASIN)
        If g.Contains("images") AndAlso c.Cover <> "" Then
            Dim gross As Size = BildMasse(c)
            If Not gross.IsEmpty Then
                BildEintrag(w, "SmallImage", basisUrl & "/images/" & c.Cover & "._SL" & KleinesBild & "_.jpg", gross, KleinesBild)
                BildEintrag(w, "MediumImage", basisUrl & "/images/" & c.Cover & "._SL" & MittleresBild & "_.jpg", gross, MittleresBild)
                BildEintrag(w, "LargeImage", basisUrl & "/images/" & c.Cover & ".jpg", gross, 0)
            End If
        End If
        If g.Contains("small") OrElse g.Contains("itemattributes") Then
            Dim alle As Boolean = g.Contains("itemattributes")
            w.WriteStartElement("ItemAttributes", AwsNs)
            For Each a As String In c.Artists
                w.WriteElementString("Artist", AwsNs, a)
            Next
            If c.Binding <> "" Then w.WriteElementString("Binding", AwsNs, c.Binding)
            If alle Then
                If c.EAN <> "" Then w.WriteElementString("EAN", AwsNs, c.EAN)
                If c.Genre <> "" Then w.WriteElementString("Genre", AwsNs, c.Genre)
                If c.Publisher <> "" Then w.WriteElementString("Label", AwsNs, c.Publisher)
                If c.Discs <> "" Then w.WriteElementString("NumberOfDiscs", AwsNs, c.Discs)
            End If
            ' ProductGroup is always Music, whatever the item, where the real service names each
            ' item's own product group.
            w.WriteElementString("ProductGroup", AwsNs, "Music")
            If alle Then
                If c.Publisher <> "" Then w.WriteElementString("Publisher", AwsNs, c.Publisher)
                If c.ReleaseDate <> "" Then w.WriteElementString("ReleaseDate", AwsNs, c.ReleaseDate)
            End If
            w.WriteElementString("Title", AwsNs, c.Title)
            w.WriteEndElement()
        End If
        If g.Contains("tracks") AndAlso c.Disc.Count > 0 Then
            w.WriteStartElement("Tracks", AwsNs)
            For d As Integer = 0 To c.Disc.Count - 1
                w.WriteStartElement("Disc", AwsNs)
                w.WriteAttributeString("Number", (d + 1).ToString())
                For t As Integer = 0 To c.Disc(d).Count - 1
                    w.WriteStartElement("Track", AwsNs)
                    w.WriteAttributeString("Number", (t + 1).ToString())
                    w.WriteString(c.Disc(d)(t))
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End If
        If g.Contains("browsenodes") AndAlso c.Nodes.Count > 0 Then
            w.WriteStartElement("BrowseNodes", AwsNs)
            For Each n In c.Nodes
                w.WriteStartElement("BrowseNode", AwsNs)
                w.WriteElementString("BrowseNodeId", AwsNs, n.Key)
                w.WriteElementString("Name", AwsNs, n.Value)
                w.WriteEndElement()
            Next
            w.WriteEndElement()
        End If
        w.WriteEndElement()
    End Sub

    ''' <summary>An image entry; groesse 0 is the picture as it is, else scaled so its longer side is groesse.</summary>
    Sub BildEintrag(w As XmlWriter, name As String, url As String, gross As Size, groesse As Integer)
        Dim f As Double = If(groesse = 0, 1.0, groesse / Math.Max(gross.Width, gross.Height))
        w.WriteStartElement(name, AwsNs)
        w.WriteElementString("URL", AwsNs, url)
        For Each m In {New With {.N = "Height", .V = gross.Height}, New With {.N = "Width", .V = gross.Width}}
            w.WriteStartElement(m.N, AwsNs)
            w.WriteAttributeString("Units", "pixels")
            w.WriteString(Math.Max(1, CInt(m.V * f)).ToString())
            w.WriteEndElement()
        Next
        w.WriteEndElement()
    End Sub
#End Region

End Module
