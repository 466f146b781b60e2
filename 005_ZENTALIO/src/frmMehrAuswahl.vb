' Shows the choices from the pipe-separated string Auswaehlen, each entry "key;text", and lets the
' user pick one. Load turns the entries into list items, keeping each key in Tag. OK or a
' double-click with exactly one item selected writes that key to the shared Auswahl and closes;
' Cancel sets Auswahl to empty.
Imports DevComponents.DotNetBar
Public Class frmMehrAuswahl

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Position des Formulars anpassen
        CenterToParent()
        ' Keeps the centered height but sets the left edge 60 pixels right of the Start form.
        Me.Left = Start.Left + 60
        Me.BackColor = Color.WhiteSmoke
        ' Auszuwählende Anzeigen eintragen
        With ListView1
            .BeginUpdate()
            .Columns.Item(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4
            .Items.Clear()
            Console.WriteLine(Auszuwaehlen)
            Dim Zeilen() As String = Split(Auszuwaehlen, "|")
            Dim I As Integer
            Dim Werte() As String
            For I = 0 To UBound(Zeilen)
                Werte = Split(Zeilen(I), ";")
                ' For example, "7;Alpha|8;Beta" gives two items; an entry with no semicolon or
                ' more than one, such as "9;a;b", is skipped.
                If UBound(Werte) = 1 Then
                    Dim item As New ListViewItem
                    With item
                        .Tag = Werte(0)
                        .Text = Werte(1)
                        .Name = "b-" + Guid.NewGuid.ToString()
                    End With
                    .Items.Add(item)
                End If
            Next
            .EndUpdate()
        End With
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick
        If ListView1.SelectedItems.Count = 1 Then
            AuswaehlenSchliessen()
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' OK stays disabled unless exactly one item is selected.
        btn_OK.Enabled = (ListView1.SelectedItems.Count = 1)
    End Sub

    Private Sub btn_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click
        Auswahl = ""
        Me.Close()
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If ListView1.SelectedItems.Count = 1 Then
            AuswaehlenSchliessen()
        End If
    End Sub

    Private Sub AuswaehlenSchliessen()
        ' Returns the key from Tag, not the shown text.
        Auswahl = ListView1.SelectedItems.Item(0).Tag
        Me.Close()
    End Sub
End Class
