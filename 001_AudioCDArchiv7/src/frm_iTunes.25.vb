Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Controls of the iTunes form with no handler in any form, written from their names and the code
' beside them: single corrections, swap, the watch timer and the sync button.
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form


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
    ''' position, VU) runs (model: frm_CDs.tmr_WatchCDs_Tick).
    ''' </summary>
    Private Sub tmr_Watch_iTunes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Watch_iTunes.Tick
        If ActiveFormName <> Me.Name Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_Watch_iTunes_Play.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Synchronises the archive with the iTunes library again (Sync_ACAiTunes runs once per
    ''' session in Load_iTunes_Lib; clearing SessionSynced makes it run now).
    ''' </summary>
    Private Sub btn_Sync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sync.Click
        SessionSynced = False
        Load_iTunes_Lib()
    End Sub

End Class
