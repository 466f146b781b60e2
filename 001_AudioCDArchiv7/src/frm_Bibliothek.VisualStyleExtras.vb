' Adds appearance and helper behaviour to the library form's two grids, Grid1 and InfoGrid, and
' its ribbon buttons. set_Bibliothek_VisualStyle maps the stored style number onto the style
' manager and both grids. It also paints a highlight image whose colour Grid1_OwnerDrawCell must
' match for selected INTERPRET cells. Several buttons have a twin: enabling one carries over to
' the other, and clicking the twin runs the original handler. Grid1 gets its row icons lazily in
' checkCellImages, only for rows near the visible area, each time it scrolls.
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports JRO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.Editors.Enum
Imports C1.Win.C1FlexGrid
Imports DevComponents.AdvTree
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks styles from CUsettings.VisualStyle: values 1 to 7 each have a case, and any other
    ''' value falls to the Office2010Silver manager style. The grid styles inside the Select only
    ''' apply when useGridOfficeStyle is set; otherwise the block after the Select forces both grids
    ''' to Classic.
    ''' </summary>
    Public Sub set_Bibliothek_VisualStyle()
        Select Case CUsettings.VisualStyle
            Case Is = 1
                'Blue
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case Is = 2
                'Black
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case Is = 3
                'Silver
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            ' The grids and the manager differ here: the grids get Office2010Silver while the
            ' manager gets VistaGlass, and case 7 likewise pairs Metro with Office2007Blue grids.
            Case Is = 4
                'Vista
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case Is = 5
                'Office 2010 Blue
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case Is = 6
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
            Case Is = 7
                'Metro
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro

            Case Else
                If CUsettings.useGridOfficeStyle Then InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                If CUsettings.useGridOfficeStyle Then Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
        End Select

        If Not CUsettings.useGridOfficeStyle Then
            InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Classic
            Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Classic
        End If

        ' A 240 by 24 image filled with one colour becomes the Highlight style's background, so
        ' selected rows show that flat colour. In office mode it is ARGB 255,234,236,245, the same
        ' value Grid1_OwnerDrawCell uses for selected artist cells, so the two must be changed
        ' together.
        Dim img As New Bitmap(240, 24, Imaging.PixelFormat.Format32bppArgb)
        Dim Styl_Highlight As Brush
        Dim gfx As Graphics = Graphics.FromImage(img)
        If CUsettings.useGridOfficeStyle Then
            Styl_Highlight = New SolidBrush(Color.FromArgb(255, 234, 236, 245))
        Else
            Styl_Highlight = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        End If
        gfx.FillRectangle(Styl_Highlight, 0, 0, 240, 24)
        Styl_Highlight.Dispose()
        ' Each grid gets its own clone, which is why the original bitmap and its Graphics can be
        ' disposed right after.
        Grid1.Styles.Highlight.BackgroundImage = img.Clone
        InfoGrid.Styles.Highlight.BackgroundImage = img.Clone
        gfx.Dispose()
        img.Dispose()

    End Sub
    ''' <summary>
    ''' Keeps btn_ResetPlaycount2 enabled exactly when btn_ResetPlaycount is; the same mirror
    ''' pattern repeats for the lyrics, BPM, import and sample buttons below.
    ''' </summary>
    Private Sub btn_ResetPlaycount_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount.EnabledChanged
        btn_ResetPlaycount2.Enabled = btn_ResetPlaycount.Enabled
    End Sub
    Private Sub btn_ResetPlaycount2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount2.Click
        ' Forwards to the main handler with Nothing for sender and e, so that handler must not
        ' depend on either argument; the other twin Click handlers do the same.
        btn_ResetPlaycount_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.EnabledChanged
        btn_AlleFehlendenLyricsLaden2.Enabled = btn_AlleFehlendenLyricsLaden.Enabled
    End Sub
    Private Sub btn_AlleFehlendenLyricsLaden2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden2.Click
        btn_AlleFehlendenLyricsLaden_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_FehlendeBPM_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.EnabledChanged
        btn_FehlendeBPM2.Enabled = btn_FehlendeBPM.Enabled
    End Sub
    Private Sub btn_FehlendeBPM2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM2.Click
        btn_FehlendeBPM_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The twin names differ here: btn_iPodImport follows btn_Import_iPod, and further down
    ''' btn_MP3PlayerImport follows btn_Import_AnderesGeraet.
    ''' </summary>
    Private Sub btn_Import_iPod_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Import_iPod.EnabledChanged
        btn_iPodImport.Enabled = btn_Import_iPod.Enabled
    End Sub
    Private Sub btn_iPodImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_iPodImport.Click
        btn_Import_iPod_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Import_AnderesGeraet_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Import_AnderesGeraet.EnabledChanged
        btn_MP3PlayerImport.Enabled = btn_Import_AnderesGeraet.Enabled
    End Sub
    Private Sub btn_MP3PlayerImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MP3PlayerImport.Click
        btn_Import_AnderesGeraet_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_CDsErstellen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDsErstellen.Click
        ' ShowDialog and Dispose sit in separate Try blocks, so the dialog is still disposed when
        ' showing it throws, and errors from either are swallowed.
        Dim DIA As Form = New frm_MP3_zu_CDs
        Try
            DIA.ShowDialog(Me)
        Catch ex As Exception
        End Try
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_TagUebernehmenAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TagUebernehmenAbbrechen.Click
        ' Disables itself and then pumps pending window messages, so the disabled state takes
        ' effect on screen at once instead of after the current work ends.
        btn_TagUebernehmenAbbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Custom-paints only INTERPRET cells whose display text contains "&lt;b&gt;"; every other
    ''' cell, and any cell where painting throws, falls back to the grid's normal drawing because
    ''' e.Handled stays False.
    ''' </summary>
    Private Sub Grid1_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles Grid1.OwnerDrawCell
        Dim txt As String = ""
        Try
            ' If reading the display text fails, txt stays empty, so the cell is not
            ' custom-painted.
            txt = Grid1.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception
        End Try
        If txt.Contains("<b>") And Grid1.Cols(e.Col).Name = "INTERPRET" Then
            Try
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background) 'paint background as normal cell
                ' The shared label on frmMain is sized to the cell and given matching colours.
                ' Rendering it to a bitmap and drawing that at the cell's position turns the
                ' label's text rendering into the cell content.
                With frmMain.lbl_DrawDummy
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
                        ' Compares real division with integer division, which are equal only for
                        ' even rows. Row 4 gives 2 = 2 and is White; row 5 gives 2.5 against 2 and
                        ' is WhiteSmoke, reproducing alternate-row shading.
                        If e.Row / 2 = e.Row \ 2 Then
                            .BackColor = Color.White
                        Else
                            .BackColor = Color.WhiteSmoke
                        End If
                        .ForeColor = Color.Black
                    End If

                    ' The ampersand is doubled so the label shows it literally rather than
                    ' treating it as a mnemonic marker.
                    .Text = Replace(txt, "&", "&&")
                    Dim bitmap As New Bitmap(e.Bounds.Width, e.Bounds.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    .DrawToBitmap(bitmap, New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))
                    e.Graphics.DrawImage(bitmap, e.Bounds.X, e.Bounds.Y)
                    bitmap.Dispose()
                    ' The border is drawn after the image so the bitmap does not cover it. Setting
                    ' Handled stops the grid from painting the cell content over the result.
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border) 'paint border only
                    e.Handled = True
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btn_SortIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SortIndex.Click
        ' An empty or unset Tag means no artist is selected, and nothing happens. The Tag is
        ' copied to ChangeSortIndexRealName before ShowDialog, so the value is in place while the
        ' dialog is open.
        If btn_SortIndex.Tag <> "" Then
            Dim DIA As Form = New frm_SortIndexAendern
            ChangeSortIndexRealName = btn_SortIndex.Tag
            If DIA.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim nodeReloaded As Boolean = False
                Dim nArtist As DevComponents.AdvTree.Node = Nothing
                Try
                    nArtist = Tree1.FindNodeByName("ARTIST")
                Catch ex As Exception
                End Try
                ' After an OK, an expanded ARTIST node is emptied and given a single LOAD_ARTIST
                ' placeholder with an hourglass before Build_TreeNode_Artist runs. Only when no
                ' such expanded node exists is the grid refilled via FillGrid instead.
                If Not nArtist Is Nothing Then
                    If nArtist.Expanded Then
                        nArtist.Nodes.Clear()
                        Dim NodeLoad As New DevComponents.AdvTree.Node
                        With NodeLoad
                            .Name = "LOAD_ARTIST"
                            .Text = LangTxt(1865)
                            .Image = My.Resources.Sanduhr_Bronze_16
                        End With
                        nArtist.Nodes.Add(NodeLoad)
                        nodeReloaded = True
                        Build_TreeNode_Artist()
                    End If
                End If
                If Not nodeReloaded Then FillGrid()
            End If
            Try
                DIA.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub
 
    Private Sub btn_Kopieren_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click, btn_KonvertDateien.Click, btn_SaveAsExport.Click
        ' Converting (btn_KonvertDateien) and "save as" (btn_SaveAsExport) go through this export dialog too.
        ' A new list is built on every call. Rows start at 1 because row 0 is the header, and the
        ' WINICON column's user data carries each row's ID.
        Arr_Benutzerdef_Export_IDs = New ArrayList
        ' BeginUpdate and EndUpdate bracket the scan so the grid is not redrawn while the
        ' selection is read.
        With Grid1
            .BeginUpdate()
            Dim cNo As Integer = getColNoFromName("WINICON")
            For i As Integer = 1 To .Rows.Count - 1
                If Grid1.Rows(i).Selected Then
                    Arr_Benutzerdef_Export_IDs.Add(.GetUserData(i, cNo))
                End If
            Next
            .EndUpdate()
        End With
        Dim DIA As Form = New frm_MP3Export
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Hoerprobe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.Click
        Dim DIA As Form = New frm_HoerprobeSuchen
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Mirrors btn_Hoerprobe onto btn_Hoerprobe2, so disabling it in
    ''' Panel_BibliothekInfo_VisibleChanged disables both buttons.
    ''' </summary>
    Private Sub btn_Hoerprobe_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged
        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled
    End Sub
    Private Sub btn_Hoerprobe2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe2.Click
        btn_Hoerprobe_Click(Nothing, Nothing)
    End Sub
    Private Sub Panel_BibliothekInfo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_BibliothekInfo.VisibleChanged
        If Panel_BibliothekInfo.Visible Then
            btn_Hoerprobe.Enabled = False
        End If
    End Sub

    Private Sub tmr_GridSelChange_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_GridSelChange.Tick
        ' Switching the timer off first makes each Enabled = True produce exactly one call. The
        ' selection signature is emptied before GridSelectionChange is called.
        tmr_GridSelChange.Enabled = False
        GridSelectionSignatur = ""
        GridSelectionChange()
    End Sub
    Private Sub Grid1_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid1.AfterScroll
        ' Scrolling brings new rows into view, and checkCellImages gives them their icons.
        checkCellImages()
    End Sub

    Private Sub checkCellImages()
        ' Skipped while the grid is being filled, before loading completes and during closing.
        If Not isFillGrid And LoadComplete And Not isOnClosing Then
            ' The range is one row beyond each visible edge, clamped to 1 and the last row. For
            ' example, TopRow 1, BottomRow 20 and 15 rows give rowStart 0, raised to 1, and rowEnd
            ' 21, lowered to 14.
            Dim rowStart As Integer = Grid1.TopRow - 1
            Dim rowEnd As Integer = Grid1.BottomRow + 1
            If rowStart < 1 Then rowStart = 1
            If rowEnd > Grid1.Rows.Count - 1 Then rowEnd = Grid1.Rows.Count - 1
            Dim colNo_W As Integer = getColNoFromName("WIF")
            Dim colNo_Statusicon As Integer = getColNoFromName("WINICON")
            Dim colNo_WErtung As Integer = getColNoFromName("WERTUNG")
            Dim colNo_Album As Integer = getColNoFromName("ALBUM")
            Dim colNo_Interpret As Integer = getColNoFromName("INTERPRET")
            Dim colNo_Titel As Integer = getColNoFromName("TITEL")
            Dim colNo_AudioType As Integer = getColNoFromName("TYP")
            Dim BeginUpdate As Boolean = False
            Dim BPM As Integer
            With Grid1
                ' An image is set only when the cell has none, so rows already handled cost only
                ' the lookups. Grouping node rows are skipped, and an exception in one row is
                ' swallowed so the remaining rows are still processed.
                For row As Integer = rowStart To rowEnd
                    Try
                        If Not .Rows(row).IsNode Then
                            If .GetCellImage(row, colNo_Titel) Is Nothing Then
                                ' The title column's user data is read as a number with Val. A
                                ' value above 0 picks the colour-mark image, while 0 or
                                ' non-numeric data leaves the cell without one.
                                BPM = Val(.GetUserData(row, colNo_Titel))
                                If BPM > 0 Then
                                    .SetCellImage(row, colNo_Titel, imgFarbMarkierung(BPM))
                                End If
                            End If
                            If .GetCellImage(row, colNo_WErtung) Is Nothing Then
                                ' BeginUpdate is opened at most once per pass, the first time a
                                ' rating, W or status image is set, and EndUpdate runs only if it
                                ' was opened.
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                .SetCellImage(row, colNo_WErtung, imgW(.GetUserData(row, colNo_WErtung)))
                            End If
                            If .GetCellImage(row, colNo_W) Is Nothing Then
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                ' A missing artist or title gives the cancel icon. With both
                                ' present, the second branch is reached only when the album is
                                ' empty, giving the info icon; a complete row gets a blank icon.
                                If .GetData(row, colNo_Interpret) = "" Or .GetData(row, colNo_Titel) = "" Then
                                    .SetCellImage(row, colNo_W, My.Resources.Abbrechen_16)
                                ElseIf .GetData(row, colNo_Interpret) = "" Or .GetData(row, colNo_Titel) = "" Or .GetData(row, colNo_Album) = "" Then
                                    .SetCellImage(row, colNo_W, My.Resources.Info_16)
                                Else
                                    .SetCellImage(row, colNo_W, My.Resources.Blank_16)
                                End If
                            End If

                            If .GetCellImage(row, colNo_Statusicon) Is Nothing Then
                                If Not BeginUpdate Then .BeginUpdate()
                                BeginUpdate = True
                                ' The icon follows the TYP text: wma, then aac, mp4 and m4a, then
                                ' ogg and flac each have their own icon, and any other value gets
                                ' the MP3 icon.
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
                If BeginUpdate Then .EndUpdate()
            End With
        End If
    End Sub

    Private Sub InfoGrid_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InfoGrid.VisibleChanged
        ' Saving the list is allowed only while InfoGrid is hidden.
        btn_ListeSpeichern.Enabled = Not InfoGrid.Visible
    End Sub

End Class
