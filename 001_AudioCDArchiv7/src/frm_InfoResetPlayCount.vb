''' <summary>
''' Progress note while the play counts of the selected titles are reset (frm_iTunes.btn_ResetPlaycount):
''' the caller shows the default instance, moves ProgressBar1 and closes it.
''' </summary>
Public Class frm_InfoResetPlayCount
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_InfoResetPlayCount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9548)
        lbl_Info.Text = LangTxt(9549)
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        ControlBox = False
        If Owner IsNot Nothing Then CenterToParent()
    End Sub

End Class
