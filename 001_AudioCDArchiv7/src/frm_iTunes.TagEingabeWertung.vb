' Partial form code that writes edits from the tag input controls back into Grid1, sets a rating
' on the selected grid rows, remembers the filter panel width and prints a cover image. Each tag
' handler acts only when the form is loaded and not closing, and when the form is not itself
' changing rows, filling the grid or finishing an edit, so values pushed into the controls by code
' do not echo back into the grid. With exactly one selected row the new value goes straight into
' that row and Aenderungen_Uebernehmen is called with the matching ZuAendern member. Otherwise the
' form shows Panel_Tag_Uebernehmen and disables the rest of itself and the main window's ribbon
' and bar. Cover printing runs in two steps that share the DruckCover field: the button handler
' renders the image into a temporary file and opens the preview, and Drucken_Coverbild builds the
' print document from that file.
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "Controlvariables"
#End Region

    ' Enthält die LiteCoverDatei zum Drucken

#Region "Feldänderungen überprüfen und Tag aktualisieren"

#End Region


    ''' <summary>
    ''' Album text goes into the ALBUM column. The single-row path writes to Grid1.Row, the cursor
    ''' row, rather than looking up the selected row, so the two are expected to coincide when
    ''' exactly one row is selected.
    ''' </summary>
    Private Sub txt_Tag_Album_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Album.TextChanged
        ' LoadComplete and isOnClosing keep the handler silent while the form is being populated
        ' or torn down.
        If LoadComplete = True AndAlso isOnClosing = False Then
            ' All three flags must be False; each one marks a phase in which the form itself sets
            ' the control text, and writing back then would feed the value into the grid again.
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                    isAfterEdit = False Then 'This condition protects against recursion
                ' A Selected.Count of 0 also falls into the Else branch, so an edit with no
                ' selected row shows the apply panel instead of writing to the grid.
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("ALBUM"), txt_Tag_Album.Text)
                    ' The second argument is 0 in every call to Aenderungen_Uebernehmen in this
                    ' file.
                    Call Aenderungen_Uebernehmen(ZuAendern.Album, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    ' With the top, filter and player panels, the grid and the main window's
                    ' ribbon and bar disabled, neither the selection nor other commands can be
                    ' used while Panel_Tag_Uebernehmen is visible.
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Artist text goes into the INTERPRET column, following the same guard and single-row versus
    ''' multi-row split as the album handler.
    ''' </summary>
    Private Sub txt_Tag_Artist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Artist.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                    ' Unlike the other text fields, Artist also stores the text as the cell's user
                    ' data, so the displayed value and the user data of INTERPRET stay equal.
                    Grid1.SetUserData(i, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Title text goes into the TITEL column with the same guard and branching.
    ''' </summary>
    Private Sub txt_Tag_Title_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Title.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("TITEL"), txt_Tag_Title.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Title, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If


            End If
        End If
    End Sub
    ''' <summary>
    ''' Composer text goes into the KOMPONIST column with the same guard and branching.
    ''' </summary>
    Private Sub txt_Tag_Komponist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Komponist.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("KOMPONIST"), txt_Tag_Komponist.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Conductor text goes into the DIRIGENT column with the same guard and branching.
    ''' </summary>
    Private Sub txt_Tag_Dirigent_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Dirigent.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("DIRIGENT"), txt_Tag_Dirigent.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Orchestra text goes into the ORCHESTER column with the same guard and branching.
    ''' </summary>
    Private Sub txt_Tag_Orchester_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Orchester.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("ORCHESTER"), txt_Tag_Orchester.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Comment text goes into the KOMMENTAR column with the same guard and branching.
    ''' </summary>
    Private Sub txt_Tag_Comment_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Comment.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("KOMMENTAR"), txt_Tag_Comment.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles TextChanged rather than a selection event, so both a picked genre and free typing
    ''' reach the GENRE column.
    ''' </summary>
    Private Sub cbo_Tag_Genre_TextChanged(sender As Object, e As EventArgs) Handles cbo_Tag_Genre.TextChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("GENRE"), cbo_Tag_Genre.Text)
                    Call Aenderungen_Uebernehmen(ZuAendern.Genre, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Clear button of the year input: the value is emptied first, so the JAHR cell receives the
    ''' string computed after the reset rather than the old year.
    ''' </summary>
    Private Sub num_Tag_Jahr_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles num_Tag_Jahr.ButtonClearClick
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                num_Tag_Jahr.ValueObject = Nothing
                Dim wert As String = ""
                ' Only when the control still reports a value after the reset is it formatted;
                ' otherwise wert stays empty and the cell is blanked.
                If num_Tag_Jahr.ValueObject Is Nothing = False Then
                    Try
                        ' The "#####" pattern prints the integer without padding or grouping, and
                        ' every digit is optional: 1999 gives "1999", while 0 gives an empty
                        ' string. If Format throws, the exception is swallowed and wert also stays
                        ' empty.
                        wert = Format(num_Tag_Jahr.Value, "#####")
                    Catch ex As Exception
                    End Try
                End If
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("JAHR"), wert)
                    Call Aenderungen_Uebernehmen(ZuAendern.Year, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Year entered or changed: same flow as the clear button, but it formats the current value
    ''' instead of resetting it first.
    ''' </summary>
    Private Sub num_Tag_Jahr_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Jahr.ValueChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                Dim wert As String = ""
                If num_Tag_Jahr.ValueObject Is Nothing = False Then
                    Try
                        wert = Format(num_Tag_Jahr.Value, "#####")
                    Catch ex As Exception
                    End Try
                End If

                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("JAHR"), wert)
                    Call Aenderungen_Uebernehmen(ZuAendern.Year, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the year clear handler, applied to the TRACK column; declaring wert before the
    ''' reset makes no difference to the result.
    ''' </summary>
    Private Sub num_Tag_Track_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles num_Tag_Track.ButtonClearClick
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                Dim wert As String = ""
                num_Tag_Track.ValueObject = Nothing
                If num_Tag_Track.ValueObject Is Nothing = False Then
                    Try
                        wert = Format(num_Tag_Track.Value, "#####")
                    Catch ex As Exception
                    End Try
                End If
                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("TRACK"), wert)
                    Call Aenderungen_Uebernehmen(ZuAendern.Track, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Track entered or changed; the formatted value goes into the TRACK column of the single
    ''' selected row.
    ''' </summary>
    Private Sub num_Tag_Track_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Track.ValueChanged
        If LoadComplete = True AndAlso isOnClosing = False Then
            If isChangingRow = False AndAlso isFillGrid = False AndAlso
                isAfterEdit = False Then 'This condition protects against recursion
                Dim wert As String = ""

                If num_Tag_Track.ValueObject Is Nothing = False Then
                    Try
                        ' Track 7 becomes "7", and track 0 becomes an empty string because "#####"
                        ' has no required digit.
                        wert = Format(num_Tag_Track.Value, "#####")
                    Catch ex As Exception
                    End Try

                End If

                If Grid1.Rows.Selected.Count = 1 Then
                    Dim i As Integer = Grid1.Row
                    Grid1.SetData(i, getColNoFromName("TRACK"), wert)
                    Call Aenderungen_Uebernehmen(ZuAendern.Track, 0)
                Else
                    ' Auslösen für alle selektierten Rows
                    Panel_Tag_Uebernehmen.Visible = True
                    Panel_Top.Enabled = False
                    Panel_Filter.Enabled = False
                    Panel_Player.Enabled = False
                    Grid1.Enabled = False
                    frmMain.RibbonControlMain.Enabled = False
                    frmMain.Bar1.Enabled = False
                End If

            End If
        End If
    End Sub

#Region "Wertung"

    ''' <summary>
    ''' Applies one rating to every selected row: text, user data and cell image of the WERTUNG
    ''' column are updated, then the change is passed on once.
    ''' </summary>
    Private Sub SetzeWertung(Wertung As Integer)
        ' The column index is looked up once before the loop instead of once per row.
        Dim NO As Integer = getColNoFromName("WERTUNG")
        Dim i As Integer
        With Grid1
            ' BeginUpdate and EndUpdate bracket the loop so the grid redraws once after all rows
            ' have changed, not once per cell.
            .BeginUpdate()
            ' The loop starts at 1, so row 0 is never checked or written.
            For i = 1 To .Rows.Count - 1
                If .Rows(i).Selected = True Then
                    ' "##0" always keeps one digit, unlike "#####" for year and track: rating 0 is
                    ' stored as "0" and 11 as "11". User data and display value receive the same
                    ' text.
                    .SetUserData(i, NO, Format(Wertung, "##0"))
                    .SetData(i, NO, Format(Wertung, "##0"))
                    ' imgW is indexed directly by the rating, so a rating passed in must lie
                    ' within its bounds; the menu handlers here pass only 0 to 11.
                    .SetCellImage(i, NO, imgW(Wertung))
                    Try
                        ' The popup button shows the same image; it is set once per selected row,
                        ' and any exception here is ignored so the remaining rows still get
                        ' updated.
                        btn_BewertPopup2.Image = imgW(Wertung)
                    Catch ex As Exception
                    End Try
                End If
            Next
            .EndUpdate()
        End With
        ' Called once after the loop and without the LoadComplete or recursion guards of the tag
        ' handlers, so it also runs when no row was selected.
        Call Aenderungen_Uebernehmen(ZuAendern.Rating, 0)
    End Sub
    ''' <summary>
    ''' Three menu sets, with no suffix, an "a" suffix and a "b" suffix, each map item N directly to
    ''' rating N for N from 0 to 11.
    ''' </summary>
    Private Sub mnu_TTW_0_Click(sender As Object, e As EventArgs) Handles mnu_TTW_0.Click
        Call SetzeWertung(0)
    End Sub
    Private Sub mnu_TTW_0a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_0a.Click
        Call SetzeWertung(0)
    End Sub
    Private Sub mnu_TTW_1_Click(sender As Object, e As EventArgs) Handles mnu_TTW_1.Click
        Call SetzeWertung(1)
    End Sub
    Private Sub mnu_TTW_1a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_1a.Click
        Call SetzeWertung(1)
    End Sub
    Private Sub mnu_TTW_2_Click(sender As Object, e As EventArgs) Handles mnu_TTW_2.Click
        Call SetzeWertung(2)
    End Sub
    Private Sub mnu_TTW_2a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_2a.Click
        Call SetzeWertung(2)
    End Sub
    Private Sub mnu_TTW_3_Click(sender As Object, e As EventArgs) Handles mnu_TTW_3.Click
        Call SetzeWertung(3)
    End Sub
    Private Sub mnu_TTW_3a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_3a.Click
        Call SetzeWertung(3)
    End Sub
    Private Sub mnu_TTW_4_Click(sender As Object, e As EventArgs) Handles mnu_TTW_4.Click
        Call SetzeWertung(4)
    End Sub
    Private Sub mnu_TTW_4a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_4a.Click
        Call SetzeWertung(4)
    End Sub
    Private Sub mnu_TTW_5_Click(sender As Object, e As EventArgs) Handles mnu_TTW_5.Click
        Call SetzeWertung(5)
    End Sub
    Private Sub mnu_TTW_5a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_5a.Click
        Call SetzeWertung(5)
    End Sub
    Private Sub mnu_TTW_6_Click(sender As Object, e As EventArgs) Handles mnu_TTW_6.Click
        Call SetzeWertung(6)
    End Sub
    Private Sub mnu_TTW_6a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_6a.Click
        Call SetzeWertung(6)
    End Sub
    Private Sub mnu_TTW_7_Click(sender As Object, e As EventArgs) Handles mnu_TTW_7.Click
        Call SetzeWertung(7)
    End Sub
    Private Sub mnu_TTW_7a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_7a.Click
        Call SetzeWertung(7)
    End Sub
    Private Sub mnu_TTW_8_Click(sender As Object, e As EventArgs) Handles mnu_TTW_8.Click
        Call SetzeWertung(8)
    End Sub
    Private Sub mnu_TTW_8a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_8a.Click
        Call SetzeWertung(8)
    End Sub
    Private Sub mnu_TTW_9_Click(sender As Object, e As EventArgs) Handles mnu_TTW_9.Click
        Call SetzeWertung(9)
    End Sub
    Private Sub mnu_TTW_9a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_9a.Click
        Call SetzeWertung(9)
    End Sub
    Private Sub mnu_TTW_10_Click(sender As Object, e As EventArgs) Handles mnu_TTW_10.Click
        Call SetzeWertung(10)
    End Sub
    Private Sub mnu_TTW_10a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_10a.Click
        Call SetzeWertung(10)
    End Sub
    Private Sub mnu_TTW_11_Click(sender As Object, e As EventArgs) Handles mnu_TTW_11.Click
        Call SetzeWertung(11)
    End Sub
    Private Sub mnu_TTW_11a_Click(sender As Object, e As EventArgs) Handles mnu_TTW_11a.Click
        Call SetzeWertung(11)
    End Sub
    Private Sub mnu_TTW_0b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_0b.Click
        Call SetzeWertung(0)
    End Sub
    Private Sub mnu_TTW_1b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_1b.Click
        Call SetzeWertung(1)
    End Sub
    Private Sub mnu_TTW_2b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_2b.Click
        Call SetzeWertung(2)
    End Sub
    Private Sub mnu_TTW_3b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_3b.Click
        Call SetzeWertung(3)
    End Sub
    Private Sub mnu_TTW_4b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_4b.Click
        Call SetzeWertung(4)
    End Sub
    Private Sub mnu_TTW_5b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_5b.Click
        Call SetzeWertung(5)
    End Sub
    Private Sub mnu_TTW_6b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_6b.Click
        Call SetzeWertung(6)
    End Sub
    Private Sub mnu_TTW_7b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_7b.Click
        Call SetzeWertung(7)
    End Sub
    Private Sub mnu_TTW_8b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_8b.Click
        Call SetzeWertung(8)
    End Sub
    Private Sub mnu_TTW_9b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_9b.Click
        Call SetzeWertung(9)
    End Sub
    Private Sub mnu_TTW_10b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_10b.Click
        Call SetzeWertung(10)
    End Sub
    Private Sub mnu_TTW_11b_Click(sender As Object, e As EventArgs) Handles mnu_TTW_11b.Click
        Call SetzeWertung(11)
    End Sub

#End Region

    ''' <summary>
    ''' Besides the usual flags, isTreeLaden must be False, so width changes caused while the tree
    ''' loads are not stored.
    ''' </summary>
    Private Sub Panel_Fiter_SizeChanged(sender As Object, e As EventArgs) Handles Panel_Filter.SizeChanged
        If LoadComplete = True AndAlso isOnClosing = False AndAlso isChangingRow = False AndAlso
            isFillGrid = False AndAlso isTreeLaden = False Then
            ' The current width is kept in CUsettings.iTunes.TreeWidth, and RibbonBar3 is resized
            ' to match; a failure when resizing the ribbon bar is ignored.
            CUsettings.iTunes.TreeWidth = Panel_Filter.Width
            Try
                RibbonBar3.Width = Panel_Filter.Width
            Catch ex As Exception
            End Try
            ' Settings are saved on every qualifying SizeChanged event, so a continuous resize
            ' saves once per event.
            Call WP.Save_CU_Settings("", False)
        End If
    End Sub

#Region "Drucken"
    ''' <summary>
    ''' Prints the cover of the current grid row: the image is first rendered into a temporary file,
    ''' and the preview dialog opens only if that file was actually created.
    ''' </summary>
    Private Sub btn_Cover_Drucken_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Drucken.Click
        ' A new GUID makes the file name unique per click; the path is joined by plain
        ' concatenation, so SessionTemp must already end with a path separator.
        Dim LiteCoverDatei As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString & ".jpg"
        ' The source is the user data of the WIF column in the cursor row Grid1.Row, converted
        ' with CStr.
        WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF"))), LiteCoverDatei, True, False)
        ' When no file was produced, the click ends without a message or dialog.
        If IO.File.Exists(LiteCoverDatei) = True Then
            ' Drucken_Coverbild reads the file from DruckCover, so this field must be set before
            ' the preview dialog is shown.
            DruckCover = LiteCoverDatei
            Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_iTunes
            Dim PV As New Druckvorschau()
            ' ShowDialog blocks until the preview closes; the Dispose after it is wrapped so an
            ' error during cleanup is ignored.
            PV.ShowDialog(Me)
            Try
                PV.Dispose()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ' Drucken starten
    Function Drucken_Coverbild(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        ' bRet is never set to True in this function, so the return value is False on every path.
        Dim bRet As Boolean = False
        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the document is built.
        My.Application.DoEvents()

        ' A margin whose value is 0 is treated as unset and replaced: 15 mm on the left, 10 mm for
        ' each of the other three sides.
        If Drucken.LeftMargin.Value = 0 Then
            Drucken.LeftMargin = "15mm"
        End If
        If Drucken.RightMargin.Value = 0 Then
            Drucken.RightMargin = "10mm"
        End If
        If Drucken.TopMargin.Value = 0 Then
            Drucken.TopMargin = "10mm"
        End If
        If Drucken.BottomMargin.Value = 0 Then
            Drucken.BottomMargin = "10mm"
        End If

        ' A custom paper kind falls back to A4 before the page settings are copied into the
        ' document.
        If Drucken.Paperkind = Printing.PaperKind.Custom Then
            Drucken.Paperkind = Printing.PaperKind.A4
        End If
        If Drucken.Font Is Nothing Then
            Drucken.Font = New Font(SysScreenFontName, 9)
        End If

        With PDoc
            ' Clear removes any earlier content, and StartDoc opens a new document for the page
            ' settings and the image.
            .Clear()
            .StartDoc()

            ' Page margins, orientation and paper kind come entirely from the Drucken settings
            ' after the defaults above were applied.
            With .PageLayout.PageSettings
                .BottomMargin = Drucken.BottomMargin
                .TopMargin = Drucken.TopMargin
                .LeftMargin = Drucken.LeftMargin
                .RightMargin = Drucken.RightMargin
                .Landscape = Drucken.Landscape
                .PaperKind = Drucken.Paperkind
            End With

            .Style.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)

            ' The whole file is read into memory first, so the image is built from a memory stream
            ' and the file on disk is not kept open by it.
            Dim ImageCover As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(DruckCover))).Clone
            Dim Bild As New C1.C1Preview.RenderImage(ImageCover)
            With Bild
                ' Splitting is disabled in both directions, so the image is never divided across
                ' pages.
                .SplitHorzBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .SplitVertBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                .Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                ' The image box is 120 mm square, placed 20 mm in from the left and 20 mm down;
                ' the image is centred within that box.
                .Width = "120mm"
                .Height = "120mm"
                .X = ("20mm")
                .Y = ("20mm")
            End With
            PDoc.Body.Children.Add(Bild)

            .EndDoc()
            ' ReportIsCreating is cleared after EndDoc and before Generate starts the rendering.
            ReportIsCreating = False
            .Generate()
        End With

        Me.Cursor = Cursors.Default

        ' The wait cursor was reset just before this return, once the document had been generated.
        Return bRet
    End Function
#End Region

End Class
