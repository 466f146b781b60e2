' Handles the events of the second title grid on the jukebox form: focus on hover, context menus
' by column and mouse button, in-place editing, sorting, bold-artist cell drawing, selection
' changes and drag-drop. An edit runs StartEdit, then BeforeEdit, which blocks read-only columns,
' then AfterEdit, which mirrors the value into the tag panel and passes the change to
' Aenderungen_Uebernehmen. Sorting depends on each cell's user data holding the raw value:
' BeforeSort replaces numeric display text with padded numbers, and AfterSort rebuilds the display
' text from user data. The flags GridIsEditieren, isAfterEdit2 and ignoreGridSelChange are shared
' with the rest of the form.
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Form / Steuerelemente"


    Private Sub Grid2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.MouseEnter
        ' Focus is taken only when the grid lacks it and no edit is running. Each Loaded_ flag
        ' goes through CInt, and if it is a Boolean, True gives -1, so the sum is 1 only when the
        ' open-form count is exactly one more than the number of set flags. For example, two open
        ' forms and one flag set give 2 - 1 = 1.
        If Grid2.Focused = False And GridIsEditieren = False And My.Application.OpenForms.Count + CInt(Loaded_Bibliothek) + CInt(Loaded_CDs) + CInt(Loaded_Geraete) + CInt(Loaded_iTunes) + CInt(Loaded_Jukebox) + CInt(Loaded_WMP) = 1 Then
            Try
                ' Any error from Focus is ignored, so hovering never raises an error.
                Grid2.Focus()
            Catch ex As Exception
            End Try

        End If
    End Sub

    
    Private Sub Grid2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid2.MouseUp
        Try
            ' Row 0 is the header row, so a right-click there opens the column chooser after
            ' MoveColsUserSetting has run.
            If Grid2.MouseRow = 0 Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    MoveColsUserSetting()
                    btn_SpaltenPopup.Popup(Windows.Forms.Control.MousePosition)
                End If
            Else
                ' In the rating column, a left-click opens the rating menu and a right-click opens
                ' the title list menu. In all other columns, only a right-click opens a menu.
                If Grid2.Cols(Grid2.MouseCol).Name = "WERTUNG" Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        mnu_TitelWert.Popup(Windows.Forms.Control.MousePosition)
                    ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                        mnu_Titelliste.Popup(Windows.Forms.Control.MousePosition)
                    End If

                Else
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        mnu_Titelliste.Popup(Windows.Forms.Control.MousePosition)
                    End If
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' GridIsEditieren is cleared both here and at the end of the method, so it is reset even when
    ''' the guards below skip the work.
    ''' </summary>
    Private Sub Grid2_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid2.AfterEdit
        GridIsEditieren = False
        ' Edits are not applied while the form is loading or closing, while the row is changing,
        ' or while the grid is being filled. This keeps values set by code from being written back
        ' as user changes.
        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False And isFillGrid = False Then
                Dim strDaten As String = Convert.ToString(Grid2.GetData(e.Row, e.Col))

                ' The flag stays True through the whole Select Case, so code run by the panel
                ' updates and by Aenderungen_Uebernehmen can tell that the change came from this
                ' grid.
                isAfterEdit2 = True

                Select Case Grid2.Cols(e.Col).Name


                Case "ALBUM"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Album.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Album, Grid2, 0)

                Case "INTERPRET"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Artist.Text = strDaten
                    End If
                    ' Only the artist column also stores the edited text as user data. StartEdit
                    ' reloads this value when the next edit begins.
                    Grid2.SetUserData(e.Row, e.Col, strDaten)
                    Aenderungen_Uebernehmen(ZuAendern.Artist, Grid2, 0)

                Case "TITEL"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Title.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Title, Grid2, 0)

                Case "TRACK"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        ' Val reads the leading number, so "7/12" gives 7 and text with no number
                        ' gives 0. Only 1 to 99 is copied into the control, and anything else
                        ' clears it. The Try covers values the control itself rejects.
                        Dim intTracks As Double = Val(strDaten)
                        If intTracks > 0 And intTracks < 100 Then
                            Try
                                num_Tag_Track.Value = intTracks
                            Catch ex As Exception
                            End Try
                        Else
                            num_Tag_Track.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Track, Grid2, 0)

                Case "GENRE"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        cbo_Tag_Genre.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Genre, Grid2, 0)

                Case "JAHR"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        Dim intYear As Double = Val(strDaten)
                        ' The same rule as for the track number applies here, with a range of 1 to
                        ' 2998.
                        If intYear > 0 And intYear < 2999 Then
                            Try
                                num_Tag_Jahr.Value = intYear
                            Catch ex As Exception
                            End Try
                        Else
                            num_Tag_Jahr.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Year, Grid2, 0)


                ' The lyric is not copied into the panel here. The cell-button path sets txt_Lyric
                ' instead.
                Case "LYRIC"

                    Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid2, 0)

                Case "KOMMENTAR"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Comment.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Comment, Grid2, 0)

                Case "KOMPONIST"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Komponist.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Komponist, Grid2, 0)

                Case "DIRIGENT"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Dirigent.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Dirigent, Grid2, 0)

                Case "ORCHESTER"

                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        txt_Tag_Orchester.Text = strDaten
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Orchester, Grid2, 0)

                End Select

                isAfterEdit2 = False

            End If
        End If
        GridIsEditieren = False
    End Sub

    
    Private Sub Grid2_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid2.BeforeEdit
        Select Case Grid2.Cols(e.Col).Name

        ' These columns are computed or shown for display only, so editing them in place is
        ' cancelled.
        Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
            e.Cancel = True

        End Select
    End Sub

    Private Sub Grid2_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid2.BeforeSort
        Console.WriteLine(Grid2.Cols(e.Col).Name)
        Dim intRow As Integer
        Dim columnIsNumeric As Boolean = False

        Select Case Grid2.Cols(e.Col).Name

        ' Each of these ten columns gets a matching case in AfterSort that restores its display
        ' text.
        Case "WERTUNG", "DAUER", "TRACK", "JAHR", "BITRATE", "BPM", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
            columnIsNumeric = True

        End Select

        If columnIsNumeric = True Then
            With Grid2
                ' The matching EndUpdate is in AfterSort, after the display text has been rebuilt.
                .BeginUpdate()
                For intRow = 1 To .Rows.Count - 1
                    ' Each value is padded to a fixed width so that text ordering follows numeric
                    ' order. For example, 245 becomes "000000000000000245.00". A comma decimal
                    ' separator from the culture is replaced by a dot, and row 0 (the header) is
                    ' skipped.
                    .SetData(intRow, e.Col, Replace(Format(Val(.GetUserData(intRow, e.Col)), "000000000000000000.00"), ",", "."))
                Next
            End With
        End If
    End Sub

    Private Sub Grid2_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid2.AfterSort
        Dim intRow As Integer

        With Me.Grid2


            ' The loop rebuilds every data row's display text from its raw user data, which
            ' BeforeSort did not change.
            For intRow = 1 To .Rows.Count - 1


                Select Case Grid2.Cols(e.Col).Name

                Case "WERTUNG"
                    ' The rating text and image are both cleared here, and checkCellImages runs
                    ' after the loop.
                    .SetData(intRow, e.Col, "")
                    .SetCellImage(intRow, e.Col, Nothing)

                Case "DAUER"
                    .SetData(intRow, e.Col, MilliSekunden_zu_MinutenSekundenString(Val(.GetUserData(intRow, e.Col))))

                Case "TRACK", "JAHR", "BITRATE", "ANZGEHOERT"
                    ' With the "#" pattern, zero shows as an empty cell and fractions are rounded.
                    ' For example, 12.6 shows as "13".
                    .SetData(intRow, e.Col, Format(Val(.GetUserData(intRow, e.Col)), "############"))

                Case "BPM"

                    ' A stored value of -1 is shown as "-". Other values keep up to two decimals,
                    ' so 128.5 stays 128.5.
                    If Val(.GetUserData(intRow, e.Col)) = -1 Then
                        .SetData(intRow, e.Col, "-")
                    Else
                        .SetData(intRow, e.Col, Format(Val(.GetUserData(intRow, e.Col)), "############.##"))
                    End If

                Case "GROESSE"
                    ' dateigröße formatieren
                    .SetData(intRow, e.Col, FormatiertGroesse(Val(.GetUserData(intRow, e.Col)), "#"))


                Case "ZULGEHOERT", "HINZUAM"
                    'wird als datum gehandelt, unsaubere werte löschen
                    If Val(.GetUserData(intRow, e.Col)) <= 25000 Then
                        .SetData(intRow, e.Col, "")
                    Else
                        .SetData(intRow, e.Col, Format(GB_Helper.GBFunc.SerialToDate(Val(.GetUserData(intRow, e.Col))), "d"))
                    End If

                End Select


            Next
            .EndUpdate()

            checkCellImages(True, True)
        End With

    End Sub

    Private Sub Grid2_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid2.CellButtonClick
        Select Case Grid2.Cols(e.Col).Name

        Case "LYRIC"
            ' BigTextEditText is both the input and the output of frm_BigTextEdit. It is only
            ' written back to the grid when the dialog returns OK.
            BigTextEditText = Grid2.GetData(e.Row, e.Col)
            Dim f1 As New frm_BigTextEdit
            If f1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Grid2.SetData(e.Row, e.Col, BigTextEditText, True)
                ' The row is selected before Aenderungen_Uebernehmen runs, because that method
                ' receives the whole grid rather than a row index.
                Grid2.Rows(e.Row).Selected = True
                txt_Lyric.Text = BigTextEditText
                Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid2, 0)
            End If
            Try
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here whether or not the user confirmed.
                f1.Dispose()
            Catch ex As Exception
            End Try

        ' Works like the lyric case, except that no panel text box is updated.
        Case "KOMMENTAR"
            BigTextEditText = Grid2.GetData(e.Row, e.Col)
            Dim f1 As New frm_BigTextEdit
            If f1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Grid2.SetData(e.Row, e.Col, BigTextEditText, True)
                Grid2.Rows(e.Row).Selected = True
                Aenderungen_Uebernehmen(ZuAendern.Comment, Grid2, 0)
            End If
            Try
                f1.Dispose()
            Catch ex As Exception
            End Try

        End Select
    End Sub
    Private Sub Grid2_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles Grid2.OwnerDrawCell

        Dim val As String = ""

        Try
            ' If the display text cannot be read, val stays empty and the grid draws the cell
            ' normally.
            val = Grid2.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception

        End Try

        If val.Contains("<b>") And Grid2.Cols(e.Col).Name = "INTERPRET" Then

            Try
                ' Draw the cell
                e.DrawCell(DrawCellFlags.Background)

                ' The artist text is drawn through a hidden label on frmMain. The label is sized
                ' to the cell and coloured like the row, then rendered to a bitmap that is painted
                ' over the cell background.
                With frmMain.lbl_DrawDummy

                    .Size = New Size(e.Bounds.Width, e.Bounds.Height)

                    If Grid2.Rows(e.Row).Selected = True Then

                        If CUsettings.useGridOfficeStyle = True Then
                            .BackColor = System.Drawing.Color.FromArgb(255, 234, 236, 245)
                            .ForeColor = System.Drawing.Color.Black
                        Else
                            .BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Highlight)
                            .ForeColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.HighlightText)
                        End If

                    Else

                        ' This is true only for even rows. For row 4, 2 = 2 gives White. For row
                        ' 5, 2.5 is not equal to 2, so it gives WhiteSmoke.
                        If e.Row / 2 = e.Row \ 2 Then
                            .BackColor = System.Drawing.Color.White
                        Else
                            .BackColor = System.Drawing.Color.WhiteSmoke
                        End If
                        .ForeColor = System.Drawing.Color.Black

                    End If

                    ' A Label treats a single & as a mnemonic prefix, so every & is doubled to
                    ' display it literally.
                    .Text = Replace(val, "&", "&&")

                    Using bmp As New System.Drawing.Bitmap(e.Bounds.Width, e.Bounds.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

                    .DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))

                    e.Graphics.DrawImage(bmp, e.Bounds.X, e.Bounds.Y)
                    End Using

                    ' The border is drawn after the bitmap so the image does not cover it. Handled
                    ' stops the grid's default drawing, but if an exception occurs before this
                    ' line, the grid falls back to its normal rendering.
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                    e.Handled = True
                End With
            Catch ex As Exception

            End Try


        End If

    End Sub

#End Region

    Private Sub Grid2_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.RowColChange
        ' Row/column changes and selection changes both lead to GridSelectionChange, unless code
        ' has raised ignoreGridSelChange.
        If ignoreGridSelChange = False Then
            GridSelectionChange()
        End If
    End Sub

    Private Sub Grid2_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.SelChange
        If ignoreGridSelChange = False Then
            GridSelectionChange()
        End If
    End Sub

    Private Sub Grid2_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid2.StartEdit
        GridIsEditieren = True

        Select Case Grid2.Cols(e.Col).Name
        Case "INTERPRET"
            ' With exactly one row selected, the editor starts from the artist text that AfterEdit
            ' stored as user data, not from the displayed value.
            If Grid2.Rows.Selected.Count = 1 Then
                Grid2.SetData(e.Row, e.Col, Grid2.GetUserData(e.Row, e.Col))
            End If
        End Select
    End Sub


    Private Sub Grid2_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid2.AfterResizeColumn
        ' SetSpaltenSet runs after every column resize.
        SetSpaltenSet()
    End Sub

    ' allgemeine Steuerelemente
    Private Sub Grid2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid2.DragDrop
        ' irgendwas anderes wurde hergezogen/gedroppt
        Dim i As Integer

        Dim str() As String = Nothing
        Try
            ' Drop data is a "|"-separated Unicode string. If there is no text format, the
            ' conversion throws and str stays Nothing, so the drop is ignored.
            str = Split(e.Data.GetData(DataFormats.UnicodeText).ToString, "|")
        Catch ex As Exception
        End Try

        If str Is Nothing = False Then
            Dim arrForLVI As New ArrayList

            For i = 0 To UBound(str)
                ' Only entries longer than three characters that start with "mf-" are kept, and
                ' duplicates are dropped. For example, "mf-12|x|mf-12" gives one entry.
                If Len(str(i)) > 3 AndAlso Strings.Left(str(i), 3) = "mf-" AndAlso arrForLVI.Contains(str(i)) = False Then
                    arrForLVI.Add(str(i))
                End If
            Next

            ' AddFilesToPlaylist is called only when at least one matching entry remains.
            If arrForLVI.Count > 0 Then
                AddFilesToPlaylist(arrForLVI)
            End If

        End If
    End Sub


End Class
