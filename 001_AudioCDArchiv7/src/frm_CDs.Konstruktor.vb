' Builds the form and owns five cursors made from icon resources, releasing them when the form is
' disposed. The fields also hold three tile sizes, three element styles and two ArrayLists for IDs
' and names. The constructor only runs InitializeComponent. Dispose frees the designer components
' first, then the cursors, and the base Dispose runs in every case.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports System.Management
Imports System.Web.Services.Protocols
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Metro.ColorTables
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports TagLib
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Metro
Imports System.Net.NetworkInformation
Imports System.Collections
Imports System.Windows.Forms

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each cursor wraps an icon handle taken with GetHicon from a resource image. It is created
    ''' once per form instance and passed to ReleaseCursor in Dispose.
    ''' </summary>
    Private CusrorPrev As New Cursor(My.Resources.Cursor_Prev.GetHicon())
    Private CusrorNext As New Cursor(My.Resources.Cursor_Next.GetHicon())
    Private TileSizeHD As Integer = 20
    Private TileSizeHM As Integer = 88
    Private TileSizeHO As Integer = 62
    Private KateCS1 As New ElementStyle()
    Private KateCS2 As New ElementStyle()
    Private KateCSDragHighlight As New ElementStyle()
    Private CusrorPlayer As New Cursor(My.Resources.Cursor_Player.GetHicon())
    Private CursorWertung As New Cursor(My.Resources.Cursor_Rating5.GetHicon())
    Private CursorAero As New Cursor(My.Resources.Cursor_aero.GetHicon())
    Private ArrKateID As New ArrayList()
    Private ArrKateName As New ArrayList()

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Dispose still runs if releasing a cursor throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' Cursors are released only on explicit disposal, not when disposing is False.
            If disposing Then
                ReleaseCursor(CusrorPrev)
                ReleaseCursor(CusrorNext)
                ReleaseCursor(CusrorPlayer)
                ReleaseCursor(CursorWertung)
                ReleaseCursor(CursorAero)
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
