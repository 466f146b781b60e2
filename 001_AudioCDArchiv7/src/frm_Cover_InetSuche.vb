''' <summary>
''' Searches cover pictures online (the Amazon product search, music index) for the search term
''' the caller puts into CoverSuche_Suchbegriff, shows the hits as pictures and hands the chosen
''' picture, downloaded in full size, to the area that opened the dialog: the CD area sets it as
''' the cover of the selected CD (frm_CDs.CustomCoverBild), the music areas write it into the
''' selected titles (CoverbildEinfuegen). Downloaded files are registered in tmpCleanUpFilesArr.
''' </summary>
Public Class frm_Cover_InetSuche

    Private AmazonApi As New AmazonProductAdvtApi.AWSECommerceService
    Private Hmac As AmazonProductAdvtApi.AmazonHmacAssertion

    Private Sub frm_Cover_InetSuche_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        txt_Suche.Text = CoverSuche_Suchbegriff
        CenterToParent()
    End Sub

    Private Sub frm_Cover_InetSuche_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Trim(txt_Suche.Text) <> "" Then Suchen()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9220) ' Cover im Internet suchen
        btn_Suchen.Text = LangTxt(9162) ' Suchen
        btn_OK.Text = LangTxt(9202) ' Übernehmen
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub btn_Suchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Suchen.Click
        Suchen()
    End Sub

    ''' <summary>One page of the product search; each hit with a picture becomes an entry.</summary>
    Private Sub Suchen()
        If Trim(txt_Suche.Text) = "" Then Exit Sub
        ListView1.Items.Clear()
        ImageList1.Images.Clear()
        btn_OK.Enabled = False
        lbl_Status.Text = LangTxt(9221) ' Suche läuft...
        Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        Dim Treffer() As AmazonProductAdvtApi.Item = Nothing
        Dim Req As New AmazonProductAdvtApi.ItemSearchRequest
        With Req
            .Keywords = Trim(txt_Suche.Text)
            .ItemPage = "1"
            .ResponseGroup = {"Images", "Small"}
            .SearchIndex = "Music"
        End With
        Dim Suche As New AmazonProductAdvtApi.ItemSearch
        With Suche
            .Request = {Req}
            .SubscriptionId = "<AWS_SUBSCRIPTION_ID>"
            .AWSAccessKeyId = "<AWS_ACCESS_KEY_ID>"
            .AssociateTag = "<AMAZON_ASSOCIATE_TAG>"
        End With
        Hmac = New AmazonProductAdvtApi.AmazonHmacAssertion("<AWS_ACCESS_KEY_ID>", "<AWS_SECRET_KEY>")
        AmazonApi.SetPolicy(Hmac.Policy())
        ' The address of the product search is the program's setting for that web service.
        Try
            AmazonApi.Destination = New Uri(My.Settings.Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService)
            Dim Antwort As AmazonProductAdvtApi.ItemSearchResponse = AmazonApi.ItemSearch(Suche)
            Treffer = Antwort.Items(0).Item
        Catch ex As Exception
            Treffer = Nothing
        End Try

        Dim Cache As String = CacheOrdner & "Coversuggestion\"
        GB_Helper.GBFF.MakeDir(Cache)
        If Treffer IsNot Nothing Then
            For Each it As AmazonProductAdvtApi.Item In Treffer
                Try
                    Dim GrossURL As String = ""
                    If it.LargeImage IsNot Nothing Then GrossURL = it.LargeImage.URL
                    If GrossURL = "" AndAlso it.MediumImage IsNot Nothing Then GrossURL = it.MediumImage.URL
                    If GrossURL = "" Then Continue For
                    Dim KleinURL As String = GrossURL
                    If it.MediumImage IsNot Nothing AndAlso it.MediumImage.URL <> "" Then KleinURL = it.MediumImage.URL
                    Dim Vorschau As String = Cache & GB_Helper.GBFF.FilenameOnly(KleinURL, False)
                    If Not IO.File.Exists(Vorschau) Then GB_Helper.GBInet.HttpDownload(KleinURL, Vorschau, "", "", False, 10000, True)
                    If Not IO.File.Exists(Vorschau) Then Continue For
                    ' Read through a stream: the picture libraries of some platforms take no "\" paths.
                    Using fs As New IO.FileStream(Vorschau, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read), img As Image = Image.FromStream(fs)
                        ImageList1.Images.Add(it.ASIN, New Bitmap(img, ImageList1.ImageSize))
                    End Using
                    Dim Titel As String = ""
                    If it.ItemAttributes IsNot Nothing Then
                        Titel = it.ItemAttributes.Title
                        If it.ItemAttributes.Artist IsNot Nothing Then Titel = String.Join(", ", it.ItemAttributes.Artist) & " – " & Titel
                    End If
                    Dim li As New ListViewItem(Titel, it.ASIN)
                    li.Tag = GrossURL
                    li.ToolTipText = Titel
                    ListView1.Items.Add(li)
                Catch ex As Exception
                End Try
            Next
        End If
        Cursor = Cursors.Default
        If ListView1.Items.Count = 0 Then
            lbl_Status.Text = LangTxt(9222) ' Keine Cover gefunden.
        Else
            lbl_Status.Text = Format(ListView1.Items.Count, "0") & " " & LangTxt(9223) ' Cover gefunden
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        btn_OK.Enabled = (ListView1.SelectedItems.Count = 1)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If btn_OK.Enabled Then btn_OK_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim URL As String = CStr(ListView1.SelectedItems(0).Tag)
        Dim Datei As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString & ".jpg"
        tmpCleanUpFilesArr.Add(Datei)
        GB_Helper.GBInet.HttpDownload(URL, Datei, "", "", False, 30000, True)
        Cursor = Cursors.Default
        If Not IO.File.Exists(Datei) Then
            lbl_Status.Text = LangTxt(9224) ' Das Bild konnte nicht geladen werden.
            Exit Sub
        End If
        CoverAnBereich(Owner, Datei)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Hands a picture file to the area that opened the dialog (its owner, or the active area when
    ''' the owner is the main window).
    ''' </summary>
    Friend Shared Sub CoverAnBereich(ByVal Bereich As Form, ByVal Datei As String)
        Dim n As String = ""
        If Bereich IsNot Nothing Then n = Bereich.Name
        If n <> "frm_CDs" And n <> "frm_Bibliothek" And n <> "frm_Jukebox" And n <> "frm_WMP" And n <> "frm_iTunes" And n <> "frm_Geraete" Then n = ActiveFormName
        Select Case n
            Case "frm_CDs" : frm_CDs.CustomCoverBild(Datei)
            Case "frm_Bibliothek" : frm_Bibliothek.CoverbildEinfuegen(Datei)
            Case "frm_Jukebox" : frm_Jukebox.CoverbildEinfuegen(Datei)
            Case "frm_WMP" : frm_WMP.CoverbildEinfuegen(Datei)
            Case "frm_iTunes" : frm_iTunes.CoverbildEinfuegen(Datei)
            Case "frm_Geraete" : frm_Geraete.CoverbildEinfuegen(Datei)
        End Select
    End Sub

End Class
