' Declares the form's DevComponents tab control and sets the Loaded_CDs flag to False once the
' form has closed.
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Threading
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    Public WithEvents TabControl1 As DevComponents.DotNetBar.TabControl

    Private Sub frm_CDs_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed fires after the form has closed, so the flag stays False from then until
        ' other code sets it again.
        Loaded_CDs = False
    End Sub

End Class
