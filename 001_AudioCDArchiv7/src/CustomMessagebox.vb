''' <summary>
''' A message dialog: each of the six buttons stores its MsgBoxResult in the shared GBMsgResult and
''' closes the form, and FormClosing then hands back the typed text and can save that result to the
''' registry. Load applies the visual style and the localized captions, and then picks the caption
''' named in the countdown text. A countdown timer clicks the AcceptButton when it reaches zero.
''' Button visibility and Tags, Label2.Tag and Label3.Text must be set before Load runs, because
''' Load, SetLangTexte and the timers read them.
''' </summary>
Public Class CustomMessagebox

    Private AWString As String

    Private Sub CustomMessagebox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A visible Text1 means the dialog was asked for input, so its text is returned; otherwise
        ' callers get an empty string.
        If Text1.Visible Then
            GBMsgTextReturn = Text1.Text
        Else
            GBMsgTextReturn = ""
        End If

        ' The value written is the GBMsgResult set by the clicked button before Close. Nothing is
        ' saved unless the box is ticked and Label3 holds a key that is neither empty nor the
        ' marker "NICHT LOCALISIEREN!".
        If CheckBox1.Checked = True AndAlso Label3.Text <> "" And Label3.Text <> "NICHT LOCALISIEREN!" Then GBReg.WriteDWord(HKey.HKCU, RegCu & "\Messageboxen", Label3.Text, GBMsgResult)

    End Sub

    Private Sub CustomMessagebox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If WinAelterAlsVista = True Then GBFunc.ScreenFontAendern(Me, False)
        ' Only a font height outside 14 to 16 triggers the size adjustment.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GBFunc.SchriftGroesseAnpassen(Me)

        ' Styles 1 to 7 map to fixed styles; any other value, 0 included, falls back to
        ' Windows7Blue.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
        End Select

        ' This must run before the Tag checks below, so that AWString picks up the localized
        ' caption.
        SetLangTexte()

        CenterToScreen()
        BackColor = Color.WhiteSmoke
        ' The focus timer runs only when there is a text box to focus.
        tmr_FocusTextbox.Enabled = Text1.Visible

        ' The checks run in order, so if several buttons have Tag "1", the last match (Yes) wins.
        ' If none match, AWString stays unset.
        If cmd_Cancel.Tag = "1" Then
            AWString = cmd_Cancel.Text
        End If
        If cmd_Ignore.Tag = "1" Then
            AWString = cmd_Ignore.Text
        End If
        If cmd_No.Tag = "1" Then
            AWString = cmd_No.Text
        End If
        If cmd_OK.Tag = "1" Then
            AWString = cmd_OK.Text
        End If
        If cmd_Retry.Tag = "1" Then
            AWString = cmd_Retry.Text
        End If
        If cmd_Yes.Tag = "1" Then
            AWString = cmd_Yes.Text
        End If
        My.Application.DoEvents()
        BringToFront()
    End Sub

    Private Sub SetLangTexte()
        With Me

            .cmd_Cancel.Text = LangTxt(2)
            .cmd_Ignore.Text = LangTxt(58)
            .cmd_No.Text = LangTxt(4)
            .cmd_OK.Text = LangTxt(1)
            .cmd_Retry.Text = LangTxt(57)
            .cmd_Yes.Text = LangTxt(3)
            ' A dialog showing only OK gets its own checkbox caption (2945); any other button mix
            ' uses 59.
            If cmd_Cancel.Visible = False And .cmd_Ignore.Visible = False And .cmd_No.Visible = False And .cmd_OK.Visible = True And .cmd_Retry.Visible = False And .cmd_Yes.Visible = False Then
                .CheckBox1.Text = LangTxt(2945)
            Else
                .CheckBox1.Text = LangTxt(59)
            End If
        End With
    End Sub

    Private Sub tmr_FocusTextbox_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_FocusTextbox.Tick
        tmr_FocusTextbox.Enabled = False
        Text1.Focus()
    End Sub

    Private Sub tmr_AutoAccept_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_AutoAccept.Tick
        ' Label2.Tag holds the seconds left. For example, "3" becomes 2 and is shown, and after
        ' "1" the result is 0 and the accept fires. A Tag that Val cannot read as a number gives 0
        ' and fires on the first tick.
        Dim z As Integer = Val(Label2.Tag) - 1
        If z <= 0 Then
            tmr_AutoAccept.Enabled = False
            Me.AcceptButton.PerformClick()
            Me.Close()
        Else
            Label2.Tag = Format(z, "")
            ' The message is the localized lead-in, the default button's caption and the remaining
            ' count.
            Label2.Text = LangTxt(60) & AWString & LangTxt(61) & " " & Format(z, "") & " " & LangTxt(62)
            ' The label is kept right-aligned to Label1 as its width changes with the count.
            Label2.Left = Label1.Right - Label2.Width
        End If
    End Sub

    Private Sub tmr_Linksaufloesen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Linksaufloesen.Tick
        tmr_Linksaufloesen.Enabled = False
    End Sub

    Private Sub cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Cancel.Click
        ' Close raises FormClosing, which may save this result to the registry.
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmd_Retry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Retry.Click
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.Retry
        Me.Close()
    End Sub

    Private Sub cmd_Ignore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ignore.Click
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.Ignore
        Me.Close()
    End Sub

    Private Sub cmd_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Yes.Click
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.Yes
        Me.Close()
    End Sub

    Private Sub cmd_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_No.Click
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.No
        Me.Close()
    End Sub

    Private Sub cmd_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_OK.Click
        GBMsgResult = Microsoft.VisualBasic.MsgBoxResult.Ok
        Me.Close()
    End Sub

    Private Sub Label1_MarkupLinkClick(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles Label1.MarkupLinkClick
        Try
            ' The link target is handed to the shell. Any failure is ignored, so the dialog stays
            ' open and usable.
            System.Diagnostics.Process.Start(e.HRef)
        Catch ex As Exception

        End Try
    End Sub
End Class
