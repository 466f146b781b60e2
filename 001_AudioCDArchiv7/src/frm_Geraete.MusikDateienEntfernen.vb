' Removes the selected tracks from the device grid, and when DateienLoschen is set also from the
' library database, playlists, the Windows Media Player library, the iTunes data and the disk; a
' second handler prints the cover of the current row. MusikDateienEntfernen first stops playback
' and collects the FileIDs and paths of the selected leaf rows. It then works through one shared
' OleDb connection: it gathers the CD links, saves each file's tags before deleting its
' Musik_Dateien row, relinks or clears the matching Tracks rows, and purges the player and iPod
' playlist rows. After the connection closes, it deletes the files, flags the iTunes songs,
' refreshes the CD counts and caches, removes the grid rows and restores the UI.
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports WMPLib

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Grid - Dateien entfernen geraet"

    ''' <summary>
    ''' With DateienLoschen False, only the grid rows are removed: every database, WMP, iTunes and
    ''' disk step is gated on the flag. The progress loop, the player count refresh and the grid
    ''' cleanup still run.
    ''' </summary>
    Private Sub MusikDateienEntfernen(ByVal DateienLoschen As Boolean)

        With Me.AudioDjStudio1
            ' Both players are stopped and closed, because the files about to be deleted could
            ' still be open in them. Each call has its own Try, so a failure on one player does
            ' not skip the others.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                ' The sleep waits out the configured fade-out, so the stop has finished before the
                ' sounds are closed.
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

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

        ' Antwort starts as Yes, so the block below always runs.
        Dim Antwort As MsgBoxResult = MsgBoxResult.Yes
        If Antwort = MsgBoxResult.Yes Then

            Dim ItunesDBcheckNeussperren As Boolean = False

            ' istLoeschvorgang stays True until the end of the block, where it is reset together
            ' with the cursor.
            istLoeschvorgang = True
            Me.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            With Grid1
                .BeginUpdate()

                ' Selection-change handling is suppressed while rows are collected and removed. It
                ' is switched back on afterwards, and GridSelectionChange is then called once by
                ' hand.
                ignoreGridSelChange = True

                Dim sel_Liste_FileID As New ArrayList
                Dim sel_Liste_DateName As New ArrayList

                Dim colNo_WINICON As Integer = getColNoFromName("WINICON")
                Dim colNo_WIF As Integer = getColNoFromName("WIF")
                Dim DLG_N As Integer
                ' Collection starts at row 1 and skips group node rows. The FileID comes from the
                ' user data of the WINICON column and the file path from the WIF column, and the
                ' two lists stay index-parallel for all later loops.
                For DLG_N = 1 To .Rows.Count - 1
                    If CBool(.Rows(DLG_N).IsNode) = False Then
                        If CBool(.Rows(DLG_N).Selected) = True Then
                            sel_Liste_FileID.Add(.GetUserData(DLG_N, colNo_WINICON))
                            sel_Liste_DateName.Add(.GetUserData(DLG_N, colNo_WIF))
                        End If
                    End If
                Next

                If DateienLoschen = True Then
                    DB.vonPlaylisten_Entfernen(sel_Liste_FileID)
                End If

                ' The overlay panel is shown, and the rest of the form disabled, only for ten or
                ' more selected files. Below that, the progress bar is still updated but stays
                ' hidden.
                If sel_Liste_FileID.Count >= 10 Then
                    If DateienLoschen = True Then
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
                    Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
                    Panel_VieleLoeschen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    RibbonBar_Equalizer.Enabled = False
                    RibbonBar_Extras.Enabled = False
                    RibbonBar_Player.Enabled = False
                    RibbonBar_Ansicht.Enabled = False
                    RibbonBar_TitelKopieNach.Enabled = False
                    RibbonBar_Bearbeiten.Enabled = False
                    RibbonBarMergeContainer1.Enabled = False
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ProgressBar_Loeschen.Value = 0
                    ProgressBar_Loeschen.RecalcLayout()
                    System.Windows.Forms.Application.DoEvents()
                End If

                Dim iTuneAufraeumen As Boolean = False

                Dim sel_Liste_DB_iTunes_TrackDatabaseID As New ArrayList
                Dim Sel_Liste_iTunesDateiname As New ArrayList
                Dim Sel_Liste_DB_Playlists_iTunes_TrackDatabaseID As New ArrayList
                Dim sel_Liste_CDID As New ArrayList

                Dim verbindung As New OleDbConnection(oConnConStr)
                Dim befehl As New OleDbCommand
                befehl.Connection = verbindung
                Dim Ole_Reader As OleDbDataReader = Nothing
                verbindung.Open()

                ' The distinct CDIDs of the selected files are gathered before anything is
                ' deleted. If there is no Tracks row, or its CDID is null, GetString throws and
                ' the value stays empty, so that file adds no CD.
                If DateienLoschen = True Then
                    For DLG_N = 0 To sel_Liste_FileID.Count - 1
                        befehl.Parameters.Clear()
                        befehl.Parameters.AddWithValue("@FileID", sel_Liste_FileID(DLG_N) & "")
                        befehl.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                        Ole_Reader = befehl.ExecuteReader
                        Ole_Reader.Read()

                        Dim Ole_CDID As String = ""
                        Try
                            Ole_CDID = Ole_Reader.GetString(0)
                        Catch ex As Exception

                        End Try
                        Ole_Reader.Close()

                        If Ole_CDID <> "" Then
                            If sel_Liste_CDID.Contains(Ole_CDID) = False Then
                                sel_Liste_CDID.Add(Ole_CDID)
                            End If
                        End If
                    Next

                    If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
                        If iTunesLib_Inited = False Then
                            WP.init_iTunesLib(False)
                        End If
                        ' This builds parallel lists of lowercased iTunes filenames and track IDs.
                        ' Later, a file path found in the first list yields its ID through the
                        ' same index.
                        For DLG_N = 0 To UBound(iTunesData.Song)
                            With iTunesData.Song(DLG_N)
                                '"Filename" , "TrackDatabaseID"
                                Sel_Liste_iTunesDateiname.Add(LCase(.Filename))
                                sel_Liste_DB_iTunes_TrackDatabaseID.Add(Format(.TrackDatabaseID, "#################0"))
                            End With
                        Next
                    End If ' If avail_iTunes = True Then
                End If

                Dim Arr_CDID_Check As New ArrayList

                For DLG_N = 0 To sel_Liste_FileID.Count - 1

                    If DateienLoschen = True Then
                        If avail_WMP = True And CUsettings.deaktivieren_WMP = False Then
                            If WMPlayer Is Nothing Then
                                WMPlayer = New WindowsMediaPlayer
                            End If
                            Dim I As Integer
                            ' For each file, the whole WMP media collection is scanned with
                            ' case-insensitive path matching. Only the first matching entry is
                            ' removed.
                            For I = 0 To WMPlayer.mediaCollection.getAll.count - 1
                                Dim Delete_Current As IWMPMedia = WMPlayer.mediaCollection.getAll.Item(I)
                                Dim Delete_Path As String = LCase(Delete_Current.sourceURL)
                                If Delete_Path = LCase(sel_Liste_DateName(DLG_N)) Then
                                    WMPlayer.mediaCollection.remove(Delete_Current, False)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    ' Progress covers 0 to 70 percent over this loop, for example item 5 of 20
                    ' gives 0.25 times 70, which is 17.5 and rounds to 18. The <= 0 branch lets
                    ' the first item reset the bar to 0.
                    Dim intProzentFortschritt As Integer = (DLG_N / sel_Liste_FileID.Count) * 70
                    If intProzentFortschritt > Me.ProgressBar_Loeschen.Value Or intProzentFortschritt <= 0 Then
                        Me.ProgressBar_Loeschen.Value = intProzentFortschritt
                        ProgressBar_Loeschen.Text = Format(intProzentFortschritt, "##0") & "%..."
                    End If

                    Dim Ole_Album As String = ""
                    Dim Ole_Artist As String = ""
                    Dim Ole_Titel As String = ""
                    Dim Ole_Dauer As Double = 0

                    If DateienLoschen = True Then

                        '"Album" , "Artist" , "Title"

                        befehl.Parameters.Clear()
                        befehl.Parameters.AddWithValue("@FileID", sel_Liste_FileID(DLG_N) & "")
                        ' Album, artist, title and duration are read before the DELETE below,
                        ' because the relinking step needs them after the row is gone. A missing
                        ' row or null field leaves the empty or zero default.
                        befehl.CommandText = "SELECT Album, Artist, Title, Duration FROM Musik_Dateien WHERE FileID=?"
                        Ole_Reader = befehl.ExecuteReader
                        Ole_Reader.Read()
                        Try
                            Ole_Album = Ole_Reader.GetString(Ole_Reader.GetOrdinal("Album"))
                        Catch ex As Exception

                        End Try

                        Try
                            Ole_Artist = Ole_Reader.GetString(Ole_Reader.GetOrdinal("Artist"))
                        Catch ex As Exception

                        End Try

                        Try
                            Ole_Titel = Ole_Reader.GetString(Ole_Reader.GetOrdinal("Title"))
                        Catch ex As Exception

                        End Try

                        Try
                            Ole_Dauer = Ole_Reader.GetValue(Ole_Reader.GetOrdinal("Duration"))
                        Catch ex As Exception

                        End Try

                        Ole_Reader.Close()

                        befehl.Parameters.Clear()
                        befehl.Parameters.AddWithValue("@FileID", sel_Liste_FileID(DLG_N) & "")
                        befehl.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                        Try
                            befehl.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try

                        Dim tmp_iTunesTrackDBID As Integer = 0


                        If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then

                            ' Lookup uses the trimmed, lowercased path to match the form stored in
                            ' the iTunes filename list.
                            If Sel_Liste_iTunesDateiname.Contains(Trim(LCase(sel_Liste_DateName(DLG_N)))) Then

                                iTuneAufraeumen = True

                                tmp_iTunesTrackDBID = sel_Liste_DB_iTunes_TrackDatabaseID(Val(Sel_Liste_iTunesDateiname.IndexOf(Trim(LCase(sel_Liste_DateName(DLG_N))))))
                                Sel_Liste_DB_Playlists_iTunes_TrackDatabaseID.Add(tmp_iTunesTrackDBID)
                            End If
                        End If
                        ' This test is on the collected CD list as a whole, so once any selected
                        ' file belonged to a CD, the relink step runs for every file.
                        If (sel_Liste_CDID.Count > 0) Then
                            '	alternativ Datei suchen, weil ID abhanden gekommen!
                            '	WICHTIG!  - nur bei Lieder, die auf einer CD waren!
                            Dim Ole_Check_TMMFile As Boolean = True
                            If Ole_Artist <> "" And Ole_Titel <> "" Then
                                Dim Ole_Source As String = ""
                                Dim Ole_Duration As Double = 0
                                Dim Ole_FileID As String = ""
                                befehl.Parameters.Clear()
                                ' The SQL text comes from WP and is expected to return Source,
                                ' Duration and FileID columns for candidate files with the same
                                ' artist and title.
                                befehl.CommandText = WP.AlternativeDateiSuche_Suchstring_CDZuordnung(Ole_Artist, Ole_Titel)
                                Ole_Reader = befehl.ExecuteReader
                                Do While Ole_Reader.Read = True
                                    Try
                                        Ole_Source = Ole_Reader.GetString(Ole_Reader.GetOrdinal("Source"))
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        Ole_Duration = Ole_Reader.GetValue(Ole_Reader.GetOrdinal("Duration"))
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        Ole_FileID = Ole_Reader.GetString(Ole_Reader.GetOrdinal("FileID"))
                                    Catch ex As Exception

                                    End Try
                                    If Ole_Duration > 0 Then
                                        ' The first candidate with a positive duration and a
                                        ' rounded absolute difference of at most 10001 wins. For
                                        ' example, Dauer 240000 against 235000 gives 5000 and
                                        ' matches, while against 225000 it gives 15000 and does
                                        ' not. Longer and shorter candidates are judged alike.
                                        If Math.Abs(Math.Round(Ole_Dauer - Ole_Duration)) <= 10001 Then
                                            Exit Do
                                        End If
                                    End If
                                Loop
                                Ole_Reader.Close()
                                ' After the loop, the fields hold the last candidate read even
                                ' when none matched, so the tolerance is checked again before
                                ' relinking.
                                If Ole_FileID <> "" And Ole_Source <> "" Then
                                    If Math.Abs(Math.Round(Ole_Dauer - Ole_Duration)) <= 10001 Then
                                        Ole_Check_TMMFile = False
                                        ' The OleDb ? placeholders are positional, so the
                                        ' parameters must be added in the order TMMFile, new
                                        ' FileID, old FileID. The duration is formatted as a whole
                                        ' number straight into the SQL text.
                                        Dim Str_Sql As String = "UPDATE Tracks SET " _
                                        & "TMMFile=?, " _
                                        & "TMMFileLength=" & Format(Ole_Duration, "#################0") & ", " _
                                        & "FileID=? " _
                                        & "WHERE FileID=?"
                                        befehl.Parameters.Clear()
                                        befehl.Parameters.AddWithValue("@TMMFile", Ole_Source)
                                        befehl.Parameters.AddWithValue("@NewFileID", Ole_FileID)
                                        befehl.Parameters.AddWithValue("@FileID", sel_Liste_FileID(DLG_N) & "")
                                        befehl.CommandText = Str_Sql
                                        Try
                                            befehl.ExecuteNonQuery()
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If
                            End If
                            ' This clears the Tracks link when there was no artist or title, no
                            ' candidate, or no candidate within tolerance.
                            If Ole_Check_TMMFile = True Then
                                befehl.Parameters.Clear()
                                befehl.Parameters.AddWithValue("@FileID", sel_Liste_FileID(DLG_N) & "")
                                befehl.CommandText = "UPDATE Tracks SET TMMFile='', TMMFileLength=0, FileID='' WHERE FileID=?"
                                Try
                                    befehl.ExecuteNonQuery()
                                Catch ex As Exception

                                End Try
                            End If
                        End If

                    End If

                Next
                If DateienLoschen = True Then
                    ' Player track and iPod playlist rows are purged by FileID only after the main
                    ' loop, still on the same open connection.
                    For DLG_N = 0 To sel_Liste_FileID.Count - 1
                        befehl.Parameters.Clear()
                        befehl.Parameters.AddWithValue("@ACAFileID", sel_Liste_FileID(DLG_N) & "")
                        befehl.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                        Try
                            befehl.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                        befehl.Parameters.Clear()
                        befehl.Parameters.AddWithValue("@ACAFileID", sel_Liste_FileID(DLG_N) & "")
                        befehl.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                        Try
                            befehl.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    Next
                End If ' If DateienLoschen = True Then
                ' The connection is closed before the player song counts are refreshed.
                verbindung.Close()
                verbindung.Dispose()

                WP.Update_PlayerSongCounts()

                If DateienLoschen = True Then
                    ' The file deletion stage moves progress from 70 to 80 percent, for example
                    ' file 3 of 10 gives 0.3 times 10 plus 70, which is 73. Missing files are
                    ' skipped without moving the bar.
                    For DLG_N = 0 To sel_Liste_DateName.Count - 1
                        If File.Exists(sel_Liste_DateName.Item(DLG_N)) = True Then
                            Dim intProzentFortschritt As Integer = (DLG_N / sel_Liste_DateName.Count) * 10 + 70
                            If intProzentFortschritt > Me.ProgressBar_Loeschen.Value Then
                                Me.ProgressBar_Loeschen.Value = intProzentFortschritt
                                ProgressBar_Loeschen.Text = Format(intProzentFortschritt, "##0") & "%..."
                            End If
                            Try
                                ' Attributes are reset to Normal first, so read-only files can be
                                ' deleted. Both errors are swallowed.
                                SetAttr(sel_Liste_DateName.Item(DLG_N), FileAttribute.Normal)
                            Catch ex As Exception

                            End Try
                            Try
                                File.Delete(sel_Liste_DateName.Item(DLG_N))
                            Catch ex As Exception

                            End Try
                            ' A file that still exists after the delete attempt is queued in
                            ' Arr_Pending_FileDelete for later removal.
                            If File.Exists(sel_Liste_DateName.Item(DLG_N)) = True Then
                                Arr_Pending_FileDelete.Add(sel_Liste_DateName.Item(DLG_N)) 'WICHTIG!
                            End If
                        End If
                    Next
                End If ' If DateienLoschen = True Then

                If iTuneAufraeumen = True Then
                    If DateienLoschen = True Then
                        ' Each matched iTunes song is renamed to "*", marked for update and queued
                        ' in Arr_DELETE_TrackDatabaseID. The whole iTunes data set is flagged as
                        ' needing an update. The inner loop stops at the first song with that ID.
                        For DLG_N = 0 To Sel_Liste_DB_Playlists_iTunes_TrackDatabaseID.Count - 1
                            For Dlg_y As Integer = 0 To UBound(iTunesData.Song)
                                With iTunesData.Song(Dlg_y)
                                    If .TrackDatabaseID = Val(Sel_Liste_DB_Playlists_iTunes_TrackDatabaseID(DLG_N)) Then
                                        .Name = "*"
                                        .NeedUpdate = True
                                        iTunesData.NeedUpdate = True
                                        iTunesData.Arr_DELETE_TrackDatabaseID.Add(Format(.TrackDatabaseID, "####################0"))
                                        Exit For
                                    End If
                                End With
                            Next
                        Next
                    End If
                End If

                If ItunesDBcheckNeussperren = True Then
                    If iTunesData.NeedUpdate = True Then
                        WP.iTunesDB_aktualisieren_und_speichern()
                    End If
                End If 'If ItunesDBcheckNeussperren = True Then


                ' For each affected CD, the title scan count is recalculated. If the CD form is
                ' loaded, its selection is cleared and that CD's cache is reset.
                For DLG_N = 0 To sel_Liste_CDID.Count - 1
                    DB.AnzahlTitelscans_Neu_Setzen(sel_Liste_CDID(DLG_N), False)
                    If Loaded_CDs = True Then
                        frm_CDs.Lvw_CDs.SelectedItems.Clear()
                        frm_CDs.Cache_von_CD_Zuruecksetzen(sel_Liste_CDID(DLG_N), True, True, False)
                    End If
                Next

                ' The loop bound is fixed when the loop starts, so the index check guards against
                ' rows removed along the way. After a removal, the index is stepped back so the
                ' row that moved up into this position is checked too.
                For DLG_N = 1 To .Rows.Count - 1
                    If DLG_N > 0 And DLG_N < .Rows.Count Then
                        If CBool(.Rows(DLG_N).Selected) = True Then

                            .Rows.Remove(DLG_N)
                            DLG_N = DLG_N - 1

                        End If
                    End If
                Next

                .EndUpdate()

            End With
            ' This reverses the disabling done for large deletions. The ID3 panel is always left
            ' expanded, whatever its state was before.
            If Panel_VieleLoeschen.Visible = True Then
                Panel_VieleLoeschen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_Extras.Enabled = True
                RibbonBar_Player.Enabled = True
                RibbonBar_Ansicht.Enabled = True
                RibbonBar_TitelKopieNach.Enabled = True
                RibbonBar_Bearbeiten.Enabled = True
                RibbonBarMergeContainer1.Enabled = True
                ExpandablePanel_ID3Tag.Expanded = True
                ExpandablePanel_ID3Tag.Enabled = True
                ProgressBar_Loeschen.Value = 0
                ProgressBar_Loeschen.Text = ""
            End If
            ignoreGridSelChange = False

            GridSelectionChange()

            With Grid1

                ' When the first data row is not a node, the grid is treated as ungrouped and all
                ' rows but the first are counted. Otherwise only the leaf rows are counted. An
                ' empty grid shows the separate empty text.
                If .Rows.Count > 1 Then
                    If CBool(.Rows(1).IsNode) = False Then
                        lbl_Info1.Text = Format(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                    Else
                        Dim G As Integer = 0
                        For N As Integer = 1 To .Rows.Count - 1
                            If CBool(.Rows(N).IsNode) = False Then
                                G += 1
                            End If
                        Next N
                        lbl_Info1.Text = Format(G, "##############0") & " " & LangTxt(1920)
                    End If
                Else
                    lbl_Info1.Text = LangTxt(1921)
                End If
            End With
            Me.Cursor = Cursors.Default
            istLoeschvorgang = False
            ' The completion sound plays with WaitToComplete, so this call blocks until it ends.
            If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
        ' GridIsEditieren is reset outside the confirmation block, so it is cleared on every call.
        GridIsEditieren = False
    End Sub

    ''' <summary>
    ''' Prints the cover of the current grid row. A uniquely named temporary JPEG is created in
    ''' SessionTemp from the row's WIF path, and the print preview opens only if that image was
    ''' actually written. The image path is handed over through DruckCover and the print type.
    ''' </summary>
    Private Sub btn_Cover_Drucken_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Drucken.Click
        Dim mycover As String = SessionTemp & Guid.NewGuid.ToString & ".jpg"
        WP.Erstell_150erCoverCacheBild(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")), mycover, True, False)
        If File.Exists(mycover) = True Then
            DruckCover = mycover
            Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_Geraete
            Dim DLG_Druck As New Druckvorschau
            ' The preview is shown modally, so Dispose runs only after it closes.
            DLG_Druck.ShowDialog(Me)
            Try
                DLG_Druck.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region
End Class
