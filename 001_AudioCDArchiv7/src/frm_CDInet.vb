' Declares the designer-managed part of a DotNetBar Office2007-styled form: its controls include
' credit and purchase text fields, a numeric price input, a FlexGrid, a player panel with VU and
' spectrum picture boxes, and timers. It also holds private state for search paging and for audio
' preview. The constructor builds the controls through InitializeComponent before any other code
' can use them. Dispose releases the component container and then always hands off to the base
' form.
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Xml 'in den verweisen
Imports System.Runtime.Serialization.Formatters.Binary
Imports AudioCDArchiv7.EasyCompressor
Imports System.Web.Services.Protocols
Imports Microsoft.Web.Services3
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.VisualBasic

Imports System.Security.Cryptography.Xml
Imports C1.Win.C1FlexGrid
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls with Handles clauses, and assigning a new
    ''' instance to the field moves those handlers to it automatically.
    ''' </summary>
    Friend WithEvents txt_Komponist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Dirigent As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Orchester As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Choere As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX22 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Solisten As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TabItem_Mehr As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel17 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TableLayoutPanel_DoubleBuffered2 As AudioCDArchiv7.DordaVia.TableLayoutPanel_DoubleBuffered
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX28 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX29 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX30 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX31 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX32 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX33 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX34 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX35 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Kaufdatum As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Bezugsquelle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Releasedate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX5 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX6 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX7 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX8 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX9 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Unlike the surrounding text boxes, this editor holds a Double, so code reading it gets a
    ''' number rather than text that needs parsing.
    ''' </summary>
    Friend WithEvents num_Kaufpreis As DevComponents.Editors.DoubleInput
    Friend WithEvents TabItem15 As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread, so their handlers can update labels and
    ''' picture boxes directly without Invoke.
    ''' </summary>
    Friend WithEvents tmr_LvwCDchange As System.Windows.Forms.Timer
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel_CDPlayer As System.Windows.Forms.Panel
    Friend WithEvents lbl_CDPlayTitel As DevComponents.DotNetBar.LabelX
    Friend WithEvents pic_VU As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_CDPlayPosition As DevComponents.DotNetBar.LabelX
    Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Stopp_CDPlayer As DevComponents.DotNetBar.ButtonX
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents Panel_Hinweis As System.Windows.Forms.Panel
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents tmr_Playing As System.Windows.Forms.Timer
    Friend WithEvents Panel_unsichtbar As System.Windows.Forms.Panel
    Friend WithEvents MaskedTextBox1 As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents Kontext_Titelliste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_HoerprobeSuchen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager

    ''' <summary>
    ''' This initializer runs when the form is constructed, after the base constructor and before
    ''' InitializeComponent, so the service object exists before any control does.
    ''' </summary>
    Private AmazonApi As New AmazonProductAdvtApi.AWSECommerceService
    ''' <summary>
    ''' This field has no initializer, so it stays Nothing until code assigns it and must not be
    ''' used before then.
    ''' </summary>
    Private Hmac As AmazonProductAdvtApi.AmazonHmacAssertion
    Private SucheLaeuft As Boolean
    ''' <summary>
    ''' ArrayList stores Object, so every read from it needs a cast to the element type the code
    ''' expects.
    ''' </summary>
    Private Arr_ListedASINs As ArrayList 'bei Mehrfachtreffer

    Private SucheAbbrechen As Boolean
    Private sKw As String = ""
    ''' <summary>
    ''' Like the other Integer counters here, this starts at 0 until code sets it.
    ''' </summary>
    Private LastTrefferCount As Integer

    Private Arr_Treffer As ArrayList 'bei Mehrfachtreffer

    Private SW As String() 'Steuerwörter für Mehrfachsuchen
    Private JetztSuchen As Boolean

    Private istSchliessen As Boolean


    ''' <summary>
    ''' The array is Nothing until a search result is assigned to it, so code must check it before
    ''' indexing or reading Length.
    ''' </summary>
    Private Suchergebnis As WP_Class1.SearchRes()
    Private AktuelleSeite As Integer
    Private GesamtSeiten As Integer
    Private TrefferGesamt As Integer
    Private AktItem As Integer
    Private SaubereTreffer As Integer
    Private currSuchDomain As String

    '###### Music Vorschauen
    Private VorschauHoeren As Boolean
    ''' <summary>
    ''' Like the other String fields without an initializer, this starts as Nothing and not as an
    ''' empty string.
    ''' </summary>
    Private VorschauDateiname As String
    Private AllowPlayerStart As Boolean

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every control field above is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees that the base Dispose runs even if disposing the container
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and managed objects must
            ' not be touched. The Nothing check covers a form whose designer code created no
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
