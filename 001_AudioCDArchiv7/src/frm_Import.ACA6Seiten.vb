' Part of the import wizard form: two wizard pages enable their Next button when shown, and a
' helper turns a millisecond count into a minutes:seconds string.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports AudioCDArchiv7.frm_Main
Imports Microsoft.Web.Services3.Messaging
Imports Microsoft.WindowsAPICodePack.Shell
Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub WizardPage2_6direkt_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage2_6direkt.AfterPageDisplayed
        ' Next is enabled only when this text box is empty; otherwise the button's state is left
        ' unchanged.
        If txt_ACA6DB.Text = "" Then
            WizardPage2_6direkt.NextButtonEnabled = eWizardButtonState.True
        End If
    End Sub

    Private Sub WizardPage3_6backup_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage3_6backup.AfterPageDisplayed
        With WizardPage3_6backup
            .NextButtonEnabled = eWizardButtonState.True
        End With
    End Sub

    'Milisekunden-Double in Minuten:Sekunden umwandeln
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim Zusammen As String = ""
        Dim MinInt As Integer
        Dim SekInt As Integer
        Dim SekTotal As Integer
        ' CInt rounds to the nearest second. For example, 125600 ms gives 125.6, which rounds to
        ' 126; Int(126/60) is 2, leaving 6 seconds.
        SekTotal = CInt(MS / 1000)
        MinInt = Int(SekTotal / 60)
        SekInt = SekTotal - (MinInt * 60)   'Sekunden ergeben sich aus Renest ohne Minuten
        Do Until SekInt < 60         'Für mehr als 60 Sekunden eine Minute erhöhen
            MinInt = MinInt + 1
            SekInt = SekInt - 60
        Loop
        If SekInt < 0 Then
            SekInt = 0
        End If
        ' Minutes have no leading zeros but at least one digit, and seconds always have two
        ' digits, so 126 seconds becomes "2:06".
        Zusammen = CStr(Format(MinInt, "###########0")) & ":" & CStr(Format(SekInt, "00"))
        Return Zusammen
    End Function
End Class
