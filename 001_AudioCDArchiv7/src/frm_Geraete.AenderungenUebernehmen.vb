' Applies edits made in the track grid to the music files and to the database. The text-box
' handlers below write a changed value into the grid for one selected row and call
' Aenderungen_Uebernehmen at once; with any other selection count they show Panel_Tag_Uebernehmen
' and lock the rest of the window. Aenderungen_Uebernehmen packs each affected row into a
' "¦"-separated record, lets WP write tags and rating for it, stores the file path WP returns back
' into the grid, then runs UPDATE statements for Tracks and Musik_Dateien over one OleDb
' connection. The flag istAenderungenDurchfuehren is raised for the whole run, and the handlers
' check the shared flags isChangingRow, isFillGrid and isAfterEdit.
Imports System.Data.OleDb
Imports System.Management

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the grid rows to be changed to their files and to the database. A NurDieseZeile above
    ''' 0 forces that single row whatever the selection is; 0 means the selected row or rows are
    ''' used.
    ''' </summary>
    Sub Aenderungen_Uebernehmen(ByVal Aendern As ZuAendern, Optional ByVal NurDieseZeile As Integer = 0)
        ' While isExCh is set, the call returns without touching the grid, files or database.
        If isExCh Then Exit Sub

        With Grid1
            ' BeginUpdate here is paired with the EndUpdate near the end of the method, and the
            ' wait cursor is reset there too.
            .BeginUpdate()
            Me.Cursor = Cursors.WaitCursor
            istAenderungenDurchfuehren = True


            Dim anspruchArray As ArrayList
            Dim Spaltenbreite() As String
            Dim sArtist As String
            Dim sArtists() As String
            Dim ArtistSortiertText As String

            ' Columns are found by their header name, so the record layout below stays the same if
            ' the grid columns are reordered.
            Dim colWIF = getColNoFromName("WIF")
            Dim colWINICON As Integer = getColNoFromName("WINICON")
            Dim colAlbum As Integer = getColNoFromName("ALBUM")
            Dim colArtist As Integer = getColNoFromName("INTERPRET")
            Dim colComment As Integer = getColNoFromName("KOMMENTAR")
            Dim colGenre As Integer = getColNoFromName("GENRE")
            Dim colKomponist As Integer
            Dim colLyric As Integer = getColNoFromName("LYRIC")
            Dim colOrchester As Integer
            Dim ColRating As Integer = getColNoFromName("WERTUNG")
            Dim colTitle As Integer = getColNoFromName("TITEL")
            Dim colTrack As Integer = getColNoFromName("TRACK")
            Dim colJahre As Integer = getColNoFromName("JAHR")
            Dim colDirigent As Integer

            colKomponist = getColNoFromName("KOMPONIST")
            colDirigent = getColNoFromName("DIRIGENT")
            colOrchester = getColNoFromName("ORCHESTER")

            anspruchArray = New ArrayList

            ' With one selected row the cursor row .Row is taken, unless NurDieseZeile overrides
            ' it.
            If .Rows.Selected.Count = 1 Or NurDieseZeile > 0 Then
                Dim row As Integer

                row = .Row
                If NurDieseZeile > 0 Then
                    row = NurDieseZeile
                End If
                ' Record fields by index: 0 grid row, 1 WIF user data (the file path handed to
                ' WP), 2 WINICON user data (used as FileID in the WHERE clauses), 3 album, 4
                ' artist, 5 comment, 6 genre, 7 lyric, 8 rating, 9 title, 10 track, 11 year, 12
                ' composer, 13 conductor, 14 orchestra. Artist and rating come from user data, not
                ' from the displayed text.
                anspruchArray.Add(Format(row, "###########0") + "¦" + .GetUserData(row, colWIF) + "¦" + .GetUserData(row, colWINICON) + "¦" + .GetData(row, colAlbum) + "¦" + .GetUserData(row, colArtist) + "¦" + .GetData(row, colComment) + "¦" + .GetData(row, colGenre) + "¦" + .GetData(row, colLyric) + "¦" + Format(Val(.GetUserData(row, ColRating)), "#0") + "¦" + .GetData(row, colTitle) + "¦" + .GetData(row, colTrack) + "¦" + .GetData(row, colJahre) + "¦" + .GetData(row, colKomponist) + "¦" + .GetData(row, colDirigent) + "¦" + .GetData(row, colOrchester))

                ' If the sort index differs from the plain artist, the part before its first comma
                ' is bolded inside the displayed artist. For example, a sort index of "Beatles,
                ' The" for "The Beatles" gives "The <b>Beatles</b>". Only the display data
                ' changes; the user data keeps the plain name.
                sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(row, colArtist))
                If .GetUserData(row, colArtist) <> sArtist Then
                    sArtists = Split(sArtist, ",")
                    sArtists(0) = Trim(sArtists(0))
                    ArtistSortiertText = Replace(.GetUserData(row, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                    .SetData(row, colArtist, ArtistSortiertText, True)
                End If

            ' The loop starts at 1, so grid row 0 is never collected.
            ElseIf .Rows.Selected.Count > 1 Then
                .BeginUpdate()
                For i = 1 To .Rows.Count - 1
                    If .Rows(i).Selected Then
                        anspruchArray.Add(Format(i, "###########0") + "¦" + .GetUserData(i, colWIF) + "¦" + .GetUserData(i, colWINICON) + "¦" + .GetData(i, colAlbum) + "¦" + .GetUserData(i, colArtist) + "¦" + .GetData(i, colComment) + "¦" + .GetData(i, colGenre) + "¦" + .GetData(i, colLyric) + "¦" + Format(Val(.GetUserData(i, ColRating)), "#0") + "¦" + .GetData(i, colTitle) + "¦" + .GetData(i, colTrack) + "¦" + .GetData(i, colJahre) + "¦" + .GetData(i, colKomponist) + "¦" + .GetData(i, colDirigent) + "¦" + .GetData(i, colOrchester))

                        sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(i, colArtist))
                        If .GetUserData(i, colArtist) <> sArtist Then
                            sArtists = Split(sArtist, ",")
                            sArtists(0) = Trim(sArtists(0))
                            ArtistSortiertText = Replace(.GetUserData(i, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                            .SetData(i, colArtist, ArtistSortiertText, True)
                        End If

                    End If
                Next
                .EndUpdate()
            End If

            ' Holds the UPDATE statements; they are only run after every file has been tagged.
            Dim InsertSQLs As New ArrayList

            With Panel_AenderungenUebernehmen
                ' Puts the progress panel at one sixth of the form's width and height from its top
                ' left corner.
                .Location = New Point(CInt((Me.Width / 6)), CInt(Me.Height / 6))
            End With

            ' The progress panel appears only for 20 or more records. DoEvents lets it paint
            ' before the long loop blocks the UI.
            If anspruchArray.Count > 19 Then
                With ProgressBar3
                    .Text = ""
                    .Value = 0
                End With
                Panel_AenderungenUebernehmen.Visible = True
                My.Application.DoEvents()
            End If

            Dim prozWert As Integer
            For row = 0 To anspruchArray.Count - 1
                ' File tagging fills 0–90 % of both bars. For example, with 50 records, record 25
                ' gives CInt(25 / 50 * 90) = 45. The bars are redrawn only when the value grows,
                ' which saves repaints when records outnumber percent steps.
                prozWert = CInt(row / anspruchArray.Count * 90)
                If prozWert > ProgressBar3.Value Then
                    With ProgressBar3
                        .Value = prozWert

                        .Text = Format(prozWert, "##0") + "%..."
                        .Refresh()
                        .RecalcLayout()
                    End With


                    With ProgressBar1
                        .Value = prozWert

                        .Text = Format(prozWert, "##0") + "%..."
                        .Refresh()
                        .RecalcLayout()
                    End With
                End If

                ' Splits the record back into the fields listed where it was built.
                Spaltenbreite = Split(anspruchArray(row), "¦")

                ' The rating is handed to WP before the tag call, and the same rating is also
                ' passed into Tag_und_Analyse_Datei.
                WP.Wertung_nach_iTunesUebernehmen(Spaltenbreite(1), Val(Spaltenbreite(8)))
                ' WP returns a "¦"-separated string. Only its first element is used here, as the
                ' file path after tagging.
                Dim IstArray As String() = Split(WP.Tag_und_Analyse_Datei(Spaltenbreite(1), Spaltenbreite(3), "*", Spaltenbreite(4), Spaltenbreite(9), Spaltenbreite(10), "*", Spaltenbreite(6), Spaltenbreite(11), Spaltenbreite(5), Spaltenbreite(7), Spaltenbreite(12), Spaltenbreite(13), Spaltenbreite(14), "*", 0, 0, "", True, False, True, False, True, Val(Spaltenbreite(8)), True, True), "¦")

                Dim iRow = CInt(Val(Spaltenbreite(0)))

                ' An empty returned path falls back to the original one, so the WIF cell never
                ' becomes empty through this call.
                If IstArray(0) = "" Then IstArray(0) = Spaltenbreite(1)
                .SetUserData(iRow, colWIF, IstArray(0))

                ' Only for a single record: the first "|" part of btn_Play.Tag is replaced by the
                ' new path and parts 1 and 2 are kept. Tag_PlayBt mirrors the result. A tag with
                ' fewer than three parts is left as it is.
                If anspruchArray.Count = 1 Then
                    Dim sIcon As String() = Split(btn_Play.Tag, "|")
                    If sIcon.Length >= 3 Then
                        sIcon(0) = IstArray(0)
                        btn_Play.Tag = sIcon(0) + "|" + sIcon(1) + "|" + sIcon(2)
                        Tag_PlayBt = btn_Play.Tag
                    End If
                End If


                ' SQL is built only when both the resulting path and the FileID are non-blank.
                ' Otherwise the file is still tagged, but the database is not updated.
                If Trim(IstArray(0)) <> "" And Trim(Spaltenbreite(2)) <> "" Then

                    ' Text values pass through Remove_Sonderzeichen with a limit of 255, or 65500
                    ' for notes and lyrics. Numbers go through Val, so non-numeric text is stored
                    ' as 0. Quotes in the FileID are doubled for the SQL literal.
                    InsertSQLs.Add("UPDATE Tracks SET TrackNo=" + Format(Val(Spaltenbreite(10)), "########0") + ", TArtist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', TTitle='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', TNote='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', TMMFile='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Replace(Spaltenbreite(2), "'", "''") + "'")

                    ' InfosFehlen is 1 if artist, title or album is blank. WichtigeInfosFehlen is
                    ' 1 only if artist or title is blank.
                    Dim InfosFehlen As String = "0"
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Or Trim(Spaltenbreite(3)) = "" Then
                        InfosFehlen = "1"
                    End If
                    Dim WichtigeInfosFehlen As String = "0"
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Then
                        WichtigeInfosFehlen = "1"
                    End If
                    ' Icon choice: no icon when nothing is missing, a warning icon when artist or
                    ' title is missing, and an info icon when only the album is missing. For
                    ' example, a blank album alone gives InfosFehlen=1 and WichtigeInfosFehlen=0,
                    ' so the info icon is set. Errors from SetCellImage are ignored.
                    If WichtigeInfosFehlen = "0" And InfosFehlen = "0" Then
                        Try
                            .SetCellImage(iRow, colWIF, Nothing)
                        Catch ex As Exception

                        End Try
                    ElseIf WichtigeInfosFehlen = "1" Then
                        Try
                            .SetCellImage(iRow, colWIF, My.Resources.Achtung_16)
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            .SetCellImage(iRow, colWIF, My.Resources.Info_16)
                        Catch ex As Exception

                        End Try
                    End If

                    ' Musik_Dateien also gets the new source path, the sort artist from WP, both
                    ' missing-info flags and a RefreshDate from GB_Helper.
                    InsertSQLs.Add("UPDATE Musik_Dateien SET Source='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Album='" + Remove_Sonderzeichen(Spaltenbreite(3), True, 255, False) + "', Artist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', SortArtist='" + Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Spaltenbreite(4)), True, 255, False) + "', Title='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', Track=" + Format(Val(Spaltenbreite(10)), "#########0") + ", Jahr=" + Format(Val(Spaltenbreite(11)), "#########0") + ", Comment='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', Genre='" + Remove_Sonderzeichen(Spaltenbreite(6), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', WichtigeInfosFehlen=" + WichtigeInfosFehlen + ", InfosFehlen=" + InfosFehlen + ", Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", RefreshDate=" + GB_Helper.GBFunc.JetztOADate() + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Replace(Spaltenbreite(2), "'", "''") + "'")

                End If

            Next

            ' All statements share one connection that is opened once and closed after the loop.
            If InsertSQLs.Count > 0 Then
                Dim oConn = New OleDbConnection(oConnConStr)
                Dim oCmd = New OleDbCommand
                oCmd.Connection = oConn
                oConn.Open()

                Dim FehlerText As String = ""
                For row = 0 To InsertSQLs.Count - 1
                    ' The database phase fills the remaining 90–100 %. For example, with 10
                    ' statements, statement 5 gives CInt(5 / 10 * 10) + 90 = 95.
                    prozWert = CInt(row / InsertSQLs.Count * 10) + 90
                    If prozWert > ProgressBar3.Value Then
                        With ProgressBar3
                            .Value = prozWert

                            .Text = Format(prozWert, "##0") + "%..."
                            .Refresh()
                            .RecalcLayout()
                        End With

                        With ProgressBar1
                            .Value = prozWert

                            .Text = Format(prozWert, "##0") + "%..."
                            .Refresh()
                            .RecalcLayout()
                        End With
                    End If
                    oCmd.CommandText = InsertSQLs(row)
                    ' A failing statement is skipped and the loop goes on; the last error is shown
                    ' afterwards. Earlier statements stay applied.
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        FehlerText = ex.Message
                    End Try
                Next
                If FehlerText <> "" Then MsgBox(FehlerText, MsgBoxStyle.Exclamation)


                oConn.Close()
                oConn.Dispose()
            End If

            ' When the CD window is loaded, its selection is cleared and its cache is reset so
            ' that it rereads the changed data.
            If Loaded_CDs = True Then
                frm_CDs.Lvw_CDs.SelectedItems.Clear()
                frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
            End If

            ' Hides the progress panel and shows the tag Apply and Cancel buttons again.
            Panel_AenderungenUebernehmen.Visible = False
            btn_Tag_Abbrechen.Visible = True
            btn_Tag_Apply.Visible = True

            ProgressBar3.Value = 0
            ProgressBar3.Text = ""

            ' This branch is taken in multi-tag mode, or when a handler had locked the window. It
            ' clears every field checkbox, hides the confirmation panel and re-enables every
            ' control the handlers disabled, plus Panel_MehrfachTag and Panel3.
            If Panel_MehrfachTag.Visible = True Or Panel_Filter.Enabled = False Or txt_Tag_Album.Enabled = False Then

                chk_Tag_Album.Checked = False
                chk_Tag_Artist.Checked = False
                chk_Tag_Title.Checked = False
                chk_Tag_Genre.Checked = False
                chk_Tag_Track.Checked = False
                chk_Tag_Jahr.Checked = False
                chk_Tag_Komponist.Checked = False
                chk_Tag_Dirigent.Checked = False
                chk_Tag_Orchester.Checked = False
                chk_Tag_Comment.Checked = False

                Panel_Tag_Uebernehmen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                frmMain.RibbonControlMain.Enabled = True
                frmMain.Bar1.Enabled = True
                Panel_MehrfachTag.Enabled = True
                Panel3.Enabled = True

            End If

            ' Cleared before EndUpdate and before the cursor is reset.
            istAenderungenDurchfuehren = False
            .EndUpdate()
            Me.Cursor = Cursors.Default
        End With

    End Sub


#Region "Änderungen der Grid übernehmen"




    ''' <summary>
    ''' The nested guards ignore text changes made while loading, closing, changing rows, filling
    ''' the grid or finishing a cell edit, so filling the text box from code does not write anything
    ''' back. With exactly one selected row, the album is written to the grid and saved at once.
    ''' With zero or several selected rows, the confirmation panel is shown and the window is locked
    ''' until Aenderungen_Uebernehmen unlocks it.
    ''' </summary>
    Private Sub txt_Tag_Album_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Album.TextChanged
        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then

                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row

                            Grid1.SetData(aktRow, getColNoFromName("ALBUM"), txt_Tag_Album.Text)

                            Aenderungen_Uebernehmen(ZuAendern.Album)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If


                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Works like the album handler, but it also sets the artist's user data, because
    ''' Aenderungen_Uebernehmen reads the artist from user data. The display data may then receive
    ''' bold markup there.
    ''' </summary>
    Private Sub txt_Tag_Artist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Artist.TextChanged

        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then
                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row
                            Grid1.SetData(aktRow, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                            Grid1.SetUserData(aktRow, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                            Aenderungen_Uebernehmen(ZuAendern.Artist)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If

                    End If
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Works like the album handler, but for the TITEL column.
    ''' </summary>
    Private Sub txt_Tag_Title_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Title.TextChanged
        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then
                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row
                            Grid1.SetData(aktRow, getColNoFromName("TITEL"), txt_Tag_Title.Text)
                            Aenderungen_Uebernehmen(ZuAendern.Title)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If

                    End If
                End If
            End If
        End If

    End Sub


#End Region


End Class
