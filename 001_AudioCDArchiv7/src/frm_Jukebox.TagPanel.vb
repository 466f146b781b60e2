' Keeps the jukebox form's tag side panel in step with the grid selection and writes single-row
' edits back into the grid. FillTagPanel reads the selection. With nothing or a group node
' selected it collapses and disables the panel. With one row it copies that row's cells into the
' editable fields. With several rows it shows the multi-edit panel, filled only with values that
' all selected rows share. While it writes the fields it sets isChangingRow, and every TextChanged
' handler checks that flag along with LoadComplete, isOnClosing, isFillGrid and isAfterEdit, so
' programmatic changes are not mistaken for user edits. A user edit with one row selected goes
' into the grid cell and then to Aenderungen_Uebernehmen; with several rows selected it shows
' Panel_Tag_Uebernehmen and disables the grid, the other panels and the main window's ribbon and
' bar.
Imports System.Data.OleDb
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.Interop

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "PRIVATE METHODEN"


    ''' <summary>
    ''' Rebuilds the tag panel from the current grid selection; the branch taken depends only on how
    ''' many rows are selected and whether the single row is a group node.
    ''' </summary>
    Private Sub FillTagPanel()
        ' Does nothing until the form reports that loading is complete, so the grid columns looked
        ' up below are in place.
        If LoadComplete = False Then Exit Sub
        ' Raised for the whole method so the TextChanged handlers below return at once instead of
        ' writing every field assignment back into the grid; it is cleared again at the end of the
        ' method.
        isChangingRow = True
        ' The three cases are: no selection, a single row (data row or group node), and two or
        ' more rows.
        Select Case Grid1.Rows.Selected.Count
            Case 0
                ' With no selection the panel is collapsed and disabled, and the splitter shrinks
                ' to 1 pixel so the user cannot drag it open.
                ExpandablePanel_ID3Tag.Expanded = False
                ExpandablePanel_ID3Tag.Enabled = False
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False
            Case 1
                'Wenn Gruppenname  -> expandablpanel schließen
                If Grid1.Rows(Grid1.Row).IsNode = True Then
                    ' A group node carries no tag values of its own, so it is handled exactly like
                    ' an empty selection.
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ExpandableSplitter2.Width = 1
                    ExpandableSplitter2.Enabled = False
                Else
                    ' The fields are filled only while the panel is expanded; a collapsed panel
                    ' keeps whatever values it showed last.
                    If ExpandablePanel_ID3Tag.Expanded Then
                        ' Swaps in the single-row layout and enables every editable field, because
                        ' the multi-row branch below may have disabled them.
                        Panel_EinzelTag.Visible = True
                        Panel_MehrfachTag.Visible = False

                        'Bei nur einer markierten Zeile:
                        Panel_BildEdit.Enabled = True
                        txt_Tag_Album.Enabled = True
                        txt_Tag_Artist.Enabled = True
                        txt_Tag_Komponist.Enabled = True
                        txt_Tag_Dirigent.Enabled = True
                        txt_Tag_Orchester.Enabled = True
                        txt_Tag_Comment.Enabled = True
                        txt_Tag_Title.Enabled = True
                        cbo_Tag_Genre.Enabled = True
                        num_Tag_Jahr.Enabled = True
                        num_Tag_Track.Enabled = True

                        ' Row 0 is excluded here and skipped by the multi-row loop as well, so
                        ' only rows from index 1 up are read as data. Grid1.Row, the cursor row,
                        ' is taken as the one selected row.
                        Dim akt_Row As Integer = Grid1.Row
                        If akt_Row > 0 And akt_Row < Grid1.Rows.Count Then
                            txt_Tag_Album.Text = Grid1.GetData(akt_Row, getColNoFromName("ALBUM"))
                            ' The artist is read from the cell's user data, not its display text;
                            ' txt_Tag_Artist_TextChanged writes both, so the two stay equal after
                            ' edits made here.
                            txt_Tag_Artist.Text = Grid1.GetUserData(akt_Row, getColNoFromName("INTERPRET"))
                            txt_Tag_Title.Text = Grid1.GetData(akt_Row, getColNoFromName("TITEL"))
                            txt_Tag_Komponist.Text = Grid1.GetData(akt_Row, getColNoFromName("KOMPONIST"))
                            txt_Tag_Dirigent.Text = Grid1.GetData(akt_Row, getColNoFromName("DIRIGENT"))
                            txt_Tag_Orchester.Text = Grid1.GetData(akt_Row, getColNoFromName("ORCHESTER"))
                            txt_Tag_Comment.Text = Grid1.GetData(akt_Row, getColNoFromName("KOMMENTAR"))
                            cbo_Tag_Genre.Text = Grid1.GetData(akt_Row, getColNoFromName("GENRE"))
                            Dim dblWert As Double
                            ' Val yields 0 for empty or non-numeric text, and 0 falls outside the
                            ' accepted range. For example "07" gives 7 and is shown, while "" or
                            ' "120" clears the control.
                            dblWert = Val(Grid1.GetData(akt_Row, getColNoFromName("TRACK")))
                            If dblWert < 1 Or dblWert > 99 Then
                                num_Tag_Track.ValueObject = Nothing
                            Else
                                num_Tag_Track.Value = dblWert
                            End If

                            ' The same rule applies to the year with a range of 1 to 2999. For
                            ' example "1985" is shown, but "" (0) leaves the control empty.
                            dblWert = Val(Grid1.GetData(akt_Row, getColNoFromName("JAHR")))
                            If dblWert < 1 Or dblWert > 2999 Then
                                num_Tag_Jahr.ValueObject = Nothing
                            Else
                                num_Tag_Jahr.Value = dblWert
                            End If
                            ' BubbleBar3.Enabled is not set in this branch; its value comes from
                            ' elsewhere, for example from the multi-row branch, which sets it from
                            ' the file types. The cover image is shown only when the panel is at
                            ' least 575 pixels tall.
                            If BubbleBar3.Enabled = True Then
                                img_Tag_Cover.Visible = ExpandablePanel_ID3Tag.Height >= 575
                                lbl_Info_KeinBildMoeglich.Visible = False
                                lbl_CVTT.Visible = True
                            Else
                                img_Tag_Cover.Visible = False
                                lbl_Info_KeinBildMoeglich.Visible = True
                                lbl_CVTT.Visible = False
                            End If
                        End If

                    End If



                End If
            ' Two or more rows are selected; the progress bar is reset and hidden first.
            Case Else
                ProgressBar1.Text = ""
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False

                ' As in the single-row case, nothing is filled while the panel is collapsed.
                If ExpandablePanel_ID3Tag.Expanded Then
                    Panel_EinzelTag.Visible = False
                    Panel_MehrfachTag.Visible = True

                    'Wenn mehrere markierten Zeilen:
                    Panel_BildEdit.Enabled = True
                    ' With several rows selected, printing the cover is disabled. The other cover
                    ' actions stay enabled, and the internet search is enabled only while a
                    ' connection is flagged.
                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = True
                    btn_Cover_Loeschen.Enabled = True
                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True


                    ' Every field's check box starts cleared for each new multi-selection.
                    chk_Tag_Album.Checked = False
                    chk_Tag_Artist.Checked = False
                    chk_Tag_Komponist.Checked = False
                    chk_Tag_Dirigent.Checked = False
                    chk_Tag_Orchester.Checked = False
                    chk_Tag_Comment.Checked = False
                    chk_Tag_Genre.Checked = False
                    chk_Tag_Jahr.Checked = False
                    chk_Tag_Title.Checked = False
                    chk_Tag_Track.Checked = False


                    ' All value fields start disabled and empty, so a field whose values differ
                    ' across the rows stays blank.
                    txt_Tag_Album.Enabled = False
                    txt_Tag_Artist.Enabled = False
                    txt_Tag_Komponist.Enabled = False
                    txt_Tag_Dirigent.Enabled = False
                    txt_Tag_Orchester.Enabled = False
                    txt_Tag_Comment.Enabled = False
                    txt_Tag_Title.Enabled = False
                    cbo_Tag_Genre.Enabled = False
                    num_Tag_Jahr.Enabled = False
                    num_Tag_Track.Enabled = False

                    txt_Tag_Album.Text = ""
                    txt_Tag_Artist.Text = ""
                    txt_Tag_Comment.Text = ""
                    txt_Tag_Title.Text = ""
                    cbo_Tag_Genre.Text = ""
                    txt_Tag_Komponist.Text = ""
                    txt_Tag_Dirigent.Text = ""
                    txt_Tag_Orchester.Text = ""


                    num_Tag_Jahr.ValueObject = Nothing
                    num_Tag_Track.ValueObject = Nothing

                    ' Resets the cover preview to a blank resource image, because no single cover
                    ' stands for several rows.
                    img_Tag_Cover.Image = My.Resources.Blank_16


                    ' One list per field collects the distinct values found across the selected
                    ' rows.
                    Dim colAlbum As New ArrayList
                    Dim colInterpret As New ArrayList
                    Dim colComment As New ArrayList
                    Dim colTitle As New ArrayList
                    Dim colGenre As New ArrayList
                    Dim colTrack As New ArrayList
                    Dim colJahr As New ArrayList
                    Dim colKomponist As New ArrayList
                    Dim colDirigent As New ArrayList
                    Dim colOrchester As New ArrayList
                    ' Column indexes are looked up once here rather than once per row inside the
                    ' loop.
                    Dim paramAlbumColNo As Integer = getColNoFromName("ALBUM")
                    Dim paramInterpretColNo As Integer = getColNoFromName("INTERPRET")
                    Dim paramTitleColNo As Integer = getColNoFromName("TITEL")
                    Dim paramCommentColNo As Integer = getColNoFromName("KOMMENTAR")
                    Dim paramKomponistColNo As Integer = getColNoFromName("KOMPONIST")
                    Dim paramDirigentColNo As Integer = getColNoFromName("DIRIGENT")
                    Dim paramOrchesterColNo As Integer = getColNoFromName("ORCHESTER")
                    Dim paramGenreColNo As Integer = getColNoFromName("GENRE")
                    Dim paramTrackColNo As Integer = getColNoFromName("TRACK")
                    Dim paramJahrColNo As Integer = getColNoFromName("JAHR")
                    Dim paramTypColNo As Integer = getColNoFromName("TYP")


                    With Grid1
                        ' BeginUpdate and EndUpdate bracket the scan and the cover-related UI
                        ' changes.
                        .BeginUpdate()
                        Dim isCoverzeileVorhanden As Boolean = False
                        ' Walks every row from index 1 and reads only the selected ones; row 0 is
                        ' skipped, as in the single-row case.
                        For row As Integer = 1 To .Rows.Count - 1
                            If .Rows(row).Selected = True Then
                                Dim item As String = ""
                                item = .GetData(row, paramAlbumColNo)
                                ' ArrayList.Contains compares strings with their ordinary
                                ' equality, which is case-sensitive. For example "Abbey Road" and
                                ' "abbey road" count as two values, and the album field then stays
                                ' blank.
                                If colAlbum.Contains(item) = False Then colAlbum.Add(item)
                                ' The artist again comes from user data, matching the single-row
                                ' branch.
                                item = .GetUserData(row, paramInterpretColNo)
                                If colInterpret.Contains(item) = False Then colInterpret.Add(item)
                                item = .GetData(row, paramTitleColNo)
                                If colTitle.Contains(item) = False Then colTitle.Add(item)
                                item = .GetData(row, paramCommentColNo)
                                If colComment.Contains(item) = False Then colComment.Add(item)
                                item = .GetData(row, paramGenreColNo)
                                If colGenre.Contains(item) = False Then colGenre.Add(item)
                                item = .GetData(row, paramTrackColNo)
                                If colTrack.Contains(item) = False Then colTrack.Add(item)
                                item = .GetData(row, paramJahrColNo)
                                If colJahr.Contains(item) = False Then colJahr.Add(item)
                                item = .GetData(row, paramKomponistColNo)
                                If colKomponist.Contains(item) = False Then colKomponist.Add(item)
                                item = .GetData(row, paramDirigentColNo)
                                If colDirigent.Contains(item) = False Then colDirigent.Add(item)
                                item = .GetData(row, paramOrchesterColNo)
                                If colOrchester.Contains(item) = False Then colOrchester.Add(item)

                                ' Cover editing counts as possible if at least one selected row
                                ' has one of these exact lowercase types; for example "MP3" would
                                ' not match.
                                item = .GetData(row, paramTypColNo)
                                Select Case item
                                    Case "mp3", "wma", "mp4", "m4a"
                                        isCoverzeileVorhanden = True
                                End Select
                            End If
                        Next
                        ' One flag drives the bubble bar, the label, the cover image (which also
                        ' needs a panel height of at least 575) and the "no picture possible"
                        ' hint, which is shown in the opposite case.
                        BubbleBar3.Enabled = isCoverzeileVorhanden
                        lbl_CVTT.Visible = isCoverzeileVorhanden
                        img_Tag_Cover.Visible = isCoverzeileVorhanden And ExpandablePanel_ID3Tag.Height >= 575
                        lbl_Info_KeinBildMoeglich.Visible = Not isCoverzeileVorhanden
                        .EndUpdate()
                    End With

                    ' A field is filled only when all selected rows share one value. For example,
                    ' three tracks of album "X" with different titles give Album = "X" and an
                    ' empty Title.
                    If colAlbum.Count = 1 Then
                        txt_Tag_Album.Text = colAlbum(0)
                    End If
                    If colInterpret.Count = 1 Then
                        txt_Tag_Artist.Text = colInterpret(0)
                    End If
                    If colTitle.Count = 1 Then
                        txt_Tag_Title.Text = colTitle(0)
                    End If
                    If colComment.Count = 1 Then
                        txt_Tag_Comment.Text = colComment(0)
                    End If
                    If colKomponist.Count = 1 Then
                        txt_Tag_Komponist.Text = colKomponist(0)
                    End If
                    If colDirigent.Count = 1 Then
                        txt_Tag_Dirigent.Text = colDirigent(0)
                    End If
                    If colOrchester.Count = 1 Then
                        txt_Tag_Orchester.Text = colOrchester(0)
                    End If
                    If colGenre.Count = 1 Then
                        cbo_Tag_Genre.Text = colGenre(0)
                    End If
                    If colTrack.Count = 1 Then
                        ' Val turns the shared text into a number. Any exception from setting the
                        ' control's value is discarded, and the field stays empty as cleared
                        ' above.
                        Try
                            num_Tag_Track.Value = Val(colTrack(0))
                        Catch ex As Exception

                        End Try
                    End If
                    If colJahr.Count = 1 Then
                        Try
                            ' The same handling applies to the shared year.
                            num_Tag_Jahr.Value = Val(colJahr(0))
                        Catch ex As Exception

                        End Try
                    End If

                    ' Each field's Tag receives the value just displayed, which records the
                    ' starting state of the multi-row edit.
                    txt_Tag_Album.Tag = txt_Tag_Album.Text
                    txt_Tag_Artist.Tag = txt_Tag_Artist.Text
                    txt_Tag_Title.Tag = txt_Tag_Title.Text
                    cbo_Tag_Genre.Tag = cbo_Tag_Genre.Text
                    txt_Tag_Komponist.Tag = txt_Tag_Komponist.Text
                    txt_Tag_Dirigent.Tag = txt_Tag_Dirigent.Text
                    txt_Tag_Orchester.Tag = txt_Tag_Orchester.Text
                    txt_Tag_Comment.Tag = txt_Tag_Comment.Text
                    ' A numeric field's Tag is "" when the control is empty; otherwise it holds
                    ' the value formatted as a whole number. For example 7 becomes "7" and 1985
                    ' becomes "1985".
                    num_Tag_Track.Tag = ""
                    If num_Tag_Track.ValueObject IsNot Nothing Then
                        num_Tag_Track.Tag = Format(num_Tag_Track.Value, "########0")
                    End If
                    num_Tag_Jahr.Tag = ""
                    If num_Tag_Jahr.ValueObject IsNot Nothing Then
                        num_Tag_Jahr.Tag = Format(num_Tag_Jahr.Value, "########0")
                    End If

                End If

        End Select
        ' Cleared only after every field has been set, so only edits made after this point reach
        ' the handlers.
        isChangingRow = False
    End Sub
#End Region

#Region "Textboxen TextChanged"

    ''' <summary>
    ''' Every handler in this region follows one pattern. It ignores changes made during loading,
    ''' closing, grid filling, after-edit processing or FillTagPanel. With one row selected it
    ''' writes the new text into that row's cell and passes the matching ZuAendern value, the grid
    ''' and 0 to Aenderungen_Uebernehmen. Otherwise it shows Panel_Tag_Uebernehmen and disables the
    ''' rest of the form and the main window's ribbon and bar.
    ''' </summary>
    Private Sub txt_Tag_Album_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Album.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        ' Grid1.Row is taken as the edited row, the same row FillTagPanel read the values from.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("ALBUM"), txt_Tag_Album.Text)
            Aenderungen_Uebernehmen(ZuAendern.Album, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The artist is written to both the user data and the display data, because FillTagPanel reads
    ''' the user data while the grid shows the display data.
    ''' </summary>
    Private Sub txt_Tag_Artist_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Artist.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetUserData(akt_Row, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
            Grid1.SetData(akt_Row, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
            Aenderungen_Uebernehmen(ZuAendern.Artist, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the title, stored in the TITEL column and reported as ZuAendern.Title.
    ''' </summary>
    Private Sub txt_Tag_Title_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Title.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("TITEL"), txt_Tag_Title.Text)
            Aenderungen_Uebernehmen(ZuAendern.Title, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the composer column KOMPONIST, reported as ZuAendern.Komponist.
    ''' </summary>
    Private Sub txt_Tag_Komponist_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Komponist.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("KOMPONIST"), txt_Tag_Komponist.Text)
            Aenderungen_Uebernehmen(ZuAendern.Komponist, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the conductor column DIRIGENT, reported as ZuAendern.Dirigent.
    ''' </summary>
    Private Sub txt_Tag_Dirigent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Dirigent.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub

        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("DIRIGENT"), txt_Tag_Dirigent.Text)
            Aenderungen_Uebernehmen(ZuAendern.Dirigent, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the orchestra column ORCHESTER, reported as ZuAendern.Orchester.
    ''' </summary>
    Private Sub txt_Tag_Orchester_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Orchester.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("ORCHESTER"), txt_Tag_Orchester.Text)
            Aenderungen_Uebernehmen(ZuAendern.Orchester, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the comment, stored in the KOMMENTAR column and reported as
    ''' ZuAendern.Comment.
    ''' </summary>
    Private Sub txt_Tag_Comment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Tag_Comment.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub

        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("KOMMENTAR"), txt_Tag_Comment.Text)
            Aenderungen_Uebernehmen(ZuAendern.Comment, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the genre combo box. It reacts to TextChanged, so both typed text and a
    ''' list pick write the GENRE column and report ZuAendern.Genre.
    ''' </summary>
    Private Sub cbo_Tag_Genre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Tag_Genre.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("GENRE"), cbo_Tag_Genre.Text)
            Aenderungen_Uebernehmen(ZuAendern.Genre, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub
#End Region

End Class
