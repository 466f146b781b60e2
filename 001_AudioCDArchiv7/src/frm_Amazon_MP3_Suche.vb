''' <summary>
''' Looks a title up online (Amazon Product Advertising API, music search with track lists) and lists
''' the tracks that match the search text. For a title suggestion (Vorschlagsuche.istVorschlagsuche)
''' the chosen track's artist and title go back through Vorschlagsuche.Result_Artist / Result_Title
''' with Vorschlagsuche.ErgebnisUebernehmen = True.
''' </summary>
Public Class frm_Amazon_MP3_Suche
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_Amazon_MP3_Suche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9540)
        btn_Suchen.Text = LangTxt(1679)
        btn_Uebernehmen.Text = LangTxt(1846)
        btn_Schliessen.Text = LangTxt(9508)
        ' The three non-fixed columns take artist, title and album of each hit, which
        ' btn_Suchen_Click fills from elements 0 to 2 of the hit arrays.
        With Grid1
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(1417)
            .Cols(1).Caption = LangTxt(1501)
            .Cols(2).Caption = LangTxt(1418)
            .Cols(0).Width = 160 : .Cols(1).Width = 200 : .Cols(2).Width = 170
        End With
        ' The take-over button exists only for a title suggestion, and it stays disabled until a
        ' search yields at least one hit.
        btn_Uebernehmen.Visible = Vorschlagsuche.istVorschlagsuche
        btn_Uebernehmen.Enabled = False
        txt_Suche.Text = Vorschlagsuche.Volltext
        CenterToParent()
    End Sub

    Private Sub frm_Amazon_MP3_Suche_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This runs once the form is on screen, so a search text passed in through
        ' Vorschlagsuche.Volltext starts the lookup at once while the wait cursor and status stay
        ' visible.
        If Trim(txt_Suche.Text) <> "" Then btn_Suchen_Click(Nothing, Nothing)
    End Sub

    Friend Sub btn_Suchen_Click(sender As Object, e As EventArgs) Handles btn_Suchen.Click
        Dim Suchtext As String = Trim(txt_Suche.Text)
        If Suchtext = "" Then Exit Sub
        Cursor = Cursors.WaitCursor
        ' Only the caption row is kept, which clears the hits of an earlier search before the
        ' request starts.
        Grid1.Rows.Count = 1
        btn_Uebernehmen.Enabled = False
        ' The usage counter goes up for every non-empty search, whether or not the search later
        ' succeeds.
        CUsettings.Nutz.Titelvorschlagsuche += 1
        ' Lets the cleared grid and the wait cursor paint before the blocking web call.
        My.Application.DoEvents()

        Dim Treffer As New List(Of String())
        Try
            Dim Api As New AmazonProductAdvtApi.AWSECommerceService
            Dim Hmac As New AmazonProductAdvtApi.AmazonHmacAssertion("<AWS_ACCESS_KEY_ID>", "<AWS_SECRET_KEY>")
            Dim Req As New AmazonProductAdvtApi.ItemSearchRequest
            With Req
                .Keywords = Suchtext
                ' Only the first result page is requested, and below only Items(0) of the answer
                ' is read.
                .ItemPage = "1"
                .ResponseGroup = {"Large", "Tracks"}
                .SearchIndex = "Music"
            End With
            Dim Suche As New AmazonProductAdvtApi.ItemSearch
            With Suche
                .Request = {Req}
                .SubscriptionId = "<AWS_SUBSCRIPTION_ID>"
                .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
                .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
            End With
            Api.SetPolicy(Hmac.Policy())
            Api.Destination = New Uri(My.Settings.Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService)
            Dim Antwort As AmazonProductAdvtApi.ItemSearchResponse = Api.ItemSearch(Suche)
            ' Each level is checked for null, so an empty answer just yields zero hits and the
            ' count in the status text.
            If Antwort IsNot Nothing AndAlso Antwort.Items IsNot Nothing AndAlso Antwort.Items.Length > 0 AndAlso Antwort.Items(0).Item IsNot Nothing Then
                For Each It As AmazonProductAdvtApi.Item In Antwort.Items(0).Item
                    TrefferAusItem(It, Suchtext, Treffer)
                Next
            End If
            lbl_Status.Text = String.Format(LangTxt(9542), Treffer.Count)
        Catch ex As Exception
            ' On failure the status shows the message, but the hits gathered before the exception
            ' are still sorted and shown below.
            lbl_Status.Text = String.Format(LangTxt(9543), ex.Message)
        End Try

        ' Closest match first.
        Treffer.Sort(Function(a, b) Val(a(3)).CompareTo(Val(b(3))))
        ' Rows are filled after the sort on element 3 (the distance, lowest first; List.Sort does
        ' not keep the order of equal distances). Grid row i+1 takes hit i because row 0 is the
        ' caption row.
        Grid1.Rows.Count = Treffer.Count + 1
        For i As Integer = 0 To Treffer.Count - 1
            Grid1.SetData(i + 1, 0, Treffer(i)(0))
            Grid1.SetData(i + 1, 1, Treffer(i)(1))
            Grid1.SetData(i + 1, 2, Treffer(i)(2))
        Next
        If Treffer.Count > 0 Then
            ' Selecting the first hit lets the take-over button or a double-click use it with no
            ' further click.
            Grid1.Row = 1
            btn_Uebernehmen.Enabled = True
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds the item's tracks whose title occurs in the search text ({artist, title, album, distance}).
    ''' A track named "Artist - Title" or "Artist / Title" (compilations) carries its own artist.
    ''' </summary>
    Private Sub TrefferAusItem(ByVal It As AmazonProductAdvtApi.Item, ByVal Suchtext As String, ByVal Treffer As List(Of String()))
        ' Items without attributes or track lists give no hits.
        If It.ItemAttributes Is Nothing OrElse It.Tracks Is Nothing Then Exit Sub
        Dim Album As String = If(It.ItemAttributes.Title, "")
        Dim AlbumArtist As String = ""
        ' Several album artists are joined with ", " and become the artist of every track that
        ' names none itself.
        If It.ItemAttributes.Artist IsNot Nothing Then AlbumArtist = String.Join(", ", It.ItemAttributes.Artist)
        For Each Disc As AmazonProductAdvtApi.TracksDisc In It.Tracks
            If Disc.Track Is Nothing Then Continue For
            For Each Tr As AmazonProductAdvtApi.TracksDiscTrack In Disc.Track
                Dim Titel As String = Trim(If(Tr.Value, ""))
                Dim Artist As String = AlbumArtist
                ' Only the first separator, in list order, that occurs after position 1 splits the
                ' name. "Queen - Bohemian Rhapsody" gives p = 6, artist "Queen" and the title from
                ' position 9, "Bohemian Rhapsody". A name starting with the separator stays whole.
                For Each Trenner As String In {" - ", " / "}
                    Dim p As Integer = InStr(Titel, Trenner)
                    If p > 1 Then
                        Artist = Trim(Strings.Left(Titel, p - 1))
                        Titel = Trim(Mid(Titel, p + Len(Trenner)))
                        Exit For
                    End If
                Next
                ' A track name that is empty, or becomes empty after the split, is skipped.
                If Titel = "" Then Continue For
                Dim Abstand As Integer = WP.Fuzzy_minDistance_WorteInText(Suchtext, Titel)
                ' The allowed distance grows with the title: a quarter of its length, rounded
                ' down, but at least 1. "Yesterday" (9 characters) allows 2, while "Help" (4) and
                ' "Go" (2) allow 1.
                If Abstand <= Math.Max(1, Len(Titel) \ 4) Then
                    Treffer.Add(New String() {Artist, Titel, Album, CStr(Abstand)})
                End If
            Next
        Next
    End Sub

    Private Sub btn_Uebernehmen_Click(sender As Object, e As EventArgs) Handles btn_Uebernehmen.Click
        ' Row 0 is the caption row and -1 means no row, so neither is taken over.
        If Grid1.Row < 1 Then Exit Sub
        Vorschlagsuche.Result_Artist = CStr(Grid1.GetData(Grid1.Row, 0))
        Vorschlagsuche.Result_Title = CStr(Grid1.GetData(Grid1.Row, 1))
        Vorschlagsuche.ErgebnisUebernehmen = True
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Grid1_DoubleClick(sender As Object, e As EventArgs) Handles Grid1.DoubleClick
        ' A double-click takes over only in suggestion mode with at least one hit, the same state
        ' in which the button is usable.
        If btn_Uebernehmen.Visible And btn_Uebernehmen.Enabled Then btn_Uebernehmen_Click(Nothing, Nothing)
    End Sub

End Class
