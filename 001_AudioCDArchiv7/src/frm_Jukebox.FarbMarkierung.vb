Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Controls of the jukebox form with no handler in any form, written from their names and the code
' beside them: colour marks and corrections on the focused grid, the watch timer, party mode and
' the playlist buttons (add, save, save as, rename, copy files to a folder).
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Colour marks"

    ''' <summary>
    ''' Colour marks of the selected titles. The mark is a bit set (1 blue, 2 yellow, 4 green,
    ''' 8 purple, 16 orange, 32 red, see WP.BuildFarbMarkierungImages) kept in the column Farbe
    ''' and, in the grid, in the user data of the title column, whose image shows it. Farbe 0
    ''' clears all marks; 1 to 6 switch that colour on, or off when every selected title has it.
    ''' </summary>
    Private Sub FarbMarkierungSetzen(ByVal Farbe As Integer)
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim colTitel As Integer = getColNoFromName("TITEL", isGrid2selected)
        Dim colID As Integer = getColNoFromName("WINICON", isGrid2selected)
        If colTitel < 0 Or colID < 0 Or G.Rows.Selected.Count = 0 Then Exit Sub
        Dim Bit As Integer = 0
        If Farbe > 0 Then Bit = CInt(2 ^ (Farbe - 1))
        WP.BuildFarbMarkierungImages()

        ' With a colour chosen, it is removed only when every selected title carries it already.
        Dim AlleHaben As Boolean = True
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                If (CInt(Val(G.GetUserData(r, colTitel))) And Bit) <> Bit Then AlleHaben = False : Exit For
            End If
        Next

        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        oConn.Open()
        G.BeginUpdate()
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                Dim Alt As Integer = CInt(Val(G.GetUserData(r, colTitel)))
                Dim Neu As Integer = 0
                If Farbe > 0 Then
                    If AlleHaben Then Neu = Alt And Not Bit Else Neu = Alt Or Bit
                End If
                G.SetUserData(r, colTitel, Format(Neu, "#0"))
                If Neu > 0 Then
                    G.SetCellImage(r, colTitel, imgFarbMarkierung(Neu))
                Else
                    G.SetCellImage(r, colTitel, Nothing)
                End If
                For Each Tabelle As String In New String() {"Musik_Dateien"}
                    oCmd.CommandText = "UPDATE " & Tabelle & " SET Farbe=? WHERE FileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("Farbe", Neu)
                    oCmd.Parameters.AddWithValue("FileID", CStr(G.GetUserData(r, colID)))
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
            End If
        Next
        G.EndUpdate()
        oConn.Close()
        oConn.Dispose()
    End Sub

    Private Sub btn_Markierung_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_0.Click
        FarbMarkierungSetzen(0)
    End Sub

    Private Sub btn_Markierung_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_1.Click
        FarbMarkierungSetzen(1)
    End Sub

    Private Sub btn_Markierung_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_2.Click
        FarbMarkierungSetzen(2)
    End Sub

    Private Sub btn_Markierung_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_3.Click
        FarbMarkierungSetzen(3)
    End Sub

    Private Sub btn_Markierung_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_4.Click
        FarbMarkierungSetzen(4)
    End Sub

    Private Sub btn_Markierung_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_5.Click
        FarbMarkierungSetzen(5)
    End Sub

    Private Sub btn_Markierung_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_6.Click
        FarbMarkierungSetzen(6)
    End Sub

#End Region

#Region "Single corrections"

    ' The correction popup (btn_TagKorrektur.PopupOpen) puts the corrected album, artist or title
    ' into the Tag of these buttons; KorrektClick takes album¦artist¦title¦track with "*" for
    ' "unchanged" (model: frm_Geraete.KorrektClick and its btn_Korrekt_Full buttons).
    Private Sub btn_Korrekt_Album_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Album.Click
        If CStr(btn_Korrekt_Album.Tag) <> "" Then KorrektClick(CStr(btn_Korrekt_Album.Tag) & "¦*¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Artist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Artist.Click
        If CStr(btn_Korrekt_Artist.Tag) <> "" Then KorrektClick("*¦" & CStr(btn_Korrekt_Artist.Tag) & "¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Title_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Title.Click
        If CStr(btn_Korrekt_Title.Tag) <> "" Then KorrektClick("*¦*¦" & CStr(btn_Korrekt_Title.Tag) & "¦*")
    End Sub

    ''' <summary>
    ''' Swaps artist and title of the selected title (the artist from the user data, as the cell
    ''' may show markup).
    ''' </summary>
    Private Sub btn_SwapArtistTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SwapArtistTitle.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count <> 1 Or G.Row < 1 Then Exit Sub
        Dim sArtist As String = CStr(G.GetUserData(G.Row, getColNoFromName("INTERPRET", isGrid2selected)))
        Dim sTitle As String = CStr(G.GetData(G.Row, getColNoFromName("TITEL", isGrid2selected)))
        KorrektClick("*¦" & sTitle & "¦" & sArtist & "¦*")
    End Sub

#End Region

    ''' <summary>
    ''' While this area is the active one and a title plays, the play-watch timer (lyric scroll,
    ''' position, VU) runs; held Prev/Next buttons and a held library title act (GehaltenSpulen)
    ''' (model: frm_CDs.tmr_WatchCDs_Tick).
    ''' </summary>
    Private Sub tmr_WatchJukebox_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchJukebox.Tick
        If ActiveFormName <> Me.Name Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_WatchJukebox_Play.Enabled = True
        End If
        GehaltenSpulen()
    End Sub

    ''' <summary>
    ''' Full-screen party mode for the playlist (F9). frm_Partymodus sets istPartyModus once it
    ''' is shown and fills itself through FillPartymodus; closing it resets the flag.
    ''' </summary>
    Private Sub btn_Partymodus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Partymodus.Click
        If istPartyModus Then Exit Sub
        Dim PM As New frm_Partymodus
        PM.Show()
    End Sub

    ' btn_AddToPlaylist_Click (frm_Jukebox.PlaylistButtons) takes an optional "all" flag and so has no Handles
    ' clause of its own; the button calls it for the selected titles.
    Private Sub btn_AddToPlaylist_Click_Handler(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddToPlaylist.Click
        btn_AddToPlaylist_Click(sender, e, False)
    End Sub

    Private Sub btn_SavePlaylist2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SavePlaylist2.Click
        If Grid2.Rows.Count > 1 Then SaveThePlaylist()
    End Sub

    ''' <summary>
    ''' Asks for a playlist name (frm_PlaylistNeuName puts it into ResultNeuePlaylist, as for the
    ''' WMP playlists in frm_Bibliothek.Add_WMP_Click). Returns "" when cancelled.
    ''' </summary>
    Private Function PlaylistNameAbfragen() As String
        ResultNeuePlaylist = ""
        Dim F As Form = New frm_PlaylistNeuName
        Dim Name As String = ""
        If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Name = Trim(ResultNeuePlaylist)
        Try
            F.Dispose()
        Catch ex As Exception
        End Try
        Return Name
    End Function

    ''' <summary>
    ''' Saves the playlist under a new name as a new playlist (new ID); the one opened stays.
    ''' </summary>
    Private Sub btn_SavePlaylistAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SavePlaylistAs.Click
        If Grid2.Rows.Count < 2 Then Exit Sub
        Dim Name As String = PlaylistNameAbfragen()
        If Name = "" Then Exit Sub
        txt_PLName.TextBox.Tag = "pl-" + LCase(System.Guid.NewGuid.ToString())
        txt_PLName.TextBox.Text = Name
        SaveThePlaylist()
    End Sub

    ''' <summary>
    ''' Renames the playlist shown and saves it under its ID.
    ''' </summary>
    Private Sub btn_PlaylistUmbenennen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PlaylistUmbenennen.Click
        If Grid2.Rows.Count < 2 Then Exit Sub
        Dim Name As String = PlaylistNameAbfragen()
        If Name = "" Then Exit Sub
        txt_PLName.TextBox.Text = Name
        SaveThePlaylist()
    End Sub

    ''' <summary>
    ''' Copies the playlist's files into a folder the user picks, numbered in playlist order
    ''' ("001 - name.mp3"), so the folder plays in the same order.
    ''' </summary>
    Private Sub btn_SaveFilesInFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SaveFilesInFolder.Click
        If Grid2.Rows.Count < 2 Then Exit Sub
        Dim FBD As New FolderBrowserDialog
        If FBD.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim Ziel As String = FBD.SelectedPath
        If Not Ziel.EndsWith("\") Then Ziel &= "\"
        Dim colWIF As Integer = getColNoFromName("WIF", True)
        Me.Cursor = Cursors.WaitCursor
        For r As Integer = 1 To Grid2.Rows.Count - 1
            Dim Quelle As String = CStr(Grid2.GetUserData(r, colWIF))
            If Quelle <> "" AndAlso File.Exists(Quelle) Then
                Try
                    File.Copy(Quelle, Ziel & Format(r, "000") & " - " & GB_Helper.GBFF.FilenameOnly(Quelle, False), True)
                Catch ex As Exception
                End Try
            End If
            If r Mod 5 = 0 Then My.Application.DoEvents()
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds the selected titles to the iTunes library: their FileIDs go to frm_NachiTunes through
    ''' Arr_Kopie_nach_iTunes_IDs, as frm_CDs.btn_Kopieren_iTunes_Click does for whole CDs.
    ''' </summary>
    Private Sub btn_Kopieren_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.Click
        If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then Exit Sub
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim colID As Integer = getColNoFromName("WINICON", isGrid2selected)
        Arr_Kopie_nach_iTunes_IDs = New ArrayList
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                Dim ID As String = CStr(G.GetUserData(r, colID))
                If Trim(ID) <> "" And Not Arr_Kopie_nach_iTunes_IDs.Contains(ID) Then Arr_Kopie_nach_iTunes_IDs.Add(ID)
            End If
        Next
        If Arr_Kopie_nach_iTunes_IDs.Count = 0 Then Exit Sub
        Dim DIA As New frm_NachiTunes
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

End Class
