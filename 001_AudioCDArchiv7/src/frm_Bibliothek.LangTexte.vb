' Localizes the library form and handles its audio engine events. setBiblioLangTexte fills every
' caption, tooltip, ribbon title and watermark from the language table by numeric index, and
' routes tooltips through CreateSuperTooltipp. CreateSuperTooltipp reshapes each tooltip according
' to the compact-tooltip user setting. The AudioDjStudio1 handlers react only after LoadComplete
' is set. Player 0 serves playback from Grid1 and player 1 serves the library: detected BPM values
' go to the grid cell and the database, a CD status change can reset the engines, and closing a
' sound on player 0 resets the playback controls and then runs queued tag operations.
Imports System.Math
Imports System.Drawing
Imports AudioCDArchiv7.GB_Module1
Imports AudioCDArchiv7.WP_Module1
Imports C1.Win.C1FlexGrid
Imports AudioCDArchiv7.GB_Studio

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every text comes from GB_Helper.LangTxt by index, so translations change only in the
    ''' language table. Controls that share a caption deliberately share an index: for example, 1784
    ''' is used by both colour-marking buttons and 1622 by every cancel button. Changing an index
    ''' here therefore affects just that one control. The method also writes the title of frmMain's
    ''' ribbon, so frmMain must already exist when this is called.
    ''' </summary>
    Public Sub setBiblioLangTexte()

        '' ToolTipps

        '' SuperTooltips
        CreateSuperTooltipp(btn_Farbmarkierung2, GB_Helper.LangTxt(775), GB_Helper.LangTxt(885), My.Resources.FarbMarkierung_Orange_48)
        ' The second argument is the tooltip header, and buttons in one group share it: 886 covers
        ' play, stop, previous and next. No image is passed here, so CreateSuperTooltipp takes the
        ' body image from the control itself or falls back to the main icon.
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
        CreateSuperTooltipp(btn_MusikSuchen, GB_Helper.LangTxt(799), GB_Helper.LangTxt(894), My.Resources.Screen_MusikHinzufuegen_160)
        CreateSuperTooltipp(btn_Import_iPod, GB_Helper.LangTxt(800), GB_Helper.LangTxt(895), My.Resources.Screen_iPod_Import_160)
        CreateSuperTooltipp(btn_Import_AnderesGeraet, GB_Helper.LangTxt(801), GB_Helper.LangTxt(895), My.Resources.Screen_MP3Player_Import_160)
        ' No header is passed, so this tooltip shows its body text and image without a header
        ' line.
        CreateSuperTooltipp(btn_DoppelteMarkieren, GB_Helper.LangTxt(802))
        ' An empty header is passed explicitly so that the fourth argument can supply the
        ' magnifier image. The header stays hidden.
        CreateSuperTooltipp(txt_BenutzerSuche, GB_Helper.LangTxt(803), "", My.Resources.Lupe_Blau_24)

        '' ttw_ColumnsHeaderPopup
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
        ' The second and third sets of header-popup menu items repeat indices 733 to 744 in the
        ' same order as the first set. An entry added to or renamed in one set has to be mirrored
        ' in the other two so that all three popups match.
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

        '' TITEL
        '' Menu - Titel
        frmMain.RibbonControlMain.TitleText = GB_Helper.LangTxt(1142)

        '' RIBBONBARS
        Me.RibbonBar_MusikHinzu.Text = GB_Helper.LangTxt(1770)
        ' The ribbon bar group titles use the 1770 range. Further down, btn_Extras reuses its
        ' bar's index 1776, and the equalizer bar and button use 1249 and 1250.
        Me.RibbonBar_ImportPlayer.Text = GB_Helper.LangTxt(1771)
        Me.RibbonBar_Bearbeiten.Text = GB_Helper.LangTxt(1772)
        Me.RibbonBar_Play.Text = GB_Helper.LangTxt(1773)
        Me.RibbonBar_Ansicht.Text = GB_Helper.LangTxt(1774)
        Me.RibbonBar_TitelKopieNach.Text = GB_Helper.LangTxt(1775)
        Me.RibbonBar_Extras.Text = GB_Helper.LangTxt(1776)
        Me.btn_Extras.Text = GB_Helper.LangTxt(1776)
        Me.RibbonBar_Equalizer.Text = GB_Helper.LangTxt(1249)
        Me.btn_EQ1.Text = GB_Helper.LangTxt(1250)
        Me.RibbonBar_DoppelteTitel.Text = GB_Helper.LangTxt(1777)
        Me.btn_MusikSuchen.Text = GB_Helper.LangTxt(1778)
        Me.btn_Import_iPod.Text = GB_Helper.LangTxt(1779)
        Me.btn_Import_AnderesGeraet.Text = GB_Helper.LangTxt(1780)
        Me.btn_MusikdateienLoeschen2.Text = GB_Helper.LangTxt(1781)
        Me.btn_RemoveMusikDateien2.Text = GB_Helper.LangTxt(1782)
        Me.btn_BewertPopup2.Text = GB_Helper.LangTxt(1783)
        Me.btn_Farbmarkierung.Text = GB_Helper.LangTxt(1784)
        Me.btn_Farbmarkierung2.Text = GB_Helper.LangTxt(1784)
        Me.btn_SpaltenPopup.Text = GB_Helper.LangTxt(1785)
        Me.btn_Spalten_OptBreite.Text = GB_Helper.LangTxt(1786)
        Me.btn_Spalten_WIF.Text = GB_Helper.LangTxt(1787)
        Me.btn_Spalten_WINICON.Text = GB_Helper.LangTxt(1788)
        ' The column-visibility buttons reuse the column-name indices for rating, album, artist
        ' and so on. These same indices also label the search checkboxes and the tag watermarks,
        ' so one translation change renames all of them together.
        Me.btn_Spalten_WERTUNG.Text = GB_Helper.LangTxt(1420)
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
        Me.btn_Spalten_ORCHESTER.Text = GB_Helper.LangTxt(1334)
        Me.btn_ResetSpaltenAnsicht.Text = GB_Helper.LangTxt(1798)
        Me.btn_SortErweitert.Text = GB_Helper.LangTxt(1799)
        Me.btn_DoppelteMarkieren.Text = GB_Helper.LangTxt(1800)
        Me.btn_ListeNeuLaden.Text = GB_Helper.LangTxt(1801)
        Me.btn_BewertPopup.Text = GB_Helper.LangTxt(1825)

        ' Captions for the editing, lyric and colour-marking commands. Some commands exist on more
        ' than one surface, such as btn_MusikdateienLoeschen and btn_MusikdateienLoeschen3, and
        ' each copy gets the same index.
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
        Me.btn_MusikdateienLoeschen3.Text = GB_Helper.LangTxt(1811)
        Me.btn_RemoveMusikDateien.Text = GB_Helper.LangTxt(1812)
        Me.btn_Markierung_0.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen2.Text = GB_Helper.LangTxt(1827)
        Me.btn_FarbenUmbenennen.Text = GB_Helper.LangTxt(1827)
        Me.btn_Markierung_00.Text = GB_Helper.LangTxt(1826)
        Me.btn_FarbenUmbenennen3.Text = GB_Helper.LangTxt(1827)
        Me.btn_Kaufen.Text = GB_Helper.LangTxt(1813)
        Me.LabelItem2.Text = GB_Helper.LangTxt(1814)
        Me.btn_SaveAsExport.Text = GB_Helper.LangTxt(917)
        Me.mnu_Kopien.Text = GB_Helper.LangTxt(1815)
        Me.mnu_Kopie_Geraet.Text = GB_Helper.LangTxt(1816)
        Me.mnu_Kopie_CD.Text = GB_Helper.LangTxt(1817)
        Me.mnu_Kopie_iTunes.Text = GB_Helper.LangTxt(1818)
        Me.mnu_Kopie_WMP.Text = GB_Helper.LangTxt(1819)
        Me.mnu_Kopie_Export.Text = GB_Helper.LangTxt(1820)
        Me.LabelItem1.Text = GB_Helper.LangTxt(1821)
        Me.btn_AlleFehlendenLyricsLaden.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM.Text = GB_Helper.LangTxt(1823)
        Me.btn_Sel_All.Text = GB_Helper.LangTxt(1824)
        Me.btn_Lyr_Cut.Text = GB_Helper.LangTxt(1828)
        Me.btn_Lyr_Copy.Text = GB_Helper.LangTxt(1829)
        Me.btn_Lyr_Paste.Text = GB_Helper.LangTxt(1830)
        Me.btn_Lyr_Loeschen.Text = GB_Helper.LangTxt(1831)
        Me.btn_Lyr_Print.Text = GB_Helper.LangTxt(1832)
        Me.btn_Lyr_SelAll.Text = GB_Helper.LangTxt(1833)


        ' These second copies of the preview, play-count reset, missing-lyrics and missing-BPM
        ' commands reuse 1809, 1810, 1822 and 1823, so they always read the same as the first
        ' copies above.
        Me.btn_Hoerprobe.Text = GB_Helper.LangTxt(1809)
        Me.btn_ResetPlaycount2.Text = GB_Helper.LangTxt(1810)
        Me.btn_AlleFehlendenLyricsLaden2.Text = GB_Helper.LangTxt(1822)
        Me.btn_FehlendeBPM2.Text = GB_Helper.LangTxt(1823)
        ' Import, duplicate search, CD creation, list saving and list printing buttons take their
        ' captions from the separate 2461 to 2466 range.
        Me.btn_iPodImport.Text = GB_Helper.LangTxt(2461)
        Me.btn_MP3PlayerImport.Text = GB_Helper.LangTxt(2462)
        Me.btn_DoppelteSuchen.Text = GB_Helper.LangTxt(2463)
        Me.btn_CDsErstellen.Text = GB_Helper.LangTxt(2464)
        Me.btn_ListeSpeichern.Text = GB_Helper.LangTxt(2465)
        Me.btn_ListeDrucken.Text = GB_Helper.LangTxt(2466)
        'Grids
        Me.LabelX26.Text = GB_Helper.LangTxt(1424)
        Me.LabelX27.Text = GB_Helper.LangTxt(1425)
        ' Labels and controls of the lyric scroll area, which sits next to the grids.
        Me.btn_Info1_JetztScrollStarten.Text = GB_Helper.LangTxt(1426)
        Me.chk_ScrollThisLyric.Text = GB_Helper.LangTxt(1427)

        '' Suche 
        Me.txt_BenutzerSuche.WatermarkText = GB_Helper.LangTxt(1834)
        ' The watermark, the custom button and the options panel of the user search box are all
        ' localized here. The field checkboxes below reuse the column-name indices 1418, 1417 and
        ' 1501.
        Me.txt_BenutzerSuche.ButtonCustom.Text = GB_Helper.LangTxt(1679)
        Me.Panel_Sucheinstellung.TitleText = GB_Helper.LangTxt(1835)
        Me.chk_Suche_WholeWord.Text = GB_Helper.LangTxt(1836)
        Me.chk_Suche_AsOneWord.Text = GB_Helper.LangTxt(1837)
        Me.LabelX16.Text = GB_Helper.LangTxt(1838)
        Me.chk_Suche_Album.Text = GB_Helper.LangTxt(1418)
        Me.chk_Suche_Artist.Text = GB_Helper.LangTxt(1417)
        Me.chk_Suche_Title.Text = GB_Helper.LangTxt(1501)

        '' BibliothekPanel - ID3 Tag Bereich
        Me.LabelX13.Text = GB_Helper.LangTxt(1839)
        ' In the ID3 tag area, LabelX1 to LabelX10 and the chk_Tag_* checkboxes mostly share
        ' indices, for example 1404 for album and 1409 for genre, so a field's label and its
        ' checkbox read alike.
        Me.ExpandablePanel_ID3Tag.TitleText = GB_Helper.LangTxt(1840)
        Me.lbl_Info_KeinBildMoeglich.Text = GB_Helper.LangTxt(1841)
        Me.LabelX1.Text = GB_Helper.LangTxt(1404)
        Me.LabelX2.Text = GB_Helper.LangTxt(1403)
        Me.LabelX3.Text = GB_Helper.LangTxt(1842)
        Me.LabelX4.Text = GB_Helper.LangTxt(1409)
        Me.LabelX5.Text = GB_Helper.LangTxt(1843)
        Me.LabelX6.Text = GB_Helper.LangTxt(1428)
        Me.LabelX7.Text = GB_Helper.LangTxt(1852)
        Me.LabelX8.Text = GB_Helper.LangTxt(1437)
        Me.LabelX9.Text = GB_Helper.LangTxt(1438)
        Me.LabelX10.Text = GB_Helper.LangTxt(1844)
        Me.chk_Tag_Album.Text = GB_Helper.LangTxt(1404)
        Me.chk_Tag_Artist.Text = GB_Helper.LangTxt(1403)
        Me.chk_Tag_Title.Text = GB_Helper.LangTxt(1842)
        Me.chk_Tag_Genre.Text = GB_Helper.LangTxt(1409)
        Me.chk_Tag_Track.Text = GB_Helper.LangTxt(1843)
        Me.chk_Tag_Jahr.Text = GB_Helper.LangTxt(1428)
        Me.chk_Tag_Komponist.Text = GB_Helper.LangTxt(1436)
        Me.chk_Tag_Dirigent.Text = GB_Helper.LangTxt(1437)
        Me.chk_Tag_Orchester.Text = GB_Helper.LangTxt(1438)
        Me.chk_Tag_Comment.Text = GB_Helper.LangTxt(1844)

        '' BibliothekPanel - ID3 Tag Bereich - Bearbeiten
        Me.txt_Tag_Album.WatermarkText = GB_Helper.LangTxt(1418)
        ' The edit fields show the column names as watermarks, so an empty field still shows what
        ' it holds.
        Me.txt_Tag_Artist.WatermarkText = GB_Helper.LangTxt(1417)
        Me.txt_Tag_Title.WatermarkText = GB_Helper.LangTxt(1501)
        Me.cbo_Tag_Genre.WatermarkText = GB_Helper.LangTxt(1423)
        Me.num_Tag_Track.WatermarkText = GB_Helper.LangTxt(1575)
        Me.num_Tag_Jahr.WatermarkText = GB_Helper.LangTxt(1559)
        Me.txt_Tag_Komponist.WatermarkText = GB_Helper.LangTxt(1336)
        Me.txt_Tag_Dirigent.WatermarkText = GB_Helper.LangTxt(1335)
        Me.txt_Tag_Orchester.WatermarkText = GB_Helper.LangTxt(1334)
        Me.txt_Tag_Comment.WatermarkText = GB_Helper.LangTxt(1797)
        Me.btn_TitelvorschlagOnline2.Text = GB_Helper.LangTxt(1845)
        Me.btn_Tag_Apply.Text = GB_Helper.LangTxt(1846)
        ' Apply and cancel for the tag editor. The cancel caption 1622 is shared with the
        ' tag-takeover cancel button below.
        Me.btn_Tag_Abbrechen.Text = GB_Helper.LangTxt(1622)

        '' Übernahme
        Me.LabelX18.Text = GB_Helper.LangTxt(1847)
        ' Labels and cancel button of the tag-takeover progress view.
        Me.LabelX17.Text = GB_Helper.LangTxt(1848)
        Me.btn_TagUebernehmenAbbrechen.Text = GB_Helper.LangTxt(1622)

        '' liste laden
        Me.LabelX15.Text = GB_Helper.LangTxt(1849)
        ' Labels and cancel button of the list-loading view.
        Me.LabelX11.Text = GB_Helper.LangTxt(1850)
        Me.btn_ListeLadenAbbrechen.Text = GB_Helper.LangTxt(1851)

        '' Info
        Me.lbl_AlbumFehlt.Text = GB_Helper.LangTxt(2998)
        ' Info labels for a missing album, a missing artist and a faulty file, taken from the 2998
        ' to 3000 range.
        Me.lbl_ArtistFehlt.Text = GB_Helper.LangTxt(2999)
        Me.lbl_Fehlerdatei.Text = GB_Helper.LangTxt(3000)


        '' Klingeltoneditor
        Me.btn_KlingeltonEditor.Text = GB_Helper.LangTxt(7362)
        ' Both ringtone editor buttons share index 7362.
        Me.btn_KlingeltonEditor2.Text = GB_Helper.LangTxt(7362)

        '' Lautstärke
        Me.btn_LautstaerkeAnpassen.Text = GB_Helper.LangTxt(7414)
        ' Both volume-adjust buttons share index 7414.
        Me.btn_LautstaerkeAnpassen2.Text = GB_Helper.LangTxt(7414)

    End Sub


    ''' <summary>
    ''' c is late bound as Object, so any control type can be passed in. Its Image and
    ''' AlternateShortCutText members are read only inside Try blocks, which means a control without
    ''' them simply gets the fallback values. Each call also rewrites the font, size and width
    ''' settings of the shared SuperTooltip1 component, so those settings follow the mode in effect
    ''' at the last call.
    ''' </summary>
    Private Sub CreateSuperTooltipp(c As Object, Text As String, Optional Header As String = "", Optional BodyImg As Image = Nothing)
        Dim tooltip As New DevComponents.DotNetBar.SuperTooltipInfo
        With tooltip
            ' In compact mode the header is dropped, which hides it further down, and no image is
            ' shown. The font size is 8 and the width is capped at 200. Text longer than 75
            ' characters is cut: a 100-character text becomes its first 75 characters plus " ...",
            ' 79 characters in all, while a text of exactly 75 characters stays as it is.
            If CUsettings.ToolTipps.KleineTooltipps Then
                Header = ""
                .BodyImage = Nothing
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 8)
                    .MinimumTooltipSize = New Size(50, 12)
                    .MaximumWidth = 200
                End With
                If Len(Text) > 75 Then Text = Microsoft.VisualBasic.Left(Text, 75) & " ..."
            Else
                ' In full mode the font size is 9, the width cap is 400, and a body image is
                ' chosen.
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 9)
                    .MinimumTooltipSize = New Size(50, 12)
                    .MaximumWidth = 400
                End With
                ' An explicit BodyImg always wins. Otherwise the control's own image is used when
                ' it is narrower than 100 pixels, so a 48-pixel icon is kept while a 160-pixel
                ' image is replaced by MainIcon_32. A missing image, or a control that has no
                ' Image member, also gets MainIcon_32.
                If (BodyImg Is Nothing) Then
                    Try
                        If (c.image IsNot Nothing) Then
                            If (c.image.size.width < 100) Then
                                .BodyImage = CType(c.image, Image)
                            Else
                                .BodyImage = My.Resources.MainIcon_32
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32
                    End Try
                Else
                    Try
                        .BodyImage = BodyImg
                    Catch ex As Exception
                    End Try
                End If
            End If
            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color
            ' A shortcut footer is read only in full mode. Compact tooltips therefore never show
            ' one, and a control without AlternateShortCutText leaves the footer empty.
            Dim shortcuttext As String = ""
            If Not CUsettings.ToolTipps.KleineTooltipps Then
                Try
                    shortcuttext = c.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If
            ' A non-empty shortcut is localized by WP.LocalizeShortcutText and wrapped in square
            ' brackets.
            If shortcuttext <> "" Then
                .FooterText = "[" & WP.LocalizeShortcutText(shortcuttext) & "]"
            Else
                .FooterText = ""
            End If
            ' The header line is shown only when there is header text. Compact mode cleared the
            ' header earlier, so compact tooltips never have a header line.
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If
        End With
        ' Attaches the finished tooltip information to the control through the shared component.
        SuperTooltip1.SetSuperTooltip(c, tooltip)
    End Sub


    Private Sub btn_RefreshTree_Click(sender As Object, e As EventArgs) Handles btn_RefreshTree.Click
        ' Rebuilds the folder tree on demand.
        BuildTree()
    End Sub


    ''' <summary>
    ''' BPM results are handled only once the form has finished loading, and the player index
    ''' decides where a result goes. Player 0 writes to Grid1 and the database. Player 1 writes to
    ''' the database and to Bib_Ermittelte_BPM, and sets Bib_BMP_Ermittelt to show that a result has
    ''' arrived.
    ''' </summary>
    Private Sub AudioDjStudio1_BPMAvailable(sender As Object, e As AudioDjStudio.BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable
        If LoadComplete = True Then
            Dim ColNo As Integer
            Dim checkXY As Integer = 0
            Dim ti() As String
            If e.nPlayerIndex = 0 Then
                '' Grid1
                ti = Split(Tag_PlayBt, "|")
                If ti.Length >= 2 Then
                    checkXY = Val(ti(1))
                    If checkXY > 0 And checkXY < Grid1.Rows.Count Then
                        ColNo = getColNoFromName("BPM")
                        ' getColNoFromName returns -1 when no BPM column exists, and in that case
                        ' nothing is written.
                        If ColNo > -1 Then
                            ' Only a cell whose value is 0 is filled, so an existing BPM is not
                            ' overwritten. The comma is swapped for a dot because Val only reads a
                            ' dot as the decimal point: "120,5" then gives 120.5. An empty cell
                            ' and a "-" cell both evaluate to 0, so a later result can still
                            ' replace them.
                            If Val(Replace(Grid1.GetData(checkXY, ColNo), ",", ".")) = 0 Then
                                '' Ermittlung läuft gerade nicht
                                If e.fBPM = 0 Then
                                    Grid1.SetData(checkXY, ColNo, "-")
                                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
                                Else
                                    ' The value is written with up to two decimals, so 128.456
                                    ' appears as "128.46". The unformatted value goes to the
                                    ' database.
                                    Grid1.SetData(checkXY, ColNo, Format(e.fBPM, "############.##"), True)
                                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf e.nPlayerIndex = 1 Then
                '' Bibliothek
                If e.fBPM > 0 Then
                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                    Bib_Ermittelte_BPM = e.fBPM
                Else
                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
                    Bib_Ermittelte_BPM = -1
                End If
                Bib_BMP_Ermittelt = True
            End If
        End If
    End Sub

    Private Sub AudioDjStudio1_CdPlayerStatusChanged(sender As Object, e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        ' The engine is reset only when the CD status equals 2, the form has loaded, this form is
        ' the active one and the CD archiving function is not open. Because of this, a CD change
        ' is not handled twice across forms.
        If AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = 2 And LoadComplete = True And WP_Module1.ActiveFormName = Me.Name Then
            If WP_Module1.Geoeffnet_CDArchivieren = False Then
                Console.WriteLine("CDChange-Bibliothek")
                WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only player 0, the grid playback player, is handled. Its controls go back to the stopped
    ''' state: Play is visible, Pause is hidden, the stop buttons are off, the position timer is
    ''' stopped and the slider is set to 0 and disabled.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundClosed(sender As Object, e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundClosed
        If LoadComplete = True Then
            If e.nPlayerIndex = 0 Then
                btn_Info1_JetztScrollStarten.Enabled = False
                frmMain.btn_Stopp_Bibliothek.Visible = False
                btn_Stopp.Enabled = False
                btn_Pause.Visible = False
                btn_Play.Visible = True
                tmr_WatchBiblio_Play.Enabled = False
                Slider_Pos.Value = 0
                Slider_Pos.Enabled = False
                ' The full title is kept in the label's Tag. Each "&" is doubled so that the label
                ' does not treat it as a mnemonic prefix: "Simon & Garfunkel" becomes "Simon &&
                ' Garfunkel" and is displayed with a single ampersand.
                lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
                tmr_WatchBiblio_Play.Enabled = False

                ' Queued tag operations run only after the player has closed its sound, so they
                ' start from the stopped state set up above.
                WP.Exec_Pending_Tag_Operations()

            End If
        End If
    End Sub

End Class
