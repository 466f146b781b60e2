' Button handlers for the track list of frm_iTunes. They write tag-editor values into the selected
' grid rows, fetch lyrics for one or more rows, open the missing-BPM dialog, and route several
' remove buttons to MusikDateienEntfernen. The grid is the shared state throughout: handlers look
' up columns by name, treat row 0 as outside the data (loops start at 1), and hand edits on to
' Aenderungen_Uebernehmen. The multi-row lyric paths fill Arr_MultiLyricsSuche before showing
' frm_MultiLyricsSuche.
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region " Properties "


#End Region

#Region " Tag-Editor "
    Private Sub btn_Tag_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Apply.Click
        ' The apply and cancel buttons are hidden and the input panels disabled, so the tags
        ' cannot be changed or applied again while the rows are being written.
        btn_Tag_Abbrechen.Visible = False
        btn_Tag_Apply.Visible = False

        ProgressBar1.Text = LangTxt(1955)
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Panel_MehrfachTag.Enabled = False
        Panel3.Enabled = False
        ProgressBar1.RecalcLayout()


        ' DoEvents lets the progress bar and the disabled panels repaint before the loop blocks
        ' the UI thread.
        My.Application.DoEvents()
        Grid1.BeginUpdate()
        ' Column numbers are looked up once by name here rather than once per row.
        Dim iCol_Album As Integer = getColNoFromName("ALBUM")
        Dim iCol_Interpret As Integer = getColNoFromName("INTERPRET")
        Dim iCol_Comment As Integer = getColNoFromName("KOMMENTAR")
        Dim iCol_Genre As Integer = getColNoFromName("GENRE")
        Dim iCol_Title As Integer = getColNoFromName("TITEL")
        Dim iCol_Track As Integer = getColNoFromName("TRACK")
        Dim iCol_Year As Integer = getColNoFromName("JAHR")
        Dim iCol_Komponist As Integer = getColNoFromName("KOMPONIST")
        Dim iCol_Dirigent As Integer = getColNoFromName("DIRIGENT")
        Dim iCol_Orchester As Integer = getColNoFromName("ORCHESTER")

        With Grid1

            For i As Integer = 1 To .Rows.Count - 1
                If .Rows(i).Selected Then
                    ' Each field is written only when its checkbox is ticked, so unticked fields
                    ' keep each row's own value.
                    If chk_Tag_Album.Checked Then
                        .SetData(i, iCol_Album, txt_Tag_Album.Text)
                    End If
                    If chk_Tag_Artist.Checked Then
                        .SetData(i, iCol_Interpret, txt_Tag_Artist.Text)
                        ' The artist also goes into the cell's user data, because the lyric
                        ' handlers read the artist from user data rather than from the displayed
                        ' text.
                        .SetUserData(i, iCol_Interpret, txt_Tag_Artist.Text)
                    End If
                    If chk_Tag_Title.Checked Then
                        .SetData(i, iCol_Title, txt_Tag_Title.Text)
                    End If
                    If chk_Tag_Genre.Checked Then
                        .SetData(i, iCol_Genre, cbo_Tag_Genre.Text)
                    End If
                    If chk_Tag_Komponist.Checked Then
                        .SetData(i, iCol_Komponist, txt_Tag_Komponist.Text)
                    End If
                    If chk_Tag_Dirigent.Checked Then
                        .SetData(i, iCol_Dirigent, txt_Tag_Dirigent.Text)
                    End If
                    If chk_Tag_Orchester.Checked Then
                        .SetData(i, iCol_Orchester, txt_Tag_Orchester.Text)
                    End If
                    If chk_Tag_Comment.Checked Then
                        .SetData(i, iCol_Comment, txt_Tag_Comment.Text)
                    End If

                    If chk_Tag_Track.Checked Then
                        ' An empty numeric field (ValueObject is Nothing) clears the cell.
                        ' Otherwise the value is written without leading zeros, for example track
                        ' 7 becomes "7" and year 1999 becomes "1999".
                        If num_Tag_Track.ValueObject Is Nothing Then
                            .SetData(i, iCol_Track, "")
                        Else
                            .SetData(i, iCol_Track, Format(num_Tag_Track.Value, "##0"))
                        End If
                    End If
                    If chk_Tag_Jahr.Checked Then

                        If num_Tag_Jahr.ValueObject Is Nothing Then
                            .SetData(i, iCol_Year, "")
                        Else
                            .SetData(i, iCol_Year, Format(num_Tag_Jahr.Value, "###0"))
                        End If
                    End If

                End If
            Next
        End With
        ' Called once after every selected row is updated, whichever checkboxes were ticked.
        Aenderungen_Uebernehmen(ZuAendern.Album, 0)

    End Sub

#End Region


    Private Sub btn_Sel_All_Click(sender As System.Object, e As System.EventArgs) Handles btn_Sel_All.Click
        Grid1.BeginUpdate()
        Try
            ' The range runs from the last row and column back to row 1, column 0, so it covers
            ' every data row and leaves out row 0.
            Grid1.Select(Grid1.Rows.Count - 1, Grid1.Cols.Count - 1, 1, 0, True)
        Catch ex As Exception

        End Try

        Grid1.EndUpdate()

    End Sub

    Private Sub btn_LyricNeuLaden_Click(sender As System.Object, e As System.EventArgs) Handles btn_LyricNeuLaden.Click
        Me.Cursor = Cursors.WaitCursor

        ' With exactly one selected row, lyrics are fetched directly. With none or several, the
        ' batch dialog path below is used.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim oldRow As Integer = Grid1.Row
            ' The lookup uses the artist from user data and the title from cell data. Each "<br/>"
            ' in the result becomes a line break before it is stored in the LYRIC column.
            Dim Lyrics As String = Replace(WP.getLyrics(Grid1.GetUserData(oldRow, getColNoFromName("INTERPRET")), Grid1.GetData(oldRow, getColNoFromName("TITEL"))), "<br/>", vbNewLine)
            Grid1.SetData(oldRow, getColNoFromName("LYRIC"), Lyrics)
            Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
            ' The signature is emptied before GridSelectionChange runs, so the refresh begins from
            ' an empty signature.
            GridSelectionSignatur = ""
            GridSelectionChange()
        Else


            Dim iColInterpret As Integer = getColNoFromName("INTERPRET")
            Dim iColTitel As Integer = getColNoFromName("TITEL")
            Dim iColLyric As Integer = getColNoFromName("LYRIC")

            ' A new list is created on each click, so entries from an earlier search do not carry
            ' over.
            Arr_MultiLyricsSuche = New ArrayList


            For lRow As Integer = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(lRow).Selected Then
                    ' Each entry has the form row¦column¦artist¦title. For example, row 5 with the
                    ' lyric column at 12 gives "5¦12¦Artist¦Title".
                    Arr_MultiLyricsSuche.Add(Format(lRow, "##################0") + "¦" + Format(iColLyric, "###0") + "¦" + Grid1.GetUserData(lRow, iColInterpret) + "¦" + Grid1.GetData(lRow, iColTitel))
                End If
            Next

            frm_MultiLyricsSuche.ShowDialog(Me)
            Try
                ' Disposing the default form instance means the next use of frm_MultiLyricsSuche
                ' creates a fresh one.
                frm_MultiLyricsSuche.Dispose()
            Catch ex As Exception

            End Try

        End If

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden_Click(sender As System.Object, e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click
        Arr_MultiLyricsSuche = New ArrayList

        Dim iColLyric As Integer = getColNoFromName("LYRIC")
        Dim iColInterpret As Integer = getColNoFromName("INTERPRET")
        Dim iColTitel As Integer = getColNoFromName("TITEL")

        With Grid1
            .BeginUpdate()

            For lRow As Integer = 1 To .Rows.Count - 1
                ' A row is queued only if its lyric is empty and both its artist and title cells
                ' have text. Rows without an artist or title are skipped even when they have no
                ' lyric.
                If .GetData(lRow, iColLyric) = "" AndAlso _
                (Grid1.GetData(lRow, iColInterpret) <> "" And Grid1.GetData(lRow, iColTitel) <> "") Then
                    Arr_MultiLyricsSuche.Add(Format(lRow, "##################0") + "¦" + Format(iColLyric, "###0") + "¦" + .GetUserData(lRow, iColInterpret) + "¦" + .GetData(lRow, iColTitel))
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


    Private Sub btn_FehlendeBPM_Click(sender As System.Object, e As System.EventArgs) Handles btn_FehlendeBPM.Click
        ' A new dialog is created on each click and disposed after it closes.
        Dim oneForm As Form = New frm_FehlendeBPM
        oneForm.ShowDialog(Me)
        Try
            oneForm.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub btn_MusikdateienLoeschen_Click(sender As System.Object, e As System.EventArgs) Handles btn_MusikdateienLoeschen.Click
        ' Both "Loeschen" buttons pass True, while the "Remove" buttons below pass False.
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen2_Click(sender As System.Object, e As System.EventArgs) Handles btn_MusikdateienLoeschen2.Click
        MusikDateienEntfernen(True)
    End Sub
    Private Sub btn_RemoveMusikDateien_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btn_RemoveMusikDateien.EnabledChanged
        ' The secondary remove and playlist buttons follow the main remove button's enabled state.
        btn_RemoveMusikDateien3.Enabled = btn_RemoveMusikDateien.Enabled
        btn_TitelPlayList3.Enabled = btn_RemoveMusikDateien.Enabled

        ' The playlist button stays disabled when it has no sub-items, even if the remove button
        ' is enabled.
        If btn_TitelPlayList3.Enabled And btn_TitelPlayList3.SubItems.Count = 0 Then
            btn_TitelPlayList3.Enabled = False
        End If

    End Sub

    Private Sub btn_RemoveMusikDateien_Click(sender As System.Object, e As System.EventArgs) Handles btn_RemoveMusikDateien.Click
        ' The context menu is closed and the timer started before the removal runs.
        mnu_Titelliste.ClosePopup()

        tmr_ClosPopUp.Enabled = True

        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien2_Click(sender As System.Object, e As System.EventArgs) Handles btn_RemoveMusikDateien2.Click
        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien3_Click(sender As System.Object, e As System.EventArgs) Handles btn_RemoveMusikDateien3.Click
        MusikDateienEntfernen(False)
    End Sub

End Class
