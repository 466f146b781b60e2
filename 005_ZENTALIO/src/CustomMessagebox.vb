Imports System.Windows.Forms

Public Class CustomMessagebox
    ''' <summary>
    ''' Caption of the button tagged "1", shown inside the countdown text.
    ''' </summary>
    Private AWString As String

    Private Sub CustomMessagebox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Text1.Visible = True Then
            ' Runs on every close path, so callers read GBMsgTextReturn after the form closes; it
            ' is empty when the input box was hidden.
            GBMsgTextReturn = Text1.Text
        Else
            GBMsgTextReturn = ""
        End If

        If CheckBox1.Checked = True Then
            If Label3.Text = "" Then

            Else
                If Label3.Text = "NICHT LOCALISIEREN!" Then

                Else
                    ' Stores the choice only when Label3 holds a non-empty value name other than
                    ' "NICHT LOCALISIEREN!". The button handlers set GBMsgResult before calling
                    ' Close, so the value written here is current.
                    GBReg.WriteDWord(HKey.HKCU, RegCu & "\Messageboxen", Label3.Text, GBMsgResult)
                End If
            End If
        End If


    End Sub

    Private Sub CustomMessagebox_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        SetLangTexte()
        CenterToScreen()

        ' Focus is set later by a one-shot timer, and only when the input box is shown.
        tmr_FocusTextbox.Enabled = Text1.Visible

        'Aktion automatisch anzeigen wird durchgeführt
        If cmd_Cancel.Tag = "1" Then AWString = cmd_Cancel.Text
        If cmd_Ignore.Tag = "1" Then AWString = cmd_Ignore.Text
        If cmd_No.Tag = "1" Then AWString = cmd_No.Text
        If cmd_OK.Tag = "1" Then AWString = cmd_OK.Text
        If cmd_Retry.Tag = "1" Then AWString = cmd_Retry.Text
        ' These checks run in order, so when several buttons are tagged "1", the last match wins,
        ' with Yes taking precedence over all the others.
        If cmd_Yes.Tag = "1" Then AWString = cmd_Yes.Text

        My.Application.DoEvents()

        Me.BringToFront()

    End Sub

    Private Sub SetLangTexte()
        With Me
            .cmd_Cancel.Text = LangTxt(2)
            .cmd_Ignore.Text = LangTxt(58)
            .cmd_No.Text = LangTxt(4)
            .cmd_OK.Text = LangTxt(1)
            .cmd_Retry.Text = LangTxt(57)
            .cmd_Yes.Text = LangTxt(3)

            .CheckBox1.Text = LangTxt(59)
        End With
    End Sub

    Private Sub tmr_FocusTextbox_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_FocusTextbox.Tick
        ' Disabled first so the timer fires once.
        tmr_FocusTextbox.Enabled = False
        Text1.Focus()
    End Sub
    Private Sub tmr_AutoAccept_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_AutoAccept.Tick
        ' Label2.Tag holds the remaining count. With Tag "3", the ticks show 2, then 1, then click
        ' AcceptButton. A Tag that Val reads as 0 or less, such as an empty one, accepts on the
        ' first tick.
        Dim inti As Integer = Val(Label2.Tag) - 1

        If inti <= 0 Then
            tmr_AutoAccept.Enabled = False

            AcceptButton.PerformClick()
        Else
            Label2.Tag = Format(inti, "")
            Label2.Text = LangTxt(60) & AWString & LangTxt(61) & " " & Format(inti, "") & " " & LangTxt(62)

            ' Keeps Label2 right-aligned with Label1 as the countdown text changes width.
            Label2.Left = Label1.Right - Label2.Width
        End If
    End Sub

    Private Sub cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Cancel.Click
        GBMsgResult = MsgBoxResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmd_Retry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Retry.Click
        GBMsgResult = MsgBoxResult.Retry
        Me.Close()
    End Sub

    Private Sub cmd_Ignore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Ignore.Click
        GBMsgResult = MsgBoxResult.Ignore
        Me.Close()
    End Sub

    Private Sub cmd_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Yes.Click
        GBMsgResult = MsgBoxResult.Yes
        Me.Close()
    End Sub

    Private Sub cmd_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_No.Click
        GBMsgResult = MsgBoxResult.No
        Me.Close()
    End Sub

    Private Sub cmd_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_OK.Click
        GBMsgResult = MsgBoxResult.Ok
        Me.Close()
    End Sub


    Private Sub tmr_Linksaufloesen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Linksaufloesen.Tick
        tmr_Linksaufloesen.Enabled = False
        Dim aLen As Integer = 0
        Dim Pos, ai, ei As Integer
        Dim Txt As String

        Txt = Label1.Text

        'http-Links anfügen
        Pos = 0
        Do
            Pos = InStr(Pos + 1, Txt, "http://")
            If Pos > 0 Then
                ai = InStr(Pos, Txt, vbCrLf)
                ei = InStr(Pos, Txt, " ")
                If ai = 0 Or (ei > 0 And ei < ai) Then ai = ei
                If ai > 0 And ai > Pos Then
                    aLen = (ai - Pos)
                Else
                    aLen = Len(Txt) - Pos + 1
                End If
            End If

            If aLen > 0 And Pos > 0 Then
                Dim Url As String
                Url = Mid(Txt, Pos, aLen)
                Try
                    ' InStr positions start at 1 and LinkLabel positions start at 0, hence Pos -
                    ' 1. Exceptions from Add are swallowed, so the remaining links are still
                    ' added.
                    Label1.Links.Add(Pos - 1, aLen, Url)
                Catch ex As Exception
                End Try
            End If
        Loop While Pos > 0

        ' und E-Mail-Links
        Pos = 1
        Do While Pos > 0
            Pos = InStr(Pos + 1, Txt, "@")
            If Pos > 0 Then
                ai = InStrRev(Txt, " ", Pos)
                ei = InStrRev(Txt, vbLf, Pos)
                If ei > ai Then ai = ei
                ei = InStr(Pos, Txt, vbCrLf)
                aLen = InStr(Pos, Txt, " ")
                If ei = 0 Or (aLen > 0 And aLen < ei) Then ei = aLen
                If ei = 0 Then ei = Len(Txt) + 1
                aLen = (ei - ai)
            End If

            ' ai > 0 needs a space or LF before the address, so an address at the very start of
            ' the text gets no link.
            If aLen > 0 And ai > 0 And ei > ai And Pos > 0 Then
                Dim Mail As String
                Mail = Trim(Mid(Txt, ai + 1, aLen - 1))
                Try
                    Label1.Links.Add(ai, Len(Mail), "mailto:" & Mail)
                Catch ex As Exception
                End Try
            End If
        Loop
    End Sub

    Private Sub Label1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Label1.LinkClicked
        Dim sMail As String
        sMail = Label1.Links.Item(Label1.Links.IndexOf(e.Link)).LinkData
        ' The stored link data is handed to the shell, which opens the URL or mailto target with
        ' its default handler.
        System.Diagnostics.Process.Start(sMail)
    End Sub


End Class
