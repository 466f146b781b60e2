''' <summary>
''' The welcome window (ribbon button Welcome; the main window shows it at start unless
''' CUsettings.SkipWelcome). It says how to begin, opens the help and lets the user switch the
''' start-up display off.
''' </summary>
Public Class frm_Willkommen

    Private Sub frm_Willkommen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        chk_NichtMehrAnzeigen.Checked = CUsettings.SkipWelcome
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9130) ' Willkommen
        lbl_Titel.Text = LangTxt(9130) & vbCrLf & GB_Helper.Product.Name
        lbl_Text.Text = LangTxt(9131) & vbCrLf & vbCrLf & "• " & LangTxt(9132) & vbCrLf & "• " & LangTxt(9133) & vbCrLf & "• " & LangTxt(9134) & vbCrLf & "• " & LangTxt(9135)
        chk_NichtMehrAnzeigen.Text = LangTxt(9136) ' Beim Programmstart nicht mehr anzeigen
        btn_Hilfe.Text = LangTxt(9137) ' Hilfe
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub btn_Hilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Hilfe.Click
        WP.HilfeOeffnen()
    End Sub

    Private Sub btn_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Schliessen.Click
        Close()
    End Sub

    Private Sub frm_Willkommen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If CUsettings.SkipWelcome <> chk_NichtMehrAnzeigen.Checked Then
            CUsettings.SkipWelcome = chk_NichtMehrAnzeigen.Checked
            WP.Save_CU_Settings("", False)
        End If
    End Sub

End Class
