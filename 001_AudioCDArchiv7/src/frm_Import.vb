' Form that holds two string helpers and the declared controls of a multi-page wizard.
' Remove_Sonderzeichen turns control characters and certain punctuation into "<#n>" codes, where n
' is the character code. It can also encode spaces and cut the text to a maximum length.
' Restore_Sonderzeichen turns every "<#n>" back into Chr(n). Restore only reverses Remove's output
' fully when WP41Importer is False; otherwise a code 171 comes back as a carriage return and line
' feed.
Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    ' 19.06.2012
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim a As String
        a = Text
        ' With NurFehlerAbfangen True, only Chr(0) and the apostrophe are encoded; the full
        ' character scan is skipped.
        If NurFehlerAbfangen = False Then
            For X As Double = 0 To 255
                Select Case X
                    Case 171 'Abbruch im Text
                        ' Code 171 becomes the two codes for carriage return and line feed, but
                        ' only when the importer flag is set; otherwise it is left as it is.
                        If WP41Importer = True Then
                            a = Replace(a, Chr(X), "<#13><#10>")
                        End If
                    ' None of the characters used to build a code ("<", "#", ">") is in this list,
                    ' so codes inserted earlier in the loop are never encoded again. Code 39
                    ' appears twice, but only the first match counts.
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        If InStr(a, Chr(X)) > 0 Then
                            ' Format(X, "") writes the loop value as a plain number, so Chr(34)
                            ' becomes "<#34>".
                            a = Replace(a, Chr(X), "<#" & Format(X, "") & ">")
                        End If
                End Select
            Next
        Else
            If InStr(a, Chr(0)) > 0 Then
                a = Replace(a, Chr(0), "<#0>")
            End If
            If InStr(a, "'") > 0 Then
                a = Replace(a, "'", "<#39>")
            End If
        End If
        If LeerzeichenErhalten = False Then
            a = Replace(a, " ", "<#32>")
        End If

        ' A cap of 0 or less means no length limit.
        If MaxTextLaenge > 0 Then
            a = TextMaxLaengeCodes(a, MaxTextLaenge)
            Dim xA, xE As Integer
            ' Truncation can cut a code in half. If the last "<#" has no ">" after it, the text is
            ' cut just before it. Example: "ab<#3" gives xA = 3 and xE = 0, so the result is "ab".
            xA = InStrRev(a, "<#")
            If xA > 0 Then
                xE = InStr(xA, a, ">")
                If xE = 0 Then
                    a = Strings.Left(a, xA - 1)
                End If
            End If
        End If
        Return a
    End Function
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim xA, xE As Integer
        Dim tmp_Key_E, tmp_Key_A As String
        Dim tmp_String, tmp_String_Alt As String
        tmp_String = Text
        tmp_String_Alt = Text

        ' The loop always takes the first code left in the text. Each Replace removes every copy
        ' of that code at once, so each different code is handled once.
        xA = InStr(1, tmp_String_Alt, "<#")
        While xA > 0
            xA = InStr(1, tmp_String_Alt, "<#")
            If xA > 0 Then
                ' A "<#" with no closing ">" ends the loop, and the remaining text is returned
                ' unchanged.
                xE = InStr(xA + 1, tmp_String_Alt, ">")
                If xE > 0 Then
                    ' For "<#39>", the three cuts produce "<#39>", then "<#39", then "39".
                    ' Val("39") gives 39, and Chr(39) is the apostrophe.
                    tmp_Key_A = Mid(tmp_String_Alt, xA, xE - xA + 1)
                    tmp_Key_A = Strings.Left(tmp_Key_A, Len(tmp_Key_A) - 1)
                    tmp_Key_A = Strings.Right(tmp_Key_A, Len(tmp_Key_A) - 2)
                    ' Text between the markers that is not a number gives Val = 0. That code is
                    ' then replaced by Chr(0).
                    tmp_Key_E = Chr(Val(tmp_Key_A))

                    tmp_String_Alt = Replace(tmp_String_Alt, "<#" & tmp_Key_A & ">", tmp_Key_E)
                Else
                    Exit While
                End If
            End If
        End While

        Restore_Sonderzeichen = tmp_String_Alt
    End Function

#Region "Designer-Code"
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_6direkt As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_6backup As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_5backup As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_5direkt As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' The wizard declares eight pages: a welcome page, three pages each for the 6 and 5 direct,
    ''' backup and import steps, and a finish page.
    ''' </summary>
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1_willkommen As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2_6direkt As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage3_6backup As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage4_6import As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage5_5direkt As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage6_5backup As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage7_5import As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage8_fertig As DevComponents.DotNetBar.WizardPage
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents txt_ACA6DB As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_ACA6Backup As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents tmr_Import6 As System.Windows.Forms.Timer
    Friend WithEvents Label6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar6 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_ACA5DB As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_ACA5Backup As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ProgressBar_Restore5Backupfiles As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents tmr_Import5 As System.Windows.Forms.Timer
    Friend WithEvents Label5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar5 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
#End Region

End Class
