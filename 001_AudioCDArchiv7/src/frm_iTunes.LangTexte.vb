Imports DevComponents.DotNetBar

' Members of the iTunes form that its other pieces (and frmMain, frm_Einstellungen) call but no
' piece declared. Each follows its twin in a sibling form, named at the member, adapted to this
' form's grid (filled by SongInsGrid from the cached iTunes library).
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the localized captions, tooltips and watermarks (twin: frm_Bibliothek.setBiblioLangTexte,
    ''' with the same text numbers for the controls both forms share).
    ''' </summary>
    Public Sub setiTunesLangTexte()
        ' The title goes to the ribbon control of the main window, so calling this method changes
        ' frmMain as well as this form's own controls.
        frmMain.RibbonControlMain.TitleText = GB_Helper.LangTxt(1145)
        ' Each CreateSuperTooltipp call passes a header text, a body text and, for some controls,
        ' an image. Several controls share one body number (865, 873, 886, 890), so they show the
        ' same body under different headers.
        CreateSuperTooltipp(btn_SpaltenPopup, GB_Helper.LangTxt(778), GB_Helper.LangTxt(887))
        CreateSuperTooltipp(btn_MusikdateienLoeschen2, GB_Helper.LangTxt(780), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_RemoveMusikDateien2, GB_Helper.LangTxt(781), GB_Helper.LangTxt(865))
        CreateSuperTooltipp(btn_BewertPopup2, GB_Helper.LangTxt(782), GB_Helper.LangTxt(889), My.Resources.Wertung25)
        CreateSuperTooltipp(btn_Kopieren_Export, GB_Helper.LangTxt(783), GB_Helper.LangTxt(873))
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
        CreateSuperTooltipp(lbl_OrdnerInfo, GB_Helper.LangTxt(797), GB_Helper.LangTxt(892))
        CreateSuperTooltipp(btn_RefreshTree, GB_Helper.LangTxt(798), GB_Helper.LangTxt(893), My.Resources.Lupe_Blau_24)
        ' The search box gets an empty body string, so its tooltip carries only the header text
        ' and the magnifier image.
        CreateSuperTooltipp(txt_BenutzerSuche, GB_Helper.LangTxt(803), "", My.Resources.Lupe_Blau_24)
        Me.RibbonBar_Ansicht.Text = GB_Helper.LangTxt(1774)
        Me.RibbonBar_TitelKopieNach.Text = GB_Helper.LangTxt(1775)
        Me.RibbonBar_Extras.Text = GB_Helper.LangTxt(1776)
        ' The Extras button uses the same text number as its ribbon bar (1776), so both show the
        ' same caption.
        Me.btn_Extras.Text = GB_Helper.LangTxt(1776)
        Me.RibbonBar_Equalizer.Text = GB_Helper.LangTxt(1249)
        Me.btn_EQ1.Text = GB_Helper.LangTxt(1250)
        Me.btn_BewertPopup2.Text = GB_Helper.LangTxt(1783)
        Me.btn_SpaltenPopup.Text = GB_Helper.LangTxt(1785)
        Me.btn_Spalten_OptBreite.Text = GB_Helper.LangTxt(1786)
        Me.btn_Spalten_WIF.Text = GB_Helper.LangTxt(1787)
        Me.btn_Spalten_WINICON.Text = GB_Helper.LangTxt(1788)
        ' The column toggle buttons share text numbers with the tag field watermarks set further
        ' down (1418, 1417, 1501, 1423, 1559, 1336, 1335), so the column menu and the tag editor
        ' use the same words.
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
        Me.btn_ListeNeuLaden.Text = GB_Helper.LangTxt(1801)
        Me.btn_BewertPopup.Text = GB_Helper.LangTxt(1825)
        Me.LabelItem7.Text = GB_Helper.LangTxt(1636)
        Me.btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1802)
        Me.btn_SortIndex.Text = GB_Helper.LangTxt(1803)
        Me.btn_SwapArtistTitle.Text = GB_Helper.LangTxt(1805)
        Me.btn_Dateisuchen.Text = GB_Helper.LangTxt(1808)
        Me.btn_Hoerprobe2.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount.Text = GB_Helper.LangTxt(1810)
        Me.btn_Kaufen.Text = GB_Helper.LangTxt(1813)
        Me.LabelItem2.Text = GB_Helper.LangTxt(1814)
        Me.btn_SaveAsExport.Text = GB_Helper.LangTxt(917)
        Me.mnu_Kopien.Text = GB_Helper.LangTxt(1815)
        Me.mnu_Kopie_Geraet.Text = GB_Helper.LangTxt(1816)
        Me.mnu_Kopie_CD.Text = GB_Helper.LangTxt(1817)
        Me.mnu_Kopie_WMP.Text = GB_Helper.LangTxt(1819)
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
        ' This second group of buttons reuses the numbers of their twins above (1809, 1810, 1822,
        ' 1823), so editing one language entry changes both buttons.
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
        Me.LabelX1.Text = GB_Helper.LangTxt(1404)
        Me.LabelX2.Text = GB_Helper.LangTxt(1403)
        Me.LabelX3.Text = GB_Helper.LangTxt(1842)
        Me.LabelX4.Text = GB_Helper.LangTxt(1409)
        Me.LabelX5.Text = GB_Helper.LangTxt(1843)
        Me.LabelX6.Text = GB_Helper.LangTxt(1428)
        Me.LabelX7.Text = GB_Helper.LangTxt(1852)
        Me.LabelX9.Text = GB_Helper.LangTxt(1438)
        Me.LabelX10.Text = GB_Helper.LangTxt(1844)
        ' Each tag check box takes the same text number as the label set just above for that
        ' field, so the label and the box read alike.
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
        Me.btn_Tag_Apply.Text = GB_Helper.LangTxt(1846)
        Me.btn_Tag_Abbrechen.Text = GB_Helper.LangTxt(1622)
        Me.LabelX18.Text = GB_Helper.LangTxt(1847)
        Me.LabelX17.Text = GB_Helper.LangTxt(1848)
        Me.LabelX15.Text = GB_Helper.LangTxt(1849)
        Me.btn_ListeLadenAbbrechen.Text = GB_Helper.LangTxt(1851)
        Me.lbl_AlbumFehlt.Text = GB_Helper.LangTxt(2998)
        Me.lbl_ArtistFehlt.Text = GB_Helper.LangTxt(2999)
        Me.lbl_Fehlerdatei.Text = GB_Helper.LangTxt(3000)
        ' Both ring-tone editor buttons use 7362, so one language entry covers both.
        Me.btn_KlingeltonEditor.Text = GB_Helper.LangTxt(7362)
        Me.btn_KlingeltonEditor2.Text = GB_Helper.LangTxt(7362)
        ' The three menu runs mnu_TTW_n, mnu_TTW_na and mnu_TTW_nb get the same twelve texts, 733
        ' to 744, in order. Item n therefore has the same caption in every run, and adding an item
        ' means extending all three runs.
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
        Me.btn_MusikdateienLoeschen2.Text = GB_Helper.LangTxt(1781)
        Me.btn_Spalten_WERTUNG.Text = GB_Helper.LangTxt(1420)
        Me.btn_Spalten_ORCHESTER.Text = GB_Helper.LangTxt(1334)
        Me.btn_TagKorrektur.Text = GB_Helper.LangTxt(1804)
        Me.btn_KonvertDateien.Text = GB_Helper.LangTxt(1807)
        Me.btn_MusikdateienLoeschen.Text = GB_Helper.LangTxt(1811)
        Me.LabelItem1.Text = GB_Helper.LangTxt(1821)
        Me.btn_ListeSpeichern.Text = GB_Helper.LangTxt(2465)
        Me.btn_ListeDrucken.Text = GB_Helper.LangTxt(2466)
        Me.LabelX26.Text = GB_Helper.LangTxt(1424)
        Me.chk_ScrollThisLyric.Text = GB_Helper.LangTxt(1427)
        Me.ExpandablePanel_ID3Tag.TitleText = GB_Helper.LangTxt(1840)
        Me.lbl_Info_KeinBildMoeglich.Text = GB_Helper.LangTxt(1841)
        ' LabelX8 and chk_Tag_Dirigent share 1437, while chk_Tag_Komponist uses 1436.
        Me.LabelX8.Text = GB_Helper.LangTxt(1437)
        Me.chk_Tag_Komponist.Text = GB_Helper.LangTxt(1436)
        Me.chk_Tag_Dirigent.Text = GB_Helper.LangTxt(1437)
        Me.txt_Tag_Orchester.WatermarkText = GB_Helper.LangTxt(1334)
        Me.txt_Tag_Comment.WatermarkText = GB_Helper.LangTxt(1797)
        Me.LabelX11.Text = GB_Helper.LangTxt(1850)
        ' The playlist delete button shares 1831 with the lyric delete button.
        Me.btn_Playlist_Loeschen2.Text = GB_Helper.LangTxt(1831)
        Me.btn_PlaylistSetting.Text = GB_Helper.LangTxt(1862)
        ' The Titel ribbon bar shares 1501 with the title column button and the title watermark.
        Me.RibbonBar_Titel.Text = GB_Helper.LangTxt(1501)
    End Sub

    ''' <summary>
    ''' Sets missing row icons for the rows in view plus one above and below (twin:
    ''' frm_Bibliothek.VisualStyleExtras). SongInsGrid sets them only for the first MaxRowWithImagesInFlexgrid
    ''' rows; here the same rules apply: rating image from the WERTUNG user data, file symbol by
    ''' type, or the broken link when the ALBUM user data says the file is missing ("0").
    ''' </summary>
    Private Sub checkCellImages()
        ' The method does nothing while the grid is being filled, before loading has finished, or
        ' while the form closes, so images are never set on rows that are half built or being torn
        ' down.
        If isFillGrid Or Not LoadComplete Or isOnClosing Then Exit Sub
        ' One extra row above and below the visible range is covered, so a single scroll step
        ' shows rows that already have icons. For example, TopRow 10 and BottomRow 30 give rows 9
        ' to 31.
        Dim rowStart As Integer = Grid1.TopRow - 1
        Dim rowEnd As Integer = Grid1.BottomRow + 1
        ' Row 0 is excluded and the end is clamped to the last index. A grid holding only row 0
        ' gives rowStart 1 and rowEnd 0, so the loop body never runs.
        If rowStart < 1 Then rowStart = 1
        If rowEnd > Grid1.Rows.Count - 1 Then rowEnd = Grid1.Rows.Count - 1
        ' Column indexes are looked up by name once per call rather than once per row.
        Dim colNo_WIF As Integer = getColNoFromName("WIF")
        Dim colNo_Statusicon As Integer = getColNoFromName("WINICON")
        Dim colNo_WErtung As Integer = getColNoFromName("WERTUNG")
        Dim colNo_Album As Integer = getColNoFromName("ALBUM")
        ' This flag makes sure BeginUpdate is called at most once, and only when some image is
        ' actually missing. EndUpdate below is then called only if BeginUpdate was.
        Dim BeginUpdate As Boolean = False
        With Grid1
            For row As Integer = rowStart To rowEnd
                ' An exception on one row skips the rest of that row only; the loop goes on with
                ' the next row.
                Try
                    ' Node rows are skipped, so only song rows get icons.
                    If Not .Rows(row).IsNode Then
                        ' Only rows without an image are touched, so repeated calls while
                        ' scrolling add nothing to rows already done.
                        If .GetCellImage(row, colNo_WErtung) Is Nothing Then
                            If Not BeginUpdate Then .BeginUpdate()
                            BeginUpdate = True
                            ' Val turns the WERTUNG user data into the index into imgW. For
                            ' example, "3" picks imgW(3), and an empty or non-numeric value gives
                            ' 0, which picks imgW(0).
                            .SetCellImage(row, colNo_WErtung, imgW(Val(.GetUserData(row, colNo_WErtung))))
                        End If
                        If .GetCellImage(row, colNo_Statusicon) Is Nothing Then
                            If Not BeginUpdate Then .BeginUpdate()
                            BeginUpdate = True
                            ' A missing file always gets the broken link, whatever its extension.
                            If CStr(.GetUserData(row, colNo_Album)) = "0" Then
                                .SetCellImage(row, colNo_Statusicon, My.Resources.BrokenLink_16)
                            Else
                                ' The path is trimmed, then its last four characters are taken and
                                ' lower-cased. For example, "D:\Music\Song.M4A " becomes ".m4a"
                                ' and gets the iTunes symbol. Any other ending, such as "flac",
                                ' gets the MP3 symbol.
                                Dim Endung As String = LCase(Strings.Right(Trim(CStr(.GetUserData(row, colNo_WIF))), 4))
                                If Endung = ".aac" OrElse Endung = ".m4a" Then
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.iTunes_16)
                                Else
                                    .SetCellImage(row, colNo_Statusicon, My.Resources.MP3_Datei_16)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
            ' This closes the BeginUpdate opened in the loop, so the grid redraws once for all
            ' rows changed.
            If BeginUpdate Then .EndUpdate()
        End With
    End Sub

#Region "Ribbon width"

    ' The ribbon buttons that show a label, in the order of their bars. When the main ribbon is
    ' narrower than the bars need, buttons from the last bar backwards drop their label (image
    ' only), as frm_CDs.tmr_chkRibinSZ_Tick does with fixed widths.
    Private RibbonTextButtons As List(Of ButtonItem)
    ''' <summary>
    ''' Holds the summed width of the bars that were visible when the button list was built. It is
    ''' computed only while RibbonTextButtons is Nothing, so bars shown or hidden later do not
    ''' change it.
    ''' </summary>
    Private RibbonFullWidth As Integer

    ''' <summary>
    ''' Restarts the timer, so a burst of size changes gives a single check (twin: frm_CDs.RibbonsWidth).
    ''' </summary>
    Public Sub checkRibbonsWidth()
        ' Turning the timer off and on restarts its interval, so each size change pushes the check
        ' back. DoEvents in between lets pending window messages run first.
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub

    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        ' The timer works as a one-shot: it stops itself at once, so each restart leads to at most
        ' one check.
        tmr_chkRibinSZ.Enabled = False
        ' When the form is not ready or is closing, the tick only stops the timer. The next
        ' checkRibbonsWidth call tries again.
        If Not LoadComplete Or isOnClosing Then Exit Sub
        ' The order of this array sets the order of RibbonTextButtons. Labels are therefore
        ' dropped from the buttons of the last bars first, and the first bars keep theirs longest.
        Dim Bars As RibbonBar() = {RibbonBar_Playlisten, RibbonBar_Titel, RibbonBar_Extras, RibbonBar_TitelKopieNach, RibbonBar_Ansicht, RibbonBar9, RibbonBar_Equalizer, RibbonBar_VU}
        ' The button list and the full width are built only once. Buttons are collected from
        ' hidden bars too, but only visible bars add to the width.
        If RibbonTextButtons Is Nothing Then
            RibbonTextButtons = New List(Of ButtonItem)
            RibbonFullWidth = 0
            For Each rb As RibbonBar In Bars
                If rb.Visible Then RibbonFullWidth += rb.Width
                For Each it As BaseItem In rb.Items
                    ' Only buttons that are ImageAndText at this moment are collected. A button
                    ' already switched to image-only before the first tick never gets its label
                    ' back from here.
                    If TypeOf it Is ButtonItem AndAlso CType(it, ButtonItem).ButtonStyle = eButtonStyle.ImageAndText Then RibbonTextButtons.Add(CType(it, ButtonItem))
                Next
            Next
        End If
        ' About 40 pixels are won per label dropped.
        Dim Verfuegbar As Integer = frmMain.RibbonControlMain.Width - (frmMain.RibbonBar_Navigation.Width + 20)
        Dim Anzahl As Integer = 0
        ' The pixel shortfall is divided by 40 and rounded up. For example, a full width of 1500
        ' against 1390 available gives 110 / 40 = 2.75, so 3 labels are dropped. A shortfall
        ' larger than all buttons can cover drops every label.
        If RibbonFullWidth > Verfuegbar Then Anzahl = CInt(Math.Ceiling((RibbonFullWidth - Verfuegbar) / 40))
        ' Every collected button is set on each tick, so a wider window gives labels back as well
        ' as taking them away.
        For i As Integer = 0 To RibbonTextButtons.Count - 1
            ' The last Anzahl buttons lose their label. With 10 buttons and Anzahl 3, indexes 7, 8
            ' and 9 become image-only and 0 to 6 keep their text.
            If i >= RibbonTextButtons.Count - Anzahl Then
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.Default
            Else
                RibbonTextButtons(i).ButtonStyle = eButtonStyle.ImageAndText
            End If
        Next
        ' Each bar recalculates its layout, so the new button styles change the bar widths on
        ' screen.
        For Each rb As RibbonBar In Bars
            rb.RecalcLayout()
        Next
    End Sub

#End Region

End Class
