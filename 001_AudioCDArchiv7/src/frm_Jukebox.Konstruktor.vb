' Constructs the jukebox form and tears it down, creating three custom cursors from resource icons
' as fields and releasing them together with the designer components on disposal.
Imports System.Drawing.Printing
Imports DevComponents.AdvTree
Imports WMPLib
Imports AudioCDArchiv7.Modul_Allgemein
Imports System.Web.Services

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

#Region "Members"

    'Cursor
    Dim CusrorPlayer As New Cursor(My.Resources.Resources.Cursor_Player.GetHicon)
    ''' <summary>
    ''' Field initializers like these run before the constructor's InitializeComponent call.
    ''' </summary>
    Dim CusrorPrev As New Cursor(My.Resources.Resources.Cursor_Prev.GetHicon)
    Dim CusrorNext As New Cursor(My.Resources.Resources.Cursor_Next.GetHicon)
    ''' <summary>
    ''' VB bounds give indexes 0 to 11, so twelve images.
    ''' </summary>
    Dim imgW(11) As Image
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block lets base disposal run even if releasing a cursor throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Cursors are handed to ReleaseCursor only on explicit disposal, not on the finalizer
            ' path.
            If disposing Then
                ReleaseCursor(CusrorPlayer)
                ReleaseCursor(CusrorPrev)
                ReleaseCursor(CusrorNext)
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
