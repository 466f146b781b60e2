' Handles the track list grid and removes CDs or their music from the archive. A click on a track
' cell either plays that track's file on the AudioDjStudio players or opens the rating menu, and
' the mouse-over handler picks a cursor that matches what a click will do. MusikdateienLoeschen
' and CDsLoeschen both act on the CD IDs in WP_Module1.MarkierteCD.ACA_CDID, separated by "|".
' MusikdateienLoeschen clears the file links in the database, removes the files from the iTunes
' and WMP libraries and the playlists, and then deletes them from disk. CDsLoeschen can run that
' first with its prompt off, then deletes the CD rows, covers and note. The other buttons and
' menus route to these two, and their Enabled state is mirrored from the two main buttons.
Imports WMPLib
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.WindowsAPICodePack
Imports System.Threading
Imports System.IO.Compression

Imports System.Collections.Generic
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Left click on a track row: a TITEL_1 cell plays the file path stored in its user data, and a
    ''' TITEL_2 cell opens the rating menu for that row.
    ''' </summary>
    Private Sub Grid_FullTitleList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Grid_FullTitleList.Click
        With Me.Grid_FullTitleList
            Dim MouseCol As Integer
            Dim MouseRow As Integer

            MouseRow = .MouseRow
            MouseCol = .MouseCol
            ' Row 0 is excluded, so clicks on the top row do nothing, and the upper bound drops
            ' positions outside the rows.
            If MouseRow > 0 And MouseRow < .Rows.Count Then
                ' Only a left button recorded in TTLMouseButton counts, and column 0 is excluded.
                If TTLMouseButton = MouseButtons.Left And MouseCol > 0 And MouseCol <= Me.Grid_FullTitleList.Cols.Count - 1 Then
                    Select Case .Cols(MouseCol).Name

                        Case "TITEL_1"
                            ' The cell's user data is the file path; MouseEnterCell shows the
                            ' player cursor only when it is non-empty, so an empty or missing path
                            ' means no playback.
                            If .GetUserData(MouseRow, MouseCol) <> "" Then
                                If System.IO.File.Exists(.GetUserData(MouseRow, MouseCol)) Then
                                    Try
                                        With Me.AudioDjStudio1
                                            ' Playback is stopped only when player 0 reports a
                                            ' status; player 1 is stopped and closed with it, and
                                            ' each call has its own Try so a failure on one player
                                            ' does not skip the others.
                                            If .GetPlayerStatus(0) Then
                                                Try
                                                    .StopSound(0)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    .StopSound(1)
                                                Catch ex As Exception

                                                End Try
                                                ' Blocks the UI thread for FadeOutTimeLength
                                                ' milliseconds between stopping and closing the
                                                ' players.
                                                Thread.Sleep(WP_Module1.CUsettings.FadeOutTimeLength)
                                                Try
                                                    .CloseSound(0)
                                                Catch ex As Exception

                                                End Try
                                                Try
                                                    .CloseSound(1)
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            ' The flag is cleared whether or not anything was
                                            ' playing, before the new file is loaded.
                                            isPlayingAllgemein = False
                                            Dim strs(0) As String
                                            strs(0) = Me.Grid_FullTitleList.GetUserData(MouseRow, MouseCol)

                                            If strs(0) <> "" Then

                                                If System.IO.File.Exists(strs(0)) Then
                                                    Try
                                                        ' Only a failed load on player 0 produces a message
                                                        ' (text 3000 plus the path); the code then still
                                                        ' goes on to play.
                                                        If .LoadSound(0, strs(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & strs(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                                                    Catch ex As Exception

                                                    End Try
                                                    ' The second player is used only with more than
                                                    ' three speakers and the rear speaker not disabled;
                                                    ' for example nSpeakers = 4 uses it, nSpeakers = 2
                                                    ' does not.
                                                    If WP_Module1.nSpeakers > 3 And WP_Module1.CUsettings.DisableREARspeaker = False Then
                                                        Try
                                                            .LoadSound(1, strs(0))
                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                    Try
                                                        .PlaySound(0)
                                                    Catch ex As Exception

                                                    End Try
                                                    If WP_Module1.nSpeakers > 3 And WP_Module1.CUsettings.DisableREARspeaker = False Then
                                                        Try
                                                            .PlaySound(1)
                                                        Catch ex As Exception

                                                        End Try
                                                        ' Player 1 is routed to output device 0 and to the
                                                        ' speaker in Speaker_2nd; these calls run after
                                                        ' PlaySound(1) and are not inside a Try.
                                                        Me.AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                                                        Me.AudioDjStudio1.SetPlayerSpeaker(1, WP_Module1.CUsettings.Speaker_2nd)
                                                    End If
                                                End If
                                            End If


                                        End With
                                    Catch ex As Exception

                                    End Try
                                End If
                            End If


                        Case "TITEL_2"
                            ' The clicked row is stored in WertungsRow before the rating menu pops
                            ' up at the mouse position.
                            WertungsRow = .MouseRow
                            Me.mnu_TitelWert.Popup(MousePosition)
                    End Select
                End If
            End If
        End With

    End Sub


    ''' <summary>
    ''' The cursor shows what a click on the cell will do: player cursor for a TITEL_1 cell with a
    ''' file path, rating cursor for TITEL_2, and the default Aero cursor otherwise, including row
    ''' 0.
    ''' </summary>
    Private Sub Grid_FullTitleList_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_FullTitleList.MouseEnterCell
        If e.Row > 0 Then

            Select Case Me.Grid_FullTitleList.Cols(e.Col).Name
                Case "TITEL_1"

                    If Me.Grid_FullTitleList.GetUserData(e.Row, e.Col) = "" Then
                        Me.Grid_FullTitleList.Cursor = Me.CursorAero
                    Else
                        Me.Grid_FullTitleList.Cursor = Me.CusrorPlayer
                    End If
                Case "TITEL_2"

                    Me.Grid_FullTitleList.Cursor = Me.CursorWertung
                Case Else
                    Me.Grid_FullTitleList.Cursor = Me.CursorAero
            End Select
        Else
            Me.Grid_FullTitleList.Cursor = Me.CursorAero
        End If
    End Sub


    Private Sub Grid_FullTitleList_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Grid_FullTitleList.MouseLeave
        ' Resets to the default cursor so the last cell's cursor does not stay after the mouse
        ' leaves the grid.
        Me.Grid_FullTitleList.Cursor = Me.CursorAero
    End Sub

    ''' <summary>
    ''' Uses the same stop, wait and close sequence as the click handler; nothing happens when
    ''' player 0 reports no status.
    ''' </summary>
    Public Sub btn_Info1_Stopp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_Stopp.Click

        With Me.AudioDjStudio1
            If .GetPlayerStatus(0) Then
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                Thread.Sleep(WP_Module1.CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception

                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception

                End Try
            End If
        End With


    End Sub

    ''' <summary>
    ''' Sicherheitsabfrage = False skips the prompt and behaves as if Yes was answered.
    ''' ListeAktualisieren = True resets each CD's cache, clears the play links in both grids for a
    ''' single CD, and sets the recount flags. Database work runs first on one connection, which is
    ''' then closed before files are deleted and the iTunes data is saved.
    ''' </summary>
    Private Sub MusikdateienLoeschen(Optional ByVal Sicherheitsabfrage As Boolean = True, Optional ByVal ListeAktualisieren As Boolean = False)
        Dim Antwort As MsgBoxResult = MsgBoxResult.Yes
        If Sicherheitsabfrage Then
            Antwort = GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1505), GB_Helper.LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        End If
        Dim ArrFileIDs As New ArrayList
        If Antwort = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor

            ' Playback is stopped first, so a file from the CD that is currently playing is not
            ' held open when it is deleted below.
            With Me.AudioDjStudio1
                If .GetPlayerStatus(0) Then
                    Try
                        .StopSound(0)
                    Catch ex As Exception

                    End Try
                    Try
                        .StopSound(1)
                    Catch ex As Exception

                    End Try
                    Thread.Sleep(WP_Module1.CUsettings.FadeOutTimeLength)
                    Try
                        .CloseSound(0)
                    Catch ex As Exception

                    End Try
                    Try
                        .CloseSound(1)
                    Catch ex As Exception

                    End Try
                End If
            End With

            ' For example "12|15|" splits into {"12", "15", ""}; the empty last entry is skipped
            ' by the CDID <> "" check.
            Dim CDIDs() As String = Split(WP_Module1.MarkierteCD.ACA_CDID, "|")
            Dim ArrFiles As New ArrayList
            Dim conn As New OleDbConnection(WP_Module1.oConnConStr)
            Dim cmd As New OleDbCommand
            cmd.Connection = conn
            Dim reader As OleDbDataReader = Nothing
            conn.Open()

            For i As Integer = 0 To UBound(CDIDs)
                Dim CDID As String = ""
                Try
                    CDID = CDIDs(i)
                Catch ex As Exception

                End Try
                If CDID <> "" Then
                    cmd.Parameters.Clear()
                    ' OleDb binds parameters by position, so this one value fills the single ? of
                    ' the SELECT and of both UPDATEs that follow; the name "@CDID" has no effect.
                    cmd.Parameters.AddWithValue("@CDID", CDID)
                    cmd.CommandText = "SELECT TMMFile FROM Tracks WHERE TMMFile<>'' AND CDID=?"
                    ' The reader must be closed before ExecuteNonQuery runs on the same
                    ' connection, which is why Close comes before the UPDATEs.
                    reader = cmd.ExecuteReader()
                    While reader.Read()
                        ' The paths are collected before TMMFile is cleared below; after the
                        ' UPDATE this list is the only record of which files belonged to the CD.
                        ArrFiles.Add(Restore_Sonderzeichen(reader.GetString(0)))
                    End While
                    reader.Close()
                    ' Resets Titelscancount for the CD, then empties TMMFile and TMMFileLength on
                    ' all its tracks.
                    cmd.CommandText = "UPDATE CDS SET Titelscancount=0 WHERE CDID=?"
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    cmd.CommandText = "UPDATE Tracks SET TMMFile='', TMMFileLength=0 WHERE CDID=?"
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    If ListeAktualisieren Then
                        Cache_von_CD_Zuruecksetzen(CDID, True, False, False)
                    End If
                End If
            Next

            Dim ArrDelFileIDs As New ArrayList
            For f As Integer = 0 To ArrFiles.Count - 1
                ' An empty FileID means the path was not found, and that file gets no database or
                ' library cleanup, though it is still deleted from disk below.
                Dim FileID As String = GB_Helper.DB.GetFileIDFromFilename(ArrFiles(f), False)
                If FileID <> "" Then
                    ' ArrFileIDs goes to vonPlaylisten_Entfernen; ArrDelFileIDs feeds the second
                    ' Player_Tracks / iPod_Playlists pass after that call.
                    ArrFileIDs.Add(FileID)
                    ArrDelFileIDs.Add(FileID)
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@FileID", FileID)
                    cmd.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    ' The @FileID value binds to the ACAFileID ? by position, the same as for the
                    ' Musik_Dateien delete.
                    cmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    cmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try

                    If WP_Module1.avail_iTunes And Not WP_Module1.CUsettings.deaktivieren_iTunes Then
                        ' The iTunes library is initialised on demand before iTunesData.Song is
                        ' scanned.
                        If Not mod_iTunes.iTunesLib_Inited Then
                            WP_Module1.WP.init_iTunesLib(False)
                        End If
                        For s As Integer = 0 To UBound(WP_Module1.iTunesData.Song)
                            With WP_Module1.iTunesData.Song(s)
                                ' Matching is case-insensitive on the full path; every matching
                                ' song is marked, not just the first.
                                If LCase(.Filename) = LCase(ArrFiles(f)) Then
                                    .Name = "*"
                                    .NeedUpdate = True
                                    ' The format writes the ID with no leading zeros and no
                                    ' grouping, and at least one digit, so 0 becomes "0" and 1234
                                    ' becomes "1234".
                                    WP_Module1.iTunesData.Arr_DELETE_TrackDatabaseID.Add(Format(.TrackDatabaseID, "####################0"))
                                    ' The global NeedUpdate flag is what makes
                                    ' iTunesDB_aktualisieren_und_speichern run after the file
                                    ' loop.
                                    WP_Module1.iTunesData.NeedUpdate = True
                                End If
                            End With
                        Next
                    End If

                    If WP_Module1.avail_WMP And Not WP_Module1.CUsettings.deaktivieren_WMP Then
                        ' A WMP instance is created on demand and kept in mod_WMP.WMPlayer.
                        If mod_WMP.WMPlayer Is Nothing Then
                            mod_WMP.WMPlayer = New WMPLib.WindowsMediaPlayerClass
                        End If
                        Dim LastIndex As Integer = 0
                        Try
                            ' If the count cannot be read, LastIndex stays 0 and the loop still
                            ' tries index 0 inside its own Try.
                            LastIndex = mod_WMP.WMPlayer.mediaCollection.getAll().count - 1
                        Catch ex As Exception

                        End Try
                        For m As Integer = 0 To LastIndex
                            Try
                                Dim media As WMPLib.IWMPMedia = mod_WMP.WMPlayer.mediaCollection.getAll().Item(m)
                                ' sourceURL is compared to the path case-insensitively.
                                If LCase(media.sourceURL) = LCase(ArrFiles(f)) Then
                                    Try
                                        mod_WMP.WMPlayer.mediaCollection.remove(media, False)
                                        ' The loop ends after the first match, whether the remove
                                        ' succeeded or not, so at most one collection entry is
                                        ' removed per file.
                                        Exit For
                                    Catch ex As Exception
                                        Exit For
                                    End Try
                                End If
                            Catch ex As Exception

                            End Try
                        Next
                    End If
                End If
            Next

            GB_Helper.DB.vonPlaylisten_Entfernen(ArrFileIDs)

            Dim ArrCoverFiles As New ArrayList
            cmd.Parameters.Clear()
            ' This SELECT is not limited to the selected CDs. It takes every track that still has
            ' a FileID but no TMMFile, and maps it to CacheOrdner\Coverfiles\<FileID>.jpg.
            cmd.CommandText = "SELECT FileID FROM Tracks WHERE FileID<>'' AND TMMFile=''"
            reader = cmd.ExecuteReader()
            While reader.Read()
                ArrCoverFiles.Add(WP_Module1.CacheOrdner & "Coverfiles\" & reader.GetString(0) & ".jpg")
            End While
            reader.Close()
            ' Runs after the SELECT so the cover paths are read before the FileIDs are cleared;
            ' the cover files themselves are deleted only after the database work.
            cmd.CommandText = "UPDATE Tracks SET FileID='' WHERE TMMFile=''"
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' The deletes in Player_Tracks and iPod_Playlists are repeated for every collected ID
            ' after vonPlaylisten_Entfernen has run.
            For d As Integer = 0 To ArrDelFileIDs.Count - 1
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@ACAFileID", ArrDelFileIDs(d))
                cmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                cmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

            ' The connection is closed here, so nothing below touches this command or connection.
            conn.Close()
            conn.Dispose()

            ' The player song counts are recomputed after the Musik_Dateien and Player_Tracks rows
            ' are gone.
            WP_Module1.WP.Update_PlayerSongCounts()

            For n As Integer = 0 To ArrFiles.Count - 1
                ' Restore_Sonderzeichen is applied again to the paths that were already restored
                ' when they were read.
                Dim Datei As String = Restore_Sonderzeichen(ArrFiles(n))
                ' Paths that no longer exist are skipped entirely, including the empty-folder
                ' check.
                If System.IO.File.Exists(Datei) Then
                    Dim Fehler As Boolean = False
                    Try
                        System.IO.File.Delete(Datei)
                    Catch ex As Exception
                        Fehler = True
                    End Try
                    ' A delete counts as failed if it threw or if the file is still there
                    ' afterwards; failed paths are queued in Arr_Pending_FileDelete.
                    If System.IO.File.Exists(Datei) Then
                        Fehler = True
                    End If
                    If Fehler Then
                        WP_Module1.Arr_Pending_FileDelete.Add(Datei)
                    End If
                    Dim Ordner As String = GB_Helper.GBFF.FolderNameFromFilename(Datei)
                    ' Each file's folder is queued once in Arr_CheckEmtyFolder, whether or not its
                    ' delete succeeded.
                    If Not WP_Module1.Arr_CheckEmtyFolder.Contains(Ordner) Then
                        WP_Module1.Arr_CheckEmtyFolder.Add(Ordner)
                    End If
                End If
            Next

            ' CDIDs.Length = 1 only when ACA_CDID has no "|" at all. Clearing the user data makes
            ' MouseEnterCell show the default cursor and makes clicks on TITEL_1 do nothing.
            If CDIDs.Length = 1 And ListeAktualisieren Then
                Try
                    For r As Integer = 0 To Me.Grid_Allg_Titel.Rows.Count - 1
                        Me.Grid_Allg_Titel.SetUserData(r, 0, "")
                        ' Grid_Allg_Titel is cleared in column 0 from row 0; Grid_FullTitleList is
                        ' cleared in column 1 from row 1.
                        Me.Grid_Allg_Titel.SetCellImage(r, 0, My.Resources.Blank_16)
                    Next
                Catch ex As Exception

                End Try
                Try
                    For r As Integer = 1 To Me.Grid_FullTitleList.Rows.Count - 1
                        Me.Grid_FullTitleList.SetUserData(r, 1, "")
                        Me.Grid_FullTitleList.SetCellImage(r, 1, My.Resources.Blank_16)
                    Next
                Catch ex As Exception

                End Try
            End If

            ' This also saves iTunes changes that were flagged before this call.
            If WP_Module1.iTunesData.NeedUpdate Then
                WP_Module1.WP.iTunesDB_aktualisieren_und_speichern()
            End If

            If ListeAktualisieren Then
                ' When ListeAktualisieren is set, the selection timer is enabled and the recount
                ' and preload flags are raised.
                Me.tmr_CDSelChange.Enabled = True
                WP_Module1.Jetzt_CDs_Zaehlen = True
                WP_Module1.Jetzt_PreLoadCDs = True
            End If

            For c As Integer = 0 To ArrCoverFiles.Count - 1
                Try
                    ' The Try skips any cover file that cannot be deleted.
                    System.IO.File.Delete(ArrCoverFiles(c))
                Catch ex As Exception

                End Try
            Next

            ' Pending tag operations run after the deletions, then the cursor is reset.
            WP_Module1.WP.Exec_Pending_Tag_Operations()
            Me.Cursor = Cursors.Default
            If Not WP_Module1.CUsettings.NoCompleteSound Then
                ' WaitToComplete keeps this method from returning until the sound has finished.
                My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
            End If
        End If
    End Sub


    Private Sub btn_Loeschen_Musikdateien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Loeschen_Musikdateien.Click
        ' The main button asks for confirmation and refreshes the lists.
        MusikdateienLoeschen(True, True)
    End Sub

    Private Sub btn_Allg_LoeschenMusik_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_LoeschenMusik.Click
        ' The alias buttons and the menu all route through the main button's handler.
        btn_Loeschen_Musikdateien_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_MusikLoeschen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_MusikLoeschen.Click
        btn_Loeschen_Musikdateien_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_MusikLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_MusikLoeschen.Click
        btn_Loeschen_Musikdateien_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirrors the main button's Enabled state onto its alias button and menu item, so enabling or
    ''' disabling the main button is enough.
    ''' </summary>
    Private Sub btn_Loeschen_Musikdateien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Loeschen_Musikdateien.EnabledChanged
        btn_Allg_LoeschenMusik.Enabled = btn_Loeschen_Musikdateien.Enabled
        btn_2CDs_MusikLoeschen.Enabled = btn_Loeschen_Musikdateien.Enabled
        mnu_MusikLoeschen.Enabled = btn_Loeschen_Musikdateien.Enabled
    End Sub

    Private Sub btn_CDvollstLoeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDvollstLoeschen.EnabledChanged
        btn_Allg_LoeschenCD.Enabled = btn_CDvollstLoeschen.Enabled
        btn_2CDs_CDsLoeschen.Enabled = btn_CDvollstLoeschen.Enabled
        mnu_CDvollLoeschen.Enabled = btn_CDvollstLoeschen.Enabled
    End Sub

    Private Sub btn_CDLoeschen_OhneMusik_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDLoeschen_OhneMusik.EnabledChanged
        mnu_CDohneMusikLoeschen.Enabled = btn_CDLoeschen_OhneMusik.Enabled
    End Sub

    Private Sub btn_CDvollstLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDvollstLoeschen.Click
        ' True deletes the music files first; the "without music" button passes False.
        CDsLoeschen(True)
    End Sub

    Private Sub btn_CDLoeschen_OhneMusik_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDLoeschen_OhneMusik.Click
        CDsLoeschen(False)
    End Sub

    Private Sub btn_Allg_LoeschenCD_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_LoeschenCD.Click
        btn_CDvollstLoeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_CDsLoeschen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_CDsLoeschen.Click
        btn_CDvollstLoeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_CDvollLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_CDvollLoeschen.Click
        btn_CDvollstLoeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_CDohneMusikLoeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_CDohneMusikLoeschen.Click
        btn_CDLoeschen_OhneMusik_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Deletes the marked CDs (MarkierteCD.ACA_CDID) from the archive: their tracks, the CD rows,
    ''' covers and note. mitMusik deletes their music files first (MusikdateienLoeschen); without
    ''' it the files stay in the library.
    ''' </summary>
    Private Sub CDsLoeschen(ByVal mitMusik As Boolean)
        Dim Titel As String = mnu_CDohneMusikLoeschen.Text
        If mitMusik Then Titel = mnu_CDvollLoeschen.Text
        ' Any answer other than Yes ends the method before anything is changed.
        If GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1493), Titel, GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        If mitMusik Then
            ' Runs without its own prompt and without the per-CD cache reset or grid refresh; it
            ' reads the same MarkierteCD selection and opens and closes its own connection before
            ' this one is opened.
            MusikdateienLoeschen(False, False)
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim CDIDs() As String = Split(WP_Module1.MarkierteCD.ACA_CDID, "|")
        Dim conn As New OleDbConnection(WP_Module1.oConnConStr)
        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        conn.Open()
        For Each CDID As String In CDIDs
            If CDID <> "" Then
                cmd.Parameters.Clear()
                ' As above, the single positional value serves both DELETE statements.
                cmd.Parameters.AddWithValue("@CDID", CDID)
                ' Tracks rows are deleted before the CDS row of the same CD.
                cmd.CommandText = "DELETE FROM Tracks WHERE CDID=?"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                cmd.CommandText = "DELETE FROM CDS WHERE CDID=?"
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                ' Covers are stored per size under
                ' Ordner_Datenbank\Cover\<Large|Medium|Small>\<CDID>.jpg. File.Delete does not
                ' throw for a missing file, and the Try covers other errors.
                For Each Groesse As String In New String() {"Large", "Medium", "Small"}
                    Try
                        System.IO.File.Delete(WP_Module1.GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse & "\" & CDID & ".jpg")
                    Catch ex As Exception

                    End Try
                Next
                Try
                    ' The CD's note is the file Disknote\<CDID>.docx.
                    System.IO.File.Delete(WP_Module1.GlobalSettings.Ordner_Datenbank & "Disknote\" & CDID & ".docx")
                Catch ex As Exception

                End Try
                ' The cache is reset for each deleted CD inside the loop, before the connection
                ' closes.
                Cache_von_CD_Zuruecksetzen(CDID, True, False, False)
            End If
        Next
        conn.Close()
        conn.Dispose()

        ' After the loop the CD count is flagged for recounting and the CD list is rebuilt.
        WP_Module1.Jetzt_CDs_Zaehlen = True
        CDS_Auflisten(False)
        Me.Cursor = Cursors.Default
    End Sub


End Class
