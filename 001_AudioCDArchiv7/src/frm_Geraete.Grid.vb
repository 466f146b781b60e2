' Handles clicks and selection changes on Grid1. A cell button in the LYRIC or KOMMENTAR column
' opens frm_BigTextEdit modally, passing text in and out through the shared BigTextEditText field.
' On OK it writes the text back and calls Aenderungen_Uebernehmen. A mouse-up shows a context menu
' chosen by row, column and button, and both selection events lead to GridSelectionChange.
Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick
        Dim Spaltenname As String
        Dim FormD As System.Windows.Forms.Form
        Dim Antwort As Windows.Forms.DialogResult

        Spaltenname = Grid1.Cols(e.Col).Name
        If Spaltenname = "LYRIC" Then
            ' BigTextEditText must hold the cell text before ShowDialog, because the dialog hands
            ' the edited text back through the same field.
            BigTextEditText = CStr(Grid1.GetData(e.Row, e.Col))
            FormD = New frm_BigTextEdit
            Antwort = FormD.ShowDialog(Me)
            If Antwort = Windows.Forms.DialogResult.OK Then
                Grid1.SetData(e.Row, e.Col, BigTextEditText)
                Grid1.Rows(e.Row).Selected = True
                ' Only the lyric column also copies the edited text into txt_Lyric.
                txt_Lyric.Text = BigTextEditText
                Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
            End If
            ' The dialog is disposed whatever its result, and any exception from Dispose is
            ' ignored.
            Try
                FormD.Dispose()
            Catch ex As Exception
            End Try
        ElseIf Spaltenname = "KOMMENTAR" Then
            BigTextEditText = CStr(Grid1.GetData(e.Row, e.Col))
            FormD = New frm_BigTextEdit
            Antwort = FormD.ShowDialog(Me)
            If Antwort = Windows.Forms.DialogResult.OK Then
                Grid1.SetData(e.Row, e.Col, BigTextEditText)
                Grid1.Rows(e.Row).Selected = True
                Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
            End If
            Try
                FormD.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Grid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        ' Any exception while reading the mouse cell or showing a menu is swallowed, so that popup
        ' is simply skipped.
        Try
            ' Row 0 is the header row, where only a right-click opens the column menu.
            If Grid1.MouseRow = 0 Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    btn_SpaltenPopup.Popup(System.Windows.Forms.Control.MousePosition)
                End If
            Else
                ' In data rows, WERTUNG is the only column where a left-click opens a menu. A
                ' right-click opens mnu_Titelliste in every column.
                If Grid1.Cols(Grid1.MouseCol).Name = "WERTUNG" Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        mnu_TitelWert.Popup(System.Windows.Forms.Control.MousePosition)
                    ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                        mnu_Titelliste.Popup(System.Windows.Forms.Control.MousePosition)
                    End If
                Else
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        mnu_Titelliste.Popup(System.Windows.Forms.Control.MousePosition)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Grid1_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.SelChange
        ' While ignoreGridSelChange is True, selection changes do not reach GridSelectionChange.
        If ignoreGridSelChange = False Then
            GridSelectionChange()
        End If
    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.RowColChange
        If ignoreGridSelChange = False Then
            GridSelectionChange()
        End If
    End Sub

End Class
