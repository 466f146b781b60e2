' Removes the selected music rows from the library grid and its database, and can also delete the
' files from disk. The removal method follows a fixed order: it stops playback, asks for
' confirmation, and collects FileIDs and file paths from the selected grid rows. It then removes
' the tracks from playlists, iTunes and WMP, deletes the database rows, and either relinks or
' clears CD track references. After that it deletes the files, refreshes the CD counts and caches,
' and removes the grid rows. A second handler opens the extended sort dialog and reloads the grid
' when the dialog returns OK.
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.Threading
Imports System.Data.OleDb
Imports C1.C1Report
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text
Imports System.IO
Imports System.Web.HttpUtility

Imports System.Runtime.CompilerServices

Partial Public Class frm_Bibliothek

#Region "Musik_Dateien aus dem Grid löschen"
    ''' <summary>
    ''' DateienLoschen True removes the entries and also deletes the files on disk; False only
    ''' removes them from the library. Which confirmation text is shown and whether the iTunes, WMP
    ''' and file-deletion steps run both depend on this flag.
    ''' </summary>
    Private Sub MusikDateienEntfernen(ByVal DateienLoschen As Boolean)

        With AudioDjStudio1
            ' Both player channels are stopped, and after the fade-out time they are closed, so
            ' that no sound is still open on a file that may be deleted further down. Each call
            ' has its own Try so that a failure on one channel does not skip the others.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
                Thread.Sleep(CUsettings.FadeOutTimeLength)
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

        ' Defaults to No, so nothing is removed unless the dialog explicitly returns Yes.
        Dim result As MsgBoxResult = MsgBoxResult.No

        If DateienLoschen = True Then
            result = GBFunc.GBmsg(LangTxt(1956), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        Else
            result = GBFunc.GBmsg(LangTxt(1957), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        End If
        If result = MsgBoxResult.Yes Then
            Dim istTMM As Boolean = False 'Das Löschversehen merken mit true/false

            ' istLoeschvorgang stays True for the whole removal and is reset only inside this Yes
            ' branch, once the grid and the UI have been restored.
            istLoeschvorgang = True
            Cursor = Cursors.WaitCursor
            My.Application.DoEvents()
            With Grid1


                .BeginUpdate()
                ' Suppresses selection-change handling while rows are read and removed;
                ' GridSelectionChange is then called once after the flag is cleared again.
                ignoreGridSelChange = True
                Dim arrPfadZuLoeschendenMusikDateien As New ArrayList
                Dim arrDateiNamenZuLoeschendenMusikDateien As New ArrayList

                ' The user data of the WINICON column is used as the database FileID in every
                ' query below. The user data of the WIF column is used as the file path for
                ' File.Exists, Delete and the player libraries.
                Dim WiconCol As Integer = getColNoFromName("WINICON")
                Dim WifCol As Integer = getColNoFromName("WIF")

                ' Row 0 is the header and node rows are group headers, so only selected data rows
                ' are collected. The two lists stay parallel, so index i refers to the same track
                ' in both.
                For i As Integer = 1 To .Rows.Count - 1
                    If .Rows(i).IsNode = False Then
                        If .Rows(i).Selected = True Then
                            arrPfadZuLoeschendenMusikDateien.Add(.GetUserData(i, WiconCol))
                            arrDateiNamenZuLoeschendenMusikDateien.Add(.GetUserData(i, WifCol))
                        End If
                    End If
                Next
                DB.vonPlaylisten_Entfernen(arrPfadZuLoeschendenMusikDateien)

                ' The progress panel and the disabling of the surrounding controls happen only for
                ' ten or more rows. With fewer rows the progress bar is still updated below but
                ' stays hidden. The panel is placed at one sixth of the form's width and height.
                If arrPfadZuLoeschendenMusikDateien.Count >= 10 Then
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
                    Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
                    Panel_VieleLoeschen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    RibbonBar_Equalizer.Enabled = False
                    RibbonBar_MusikHinzu.Enabled = False
                    RibbonBar_Ansicht.Enabled = False
                    RibbonBar_DoppelteTitel.Enabled = False
                    RibbonBar_TitelKopieNach.Enabled = False
                    RibbonBar_Bearbeiten.Enabled = False
                    RibbonBarMergeContainer1.Enabled = False
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False


                    ProgressBar_Loeschen.Value = 0
                    ProgressBar_Loeschen.RecalcLayout()
                    My.Application.DoEvents()
                End If

                ' Gathers each distinct CDID affected by the removal, so that every CD's title
                ' counts and cache are refreshed once at the end.
                Dim arrCDIDsZuAktualisieren As New ArrayList
                Dim CON = New OleDbConnection(oConnConStr)
                Dim CM = New OleDbCommand

                Dim istVorlageEntfernt As Boolean = False
                Dim arrPlaylistenNeedingUpdate As New ArrayList
                Dim arrEntfernteVorlagen As New ArrayList
                Dim arrEntfernteVorlagenModule As New ArrayList

                CM.Connection = CON

                Dim RES As OleDbDataReader = Nothing
                ' A single connection and command serve every query until the connection is closed
                ' after the second delete loop. An open reader must be closed before CM is reused.
                CON.Open()

                For i As Integer = 0 To arrPfadZuLoeschendenMusikDateien.Count - 1
                    CM.Parameters.Clear()
                    CM.CommandText = "SELECT CDID FROM Tracks WHERE FileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                    RES = CM.ExecuteReader
                    ' Only the first Tracks row per FileID is read. When there is none, GetString
                    ' throws, the error is swallowed and rCDID stays empty, so nothing is added.
                    RES.Read()
                    Dim rCDID As String = ""
                    Try
                        rCDID = RES.GetString(0)
                    Catch ex As Exception
                    End Try
                    RES.Close()
                    If rCDID <> "" Then
                        If Not arrCDIDsZuAktualisieren.Contains(rCDID) Then
                            arrCDIDsZuAktualisieren.Add(rCDID)
                        End If
                    End If
                Next

                'iTunes wiedergabelisten aktualisieren
                If DateienLoschen = True AndAlso (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) Then
                    ' The iTunes library data is loaded on first use, before iTunesData.Song is
                    ' scanned.
                    If iTunesLib_Inited = False Then WP.init_iTunesLib(False)

                    For t As Integer = 0 To UBound(iTunesData.Song)

                        Dim xi As Integer = -1
                        Try
                            ' ArrayList.IndexOf uses exact, case-sensitive string equality on the
                            ' full path.
                            xi = arrDateiNamenZuLoeschendenMusikDateien.IndexOf(iTunesData.Song(t).Filename)
                        Catch ex As Exception
                        End Try
                        If xi > -1 Then
                            ' A matching song is queued for deletion by its database ID, formatted
                            ' as an integer string without grouping. Its name is set to "*" and
                            ' both the song and the collection are flagged, so the save call at
                            ' the end of the method writes the change.
                            iTunesData.Arr_DELETE_TrackDatabaseID.Add(Format(iTunesData.Song(t).TrackDatabaseID, "####################0"))
                            iTunesData.NeedUpdate = True
                            iTunesData.Song(t).Name = "*"
                            iTunesData.Song(t).NeedUpdate = True
                        End If
                    Next
                End If

                Dim Arr_Trigger_DEL_SngID As New ArrayList

                For i As Integer = 0 To arrPfadZuLoeschendenMusikDateien.Count - 1

                    'WMP wiedergabeliste aktualisieren
                    If DateienLoschen = True AndAlso (avail_WMP = True And CUsettings.deaktivieren_WMP = False) Then
                        Try
                            ' The WMP object is created lazily and kept in the shared field for
                            ' later calls. The comparison with the media source URL ignores case,
                            ' and only the first match is removed.
                            If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayerClass
                            For t As Integer = 0 To WMPlayer.mediaCollection.getAll.count - 1
                                Dim SNG = WMPlayer.mediaCollection.getAll.Item(t)
                                If LCase(SNG.sourceURL) = LCase(arrDateiNamenZuLoeschendenMusikDateien(i)) Then
                                    Try
                                        WMPlayer.mediaCollection.remove(SNG, False)
                                    Catch ex As Exception
                                    End Try
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                    End If
                    ' The first loop fills 0 to 70 percent. For example, i = 5 of 20 gives 0.25 *
                    ' 70 = 17.5, which the Integer conversion rounds to 18. The vol <= 0 case lets
                    ' the first iteration reset the bar to 0.
                    Dim vol As Integer = (i / arrPfadZuLoeschendenMusikDateien.Count) * 70
                    If vol > ProgressBar_Loeschen.Value Or vol <= 0 Then
                        ProgressBar_Loeschen.Value = vol
                        ProgressBar_Loeschen.Text = Format$(vol, "##0") & "%..."
                    End If

                    ' These defaults remain when a column is missing or null, because each read
                    ' below swallows its own exception.
                    Dim xAlbum As String = ""
                    Dim xArtist As String = ""
                    Dim xTitle As String = ""
                    Dim xDuration As Double = 0


                    CM.Parameters.Clear()
                    CM.CommandText = "SELECT Album, Artist, Title, Duration FROM Musik_Dateien WHERE FileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                    RES = CM.ExecuteReader
                    RES.Read()
                    Try
                        xAlbum = RES.GetString(RES.GetOrdinal("Album"))
                    Catch ex As Exception
                    End Try
                    Try
                        xArtist = RES.GetString(RES.GetOrdinal("Artist"))
                    Catch ex As Exception
                    End Try
                    Try
                        xTitle = RES.GetString(RES.GetOrdinal("Title"))
                    Catch ex As Exception
                    End Try
                    Try
                        xDuration = RES.GetValue(RES.GetOrdinal("Duration"))
                    Catch ex As Exception
                    End Try

                    RES.Close()

                    ' The library row and the player and iPod playlist rows of the file are
                    ' deleted. Errors are ignored so that one failing table does not stop the
                    ' rest.
                    CM.Parameters.Clear()
                    CM.CommandText = "DELETE FROM Musik_Dateien WHERE FileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                    Try
                        CM.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    'PLAYER DATABASE from WAP
                    CM.Parameters.Clear()
                    CM.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                    Try
                        CM.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    CM.Parameters.Clear()
                    CM.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                    Try
                        CM.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try

                    Dim gesuchteTrackPlaylistID As Integer = 0
                    If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
                        ' When iTunes is usable and the trimmed, lower-case path is listed in
                        ' arrEntfernteVorlagen, the entry at the same index in
                        ' arrPlaylistenNeedingUpdate is recorded and istTMM is set.
                        If arrEntfernteVorlagen.Contains(Trim(LCase(arrDateiNamenZuLoeschendenMusikDateien(i)))) Then
                            istTMM = True
                            gesuchteTrackPlaylistID = arrPlaylistenNeedingUpdate(Val(arrEntfernteVorlagen.IndexOf(Trim(LCase(arrDateiNamenZuLoeschendenMusikDateien(i))))))
                            arrEntfernteVorlagenModule.Add(gesuchteTrackPlaylistID)
                        End If
                    End If
                    ' Runs for every file once any selected file had a CDID. The UPDATEs match by
                    ' FileID, so a file without Tracks rows changes nothing.
                    If arrCDIDsZuAktualisieren.Count > 0 Then
                        ' Stays True unless a replacement source is written below, and True leads
                        ' to the CD track's file link being cleared.
                        Dim NeueStandartSource_gefunden = True
                        'Source mit zugehöriger ID ersetzen

                        If xArtist <> "" And xTitle <> "" Then

                            Dim tkcXSource As String = ""
                            Dim tkcXDuration As Double = 0
                            Dim tkcxFileID As String = ""

                            CM.Parameters.Clear()
                            ' The helper builds the search SQL for another library file with the
                            ' same artist and title. Rows are read until one has a positive
                            ' duration within 10001 of the deleted file's duration; for example,
                            ' 215000 against 210000 differs by 5000 and is accepted.
                            CM.CommandText = WP.AlternativeDateiSuche_Suchstring_CDZuordnung(xArtist, xTitle)

                            RES = CM.ExecuteReader

                            While RES.Read()
                                Try
                                    tkcXSource = RES.GetString(RES.GetOrdinal("Source"))
                                Catch ex As Exception
                                End Try
                                Try
                                    tkcXDuration = RES.GetValue(RES.GetOrdinal("Duration"))
                                Catch ex As Exception
                                End Try
                                Try
                                    tkcxFileID = RES.GetString(RES.GetOrdinal("FileID"))
                                Catch ex As Exception
                                End Try

                                If tkcXDuration > 0 Then
                                    If Math.Abs(Math.Round(xDuration - tkcXDuration)) <= 10001 Then
                                        Exit While
                                    End If
                                End If
                            End While
                            RES.Close()

                            ' If no row matched, the variables hold the last row read, so the
                            ' tolerance is checked again before that row is used.
                            If tkcxFileID <> "" And tkcXSource <> "" Then
                                If Math.Abs(Math.Round(xDuration - tkcXDuration)) <= 10001 Then
                                    NeueStandartSource_gefunden = False
                                    CM.Parameters.Clear()
                                    ' OleDb parameters are bound by position, so they must be
                                    ' added in the order TMMFile, new FileID, old FileID. The
                                    ' length is inserted into the SQL as integer text.
                                    CM.CommandText = "UPDATE Tracks SET TMMFile=?" +
                                        ", TMMFileLength=" + Format(tkcXDuration, "#################0") +
                                        ", FileID=? " +
                                        "WHERE FileID=?"
                                    CM.Parameters.AddWithValue("@TMMFile", tkcXSource)
                                    CM.Parameters.AddWithValue("@NewFileID", tkcxFileID)
                                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                                    Try
                                        CM.ExecuteNonQuery()
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                        End If
                        If NeueStandartSource_gefunden = True Then
                            CM.Parameters.Clear()
                            ' Without a replacement, the CD tracks that pointed to the deleted
                            ' file lose their file, length and FileID.
                            CM.CommandText = "UPDATE Tracks SET TMMFile='', TMMFileLength=0, FileID='' WHERE FileID=?"
                            CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(i)))
                            Try
                                CM.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                Next

                ' Player_Tracks and iPod_Playlists rows are deleted again for every FileID, now
                ' after all Tracks updates have run.
                For iij As Integer = 0 To arrPfadZuLoeschendenMusikDateien.Count - 1
                    'Alle Playlisten und Geräte Playlist
                    CM.Parameters.Clear()
                    CM.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(iij)))
                    Try
                        CM.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    CM.Parameters.Clear()
                    CM.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    CM.Parameters.AddWithValue("@FileID", Convert.ToString(arrPfadZuLoeschendenMusikDateien(iij)))
                    Try
                        CM.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next

                CON.Close()
                CON.Dispose()

                ' Recounts the player songs after the connection is closed, once the table changes
                ' are done.
                WP.Update_PlayerSongCounts()

                If DateienLoschen = True Then
                    For i As Integer = 0 To arrDateiNamenZuLoeschendenMusikDateien.Count - 1
                        ' The file step fills 70 to 80 percent. For example, i = 3 of 4 gives
                        ' Math.Round(7.5) = 8, so the bar shows 78. Files that no longer exist are
                        ' skipped.
                        If System.IO.File.Exists(arrDateiNamenZuLoeschendenMusikDateien(i)) = True Then
                            Dim vol As Integer = Math.Round((i / arrDateiNamenZuLoeschendenMusikDateien.Count) * 10) + 70
                            If vol > ProgressBar_Loeschen.Value Then
                                ProgressBar_Loeschen.Value = vol
                                ProgressBar_Loeschen.Text = Format$(vol, "##0") & "%..."
                            End If
                            Try
                                ' Clearing the attributes first allows read-only files to be
                                ' deleted.
                                SetAttr(arrDateiNamenZuLoeschendenMusikDateien(i), vbNormal)
                            Catch ex As Exception
                            End Try
                            Try
                                System.IO.File.Delete(arrDateiNamenZuLoeschendenMusikDateien(i))
                            Catch ex As Exception
                            End Try
                            ' A file that still exists after the delete attempt is queued in
                            ' Arr_Pending_FileDelete instead of raising an error.
                            If System.IO.File.Exists(arrDateiNamenZuLoeschendenMusikDateien(i)) Then
                                Arr_Pending_FileDelete.Add(arrDateiNamenZuLoeschendenMusikDateien(i))
                            End If
                        End If
                    Next
                End If

                For ii As Integer = 0 To arrCDIDsZuAktualisieren.Count - 1
                    ' Each affected CD gets its title scan count recomputed. When the CD form is
                    ' loaded, its selection is cleared and its cache for that CD is reset.
                    DB.AnzahlTitelscans_Neu_Setzen(arrCDIDsZuAktualisieren(ii), False)
                    'alle geladenen Listenansichten aktualisieren
                    If Loaded_CDs = True Then
                        frm_CDs.Lvw_CDs.SelectedItems.Clear()
                        frm_CDs.Cache_von_CD_Zuruecksetzen(arrCDIDsZuAktualisieren(ii), True, True, False)
                    End If
                Next

                ' The loop bound is fixed when the loop starts, so after removals i can go past
                ' the current row count; the check on the next line skips those indexes. The i -=
                ' 1 makes the row that moved into position i get checked. For example, if rows 1
                ' and 2 are selected, removing row 1 brings the old row 2 back to index 1.
                For i As Integer = 1 To .Rows.Count - 1 'Selektierte Zeilen aus grid entfernen
                    If i > 0 And i < .Rows.Count Then
                        If .Rows(i).Selected = True Then
                            .Rows.Remove(i)
                            i -= 1
                        End If
                    End If
                Next

                .EndUpdate() 'Zeichnen starten.

            End With

            ' The UI is restored only if the progress panel was shown, which happened only for ten
            ' or more rows. The ID3 panel is expanded at the end regardless of its earlier state.
            If Panel_VieleLoeschen.Visible Then
                Panel_VieleLoeschen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_MusikHinzu.Enabled = True
                RibbonBar_Ansicht.Enabled = True
                RibbonBar_DoppelteTitel.Enabled = True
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
                ' In a flat view every row after the header is a track. When the first data row is
                ' a group node, only non-node rows are counted; for example, 3 groups with 10
                ' tracks give 14 rows and a label of 10.
                If .Rows.Count > 1 Then
                    If .Rows(1).IsNode = False Then
                        lbl_Info1.Text = Format$(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                    Else
                        Dim Ausgabe2 As Integer = 0
                        For j As Integer = 1 To .Rows.Count - 1
                            If .Rows(j).IsNode = False Then Ausgabe2 += 1
                        Next
                        lbl_Info1.Text = Format$(Ausgabe2, "##############0") & " " & LangTxt(1920)
                    End If
                Else
                    lbl_Info1.Text = LangTxt(1921)
                End If
            End With

            Cursor = Cursors.Default
            istLoeschvorgang = False

            If CUsettings.NoCompleteSound = False Then
                ' WaitToComplete blocks the UI thread until the completion sound has finished.
                My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
            End If
        End If

        ' This runs outside the confirmation branch, so any pending iTunes change, including one
        ' flagged before this call, is written here.
        If iTunesData.NeedUpdate = True Then WP.iTunesDB_aktualisieren_und_speichern()

        ' The cell images and the edit flag are refreshed even when the user answered No.
        checkCellImages()
        GridIsEditieren = False
    End Sub

#End Region

    ''' <summary>
    ''' The grid is refilled only when the sort dialog returns OK. The dialog is disposed in every
    ''' case, and any error while disposing is ignored.
    ''' </summary>
    Private Sub btn_SortErweitert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SortErweitert.Click
        Dim sDialog As Form = New frm_SortErweitert
        If sDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FillGrid()
        End If
        Try
            sDialog.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
