' Main window of the audio CD archive as a ribbon form, holding its timers, ribbon buttons and
' labels, worker thread references, an idle detector and TCP listener and client state. The
' constructor runs the designer setup, and Dispose frees the designer's component container before
' handing off to the base form.
Imports DevComponents.DotNetBar
Imports System.Windows.Forms.BindingSource
Imports TagLib
Imports System.Net.Mime.MediaTypeNames
Imports NMSDVDNet
Imports System.IO
Imports FileAttributes = System.IO.FileAttributes
Imports System.Management
Imports DevComponents
Imports System.Xml.XPath
Imports System.Windows.Media.Animation

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only on an explicit dispose, and only if the
            ' designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these objects' events through Handles clauses, and
    ''' assigning a new object to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents tmr_Messenger As System.Windows.Forms.Timer
    Friend WithEvents tmr_RemoteAction As System.Windows.Forms.Timer
    Friend WithEvents btn_About As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDFHilfe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_PDF6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_iTunesSyncs As DevComponents.DotNetBar.LabelItem
    Friend WithEvents tmr_ZeigeRegistrieung As System.Windows.Forms.Timer
    Friend WithEvents btn_Videos As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Video1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Video2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Video3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Video4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Video5 As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' LoadComplete wird als dirty flag(engl.: schmutzig?!!?) bentötigt, 
    ''' um eine wiederholte Aktion zu stoppen  
    ''' </summary>
    ''' <remarks></remarks>
    Dim LoadComplete As Boolean
    ''' <summary>
    ''' These thread references stay Nothing until a thread object is assigned to them.
    ''' </summary>
    Dim Thread_CDsZaehlen As System.Threading.Thread
    Dim Thread_PreLoadCDs As System.Threading.Thread
    Dim Thread_SetzePlayCount As System.Threading.Thread
    Dim Thread_CacheBereinigen As System.Threading.Thread
    ''' <summary>
    ''' The detector is created as a field initializer, so it exists before the constructor's
    ''' InitializeComponent call runs.
    ''' </summary>
    Private WithEvents checkUserIDLE As New cls_UserIdleDetector

    ''' <summary>
    ''' The listener and client are declared together with the ListenerStarted flag, which records
    ''' whether listening has begun.
    ''' </summary>
    Dim Listener As System.Net.Sockets.TcpListener
    ' declare our TCPClient
    Dim Host As New System.Net.Sockets.TcpClient()
    ' declare our read/writestreams
    Dim Networkstream1 As System.Net.Sockets.NetworkStream
    ' have we started the Tcplistener?
    Dim ListenerStarted As Boolean
    Dim RemoteTODO As String
    Dim RemoteControlIP As String
    Dim isInMsgTick As Boolean
    Dim StartN As Integer
    Dim UpdateSuche As Integer

End Class
