' Declares the designer half of a hand-entry CD form: a hidden panel, masked input, a CD player
' panel with an audio component, VU and spectrum pictures, timers, ribbon bars with a track-count
' combo and cover buttons, and a validation highlighter, plus three private state fields. The
' constructor builds the controls, and Dispose releases the components container before the base
' form.
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports AudioCDArchiv7.DordaVia


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses in the form's code bind to these controls' events.
    ''' </summary>
    Friend WithEvents Panel_unsichtbar As System.Windows.Forms.Panel
    Friend WithEvents MaskedTextBox1 As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
    Friend WithEvents Panel_CDPlayer As System.Windows.Forms.Panel
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents lbl_CDPlayTitel As DevComponents.DotNetBar.LabelX
    Friend WithEvents pic_VU As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_CDPlayPosition As DevComponents.DotNetBar.LabelX
    Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Stopp_CDPlayer As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_Playing As System.Windows.Forms.Timer
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents cbo_AnzTracks As DevComponents.DotNetBar.ComboBoxItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_CoverAdd As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CoverRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btn_Hilfe As DevComponents.DotNetBar.ButtonX

    ''' <summary>
    ''' These start as False and Nothing until assigned.
    ''' </summary>
    Private VorschauHoeren As Boolean
    Private VorschauDateiname As String
    Private AllowPlayerStart As Boolean ' zur verzögerten Initialisierung des Audio Dj Studio Players, bei gleichzeitigem Starten mit Windows 

    ''' <summary>
    ''' Every WithEvents control field stays Nothing until InitializeComponent has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' Managed components are released only on an explicit Dispose; components may be
            ' Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
