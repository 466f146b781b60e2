' Removes the music files selected in the jukebox grid from the player database and its playlists,
' and when the Boolean argument is True also from Windows Media Player, the iTunes data and the
' disk. It first stops playback and asks for a Yes/No confirmation. It then collects the FileID
' and full path of every selected non-node row, finds the affected CDIDs and deletes the database
' rows for each FileID. Tracks entries that pointed at a removed file are either relinked to a
' matching replacement or cleared. From ten files upward a progress panel is shown over the
' disabled form, and istLoeschvorgang and ignoreGridSelChange stay set until the CD caches, the
' grid rows and the title count label have been refreshed.
#Region "Imports"
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System
Imports System.Collections
Imports System.Text
#End Region
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form


#Region "Declarations"

#End Region


#Region "Musik-Dateien aus dem Musikplayer entfernen"

    '****************************************************
    ' Musik-Dateien aus dem Musikplayer entfernen
    '****************************************************
    Private Sub MusikDateienEntfernen(ByVal DateienLoschen As Boolean)

        '*** Laufende Wiedergabe beenden
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
            ' Each channel is stopped and closed in its own Try, so a failure on one channel does
            ' not skip the others; channels 0 and 1 are both handled although only channel 0's
            ' status is tested.
            Try
                AudioDjStudio1.StopSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.StopSound(1)
            Catch ex As Exception
            End Try
            ' Waits the configured fade-out time between stopping and closing the sounds, blocking
            ' the UI thread for that long.
            Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.CloseSound(1)
            Catch ex As Exception
            End Try
        End If

        '*** Nachfragen ob Musik-Datein wirklich gelöscht werden dürfen
        Dim SicherheitsAbfrage As MsgBoxResult = MsgBoxResult.No
        ' Only the prompt texts depend on whether files are deleted from disk or just removed from
        ' the player; any answer other than Yes leaves grid and database untouched.
        If DateienLoschen Then
            SicherheitsAbfrage = GBFunc.GBmsg(LangTxt(1956), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        Else
            SicherheitsAbfrage = GBFunc.GBmsg(LangTxt(1957), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        End If

        ' Everything below runs only on Yes, while GridIsEditieren at the end is reset on both
        ' paths.
        If SicherheitsAbfrage = MsgBoxResult.Yes Then
            ' Becomes True only when a removed path is found in the iTunes file list, which is
            ' filled only in delete mode; it decides whether iTunes songs are marked later.
            Dim IstPlaylist As Boolean = False

            ' Stays True for the whole removal and is reset near the end of this block.
            istLoeschvorgang = True
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' DoEvents lets the wait cursor appear before the long work blocks the message loop.
            My.Application.DoEvents()

            '*** Grid (Welches gerade aktiv ist) entscheidet ob zu löschende Dateien aus der SQL-Datenbank oder aus einer Playlist entfernt werden
            Dim ActiveGrid As C1FlexGrid = Grid1
            ' isGrid2selected also selects the column layout used by getColNoFromName below, so
            ' grid and column numbers belong together.
            If isGrid2selected Then ActiveGrid = Grid2

            With ActiveGrid

                '*** Grid nicht weiteraktualisieren
                .BeginUpdate()
                ' Suppresses selection-change handling while rows are removed; GridSelectionChange
                ' is called once explicitly after the flag is cleared.
                ignoreGridSelChange = True

                ' The two lists are parallel: index i in MusikDateien (FileIDs from the WINICON
                ' column's user data) and in MusikDateienFull (full paths from the WIF column)
                ' refers to the same grid row.
                Dim MusikDateien As New ArrayList
                Dim MusikDateienFull As New ArrayList

                Dim ColNoWINICON As Integer = getColNoFromName("WINICON", isGrid2selected)
                Dim ColNoWIF As Integer = getColNoFromName("WIF", isGrid2selected)

                '*** FileID in ArrayList mit zu löschenden Dateien aufnehmen
                For i As Integer = 1 To .Rows.Count - 1
                    ' Row 0 is the header and node rows carry no file, so only selected data rows
                    ' are collected.
                    If .Rows(i).IsNode = False Then
                        If .Rows(i).Selected Then
                            MusikDateien.Add(.GetUserData(i, ColNoWINICON))
                            MusikDateienFull.Add(.GetUserData(i, ColNoWIF))
                        End If
                    End If
                Next

                '*** Musikdateien aus den Playlisten entfernen
                Call DB.vonPlaylisten_Entfernen(MusikDateien)

                '*** Ab 10 Musikdateien zu entfernen die ProgressBar Sichtbar schalten, weil das VB-Grid irgendwie LahmArschig bei vielen eingefügten oder entfernten Zeilen ist!
                If MusikDateien.Count >= 10 Then

                    If DateienLoschen Then
                        LabelX15.Text = LangTxt(1958)
                        LabelX14.Text = LangTxt(1959)
                        ProgressBar_Loeschen.Text = LangTxt(1960)
                    Else
                        LabelX15.Text = LangTxt(1961)
                        LabelX14.Text = LangTxt(1962)
                        ProgressBar_Loeschen.Text = LangTxt(1963)
                    End If
                    ' The panel is placed at one sixth of the form's width and height, and the
                    ' other controls are disabled so they cannot be used while DoEvents runs
                    ' during progress updates.
                    ProgressBar_Loeschen.Size = New Size(416, 24)
                    ProgressBar_Loeschen.MinimumSize = New Size(416, 24)
                    Me.Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
                    Me.Panel_VieleLoeschen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    ActiveGrid.Enabled = False
                    RibbonBar_Equalizer.Enabled = False
                    RibbonBar_Partymodus.Enabled = False
                    RibbonBar2.Enabled = False
                    RibbonBar_TitelKopieNach.Enabled = False
                    RibbonBar_Bearbeiten.Enabled = False
                    RibbonBarMergeContainer1.Enabled = False
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ' The bar runs 0–70 for the database work, 70–80 for deleting files and 80–100
                    ' for marking iTunes songs.
                    ProgressBar_Loeschen.Value = 0
                    ProgressBar_Loeschen.RecalcLayout()
                    My.Application.DoEvents()
                End If

                'ArrayList benötigt CDIDs, die dann alle neu eingelesen werden!
                Dim CDsZumAktualisierenAL As New ArrayList

                'SQL-Connnection und SQL-Command erzeugen
                Dim oConn As New OleDbConnection(oConnConStr)
                ' One connection and one command serve every statement below; parameters are
                ' cleared before each statement because OleDb binds them by position to the ?
                ' markers.
                Dim oCmd As New OleDbCommand

                Dim iTunesDBsave As Boolean = False

                'iTunesDB
                Dim iTunesSourcesFilesAL As New ArrayList
                ' Parallel to iTunesSourcesFilesAL, so the index of a path in one list gives its
                ' TrackDatabaseID in the other.
                Dim iTunesTrackDatabaseIDAL As New ArrayList

                Dim MusikDateienFile As String
                oCmd.Connection = oConn
                ' RefRS is reused for every reader, and each reader is closed before the same
                ' command is executed again.
                Dim RefRS As OleDbDataReader = Nothing
                oConn.Open()

                '***************************************************************
                ' Zu entfernende Musik-Dateien nun alle aus der CD-Datenbank aus allen Playlisten und als TempFiles löschen!
                '***************************************************************

                '*** Welche WMP-CDIDs müssen aktualisiert werden?
                For i As Integer = 0 To MusikDateien.Count - 1

                    ' The Read result is not checked: when no Tracks row has this FileID,
                    ' GetString throws, the exception is swallowed and the CDID stays empty, so no
                    ' CD is added.
                    oCmd.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@FileID", CStr(MusikDateien(i)) & "")
                    RefRS = oCmd.ExecuteReader()
                    RefRS.Read()
                    MusikDateienFile = ""
                    Try
                        MusikDateienFile = RefRS.GetString(0)
                    Catch ex As Exception
                    End Try
                    RefRS.Close()
                    'DataReader habe zu diesem MusikDateien-Eintrag die dazugehörige CDID ermittelt! Nun prüfen ob die CDID in dem Array schon enthalten ist!

                    'CDID gefunden und in ArrayList noch nicht enthalten? Dann ab in die ArrayList!
                    If MusikDateienFile <> "" AndAlso Not CDsZumAktualisierenAL.Contains(MusikDateienFile) Then
                        CDsZumAktualisierenAL.Add(MusikDateienFile)
                    End If
                Next


                If DateienLoschen = True Then

                    '*** Aus iTunesDB Löschen
                    If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
                        ' The iTunes library is initialised only if that has not happened yet,
                        ' then every song from index 0 to the upper bound is copied into the two
                        ' lists.
                        If Not iTunesLib_Inited Then
                            WP.init_iTunesLib(False)
                        End If
                        For isong As Integer = 0 To UBound(iTunesData.Song)
                            With iTunesData.Song(isong)
                                ' Paths are trimmed and lowercased, as the grid path is in the
                                ' lookup below, so the match ignores case and surrounding blanks.
                                iTunesSourcesFilesAL.Add(Trim(LCase(.Filename)))
                                iTunesTrackDatabaseIDAL.Add(Format(.TrackDatabaseID, ""))
                            End With
                        Next
                    End If

                End If

                ' Collects the TrackDatabaseIDs of removed files that were found in iTunes, in
                ' processing order.
                Dim iTunesTrackIDAL As New ArrayList
                Dim iTunesTID As Integer

                '*** Titel löschen!
                For i As Integer = 0 To MusikDateien.Count - 1

                    '*** Aus WMP löschen!
                    If DateienLoschen = True Then
                        ' WMPlayer is created only when still Nothing and then kept in the field.
                        ' For each file the whole media collection is scanned, comparing sourceURL
                        ' case-insensitively with the full path, and only the first match is
                        ' removed.
                        If avail_WMP And Not CUsettings.deaktivieren_WMP Then
                            If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayer
                            With WMPlayer
                                For mc As Integer = 0 To .mediaCollection.getAll.count - 1
                                    Dim mcedia As WMPLib.IWMPMedia = .mediaCollection.getAll.Item(mc)
                                    If LCase(mcedia.sourceURL) = LCase(MusikDateienFull(i)) Then
                                        .mediaCollection.remove(mcedia, False)
                                        Exit For
                                    End If
                                Next
                            End With
                        End If
                    End If

                    ' The database phase fills 0–70 percent: with 25 files, i = 5 gives
                    ' Math.Round(5 / 25 * 70) = 14. The value only rises, except that 0 is always
                    ' written, which resets the bar on the first pass.
                    Dim aktuelleZeileFortschritt As Integer = Math.Round(i / MusikDateien.Count * 70)
                    If (aktuelleZeileFortschritt > ProgressBar_Loeschen.Value) Or (aktuelleZeileFortschritt <= 0) Then
                        ProgressBar_Loeschen.Value = aktuelleZeileFortschritt
                        ProgressBar_Loeschen.Text = VB.Format(aktuelleZeileFortschritt, "##0") + "%..."
                    End If


                    ' The defaults remain when a column is NULL or no row exists, because each
                    ' read has its own Try; assigning Nothing to the Double makes it 0.
                    Dim AlbumStr As String = ""
                    Dim ArtistStr As String = ""
                    Dim TitelStr As String = ""
                    Dim TitelDuration As Double = Nothing

                    '*** Musikdaten zu dieser Musikdatei einlesen, bevor die Musikdatei gelöscht wird, um dann bei nicht vorhandener Visitenkarte wiederum eine suche im Online-Archiv vollführen zu können!
                    oCmd.CommandText = "SELECT Album, Artist, Title, Duration FROM Musik_Dateien WHERE FileID=?"
                    ' The tags are read before the delete below so they can still drive the search
                    ' for a replacement file.
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@FileID", CStr(MusikDateien(i)) & "")
                    RefRS = oCmd.ExecuteReader()
                    RefRS.Read()

                    Try
                        AlbumStr = RefRS.GetString(RefRS.GetOrdinal("Album"))
                    Catch ex As Exception
                    End Try
                    Try
                        ArtistStr = RefRS.GetString(RefRS.GetOrdinal("Artist"))
                    Catch ex As Exception
                    End Try
                    Try
                        TitelStr = RefRS.GetString(RefRS.GetOrdinal("Title"))
                    Catch ex As Exception
                    End Try
                    Try
                        TitelDuration = RefRS.GetValue(RefRS.GetOrdinal("Duration"))
                    Catch ex As Exception
                    End Try

                    RefRS.Close()

                    ' Each delete has its own Try, so a failure in one table does not stop removal
                    ' from the others.
                    oCmd.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@FileID", CStr(MusikDateien(i)) & "")
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    ' Player_Tracks and iPod_Playlists reference the file through ACAFileID rather
                    ' than FileID.
                    oCmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ACAFileID", CStr(MusikDateien(i)) & "")
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    oCmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ACAFileID", CStr(MusikDateien(i)) & "")
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    ' Reset for each file; in remove-only mode the path list is empty, so nothing
                    ' is matched here.
                    iTunesTID = 0
                    If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
                        If iTunesSourcesFilesAL.Contains(Trim(LCase(MusikDateienFull(i)))) Then
                            IstPlaylist = True
                            ' The index found in the path list selects the ID from the parallel
                            ' list, which holds formatted strings; Val turns them back into
                            ' numbers when songs are marked later.
                            iTunesTID = iTunesTrackDatabaseIDAL(iTunesSourcesFilesAL.IndexOf(Trim(LCase(MusikDateienFull(i)))))
                            iTunesTrackIDAL.Add(iTunesTID)
                        End If
                    End If

                    ' The Tracks update runs only if any removed file belonged to a CD; the list
                    ' holds the CDIDs of all removed files, not just of this one.
                    If CDsZumAktualisierenAL.Count > 0 Then

                        ' Starts True, so the Tracks link is cleared unless a replacement is found
                        ' and assigned.
                        Dim Aktions_Success As Boolean = True

                        ' Without both artist and title no replacement is searched for and the
                        ' link is cleared.
                        If ArtistStr <> "" And TitelStr <> "" Then

                            'Alternativesuche anhand Title und Artist:
                            Dim MMFZuordnen_File As String = ""
                            Dim MMFZuordnen_FileID As String = ""
                            Dim MMFZuordnen_Duration As Double = 0

                            ' The query text is built by
                            ' WP.AlternativeDateiSuche_Suchstring_CDZuordnung from artist and
                            ' title, so the parameter list is emptied; the loop reads its Source,
                            ' Duration and FileID columns.
                            oCmd.CommandText = WP.AlternativeDateiSuche_Suchstring_CDZuordnung(ArtistStr, TitelStr)
                            oCmd.Parameters.Clear()
                            RefRS = oCmd.ExecuteReader()
                            Do While RefRS.Read()
                                Try
                                    MMFZuordnen_File = RefRS.GetString(RefRS.GetOrdinal("Source"))
                                Catch ex As Exception
                                End Try
                                Try
                                    MMFZuordnen_Duration = RefRS.GetValue(RefRS.GetOrdinal("Duration"))
                                Catch ex As Exception
                                End Try
                                Try
                                    MMFZuordnen_FileID = RefRS.GetString(RefRS.GetOrdinal("FileID"))
                                Catch ex As Exception
                                End Try

                                ' The first candidate with a positive duration whose rounded
                                ' absolute difference is at most 10001 is taken. For example, 200000 and
                                ' 195000 give 5000 and are accepted. If no row passes, the
                                ' variables keep the last row's values, so the test is repeated
                                ' below.
                                If MMFZuordnen_Duration > 0 AndAlso Math.Abs(Math.Round(TitelDuration - MMFZuordnen_Duration)) <= 10000 + 1 Then
                                    Exit Do
                                End If
                            Loop
                            RefRS.Close()

                            ' A replacement is used only when it has a FileID, a file path and a
                            ' duration within the tolerance.
                            If MMFZuordnen_FileID <> "" And MMFZuordnen_File <> "" AndAlso Math.Abs(Math.Round(TitelDuration - MMFZuordnen_Duration)) <= 10000 + 1 Then
                                Aktions_Success = False

                                ' Points every Tracks row of the removed FileID at the
                                ' replacement, storing its path, its duration formatted without
                                ' decimals and converted to Long, and its FileID; parameters are
                                ' added in ? order, with the old FileID last for the WHERE clause.
                                oCmd.CommandText = "UPDATE Tracks SET TMMFile=?, TMMFileLength=?, FileID=? WHERE FileID=?"
                                oCmd.Parameters.Clear()
                                oCmd.Parameters.AddWithValue("@TMMFile", MMFZuordnen_File)
                                oCmd.Parameters.AddWithValue("@TMMFileLength", CLng(Format(MMFZuordnen_Duration, "#################0")))
                                oCmd.Parameters.AddWithValue("@NewFileID", MMFZuordnen_FileID)
                                oCmd.Parameters.AddWithValue("@FileID", CStr(MusikDateien(i)) & "")
                                Try
                                    oCmd.ExecuteNonQuery()
                                Catch ex As Exception
                                End Try

                            End If

                        End If

                        ' Reached when no replacement was assigned; the Tracks rows keep their CD
                        ' entry but lose file, length and FileID, so they no longer point at the
                        ' removed file.
                        If Aktions_Success Then
                            'Nochmal die TAG-Suche, weil es kann ja sein das eine MusikDatei gleich mehrfach mit anderen Inhaltstypen vorhanden war, nun bei Inhaltsaustauch
                            'und Löschvorgang den Verknüpfungseintrag um alle gerade gelöschten Musikdateien ebenfalls aktualisieren!
                            'SQL anpassen: FileID, TMMFile und TMMFileLength löschen! in Track!
                            oCmd.CommandText = "UPDATE Tracks SET TMMFile='', TMMFileLength=0, FileID='' WHERE FileID=?"
                            oCmd.Parameters.Clear()
                            oCmd.Parameters.AddWithValue("@FileID", CStr(MusikDateien(i)) & "")
                            Try
                                oCmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If

                    End If

                Next


                ' After all Tracks updates, the Player_Tracks and iPod_Playlists deletes run once
                ' more for every FileID with the same parameters.
                For i As Integer = 0 To MusikDateien.Count - 1
                    'Playlist-Einträge entsprechend entfernen!
                    oCmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ACAFileID", CStr(MusikDateien(i)) & "")
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    oCmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@ACAFileID", CStr(MusikDateien(i)) & "")
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next

                oConn.Close()
                oConn.Dispose()


                'Titel-Positionen in allen Playlisten aktualisieren
                WP.Update_PlayerSongCounts()

                ' Disk deletion fills 70–80 percent: with 20 files, i = 10 gives Math.Round(10 /
                ' 20 * 10) + 70 = 75. Paths that no longer exist are skipped without touching the
                ' bar.
                If DateienLoschen Then
                    '*** Physikalische MusikDateien nun wirklich löschen!!! (Und Datei-LÖSCH-Flag entfernen, bevor das nicht gemacht wird kann man eine Datei auch nicht löschen)
                    For i As Integer = 0 To MusikDateienFull.Count - 1
                        If System.IO.File.Exists(MusikDateienFull(i)) Then
                            Dim aktuelleZeileFortschritt As Integer = Math.Round(i / MusikDateienFull.Count * 10) + 70
                            If aktuelleZeileFortschritt > ProgressBar_Loeschen.Value Then
                                ProgressBar_Loeschen.Value = aktuelleZeileFortschritt
                                ProgressBar_Loeschen.Text = VB.Format(aktuelleZeileFortschritt, "##0") + "%..."
                            End If

                            ' Errors from both steps are swallowed; success is judged only by
                            ' checking afterwards whether the file still exists.
                            Try
                                VB.FileSystem.SetAttr(MusikDateienFull(i), FileAttribute.Normal)
                            Catch ex As Exception
                            End Try
                            Try
                                System.IO.File.Delete(MusikDateienFull(i))
                            Catch ex As Exception
                            End Try
                            ' A file still present after the attempt is queued in
                            ' Arr_Pending_FileDelete rather than reported.
                            If System.IO.File.Exists(MusikDateienFull(i)) Then
                                Arr_Pending_FileDelete.Add(MusikDateienFull(i))
                            End If
                        End If
                    Next
                End If
                ' iTunes marking fills 80–100 percent but divides by the number of all removed
                ' files: with 10 files of which 4 were found in iTunes, i = 2 gives Math.Round(2 /
                ' 10 * 20) + 80 = 84.
                If IstPlaylist Then

                    For i As Integer = 0 To iTunesTrackIDAL.Count - 1

                        Dim aktuelleZeileFortschritt As Integer = Math.Round(i / MusikDateienFull.Count * 20) + 80
                        If aktuelleZeileFortschritt > ProgressBar_Loeschen.Value Then
                            ProgressBar_Loeschen.Value = aktuelleZeileFortschritt
                            ProgressBar_Loeschen.Text = VB.Format(aktuelleZeileFortschritt, "##0") + "%..."
                            My.Application.DoEvents()
                        End If

                        ' All songs are scanned for each track ID; a match stays in the array but
                        ' is renamed to "*", flagged NeedUpdate and has its ID queued in
                        ' Arr_DELETE_TrackDatabaseID, while iTunesData.NeedUpdate records that the
                        ' data changed.
                        For isong As Integer = 0 To UBound(iTunesData.Song)
                            With iTunesData.Song(isong)
                                If .TrackDatabaseID = VB.Val(iTunesTrackIDAL(i)) Then
                                    .Name = "*"
                                    .NeedUpdate = True
                                    iTunesData.NeedUpdate = True
                                    iTunesData.Arr_DELETE_TrackDatabaseID.Add(VB.Format(.TrackDatabaseID, "#####################0"))
                                End If
                            End With
                        Next

                    Next

                End If
                If iTunesDBsave Then
                    If iTunesData.NeedUpdate = True Then WP.iTunesDB_aktualisieren_und_speichern()
                End If

                '***
                '*** CDs in Listview-Cache von Datum und Titel-Anzahl aktualisieren
                '***
                For i As Integer = 0 To CDsZumAktualisierenAL.Count - 1
                    ' For each affected CD the title-scan count is recalculated; when the CD form
                    ' is loaded, its selection is cleared and that CD's cache entry is reset.
                    DB.AnzahlTitelscans_Neu_Setzen(CDsZumAktualisierenAL(i), False)
                    If Loaded_CDs Then
                        frm_CDs.Lvw_CDs.SelectedItems.Clear()
                        frm_CDs.Cache_von_CD_Zuruecksetzen(CDsZumAktualisierenAL(i), True, True, False)
                    End If
                Next

                'SELEKTIERTE ZEILEN AUS PLAYLIST' LÖSCHEN:
                For i As Integer = 1 To .Rows.Count - 1
                    ' The For bound is evaluated once, so rows shrink beneath it; the guard stops
                    ' indexing past the end, and i -= 1 rechecks the row that moved up. Example:
                    ' rows 1 and 2 selected, row 1 is removed, i returns to 1 and now finds the
                    ' former row 2.
                    If i > 0 And i < .Rows.Count Then
                        If .Rows(i).Selected Then
                            .Rows.Remove(i)
                            i -= 1
                        End If
                    End If
                Next

                ' Pairs with BeginUpdate above and repaints the grid once after all removals.
                .EndUpdate() 'Anzeige refreshen

            End With


            ' The panel is visible only when ten or more files were removed, so only then are the
            ' controls re-enabled; the ID3 panel is expanded again whatever its earlier state.
            If Panel_VieleLoeschen.Visible Then
                Panel_VieleLoeschen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                ActiveGrid.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_Partymodus.Enabled = True
                RibbonBar2.Enabled = True
                RibbonBar_TitelKopieNach.Enabled = True
                RibbonBar_Bearbeiten.Enabled = True
                RibbonBarMergeContainer1.Enabled = True
                ExpandablePanel_ID3Tag.Expanded = True
                ExpandablePanel_ID3Tag.Enabled = True
                ProgressBar_Loeschen.Value = 0
                ProgressBar_Loeschen.Text = ""
            End If

            ' The flag must be cleared before GridSelectionChange is called once to handle the
            ' selection left after the removal.
            ignoreGridSelChange = False
            GridSelectionChange()

            With ActiveGrid
                ' If row 1 is a data row, Rows.Count - 1 is shown directly; otherwise non-node
                ' rows are counted, so header, one group node and two titles give 2. A grid
                ' holding only its header shows LangTxt(1921).
                If .Rows.Count > 1 Then
                    If .Rows(1).IsNode = False Then
                        lbl_Info3.Text = Format(.Rows.Count - 1, "##############0") + " " + LangTxt(1920)
                    Else
                        Dim cc As Integer = 0
                        For ic As Integer = 1 To .Rows.Count - 1
                            If .Rows(ic).IsNode = False Then cc += 1
                        Next
                        lbl_Info3.Text = Format(cc, "##############0") + " " + LangTxt(1920)
                    End If
                Else
                    lbl_Info3.Text = LangTxt(1921)
                End If
            End With

            Me.Cursor = System.Windows.Forms.Cursors.Default

            istLoeschvorgang = False

            ' Plays only when NoCompleteSound is 0, and WaitToComplete makes the method return
            ' only after the sound ends.
            If CUsettings.NoCompleteSound = 0 Then
                My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
            End If

        End If

        ' Runs whether or not the user confirmed the removal.
        GridIsEditieren = False

    End Sub

#End Region


End Class
