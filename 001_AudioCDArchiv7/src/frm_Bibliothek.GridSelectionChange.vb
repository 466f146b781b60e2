' Refreshes the library form whenever the selection in Grid1 changes, so that the buttons, labels,
' lyric panel, cover and tag panel match the selected rows. GridSelectionChange first builds a
' signature from the selection count and range and does nothing unless it differs from
' GridSelectionSignatur and the form is loaded, not filling the grid, not closing and not told to
' ignore selection changes. For a single data row it reads the file path, type, rating, duration,
' lyric data, artist, title and album from the cells and their user data, and hands the path and
' icon data to LadeCoverPic. Button availability then depends on whether zero, one or several rows
' are selected, and FillTagPanel runs last while isChangingRow is still set.
Imports System.Resources
Imports System
Imports System.Data
Imports C1.Win.C1FlexGrid
Imports System.Data.Odbc
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.IO.Stream
Imports Microsoft.Win32
Imports System.Security
Imports AudioDjStudio
Imports WMPLib
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports WIA
Imports VmDetectLibrary
Imports DevComponents.Editors

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    Private Sub GridSelectionChange()
        Dim nkl As String
        Dim SelRowCount As Integer
        Dim SelRow1 As Integer
        Dim SelRow2 As Integer
        Dim curRow As Integer
        Dim u As Integer


        nkl = ""
        SelRowCount = 0
        SelRow1 = 0
        SelRow2 = 0
        ' Each grid read sits in its own Try so that a failure leaves that value at 0 and the
        ' signature can still be built.
        Try
            SelRowCount = Grid1.Rows.Selected.Count
        Catch ex As Exception
        End Try
        Try
            SelRow1 = Grid1.Selection.r1
        Catch ex As Exception
        End Try
        Try
            SelRow2 = Grid1.Selection.r2
        Catch ex As Exception
        End Try

        ' Three 12-digit zero-padded numbers are concatenated into a fixed-width key, so one
        ' selected row with r1 = r2 = 5 gives "000000000001000000000005000000000005"; an unchanged
        ' key skips the whole refresh.
        nkl = Format(SelRowCount, "000000000000")
        nkl = nkl & Format(SelRow1, "000000000000")
        nkl = nkl & Format(SelRow2, "000000000000")

        If LoadComplete = True And isFillGrid = False And isOnClosing = False And ignoreGridSelChange = False And nkl <> GridSelectionSignatur Then
            GridSelectionSignatur = nkl

            ' Controls are reset to a disabled or empty state first and only re-enabled further
            ' down when the selection supports them.
            btn_Kaufen.Enabled = False

            ' isChangingRow stays True for the whole refresh and is cleared only after
            ' FillTagPanel at the end.
            isChangingRow = True
            lbl_OrdnerInfo.Text = ""
            ' Lyric editing is switched off here and turned back on only after a data row's lyric
            ' fields have been loaded completely.
            AllowLyricChanges = False
            Panel_LyricEdit2.Enabled = False

            img_Info1_MedImage.Image = My.Resources.Kein_Cover_110

            ' The ID3 tag panel is usable with any selection, and it is collapsed when nothing is
            ' selected so it does not stay open while disabled.
            ExpandablePanel_ID3Tag.Enabled = (Grid1.Rows.Selected.Count > 0)
            If ExpandablePanel_ID3Tag.Enabled = False And ExpandablePanel_ID3Tag.Expanded = True Then
                ExpandablePanel_ID3Tag.Expanded = False
            End If

            ' The detail view is filled only for exactly one selected row; several or no rows take
            ' the Else branch that clears playback and lyric.
            If Grid1.Rows.Selected.Count = 1 Then
                lbl_Info2.Text = ""
                curRow = Grid1.Row
                Bib_SelectedRow = curRow

                ' Node rows are grouping rows with no file behind them, so they take the Else
                ' branch that disables playback and navigation.
                If Grid1.Rows(curRow).IsNode = False Then

                    ' Playback on player 0 is stopped when its status is 1 or 2 and
                    ' DoNothingOnRowColChange is not set.
                    If (AudioDjStudio1.GetPlayerStatus(0) = 1 Or AudioDjStudio1.GetPlayerStatus(0) = 2) And DoNothingOnRowColChange = False Then
                        btn_Stopp_Click(Nothing, Nothing)
                    End If

                    u = getColNoFromName("WIF")
                    ' The WIF column's user data holds the file path; when it is empty the row
                    ' gets no play data at all.
                    If Grid1.GetUserData(curRow, u) <> "" Then


                        ' The WINICON cell shows a format icon picked from the TYP column when the
                        ' file exists; unknown types fall back to the MP3 icon, and a missing file
                        ' gets the broken-link icon.
                        If File.Exists(CStr(Grid1.GetUserData(curRow, u))) = True Then
                            Select Case Grid1.GetData(curRow, getColNoFromName("TYP"))
                                Case "wma"
                                    Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.Windows_Media_Player_16)
                                Case "aac", "mp4", "m4a"
                                    Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.iTunes_16)
                                Case "ogg", "flac"
                                    Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.Ogg_16)
                                Case Else
                                    Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.MP3_Datei_16)
                            End Select
                        Else
                            Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.BrokenLink_16)
                        End If

                        lbl_OrdnerInfo.Text = GBFF.FolderNameFromFilename(Grid1.GetUserData(curRow, u))

                        Try
                            ' The WERTUNG value is turned into a number and used as an index into
                            ' imgW; a bad value is swallowed and leaves the previous image.
                            btn_BewertPopup2.Image = imgW(Val(Grid1.GetData(curRow, getColNoFromName("WERTUNG"))))
                        Catch ex As Exception

                        End Try

                        If File.Exists(Grid1.GetUserData(curRow, u)) = True Then
                            ' The play tag is "path|row|duration", with the row formatted by digit
                            ' placeholders and no padding, and it is copied into Tag_PlayBt so
                            ' both hold the same value.
                            btn_Play.Tag = Grid1.GetUserData(curRow, u) + "|" + Format(curRow, "############") + "|" + Grid1.GetUserData(curRow, getColNoFromName("DAUER"))
                            Tag_PlayBt = CStr(btn_Play.Tag)
                            btn_Play.Enabled = True
                        Else
                            btn_Play.Tag = ""
                            Tag_PlayBt = CStr(btn_Play.Tag)
                            btn_Play.Enabled = False
                        End If
                    Else
                        btn_Play.Tag = ""
                        Tag_PlayBt = CStr(btn_Play.Tag)
                        btn_Play.Enabled = False
                    End If

                    ' checkPrevNextEnablen is given the current row to decide the previous/next
                    ' navigation state.
                    checkPrevNextEnablen(curRow)

                    ' Lyric data is loaded only for rows above 0 and within the row count, and
                    ' only when a LYRIC column exists (getColNoFromName returns -1 otherwise).
                    If curRow > 0 And curRow < Grid1.Rows.Count Then
                        u = getColNoFromName("LYRIC")
                        If u <> -1 Then
                            Try
                                ' Resetting the scroll position may throw, so it is wrapped and
                                ' ignored.
                                Panel_Info1_Lyric.VerticalScroll.Value = 0
                            Catch ex As Exception

                            End Try
                            txt_Lyric.Text = Grid1.GetData(curRow, u)
                            txt_Lyric.Tag = Grid1.GetUserData(curRow, u)
                            Tag_Lyric = CStr(txt_Lyric.Tag)
                            Dim AFD() As String = Nothing
                            ' The lyric user data is split on "|": field 0 is the scroll start in
                            ' milliseconds and field 1 a flag, so "15000|1" gives LyricStartScroll
                            ' 15000, a checked box and 15 in the seconds field.
                            AFD = Split(CStr(txt_Lyric.Tag), "|")
                            LyricStartScroll = Val(AFD(0))

                            ' Val yields a number that is compared with False, so 0 gives an
                            ' unchecked box and any other number a checked one.
                            If Val(AFD(1)) = False Then
                                chk_ScrollThisLyric.Checked = False
                            Else
                                chk_ScrollThisLyric.Checked = True
                            End If

                            num_Info1_StartScroll.Value = Val(AFD(0)) / 1000

                            Dim iA As Integer
                            Dim iB As Integer
                            iA = getColNoFromName("INTERPRET")
                            iB = getColNoFromName("TITEL")
                            If iA > -1 And iB > -1 Then
                                Dim tmpAlbum As String
                                tmpAlbum = Grid1.GetData(curRow, getColNoFromName("ALBUM"))
                                ' The buy tag is "artist¦album", and the button is enabled only
                                ' when both parts are non-empty and an internet connection is
                                ' reported.
                                btn_Kaufen.Tag = Grid1.GetUserData(curRow, iA) + "¦" + tmpAlbum
                                If Not tmpAlbum = "" And Grid1.GetUserData(curRow, iA) <> "" Then
                                    btn_Kaufen.Enabled = isConnected_To_Internet
                                End If

                                ' The Tag keeps the raw text while the displayed text doubles each
                                ' "&" so the label shows it literally instead of treating it as a
                                ' mnemonic marker.
                                lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(curRow, iA) + " - <b>" + Grid1.GetData(curRow, iB) + "</b>"
                                lbl_Info1_PlayTitle.Text = Replace(Grid1.GetUserData(curRow, iA), "&", "&&") & " - <b>" & Replace(Grid1.GetData(curRow, iB), "&", "&&") & "</b>"
                            End If

                            iA = getColNoFromName("WIF")
                            iB = getColNoFromName("WINICON")
                            ' LadeCoverPic gets the file path and the WINICON user data of the row
                            ' to load its cover.
                            LadeCoverPic(Grid1.GetUserData(curRow, iA), Grid1.GetUserData(curRow, iB))

                            Panel_LyricEdit2.Enabled = True
                            AllowLyricChanges = True
                        End If
                    End If
                Else
                    btn_Play.Tag = ""
                    Tag_PlayBt = CStr(btn_Play.Tag)
                    btn_Play.Enabled = False
                    btn_Next.Enabled = False
                    btn_Prev.Enabled = False
                    txt_Lyric.Text = ""
                End If
            Else
                If Grid1.Rows.Selected.Count = 0 Then
                    lbl_Info2.Text = ""
                Else
                    ' The label shows ", " followed by the selected count and the text
                    ' LangTxt(1937); with no selection it is emptied.
                    lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                End If


                btn_Play.Tag = ""
                Tag_PlayBt = CStr(btn_Play.Tag)
                btn_Play.Enabled = False
                btn_Next.Enabled = False
                btn_Prev.Enabled = False
                txt_Lyric.Text = ""

            End If


            ' These buttons are disabled for every selection and re-enabled below only in the
            ' single-row case.
            btn_TitelvorschlagOnline.Enabled = False

            btn_SortIndex.Text = LangTxt(1938)
            btn_SortIndex.Enabled = False
            btn_SortIndex.Tag = ""
            btn_KlingeltonEditor.Enabled = False

            ' Button availability depends on the number of selected rows: none disables
            ' everything, one enables per-row actions, and several enable the batch actions.
            Select Case Grid1.Rows.Selected.Count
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
                    btn_Farbmarkierung.Enabled = False
                    mnu_Kopien.Enabled = False
                    btn_LautstaerkeAnpassen.Enabled = False
                    btn_Hoerprobe.Enabled = False

                Case 1
                    ' Row 0 is not treated as a usable row, so a single selection on it disables
                    ' the same buttons as an empty selection.
                    If Grid1.Row > 0 Then
                        btn_Hoerprobe.Enabled = True
                        btn_LautstaerkeAnpassen.Enabled = True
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
                        ' The iTunes and WMP copy buttons need both the availability flag and a
                        ' user setting that does not disable them.
                        btn_Kopieren_iTunes.Enabled = (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) '11.01.2021 auch Button deakt.
                        btn_Kopieren_WMP.Enabled = (avail_WMP = True And CUsettings.deaktivieren_WMP = False)
                        ' The file-search button is offered only when the row's file path does not
                        ' exist on disk.
                        btn_Dateisuchen.Enabled = Not File.Exists(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
                        btn_ResetPlaycount.Enabled = True


                        Dim tmpArtist As String = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET"))
                        Dim tmpTitle As String = Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))


                        BigTextEditArtistTitle = tmpArtist & " - " & tmpTitle

                        ' Sorting by artist needs a non-blank artist; the artist is put in the
                        ' button text with "&" doubled and kept raw in the Tag.
                        If Trim(tmpArtist) <> "" Then
                            btn_SortIndex.Text = LangTxt(1939) & " <b>" & Replace(tmpArtist, "&", "&&") & "</b> " & LangTxt(1940)
                            btn_SortIndex.Tag = tmpArtist
                            btn_SortIndex.Enabled = True
                        End If

                        ' The online title suggestion needs at least artist or title, while the
                        ' preview below needs both.
                        If Not Trim(tmpArtist) = "" Or Not Trim(tmpTitle) = "" Then
                            btn_TitelvorschlagOnline.Enabled = isConnected_To_Internet
                            Dim colWIF As Integer = getColNoFromName("WIF")
                            Dim colDauer As Integer = getColNoFromName("DAUER")
                            ' The tag is "path¦icon¦title¦seconds"; the duration in milliseconds
                            ' is divided by 1000 and rounded by CInt, so 245600 becomes 246, and
                            ' any comma is turned into a dot so the separator does not depend on
                            ' the culture.
                            btn_TitelvorschlagOnline.Tag = Grid1.GetUserData(Grid1.Row, colWIF) + "¦" + Grid1.GetUserData(Grid1.Row, getColNoFromName("WINICON")) + "¦" + tmpTitle + "¦" + Replace(Format(CInt(Val(Grid1.GetUserData(Grid1.Row, colDauer)) / 1000), "##################.##"), ",", ".")
                        End If


                        Dim EnableHP As Boolean = False
                        Hoerprobe_Artist = ""
                        Hoerprobe_Title = ""

                        ' Hoerprobe_Artist and Hoerprobe_Title are cleared first so they never
                        ' keep values from an earlier row when either part is empty.
                        If tmpArtist <> "" And tmpTitle <> "" Then
                            EnableHP = True
                            Hoerprobe_Artist = tmpArtist
                            Hoerprobe_Title = tmpTitle
                        End If

                        btn_Hoerprobe.Enabled = EnableHP

                        btn_Farbmarkierung.Enabled = True
                        mnu_Kopien.Enabled = True
                    Else
                        btn_LautstaerkeAnpassen.Enabled = False
                        mnu_Kopien.Enabled = False
                        btn_Farbmarkierung.Enabled = False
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
                        btn_Hoerprobe.Enabled = False
                    End If

                ' With several rows, per-row actions such as file search and preview stay
                ' disabled, and the rating image is reset to imgW(0).
                Case Else
                    btn_LautstaerkeAnpassen.Enabled = True
                    mnu_Kopien.Enabled = True
                    btn_Farbmarkierung.Enabled = True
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
                    btn_Kopieren_iTunes.Enabled = (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) '11.01.2021 auch Button deakt.
                    btn_Kopieren_WMP.Enabled = (avail_WMP = True And CUsettings.deaktivieren_WMP = False)
                    ' Only this branch also shows or hides the iTunes and WMP copy buttons, using
                    ' the same conditions as their enabled state.
                    btn_Kopieren_iTunes.Visible = (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) '11.01.2021 auch Button deakt.
                    btn_Kopieren_WMP.Visible = (avail_WMP = True And CUsettings.deaktivieren_WMP = False)

                    btn_Dateisuchen.Enabled = False

                    btn_ResetPlaycount.Enabled = True
                    btn_Hoerprobe.Enabled = False
            End Select

            ' A grid with at most one row is treated as holding no data rows, so the bulk lyric,
            ' BPM and select-all actions are disabled.
            If Grid1.Rows.Count <= 1 Then
                btn_AlleFehlendenLyricsLaden.Enabled = False
                btn_FehlendeBPM.Enabled = False
                btn_Sel_All.Enabled = False
            Else
                btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
                btn_FehlendeBPM.Enabled = True
                btn_Sel_All.Enabled = True
            End If


            ' FillTagPanel runs after the button states are set and before isChangingRow is
            ' cleared.
            FillTagPanel()


            isChangingRow = False
            RibbonBar_Ansicht.Enabled = Grid1.Rows.Count > 1

        End If

    End Sub

End Class
