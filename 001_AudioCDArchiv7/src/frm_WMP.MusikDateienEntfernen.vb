' Removes the tracks selected in Grid1 from the player's lists and, when DateienLoschen is True,
' also deletes the music files and their database records. The routine stops and closes both
' AudioDjStudio decks and asks for confirmation. It collects the selected track rows into two
' parallel lists of file IDs and file paths. For each entry it removes the WMP library item and
' the tmp_WMP row. When deleting, it also clears the database rows, relinks or blanks the matching
' Tracks rows, deletes the files, marks matching iTunes songs and resets the affected CD caches.
' Finally it removes the rows from the grid and restores the form.
Imports C1.Win.C1FlexGrid
Imports AudioCDArchiv7.WP_Module1
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports GB_Functions
Imports WMPLib
Imports GB_Helper.GBFunc

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' DateienLoschen picks between removing entries from the player lists (False) and also erasing
    ''' the database records and files from disk (True). Both paths remove the WMP library entry,
    ''' the tmp_WMP row and the grid row.
    ''' </summary>
    Private Sub MusikDateienEntfernen(ByVal DateienLoschen As Boolean)
        With AudioDjStudio1
            ' The deck 0 status alone decides whether both decks are stopped and closed. Each call
            ' has its own empty Try, so a failure on one deck does not skip the others. The sleep
            ' of FadeOutTimeLength runs between stopping and closing.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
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

        '=== Checken, ob nur entfernt werden soll, oder auch gelöscht ==
        Dim Ret As MsgBoxResult = MsgBoxResult.No
        ' Ret starts as No, so any answer other than Yes skips all the work below. GridIsEditieren
        ' is still reset at the end.
        If DateienLoschen Then
            Ret = GBmsg(LangTxt(1956), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        Else
            Ret = GBmsg(LangTxt(2736), LangTxt(1550), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        End If
        If Ret = MsgBoxResult.Yes Then
            '========================== WAS ZUM LÖSCHEN MACHEN ==========================
            Dim MP3_FilesFound As Boolean = False 'ist TRUE, wenn MP3-Files beim Löschvorgang gefunden werden
            ' istLoeschvorgang stays True until the end of the Yes branch. ignoreGridSelChange is
            ' cleared near the end, just before GridSelectionChange is called once by hand.
            istLoeschvorgang = True
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()
            With Grid1
                .BeginUpdate()
                ignoreGridSelChange = True

                '--- Selektierte Zeilen in ArrayLists einlesen
                Dim Arr_Lösch_FileIDs As New ArrayList
                ' Arr_Lösch_FileIDs and Arr_Lösch_WifFiles are filled together, so index n refers
                ' to the same track in both. Every later loop relies on that pairing.
                Dim Arr_Lösch_WifFiles As New ArrayList
                Dim ColNo_FileID As Integer = getColNoFromName("WINICON")
                Dim ColNo_WifFiles As Integer = getColNoFromName("WIF")
                Dim i As Integer
                ' Row 0 is skipped and node (group) rows are ignored, so only selected track rows
                ' are collected. The file ID comes from the user data of the WINICON column and
                ' the path from the WIF column.
                For i = 1 To .Rows.Count - 1
                    If Not Grid1.Rows(i).IsNode Then   '--- Only Tracks can be selected (save color informations in Playlist)
                        If .Rows(i).Selected Then
                            Arr_Lösch_FileIDs.Add(.GetUserData(i, ColNo_FileID))
                            Arr_Lösch_WifFiles.Add(.GetUserData(i, ColNo_WifFiles))
                        End If
                    End If
                Next

                '=== Eventuelle Playlist-Bildchen entfernen
                If DateienLoschen Then
                    DB.vonPlaylisten_Entfernen(Arr_Lösch_FileIDs)
                End If

                '=== Kontrollen sichtbar machen, wenn out of memory exception auftritt
                If Arr_Lösch_FileIDs.Count >= 10 Then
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
                    ' Me.Width / 6 is a Double that is converted implicitly for Point. For
                    ' example, an 1200-pixel-wide form gives X = 200.
                    Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
                    Panel_VieleLoeschen.Visible = True

                    Panel_Top.Enabled = False ' "Import-Ribbonbar"       'ln 16102
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    RibbonBar_Equalizer.Enabled = False
                    RibbonBar_Playlisten.Enabled = False
                    RibbonBar_Ansicht.Enabled = False
                    RibbonBar_Extras.Enabled = False
                    RibbonBar_TitelKopieNach.Enabled = False
                    RibbonBar_Bearbeiten.Enabled = False
                    RibbonBarMergeContainer1.Enabled = False
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ProgressBar_Loeschen.Value = 0
                    ProgressBar_Loeschen.RecalcLayout()
                    ' DoEvents lets the panel and the reset progress bar paint before the long
                    ' loop starts.
                    My.Application.DoEvents()
                End If

                '=== ArrayList mit Sngs zu entfernen: (TmpPlBildchen, iTunes)
                Dim EvtlBild_geloescht As Boolean = False
                Dim Arr_iTunesFilenames As New ArrayList
                Dim Arr_iTunesTrackDBID As New ArrayList
                Dim Arr_iTunes_Entf_TrackDBIDs As New ArrayList
                '=== Eventuelle zu entfernende CDs notieren
                Dim Arr_ACA_CDIDs As New ArrayList

                '=== Connection für löschen der Musikdateien
                Dim OleDbCon As New OleDbConnection(oConnConStr)
                Dim dbCMD As New OleDbCommand
                dbCMD.Connection = OleDbCon
                Dim dbReader As OleDbDataReader = Nothing

                ' One connection and one command object serve every query up to the Close call.
                ' Each reader is closed before the command is reused, because only one reader can
                ' be open on the connection at a time.
                OleDbCon.Open()
                '=== ArrayList mit iTunesTitelnamen füllen
                If DateienLoschen Then
                    Dim x As Integer
                    ' For each file ID this collects the distinct CDIDs from Tracks. If there is
                    ' no row, or the value is DBNull, GetString throws and CDID stays "", so
                    ' nothing is added. The result of Read() is not checked; the Try handles that
                    ' case.
                    For x = 0 To Arr_Lösch_FileIDs.Count - 1
                        dbCMD.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(x)))
                        dbReader = dbCMD.ExecuteReader
                        dbReader.Read()
                        Dim CDID As String = ""
                        Try
                            CDID = dbReader.GetString(0)
                        Catch ex As Exception
                        End Try
                        dbReader.Close()
                        If CDID <> "" Then
                            If Not Arr_ACA_CDIDs.Contains(CDID) Then Arr_ACA_CDIDs.Add(CDID)
                        End If
                    Next
                    '=== iTunes-DB aufbauen
                    If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
                        If Not iTunesLib_Inited Then WP.init_iTunesLib(False)
                        Dim z As Integer
                        With iTunesData
                            For z = 0 To UBound(iTunesData.Song)
                                Arr_iTunesFilenames.Add(LCase(.Song(z).Filename))
                                Arr_iTunesTrackDBID.Add(Format(.Song(z).TrackDatabaseID, "#################0"))
                            Next
                        End With
                    End If
                End If

                '========================== SQL-CMD vorbereiten
                Dim Arr_AcaFileIDs As New ArrayList
                Dim MediaFile As IWMPMedia
                Dim n As Integer
                Dim Prozent As Integer
                Dim Album As String = ""
                Dim Artist As String = ""
                Dim Title As String = ""
                Dim Duration As Double = 0
                ' Main pass, once per selected track. Prozent is first used as the index into the
                ' WMP collection, then overwritten with the progress value.
                For n = 0 To Arr_Lösch_FileIDs.Count - 1
                    '=== Album, Artist und Title schon jetzt abfragen, bevor Datenbank geleert wird
                    '=== WMP-Datenbank leeren
                    For Prozent = 0 To mod_WMP.WMPlayer.mediaCollection.getAll.count - 1
                        ' The collection is scanned from the start for each track. The first item
                        ' whose sourceURL matches the path, ignoring case, is removed and the scan
                        ' ends.
                        MediaFile = mod_WMP.WMPlayer.mediaCollection.getAll().Item(Prozent)
                        If LCase(MediaFile.sourceURL) = LCase(Arr_Lösch_WifFiles(n)) Then
                            mod_WMP.WMPlayer.mediaCollection.remove(MediaFile, False)
                            Exit For
                        End If
                    Next
                    '=== Prgress%
                    Prozent = n / Arr_Lösch_FileIDs.Count * 70
                    If Prozent > ProgressBar_Loeschen.Value Or Prozent <= 0 Then
                        ProgressBar_Loeschen.Value = Prozent
                        ProgressBar_Loeschen.Text = Format(Prozent, "##0") & "%..."
                    End If

                    ' Reset per track, so metadata from the previous track cannot carry over when
                    ' a column is missing or null.
                    Album = ""
                    Artist = ""
                    Title = ""
                    Duration = 0
                    If DateienLoschen Then
                        '=== Album, Artist, Title holen, bevor Datenbank geleert wird
                        dbCMD.CommandText = "SELECT Album, Artist, Title, Duration FROM Musik_Dateien WHERE FileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        dbReader = dbCMD.ExecuteReader
                        dbReader.Read()
                        Try
                            Album = dbReader.GetString(dbReader.GetOrdinal("Album"))
                        Catch ex As Exception
                        End Try
                        Try
                            Artist = dbReader.GetString(dbReader.GetOrdinal("Artist"))
                        Catch ex As Exception
                        End Try
                        Try
                            Title = dbReader.GetString(dbReader.GetOrdinal("Title"))
                        Catch ex As Exception
                        End Try
                        Try
                            Duration = CDbl(dbReader.GetValue(dbReader.GetOrdinal("Duration")))
                        Catch ex As Exception
                        End Try
                        dbReader.Close()

                        '=== ACA datenbank leeren
                        dbCMD.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        Try
                            dbCMD.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        dbCMD.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@ACAFileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        Try
                            dbCMD.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        '=== Eventuelle Track-Bildchen entfernen
                        dbCMD.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@ACAFileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        Try
                            dbCMD.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End If

                    ' The tmp_WMP row is removed in both modes.
                    dbCMD.CommandText = "DELETE FROM tmp_WMP WHERE FileID=?"
                    dbCMD.Parameters.Clear()
                    dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                    Try
                        dbCMD.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    If DateienLoschen Then
                        '=== Eventuellen iTunes DBID: setzen
                        Dim iTDBID As Integer = 0
                        ' A match needs the trimmed, lower-cased path to equal a lower-cased
                        ' iTunes file name exactly. The TrackDatabaseID at the same index is
                        ' stored for the iTunes step after the files are deleted.
                        If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
                            If Arr_iTunesFilenames.Contains(Trim(LCase(Arr_Lösch_WifFiles(n)))) Then
                                MP3_FilesFound = True
                                iTDBID = Arr_iTunesTrackDBID(Val(Arr_iTunesFilenames.IndexOf(Trim(LCase(Arr_Lösch_WifFiles(n))))))
                                Arr_iTunes_Entf_TrackDBIDs.Add(iTDBID)
                            End If
                        End If

                        ' The test is on the whole CDID list, not on this track. Once any selected
                        ' file belongs to a CD, every track in the loop runs the Tracks update
                        ' below.
                        If Arr_ACA_CDIDs.Count > 0 Then
                            '=== Festsetzen, dass es eventuell eine neue Datei gibt
                            Dim ACA_CD_FileString As Boolean = True
                            ' A replacement file is looked up only when both Artist and Title are
                            ' known. Otherwise ACA_CD_FileString stays True and the Tracks link is
                            ' cleared.
                            If Not Artist = "" And Not Title = "" Then
                                Dim CueLong As String = ""
                                Dim CueDuration As Double = 0
                                Dim Arr_Cue_CDID As String = ""
                                '=== den Suchstring für die alternative Suche dieser Datei erzeugen
                                dbCMD.CommandText = WP.AlternativeDateiSuche_Suchstring_CDZuordnung(Artist, Title)
                                dbCMD.Parameters.Clear()
                                dbReader = dbCMD.ExecuteReader
                                ' Each row overwrites CueLong, CueDuration and Arr_Cue_CDID. The
                                ' loop stops at the first row with a positive duration within
                                ' 10001 of the deleted file's Duration. For example, Duration
                                ' 215000 and CueDuration 208000 differ by 7000 and are accepted.
                                ' If no row qualifies, the last row's values remain, which is why
                                ' the duration test is repeated after the loop.
                                While dbReader.Read
                                    '=== Den long-String vom der Cue-Datei holen
                                    Try
                                        CueLong = dbReader.GetString(dbReader.GetOrdinal("Source"))
                                    Catch ex As Exception
                                    End Try
                                    '=== Die Dauer der Cue-Datei holen
                                    Try
                                        CueDuration = CDbl(dbReader.GetValue(dbReader.GetOrdinal("Duration")))
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        Arr_Cue_CDID = dbReader.GetString(dbReader.GetOrdinal("FileID"))
                                    Catch ex As Exception
                                    End Try
                                    '=== Liefert eine FileID und einen OriginalLong-String
                                    '=== Hier wird der LongString gesetzt
                                    If CueDuration > 0 AndAlso Math.Abs(Math.Round(Duration - CueDuration)) <= 10001 Then Exit While
                                End While
                                dbReader.Close()
                                If Not Arr_Cue_CDID = "" And Not CueLong = "" Then
                                    If Math.Abs(Math.Round(Duration - CueDuration)) <= 10001 Then
                                        ACA_CD_FileString = False
                                        ' OleDb binds "?" placeholders by position, not by name.
                                        ' The three AddWithValue calls must stay in the order
                                        ' TMMFile, new FileID, old FileID. TMMFileLength is
                                        ' written into the SQL text as a whole-number string.
                                        dbCMD.CommandText = "UPDATE Tracks SET " &
                                                            "TMMFile=?" 'TmmFile
                                        dbCMD.CommandText &= ", TMMFileLength=" & Format(CueDuration, "#################0")
                                        dbCMD.CommandText &= ", FileID=?"
                                        dbCMD.CommandText &= " WHERE FileID=?"
                                        dbCMD.Parameters.Clear()
                                        dbCMD.Parameters.AddWithValue("@TMMFile", CueLong)
                                        dbCMD.Parameters.AddWithValue("@NewFileID", Arr_Cue_CDID)
                                        dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                                        Try
                                            dbCMD.ExecuteNonQuery()
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                            ' No usable alternative was found, so the Tracks rows that point to
                            ' this file ID are unlinked. The concatenation gives TMMFile='',
                            ' TMMFileLength=0, FileID='', with only the WHERE value passed as a
                            ' parameter.
                            If ACA_CD_FileString Then
                                dbCMD.CommandText = "UPDATE Tracks SET " &
                                                    "TMMFile='" 'TmmFile
                                dbCMD.CommandText &= "', TMMFileLength=0"
                                dbCMD.CommandText &= ", FileID=''"
                                dbCMD.CommandText &= " WHERE FileID=?"
                                dbCMD.Parameters.Clear()
                                dbCMD.Parameters.AddWithValue("@FileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                                Try
                                    dbCMD.ExecuteNonQuery()
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                Next

                '=== Eventuelle Titel-Bildchen entfernen
                If DateienLoschen Then
                    ' After the main loop, the Player_Tracks and iPod_Playlists deletes run again
                    ' for every ID, with the same swallowed errors.
                    For n = 0 To Arr_Lösch_FileIDs.Count - 1
                        dbCMD.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@ACAFileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        Try
                            dbCMD.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        '=== Eventuelle Track-Bildchen entfernen
                        dbCMD.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                        dbCMD.Parameters.Clear()
                        dbCMD.Parameters.AddWithValue("@ACAFileID", Convert.ToString(Arr_Lösch_FileIDs.Item(n)))
                        Try
                            dbCMD.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    Next
                End If
                OleDbCon.Close()
                OleDbCon.Dispose()
                ' Called only after the connection is closed, so it sees the rows already deleted.
                WP.Update_PlayerSongCounts()

                '=== Musik-Dateien (MP3) löschen
                If DateienLoschen Then
                    ' This phase fills 70 to 80 percent, and only existing files count. For
                    ' example, 20 files and n = 10 gives CInt(10 / 20 * 10) + 70 = 75.
                    For n = 0 To Arr_Lösch_WifFiles.Count - 1
                        If IO.File.Exists(Arr_Lösch_WifFiles.Item(n)) Then
                            '=== Prgress%
                            Prozent = CInt(n / Arr_Lösch_WifFiles.Count * 10) + 70
                            If Prozent > ProgressBar_Loeschen.Value Then
                                ProgressBar_Loeschen.Value = Prozent
                                ProgressBar_Loeschen.Text = Format(Prozent, "##0") & "%..."
                            End If

                            Try
                                ' Attributes are reset to normal first, so a read-only flag does
                                ' not block File.Delete.
                                SetAttr(Arr_Lösch_WifFiles.Item(n), vbNormal)
                            Catch ex As Exception
                            End Try
                            Try
                                IO.File.Delete(Arr_Lösch_WifFiles.Item(n))
                            Catch ex As Exception
                            End Try
                            '=== Falls die Datei nicht gelöscht werden konnte, Datei in die Arr_Pending_FileDelete-ArrayList schreiben
                            If IO.File.Exists(Arr_Lösch_WifFiles.Item(n)) Then Arr_Pending_FileDelete.Add(Arr_Lösch_WifFiles.Item(n))
                        End If
                    Next
                End If
                '=== Wenn nötig: iTunes-Datenbank manipulieren: Titel in iTunes löschen und DBID entfernen.
                If MP3_FilesFound And DateienLoschen Then
                    Dim n1 As Integer
                    Dim n2 As Integer
                    ' For each recorded ID, the first song with that TrackDatabaseID gets Name
                    ' "*". Both the song and iTunesData are flagged with NeedUpdate, and the ID is
                    ' added as a digit string to Arr_DELETE_TrackDatabaseID.
                    For n1 = 0 To Arr_iTunes_Entf_TrackDBIDs.Count - 1
                        For n2 = 0 To UBound(iTunesData.Song)
                            If iTunesData.Song(n2).TrackDatabaseID = Val(Arr_iTunes_Entf_TrackDBIDs.Item(n1)) Then
                                iTunesData.Song(n2).Name = "*"     'Titel löschen.
                                iTunesData.Song(n2).NeedUpdate = True
                                iTunesData.NeedUpdate = True
                                iTunesData.Arr_DELETE_TrackDatabaseID.Add(Format(iTunesData.Song(n2).TrackDatabaseID, "####################0"))
                                Exit For
                            End If
                        Next
                    Next
                End If
                If EvtlBild_geloescht AndAlso iTunesData.NeedUpdate Then
                    WP.iTunesDB_aktualisieren_und_speichern()
                End If

                '=== Neuen Playlist-Dateistring erzeugen
                If DateienLoschen Then
                    Dim z As Integer
                    ' Every CD that owned a deleted file has its title-scan count recomputed. When
                    ' the CD form is loaded, its selection is cleared and that CD's cache is
                    ' reset.
                    For z = 0 To Arr_ACA_CDIDs.Count - 1
                        DB.AnzahlTitelscans_Neu_Setzen(Arr_ACA_CDIDs.Item(z), False)
                        If Loaded_CDs Then
                            frm_CDs.Lvw_CDs.SelectedItems.Clear()
                            frm_CDs.Cache_von_CD_Zuruecksetzen(Arr_ACA_CDIDs.Item(z), True, True, False)
                        End If
                    Next
                End If

                '=== Jetzt aus dem Grid löschen
                For i = 1 To .Rows.Count - 1
                    If i > 0 And i < .Rows.Count Then
                        If .Rows(i).Selected Then
                            .Rows.Remove(i)
                            i -= 1
                        End If
                    End If
                Next
                .EndUpdate()
            End With

            '=== Kontrollen verstecken, wenn out of memory exception auftritt
            If Panel_VieleLoeschen.Visible Then
                Panel_VieleLoeschen.Visible = False
                Panel_Top.Enabled = True ' "Import-Ribbonbar"       'ln 16102
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_Playlisten.Enabled = True
                RibbonBar_Ansicht.Enabled = True
                RibbonBar_Extras.Enabled = True
                RibbonBar_TitelKopieNach.Enabled = True
                RibbonBar_Bearbeiten.Enabled = True
                RibbonBarMergeContainer1.Enabled = True
                ExpandablePanel_ID3Tag.Expanded = True
                ExpandablePanel_ID3Tag.Enabled = True
                ProgressBar_Loeschen.Value = 0
                ProgressBar_Loeschen.Text = ""
            End If
            ' Selection events are handled again, and one explicit GridSelectionChange refreshes
            ' the form for the new selection.
            ignoreGridSelChange = False
            GridSelectionChange()
            With Grid1
                ' In a flat list every row after the header is a track, so the count is Rows.Count
                ' - 1. With grouping, only non-node rows are counted. When only the header row is
                ' left, LangTxt(1921) is shown.
                If .Rows.Count > 1 Then
                    If Not .Rows(1).IsNode Then
                        lbl_Info1.Text = Format(Grid1.Rows.Count - 1, "##############0") & " " & LangTxt(1920) ' " Titel gefunden..."
                    Else
                        'keine einzelnen Trackzeilen
                        Dim FoundTitles As Integer = 0
                        Dim m As Integer
                        For m = 1 To .Rows.Count - 1
                            If Not Grid1.Rows(m).IsNode Then FoundTitles += 1
                        Next
                        lbl_Info1.Text = Format(FoundTitles, "##############0") & " " & LangTxt(1920) ' " Titel gefunden..."
                    End If
                Else
                    lbl_Info1.Text = LangTxt(1921)
                End If
            End With
            Me.Cursor = Cursors.Default
            istLoeschvorgang = False
            ' WaitToComplete blocks the UI thread until the sound has finished playing.
            If Not CUsettings.NoCompleteSound Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
        ' Runs for both a confirmed and a declined prompt.
        GridIsEditieren = False
    End Sub

End Class
