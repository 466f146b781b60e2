Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Controls of the library form with no handler in any form, written from their callers, names and
' the code beside them: colour marks, single corrections, swap, the watch timer, duplicates and
' volume normalisation.
Partial Public Class frm_Bibliothek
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
        Dim colTitel As Integer = getColNoFromName("TITEL")
        Dim colID As Integer = getColNoFromName("WINICON")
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

    Private Sub btn_Markierung_00_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_00.Click
        FarbMarkierungSetzen(0)
    End Sub

    Private Sub btn_Markierung_01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_01.Click
        FarbMarkierungSetzen(1)
    End Sub

    Private Sub btn_Markierung_02_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_02.Click
        FarbMarkierungSetzen(2)
    End Sub

    Private Sub btn_Markierung_03_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_03.Click
        FarbMarkierungSetzen(3)
    End Sub

    Private Sub btn_Markierung_04_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_04.Click
        FarbMarkierungSetzen(4)
    End Sub

    Private Sub btn_Markierung_05_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_05.Click
        FarbMarkierungSetzen(5)
    End Sub

    Private Sub btn_Markierung_06_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_06.Click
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
        If G.Rows.Selected.Count <> 1 Or G.Row < 1 Then Exit Sub
        Dim sArtist As String = CStr(G.GetUserData(G.Row, getColNoFromName("INTERPRET")))
        Dim sTitle As String = CStr(G.GetData(G.Row, getColNoFromName("TITEL")))
        KorrektClick("*¦" & sTitle & "¦" & sArtist & "¦*")
    End Sub

#End Region

    ''' <summary>
    ''' While this area is the active one and a title plays, the play-watch timer (lyric scroll,
    ''' position, VU) runs and a held Next or Prev button seeks (model: frm_CDs.tmr_WatchCDs_Tick).
    ''' </summary>
    Private Sub tmr_WatchBibliothek_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchBibliothek.Tick
        If ActiveFormName <> Me.Name Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_WatchBiblio_Play.Enabled = True
            GehaltenSpulen()
        End If
    End Sub

    ''' <summary>
    ''' Shows the duplicate titles: the filter branch is built if it still holds its placeholder,
    ''' then its node "FILTER_DOPPELTE" is selected, which lists them (FillGrid, DoppelteListen).
    ''' </summary>
    Private Sub btn_DoppelteSuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_DoppelteSuchen.Click
        Dim nFilter As DevComponents.AdvTree.Node = Tree1.FindNodeByName("FILTER")
        If nFilter Is Nothing Then Exit Sub
        If nFilter.Nodes.Count = 1 AndAlso nFilter.Nodes(0).Name = "LOAD_FILTER" Then Build_TreeNode_WeitereFilter()
        nFilter.Expanded = True
        Dim nDoppelte As DevComponents.AdvTree.Node = Tree1.FindNodeByName("FILTER_DOPPELTE")
        If nDoppelte IsNot Nothing Then Tree1.SelectedNode = nDoppelte
    End Sub

    ''' <summary>
    ''' Volume normalisation of the selected titles: each existing file goes into ArrVolumeFile as
    ''' "FileID¦bitrate¦path", the queue frm_LautstaerkeAnpassen works through.
    ''' </summary>
    Private Sub btn_LautstaerkeAnpassen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_LautstaerkeAnpassen.Click
        Dim colWIF As Integer = getColNoFromName("WIF")
        Dim colID As Integer = getColNoFromName("WINICON")
        Dim colBitrate As Integer = getColNoFromName("BITRATE")
        ArrVolumeFile.Clear()
        For r As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(r).Selected And Not Grid1.Rows(r).IsNode Then
                Dim Pfad As String = CStr(Grid1.GetUserData(r, colWIF))
                If Pfad <> "" AndAlso File.Exists(Pfad) Then
                    ArrVolumeFile.Add(CStr(Grid1.GetUserData(r, colID)) & "¦" & Format(Val(Grid1.GetData(r, colBitrate)), "#########0") & "¦" & Pfad)
                End If
            End If
        Next
        If ArrVolumeFile.Count = 0 Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then btn_Stopp_Click(Nothing, Nothing)
        Dim DIA As New frm_LautstaerkeAnpassen
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_LautstaerkeAnpassen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_LautstaerkeAnpassen2.Click
        btn_LautstaerkeAnpassen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_LautstaerkeAnpassen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_LautstaerkeAnpassen.EnabledChanged
        btn_LautstaerkeAnpassen2.Enabled = btn_LautstaerkeAnpassen.Enabled
    End Sub

    ''' <summary>
    ''' Adds the selected titles to the iTunes library: their FileIDs go to frm_NachiTunes through
    ''' Arr_Kopie_nach_iTunes_IDs, as frm_CDs.btn_Kopieren_iTunes_Click does for whole CDs.
    ''' </summary>
    Private Sub btn_Kopieren_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.Click
        If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then Exit Sub
        Dim G As C1FlexGrid = Grid1
        Dim colID As Integer = getColNoFromName("WINICON")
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

    Private Sub mnu_Kopie_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_iTunes.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

End Class
