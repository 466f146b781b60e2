''' <summary>
''' The splash window. It is used as the default instance: MyApplication_Startup shows it before the
''' settings, language and licence checks, and the start code hides it before any dialog and once
''' the main window is up. It shows only the splash picture and the version, because it appears
''' before the language texts are loaded.
''' </summary>
Public Class Logo

    Private Sub Logo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If GB_Helper.Product.Version <> "" Then lbl_Version.Text = "Version " & GB_Helper.Product.Version
    End Sub

End Class
