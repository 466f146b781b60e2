' Keeps the tag-editing controls in step with the library grid on this form. Each checkbox handler
' enables its matching text box only while the box is checked. After a cell edit in Grid1, the
' handler reads the cell's value and copies it into the matching ID3 tag control when that panel
' is expanded. It then calls Aenderungen_Uebernehmen with the edited field. The flags
' LoadComplete, isOnClosing, isChangingRow and isFillGrid suppress that work while the grid is
' being set up, refilled, switched or closed.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unchecking disables the box but leaves its text untouched.
    ''' </summary>
    Private Sub chk_Tag_Dirigent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_Tag_Dirigent.CheckedChanged
        txt_Tag_Dirigent.Enabled = chk_Tag_Dirigent.Checked
    End Sub

    Private Sub chk_Tag_Orchester_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Orchester.CheckedChanged
        txt_Tag_Orchester.Enabled = chk_Tag_Orchester.Checked
    End Sub

  
    Private Sub chk_Tag_Comment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Comment.CheckedChanged
        txt_Tag_Comment.Enabled = chk_Tag_Comment.Checked
    End Sub

    Private Sub Grid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
        'Nun ist der Edit Modus vorbei
        GridIsEditieren = False
        'Falls das Grid durch ein Reset aufgerufen wird, dann keinen AfterEdit Event ausführen
        If LoadComplete = False Then Exit Sub
        ' GridIsEditieren is cleared before these exits, so edit mode ends even when an edit is
        ' ignored.
        If isOnClosing Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        ' Despite its name, this holds the value after the edit; Convert.ToString turns an empty
        ' cell (Nothing) into an empty string.
        Dim WertOLD As String = Convert.ToString(Grid1.GetData(e.Row, e.Col))
        ' Set for the duration of the Aenderungen_Uebernehmen call below and cleared at the end.
        isAfterEdit = True
        Select Case Grid1.Cols(e.Col).Name
            Case "ALBUM"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Album.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Album, 0)
            Case "INTERPRET"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Artist.Text = WertOLD
                ' Only the artist column also stores the new value as the cell's user data.
                Grid1.SetUserData(e.Row, e.Col, WertOLD)
                Call Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
            Case "TITEL"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Title.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Title, 0)
            Case "TRACK"
                If ExpandablePanel_ID3Tag.Expanded Then
                    ' Val reads the leading number, e.g. "7/12" gives 7; text without a number
                    ' gives 0, which clears the control below.
                    Dim d As Double = Val(WertOLD)
                    If d > 0 And d < 100 Then
                        Try
                            ' The Try ignores a value the control rejects, leaving its previous
                            ' value in place.
                            num_Tag_Track.Value = d
                        Catch ex As Exception

                        End Try

                    Else
                        num_Tag_Track.ValueObject = Nothing
                    End If

                End If
                Call Aenderungen_Uebernehmen(ZuAendern.Track, 0)
            Case "GENRE"
                If ExpandablePanel_ID3Tag.Expanded Then cbo_Tag_Genre.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Genre, 0)
            Case "JAHR"
                If ExpandablePanel_ID3Tag.Expanded Then
                    Dim d As Double = Val(WertOLD)
                    ' Accepted years are 1 to 2998, e.g. "1999" sets 1999, while an empty cell
                    ' gives 0 and clears the field.
                    If d > 0 And d < 2999 Then
                        Try
                            num_Tag_Jahr.Value = d
                        Catch ex As Exception

                        End Try

                    Else
                        num_Tag_Jahr.ValueObject = Nothing
                    End If
                End If
                Call Aenderungen_Uebernehmen(ZuAendern.Year, 0)
            Case "LYRIC"
                Call Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                ' The lyric box shows a single row's text, so it is refreshed only when exactly
                ' one row is selected.
                If Grid1.Rows.Selected.Count = 1 Then
                    txt_Lyric.Text = CStr(Grid1.GetData(e.Row, e.Col))
                End If
            Case "KOMMENTAR"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Comment.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
            Case "KOMPONIST"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Komponist.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)
            Case "DIRIGENT"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Dirigent.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)
            Case "ORCHESTER"
                If ExpandablePanel_ID3Tag.Expanded Then txt_Tag_Orchester.Text = WertOLD
                Call Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)

        End Select
        isAfterEdit = False
        GridIsEditieren = False
    End Sub

End Class
