' Handlers on the jukebox form for selecting all rows, reloading lyrics, finding missing BPM
' values and removing music files. Each grid handler works on Grid1, or on Grid2 when
' isGrid2selected is True, and looks up its column numbers through getColNoFromName with that same
' flag. Multi-row lyric searches fill the shared Arr_MultiLyricsSuche list before
' frm_MultiLyricsSuche is shown modally. Each entry has the form
' "row¦lyricColumn¦interpret¦title". All removal buttons call MusikDateienEntfernen: the Loeschen
' buttons pass True and the Remove buttons pass False.
Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Private Sub btn_Sel_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sel_All.Click
        Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = Grid1
        If isGrid2selected = True Then Grid = Grid2

        Grid.BeginUpdate()
        Try
            ' The range runs from the last row and column back to row 1, column 0, so it covers
            ' every data row below header row 0 across all columns. Any exception from Select is
            ' swallowed, so EndUpdate still runs.
            Grid.Select(Grid.Rows.Count - 1, Grid.Cols.Count - 1, 1, 0, True)
        Catch ex As Exception
        End Try
        Grid.EndUpdate()
    End Sub

    Private Sub btn_LyricNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_LyricNeuLaden.Click
        Cursor = Cursors.WaitCursor

            Dim Grid As C1.Win.C1FlexGrid.C1FlexGrid = Grid1
            If isGrid2selected = True Then Grid = Grid2
            ' With exactly one selected row, the lyric is fetched and written directly. With none
            ' or several, the selected rows are queued for the dialog instead; with none, the
            ' dialog still opens with an empty list.
            If Grid.Rows.Selected.Count = 1 Then
                Dim Zeile As Integer = Grid.Row
                ' The interpret is read from the cell's UserData and the title from its displayed
                ' data. Each "<br/>" in the fetched text becomes a line break.
                Dim L As String = Replace(WP_Module1.WP.getLyrics(Grid.GetUserData(Zeile, getColNoFromName("INTERPRET", isGrid2selected)), Grid.GetData(Zeile, getColNoFromName("TITEL", isGrid2selected))), "<br/>", vbNewLine)
                Grid.SetData(Zeile, getColNoFromName("LYRIC", isGrid2selected), L)
                Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid, 0)
                GridSelectionSignatur1 = ""
                GridSelectionSignatur2 = ""

                Call GridSelectionChange()

                ' The cover always comes from Grid2 at the same row index, using Grid2's column
                ' numbers, even when Grid1 is active.
                LadeCoverPic(Grid2.GetUserData(Zeile, getColNoFromName("WIF", True)), Grid2.GetUserData(Zeile, getColNoFromName("WINICON", True)))
                txt_Lyric.Text = L
            Else
                Dim c1 As Integer = getColNoFromName("INTERPRET", isGrid2selected)
                Dim c2 As Integer = getColNoFromName("TITEL", isGrid2selected)
                Dim c3 As Integer = getColNoFromName("LYRIC", isGrid2selected)
                Arr_MultiLyricsSuche = New ArrayList
                ' Row 0 is the header, so the loop starts at 1. For example, row 5 with lyric
                ' column 12 yields "5¦12¦interpret¦title", since both formats print the number
                ' without leading zeros.
                For x As Integer = 1 To Grid.Rows.Count - 1
                    If Grid.Rows(x).Selected = True Then
                        Arr_MultiLyricsSuche.Add(Format(x, "##################0") + "¦" + Format(c3, "###0") + "¦" + Grid.GetUserData(x, c1) + "¦" + Grid.GetData(x, c2))
                    End If
                Next
                With frm_MultiLyricsSuche
                    .ShowDialog(Me)
                    Try
                        .Dispose()
                    Catch ex As Exception

                    End Try
                End With
            End If
        Cursor = Cursors.Default
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click
            Arr_MultiLyricsSuche = New ArrayList

            Dim c3 As Integer = getColNoFromName("LYRIC", isGrid2selected)
            Dim c1 As Integer = getColNoFromName("INTERPRET", isGrid2selected)
            Dim c2 As Integer = getColNoFromName("TITEL", isGrid2selected)

            Dim G As C1.Win.C1FlexGrid.C1FlexGrid = Grid1
            If isGrid2selected = True Then G = Grid2
            With G
                .BeginUpdate()

                For x As Integer = 1 To .Rows.Count - 1
                    ' Only rows whose lyric cell is empty and whose interpret and title cells are
                    ' both filled are queued. The check reads the interpret's displayed data, but
                    ' the entry uses its UserData.
                    If .GetData(x, c3) = "" AndAlso (.GetData(x, c1) <> "" And .GetData(x, c2) <> "") Then
                        Arr_MultiLyricsSuche.Add(Format(x, "##################0") + "¦" + Format(c3, "###0") + "¦" + .GetUserData(x, c1) + "¦" + .GetData(x, c2))
                    End If
                Next
                .EndUpdate()
            End With
            With frm_MultiLyricsSuche
                .ShowDialog(Me)
                Try
                    .Dispose()
                Catch ex As Exception

                End Try
            End With
    End Sub

    Private Sub btn_FehlendeBPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.Click
        Dim frm As New frm_FehlendeBPM
        With frm
            .ShowDialog(Me)
            Try
                .Dispose()
            Catch ex As Exception

            End Try
        End With

    End Sub


    Private Sub btn_MusikdateienLoeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.EnabledChanged
        ' Mirrors the enabled state, so enabling or disabling the first button also controls the
        ' second.
        btn_MusikdateienLoeschen2.Enabled = btn_MusikdateienLoeschen.Enabled
    End Sub

    Private Sub btn_MusikdateienLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.Click
        ' Closes the popup menu before removal starts.
        mnu_Titelliste.ClosePopup()
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen2.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_MusikdateienLoeschen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen3.Click
        MusikDateienEntfernen(True)
    End Sub

    Private Sub btn_RemoveMusikDateien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien.Click
        MusikDateienEntfernen(False)
    End Sub

    Private Sub btn_RemoveMusikDateien2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien2.Click
        MusikDateienEntfernen(False)
    End Sub

End Class
