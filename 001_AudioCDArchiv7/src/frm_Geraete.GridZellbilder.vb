' Partial class of the devices form that handles the main track grid Grid1 and the helper grid
' InfoGrid. Grid cell icons are not set when rows are filled: checkCellImages sets them lazily for
' the rows in view, and each scroll triggers it again. Selected rows are turned into "¦"-separated
' burn-list entries or an export ID list before the burn or export form opens. The visual style
' settings feed both the grid themes and the highlight colour that the owner-draw handler reuses
' for selected rows.
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the folder tree depth-first and adds to Arr_LeereOrdner every subfolder that has no
    ''' files and no subfolders. The start folder itself is never tested. A folder holding only
    ''' empty folders is not listed, because its subfolders count. A parent is added before its
    ''' children.
    ''' </summary>
    Private Sub Recursive_Leere_Ordner_Listen(ByVal Ordner As String)
        Dim DirList() As String = Nothing
        Try
            ' If the folder cannot be read, DirList stays Nothing and this branch of the tree is
            ' skipped.
            DirList = IO.Directory.GetDirectories(Ordner, "*.*")
        Catch ex As Exception

        End Try

        If DirList IsNot Nothing Then
            For I As Integer = 0 To UBound(DirList)
                ' Starts at -1 so that a folder whose contents cannot be read is never taken as
                ' empty.
                Dim Zahl As Integer = -1
                Try
                    Zahl = IO.Directory.GetDirectories(DirList(I), "*.*").Length + IO.Directory.GetFiles(DirList(I), "*.*").Length
                Catch ex As Exception

                End Try

                If Zahl = 0 Then
                    Arr_LeereOrdner.Add(DirList(I))
                End If
                ' Keeps the UI responsive during a long walk. The walk then goes into every
                ' subfolder, whether it is empty or not.
                My.Application.DoEvents()
                Recursive_Leere_Ordner_Listen(DirList(I))
            Next I
        End If
    End Sub

    Private Sub lbl_OrdnerInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo.Click
        If Not lbl_OrdnerInfo.Text = "" Then
            Try
                ' Hands the label text to the shell to open it. A missing or invalid path is
                ' ignored without any message.
                System.Diagnostics.Process.Start(lbl_OrdnerInfo.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_Kopieren_CD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.Click
        ' Creates a new burn form only when none is flagged as open; otherwise the existing
        ' instance is shown again.
        If Not BrennenGeoeffnet Then fe_Brenn = New frm_Brennen
        fe_Brenn.Show()
        fe_Brenn.BringToFront()
        My.Application.DoEvents()
        Dim WinIconCol As Integer = getColNoFromName("WINICON")
        Dim Col_WIF As Integer = getColNoFromName("WIF")
        Dim Col_Album As Integer = getColNoFromName("ALBUM")
        Dim Col_Interpret As Integer = getColNoFromName("INTERPRET")
        Dim Col_Titel As Integer = getColNoFromName("TITEL")
        Dim Col_Dauer As Integer = getColNoFromName("DAUER")

        With Grid1
            ' Row 0 is the header row, so data rows start at 1.
            For I As Integer = 1 To .Rows.Count - 1
                If .Rows(I).Selected Then
                    Dim WIF As String = .GetUserData(I, Col_WIF)
                    Dim sign As String = .GetUserData(I, WinIconCol)
                    ' A row is skipped when it has no file path or no WINICON user data, or when
                    ' the file no longer exists.
                    If WIF = "" Or sign = "" Then Continue For
                    If Not IO.File.Exists(WIF) Then Continue For
                    Dim Album, Interpret, Titel, Dauer As String
                    Album = Trim(.GetData(I, Col_Album))
                    If Album = "" Then Album = "unbekannt"
                    Album = GB_Helper.GBFF.ErstellDateiname(Album, 61, False, False, False)
                    ' Interpret comes from the cell's user data, while Album and Titel come from
                    ' the displayed data.
                    Interpret = Trim(.GetUserData(I, Col_Interpret))
                    Titel = Trim(.GetData(I, Col_Titel))
                    ' Converts the stored duration to a whole number without decimals or
                    ' separators.
                    Dauer = Format(Val(.GetUserData(I, Col_Dauer)), "#################0")
                    ' Each entry begins with a 9-digit running number based on the list's current
                    ' size. For example, with 4 entries already present the next one begins
                    ' "000000005", followed by fields separated by "¦".
                    Arr_BrennListe.Add(Format(Arr_BrennListe.Count + 1, "000000000") & "¦" & sign & "¦" & WIF & "¦" & Album & "¦" & Interpret & "¦" & Titel & "¦" & Dauer & "¦" & GB_Helper.GBFF.FilenameOnly(WIF, False))
                End If
            Next I
        End With
    End Sub

    Private Sub Panel_PlayerErfassen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_PlayerErfassen.VisibleChanged
        ' Each time its visibility changes, the panel moves to the top of the z-order so sibling
        ' controls do not cover it.
        Panel_PlayerErfassen.BringToFront()
    End Sub

    Private Sub Panel_AenderungenUebernehmen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_AenderungenUebernehmen.VisibleChanged
        Panel_AenderungenUebernehmen.BringToFront()
    End Sub

    Private Sub Panel_LangeListeLaden_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_LangeListeLaden.VisibleChanged
        Panel_LangeListeLaden.BringToFront()
    End Sub

    Private Sub Panel_VieleLoeschen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_VieleLoeschen.VisibleChanged
        Panel_VieleLoeschen.BringToFront()
    End Sub

    ''' <summary>
    ''' Applies the configured style number to both grids and to the DotNetBar style manager. It
    ''' then builds the selection highlight image for both grids.
    ''' </summary>
    Public Sub set_Geraete_VisualStyle()
        If CUsettings.useGridOfficeStyle Then
            ' Styles 1–5 map to specific Office grid themes; 0, 6, 7 and any other value fall back
            ' to Office2010Blue.
            Select Case CUsettings.VisualStyle
                Case 1
                    InfoGrid.VisualStyle = VisualStyle.Office2010Black
                    Grid1.VisualStyle = VisualStyle.Office2010Black
                Case 2
                    InfoGrid.VisualStyle = VisualStyle.Office2007Silver
                    Grid1.VisualStyle = VisualStyle.Office2007Silver
                Case 3
                    InfoGrid.VisualStyle = VisualStyle.Office2007Blue
                    Grid1.VisualStyle = VisualStyle.Office2007Blue
                Case 4
                    InfoGrid.VisualStyle = VisualStyle.Office2007Black
                    Grid1.VisualStyle = VisualStyle.Office2007Black
                Case 5
                    InfoGrid.VisualStyle = VisualStyle.Office2010Silver
                    Grid1.VisualStyle = VisualStyle.Office2010Silver
                Case Else
                    InfoGrid.VisualStyle = VisualStyle.Office2010Blue
                    Grid1.VisualStyle = VisualStyle.Office2010Blue
            End Select
        End If
        ' Without the Office option, both grids use the system style.
        If CUsettings.useGridOfficeStyle = False Then
            InfoGrid.VisualStyle = VisualStyle.System
            Grid1.VisualStyle = VisualStyle.System
        End If

        ' This table is not numbered the same way as the grid table. For example, setting 2 gives
        ' the grids Office2007Silver but the style manager Office2010Silver.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        End Select

        ' A 240×24 solid bitmap serves as the highlight background. It uses the same colours that
        ' Grid1_OwnerDrawCell applies to selected rows, so custom-drawn cells match the rest of
        ' the row.
        Dim bmp As New Bitmap(240, 24, Imaging.PixelFormat.Format32bppArgb)
        Dim br As Brush
        With Graphics.FromImage(bmp)
            If CUsettings.useGridOfficeStyle Then
                br = New SolidBrush(Color.FromArgb(255, 234, 236, 245))
            Else
                br = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
            End If
            .FillRectangle(br, 0, 0, 240, 24)
            br.Dispose()
            ' Each grid gets its own clone, which is why the local bitmap can be disposed at the
            ' end.
            Grid1.Styles.Highlight.BackgroundImage = bmp.Clone
            InfoGrid.Styles.Highlight.BackgroundImage = bmp.Clone
            .Dispose()
        End With
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Draws INTERPRET cells whose text contains "&lt;b&gt;" through the shared DrawDummy label on
    ''' frmMain instead of the grid's plain text rendering. All other cells are drawn normally.
    ''' </summary>
    Private Sub Grid1_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles Grid1.OwnerDrawCell
        Dim sCellText As String = ""
        Try
            sCellText = Grid1.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception

        End Try
        With e
            ' Any failure here leaves Handled false, so the grid falls back to its default
            ' drawing.
            If sCellText.Contains("<b>") And Grid1.Cols(e.Col).Name = "INTERPRET" Then
                Try
                    e.DrawCell(DrawCellFlags.Background)
                    Dim lbx As DevComponents.DotNetBar.LabelX = frmMain.lbl_DrawDummy
                    With lbx
                        .Size = New Size(e.Bounds.Width, e.Bounds.Height)
                        If Grid1.Rows(e.Row).Selected Then
                            If CUsettings.useGridOfficeStyle Then
                                .BackColor = Color.FromArgb(255, 234, 236, 245)
                                .ForeColor = Color.Black
                            Else
                                .BackColor = Color.FromKnownColor(KnownColor.Highlight)
                                .ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
                            End If
                        Else
                            ' True only for even rows. For row 4, 4/2 = 2 and 4\2 = 2; for row 5,
                            ' 2.5 differs from 2, so odd rows get WhiteSmoke.
                            If e.Row / 2 = e.Row \ 2 Then
                                .BackColor = Color.White
                            Else
                                .BackColor = Color.WhiteSmoke
                            End If
                            .ForeColor = Color.Black
                        End If
                        ' Doubles each "&" so the label shows it literally instead of treating it
                        ' as a mnemonic prefix.
                        .Text = Replace(sCellText, "&", "&&")

                        Dim bmp As New Bitmap(e.Bounds.Width, e.Bounds.Height, Imaging.PixelFormat.Format32bppArgb)
                        ' The label is rendered off-screen into a bitmap the size of the cell,
                        ' which is then painted at the cell's position.
                        .DrawToBitmap(bmp, New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))
                        e.Graphics.DrawImage(bmp, e.Bounds.X, e.Bounds.Y)
                        bmp.Dispose()
                        e.DrawCell(DrawCellFlags.Border)
                        ' Stops the grid from drawing its own text over the rendered label.
                        e.Handled = True
                    End With
                Catch ex As Exception

                End Try
            End If
        End With
    End Sub

    Private Sub btn_SortIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SortIndex.Click
        If btn_SortIndex.Tag <> "" Then
            Dim fcf As Form = New frm_SortIndexAendern
            ' The dialog receives the button's Tag through this shared field, so the field must be
            ' set before ShowDialog. Only a confirmed dialog reloads the grid.
            ChangeSortIndexRealName = btn_SortIndex.Tag
            If fcf.ShowDialog(Me) = DialogResult.OK Then
                FillGrid("", "")
            End If
            Try : fcf.Dispose() : Catch : End Try
        End If
    End Sub

    Private Sub btn_Kopieren_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click
        ' The ID list is replaced on every click. It holds the WINICON user data of the selected
        ' rows and is complete before the modal export form opens.
        Arr_Benutzerdef_Export_IDs = New ArrayList
        With Grid1
            .BeginUpdate()
            Dim WinIconCol As Integer = getColNoFromName("WINICON")
            For I As Integer = 1 To .Rows.Count - 1
                If Grid1.Rows(I).Selected Then
                    Arr_Benutzerdef_Export_IDs.Add(.GetUserData(I, WinIconCol))
                End If
            Next I
            .EndUpdate()
        End With
        Dim fcf As Form = New frm_MP3Export
        fcf.ShowDialog(Me)
        Try : fcf.Dispose() : Catch : End Try
    End Sub

    Private Sub btn_Hoerprobe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.Click
        Dim fcf As Form = New frm_HoerprobeSuchen
        fcf.ShowDialog(Me)
        Try : fcf.Dispose() : Catch : End Try
    End Sub

    Private Sub btn_Hoerprobe_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged
        ' Keeps the second preview button enabled exactly when the first one is.
        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled
    End Sub

    Private Sub btn_Hoerprobe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe2.Click
        ' Passes Nothing for sender and e, which the target handler does not use.
        btn_Hoerprobe_Click(Nothing, Nothing)
    End Sub

    Private Sub tmr_GridSelChange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_GridSelChange.Tick
        ' Turning itself off makes the timer fire only once per start. The signature is cleared
        ' before GridSelectionChange runs.
        tmr_GridSelChange.Enabled = False
        GridSelectionSignatur = ""
        GridSelectionChange()
    End Sub

    Private Sub Grid1_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid1.AfterScroll
        checkCellImages()
    End Sub

    ''' <summary>
    ''' Sets icons only for cells that have none yet, across the visible rows plus one row above and
    ''' one below. Rows that were already handled are not touched again when scrolling back.
    ''' </summary>
    Private Sub checkCellImages()
        ' Nothing is done while the grid is filling, before loading completes, or while the form
        ' is closing.
        If Not isFillGrid And LoadComplete And Not isOnClosing Then
            Dim Knoten As Integer = Grid1.TopRow - 1
            Dim KnotenB As Integer = Grid1.BottomRow + 1
            ' Clamps the range to the data rows. For example, TopRow 1 and BottomRow 30 with 25
            ' rows gives rows 1 to 24; a grid with only a header row gives an empty loop.
            If Knoten < 1 Then Knoten = 1
            If KnotenB > (Grid1.Rows.Count - 1) Then KnotenB = Grid1.Rows.Count - 1
            ' The names are swapped here: WinIconCol holds the WIF column and sign holds the
            ' WINICON column.
            Dim WinIconCol As Integer = getColNoFromName("WIF")
            Dim sign As Integer = getColNoFromName("WINICON")
            Dim WertungCol As Integer = getColNoFromName("WERTUNG")
            Dim Col_Album As Integer = getColNoFromName("ALBUM")
            Dim Col_Interpret As Integer = getColNoFromName("INTERPRET")
            Dim Col_Titel As Integer = getColNoFromName("TITEL")
            Dim Col_Typ As Integer = getColNoFromName("TYP")
            Dim StatusVal As Integer
            Dim BGinUpdate As Boolean = False
            With Grid1
                For I As Integer = Knoten To KnotenB
                    If .GetCellImage(I, Col_Titel) Is Nothing Then
                        StatusVal = Val(.GetUserData(I, Col_Titel))
                        ' A colour mark is shown only when the Titel user data is a positive
                        ' number. Zero or text leaves the cell without an image, so it is checked
                        ' again on the next scroll.
                        If StatusVal > 0 Then
                            .SetCellImage(I, Col_Titel, imgFarbMarkierung(StatusVal))
                        End If
                    End If
                    If .GetCellImage(I, WertungCol) Is Nothing Then
                        ' BeginUpdate is called at most once per pass, and EndUpdate only if it
                        ' was called, so the two calls always pair up.
                        If BGinUpdate = False Then .BeginUpdate()
                        BGinUpdate = True
                        .SetCellImage(I, WertungCol, imgW(.GetUserData(I, WertungCol)))
                    End If
                    If .GetCellImage(I, WinIconCol) Is Nothing Then
                        If BGinUpdate = False Then .BeginUpdate()
                        BGinUpdate = True
                        If .GetData(I, Col_Interpret) = "" Or .GetData(I, Col_Titel) = "" Then
                            .SetCellImage(I, WinIconCol, My.Resources.Abbrechen_16)
                        ' This branch is reached only when Interpret and Titel are filled but
                        ' Album is empty, because the first test already caught the other cases.
                        ElseIf .GetData(I, Col_Interpret) = "" Or .GetData(I, Col_Titel) = "" Or .GetData(I, Col_Album) = "" Then
                            .SetCellImage(I, WinIconCol, My.Resources.Info_16)
                        Else
                            .SetCellImage(I, WinIconCol, My.Resources.Blank_16)
                        End If
                    End If
                    If .GetCellImage(I, sign) Is Nothing Then
                        If BGinUpdate = False Then .BeginUpdate()
                        BGinUpdate = True
                        Select Case .GetData(I, Col_Typ)
                            Case "wma"
                                .SetCellImage(I, sign, My.Resources.Windows_Media_Player_16)
                            Case "aac", "mp4", "m4a"
                                .SetCellImage(I, sign, My.Resources.iTunes_16)
                            Case "ogg", "flac"
                                .SetCellImage(I, sign, My.Resources.Ogg_16)
                            ' Empty and unknown file types get the MP3 icon.
                            Case Else
                                .SetCellImage(I, sign, My.Resources.MP3_Datei_16)
                        End Select
                    End If
                Next I
                If BGinUpdate Then .EndUpdate()
            End With
        End If
    End Sub

    Private Sub InfoGrid_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoGrid.VisibleChanged
        ' Saving the list is disabled while InfoGrid is visible.
        btn_ListeSpeichern.Enabled = Not InfoGrid.Visible
    End Sub
End Class
