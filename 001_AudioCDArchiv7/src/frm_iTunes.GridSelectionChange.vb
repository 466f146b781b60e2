' Refreshes the form whenever the C1FlexGrid track selection may have changed. GridSelectionChange
' first builds a signature from the selected row count and the selection range. It does any work
' only when that signature differs from GridSelectionSignatur and the form is loaded, not filling,
' not closing and not told to ignore the change. It then resets the info area, loads the play tag,
' lyric settings and cover for a single file row, and enables the action buttons by how many rows
' are selected. checkPrevNextEnablen stores the nearest playable neighbour rows in the Prev/Next
' tags, and the tree handler limits which nodes may be renamed.
Imports System.IO
Imports System.Web.Services.Protocols
Imports System.Drawing.Imaging
Imports System.Management
Imports Microsoft.Web.Services3
Imports C1.Win.C1FlexGrid
Imports AudioDjStudio

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the full refresh only for a selection that is new, so repeated calls with the same
    ''' selection leave every control as it is.
    ''' </summary>
    Private Sub GridSelectionChange()
        Dim sNewSig As String = ""
        Dim row1, col1, col2 As Integer
        row1 = 0 : col1 = 0 : col2 = 0
        ' Each grid read has its own Try, so one failing read leaves only that value at 0 instead
        ' of stopping the method.
        Try
            row1 = Grid1.Rows.Selected.Count
        Catch ex As Exception

        End Try
        Try
            col1 = Grid1.Selection.r1
        Catch ex As Exception

        End Try
        ' col1 and col2 take the selection's r1 and r2 values despite their names.
        Try
            col2 = Grid1.Selection.r2
        Catch ex As Exception

        End Try
        ' The three values are padded to 12 digits each and joined into one 36-character key; for
        ' example count 2 with r1 5 and r2 6 gives 000000000002000000000005000000000006.
        sNewSig = Format(row1, "000000000000")
        sNewSig &= Format(col1, "000000000000")
        sNewSig &= Format(col2, "000000000000")
        ' These flags block refreshes while the grid is loading, the form is closing or a caller
        ' has suppressed selection events; the signature is not updated then either.
        If LoadComplete And Not isFillGrid And Not isOnClosing And Not ignoreGridSelChange Then

            If Not sNewSig = GridSelectionSignatur Then
                lbl_Info2.Text = ""
                GridSelectionSignatur = sNewSig
                btn_Kaufen.Enabled = False
                ' isChangingRow stays True for the whole refresh and is set back to False only
                ' after the buttons are updated.
                isChangingRow = True

                lbl_OrdnerInfo.Text = ""
                AllowLyricChanges = False
                Panel_LyricEdit2.Enabled = False

                ' The placeholder cover is set first, so rows that never reach LadeCoverPic still
                ' show no stale cover.
                img_Info1_MedImage.Image = My.Resources.Kein_Cover_110

                ' The ID3 panel is usable only with at least one selected row; if it becomes
                ' disabled while expanded, it is also collapsed.
                ExpandablePanel_ID3Tag.Enabled = ((Grid1.Rows.Selected.Count > 0))
                If ExpandablePanel_ID3Tag.Enabled = False And ExpandablePanel_ID3Tag.Expanded = True Then
                    ExpandablePanel_ID3Tag.Expanded = False
                End If
                If Grid1.Rows.Selected.Count = 1 Then
                    lbl_Info2.Text = ""
                    ' With exactly one selected row, the grid's current row (Grid1.Row) is taken
                    ' as the row to show and is remembered in Bib_SelectedRow.
                    Dim irow As Integer = Grid1.Row
                    Bib_SelectedRow = irow

                    ' Node rows carry no file, so they fall to the branch that clears the play tag
                    ' and disables navigation.
                    If Grid1.Rows(irow).IsNode = False Then

                        ' Selecting another track stops player 0 if it is playing or paused,
                        ' unless DoNothingOnRowColChange is set.
                        If (AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Or AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PAUSED) And DoNothingOnRowColChange = False Then
                            btn_Stopp_Click(Nothing, Nothing)
                        End If
                        ' The WIF column's user data holds the file path; an empty path disables
                        ' Play.
                        Dim iColDatei As Integer = getColNoFromName("WIF")
                        If Not Grid1.GetUserData(irow, iColDatei) = "" Then

                            If File.Exists(Grid1.GetUserData(irow, iColDatei)) Then

                                ' The icon is picked from the TYP text; any type not listed, mp3
                                ' included, gets the MP3 icon, and a path that no longer exists
                                ' gets the broken-link icon.
                                Select Case Grid1.GetData(irow, getColNoFromName("TYP"))
                                    Case "wma"
                                        '--- wma
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.Windows_Media_Player_16)
                                    Case "aac", "mp4", "m4a"
                                        '--- aac, mp4, m4a
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.iTunes_16)
                                    Case "ogg", "flac"
                                        '--- ogg, flac
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.Ogg_16)
                                    Case Else
                                        '--- mp3
                                        Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.MP3_Datei_16)
                                End Select


                            Else
                                Grid1.SetCellImage(irow, getColNoFromName("WINICON"), My.Resources.BrokenLink_16)
                            End If

                            lbl_OrdnerInfo.Text = GB_Helper.GBFF.FolderNameFromFilename(Grid1.GetUserData(irow, iColDatei))

                            Try
                                ' The rating is turned into an index into imgW with Val, so
                                ' non-numeric text gives 0; an index out of range is swallowed by
                                ' the Try.
                                btn_BewertPopup2.Image = imgW(CInt(Val(Grid1.GetData(irow, getColNoFromName("WERTUNG")))))
                            Catch ex As Exception

                            End Try

                            If File.Exists(Grid1.GetUserData(irow, iColDatei)) Then
                                ' The play tag has the form path|row|duration; for example row 12
                                ' gives the path, then |12|, then the DAUER user data. Tag_PlayBt
                                ' keeps a copy.
                                btn_Play.Tag = Grid1.GetUserData(irow, iColDatei) + "|" + Format(irow, "############") + "|" + Grid1.GetUserData(irow, getColNoFromName("DAUER"))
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

                        ' Called only for a single file row; the other branches disable Prev and
                        ' Next directly.
                        checkPrevNextEnablen(irow)

                        ' Row 0 is excluded, and lyrics are loaded only when a LYRIC column is
                        ' found, -1 meaning none.
                        If irow > 0 And irow < Grid1.Rows.Count Then
                            Dim iColLyric As Integer = getColNoFromName("LYRIC")
                            If iColLyric <> -1 Then
                                Try
                                    Panel_Info1_Lyric.VerticalScroll.Value = 0
                                Catch ex As Exception

                                End Try
                                txt_Lyric.Text = Grid1.GetData(irow, iColLyric)
                                txt_Lyric.Tag = Grid1.GetUserData(irow, iColLyric)
                                Tag_Lyric = txt_Lyric.Tag

                                ' The lyric user data is read as start|flag. Without a "|", ReDim
                                ' Preserve adds an empty second element, which Val reads as 0, so
                                ' scrolling is off.
                                Dim sAr() As String = Split(txt_Lyric.Tag, "|")
                                If sAr.Length = 1 Then ReDim Preserve sAr(1)

                                ' Example: "4500|1" sets LyricStartScroll to 4500, ticks the
                                ' scroll box and shows 4.5 in the start field, since the stored
                                ' value is divided by 1000.
                                LyricStartScroll = Val(sAr(0))
                                If Val(sAr(1)) = 0 Then
                                    chk_ScrollThisLyric.Checked = False
                                Else
                                    chk_ScrollThisLyric.Checked = True
                                End If
                                num_Info1_StartScroll.Value = Val(sAr(0)) / 1000


                                Dim iColInterpret As Integer = getColNoFromName("INTERPRET")
                                Dim iColTitel As Integer = getColNoFromName("TITEL")
                                If iColInterpret > -1 And iColTitel > -1 Then
                                    Dim sxAlbum As String = Grid1.GetData(irow, getColNoFromName("ALBUM"))
                                    ' The buy tag joins artist and album with a broken bar. The
                                    ' button is enabled only when both are non-empty and an
                                    ' internet connection is flagged; otherwise it stays disabled
                                    ' from the start of the refresh.
                                    btn_Kaufen.Tag = Grid1.GetUserData(irow, iColInterpret) + "¦" + sxAlbum
                                    If sxAlbum <> "" And Grid1.GetUserData(irow, iColInterpret) <> "" Then
                                        btn_Kaufen.Enabled = isConnected_To_Internet
                                    End If
                                    ' The artist comes from the INTERPRET user data and the title
                                    ' from the displayed TITEL text, with the title wrapped in <b>
                                    ' markup.
                                    lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(irow, iColInterpret) + " - <b>" + Grid1.GetData(irow, iColTitel) + "</b>"
                                    lbl_Info1_PlayTitle.Text = Grid1.GetUserData(irow, iColInterpret) + " - <b>" + Grid1.GetData(irow, iColTitel) + "</b>"
                                End If

                                ' The two column variables are reused here for the WIF and WINICON
                                ' columns, whose user data is passed to LadeCoverPic.
                                iColInterpret = getColNoFromName("WIF")
                                iColTitel = getColNoFromName("WINICON")

                                LadeCoverPic(Grid1.GetUserData(irow, iColInterpret), Grid1.GetUserData(irow, iColTitel))

                                ' Lyric editing is turned back on only here, so row 0 and grids
                                ' without a LYRIC column keep it off.
                                Panel_LyricEdit2.Enabled = True
                                AllowLyricChanges = True

                            End If
                        End If
                    Else
                        btn_Play.Tag = ""
                        Tag_PlayBt = btn_Play.Tag
                        btn_Play.Enabled = False
                        btn_Next.Enabled = False
                        btn_Prev.Enabled = False
                        txt_Lyric.Text = ""
                    End If
                Else
                    ' For several rows the info label shows the count plus LangTxt(1937); for
                    ' example three rows give ", 3 " and that text. The final 0 in the format
                    ' keeps a count of zero visible.
                    If Grid1.Rows.Selected.Count = 0 Then
                        lbl_Info2.Text = ""
                    Else
                        lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                    End If
                    btn_Play.Tag = ""
                    Tag_PlayBt = btn_Play.Tag
                    btn_Play.Enabled = False
                    btn_Next.Enabled = False
                    btn_Prev.Enabled = False
                    txt_Lyric.Text = ""
                End If
                ' FillTagPanel runs after the row-specific state above has been set, for every
                ' selection count.
                FillTagPanel()

                Dim bPlaylistRemove As Boolean = False
                ' Removing from a playlist needs exactly one tree node whose text does not start
                ' with "<"; the Try covers a missing SelectedNode.
                If Tree1.SelectedNodes.Count = 1 Then
                    Try
                        If Not Strings.Left(Tree1.SelectedNode.Text, 1) = "<" Then
                            bPlaylistRemove = True
                        End If
                    Catch ex As Exception
                    End Try
                End If

                ' The sort-index and ringtone buttons start disabled and are re-enabled only for a
                ' single row with an artist.
                btn_SortIndex.Text = LangTxt(1938)
                btn_SortIndex.Enabled = False
                btn_SortIndex.Tag = ""

                btn_KlingeltonEditor.Enabled = False

                Select Case Grid1.Rows.Selected.Count
                    Case 0
                        btn_BewertPopup.Enabled = False
                        btn_LyricNeuLaden.Enabled = False
                        btn_MusikdateienLoeschen.Enabled = False
                        btn_RemoveMusikDateien.Enabled = False
                        btn_TagKorrektur.Enabled = False
                        btn_KonvertDateien.Enabled = False
                        btn_BewertPopup2.Enabled = False
                        btn_RemoveFromPlaylist.Enabled = False
                        btn_Dateisuchen.Enabled = False
                        btn_ResetPlaycount.Enabled = False
                        btn_Kopieren_CD.Enabled = False
                        btn_Kopieren_Export.Enabled = False
                        btn_Kopieren_Geraet.Enabled = False
                        btn_Kopieren_WMP.Enabled = False
                    Case 1
                        ' A single selection on row 0 gets the same disabled set as no selection.
                        If Grid1.Row > 0 Then
                            btn_KlingeltonEditor.Enabled = True
                            btn_BewertPopup.Enabled = True
                            btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                            btn_MusikdateienLoeschen.Enabled = True
                            btn_RemoveMusikDateien.Enabled = True
                            btn_TagKorrektur.Enabled = True
                            btn_KonvertDateien.Enabled = True
                            btn_BewertPopup2.Enabled = True
                            btn_RemoveFromPlaylist.Enabled = bPlaylistRemove
                            btn_Kopieren_CD.Enabled = True
                            btn_Kopieren_Export.Enabled = True
                            btn_Kopieren_Geraet.Enabled = True
                            ' The WMP copy button is enabled and shown only when WMP is available
                            ' and not switched off in the settings; the disabled branches change
                            ' only Enabled, not Visible.
                            btn_Kopieren_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                            btn_Kopieren_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                            Dim iColDir As Integer = getColNoFromName("ALBUM")
                            ' File search is offered only when the ALBUM column's user data reads
                            ' as 0 through Val.
                            btn_Dateisuchen.Enabled = (Val(Grid1.GetUserData(Grid1.Row, iColDir)) = 0)
                            btn_ResetPlaycount.Enabled = True

                            Dim sArtist As String = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET"))
                            Dim sTitle As String = Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))
                            BigTextEditArtistTitle = sArtist & " - " & sTitle
                            If Trim(sArtist) <> "" Then
                                ' Ampersands in the artist are doubled so the button text shows
                                ' them literally rather than as a mnemonic marker.
                                btn_SortIndex.Text = LangTxt(1939) & " <b>" & Replace(sArtist, "&", "&&") & "</b> " & LangTxt(1940)
                                btn_SortIndex.Tag = sArtist
                                btn_SortIndex.Enabled = True
                            End If

                            ' The preview button and its artist and title fields are filled only
                            ' when both values are non-empty; outside this branch btn_Hoerprobe
                            ' keeps its previous state.
                            Dim ishowHoerprobe As Boolean = False
                            Hoerprobe_Artist = ""
                            Hoerprobe_Title = ""
                            If Not sArtist = "" And Not sTitle = "" Then
                                ishowHoerprobe = True
                                Hoerprobe_Artist = sArtist
                                Hoerprobe_Title = sTitle
                            End If

                            btn_Hoerprobe.Enabled = ishowHoerprobe
                        Else
                            btn_BewertPopup.Enabled = False
                            btn_LyricNeuLaden.Enabled = False
                            btn_MusikdateienLoeschen.Enabled = False
                            btn_RemoveMusikDateien.Enabled = False
                            btn_TagKorrektur.Enabled = False
                            btn_KonvertDateien.Enabled = False
                            btn_BewertPopup2.Enabled = False
                            btn_RemoveFromPlaylist.Enabled = False
                            btn_Dateisuchen.Enabled = False
                            btn_ResetPlaycount.Enabled = False
                            btn_Kopieren_CD.Enabled = False
                            btn_Kopieren_Export.Enabled = False
                            btn_Kopieren_Geraet.Enabled = False
                            btn_Kopieren_WMP.Enabled = False
                        End If


                    ' With several rows selected, file search stays off and the ringtone editor
                    ' stays disabled from earlier; the count label is forced visible.
                    Case Else
                        btn_KonvertDateien.Enabled = True
                        btn_BewertPopup.Enabled = True
                        btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                        btn_MusikdateienLoeschen.Enabled = True
                        btn_RemoveMusikDateien.Enabled = True
                        btn_TagKorrektur.Enabled = True
                        btn_BewertPopup2.Enabled = True
                        btn_RemoveFromPlaylist.Enabled = bPlaylistRemove
                        btn_Dateisuchen.Enabled = False
                        btn_Kopieren_CD.Enabled = True
                        btn_Kopieren_Export.Enabled = True
                        btn_Kopieren_Geraet.Enabled = True
                        btn_Kopieren_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                        btn_Kopieren_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                        btn_ResetPlaycount.Enabled = True
                        lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                        lbl_Info2.Visible = True

                End Select

                isChangingRow = False
                ' Layout is recalculated once, after all button text and visibility changes.
                Bar1.RecalcLayout()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks for the nearest row before and after currRow whose WIF path exists on disk and stores
    ''' path|row in the Prev and Next tags, or an empty string if there is none; both buttons are
    ''' enabled even when their tag is empty.
    ''' </summary>
    Private Sub checkPrevNextEnablen(ByVal currRow As Integer)

        Dim sPrevData As String = ""
        Dim sNextData As String = ""
        Dim iColDatei As Integer = getColNoFromName("WIF")
        ' The backward scan stops at row 1, so row 0 is never used as a previous track.
        For i As Integer = currRow - 1 To 1 Step -1
            If Not Grid1.GetUserData(i, iColDatei) = "" Then
                If File.Exists(Grid1.GetUserData(i, iColDatei)) Then
                    sPrevData = Grid1.GetUserData(i, iColDatei) + "|" + Format(i, "############")
                    Exit For
                End If
            End If
        Next
        ' The forward scan runs to the last grid row; for example, if currRow is 4 and row 5 has a
        ' missing file, row 6 is used if its file exists.
        For i As Integer = currRow + 1 To Grid1.Rows.Count - 1
            If Not Grid1.GetUserData(i, iColDatei) = "" Then
                If File.Exists(Grid1.GetUserData(i, iColDatei)) Then
                    sNextData = Grid1.GetUserData(i, iColDatei) + "|" + Format(i, "############")
                    Exit For
                End If
            End If
        Next
        btn_Prev.Tag = sPrevData
        btn_Prev.Enabled = True
        btn_Next.Tag = sNextData
        btn_Next.Enabled = True

    End Sub

    Private Sub btn_ListeLadenAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeLadenAbbrechen.Click
        ' Clicking this button only disables it; no other state is changed here.
        btn_ListeLadenAbbrechen.Enabled = False
    End Sub

    Private Sub Tree1_BeforeCellEdit(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree1.BeforeCellEdit
        ' Editing is allowed only with exactly one node selected, and never for the nodes named
        ' ALLE, OHNE or NOTFOUND.
        If Tree1.SelectedNodes.Count = 1 Then
            If Tree1.SelectedNode.Name = "ALLE" Or Tree1.SelectedNode.Name = "OHNE" Or Tree1.SelectedNode.Name = "NOTFOUND" Then
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub
End Class
