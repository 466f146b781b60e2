''' <summary>
''' The error report that MyApplication_UnhandledException shows after it has written the report
''' (GB_Helper.OutFn) to the log file GB_Helper.ErFn: the report text and where it was saved.
''' </summary>
Public Class Fehlerbericht

    Private Sub Fehlerbericht_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Product.Name <> "" Then Me.Text = Product.Name & " - Fehlerbericht"
        txt_Bericht.Text = OutFn
        txt_Bericht.Select(0, 0)
        If ErFn <> "" Then lbl_Datei.Text = "Gespeichert in: " & ErFn Else lbl_Datei.Text = ""
        btn_OK.Focus()
    End Sub

End Class
