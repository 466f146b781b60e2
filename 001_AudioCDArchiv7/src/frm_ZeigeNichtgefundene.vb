''' <summary>
''' Lists every entry of ArrFileNotFoundInfo with a broken-link icon, showing only the text before
''' each entry's first "|", and reports the user's Yes or No through DialogResult.
''' </summary>
Public Class frm_ZeigeNichtgefundene

    Private Sub frm_ZeigeNichtgefundene_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.CenterToParent()

        Me.Text = LangTxt(1493)

        Me.cmd_No.Text = LangTxt(4)
        Me.cmd_Yes.Text = LangTxt(3)

        ' The "0" at the end of the format makes an empty list show as "0" rather than blank.
        LabelX1.Text = "<b>" & Format(ArrFileNotFoundInfo.Count, "#########0") & "</b> " & LangTxt(2396)

        Dim X As Integer
        Dim tmpItem As ListViewItem
        Dim arr() As String

        With ListView1

            ' Repainting is paused until EndUpdate so the list redraws once, not per item.
            .BeginUpdate()
            .Items.Clear()

            For X = 0 To ArrFileNotFoundInfo.Count - 1

                tmpItem = New ListViewItem

                With tmpItem
                    ' An entry such as "C:\a.mp3|x" shows "C:\a.mp3"; an entry without "|" shows
                    ' whole.
                    arr = Split(CStr(ArrFileNotFoundInfo.Item(X)), "|")
                    .Text = arr(0)
                    .ToolTipText = .Text
                    .ImageKey = "BrokenLink"
                End With

                .Items.Add(tmpItem)

            Next

            .EndUpdate()

        End With

    End Sub

    Private Sub cmd_Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Yes.Click

        ' The caller reads this value after the dialog closes.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    Private Sub cmd_No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_No.Click

        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

End Class
