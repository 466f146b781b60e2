' Keeps the jukebox form's buttons, labels and cached tag strings in step with the selection in
' the two flex grids, Grid1 and Grid2. For each grid it builds a text signature from the selected
' row count and the selection range. The full update runs only when the signature of the active
' grid has changed, and no fill, close or reentrant guard is set. The active grid is Grid2 when
' isGrid2selected is set, otherwise Grid1. That update sets the action buttons by selected count,
' builds Tag strings for the buy, play and online-title buttons, sets Grid2's file-type icon and
' then calls FillTagPanel. After that, on every call made once loading is complete, it sets the
' playlist add, remove and move buttons from both grids and restores ignoreGridSelChange to its
' value on entry.
Imports AudioDjStudio
Imports C1.Win.C1FlexGrid
Imports C1.C1Report
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Management
Imports Microsoft.VisualBasic


Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Grid Selection event"

    ''' <summary>
    ''' Meant to be called on each selection change. It is cheap when nothing relevant changed,
    ''' because the signature comparison skips the full update.
    ''' </summary>
    Private Sub GridSelectionChange()

        ' Until LoadComplete is set nothing is touched, not even the playlist buttons at the end,
        ' so the later LoadComplete test is always true when reached.
        If LoadComplete = False Then
            Exit Sub
        End If

        Dim GS As C1.Win.C1FlexGrid.C1FlexGrid

        ' The entry value of the reentrancy flag is kept and put back at the end instead of
        ' clearing it, so a nested call made during an outer update does not drop the outer call's
        ' guard.
        Dim oldselsig As Boolean = ignoreGridSelChange
        Dim neuSelSig As String = ""
        Dim SelRowCount1 As Integer = 0
        Dim SelR1_1, SelR2_1 As Integer

        Dim SelR1_2 As Integer = 0
        Dim SelR2_2 As Integer = 0
        Dim neuSelSig1 As String = ""
        Dim SelRowCount2 As Integer = 0

        SelR1_1 = 0
        SelR2_1 = 0
        ' Each read has its own Try so that a read that throws leaves only that value at 0 and the
        ' remaining values are still collected.
        Try
            SelRowCount1 = Grid1.Rows.Selected.Count
        Catch ex As Exception
        End Try
        Try
            SelR1_1 = Grid1.Selection.r1
        Catch ex As Exception
        End Try
        Try
            SelR2_1 = Grid1.Selection.r2
        Catch ex As Exception
        End Try
        ' The signature is three 12-digit zero-padded numbers joined together: one selected row
        ' spanning rows 5 to 5 gives "000000000001" & "000000000005" & "000000000005".
        neuSelSig = Format(SelRowCount1, "000000000000")
        neuSelSig = neuSelSig & Format(SelR1_1, "000000000000")
        neuSelSig = neuSelSig & Format(SelR2_1, "000000000000")


        SelR1_2 = 0
        SelR2_2 = 0
        Try
            SelRowCount2 = Grid2.Rows.Selected.Count
        Catch ex As Exception
        End Try
        Try
            SelR1_2 = Grid2.Selection.r1
        Catch ex As Exception
        End Try
        Try
            SelR2_2 = Grid2.Selection.r2
        Catch ex As Exception
        End Try

        neuSelSig1 = Format(SelRowCount2, "000000000000")
        neuSelSig1 = neuSelSig1 & Format(SelR1_2, "000000000000")
        neuSelSig1 = neuSelSig1 & Format(SelR2_2, "000000000000")

        ' GS is the grid the user is working in, and every count-based button decision below is
        ' made on it.
        GS = Grid1
        If isGrid2selected = True Then
            GS = Grid2
        End If


        If LoadComplete = True Then
            If isFillGrid = False Then
                If isOnClosing = False Then
                    If ignoreGridSelChange = False Then
                        ' Only the active grid's signature is compared, so a change confined to
                        ' the inactive grid does not trigger the full update.
                        If (neuSelSig <> GridSelectionSignatur1 And isGrid2selected = False) _
                            Or (neuSelSig1 <> GridSelectionSignatur2 And isGrid2selected = True) Then


                            ' While this flag is True, any nested call skips this whole block and
                            ' only refreshes the playlist buttons.
                            ignoreGridSelChange = True

                            ' Both stored signatures are refreshed, not just the active one, so
                            ' switching the active grid later compares against the state recorded
                            ' here.
                            GridSelectionSignatur1 = neuSelSig
                            GridSelectionSignatur2 = neuSelSig1

                            ' The buy button starts disabled and is re-enabled below only for a
                            ' data row that has both album text and artist user data, and only
                            ' while connected.
                            btn_Kaufen.Enabled = False
                            isChangingRow = True
                            lbl_OrdnerInfo2.Text = ""
                            Dim iRow As Integer = GS.Row
                            ' Row 0 is never treated as a data row, here or anywhere else in this
                            ' method.
                            If iRow > 0 And iRow < GS.Rows.Count Then
                                Dim colPosArtist As Integer
                                Dim colPosTitle As Integer
                                colPosArtist = getColNoFromName("INTERPRET", isGrid2selected)
                                colPosTitle = getColNoFromName("TITEL", isGrid2selected)
                                If colPosArtist > -1 And colPosTitle > -1 Then
                                    Dim sAlbum As String = GS.GetData(iRow, getColNoFromName("ALBUM", isGrid2selected))
                                    ' Buy tag format is "artist¦album", where the artist comes
                                    ' from the INTERPRET cell's user data rather than its
                                    ' displayed text.
                                    btn_Kaufen.Tag = GS.GetUserData(iRow, colPosArtist) + "¦" + sAlbum
                                    If sAlbum <> "" And GS.GetUserData(iRow, colPosArtist) <> "" Then
                                        btn_Kaufen.Enabled = isConnected_To_Internet
                                    End If
                                End If
                            End If

                            ' The WIF column index is always taken from Grid2's column layout (the
                            ' True argument), even where it is later used with GS.
                            Dim colpos_WIF As Integer = getColNoFromName("WIF", True)
                            ' The single-track branch runs only when Grid2 is active with exactly
                            ' one selected row that is a real data row.
                            If Grid2.Rows.Selected.Count = 1 And Grid2.Row > 0 And Grid2.Row < Grid2.Rows.Count And colpos_WIF > -1 _
                                And isGrid2selected = True Then
                                'IST GRID2!!!!!
                                lbl_Info4.Text = ""
                                Dim i_Row As Integer = Grid2.Row
                                Bib_SelectedRow = i_Row
                                ' Outline node rows get no icon, label, play tag or prev/next
                                ' update.
                                If Grid2.Rows(i_Row).IsNode = False Then
                                    ' The WIF cell's user data is treated as a file path; when it
                                    ' is empty, play is disabled.
                                    If Grid2.GetUserData(i_Row, colpos_WIF) <> "" Then
                                        If File.Exists(Grid2.GetUserData(i_Row, colpos_WIF)) = True Then
                                            ' The icon is chosen by the TYP text. Any type not
                                            ' listed, mp3 included, gets the MP3 icon, and a path
                                            ' that does not exist gets the broken-link icon
                                            ' instead.
                                            Select Case Grid2.GetData(i_Row, getColNoFromName("TYP", True))
                                                Case Is = "wma"
                                                    Grid2.SetCellImage(i_Row, getColNoFromName("WINICON", True), My.Resources.Windows_Media_Player_16)
                                                Case Is = "aac", "mp4", "m4a"
                                                    Grid2.SetCellImage(i_Row, getColNoFromName("WINICON", True), My.Resources.iTunes_16)
                                                Case Is = "ogg", "flac"
                                                    Grid2.SetCellImage(i_Row, getColNoFromName("WINICON", True), My.Resources.Ogg_16)
                                                Case Else
                                                    Grid2.SetCellImage(i_Row, getColNoFromName("WINICON", True), My.Resources.MP3_Datei_16)
                                            End Select
                                        Else
                                            Grid2.SetCellImage(i_Row, getColNoFromName("WINICON", True), My.Resources.BrokenLink_16)
                                        End If
                                        lbl_OrdnerInfo2.Text = GBFF.FolderNameFromFilename(Grid2.GetUserData(i_Row, colpos_WIF))
                                        Try
                                            ' Val of the WERTUNG text indexes imgW, so non-numeric
                                            ' text gives imgW(0). An index that throws is
                                            ' swallowed and leaves the previous image.
                                            btn_BewertPopup2.Image = imgW(Val(Grid2.GetData(i_Row, getColNoFromName("WERTUNG", True))))
                                        Catch ex3 As Exception
                                        End Try

                                        If File.Exists(Grid2.GetUserData(i_Row, colpos_WIF)) = True Then
                                            ' Play tag format is "path|row|duration", for example
                                            ' a file on row 12 gives "…\song.mp3|12|" followed by
                                            ' the DAUER user data. Tag_PlayBt keeps the same
                                            ' string.
                                            btn_Play.Tag = Grid2.GetUserData(i_Row, colpos_WIF) + "|" + Format(i_Row, "############") + "|" + Grid2.GetUserData(i_Row, getColNoFromName("DAUER", True))
                                            Tag_PlayBt = btn_Play.Tag
                                            btn_Play.Enabled = True
                                        Else
                                            btn_Play.Tag = ""
                                            Tag_PlayBt = btn_Play.Tag
                                            btn_Play.Enabled = False
                                        End If
                                    Else
                                        btn_Play.Tag = ""
                                        Tag_PlayBt = btn_Play.Tag
                                        btn_Play.Enabled = False
                                    End If
                                    ' The selected row index is handed to checkPrevNextEnablen.
                                    checkPrevNextEnablen(i_Row)
                                End If
                            Else
                                ' This branch covers Grid1 being active as well as Grid2 with zero
                                ' or several selected rows. For 3 selected Grid2 rows the label
                                ' reads ", 3 " followed by language text 1937.
                                If Grid2.Rows.Selected.Count = 0 Then
                                    lbl_Info4.Text = ""
                                Else
                                    lbl_Info4.Text = ", " & Format(Grid2.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                                End If

                                ' Play, next, previous and the lyric box are cleared only when
                                ' Grid2 is active; a Grid1 selection leaves them as they were.
                                If isGrid2selected = True Then
                                    btn_Play.Tag = ""
                                    Tag_PlayBt = btn_Play.Tag
                                    btn_Play.Enabled = False
                                    btn_Next.Enabled = False
                                    btn_Prev.Enabled = False
                                    txt_Lyric.Text = ""
                                End If
                            End If

                            ' These defaults are set before the Select, so Case 0 and Case Else
                            ' leave them disabled. Only Case 1 with a data row can turn any of
                            ' them back on.
                            btn_TitelvorschlagOnline.Enabled = False
                            btn_SortIndex.Text = LangTxt(1938)
                            btn_SortIndex.Enabled = False
                            btn_SortIndex.Tag = ""

                            btn_KlingeltonEditor.Enabled = False
                            btn_Hoerprobe.Enabled = False

                            ' The branch is chosen by how many rows are selected in the active
                            ' grid: 0, exactly 1, or more.
                            Select Case GS.Rows.Selected.Count
                                Case 0
                                    btn_BewertPopup.Enabled = False
                                    btn_LyricNeuLaden.Enabled = False
                                    btn_MusikdateienLoeschen.Enabled = False
                                    btn_RemoveMusikDateien.Enabled = False
                                    btn_TagKorrektur.Enabled = False
                                    btn_KonvertDateien.Enabled = False
                                    btn_BewertPopup2.Image = imgW(0)
                                    btn_BewertPopup2.Enabled = False
                                    btn_Kopieren_CD.Enabled = False
                                    btn_Kopieren_Export.Enabled = False
                                    btn_Kopieren_Geraet.Enabled = False
                                    btn_Kopieren_iTunes.Enabled = False
                                    btn_Kopieren_WMP.Enabled = False
                                    btn_Dateisuchen.Enabled = False
                                    btn_ResetPlaycount.Enabled = False

                                Case 1

                                    ' Exactly one selected row still needs a data row and a found
                                    ' WIF column; otherwise every per-file action is disabled.
                                    If GS.Row > 0 And colpos_WIF > -1 Then
                                        btn_KlingeltonEditor.Enabled = True

                                        btn_BewertPopup.Enabled = True
                                        btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                                        btn_MusikdateienLoeschen.Enabled = True
                                        btn_RemoveMusikDateien.Enabled = True
                                        btn_TagKorrektur.Enabled = True
                                        btn_KonvertDateien.Enabled = True
                                        btn_BewertPopup2.Enabled = True
                                        btn_Kopieren_CD.Enabled = True
                                        btn_Kopieren_Export.Enabled = True
                                        btn_Kopieren_Geraet.Enabled = True
                                        ' The iTunes and WMP copy buttons are both enabled and
                                        ' shown only when the player is available and not switched
                                        ' off in the user settings.
                                        btn_Kopieren_iTunes.Enabled = (avail_iTunes And Not CUsettings.deaktivieren_iTunes)
                                        btn_Kopieren_WMP.Enabled = (avail_WMP And Not CUsettings.deaktivieren_WMP)
                                        btn_Kopieren_iTunes.Visible = (avail_iTunes And Not CUsettings.deaktivieren_iTunes)
                                        btn_Kopieren_WMP.Visible = (avail_WMP And Not CUsettings.deaktivieren_WMP)
                                        ' File search is offered only when the stored path no
                                        ' longer exists on disk.
                                        btn_Dateisuchen.Enabled = Not File.Exists(GS.GetUserData(GS.Row, colpos_WIF))
                                        btn_ResetPlaycount.Enabled = True

                                        Dim ArtistName As String = GS.GetUserData(GS.Row, getColNoFromName("INTERPRET", isGrid2selected))
                                        Dim TitleName As String = GS.GetData(GS.Row, getColNoFromName("TITEL", isGrid2selected))
                                        BigTextEditArtistTitle = ArtistName & " - " & TitleName
                                        If Trim(ArtistName) <> "" Then
                                            ' Each & in the artist name is doubled, the usual
                                            ' WinForms escape for a literal ampersand in button
                                            ' text. The name is bolded with <b> markup between
                                            ' language texts 1939 and 1940, and the raw name goes
                                            ' into the Tag.
                                            btn_SortIndex.Text = LangTxt(1939) & " <b>" & Replace(ArtistName, "&", "&&") & "</b> " & LangTxt(1940)
                                            btn_SortIndex.Tag = ArtistName
                                            btn_SortIndex.Enabled = True
                                        End If
                                        ' The online title button needs at least one of artist or
                                        ' title to be non-blank after trimming.
                                        If Trim(ArtistName) <> "" Or Trim(TitleName) <> "" Then
                                            btn_TitelvorschlagOnline.Enabled = isConnected_To_Internet
                                            Dim iFileCol As Integer = getColNoFromName("WIF", isGrid2selected)
                                            Dim i_Dauer As Integer = getColNoFromName("DAUER", isGrid2selected)
                                            ' Tag format is "file¦icon data¦title¦duration". For
                                            ' example, DAUER user data 215400 becomes Val/1000 =
                                            ' 215.4, then CInt gives 215, which is formatted with
                                            ' any comma swapped for a dot so the separator does
                                            ' not depend on culture.
                                            btn_TitelvorschlagOnline.Tag = GS.GetUserData(GS.Row, iFileCol) + "¦" + GS.GetUserData(GS.Row, getColNoFromName("WINICON", isGrid2selected)) + "¦" + TitleName + "¦" + Replace(Format(CInt(Val(GS.GetUserData(GS.Row, i_Dauer)) / 1000), "##################.##"), ",", ".")
                                        End If

                                        Dim hoerprobeAvail As Boolean = False
                                        Hoerprobe_Artist = ""
                                        Hoerprobe_Title = ""
                                        ' A preview needs both artist and title, compared without
                                        ' trimming, unlike the checks above.
                                        If ArtistName <> "" And TitleName <> "" Then
                                            hoerprobeAvail = True
                                            Hoerprobe_Artist = ArtistName
                                            Hoerprobe_Title = TitleName
                                        End If

                                        btn_Hoerprobe.Enabled = hoerprobeAvail


                                    Else
                                        btn_BewertPopup.Enabled = False
                                        btn_LyricNeuLaden.Enabled = False
                                        btn_MusikdateienLoeschen.Enabled = False
                                        btn_RemoveMusikDateien.Enabled = False
                                        btn_TagKorrektur.Enabled = False
                                        btn_KonvertDateien.Enabled = False
                                        btn_BewertPopup2.Enabled = False
                                        btn_Kopieren_CD.Enabled = False
                                        btn_Kopieren_Export.Enabled = False
                                        btn_Kopieren_Geraet.Enabled = False
                                        btn_Kopieren_iTunes.Enabled = False
                                        btn_Kopieren_WMP.Enabled = False
                                        btn_Dateisuchen.Enabled = False
                                        btn_ResetPlaycount.Enabled = False

                                    End If

                                ' With several rows selected, the bulk actions are enabled and the
                                ' rating image is reset. File search stays off, and the ringtone,
                                ' preview, sort-index and online-title buttons keep their disabled
                                ' defaults.
                                Case Else
                                    btn_BewertPopup2.Image = imgW(0)
                                    btn_KonvertDateien.Enabled = True
                                    btn_BewertPopup.Enabled = True
                                    btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                                    btn_MusikdateienLoeschen.Enabled = True
                                    btn_RemoveMusikDateien.Enabled = True
                                    btn_TagKorrektur.Enabled = True
                                    btn_BewertPopup2.Enabled = True
                                    btn_Kopieren_CD.Enabled = True
                                    btn_Kopieren_Export.Enabled = True
                                    btn_Kopieren_Geraet.Enabled = True
                                    btn_Kopieren_iTunes.Enabled = (avail_iTunes And Not CUsettings.deaktivieren_iTunes)
                                    btn_Kopieren_WMP.Enabled = (avail_WMP And Not CUsettings.deaktivieren_WMP)
                                    btn_Kopieren_iTunes.Visible = (avail_iTunes And Not CUsettings.deaktivieren_iTunes)
                                    btn_Kopieren_WMP.Visible = (avail_WMP And Not CUsettings.deaktivieren_WMP)
                                    btn_Dateisuchen.Enabled = False
                                    btn_ResetPlaycount.Enabled = True
                            End Select

                            ' A row count of 1 or less means only row 0 remains, so the grid holds
                            ' no data rows.
                            If GS.Rows.Count() <= 1 Then
                                btn_AlleFehlendenLyricsLaden.Enabled = False
                                btn_FehlendeBPM.Enabled = False
                                btn_Sel_All.Enabled = False
                            Else
                                btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
                                btn_FehlendeBPM.Enabled = True
                                btn_Sel_All.Enabled = True
                            End If

                            ' FillTagPanel runs while the reentrancy flag and isChangingRow are
                            ' still set, so selection events it causes skip the full update.
                            FillTagPanel()

                            isChangingRow = False
                            ' The ribbon bar is usable only while the active grid has at least one
                            ' data row.
                            RibbonBar2.Enabled = GS.Rows.Count > 1
                        End If
                    End If
                End If
            End If
        End If

        ' From here on, the code runs on every call after loading, even when the guarded block
        ' above was skipped.
        Dim iMoveDown As Boolean = False
        Dim iMoveUp As Boolean = False

        'BUTTONS Add/Remove Titel buttons
        Select Case Grid1.Rows.Selected.Count
            Case 0
                btn_AddToPlaylist.Enabled = False
            ' A single selection sitting on row 0 cannot be added to the playlist.
            Case 1
                If Grid1.Row = 0 Then
                    btn_AddToPlaylist.Enabled = False
                Else
                    btn_AddToPlaylist.Enabled = True
                End If
            Case Else
                btn_AddToPlaylist.Enabled = True
        End Select

        btn_AddAllToPlaylist.Enabled = Grid1.Rows.Count > 1


        Select Case Grid2.Rows.Selected.Count
            Case 0
                btn_RemoveFromPlaylist.Enabled = False
            Case 1
                If Grid2.Row = 0 Then
                    btn_RemoveFromPlaylist.Enabled = False
                Else
                    btn_RemoveFromPlaylist.Enabled = True
                End If
                ' Move down needs the selection to start on a data row and end before the last
                ' row. With 6 rows (data rows 1 to 5), a selection of 2 to 4 can move down, but
                ' one ending at 5 cannot.
                If Grid2.Selection.r1 > 0 And Grid2.Selection.r2 < Grid2.Rows.Count - 1 Then
                    iMoveDown = True
                End If
                ' Move up needs the selection to start below row 1, because row 1 is the first
                ' data row.
                If Grid2.Selection.r1 > 1 Then
                    iMoveUp = True
                End If
            Case Else
                btn_RemoveFromPlaylist.Enabled = True
                If Grid2.Selection.r1 > 0 And Grid2.Selection.r2 < Grid2.Rows.Count - 1 Then
                    iMoveDown = True
                End If
                If Grid2.Selection.r1 > 1 Then
                    iMoveUp = True
                End If
        End Select

        ' Saving as M3U needs at least one data row in Grid2.
        btn_SaveAsM3U.Enabled = Grid2.Rows.Count > 1
        btn_MoveUp.Enabled = iMoveUp
        btn_MoveDown.Enabled = iMoveDown
        ' Restores the entry value rather than clearing the flag, so an outer update that is still
        ' running keeps its guard.
        ignoreGridSelChange = oldselsig

    End Sub

#End Region

End Class
