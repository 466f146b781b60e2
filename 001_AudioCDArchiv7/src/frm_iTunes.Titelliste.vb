Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Controls of the iTunes form with no handler in any form, written from their names and the code
' beside them: single corrections, swap, the watch timer and the sync button.
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form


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
    Private Sub tmr_Watch_iTunes_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Watch_iTunes.Tick
        If ActiveFormName <> Me.Name Then Exit Sub
        Spulen()
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            tmr_Watch_iTunes_Play.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Synchronises the archive with the iTunes library again (Sync_ACAiTunes runs once per
    ''' session in Load_iTunes_Lib; clearing SessionSynced makes it run now).
    ''' </summary>
    Private Sub btn_Sync_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sync.Click
        SessionSynced = False
        Load_iTunes_Lib()
    End Sub

#Region "Title list: ringtone, buy, print and save the list, copy menu"

    ''' <summary>
    ''' The ribbon bar "VU" hosts the level meter (pic_VU; Panel_Top, its other place, stays hidden).
    ''' </summary>
    Private Sub ControlContainerItem1_ContainerLoadControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles ControlContainerItem1.ContainerLoadControl
        Me.ControlContainerItem1.Control = Me.pic_VU
    End Sub

    Private Sub RibbonBar_TitelKopieNach_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonBar_TitelKopieNach.SizeChanged, Panel_Top.SizeChanged, txt_BenutzerSuche.SizeChanged
        checkRibbonsWidth()
    End Sub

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

    Private Sub btn_Kopieren_WMP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_WMP.EnabledChanged
        mnu_Kopie_WMP.Enabled = btn_Kopieren_WMP.Enabled
    End Sub

    ' The sub-items follow their parent (as btn_TagKorrektur_EnabledChanged).
    Private Sub mnu_Kopien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopien.EnabledChanged
        For Each it As BaseItem In mnu_Kopien.SubItems
            it.Enabled = mnu_Kopien.Enabled
        Next
    End Sub

    ''' <summary>
    ''' The device list is built again when the copy menu opens, so devices added meanwhile are in it
    ''' (as btn_Kopieren_WMP_PopupOpen builds the Media Player list on opening).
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

    Private Sub btn_ListeSpeichern_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.EnabledChanged
        btn_ListeDrucken.Enabled = btn_ListeSpeichern.Enabled
    End Sub

    ''' <summary>
    ''' The title list as shown, through the print preview (Drucken_Liste).
    ''' </summary>
    Private Sub btn_ListeDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeDrucken.Click
        Drucken.DruckTyp = WP_Class1.PrtTpe.Liste_aus_iTunes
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
    ''' The print document of the title list (Druckvorschau, Liste_aus_iTunes).
    ''' </summary>
    Public Function Drucken_Liste(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        Return WP.Drucken_Grid(Grid1, PDoc, LangTxt(1145))
    End Function

#End Region

End Class
