Imports System.IO
Imports C1.Win.C1FlexGrid

' Events of the jukebox form that nothing handled yet, written as the library's twins
' (frm_Bibliothek.ListeDruckenSpeichern) on the focused grid (Grid1 library, Grid2 playlist): convert, copy to a
' device, buy, find a missing file, the ringtone editor, naming the colour marks, the search box,
' seeking with Prev/Next held down, the sample played while a library title is held down, and the
' entries that follow their master button.
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Umwandeln, Kopieren, Kaufen, Datei suchen"

    ''' <summary>Converting goes through the title export (frm_MP3Export) with the marked titles.</summary>
    Private Sub btn_KonvertDateien_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KonvertDateien.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' With devices the button opens their list itself (AutoExpandOnClick); without any, it offers
    ''' to open the devices to set one up (twin: frm_CDs.btn_Allg_KopieGeraet_Click).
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

    ''' <summary>Buys the album of the selected title ("artist¦album" in the Tag, see frm_Bibliothek.btn_Kaufen_Click).</summary>
    Private Sub btn_Kaufen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kaufen.Click
        Dim Teile() As String = Split(CStr(btn_Kaufen.Tag) & "¦", "¦")
        If Trim(Teile(1)) = "" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim Treffer() As String = Split(WP.Amazon_ASINvonAlbum(Teile(1), Teile(0)) & "¦", "¦")
        Me.Cursor = Cursors.Default
        If Treffer(0) = "" Then Exit Sub
        Try
            Process.Start(WP.Amazon_LinkDurchASIN(Treffer(0)))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The selected title's file is missing: the missing files are looked for in a folder (frm_MusikWiederfinden).</summary>
    Private Sub btn_Dateisuchen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Dateisuchen.Click
        Dim f As Form = New frm_MusikWiederfinden
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
        If AnzahlWiedergefunden > 0 Then FillGrid()
    End Sub

    ''' <summary>The hidden test button opens the MP3 search of the shop (twin: frm_Geraete.Button1_Click).</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim MyDetailform As Form = New frm_Amazon_MP3_Suche()
        MyDetailform.ShowDialog(Me)
    End Sub

#End Region

#Region "Klingelton"

    ''' <summary>
    ''' Opens the ringtone editor (frm_BenutzerTitelscan in ringtone mode) for the selected title of
    ''' the focused grid; it saves the ringtone through its own buttons.
    ''' </summary>
    Private Sub btn_KlingeltonEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count <> 1 Or G.Row < 1 Then Exit Sub
        Dim Datei As String = CStr(G.GetUserData(G.Row, getColNoFromName("WIF", isGrid2selected)))
        If Datei = "" OrElse File.Exists(Datei) = False Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then btn_Stopp_Click(Nothing, Nothing)

        isRingtoneEditor = True
        EditorOpenFile = Datei
        EditorOpenTitel = CStr(G.GetData(G.Row, getColNoFromName("TITEL", isGrid2selected)))
        Dim DIA As New frm_BenutzerTitelscan
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_KlingeltonEditor2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor2.Click
        btn_KlingeltonEditor_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_KlingeltonEditor_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.EnabledChanged
        btn_KlingeltonEditor2.Enabled = btn_KlingeltonEditor.Enabled
    End Sub

#End Region

#Region "Farbmarkierung"

    ''' <summary>Names the six colour marks, as the library does (frm_Bibliothek.btn_FarbenUmbenennen_Click).</summary>
    Private Sub btn_FarbenUmbenennen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FarbenUmbenennen2.Click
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
        End If
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The colour names on the tree nodes COLO1..6 and the mark buttons, as BuildTree sets them.</summary>
    Friend Sub FarbNamenSetzen()
        With CUsettings.Bibliothek
            Dim Namen() As String = {.FarbName1, .FarbName2, .FarbName3, .FarbName4, .FarbName5, .FarbName6}
            Dim Knoepfe() As DevComponents.DotNetBar.ButtonItem = {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6}
            For i As Integer = 0 To 5
                Dim FarbName As String = LangTxt(1853 + i)
                If Namen(i) <> "" Then FarbName = Namen(i)
                Dim n As DevComponents.AdvTree.Node = Tree1.FindNodeByName("COLO" & (i + 1))
                If n IsNot Nothing Then n.Text = FarbName
                Knoepfe(i).Text = FarbName
            Next
        End With
    End Sub

    ''' <summary>On opening, the mark buttons show the colours of the selected title of the focused grid.</summary>
    Private Sub btn_Farbmarkierung_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Farbmarkierung.PopupOpen
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim Farbe As Integer = 0
        If G.Rows.Selected.Count = 1 And G.Row > 0 Then Farbe = CInt(Val(G.GetUserData(G.Row, getColNoFromName("TITEL", isGrid2selected))))
        Dim Knoepfe() As DevComponents.DotNetBar.ButtonItem = {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6}
        For i As Integer = 0 To 5
            Knoepfe(i).Checked = (Farbe And CInt(2 ^ i)) <> 0
        Next
    End Sub

#End Region

#Region "Mitlaufende Schaltflächen, Suche"

    ''' <summary>
    ''' On every opening the menu looks at the titles of the focused grid: fetching missing lyrics
    ''' (which works on them) is offered, online, only when one of them has none (twin:
    ''' frm_CDs.mnu_Titelliste_PopupOpen).
    ''' </summary>
    Private Sub mnu_Titelliste_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles mnu_Titelliste.PopupOpen
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim colLyric As Integer = getColNoFromName("LYRIC", isGrid2selected)
        Dim OhneLyric As Boolean = False
        For q As Integer = 1 To G.Rows.Count - 1
            If colLyric > -1 AndAlso Trim(Replace(Convert.ToString(G.GetData(q, colLyric)), vbCrLf, "")) = "" Then OhneLyric = True
        Next
        btn_AlleFehlendenLyricsLaden.Enabled = OhneLyric And isConnected_To_Internet
    End Sub

    Private Sub btn_BewertPopup_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_BewertPopup.EnabledChanged
        btn_BewertPopup2.Enabled = btn_BewertPopup.Enabled
    End Sub

    ''' <summary>On opening, the entries that need titles in the playlist follow it (as btn_SaveAsM3U does).</summary>
    Private Sub btn_SavePlaylist_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_SavePlaylist.PopupOpen
        btn_SavePlaylist2.Enabled = Grid2.Rows.Count > 1
        btn_SavePlaylistAs.Enabled = Grid2.Rows.Count > 1
        btn_SaveAsM3U.Enabled = Grid2.Rows.Count > 1
        btn_SaveFilesInFolder.Enabled = Grid2.Rows.Count > 1
    End Sub

    ''' <summary>The search button can be pressed once there is something to search for.</summary>
    Private Sub txt_BenutzerSuche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BenutzerSuche.TextChanged
        txt_BenutzerSuche.ButtonCustom.Enabled = (Trim(txt_BenutzerSuche.Text) <> "")
    End Sub

#End Region

#Region "Vor- und Zurückspulen, Probeanteil"

    ' Held down for more than a second, Next and Prev seek by five seconds on each tick of the
    ' watch timer (tmr_WatchJukebox), as in the CD area (frm_CDs.RibbonsWidth, frm_CDs.SortierungSchnellsuche).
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
    ''' A library title held down with the left button is played as a sample on the second player
    ''' while nothing else plays (GehaltenSpulen starts it after a second); Grid1_MouseUp stops it.
    ''' </summary>
    Private Sub Grid1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Grid1.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Left Or Grid1.MouseRow < 1 Then Exit Sub
        Gr1MouseIsDown = True
        Gr1MouseIsDownPlaying = False
        Gr1MouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000
    End Sub

    ''' <summary>The seek of a held Next or Prev button and the sample of a held title, called by the watch timer.</summary>
    Private Sub GehaltenSpulen()
        Dim Jetzt As Double = (Now.ToOADate - Math.Round(Now.ToOADate, 0)) * 24 * 60 * 60 * 1000
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            Dim act As Integer = AudioDjStudio1.GetCurrentPos(0)
            Dim dur As Integer = AudioDjStudio1.GetSoundDuration(0)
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
        ElseIf Gr1MouseIsDown And Not Gr1MouseIsDownPlaying And Gr1MouseIsDownStart <> 0 Then
            If Jetzt - Gr1MouseIsDownStart > 1000 And AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_NONE And Grid1.Row > 0 Then
                Dim Datei As String = CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
                If Datei <> "" AndAlso File.Exists(Datei) Then
                    Gr1MouseIsDownPlaying = True
                    Try
                        AudioDjStudio1.LoadSound(1, Datei)
                        AudioDjStudio1.PlaySound(1)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

#End Region

End Class
