' Declares the controls and state of a DotNetBar Office2007Form: a C1 print preview control and
' C1PrintDocument, ribbon bars with buttons, combo boxes for paper, duplex, page range and zoom, a
' printer ListView, a copies spinner, timers, a save dialog and a progress panel. The constructor
' runs InitializeComponent before anything else, so every control field is set before any event
' handler can use it. The Boolean flags are shared state for the form's event handlers, and
' Dispose releases the designer's component container before the base form cleans up.
Imports C1.Win.C1Report
Imports C1.C1Preview
Imports C1.Win.C1Preview
Imports COMTypes
Imports System.Drawing.Printing
Imports DevComponents.DotNetBar
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared Friend WithEvents, so handlers in this class can bind to its events
    ''' through Handles clauses, and other code in the same assembly can reach it directly.
    ''' </summary>
    Friend WithEvents VP As C1.Win.C1Preview.C1PrintPreviewControl
    ''' <summary>
    ''' There are two Windows Forms timers, this one and tmr_ReadSettingsFromDoc. Their Tick events
    ''' fire on the UI thread only after Enabled is set or Start is called, so handlers can touch
    ''' the controls directly.
    ''' </summary>
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents C1PrintDocument1 As C1.C1Preview.C1PrintDocument
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_Hochformat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Querformat As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_JetztDrucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Statusbar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents lbl_DokumentInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents LvwDrucker As System.Windows.Forms.ListView
    Friend WithEvents ImageList24 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar4 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents RibbonBar5 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Num_Copies As System.Windows.Forms.NumericUpDown
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents RibbonBar6 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GB_Runder_Progresswait1 As CircleProgresswait.GB_Runder_Progresswait
    Friend WithEvents RibbonBar7 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RibbonBar8 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Zurueck As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Vor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents RibbonBar9 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents tmr_ReadSettingsFromDoc As System.Windows.Forms.Timer
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btn_Hilfe1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cbo_Papierquelle As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_Papierformat As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_BisSeite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_VonSeite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_Preview_Zoom As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_Preview_Seite As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents rb_AlleSeiten As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents rb_VonBisSeiten As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents PanelInfoDoc As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_GenerierenAbbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbo_Duplex As DevComponents.DotNetBar.Controls.ComboBoxEx
    ''' <summary>
    ''' The Highlighter and StyleManager are components rather than visible controls. They are
    ''' tracked through the components container, so Dispose releases them.
    ''' </summary>
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager

    ''' <summary>
    ''' AllowGetChanges starts as False, like every Boolean field here, until code in the class sets
    ''' it.
    ''' </summary>
    Dim AllowGetChanges As Boolean
#Region "Fields"
    ''' <summary>
    ''' NachCompleteSchliessen, AllowBuildSeiten and ReportDateiname are form-level state. Because
    ''' they are declared with Dim at class level, they are Private to this class and keep their
    ''' values between event calls for the life of the form.
    ''' </summary>
    Dim NachCompleteSchliessen As Boolean
    Dim AllowBuildSeiten As Boolean
    Dim ReportDateiname As String
#End Region


#Region "Dateneigenschaften"
    ''' <summary>
    ''' isRunOnce defaults to False when the form is built. It keeps its value across later events
    ''' because it lives on the form instance.
    ''' </summary>
    Private isRunOnce As Boolean


#End Region

    ''' <summary>
    ''' The constructor only calls InitializeComponent. Any code added here that touches a control
    ''' must come after that call, because until then the control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The components container can be Nothing, and disposing is False on the finalizer path.
        ' AndAlso skips the container call in both cases, so no NullReferenceException occurs and
        ' no managed objects are touched during finalization.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs every time, whether or not the container was disposed, so the
        ' form's own handle and child controls are still released.
        MyBase.Dispose(disposing)

    End Sub

End Class
