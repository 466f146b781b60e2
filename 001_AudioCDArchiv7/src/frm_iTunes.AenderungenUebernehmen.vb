' Applies edited tag values from the grid to audio files, to the in-memory iTunes library and to
' the OleDb database. It first packs each affected row (one row or every selected row) into a
' "¦"-joined string. Each string is then split again and drives four steps in a fixed order:
' update the matching iTunes song record, write the file tags through WP.Tag_und_Analyse_Datei,
' refresh the row's grid images and user data, and queue two UPDATE commands. The queued commands
' run together on one connection, then the form's controls are re-enabled and the iTunes database
' is saved if any song was marked dirty.
Imports C1.Win.C1FlexGrid
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Runtime.InteropServices
Imports System.IO
Imports GB_Helper

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "Hilfsfunktionen"
    ''' <summary>
    ''' Uses the single current row when exactly one row is selected or when NurDieseZeile is
    ''' positive (that row number then wins), otherwise every selected row; progress runs 0–90 %
    ''' while rows are processed and 90–100 % while the database commands execute.
    ''' </summary>
    Sub Aenderungen_Uebernehmen(ByVal Aendern As ZuAendern, Optional ByVal NurDieseZeile As Integer = 0)
        'Diese Funktion übernimmt die Aenderungen an MP3/WMA/M4A-Dateien - oder nur an einer Zeile, je nach Tag-Angaben...

        If isExCh = True Then
            Exit Sub
        End If

        Grid1.BeginUpdate()

        Me.Cursor = Cursors.WaitCursor
        ' Stays True for the whole run and is reset just before the cursor is restored at the end.
        istAenderungenDurchfuehren = True

        Dim Changes As ArrayList
        Dim Rows As ArrayList

        ' Column indices are resolved by name once and reused for every row.
        Dim WIFCOl As Integer = getColNoFromName("WIF")
        Dim WinIconCol As Integer = getColNoFromName("WINICON")
        Dim AlbumCOl As Integer = getColNoFromName("ALBUM")
        Dim ArtistCOl As Integer = getColNoFromName("INTERPRET")
        Dim CommentCOl As Integer = getColNoFromName("KOMMENTAR")
        Dim GenreCOl As Integer = getColNoFromName("GENRE")
        Dim LyricCOl As Integer = getColNoFromName("LYRIC")
        Dim RatingCOl As Integer = getColNoFromName("WERTUNG")
        Dim TitelCol As Integer = getColNoFromName("TITEL")
        Dim TrackCOl As Integer = getColNoFromName("TRACK")
        Dim JahrCOl As Integer = getColNoFromName("JAHR")
        Dim KomponistCol As Integer = getColNoFromName("KOMPONIST")
        Dim DirigentCol As Integer = getColNoFromName("DIRIGENT")
        Dim OrchesterCol As Integer = getColNoFromName("ORCHESTER")

        '1. Change-Array erstellen...
        Rows = New ArrayList
        Dim rowNo As Integer
        ' Or evaluates both sides; a positive NurDieseZeile takes this branch whatever the
        ' selection count.
        If Grid1.Rows.Selected.Count = 1 Or NurDieseZeile > 0 Then
            rowNo = Grid1.Row

            If NurDieseZeile > 0 Then
                rowNo = NurDieseZeile
            End If

            ' Field layout reused throughout by index: 0 row number, 1 file path, 2 track database
            ' ID, 3 album, 4 artist (taken from user data, so the bold markup added to the
            ' displayed text below never reaches the tags), 5 comment, 6 genre, 7 lyric, 8 rating,
            ' 9 title, 10 track, 11 year, 12 composer, 13 conductor, 14 orchestra.
            Rows.Add(Format(rowNo, "###########0") + "¦" + Grid1.GetUserData(rowNo, WIFCOl) + "¦" + Grid1.GetUserData(rowNo, WinIconCol) + "¦" + Grid1.GetData(rowNo, AlbumCOl) + "¦" + Grid1.GetUserData(rowNo, ArtistCOl) + "¦" + Grid1.GetData(rowNo, CommentCOl) + "¦" + Grid1.GetData(rowNo, GenreCOl) + "¦" + Grid1.GetData(rowNo, LyricCOl) + "¦" + Format(Val(Grid1.GetUserData(rowNo, RatingCOl)), "#0") + "¦" + Grid1.GetData(rowNo, TitelCol) + "¦" + Grid1.GetData(rowNo, TrackCOl) + "¦" + Grid1.GetData(rowNo, JahrCOl) + "¦" + Grid1.GetData(rowNo, KomponistCol) + "¦" + Grid1.GetData(rowNo, DirigentCol) + "¦" + Grid1.GetData(rowNo, OrchesterCol))

            ' When the sort form of the artist differs from the plain artist, the part before its
            ' first comma is wrapped in bold tags in the displayed cell; e.g. a sort form
            ' "Beatles, The" turns the display "The Beatles" into "The <b>Beatles</b>".
            Dim tag As String = WP.SortierIndex_fuer_Artist(Grid1.GetUserData(rowNo, ArtistCOl))
            If Grid1.GetUserData(rowNo, ArtistCOl) <> tag Then
                Dim tag2 = Split(tag, ",")
                tag2(0) = Trim(tag2(0))
                Dim tag3 = Replace(Grid1.GetUserData(rowNo, ArtistCOl), tag2(0), "<b>" & tag2(0) & "</b>")
                Grid1.SetData(rowNo, ArtistCOl, tag3, True)
            End If
        ElseIf Grid1.Rows.Selected.Count > 1 Then
            'Mehrer Zeilen:
            Grid1.BeginUpdate()
            ' Starts at 1, skipping header row 0, and collects the selected rows top to bottom
            ' with the same field layout and artist highlighting as the single-row branch.
            For tc = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(tc).Selected = True Then
                    Rows.Add(Format(tc, "###########0") + "¦" + Grid1.GetUserData(tc, WIFCOl) + "¦" + Grid1.GetUserData(tc, WinIconCol) + "¦" + Grid1.GetData(tc, AlbumCOl) + "¦" + Grid1.GetUserData(tc, ArtistCOl) + "¦" + Grid1.GetData(tc, CommentCOl) + "¦" + Grid1.GetData(tc, GenreCOl) + "¦" + Grid1.GetData(tc, LyricCOl) + "¦" + Format(Val(Grid1.GetUserData(tc, RatingCOl)), "#0") + "¦" + Grid1.GetData(tc, TitelCol) + "¦" + Grid1.GetData(tc, TrackCOl) + "¦" + Grid1.GetData(tc, JahrCOl) + "¦" + Grid1.GetData(tc, KomponistCol) + "¦" + Grid1.GetData(tc, DirigentCol) + "¦" + Grid1.GetData(tc, OrchesterCol))

                    Dim tag As String = WP.SortierIndex_fuer_Artist(Grid1.GetUserData(tc, ArtistCOl))
                    If Grid1.GetUserData(tc, ArtistCOl) <> tag Then
                        Dim tag2 = Split(tag, ",")
                        tag2(0) = Trim(tag2(0))
                        Dim tag3 = Replace(Grid1.GetUserData(tc, ArtistCOl), tag2(0), "<b>" & tag2(0) & "</b>")
                        Grid1.SetData(tc, ArtistCOl, tag3, True)
                    End If

                End If
            Next
            Grid1.EndUpdate()
        End If

        Changes = New ArrayList

        Panel_AenderungenUebernehmen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
        ' The progress panel only appears for 20 or more rows; DoEvents lets it paint before the
        ' loop blocks the UI thread.
        If Rows.Count > 19 Then
            ProgressBar3.Text = ""
            ProgressBar3.Value = 0
            Panel_AenderungenUebernehmen.Visible = True
            My.Application.DoEvents()
        End If

        Dim ArrProgress As Integer
        For i = 0 To Rows.Count - 1

            ' Double assigned to Integer rounds to even; e.g. 40 rows, i = 10 gives 22.5 → 22.
            ' Bars are repainted only when the value rises, not on every row.
            ArrProgress = i / Rows.Count * 90
            If ArrProgress > ProgressBar3.Value Then
                ProgressBar3.Value = ArrProgress
                ProgressBar3.Text = Format(ArrProgress, "##0") & "%..."
                ProgressBar3.Refresh()
                ProgressBar3.RecalcLayout()
                ProgressBar1.Value = ArrProgress
                ProgressBar1.Text = Format(ArrProgress, "##0") & "%..."
                ProgressBar1.Refresh()
                ProgressBar1.RecalcLayout()
            End If

            Dim ZeileVoll As String() = Split(Rows(i), "¦")
            Dim Index As Integer = Val(ZeileVoll(0))
            ' The track database ID is read again from the grid rather than from field 2 and is
            ' matched against TrackDatabaseID below.
            Dim WinIconCol_ As Integer = Val(Grid1.GetUserData(Index, WinIconCol))

            'in iTuneDB:
            Dim istSong As Integer = -1
            ' Linear scan that stops at the first matching song; istSong stays -1 when no song
            ' matches, and later steps then fall back to the tag writer's result path.
            For ii = 0 To UBound(iTunesData.Song)
                With iTunesData.Song(ii)
                    If .TrackDatabaseID = WinIconCol_ Then
                        istSong = ii

                        ' For a missing file, an alternative is looked up first with False and
                        ' then with True; a found path replaces field 1, so tag writing and the
                        ' FileID lookups below all use it.
                        If System.IO.File.Exists(ZeileVoll(1)) = False Then
                            Dim NeueDatei = getAlternativeDatei(.TrackDatabaseID, False)
                            If NeueDatei = "" Then
                                NeueDatei = getAlternativeDatei(.TrackDatabaseID, True)
                            End If
                            If NeueDatei <> "" Then
                                ZeileVoll(1) = NeueDatei
                            End If
                        End If


                        ' Each property is set in its own Try so that one failing setter does not
                        ' prevent the remaining fields from being copied.
                        Try
                            .Filename = ZeileVoll(1)
                        Catch ex As Exception

                        End Try
                        Try
                            .Album = ZeileVoll(3)
                        Catch ex As Exception

                        End Try
                        Try
                            .Artist = ZeileVoll(4)
                        Catch ex As Exception

                        End Try
                        Try
                            .Comment = ZeileVoll(5)
                        Catch ex As Exception

                        End Try
                        Try
                            .Genre = ZeileVoll(6)
                        Catch ex As Exception

                        End Try
                        ' Grid rating n maps to (n − 1) × 10: 6 → 50, 1 → 0; 0 or a non-numeric
                        ' value also gives 0.
                        If Val(ZeileVoll(8)) = 0 Then
                            Try
                                .Rating = 0
                            Catch ex As Exception

                            End Try
                        Else
                            Try
                                .Rating = ((Val(ZeileVoll(8))) - 1) * 10
                            Catch ex As Exception

                            End Try
                        End If
                        Try
                            .Name = ZeileVoll(9)
                        Catch ex As Exception

                        End Try
                        Try
                            ' Val turns an empty or non-numeric track or year into 0.
                            .TrackNumber = Val(ZeileVoll(10))
                        Catch ex As Exception

                        End Try
                        Try
                            .Year = Val(ZeileVoll(11))
                        Catch ex As Exception

                        End Try
                        Try
                            .Composer = ZeileVoll(12)
                        Catch ex As Exception

                        End Try

                        ' Marks both the song and the whole library dirty; the library is saved
                        ' once after all rows have been processed.
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True

                        Exit For
                    End If
                End With
            Next

            ' "*" is passed for three fields; the result is split on "¦" and its first element is
            ' taken as the file's path after tagging.
            Dim ef = Split(WP.Tag_und_Analyse_Datei(ZeileVoll(1), ZeileVoll(3), "*", ZeileVoll(4), ZeileVoll(9), ZeileVoll(10), "*", ZeileVoll(6), ZeileVoll(11), ZeileVoll(5), ZeileVoll(7), ZeileVoll(12), ZeileVoll(13), ZeileVoll(14), "*", 0, 0, "", True, False, True, False, True, Val(ZeileVoll(8)), True, True), "¦")
            ' An empty result path falls back to the path that was passed in; a different path is
            ' copied into the song only if that file exists.
            If ef(0) = "" Then ef(0) = ZeileVoll(1)
            If ef(0) <> ZeileVoll(1) Then
                If istSong >= 0 AndAlso IO.File.Exists(ef(0)) Then
                    iTunesData.Song(istSong).Filename = ef(0)
                End If
            End If
            Grid1.SetUserData(Index, WIFCOl, ef(0))

            ' Existence is checked on the song's filename when a song matched, otherwise on the
            ' tagging result; the album column's user data holds "1" or "0" as the file-exists
            ' flag.
            If IO.File.Exists(If(istSong >= 0, iTunesData.Song(istSong).Filename, ef(0))) = True Then
                Grid1.SetUserData(Index, AlbumCOl, "1")
            Else
                Grid1.SetCellImage(Index, WinIconCol, My.Resources.BrokenLink_16)
                Grid1.SetUserData(Index, AlbumCOl, "0")
            End If

            ' Database updates are queued only when both the resulting path and the track database
            ' ID are non-blank.
            If Trim(ef(0)) <> "" And Trim(ZeileVoll(2)) <> "" Then

                'Datenbank: MP3 aktualisieren
                Dim cmdTracks As New System.Data.OleDb.OleDbCommand("UPDATE Tracks SET TrackNo=" & Format(Val(ZeileVoll(10)), "########0") &
                            ", TArtist=?, TTitle=?, TNote=?, TMMFile=?, Lyric=?" &
                            ", Rating=" & Format(Val(ZeileVoll(8)), "##0") &
                            ", Komponist=?, Dirigent=?, Orchester=? WHERE FileID=?")
                ' Left truncates short fields to 255 characters and comment and lyric to 65500.
                cmdTracks.Parameters.AddWithValue("@TArtist", Microsoft.VisualBasic.Left(ZeileVoll(4), 255))
                cmdTracks.Parameters.AddWithValue("@TTitle", Microsoft.VisualBasic.Left(ZeileVoll(9), 255))
                cmdTracks.Parameters.AddWithValue("@TNote", Microsoft.VisualBasic.Left(ZeileVoll(5), 65500))
                cmdTracks.Parameters.AddWithValue("@TMMFile", Microsoft.VisualBasic.Left(ef(0), 255))
                cmdTracks.Parameters.AddWithValue("@Lyric", Microsoft.VisualBasic.Left(ZeileVoll(7), 65500))
                cmdTracks.Parameters.AddWithValue("@Komponist", Microsoft.VisualBasic.Left(ZeileVoll(12), 255))
                cmdTracks.Parameters.AddWithValue("@Dirigent", Microsoft.VisualBasic.Left(ZeileVoll(13), 255))
                cmdTracks.Parameters.AddWithValue("@Orchester", Microsoft.VisualBasic.Left(ZeileVoll(14), 255))
                ' The FileID is looked up with the pre-tagging path; the commands that store the
                ' new path have not run yet.
                cmdTracks.Parameters.AddWithValue("@FileID", CStr(DB.GetFileIDFromFilename(ZeileVoll(1), False)))
                Changes.Add(cmdTracks)

                ' av is "1" when artist, title or album is blank; aw is "1" when artist or title
                ' is blank.
                Dim av As String = "0"
                If Trim(ZeileVoll(4)) = "" Or Trim(ZeileVoll(9)) = "" Or Trim(ZeileVoll(3)) = "" Then
                    av = "1"
                End If

                Dim aw As String = "0"
                If Trim(ZeileVoll(4)) = "" Or Trim(ZeileVoll(9)) = "" Then
                    aw = "1"
                End If

                'Grid-Grafik aktualisieren

                If aw = "0" And av = "0" Then
                    ' Icon choice: no icon when nothing is missing, warning when artist or title
                    ' is missing, info when only the album is missing (e.g. album blank, artist
                    ' and title set → av = 1, aw = 0).
                    Grid1.SetCellImage(Index, WIFCOl, Nothing)
                ElseIf aw = "1" Then
                    Grid1.SetCellImage(Index, WIFCOl, My.Resources.Achtung_16)
                Else
                    'av = "1"
                    Grid1.SetCellImage(Index, WIFCOl, My.Resources.Info_16)
                End If

                ' The missing-info flags, the track, year and rating values and the refresh
                ' timestamp are inlined; SortArtist is recomputed from the plain artist text.
                Dim cmdMusik As New System.Data.OleDb.OleDbCommand("UPDATE Musik_Dateien SET Source=?, Album=?, Artist=?, SortArtist=?, Title=?" &
                            ", Track=" & Format(Val(ZeileVoll(10)), "#########0") &
                            ", Jahr=" & Format(Val(ZeileVoll(11)), "#########0") &
                            ", Comment=?, Genre=?, Lyric=?" &
                            ", WichtigeInfosFehlen=" & aw &
                            ", InfosFehlen=" & av &
                            ", Rating=" & Format(Val(ZeileVoll(8)), "##0") &
                            ", RefreshDate=" & GBFunc.JetztOADate() &
                            ", Komponist=?, Dirigent=?, Orchester=? WHERE FileID=?")
                cmdMusik.Parameters.AddWithValue("@Source", Microsoft.VisualBasic.Left(ef(0), 255))
                cmdMusik.Parameters.AddWithValue("@Album", Microsoft.VisualBasic.Left(ZeileVoll(3), 255))
                cmdMusik.Parameters.AddWithValue("@Artist", Microsoft.VisualBasic.Left(ZeileVoll(4), 255))
                ' The sort form is recomputed here rather than reused, since the grid cell now
                ' holds bold markup.
                cmdMusik.Parameters.AddWithValue("@SortArtist", Microsoft.VisualBasic.Left(WP.SortierIndex_fuer_Artist(ZeileVoll(4)), 255))
                cmdMusik.Parameters.AddWithValue("@Title", Microsoft.VisualBasic.Left(ZeileVoll(9), 255))
                cmdMusik.Parameters.AddWithValue("@Comment", Microsoft.VisualBasic.Left(ZeileVoll(5), 65500))
                cmdMusik.Parameters.AddWithValue("@Genre", Microsoft.VisualBasic.Left(ZeileVoll(6), 255))
                cmdMusik.Parameters.AddWithValue("@Lyric", Microsoft.VisualBasic.Left(ZeileVoll(7), 65500))
                cmdMusik.Parameters.AddWithValue("@Komponist", Microsoft.VisualBasic.Left(ZeileVoll(12), 255))
                cmdMusik.Parameters.AddWithValue("@Dirigent", Microsoft.VisualBasic.Left(ZeileVoll(13), 255))
                cmdMusik.Parameters.AddWithValue("@Orchester", Microsoft.VisualBasic.Left(ZeileVoll(14), 255))
                ' Same FileID lookup as for the Tracks command; both commands target the same file
                ' row.
                cmdMusik.Parameters.AddWithValue("@FileID", CStr(DB.GetFileIDFromFilename(ZeileVoll(1), False)))
                Changes.Add(cmdMusik)
            End If
        Next

        If Changes.Count > 0 Then

            Dim cn As System.Data.OleDb.OleDbConnection
            Dim cmd As System.Data.OleDb.OleDbCommand
            Dim DBFehlerText As String = ""


            'Update MP3 in DB
            cn = New System.Data.OleDb.OleDbConnection(oConnConStr)



            ' One connection is opened for all queued commands and closed after the loop.
            cn.Open()

            For i = 0 To Changes.Count - 1
                ' Maps command i onto 90–100 %; e.g. 4 commands, i = 2 gives 95.
                ArrProgress = i / Changes.Count * 10 + 90
                If ArrProgress > ProgressBar3.Value Then
                    ProgressBar3.Value = ArrProgress
                    ProgressBar3.Text = Format(ArrProgress, "##0") & "%..."
                    ProgressBar3.Refresh()
                    ProgressBar3.RecalcLayout()
                    ProgressBar1.Value = ArrProgress
                    ProgressBar1.Text = Format(ArrProgress, "##0") & "%..."
                    ProgressBar1.Refresh()
                    ProgressBar1.RecalcLayout()
                End If
                cmd = DirectCast(Changes.Item(i), System.Data.OleDb.OleDbCommand)
                cmd.Connection = cn
                ' A failing command does not stop the rest; only the most recent error message is
                ' kept and shown once after the loop.
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    DBFehlerText = ex.Message
                End Try
                ' Each command is disposed right after it runs.
                cmd.Dispose()
            Next

            cn.Close()
            cn.Dispose()
            If DBFehlerText <> "" Then
                MsgBox(DBFehlerText, MsgBoxStyle.Exclamation)
            End If
        End If

        ' When the CD view is loaded, its selection is cleared and its cache reset so that it does
        ' not keep showing the values from before the edit.
        If Loaded_CDs = True Then
            frm_CDs.Lvw_CDs.SelectedItems.Clear()
            frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
        End If

        ' The progress panel is hidden even when it was never shown; ProgressBar3 is reset for the
        ' next run.
        Panel_AenderungenUebernehmen.Visible = False

        btn_Tag_Abbrechen.Visible = True
        btn_Tag_Apply.Visible = True

        ProgressBar3.Value = 0
        ProgressBar3.Text = ""

        'Chk_wieder_enablen

        If Panel_MehrfachTag.Visible = True Or Panel_Filter.Enabled = False Or txt_Tag_Album.Enabled = False Then
            ' In the multi-edit state (multi-tag panel visible, filter panel disabled or album
            ' textbox disabled), all field checkboxes are cleared and the controls disabled for
            ' editing are enabled again, including the main window's ribbon and bar.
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

        ' Written once for the whole batch, after every row has updated its song record.
        If iTunesData.NeedUpdate Then
            WP.iTunesDB_aktualisieren_und_speichern()
        End If

        istAenderungenDurchfuehren = False

        ' Closes the BeginUpdate from the start of the method so the grid repaints with all
        ' changes at once.
        Grid1.EndUpdate()
        Me.Cursor = Cursors.Default

    End Sub

#End Region


End Class
