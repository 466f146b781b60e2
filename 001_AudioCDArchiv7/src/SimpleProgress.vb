''' <summary>
''' A small progress window for long exports (CD list to Excel or text, print preview export). It
''' hands its progress bar and cancel button to the module fields SProgBar and SprogCancel, which
''' the exporting code sets while it works, and sets SProgressCancel when the user cancels. The
''' exporting code resets SProgressCancel before it opens the window and closes it when done.
''' </summary>
Public Class SimpleProgress
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
        ' The fields are set here rather than in Load, because the caller uses them right after
        ' New and Show.
        SProgBar = ProgressBarX1
        SprogCancel = btn_Abbrechen
        ProgressBarX1.Minimum = 0
        ProgressBarX1.Maximum = 100
        LabelX1.Text = GB_Helper.LangTxt(755)
        Text = GB_Helper.LangTxt(755)
        btn_Abbrechen.Text = GB_Helper.LangTxt(1622)
    End Sub

    Private Sub SimpleProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        If Owner IsNot Nothing Then CenterToParent()
    End Sub

    Private Sub btn_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click
        ' Disabled so the cancel request is given once; the exporting code reads SProgressCancel.
        btn_Abbrechen.Enabled = False
        SProgressCancel = True
    End Sub

    Private Sub SimpleProgress_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The fields point at this window's controls only while it is open.
        If SProgBar Is ProgressBarX1 Then SProgBar = Nothing
        If SprogCancel Is btn_Abbrechen Then SprogCancel = Nothing
    End Sub

End Class
