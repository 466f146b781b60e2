' Adapts the CD form's ribbon buttons to the space available and handles several smaller UI tasks:
' the lyric text box's context menu, press tracking on the next and previous buttons, and copying
' an edited title row into other open grids. Resize events only restart a one-shot timer through
' checkRibbonsWidth, so a burst of size changes is collapsed into a single layout pass. The timer
' tick picks a button style from width bands. SyncRow_To_Other matches rows in the library and
' jukebox grids by a shared key and overwrites their rating, artist, title, lyric and comment
' cells.
Imports DevComponents.DotNetBar
Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The second export button runs the same handler as the first with no sender or event
    ''' arguments, so that handler must not depend on either.
    ''' </summary>
    Private Sub btn_Export_CDs_ohne_Titel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export_CDs_ohne_Titel2.Click
        btn_Export_CDs_ohne_Titel_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Mirrors the primary button's Enabled state onto its twin, so code only has to enable or
    ''' disable the primary button.
    ''' </summary>
    Private Sub btn_Export_CDs_ohne_Titel_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export_CDs_ohne_Titel.EnabledChanged
        btn_Export_CDs_ohne_Titel2.Enabled = btn_Export_CDs_ohne_Titel.Enabled
    End Sub
    Private Sub btn_Export_CDs_mit_Titel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export_CDs_mit_Titel2.Click
        btn_Export_CDs_mit_Titel_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Export_CDs_mit_Titel_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Export_CDs_mit_Titel.EnabledChanged
        btn_Export_CDs_mit_Titel2.Enabled = btn_Export_CDs_mit_Titel.Enabled
    End Sub
    ''' <summary>
    ''' Stopping and restarting the timer resets its countdown, so repeated calls keep pushing the
    ''' tick later until resizing settles. DoEvents lets pending window messages, such as layout, be
    ''' handled before the timer is re-armed.
    ''' </summary>
    Public Sub checkRibbonsWidth()
        tmr_chkRibinSZ.Enabled = False
        My.Application.DoEvents()
        tmr_chkRibinSZ.Enabled = True
    End Sub
    ''' <summary>
    ''' Runs once per restart because it disables the timer first. It chooses Default or
    ''' ImageAndText for each button from the current widths, so smaller widths show fewer text
    ''' labels.
    ''' </summary>
    Private Sub tmr_chkRibinSZ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_chkRibinSZ.Tick
        Dim otherRibbonWidth As Int32
        tmr_chkRibinSZ.Enabled = False
        Console.WriteLine(frmMain.RibbonControlMain.Width)

        ' Styles are left unchanged until the form has finished loading and while it is closing.
        If LoadComplete And Not isOnClosing Then
            ' Bands for the CD ribbon bar: 345 and above shows all three labels. From 300 to 344,
            ' only the quick-search label is hidden. From 266 to 299, the view label is hidden as
            ' well. At 265 or less, the last branch is used, because the third test requires more
            ' than 265.
            If RibbonBar_CDs.Width >= 345 Then
                btn_Schnellsuche.ButtonStyle = eButtonStyle.ImageAndText
                btn_Sort.ButtonStyle = eButtonStyle.ImageAndText
                btn_Ansicht.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf RibbonBar_CDs.Width < 345 And RibbonBar_CDs.Width >= 300 Then
                btn_Schnellsuche.ButtonStyle = eButtonStyle.Default
                btn_Sort.ButtonStyle = eButtonStyle.ImageAndText
                btn_Ansicht.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf RibbonBar_CDs.Width < 300 And RibbonBar_CDs.Width > 265 Then
                btn_Schnellsuche.ButtonStyle = eButtonStyle.Default
                btn_Sort.ButtonStyle = eButtonStyle.ImageAndText
                btn_Ansicht.ButtonStyle = eButtonStyle.Default
            Else
                btn_Schnellsuche.ButtonStyle = eButtonStyle.Default
                btn_Sort.ButtonStyle = eButtonStyle.Default
                btn_Ansicht.ButtonStyle = eButtonStyle.Default
            End If
            ' Repaints the CD bar after its buttons change style, before the main ribbon width is
            ' evaluated.
            RibbonBar_CDs.Refresh()
            ' Each main-ribbon threshold is shifted by the navigation bar's width plus 20. For
            ' example, a 200-pixel navigation bar gives an offset of 220, so full labels need a
            ' main ribbon at least 895 + 220 = 1115 wide.
            otherRibbonWidth = frmMain.RibbonBar_Navigation.Width + 20
            If frmMain.RibbonControlMain.Width >= 895 + otherRibbonWidth Then
                btn_Extras.ButtonStyle = eButtonStyle.ImageAndText
                btn_DruckerTop.ButtonStyle = eButtonStyle.ImageAndText
                btn_CoverEdit.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Neu.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDarchivieren.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf frmMain.RibbonControlMain.Width < 895 + otherRibbonWidth And frmMain.RibbonControlMain.Width >= 861 + otherRibbonWidth Then
                btn_Extras.ButtonStyle = eButtonStyle.Default
                btn_DruckerTop.ButtonStyle = eButtonStyle.ImageAndText
                btn_CoverEdit.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Neu.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDarchivieren.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf frmMain.RibbonControlMain.Width < 861 + otherRibbonWidth And frmMain.RibbonControlMain.Width >= 792 + otherRibbonWidth Then
                btn_Extras.ButtonStyle = eButtonStyle.Default
                btn_DruckerTop.ButtonStyle = eButtonStyle.Default
                btn_CoverEdit.ButtonStyle = eButtonStyle.Default
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Neu.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDarchivieren.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf frmMain.RibbonControlMain.Width < 792 + otherRibbonWidth And frmMain.RibbonControlMain.Width >= 750 + otherRibbonWidth Then
                btn_Extras.ButtonStyle = eButtonStyle.Default
                btn_DruckerTop.ButtonStyle = eButtonStyle.Default
                btn_CoverEdit.ButtonStyle = eButtonStyle.Default
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.Default
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.Default
                btn_Kate_Neu.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.ImageAndText
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.ImageAndText
                btn_CDarchivieren.ButtonStyle = eButtonStyle.ImageAndText
            ElseIf frmMain.RibbonControlMain.Width < 750 + otherRibbonWidth And frmMain.RibbonControlMain.Width >= 678 + otherRibbonWidth Then
                btn_Extras.ButtonStyle = eButtonStyle.Default
                btn_DruckerTop.ButtonStyle = eButtonStyle.Default
                btn_CoverEdit.ButtonStyle = eButtonStyle.Default
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.Default
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.Default
                btn_Kate_Neu.ButtonStyle = eButtonStyle.Default
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.Default
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.Default
                btn_CDarchivieren.ButtonStyle = eButtonStyle.ImageAndText
            Else
                btn_Extras.ButtonStyle = eButtonStyle.Default
                btn_DruckerTop.ButtonStyle = eButtonStyle.Default
                btn_CoverEdit.ButtonStyle = eButtonStyle.Default
                btn_CDvollstLoeschen.ButtonStyle = eButtonStyle.Default
                btn_Loeschen_Musikdateien.ButtonStyle = eButtonStyle.Default
                btn_Kate_Neu.ButtonStyle = eButtonStyle.Default
                btn_Kate_Umbenennen.ButtonStyle = eButtonStyle.Default
                btn_Kate_Loeschen.ButtonStyle = eButtonStyle.Default
                btn_CDarchivieren.ButtonStyle = eButtonStyle.Default
            End If
        End If
        ' These five widths are set on every tick, outside the load and closing guard, so they are
        ' applied even when the style logic is skipped.
        RibbonBar1.Width = 2000
        RibbonBar2.Width = 2000
        RibbonBar3.Width = 2000
        RibbonBar6.Width = 2000
        RibbonBar7.Width = 2000
    End Sub

    ''' <summary>
    ''' A width change of the CD ribbon bar schedules a re-check through the debounce timer.
    ''' </summary>
    Private Sub RibbonBar_CDs_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RibbonBar_CDs.SizeChanged
        checkRibbonsWidth()
    End Sub

    Private Sub frm_CDs_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Form resizes trigger a re-check only when the form is maximized. Other size changes rely
        ' on the ribbon bar's own SizeChanged event.
        If Me.WindowState = FormWindowState.Maximized Then
            checkRibbonsWidth()
        End If
    End Sub

    ''' <summary>
    ''' Enables each lyric context-menu entry when the menu opens, based on the clipboard, the
    ''' current selection and whether BigTextEditArtistTitle is set.
    ''' </summary>
    Private Sub Kontext_Lyric_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles Kontext_Lyric.PopupOpen
        Dim clipText As String
        Dim SelText As Boolean
        clipText = ""
        ' Any clipboard access error is swallowed, and clipText stays empty. If the clipboard
        ' holds no text, GetData returns Nothing, which VB compares as equal to "", so Paste stays
        ' disabled either way.
        Try
            clipText = Windows.Forms.Clipboard.GetData(System.Windows.Forms.DataFormats.Text)
        Catch ex As Exception
        End Try

        btn_Lyr_Paste.Tag = ""
        ' Paste needs both non-empty clipboard text and a non-empty BigTextEditArtistTitle.
        btn_Lyr_Paste.Enabled = (Not clipText = "") And (Not BigTextEditArtistTitle = "")
        ' Copy, cut and delete apply only to a selection, so a caret with no selected characters
        ' disables all three.
        SelText = txt_Info1_Lyric.SelectionLength > 0
        btn_Lyr_Copy.Enabled = SelText
        btn_Lyr_Cut.Enabled = SelText
        btn_Lyr_Loeschen.Enabled = SelText
        ' Printing needs lyric text and the same artist/title value that Paste requires.
        btn_Lyr_Print.Enabled = (Not txt_Info1_Lyric.Text = "") And (Not BigTextEditArtistTitle = "")

    End Sub

    ''' <summary>
    ''' Puts the selection on the clipboard first and then removes it from the text box, so the text
    ''' ends up on the clipboard before it leaves the box.
    ''' </summary>
    Private Sub btn_Lyr_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Cut.Click
        Clipboard.SetData(DataFormats.Text, txt_Info1_Lyric.SelectedText)
        txt_Info1_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Copy.Click
        Clipboard.SetData(DataFormats.Text, txt_Info1_Lyric.SelectedText)
    End Sub

    ''' <summary>
    ''' Replaces the current selection with the clipboard text. With nothing selected, it inserts
    ''' the text at the caret.
    ''' </summary>
    Private Sub btn_Lyr_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Paste.Click
        txt_Info1_Lyric.SelectedText = Clipboard.GetData(DataFormats.Text)
    End Sub

    Private Sub btn_Lyr_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Loeschen.Click
        txt_Info1_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_SelAll.Click
        txt_Info1_Lyric.SelectAll()
    End Sub

    ''' <summary>
    ''' Sets the shared text and print type before the preview dialog is created and shown modally.
    ''' Disposal afterwards ignores any exception.
    ''' </summary>
    Private Sub btn_Lyr_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Print.Click
        BigTextEditText = txt_Info1_Lyric.Text
        Drucken.DruckTyp = WP_Class1.PrtTpe.BigText
        Dim f As Form
        f = New Druckvorschau
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records that the button is held and when the press began, as milliseconds within the day.
    ''' </summary>
    Private Sub btn_info1_Next_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Info1_Next.MouseDown
        NextMouseIsDown = True
        ' Subtracts the date rounded to a whole day from the OLE Automation date and scales the
        ' remaining fraction of a day to milliseconds. For example, at 06:00 the fraction is 0.25,
        ' which gives 0.25 × 86,400,000 = 21,600,000.
        NextMouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000 'in Millisekunden
    End Sub
    ''' <summary>
    ''' Release clears both the flag and the start time and restores the default cursor.
    ''' </summary>
    Private Sub btn_info1_Next_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Info1_Next.MouseUp
        NextMouseIsDown = False
        NextMouseIsDownStart = 0
        btn_Info1_Next.Cursor = Cursors.Default
    End Sub
    Private Sub btn_info1_Prev_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Info1_Prev.MouseDown
        PrevMouseIsDown = True
        ' Uses the same millisecond calculation as the next button.
        PrevMouseIsDownStart = (Now.ToOADate() - Math.Round(Now.ToOADate(), 0)) * 24 * 60 * 60 * 1000
    End Sub
    Private Sub btn_info1_Prev_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btn_Info1_Prev.MouseUp
        PrevMouseIsDown = False
        PrevMouseIsDownStart = 0
        btn_Info1_Prev.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies one row of Grid_FullTitleList into every matching row of the library grid and both
    ''' jukebox grids, but only for forms flagged as loaded. Rows match when their WINICON user data
    ''' equals the source row's key. If several rows share the key, all of them are updated. If none
    ''' match, nothing changes.
    ''' </summary>
    Private Sub SyncRow_To_Other(ByVal SourceRow As Integer)
        Dim WERTUNG_IN_GRID As Integer
        Dim INTERPRET_IN_GRID As Integer
        Dim TITEL_IN_GRID As Integer
        Dim LYRIC_IN_GRID As Integer
        Dim KOMMENTAR_IN_GRID As Integer
        Dim WINICONNR As String
        Dim TargetGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim iTargetGridRow As Integer
        Dim iTargetColWinIcon As Integer
        Dim iTargetColWertung As Integer
        Dim iTargetColInterpret As Integer
        Dim iTargetColTitel As Integer
        Dim iTargetColLyric As Integer
        Dim iTargetColKommentar As Integer
        Dim frm_Bib As frm_Bibliothek
        Dim frm_Jb As frm_Jukebox

        ' The key comes from the user data of the TITEL_7 column. KOMMENTAR_IN_GRID below uses
        ' that same column's cell data for the comment text.
        WINICONNR = Grid_FullTitleList.GetUserData(SourceRow, getTitelColNoFromName("TITEL_7"))

        WERTUNG_IN_GRID = getTitelColNoFromName("TITEL_2")
        INTERPRET_IN_GRID = getTitelColNoFromName("TITEL_3")
        TITEL_IN_GRID = getTitelColNoFromName("TITEL_4")
        LYRIC_IN_GRID = getTitelColNoFromName("TITEL_6")
        KOMMENTAR_IN_GRID = getTitelColNoFromName("TITEL_7")

        ' Wertung usw.. auch in anderen Grids updaten:
        If Loaded_Bibliothek Then
            ' Uses the form's default instance and resolves target columns by name, because the
            ' column positions can differ from the source grid.
            frm_Bib = frm_Bibliothek
            iTargetColWinIcon = frm_Bib.getColNoFromName("WINICON")
            iTargetColWertung = frm_Bib.getColNoFromName("WERTUNG")
            iTargetColInterpret = frm_Bib.getColNoFromName("INTERPRET")
            iTargetColTitel = frm_Bib.getColNoFromName("TITEL")
            iTargetColLyric = frm_Bib.getColNoFromName("LYRIC")
            iTargetColKommentar = frm_Bib.getColNoFromName("KOMMENTAR")
            TargetGrid = frm_Bib.Grid1
            ' Row 0 is skipped as the header row, so a grid with only that row is left alone.
            ' BeginUpdate and EndUpdate suspend repainting while the loop writes cells.
            If TargetGrid.Rows.Count > 1 Then
                TargetGrid.BeginUpdate()
                For iTargetGridRow = 1 To TargetGrid.Rows.Count - 1
                    If TargetGrid.GetUserData(iTargetGridRow, iTargetColWinIcon) = WINICONNR Then
                        ' The rating is carried in user data, and its cell image is cleared.
                        ' Artist gets both display data and user data. Title, lyric and comment
                        ' get display data only.
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColWertung, Grid_FullTitleList.GetUserData(SourceRow, WERTUNG_IN_GRID))
                        TargetGrid.SetCellImage(iTargetGridRow, iTargetColWertung, Nothing)
                        TargetGrid.SetData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetUserData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColTitel, Grid_FullTitleList.GetData(SourceRow, TITEL_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColLyric, Grid_FullTitleList.GetData(SourceRow, LYRIC_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColKommentar, Grid_FullTitleList.GetData(SourceRow, KOMMENTAR_IN_GRID))
                    End If
                Next
                TargetGrid.EndUpdate()
            End If
            TargetGrid = Nothing
            frm_Bib = Nothing
        End If
        If Loaded_Jukebox Then
            'Grid 1
            frm_Jb = frm_Jukebox
            ' In the jukebox form, False resolves columns for Grid1 and True for Grid2, and each
            ' grid is matched and updated the same way as the library grid.
            iTargetColWinIcon = frm_Jb.getColNoFromName("WINICON", False)
            iTargetColWertung = frm_Jb.getColNoFromName("WERTUNG", False)
            iTargetColInterpret = frm_Jb.getColNoFromName("INTERPRET", False)
            iTargetColTitel = frm_Jb.getColNoFromName("TITEL", False)
            iTargetColLyric = frm_Jb.getColNoFromName("LYRIC", False)
            iTargetColKommentar = frm_Jb.getColNoFromName("KOMMENTAR", False)

            TargetGrid = frm_Jb.Grid1
            If TargetGrid.Rows.Count > 1 Then
                TargetGrid.BeginUpdate()
                For iTargetGridRow = 1 To TargetGrid.Rows.Count - 1
                    If TargetGrid.GetUserData(iTargetGridRow, iTargetColWinIcon) = WINICONNR Then
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColWertung, Grid_FullTitleList.GetUserData(SourceRow, WERTUNG_IN_GRID))
                        TargetGrid.SetCellImage(iTargetGridRow, iTargetColWertung, Nothing)
                        TargetGrid.SetData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetUserData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColTitel, Grid_FullTitleList.GetData(SourceRow, TITEL_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColLyric, Grid_FullTitleList.GetData(SourceRow, LYRIC_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColKommentar, Grid_FullTitleList.GetData(SourceRow, KOMMENTAR_IN_GRID))
                    End If
                Next
                TargetGrid.EndUpdate()
            End If
            TargetGrid = Nothing
            'Grid 2
            iTargetColWinIcon = frm_Jb.getColNoFromName("WINICON", True)
            iTargetColWertung = frm_Jb.getColNoFromName("WERTUNG", True)
            iTargetColInterpret = frm_Jb.getColNoFromName("INTERPRET", True)
            iTargetColTitel = frm_Jb.getColNoFromName("TITEL", True)
            iTargetColLyric = frm_Jb.getColNoFromName("LYRIC", True)
            iTargetColKommentar = frm_Jb.getColNoFromName("KOMMENTAR", True)
            ' The second jukebox grid is matched with columns looked up with True, then updated
            ' row by row like Grid1.
            TargetGrid = frm_Jb.Grid2
            If TargetGrid.Rows.Count > 1 Then
                TargetGrid.BeginUpdate()
                For iTargetGridRow = 1 To TargetGrid.Rows.Count - 1
                    If TargetGrid.GetUserData(iTargetGridRow, iTargetColWinIcon) = WINICONNR Then
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColWertung, Grid_FullTitleList.GetUserData(SourceRow, WERTUNG_IN_GRID))
                        TargetGrid.SetCellImage(iTargetGridRow, iTargetColWertung, Nothing)
                        TargetGrid.SetData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetUserData(iTargetGridRow, iTargetColInterpret, Grid_FullTitleList.GetUserData(SourceRow, INTERPRET_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColTitel, Grid_FullTitleList.GetData(SourceRow, TITEL_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColLyric, Grid_FullTitleList.GetData(SourceRow, LYRIC_IN_GRID))
                        TargetGrid.SetData(iTargetGridRow, iTargetColKommentar, Grid_FullTitleList.GetData(SourceRow, KOMMENTAR_IN_GRID))
                    End If
                Next
                TargetGrid.EndUpdate()
            End If
            TargetGrid = Nothing
            ' Clears the local reference once both jukebox grids have been updated.
            frm_Jb = Nothing
        End If
    End Sub
End Class
