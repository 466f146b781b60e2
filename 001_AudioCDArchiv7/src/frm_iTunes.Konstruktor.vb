' Creates the form with its designer components and two custom cursors built from resource
' bitmaps, and releases both cursors when the form is disposed.
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Dim CusrorPrev As New Cursor(My.Resources.Cursor_Prev.GetHicon())
    Dim CusrorNext As New Cursor(My.Resources.Cursor_Next.GetHicon())

    Dim imgW(0 To 11) As Image

    Dim SIGcmd As New OleDb.OleDbCommand
    Dim opnErr As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Cursors are released only on explicit disposal, not when called from a finalizer.
            If disposing Then
                ReleaseCursor(CusrorPrev)
                ReleaseCursor(CusrorNext)
            End If
        Finally
            ' In Finally so the base form is still disposed if releasing a cursor throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
