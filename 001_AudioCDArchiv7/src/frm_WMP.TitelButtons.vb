' Handles the player form's title-list context menu and buttons: bulk tag editing of selected grid
' rows, lyric reloading for one or many rows, the missing-BPM dialog, and the delete/remove
' entries. Edits are first written into Grid1 cells, then Aenderungen_Uebernehmen is called with a
' ZuAendern value to carry them further. Column indexes are looked up by header name through
' getColNoFromName on each use. For several rows, lyric jobs go to frm_MultiLyricsSuche through
' the shared Arr_MultiLyricsSuche list, which is rebuilt before each dialog opens.
Imports WMPLib1 = WMPLib.WindowsMediaPlayer
Imports AudioDjStudio

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Aktionen aus Kontext-Menü"

    ''' <summary>
    ''' Writes every checked tag field into each selected row, then passes the changes on with one
    ''' Aenderungen_Uebernehmen call.
    ''' </summary>
    Private Sub btn_Tag_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Apply.Click

        btn_Tag_Abbrechen.Visible = False
        btn_Tag_Apply.Visible = False

        ProgressBar1.Text = LangTxt(1955)
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Panel_MehrfachTag.Enabled = False
        Panel3.Enabled = False
        ProgressBar1.RecalcLayout()
        ' Pumps the message queue so the hidden buttons, disabled panels and progress bar are
        ' repainted before the row loop runs.
        My.Application.DoEvents()

        Dim Count As Integer

        Grid1.BeginUpdate()

        Dim a, c, f, g, i, j, k, l, m, n, o As Integer

        c = getColNoFromName("ALBUM")
        f = getColNoFromName("INTERPRET")
        g = getColNoFromName("KOMMENTAR")
        i = getColNoFromName("GENRE")
        j = getColNoFromName("KOMPONIST")
        k = getColNoFromName("DIRIGENT")
        l = getColNoFromName("ORCHESTER")
        m = getColNoFromName("TITEL")
        n = getColNoFromName("TRACK")
        o = getColNoFromName("JAHR")

        With Grid1
            ' Row 0 is skipped; only selected rows from index 1 up are changed.
            For a = 1 To .Rows.Count - 1
                If .Rows(a).Selected Then

                    If chk_Tag_Album.Checked Then Grid1.SetData(a, c, txt_Tag_Album.Text)
                    If chk_Tag_Artist.Checked Then
                        Grid1.SetData(a, f, txt_Tag_Artist.Text)
                        ' The artist goes into both the cell text and the cell's user data,
                        ' because the lyric lookups below read the artist from user data.
                        Grid1.SetUserData(a, f, txt_Tag_Artist.Text)
                    End If

                    If chk_Tag_Title.Checked Then Grid1.SetData(a, m, txt_Tag_Title.Text)

                    If chk_Tag_Genre.Checked Then Grid1.SetData(a, i, cbo_Tag_Genre.Text)
                    If chk_Tag_Komponist.Checked Then Grid1.SetData(a, j, txt_Tag_Komponist.Text)
                    If chk_Tag_Dirigent.Checked Then Grid1.SetData(a, k, txt_Tag_Dirigent.Text)
                    If chk_Tag_Orchester.Checked Then Grid1.SetData(a, l, txt_Tag_Orchester.Text)
                    If chk_Tag_Comment.Checked Then Grid1.SetData(a, g, txt_Tag_Comment.Text)

                    If chk_Tag_Track.Checked Then
                        ' An empty number box (ValueObject is Nothing) clears the cell instead of
                        ' writing 0; otherwise "##0" gives a plain number, e.g. 7 becomes "7" with
                        ' no leading zeros.
                        If num_Tag_Track.ValueObject Is Nothing Then
                            Grid1.SetData(a, n, "")
                        Else
                            Grid1.SetData(a, n, Format(num_Tag_Track.Value, "##0"))
                        End If
                    End If

                    If chk_Tag_Jahr.Checked Then
                        If num_Tag_Jahr.ValueObject Is Nothing Then
                            Grid1.SetData(a, o, "")
                        Else
                            Grid1.SetData(a, o, Format(num_Tag_Jahr.Value, "###0"))
                        End If
                    End If

                End If
            Next
        End With

        ' Called with ZuAendern.Album whichever fields were checked.
        Aenderungen_Uebernehmen(ZuAendern.Album, 0)

    End Sub

    Private Sub btn_Sel_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sel_All.Click
        Grid1.BeginUpdate()
        ' Selects from the last row and column back to row 1, column 0, covering all data rows;
        ' any exception from Select is ignored.
        Try : Grid1.Select(CInt(Grid1.Rows.Count - 1), CInt(Grid1.Cols.Count - 1), 1, 0, True)
        Catch ex As Exception
        End Try
        Grid1.EndUpdate()
    End Sub

    Private Sub btn_LyricNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_LyricNeuLaden.Click

        Me.Cursor = Cursors.WaitCursor

        ' With exactly one selected row the lyric is fetched directly and "<br/>" tags become line
        ' breaks; with several, the rows are queued for the multi-search dialog.
        If Grid1.Rows.Selected.Count = 1 Then

            Dim SelectedRow As Integer = Grid1.Row

            ' Artist comes from the cell's user data, title from the cell text.
            Dim get_Lyric As String = Replace(WP.getLyrics(Grid1.GetUserData(SelectedRow, getColNoFromName("INTERPRET")), Grid1.GetData(SelectedRow, getColNoFromName("TITEL"))), "<br/>", vbNewLine)


            Grid1.SetData(SelectedRow, getColNoFromName("LYRIC"), get_Lyric)

            Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)

            ' The stored selection signature is cleared before GridSelectionChange runs again for
            ' the same row.
            GridSelectionSignatur = ""
            GridSelectionChange()

        Else
            Dim a, b, c As Integer

            a = getColNoFromName("INTERPRET")
            b = getColNoFromName("TITEL")
            c = getColNoFromName("LYRIC")

            Arr_MultiLyricsSuche = New ArrayList

            For i As Integer = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(i).Selected Then
                    ' Each entry is row, lyric column, artist and title joined by "¦", e.g. row 5,
                    ' column 12, "Artist", "Song" gives "5¦12¦Artist¦Song".
                    Arr_MultiLyricsSuche.Add(Format(i, "##################0") + "¦" + Format(c, "###0") + "¦" + Grid1.GetUserData(i, a) + "¦" + Grid1.GetData(i, b))
                End If
            Next

            frm_MultiLyricsSuche.ShowDialog(Me)
            ' The dialog is disposed after it closes; any error from Dispose is ignored.
            Try : frm_MultiLyricsSuche.Dispose() : Catch ex As Exception : End Try
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Queues every data row, selected or not, whose lyric cell is empty and whose artist and title
    ''' cells both hold text.
    ''' </summary>
    Private Sub btn_AlleFehlendenLyricsLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click

        Arr_MultiLyricsSuche = New ArrayList

        Dim a, b, c As Integer
        Dim i As Integer
        c = getColNoFromName("LYRIC")
        a = getColNoFromName("INTERPRET")
        b = getColNoFromName("TITEL")

        With Grid1
            .BeginUpdate()
            For i = 1 To .Rows.Count - 1
                If .GetData(i, c) = "" Then
                    ' The check reads the artist cell text, but the queued entry uses the artist
                    ' from user data.
                    If Grid1.GetData(i, a) <> "" And Grid1.GetData(i, b) <> "" Then
                        Arr_MultiLyricsSuche.Add(Format(i, "##################0") + "¦" + Format(c, "###0") + "¦" + Grid1.GetUserData(i, a) + "¦" + Grid1.GetData(i, b))
                    End If
                End If
            Next
            .EndUpdate()
        End With

        '
        ' fertig
        '
        frm_MultiLyricsSuche.ShowDialog(Me)
        Try : frm_MultiLyricsSuche.Dispose() : Catch ex As Exception : End Try

    End Sub

    ''' <summary>
    ''' A new dialog instance is created for each click and disposed once it closes.
    ''' </summary>
    Private Sub btn_FehlendeBPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.Click
        Dim a As New frm_FehlendeBPM
        a.ShowDialog(Me)
        Try : a.Dispose() : Catch ex As Exception : End Try
    End Sub

    ''' <summary>
    ''' Copies this button's enabled state to the other five delete and remove buttons, so all of
    ''' them follow it.
    ''' </summary>
    Private Sub btn_MusikdateienLoeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.EnabledChanged
        btn_MusikdateienLoeschen2.Enabled = btn_MusikdateienLoeschen.Enabled
        btn_RemoveMusikDateien.Enabled = btn_MusikdateienLoeschen.Enabled
        btn_RemoveMusikDateien2.Enabled = btn_MusikdateienLoeschen.Enabled
        btn_RemoveMusikDateien3.Enabled = btn_MusikdateienLoeschen.Enabled
        btn_MusikdateienLoeschen3.Enabled = btn_MusikdateienLoeschen.Enabled
    End Sub

    ''' <summary>
    ''' The three "Loeschen" buttons call MusikDateienEntfernen with True, the three "Remove"
    ''' buttons with False.
    ''' </summary>
    Private Sub btn_MusikdateienLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.Click
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen2.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen3.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_RemoveMusikDateien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien.Click
        ' Open popups are closed before the removal routine runs.
        btn_RemoveMusikDateien3.ClosePopup()
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien2.Click
        btn_RemoveMusikDateien3.ClosePopup()
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien3.Click
        btn_RemoveMusikDateien3.ClosePopup()
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(False)
    End Sub

#End Region

End Class
