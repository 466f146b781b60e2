''' <summary>
''' The error report the program's error handler shows (MyApplication_UnhandledException): it
''' shows the report written to ErFn, lets the user add a description and an address, and sends
''' it zipped by mail (GBInet.SendMail; the SMTP server comes from the program's settings) or
''' saves it to a file. The user can switch off further reports for this session
''' (IgnoriereFehlermeldungen).
''' </summary>
Public Class frm_Fehlerbericht_v2

    Private Sub frm_Fehlerbericht_v2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler can run before the language texts are loaded; the designer's texts stay then.
        Try
            SetLangTexte()
        Catch ex As Exception
        End Try
        Try
            txt_Bericht.Text = Replace(Replace(GB_Helper.GBFF.GetFileContent(ErFn, True), vbCrLf, vbLf), vbLf, vbCrLf)
        Catch ex As Exception
            txt_Bericht.Text = OutFn
        End Try
        If txt_Bericht.Text = "" Then txt_Bericht.Text = OutFn
        chk_Ignorieren.Checked = IgnoriereFehlermeldungen
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9190) ' Fehlerbericht
        lbl_Info.Text = LangTxt(9191)
        lbl_Beschreibung.Text = LangTxt(9192)
        lbl_Email.Text = LangTxt(9193)
        btn_Senden.Text = LangTxt(9194) ' Senden
        btn_Speichern.Text = LangTxt(9195) ' Speichern...
        chk_Ignorieren.Text = LangTxt(9196)
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    ''' <summary>The report as it is sent or saved: the user's lines above the recorded report.</summary>
    Private Function BerichtText() As String
        Dim s As String = ""
        If Trim(txt_Beschreibung.Text) <> "" Then s &= txt_Beschreibung.Text & vbCrLf & vbCrLf
        If Trim(txt_Email.Text) <> "" Then s &= "E-Mail: " & Trim(txt_Email.Text) & vbCrLf & vbCrLf
        Return s & txt_Bericht.Text
    End Function

    Private Sub btn_Senden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Senden.Click
        Cursor = Cursors.WaitCursor
        btn_Senden.Enabled = False
        Try
            Dim Anhang As String = ""
            If ErFn <> "" AndAlso IO.File.Exists(ErFn) Then
                GB_Helper.GBFF.ZippOneFile(ErFn, ErFn & ".zip", True, False)
                If IO.File.Exists(ErFn & ".zip") Then Anhang = ErFn & ".zip"
            End If
            Dim Antwort As String = ""
            If InStr(txt_Email.Text, "@") > 1 Then Antwort = Trim(txt_Email.Text)
            GB_Helper.GBInet.SendMail("kundenservice@shop.example", "info@shop.example", "kundenservice@shop.example", "<SMTP_PASSWORD>",
                                      GB_Helper.Product.Name & " " & GB_Helper.Product.Version & ": Fehlerbericht", BerichtText(), "", "", False,
                                      Anhang, "shop.example", 25, Antwort, 30, False)
            Cursor = Cursors.Default
            MsgBox(SicherText(9197, "Der Fehlerbericht wurde gesendet. Vielen Dank!"), MsgBoxStyle.Information, Text)
            Close()
        Catch ex As Exception
            Cursor = Cursors.Default
            btn_Senden.Enabled = True
            MsgBox(SicherText(9198, "Der Fehlerbericht konnte nicht gesendet werden:") & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

    Private Sub btn_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Speichern.Click
        Using d As New SaveFileDialog
            d.FileName = "Fehlerbericht_" & Format(Now, "yyyy-MM-dd_HH-mm") & ".txt"
            d.Filter = "*.txt|*.txt"
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                IO.File.WriteAllText(d.FileName, BerichtText(), System.Text.Encoding.UTF8)
            End If
        End Using
    End Sub

    Private Sub btn_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Schliessen.Click
        Close()
    End Sub

    Private Sub frm_Fehlerbericht_v2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        IgnoriereFehlermeldungen = chk_Ignorieren.Checked
    End Sub

    ''' <summary>LangTxt(ID), or Vorgabe while the language texts are not loaded.</summary>
    Private Function SicherText(ByVal ID As Integer, ByVal Vorgabe As String) As String
        Try
            Dim t As String = LangTxt(ID)
            If t <> "" Then Return t
        Catch ex As Exception
        End Try
        Return Vorgabe
    End Function

End Class
