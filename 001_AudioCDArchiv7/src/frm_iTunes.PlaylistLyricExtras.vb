Imports System.Data
Imports System.Data.DataRow
Imports System.Data.OleDb
Imports System.IO
Imports System.net
Imports System.Security.Cryptography
Imports iTunesLib
Imports AudioCDArchiv7.CDDB_GetInfo_FreeDB.GBFreeDB
Imports System.Windows.Forms.MouseEventArgs
Imports System.Windows.Forms
Imports System.Math
Imports TagLib

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "Variablen"
#End Region

#Region "Playlists in Baum und 'Playlisten anzeigen' - Button"
    Private Sub btn_Playlist_Neu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Neu.Click
        Try
            Dim iTunesPlaylist As IITPlaylist
            ' The playlist starts with the default name. The label editor opened below is how the
            ' user renames it.
            iTunesPlaylist = ACA_iTunes.CreatePlaylistInSource(LangTxt(2415), ACA_iTunes_Source)
            WP.iTunesDB_aktualisieren_und_speichern()
            Dim newnode As New DevComponents.AdvTree.Node
            newnode.Name = LangTxt(2415)
            newnode.Text = LangTxt(2415)
            newnode.Image = My.Resources.WMP_Playlist_16
            ' The ID is stored as plain digits with no separators, so Val(Tag) in the delete
            ' handler reads it back unchanged.
            newnode.Tag = Format(iTunesPlaylist.playlistID, "##################0")
            Tree1.Nodes.Add(newnode)
            Tree1.SelectedNode = newnode
            Tree1.Focus()
            ' The focus change is processed first so that BeginEdit acts on the newly selected
            ' node.
            My.Application.DoEvents()
            Tree1.SelectedNode.BeginEdit()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub btn_Playlist_Loeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Loeschen.Click
        ' ALLE, OHNE and NOTFOUND are fixed tree nodes with no iTunes playlist behind them, so
        ' they are never deleted.
        If Tree1.SelectedNodes.Count = 1 _
            AndAlso (Tree1.SelectedNode.Name <> "ALLE" And Tree1.SelectedNode.Name <> "OHNE" And Tree1.SelectedNode.Name <> "NOTFOUND") Then
            If GBFunc.GBmsg(LangTxt(2577), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
                For Each iTunesPlaylist As IITPlaylist In ACA_iTunes_Source.Playlists
                    If iTunesPlaylist.playlistID = Val(Tree1.SelectedNode.Tag) Then
                        iTunesPlaylist.Delete()
                        Exit For
                    End If
                Next

                Try
                    ' The node is removed even when no playlist matched its ID.
                    Tree1.SelectedNode.Remove()
                Catch ex As Exception
                End Try

                WP.iTunesDB_aktualisieren_und_speichern()
            End If
        End If
    End Sub

    Private Sub btn_Playlist_Umbenennen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Umbenennen.Click
        If Tree1.SelectedNodes.Count = 1 Then
            Try
                Tree1.Focus()
            Catch ex As Exception
            End Try

            My.Application.DoEvents()
            Tree1.SelectedNode.BeginEdit()
        End If
    End Sub

    Private Sub btn_Playlist_Loeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Loeschen.EnabledChanged
        ' The second button follows the first one's enabled state; the other EnabledChanged
        ' handlers do the same.
        btn_Playlist_Loeschen2.Enabled = btn_Playlist_Loeschen.Enabled
    End Sub

    Private Sub btn_Playlist_Umbenennen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Umbenennen.EnabledChanged
        btn_Playlist_Umbenennen2.Enabled = btn_Playlist_Umbenennen.Enabled
    End Sub

    Private Sub btn_Playlist_Neu2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Neu2.Click
        ' The target handler does not use sender or e, so Nothing is passed. The other "2"
        ' handlers work the same way.
        btn_Playlist_Neu_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Playlist_Loeschen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Loeschen2.Click
        btn_Playlist_Loeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Playlist_Umbenennen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Playlist_Umbenennen2.Click
        btn_Playlist_Umbenennen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_RemoveFromPlaylist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist.Click
        If Tree1.SelectedNodes.Count = 1 Then
            Dim b As Boolean = False
            Try
                ' Smart lists are recognised by a leading "<" and are not edited here. Any
                ' exception leaves b False, so nothing is removed.
                If Strings.Left(Tree1.SelectedNode.Text, 1) <> "<" And Tree1.SelectedNode.Tag <> "" Then b = True
            Catch ex As Exception

            End Try
            If b Then
                If GBFunc.GBmsg(LangTxt(2578), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", True, "iTunesRemoveFromPlaylist", 30, False) = MsgBoxResult.Yes Then
                    ' The user data of the WINICON column holds the TrackDatabaseID.
                    Dim ColNo_TrackDataBaseID As Integer = getColNoFromName("WINICON")
                    ' Row 0 is skipped; the data rows start at 1.
                    For zz1 As Integer = 1 To Grid1.Rows.Count - 1
                        If Grid1.Rows(zz1).Selected Then
                            ' Removals are only queued here, as "PlaylistID|TrackDatabaseID". The
                            ' save below runs only if at least one row was selected.
                            iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID.Add(Tree1.SelectedNode.Tag + "|" + Grid1.GetUserData(zz1, ColNo_TrackDataBaseID))
                            iTunesData.NeedUpdate = True
                        End If
                    Next

                    If iTunesData.NeedUpdate Then
                        WP.iTunesDB_aktualisieren_und_speichern()
                        Load_iTunes_Lib()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btn_RemoveFromPlaylist2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist2.Click
        btn_RemoveFromPlaylist_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_RemoveFromPlaylist_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveFromPlaylist.EnabledChanged
        btn_RemoveFromPlaylist2.Enabled = btn_RemoveFromPlaylist.Enabled
    End Sub

    Private Sub ZuEinerPlaylist_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ColNo_TrackDataBaseID As Integer = getColNoFromName("WINICON")
        For zz1 As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(zz1).Selected Then
                ' The sender must be a ButtonItem whose Tag is the target playlist ID, so this
                ' handler cannot be called with Nothing.
                iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID.Add(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag + "|" + Grid1.GetUserData(zz1, ColNo_TrackDataBaseID))
            End If
        Next
        If iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID.Count > 0 Then
            iTunesData.NeedUpdate = True
            WP.iTunesDB_aktualisieren_und_speichern()
        End If

        If Tree1.SelectedNodes.Count = 1 Then
            ' The ALLE view does not change when songs are added to a playlist, so it is not
            ' reloaded.
            If Tree1.SelectedNode.Name <> "ALLE" Then
                Load_iTunes_Lib()
            End If
        End If
    End Sub

    Private Sub btn_HideSmartlists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_HideSmartlists.Click
        ' The setting is toggled and saved before the nodes are updated. Fixed nodes are never
        ' hidden, and only names starting with "<" are affected.
        CUsettings.iTunes.HideSmartLists = Not CUsettings.iTunes.HideSmartLists
        btn_HideSmartlists.Checked = CUsettings.iTunes.HideSmartLists
        WP.Save_CU_Settings("", False)

        Dim node As DevComponents.AdvTree.Node
        For Each node In Tree1.Nodes
            If node.Name <> "ALLE" And node.Name <> "OHNE" And node.Name <> "NOTFOUND" Then
                If Len(node.Text) >= 1 Then
                    If Strings.Left(node.Text, 1) = "<" Then
                        node.Visible = Not CUsettings.iTunes.HideSmartLists
                    End If
                End If
            End If
        Next
        Tree1.RefreshItems()
    End Sub
#End Region

#Region "Lyrics bearbeiten / editieren"
    Private Sub btn_LyricEditieren_CheckedChanged(sender As Object, e As EventArgs) Handles btn_LyricEditieren.CheckedChanged
        If btn_LyricEditieren.Checked Then
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If
        ' Without this check, setting Checked during loading would overwrite the saved preference.
        If LoadComplete Then
            CUsettings.iTunes.LyricSpeedEdit = btn_LyricEditieren.Checked
        End If
    End Sub

    Private Sub num_Info1_StartScroll_ValueChanged(sender As Object, e As EventArgs) Handles num_Info1_StartScroll.ValueChanged
        If AllowLyricChanges Then
            Dim aSngTg() As String = Split(Tag_Lyric, "|")
            ' The spinner holds seconds, but the tag and database hold whole milliseconds, e.g.
            ' 12.3456 s becomes "12346". aSngTg(1) is the scroll flag from Tag_Lyric
            ' ("startMs|flag"), so Tag_Lyric must contain a pipe.
            Dim Tag As String = Format(num_Info1_StartScroll.Value * 1000, "#################0") & "|" & aSngTg(1)
            LyricStartScroll = num_Info1_StartScroll.Value * 1000
            ' Tag_PlayBt has the form "FileID|gridRow". A missing or non-numeric row part gives
            ' LineIndex 0, and the grid is then left alone.
            aSngTg = Split(Tag_PlayBt, "|")
            ReDim Preserve aSngTg(1)
            Dim FileID As String = aSngTg(0)
            Dim LineIndex As Integer = Val(aSngTg(1))
            txt_Lyric.Tag = Tag
            Tag_Lyric = txt_Lyric.Tag
            Dim colNO As Integer = getColNoFromName("LYRIC")
            If (colNO > -1) Then
                If LineIndex > 0 And LineIndex < Grid1.Rows.Count Then
                    Grid1.SetUserData(LineIndex, colNO, Tag)
                End If
            End If
            DB.Update_Lyric_Scrollwerte(FileID, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)

        End If
    End Sub

    Private Sub btn_Info1_JetztScrollStarten_Click(sender As Object, e As EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        ' GetCurrentPos is divided by 1000 into seconds for the spinner. Setting Value raises
        ' ValueChanged, which stores the position when AllowLyricChanges is set.
        num_Info1_StartScroll.Value = AudioDjStudio1.GetCurrentPos(0) / 1000
    End Sub

    Private Sub chk_ScrollThisLyric_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ScrollThisLyric.CheckedChanged
        If AllowLyricChanges Then
            Dim aSngTg() As String = Split(Tag_Lyric, "|")
            Dim Tag As String = aSngTg(0) & "|"
            If chk_ScrollThisLyric.Checked Then
                Tag &= "1"
            Else
                Tag &= "0"
            End If
            ' LyricStartScroll stays in milliseconds, taken from the tag rather than the spinner.
            LyricStartScroll = Val(aSngTg(0))
            aSngTg = Split(Tag_PlayBt, "|")
            ReDim Preserve aSngTg(1)
            Dim FileID As String = aSngTg(0)
            Dim LineIndex As Integer = Val(aSngTg(1))
            txt_Lyric.Tag = Tag
            Tag_Lyric = txt_Lyric.Tag
            Dim colNO As Integer = getColNoFromName("LYRIC")
            If (colNO > -1) Then
                If LineIndex > 0 And LineIndex < Grid1.Rows.Count Then
                    Grid1.SetUserData(LineIndex, colNO, Tag)
                End If
            End If
            ' Both lyric handlers always write the start position and the flag together, so
            ' neither overwrites the other's value.
            DB.Update_Lyric_Scrollwerte(FileID, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub

    Private Sub txt_Lyric_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txt_Lyric.MouseWheel
        ' Moving the wheel down gives a negative Delta, which scrolls down. One notch of 120 moves
        ' 12 px.
        Dim y As Integer = Panel_Info1_Lyric.VerticalScroll.Value + (-1 * e.Delta / 10)
        If y < 0 Then y = 0
        Try
            ' A value above the scroll maximum throws. The exception is swallowed and the position
            ' stays unchanged.
            Panel_Info1_Lyric.VerticalScroll.Value = y
        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt_Lyric_TextChanged(sender As Object, e As EventArgs) Handles txt_Lyric.TextChanged
        Dim AnzLn As Integer = txt_Lyric.Lines.Length
        ' The box grows to fit its text, 15 px per line plus one spare line (10 lines give 165
        ' px), so the surrounding panel does the scrolling.
        txt_Lyric.Height = (AnzLn + 1) * 15
        If LoadComplete Then
            If AllowLyricChanges Then
                Dim aSngTg() As String = Split(Tag_PlayBt, "|")
                ' This guarantees index 1 exists when Tag_PlayBt has no pipe. Val then returns 0,
                ' and row 0 is never written.
                ReDim Preserve aSngTg(1)
                Dim LineIndex As Integer = Val(aSngTg(1))
                Dim colNOLyric As Integer = getColNoFromName("LYRIC")
                If LineIndex > 0 And LineIndex < Grid1.Rows.Count Then
                    If colNOLyric > -1 Then
                        Grid1.SetData(LineIndex, colNOLyric, txt_Lyric.Text)
                        Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                    End If

                End If
            End If
        End If
    End Sub
#End Region

    Private Sub btn_Dateisuchen2_Click(sender As Object, e As EventArgs) Handles btn_Dateisuchen2.Click
        Dim TDBID As Integer = Val(Grid1.GetUserData(Grid1.Row, getColNoFromName("WINICON")))
        Dim Songname As String = ""
        Dim StartDir As String = GBFF.FolderNameFromFilename(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
        ' If the current file's folder no longer exists, the dialog opens in the user's music
        ' folder.
        If Not Directory.Exists(StartDir) Then StartDir = Folders.Current_User.MyMusic
        Dim oDlg As New OpenFileDialog
        With oDlg
            .CheckFileExists = True
            .FileName = ""
            .Filter = "*.mp3, *.m4a, *.mp4|*.mp3;*.mp4;*.m4a"
            .InitialDirectory = StartDir
            .Multiselect = False
            .Title = LangTxt(2579)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If System.IO.File.Exists(.FileName) Then
                    For zz1 As Integer = 0 To UBound(iTunesData.Song)
                        With iTunesData.Song(zz1)
                            If .TrackDatabaseID = TDBID Then
                                .Filename = oDlg.FileName
                                .NeedUpdate = True
                                iTunesData.NeedUpdate = True
                                ' The new path is saved to iTunes before the grid row is updated.
                                WP.iTunesDB_aktualisieren_und_speichern()
                                Grid1.SetUserData(Grid1.Row, getColNoFromName("WIF"), .Filename)
                                ' The extension is the last dot-separated part, lowercased. It is
                                ' stored in the TYP column and picks the row icon.
                                Dim a() As String = Split(.Filename, ".")
                                Dim t As String = LCase(a(UBound(a)))
                                Grid1.SetUserData(Grid1.Row, getColNoFromName("TYP"), t)
                                Grid1.SetUserData(Grid1.Row, getColNoFromName("ALBUM"), "1")

                                Select Case t
                                    Case "m4a", "mp4", "aac"
                                        Grid1.SetCellImage(Grid1.Row, 1, My.Resources.iTunes_16)
                                    Case Else
                                        Grid1.SetCellImage(Grid1.Row, 1, My.Resources.MP3_Datei_16)
                                End Select

                                btn_Dateisuchen.Enabled = False
                                Exit For
                            End If
                        End With

                    Next
                End If
            End If
        End With

    End Sub

    Private Sub btn_ResetPlaycount_EnabledChanged(sender As Object, e As EventArgs) Handles btn_ResetPlaycount.EnabledChanged
        btn_ResetPlaycount2.Enabled = btn_ResetPlaycount.Enabled
    End Sub

    Private Sub btn_ResetPlaycount2_Click(sender As Object, e As EventArgs) Handles btn_ResetPlaycount2.Click
        btn_ResetPlaycount_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden_EnabledChanged(sender As Object, e As EventArgs) Handles btn_AlleFehlendenLyricsLaden.EnabledChanged
        btn_AlleFehlendenLyricsLaden2.Enabled = btn_AlleFehlendenLyricsLaden.Enabled
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden2_Click(sender As Object, e As EventArgs) Handles btn_AlleFehlendenLyricsLaden2.Click
        btn_AlleFehlendenLyricsLaden_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_FehlendeBPM_EnabledChanged(sender As Object, e As EventArgs) Handles btn_FehlendeBPM.EnabledChanged
        btn_FehlendeBPM2.Enabled = btn_FehlendeBPM.Enabled
    End Sub

    Private Sub btn_FehlendeBPM2_Click(sender As Object, e As EventArgs) Handles btn_FehlendeBPM2.Click
        btn_FehlendeBPM_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_ResetPlaycount_Click(sender As Object, e As EventArgs) Handles btn_ResetPlaycount.Click
        Dim ColNo_AnzGehoert As Integer = getColNoFromName("ANZGEHOERT")
        Dim ColNo_ZuletztGehoert As Integer = getColNoFromName("ZULGEHOERT")
        Dim ColNo_Typ As Integer = getColNoFromName("TYP")
        Dim ColNo_DateiName As Integer = getColNoFromName("WIF")
        Dim ColNo_TrackDataBaseID As Integer = getColNoFromName("WINICON")

        ' The progress form is modeless. DoEvents lets it paint before the loop blocks the UI
        ' thread.
        frm_InfoResetPlayCount.Show(Me)
        My.Application.DoEvents()

        Dim SQL_Array As New ArrayList
        With Grid1
            .BeginUpdate()
            Dim Prozent As Integer
            For zz1 As Integer = 1 To Grid1.Rows.Count - 1
                ' The grid pass fills 0–75 % and the database pass 75–100 %. With 200 rows, row
                ' 100 shows 37 %. The bar only moves forward.
                Prozent = zz1 / Grid1.Rows.Count * 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                If .Rows(zz1).Selected Then
                    ' The FileID is collected now so that all database updates run later over one
                    ' connection.
                    SQL_Array.Add(DB.GetFileIDFromFilename(.GetUserData(zz1, ColNo_DateiName), False))
                    Dim TDBID As Integer = Val(Grid1.GetUserData(zz1, ColNo_TrackDataBaseID))
                    For i = 0 To UBound(iTunesData.Song)
                        With iTunesData.Song(i)
                            If .TrackDatabaseID = TDBID Then
                                .PlayedCount = 0
                                .PlayedDate_Serial = 0
                                .NeedUpdate = True
                                iTunesData.NeedUpdate = True
                                Exit For
                            End If
                        End With
                    Next

                    .SetData(zz1, ColNo_AnzGehoert, "")
                    .SetData(zz1, ColNo_ZuletztGehoert, "")
                    Select Case .GetData(zz1, ColNo_Typ)
                        Case "mp3"
                            ' Only mp3 files are passed to Tag_und_Analyse_Datei. Other types are
                            ' reset in iTunes and in the database only.
                            WP.Tag_und_Analyse_Datei(.GetUserData(zz1, ColNo_DateiName), "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, -1, "", False, False, False, False, False, -1, True, True)
                        Case Else

                    End Select
                End If
            Next
            ' iTunes is saved once for all rows, not once per row.
            WP.iTunesDB_aktualisieren_und_speichern()
            .EndUpdate()

        End With
        Dim oConnCon As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        With oCmd
            .Connection = oConnCon
            oConnCon.Open()
            Dim Prozent As Integer
            For zz1 As Integer = 0 To SQL_Array.Count - 1
                ' With 4 IDs, index 2 gives 2/4*25+75 = 87.5, which rounds to 88.
                Prozent = zz1 / SQL_Array.Count * 25 + 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                ' One parameterised UPDATE runs per FileID. A failing row is skipped and the rest
                ' still run.
                .CommandText = "UPDATE Musik_Dateien SET PlayCount=0, LastPlay=0 WHERE FileID=?"
                .Parameters.Clear()
                .Parameters.AddWithValue("FileID", CStr(SQL_Array(zz1)))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
        End With
        oConnCon.Close()
        oConnCon.Dispose()
        ' Tagging work queued by the mp3 step above runs after the database updates.
        If Arr_Pending_Tagging_Operations.Count > 0 Then
            WP.Exec_Pending_Tag_Operations()
        End If
        frm_InfoResetPlayCount.Close()
        Try
            frm_InfoResetPlayCount.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_iPodImport_Click(sender As Object, e As EventArgs) Handles btn_iPodImport.Click
        Dim x As New frm_iPodImport
        ' The dialog result is not used.
        If x.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

        End If
        Try
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            x.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Sync_MP3Player_Click(sender As Object, e As EventArgs) Handles btn_Sync_MP3Player.Click
        Dim x As New frm_iTunes_Sync_MP3Player
        x.ShowDialog(Me)
        Try
            x.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
