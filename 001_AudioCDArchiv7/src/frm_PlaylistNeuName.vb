''' <summary>
''' Asks for the name of a new playlist. OK stores the trimmed name in ResultNeuePlaylist and
''' returns OK; an empty name is not accepted.
''' </summary>
Public Class frm_PlaylistNeuName
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_PlaylistNeuName_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9545)
        lbl_Name.Text = LangTxt(9546)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)
        txt_Name.Text = ""
        btn_OK.Enabled = False
        CenterToParent()
    End Sub

    Private Sub txt_Name_TextChanged(sender As Object, e As EventArgs) Handles txt_Name.TextChanged
        btn_OK.Enabled = Trim(txt_Name.Text) <> ""
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        If Trim(txt_Name.Text) = "" Then Exit Sub
        ResultNeuePlaylist = Trim(txt_Name.Text)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
