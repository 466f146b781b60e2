Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Members of the library form that its other pieces call but no piece declared. Each one follows
' its twin in a sibling form (named at the member), adapted to this form's controls and settings.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the first column of Grid1 whose Name matches, or -1 if none does (twin: frm_WMP).
    ''' Public, because frm_CDs looks up columns of this grid.
    ''' </summary>
    Public Function getColNoFromName(ByVal ColName As String) As Integer
        ' Columns are scanned from the left, so when several share a name the first one wins; an
        ' unknown name gives -1.
        getColNoFromName = -1
        For j As Integer = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(j).Name = ColName Then
                getColNoFromName = j : Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Units are 1024-based; exactly 1024 bytes still shows as Bytes (twin: frm_WMP).
    ''' </summary>
    Private Function FormatiertGroesse(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String
        FormatiertGroesse = ""
        ' Each unit applies only above its threshold, so exactly 1024^2 bytes shows as "1,024
        ' kByte", and 1536 bytes gives "1.5 kByte". Nachkomma is the decimal part of the pattern:
        ' "#" gives at most one place and none for whole values. Group and decimal signs follow
        ' the current culture.
        If AnzahlBytes > 1024 ^ 4 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1024 ^ 3 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1024 ^ 2 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            FormatiertGroesse = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If
    End Function

    ''' <summary>
    ''' Normalises an artist or title so that duplicates compare equal: lower case, trimmed, runs
    ''' of blanks made one. KlammernEntfernen drops bracketed parts such as "(Live)" or "[Remix]".
    ''' MoeglicheTreffer (the "possible matches" view) also drops a leading "the", a trailing
    ''' "feat. ..." part and everything that is not a letter or digit, so "The Beatles - Help!"
    ''' and "beatles help" give the same key.
    ''' </summary>
    Private Function StrAufbereitDoppelte(ByVal Text As String, Optional ByVal KlammernEntfernen As Boolean = True, Optional ByVal MoeglicheTreffer As Boolean = False) As String
        Dim s As String = LCase(Trim(Text))
        ' Bracket pairs are replaced by a blank rather than removed, so the words on both sides
        ' stay apart until blanks are collapsed or stripped.
        If KlammernEntfernen Then s = Regex.Replace(s, "\([^)]*\)|\[[^\]]*\]|\{[^}]*\}", " ")
        If MoeglicheTreffer Then
            ' The feat part needs a blank on both sides and is cut off to the end of the text, so
            ' "help feat. someone" becomes "help ".
            s = Regex.Replace(s, "\s(feat\.?|featuring|ft\.)\s.*$", " ")
            s = Regex.Replace(s, "^the\s+", "")
            ' The ampersand becomes "and" before all characters that are not letters or digits are
            ' removed. So "simon & garfunkel" and "simon and garfunkel" both give
            ' "simonandgarfunkel".
            s = Strings.Replace(s, "&", " and ")
            s = Regex.Replace(s, "[^\p{L}\p{N}]", "")
        Else
            ' Without MoeglicheTreffer the blanks are kept, but every run of whitespace shrinks to
            ' one blank.
            s = Regex.Replace(s, "\s+", " ")
        End If
        Return Trim(s)
    End Function

    ''' <summary>
    ''' Stores the search options of the check boxes; with no field chosen, all three are switched
    ''' back on (twin: frm_Geraete).
    ''' </summary>
    Private Sub setSuchEinstellung()
        ' At least one search field always stays on: unchecking the last one checks all three
        ' again.
        If chk_Suche_Album.Checked = False And chk_Suche_Artist.Checked = False And chk_Suche_Title.Checked = False Then
            chk_Suche_Album.Checked = True
            chk_Suche_Artist.Checked = True
            chk_Suche_Title.Checked = True
        End If
        ' The settings hold the inverse of each box.
        CUsettings.Bibliothek.Suche.NichtGanzensWort = Not chk_Suche_WholeWord.Checked
        CUsettings.Bibliothek.Suche.NichtZusammen = Not chk_Suche_AsOneWord.Checked
        CUsettings.Bibliothek.Suche.NichtAlbum = Not chk_Suche_Album.Checked
        CUsettings.Bibliothek.Suche.NichtArtist = Not chk_Suche_Artist.Checked
        CUsettings.Bibliothek.Suche.NichtTitle = Not chk_Suche_Title.Checked
        ' The settings are written at once, on every change of a box.
        WP.Save_CU_Settings("", False)
    End Sub

    ''' <summary>
    ''' A change made before LoadComplete is ignored and nothing is saved. After it, the open
    ''' drop-down of the search box is closed and the options are stored. The four handlers below
    ''' work the same way.
    ''' </summary>
    Private Sub chk_Suche_WholeWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_WholeWord.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_AsOneWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_AsOneWord.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Album_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Album.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Artist_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Artist.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Title_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Title.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    ' Search box (twin: frm_Geraete.PlayerVerwaltung). KeyDown/KeyPress/KeyUp are wired by AddHandler in the
    ' form's load; Enter runs the search.
    Private Sub txt_BenutzerSuche_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_BenutzerSuche.ButtonClearClick
        If Not LoadComplete Then Exit Sub
        txt_BenutzerSuche.Text = ""
        ' The text is cleared before FillGrid, so the grid is refilled with an empty search.
        FillGrid()
    End Sub

    Private Sub txt_BenutzerSuche_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txt_BenutzerSuche.ButtonCustomClick
        If Not LoadComplete Then Exit Sub
        FillGrid()
    End Sub

    Private Sub txt_BenutzerSuche_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Handled keeps the Enter key from being processed further by the box.
            e.Handled = True
            FillGrid()
            Try
                ' The search text stays selected and focused, so the next typing replaces it.
                ' Failures here are ignored because the search has already run.
                txt_BenutzerSuche.TextBox.SelectAll()
                txt_BenutzerSuche.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub txt_BenutzerSuche_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txt_BenutzerSuche_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Sets the filters of the "played" nodes: four equal bands up to the highest play count,
    ''' and the 50 most played files (twin: frm_Geraete.Player).
    ''' </summary>
    Private Sub UpdateGehoertTags()
        ' This stays 0 when the table has no play count: a NULL maximum makes CDbl throw, and the
        ' exception is swallowed.
        Dim MaxCount As Double = 0

        Dim oMaxConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oMaxCMD As OleDbCommand = New OleDbCommand()
        oMaxCMD.Connection = oMaxConn
        Dim OleLesen As OleDbDataReader = Nothing

        oMaxConn.Open()

        oMaxCMD.CommandText = "SELECT MAX(PlayCount) FROM Musik_Dateien"
        OleLesen = oMaxCMD.ExecuteReader
        OleLesen.Read()
        Try
            MaxCount = CDbl(OleLesen.GetValue(0))
        Catch ex As Exception
        End Try
        OleLesen.Close()

        Dim Grenze As Integer
        ' The band width is a quarter of the maximum, rounded up. MaxCount 10 gives 3, so the
        ' bands are 1–2, 3–5, 6–8 and 9–12. Since 4 × Grenze is never below MaxCount, the most
        ' played file lands in band 4. With MaxCount 0 every band is empty.
        Grenze = CInt(Math.Ceiling(MaxCount / 4))

        Tree1.FindNodeByName("GEHOERT_1").Tag = "PlayCount>0 and PlayCount<" & Format(Grenze, "####################0")
        Tree1.FindNodeByName("GEHOERT_2").Tag = "PlayCount>=" & Format(Grenze, "####################0") & " and PlayCount<" & Format((2 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_3").Tag = "PlayCount>=" & Format((2 * Grenze), "####################0") & " and PlayCount<" & Format((3 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_4").Tag = "PlayCount>=" & Format((3 * Grenze), "####################0") & " and PlayCount<=" & Format((4 * Grenze), "####################0")
        ' This is cleared first, so the node has no filter when no file has a FileID.
        Tree1.FindNodeByName("GEHOERT_5").Tag = ""

        Dim top50ID As New ArrayList
        Dim tmp As String
        ' Files are read in descending play count and the loop stops at 50. With equal counts at
        ' the cut, the order the database returns decides which files are taken.
        oMaxCMD.CommandText = "SELECT FileID FROM Musik_Dateien WHERE FileID<>'' ORDER BY PlayCount DESC"
        OleLesen = oMaxCMD.ExecuteReader
        While OleLesen.Read
            top50ID.Add(OleLesen.GetString(0))
            If top50ID.Count >= 50 Then Exit While
        End While
        OleLesen.Close()

        oMaxConn.Close()
        oMaxConn.Dispose()

        If top50ID.Count > 0 Then
            ' Quotes inside a FileID are doubled for the SQL literal. Two IDs give "(FileID='a' OR
            ' FileID='b') AND PlayCount>0". The PlayCount test leaves out unplayed files when
            ' fewer than 50 were played.
            tmp = "(FileID='" + Strings.Replace(top50ID.Item(0), "'", "''") + "'"
            For i As Integer = 1 To top50ID.Count - 1
                tmp += " OR FileID='" + Strings.Replace(top50ID.Item(i), "'", "''") + "'"
            Next
            Tree1.FindNodeByName("GEHOERT_5").Tag = tmp & ") AND PlayCount>0"
        End If
    End Sub

    ''' <summary>
    ''' Saves tag edits of the row NurDieseZeile, or else of the selected rows: file tags first
    ''' (0–90 %), then Tracks and Musik_Dateien (90–100 %) (twin: frm_Geraete.AenderungenUebernehmen).
    ''' </summary>
    Sub Aenderungen_Uebernehmen(ByVal Aendern As ZuAendern, Optional ByVal NurDieseZeile As Integer = 0)
        ' Returns at once while isExCh is set, before the grid, the cursor or the flag are
        ' touched.
        If isExCh Then Exit Sub

        With Grid1
            .BeginUpdate()
            Me.Cursor = Cursors.WaitCursor
            istAenderungenDurchfuehren = True

            Dim anspruchArray As ArrayList
            Dim Spaltenbreite() As String
            Dim sArtist As String
            Dim sArtists() As String
            Dim ArtistSortiertText As String

            ' Columns are looked up by name, so their order in the grid does not matter. The path
            ' and the FileID come from the user data of WIF and WINICON, not from the shown text.
            Dim colWIF = getColNoFromName("WIF")
            Dim colWINICON As Integer = getColNoFromName("WINICON")
            Dim colAlbum As Integer = getColNoFromName("ALBUM")
            Dim colArtist As Integer = getColNoFromName("INTERPRET")
            Dim colComment As Integer = getColNoFromName("KOMMENTAR")
            Dim colGenre As Integer = getColNoFromName("GENRE")
            Dim colLyric As Integer = getColNoFromName("LYRIC")
            Dim ColRating As Integer = getColNoFromName("WERTUNG")
            Dim colTitle As Integer = getColNoFromName("TITEL")
            Dim colTrack As Integer = getColNoFromName("TRACK")
            Dim colJahre As Integer = getColNoFromName("JAHR")
            Dim colKomponist As Integer = getColNoFromName("KOMPONIST")
            Dim colDirigent As Integer = getColNoFromName("DIRIGENT")
            Dim colOrchester As Integer = getColNoFromName("ORCHESTER")

            anspruchArray = New ArrayList

            ' One record of 15 "¦"-joined fields per row: 0 row, 1 path, 2 FileID, 3 album,
            ' 4 artist, 5 comment, 6 genre, 7 lyric, 8 rating, 9 title, 10 track, 11 year,
            ' 12 composer, 13 conductor, 14 orchestra.
            If .Rows.Selected.Count = 1 Or NurDieseZeile > 0 Then
                ' With one selected row the cursor row is used, and NurDieseZeile overrides it.
                ' With no selected row and no NurDieseZeile nothing is collected and nothing is
                ' saved; the steps below then only reset the form.
                Dim row As Integer = .Row
                If NurDieseZeile > 0 Then row = NurDieseZeile
                ' The artist comes from the user data because the shown text may already hold <b>
                ' markup. The rating goes through Val, so an empty cell gives "0".
                anspruchArray.Add(Format(row, "###########0") + "¦" + .GetUserData(row, colWIF) + "¦" + .GetUserData(row, colWINICON) + "¦" + .GetData(row, colAlbum) + "¦" + .GetUserData(row, colArtist) + "¦" + .GetData(row, colComment) + "¦" + .GetData(row, colGenre) + "¦" + .GetData(row, colLyric) + "¦" + Format(Val(.GetUserData(row, ColRating)), "#0") + "¦" + .GetData(row, colTitle) + "¦" + .GetData(row, colTrack) + "¦" + .GetData(row, colJahre) + "¦" + .GetData(row, colKomponist) + "¦" + .GetData(row, colDirigent) + "¦" + .GetData(row, colOrchester))

                ' When the sort key differs from the artist, the first comma part of the key is
                ' set in bold inside the shown artist. If the key for "The Beatles" were "Beatles,
                ' The", the cell would show "The <b>Beatles</b>".
                sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(row, colArtist))
                If .GetUserData(row, colArtist) <> sArtist Then
                    sArtists = Split(sArtist, ",")
                    sArtists(0) = Trim(sArtists(0))
                    ArtistSortiertText = Strings.Replace(.GetUserData(row, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                    .SetData(row, colArtist, ArtistSortiertText, True)
                End If

            ElseIf .Rows.Selected.Count > 1 Then
                .BeginUpdate()
                ' Row 0 is the caption row, so the scan starts at 1. Field 0 records the grid row,
                ' so results can be written back to the right row later.
                For i = 1 To .Rows.Count - 1
                    If .Rows(i).Selected Then
                        anspruchArray.Add(Format(i, "###########0") + "¦" + .GetUserData(i, colWIF) + "¦" + .GetUserData(i, colWINICON) + "¦" + .GetData(i, colAlbum) + "¦" + .GetUserData(i, colArtist) + "¦" + .GetData(i, colComment) + "¦" + .GetData(i, colGenre) + "¦" + .GetData(i, colLyric) + "¦" + Format(Val(.GetUserData(i, ColRating)), "#0") + "¦" + .GetData(i, colTitle) + "¦" + .GetData(i, colTrack) + "¦" + .GetData(i, colJahre) + "¦" + .GetData(i, colKomponist) + "¦" + .GetData(i, colDirigent) + "¦" + .GetData(i, colOrchester))

                        sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(i, colArtist))
                        If .GetUserData(i, colArtist) <> sArtist Then
                            sArtists = Split(sArtist, ",")
                            sArtists(0) = Trim(sArtists(0))
                            ArtistSortiertText = Strings.Replace(.GetUserData(i, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                            .SetData(i, colArtist, ArtistSortiertText, True)
                        End If
                    End If
                Next
                .EndUpdate()
            End If

            Dim InsertSQLs As New ArrayList

            Panel_AenderungenUebernehmen.Location = New Point(CInt((Me.Width / 6)), CInt(Me.Height / 6))

            ' The progress panel appears only for 20 or more rows; smaller saves run without it.
            If anspruchArray.Count > 19 Then
                ProgressBar3.Text = ""
                ProgressBar3.Value = 0
                Panel_AenderungenUebernehmen.Visible = True
                My.Application.DoEvents()
            End If

            Dim prozWert As Integer
            For row = 0 To anspruchArray.Count - 1
                ' The file phase fills 0–90 %. With 40 records, record 10 gives 10 / 40 × 90 =
                ' 22.5, which CInt rounds to 22. The bars only move forward and are redrawn
                ' directly, since no events are processed inside this loop.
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

                Spaltenbreite = Split(anspruchArray(row), "¦")

                WP.Wertung_nach_iTunesUebernehmen(Spaltenbreite(1), Val(Spaltenbreite(8)))
                ' The rating is handed over first. Then the edited fields go to
                ' Tag_und_Analyse_Datei, and element 0 of its "¦"-joined result is used as the
                ' file's path from here on.
                Dim IstArray As String() = Split(WP.Tag_und_Analyse_Datei(Spaltenbreite(1), Spaltenbreite(3), "*", Spaltenbreite(4), Spaltenbreite(9), Spaltenbreite(10), "*", Spaltenbreite(6), Spaltenbreite(11), Spaltenbreite(5), Spaltenbreite(7), Spaltenbreite(12), Spaltenbreite(13), Spaltenbreite(14), "*", 0, 0, "", True, False, True, False, True, Val(Spaltenbreite(8)), True, True), "¦")

                Dim iRow = CInt(Val(Spaltenbreite(0)))

                ' An empty path in the answer keeps the path read from the grid.
                If IstArray(0) = "" Then IstArray(0) = Spaltenbreite(1)
                .SetUserData(iRow, colWIF, IstArray(0))

                ' For a single record, the play button's tag ("path|…|…", with at least three
                ' parts) gets the new path as its first part, and Tag_PlayBt follows.
                If anspruchArray.Count = 1 Then
                    Dim sIcon As String() = Split(btn_Play.Tag, "|")
                    If sIcon.Length >= 3 Then
                        sIcon(0) = IstArray(0)
                        btn_Play.Tag = sIcon(0) + "|" + sIcon(1) + "|" + sIcon(2)
                        Tag_PlayBt = btn_Play.Tag
                    End If
                End If

                ' The tables are updated only when there is both a path and a FileID. A row
                ' without a FileID has its file tagged but stays unchanged in the database.
                If Trim(IstArray(0)) <> "" And Trim(Spaltenbreite(2)) <> "" Then

                    ' Numbers go through Val and a pattern ending in 0, so an empty track, year or
                    ' rating is written as 0 and never as an empty literal. Quotes in the FileID
                    ' are doubled.
                    InsertSQLs.Add("UPDATE Tracks SET TrackNo=" + Format(Val(Spaltenbreite(10)), "########0") + ", TArtist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', TTitle='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', TNote='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', TMMFile='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Strings.Replace(Spaltenbreite(2), "'", "''") + "'")

                    Dim InfosFehlen As String = "0"
                    ' A missing artist, title or album sets InfosFehlen, but only a missing artist
                    ' or title sets WichtigeInfosFehlen. So a row with only the album empty gets
                    ' the info icon, and one without artist or title gets the warning icon.
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Or Trim(Spaltenbreite(3)) = "" Then
                        InfosFehlen = "1"
                    End If
                    Dim WichtigeInfosFehlen As String = "0"
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Then
                        WichtigeInfosFehlen = "1"
                    End If
                    Try
                        If WichtigeInfosFehlen = "0" And InfosFehlen = "0" Then
                            .SetCellImage(iRow, colWIF, Nothing)
                        ElseIf WichtigeInfosFehlen = "1" Then
                            .SetCellImage(iRow, colWIF, My.Resources.Achtung_16)
                        Else
                            .SetCellImage(iRow, colWIF, My.Resources.Info_16)
                        End If
                    Catch ex As Exception
                    End Try

                    ' SortArtist is recomputed from the edited artist, so sorting follows the
                    ' edit.
                    InsertSQLs.Add("UPDATE Musik_Dateien SET Source='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Album='" + Remove_Sonderzeichen(Spaltenbreite(3), True, 255, False) + "', Artist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', SortArtist='" + Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Spaltenbreite(4)), True, 255, False) + "', Title='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', Track=" + Format(Val(Spaltenbreite(10)), "#########0") + ", Jahr=" + Format(Val(Spaltenbreite(11)), "#########0") + ", Comment='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', Genre='" + Remove_Sonderzeichen(Spaltenbreite(6), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', WichtigeInfosFehlen=" + WichtigeInfosFehlen + ", InfosFehlen=" + InfosFehlen + ", Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", RefreshDate=" + GB_Helper.GBFunc.JetztOADate() + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Strings.Replace(Spaltenbreite(2), "'", "''") + "'")

                End If
            Next

            ' All statements run on one connection. A failing one does not stop the rest, and only
            ' the last error message is shown, once, at the end.
            If InsertSQLs.Count > 0 Then
                Dim oConn = New OleDbConnection(oConnConStr)
                Dim oCmd = New OleDbCommand
                oCmd.Connection = oConn
                oConn.Open()
                Dim FehlerText As String = ""
                For row = 0 To InsertSQLs.Count - 1
                    ' The database phase fills the last 10 %: 90 plus the share of statements
                    ' done.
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

            If Loaded_CDs = True Then
                frm_CDs.Lvw_CDs.SelectedItems.Clear()
                frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
            End If

            Panel_AenderungenUebernehmen.Visible = False
            btn_Tag_Abbrechen.Visible = True
            btn_Tag_Apply.Visible = True

            ProgressBar3.Value = 0
            ProgressBar3.Text = ""

            ' Ends multi-row tagging: unchecks the field boxes and re-enables what the text-change
            ' handlers locked.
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

            ' The flag is cleared before EndUpdate, and the grid then redraws once with all
            ' changes.
            istAenderungenDurchfuehren = False
            .EndUpdate()
            Me.Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Opens the iPod/iPhone import (twin: frm_iTunes.btn_iPodImport_Click); the tree is rebuilt
    ''' when it ends with OK.
    ''' </summary>
    Private Sub btn_Import_iPod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Import_iPod.Click
        Dim x As New frm_iPodImport
        ' The tree is rebuilt only on OK; a cancelled import leaves it as it is.
        If x.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            btn_RefreshTree_Click(Nothing, Nothing)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here;
        ' errors from that are ignored.
        Try
            x.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the import from an MP3 player or another drive (twin: frm_iTunes.btn_MP3PlayerImport_Click).
    ''' </summary>
    Private Sub btn_Import_AnderesGeraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Import_AnderesGeraet.Click
        ' Same pattern as the iPod import: the tree is refreshed on OK, then the form is disposed.
        Dim ext_CD_Import As New frm_ExtPlatteImport
        If ext_CD_Import.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            btn_RefreshTree_Click(Nothing, Nothing)
        End If
        Try
            ext_CD_Import.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets play count and last-played date of the selected titles (twin: frm_iTunes.PlaylistLyricExtras): in
    ''' the grid, in the mp3 tag, in Musik_Dateien, and through the play-count queue also in
    ''' Windows Media Player and iTunes.
    ''' </summary>
    Private Sub btn_ResetPlaycount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount.Click
        ' WIF holds the file path and WINICON the FileID in their user data, the same columns
        ' Aenderungen_Uebernehmen reads.
        Dim ColNo_AnzGehoert As Integer = getColNoFromName("ANZGEHOERT")
        Dim ColNo_ZuletztGehoert As Integer = getColNoFromName("ZULGEHOERT")
        Dim ColNo_Typ As Integer = getColNoFromName("TYP")
        Dim ColNo_DateiName As Integer = getColNoFromName("WIF")
        Dim ColNo_FileID As Integer = getColNoFromName("WINICON")

        frm_InfoResetPlayCount.Show(Me)
        My.Application.DoEvents()

        Dim SQL_Array As New ArrayList
        With Grid1
            .BeginUpdate()
            Dim Prozent As Integer
            For zz1 As Integer = 1 To Grid1.Rows.Count - 1
                ' The grid pass fills 0–75 % and the database pass 75–100 %. With 200 rows, row
                ' 100 gives 37.5, stored as 38 by banker's rounding.
                Prozent = zz1 / Grid1.Rows.Count * 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                ' Group rows (nodes) are skipped even when selected. For each file row, the shown
                ' count and date are emptied.
                If .Rows(zz1).Selected And Not .Rows(zz1).IsNode Then
                    SQL_Array.Add(CStr(.GetUserData(zz1, ColNo_FileID)))
                    ' The background thread carries the new count to WMP and iTunes.
                    Arr_PlayCountUpdater.Add(CStr(.GetUserData(zz1, ColNo_DateiName)) & "|0")
                    .SetData(zz1, ColNo_AnzGehoert, "")
                    .SetData(zz1, ColNo_ZuletztGehoert, "")
                    ' Only mp3 files are re-tagged. Other types are reset only in the grid, in the
                    ' database and through the queue.
                    If .GetData(zz1, ColNo_Typ) = "mp3" Then
                        WP.Tag_und_Analyse_Datei(.GetUserData(zz1, ColNo_DateiName), "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, -1, "", False, False, False, False, False, -1, True, True)
                    End If
                End If
            Next
            .EndUpdate()
        End With

        Dim oConnCon As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        With oCmd
            .Connection = oConnCon
            oConnCon.Open()
            Dim Prozent As Integer
            For zz1 As Integer = 0 To SQL_Array.Count - 1
                Prozent = zz1 / SQL_Array.Count * 25 + 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                ' OleDb parameters are positional, so the ? takes the single FileID added below;
                ' the given name plays no part in matching.
                .CommandText = "UPDATE Musik_Dateien SET PlayCount=0, LastPlay=0 WHERE FileID=?"
                .Parameters.Clear()
                .Parameters.AddWithValue("FileID", CStr(SQL_Array(zz1)))
                ' A failing update is skipped without a message, so the remaining files are still
                ' reset.
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
        End With
        oConnCon.Close()
        oConnCon.Dispose()
        ' Tagging operations still queued are carried out now, before the info window closes.
        If Arr_Pending_Tagging_Operations.Count > 0 Then
            WP.Exec_Pending_Tag_Operations()
        End If
        ' The default instance is closed and disposed; its next use creates a fresh one.
        frm_InfoResetPlayCount.Close()
        Try
            frm_InfoResetPlayCount.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#Region "Ribbon width"

    ' The ribbon buttons that show a label, in the order of their bars. When the main ribbon is
    ' narrower than the bars need, buttons from the last bar backwards drop their label (image
    ' only), as frm_CDs.tmr_chkRibinSZ_Tick does with fixed widths.
    Private RibbonTextButtons As List(Of ButtonItem)
    ''' <summary>
    ''' Total width of the bars that were visible at the first check. Like RibbonTextButtons, it is
    ''' gathered once and reused by later ticks.
    ''' </summary>
    Private RibbonFullWidth As Integer

    ''' <summary>
    ''' Restarts the timer, so a burst of size changes gives a single check (twin: frm_CDs.RibbonsWidth).
    ''' </summary>
    Public Sub checkRibbonsWidth()
        ' Turning the timer off and on restarts its interval, so only the last call of a burst
        ' leads to a tick.
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub

    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        ' The timer is disabled first, so each restart gives one check. Nothing is done before
        ' loading ends or while the form is closing.
        tmr_chkRibinSZ.Enabled = False
        If Not LoadComplete Or isOnClosing Then Exit Sub
        Dim Bars As RibbonBar() = {RibbonBar_MusikHinzu, RibbonBar_ImportPlayer, RibbonBar_Bearbeiten, RibbonBar_Play, RibbonBar_Ansicht, RibbonBar_TitelKopieNach, RibbonBar_Extras, RibbonBar_Equalizer, RibbonBar_DoppelteTitel}
        ' This is built on the first tick only. The list holds every ImageAndText button of all
        ' nine bars, including hidden bars, while only visible bars count toward the width.
        If RibbonTextButtons Is Nothing Then
            RibbonTextButtons = New List(Of ButtonItem)
            RibbonFullWidth = 0
            For Each rb As RibbonBar In Bars
                If rb.Visible Then RibbonFullWidth += rb.Width
                For Each it As BaseItem In rb.Items
                    If TypeOf it Is ButtonItem AndAlso CType(it, ButtonItem).ButtonStyle = eButtonStyle.ImageAndText Then RibbonTextButtons.Add(CType(it, ButtonItem))
                Next
            Next
        End If
        ' About 40 pixels are won per label dropped.
        Dim Verfuegbar As Integer = frmMain.RibbonControlMain.Width - (frmMain.RibbonBar_Navigation.Width + 20)
        Dim Anzahl As Integer = 0
        ' Bars needing 1200 pixels with 1100 available give Ceiling(100 / 40) = 3, so the last
        ' three listed buttons lose their label. When the bars fit, Anzahl is 0 and every listed
        ' button shows its label again.
        If RibbonFullWidth > Verfuegbar Then Anzahl = CInt(Math.Ceiling((RibbonFullWidth - Verfuegbar) / 40))
        For i As Integer = 0 To RibbonTextButtons.Count - 1
            ' When Anzahl exceeds the length of the list, every button becomes image-only.
            If i >= RibbonTextButtons.Count - Anzahl Then
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.Default
            Else
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.ImageAndText
            End If
        Next
        For Each rb As RibbonBar In Bars
            ' Each bar lays itself out again for the changed button styles.
            rb.RecalcLayout()
        Next
    End Sub

#End Region

    ''' <summary>
    ''' The link row of the short library information ("more...") shows the full figures.
    ''' </summary>
    Private Sub InfoGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoGrid.Click
        ' Row 0 counts as well. Only a cell in column 1 whose user data is FULLINFO switches the
        ' view to the full figures.
        If InfoGrid.Row >= 0 And InfoGrid.Col = 1 Then
            If CStr(InfoGrid.GetUserData(InfoGrid.Row, 1)) = "FULLINFO" Then
                FullBibliothekInfo = True
                BuildBibliothekInfos()
            End If
        End If
    End Sub

End Class
