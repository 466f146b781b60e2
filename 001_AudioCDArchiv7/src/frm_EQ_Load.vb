''' <summary>
''' Lists the user's equalizer presets (CUsettings.Equalizer.Name / FileContent) and applies the chosen
''' one to every player through WP.EQUALIZER_setzen; returns OK, and the equalizer then rereads its
''' sliders.
''' </summary>
Public Class frm_EQ_Load
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_EQ_Load_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9642)
        lbl_Name.Text = LangTxt(9643)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)
        With Grid1
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(9582)
            .Cols(0).Width = .ClientSize.Width - 4
            .Rows.Count = 1
            If CUsettings.Equalizer.Name IsNot Nothing AndAlso CUsettings.Equalizer.FileContent IsNot Nothing Then
                ' The loop stops at the shorter of the two lists, so a name without stored content
                ' is never shown, and grid row i + 1 always maps to list index i.
                For i As Integer = 0 To Math.Min(CUsettings.Equalizer.Name.Count, CUsettings.Equalizer.FileContent.Count) - 1
                    .Rows.Count = i + 2
                    .SetData(i + 1, 0, CStr(CUsettings.Equalizer.Name(i)))
                Next
            End If
            ' Row 0 holds the caption, so preselecting row 1 lets OK or a double-click apply the
            ' first preset without a click on the grid.
            If .Rows.Count > 1 Then .Row = 1
        End With
        btn_OK.Enabled = Grid1.Rows.Count > 1
        CenterToParent()
    End Sub

    Friend Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ' The caption row, or no selection, leaves the dialog open and the equalizer unchanged.
        If Grid1.Row < 1 Then Exit Sub
        Dim Datei As String = SessionTemp & "EQPreset.edj"
        Try
            ' If the temp file cannot be written, the dialog stays open and no preset is applied.
            IO.File.WriteAllText(Datei, CStr(CUsettings.Equalizer.FileContent(Grid1.Row - 1)), System.Text.Encoding.ASCII)
        Catch ex As Exception
            Exit Sub
        End Try
        ' The preset reaches the players only through the file written above, so this call must
        ' follow that write.
        WP.EQUALIZER_setzen(Equalizer_Presets.Datei_Laden, Datei, True)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Grid1_DoubleClick(sender As Object, e As EventArgs) Handles Grid1.DoubleClick
        btn_OK_Click(Nothing, Nothing)
    End Sub

End Class
