' On load, the form sets its localized captions and font, centers on its parent and shows a local
' start page in its browser. A one-shot timer then navigates to a link looked up by ID.
Imports GB_Helper.GBFunc
Imports System.Drawing.Drawing2D

Public Class frm_Bestellform2


    Private Sub frm_Bestellform2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If WinAelterAlsVista Then ScreenFontAendern(Me, False)

        Me.Text = LangTxt(2400)
        Me.ReflectionLabel1.Text = LangTxt(2401)

        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
            GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        End If

        Me.CenterToParent()

        Me.WebBrowser1.Navigate(SessionTemp & "Start.htm")
        ' The remote page loads on the timer's first tick, after the start page.
        Me.tmr_Load.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' Disabling the timer first makes this tick run only once.
        Me.tmr_Load.Enabled = False
        Me.WebBrowser1.Navigate(GB_Helper.GBInet.LinkDurchLinkID("20091013"))
    End Sub

    Private Sub Form_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub
End Class
