''' <summary>
''' Dialog that, on load, centers over its owner and fills its caption, labels and close button with
''' texts looked up by number through LangTxt; the button closes it.
''' </summary>
Public Class frm_iTunes_NichtManuell

    Private Sub frm_iTunes_NichtManuell_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.CenterToParent()
        setLangTexte()
    End Sub

    Private Sub setLangTexte()

        Me.Text = LangTxt(7355)

        ' The heading reuses text 7355, the same as the window caption.
        Me.LabelX1.Text = LangTxt(7355)
        Me.btn_Close.Text = LangTxt(1625)

        Me.LabelX2.Text = LangTxt(7356)
        Me.LabelX3.Text = LangTxt(7357)
        Me.LabelX4.Text = LangTxt(7358)
        Me.LabelX5.Text = LangTxt(7359)

        'Bild austauschen, 
        If LangString <> "de" Then
            ' The designer image stays for "de"; every other language string gets the English
            ' device-options picture.
            Me.PictureBox2.Image = My.Resources.iTunes_Device_Options_en
        End If

    End Sub

    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub
End Class
