Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview

' Events of the library form that nothing handled yet, written from their names, their twins
' (frm_CDs, frm_Jukebox, frm_CDvonHand, frm_Geraete) and the code beside them: convert, copy to a
' device, print and save the list, buy, find a missing file, the ringtone editor, naming the
' colour marks, files dropped onto the grids, the search box, seeking with Prev/Next held down and
' the entries that follow their master button.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "Umwandeln, Kopieren, Kaufen, Datei suchen"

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

    ''' <summary>
    ''' Buys the album of the selected title: its Tag holds "artist¦album" (GridSelectionChange);
    ''' the product search finds the album and its shop page is opened.
    ''' </summary>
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

    ''' <summary>
    ''' The button is offered only while the selected title's file is missing: the missing files
    ''' are looked for in a folder (frm_MusikWiederfinden), and the list is read again when some
    ''' were found.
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

#End Region

#Region "Klingelton"

    ''' <summary>
    ''' Opens the ringtone editor (frm_BenutzerTitelscan in ringtone mode) for the selected title;
    ''' it saves the ringtone through its own buttons. The file handed over is cleared afterwards,
    ''' as the title scan of a CD loads EditorOpenFile whenever one is set.
    ''' </summary>
    Private Sub btn_KlingeltonEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_KlingeltonEditor.Click
        If Grid1.Rows.Selected.Count <> 1 Or Grid1.Row < 1 Then Exit Sub
        Dim Datei As String = CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")))
        If Datei = "" OrElse File.Exists(Datei) = False Then Exit Sub
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then btn_Stopp_Click(Nothing, Nothing)

        isRingtoneEditor = True
        EditorOpenFile = Datei
        EditorOpenTitel = CStr(Grid1.GetData(Grid1.Row, getColNoFromName("TITEL")))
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

#Region "Liste drucken und speichern"

    ''' <summary>
    ''' The shown columns of the list (not the file and icon columns) with their header in the
    ''' first entry, for all listed titles. The artist comes from the user
    ''' data, as the cell may show markup.
    ''' </summary>
    Private Function ListenZeilen(Optional ByVal Breiten As List(Of Integer) = Nothing) As List(Of String())
        Dim Zeilen As New List(Of String())
        Dim Spalten As New List(Of Integer)
        ' The rating as stars, as the CD list export writes it (0 to 11).
        Dim ArStar() As String = {"", "―", "☆", "★", "★☆", "★★", "★★☆", "★★★", "★★★☆", "★★★★", "★★★★☆", "★★★★★"}
        For c As Integer = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(c).Visible And Grid1.Cols(c).Name <> "WIF" And Grid1.Cols(c).Name <> "WINICON" Then
                Spalten.Add(c)
                If Breiten IsNot Nothing Then Breiten.Add(If(Grid1.Cols(c).Width > 0, Grid1.Cols(c).Width, 60))
            End If
        Next
        For r As Integer = 0 To Grid1.Rows.Count - 1
            Dim Werte As New List(Of String)
            For Each c As Integer In Spalten
                Dim Wert As Object = Grid1.GetData(r, c)
                If r > 0 And Grid1.Cols(c).Name = "INTERPRET" Then Wert = Grid1.GetUserData(r, c)
                If r > 0 And Grid1.Cols(c).Name = "WERTUNG" Then Wert = ArStar(Math.Max(0, Math.Min(11, CInt(Val(Grid1.GetData(r, c))))))
                Werte.Add(Replace(Convert.ToString(Wert), vbCrLf, " "))
            Next
            Zeilen.Add(Werte.ToArray)
        Next
        Return Zeilen
    End Function

    ''' <summary>
    ''' The listed titles as a table, for the print preview (Drucken.DruckTyp
    ''' Liste_aus_Bibliothek), with the margins, paper and font of Drucken.
    ''' </summary>
    Public Function Drucken_Liste(ByVal PDoc As C1PrintDocument) As Boolean
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = CType("15mm", Unit)
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = CType("10mm", Unit)
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = CType("10mm", Unit)
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = CType("10mm", Unit)
        If Drucken.Paperkind = Drawing.Printing.PaperKind.Custom Then Drucken.Paperkind = Drawing.Printing.PaperKind.A4

        Dim Breiten As New List(Of Integer)
        Dim Zeilen As List(Of String()) = ListenZeilen(Breiten)
        If Zeilen.Count < 2 Then Return False
        Dim Tabelle As New RenderTable(Zeilen.Count, Zeilen(0).Length)
        ' The columns share the width of the page (A4 less the margins) as they share the list's.
        Dim Seitenbreite As Double = If(Drucken.Landscape, 297, 210) - Drucken.LeftMargin.Value - Drucken.RightMargin.Value
        For c As Integer = 0 To Breiten.Count - 1
            Tabelle.Cols(c).Width = CType((Seitenbreite * Breiten(c) / Breiten.Sum).ToString("0.0", Globalization.CultureInfo.InvariantCulture) & "mm", Unit)
        Next
        For r As Integer = 0 To Zeilen.Count - 1
            For c As Integer = 0 To Zeilen(r).Length - 1
                Tabelle.Cells(r, c).Text = Zeilen(r)(c)
                If r = 0 Then Tabelle.Cells(r, c).Style.Font = New Font(SysScreenFontName, 8, FontStyle.Bold)
            Next
        Next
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
            .Style.Font = New Font(SysScreenFontName, 8)
            .Body.Children.Add(New RenderText(LangTxt(1142)))
            .Body.Children.Add(New RenderText(" "))
            .Body.Children.Add(Tabelle)
            .EndDoc()
            .Generate()
        End With
        Return True
    End Function

    Private Sub btn_ListeDrucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeDrucken.Click
        Drucken.DruckTyp = WP_Class1.PrtTpe.Liste_aus_Bibliothek
        Dim dialog = New Druckvorschau
        dialog.ShowDialog(Me)
        Try
            dialog.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the list of the listed titles through the list printer grid of the
    ''' main window, as the CD list export does (frm_CDs.ListeExportieren): ".xls", ".txt" (tab
    ''' separated, UTF-16), otherwise ".xlsx"; the file is opened afterwards.
    ''' </summary>
    Private Sub ListeSpeichern(ByVal Dateiname As String)
        Dim Zeilen As List(Of String()) = ListenZeilen()
        Me.Cursor = Cursors.WaitCursor
        With frmMain.GridPrinter
            .BeginUpdate()
            .Rows.Fixed = 1
            .Rows.Count = Zeilen.Count
            .Cols.Fixed = 0
            .Cols.Count = Zeilen(0).Length
            .Clear(ClearFlags.All)
            For r As Integer = 0 To Zeilen.Count - 1
                For c As Integer = 0 To Zeilen(r).Length - 1
                    .SetData(r, c, Zeilen(r)(c))
                Next
            Next
            .AutoSizeCols()
            .EndUpdate()
        End With
        Try : File.Delete(Dateiname) : Catch ex As Exception
        End Try
        Select Case LCase(Path.GetExtension(Dateiname))
            Case ".xls"
                Try
                    frmMain.GridPrinter.SaveExcel(Dateiname, "Audio-CD-Archiv v7", FileFlags.IncludeFixedCells Or FileFlags.AsDisplayed)
                Catch ex As Exception
                End Try
            Case ".txt"
                Dim Text As New System.Text.StringBuilder
                For Each Zeile As String() In Zeilen
                    Text.Append(String.Join(vbTab, Zeile) & vbCrLf)
                Next
                Try
                    File.WriteAllText(Dateiname, Text.ToString, System.Text.Encoding.Unicode)
                Catch ex As Exception
                End Try
            Case Else
                If LCase(Path.GetExtension(Dateiname)) <> ".xlsx" Then Dateiname = Dateiname & ".xlsx"
                Try
                    frmMain.GridPrinter.SaveExcel(Dateiname, "Audio-CD-Archiv v7", FileFlags.OpenXml Or FileFlags.AsDisplayed Or FileFlags.IncludeFixedCells)
                Catch ex As Exception
                End Try
        End Select
        Me.Cursor = Cursors.Default
        If File.Exists(Dateiname) Then
            Try
                Process.Start(Dateiname)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>The save dialog of the list export (twin: frm_CDs.btn_Export_CDs_mit_Titel_Click).</summary>
    Private Sub ListeSpeichernUnter()
        If Grid1.Rows.Count < 2 Then Exit Sub
        Dim sfd As New SaveFileDialog
        With sfd
            .CheckPathExists = True
            .FileName = ""
            .Filter = "Microsoft Excel 2007 (*.xlsx)|*.xlsx|Microsoft Excel 2003 (*.xls)|*.xls|" & LangTxt(1555) & " (*.txt)|*.txt"
            .OverwritePrompt = True
            .InitialDirectory = CUsettings.RecentExportListFolder
            .Title = "Liste exportieren..."
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                CUsettings.RecentExportListFolder = GBFF.FolderNameFromFilename(.FileName)
                ListeSpeichern(.FileName)
            End If
        End With
    End Sub

    Private Sub btn_ListeSpeichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.Click
        ListeSpeichernUnter()
    End Sub

    Private Sub btn_ListeSpeichern_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ListeSpeichern.EnabledChanged
        ' Printing the list needs the same: a list that is shown.
        btn_ListeDrucken.Enabled = btn_ListeSpeichern.Enabled
    End Sub

#End Region

#Region "Farbmarkierung"

    ''' <summary>
    ''' Names the six colour marks: the names, one a line, in the text editor; an empty line gives
    ''' the colour's own name back. They are kept in CUsettings.Bibliothek.FarbName1..6, which the
    ''' tree and the mark buttons of the library and the jukebox show.
    ''' </summary>
    Private Sub btn_FarbenUmbenennen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FarbenUmbenennen.Click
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
        End If
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_FarbenUmbenennen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FarbenUmbenennen2.Click
        btn_FarbenUmbenennen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_FarbenUmbenennen3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FarbenUmbenennen3.Click
        btn_FarbenUmbenennen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>The colour names on the tree nodes COLO1..6 and both sets of mark buttons, as the form's load sets them.</summary>
    Friend Sub FarbNamenSetzen()
        With CUsettings.Bibliothek
            Dim Namen() As String = {.FarbName1, .FarbName2, .FarbName3, .FarbName4, .FarbName5, .FarbName6}
            Dim Knoepfe() As DevComponents.DotNetBar.ButtonItem = {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6}
            Dim Knoepfe2() As DevComponents.DotNetBar.ButtonItem = {btn_Markierung_01, btn_Markierung_02, btn_Markierung_03, btn_Markierung_04, btn_Markierung_05, btn_Markierung_06}
            For i As Integer = 0 To 5
                Dim FarbName As String = LangTxt(1853 + i)
                If Namen(i) <> "" Then FarbName = Namen(i)
                Dim n As DevComponents.AdvTree.Node = Tree1.FindNodeByName("COLO" & (i + 1))
                If n IsNot Nothing Then n.Text = FarbName
                Knoepfe(i).Text = FarbName
                Knoepfe2(i).Text = FarbName
            Next
        End With
        If Loaded_Jukebox Then frm_Jukebox.FarbNamenSetzen()
    End Sub

    ''' <summary>
    ''' On opening, the mark buttons show which colours the selected title carries (the bit set in
    ''' the user data of the title column, see FarbMarkierungSetzen).
    ''' </summary>
    Private Sub FarbMarkierungZeigen(ByVal Knoepfe() As DevComponents.DotNetBar.ButtonItem)
        Dim Farbe As Integer = 0
        If Grid1.Rows.Selected.Count = 1 And Grid1.Row > 0 Then Farbe = CInt(Val(Grid1.GetUserData(Grid1.Row, getColNoFromName("TITEL"))))
        For i As Integer = 0 To 5
            Knoepfe(i).Checked = (Farbe And CInt(2 ^ i)) <> 0
        Next
    End Sub

    Private Sub btn_Farbmarkierung_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Farbmarkierung.PopupOpen
        FarbMarkierungZeigen(New DevComponents.DotNetBar.ButtonItem() {btn_Markierung_1, btn_Markierung_2, btn_Markierung_3, btn_Markierung_4, btn_Markierung_5, btn_Markierung_6})
    End Sub

    Private Sub btn_Farbmarkierung2_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Farbmarkierung2.PopupOpen
        FarbMarkierungZeigen(New DevComponents.DotNetBar.ButtonItem() {btn_Markierung_01, btn_Markierung_02, btn_Markierung_03, btn_Markierung_04, btn_Markierung_05, btn_Markierung_06})
    End Sub

    Private Sub btn_Farbmarkierung_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Farbmarkierung.EnabledChanged
        btn_Farbmarkierung2.Enabled = btn_Farbmarkierung.Enabled
    End Sub

#End Region

#Region "Mitlaufende Schaltflächen"

    ' The btn_ item is the master: its Enabled is copied to the menu entry and the second button
    ' (twin: frm_CDs.KopierenBubbleBars).
    Private Sub btn_BewertPopup_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_BewertPopup.EnabledChanged
        btn_BewertPopup2.Enabled = btn_BewertPopup.Enabled
    End Sub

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

    Private Sub btn_Kopieren_iTunes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.EnabledChanged
        mnu_Kopie_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
    End Sub

    ''' <summary>"Speichern unter..." stands beside the copy menu and needs marked titles as it does.</summary>
    Private Sub mnu_Kopien_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopien.EnabledChanged
        btn_SaveAsExport.Enabled = mnu_Kopien.Enabled
    End Sub

    ''' <summary>On opening, each copy entry follows its button (the buttons are kept by the selection).</summary>
    Private Sub mnu_Kopien_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles mnu_Kopien.PopupOpen
        mnu_Kopie_CD.Enabled = btn_Kopieren_CD.Enabled
        mnu_Kopie_Export.Enabled = btn_Kopieren_Export.Enabled
        mnu_Kopie_Geraet.Enabled = btn_Kopieren_Geraet.Enabled
        mnu_Kopie_WMP.Enabled = btn_Kopieren_WMP.Enabled
        mnu_Kopie_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
    End Sub

#End Region

#Region "Liste: Doppelklick, Tooltip, Ablegen, Suche"

    ''' <summary>
    ''' On every opening the menu looks at the listed titles: fetching missing lyrics (which works
    ''' on the listed titles) is offered, online, only when one of them has none (twin:
    ''' frm_CDs.mnu_Titelliste_PopupOpen).
    ''' </summary>
    Private Sub mnu_Titelliste_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles mnu_Titelliste.PopupOpen
        Dim colLyric As Integer = getColNoFromName("LYRIC")
        Dim OhneLyric As Boolean = False
        For q As Integer = 1 To Grid1.Rows.Count - 1
            If colLyric > -1 AndAlso Trim(Replace(Convert.ToString(Grid1.GetData(q, colLyric)), vbCrLf, "")) = "" Then OhneLyric = True
        Next
        btn_AlleFehlendenLyricsLaden.Enabled = OhneLyric And isConnected_To_Internet
    End Sub

    ''' <summary>A double click plays the title, as the Play button does (twin: frm_Jukebox.Grid2_DoubleClick).</summary>
    Private Sub Grid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.DoubleClick
        If Grid1.Rows.Selected.Count = 1 And Grid1.MouseRow > 0 Then
            tmr_PlayStart.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Over the lyric or comment column the cell's text shows as a tooltip (twin:
    ''' frm_CDvonHand.Grid1_MouseEnterCell for its note column).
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

    ''' <summary>Music files dragged from the file manager can be dropped onto the lists.</summary>
    Private Sub Grid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid1.DragOver, InfoGrid.DragOver
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>Dropped files go to the program's drop import (WP.DragDropImport, frm_DragDropFileImport).</summary>
    Private Sub Grid1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid1.DragDrop, InfoGrid.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        Dim Dateien() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
        If Dateien IsNot Nothing AndAlso Dateien.Length > 0 Then WP.DragDropImport(Dateien)
    End Sub

    ''' <summary>The search button can be pressed once there is something to search for.</summary>
    Private Sub txt_BenutzerSuche_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_BenutzerSuche.TextChanged
        txt_BenutzerSuche.ButtonCustom.Enabled = (Trim(txt_BenutzerSuche.Text) <> "")
    End Sub

#End Region

#Region "Vor- und Zurückspulen"

    ' Held down for more than a second, Next and Prev seek by five seconds on each tick of the
    ' watch timer (tmr_WatchBibliothek), as in the CD area (frm_CDs.RibbonsWidth, frm_CDs.SortierungSchnellsuche).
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

    ''' <summary>The seek of a held Next or Prev button, called by the watch timer while a title plays.</summary>
    Private Sub GehaltenSpulen()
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

#End Region

End Class
