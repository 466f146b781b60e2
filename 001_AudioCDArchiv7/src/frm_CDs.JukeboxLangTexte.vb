Imports System.Data.OleDb
Imports System.IO

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tracks with a music file of the selected CDs, in track order, as in
    ''' btn_Kopieren_Export_Click: when titles are selected in the title list of the CD info tab,
    ''' only those. Each entry is {FileID, file path, album, track artist, title, length in ms}.
    ''' Files that no longer exist are left out.
    ''' </summary>
    Private Function AusgewaehlteTitelDateien() As ArrayList
        ' Ergebnis collects one Object array per track. ID_Arr takes each selected CD's ID from
        ' the Name of its list item, so with no CD selected the method opens the database but
        ' returns an empty list.
        Dim Ergebnis As New ArrayList
        Dim ID_Arr As New ArrayList
        For Each i As ListViewItem In Lvw_CDs.SelectedItems
            ID_Arr.Add(i.Name)
        Next

        ' The title filter is used only when the CD info tab is active and at least one grid row
        ' is selected. Otherwise every track of each selected CD that has an existing file is
        ' returned.
        Dim Filter_Auswahl As Boolean = False
        Dim AuswahlIDs As New ArrayList
        If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name Then
            If Grid_FullTitleList.Rows.Selected.Count > 0 Then
                Filter_Auswahl = True
                ' Each row's file ID is held as user data in the TITEL_7 column. Rows with a blank
                ' ID are skipped, Contains keeps each ID only once, and the loop starts at row 1,
                ' so row 0 is never read.
                Dim idcol As Integer = getTitelColNoFromName("TITEL_7")
                For i As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
                    If Grid_FullTitleList.Selection.ContainsRow(i) = True Then
                        If Trim(Grid_FullTitleList.GetUserData(i, idcol)) <> "" Then
                            If AuswahlIDs.Contains(Grid_FullTitleList.GetUserData(i, idcol)) = False Then AuswahlIDs.Add(Grid_FullTitleList.GetUserData(i, idcol))
                        End If
                    End If
                Next
            End If
        End If

        ' One connection and one command serve all CDs. The parameters are cleared before each
        ' query, and each reader is closed before the next ExecuteReader, because OleDb allows
        ' only one open reader per connection.
        Dim Conn As New OleDbConnection(oConnConStr)
        Dim CMD As New OleDbCommand
        CMD.Connection = Conn
        Dim Reader As OleDbDataReader = Nothing
        Conn.Open()
        For q As Integer = 0 To ID_Arr.Count - 1
            Dim Album As String = ""
            CMD.CommandText = "SELECT DAlbum FROM CDS WHERE CDID=?"
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            Reader = CMD.ExecuteReader
            ' If the CD row is missing, Read returns False and GetString throws. A null album
            ' throws as well. The empty Catch then leaves Album as "", which btn_Kopieren_CD_Click
            ' later replaces with "unbekannt".
            Reader.Read()
            Try
                Album = Trim(Restore_Sonderzeichen(Reader.GetString(0)))
            Catch ex As Exception
            End Try
            Reader.Close()

            ' The query already drops tracks with an empty path or file ID. ORDER BY TrackNo makes
            ' the first entry of the first selected CD the lowest track number, and that is the
            ' title btn_PlayInJukebox_Click starts.
            CMD.CommandText = "SELECT FileID, TMMFile, TArtist, TTitle, TLength FROM Tracks WHERE CDID=? AND TMMFile<>'' AND FileID<>'' ORDER BY TrackNo ASC"
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            Reader = CMD.ExecuteReader
            While Reader.Read
                Dim fileid As String = ""
                Dim musicfile As String = ""
                Dim Artist As String = ""
                Dim Titel As String = ""
                Dim Laenge As Double = 0
                ' Each column has its own Try, so a null or wrongly typed value leaves only that
                ' field at its default and does not drop the track. Val turns the length into a
                ' Double whatever numeric type the column has.
                Try : fileid = Reader.GetString(Reader.GetOrdinal("FileID")) : Catch ex As Exception : End Try
                Try : musicfile = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TMMFile"))) : Catch ex As Exception : End Try
                Try : Artist = Trim(Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TArtist")))) : Catch ex As Exception : End Try
                Try : Titel = Trim(Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TTitle")))) : Catch ex As Exception : End Try
                Try : Laenge = Val(Reader.GetValue(Reader.GetOrdinal("TLength"))) : Catch ex As Exception : End Try
                ' With the filter on, a track is kept only if its file ID was among the selected
                ' grid rows. AndAlso calls File.Exists only when both the ID and the path are
                ' non-empty.
                If Filter_Auswahl = False Or AuswahlIDs.Contains(fileid) Then
                    If fileid <> "" And musicfile <> "" AndAlso File.Exists(musicfile) Then
                        Ergebnis.Add(New Object() {fileid, musicfile, Album, Artist, Titel, Laenge})
                    End If
                End If
            End While
            Reader.Close()
        Next
        ' Exceptions from Open or from the queries are not caught in this method and reach the
        ' button handler that called it.
        Conn.Close() : Conn.Dispose()
        Return Ergebnis
    End Function

    ''' <summary>
    ''' Puts the titles of the selected CDs on the burn list and shows the burn dialog, like
    ''' btn_Kopieren_CD_Click of the devices window (frm_Geraete.GridZellbilder.vb).
    ''' </summary>
    Private Sub btn_Kopieren_CD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.Click
        ' DoEvents lets the wait cursor be drawn before the database queries block the UI thread.
        Cursor = Cursors.WaitCursor : My.Application.DoEvents()
        Dim Titel As ArrayList = AusgewaehlteTitelDateien()
        Cursor = Cursors.Default
        ' BrennenGeoeffnet decides whether the burn window is reused or a new one is created. The
        ' window is shown and brought to front even when no title was found.
        If Not BrennenGeoeffnet Then fe_Brenn = New frm_Brennen
        fe_Brenn.Show()
        fe_Brenn.BringToFront()
        My.Application.DoEvents()
        For Each t As Object() In Titel
            Dim Album As String = CStr(t(2))
            ' An empty album becomes "unbekannt". ErstellDateiname then turns it into a folder
            ' name, with 61 passed as the length argument.
            If Album = "" Then Album = "unbekannt"
            Album = GB_Helper.GBFF.ErstellDateiname(Album, 61, False, False, False)
            ' Same eight fields as the other windows: running number, file ID, path, folder name,
            ' artist, title, length in ms and the file name.
            Arr_BrennListe.Add(Format(Arr_BrennListe.Count + 1, "000000000") & "¦" & CStr(t(0)) & "¦" & CStr(t(1)) & "¦" & Album & "¦" & CStr(t(3)) & "¦" & CStr(t(4)) & "¦" & Format(CDbl(t(5)), "#################0") & "¦" & GB_Helper.GBFF.FilenameOnly(CStr(t(1)), False))
        Next
    End Sub

    ''' <summary>
    ''' Plays the titles of the selected CDs in the jukebox: opens it, waits until it is ready
    ''' (as frmMain does for the remote control), adds the titles to its playlist and starts the
    ''' first of them.
    ''' </summary>
    Private Sub btn_PlayInJukebox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_PlayInJukebox.Click
        ' Unlike the burn button, this handler does nothing when no title is found, so the jukebox
        ' is not opened.
        Cursor = Cursors.WaitCursor : My.Application.DoEvents()
        Dim Titel As ArrayList = AusgewaehlteTitelDateien()
        Cursor = Cursors.Default
        If Titel.Count = 0 Then Exit Sub

        Dim FileIDs As New ArrayList
        For Each t As Object() In Titel
            FileIDs.Add(CStr(t(0)))
        Next

        ' The jukebox is opened only when it is not the active form. JukeboxIsReady is reset
        ' first, so the loop waits for the newly opened jukebox to set it and does not see an old
        ' True.
        If Not (ActiveFormName = frm_Jukebox.Name) Then
            JukeboxIsReady = False
            frmMain.open_Jukebox()
            My.Application.DoEvents()
            ' The loop pumps messages so the jukebox can finish loading. Once TimeToSerialNow has
            ' moved more than 10 past vonz, the handler returns without adding any titles.
            Dim vonz As Double = TimeToSerialNow()
            Do While JukeboxIsReady = False
                My.Application.DoEvents()
                If TimeToSerialNow() - vonz > 10 Then Exit Sub
            Loop
        End If

        With frm_Jukebox
            ' All file IDs go to the playlist in the order built by AusgewaehlteTitelDateien.
            .AddFilesToPlaylist(FileIDs)
            ' The first added title is found by its file ID (user data of the WINICON column),
            ' selected and played.
            Dim ColNoFile As Integer = .getColNoFromName("WINICON", True)
            ' If the WINICON column is not found (-1), the titles are still added, but nothing is
            ' played.
            If ColNoFile > -1 Then
                For r As Integer = 1 To .Grid2.Rows.Count - 1
                    ' Concatenating "" turns Nothing user data into an empty string, so rows
                    ' without an ID simply do not match.
                    If CStr(.Grid2.GetUserData(r, ColNoFile) & "") = CStr(FileIDs(0)) Then
                        Try
                            ' A failed Focus call is ignored. Setting Row and Selected still marks
                            ' the row, and DoEvents lets the grid update before btn_Play_Click is
                            ' called directly with Nothing as sender and e.
                            .Grid2.Focus()
                        Catch ex As Exception
                        End Try
                        .Grid2.Row = r
                        .Grid2.Rows(r).Selected = True
                        My.Application.DoEvents()
                        .btn_Play_Click(Nothing, Nothing)
                        ' The search runs from the top and stops at the first match. If the
                        ' playlist already held this file ID, that earlier entry is the one that
                        ' plays.
                        Exit For
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the localized captions and watermarks of the CD window for the controls whose designer
    ''' text has a number in the language table. Texts the window sets while it runs (the CD count
    ''' in the panel title, the freedb and lyric buttons, the dynamic tooltips) are left to that
    ''' code.
    ''' </summary>
    Public Sub setCDLangTexte()
        ' Several controls share one text number. For example, 1831 labels the lyric delete
        ' button, the category delete button, RibbonBar2, the cover delete menu item and
        ' mnu_Loeschen, so editing that entry changes all five.
        Me.LabelItem7.Text = LangTxt(1636)
        Me.btn_Lyr_Cut.Text = LangTxt(1828)
        Me.btn_Lyr_Copy.Text = LangTxt(1829)
        Me.btn_Lyr_Paste.Text = LangTxt(1830)
        Me.btn_Lyr_Loeschen.Text = LangTxt(1831)
        Me.btn_Lyr_Print.Text = LangTxt(1832)
        Me.btn_Lyr_SelAll.Text = LangTxt(1833)
        Me.RibbonBar3.Text = LangTxt(1307)
        Me.btn_Kate_Neu.Text = LangTxt(1872)
        Me.btn_Kate_Loeschen.Text = LangTxt(1831)
        Me.RibbonBar2.Text = LangTxt(1831)
        Me.RibbonBar4.Text = LangTxt(925)
        ' 925 captions both this button and RibbonBar4, and 874 is used for both print buttons.
        Me.btn_PlayInJukebox.Text = LangTxt(925)
        Me.RibbonBar5.Text = LangTxt(1775)
        Me.RibbonBar6.Text = LangTxt(1772)
        Me.btn_CoverEdit.Text = LangTxt(1692)
        Me.btn_Coverbild_Drucken.Text = LangTxt(874)
        Me.RibbonBar7.Text = LangTxt(876)
        Me.btn_Extras.Text = LangTxt(876)
        Me.btn_Hoerprobe.Text = LangTxt(1671)
        Me.btn_KlingeltonEditor2.Text = LangTxt(7362)
        Me.RibbonBar_Equalizer.Text = LangTxt(886)
        Me.btn_EQ1.Text = LangTxt(1250)
        Me.Panel_Kategorien.TitleText = LangTxt(1471)
        Me.txt_Schnellsuche.WatermarkText = LangTxt(1676)
        ' Most sort buttons reuse the number of the matching watermark further down: 1418 album,
        ' 1423 genre, 1441 EAN, 1445 price, 1447 storage place, 1443 studio and 1450 orchestra.
        ' One entry therefore labels both.
        Me.btn_Sort.Text = LangTxt(888)
        Me.btn_Sort_Bezeichnung.Text = LangTxt(1402)
        Me.btn_Sort_Album.Text = LangTxt(1418)
        Me.btn_Sort_Genre.Text = LangTxt(1423)
        Me.btn_Sort_Orchester.Text = LangTxt(1450)
        Me.btn_Sort_Dirigent.Text = LangTxt(1335)
        Me.btn_Sort_Komponist.Text = LangTxt(1336)
        Me.btn_Sort_CDNo2.Text = LangTxt(1408)
        Me.btn_Sort_AufBewOrt.Text = LangTxt(1447)
        Me.btn_Sort_Herausgeber.Text = LangTxt(1430)
        Me.btn_Sort_Studio.Text = LangTxt(1443)
        Me.btn_Sort_Kaufpreis.Text = LangTxt(1445)
        Me.btn_Sort_EAN.Text = LangTxt(1441)
        Me.btn_Druck.Text = LangTxt(874)
        Me.LabelX4.Text = LangTxt(1403)
        Me.LabelX5.Text = LangTxt(1404)
        Me.LabelX6.Text = LangTxt(1560)
        ' LabelX9 and btn_Sort_CDNo2 both read text 1408.
        Me.LabelX9.Text = LangTxt(1408)
        ' Watermark text is shown only while the box is empty, so these calls do not change any
        ' value the TextChanged handlers queue.
        Me.txt_Info1_Bezeichnung.WatermarkText = LangTxt(1416)
        Me.txt_Info1_Artist.WatermarkText = LangTxt(1417)
        Me.txt_Info1_Album.WatermarkText = LangTxt(1418)
        Me.txt_Info1_Nummer1.WatermarkText = LangTxt(1421)
        Me.cbo_Info1_Bewertung.WatermarkText = LangTxt(1500)
        Me.num_Info1_Nummer2.WatermarkText = LangTxt(1422)
        Me.chk_Info1_Wunschliste.Text = LangTxt(1415)
        Me.chk_Info1_inBesitz.Text = LangTxt(1414)
        Me.chk_Info1_Sampler.Text = LangTxt(1484)
        Me.chk_Info1_MaxiCD.Text = LangTxt(1412)
        Me.cbo_Info1_Genre.WatermarkText = LangTxt(1423)
        Me.LabelX11.Text = LangTxt(1410)
        Me.LabelX10.Text = LangTxt(1409)
        Me.LabelX31.Text = LangTxt(1573)
        Me.LabelX25.Text = LangTxt(1435)
        Me.num_Info2_Kaufpreis.WatermarkText = LangTxt(1445)
        Me.txt_Info2_EAN.WatermarkText = LangTxt(1441)
        Me.txt_Info2_AufbewOrt.WatermarkText = LangTxt(1447)
        Me.txt_Info2_Herausgeber.WatermarkText = LangTxt(1341)
        Me.txt_Info2_Studio.WatermarkText = LangTxt(1443)
        Me.txt_Info2_Komponist.WatermarkText = LangTxt(1448)
        Me.txt_Info2_Dirigent.WatermarkText = LangTxt(1449)
        Me.txt_Info2_Orchester.WatermarkText = LangTxt(1450)
        Me.txt_Info2_Choere.WatermarkText = LangTxt(1451)
        Me.txt_Info2_Solisten.WatermarkText = LangTxt(1452)
        Me.txt_Info2_Kaufdatum.WatermarkText = LangTxt(1444)
        Me.txt_Info2_Bezugsquelle.WatermarkText = LangTxt(1561)
        Me.TabItem_Allgemein.Text = LangTxt(987)
        Me.mnu_Kopien.Text = LangTxt(1815)
        Me.mnu_Kopie_Geraet.Text = LangTxt(1816)
        Me.mnu_Kopie_CD.Text = LangTxt(1817)
        Me.mnu_Kopie_iTunes.Text = LangTxt(1818)
        Me.mnu_Kopie_WMP.Text = LangTxt(1819)
        Me.mnu_Kopie_Export.Text = LangTxt(1820)
        Me.mnu_Coverbild_Drucken.Text = LangTxt(1832)
        Me.mnu_Coverbild_Speichern.Text = LangTxt(917)
        Me.mnu_Coverbild_Loeschen.Text = LangTxt(1831)
        Me.mnu_Loeschen.Text = LangTxt(1831)
        Me.btn_SelAllCDs.Text = LangTxt(1824)
        Me.mnu_Kate_Neu.Text = LangTxt(1490)
        Me.btn_AlleFehlendenLyricsLaden.Text = LangTxt(1822)
        ' The second listening and ringtone buttons reuse 1671 and 7362 from the first pair, so
        ' both copies always show the same caption.
        Me.btn_Hoerprobe2.Text = LangTxt(1671)
        Me.btn_KlingeltonEditor.Text = LangTxt(7362)
    End Sub

End Class
