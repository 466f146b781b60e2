' Removes the tracks selected in the grid from the iTunes library list, and in the delete-files
' mode also from the playlists, the archive database and the disk. MusikDateienEntfernen asks for
' confirmation and stops playback. It then collects the selected rows' IDs and file paths as two
' parallel lists and queues the IDs in iTunesData before saving. In delete-files mode it also
' deletes or relinks the database rows, removes the files and refreshes each affected CD. The
' istLoeschvorgang and ignoreGridSelChange flags stay set for the whole run. The other handlers
' keep dependent controls in step, reload the library, open the folder named in a label and
' reposition overlay panels when the form is maximized.
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports WMPLib

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "Musik per Grid löschen"

    ''' <summary>
    ''' DateienLoschen True removes the selected tracks everywhere, including the files on disk;
    ''' False only drops them from the iTunes list and the grid. Any answer other than Yes changes
    ''' nothing except clearing GridIsEditieren at the end.
    ''' </summary>
    Private Sub MusikDateienEntfernen(ByVal DateienLoschen As Boolean)

        'Nur dateien löschen, oder auch aus der DB löschen
        Dim DEL_Requester As MsgBoxResult = MsgBoxResult.No
        ' Both modes use the same Yes/No question box and differ only in the text and caption
        ' shown.
        If DateienLoschen Then
            DEL_Requester = GBFunc.GBmsg(LangTxt(1956), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, _
                                  2, False, False, "", False, "", 30, False)
        Else
            DEL_Requester = GBFunc.GBmsg(LangTxt(2576), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, _
                                   2, False, False, "", False, "", 30, False)
        End If

        If DEL_Requester = MsgBoxResult.Yes Then
            ' Stays True until the confirmed path finishes and is reset just before the completion
            ' sound.
            istLoeschvorgang = True

            Me.Cursor = Cursors.WaitCursor

            ' Only player 0's status is checked, but both channels are stopped and closed. Each
            ' call has its own Try so that a failure on one channel does not skip the rest. The
            ' sleep waits the configured fade-out length between stopping and closing.
            If AudioDjStudio1.GetPlayerStatus(0) <> 0 Then
                With AudioDjStudio1
                    If .GetPlayerStatus(0) <> 0 Then
                        Try : .StopSound(0) : Catch ex As Exception : End Try
                        Try : .StopSound(1) : Catch ex As Exception : End Try
                        Thread.Sleep(CUsettings.FadeOutTimeLength)

                        Try : .CloseSound(0) : Catch ex As Exception : End Try
                        Try : .CloseSound(1) : Catch ex As Exception : End Try
                    End If
                End With
            End If
            ' Lets the form repaint with the wait cursor before the long work starts.
            My.Application.DoEvents()
            With Grid1
                .BeginUpdate()
                ' Selection events are ignored while rows are read and removed;
                ' GridSelectionChange runs once after the flag is cleared again.
                ignoreGridSelChange = True

                Dim IDsToDelete As New ArrayList
                Dim FilesToDelete As New ArrayList
                Dim colIDIcon As Integer = getColNoFromName("WINICON")
                Dim colIDFile As Integer = getColNoFromName("WIF")
                ' Row 0 is never treated as a track: this scan, the removal loop and the count
                ' shown at the end all skip it.
                For i As Integer = 1 To .Rows.Count - 1
                    If .Rows(i).Selected Then
                        ' Both lists are filled in the same pass, so index i refers to the same
                        ' grid row in each; the WMP cleanup and the database phase rely on this
                        ' pairing.
                        IDsToDelete.Add(.GetUserData(i, colIDIcon).ToString)
                        FilesToDelete.Add(.GetUserData(i, colIDFile).ToString)
                    End If
                Next

                ' Playlist removal happens only in delete-files mode and before the progress panel
                ' appears.
                If DateienLoschen Then
                    DB.vonPlaylisten_Entfernen(IDsToDelete)
                End If

                ' The progress panel appears only when at least one row is selected; with none,
                ' the later loops run over empty lists.
                If IDsToDelete.Count >= 1 Then
                    If DateienLoschen Then
                        LabelX15.Text = LangTxt(1958)
                        LabelX14.Text = LangTxt(1959)
                        ProgressBar_Loeschen.Text = LangTxt(1960)
                    Else
                        LabelX15.Text = LangTxt(1961)
                        LabelX14.Text = LangTxt(1962)
                        ProgressBar_Loeschen.Text = LangTxt(1963)
                    End If

                    ProgressBar_Loeschen.Size = New Size(416, 24)
                    ProgressBar_Loeschen.MinimumSize = New Size(416, 24)

                    ' The panel sits at one sixth of the form's size, e.g. a 1200×900 form puts it
                    ' at (200,150); the SizeChanged handler uses the same offsets.
                    Panel_VieleLoeschen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
                    Panel_VieleLoeschen.Visible = True
                    ' The rest of the form is disabled while the panel is up, and the same
                    ' controls are enabled again after the grid rows are removed.
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    RibbonBar_Equalizer.Enabled = False
                    RibbonBar_Ansicht.Enabled = False
                    RibbonBar3.Enabled = False
                    RibbonBar_Titel.Enabled = False
                    RibbonBar_Playlisten.Enabled = False
                    RibbonBar_Extras.Enabled = False
                    RibbonBarMergeContainer1.Enabled = False
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ProgressBar_Loeschen.Value = 0
                    ProgressBar_Loeschen.RecalcLayout()
                    My.Application.DoEvents()
                End If

                ' The WMP cleanup runs only in delete-files mode when WMP is available and not
                ' switched off in the settings; the player object is created once on first need.
                For i As Integer = 0 To IDsToDelete.Count - 1
                    If DateienLoschen = True AndAlso (avail_WMP = True And CUsettings.deaktivieren_WMP = False) Then
                        'WMP direkt bereinigen, um die Datei nicht zu sperren
                        If WMPlayer Is Nothing Then WMPlayer = New WindowsMediaPlayerClass
                        ' Each pass fetches the whole media collection again and compares the file
                        ' paths without regard to case; only the first match is removed.
                        For i2 As Integer = 0 To WMPlayer.mediaCollection.getAll.count - 1
                            Dim aMEdia As IWMPMedia = WMPlayer.mediaCollection.getAll.Item(i2)
                            If LCase(aMEdia.sourceURL) = LCase(FilesToDelete(i)) Then
                                WMPlayer.mediaCollection.remove(aMEdia, False)
                                Exit For
                            End If
                        Next
                    End If

                    'Zur Löschliste aufnehmen
                    iTunesData.Arr_DELETE_TrackDatabaseID.Add(IDsToDelete(i))
                Next

                ' The count covers the whole queue, so entries queued earlier also trigger the
                ' flag and the save.
                If iTunesData.Arr_DELETE_TrackDatabaseID.Count > 0 Then
                    iTunesData.NeedUpdate = True
                    WP.iTunesDB_aktualisieren_und_speichern()
                End If


                If DateienLoschen Then
                    'Checken, ob noch Titel von der CD hier vorhanden sind. Wenn nicht, Player zurücksetzen...
                    Dim Arr_CDsToScan As New ArrayList

                    '------- ADVANCED
                    Dim ACADB_con As New OleDbConnection(oConnConStr)
                    ' One connection and command serve every query in this block. OleDb parameters
                    ' are positional, so the collection is cleared before each new statement.
                    Dim ACADB_com As New OleDbCommand
                    ACADB_com.Connection = ACADB_con
                    Dim ACADB_read As OleDbDataReader = Nothing
                    ACADB_con.Open()

                    'Zugehörige CD ermitteln
                    For i As Integer = 0 To FilesToDelete.Count - 1
                        ' An empty FileID means the file is not in the archive database; that file
                        ' adds no CD here but is still deleted from disk later.
                        Dim UCID As String = DB.GetFileIDFromFilename(CStr(FilesToDelete(i)), False)
                        If UCID <> "" Then
                            ACADB_com.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                            ACADB_com.Parameters.Clear()
                            ACADB_com.Parameters.AddWithValue("?", UCID)
                            ACADB_read = ACADB_com.ExecuteReader
                            ' If no row matches, Read returns False and GetString throws inside
                            ' the Try, so CD_ID stays empty and nothing is added.
                            ACADB_read.Read()
                            Dim CD_ID As String = ""
                            Try : CD_ID = ACADB_read.GetString(0) : Catch ex As Exception : End Try
                            ACADB_read.Close()

                            If CD_ID <> "" Then
                                ' Each CD is kept once, however many of its tracks are deleted.
                                If Not Arr_CDsToScan.Contains(CD_ID) Then
                                    Arr_CDsToScan.Add(CD_ID)
                                End If
                            End If
                        Else
                            Console.WriteLine("STOPP!")
                        End If
                    Next
                    '------- ADVANCED
                    Dim Arr_AdvancedDB_DeleteIDs As New ArrayList
                    ' Collects every FileID handled below for a second cleanup pass over
                    ' Player_Tracks and iPod_Playlists.
                    Dim Arr_delSongIDs As New ArrayList

                    For i As Integer = 0 To FilesToDelete.Count - 1
                        ' The database phase fills 0–80 %; with 3 files i = 0, 1, 2 gives 0, 27
                        ' and 53. The bar only moves forward, except that a value of 0 is always
                        ' written.
                        Dim Del_PRG As Integer = CInt(i / FilesToDelete.Count * 80)
                        If Del_PRG > ProgressBar_Loeschen.Value Or Del_PRG <= 0 Then
                            ProgressBar_Loeschen.Value = Del_PRG
                            ProgressBar_Loeschen.Text = Format(Del_PRG, "##0") & "%..."
                        End If

                        Dim Del_Album As String = ""
                        Dim Del_Artist As String = ""
                        Dim Del_Title As String = ""
                        ' Duration stays 0 when the row or the column is missing.
                        Dim Del_DurationMS As Double = 0

                        'Titel aus ACA_DB löschen
                        Dim UCID As String = DB.GetFileIDFromFilename(CStr(FilesToDelete(i)), False)
                        If UCID <> "" Then
                            Arr_delSongIDs.Add(UCID)

                            ACADB_com.CommandText = "SELECT Album, Artist, Title, Duration FROM Musik_Dateien WHERE FileID=?"
                            ACADB_com.Parameters.Clear()
                            ACADB_com.Parameters.AddWithValue("?", UCID)
                            ACADB_read = ACADB_com.ExecuteReader
                            ACADB_read.Read()
                            ' Each field has its own Try, so a null or missing value leaves only
                            ' that field empty.
                            Try : Del_Album = ACADB_read.GetString(ACADB_read.GetOrdinal("Album")) : Catch ex As Exception : End Try
                            Try : Del_Artist = ACADB_read.GetString(ACADB_read.GetOrdinal("Artist")) : Catch ex As Exception : End Try
                            Try : Del_Title = ACADB_read.GetString(ACADB_read.GetOrdinal("Title")) : Catch ex As Exception : End Try
                            Try : Del_DurationMS = ACADB_read.GetValue(ACADB_read.GetOrdinal("Duration")) : Catch ex As Exception : End Try
                            ACADB_read.Close()

                            ' The file's rows are removed from three tables; a failing delete is
                            ' ignored and the next one still runs.
                            ACADB_com.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                            ACADB_com.Parameters.Clear()
                            ACADB_com.Parameters.AddWithValue("?", UCID)
                            Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try

                            ACADB_com.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                            ACADB_com.Parameters.Clear()
                            ACADB_com.Parameters.AddWithValue("?", UCID)
                            Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try

                            ACADB_com.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                            ACADB_com.Parameters.Clear()
                            ACADB_com.Parameters.AddWithValue("?", UCID)
                            Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try

                            'Neuen Suchpfad raussuchen
                            If Arr_CDsToScan.Count > 0 Then
                                ' Tracks rows that point at the deleted FileID are either relinked
                                ' to another file of the same artist and title or cleared. This
                                ' happens only when at least one CD was found for the deleted
                                ' files.
                                Dim setTMM_to_Null As Boolean = True
                                ' Without both artist and title no search is made and the Tracks
                                ' row is cleared.
                                If Del_Artist <> "" And Del_Title <> "" Then
                                    Dim foundFile As String = ""
                                    Dim foundDuration As Double = 0
                                    Dim foundFileID As String = ""

                                    ' The search statement comes ready-built from the artist and
                                    ' title, so no parameters are added; its rows must supply
                                    ' Source, Duration and FileID.
                                    ACADB_com.CommandText = WP.AlternativeDateiSuche_Suchstring_CDZuordnung(Del_Artist, Del_Title)
                                    ACADB_com.Parameters.Clear()
                                    ACADB_read = ACADB_com.ExecuteReader
                                    Do While ACADB_read.Read() = True
                                        Try : foundFile = ACADB_read.GetString(ACADB_read.GetOrdinal("Source")) : Catch ex As Exception : End Try
                                        Try : foundDuration = ACADB_read.GetValue(ACADB_read.GetOrdinal("Duration")) : Catch ex As Exception : End Try
                                        Try : foundFileID = ACADB_read.GetString(ACADB_read.GetOrdinal("FileID")) : Catch ex As Exception : End Try

                                        ' This takes the first row with a positive duration that
                                        ' differs by at most 5000 ms from the deleted file. For
                                        ' example, 215000 deleted against 212000 found gives 3000
                                        ' and is accepted.
                                        If foundDuration > 0 AndAlso Math.Abs(Math.Round(Del_DurationMS - foundDuration)) <= 5000 Then
                                            Exit Do
                                        End If
                                    Loop
                                    ACADB_read.Close()
                                    ' When no row passes the loop's test, the found values are
                                    ' those of the last row read, so the duration check is made
                                    ' again here to reject them.
                                    If foundFileID <> "" And foundFile <> "" AndAlso Math.Abs(Math.Round(Del_DurationMS - foundDuration)) <= 5000 Then
                                        setTMM_to_Null = False
                                        ' Points the Tracks row at the replacement file. The old
                                        ' FileID in the WHERE clause is swapped for the new one,
                                        ' and the length is written as whole digits without
                                        ' grouping, e.g. 212000.4 becomes 212000.
                                        ACADB_com.CommandText = "UPDATE Tracks SET TMMFile=?, TMMFileLength=" & Format(foundDuration, "#################0") & ", FileID=? WHERE FileID=?"
                                        ACADB_com.Parameters.Clear()
                                        ACADB_com.Parameters.AddWithValue("?", foundFile)
                                        ACADB_com.Parameters.AddWithValue("?", foundFileID)
                                        ACADB_com.Parameters.AddWithValue("?", UCID)
                                        Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try
                                    End If
                                End If
                                If setTMM_to_Null Then
                                    ' Removes the file link, length and FileID from every Tracks
                                    ' row that still uses the deleted FileID.
                                    ACADB_com.CommandText = "UPDATE Tracks SET TMMFile='', TMMFileLength=0, FileID='' WHERE FileID=?"
                                    ACADB_com.Parameters.Clear()
                                    ACADB_com.Parameters.AddWithValue("?", UCID)
                                    Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try
                                End If
                            End If
                        End If
                    Next
                    ' Runs the Player_Tracks and iPod_Playlists deletes once more for every FileID
                    ' collected above.
                    For i As Integer = 0 To Arr_delSongIDs.Count - 1
                        ACADB_com.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                        ACADB_com.Parameters.Clear()
                        ACADB_com.Parameters.AddWithValue("?", Arr_delSongIDs(i))
                        Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try
                        ACADB_com.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                        ACADB_com.Parameters.Clear()
                        ACADB_com.Parameters.AddWithValue("?", Arr_delSongIDs(i))
                        Try : ACADB_com.ExecuteNonQuery() : Catch ex As Exception : End Try
                    Next

                    ' The connection is closed before the song counts are updated and before any
                    ' file is touched on disk.
                    ACADB_con.Close()
                    ACADB_con.Dispose()

                    'SongCounts zählen
                    WP.Update_PlayerSongCounts()

                    'Jetzt die Dateien auf der Festplatte löschen
                    For i As Integer = 0 To FilesToDelete.Count - 1
                        ' Files already missing are skipped without updating the bar. This phase
                        ' fills 80–100 %, e.g. 4 files with i = 2 gives CInt(10) + 80 = 90.
                        If File.Exists(FilesToDelete(i)) = True Then
                            Dim Del_PRG As Integer = CInt(i / FilesToDelete.Count * 20) + 80
                            If Del_PRG > ProgressBar_Loeschen.Value Then
                                ProgressBar_Loeschen.Value = Del_PRG
                                ProgressBar_Loeschen.Text = Format(Del_PRG, "##0") & "%..."
                            End If
                            Try
                                ' Clears attributes such as read-only so that File.Delete can
                                ' succeed.
                                SetAttr(CStr(FilesToDelete(i)), vbNormal)
                            Catch ex As Exception
                            End Try
                            Try : File.Delete(CStr(FilesToDelete(i))) : Catch ex As Exception : End Try
                            ' A file that still exists after the delete attempt is added to
                            ' Arr_Pending_FileDelete instead of raising an error.
                            If File.Exists(CStr(FilesToDelete(i))) Then
                                Arr_Pending_FileDelete.Add(FilesToDelete(i))
                            End If
                        End If
                    Next
                    ' Each affected CD gets its track count reset. When the CD list is loaded, its
                    ' selection is cleared and that CD's cache is reset.
                    For i As Integer = 0 To Arr_CDsToScan.Count - 1
                        'Anzahl der iTunes-Titel neu zählen....
                        DB.AnzahlTitelscans_Neu_Setzen(CStr(Arr_CDsToScan(i)), False)

                        If Loaded_CDs Then
                            frm_CDs.Lvw_CDs.SelectedItems.Clear()
                            frm_CDs.Cache_von_CD_Zuruecksetzen(CStr(Arr_CDsToScan(i)), True, True, False)
                        End If
                    Next
                End If

                'Titel aus der iTunes-Tabelle entfernen....
                For i As Integer = 1 To .Rows.Count - 1
                    ' The For bound is fixed when the loop starts, so the check keeps i inside the
                    ' shrinking row count. After a removal, i -= 1 revisits the row that moved up
                    ' into the freed index.
                    If i > 0 And i < .Rows.Count Then
                        If .Rows(i).Selected Then
                            .Rows.Remove(i) : i -= 1
                        End If
                    End If
                Next
                .EndUpdate()
            End With

            ' The controls are restored only if the panel was shown; the ID3 panel is expanded
            ' again whatever its earlier state.
            If Panel_VieleLoeschen.Visible = True Then
                Panel_VieleLoeschen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_Ansicht.Enabled = True
                RibbonBar3.Enabled = True
                RibbonBar_Titel.Enabled = True
                RibbonBar_Playlisten.Enabled = True
                RibbonBar_Extras.Enabled = True
                RibbonBarMergeContainer1.Enabled = True
                ExpandablePanel_ID3Tag.Expanded = True
                ExpandablePanel_ID3Tag.Enabled = True
                ProgressBar_Loeschen.Value = 0
                ProgressBar_Loeschen.Text = ""
            End If

            ignoreGridSelChange = False
            ' Runs the selection handling once so the rest of the form reflects the grid after the
            ' removals.
            GridSelectionChange()
            ' Row 0 is excluded from the count, e.g. 101 grid rows show 100.
            lbl_Info1.Text = Format(Grid1.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
            Me.Cursor = Cursors.Default
            istLoeschvorgang = False
            ' WaitToComplete blocks until the sound ends, so the method returns only after it
            ' finishes.
            If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
        ' Cleared on every path, including when the user answered No.
        GridIsEditieren = False
    End Sub

    Private Sub btn_Play_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Play.EnabledChanged
        ' The lyric editor button is enabled exactly when the play button is.
        btn_LyricEditieren.Enabled = btn_Play.Enabled
    End Sub

    Private Sub btn_ListeNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeNeuLaden.Click
        ' Reloads the whole library into the grid.
        Load_iTunes_Lib()
    End Sub

    Private Sub lbl_OrdnerInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo.Click
        ' The label text is handed to the shell as a path; an empty label does nothing and a
        ' failing start is ignored.
        If lbl_OrdnerInfo.Text <> "" Then
            Try
                System.Diagnostics.Process.Start(lbl_OrdnerInfo.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub frm_Bibliothek_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Panels are repositioned and the ribbon and cell checks rerun only on maximize, not when
        ' the form is restored or resized by hand.
        If Me.WindowState = FormWindowState.Maximized Then
            Panel_LangeListeLaden.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Panel_VieleLoeschen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Panel_AenderungenUebernehmen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Call checkRibbonsWidth()
            Call checkCellImages()
        End If
    End Sub

    Private Sub btn_TagKorrektur_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TagKorrektur.EnabledChanged
        Dim aItem As DevComponents.DotNetBar.ButtonItem
        ' Every sub item takes over the parent button's enabled state.
        For Each aItem In btn_TagKorrektur.SubItems
            aItem.Enabled = btn_TagKorrektur.Enabled
        Next
    End Sub

#End Region




End Class
