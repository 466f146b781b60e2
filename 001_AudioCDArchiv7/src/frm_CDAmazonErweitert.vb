Imports System.IO

''' <summary>
''' The extended lookup of one hit of the online CD search (frm_CDInet): before the hit is opened,
''' the product (Amazon_ASIN_ErweiterSuche, shown with Amazon_ErweiterSucheImage) is looked up in
''' full, and what the search list lacks goes into the cached search result
''' Cache\Search\CDsearch_ASIN.xml that frm_CDInet then reads: EAN, publisher, release year,
''' genre, number of discs and, for a set of several discs, the tracks of all of them. Nothing is
''' looked up when the user switched this off (CUsettings.Archivieren.DisableMoreInfo) or when
''' offline. The window closes by itself.
''' </summary>
Public Class frm_CDAmazonErweitert

    Private AmazonApi As New AmazonProductAdvtApi.AWSECommerceService
    Private Hmac As AmazonProductAdvtApi.AmazonHmacAssertion

    Private Sub frm_CDAmazonErweitert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = LangTxt(9230) ' Weitere Informationen
        LabelX1.Text = LangTxt(9231) ' Weitere Informationen zur CD werden gesucht...
        If Amazon_ErweiterSucheImage IsNot Nothing Then PictureBox1.Image = Amazon_ErweiterSucheImage
        CenterToParent()
    End Sub

    Private Sub frm_CDAmazonErweitert_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        My.Application.DoEvents()
        If Not CUsettings.Archivieren.DisableMoreInfo And isConnected_To_Internet And Amazon_ASIN_ErweiterSuche <> "" Then
            Cursor = Cursors.WaitCursor
            Try
                Dim it As AmazonProductAdvtApi.Item = ArtikelLaden(Amazon_ASIN_ErweiterSuche)
                If it IsNot Nothing Then SuchergebnisErgaenzen(CacheOrdner & "Search\CDsearch_" & Amazon_ASIN_ErweiterSuche & ".xml", it)
            Catch ex As Exception
            End Try
            Cursor = Cursors.Default
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>The full product data of one ASIN, or Nothing.</summary>
    Private Function ArtikelLaden(ByVal ASIN As String) As AmazonProductAdvtApi.Item
        Dim Req As New AmazonProductAdvtApi.ItemLookupRequest
        With Req
            .ItemId = {ASIN}
            .IdType = AmazonProductAdvtApi.ItemLookupRequestIdType.ASIN
            .IdTypeSpecified = True
            .ResponseGroup = {"Large", "Tracks"}
        End With
        Dim Lookup As New AmazonProductAdvtApi.ItemLookup
        With Lookup
            .SubscriptionId = "<AWS_SUBSCRIPTION_ID>"
            .Request = {Req}
            .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
            .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
        End With
        Hmac = New AmazonProductAdvtApi.AmazonHmacAssertion("<AWS_ACCESS_KEY_ID>", "<AWS_SECRET_KEY>")
        AmazonApi.SetPolicy(Hmac.Policy())
        ' The address of the product search is the program's setting for that web service.
        Try
            AmazonApi.Destination = New Uri(My.Settings.Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService)
            Dim Antwort As AmazonProductAdvtApi.ItemLookupResponse = AmazonApi.ItemLookup(Lookup)
            Return Antwort.Items(0).Item(0)
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>Adds what the product data has and the cached search result lacks.</summary>
    Friend Shared Sub SuchergebnisErgaenzen(ByVal Datei As String, ByVal it As AmazonProductAdvtApi.Item)
        If Not File.Exists(Datei) Then Exit Sub
        Dim xs As New Xml.Serialization.XmlSerializer(GetType(GB_Internet.FreeDB_SearchResult))
        Dim DS As GB_Internet.FreeDB_SearchResult
        Using fs As New FileStream(Datei, FileMode.Open, FileAccess.Read, FileShare.Read)
            DS = CType(xs.Deserialize(fs), GB_Internet.FreeDB_SearchResult)
        End Using

        If it.ItemAttributes IsNot Nothing Then
            With it.ItemAttributes
                If DS.EAN = "" And .EAN <> "" Then DS.EAN = .EAN
                If DS.Publisher = "" And .Publisher <> "" Then DS.Publisher = .Publisher
                If DS.MediaType = "" And .Binding <> "" Then DS.MediaType = .Binding
                If .NumberOfDiscs <> "" Then DS.NumberOfDiscs = .NumberOfDiscs
                If DS.FreedbGenre = "" And .Genre <> "" Then DS.FreedbGenre = .Genre
                If DS.Year = "" Then
                    Try
                        DS.Year = Format(CDate(.ReleaseDate), "yyyy")
                    Catch ex As Exception
                    End Try
                End If
            End With
        End If
        If DS.LargeImageUrl = "" AndAlso it.LargeImage IsNot Nothing Then DS.LargeImageUrl = it.LargeImage.URL

        ' The search list holds the first disc only; a set gets the tracks of every disc.
        If it.Tracks IsNot Nothing AndAlso it.Tracks.Length > 1 Then
            Dim Alle As New List(Of GB_Internet.FreeDB_Track)
            For Each Disc As AmazonProductAdvtApi.TracksDisc In it.Tracks
                If Disc.Track Is Nothing Then Continue For
                For Each t As AmazonProductAdvtApi.TracksDiscTrack In Disc.Track
                    Dim n As New GB_Internet.FreeDB_Track
                    n.Number = Alle.Count + 1
                    n.Duration = 0
                    n.Artist = ""
                    n.Title = t.Value
                    Alle.Add(n)
                Next
            Next
            If Alle.Count > DS.TrackCount Then
                DS.TrackCount = Alle.Count
                ReDim DS.Track(Alle.Count)
                For i As Integer = 0 To Alle.Count - 1
                    DS.Track(i + 1) = Alle(i)
                Next
            End If
        End If

        Using fs As New FileStream(Datei, FileMode.Create)
            xs.Serialize(fs, DS)
        End Using
    End Sub

End Class
