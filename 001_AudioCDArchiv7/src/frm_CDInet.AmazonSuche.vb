' Runs a keyword search for music CDs against the Amazon product API, turns each returned item
' into a cached search result with a small cover thumbnail, and lists the collected hits in a tile
' ListView. SucheErsteSeite fetches page one and may switch to another regional endpoint on
' failure or when nothing usable came back, then calls SucheSeite for each further page; both hand
' every item to ZeileAufbereiten. ZeileAufbereiten filters items, writes accepted ones as XML via
' Save_ResultXML and appends a "¦"-separated line to Arr_Treffer, which
' AufgelisteteTrefferinsListview later turns into ListView rows starting from LastTrefferCount.
' The SucheAbbrechen flag, set by the cancel button, is polled after each item and each page to
' stop the loops.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Threading
Imports DevComponents.DotNetBar

Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "CD Suche "

#Region "CD Suche - Amazon"
    ''' <summary>
    ''' Die Ergebnisse der Amazon API - Suche anzeigen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AufgelisteteTrefferinsListview()
        Dim tmpArr() As String
        Dim isFirstRun As Boolean
        Dim j As Integer
        Dim TrackInfo As String
        ' Only entries added to Arr_Treffer since the last call are processed; LastTrefferCount
        ' remembers how many were already shown, so repeated calls append rows instead of
        ' rebuilding the list, and nothing is added when no new hits arrived.
        If Arr_Treffer.Count > LastTrefferCount Then
            ' Captured before rows are added, so the first item is auto-selected only when the
            ' list started empty.
            isFirstRun = (ListView1.Items.Count = 0)
            j = LastTrefferCount
            LastTrefferCount = Arr_Treffer.Count
            lbl_Statusinfo.Text = Format(LastTrefferCount, "") & " " & GB_Helper.LangTxt(1685)
            ' BeginUpdate and EndUpdate suspend redrawing while a batch of rows is added.
            ListView1.BeginUpdate()
            For j = j To Arr_Treffer.Count - 1
                tmpArr = Nothing
                Try
                    ' Fields follow the layout written in ZeileAufbereiten: 0 ASIN, 1 thumbnail
                    ' path, 2 album, 3 artist, 4 track count, 5 genre, 6 title preview.
                    tmpArr = Split(Arr_Treffer(j), "¦")
                Catch ex As Exception

                End Try

                If Not tmpArr Is Nothing Then
                    ' Lines with fewer than seven fields are skipped silently.
                    If tmpArr.Length >= 7 Then
                        Try
                            ImageList1.Images.Add(tmpArr(0), Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(tmpArr(1)))).Clone) ' read through a stream: the picture library of some platforms takes no "\" paths
                            Dim ResultLVI As ListViewItem = New ListViewItem
                            With ResultLVI
                                ' The ASIN serves as row name and as image key, linking the row to
                                ' the thumbnail just added to ImageList1; an unreadable thumbnail
                                ' file throws and drops the whole row.
                                .Name = tmpArr(0)
                                .ImageKey = tmpArr(0)
                                ' Tag keeps fields 2 to 6 in the same "¦" layout for later use by
                                ' the form.
                                .Tag = tmpArr(2) & "¦" & tmpArr(3) & "¦" & tmpArr(4) & "¦" & tmpArr(5) & "¦" & tmpArr(6)
                                .Text = tmpArr(2) & " - " & tmpArr(3)
                                ' Example: fields "12" and "Rock" with preview "A, B" give "12 "
                                ' plus text 1496, then ", Rock", a line break and "A, B"; with an
                                ' empty genre the ", Rock" part is left out.
                                TrackInfo = tmpArr(4) & " " & GB_Helper.LangTxt(1496)
                                If tmpArr(5) <> "" Then
                                    TrackInfo = TrackInfo & ", " & tmpArr(5)
                                End If
                                TrackInfo = TrackInfo & vbNewLine & tmpArr(6)
                                .SubItems.Add(TrackInfo)
                            End With
                            ListView1.Items.Add(ResultLVI)

                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
            ListView1.EndUpdate()
            If isFirstRun And ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
            GC.Collect()
        End If
        ' The cursor is set to AppStarting on every call, whether or not rows were added.
        Me.Cursor = Cursors.AppStarting
    End Sub
    ''' <summary>
    ''' Den Thread CDInetThread abbrechen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_SucheAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btn_SucheAbbrechen.Click
        ' Only sets the flag; the item and page loops in SucheErsteSeite and SucheSeite check it
        ' after each item or page, so cancellation takes effect at the next check rather than at
        ' once.
        SucheAbbrechen = True
        btn_SucheAbbrechen.Enabled = False
        ' DoEvents lets pending window messages run so the disabled button repaints.
        My.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Eine CD-Titel-Suche starten
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SucheErsteSeite()
        Dim suchdomain As String
        Dim SuchFehler As Boolean
        Dim debugauswertung As String

        Dim aitem As AmazonProductAdvtApi.Item()
        Dim Req As AmazonProductAdvtApi.ItemSearchRequest = New AmazonProductAdvtApi.ItemSearchRequest
        Dim Resp As AmazonProductAdvtApi.ItemSearchResponse
        Dim mIse As AmazonProductAdvtApi.ItemSearch = New AmazonProductAdvtApi.ItemSearch
        Dim TmpGrp() As String
        Dim FehlerInfo As Double
        Dim FehlerGemeldet As Boolean

        ' The signing object is kept in the shared Hmac field because SucheSeite reuses it for
        ' later pages, so this method must run before any SucheSeite call.
        Hmac = New AmazonProductAdvtApi.AmazonHmacAssertion("<AWS_ACCESS_KEY_ID>", "<AWS_SECRET_KEY>")

        ' Counts items accepted by ZeileAufbereiten during this search; it decides below whether
        ' another endpoint is tried.
        SaubereTreffer = 0
        ' Page one of the "Music" index with the "Large" response group, which carries the
        ' attributes, tracks, images and browse nodes that ZeileAufbereiten reads.
        With Req
            .Keywords = sKw
            .ItemPage = 1
            ReDim TmpGrp(0)
            TmpGrp(0) = "Large"
            .ResponseGroup = TmpGrp
            .SearchIndex = "Music"
        End With

        With mIse
            ReDim .Request(0)
            .Request(0) = Req
            .SubscriptionId = "<AWS_SUBSCRIPTION_ID>"
            .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
            .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
        End With
        AmazonApi.SetPolicy(Hmac.Policy())
        Resp = Nothing
        aitem = Nothing
        suchdomain = "de"
        Do
            AmazonApi.Destination = WP.Amazon_Adresse(suchdomain)
            ' Stored so that SucheSeite fetches the following pages from the same endpoint that
            ' answered page one.
            currSuchDomain = suchdomain
            debugauswertung = GB_Helper.Product.Name & ", " & GB_Helper.Product.Version & vbNewLine & vbNewLine & "+++ CD aus Internet auswählen +++" & vbNewLine & vbNewLine
            SuchFehler = False
            FehlerInfo = 0
            FehlerGemeldet = False

            Try
                Resp = AmazonApi.ItemSearch(mIse)

            Catch ex As Exception
                Console.WriteLine(ex.Message)
                ' On a failed request the endpoint is switched and the request retried: co.uk and
                ' de go to com, fr and ca go to de, any other value including com ends the search.
                ' Starting at "de", a failure there leads to "com", and a failure at "com" ends
                ' the loop.
                Select Case suchdomain
                    Case "co.uk"
                        suchdomain = "com"
                    Case "fr"
                        suchdomain = "de"
                    Case "ca"
                        suchdomain = "de"
                    Case "de"
                        suchdomain = "com"
                    Case Else
                        Exit Do
                End Select
                Continue Do
            End Try


            ' The report mail is sent at most once per session because
            ' SessionAmazonSuchreoutienenFehlerGemeldet stays set afterwards; errors while sending
            ' are ignored.
            If SuchFehler And Not FehlerGemeldet And Not SessionAmazonSuchreoutienenFehlerGemeldet Then
                Try
                    GB_Helper.GBInet.SendMail("service@shop.example", "info@shop.example", "service@shop.example", "<SMTP_PASSWORD>", "Amazon AWSE Suchroutine: Fehler", debugauswertung, "", "", False, "", "shop.example", 25, "", 5, False)
                Catch ex As Exception
                End Try
                SessionAmazonSuchreoutienenFehlerGemeldet = True
            End If

            Try
                ' A response without an item list throws here and is swallowed, leaving aitem
                ' unchanged.
                aitem = Resp.Items(0).Item
            Catch ex As Exception
            End Try

            ' Without items the defaults of one page and zero results hold, so the page loop below
            ' does not run.
            GesamtSeiten = 1
            TrefferGesamt = 0
            If Not aitem Is Nothing Then
                GesamtSeiten = Resp.Items(0).TotalPages
                TrefferGesamt = Resp.Items(0).TotalResults
            End If

            AktuelleSeite = 1
            If Not aitem Is Nothing Then
                For j As Integer = 0 To aitem.Length - 1
                    ZeileAufbereiten(aitem(j))
                    If SucheAbbrechen Then Exit For
                Next j
            End If

            If Not SucheAbbrechen Then
                ' Pages 2 to TotalPages are fetched one by one through SucheSeite; with TotalPages
                ' 3, pages 2 and 3 follow, each checked against SucheAbbrechen afterwards.
                If GesamtSeiten > 1 Then
                    For xseite As Integer = 2 To GesamtSeiten
                        SucheSeite(xseite)
                        If SucheAbbrechen Then Exit For
                    Next
                End If
            End If
            If SucheAbbrechen Then Exit Do
            ' A single retry on "com" happens only when "de" answered but yielded no accepted
            ' items; any other outcome, including zero hits on "com", ends the loop.
            If SaubereTreffer = 0 And suchdomain = "de" Then
                suchdomain = "com"
            Else
                Exit Do
            End If
        Loop


        ' Cleared on every exit from the loop, including cancellation.
        SucheLaeuft = False

    End Sub
    ''' <summary>
    ''' CD-Titelsuche in Folgeseite starten
    ''' </summary>
    ''' <param name="Seite"></param>
    ''' <remarks></remarks>
    Private Sub SucheSeite(ByVal Seite As Integer)
        Dim aitem As AmazonProductAdvtApi.Item()
        Dim req As AmazonProductAdvtApi.ItemSearchRequest = New AmazonProductAdvtApi.ItemSearchRequest
        Dim resp As AmazonProductAdvtApi.ItemSearchResponse
        Dim mIse As AmazonProductAdvtApi.ItemSearch = New AmazonProductAdvtApi.ItemSearch
        Dim tmpGrp As String()
        ' Same request as page one except ItemPage; the Hmac and currSuchDomain values set by
        ' SucheErsteSeite must already be in place.
        With req
            .Keywords = sKw
            .ItemPage = Seite
            ReDim tmpGrp(0)
            tmpGrp(0) = "Large"
            .ResponseGroup = tmpGrp
            .SearchIndex = "Music"
        End With
        With mIse
            ReDim .Request(0)
            .Request(0) = req
            .SubscriptionId = "<AWS_SUBSCRIPTION_ID>"
            .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
            .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
        End With
        AmazonApi.SetPolicy(Hmac.Policy())



        resp = Nothing
        aitem = Nothing

        AmazonApi.Destination = WP.Amazon_Adresse(currSuchDomain)

        ' A failed request is swallowed; resp stays Nothing, the next step throws and is swallowed
        ' too, and the page contributes no items.
        Try
            resp = AmazonApi.ItemSearch(mIse)

        Catch ex As Exception

        End Try

        Try
            aitem = resp.Items(0).Item
        Catch ex As Exception

        End Try
        ' AktuelleSeite is set even when the page brought no items.
        AktuelleSeite = Seite
        If Not aitem Is Nothing Then
            For j As Integer = 0 To aitem.Length - 1
                ZeileAufbereiten(aitem(j))
                If SucheAbbrechen Then Exit For
            Next j
        End If
    End Sub

    ''' <summary>
    ''' Joins the array with ", ", e.g. {"A", "B", "C"} gives "A, B, C"; Nothing or an empty array
    ''' gives an empty string, and an exception while joining returns what was built so far.
    ''' </summary>
    Private Function ArrayToSingleString(ByVal theArray() As String) As String
        Dim s2 As String = ""                 '' String used to produce output.
        If Not theArray Is Nothing Then
            Try
                For z As Integer = LBound(theArray) To UBound(theArray)
                    If z = LBound(theArray) Then
                        s2 = theArray(z)
                    Else
                        s2 = s2 & ", " & theArray(z)
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        Return s2
    End Function
    Private Sub ZeileAufbereiten(ByVal aitem As AmazonProductAdvtApi.Item)
        Dim tmpAdresse As String
        ' Thumbnails are cached in a "Coversuggestion" subfolder of CacheOrdner, created on first
        ' use.
        Dim Cache As String = CacheOrdner & "Coversuggestion\"

        If Not IO.Directory.Exists(Cache) Then GB_Helper.GBFF.MakeDir(Cache)

        Dim AllOK As Boolean = True
        ' An item is considered only if it has an ASIN, item attributes and a first disc with at
        ' least one track; otherwise it is dropped without a result.
        If Not aitem.ASIN = "" Then
            If Not aitem.ItemAttributes Is Nothing Then
                If Not aitem.Tracks Is Nothing Then
                    If aitem.Tracks(0).Track.Length > 0 Then
                        tmpAdresse = ""
                        Dim theDisk As GB_Internet.FreeDB_SearchResult
                        theDisk = New GB_Internet.FreeDB_SearchResult

                        theDisk.Amazon_ASIN = aitem.ASIN
                        theDisk.DiscID = ""
                        theDisk.DiskAlbumName = aitem.ItemAttributes.Title
                        theDisk.DiskArtist = ArrayToSingleString(aitem.ItemAttributes.Artist)
                        ' "Various" is removed from the artist regardless of case, so compilations
                        ' end up with an empty or shortened artist.
                        theDisk.DiskArtist = WP.ReplaceIgnoreCase(theDisk.DiskArtist, "Various", "")
                        theDisk.LargeImageUrl = ""
                        theDisk.FreedbGenre = aitem.ItemAttributes.Genre

                        ' When the item carries no genre, a browse node whose id has at least six
                        ' digits and starts with "26487" supplies the name; if several match, the
                        ' last one wins.
                        If theDisk.FreedbGenre = "" Then
                            If Not aitem.BrowseNodes Is Nothing Then
                                Dim b As Integer
                                For b = 0 To UBound(aitem.BrowseNodes.BrowseNode)
                                    If Len(aitem.BrowseNodes.BrowseNode(b).BrowseNodeId.ToString) >= 6 Then
                                        If Strings.Left(aitem.BrowseNodes.BrowseNode(b).BrowseNodeId.ToString, 5) = "26487" Then
                                            Try
                                                theDisk.FreedbGenre = aitem.BrowseNodes.BrowseNode(b).Name
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' The cover URL falls back from large to medium to small image; an item
                        ' with no image URL at all is rejected further down.
                        If Not aitem.LargeImage Is Nothing Then theDisk.LargeImageUrl = aitem.LargeImage.URL.ToString
                        If theDisk.LargeImageUrl = "" Then
                            If Not aitem.MediumImage Is Nothing Then theDisk.LargeImageUrl = aitem.MediumImage.URL
                        End If
                        If theDisk.LargeImageUrl = "" Then
                            If Not aitem.SmallImage Is Nothing Then theDisk.LargeImageUrl = aitem.SmallImage.URL
                        End If

                        theDisk.Year = ""

                        Try
                            ' A release date that cannot be parsed leaves the year empty.
                            theDisk.Year = Format(CDate(aitem.ItemAttributes.ReleaseDate), "yyyy")
                        Catch ex As Exception

                        End Try

                        theDisk.TrackCount = aitem.Tracks(0).Track.Length
                        ' The track array gets Length+1 slots and is filled from index 1, so slot
                        ' 0 stays unused and Track(1) is the first track.
                        ReDim theDisk.Track(aitem.Tracks(0).Track.Length)

                        For c As Integer = 0 To aitem.Tracks(0).Track.Length - 1
                            With theDisk.Track(c + 1)
                                .Number = Val(aitem.Tracks(0).Track(c).Number)
                                .Duration = 0
                                .Artist = ""
                                ' Titles containing " / " or " - " are split into artist and
                                ' title; BekannteBandsSSersetzen runs before splitting and
                                ' BekannteBandsRestore afterwards on the artist part, and "-" wins
                                ' over "/" when both occur.
                                If aitem.Tracks(0).Track(c).Value.Contains(" / ") Or aitem.Tracks(0).Track(c).Value.Contains(" - ") Then

                                    Dim tmpTitel As String = aitem.Tracks(0).Track(c).Value
                                    Dim tmpChar As String
                                    Dim abc() As String
                                    tmpTitel = GB_Helper.GBInet.BekannteBandsSSersetzen(tmpTitel)
                                    tmpChar = ""
                                    If tmpTitel.Contains("/") Then
                                        tmpChar = "/"
                                    End If

                                    If tmpTitel.Contains("-") Then
                                        tmpChar = "-"
                                    End If

                                    abc = New String() {}
                                    If Not tmpChar = "" Then
                                        abc = Split(tmpTitel, tmpChar)

                                        ' A single part is kept as the title with an empty artist.
                                        If UBound(abc) = 0 Then
                                            ReDim Preserve abc(1)
                                            abc(1) = abc(0)
                                            abc(0) = ""
                                        End If
                                        abc(0) = GB_Helper.GBInet.BekannteBandsRestore(abc(0))
                                    Else
                                        ReDim abc(1)
                                        abc(0) = ""
                                        abc(1) = GB_Helper.GBInet.BekannteBandsRestore(tmpTitel)
                                    End If

                                    .Artist = Trim(abc(0))
                                    .Title = Trim(abc(1))
                                    ' Parts beyond the second are appended with "/" and not
                                    ' trimmed, whichever separator was used: "Artist - Song -
                                    ' Live" gives artist "Artist" and title "Song/ Live".
                                    For d As Integer = 2 To UBound(abc)
                                        .Title = .Title + "/" + abc(d)
                                    Next

                                Else
                                    .Title = aitem.Tracks(0).Track(c).Value
                                End If

                                ' AllTrackTitles gathers every title, each prefixed with "| ", for
                                ' the keyword check below.
                                theDisk.AllTrackTitles = theDisk.AllTrackTitles + "| " + .Title
                            End With
                        Next
                        With theDisk
                            .EAN = aitem.ItemAttributes.EAN
                            .MediaType = aitem.ItemAttributes.Binding
                            .NumberOfDiscs = aitem.ItemAttributes.NumberOfDiscs
                            .Publisher = aitem.ItemAttributes.Publisher
                        End With

                        Dim KeineSuchwortetreffer As Boolean
                        Dim aB As Integer
                        KeineSuchwortetreffer = True
                        ' The item is kept only if at least one non-blank word from SW occurs in
                        ' the combined track titles, album, artist, EAN and publisher; both sides
                        ' are lowercased and passed through AllowedChars with the same character
                        ' list, so they are compared in the same reduced form. If SW holds only
                        ' blank words, the item is rejected.
                        For aB = 0 To UBound(SW)
                            If Not Trim(SW(aB)) = "" Then
                                If InStr(GB_Helper.GBFunc.AllowedChars(LCase(theDisk.AllTrackTitles + theDisk.DiskAlbumName + theDisk.DiskArtist + theDisk.EAN + theDisk.Publisher), "0123456789qwertzuiopasdfghjklyxcvbnm"), GB_Helper.GBFunc.AllowedChars(LCase(SW(aB)), "0123456789qwertzuiopasdfghjklyxcvbnm")) > 0 Then
                                    KeineSuchwortetreffer = False
                                    Exit For
                                End If
                            End If
                        Next
                        If KeineSuchwortetreffer = True Then
                            AllOK = False
                        End If

                        If theDisk.LargeImageUrl = "" Then
                            AllOK = False
                        End If

                        If AllOK Then
                            ' A thumbnail is made only from a small image whose URL ends in
                            ' ".jpg"; otherwise tmpAdresse stays empty and the item is rejected by
                            ' the empty-path check below.
                            If Not aitem.SmallImage Is Nothing Then
                                If LCase(Strings.Right(aitem.SmallImage.URL.ToString, 4)) = ".jpg" Then
                                    tmpAdresse = Cache & GB_Helper.GBFF.FilenameOnly(aitem.SmallImage.URL, False)
                                    ' A thumbnail already cached under the same file name is
                                    ' reused without downloading.
                                    If Not IO.File.Exists(tmpAdresse) Then
                                        Dim tmpDFile As String
                                        tmpDFile = GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(aitem.SmallImage.URL.ToString, False)
                                        ' The download target is registered in tmpCleanUpFilesArr
                                        ' before the download starts.
                                        tmpCleanUpFilesArr.Add(tmpDFile)
                                        Try
                                            ' Download with a 5000 ms timeout, overwriting an
                                            ' existing file.
                                            My.Computer.Network.DownloadFile(aitem.SmallImage.URL, tmpDFile, "", "", False, 5000, True)
                                            If IO.File.Exists(tmpDFile) Then
                                                If WP.StandardBildResize_b(tmpDFile, tmpDFile, 50, 50, 92) = False Then
                                                    tmpAdresse = ""
                                                Else
                                                    ' The resized image is centred on a white 50x50
                                                    ' canvas; an image reduced to 50x38 is drawn at x 0,
                                                    ' y 6, leaving white bands above and below.
                                                    Dim bmp As New Bitmap(50, 50, PixelFormat.Format32bppPArgb)
                                                    bmp.MakeTransparent()
                                                    Dim grfx As Graphics = Graphics.FromImage(bmp)
                                                    Dim myImage As Image
                                                    myImage = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(tmpDFile)))
                                                    grfx.FillRectangle(Brushes.White, 0, 0, 50, 50)
                                                    grfx.DrawImage(myImage, ((50 - myImage.PhysicalDimension.Width) / 2), ((50 - myImage.PhysicalDimension.Height) / 2), myImage.PhysicalDimension.Width, myImage.PhysicalDimension.Height)
                                                    Using fs As New IO.FileStream(tmpDFile & ".bmp", IO.FileMode.Create)
                                                        bmp.Save(fs, ImageFormat.Bmp)
                                                    End Using
                                                    ' The padded bitmap is written to the cache path
                                                    ' tmpAdresse by the resize helper with zero target
                                                    ' size.
                                                    WP.StandardBildResize_b(tmpDFile & ".bmp", tmpAdresse, 0, 0, 92)
                                                End If
                                            End If
                                        Catch ex As Exception
                                            ' Any failure in download or conversion rejects the
                                            ' item.
                                            tmpAdresse = ""
                                            AllOK = False
                                        End Try
                                        ' Both temporary files are deleted whether conversion
                                        ' succeeded or not; failed deletes are ignored.
                                        Try
                                            IO.File.Delete(tmpDFile)
                                        Catch ex As Exception

                                        End Try
                                        Try
                                            IO.File.Delete(tmpDFile & ".bmp")
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If

                            Else
                                AllOK = False
                            End If
                        End If


                        If tmpAdresse = "" Then
                            AllOK = False
                        End If

                        If AllOK Then
                            Dim tmpIndex As Integer
                            Dim t1 As String
                            Dim abc As Integer

                            ' Arr_ListedASINs holds each ASIN once across all pages and both
                            ' endpoints, so a repeated item is dropped.
                            tmpIndex = Arr_ListedASINs.IndexOf(theDisk.Amazon_ASIN)
                            If tmpIndex = -1 Then
                                ' The row is listed only if the XML cache file already exists or
                                ' could be written.
                                If Save_ResultXML(GB_Helper.GBFF.ErstellDateiname(theDisk.Amazon_ASIN, 61, False, False, False), theDisk) Then
                                    t1 = theDisk.Track(1).Title
                                    ' The preview holds the first title plus up to three more;
                                    ' after the fourth title ", ..." is appended, so six tracks
                                    ' give "T1, T2, T3, T4, ..." and three tracks give "T1, T2,
                                    ' T3".
                                    For abc = 2 To UBound(theDisk.Track)
                                        t1 = t1 & ", " & theDisk.Track(abc).Title
                                        If abc > 3 Then
                                            t1 = t1 & ", ..."
                                            Exit For
                                        End If
                                    Next
                                    Arr_ListedASINs.Add(theDisk.Amazon_ASIN)
                                    ' Field order must match what AufgelisteteTrefferinsListview
                                    ' reads back by index.
                                    Arr_Treffer.Add(theDisk.Amazon_ASIN & "¦" & tmpAdresse & "¦" & theDisk.DiskAlbumName & "¦" & theDisk.DiskArtist & "¦" & theDisk.TrackCount.ToString & "¦" & theDisk.FreedbGenre & "¦" & t1)
                                    SaubereTreffer += 1
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Suchergebnis als XML im Cache speichern
    ''' </summary>
    ''' <param name="ASIN"></param>
    ''' <param name="SResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Save_ResultXML(ByVal ASIN As String, ByVal SResult As GB_Internet.FreeDB_SearchResult) As Boolean
        Dim xtest As Boolean
        Dim tmpSavex As String
        Dim Cache As String = CacheOrdner & "Search\"
        Dim TmpSession As String = GB_Helper.SessionTemp

        Save_ResultXML = False

        xtest = False


        ' The cache file is named "CDsearch_" plus the given name, in the "Search" subfolder of
        ' CacheOrdner.
        tmpSavex = Cache & "CDsearch_" & ASIN & ".xml"

        ' An existing cache file counts as success without being rewritten.
        If Not IO.File.Exists(tmpSavex) Then
            Try
                IO.File.Delete(TmpSession & ASIN & ".xml")
            Catch ex As Exception

            End Try
            Try
                IO.File.Delete(Cache & "CDsearch_" & ASIN & ".xml")
            Catch ex As Exception

            End Try
            Dim myXmlS As New System.Xml.Serialization.XmlSerializer(GetType(GB_Internet.FreeDB_SearchResult))

            ' Serialization goes to a session temp file that is moved into the cache afterwards,
            ' so the cache name appears only after the XML was fully written; an exception during
            ' serialization is not caught here and reaches the caller.
            Dim myStream As New IO.FileStream(TmpSession & ASIN & ".xml", IO.FileMode.Create)
            myXmlS.Serialize(myStream, SResult)
            myStream.Close()
            myStream.Dispose()

            myStream = Nothing
            myXmlS = Nothing


            If IO.File.Exists(TmpSession & ASIN & ".xml") Then

                Try
                    IO.File.Move(TmpSession & ASIN & ".xml", Cache & "CDsearch_" & ASIN & ".xml")
                Catch ex As Exception

                End Try
                ' Success requires the move to have happened: temp file gone and cache file
                ' present; a failed move returns False.
                If IO.File.Exists(TmpSession & ASIN & ".xml") = False And IO.File.Exists(Cache & "CDsearch_" & ASIN & ".xml") Then
                    xtest = True
                End If
            End If
        Else
            xtest = True
        End If

        Save_ResultXML = xtest
    End Function

#End Region

    Private Sub ListView1_SizeChanged(sender As Object, e As EventArgs) Handles ListView1.SizeChanged
        ' Tiles span the width less the vertical scrollbar and 4 pixels, at 63 pixels high, so one
        ' tile fills each row without horizontal scrolling.
        ListView1.TileSize = New Size(ListView1.Width - SystemInformation.VerticalScrollBarWidth - 4, 63)
    End Sub
#End Region

End Class
