''' <summary>
''' The note editor of the CD area (note tab, Panel_CDNotiz). Its text control is the shared
''' TXNotiz: frm_CDs loads the note of the shown CD into it (Tag = CDID) and
''' WP.TextControl_SaveCurrentNotiz writes it back (Disknote\CDID.docx and CDS.DNote) when
''' NeedDNoteSave is set, which an edit by the user here does.
''' </summary>
Public Class ucNotizEdit

    Public Sub New()
        InitializeComponent()
        TXNotiz = TextControl1
    End Sub

    Private Sub TextControl1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextControl1.TextChanged
        ' frm_CDs loads a note while the user works in the CD list, so only a change made while
        ' the editor has the focus is the user's.
        If TextControl1.Focused Then NeedDNoteSave = True
    End Sub

    Private Sub ucNotizEdit_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' TXNotiz must not point at a disposed control (frm_CDs makes a new editor then).
        If TXNotiz Is TextControl1 Then TXNotiz = Nothing
    End Sub

End Class
