''' <summary>
''' Asks for the party-mode password before the party mode closes (frm_Partymodus, when
''' CUsettings.Jukebox.Partymodus.UsePWD is set). The caller sets the background, the cover
''' (PictureBox1) and the title (LabelX1). OK only with the right password; Cancel keeps the party
''' mode open. The password is kept as its SHA-256 hash in CUsettings.Jukebox.Partymodus.PWD. While
''' none is set, the password entered here becomes the party-mode password.
''' </summary>
Public Class frm_Pwd

    Private KennwortFestlegen As Boolean

    Private Sub frm_Pwd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KennwortFestlegen = (CUsettings.Jukebox.Partymodus.PWD = "")
        SetLangTexte()
        CenterToParent()
        txt_Kennwort.Select()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9080) ' Kennwort
        If KennwortFestlegen Then
            lbl_Hinweis.Text = LangTxt(9082) ' Noch kein Kennwort festgelegt ...
        Else
            lbl_Hinweis.Text = LangTxt(9081) ' Partymodus beenden: Bitte Kennwort eingeben.
        End If
        btn_OK.Text = LangTxt(9000) ' OK
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If KennwortFestlegen Then
            If txt_Kennwort.Text = "" Then Exit Sub
            CUsettings.Jukebox.Partymodus.PWD = KennwortHash(txt_Kennwort.Text)
            WP.Save_CU_Settings("", False)
        ElseIf KennwortHash(txt_Kennwort.Text) <> CUsettings.Jukebox.Partymodus.PWD Then
            lbl_Hinweis.Text = LangTxt(9083) ' Falsches Kennwort.
            txt_Kennwort.SelectAll()
            txt_Kennwort.Select()
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Shared Function KennwortHash(ByVal Kennwort As String) As String
        Using sha As System.Security.Cryptography.SHA256 = System.Security.Cryptography.SHA256.Create()
            Dim h() As Byte = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Kennwort))
            Return BitConverter.ToString(h).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

End Class
