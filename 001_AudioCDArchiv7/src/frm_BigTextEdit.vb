''' <summary>
''' Editor for long cell texts (lyrics, notes). The caller puts the text into BigTextEditText (and,
''' from the CD area, "artist - title" into BigTextEditArtistTitle) before ShowDialog; after OK,
''' BigTextEditText holds the edited text. Cancel leaves it unchanged. The window keeps its last
''' bounds in CUsettings.BigTextEditBounds.
''' </summary>
Public Class frm_BigTextEdit

    Private Sub frm_BigTextEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)

        ' Line breaks from the grid may be bare LF; the text box needs CRLF to show them.
        txt_Text.Text = Replace(Replace(BigTextEditText, vbCrLf, vbLf), vbLf, vbCrLf)
        lbl_ArtistTitle.Text = BigTextEditArtistTitle
        lbl_ArtistTitle.Visible = (BigTextEditArtistTitle <> "")

        If CUsettings.BigTextEditBounds.Width >= MinimumSize.Width And CUsettings.BigTextEditBounds.Height >= MinimumSize.Height Then
            StartPosition = FormStartPosition.Manual
            Bounds = CUsettings.BigTextEditBounds
            WP.FormEnsureVisible(Me)
        Else
            CenterToParent()
        End If
        txt_Text.SelectionStart = 0
        txt_Text.SelectionLength = 0
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9020) ' Text bearbeiten
        btn_OK.Text = LangTxt(9000) ' OK
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        BigTextEditText = txt_Text.Text
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub frm_BigTextEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If WindowState = FormWindowState.Normal Then CUsettings.BigTextEditBounds = Bounds
        ' Only the CD area sets the artist/title line; it must not show up for the next caller.
        BigTextEditArtistTitle = ""
    End Sub

End Class
