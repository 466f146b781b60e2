Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Members of the jukebox form that its other pieces (and frmMain, frm_Einstellungen,
' frm_Partymodus) call but no piece declared. Each follows its twin in a sibling form, named at
' the member, adapted to the jukebox's two grids (Grid1 = library, Grid2 = playlist).
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the localized captions, tooltips and watermarks (twin: frm_Bibliothek.setBiblioLangTexte,
    ''' with the same text numbers for the controls both forms share).
    ''' </summary>
    Public Sub setJukeboxLangtexte()
        ' The title belongs to the main form's ribbon, not to this form, so this call changes a
        ' control outside the jukebox and overwrites whatever title was there before.
        frmMain.RibbonControlMain.TitleText = GB_Helper.LangTxt(1143)
        ' Each call takes a header text and a body text, plus an image for some buttons. Body
        ' texts are shared by button groups: 886 by play, stop, previous and next; 873 by the five
        ' copy targets; 890 by the three lyric controls. Changing one of these texts therefore
        ' changes the tooltip of every button in its group.
        CreateSuperTooltipp(btn_Play_Top, GB_Helper.LangTxt(776), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Stopp_Top, GB_Helper.LangTxt(777), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_SpaltenPopup, GB_Helper.LangTxt(778), GB_Helper.LangTxt(887))
        CreateSuperTooltipp(btn_SortErweitert, GB_Helper.LangTxt(779), GB_Helper.LangTxt(888))
        CreateSuperTooltipp(btn_MusikdateienLoeschen2, GB_Helper.LangTxt(780), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_RemoveMusikDateien2, GB_Helper.LangTxt(781), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_BewertPopup2, GB_Helper.LangTxt(782), GB_Helper.LangTxt(889), My.Resources.Wertung25)
        CreateSuperTooltipp(btn_Kopieren_Export, GB_Helper.LangTxt(783), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_iTunes, GB_Helper.LangTxt(784), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_WMP, GB_Helper.LangTxt(785), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_Geraet, GB_Helper.LangTxt(786), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Kopieren_CD, GB_Helper.LangTxt(787), GB_Helper.LangTxt(873))
        CreateSuperTooltipp(btn_Extras, GB_Helper.LangTxt(788), GB_Helper.LangTxt(876))
        CreateSuperTooltipp(btn_EQ1, GB_Helper.LangTxt(790), GB_Helper.LangTxt(866), My.Resources.Screen_Equalizer_160)
        CreateSuperTooltipp(btn_LyricEditieren, GB_Helper.LangTxt(791), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Info1_JetztScrollStarten, GB_Helper.LangTxt(792), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(num_Info1_StartScroll, GB_Helper.LangTxt(793), GB_Helper.LangTxt(890))
        CreateSuperTooltipp(btn_Prev, GB_Helper.LangTxt(794), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_Next, GB_Helper.LangTxt(795), GB_Helper.LangTxt(886))
        CreateSuperTooltipp(btn_TitelvorschlagOnline2, GB_Helper.LangTxt(796), GB_Helper.LangTxt(891))
        CreateSuperTooltipp(lbl_OrdnerInfo, GB_Helper.LangTxt(797), GB_Helper.LangTxt(892))
        CreateSuperTooltipp(btn_RefreshTree, GB_Helper.LangTxt(798), GB_Helper.LangTxt(893), My.Resources.Lupe_Blau_24)
        ' The search box's tooltip gets an empty body, so it shows only the header text and the
        ' magnifier image.
        CreateSuperTooltipp(txt_BenutzerSuche, GB_Helper.LangTxt(803), "", My.Resources.Lupe_Blau_24)
        ' The ribbon bar captions set here are the bars that tmr_chkRibinSZ_Tick measures, and the
        ' buttons that tmr_chkRibinSZ_Tick may strip of their labels.
        Me.RibbonBar_Bearbeiten.Text = GB_Helper.LangTxt(1772)
        Me.RibbonBar_Play.Text = GB_Helper.LangTxt(1773)
        Me.RibbonBar_TitelKopieNach.Text = GB_Helper.LangTxt(1775)
        Me.RibbonBar_Extras.Text = GB_Helper.LangTxt(1776)
        ' The Extras button and its ribbon bar share text 1776, so both always carry the same
        ' caption.
        Me.btn_Extras.Text = GB_Helper.LangTxt(1776)
        Me.RibbonBar_Equalizer.Text = GB_Helper.LangTxt(1249)
        Me.btn_EQ1.Text = GB_Helper.LangTxt(1250)
        Me.btn_MusikdateienLoeschen2.Text = GB_Helper.LangTxt(1781)
        Me.btn_BewertPopup2.Text = GB_Helper.LangTxt(1783)
        Me.btn_Farbmarkierung.Text = GB_Helper.LangTxt(1784)
        Me.btn_SpaltenPopup.Text = GB_Helper.LangTxt(1785)
        Me.btn_Spalten_OptBreite.Text = GB_Helper.LangTxt(1786)
        Me.btn_Spalten_WIF.Text = GB_Helper.LangTxt(1787)
        Me.btn_Spalten_WINICON.Text = GB_Helper.LangTxt(1788)
        ' The column buttons reuse the text numbers of the search check boxes and tag watermarks
        ' (1418, 1417, 1501, 1423, 1559, 1336, 1335). One change in the language table reaches all
        ' three places.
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
        Me.btn_TagKorrektur.Text = GB_Helper.LangTxt(1804)
        Me.btn_SwapArtistTitle.Text = GB_Helper.LangTxt(1805)
        Me.btn_TitelvorschlagOnline.Text = GB_Helper.LangTxt(1806)
        Me.btn_KonvertDateien.Text = GB_Helper.LangTxt(1807)
        Me.btn_Dateisuchen.Text = GB_Helper.LangTxt(1808)
        Me.btn_Hoerprobe2.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount.Text = GB_Helper.LangTxt(1810)
        Me.btn_MusikdateienLoeschen.Text = GB_Helper.LangTxt(1811)
        ' Several commands appear twice or three times, in different menus or bars, and each copy
        ' is given the same text number here. A new copy of a button needs its own line, or it
        ' keeps its designer caption.
        Me.btn_MusikdateienLoeschen3.Text = GB_Helper.LangTxt(1811)
        Me.btn_Markierung_0.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen2.Text = GB_Helper.LangTxt(1827)
        Me.btn_Kaufen.Text = GB_Helper.LangTxt(1813)
        Me.btn_AlleFehlendenLyricsLaden.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM.Text = GB_Helper.LangTxt(1823)
        Me.btn_Sel_All.Text = GB_Helper.LangTxt(1824)
        Me.btn_Lyr_Cut.Text = GB_Helper.LangTxt(1828)
        Me.btn_Lyr_Copy.Text = GB_Helper.LangTxt(1829)
        Me.btn_Lyr_Paste.Text = GB_Helper.LangTxt(1830)
        Me.btn_Lyr_Loeschen.Text = GB_Helper.LangTxt(1831)
        Me.btn_Lyr_Print.Text = GB_Helper.LangTxt(1832)
        Me.btn_Lyr_SelAll.Text = GB_Helper.LangTxt(1833)
        Me.btn_Hoerprobe.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount2.Text = GB_Helper.LangTxt(1810)
        Me.btn_AlleFehlendenLyricsLaden2.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM2.Text = GB_Helper.LangTxt(1823)
        Me.btn_iPodImport.Text = GB_Helper.LangTxt(2461)
        Me.btn_MP3PlayerImport.Text = GB_Helper.LangTxt(2462)
        Me.LabelX27.Text = GB_Helper.LangTxt(1425)
        Me.btn_Info1_JetztScrollStarten.Text = GB_Helper.LangTxt(1426)
        Me.txt_BenutzerSuche.WatermarkText = GB_Helper.LangTxt(1834)
        Me.txt_BenutzerSuche.ButtonCustom.Text = GB_Helper.LangTxt(1679)
        Me.Panel_Sucheinstellung.TitleText = GB_Helper.LangTxt(1835)
        Me.chk_Suche_WholeWord.Text = GB_Helper.LangTxt(1836)
        Me.chk_Suche_AsOneWord.Text = GB_Helper.LangTxt(1837)
        Me.LabelX16.Text = GB_Helper.LangTxt(1838)
        Me.chk_Suche_Album.Text = GB_Helper.LangTxt(1418)
        Me.chk_Suche_Artist.Text = GB_Helper.LangTxt(1417)
        Me.chk_Suche_Title.Text = GB_Helper.LangTxt(1501)
        ' The labels LabelX1 to LabelX10 use the same text numbers as the chk_Tag_* boxes set a
        ' few lines below, so each label matches its check box.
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
        Me.btn_TagUebernehmenAbbrechen.Text = GB_Helper.LangTxt(1622)
        Me.LabelX15.Text = GB_Helper.LangTxt(1849)
        Me.LabelX11.Text = GB_Helper.LangTxt(1850)
        Me.btn_ListeLadenAbbrechen.Text = GB_Helper.LangTxt(1851)
        Me.btn_KlingeltonEditor.Text = GB_Helper.LangTxt(7362)
        Me.btn_KlingeltonEditor2.Text = GB_Helper.LangTxt(7362)
        ' The three menu sets (no suffix, "a" and "b") get identical texts. Entry n of each set
        ' receives text 733 + n, so entry 0 gets 733 and entry 11 gets 744.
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
        Me.btn_RemoveMusikDateien2.Text = GB_Helper.LangTxt(1782)
        Me.btn_Spalten_WERTUNG.Text = GB_Helper.LangTxt(1420)
        Me.btn_Spalten_ORCHESTER.Text = GB_Helper.LangTxt(1334)
        Me.btn_RemoveMusikDateien.Text = GB_Helper.LangTxt(1812)
        Me.LabelItem1.Text = GB_Helper.LangTxt(1821)
        Me.btn_CDsErstellen.Text = GB_Helper.LangTxt(2464)
        Me.LabelX26.Text = GB_Helper.LangTxt(1424)
        Me.chk_ScrollThisLyric.Text = GB_Helper.LangTxt(1427)
        Me.ExpandablePanel_ID3Tag.TitleText = GB_Helper.LangTxt(1840)
        Me.lbl_Info_KeinBildMoeglich.Text = GB_Helper.LangTxt(1841)
        Me.LabelX8.Text = GB_Helper.LangTxt(1437)
        Me.chk_Tag_Komponist.Text = GB_Helper.LangTxt(1436)
        Me.chk_Tag_Dirigent.Text = GB_Helper.LangTxt(1437)
        Me.txt_Tag_Orchester.WatermarkText = GB_Helper.LangTxt(1334)
        Me.txt_Tag_Comment.WatermarkText = GB_Helper.LangTxt(1797)
        ' The party-mode button and the party-mode ribbon bar share text 1036.
        Me.btn_Partymodus.Text = GB_Helper.LangTxt(1036)
        Me.RibbonBar2.Text = GB_Helper.LangTxt(1774)
        Me.RibbonBar_Partymodus.Text = GB_Helper.LangTxt(1036)
    End Sub

    ''' <summary>
    ''' Sets missing row icons (colour mark, rating, info and file-type symbol) for the rows in
    ''' view plus one above and below, in Grid1 and/or Grid2 (twin: frm_Bibliothek.VisualStyleExtras). FillGrid
    ''' sets icons only for the first MaxRowWithImagesInFlexgrid rows; the rest come from here.
    ''' </summary>
    Private Sub checkCellImages(ByVal Grid1pruefen As Boolean, ByVal Grid2pruefen As Boolean)
        ' Does nothing while FillGrid is running, before LoadComplete is set, or while the form is
        ' closing. Scroll events raised during those phases therefore cause no image work.
        If isFillGrid Or Not LoadComplete Or isOnClosing Then Exit Sub
        ' Grid1 passes isGrid2 = False, so column numbers are looked up in the library grid's
        ' layout; Grid2 uses the playlist layout.
        If Grid1pruefen Then ZellBilderSetzen(Grid1, False)
        If Grid2pruefen Then ZellBilderSetzen(Grid2, True)
    End Sub

    Private Sub ZellBilderSetzen(ByVal G As C1FlexGrid, ByVal isGrid2 As Boolean)
        ' The range is the visible rows plus one row on each side. For example, TopRow 10 and
        ' BottomRow 30 give rows 9 to 31. With TopRow 1 the start becomes 0 and is raised to 1,
        ' because data rows start at 1.
        Dim rowStart As Integer = G.TopRow - 1
        Dim rowEnd As Integer = G.BottomRow + 1
        If rowStart < 1 Then rowStart = 1
        ' The end is capped at the last row. A grid holding only its header row has Rows.Count 1,
        ' which gives rowEnd 0 with rowStart 1, so the loop does not run.
        If rowEnd > G.Rows.Count - 1 Then rowEnd = G.Rows.Count - 1
        Dim colNo_W As Integer = getColNoFromName("WIF", isGrid2)
        Dim colNo_Statusicon As Integer = getColNoFromName("WINICON", isGrid2)
        Dim colNo_WErtung As Integer = getColNoFromName("WERTUNG", isGrid2)
        Dim colNo_Album As Integer = getColNoFromName("ALBUM", isGrid2)
        Dim colNo_Interpret As Integer = getColNoFromName("INTERPRET", isGrid2)
        Dim colNo_Titel As Integer = getColNoFromName("TITEL", isGrid2)
        Dim colNo_AudioType As Integer = getColNoFromName("TYP", isGrid2)
        ' BeginUpdate is opened only when the first rating, warning or status icon is actually
        ' set. The flag makes sure EndUpdate runs exactly once and only if BeginUpdate was called.
        Dim BeginUpdate As Boolean = False
        Dim Farbe As Integer
        With G
            For row As Integer = rowStart To rowEnd
                ' An exception in one row is swallowed, so the remaining rows still get their
                ' images.
                Try
                    ' Node rows (group headers) carry no title data and are skipped.
                    If Not .Rows(row).IsNode Then
                        ' The title's user data holds the colour-mark number.
                        If .GetCellImage(row, colNo_Titel) Is Nothing Then
                            ' Missing or non-numeric user data gives 0, and then no colour image
                            ' is set. For example, user data "3" gives imgFarbMarkierung(3).
                            Farbe = Val(.GetUserData(row, colNo_Titel))
                            If Farbe > 0 Then .SetCellImage(row, colNo_Titel, imgFarbMarkierung(Farbe))
                        End If
                        If .GetCellImage(row, colNo_WErtung) Is Nothing Then
                            If Not BeginUpdate Then .BeginUpdate()
                            BeginUpdate = True
                            ' The rating image is chosen by the number in the rating column's user
                            ' data, not by the shown text. Missing or non-numeric data gives index
                            ' 0.
                            .SetCellImage(row, colNo_WErtung, imgW(Val(.GetUserData(row, colNo_WErtung))))
                        End If
                        If .GetCellImage(row, colNo_W) Is Nothing Then
                            If Not BeginUpdate Then .BeginUpdate()
                            BeginUpdate = True
                            ' The artist's user data is the plain name (the cell may show markup).
                            If CStr(.GetUserData(row, colNo_Interpret)) = "" Or CStr(.GetData(row, colNo_Titel)) = "" Then
                                .SetCellImage(row, colNo_W, My.Resources.Achtung_16)
                            ElseIf CStr(.GetData(row, colNo_Album)) = "" Then
                                .SetCellImage(row, colNo_W, My.Resources.Info_16)
                            Else
                                .SetCellImage(row, colNo_W, My.Resources.Blank_16)
                            End If
                        End If
                        If .GetCellImage(row, colNo_Statusicon) Is Nothing Then
                            If Not BeginUpdate Then .BeginUpdate()
                            BeginUpdate = True
                            ' The file type is matched against the listed extensions, and any
                            ' other value, an empty one included, gets the MP3 icon.
                            Select Case .GetData(row, colNo_AudioType)
                                Case "wma"
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.Windows_Media_Player_16)
                                Case "aac", "mp4", "m4a"
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.iTunes_16)
                                Case "ogg", "flac"
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.Ogg_16)
                                Case Else
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.MP3_Datei_16)
                            End Select
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
            ' Closes the single update block opened by the first rating, warning or status icon in
            ' the loop.
            If BeginUpdate Then .EndUpdate()
        End With
    End Sub

    Private Sub Grid1_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid1.AfterScroll
        ' Only the grid that scrolled is checked; the other grid's visible rows have not changed.
        checkCellImages(True, False)
    End Sub

    Private Sub Grid2_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid2.AfterScroll
        checkCellImages(False, True)
    End Sub

    ''' <summary>
    ''' Re-shuffling needs at least two titles in the playlist.
    ''' </summary>
    Private Sub check_ReShuffle()
        ' Rows.Count includes the header row, so a count above 2 means at least two titles.
        btn_ReShuffle.Enabled = (Grid2.Rows.Count > 2)
    End Sub

    ''' <summary>
    ''' Puts the playlist (Grid2) into a new random order. A title that is playing moves to the
    ''' top, so "next" goes on through the new order.
    ''' </summary>
    Private Sub btn_ReShuffle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ReShuffle.Click
        If Grid2.Rows.Count < 3 Then Exit Sub
        ' Seeds Rnd from the system timer, so every click gives a different order.
        Randomize()
        With Grid2
            .BeginUpdate()
            ' Each pass moves a random row of the unsorted part 1..i to position i.
            For i As Integer = .Rows.Count - 1 To 2 Step -1
                Dim j As Integer = Int(Rnd() * i) + 1
                ' Rnd() is below 1, so j is at most i; the cap only guards that bound.
                If j > i Then j = i
                If j <> i Then .Rows.Move(j, i)
            Next
            Dim PlayRow As Integer = 0
            ' Only player 0 is checked. A paused title counts as current too, so resuming
            ' continues from the top of the new order.
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Or AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PAUSED Then
                ' The loaded file name is compared in lower case against the WIF user data, so
                ' differences in letter case in the path still match.
                Dim Datei As String = LCase(AudioDjStudio1.GetLoadedSoundFile(0))
                Dim ColNo As Integer = getColNoFromName("WIF", True)
                For r As Integer = 1 To .Rows.Count - 1
                    If LCase(CStr(.GetUserData(r, ColNo))) = Datei Then PlayRow = r : Exit For
                Next
                ' Moving the playing row to 1 shifts the rows above it down by one. If the title
                ' is not found, PlayRow stays 0 and the shuffled order is kept as it is.
                If PlayRow > 1 Then .Rows.Move(PlayRow, 1)
            End If
            ' Scrolls the playlist back to the top so the first titles of the new order are in
            ' view.
            .TopRow = 0
            .EndUpdate()
            ' Updates previous/next for row 1, which now holds the playing title; this is skipped
            ' when no playing row was found.
            If PlayRow > 0 Then checkPrevNextEnablen(1)
        End With
        ' Marks the playlist as changed, refreshes the playlist-name box, and draws icons for the
        ' rows now in view, since shuffled rows that were hidden may still lack images.
        needSave = True
        checkPLnameTextbox()
        checkCellImages(False, True)
    End Sub

    ''' <summary>
    ''' Repeat the playlist at its end (setting read by SoundDone).
    ''' </summary>
    Private Sub btn_Wiederholen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Wiederholen.Click
        btn_Wiederholen.Checked = Not btn_Wiederholen.Checked
        ' The setting is stored negated. A checked button means PlaylistNICHTWiederholen = False.
        ' The settings are saved at once, so the choice outlasts the session.
        CUsettings.Jukebox.PlaylistNICHTWiederholen = Not btn_Wiederholen.Checked
        WP.Save_CU_Settings("", False)
    End Sub

    ''' <summary>
    ''' Copies the tags of an edited row to the same title (matched on the FileID in the WINICON
    ''' user data) in the jukebox's other grid and in the library grid, if that form is loaded
    ''' (twin: frm_CDs.RibbonsWidth). The edited grid is the selected one (isGrid2selected).
    ''' </summary>
    Private Sub SyncRow_To_Other(ByVal SourceRow As Integer)
        Dim Quelle As C1FlexGrid = Grid1
        If isGrid2selected Then Quelle = Grid2
        ' Only data rows 1..Rows.Count-1 are accepted; row 0 and indexes out of range are ignored.
        If SourceRow < 1 Or SourceRow > Quelle.Rows.Count - 1 Then Exit Sub
        ' The order matters: ZeileAbgleichen treats index 0 as the rating column and redraws or
        ' clears its image. New columns must be added after WERTUNG.
        Dim Spalten As String() = {"WERTUNG", "ALBUM", "INTERPRET", "TITEL", "TRACK", "GENRE", "JAHR", "LYRIC", "KOMMENTAR", "KOMPONIST", "DIRIGENT", "ORCHESTER"}
        Dim FileID As String = CStr(Quelle.GetUserData(SourceRow, getColNoFromName("WINICON", isGrid2selected)))
        ' Without a FileID no row in another grid can be matched, so nothing is copied.
        If FileID = "" Then Exit Sub

        Dim Ziel As C1FlexGrid = Grid2
        If isGrid2selected Then Ziel = Grid1
        ' QSpalten and ZSpalten run parallel to Spalten: index k holds the column number of
        ' Spalten(k) in the source and in the target grid.
        Dim QSpalten(Spalten.Length - 1) As Integer
        Dim ZSpalten(Spalten.Length - 1) As Integer
        For k As Integer = 0 To Spalten.Length - 1
            QSpalten(k) = getColNoFromName(Spalten(k), isGrid2selected)
            ZSpalten(k) = getColNoFromName(Spalten(k), Not isGrid2selected)
        Next
        ' The jukebox's other grid is updated with eigenesGrid = True, so its rating image is
        ' redrawn at once.
        ZeileAbgleichen(Quelle, SourceRow, QSpalten, Ziel, getColNoFromName("WINICON", Not isGrid2selected), ZSpalten, FileID, True)

        If Loaded_Bibliothek Then
            Dim frm_Bib As frm_Bibliothek = frm_Bibliothek
            ' ZSpalten is overwritten with the library's column numbers; QSpalten is reused
            ' unchanged, because the source grid is the same.
            For k As Integer = 0 To Spalten.Length - 1
                ZSpalten(k) = frm_Bib.getColNoFromName(Spalten(k))
            Next
            ' eigenesGrid = False, so the library's rating image is cleared rather than drawn
            ' here.
            ZeileAbgleichen(Quelle, SourceRow, QSpalten, frm_Bib.Grid1, frm_Bib.getColNoFromName("WINICON"), ZSpalten, FileID, False)
        End If
    End Sub

    Private Sub ZeileAbgleichen(ByVal Quelle As C1FlexGrid, ByVal SourceRow As Integer, ByVal QSpalten As Integer(), ByVal Ziel As C1FlexGrid, ByVal ZielColID As Integer, ByVal ZSpalten As Integer(), ByVal FileID As String, ByVal eigenesGrid As Boolean)
        ' Nothing is done if the target has no ID column or no data rows.
        If ZielColID < 0 Or Ziel.Rows.Count < 2 Then Exit Sub
        Ziel.BeginUpdate()
        ' Every row with a matching FileID is updated, not only the first, so a title that appears
        ' several times in the playlist stays consistent.
        For r As Integer = 1 To Ziel.Rows.Count - 1
            If CStr(Ziel.GetUserData(r, ZielColID)) = FileID Then
                For k As Integer = 0 To QSpalten.Length - 1
                    ' A column missing from either grid has a negative number, and that pair is
                    ' skipped.
                    If QSpalten(k) >= 0 And ZSpalten(k) >= 0 Then
                        ' Both the shown value and the user data are copied, because the user data
                        ' holds values such as the rating number and the plain artist name that
                        ' other code reads.
                        Ziel.SetData(r, ZSpalten(k), Quelle.GetData(SourceRow, QSpalten(k)))
                        Ziel.SetUserData(r, ZSpalten(k), Quelle.GetUserData(SourceRow, QSpalten(k)))
                    End If
                Next
                ' The rating is shown by an image: set here in the jukebox, cleared in the
                ' library so its checkCellImages draws it again.
                If ZSpalten(0) >= 0 Then
                    If eigenesGrid Then
                        Try
                            ' The image is rebuilt from the user data that was just copied. An
                            ' error leaves the old image in place.
                            Ziel.SetCellImage(r, ZSpalten(0), imgW(Val(Ziel.GetUserData(r, ZSpalten(0)))))
                        Catch ex As Exception
                        End Try
                    Else
                        Ziel.SetCellImage(r, ZSpalten(0), Nothing)
                    End If
                End If
            End If
        Next
        Ziel.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sets the filters of the "played" nodes: four equal bands up to the highest play count,
    ''' and the 50 most played files (twin: frm_Geraete.Player).
    ''' </summary>
    Private Sub UpdateGehoertTags()
        ' MaxCount stays 0 if the table is empty or the maximum cannot be read.
        Dim MaxCount As Double = 0

        Dim oMaxConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oMaxCMD As OleDbCommand = New OleDbCommand()
        oMaxCMD.Connection = oMaxConn
        Dim OleLesen As OleDbDataReader = Nothing

        oMaxConn.Open()

        oMaxCMD.CommandText = "SELECT MAX(PlayCount) FROM Musik_Dateien"
        OleLesen = oMaxCMD.ExecuteReader
        OleLesen.Read()
        Try
            ' On an empty table MAX returns DBNull, CDbl fails, and the catch keeps MaxCount at 0.
            MaxCount = CDbl(OleLesen.GetValue(0))
        Catch ex As Exception
        End Try
        OleLesen.Close()

        Dim Grenze As Integer
        ' Band width is the maximum divided by four, rounded up. MaxCount 10 gives Grenze 3 and
        ' these bands: above 0 and below 3, 3 to below 6, 6 to below 9, and 9 to 12. MaxCount 0
        ' gives Grenze 0, so the bands match no rows.
        Grenze = CInt(Math.Ceiling(MaxCount / 4))

        ' Each node's Tag holds a PlayCount condition written as text. The format prints a whole
        ' number with at least one digit and no group separators.
        Tree1.FindNodeByName("GEHOERT_1").Tag = "PlayCount>0 and PlayCount<" & Format(Grenze, "####################0")
        Tree1.FindNodeByName("GEHOERT_2").Tag = "PlayCount>=" & Format(Grenze, "####################0") & " and PlayCount<" & Format((2 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_3").Tag = "PlayCount>=" & Format((2 * Grenze), "####################0") & " and PlayCount<" & Format((3 * Grenze), "####################0")
        ' Only the top band is closed with <=, so the highest play count falls into band 4; 4 ×
        ' Grenze is never below MaxCount.
        Tree1.FindNodeByName("GEHOERT_4").Tag = "PlayCount>=" & Format((3 * Grenze), "####################0") & " and PlayCount<=" & Format((4 * Grenze), "####################0")
        ' Cleared first, so the node keeps an empty filter when no FileIDs are found below.
        Tree1.FindNodeByName("GEHOERT_5").Tag = ""

        Dim top50ID As New ArrayList
        Dim tmp As String
        ' Files are read in descending play count, and reading stops after 50. Files tied at the
        ' cut-off are taken in whatever order the database returns them.
        oMaxCMD.CommandText = "SELECT FileID FROM Musik_Dateien WHERE FileID<>'' ORDER BY PlayCount DESC"
        OleLesen = oMaxCMD.ExecuteReader
        While OleLesen.Read
            top50ID.Add(OleLesen.GetString(0))
            If top50ID.Count >= 50 Then Exit While
        End While
        OleLesen.Close()

        ' The connection is closed before the filter string is built, which needs only the
        ' collected IDs.
        oMaxConn.Close()
        oMaxConn.Dispose()

        If top50ID.Count > 0 Then
            ' Builds "(FileID='a' OR FileID='b' …)" and doubles each single quote, so an ID like
            ' O'Neil becomes 'O''Neil' and the condition stays valid.
            tmp = "(FileID='" + Strings.Replace(top50ID.Item(0), "'", "''") + "'"
            For i As Integer = 1 To top50ID.Count - 1
                tmp += " OR FileID='" + Strings.Replace(top50ID.Item(i), "'", "''") + "'"
            Next
            ' "AND PlayCount>0" drops never-played files, which fill the 50 when fewer than 50
            ' titles have been played.
            Tree1.FindNodeByName("GEHOERT_5").Tag = tmp & ") AND PlayCount>0"
        End If
    End Sub

    ''' <summary>
    ''' Normalises an artist or title so that duplicates compare equal (as in frm_Bibliothek):
    ''' lower case, trimmed, blanks collapsed; KlammernEntfernen drops bracketed parts,
    ''' MoeglicheTreffer keeps only letters and digits.
    ''' </summary>
    Private Function StrAufbereitDoppelte(ByVal Text As String, Optional ByVal KlammernEntfernen As Boolean = True, Optional ByVal MoeglicheTreffer As Boolean = False) As String
        ' Example with the defaults: "  The Beatles (Remastered) " becomes "the beatles
        ' (remastered)", then "the beatles  " after bracket removal, and "the beatles" after
        ' collapsing blanks and trimming.
        Dim s As String = LCase(Trim(Text))
        ' Removes one level of (...), [...] or {...} and puts a blank in its place. An unclosed
        ' bracket stays in the text.
        If KlammernEntfernen Then s = Regex.Replace(s, "\([^)]*\)|\[[^\]]*\]|\{[^}]*\}", " ")
        If MoeglicheTreffer Then
            ' A featured-artist part is cut from the first " feat ", " feat. ", " featuring " or "
            ' ft. " to the end. The text is already lower case, so the match ignores capitals.
            s = Regex.Replace(s, "\s(feat\.?|featuring|ft\.)\s.*$", " ")
            s = Regex.Replace(s, "^the\s+", "")
            ' "&" becomes " and " before non-alphanumerics are stripped, so "a & b" and "a and b"
            ' both end as "aandb".
            s = Strings.Replace(s, "&", " and ")
            ' Keeps Unicode letters and digits, accented ones included, and drops blanks and
            ' punctuation. "The Beatles (Live)" ends as "beatles".
            s = Regex.Replace(s, "[^\p{L}\p{N}]", "")
        Else
            s = Regex.Replace(s, "\s+", " ")
        End If
        Return Trim(s)
    End Function

    ''' <summary>
    ''' Stores the search options of the check boxes (twin: frm_Geraete.TagKorrektur).
    ''' </summary>
    Private Sub setSuchEinstellung()
        ' At least one field must stay searchable; if all three are unchecked, all three are
        ' checked again.
        If chk_Suche_Album.Checked = False And chk_Suche_Artist.Checked = False And chk_Suche_Title.Checked = False Then
            chk_Suche_Album.Checked = True
            chk_Suche_Artist.Checked = True
            chk_Suche_Title.Checked = True
        End If
        ' All options are stored negated ("Nicht…"), so a checked box is stored as False.
        CUsettings.Jukebox.Suche.NichtGanzensWort = Not chk_Suche_WholeWord.Checked
        CUsettings.Jukebox.Suche.NichtZusammen = Not chk_Suche_AsOneWord.Checked
        CUsettings.Jukebox.Suche.NichtAlbum = Not chk_Suche_Album.Checked
        CUsettings.Jukebox.Suche.NichtArtist = Not chk_Suche_Artist.Checked
        CUsettings.Jukebox.Suche.NichtTitle = Not chk_Suche_Title.Checked
        ' The settings are saved at once on every change.
        WP.Save_CU_Settings("", False)
    End Sub

    Private Sub chk_Suche_WholeWord_CheckedChanged(sender As Object, e As System.EventArgs) Handles chk_Suche_WholeWord.CheckedChanged
        ' Changes made to the boxes before LoadComplete is set neither close the dropdown nor
        ' write settings.
        If LoadComplete Then
            ' The dropdown is closed before the setting is stored.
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

    ' Search box (twin: frm_Geraete.PlayerVerwaltung); KeyDown is wired by AddHandler in the form's load.
    Private Sub txt_BenutzerSuche_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_BenutzerSuche.ButtonClearClick
        If Not LoadComplete Then Exit Sub
        ' Empties the search text before FillGrid runs, so the grid is refilled without a search
        ' filter.
        txt_BenutzerSuche.Text = ""
        FillGrid()
    End Sub

    Private Sub txt_BenutzerSuche_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txt_BenutzerSuche.ButtonCustomClick
        If Not LoadComplete Then Exit Sub
        ' The custom button refills the grid using the current search text.
        FillGrid()
    End Sub

    Private Sub txt_BenutzerSuche_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Handled stops the Enter key from being processed further by the box.
            e.Handled = True
            FillGrid()
            Try
                ' Selecting the text makes the next typed search replace the old one. Errors while
                ' focusing are ignored.
                txt_BenutzerSuche.TextBox.SelectAll()
                txt_BenutzerSuche.Focus()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills the party-mode window's cover, title and lyric with the title playing now. The
    ''' controls are kept, so the lyric scroll (frm_Jukebox.Wiedergabe) and the next title reach them too.
    ''' </summary>
    Public Sub FillPartymodus(ByVal pic_Cover As PictureBox, ByVal pic_BG As PictureBox, ByVal lbl_Titel As DevComponents.DotNetBar.LabelX, ByVal txt_PMLyric As DevComponents.DotNetBar.Controls.TextBoxX)
        ' Keeps references to the party-mode controls so later title and lyric updates can write
        ' to them without this call.
        curr_pic_Cover = pic_Cover
        curr_pic_BG = pic_BG
        curr_TitelLabel = lbl_Titel
        curr_LyricTextBox = txt_PMLyric

        Try
            If img_Info1_MedImage.Image IsNot Nothing Then
                ' The party-mode window gets its own clone of the cover, so disposing or replacing
                ' one image does not affect the other picture box.
                pic_Cover.Image = CType(img_Info1_MedImage.Image.Clone, Image)
            Else
                pic_Cover.Image = My.Resources.Kein_Cover_110
            End If
        Catch ex As Exception
        End Try

        Dim Artist As String = curr_Playing_Artist
        Dim Titel As String = curr_Playing_Title
        ' When the player is stopped, the window shows no artist and no title.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_STOPPED Then
            Artist = ""
            Titel = ""
        End If
        ' Tag keeps the plain text (the password dialog shows it); Text doubles "&" for display.
        lbl_Titel.Tag = Artist & " - " & Titel
        ' Both parts empty gives an empty Tag instead of " - ".
        If Artist = "" And Titel = "" Then lbl_Titel.Tag = ""
        ' The title is shown large and bold, with the artist smaller on a second line.
        lbl_Titel.Text = "<font size='+14'><b>" & Strings.Replace(Titel, "&", "&&") & "</b></font><br/><font size='+8'>" & Strings.Replace(Artist, "&", "&&") & "</font>"

        txt_PMLyric.Text = txt_Lyric.Text
        Try
            ' Scrolls the lyric's container back to the top. If the parent is not a Panel, the
            ' cast fails and the error is ignored.
            CType(txt_PMLyric.Parent, Panel).VerticalScroll.Value = 0
        Catch ex As Exception
        End Try
    End Sub

#Region "Ribbon width"

    ' The ribbon buttons that show a label, in the order of their bars. When the main ribbon is
    ' narrower than the bars need, buttons from the last bar backwards drop their label (image
    ' only), as frm_CDs.tmr_chkRibinSZ_Tick does with fixed widths.
    Private RibbonTextButtons As List(Of ButtonItem)
    ''' <summary>
    ''' The summed width of the visible bars at the first tick, with every label shown; it is
    ''' computed once and reused.
    ''' </summary>
    Private RibbonFullWidth As Integer

    ''' <summary>
    ''' Restarts the timer, so a burst of size changes gives a single check (twin: frm_CDs.RibbonsWidth).
    ''' </summary>
    Public Sub checkRibbonsWidth()
        ' Disabling and re-enabling restarts the timer interval. DoEvents lets pending messages,
        ' such as further resizes, run before the wait begins again.
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub

    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        ' The timer acts as a one-shot: it stops itself on each tick.
        tmr_chkRibinSZ.Enabled = False
        If Not LoadComplete Or isOnClosing Then Exit Sub
        ' The order of this array sets the order of RibbonTextButtons, so buttons of the Equalizer
        ' bar lose their labels first and buttons of the Play bar last.
        Dim Bars As RibbonBar() = {RibbonBar_Play, RibbonBar_Bearbeiten, RibbonBar_TitelKopieNach, RibbonBar_Partymodus, RibbonBar_Extras, RibbonBar_Equalizer}
        ' The button list and full width are collected only once, on the first tick that passes
        ' the guard, while all labels are still shown.
        If RibbonTextButtons Is Nothing Then
            RibbonTextButtons = New List(Of ButtonItem)
            RibbonFullWidth = 0
            For Each rb As RibbonBar In Bars
                If rb.Visible Then RibbonFullWidth += rb.Width
                For Each it As BaseItem In rb.Items
                    ' Only buttons that show image and text at that moment are collected, since
                    ' those are the ones that can give up a label.
                    If TypeOf it Is ButtonItem AndAlso CType(it, ButtonItem).ButtonStyle = eButtonStyle.ImageAndText Then RibbonTextButtons.Add(CType(it, ButtonItem))
                Next
            Next
        End If
        ' About 40 pixels are won per label dropped.
        Dim Verfuegbar As Integer = frmMain.RibbonControlMain.Width - (frmMain.RibbonBar_Navigation.Width + 20)
        Dim Anzahl As Integer = 0
        ' Example: full width 1000 and 900 available give Ceiling(100 / 40) = 3, so the last three
        ' buttons show only their image. With enough room Anzahl is 0 and every label returns.
        If RibbonFullWidth > Verfuegbar Then Anzahl = CInt(Math.Ceiling((RibbonFullWidth - Verfuegbar) / 40))
        For i As Integer = 0 To RibbonTextButtons.Count - 1
            ' The last Anzahl buttons of the list lose their label and all others get it back, so
            ' widening the window restores labels.
            If i >= RibbonTextButtons.Count - Anzahl Then
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.Default
            Else
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.ImageAndText
            End If
        Next
        For Each rb As RibbonBar In Bars
            ' The bars are laid out again so the changed button styles take effect.
            rb.RecalcLayout()
        Next
    End Sub

#End Region

End Class
