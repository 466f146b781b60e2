''' <summary>
''' Shows an About dialog whose content depends on product and license settings. On load it adjusts
''' fonts, picks the logo and the register button, then fills the version, edition, seat-license and
''' RTF license texts from LangTxt entries. The edition Select also sets the LangTxt index that the
''' non-IstEvvorio branch later shows as its heading, so it must run before that text block. Click
''' handlers open support, web or mail targets through Process.Start, and the register button hands
''' control back to frmMain before closing.
''' </summary>
Public Class frmAbout

    Private Sub SetLangTexte()
        btn_Abbrechen.Text = LangTxt(1625) '"&Schließen"
        Me.Text = LangTxt(2988) '"Über..."
    End Sub
   
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If WinAelterAlsVista = True Then GBFunc.ScreenFontAendern(Me, True)
        ' Font scaling is applied only when the font height falls outside 14 to 16, so forms that
        ' already fit are left alone.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GBFunc.SchriftGroesseAnpassen(Me)

        If Product.IstEvvorio Then
            PictureBox3.Visible = False
            ' The Evvorio logo takes the place of the hidden vendor logo.
            pic_Evvorio.Location = PictureBox3.Location
            pic_Evvorio.Visible = True
            ' The button stays visible only while the registration has not been sent.
            btn_Register.Visible = Not CUsettings.Registrierung.IstGesendet
        Else
            btn_Register.Visible = False
        End If

        CenterToParent()
        SetLangTexte()
        Me.BackColor = Color.WhiteSmoke

        Label2.Text = "Version " & Product.Version

        '------------- Texte füllen -------------
        Dim strEdition As String = ""
        ' i defaults to 3004 and becomes 3001 only for Enterprise and Ultimate; it picks Label3's
        ' text in the non-IstEvvorio branch below.
        Dim i As Integer = 3004
        Select Case ProductSetting.EditionTyp
            Case EdiTp.Lite : strEdition = "Lite Edition"
            Case EdiTp.Standard : strEdition = "Standard Edition"
            Case EdiTp.Professional : strEdition = "Professional Edition"
            Case EdiTp.Enterprise : strEdition = "Enterprise Edition" : i = 3001
            Case EdiTp.Ultimate : strEdition = "Ultimate Edition" : i = 3001
        End Select
        ' An EditionTyp matching no Case leaves the panel text empty.
        Panel_Liz_Edition.Text = strEdition


        Select Case ProductSetting.NetworkLizenz
            ' 0 and Integer.MaxValue are both treated as the multi-seat case.
            Case 0, Integer.MaxValue : Panel_Liz_Netzwerk.Text = LangTxt(2229) '"Mehrplatz-Lizenz"
            Case 1 : Panel_Liz_Netzwerk.Text = LangTxt(2230) '"Einplatz-Lizenz"
            ' For 5 seats this gives LangTxt(2231) & " 5 " & LangTxt(2232).
            Case Else : Panel_Liz_Netzwerk.Text = LangTxt(2231) & " " & Format(ProductSetting.NetworkLizenz) & " " & LangTxt(2232) '"Netzwerklizenz für"     'Plätze
        End Select


        Panel_ProgVersion.Text = "Audio-CD-Archiv v7, Version " & Product.Version

        If Product.IstEvvorio Then
            'Evvorio-Text:
            Label3.Text = LangTxt(3002)
            With RichTextBox1
                .Rtf = LangTxt(3003)
                ' Replace works on the raw RTF markup, so a placeholder is replaced only if its
                ' text appears unsplit in that markup; Rtf is reassigned after each step so the
                ' next Replace sees the result.
                .Rtf = Replace(.Rtf, "%Produktname%", Product.Name)
                .Rtf = Replace(.Rtf, "%Jahr%", Format(Now(), "yyyy"))
                .Visible = True
            End With
        Else
            'DRAVOVIA-Lizenz-Text
            Me.Label3.Text = LangTxt(i)
            With RichTextBox1
                .Rtf = LangTxt(546)
                .Rtf = Replace(.Rtf, "%Produktname%", Product.Name)
                .Rtf = Replace(.Rtf, "%Jahr%", Format(Now(), "yyyy"))
                .Visible = True
            End With
        End If
    End Sub

    Private Sub btn_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click
        Me.Close()
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' Ultimate opens a mail link; other editions open a link looked up by ID, chosen by
        ' whether the trimmed, lower-cased language is "de". Any failure in Process.Start is
        ' swallowed, so the click then does nothing.
        If ProductSetting.EditionTyp = EdiTp.Ultimate Then
            Try
                Process.Start("mailto:support@vendor.example")
            Catch ex As Exception
            End Try
        Else
            Try
                If Trim(LCase(LangString)) = "de" Then
                    'deutscher Support
                    Process.Start(GBInet.LinkDurchLinkID("20091206"))
                Else
                    'internationaler Support
                    Process.Start(GBInet.LinkDurchLinkID("20091207"))
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        Try
            ' As in the other link handlers, a failed launch is ignored silently.
            Process.Start("http://www.vendor.example")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub pic_Evvorio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Evvorio.Click
        Try
            Process.Start("http://www.publisher.example")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enabling frmMain's timer instead of acting here leaves the follow-up to that timer's handler
    ''' after this dialog closes.
    ''' </summary>
    Private Sub btn_Register_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Register.Click
        'Registrierungsbutton im 'Über...' Dialog wurde geklickt
        frmMain.tmr_ZeigeRegistrieung.Enabled = True
        Me.Close()
    End Sub

End Class
