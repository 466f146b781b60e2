' Prepares a small notice dialog when it loads: it sets the title from language text 2799, adjusts
' the font, applies a DotNetBar style picked by CUsettings.VisualStyle, and centres the dialog on
' its parent. Every later move of the dialog goes to WP.FormEnsureVisible.
Imports System.Windows.Forms

Public Class frm_Hinweis
    Inherits DevComponents.DotNetBar.Office2007Form
    Private Sub frm_Hinweis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call setLangTexte()
        If WinAelterAlsVista Then Call GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ' Only a FontHeight outside 14 to 16 is resized; for example, 12 or 18 triggers
        ' SchriftGroesseAnpassen, while 14, 15 or 16 are left unchanged.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        ' The values 1 to 7 each pick a style; any other value, including 0, falls through to
        ' Windows7Blue.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        End Select
        ' Centring runs last, after the font and style steps, and can itself raise
        ' LocationChanged.
        CenterToParent()
    End Sub

    Private Sub Form_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        ' This runs on every position change, whether from the code or from a user drag.
        WP.FormEnsureVisible(Me)
    End Sub

    Private Sub setLangTexte()
        Text = GB_Helper.LangTxt(2799) ' Achtung
    End Sub

End Class
