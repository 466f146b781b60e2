Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports SharePodLib

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ' The handlers the devices window was missing for its title list: colour marks, single
    ' corrections and swap (twins: frm_Bibliothek.Farbmarkierung.vb), the copy menu
    ' (frm_Bibliothek.GridTagWertung.vb, frm_iTunes.TagKorrektur.vb), play counts, lyrics, BPM and
    ' extended sort (frm_WMP.TitelButtons.vb, frm_WMP.ListeNeuLaden.vb, frm_WMP.TagEingabeWertung.vb),
    ' the ringtone editor, the buttons that follow each other's state (frm_CDs.KopierenBubbleBars.vb),
    ' held Next/Prev (frm_CDs.RibbonsWidth.vb) and the watch timer that notices devices plugged in or out.

#Region "Farbmarkierungen"

    ''' <summary>
    ''' Colour marks of the selected titles (twin: frm_Bibliothek.FarbMarkierungSetzen). The mark
    ''' is a bit set (1 blue ... 32 red) kept in Musik_Dateien.Farbe and in the user data of the
    ''' title column, whose image shows it. Farbe 0 clears all marks; 1 to 6 switch that colour
    ''' on, or off when every selected title has it.
    ''' </summary>
    Private Sub FarbMarkierungSetzen(ByVal Farbe As Integer)
        Dim colTitel As Integer = getColNoFromName("TITEL")
        Dim colID As Integer = getColNoFromName("WINICON")
        If colTitel < 0 Or colID < 0 Or Grid1.Rows.Selected.Count = 0 Then Exit Sub
        Dim Bit As Integer = 0
        If Farbe > 0 Then Bit = CInt(2 ^ (Farbe - 1))
        WP.BuildFarbMarkierungImages()

        Dim AlleHaben As Boolean = True
        For r As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(r).Selected Then
                If (CInt(Val(Grid1.GetUserData(r, colTitel))) And Bit) <> Bit Then AlleHaben = False : Exit For
            End If
        Next

        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        oCmd.CommandText = "UPDATE Musik_Dateien SET Farbe=? WHERE FileID=?"
        oConn.Open()
        Grid1.BeginUpdate()
        For r As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(r).Selected Then
                Dim Alt As Integer = CInt(Val(Grid1.GetUserData(r, colTitel)))
                Dim Neu As Integer = 0
                If Farbe > 0 Then
                    If AlleHaben Then Neu = Alt And Not Bit Else Neu = Alt Or Bit
                End If
                Grid1.SetUserData(r, colTitel, Format(Neu, "#0"))
                If Neu > 0 Then
                    Grid1.SetCellImage(r, colTitel, imgFarbMarkierung(Neu))
                Else
                    Grid1.SetCellImage(r, colTitel, Nothing)
                End If
                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("Farbe", Neu)
                oCmd.Parameters.AddWithValue("FileID", CStr(Grid1.GetUserData(r, colID)))
                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
        Next
        Grid1.EndUpdate()
        oConn.Close()
        oConn.Dispose()
    End Sub

    ' The marks of the title menu (btn_Farbmarkierung) and of the ribbon (btn_Farbmarkierung2)
    ' set the same colours.
    Private Sub btn_Markierung_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_0.Click, btn_Markierung_00.Click
        FarbMarkierungSetzen(0)
    End Sub
    Private Sub btn_Markierung_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_1.Click, btn_Markierung_01.Click
        FarbMarkierungSetzen(1)
    End Sub
    Private Sub btn_Markierung_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_2.Click, btn_Markierung_02.Click
        FarbMarkierungSetzen(2)
    End Sub
    Private Sub btn_Markierung_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_3.Click, btn_Markierung_03.Click
        FarbMarkierungSetzen(3)
    End Sub
    Private Sub btn_Markierung_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_4.Click, btn_Markierung_04.Click
        FarbMarkierungSetzen(4)
    End Sub
    Private Sub btn_Markierung_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_5.Click, btn_Markierung_05.Click
        FarbMarkierungSetzen(5)
    End Sub
    Private Sub btn_Markierung_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_6.Click, btn_Markierung_06.Click
        FarbMarkierungSetzen(6)
    End Sub

    Private Sub btn_Farbmarkierung_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Farbmarkierung.EnabledChanged
        btn_Farbmarkierung2.Enabled = btn_Farbmarkierung.Enabled
    End Sub

    ''' <summary>
    ''' Names the six colour marks, as the library does (frm_Bibliothek.btn_FarbenUmbenennen_Click):
    ''' the names, one a line, in the text editor, kept in CUsettings.Bibliothek.FarbName1..6.
    ''' </summary>
    Private Sub btn_FarbenUmbenennen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FarbenUmbenennen2.Click, btn_FarbenUmbenennen3.Click
        With CUsettings.Bibliothek
            BigTextEditText = Join(New String() {.FarbName1, .FarbName2, .FarbName3, .FarbName4, .FarbName5, .FarbName6}, vbCrLf)
        End With
        BigTextEditArtistTitle = LangTxt(1827)
        Dim f As New frm_BigTextEdit
        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim Namen() As String = Split(Replace(BigTextEditText, vbCr, ""), vbLf)
            ReDim Preserve Namen(5)
            With CUsettings.Bibliothek
                .FarbName1 = Trim(Namen(0) & "") : .FarbName2 = Trim(Namen(1) & "") : .FarbName3 = Trim(Namen(2) & "")
                .FarbName4 = Trim(Namen(3) & "") : .FarbName5 = Trim(Namen(4) & "") : .FarbName6 = Trim(Namen(5) & "")
            End With
            WP.Save_CU_Settings("", False)
            FarbNamenSetzen()
            If Loaded_Bibliothek Then frm_Bibliothek.FarbNamenSetzen()
            If Loaded_Jukebox Then frm_Jukebox.FarbNamenSetzen()
        End If
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The colour names on both sets of mark buttons, as BuildTree sets them.</summary>
    Private Sub FarbNamenSetzen()
        With CUsettings.Bibliothek
            Dim Namen() As String = {.FarbName1, .FarbName2, .FarbName3, .FarbName4, .FarbName5, .FarbName6}
            Dim Knoepfe() As ButtonItem = {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6}
            Dim Knoepfe2() As ButtonItem = {btn_Markierung_01, btn_Markierung_02, btn_Markierung_03, btn_Markierung_04, btn_Markierung_05, btn_Markierung_06}
            For i As Integer = 0 To 5
                Dim FarbName As String = LangTxt(1853 + i)
                If Namen(i) <> "" Then FarbName = Namen(i)
                Knoepfe(i).Text = FarbName
                Knoepfe2(i).Text = FarbName
            Next
        End With
    End Sub

    ''' <summary>On opening, the mark buttons show which colours the selected title carries (twin: frm_Bibliothek.FarbMarkierungZeigen).</summary>
    Private Sub FarbMarkierungZeigen(ByVal Knoepfe() As ButtonItem)
        Dim Farbe As Integer = 0
        If Grid1.Rows.Selected.Count = 1 And Grid1.Row > 0 Then Farbe = CInt(Val(Grid1.GetUserData(Grid1.Row, getColNoFromName("TITEL"))))
        For i As Integer = 0 To 5
            Knoepfe(i).Checked = (Farbe And CInt(2 ^ i)) <> 0
        Next
    End Sub

    Private Sub btn_Farbmarkierung_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles btn_Farbmarkierung.PopupOpen
        FarbMarkierungZeigen(New ButtonItem() {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6})
    End Sub

    Private Sub btn_Farbmarkierung2_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles btn_Farbmarkierung2.PopupOpen
        FarbMarkierungZeigen(New ButtonItem() {btn_Markierung_01, btn_Markierung_02, btn_Markierung_03, btn_Markierung_04, btn_Markierung_05, btn_Markierung_06})
    End Sub

#End Region

#Region "Einzelkorrekturen"

    ' The correction popup (btn_TagKorrektur_PopupOpen) puts the corrected album, artist or title
    ' into the Tag of these buttons; KorrektClick takes album¦artist¦title¦track, "*" = unchanged.
    Private Sub btn_Korrekt_Album_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Album.Click
        If CStr(btn_Korrekt_Album.Tag) <> "" Then KorrektClick(CStr(btn_Korrekt_Album.Tag) & "¦*¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Artist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Artist.Click
        If CStr(btn_Korrekt_Artist.Tag) <> "" Then KorrektClick("*¦" & CStr(btn_Korrekt_Artist.Tag) & "¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Title_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Title.Click
        If CStr(btn_Korrekt_Title.Tag) <> "" Then KorrektClick("*¦*¦" & CStr(btn_Korrekt_Title.Tag) & "¦*")
    End Sub

    ''' <summary>Swaps artist and title of the selected title (the artist from the user data, as the cell may show markup).</summary>
    Private Sub btn_SwapArtistTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SwapArtistTitle.Click
        If Grid1.Rows.Selected.Count <> 1 Or Grid1.Row < 1 Then Exit Sub
        Dim sArtist As String = CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")))
        Dim sTitle As String = CStr(Grid1.GetData(Grid1.Row, getColNoFromName("TITEL")))
        KorrektClick("*¦" & sTitle & "¦" & sArtist & "¦*")
    End Sub

    Private Sub cbo_Tag_Genre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Tag_Genre.TextChanged
        ' As txt_Tag_Album_TextChanged: one title is changed at once, several after the question panel.
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False And isAfterEdit = False Then
            If Grid1.Rows.Selected.Count = 1 Then
                Grid1.SetData(Grid1.Row, getColNoFromName("GENRE"), cbo_Tag_Genre.Text)
                Aenderungen_Uebernehmen(ZuAendern.Genre)
            Else
                Panel_Tag_Uebernehmen.Visible = True
                Panel_Top.Enabled = False
                Panel_Filter.Enabled = False
                Panel_Player.Enabled = False
                Grid1.Enabled = False
                frmMain.RibbonControlMain.Enabled = False
                frmMain.Bar1.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region "Kopieren nach"

    ''' <summary>
    ''' Adds the selected titles to the iTunes library: their FileIDs go to frm_NachiTunes through
    ''' Arr_Kopie_nach_iTunes_IDs (twin: frm_Bibliothek.btn_Kopieren_iTunes_Click).
    ''' </summary>
    Private Sub btn_Kopieren_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.Click
        If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then Exit Sub
        Dim colID As Integer = getColNoFromName("WINICON")
        Arr_Kopie_nach_iTunes_IDs = New ArrayList
        For r As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(r).Selected Then
                Dim ID As String = CStr(Grid1.GetUserData(r, colID))
                If Trim(ID) <> "" And Not Arr_Kopie_nach_iTunes_IDs.Contains(ID) Then Arr_Kopie_nach_iTunes_IDs.Add(ID)
            End If
        Next
        If Arr_Kopie_nach_iTunes_IDs.Count = 0 Then Exit Sub
        Dim DIA As New frm_NachiTunes
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnu_Kopie_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Geraet.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_Geraet.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_CD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_CD.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_iTunes.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_WMP.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Export.Click, btn_SaveAsExport.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    ' Each copy entry of the title menu follows its ribbon button.
    Private Sub btn_Kopieren_Geraet_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Geraet.EnabledChanged
        mnu_Kopie_Geraet.Enabled = btn_Kopieren_Geraet.Enabled
    End Sub
    Private Sub btn_Kopieren_CD_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.EnabledChanged
        mnu_Kopie_CD.Enabled = btn_Kopieren_CD.Enabled
    End Sub
    Private Sub btn_Kopieren_iTunes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.EnabledChanged
        mnu_Kopie_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
    End Sub
    Private Sub btn_Kopieren_WMP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_WMP.EnabledChanged
        mnu_Kopie_WMP.Enabled = btn_Kopieren_WMP.Enabled
    End Sub
    Private Sub btn_Kopieren_Export_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.EnabledChanged
        mnu_Kopie_Export.Enabled = btn_Kopieren_Export.Enabled
        btn_SaveAsExport.Enabled = btn_Kopieren_Export.Enabled
    End Sub

    ' The sub-items follow their parent (twins: frm_WMP.MarkierungUndTitelliste, frm_iTunes.Titelliste).
    Private Sub mnu_Kopien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopien.EnabledChanged
        For Each it As BaseItem In mnu_Kopien.SubItems
            it.Enabled = mnu_Kopien.Enabled
        Next
    End Sub

    Private Sub mnu_Kopien_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles mnu_Kopien.PopupOpen
        ' iTunes and Windows Media Player are offered only where their ribbon buttons are.
        mnu_Kopie_iTunes.Visible = btn_Kopieren_iTunes.Visible
        mnu_Kopie_WMP.Visible = btn_Kopieren_WMP.Visible
    End Sub

#End Region

#Region "Titelliste"

    ''' <summary>As frm_CDs.mnu_Titelliste_PopupOpen: missing lyrics can be loaded when a listed title has none.</summary>
    Private Sub mnu_Titelliste_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles mnu_Titelliste.PopupOpen
        btn_AlleFehlendenLyricsLaden.Enabled = False
        Dim c As Integer = getColNoFromName("LYRIC")
        If c < 0 Then Exit Sub
        For q As Integer = 1 To Grid1.Rows.Count - 1
            If Trim(Replace(Grid1.GetData(q, c) & "", vbCrLf, "")) = "" Then
                btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
                Exit For
            End If
        Next
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click
        Arr_MultiLyricsSuche = New ArrayList
        Dim c As Integer = getColNoFromName("LYRIC")
        Dim a As Integer = getColNoFromName("INTERPRET")
        Dim b As Integer = getColNoFromName("TITEL")
        For i As Integer = 1 To Grid1.Rows.Count - 1
            ' Only rows with no lyric yet and with both artist and title filled are queued.
            If Grid1.GetData(i, c) & "" = "" Then
                If Grid1.GetData(i, a) & "" <> "" And Grid1.GetData(i, b) & "" <> "" Then
                    Arr_MultiLyricsSuche.Add(Format(i, "##################0") + "¦" + Format(c, "###0") + "¦" + Grid1.GetUserData(i, a) + "¦" + Grid1.GetData(i, b))
                End If
            End If
        Next
        frm_MultiLyricsSuche.ShowDialog(Me)
        Try : frm_MultiLyricsSuche.Dispose() : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_FehlendeBPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.Click
        Dim a As New frm_FehlendeBPM
        a.ShowDialog(Me)
        Try : a.Dispose() : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_SortErweitert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SortErweitert.Click
        Dim frm As Form = New frm_SortErweitert
        ' The list is loaded again (with CUsettings.Geraete.SortErweitert) only on OK.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then FillGrid()
        Try
            frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets play count and last-played date of the selected titles (twin: frm_WMP.TagEingabeWertung): in the
    ''' grid, in the mp3 tag, in Musik_Dateien, and through the play-count queue also in Windows
    ''' Media Player and iTunes.
    ''' </summary>
    Private Sub btn_ResetPlaycount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount.Click
        Dim ColNo_AnzGehoert As Integer = getColNoFromName("ANZGEHOERT")
        Dim ColNo_ZuletztGehoert As Integer = getColNoFromName("ZULGEHOERT")
        Dim ColNo_Typ As Integer = getColNoFromName("TYP")
        Dim ColNo_DateiName As Integer = getColNoFromName("WIF")
        Dim ColNo_FileID As Integer = getColNoFromName("WINICON")

        frm_InfoResetPlayCount.Show(Me)
        My.Application.DoEvents()

        Dim SQL_Array As New ArrayList
        With Grid1
            .BeginUpdate()
            For zz1 As Integer = 1 To .Rows.Count - 1
                Dim Prozent As Integer = zz1 / .Rows.Count * 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                If .Rows(zz1).Selected Then
                    SQL_Array.Add(CStr(.GetUserData(zz1, ColNo_FileID)))
                    Arr_PlayCountUpdater.Add(CStr(.GetUserData(zz1, ColNo_DateiName)) & "|0")
                    .SetData(zz1, ColNo_AnzGehoert, "")
                    .SetData(zz1, ColNo_ZuletztGehoert, "")
                    If .GetData(zz1, ColNo_Typ) = "mp3" Then
                        WP.Tag_und_Analyse_Datei(.GetUserData(zz1, ColNo_DateiName), "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, -1, "", False, False, False, False, False, -1, True, True)
                    End If
                End If
            Next
            .EndUpdate()
        End With

        Dim oConnCon As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConnCon
        oCmd.CommandText = "UPDATE Musik_Dateien SET PlayCount=0, LastPlay=0 WHERE FileID=?"
        oConnCon.Open()
        For zz1 As Integer = 0 To SQL_Array.Count - 1
            Dim Prozent As Integer = zz1 / SQL_Array.Count * 25 + 75
            If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("FileID", CStr(SQL_Array(zz1)))
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next
        oConnCon.Close()
        oConnCon.Dispose()
        If Arr_Pending_Tagging_Operations.Count > 0 Then WP.Exec_Pending_Tag_Operations()
        frm_InfoResetPlayCount.Close()
        Try
            frm_InfoResetPlayCount.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' "Buy": the product search with the artist and album of the selected title, which
    ''' GridSelectionChange put into the button's Tag (artist¦album).
    ''' </summary>
    Private Sub btn_Kaufen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kaufen.Click
        Dim Teile() As String = Split(CStr(btn_Kaufen.Tag) & "¦", "¦")
        If Trim(Teile(0) & " " & Teile(1)) = "" Then Exit Sub
        Vorschlagsuche.Volltext = Trim(Teile(0) & " " & Teile(1))
        Vorschlagsuche.istVorschlagsuche = False
        Vorschlagsuche.SucheVolltext = True
        Vorschlagsuche.ErgebnisUebernehmen = False
        Dim MyDetailform As Form = New frm_Amazon_MP3_Suche()
        MyDetailform.ShowDialog(Me)
        Try
            MyDetailform.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The title list as shown, through the print preview (Drucken_Liste).</summary>
    Private Sub btn_ListeDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeDrucken.Click
        Drucken.DruckTyp = WP_Class1.PrtTpe.Liste_aus_Geraete
        Dim f As Form = New Druckvorschau
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The print document of the title list (Druckvorschau, Liste_aus_Geraete).</summary>
    Public Function Drucken_Liste(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        Return WP.Drucken_Grid(Grid1, PDoc, LangTxt(1146))
    End Function

    Private Sub btn_ListeSpeichern_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.EnabledChanged
        ' Printing the list needs the same: a list that is shown.
        btn_ListeDrucken.Enabled = btn_ListeSpeichern.Enabled
    End Sub

    ''' <summary>The listed titles as an Excel sheet (with the header row, as shown).</summary>
    Private Sub btn_ListeSpeichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.Click
        Dim oDial As New SaveFileDialog
        oDial.Filter = "Excel (*.xlsx)|*.xlsx"
        oDial.FileName = GBFF.ErstellDateiname(Replace(Replace(Tree1.SelectedNode.Name, "PLAYER◊", ""), "PLAYLIST◊", ""), 61, False, False, False) & ".xlsx"
        If oDial.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            Grid1.SaveExcel(oDial.FileName, "Audio-CD-Archiv v7", FileFlags.OpenXml Or FileFlags.AsDisplayed Or FileFlags.IncludeFixedCells)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A double click on a title plays it (twins: frm_WMP.MarkierungUndTitelliste, frm_iTunes.Titelliste).</summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Selected.Count = 1 Then
            tmr_PlayStart.Enabled = True
        End If
    End Sub

    Private Sub Grid1_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.MouseEnterCell
        ' A left click in the rating column opens the rating menu (Grid1_MouseUp): the hand shows it.
        If e.Row > 0 AndAlso e.Col >= 0 AndAlso Grid1.Cols(e.Col).Name = "WERTUNG" Then
            Grid1.Cursor = Cursors.Hand
        Else
            Grid1.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region "Klingelton"

    ''' <summary>
    ''' Opens the selected title in the title editor as ringtone editor (frm_BenutzerTitelscan
    ''' with isRingtoneEditor, EditorOpenFile and EditorOpenTitel).
    ''' </summary>
    Private Sub btn_KlingeltonEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.Click, btn_KlingeltonEditor2.Click
        If Grid1.Rows.Selected.Count <> 1 Or Grid1.Row < 1 Then Exit Sub
        Dim Datei As String = Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")) & ""
        If Datei = "" OrElse Not File.Exists(Datei) Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then btn_Stopp_Click(Nothing, Nothing)
        isRingtoneEditor = True
        EditorOpenFile = Datei
        EditorOpenTitel = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) & " - " & Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))
        Dim f As New frm_BenutzerTitelscan
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_KlingeltonEditor_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.EnabledChanged
        btn_KlingeltonEditor2.Enabled = btn_KlingeltonEditor.Enabled
    End Sub

#End Region

#Region "Geschwisterknöpfe und Fenster"

    Private Sub btn_AddToPlaylist_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AddToPlaylist.EnabledChanged
        btn_AddToPlaylist2.Enabled = btn_AddToPlaylist.Enabled
    End Sub

    Private Sub ItemContainer_PlaylistBearbeiten_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemContainer_PlaylistBearbeiten.VisibleChanged
        ' Playlists exist on iPods and iPhones only: the title menu shows their entries with the ribbon's.
        btn_AddToPlaylist2.Visible = ItemContainer_PlaylistBearbeiten.Visible
        btn_RemoveFromPlaylist2.Visible = ItemContainer_PlaylistBearbeiten.Visible
    End Sub

    Private Sub btn_RemoveMusikDateien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien.EnabledChanged
        btn_RemoveMusikDateien2.Enabled = btn_RemoveMusikDateien.Enabled
    End Sub

    Private Sub Panel_Fiter_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel_Filter.SizeChanged
        ' As the twins: only the user's own change of the tree width is kept (Einstellungen_Geraete_Laden reads it).
        If LoadComplete = True AndAlso isOnClosing = False AndAlso isChangingRow = False AndAlso
            isFillGrid = False AndAlso isTreeLaden = False AndAlso isBuildTree = False Then
            CUsettings.Geraete.TreeWidth = Panel_Filter.Width
            Call WP.Save_CU_Settings("", False)
        End If
    End Sub

    Private Sub Panel_Top_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel_Top.SizeChanged
        ' The ribbon bars lay out again for the width now available (as frm_Geraete_SizeChanged).
        If LoadComplete Then checkRibbonsWidth()
    End Sub

    Private Sub btn_iPodImportAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_iPodImportAbbrechen.Click
        ' Sync_iPod_zuDBInfos stops at its next check of the button; the iPod is left out for this session.
        btn_iPodImportAbbrechen.Enabled = False
    End Sub

    ' Next and Prev held down seek in 5 s steps (tmr_WatchGeraete), as in the CD area.
    Private Sub btn_Next_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Next.MouseDown
        NextMouseIsDown = True
        NextMouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000
    End Sub
    Private Sub btn_Next_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Next.MouseUp
        NextMouseIsDown = False
        NextMouseIsDownStart = 0
        btn_Next.Cursor = Cursors.Default
    End Sub
    Private Sub btn_Prev_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Prev.MouseDown
        PrevMouseIsDown = True
        PrevMouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000
    End Sub
    Private Sub btn_Prev_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Prev.MouseUp
        PrevMouseIsDown = False
        PrevMouseIsDownStart = 0
        btn_Prev.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Geräte beobachten"

    ''' <summary>The connected devices as last seen by tmr_WatchGeraete or tmr_BuildTree (Nothing before the first look).</summary>
    Private GeraeteStand As String
    Private WatchGeraeteTicks As Integer

    ''' <summary>
    ''' While this area is the active one: a playing title starts the play-watch timer, a held
    ''' Next/Prev seeks (model: frm_CDs.tmr_WatchCDs_Tick), and every two seconds the devices are
    ''' looked up as BuildTree finds them; when one came or went, the tree is built again. Windows
    ''' also reports that to frmMain.WndProc; this machine sends no such message.
    ''' </summary>
    Private Sub tmr_WatchGeraete_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchGeraete.Tick
        If ActiveFormName <> Me.Name Or isOnClosing Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_WatchGeraetePlay.Enabled = True
            Dim act As Integer = AudioDjStudio1.GetCurrentPos(0)
            Dim dur As Integer = AudioDjStudio1.GetSoundDuration(0)
            Dim Jetzt As Double = (Now.ToOADate - Math.Round(Now.ToOADate, 0)) * 24 * 60 * 60 * 1000
            If NextMouseIsDown AndAlso NextMouseIsDownStart <> 0 AndAlso Jetzt - NextMouseIsDownStart > 1000 AndAlso dur - act > 5000 Then
                PreventUpdatePlaycount = True
                AudioDjStudio1.SeekSound(0, act + 5000)
                UserHasSeeked = True
            End If
            If PrevMouseIsDown AndAlso PrevMouseIsDownStart <> 0 AndAlso Jetzt - PrevMouseIsDownStart > 1000 AndAlso act > 5000 Then
                PreventUpdatePlaycount = True
                AudioDjStudio1.SeekSound(0, act - 5000)
                UserHasSeeked = True
            End If
        End If

        WatchGeraeteTicks += 1
        If WatchGeraeteTicks Mod 8 <> 0 Then Exit Sub
        If Not LoadComplete Or isBuildTree Or DarfKeinLoad Or istiPodSync Or tmr_BuildTree.Enabled Then Exit Sub
        Dim Stand As String = GeraeteJetzt()
        If GeraeteStand IsNot Nothing AndAlso Stand <> GeraeteStand Then tmr_BuildTree.Enabled = True
        GeraeteStand = Stand
    End Sub

    ''' <summary>The devices connected now, as BuildTree finds them: iPods, drives with a player description, a Windows Mobile device.</summary>
    Private Function GeraeteJetzt() As String
        Dim Stand As String = ""
        If CUsettings.Geraete.disableAppleDevices = False Then
            Try
                For Each Device As IPod In IPod.GetAllConnectedIPods(IPodLoadAction.DeviceInfo)
                    Stand &= "70¦" & Device.DeviceInfo.SerialNumber & "|"
                Next
            Catch ex As Exception
            End Try
        End If
        For Each DeviceDrive As DriveInfo In My.Computer.FileSystem.Drives
            Try
                If DeviceDrive.IsReady Then Stand &= DeviceDrive.Name & "|"
            Catch ex As Exception
            End Try
        Next
        If CUsettings.Geraete.disableWindowsMobileDevices = False And avail_RAPI Then
            Try
                If RAPI.DevicePresent Then Stand &= "RAPI|"
            Catch ex As Exception
            End Try
        End If
        Return Stand
    End Function

#End Region

End Class
