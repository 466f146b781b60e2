Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Controls of the Windows Media Player form with no handler in any form, written from their
' names and the code beside them (as in frm_Bibliothek.Farbmarkierung): colour marks, single corrections,
' swap, the watch timer.
Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Colour marks"

    ''' <summary>
    ''' Colour marks of the selected titles. The mark is a bit set (1 blue, 2 yellow, 4 green,
    ''' 8 purple, 16 orange, 32 red, see WP.BuildFarbMarkierungImages) kept in the column Farbe
    ''' and, in the grid, in the user data of the title column, whose image shows it. Farbe 0
    ''' clears all marks; 1 to 6 switch that colour on, or off when every selected title has it.
    ''' </summary>
    Private Sub FarbMarkierungSetzen(ByVal Farbe As Integer)
        Dim G As C1FlexGrid = Grid1
        Dim colTitel As Integer = getColNoFromName("TITEL")
        Dim colID As Integer = getColNoFromName("WINICON")
        If colTitel < 0 Or colID < 0 Or G.Rows.Selected.Count = 0 Then Exit Sub
        Dim Bit As Integer = 0
        If Farbe > 0 Then Bit = CInt(2 ^ (Farbe - 1))
        WP.BuildFarbMarkierungImages()

        ' With a colour chosen, it is removed only when every selected title carries it already.
        Dim AlleHaben As Boolean = True
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                If (CInt(Val(G.GetUserData(r, colTitel))) And Bit) <> Bit Then AlleHaben = False : Exit For
            End If
        Next

        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        oConn.Open()
        G.BeginUpdate()
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                Dim Alt As Integer = CInt(Val(G.GetUserData(r, colTitel)))
                Dim Neu As Integer = 0
                If Farbe > 0 Then
                    If AlleHaben Then Neu = Alt And Not Bit Else Neu = Alt Or Bit
                End If
                G.SetUserData(r, colTitel, Format(Neu, "#0"))
                If Neu > 0 Then
                    G.SetCellImage(r, colTitel, imgFarbMarkierung(Neu))
                Else
                    G.SetCellImage(r, colTitel, Nothing)
                End If
                For Each Tabelle As String In New String() {"Musik_Dateien", "tmp_WMP"}
                    oCmd.CommandText = "UPDATE " & Tabelle & " SET Farbe=? WHERE FileID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("Farbe", Neu)
                    oCmd.Parameters.AddWithValue("FileID", CStr(G.GetUserData(r, colID)))
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
            End If
        Next
        G.EndUpdate()
        oConn.Close()
        oConn.Dispose()
    End Sub

    Private Sub btn_Markierung_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_0.Click
        FarbMarkierungSetzen(0)
    End Sub

    Private Sub btn_Markierung_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_1.Click
        FarbMarkierungSetzen(1)
    End Sub

    Private Sub btn_Markierung_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_2.Click
        FarbMarkierungSetzen(2)
    End Sub

    Private Sub btn_Markierung_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_3.Click
        FarbMarkierungSetzen(3)
    End Sub

    Private Sub btn_Markierung_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_4.Click
        FarbMarkierungSetzen(4)
    End Sub

    Private Sub btn_Markierung_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_5.Click
        FarbMarkierungSetzen(5)
    End Sub

    Private Sub btn_Markierung_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_6.Click
        FarbMarkierungSetzen(6)
    End Sub

    Private Sub btn_Markierung_00_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_00.Click
        FarbMarkierungSetzen(0)
    End Sub

    Private Sub btn_Markierung_01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_01.Click
        FarbMarkierungSetzen(1)
    End Sub

    Private Sub btn_Markierung_02_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_02.Click
        FarbMarkierungSetzen(2)
    End Sub

    Private Sub btn_Markierung_03_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_03.Click
        FarbMarkierungSetzen(3)
    End Sub

    Private Sub btn_Markierung_04_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_04.Click
        FarbMarkierungSetzen(4)
    End Sub

    Private Sub btn_Markierung_05_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_05.Click
        FarbMarkierungSetzen(5)
    End Sub

    Private Sub btn_Markierung_06_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Markierung_06.Click
        FarbMarkierungSetzen(6)
    End Sub

#End Region

#Region "Single corrections"

    ' The correction popup (btn_TagKorrektur.PopupOpen) puts the corrected album, artist or title
    ' into the Tag of these buttons; KorrektClick takes album¦artist¦title¦track with "*" for
    ' "unchanged" (model: frm_Geraete.KorrektClick and its btn_Korrekt_Full buttons).
    Private Sub btn_Korrekt_Album_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Album.Click
        If CStr(btn_Korrekt_Album.Tag) <> "" Then KorrektClick(CStr(btn_Korrekt_Album.Tag) & "¦*¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Artist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Artist.Click
        If CStr(btn_Korrekt_Artist.Tag) <> "" Then KorrektClick("*¦" & CStr(btn_Korrekt_Artist.Tag) & "¦*¦*")
    End Sub

    Private Sub btn_Korrekt_Title_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Korrekt_Title.Click
        If CStr(btn_Korrekt_Title.Tag) <> "" Then KorrektClick("*¦*¦" & CStr(btn_Korrekt_Title.Tag) & "¦*")
    End Sub

    ''' <summary>
    ''' Swaps artist and title of the selected title (the artist from the user data, as the cell
    ''' may show markup).
    ''' </summary>
    Private Sub btn_SwapArtistTitle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SwapArtistTitle.Click
        Dim G As C1FlexGrid = Grid1
        If G.Rows.Selected.Count <> 1 Or G.Row < 1 Then Exit Sub
        Dim sArtist As String = CStr(G.GetUserData(G.Row, getColNoFromName("INTERPRET")))
        Dim sTitle As String = CStr(G.GetData(G.Row, getColNoFromName("TITEL")))
        KorrektClick("*¦" & sTitle & "¦" & sArtist & "¦*")
    End Sub

#End Region

    ''' <summary>
    ''' While this area is the active one and a title plays, the play-watch timer (lyric scroll,
    ''' position, VU) runs (model: frm_CDs.tmr_WatchCDs_Tick).
    ''' </summary>
    Private Sub tmr_WatchWMP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchWMP.Tick
        If ActiveFormName <> Me.Name Then Exit Sub
        Spulen()
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_WatchWMP_Play.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected titles to the iTunes library: their FileIDs go to frm_NachiTunes through
    ''' Arr_Kopie_nach_iTunes_IDs, as frm_CDs.btn_Kopieren_iTunes_Click does for whole CDs.
    ''' </summary>
    Private Sub btn_Kopieren_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.Click
        If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then Exit Sub
        Dim G As C1FlexGrid = Grid1
        Dim colID As Integer = getColNoFromName("WINICON")
        Arr_Kopie_nach_iTunes_IDs = New ArrayList
        For r As Integer = 1 To G.Rows.Count - 1
            If G.Rows(r).Selected And Not G.Rows(r).IsNode Then
                Dim ID As String = CStr(G.GetUserData(r, colID))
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

    Private Sub mnu_Kopie_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_iTunes.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

#Region "Title list: ringtone, buy, print and save the list, copy menu"

    ''' <summary>
    ''' The ringtone editor (frm_BenutzerTitelscan in ringtone mode) with the selected title's file.
    ''' </summary>
    Private Sub btn_KlingeltonEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.Click, btn_KlingeltonEditor2.Click
        mnu_Titelliste.ClosePopup()
        EditorOpenFile = CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
        EditorOpenTitel = Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) & " - " & Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))
        isRingtoneEditor = True
        Dim DIA As Form = New frm_BenutzerTitelscan
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_KlingeltonEditor_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.EnabledChanged
        btn_KlingeltonEditor2.Enabled = btn_KlingeltonEditor.Enabled
    End Sub

    ''' <summary>
    ''' The album of the selected title at Amazon; btn_Kaufen.Tag is "artist¦album"
    ''' (GridSelectionChange).
    ''' </summary>
    Private Sub btn_Kaufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kaufen.Click
        Dim a() As String = Split(CStr(btn_Kaufen.Tag), "¦")
        Dim ASIN As String = WP.Amazon_ASINvonAlbum(a(1), a(0))
        If ASIN <> "" Then
            Process.Start(WP.Amazon_LinkDurchASIN(ASIN))
        Else
            My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
        End If
    End Sub

    ''' <summary>
    ''' The button is offered only while the selected title's file is missing: the missing files
    ''' are looked for in a folder (frm_MusikWiederfinden), and the list is read again when some
    ''' were found (twin: frm_Bibliothek.btn_Dateisuchen_Click).
    ''' </summary>
    Private Sub btn_Dateisuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Dateisuchen.Click
        Dim f As Form = New frm_MusikWiederfinden
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
        If AnzahlWiedergefunden > 0 Then FillGrid()
    End Sub

    ' The sub-items follow their parent (as btn_TagKorrektur_EnabledChanged).
    Private Sub btn_BewertPopup_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_BewertPopup.EnabledChanged
        For Each it As BaseItem In btn_BewertPopup.SubItems
            it.Enabled = btn_BewertPopup.Enabled
        Next
    End Sub

    ' The entries of the copy menu follow their buttons (twin: frm_CDs.KopierenBubbleBars).
    Private Sub btn_Kopieren_CD_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.EnabledChanged
        mnu_Kopie_CD.Enabled = btn_Kopieren_CD.Enabled
    End Sub

    Private Sub btn_Kopieren_Export_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.EnabledChanged
        mnu_Kopie_Export.Enabled = btn_Kopieren_Export.Enabled
    End Sub

    Private Sub btn_Kopieren_Geraet_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Geraet.EnabledChanged
        mnu_Kopie_Geraet.Enabled = btn_Kopieren_Geraet.Enabled
    End Sub

    ''' <summary>
    ''' Without any device it offers to open the devices to set one up, else it shows the device
    ''' list (twin: frm_Bibliothek.btn_Kopieren_Geraet_Click).
    ''' </summary>
    Private Sub btn_Kopieren_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Geraet.Click
        If btn_Kopieren_Geraet.SubItems.Count = 0 Then
            If GB_Helper.GBFunc.GBmsg(LangTxt(1523), LangTxt(1524), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 45, False) = MsgBoxResult.Yes Then
                frmMain.open_Geraete()
            End If
        Else
            btn_Kopieren_Geraet.Popup(Cursor.Position)
        End If
    End Sub

    Private Sub btn_Kopieren_iTunes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.EnabledChanged
        mnu_Kopie_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
    End Sub

    ' The sub-items follow their parent (as btn_TagKorrektur_EnabledChanged).
    Private Sub mnu_Kopien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopien.EnabledChanged
        For Each it As BaseItem In mnu_Kopien.SubItems
            it.Enabled = mnu_Kopien.Enabled
        Next
    End Sub

    ''' <summary>
    ''' The device list is built again when the copy menu opens, so devices added meanwhile are in it
    ''' (as frm_iTunes builds its Media Player list on opening).
    ''' </summary>
    Private Sub mnu_Kopien_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles mnu_Kopien.PopupOpen
        BuildGeraetePopup()
    End Sub

    ''' <summary>
    ''' The rating entries show the rating of the one selected title (twin: frm_CDs.LyricScroll).
    ''' </summary>
    Private Sub mnu_Titelliste_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles mnu_Titelliste.PopupOpen
        Dim Punkte() As ButtonItem = {mnu_TTW_0a, mnu_TTW_1a, mnu_TTW_2a, mnu_TTW_3a, mnu_TTW_4a, mnu_TTW_5a, mnu_TTW_6a, mnu_TTW_7a, mnu_TTW_8a, mnu_TTW_9a, mnu_TTW_10a, mnu_TTW_11a}
        For Each b As ButtonItem In Punkte
            b.Checked = False
        Next
        If Grid1.Rows.Selected.Count = 1 And Grid1.Row > 0 Then
            Dim w As Integer = CInt(Val(Grid1.GetData(Grid1.Row, getColNoFromName("WERTUNG"))))
            If w < 1 Or w > 11 Then w = 0
            Punkte(w).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' A double click on a title plays it (twin: frm_Jukebox.Grid2_DoubleClick).
    ''' </summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Selected.Count = 1 Then
            tmr_PlayStart.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Over the lyric or comment column the cell's text shows as a tooltip (twin:
    ''' frm_Bibliothek.Grid1_MouseEnterCell).
    ''' </summary>
    Private Sub Grid1_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.MouseEnterCell
        If e.Row < 1 Or e.Col < 0 Then Exit Sub
        Dim Spalte As String = Grid1.Cols(e.Col).Name
        Dim Text As String = Convert.ToString(Grid1.GetData(e.Row, e.Col))
        If (Spalte = "LYRIC" Or Spalte = "KOMMENTAR") And Trim(Text) <> "" Then
            CreateSuperTooltipp(Grid1, "<b>" + Convert.ToString(Grid1.GetUserData(e.Row, getColNoFromName("INTERPRET"))) + " - " + Convert.ToString(Grid1.GetData(e.Row, getColNoFromName("TITEL"))) + "</b><br/><br/>" + Replace(GBFF.TextMaxLaenge(Text, 500), vbNewLine, "<br/>") + " ...")
            SuperTooltip1.ShowTooltip(Grid1)
        Else
            SuperTooltip1.HideTooltip()
        End If
    End Sub

    ' Held down, Next and Prev wind the playing title; the watch timer seeks (twin:
    ' frm_CDs.btn_info1_Next_MouseDown).
    Private Sub btn_Next_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Next.MouseDown
        NextMouseIsDown = True
        NextMouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000 'in Millisekunden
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

    ''' <summary>
    ''' While Next or Prev is held more than a second, each tick of the watch timer winds the
    ''' playing title 5 seconds (twin: frm_CDs.tmr_WatchCDs_Tick).
    ''' </summary>
    Private Sub Spulen()
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then Exit Sub
        Dim act As Integer = AudioDjStudio1.GetCurrentPos(0)
        Dim dur As Integer = AudioDjStudio1.GetSoundDuration(0)
        Dim Jetzt As Double = (Now.ToOADate - Math.Round(Now.ToOADate, 0)) * 24 * 60 * 60 * 1000
        If NextMouseIsDown And NextMouseIsDownStart <> 0 Then
            If Jetzt - NextMouseIsDownStart > 1000 And dur - act > 5000 Then
                PreventUpdatePlaycount = True
                AudioDjStudio1.SeekSound(0, act + 5000)
                btn_Next.Cursor = CusrorNext
                UserHasSeeked = True
            End If
        End If
        If PrevMouseIsDown And PrevMouseIsDownStart <> 0 Then
            If Jetzt - PrevMouseIsDownStart > 1000 And act > 5000 Then
                PreventUpdatePlaycount = True
                AudioDjStudio1.SeekSound(0, act - 5000)
                btn_Prev.Cursor = CusrorPrev
                UserHasSeeked = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The cover of the current title through the print preview (twin: frm_Jukebox.TagCoverPage); the
    ''' preview prints it under CoverBild_aus_Bibliothek with this area's Drucken_Coverbild.
    ''' </summary>
    Private Sub btn_Cover_Drucken_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Drucken.Click
        Dim mygFile As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
        WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF"))), mygFile, True, False)
        If File.Exists(mygFile) Then
            DruckCover = mygFile
            Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_Bibliothek
            Dim f1 As New Druckvorschau
            f1.ShowDialog(Me)
            Try
                f1.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The cover file DruckCover as a 120 mm square on one page (twin: frm_Jukebox.Drucken_Coverbild).
    ''' </summary>
    Public Function Drucken_Coverbild(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = CType("15mm", C1.C1Preview.Unit)
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = CType("10mm", C1.C1Preview.Unit)
        If Drucken.Paperkind = Drawing.Printing.PaperKind.Custom Then Drucken.Paperkind = Drawing.Printing.PaperKind.A4
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 9)
        With PDoc
            .Clear()
            .StartDoc()
            With .PageLayout.PageSettings
                .BottomMargin = Drucken.BottomMargin
                .TopMargin = Drucken.TopMargin
                .LeftMargin = Drucken.LeftMargin
                .RightMargin = Drucken.RightMargin
                .Landscape = Drucken.Landscape
                .PaperKind = Drucken.Paperkind
            End With
            .Style.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)
            ' Read through a stream: the picture library here takes no "\" paths.
            Dim imgre As New C1.C1Preview.RenderImage(Image.FromStream(New MemoryStream(File.ReadAllBytes(DruckCover))))
            With imgre
                .SplitHorzBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .SplitVertBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                .Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                .Width = CType("120mm", C1.C1Preview.Unit)
                .Height = CType("120mm", C1.C1Preview.Unit)
                .X = CType("20mm", C1.C1Preview.Unit)
                .Y = CType("20mm", C1.C1Preview.Unit)
            End With
            .Body.Children.Add(imgre)
            .EndDoc()
            .Generate()
        End With
        Return False
    End Function

    Private Sub btn_ListeSpeichern_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.EnabledChanged
        btn_ListeDrucken.Enabled = btn_ListeSpeichern.Enabled
    End Sub

    ''' <summary>
    ''' The title list as shown, through the print preview (Drucken_Liste).
    ''' </summary>
    Private Sub btn_ListeDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeDrucken.Click
        Drucken.DruckTyp = WP_Class1.PrtTpe.Liste_aus_WMP
        Dim f As Form = New Druckvorschau
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The title list as shown into a file: Excel 2007, Excel 2003 or tab-separated text.
    ''' </summary>
    Private Sub btn_ListeSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.Click
        Dim sfd As New SaveFileDialog
        With sfd
            .CheckPathExists = True
            .FileName = ""
            .Filter = "Microsoft Excel 2007 (*.xlsx)|*.xlsx|Microsoft Excel 2003 (*.xls)|*.xls|" & LangTxt(1555) & " (*.txt)|*.txt"
            .OverwritePrompt = True
            .InitialDirectory = CUsettings.RecentExportListFolder
            .Title = LangTxt(2465)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                CUsettings.RecentExportListFolder = GBFF.FolderNameFromFilename(.FileName)
                WP.Liste_Speichern(Grid1, .FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The print document of the title list (Druckvorschau, Liste_aus_WMP).
    ''' </summary>
    Public Function Drucken_Liste(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        Return WP.Drucken_Grid(Grid1, PDoc, LangTxt(1144))
    End Function

#End Region

End Class
