' Builds the library form with two resource-based cursors and, on explicit disposal, frees
' designer components and passes both cursors to ReleaseCursor before base cleanup.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    Private CusrorPrev As Cursor = New Cursor(My.Resources.Cursor_Prev.GetHicon())

    Private CusrorNext As Cursor = New Cursor(My.Resources.Cursor_Next.GetHicon())

    Private imgW(11) As Image

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Cursors are released only on explicit disposal, not during finalization.
            If disposing Then
                ReleaseCursor(CusrorPrev)
                ReleaseCursor(CusrorNext)
            End If
        Finally
            ' Inside Finally, so the base form is disposed even if releasing a cursor throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
