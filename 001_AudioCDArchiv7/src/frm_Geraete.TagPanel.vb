' Keeps the tag-editing panel in step with the rows selected in Grid1 and with edits made directly
' in the grid. FillTagPanel looks at the selection count. With no selection, or with a node row
' selected, it collapses and disables the panel. With one data row it copies that row's cells into
' the single-edit fields. With several rows it shows the multi-edit panel and fills a field only
' when every selected row holds the same value. The checkbox handlers let the user unlock
' individual fields in multi-edit mode. Grid1_AfterEdit mirrors an edited cell into its panel
' field and hands the change to Aenderungen_Uebernehmen, but it ignores edits while isChangingRow
' or isFillGrid is set.
Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Fields"
    '----------------------------------------------------------------
#End Region
#Region "Controls"
#End Region
#Region "ID3 Tag Functions"
    ''' <summary>
    ''' Rebuilds the panel from the current grid selection; it reads only grid cells and control
    ''' state and writes only controls and their Tag values.
    ''' </summary>
    Private Sub FillTagPanel()
        ' Nothing is touched until the form has finished loading, and isChangingRow stays
        ' unchanged on this early exit.
        If LoadComplete = False Then Exit Sub
        ' Stays True for the whole method so that Grid1_AfterEdit, which checks it first, ignores
        ' any edit event raised while fields are filled.
        isChangingRow = True
        Select Case Grid1.Rows.Selected.Count
            Case 0
                '--- Kein Node selected -------
                ExpandablePanel_ID3Tag.Expanded = False
                ' Disabling the panel and shrinking the splitter to 1 pixel leaves nothing to edit
                ' when no row is selected.
                ExpandablePanel_ID3Tag.Enabled = False
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False
                '------------------------------
            Case 1
                '-- if Node is selected --
                If Grid1.Rows(Grid1.Row).IsNode = False Then
                    ' Fields are refreshed only while the panel is expanded; a collapsed panel
                    ' keeps its old contents until the next call.
                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        Panel_EinzelTag.Visible = True
                        Panel_MehrfachTag.Visible = False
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
                        Dim row As Integer = Grid1.Row
                        ' Row 0 is excluded, matching the multi-row loop that starts at 1, and the
                        ' upper bound keeps the index inside the row collection.
                        If row > 0 And row < Grid1.Rows.Count Then
                            txt_Tag_Album.Text = Grid1.GetData(row, getColNoFromName("ALBUM"))
                            ' Artist comes from the cell's user data rather than its displayed
                            ' data; Grid1_AfterEdit writes the edited text into user data so both
                            ' stay equal.
                            txt_Tag_Artist.Text = Grid1.GetUserData(row, getColNoFromName("INTERPRET"))
                            txt_Tag_Title.Text = Grid1.GetData(row, getColNoFromName("TITEL"))
                            txt_Tag_Komponist.Text = Grid1.GetData(row, getColNoFromName("KOMPONIST"))
                            txt_Tag_Dirigent.Text = Grid1.GetData(row, getColNoFromName("DIRIGENT"))
                            txt_Tag_Orchester.Text = Grid1.GetData(row, getColNoFromName("ORCHESTER"))
                            txt_Tag_Comment.Text = Grid1.GetData(row, getColNoFromName("KOMMENTAR"))
                            cbo_Tag_Genre.Text = Grid1.GetData(row, getColNoFromName("GENRE"))
                            Dim zahl As Double
                            ' Val reads the leading number of the text, so "07" gives 7, while ""
                            ' gives 0 and "120" gives 120, and those two clear the field.
                            zahl = Val(Grid1.GetData(row, getColNoFromName("TRACK")))
                            If zahl < 1 Or zahl > 99 Then
                                num_Tag_Track.ValueObject = Nothing
                            Else
                                num_Tag_Track.Value = zahl
                            End If
                            ' Years are shown only for 1 to 2999, so "1987" is displayed and "0"
                            ' or an empty cell clears the field.
                            zahl = Val(Grid1.GetData(row, getColNoFromName("JAHR")))
                            If zahl < 1 Or zahl > 2999 Then
                                num_Tag_Jahr.ValueObject = Nothing
                            Else
                                num_Tag_Jahr.Value = zahl
                            End If
                            ' This reuses the current enabled state of BubbleBar3 instead of
                            ' checking this row's TYP, and the cover image additionally needs a
                            ' panel at least 575 pixels high.
                            If BubbleBar3.Enabled = True Then
                                img_Tag_Cover.Visible = (ExpandablePanel_ID3Tag.Height >= 575)
                                lbl_Info_KeinBildMoeglich.Visible = False
                                lbl_CVTT.Visible = True
                            Else
                                img_Tag_Cover.Visible = False
                                lbl_Info_KeinBildMoeglich.Visible = True
                                lbl_CVTT.Visible = False
                            End If
                        End If
                    End If
                Else
                    '--- Node-Zeile ist Selected -------
                    ExpandablePanel_ID3Tag.Expanded = False
                    ExpandablePanel_ID3Tag.Enabled = False
                    ExpandableSplitter2.Width = 1
                    ExpandableSplitter2.Enabled = False
                    '------------------------------
                End If

            ' Several selected rows switch to multi-edit mode; the progress bar is reset and
            ' hidden first.
            Case Is > 1
                ProgressBar1.Text = ""
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False
                ' As with a single row, the multi-edit fields are rebuilt only while the panel is
                ' expanded.
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    Panel_EinzelTag.Visible = False
                    Panel_MehrfachTag.Visible = True
                    Panel_BildEdit.Enabled = True
                    ' Cover printing is unavailable for a multi-selection, and internet search
                    ' follows the connection flag.
                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = True
                    btn_Cover_Loeschen.Enabled = True
                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True
                    ' Unchecking fires each checkbox's CheckedChanged handler, which also disables
                    ' its field; the fields are then disabled explicitly as well.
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
                    ' Clearing every field first means a field whose value differs between the
                    ' selected rows ends up empty.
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
                    img_Tag_Cover.Image = My.Resources.Blank_16
                    ' One list per field collects the distinct values found across the selected
                    ' rows; ArrayList.Contains compares with Equals, so "Rock" and "rock" count as
                    ' two values.
                    Dim al_Album As New ArrayList
                    Dim al_Artist As New ArrayList
                    Dim al_Year As New ArrayList
                    Dim al_Genre As New ArrayList
                    Dim al_Title As New ArrayList
                    Dim al_Track As New ArrayList
                    Dim al_Comment As New ArrayList
                    Dim al_Komponist As New ArrayList
                    Dim al_Dirigent As New ArrayList
                    Dim al_Orchester As New ArrayList
                    ' Column indices are looked up once here instead of once per row inside the
                    ' loop.
                    Dim ColNo_Album As Integer = getColNoFromName("ALBUM")
                    Dim ColNo_Artist As Integer = getColNoFromName("INTERPRET")
                    Dim ColNo_Title As Integer = getColNoFromName("TITEL")
                    Dim ColNo_Comment As Integer = getColNoFromName("KOMMENTAR")
                    Dim ColNo_Komponist As Integer = getColNoFromName("KOMPONIST")
                    Dim ColNo_Dirigent As Integer = getColNoFromName("DIRIGENT")
                    Dim ColNo_Orchester As Integer = getColNoFromName("ORCHESTER")
                    '------------------------------------------------- 
                    Dim ColNo_Genre As Integer = getColNoFromName("GENRE")
                    Dim ColNo_Track As Integer = getColNoFromName("TRACK")
                    Dim ColNo_Year As Integer = getColNoFromName("JAHR")
                    Dim ColNo_Typ As Integer = getColNoFromName("TYP")
                    With Grid1
                        ' BeginUpdate and EndUpdate wrap the scan so the grid does not repaint
                        ' while rows are read.
                        .BeginUpdate()
                        Dim isCover_PictureAllowed As Boolean = False
                        '--- schreibt nur einmal ----------
                        Dim item As String = ""
                        ' The loop visits rows 1 to Count-1 and works only on selected ones,
                        ' skipping row 0 as the single-row branch does.
                        Dim c As Integer = .Rows.Count - 1
                        For i As Integer = 1 To c
                            If .Rows(i).Selected = True Then
                                '-------------------------------------
                                item = ""
                                ' Example: albums "A", "A", "B" leave al_Album holding "A" and
                                ' "B"; with a count of 2 the album field stays empty.
                                item = .GetData(i, ColNo_Album)
                                If al_Album.Contains(item) = False Then
                                    al_Album.Add(item)
                                End If
                                item = .GetUserData(i, ColNo_Artist)
                                If al_Artist.Contains(item) = False Then
                                    al_Artist.Add(item)
                                End If
                                item = .GetData(i, ColNo_Title)
                                If al_Title.Contains(item) = False Then
                                    al_Title.Add(item)
                                End If
                                item = .GetData(i, ColNo_Comment)
                                If al_Comment.Contains(item) = False Then
                                    al_Comment.Add(item)
                                End If
                                item = .GetData(i, ColNo_Genre)
                                If al_Genre.Contains(item) = False Then
                                    al_Genre.Add(item)
                                End If
                                item = .GetData(i, ColNo_Track)
                                If al_Track.Contains(item) = False Then
                                    al_Track.Add(item)
                                End If
                                item = .GetData(i, ColNo_Year)
                                If al_Year.Contains(item) = False Then
                                    al_Year.Add(item)
                                End If
                                item = .GetData(i, ColNo_Komponist)
                                If al_Komponist.Contains(item) = False Then
                                    al_Komponist.Add(item)
                                End If
                                item = .GetData(i, ColNo_Dirigent)
                                If al_Dirigent.Contains(item) = False Then
                                    al_Dirigent.Add(item)
                                End If
                                item = .GetData(i, ColNo_Orchester)
                                If al_Orchester.Contains(item) = False Then
                                    al_Orchester.Add(item)
                                End If
                                '----------- Cover einfügen, wenn Typ "mp3", "wma", "mp4" oder "m4a" ist  ----------
                                item = .GetData(i, ColNo_Typ)
                                Select Case item
                                    Case "mp3", "wma", "mp4", "m4a"
                                    Case Else
                                        Continue For
                                End Select
                                isCover_PictureAllowed = True
                            End If
                        Next
                        ' The cover bar, its label and the no-picture hint follow the flag, and
                        ' the image additionally needs the 575-pixel panel height used in the
                        ' single-row branch.
                        BubbleBar3.Enabled = isCover_PictureAllowed
                        lbl_CVTT.Visible = isCover_PictureAllowed
                        img_Tag_Cover.Visible = isCover_PictureAllowed And ExpandablePanel_ID3Tag.Height >= 575
                        lbl_Info_KeinBildMoeglich.Visible = Not isCover_PictureAllowed
                        .EndUpdate()
                    End With
                    '------ textfelder ausfüllen, Wenn nur ein Wert drin ist ------
                    If al_Album.Count = 1 Then txt_Tag_Album.Text = al_Album(0)
                    If al_Artist.Count = 1 Then txt_Tag_Artist.Text = al_Artist(0)
                    If al_Title.Count = 1 Then txt_Tag_Title.Text = al_Title(0)
                    If al_Comment.Count = 1 Then txt_Tag_Comment.Text = al_Comment(0)
                    If al_Komponist.Count = 1 Then txt_Tag_Komponist.Text = al_Komponist(0)
                    If al_Dirigent.Count = 1 Then txt_Tag_Dirigent.Text = al_Dirigent(0)
                    If al_Orchester.Count = 1 Then txt_Tag_Orchester.Text = al_Orchester(0)
                    If al_Genre.Count = 1 Then cbo_Tag_Genre.Text = al_Genre(0)
                    ' A value the numeric control rejects raises an exception, which is swallowed
                    ' so the field keeps its cleared state.
                    If al_Track.Count = 1 Then
                        Try
                            num_Tag_Track.Value = Val(al_Track(0))
                        Catch ex As Exception

                        End Try
                    End If
                    If al_Year.Count = 1 Then
                        Try
                            num_Tag_Jahr.Value = Val(al_Year(0))
                        Catch ex As Exception

                        End Try
                    End If
                    '------------------- Tag "former values" festlegen ------------
                    txt_Tag_Album.Tag = txt_Tag_Album.Text
                    txt_Tag_Artist.Tag = txt_Tag_Artist.Text
                    txt_Tag_Title.Tag = txt_Tag_Title.Text
                    cbo_Tag_Genre.Tag = cbo_Tag_Genre.Text
                    txt_Tag_Komponist.Tag = txt_Tag_Komponist.Text
                    txt_Tag_Dirigent.Tag = txt_Tag_Dirigent.Text
                    txt_Tag_Orchester.Tag = txt_Tag_Orchester.Text
                    txt_Tag_Comment.Tag = txt_Tag_Comment.Text
                    ' Track and year get an empty Tag when no value is shown; otherwise the Tag
                    ' holds the number formatted with at least one digit and no separators, so 7
                    ' becomes "7".
                    num_Tag_Track.Tag = ""
                    If num_Tag_Track.ValueObject IsNot Nothing Then num_Tag_Track.Tag = Format(num_Tag_Track.Value, "########0")
                    num_Tag_Jahr.Tag = ""
                    If num_Tag_Jahr.ValueObject IsNot Nothing Then num_Tag_Jahr.Tag = Format(num_Tag_Jahr.Value, "########0")
                End If
        End Select
        ' Cleared at the end so that grid edits are handled again.
        isChangingRow = False
    End Sub
#End Region
#Region "Grid Control"

#Region "chk_Tag_Album"
    ''' <summary>
    ''' Each checkbox unlocks only its own field, so in multi-edit mode a field is editable only
    ''' after the user ticks it; FillTagPanel unchecking the boxes locks them all.
    ''' </summary>
    Private Sub chk_Tag_Album_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Album.CheckedChanged
        txt_Tag_Album.Enabled = chk_Tag_Album.Checked
    End Sub
#End Region
#Region "chk_Tag_Artist"
    ''' <summary>
    ''' Same pairing for the artist field.
    ''' </summary>
    Private Sub chk_Tag_Artist_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Artist.CheckedChanged
        txt_Tag_Artist.Enabled = chk_Tag_Artist.Checked
    End Sub
#End Region
#Region "chk_Tag_Title"
    ''' <summary>
    ''' Same pairing for the title field.
    ''' </summary>
    Private Sub chk_Tag_Title_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Title.CheckedChanged
        txt_Tag_Title.Enabled = chk_Tag_Title.Checked
    End Sub
#End Region
#Region "chk_Tag_Genre"
    ''' <summary>
    ''' Same pairing for the genre box.
    ''' </summary>
    Private Sub chk_Tag_Genre_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Genre.CheckedChanged
        cbo_Tag_Genre.Enabled = chk_Tag_Genre.Checked
    End Sub
#End Region
#Region "chk_Tag_Track"
    ''' <summary>
    ''' Same pairing for the track number.
    ''' </summary>
    Private Sub chk_Tag_Track_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Track.CheckedChanged
        num_Tag_Track.Enabled = chk_Tag_Track.Checked
    End Sub
#End Region
#Region "chk_Tag_Jahr"
    ''' <summary>
    ''' Same pairing for the year.
    ''' </summary>
    Private Sub chk_Tag_Jahr_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Jahr.CheckedChanged
        num_Tag_Jahr.Enabled = chk_Tag_Jahr.Checked
    End Sub
#End Region
#Region "chk_Tag_Komponist"
    ''' <summary>
    ''' Same pairing for the composer field.
    ''' </summary>
    Private Sub chk_Tag_Komponist_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Komponist.CheckedChanged
        txt_Tag_Komponist.Enabled = chk_Tag_Komponist.Checked
    End Sub
#End Region
#Region "chk_Tag_Dirigent"
    ''' <summary>
    ''' Same pairing for the conductor field.
    ''' </summary>
    Private Sub chk_Tag_Dirigent_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Dirigent.CheckedChanged
        txt_Tag_Dirigent.Enabled = chk_Tag_Dirigent.Checked
    End Sub
#End Region
#Region "chk_Tag_Orchester"
    ''' <summary>
    ''' Same pairing for the orchestra field.
    ''' </summary>
    Private Sub chk_Tag_Orchester_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Orchester.CheckedChanged
        txt_Tag_Orchester.Enabled = chk_Tag_Orchester.Checked
    End Sub
#End Region
#Region "chk_Tag_Comment"
    ''' <summary>
    ''' Same pairing for the comment field.
    ''' </summary>
    Private Sub chk_Tag_Comment_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Comment.CheckedChanged
        txt_Tag_Comment.Enabled = chk_Tag_Comment.Checked
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Runs after a cell edit ends; it mirrors the new value into the panel and forwards the field
    ''' kind to Aenderungen_Uebernehmen.
    ''' </summary>
    Private Sub Grid1_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
        ' Reset before any early exit, so the editing flag is cleared even when the edit is
        ' otherwise ignored.
        GridIsEditieren = False
        If Not LoadComplete Then Exit Sub
        If isOnClosing = True Then Exit Sub
        ' Edits raised while FillTagPanel or a grid fill is running are not treated as user
        ' changes.
        If isChangingRow = True Or isFillGrid = True Then Exit Sub
        ' Convert.ToString turns an empty cell (Nothing) into "", so the comparisons below always
        ' get a string.
        Dim wert As String = Convert.ToString(Grid1.GetData(e.Row, e.Col))
        isAfterEdit = True
        ' The branch is chosen by column name, and each branch passes its matching ZuAendern
        ' member, always with 0 as the second argument.
        Select Case Grid1.Cols(e.Col).Name
            Case "ALBUM"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Album.Text = wert
                End If
                ' The album change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Album, 0)

            Case "INTERPRET"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Artist.Text = wert
                End If
                ' The edited artist text is also stored as user data, which FillTagPanel reads for
                ' the artist field.
                Grid1.SetUserData(e.Row, e.Col, wert)
                Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
            Case "TITEL"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Title.Text = wert
                End If
                Aenderungen_Uebernehmen(ZuAendern.Title, 0)
            Case "TRACK"
                Dim zahl As Double
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    zahl = Val(wert)
                    ' Accepts 1 through 99, matching FillTagPanel; anything else, including 0 from
                    ' non-numeric text, clears the track field.
                    If zahl > 0 And zahl < 100 Then
                        Try
                            num_Tag_Track.Value = zahl
                        Catch ex As Exception

                        End Try
                    Else
                        num_Tag_Track.ValueObject = Nothing
                    End If
                End If
                ' The track change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Track, 0)
            Case "GENRE"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    cbo_Tag_Genre.Text = wert
                End If
                Aenderungen_Uebernehmen(ZuAendern.Genre, 0)
            Case "JAHR"
                Dim zahl As Double
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    zahl = Val(wert)
                    ' Accepts 1 through 2998 because of the strict upper bound, so a year of 2999
                    ' clears the field here even though FillTagPanel would show it.
                    If zahl > 0 And zahl < 2999 Then
                        Try
                            num_Tag_Jahr.Value = zahl
                        Catch ex As Exception

                        End Try
                    Else
                        num_Tag_Jahr.ValueObject = Nothing
                    End If
                End If
                ' The year change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Year, 0)
            ' Lyrics have no panel field, so the change is only passed on.
            Case "LYRIC"
                Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
            Case "KOMMENTAR"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Comment.Text = wert
                End If
                ' The comment change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
            Case "KOMPONIST"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Komponist.Text = wert
                End If
                ' The composer change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)
            Case "DIRIGENT"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Dirigent.Text = wert
                End If
                ' The conductor change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)
            Case "ORCHESTER"
                If ExpandablePanel_ID3Tag.Expanded = True Then
                    txt_Tag_Orchester.Text = wert
                End If
                ' The orchestra change is passed on whether or not the panel is expanded.
                Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)
        End Select

        ' isAfterEdit is set only while a change is mirrored and passed on, and both flags end
        ' cleared when the method returns normally.
        isAfterEdit = False
        GridIsEditieren = False
    End Sub

End Class
