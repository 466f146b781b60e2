Imports DevComponents.DotNetBar

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ' Rating menu, lyric context menu and "select all" of the devices window, after the twins in
    ' frm_Jukebox.TagApplyWertung.vb (rating), frm_CDs.RibbonsWidth.vb (lyric menu) and frm_iTunes.TitelButtons.vb (select all),
    ' adapted to this window's single grid and its lyric box txt_Lyric.

#Region "Wertung"

    ''' <summary>
    ''' Rates the selected titles: Wertung (0 to 11) is the index into imgW and is stored as text in
    ''' the user data of the rating column, then written to the files and the database.
    ''' </summary>
    Private Sub SetzeWertung(ByVal Wertung As Integer)
        Dim colNo_Wertung As Integer = getColNoFromName("WERTUNG")
        If colNo_Wertung < 0 Then Exit Sub
        With Grid1
            .BeginUpdate()
            For row As Integer = 1 To (.Rows.Count - 1)
                If .Rows.Item(row).Selected Then
                    .SetUserData(row, colNo_Wertung, Format(Wertung, "##0"))
                    .SetCellImage(row, colNo_Wertung, imgW(Wertung))
                    Try
                        btn_BewertPopup2.Image = imgW(Wertung)
                    Catch ex As Exception
                    End Try
                End If
            Next row
            .EndUpdate()
        End With
        Aenderungen_Uebernehmen(ZuAendern.Rating, 0)
    End Sub

    ' The plain, "a" and "b" menu entries of each level set the same rating.
    Private Sub mnu_TTW_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_0.Click, mnu_TTW_0a.Click, mnu_TTW_0b.Click
        SetzeWertung(0)
    End Sub
    Private Sub mnu_TTW_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_1.Click, mnu_TTW_1a.Click, mnu_TTW_1b.Click
        SetzeWertung(1)
    End Sub
    Private Sub mnu_TTW_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_2.Click, mnu_TTW_2a.Click, mnu_TTW_2b.Click
        SetzeWertung(2)
    End Sub
    Private Sub mnu_TTW_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_3.Click, mnu_TTW_3a.Click, mnu_TTW_3b.Click
        SetzeWertung(3)
    End Sub
    Private Sub mnu_TTW_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_4.Click, mnu_TTW_4a.Click, mnu_TTW_4b.Click
        SetzeWertung(4)
    End Sub
    Private Sub mnu_TTW_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_5.Click, mnu_TTW_5a.Click, mnu_TTW_5b.Click
        SetzeWertung(5)
    End Sub
    Private Sub mnu_TTW_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_6.Click, mnu_TTW_6a.Click, mnu_TTW_6b.Click
        SetzeWertung(6)
    End Sub
    Private Sub mnu_TTW_7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_7.Click, mnu_TTW_7a.Click, mnu_TTW_7b.Click
        SetzeWertung(7)
    End Sub
    Private Sub mnu_TTW_8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_8.Click, mnu_TTW_8a.Click, mnu_TTW_8b.Click
        SetzeWertung(8)
    End Sub
    Private Sub mnu_TTW_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_9.Click, mnu_TTW_9a.Click, mnu_TTW_9b.Click
        SetzeWertung(9)
    End Sub
    Private Sub mnu_TTW_10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_10.Click, mnu_TTW_10a.Click, mnu_TTW_10b.Click
        SetzeWertung(10)
    End Sub
    Private Sub mnu_TTW_11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_TTW_11.Click, mnu_TTW_11a.Click, mnu_TTW_11b.Click
        SetzeWertung(11)
    End Sub

#End Region

#Region "Lyric-Kontextmenü"

    Private Sub Kontext_Lyric_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles Kontext_Lyric.PopupOpen
        Dim clipText As String = ""
        Try
            ' Clipboard access can fail while another process holds the clipboard.
            clipText = Windows.Forms.Clipboard.GetData(System.Windows.Forms.DataFormats.Text)
        Catch ex As Exception
        End Try
        ' Editing needs a single title (BigTextEditArtistTitle is set for one selected row).
        btn_Lyr_Paste.Enabled = (Not clipText = "") And (Not BigTextEditArtistTitle = "")
        Dim SelText As Boolean = txt_Lyric.SelectionLength > 0
        btn_Lyr_Copy.Enabled = SelText
        btn_Lyr_Cut.Enabled = SelText
        btn_Lyr_Loeschen.Enabled = SelText
        btn_Lyr_Print.Enabled = (Not txt_Lyric.Text = "") And (Not BigTextEditArtistTitle = "")
    End Sub

    Private Sub btn_Lyr_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Cut.Click
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Copy.Click
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
    End Sub

    Private Sub btn_Lyr_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Paste.Click
        txt_Lyric.SelectedText = Clipboard.GetData(DataFormats.Text)
    End Sub

    Private Sub btn_Lyr_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Loeschen.Click
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_SelAll.Click
        txt_Lyric.SelectAll()
    End Sub

    Private Sub btn_Lyr_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Print.Click
        ' Text and print type go to the print preview through shared state, set before it opens.
        BigTextEditText = txt_Lyric.Text
        Drucken.DruckTyp = WP_Class1.PrtTpe.BigText
        Dim f As Form = New Druckvorschau
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub btn_Sel_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sel_All.Click
        Grid1.BeginUpdate()
        Try
            ' From the last row and column back to row 1, column 0: the header stays unselected.
            Grid1.Select(Grid1.Rows.Count - 1, Grid1.Cols.Count - 1, 1, 0, True)
        Catch ex As Exception
        End Try
        Grid1.EndUpdate()
    End Sub

#Region "Aus der Wiedergabeliste entfernen"

    ''' <summary>
    ''' Takes the selected titles out of the player playlist chosen in the tree (after the twin in
    ''' frm_iTunes.PlaylistLyricExtras.vb); the titles stay on the player. The WINICON user data of a row is its
    ''' ACAFileID, and part 2 of the node name is the playlist name as stored.
    ''' </summary>
    Private Sub btn_RemoveFromPlaylist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist.Click
        If Tree1.SelectedNodes.Count <> 1 Then Exit Sub
        If Strings.Left(Tree1.SelectedNode.Name, 9) <> "PLAYLIST◊" Then Exit Sub
        If GBFunc.GBmsg(LangTxt(2578), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", True, "GeraetRemoveFromPlaylist", 30, False) <> MsgBoxResult.Yes Then Exit Sub

        Dim parts() As String = Split(Tree1.SelectedNode.Name, "◊")
        Dim colIcon As Integer = getColNoFromName("WINICON")
        Dim Conn As New System.Data.OleDb.OleDbConnection(oConnConStr)
        Dim Cmd As New System.Data.OleDb.OleDbCommand
        Cmd.Connection = Conn
        Cmd.CommandText = "DELETE FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?"
        Conn.Open()
        Grid1.BeginUpdate()
        ' From the bottom up, so removing a row does not move the ones still to check.
        For r As Integer = Grid1.Rows.Count - 1 To 1 Step -1
            If Grid1.Rows(r).Selected Then
                Cmd.Parameters.Clear()
                Cmd.Parameters.AddWithValue("@PlayerID", parts(1))
                Cmd.Parameters.AddWithValue("@PLName", parts(2))
                Cmd.Parameters.AddWithValue("@ACAFileID", Grid1.GetUserData(r, colIcon) & "")
                Try
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Grid1.Rows.Remove(r)
            End If
        Next
        Grid1.EndUpdate()
        Conn.Close()
        Conn.Dispose()
        GridSelectionSignatur = ""
        GridSelectionChange()
    End Sub

    Private Sub btn_RemoveFromPlaylist2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist2.Click
        btn_RemoveFromPlaylist_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_RemoveFromPlaylist_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist.EnabledChanged
        btn_RemoveFromPlaylist2.Enabled = btn_RemoveFromPlaylist.Enabled
    End Sub

#End Region

End Class
