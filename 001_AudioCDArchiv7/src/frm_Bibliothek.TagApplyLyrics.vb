' Bulk-edits tag columns of the library grid's selected rows, loads lyrics, opens helper dialogs
' and removes music files. The tag-apply handler writes each checked field into Grid1 cell by cell
' and then calls Aenderungen_Uebernehmen with ZuAendern.Album. Reloading lyrics for a single row
' follows the same pattern with ZuAendern.Lyric. For several rows, requests are packed into the
' shared Arr_MultiLyricsSuche as "¦"-separated strings, so that list must be filled before
' frm_MultiLyricsSuche is shown modally. Columns are always found by name through
' getColNoFromName, not by fixed index.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides both buttons and disables the editing panels while the loop runs. DoEvents lets the
    ''' progress bar repaint before the grid is locked with BeginUpdate.
    ''' </summary>
    Private Sub btn_Tag_Apply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Tag_Apply.Click
        btn_Tag_Abbrechen.Visible = False
        btn_Tag_Apply.Visible = False
        ProgressBar1.Text = LangTxt(1955)
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Panel_MehrfachTag.Enabled = False
        Panel3.Enabled = False
        ProgressBar1.RecalcLayout()
        My.Application.DoEvents()

        Dim ColAlbum = getColNoFromName("ALBUM")
        Dim ColArtist = getColNoFromName("INTERPRET")
        Dim ColComment = getColNoFromName("KOMMENTAR")
        Dim ColGenre = getColNoFromName("GENRE")
        Dim ColTitel = getColNoFromName("TITEL")
        Dim ColTrack = getColNoFromName("TRACK")
        Dim ColJahr = getColNoFromName("JAHR")
        Dim ColKomponist = getColNoFromName("KOMPONIST")
        Dim ColDirigent = getColNoFromName("DIRIGENT")
        Dim ColOrchester = getColNoFromName("ORCHESTER")

        With Grid1
            .BeginUpdate()
            ' Durch alle markierten Zeilen anpassen.
            For j = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(j).Selected Then
                    If chk_Tag_Album.Checked Then
                        .SetData(j, ColAlbum, txt_Tag_Album.Text)
                    End If
                    If chk_Tag_Artist.Checked Then
                        .SetData(j, ColArtist, txt_Tag_Artist.Text)
                        ' The artist is also stored as user data because the lyrics handlers below
                        ' read the artist from GetUserData, not from the cell text.
                        .SetUserData(j, ColArtist, txt_Tag_Artist.Text)
                    End If
                    If chk_Tag_Title.Checked Then
                        .SetData(j, ColTitel, txt_Tag_Title.Text)
                    End If
                    If chk_Tag_Genre.Checked Then
                        .SetData(j, ColGenre, cbo_Tag_Genre.Text)
                    End If
                    If chk_Tag_Komponist.Checked Then
                        .SetData(j, ColKomponist, txt_Tag_Komponist.Text)
                    End If
                    If chk_Tag_Dirigent.Checked Then
                        .SetData(j, ColDirigent, txt_Tag_Dirigent.Text)
                    End If
                    If chk_Tag_Orchester.Checked Then
                        .SetData(j, ColOrchester, txt_Tag_Orchester.Text)
                    End If
                    If chk_Tag_Comment.Checked Then
                        .SetData(j, ColComment, txt_Tag_Comment.Text)
                    End If
                    If chk_Tag_Track.Checked Then
                        ' A ValueObject of Nothing means the numeric box is empty, so the cell is
                        ' cleared instead of getting a 0. Otherwise "##0" prints without padding,
                        ' so 7 gives "7" and 12 gives "12".
                        If num_Tag_Track.ValueObject Is Nothing Then
                            .SetData(j, ColTrack, "")
                        Else
                            .SetData(j, ColTrack, Format(num_Tag_Track.Value, "##0"))
                        End If
                    End If
                    If chk_Tag_Jahr.Checked Then
                        If num_Tag_Jahr.ValueObject Is Nothing Then
                            .SetData(j, ColJahr, "")
                        Else
                            .SetData(j, ColJahr, Format(num_Tag_Jahr.Value, "###0"))
                        End If
                    End If
                End If
            Next
            .EndUpdate()
        End With

        ' Runs only after EndUpdate, so the grid already holds every new value when the changes
        ' are passed on.
        Aenderungen_Uebernehmen(ZuAendern.Album, 0)
    End Sub

    Private Sub btn_Sel_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sel_All.Click
        With Grid1
            .BeginUpdate()
            Try
                ' Selects the range from the last row and column back to row 1, column 0, which
                ' covers every data row. Any exception from Select is swallowed, so the click then
                ' has no visible effect.
                .Select(.Rows.Count - 1, .Cols.Count - 1, 1, 0, True)
            Catch ex As Exception

            End Try

            .EndUpdate()
        End With
    End Sub

    Private Sub btn_LyricNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_LyricNeuLaden.Click
        Me.Cursor = Cursors.WaitCursor
        ' With exactly one selected row, lyrics are fetched directly for the current row
        ' Grid1.Row. Otherwise the batch dialog is used.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim row = Grid1.Row
            ' Line breaks come back as "<br/>" and are turned into CRLF, so the cell holds plain
            ' multi-line text.
            Dim text1 As String = Replace(WP_Module1.WP.getLyrics(Grid1.GetUserData(row, getColNoFromName("INTERPRET")), Grid1.GetData(row, getColNoFromName("TITEL"))), "<br/>", vbCrLf)
            Grid1.SetData(row, getColNoFromName("LYRIC"), text1)
            Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
            ' Clearing GridSelectionSignatur before GridSelectionChange makes that call treat the
            ' unchanged selection as new, so the display is rebuilt with the new lyric.
            GridSelectionSignatur = ""
            GridSelectionChange()
        Else
            Dim ColArtist = getColNoFromName("INTERPRET")
            Dim ColTitel = getColNoFromName("TITEL")
            Dim ColLyric = getColNoFromName("LYRIC")
            Arr_MultiLyricsSuche = New ArrayList
            For i = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(i).Selected Then
                    ' Each entry is row¦lyric column¦artist user data¦title. For example, row 5,
                    ' column 12, artist "A" and title "T" give "5¦12¦A¦T", since the format
                    ' strings add no padding.
                    Arr_MultiLyricsSuche.Add(Format(i, "##################0") + "¦" + Format(ColLyric, "###0") + "¦" + Grid1.GetUserData(i, ColArtist) + "¦" + Grid1.GetData(i, ColTitel))
                End If
            Next

            frm_MultiLyricsSuche.ShowDialog(Me)
            Try
                ' Any error from disposing the dialog is ignored.
                frm_MultiLyricsSuche.Dispose()
            Catch ex As Exception
            End Try
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Scans every row, not only the selected ones. It queues each row whose lyric cell is empty
    ''' and whose artist and title cells both have text.
    ''' </summary>
    Private Sub btn_AlleFehlendenLyricsLaden_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click
        Arr_MultiLyricsSuche = New ArrayList
        Dim ColArtist As Integer
        Dim ColLyric = getColNoFromName("LYRIC")
        ColArtist = getColNoFromName("INTERPRET")
        Dim ColTitel = getColNoFromName("TITEL")
        With Grid1
            .BeginUpdate()
            For i = 1 To Grid1.Rows.Count - 1
                If Grid1.GetData(i, ColLyric) = "" Then
                    If Grid1.GetData(i, ColArtist) <> "" And
                            Grid1.GetData(i, ColTitel) <> "" Then
                        ' The test above reads the artist cell's data, while the entry carries the
                        ' artist's user data, in the same format as the selected-rows path.
                        Arr_MultiLyricsSuche.Add(Format(i, "##################0") + "¦" + Format(ColLyric, "###0") + "¦" + Grid1.GetUserData(i, ColArtist) + "¦" + Grid1.GetData(i, ColTitel))
                    End If
                End If
            Next
            .EndUpdate()
        End With

        frm_MultiLyricsSuche.ShowDialog(Me)
        Try
            frm_MultiLyricsSuche.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_FehlendeBPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.Click
        ' Opens a new frm_FehlendeBPM modally and disposes it afterwards, ignoring any error from
        ' Dispose.
        Dim frmneu2 As Form = New frm_FehlendeBPM()
        frmneu2.ShowDialog(Me)
        Try
            frmneu2.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_MusikdateienLoeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.EnabledChanged
        ' Keeps the second delete button's enabled state in step with the first.
        btn_MusikdateienLoeschen2.Enabled = btn_MusikdateienLoeschen.Enabled
    End Sub

    Private Sub btn_MusikdateienLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_MusikdateienLoeschen.Click
        ' Closes the mnu_Titelliste popup before removal starts.
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(True)
    End Sub


    Private Sub btn_MusikdateienLoeschen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_MusikdateienLoeschen2.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_MusikdateienLoeschen3.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_RemoveMusikDateien_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RemoveMusikDateien.Click
        ' The two remove buttons pass False, while the three delete buttons pass True to
        ' MusikDateienEntfernen.
        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RemoveMusikDateien2.Click
        MusikDateienEntfernen(False)
    End Sub
End Class
