' Registration dialog that collects the user's name, address and contact details and sends them
' through GBService.ProduktRegistrierung. The outcome is stored in CUsettings.Registrierung. The
' register button only validates the input and locks the form. The send itself runs on the next
' tmr_Regsenden tick. The other two buttons record either a refusal or a reminder for the next
' day, and every path ends by closing the form.
Imports GB_Helper
Imports DevComponents.DotNetBar

Public Class frm_Registrierung

    Private Sub frm_Registrierung_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Me.CenterToParent()
        ' Focus is set from a one-shot timer tick rather than here, so it happens after the form
        ' has been shown.
        tmr_Load.Enabled = True
    End Sub

    Private Sub btn_Registrieren_Click(sender As System.Object, e As System.EventArgs) Handles btn_Registrieren.Click
        ' Only first and family name are required; Trim makes whitespace-only input count as
        ' empty.
        If Trim(txt_Vorname.Text) = "" Or Trim(txt_Name.Text) = "" Then
            GBFunc.GBmsg("Geben Sie bitte mind. Ihren Vornamen und Familiennnamen an. Alle anderen Angaben sind nicht notwendig.", "Nicht genügend Angaben", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            txt_Vorname.Focus()
            Exit Sub
        End If
        ' Every input and button is locked so the values can't change and a second click can't
        ' start another send while the registration is in flight.
        btn_Nicht.Enabled = False
        btn_Registrieren.Enabled = False
        btn_Spaeter.Enabled = False
        chk_Newsletter.Enabled = False
        txt_Vorname.Enabled = False
        txt_Name.Enabled = False
        txt_Strasse.Enabled = False
        txt_Hnr.Enabled = False
        txt_PLZ.Enabled = False
        txt_Ort.Enabled = False
        txt_Telefon.Enabled = False
        txt_Email.Enabled = False
        txt_Land.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        ' The send is deferred to a timer tick so this handler returns first and the disabled
        ' state and wait cursor can appear before the call runs.
        tmr_Regsenden.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False
        Try
            txt_Vorname.Focus()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Nicht_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nicht.Click
        CUsettings.Registrierung.NichtSenden = True
        Me.Close()
    End Sub

    Private Sub btn_Spaeter_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spaeter.Click
        CUsettings.Registrierung.NichtSenden = False
        ' ToOADate counts days as a Double, so adding 1 gives tomorrow at midnight, e.g. 45000
        ' becomes 45001.
        CUsettings.Registrierung.ErneutErinnernAm = Now.Date.ToOADate + 1
        Me.Close()
    End Sub

    Private Sub tmr_Regsenden_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Regsenden.Tick
        ' Disabled first so the send runs only once per click.
        tmr_Regsenden.Enabled = False
        If GBService.ProduktRegistrierung(ProductSetting.LizCode, Product.Name, "", "", txt_Vorname.Text, txt_Name.Text, txt_Strasse.Text, txt_Hnr.Text, txt_PLZ.Text, txt_Ort.Text, txt_Land.Text, txt_Telefon.Text, txt_Email.Text, chk_Newsletter.Checked) Then
            ' Success clears the reminder to 0; failure instead schedules it for tomorrow. Either
            ' way the form closes, so the locked controls are never re-enabled.
            CUsettings.Registrierung.ErneutErinnernAm = 0
            CUsettings.Registrierung.IstGesendet = True
            CUsettings.Registrierung.NichtSenden = False
            Me.Cursor = Cursors.Default
            GBFunc.GBmsg("Die Produktregistrierung wurde erfolgreich gesendet. Vielen Dank für die Registrierung.", "Registrierung erfolgreich", GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
        Else
            CUsettings.Registrierung.ErneutErinnernAm = Now.Date.ToOADate + 1
            CUsettings.Registrierung.IstGesendet = False
            CUsettings.Registrierung.NichtSenden = False
            Me.Cursor = Cursors.Default
            GBFunc.GBmsg("Die Produktregistrierung konnte nicht gesendet werden. Dies kann verschiedene Ursachen haben. Bitte versuchen Sie es später noch einmal.", "Registrierung nicht gesendet", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
        End If
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub
End Class
