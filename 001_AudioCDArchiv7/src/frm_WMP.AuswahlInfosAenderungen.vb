Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Members of the Windows Media Player form that its other pieces (and frmMain,
' frm_Einstellungen) call but no piece declared. Each follows its twin in a sibling form, named
' at the member, adapted to this form: its grid lists tmp_WMP, the archive's copy of the WMP
' library.
Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the localized captions, tooltips and watermarks (twin: frm_Bibliothek.setBiblioLangTexte,
    ''' with the same text numbers for the controls both forms share).
    ''' </summary>
    Public Sub setWMPLangtexte()
        ' The main form's ribbon title is set here as well, not only the controls of this form.
        frmMain.RibbonControlMain.TitleText = GB_Helper.LangTxt(1144)
        ' Each call passes two text numbers and, for some buttons, an image. The second number is
        ' shared by related buttons: 886 by play, stop, previous and next, and 873 by the four
        ' copy buttons.
        CreateSuperTooltipp(btn_Farbmarkierung2, GB_Helper.LangTxt(775), GB_Helper.LangTxt(885), My.Resources.FarbMarkierung_Orange_48)
        CreateSuperTooltipp(btn_Play_Top, GB_Helper.LangTxt(776), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Stopp_Top, GB_Helper.LangTxt(777), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_SpaltenPopup, GB_Helper.LangTxt(778), GB_Helper.LangTxt(887))
        CreateSuperTooltipp(btn_SortErweitert, GB_Helper.LangTxt(779), GB_Helper.LangTxt(888))
        CreateSuperTooltipp(btn_MusikdateienLoeschen2, GB_Helper.LangTxt(780), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_RemoveMusikDateien2, GB_Helper.LangTxt(781), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_BewertPopup2, GB_Helper.LangTxt(782), GB_Helper.LangTxt(889), My.Resources.Wertung25)
        CreateSuperTooltipp(btn_Kopieren_Export, GB_Helper.LangTxt(783), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_iTunes, GB_Helper.LangTxt(784), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_Geraet, GB_Helper.LangTxt(786), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_CD, GB_Helper.LangTxt(787), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Extras, GB_Helper.LangTxt(788), GB_Helper.LangTxt(876))
        CreateSuperTooltipp(btn_ExtrasDrucken, GB_Helper.LangTxt(789), GB_Helper.LangTxt(874))
        CreateSuperTooltipp(btn_EQ1, GB_Helper.LangTxt(790), GB_Helper.LangTxt(866), My.Resources.Screen_Equalizer_160)
        CreateSuperTooltipp(btn_LyricEditieren, GB_Helper.LangTxt(791), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Info1_JetztScrollStarten, GB_Helper.LangTxt(792), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(num_Info1_StartScroll, GB_Helper.LangTxt(793), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Prev, GB_Helper.LangTxt(794), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Next, GB_Helper.LangTxt(795), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_TitelvorschlagOnline2, GB_Helper.LangTxt(796), GB_Helper.LangTxt(891))
        CreateSuperTooltipp(lbl_OrdnerInfo, GB_Helper.LangTxt(797), GB_Helper.LangTxt(892))
        CreateSuperTooltipp(btn_RefreshTree, GB_Helper.LangTxt(798), GB_Helper.LangTxt(893), My.Resources.Lupe_Blau_24)
        CreateSuperTooltipp(btn_Import_iPod, GB_Helper.LangTxt(800), GB_Helper.LangTxt(895), My.Resources.Screen_iPod_Import_160)
        CreateSuperTooltipp(btn_Import_AnderesGeraet, GB_Helper.LangTxt(801), GB_Helper.LangTxt(895), My.Resources.Screen_MP3Player_Import_160)
        ' The search box gets an empty second text and only its first text and image.
        CreateSuperTooltipp(txt_BenutzerSuche, GB_Helper.LangTxt(803), "", My.Resources.Lupe_Blau_24)
        Me.RibbonBar_ImportPlayer.Text = GB_Helper.LangTxt(1771)
        Me.RibbonBar_Bearbeiten.Text = GB_Helper.LangTxt(1772)
        Me.RibbonBar_Play.Text = GB_Helper.LangTxt(1773)
        Me.RibbonBar_Ansicht.Text = GB_Helper.LangTxt(1774)
        Me.RibbonBar_TitelKopieNach.Text = GB_Helper.LangTxt(1775)
        Me.RibbonBar_Extras.Text = GB_Helper.LangTxt(1776)
        ' btn_Extras carries the same text, 1776, as the ribbon bar it sits in.
        Me.btn_Extras.Text = GB_Helper.LangTxt(1776)
        Me.RibbonBar_Equalizer.Text = GB_Helper.LangTxt(1249)
        Me.btn_EQ1.Text = GB_Helper.LangTxt(1250)
        Me.btn_Import_iPod.Text = GB_Helper.LangTxt(1779)
        Me.btn_Import_AnderesGeraet.Text = GB_Helper.LangTxt(1780)
        Me.btn_BewertPopup2.Text = GB_Helper.LangTxt(1783)
        ' Both colour-marking buttons show text 1784.
        Me.btn_Farbmarkierung.Text = GB_Helper.LangTxt(1784)
        Me.btn_Farbmarkierung2.Text = GB_Helper.LangTxt(1784)
        Me.btn_SpaltenPopup.Text = GB_Helper.LangTxt(1785)
        Me.btn_Spalten_OptBreite.Text = GB_Helper.LangTxt(1786)
        Me.btn_Spalten_WIF.Text = GB_Helper.LangTxt(1787)
        Me.btn_Spalten_WINICON.Text = GB_Helper.LangTxt(1788)
        ' The column toggles reuse the caption numbers that also label the search boxes and tag
        ' watermarks further down, for example 1418 for album and 1417 for artist.
        Me.btn_Spalten_ALBUM.Text = GB_Helper.LangTxt(1418)
        Me.btn_Spalten_INTERPRET.Text = GB_Helper.LangTxt(1417)
        Me.btn_Spalten_TITEL.Text = GB_Helper.LangTxt(1501)
        Me.btn_Spalten_DAUER.Text = GB_Helper.LangTxt(1502)
        Me.btn_Spalten_TRACK.Text = GB_Helper.LangTxt(1789)
        Me.btn_Spalten_GENRE.Text = GB_Helper.LangTxt(1423)
        Me.btn_Spalten_JAHR.Text = GB_Helper.LangTxt(1559)
        Me.btn_Spalten_LYRIC.Text = GB_Helper.LangTxt(1635)
        Me.btn_Spalten_BITRATE.Text = GB_Helper.LangTxt(1790)
        Me.btn_Spalten_BPM.Text = GB_Helper.LangTxt(1791)
        Me.btn_Spalten_TYP.Text = GB_Helper.LangTxt(1792)
        Me.btn_Spalten_GROESSE.Text = GB_Helper.LangTxt(1793)
        Me.btn_Spalten_ANZGEHOERT.Text = GB_Helper.LangTxt(1794)
        Me.btn_Spalten_ZULGEHOERT.Text = GB_Helper.LangTxt(1795)
        Me.btn_Spalten_HINZUAM.Text = GB_Helper.LangTxt(1796)
        Me.btn_Spalten_KOMMENTAR.Text = GB_Helper.LangTxt(1797)
        Me.btn_Spalten_KOMPONIST.Text = GB_Helper.LangTxt(1336)
        Me.btn_Spalten_DIRIGENT.Text = GB_Helper.LangTxt(1335)
        Me.btn_ResetSpaltenAnsicht.Text = GB_Helper.LangTxt(1798)
        Me.btn_SortErweitert.Text = GB_Helper.LangTxt(1799)
        Me.btn_ListeNeuLaden.Text = GB_Helper.LangTxt(1801)
        Me.btn_BewertPopup.Text = GB_Helper.LangTxt(1825)
        Me.LabelItem7.Text = GB_Helper.LangTxt(1636)
        Me.btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1802)
        Me.btn_SortIndex.Text = GB_Helper.LangTxt(1803)
        Me.btn_SwapArtistTitle.Text = GB_Helper.LangTxt(1805)
        Me.btn_TitelvorschlagOnline.Text = GB_Helper.LangTxt(1806)
        Me.btn_Dateisuchen.Text = GB_Helper.LangTxt(1808)
        Me.btn_Hoerprobe2.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount.Text = GB_Helper.LangTxt(1810)
        Me.btn_MusikdateienLoeschen3.Text = GB_Helper.LangTxt(1811)
        ' The two "no marker" items share 1826 and the two rename items share 1827, one pair per
        ' marker menu.
        Me.btn_Markierung_0.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen2.Text = GB_Helper.LangTxt(1827)
        Me.btn_Markierung_00.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen3.Text = GB_Helper.LangTxt(1827)
        Me.btn_Kaufen.Text = GB_Helper.LangTxt(1813)
        Me.LabelItem2.Text = GB_Helper.LangTxt(1814)
        Me.btn_SaveAsExport.Text = GB_Helper.LangTxt(917)
        Me.mnu_Kopien.Text = GB_Helper.LangTxt(1815)
        Me.mnu_Kopie_Geraet.Text = GB_Helper.LangTxt(1816)
        Me.mnu_Kopie_CD.Text = GB_Helper.LangTxt(1817)
        Me.mnu_Kopie_iTunes.Text = GB_Helper.LangTxt(1818)
        Me.mnu_Kopie_Export.Text = GB_Helper.LangTxt(1820)
        Me.btn_AlleFehlendenLyricsLaden.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM.Text = GB_Helper.LangTxt(1823)
        Me.btn_Sel_All.Text = GB_Helper.LangTxt(1824)
        Me.btn_Lyr_Cut.Text = GB_Helper.LangTxt(1828)
        Me.btn_Lyr_Copy.Text = GB_Helper.LangTxt(1829)
        Me.btn_Lyr_Paste.Text = GB_Helper.LangTxt(1830)
        Me.btn_Lyr_Loeschen.Text = GB_Helper.LangTxt(1831)
        Me.btn_Lyr_Print.Text = GB_Helper.LangTxt(1832)
        Me.btn_Lyr_SelAll.Text = GB_Helper.LangTxt(1833)
        ' btn_Hoerprobe shows the same text, 1809, as btn_Hoerprobe2.
        Me.btn_Hoerprobe.Text = GB_Helper.LangTxt(1809)
        Me.btn_ListeSpeichern.Text = GB_Helper.LangTxt(2465)
        Me.btn_ListeDrucken.Text = GB_Helper.LangTxt(2466)
        Me.LabelX27.Text = GB_Helper.LangTxt(1425)
        Me.btn_Info1_JetztScrollStarten.Text = GB_Helper.LangTxt(1426)
        Me.txt_BenutzerSuche.WatermarkText = GB_Helper.LangTxt(1834)
        Me.txt_BenutzerSuche.ButtonCustom.Text = GB_Helper.LangTxt(1679)
        Me.Panel_Sucheinstellung.TitleText = GB_Helper.LangTxt(1835)
        Me.chk_Suche_WholeWord.Text = GB_Helper.LangTxt(1836)
        Me.chk_Suche_AsOneWord.Text = GB_Helper.LangTxt(1837)
        Me.LabelX16.Text = GB_Helper.LangTxt(1838)
        ' The search field boxes reuse the column caption numbers 1418, 1417 and 1501.
        Me.chk_Suche_Album.Text = GB_Helper.LangTxt(1418)
        Me.chk_Suche_Artist.Text = GB_Helper.LangTxt(1417)
        Me.chk_Suche_Title.Text = GB_Helper.LangTxt(1501)
        ' LabelX1 to LabelX10 use the same numbers as the chk_Tag_* boxes below, so each label and
        ' its box read the same.
        Me.LabelX1.Text = GB_Helper.LangTxt(1404)
        Me.LabelX2.Text = GB_Helper.LangTxt(1403)
        Me.LabelX3.Text = GB_Helper.LangTxt(1842)
        Me.LabelX4.Text = GB_Helper.LangTxt(1409)
        Me.LabelX5.Text = GB_Helper.LangTxt(1843)
        Me.LabelX6.Text = GB_Helper.LangTxt(1428)
        Me.LabelX7.Text = GB_Helper.LangTxt(1852)
        Me.LabelX9.Text = GB_Helper.LangTxt(1438)
        Me.LabelX10.Text = GB_Helper.LangTxt(1844)
        Me.chk_Tag_Album.Text = GB_Helper.LangTxt(1404)
        Me.chk_Tag_Artist.Text = GB_Helper.LangTxt(1403)
        Me.chk_Tag_Title.Text = GB_Helper.LangTxt(1842)
        Me.chk_Tag_Genre.Text = GB_Helper.LangTxt(1409)
        Me.chk_Tag_Track.Text = GB_Helper.LangTxt(1843)
        Me.chk_Tag_Jahr.Text = GB_Helper.LangTxt(1428)
        Me.chk_Tag_Orchester.Text = GB_Helper.LangTxt(1438)
        Me.chk_Tag_Comment.Text = GB_Helper.LangTxt(1844)
        ' The tag field watermarks use the column caption numbers, not the label numbers used just
        ' above.
        Me.txt_Tag_Album.WatermarkText = GB_Helper.LangTxt(1418)
        Me.txt_Tag_Artist.WatermarkText = GB_Helper.LangTxt(1417)
        Me.txt_Tag_Title.WatermarkText = GB_Helper.LangTxt(1501)
        Me.cbo_Tag_Genre.WatermarkText = GB_Helper.LangTxt(1423)
        Me.num_Tag_Track.WatermarkText = GB_Helper.LangTxt(1575)
        Me.num_Tag_Jahr.WatermarkText = GB_Helper.LangTxt(1559)
        Me.txt_Tag_Komponist.WatermarkText = GB_Helper.LangTxt(1336)
        Me.txt_Tag_Dirigent.WatermarkText = GB_Helper.LangTxt(1335)
        Me.btn_TitelvorschlagOnline2.Text = GB_Helper.LangTxt(1845)
        Me.btn_Tag_Apply.Text = GB_Helper.LangTxt(1846)
        Me.btn_Tag_Abbrechen.Text = GB_Helper.LangTxt(1622)
        Me.LabelX18.Text = GB_Helper.LangTxt(1847)
        Me.LabelX17.Text = GB_Helper.LangTxt(1848)
        Me.LabelX15.Text = GB_Helper.LangTxt(1849)
        Me.LabelX11.Text = GB_Helper.LangTxt(1850)
        Me.btn_ListeLadenAbbrechen.Text = GB_Helper.LangTxt(1851)
        Me.lbl_AlbumFehlt.Text = GB_Helper.LangTxt(2998)
        Me.lbl_ArtistFehlt.Text = GB_Helper.LangTxt(2999)
        Me.lbl_Fehlerdatei.Text = GB_Helper.LangTxt(3000)
        Me.btn_KlingeltonEditor.Text = GB_Helper.LangTxt(7362)
        Me.btn_KlingeltonEditor2.Text = GB_Helper.LangTxt(7362)
        ' Three menus carry the same twelve items. The plain, "a" and "b" sets each map index 0 to
        ' 11 onto texts 733 to 744.
        Me.mnu_TTW_0.Text = GB_Helper.LangTxt(733)
        Me.mnu_TTW_1.Text = GB_Helper.LangTxt(734)
        Me.mnu_TTW_2.Text = GB_Helper.LangTxt(735)
        Me.mnu_TTW_3.Text = GB_Helper.LangTxt(736)
        Me.mnu_TTW_4.Text = GB_Helper.LangTxt(737)
        Me.mnu_TTW_5.Text = GB_Helper.LangTxt(738)
        Me.mnu_TTW_6.Text = GB_Helper.LangTxt(739)
        Me.mnu_TTW_7.Text = GB_Helper.LangTxt(740)
        Me.mnu_TTW_8.Text = GB_Helper.LangTxt(741)
        Me.mnu_TTW_9.Text = GB_Helper.LangTxt(742)
        Me.mnu_TTW_10.Text = GB_Helper.LangTxt(743)
        Me.mnu_TTW_11.Text = GB_Helper.LangTxt(744)
        Me.mnu_TTW_0a.Text = GB_Helper.LangTxt(733)
        Me.mnu_TTW_1a.Text = GB_Helper.LangTxt(734)
        Me.mnu_TTW_2a.Text = GB_Helper.LangTxt(735)
        Me.mnu_TTW_3a.Text = GB_Helper.LangTxt(736)
        Me.mnu_TTW_4a.Text = GB_Helper.LangTxt(737)
        Me.mnu_TTW_5a.Text = GB_Helper.LangTxt(738)
        Me.mnu_TTW_6a.Text = GB_Helper.LangTxt(739)
        Me.mnu_TTW_7a.Text = GB_Helper.LangTxt(740)
        Me.mnu_TTW_8a.Text = GB_Helper.LangTxt(741)
        Me.mnu_TTW_9a.Text = GB_Helper.LangTxt(742)
        Me.mnu_TTW_10a.Text = GB_Helper.LangTxt(743)
        Me.mnu_TTW_11a.Text = GB_Helper.LangTxt(744)
        Me.mnu_TTW_0b.Text = GB_Helper.LangTxt(733)
        Me.mnu_TTW_1b.Text = GB_Helper.LangTxt(734)
        Me.mnu_TTW_2b.Text = GB_Helper.LangTxt(735)
        Me.mnu_TTW_3b.Text = GB_Helper.LangTxt(736)
        Me.mnu_TTW_4b.Text = GB_Helper.LangTxt(737)
        Me.mnu_TTW_5b.Text = GB_Helper.LangTxt(738)
        Me.mnu_TTW_6b.Text = GB_Helper.LangTxt(739)
        Me.mnu_TTW_7b.Text = GB_Helper.LangTxt(740)
        Me.mnu_TTW_8b.Text = GB_Helper.LangTxt(741)
        Me.mnu_TTW_9b.Text = GB_Helper.LangTxt(742)
        Me.mnu_TTW_10b.Text = GB_Helper.LangTxt(743)
        Me.mnu_TTW_11b.Text = GB_Helper.LangTxt(744)
        Me.btn_Spalten_WERTUNG.Text = GB_Helper.LangTxt(1420)
        Me.btn_Spalten_ORCHESTER.Text = GB_Helper.LangTxt(1334)
        Me.btn_TagKorrektur.Text = GB_Helper.LangTxt(1804)
        Me.btn_KonvertDateien.Text = GB_Helper.LangTxt(1807)
        Me.btn_MusikdateienLoeschen.Text = GB_Helper.LangTxt(1811)
        Me.LabelItem1.Text = GB_Helper.LangTxt(1821)
        Me.LabelX26.Text = GB_Helper.LangTxt(1424)
        Me.chk_ScrollThisLyric.Text = GB_Helper.LangTxt(1427)
        Me.ExpandablePanel_ID3Tag.TitleText = GB_Helper.LangTxt(1840)
        Me.lbl_Info_KeinBildMoeglich.Text = GB_Helper.LangTxt(1841)
        ' LabelX8 and chk_Tag_Dirigent both use 1437, while chk_Tag_Komponist uses 1436.
        Me.LabelX8.Text = GB_Helper.LangTxt(1437)
        Me.chk_Tag_Komponist.Text = GB_Helper.LangTxt(1436)
        Me.chk_Tag_Dirigent.Text = GB_Helper.LangTxt(1437)
        Me.txt_Tag_Orchester.WatermarkText = GB_Helper.LangTxt(1334)
        Me.txt_Tag_Comment.WatermarkText = GB_Helper.LangTxt(1797)
        Me.btn_ExtrasDrucken.Text = GB_Helper.LangTxt(874)
        Me.LabelX20.Text = GB_Helper.LangTxt(1839)
        ' The playlist bar is labelled last. It is the first bar in the width check of
        ' tmr_chkRibinSZ_Tick.
        Me.RibbonBar_Playlisten.Text = GB_Helper.LangTxt(1862)
    End Sub

    ''' <summary>
    ''' Updates the detail panels (player, lyric, cover, tags) and the buttons for the grid's
    ''' selection; skipped while the selection is unchanged (twin: frm_Bibliothek.GridSelectionChange).
    ''' </summary>
    Private Sub GridSelectionChange()
        Dim nkl As String
        Dim SelRowCount As Integer
        Dim SelRow1 As Integer
        Dim SelRow2 As Integer
        Dim curRow As Integer
        Dim u As Integer


        ' These values are reset here so that the Try blocks below only ever overwrite them.
        nkl = ""
        SelRowCount = 0
        SelRow1 = 0
        SelRow2 = 0
        ' Each read that throws leaves its value at 0, so the signature is still built.
        Try
            ' Selected.Count is the number of selected rows. Selection.r1 and r2 are the first and
            ' last rows of the selection range.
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

        ' The signature joins three 12-digit zero-padded numbers: count, first selected row and
        ' last selected row. For example, 2 rows from 5 to 6 give
        ' "000000000002000000000005000000000006". If it equals GridSelectionSignatur, the whole
        ' update is skipped, so repeated events for the same selection cost nothing.
        nkl = Format(SelRowCount, "000000000000")
        nkl = nkl & Format(SelRow1, "000000000000")
        nkl = nkl & Format(SelRow2, "000000000000")

        ' While loading, filling, closing or ignoring, the signature is not stored either. So the
        ' first event after these flags clear still counts as a change and runs the update.
        If LoadComplete = True And isFillGrid = False And isOnClosing = False And ignoreGridSelChange = False And nkl <> GridSelectionSignatur Then
            ' The signature is stored before any work, so a second event raised during this update
            ' with the same selection returns early.
            GridSelectionSignatur = nkl

            ' Purchase starts disabled for every selection and is enabled only when one track has
            ' both an artist and an album.
            btn_Kaufen.Enabled = False

            ' isChangingRow is True only between here and the reset after FillTagPanel.
            isChangingRow = True
            ' The folder label is filled again only for a single track row with a WIF path.
            lbl_OrdnerInfo.Text = ""
            ' AllowLyricChanges stays False while the lyric text, tag and scroll controls are
            ' filled. It becomes True again only once a single track row has loaded completely.
            AllowLyricChanges = False
            ' The lyric edit panel is re-enabled only at the end of the single track branch.
            Panel_LyricEdit2.Enabled = False

            ' The placeholder cover is shown first. LadeCoverPic only runs for a single track row,
            ' so any other selection keeps the placeholder.
            img_Info1_MedImage.Image = My.Resources.Kein_Cover_110

            ' With nothing selected the ID3 panel is disabled and also collapsed.
            ExpandablePanel_ID3Tag.Enabled = (Grid1.Rows.Selected.Count > 0)
            ' Here the panel is only ever collapsed, never expanded.
            If ExpandablePanel_ID3Tag.Enabled = False And ExpandablePanel_ID3Tag.Expanded = True Then
                ExpandablePanel_ID3Tag.Expanded = False
            End If

            If Grid1.Rows.Selected.Count = 1 Then
                ' The extra selection count in lbl_Info2 is shown only for two or more rows.
                lbl_Info2.Text = ""
                ' Grid1.Row is the cursor row, which for a single selection is the selected one.
                ' It is also copied to Bib_SelectedRow.
                curRow = Grid1.Row
                Bib_SelectedRow = curRow

                ' Node rows have no track data, so play, prev, next and lyric are cleared instead.
                If Grid1.Rows(curRow).IsNode = False Then

                    ' Stopping happens before btn_Play.Tag is rebuilt, so playback of the previous
                    ' row does not go on under the new selection.
                    If (AudioDjStudio1.GetPlayerStatus(0) = 1 Or AudioDjStudio1.GetPlayerStatus(0) = 2) And DoNothingOnRowColChange = False Then
                        ' The stop handler is called directly with empty arguments. No stop
                        ' happens while DoNothingOnRowColChange is set.
                        btn_Stopp_Click(Nothing, Nothing)
                    End If

                    ' The WIF column's user data holds the track's file path. The same column is
                    ' read again below for the folder, the play tag and the cover.
                    u = getColNoFromName("WIF")
                    ' An empty WIF path disables play without touching the file system.
                    If Grid1.GetUserData(curRow, u) <> "" Then


                        ' The icon is updated on every selection, so a file removed since
                        ' checkCellImages ran now shows the broken-link icon.
                        If File.Exists(CStr(Grid1.GetUserData(curRow, u))) = True Then
                            ' Any type not listed gets the MP3 icon. A file that is missing gets
                            ' the broken-link icon whatever its type.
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
                            ' A missing file gets the broken-link icon, but the play button is
                            ' still disabled further down.
                            Grid1.SetCellImage(curRow, getColNoFromName("WINICON"), My.Resources.BrokenLink_16)
                        End If

                        ' The folder label is filled even when the file no longer exists, since it
                        ' comes from the stored path.
                        lbl_OrdnerInfo.Text = GBFF.FolderNameFromFilename(Grid1.GetUserData(curRow, u))

                        Try
                            ' If the rating is outside imgW, the exception is swallowed and the
                            ' button keeps its previous image.
                            btn_BewertPopup2.Image = imgW(Val(Grid1.GetData(curRow, getColNoFromName("WERTUNG"))))
                        Catch ex As Exception

                        End Try

                        ' The file is checked a second time, and this check alone decides whether
                        ' play is enabled.
                        If File.Exists(Grid1.GetUserData(curRow, u)) = True Then
                            ' The tag is "path|row|duration", for example "C:\a.mp3|12|215000".
                            ' Tag_PlayBt always mirrors btn_Play.Tag.
                            btn_Play.Tag = Grid1.GetUserData(curRow, u) + "|" + Format(curRow, "############") + "|" + Grid1.GetUserData(curRow, getColNoFromName("DAUER"))
                            ' Every branch that sets btn_Play.Tag also copies it to Tag_PlayBt.
                            Tag_PlayBt = CStr(btn_Play.Tag)
                            btn_Play.Enabled = True
                        Else
                            btn_Play.Tag = ""
                            Tag_PlayBt = CStr(btn_Play.Tag)
                            btn_Play.Enabled = False
                        End If
                    Else
                        ' With an empty path the tag is cleared, so play cannot start on a stale
                        ' path from the last row.
                        btn_Play.Tag = ""
                        Tag_PlayBt = CStr(btn_Play.Tag)
                        btn_Play.Enabled = False
                    End If

                    ' checkPrevNextEnablen is given the new row and decides the state of the
                    ' previous and next buttons.
                    checkPrevNextEnablen(curRow)

                    ' Row 0 is excluded, as in the Grid1.Row > 0 test of the button switch below.
                    If curRow > 0 And curRow < Grid1.Rows.Count Then
                        u = getColNoFromName("LYRIC")
                        If u <> -1 Then
                            Try
                                ' Lyric scrolling restarts from the top for each new row. A
                                ' failure keeps the old position.
                                Panel_Info1_Lyric.VerticalScroll.Value = 0
                            Catch ex As Exception

                            End Try
                            ' The cell shows the lyric text. Its user data holds the scroll
                            ' settings used just below.
                            txt_Lyric.Text = Grid1.GetData(curRow, u)
                            txt_Lyric.Tag = Grid1.GetUserData(curRow, u)
                            ' Tag_Lyric mirrors txt_Lyric.Tag, as Tag_PlayBt mirrors the play tag.
                            Tag_Lyric = CStr(txt_Lyric.Tag)
                            Dim AFD() As String = Nothing
                            ' LYRIC user data is "startMs|flag" and must contain the "|". For
                            ' example, "15000|1" gives a scroll start of 15 s and checks
                            ' chk_ScrollThisLyric. A flag of 0 leaves it unchecked.
                            AFD = Split(CStr(txt_Lyric.Tag), "|")
                            ' LyricStartScroll keeps milliseconds. Only the spinner below gets
                            ' seconds.
                            LyricStartScroll = Val(AFD(0))

                            ' Val gives a number and False compares as 0, so "0" unchecks the box
                            ' and any other number checks it.
                            If Val(AFD(1)) = False Then
                                chk_ScrollThisLyric.Checked = False
                            Else
                                chk_ScrollThisLyric.Checked = True
                            End If

                            ' Converts milliseconds to seconds for the spinner, so 15000 becomes
                            ' 15.
                            num_Info1_StartScroll.Value = Val(AFD(0)) / 1000

                            Dim iA As Integer
                            Dim iB As Integer
                            iA = getColNoFromName("INTERPRET")
                            iB = getColNoFromName("TITEL")
                            ' Title text and purchase data are set only when both the artist and
                            ' title columns exist.
                            If iA > -1 And iB > -1 Then
                                Dim tmpAlbum As String
                                tmpAlbum = Grid1.GetData(curRow, getColNoFromName("ALBUM"))
                                ' The purchase tag is "artist¦album", using the plain artist from
                                ' user data, for example "Abba¦Arrival".
                                btn_Kaufen.Tag = Grid1.GetUserData(curRow, iA) + "¦" + tmpAlbum
                                ' Purchase needs a non-empty album and artist, and then follows
                                ' the internet connection state.
                                If Not tmpAlbum = "" And Grid1.GetUserData(curRow, iA) <> "" Then
                                    btn_Kaufen.Enabled = isConnected_To_Internet
                                End If

                                ' The Tag keeps the artist and bold title with "&" left as it is.
                                lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(curRow, iA) + " - <b>" + Grid1.GetData(curRow, iB) + "</b>"
                                ' Tag keeps the raw text. Text doubles every "&" so that it shows
                                ' literally instead of being taken as a mnemonic marker.
                                lbl_Info1_PlayTitle.Text = Replace(Grid1.GetUserData(curRow, iA), "&", "&&") & " - <b>" & Replace(Grid1.GetData(curRow, iB), "&", "&&") & "</b>"
                            End If

                            iA = getColNoFromName("WIF")
                            iB = getColNoFromName("WINICON")
                            ' The WINICON user data is the FileID, the same value that
                            ' Aenderungen_Uebernehmen stores as field 2 of its record.
                            ' LadeCoverPic gets it together with the path.
                            LadeCoverPic(Grid1.GetUserData(curRow, iA), Grid1.GetUserData(curRow, iB))

                            ' Lyric edits are allowed again only here, after text, tag, scroll
                            ' state and cover are in place.
                            Panel_LyricEdit2.Enabled = True
                            AllowLyricChanges = True
                        End If
                    End If
                Else
                    ' A node row clears the play tag, the navigation and the lyric in one go.
                    btn_Play.Tag = ""
                    Tag_PlayBt = CStr(btn_Play.Tag)
                    btn_Play.Enabled = False
                    btn_Next.Enabled = False
                    btn_Prev.Enabled = False
                    txt_Lyric.Text = ""
                End If
            Else
                ' No rows selected shows no count at all.
                If Grid1.Rows.Selected.Count = 0 Then
                    lbl_Info2.Text = ""
                Else
                    ' Reached only for two or more selected rows.
                    lbl_Info2.Text = ", " & Format(Grid1.Rows.Selected.Count, "##############0") & " " & LangTxt(1937)
                End If


                ' Zero or several rows: play and navigation are disabled and the lyric is cleared,
                ' since there is no single track to show.
                btn_Play.Tag = ""
                Tag_PlayBt = CStr(btn_Play.Tag)
                btn_Play.Enabled = False
                btn_Next.Enabled = False
                btn_Prev.Enabled = False
                txt_Lyric.Text = ""

            End If


            ' These defaults are reset on every change. Only the single-track case below enables
            ' them again.
            btn_TitelvorschlagOnline.Enabled = False

            ' Text 1938 is the default caption. The artist caption below replaces it only when
            ' there is a non-empty artist.
            btn_SortIndex.Text = LangTxt(1938)
            btn_SortIndex.Enabled = False
            btn_SortIndex.Tag = ""
            btn_KlingeltonEditor.Enabled = False

            ' The counts 0, 1 and more each set the full set of action buttons, so no state is
            ' carried over from the last selection.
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
                    btn_Dateisuchen.Enabled = False
                    btn_ResetPlaycount.Enabled = False
                    btn_Farbmarkierung.Enabled = False
                    mnu_Kopien.Enabled = False
                    btn_Hoerprobe.Enabled = False

                Case 1
                    ' Row 0 is the header row, so a single selection on it falls to the Else
                    ' branch below and disables all actions.
                    If Grid1.Row > 0 Then
                        btn_Hoerprobe.Enabled = True
                        btn_KlingeltonEditor.Enabled = True
                        btn_BewertPopup.Enabled = True
                        ' Reloading lyrics needs an internet connection.
                        btn_LyricNeuLaden.Enabled = isConnected_To_Internet
                        btn_MusikdateienLoeschen.Enabled = True
                        btn_RemoveMusikDateien.Enabled = True
                        btn_TagKorrektur.Enabled = True
                        btn_KonvertDateien.Enabled = True
                        btn_BewertPopup2.Enabled = True
                        btn_Kopieren_CD.Enabled = True
                        btn_Kopieren_Export.Enabled = True
                        btn_Kopieren_Geraet.Enabled = True
                        ' The iTunes copy needs iTunes to be available and not switched off in the
                        ' settings.
                        btn_Kopieren_iTunes.Enabled = (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) '11.01.2021 auch Button deakt.
                        ' File search is offered only when the track's file no longer exists.
                        btn_Dateisuchen.Enabled = Not File.Exists(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
                        btn_ResetPlaycount.Enabled = True


                        ' The artist is read from user data because the displayed cell may carry
                        ' "<b>" markup added by Aenderungen_Uebernehmen. The title comes from the
                        ' displayed text.
                        Dim tmpArtist As String = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET"))
                        Dim tmpTitle As String = Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))


                        ' BigTextEditArtistTitle is "artist - title", for example "Abba -
                        ' Waterloo".
                        BigTextEditArtistTitle = tmpArtist & " - " & tmpTitle

                        If Trim(tmpArtist) <> "" Then
                            ' The caption shows the artist in bold with "&" doubled. The Tag keeps
                            ' the raw name.
                            btn_SortIndex.Text = LangTxt(1939) & " <b>" & Replace(tmpArtist, "&", "&&") & "</b> " & LangTxt(1940)
                            btn_SortIndex.Tag = tmpArtist
                            btn_SortIndex.Enabled = True
                        End If

                        ' The online title suggestion needs an artist or a title. The listening
                        ' sample further down needs both.
                        If Not Trim(tmpArtist) = "" Or Not Trim(tmpTitle) = "" Then
                            ' Even with an artist or title present, the suggestion button also
                            ' follows the internet connection.
                            btn_TitelvorschlagOnline.Enabled = isConnected_To_Internet
                            Dim colWIF As Integer = getColNoFromName("WIF")
                            Dim colDauer As Integer = getColNoFromName("DAUER")
                            ' The tag is "path¦icon¦title¦seconds". DAUER is divided by 1000 and
                            ' rounded, so 215400 becomes "215". Any comma is turned into a dot so
                            ' the value does not depend on the culture's decimal separator.
                            btn_TitelvorschlagOnline.Tag = Grid1.GetUserData(Grid1.Row, colWIF) + "¦" + Grid1.GetUserData(Grid1.Row, getColNoFromName("WINICON")) + "¦" + tmpTitle + "¦" + Replace(Format(CInt(Val(Grid1.GetUserData(Grid1.Row, colDauer)) / 1000), "##################.##"), ",", ".")
                        End If


                        ' The listening sample values are cleared first, so a row missing artist
                        ' or title leaves both empty.
                        Dim EnableHP As Boolean = False
                        Hoerprobe_Artist = ""
                        Hoerprobe_Title = ""

                        If tmpArtist <> "" And tmpTitle <> "" Then
                            EnableHP = True
                            Hoerprobe_Artist = tmpArtist
                            Hoerprobe_Title = tmpTitle
                        End If

                        btn_Hoerprobe.Enabled = EnableHP

                        ' Colour marking and the copy menu are enabled for any single track row,
                        ' whatever its tags.
                        btn_Farbmarkierung.Enabled = True
                        mnu_Kopien.Enabled = True
                    Else
                        ' Cursor row 0: every action is disabled, and btn_KlingeltonEditor keeps
                        ' the False set above.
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
                        btn_Dateisuchen.Enabled = False
                        btn_ResetPlaycount.Enabled = False
                        btn_Hoerprobe.Enabled = False
                    End If

                ' With several rows selected, the iTunes and WMP buttons also get their visibility
                ' set, not only their enabled state. File search and the listening sample always
                ' need a single track.
                Case Else
                    ' For several rows the rating button shows the empty rating image, since the
                    ' rows may differ.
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
                    ' Only this branch sets the iTunes button's visibility. Single and empty
                    ' selections change only its enabled state.
                    btn_Kopieren_iTunes.Visible = (avail_iTunes = True And CUsettings.deaktivieren_iTunes = False) '11.01.2021 auch Button deakt.

                    ' File search always needs one track row.
                    btn_Dateisuchen.Enabled = False

                    btn_ResetPlaycount.Enabled = True
                    btn_Hoerprobe.Enabled = False
            End Select

            ' Titles can be added to a WMP playlist, and removed from the playlist shown.
            Dim bPlaylistRemove As Boolean = False
            ' Only a single selected tree node whose name starts with "PLAYLIST_" counts, for
            ' example "PLAYLIST_Party". Any other node leaves removal off.
            If Tree1.SelectedNodes.Count = 1 Then bPlaylistRemove = (Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST_")
            ' Adding to a playlist needs a selection with the cursor past the header row.
            btn_TitelPlayList.Enabled = (Grid1.Rows.Selected.Count > 0 And Grid1.Row > 0)
            ' Removing additionally needs a playlist shown in the tree.
            btn_RemoveFromPlaylist.Enabled = btn_TitelPlayList.Enabled And bPlaylistRemove

            ' A grid with one row or fewer has no track rows to work on.
            If Grid1.Rows.Count <= 1 Then
                ' The bulk lyric, BPM and select-all actions need at least one row below the
                ' header.
                btn_AlleFehlendenLyricsLaden.Enabled = False
                btn_FehlendeBPM.Enabled = False
                btn_Sel_All.Enabled = False
            Else
                ' Loading all missing lyrics also needs an internet connection.
                btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
                btn_FehlendeBPM.Enabled = True
                btn_Sel_All.Enabled = True
            End If


            ' The tag panel is filled after the buttons, while isChangingRow is still True.
            FillTagPanel()


            ' The flag is cleared only after FillTagPanel has returned.
            isChangingRow = False
            ' The view bar is enabled only when the grid has rows below the header.
            RibbonBar_Ansicht.Enabled = Grid1.Rows.Count > 1

        End If

    End Sub


    ''' <summary>
    ''' Icons are filled in lazily, only for the rows in view plus one above and one below. Nothing
    ''' runs while the grid is being filled, before loading completes, or during closing.
    ''' </summary>
    Private Sub checkCellImages()
        ' The same three flags as in GridSelectionChange stop icon work during filling, loading
        ' and closing.
        If Not isFillGrid And LoadComplete And Not isOnClosing Then
            ' For TopRow 10 and BottomRow 30 the range is rows 9 to 31, clamped to 1 to Rows.Count
            ' - 1 so the header row 0 is never touched.
            Dim rowStart As Integer = Grid1.TopRow - 1
            Dim rowEnd As Integer = Grid1.BottomRow + 1
            If rowStart < 1 Then rowStart = 1
            If rowEnd > Grid1.Rows.Count - 1 Then rowEnd = Grid1.Rows.Count - 1
            ' The column numbers are looked up once per pass, not once per row.
            Dim colNo_W As Integer = getColNoFromName("WIF")
            Dim colNo_Statusicon As Integer = getColNoFromName("WINICON")
            Dim colNo_WErtung As Integer = getColNoFromName("WERTUNG")
            Dim colNo_Album As Integer = getColNoFromName("ALBUM")
            Dim colNo_Interpret As Integer = getColNoFromName("INTERPRET")
            Dim colNo_Titel As Integer = getColNoFromName("TITEL")
            Dim colNo_AudioType As Integer = getColNoFromName("TYP")
            ' BeginUpdate tracks whether this pass has suspended grid painting.
            Dim BeginUpdate As Boolean = False
            Dim BPM As Integer
            With Grid1
                For row As Integer = rowStart To rowEnd
                    ' A failure in one row skips the rest of that row and moves on to the next.
                    Try
                        ' Node rows are skipped and get no icons.
                        If Not .Rows(row).IsNode Then
                            ' A cell is set only while it has no image, so scrolling back over
                            ' rows already handled costs nothing.
                            If .GetCellImage(row, colNo_Titel) Is Nothing Then
                                ' The title's user data holds the BPM. Val gives 0 for empty or
                                ' non-numeric data, and then no colour marker is set.
                                BPM = Val(.GetUserData(row, colNo_Titel))
                                If BPM > 0 Then
                                    ' The BPM value is used directly as the index into
                                    ' imgFarbMarkierung.
                                    .SetCellImage(row, colNo_Titel, imgFarbMarkierung(BPM))
                                End If
                            End If
                            ' Each of the four icon columns is checked on its own, so a row that
                            ' is partly done gets only the missing icons.
                            If .GetCellImage(row, colNo_WErtung) Is Nothing Then
                                ' BeginUpdate is called at most once per pass, and EndUpdate runs
                                ' only if it was called.
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                ' The rating user data indexes imgW. An exception here is caught
                                ' per row, so it skips only the rest of that row's icons.
                                .SetCellImage(row, colNo_WErtung, imgW(.GetUserData(row, colNo_WErtung)))
                            End If
                            If .GetCellImage(row, colNo_W) Is Nothing Then
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                ' A missing artist or title gets the Abbrechen icon.
                                If .GetData(row, colNo_Interpret) = "" Or .GetData(row, colNo_Titel) = "" Then
                                    .SetCellImage(row, colNo_W, My.Resources.Abbrechen_16)
                                ' This branch is reached only when artist and title are both set,
                                ' so the Info icon marks an empty album.
                                ElseIf .GetData(row, colNo_Interpret) = "" Or .GetData(row, colNo_Titel) = "" Or .GetData(row, colNo_Album) = "" Then
                                    .SetCellImage(row, colNo_W, My.Resources.Info_16)
                                Else
                                    ' A complete row still gets a blank image, so its cell is no
                                    ' longer empty and is skipped on later passes.
                                    .SetCellImage(row, colNo_W, My.Resources.Blank_16)
                                End If
                            End If

                            ' The type icon uses the same mapping as the single-row update in
                            ' GridSelectionChange, except that no file check is made here.
                            If .GetCellImage(row, colNo_Statusicon) Is Nothing Then
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                Select Case .GetData(row, colNo_AudioType)
                                    Case "wma"
                                        .SetCellImage(row, colNo_Statusicon, My.Resources.Windows_Media_Player_16)
                                    Case "aac", "mp4", "m4a"
                                        .SetCellImage(row, colNo_Statusicon, My.Resources.iTunes_16)
                                    Case "ogg", "flac"
                                        .SetCellImage(row, colNo_Statusicon, My.Resources.Ogg_16)
                                    Case Else
                                        ' Any other or empty type gets the MP3 icon.
                                        .SetCellImage(row, colNo_Statusicon, My.Resources.MP3_Datei_16)
                                End Select
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
                ' Painting resumes once for the whole pass, after every visible row is done.
                If BeginUpdate Then .EndUpdate()
            End With
        End If
    End Sub

    ''' <summary>
    ''' The statistics of the WMP copy tmp_WMP in InfoGrid (twin: frm_Bibliothek.BibliothekInfos, on tmp_WMP).
    ''' </summary>
    Private Sub BuildBibliothekInfos()

        Dim i As Integer
        Dim iSec As Integer
        Dim iMin As Integer
        Dim iH As Integer

        ' The track grid is hidden and the info panel fills the area until the grid is shown
        ' again.
        Grid1.Visible = False
        Me.Panel_BibliothekInfo.Dock = DockStyle.Fill

        ' One connection and command serve every query of this method, and the connection is
        ' closed at the end.
        Dim oconnection As New OleDb.OleDbConnection(oConnConStr)
        Dim ocom As New OleDb.OleDbCommand
        ocom.Connection = oconnection
        Dim oDR As OleDb.OleDbDataReader = Nothing
        oconnection.Open()

        With Me.InfoGrid
            .BeginUpdate()
            With .Rows
                ' No fixed rows and a count of 0 empty the grid. Every row below comes from
                ' AddItem.
                .Fixed = 0
                .Count = 0
            End With
            ' Column 0 holds the label and column 1 the value. Each AddItem separates them with a
            ' tab.
            With .Cols
                .Fixed = 0
                .Count = 2
            End With
            ' Ending the update and pumping messages lets the cleared grid and the wait cursor
            ' paint before the queries block the UI thread.
            .EndUpdate()
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            .BeginUpdate()

            ' A Double is used so the summed FileSize and Duration values are not limited to the
            ' Integer range.
            Dim CountTitles As Double = 0

            CountTitles = 0
            ' Only the reader's first row is read, since each query returns one value.
            ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP"
            oDR = ocom.ExecuteReader
            oDR.Read()
            ' If the value cannot be converted, CountTitles stays at the 0 set above, so the row
            ' shows 0 instead of aborting the panel.
            Try
                ' Val turns the field into a number. A NULL from SUM on an empty table fails here
                ' and leaves 0.
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            ' The trailing 0 in the pattern shows zero as "0" instead of an empty cell.
            .AddItem(LangTxt(1922) & vbTab & Format$(CountTitles, "##############0"))


            CountTitles = 0
            ocom.CommandText = "SELECT SUM(FileSize) FROM tmp_WMP"
            oDR = ocom.ExecuteReader
            oDR.Read()
            Try
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            ' FormatiertGroesse formats the summed byte count with the pattern "#".
            .AddItem(LangTxt(1923) & vbTab & FormatiertGroesse(CountTitles, "#"))


            CountTitles = 0
            ocom.CommandText = "SELECT SUM(Duration) FROM tmp_WMP"
            oDR = ocom.ExecuteReader
            oDR.Read()
            Try
                CountTitles = Val(oDR(0))
            Catch ex As Exception
            End Try
            oDR.Close()
            ' Duration is in milliseconds. For example, 5,025,400 ms rounds to 5025 s, which is 83
            ' min 45 s and shows as 1 h, 23 min, 45 s. Math.Round rounds an exact half to even.
            iSec = Math.Round(CountTitles / 1000)
            ' Int truncates, so 5025 s gives 83 min and leaves 45 s.
            iMin = Int(iSec / 60)
            iSec = iSec - iMin * 60
            iH = Int(iMin / 60)
            iMin = iMin - iH * 60
            ' The hours pattern ends in "0", so zero hours show as "0". Minutes and seconds use
            ' "#0".
            .AddItem(LangTxt(1924) & vbTab & Format$(iH, "#################0") & " " & LangTxt(2737) & ", " & Format$(iMin, "#0") & " " & LangTxt(2738) & " " & Format$(iSec, "#0") & " " & LangTxt(2739))

            ' FullBibliothekInfo is set only by InfoGrid_Click through the link row, so a normal
            ' rebuild shows the short view.
            If FullBibliothekInfo = True Then

                CountTitles = 0
                ' Rows flagged istFehlerhaft=1 are counted as faulty files.
                ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP WHERE istFehlerhaft=1"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                ' Each count row uses the same pattern, so an empty table shows 0 in every row.
                .AddItem(LangTxt(1925) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ' Rows whose Artist or Title is NULL rather than empty do not match this filter.
                ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP WHERE Artist='' OR Title=''"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1926) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ' On an empty table, MIN returns NULL and assigning it to a Double throws. The
                ' catch then leaves the 0 set just above.
                ocom.CommandText = "SELECT MIN(Duration) FROM tmp_WMP"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    ' GetValue is assigned directly, without Val, so a NULL result throws and the
                    ' 0 set just above stays.
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                ' The shortest and longest durations are shown in minutes and seconds, not through
                ' the hour breakdown above.
                .AddItem(LangTxt(1927) & vbTab & MilliSekunden_zu_MinutenSekundenString(CountTitles))

                CountTitles = 0
                ocom.CommandText = "SELECT MAX(Duration) FROM tmp_WMP"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1928) & vbTab & MilliSekunden_zu_MinutenSekundenString(CountTitles))

                CountTitles = 0
                ocom.CommandText = "SELECT MIN(BitRate) FROM tmp_WMP"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                ' Bit rates are shown as whole numbers with "kbps" appended.
                .AddItem(LangTxt(1929) & vbTab & Format$(CountTitles, "##############0") & " kbps")

                CountTitles = 0
                ocom.CommandText = "SELECT Max(BitRate) FROM tmp_WMP"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1930) & vbTab & Format$(CountTitles, "##############0") & " kbps")

                CountTitles = 0
                ' CBV=1 rows are counted.
                ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP WHERE CBV=1"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1931) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ' The lyric count includes every row with a non-empty Lyric value.
                ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP WHERE Lyric<>''"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = Val(oDR(0))
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1932) & vbTab & Format$(CountTitles, "##############0"))

                CountTitles = 0
                ' The BPM>0 filter stops untagged tracks with tempo 0 from becoming the minimum.
                ' With no tagged tracks, MIN returns NULL, the assignment fails and 0 is shown.
                ocom.CommandText = "SELECT MIN(BPM) FROM tmp_WMP WHERE BPM>0"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                ' "0.##" shows up to two decimals, for example 120.5 BPM.
                .AddItem(LangTxt(1933) & vbTab & Format$(CountTitles, "##############0.##") & " BPM")

                CountTitles = 0
                ocom.CommandText = "SELECT MAX(BPM) FROM tmp_WMP WHERE BPM>0"
                oDR = ocom.ExecuteReader
                oDR.Read()
                Try
                    CountTitles = oDR.GetValue(0)
                Catch ex As Exception
                End Try
                oDR.Close()
                .AddItem(LangTxt(1934) & vbTab & Format$(CountTitles, "##############0.##") & " BPM")


                Dim aFileTypes As New ArrayList

                ' All file types are collected and the reader is closed before counting, because
                ' the command cannot run a second reader while this one is open.
                ocom.CommandText = "SELECT DISTINCT FileType FROM tmp_WMP WHERE FileType<>''"
                oDR = ocom.ExecuteReader
                Do While oDR.Read
                    aFileTypes.Add(oDR.GetString(0))
                Loop
                oDR.Close()

                ' Every distinct file type gets its own count row, in the order the query returned
                ' them.
                For i = 0 To aFileTypes.Count - 1

                    CountTitles = 0
                    ' The command is reused, so the previous parameter must be cleared first. OLE
                    ' DB binds the ? by position, so the parameter name has no effect.
                    ocom.CommandText = "SELECT COUNT(ID) FROM tmp_WMP WHERE FileType=?"
                    ocom.Parameters.Clear()
                    ocom.Parameters.AddWithValue("@FileType", aFileTypes.Item(i))
                    oDR = ocom.ExecuteReader
                    oDR.Read()
                    Try
                        CountTitles = Val(oDR(0))
                    Catch ex As Exception
                    End Try
                    oDR.Close()
                    ' The label is the type text with a colon, for example "mp3:" after text 2740.
                    .AddItem(LangTxt(2740) + " " + aFileTypes.Item(i) + ":" + vbTab + Format$(CountTitles, "##############0"))

                Next


                ' The flag is reset, so the next rebuild shows the short view again.
                FullBibliothekInfo = False

            Else

                ' The link cell gets an underlined blue style, so it looks clickable.
                Dim style1 As C1.Win.C1FlexGrid.CellStyle = Me.InfoGrid.Styles.Add("MI")
                With style1
                    .Font = New Font(Me.Font, FontStyle.Underline)
                    .ForeColor = Color.Blue
                End With

                ' The tab leaves column 0 empty and puts text 1935 in column 1, the only column
                ' InfoGrid_Click reacts to.
                .AddItem(vbTab & LangTxt(1935))
                ' The user data marks this row as the link to the extended figures.
                .SetUserData(.Rows.Count - 1, 1, "FULLINFO")
                ' The style is applied to the link cell only.
                Dim CR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Rows.Count - 1, 1)
                CR.Style = style1

            End If

            .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            ' Columns are sized after all rows are added, so the widest label and value decide the
            ' widths.
            .AutoSizeCols()
            .EndUpdate()

        End With

        oconnection.Close()
        oconnection.Dispose()

        Me.Cursor = Cursors.Default

        ' The panel is shown only after the grid is complete and painting has resumed.
        Panel_BibliothekInfo.Visible = True
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Saves tag edits of the row NurDieseZeile, or else of the selected rows: file tags first
    ''' (0–90 %), then Tracks, Musik_Dateien and the WMP copy tmp_WMP (90–100 %)
    ''' (twin: frm_Geraete.AenderungenUebernehmen).
    ''' </summary>
    Sub Aenderungen_Uebernehmen(ByVal Aendern As ZuAendern, Optional ByVal NurDieseZeile As Integer = 0)
        ' Returns before any change when isExCh is set, so nothing is written or redrawn.
        If isExCh Then Exit Sub

        With Grid1
            ' This BeginUpdate is paired with the EndUpdate at the end of the method.
            .BeginUpdate()
            Me.Cursor = Cursors.WaitCursor
            ' istAenderungenDurchfuehren stays True until the end of the method, covering the
            ' whole run.
            istAenderungenDurchfuehren = True

            Dim anspruchArray As ArrayList
            Dim Spaltenbreite() As String
            Dim sArtist As String
            Dim sArtists() As String
            Dim ArtistSortiertText As String

            Dim colWIF = getColNoFromName("WIF")
            Dim colWINICON As Integer = getColNoFromName("WINICON")
            Dim colAlbum As Integer = getColNoFromName("ALBUM")
            Dim colArtist As Integer = getColNoFromName("INTERPRET")
            Dim colComment As Integer = getColNoFromName("KOMMENTAR")
            Dim colGenre As Integer = getColNoFromName("GENRE")
            Dim colLyric As Integer = getColNoFromName("LYRIC")
            Dim ColRating As Integer = getColNoFromName("WERTUNG")
            Dim colTitle As Integer = getColNoFromName("TITEL")
            Dim colTrack As Integer = getColNoFromName("TRACK")
            Dim colJahre As Integer = getColNoFromName("JAHR")
            Dim colKomponist As Integer = getColNoFromName("KOMPONIST")
            Dim colDirigent As Integer = getColNoFromName("DIRIGENT")
            Dim colOrchester As Integer = getColNoFromName("ORCHESTER")

            ' anspruchArray gets one record per row to save, built before any file or database
            ' work starts.
            anspruchArray = New ArrayList

            ' One record of 15 "¦"-joined fields per row: 0 row, 1 path, 2 FileID, 3 album,
            ' 4 artist, 5 comment, 6 genre, 7 lyric, 8 rating, 9 title, 10 track, 11 year,
            ' 12 composer, 13 conductor, 14 orchestra.
            If .Rows.Selected.Count = 1 Or NurDieseZeile > 0 Then
                ' NurDieseZeile overrides the cursor row. Since 0 means "not given", the header
                ' row can never be chosen this way.
                Dim row As Integer = .Row
                If NurDieseZeile > 0 Then row = NurDieseZeile
                anspruchArray.Add(Format(row, "###########0") + "¦" + .GetUserData(row, colWIF) + "¦" + .GetUserData(row, colWINICON) + "¦" + .GetData(row, colAlbum) + "¦" + .GetUserData(row, colArtist) + "¦" + .GetData(row, colComment) + "¦" + .GetData(row, colGenre) + "¦" + .GetData(row, colLyric) + "¦" + Format(Val(.GetUserData(row, ColRating)), "#0") + "¦" + .GetData(row, colTitle) + "¦" + .GetData(row, colTrack) + "¦" + .GetData(row, colJahre) + "¦" + .GetData(row, colKomponist) + "¦" + .GetData(row, colDirigent) + "¦" + .GetData(row, colOrchester))

                ' When the sort name differs, the part before its first comma is made bold in the
                ' displayed artist. For example, "The Beatles" with sort name "Beatles, The" shows
                ' as "The <b>Beatles</b>", while user data keeps the plain name.
                sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(row, colArtist))
                If .GetUserData(row, colArtist) <> sArtist Then
                    sArtists = Split(sArtist, ",")
                    sArtists(0) = Trim(sArtists(0))
                    ArtistSortiertText = Strings.Replace(.GetUserData(row, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                    .SetData(row, colArtist, ArtistSortiertText, True)
                End If

            ' Several rows: every selected row from 1 down is collected in grid order, with the
            ' same bolding as the single case.
            ElseIf .Rows.Selected.Count > 1 Then
                .BeginUpdate()
                For i = 1 To .Rows.Count - 1
                    If .Rows(i).Selected Then
                        anspruchArray.Add(Format(i, "###########0") + "¦" + .GetUserData(i, colWIF) + "¦" + .GetUserData(i, colWINICON) + "¦" + .GetData(i, colAlbum) + "¦" + .GetUserData(i, colArtist) + "¦" + .GetData(i, colComment) + "¦" + .GetData(i, colGenre) + "¦" + .GetData(i, colLyric) + "¦" + Format(Val(.GetUserData(i, ColRating)), "#0") + "¦" + .GetData(i, colTitle) + "¦" + .GetData(i, colTrack) + "¦" + .GetData(i, colJahre) + "¦" + .GetData(i, colKomponist) + "¦" + .GetData(i, colDirigent) + "¦" + .GetData(i, colOrchester))

                        sArtist = WP.SortierIndex_fuer_Artist(.GetUserData(i, colArtist))
                        If .GetUserData(i, colArtist) <> sArtist Then
                            sArtists = Split(sArtist, ",")
                            sArtists(0) = Trim(sArtists(0))
                            ArtistSortiertText = Strings.Replace(.GetUserData(i, colArtist), sArtists(0), "<b>" + sArtists(0) + "</b>")
                            .SetData(i, colArtist, ArtistSortiertText, True)
                        End If
                    End If
                Next
                .EndUpdate()
            End If

            Dim InsertSQLs As New ArrayList
            ' Values for tmp_WMP, the table this form lists: one array per file.
            Dim WmpWerte As New List(Of Object())

            ' The progress panel is placed at one sixth of the form's width and height.
            Panel_AenderungenUebernehmen.Location = New Point(CInt((Me.Width / 6)), CInt(Me.Height / 6))

            ' The progress panel is shown only for 20 or more rows. Smaller batches update only
            ' the bars.
            If anspruchArray.Count > 19 Then
                ProgressBar3.Text = ""
                ProgressBar3.Value = 0
                Panel_AenderungenUebernehmen.Visible = True
                My.Application.DoEvents()
            End If

            Dim prozWert As Integer
            For row = 0 To anspruchArray.Count - 1
                ' File work takes 0 to 90 percent. For example, record 10 of 40 gives 22.5, and
                ' CInt rounds to the even 22.
                prozWert = CInt(row / anspruchArray.Count * 90)
                ' The bars only ever move forward, so equal values are not redrawn.
                If prozWert > ProgressBar3.Value Then
                    With ProgressBar3
                        .Value = prozWert
                        .Text = Format(prozWert, "##0") + "%..."
                        .Refresh()
                        .RecalcLayout()
                    End With
                    With ProgressBar1
                        .Value = prozWert
                        .Text = Format(prozWert, "##0") + "%..."
                        .Refresh()
                        .RecalcLayout()
                    End With
                End If

                ' The record is split back into its 15 fields, in the order given above.
                Spaltenbreite = Split(anspruchArray(row), "¦")

                ' The rating and path are passed to Wertung_nach_iTunesUebernehmen before the file
                ' is tagged.
                WP.Wertung_nach_iTunesUebernehmen(Spaltenbreite(1), Val(Spaltenbreite(8)))
                ' The file is tagged with the row's fields. The "¦"-split result is used only for
                ' field 0, the path the file has afterwards.
                Dim IstArray As String() = Split(WP.Tag_und_Analyse_Datei(Spaltenbreite(1), Spaltenbreite(3), "*", Spaltenbreite(4), Spaltenbreite(9), Spaltenbreite(10), "*", Spaltenbreite(6), Spaltenbreite(11), Spaltenbreite(5), Spaltenbreite(7), Spaltenbreite(12), Spaltenbreite(13), Spaltenbreite(14), "*", 0, 0, "", True, False, True, False, True, Val(Spaltenbreite(8)), True, True), "¦")

                Dim iRow = CInt(Val(Spaltenbreite(0)))

                ' An empty path in the result falls back to the old path, so the WIF cell is never
                ' cleared.
                If IstArray(0) = "" Then IstArray(0) = Spaltenbreite(1)
                .SetUserData(iRow, colWIF, IstArray(0))

                ' With a single record, the play tag gets the new path and keeps its row and
                ' duration parts, as long as the tag has all three parts.
                If anspruchArray.Count = 1 Then
                    Dim sIcon As String() = Split(btn_Play.Tag, "|")
                    If sIcon.Length >= 3 Then
                        sIcon(0) = IstArray(0)
                        btn_Play.Tag = sIcon(0) + "|" + sIcon(1) + "|" + sIcon(2)
                        Tag_PlayBt = btn_Play.Tag
                    End If
                End If

                ' The database is updated only when there is both a path and a FileID, since
                ' FileID selects the rows in all three tables.
                If Trim(IstArray(0)) <> "" And Trim(Spaltenbreite(2)) <> "" Then

                    ' Values are placed straight into the SQL after Remove_Sonderzeichen, cut to
                    ' 255 or 65500 characters. In FileID, apostrophes are doubled.
                    InsertSQLs.Add("UPDATE Tracks SET TrackNo=" + Format(Val(Spaltenbreite(10)), "########0") + ", TArtist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', TTitle='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', TNote='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', TMMFile='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Strings.Replace(Spaltenbreite(2), "'", "''") + "'")

                    ' InfosFehlen is set when artist, title or album is empty, and
                    ' WichtigeInfosFehlen only for artist or title. For example, an empty album
                    ' alone gives 0 and 1.
                    Dim InfosFehlen As String = "0"
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Or Trim(Spaltenbreite(3)) = "" Then
                        InfosFehlen = "1"
                    End If
                    Dim WichtigeInfosFehlen As String = "0"
                    If Trim(Spaltenbreite(4)) = "" Or Trim(Spaltenbreite(9)) = "" Then
                        WichtigeInfosFehlen = "1"
                    End If
                    Try
                        If WichtigeInfosFehlen = "0" And InfosFehlen = "0" Then
                            ' A complete row gets no image here. checkCellImages then fills in the
                            ' blank icon the next time the row is in view.
                            .SetCellImage(iRow, colWIF, Nothing)
                        ElseIf WichtigeInfosFehlen = "1" Then
                            .SetCellImage(iRow, colWIF, My.Resources.Achtung_16)
                        Else
                            .SetCellImage(iRow, colWIF, My.Resources.Info_16)
                        End If
                    Catch ex As Exception
                    End Try

                    ' Musik_Dateien also gets the sort name of the artist and RefreshDate from
                    ' JetztOADate. The other fields match the Tracks update.
                    InsertSQLs.Add("UPDATE Musik_Dateien SET Source='" + Remove_Sonderzeichen(IstArray(0), True, 255, False) + "', Album='" + Remove_Sonderzeichen(Spaltenbreite(3), True, 255, False) + "', Artist='" + Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False) + "', SortArtist='" + Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Spaltenbreite(4)), True, 255, False) + "', Title='" + Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False) + "', Track=" + Format(Val(Spaltenbreite(10)), "#########0") + ", Jahr=" + Format(Val(Spaltenbreite(11)), "#########0") + ", Comment='" + Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False) + "', Genre='" + Remove_Sonderzeichen(Spaltenbreite(6), True, 255, False) + "', Lyric='" + Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False) + "', WichtigeInfosFehlen=" + WichtigeInfosFehlen + ", InfosFehlen=" + InfosFehlen + ", Rating=" + Format(Val(Spaltenbreite(8)), "##0") + ", RefreshDate=" + GB_Helper.GBFunc.JetztOADate() + ", Komponist='" + Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False) + "', Dirigent='" + Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False) + "', Orchester='" + Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False) + "' WHERE FileID='" + Strings.Replace(Spaltenbreite(2), "'", "''") + "'")
                    ' The 17 values follow the order of the ? placeholders in the tmp_WMP update
                    ' below, with FileID last. Changing one list means changing the other.
                    WmpWerte.Add(New Object() {Remove_Sonderzeichen(IstArray(0), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(3), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(4), True, 255, False), Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Spaltenbreite(4)), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(9), True, 255, False), CInt(Val(Spaltenbreite(10))), CInt(Val(Spaltenbreite(11))), Remove_Sonderzeichen(Spaltenbreite(5), True, 65500, False), Remove_Sonderzeichen(Spaltenbreite(6), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(7), True, 65500, False), CInt(WichtigeInfosFehlen), CInt(InfosFehlen), CInt(Val(Spaltenbreite(8))), Remove_Sonderzeichen(Spaltenbreite(12), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(13), True, 255, False), Remove_Sonderzeichen(Spaltenbreite(14), True, 255, False), Spaltenbreite(2)})

                End If
            Next

            ' All statements share one connection. A failing statement does not stop the rest, and
            ' only the last error message is shown.
            If InsertSQLs.Count > 0 Then
                Dim oConn = New OleDbConnection(oConnConStr)
                Dim oCmd = New OleDbCommand
                oCmd.Connection = oConn
                oConn.Open()
                Dim FehlerText As String = ""
                For row = 0 To InsertSQLs.Count - 1
                    ' The database part takes 90 to 100 percent. For example, two statements give
                    ' 90 and then 95.
                    prozWert = CInt(row / InsertSQLs.Count * 10) + 90
                    If prozWert > ProgressBar3.Value Then
                        With ProgressBar3
                            .Value = prozWert
                            .Text = Format(prozWert, "##0") + "%..."
                            .Refresh()
                            .RecalcLayout()
                        End With
                        With ProgressBar1
                            .Value = prozWert
                            .Text = Format(prozWert, "##0") + "%..."
                            .Refresh()
                            .RecalcLayout()
                        End With
                    End If
                    oCmd.CommandText = InsertSQLs(row)
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        FehlerText = ex.Message
                    End Try
                Next
                If FehlerText <> "" Then MsgBox(FehlerText, MsgBoxStyle.Exclamation)
                oConn.Close()
                oConn.Dispose()
            End If

            ' tmp_WMP is updated with parameters on a separate connection after the other tables.
            If WmpWerte.Count > 0 Then
                Dim wConn As New OleDbConnection(oConnConStr)
                Dim wCmd As New OleDbCommand("UPDATE tmp_WMP SET Source=?, Album=?, Artist=?, SortArtist=?, Title=?, Track=?, Jahr=?, Comment=?, Genre=?, Lyric=?, WichtigeInfosFehlen=?, InfosFehlen=?, Rating=?, Komponist=?, Dirigent=?, Orchester=? WHERE FileID=?", wConn)
                wConn.Open()
                For Each w As Object() In WmpWerte
                    ' The parameters are cleared for each file. The names p0 to p16 do not matter
                    ' because OLE DB binds by position.
                    wCmd.Parameters.Clear()
                    For p As Integer = 0 To w.Length - 1
                        wCmd.Parameters.AddWithValue("p" & p, w(p))
                    Next
                    Try
                        ' A failed tmp_WMP update is skipped without a message.
                        wCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
                wConn.Close()
                wConn.Dispose()
            End If

            ' If the CD form is loaded, its selection and cache are reset so it does not keep the
            ' old tags.
            If Loaded_CDs = True Then
                frm_CDs.Lvw_CDs.SelectedItems.Clear()
                frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
            End If

            ' The progress panel is hidden and the tag buttons are shown again, whatever the batch
            ' size.
            Panel_AenderungenUebernehmen.Visible = False
            btn_Tag_Abbrechen.Visible = True
            btn_Tag_Apply.Visible = True

            ProgressBar3.Value = 0
            ProgressBar3.Text = ""

            ' Ends multi-row tagging: unchecks the field boxes and re-enables what the text-change
            ' handlers locked.
            If Panel_MehrfachTag.Visible = True Or Panel_Filter.Enabled = False Or txt_Tag_Album.Enabled = False Then
                chk_Tag_Album.Checked = False
                chk_Tag_Artist.Checked = False
                chk_Tag_Title.Checked = False
                chk_Tag_Genre.Checked = False
                chk_Tag_Track.Checked = False
                chk_Tag_Jahr.Checked = False
                chk_Tag_Komponist.Checked = False
                chk_Tag_Dirigent.Checked = False
                chk_Tag_Orchester.Checked = False
                chk_Tag_Comment.Checked = False

                Panel_Tag_Uebernehmen.Visible = False
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                frmMain.RibbonControlMain.Enabled = True
                frmMain.Bar1.Enabled = True
                Panel_MehrfachTag.Enabled = True
                Panel3.Enabled = True
            End If

            ' The flag clears before painting resumes, so the redraw below sees the run as
            ' finished.
            istAenderungenDurchfuehren = False
            .EndUpdate()
            Me.Cursor = Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' The link row of the short library information ("more...") shows the full figures.
    ''' </summary>
    Private Sub InfoGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoGrid.Click
        ' Only clicks in column 1 count, because the link text sits there.
        If InfoGrid.Row >= 0 And InfoGrid.Col = 1 Then
            If CStr(InfoGrid.GetUserData(InfoGrid.Row, 1)) = "FULLINFO" Then
                ' The flag is set right before the rebuild, and the rebuild resets it once the
                ' full figures are shown.
                FullBibliothekInfo = True
                BuildBibliothekInfos()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the search options of the check boxes (twin: frm_Geraete.TagKorrektur).
    ''' </summary>
    Private Sub setSuchEinstellung()
        ' If no field is checked, all three are checked again, so a search always covers at least
        ' one field. Each change raises its CheckedChanged handler, which calls this method again
        ' and saves before this call continues.
        If chk_Suche_Album.Checked = False And chk_Suche_Artist.Checked = False And chk_Suche_Title.Checked = False Then
            chk_Suche_Album.Checked = True
            chk_Suche_Artist.Checked = True
            chk_Suche_Title.Checked = True
        End If
        ' The settings store the inverse, so a checked box is saved as False.
        CUsettings.WindowsMediaPlayer.Suche.NichtGanzensWort = Not chk_Suche_WholeWord.Checked
        CUsettings.WindowsMediaPlayer.Suche.NichtZusammen = Not chk_Suche_AsOneWord.Checked
        CUsettings.WindowsMediaPlayer.Suche.NichtAlbum = Not chk_Suche_Album.Checked
        CUsettings.WindowsMediaPlayer.Suche.NichtArtist = Not chk_Suche_Artist.Checked
        CUsettings.WindowsMediaPlayer.Suche.NichtTitle = Not chk_Suche_Title.Checked
        ' The settings are saved right away on each change.
        WP.Save_CU_Settings("", False)
    End Sub

    Private Sub chk_Suche_WholeWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_WholeWord.CheckedChanged
        ' Changes are ignored until loading completes, so filling the boxes from the settings does
        ' not save them back.
        If LoadComplete Then
            ' The drop-down is closed before saving, so the search settings panel disappears after
            ' each click.
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_AsOneWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_AsOneWord.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Album_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Album.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Artist_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Artist.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    Private Sub chk_Suche_Title_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_Title.CheckedChanged
        If LoadComplete Then
            txt_BenutzerSuche.CloseDropDown()
            setSuchEinstellung()
        End If
    End Sub

    ' Search box (twin: frm_Geraete.PlayerVerwaltung). KeyDown/KeyPress/KeyUp are wired by AddHandler in the
    ' form's load; Enter runs the search.
    Private Sub txt_BenutzerSuche_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_BenutzerSuche.ButtonClearClick
        ' Clearing empties the box first, so FillGrid runs without the old search text.
        If Not LoadComplete Then Exit Sub
        txt_BenutzerSuche.Text = ""
        FillGrid()
    End Sub

    ''' <summary>
    ''' The custom button runs the same search as Enter in the box.
    ''' </summary>
    Private Sub txt_BenutzerSuche_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txt_BenutzerSuche.ButtonCustomClick
        If Not LoadComplete Then Exit Sub
        FillGrid()
    End Sub

    ''' <summary>
    ''' The search button can be pressed once there is something to search for (twin:
    ''' frm_Bibliothek.txt_BenutzerSuche_TextChanged).
    ''' </summary>
    Private Sub txt_BenutzerSuche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BenutzerSuche.TextChanged
        ' Text made only of spaces leaves the search button disabled.
        txt_BenutzerSuche.ButtonCustom.Enabled = (Trim(txt_BenutzerSuche.Text) <> "")
    End Sub

    Private Sub txt_BenutzerSuche_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Handled stops the box from processing Enter any further.
            e.Handled = True
            FillGrid()
            Try
                ' The text is selected and focus returned, so the next typing replaces the old
                ' query.
                txt_BenutzerSuche.TextBox.SelectAll()
                txt_BenutzerSuche.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub txt_BenutzerSuche_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txt_BenutzerSuche_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Adds the selected titles to the WMP playlist named in the menu item's Tag (the submenu of
    ''' btn_TitelPlayList, built in FillGrid and Rebuild_Playlists_Popup). Model:
    ''' frm_iTunes.ZuEinerPlaylist_Click; the WMP calls follow frm_Bibliothek.AddTheFilesToWMP.
    ''' </summary>
    Private Sub AddToPlayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The menu item's Tag holds the playlist name. An empty name does nothing.
        Dim PLName As String = CStr(CType(sender, ButtonItem).Tag)
        If PLName = "" Then Exit Sub
        ' The player object is created only when first needed.
        If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayer

        Dim Playlist As WMPLib.IWMPPlaylist = Nothing
        ' Playlists are searched by name. With duplicate names the first match wins.
        For m As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
            Dim Name As String = ""
            ' A name that cannot be read counts as empty and so never matches.
            Try
                Name = WMPlayer.playlistCollection.getAll.Item(m).name
            Catch ex As Exception
            End Try
            If Name = PLName Then
                Playlist = WMPlayer.playlistCollection.getAll.Item(m)
                Exit For
            End If
        Next
        ' An unknown playlist only plays a notice sound, and nothing is added.
        If Playlist Is Nothing Then
            My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim ColNoWIF As Integer = getColNoFromName("WIF")
        ' Rows are visited from 1 in grid order, so titles are appended in the order they appear.
        ' Node rows and missing files are skipped.
        For i As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Selected And Not Grid1.Rows(i).IsNode Then
                Dim Pfad As String = CStr(Grid1.GetUserData(i, ColNoWIF))
                If File.Exists(Pfad) Then
                    Try
                        ' add returns the library's existing item for a file it already holds.
                        Dim WMP_File As WMPLib.IWMPMedia = WMPlayer.mediaCollection.add(Pfad)
                        ' A file that cannot be added is skipped without a message.
                        If WMP_File IsNot Nothing Then Playlist.appendItem(WMP_File)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
        Me.Cursor = Cursors.Default

        ' The playlist shown in the tree now holds more titles.
        If Tree1.SelectedNodes.Count = 1 Then
            ' The grid is refilled only when the tree shows the playlist that just grew.
            If Tree1.SelectedNode.Name = "PLAYLIST_" & PLName Then FillGrid()
        End If
    End Sub

    ' btn_Playlist_Loeschen_Click (frm_WMP.PlaylistUndDarstellung) takes an optional "all" flag and so has no Handles
    ' clause of its own; these two buttons call it.
    Private Sub btn_Playlist_Loeschen_Click_Handler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Playlist_Loeschen.Click
        ' False removes only the selected playlist.
        btn_Playlist_Loeschen_Click(sender, e, False)
    End Sub

    Private Sub btn_Playlists_Alle_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Playlists_Alle_Loeschen.Click
        ' True removes every playlist.
        btn_Playlist_Loeschen_Click(sender, e, True)
    End Sub

#Region "Ribbon width"

    ' The ribbon buttons that show a label, in the order of their bars. When the main ribbon is
    ' narrower than the bars need, buttons from the last bar backwards drop their label (image
    ' only), as frm_CDs.tmr_chkRibinSZ_Tick does with fixed widths.
    Private RibbonTextButtons As List(Of ButtonItem)
    ''' <summary>
    ''' The summed width of the visible bars at that first tick. It is not recomputed afterwards.
    ''' </summary>
    Private RibbonFullWidth As Integer

    ''' <summary>
    ''' Restarts the timer, so a burst of size changes gives a single check (twin: frm_CDs.RibbonsWidth).
    ''' </summary>
    Public Sub checkRibbonsWidth()
        ' Turning the timer off and on again restarts its interval. The DoEvents in between lets
        ' pending layout happen first.
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub

    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        ' The timer runs once per restart.
        tmr_chkRibinSZ.Enabled = False
        ' Before loading completes or while closing, nothing is measured and the tick does
        ' nothing.
        If Not LoadComplete Or isOnClosing Then Exit Sub
        ' The order of the bars decides which labels go first: the buttons of the last bar, the
        ' equalizer, lose their labels first.
        Dim Bars As RibbonBar() = {RibbonBar_Playlisten, RibbonBar_ImportPlayer, RibbonBar_Bearbeiten, RibbonBar_Play, RibbonBar_Ansicht, RibbonBar_TitelKopieNach, RibbonBar_Extras, RibbonBar_Equalizer}
        If RibbonTextButtons Is Nothing Then
            RibbonTextButtons = New List(Of ButtonItem)
            RibbonFullWidth = 0
            For Each rb As RibbonBar In Bars
                If rb.Visible Then RibbonFullWidth += rb.Width
                For Each it As BaseItem In rb.Items
                    ' Only buttons that show both image and text at that moment are collected, so
                    ' buttons that show only an image are never given a label.
                    If TypeOf it Is ButtonItem AndAlso CType(it, ButtonItem).ButtonStyle = eButtonStyle.ImageAndText Then RibbonTextButtons.Add(CType(it, ButtonItem))
                Next
            Next
        End If
        ' About 40 pixels are won per label dropped.
        Dim Verfuegbar As Integer = frmMain.RibbonControlMain.Width - (frmMain.RibbonBar_Navigation.Width + 20)
        Dim Anzahl As Integer = 0
        If RibbonFullWidth > Verfuegbar Then Anzahl = CInt(Math.Ceiling((RibbonFullWidth - Verfuegbar) / 40))
        For i As Integer = 0 To RibbonTextButtons.Count - 1
            ' The last Anzahl buttons lose their label. If Anzahl is larger than the list, every
            ' button does.
            If i >= RibbonTextButtons.Count - Anzahl Then
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.Default
            Else
                ' Buttons outside that range get their label back, so widening the window restores
                ' it.
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.ImageAndText
            End If
        Next
        For Each rb As RibbonBar In Bars
            ' Each bar is laid out again so the changed button styles take effect.
            rb.RecalcLayout()
        Next
    End Sub

#End Region

End Class
