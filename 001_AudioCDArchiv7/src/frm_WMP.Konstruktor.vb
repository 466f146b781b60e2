' Builds the form through the designer setup and keeps two custom cursors made from resource
' icons; disposing frees the designer components, releases both cursors, then always lets the base
' form finish.
Option Explicit On
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Variablen"
    Private CusrorPrev As New Cursor(My.Resources.Cursor_Prev.GetHicon)
    Private CusrorNext As New Cursor(My.Resources.Cursor_Next.GetHicon)
    ''' <summary>
    ''' Declared with upper bound 11, so it holds twelve images, indices 0 to 11.
    ''' </summary>
    Private imgW(11) As Image
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Cursors are released only on an explicit dispose, not when disposing is False.
            If disposing Then
                ReleaseCursor(CusrorPrev)
                ReleaseCursor(CusrorNext)
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
