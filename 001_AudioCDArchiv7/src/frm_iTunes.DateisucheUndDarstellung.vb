' Event handlers for a form that shows a music library in a grid (Grid1) and a tree (Tree1). The
' grid's current row (Grid1.Row) links the grid to song records in iTunesData through the track
' database ID kept as user data in the WINICON column, and the file path kept as user data in the
' WIF column. The file-search popup turns "●"-separated, "¦"-split suggestion records into
' buttons. Clicking one writes that file and its tags into the matching song and grid row, then
' saves through WP. Other handlers open and dispose modal dialogs, collect selected rows for
' burning or export, apply visual styles, and owner-draw interpreter cells whose text contains
' "<b>".
Imports DevComponents.AdvTree
Imports DevComponents.AdvTree.Display
Imports DevComponents.DotNetBar

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the suggestion list each time the popup opens, for the grid's current row. Only
    ''' records with exactly four "¦" parts become buttons. For example,
    ''' "Album¦Artist¦Title¦C:\a.mp3" shows "Album" above a bold "Artist - Title".
    ''' </summary>
    Private Sub btn_Dateisuchen_PopupOpen(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Dateisuchen.PopupOpen
        Me.Cursor = Cursors.WaitCursor
        ' Lets the wait cursor appear before the lookup, which may take a while.
        My.Application.DoEvents()
        ItemContainer9.SubItems.Clear()

        Dim Signatur As Integer = Val(Grid1.GetUserData(Grid1.Row, getColNoFromName("WINICON")))
        Dim DateiVorschlaege As String = ""

        Dim TrackDatabaseID As Integer = Val(Grid1.GetUserData(Grid1.Row, getColNoFromName("WINICON")))

        ' The ID comes from the WINICON column's user data, and Val turns a missing value into 0.
        DateiVorschlaege = getAlternativeDatei(TrackDatabaseID, True)

        ' An empty result splits into one empty element, which has a single part, so no button is
        ' added.
        Dim a_Dateien() As String = Split(DateiVorschlaege, "●")
        Dim a_DateiParts() As String

        For i As Integer = 0 To UBound(a_Dateien)
            a_DateiParts = Split(a_Dateien(i), "¦")
            If a_DateiParts.Length = 4 Then

                Dim Button_ As DevComponents.DotNetBar.ButtonItem = Nothing
                Button_ = New DevComponents.DotNetBar.ButtonItem

                With Button_
                    .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                    .Image = My.Resources.MP3_Datei_32
                    ' Tag keeps the whole record so that Vorschlag_Klick can split it again; the
                    ' fourth part is the file path.
                    .Tag = a_Dateien(i)
                    .Text = a_DateiParts(0) & "<br/><b>" & a_DateiParts(1) & " - " & a_DateiParts(2) & "</b>"
                End With

                AddHandler Button_.Click, AddressOf Vorschlag_Klick

                ItemContainer9.SubItems.Add(Button_)

            End If
        Next

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Applies a clicked suggestion to the grid's current row and to the matching song record, then
    ''' saves the library if anything changed.
    ''' </summary>
    Private Sub Vorschlag_Klick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Button_ As DevComponents.DotNetBar.ButtonItem = Nothing

        ' If sender is not a ButtonItem, the cast throws, Button_ stays Nothing, and the handler
        ' returns.
        Try
            Button_ = CType(sender, DevComponents.DotNetBar.ButtonItem)
        Catch ex As Exception

        End Try

        If Button_ Is Nothing Then Exit Sub

        ' The parts are, in order, album, interpreter, title and file path, as built in
        ' btn_Dateisuchen_PopupOpen.
        Dim a_DateiParts() As String = Split(CStr(Button_.Tag), "¦")
        If a_DateiParts.Length = 4 Then

            ' BeginUpdate is paired with the EndUpdate at the end of this If block, so both happen
            ' only for a valid four-part tag.
            Grid1.BeginUpdate()

            Dim ColNo_WINICON As Integer = getColNoFromName("WINICON")
            Dim ColNo_WIF As Integer = getColNoFromName("WIF")
            Dim ColNo_ALBUM As Integer = getColNoFromName("ALBUM")
            Dim ColNo_INTERPRET As Integer = getColNoFromName("INTERPRET")
            Dim ColNo_TITEL As Integer = getColNoFromName("TITEL")

            ' Linear search for the first song whose TrackDatabaseID equals the current row's
            ' WINICON user data. Only that song is changed, because Exit For ends the loop.
            For i As Integer = 0 To UBound(iTunesData.Song)
                With iTunesData.Song(i)
                    If .TrackDatabaseID = Val(Grid1.GetUserData(Grid1.Row, ColNo_WINICON)) Then
                        .Filename = a_DateiParts(3)
                        ' Both flags are set so that the save below runs and the song is marked
                        ' for writing.
                        .NeedUpdate = True

                        iTunesData.NeedUpdate = True

                        ' WIF user data holds the file path that the burn and export handlers read
                        ' back.
                        Grid1.SetUserData(Grid1.Row, ColNo_WIF, a_DateiParts(3))
                        Grid1.SetData(Grid1.Row, ColNo_ALBUM, a_DateiParts(0))

                        Grid1.SetData(Grid1.Row, ColNo_INTERPRET, a_DateiParts(1))
                        ' INTERPRET keeps the plain name in user data as well, because
                        ' Grid1_StartEdit copies user data into the cell before editing.
                        Grid1.SetUserData(Grid1.Row, ColNo_INTERPRET, a_DateiParts(1))

                        Grid1.SetData(Grid1.Row, ColNo_TITEL, a_DateiParts(2))

                        ' Passes the album change for this row on to Aenderungen_Uebernehmen.
                        Call Aenderungen_Uebernehmen(ZuAendern.Album, Grid1.Row)

                        ' The type is the text after the last dot, lower-cased; for example,
                        ' "D:\Musik\Lied.M4A" gives "m4a". A path with no dot gives the whole
                        ' path.
                        Dim DateiEndung() As String = Split(a_DateiParts(3), ".")
                        Dim GridDateiTyp As String = ""

                        Try
                            GridDateiTyp = LCase(DateiEndung(UBound(DateiEndung)))
                        Catch ex As Exception

                        End Try

                        Grid1.SetUserData(Grid1.Row, getColNoFromName("TYP"), GridDateiTyp)

                        ' m4a, m4p and aac files get the iTunes icon, and every other type gets
                        ' the MP3 icon.
                        Select Case LCase(GridDateiTyp)
                            Case "m4a", "m4p", "aac"
                                Grid1.SetCellImage(Grid1.Row, ColNo_WINICON, My.Resources.iTunes_16)
                            Case Else
                                Grid1.SetCellImage(Grid1.Row, ColNo_WINICON, My.Resources.MP3_Datei_16)
                        End Select

                        Exit For
                    End If
                End With
            Next

            ' The loop sets this flag on a match, so a click with no matching song saves nothing
            ' unless the flag was already set.
            If iTunesData.NeedUpdate = True Then
                WP.iTunesDB_aktualisieren_und_speichern()
            End If

            ' Disables the search button after a file has been assigned, then refreshes the
            ' selection-dependent UI.
            btn_Dateisuchen.Enabled = False

            Call GridSelectionChange()

            Grid1.EndUpdate()

        End If

    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself and closes both button popups.
    ''' </summary>
    Private Sub tmr_ClosPopUp_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_ClosPopUp.Tick

        tmr_ClosPopUp.Enabled = False

        btn_Dateisuchen.ClosePopup()
        btn_RemoveMusikDateien.ClosePopup()

    End Sub

    Private Sub btn_MP3PlayerImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MP3PlayerImport.Click

        Dim ext_CD_Import As New frm_ExtPlatteImport

        ' The tree is refreshed only when the import dialog returns OK.
        If ext_CD_Import.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            btn_RefreshTree_Click(Nothing, Nothing)
        End If

        Try
            ext_CD_Import.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Grid1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.MouseEnter
        ' Takes focus on hover only when the grid is not already focused and is not editing, the
        ' tree is not editing a cell, and the open-form count plus the Loaded_ counters totals
        ' exactly 1. Any exception from Focus is ignored.
        If Grid1.Focused = False And GridIsEditieren = False And My.Application.OpenForms.Count + Loaded_Bibliothek + Loaded_CDs + Loaded_Geraete + Loaded_iTunes + Loaded_Jukebox + Loaded_WMP = 1 AndAlso Tree1.IsCellEditing = False Then
            Try
                Grid1.Focus()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Tree1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tree1.MouseEnter
        If Tree1.Focused = False And My.Application.OpenForms.Count + Loaded_Bibliothek + Loaded_CDs + Loaded_Geraete + Loaded_iTunes + Loaded_Jukebox + Loaded_WMP = 1 AndAlso Tree1.IsCellEditing = False Then
            Try
                Tree1.Focus()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' GridIsEditieren blocks the hover focus logic while an edit is open.
    ''' </summary>
    Private Sub Grid1_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.StartEdit
        GridIsEditieren = True

        Dim ColName As String = Grid1.Cols(e.Col).Name
        If ColName = "INTERPRET" Then
            If Grid1.Rows.Selected.Count = 1 Then
                ' With exactly one selected row, the INTERPRET editor starts from the user-data
                ' value rather than the displayed text, which may contain markup such as "<b>".
                Grid1.SetData(e.Row, e.Col, Grid1.GetUserData(e.Row, e.Col))
            End If
        End If

    End Sub

    Private Sub btn_Sync_iPod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sync_iPod.Click
        ' Reopens the sync dialog for as long as Apple2SyncGeraetName is non-empty after it
        ' closes, pausing 100 ms between rounds. An empty name ends the loop.
        Do
            Dim iPodSync As New frm_iTunes_Sync_iPod
            iPodSync.ShowDialog(Me)

            Try
                iPodSync.Dispose()
            Catch ex As Exception

            End Try

            If Apple2SyncGeraetName = "" Then Exit Do
            Threading.Thread.Sleep(100)
        Loop
    End Sub

    Private Sub btn_Kopieren_CD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.Click

        ' Reuses the existing burn window while BrennenGeoeffnet is True and creates a new one
        ' otherwise, then appends the selected tracks to Arr_BrennListe.
        If BrennenGeoeffnet = False Then
            fe_Brenn = New frm_Brennen
        End If

        fe_Brenn.Show()
        fe_Brenn.BringToFront()
        My.Application.DoEvents()

        Dim ColNo_WINICON As Integer = getColNoFromName("WINICON")
        Dim ColNo_WIF As Integer = getColNoFromName("WIF")
        Dim ColNo_ALBUM As Integer = getColNoFromName("ALBUM")
        Dim ColNo_INTERPRET As Integer = getColNoFromName("INTERPRET")
        Dim ColNo_TITEL As Integer = getColNoFromName("TITEL")
        Dim ColNo_DAUER As Integer = getColNoFromName("DAUER")

        With Grid1
            ' Row 0 is skipped, so only data rows from 1 onward are read.
            For i As Integer = 1 To .Rows.Count - 1
                If .Rows(i).Selected = True Then
                    Dim Filename As String = CStr(.GetUserData(i, ColNo_WIF))
                    Dim FileID As String = GB_Helper.DB.GetFileIDFromFilename(Filename, False)

                    ' A row is added only when it has a path, a file ID is found for it, and the
                    ' file exists on disk.
                    If Filename <> "" And FileID <> "" Then
                        If IO.File.Exists(Filename) = True Then
                            Dim dbAlbum As String = Trim(.GetData(i, ColNo_ALBUM))
                            ' An empty album becomes "unbekannt" and is then passed through
                            ' ErstellDateiname with a length argument of 61.
                            If dbAlbum = "" Then dbAlbum = "unbekannt"

                            dbAlbum = GB_Helper.GBFF.ErstellDateiname(dbAlbum, 61, False, False, False)

                            Dim dbPerformers As String = Trim(.GetUserData(i, ColNo_INTERPRET))
                            Dim dbTrackTitle As String = Trim(.GetData(i, ColNo_TITEL))

                            ' The format string prints a whole number with no thousands separator;
                            ' for example, 245.6 becomes "246" and an empty value becomes "0".
                            Dim dbLength As String = Format(Val(.GetUserData(i, ColNo_DAUER)), "#################0")

                            ' The sequence number continues from the current list size, so with 3
                            ' entries already in the list the next is "000000004". It is followed
                            ' by file ID, path, album, interpreter, title, length and file name,
                            ' all joined by "¦".
                            Arr_BrennListe.Add(Format(Arr_BrennListe.Count + 1, "000000000") _
                                               & "¦" & FileID _
                                               & "¦" & Filename _
                                               & "¦" & dbAlbum _
                                               & "¦" & dbPerformers _
                                               & "¦" & dbTrackTitle _
                                               & "¦" & dbLength _
                                               & "¦" & GB_Helper.GBFF.FilenameOnly(Filename, False))

                        End If
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Each of these panels is brought to the front whenever its visibility changes, so it is not
    ''' hidden behind the grid.
    ''' </summary>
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
    ''' The numeric VisualStyle setting chooses the grid style and the DotNetBar manager style
    ''' independently. Values not listed fall back to Office2010Blue for the grid and Windows7Blue
    ''' for the manager. With useGridOfficeStyle off, the grid always uses the System style.
    ''' </summary>
    Sub set_iTunes_VisualStyle()

        If CUsettings.useGridOfficeStyle = True Then

            Select Case CUsettings.VisualStyle
                Case 1 ' System
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Black
                Case 2 ' Office2007Black
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                Case 3 ' Office2007Blue
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
                Case 4 ' Office2007Silver
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                Case 5
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Case Else
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue

            End Select
        End If

        If CUsettings.useGridOfficeStyle = False Then
            Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.System
        End If


        Select Case CUsettings.VisualStyle
            Case 1 ' System
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2 ' Office2007Black
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3 ' Office2007Blue
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4 ' Office2007Silver
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5 ' VistaAero
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6 ' Office2003
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case 7 ' Office2007
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black

            Case Else
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        End Select

        ' Hintergrundfarbe der selektiven Zeile im Grid1 anpassen
        Dim srcImg As New System.Drawing.Bitmap(240, 24, Drawing.Imaging.PixelFormat.Format32bppArgb)
        ' The highlight background is a 240x24 bitmap of one solid colour.
        Dim newImg As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(srcImg)
        Dim screen As System.Drawing.Brush

        If CUsettings.useGridOfficeStyle = True Then
            ' This is the same colour that Grid1_OwnerDrawCell uses for selected rows when the
            ' Office style is on.
            screen = New System.Drawing.SolidBrush(Color.FromArgb(255, 234, 236, 245))
        Else
            screen = New System.Drawing.SolidBrush(Color.FromKnownColor(Drawing.KnownColor.Highlight))
        End If

        newImg.FillRectangle(screen, 0, 0, 240, 24)
        screen.Dispose()
        ' A clone is assigned so that the local bitmap and its Graphics can be disposed right
        ' after.
        Grid1.Styles.Highlight.BackgroundImage = CType(srcImg.Clone, Drawing.Bitmap)
        newImg.Dispose()
        srcImg.Dispose()

    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself before closing the form so the tick cannot fire again.
    ''' </summary>
    Private Sub tmr_Close_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Close.Tick
        tmr_Close.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Custom-draws only INTERPRET cells whose display text contains "&lt;b&gt;". The cell
    ''' background is drawn first. The shared frmMain.lbl_DrawDummy label is then sized, coloured
    ''' and rendered into a bitmap, which is copied onto the cell, and the border is drawn last.
    ''' </summary>
    Private Sub Grid1_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles Grid1.OwnerDrawCell

        Dim DrawText As String = ""
        Try
            DrawText = Grid1.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception

        End Try

        ' Cells without "<b>", or in other columns, fall through to the grid's normal drawing.
        If DrawText.Contains("<b>") And Grid1.Cols(e.Col).Name = "INTERPRET" Then

            Dim screen As System.Drawing.Bitmap

            Try
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)

                With frmMain.lbl_DrawDummy
                    .Size = New Size(e.Bounds.Width, e.Bounds.Height)

                    ' Selected rows use the same colours as the highlight image set in
                    ' set_iTunes_VisualStyle.
                    If Grid1.Rows(e.Row).Selected Then
                        If CUsettings.useGridOfficeStyle = True Then
                            .BackColor = Color.FromArgb(255, 234, 236, 245)
                            .ForeColor = Color.Black
                        Else
                            .BackColor = Color.FromKnownColor(Drawing.KnownColor.Highlight)
                            .ForeColor = Color.FromKnownColor(Drawing.KnownColor.HighlightText)
                        End If

                    Else
                        ' True only for even rows: row 4 gives 2.0 = 2 and is White, while row 5
                        ' gives 2.5 against 2 and is WhiteSmoke.
                        If (e.Row / 2) = (e.Row \ 2) Then
                            .BackColor = Color.White
                        Else
                            .BackColor = Color.WhiteSmoke
                        End If
                        .ForeColor = Color.Black
                    End If

                    ' Ampersands are doubled so the label shows them as text rather than reading
                    ' them as mnemonic markers.
                    .Text = Replace(DrawText, "&", "&&")

                    screen = New System.Drawing.Bitmap(e.Bounds.Width, e.Bounds.Height, Drawing.Imaging.PixelFormat.Format32bppArgb)
                    .DrawToBitmap(screen, New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))
                    e.Graphics.DrawImage(screen, e.Bounds.X, e.Bounds.Y)
                    screen.Dispose()

                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                    ' Handled is set last, so if anything above throws, the grid still draws the
                    ' cell itself.
                    e.Handled = True
                End With

            Catch ex As Exception

            End Try


        End If
    End Sub

    Private Sub btn_SortIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SortIndex.Click

        ' The dialog opens only when the button's Tag holds a name, which is passed on through
        ' ChangeSortIndexRealName. An OK result reloads the library.
        If btn_SortIndex.Tag <> "" Then

            Dim fe_SortIndex As New frm_SortIndexAendern
            ChangeSortIndexRealName = CStr(btn_SortIndex.Tag)

            If fe_SortIndex.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Call Load_iTunes_Lib()
            End If

            Try
                fe_SortIndex.Dispose()
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub btn_Kopieren_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click, btn_KonvertDateien.Click, btn_SaveAsExport.Click

        ' Converting (btn_KonvertDateien) and "save as" (btn_SaveAsExport) go through this export
        ' dialog too. A new list is built on every export. Unlike the burn list, rows are not filtered by file
        ' ID or by whether the file exists.
        Arr_Benutzerdef_Export_IDs = New ArrayList

        With Grid1

            .BeginUpdate()

            Dim ColNo_WIF As Integer = getColNoFromName("WIF")

            For i As Integer = 1 To .Rows.Count - 1

                If Grid1.Rows(i).Selected = True Then
                    ' Each selected data row adds the file ID looked up from its WIF path, in grid
                    ' order.
                    Arr_Benutzerdef_Export_IDs.Add(GB_Helper.DB.GetFileIDFromFilename(CStr(.GetUserData(i, ColNo_WIF)), False))
                End If

            Next

            .EndUpdate()

        End With

        Dim fe_UserDefExport As New frm_MP3Export
        fe_UserDefExport.ShowDialog(Me)

        Try
            fe_UserDefExport.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btn_Hoerprobe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.Click

        Dim fe_HoerprobeSuchen As New frm_HoerprobeSuchen
        fe_HoerprobeSuchen.ShowDialog(Me)

        Try
            fe_HoerprobeSuchen.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps the second sample-search button's enabled state the same as the first, and its click
    ''' runs the same handler.
    ''' </summary>
    Private Sub btn_Hoerprobe_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged

        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled
    End Sub

    Private Sub btn_Hoerprobe2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe2.Click
        btn_Hoerprobe_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' One-shot timer: it disables itself, clears GridSelectionSignatur, then reruns
    ''' GridSelectionChange.
    ''' </summary>
    Private Sub tmr_GridSelChange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_GridSelChange.Tick
        tmr_GridSelChange.Enabled = False
        GridSelectionSignatur = ""
        GridSelectionChange()
    End Sub

    ''' <summary>
    ''' Runs checkCellImages after every grid scroll.
    ''' </summary>
    Private Sub Grid1_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid1.AfterScroll
        checkCellImages()
    End Sub

End Class
