' Designer half of a DotNetBar Office 2007 style form that declares a four-page Wizard, per-format
' ComboTree selectors on tab panels, two timers, two progress bars and an AudioSoundRecorder
' component. Dispose releases the designer's component container before the base form cleans up. A
' private declarations region holds flags, percentages, a filename, an index and an ArrayList.
' These are instance fields kept for the form's whole lifetime. The constructor only calls
' InitializeComponent, so any logic acting on these fields lives in the other part of the partial
' class.
Imports System
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports VB = Microsoft.VisualBasic
Imports AudioCDArchiv7.RegClassAPI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure MyBase.Dispose always runs, even if disposing the component
        ' container throws, so the form's own handle and resources are still released.
        Try
            ' When disposing is False (the finalizer path), managed components must not be
            ' touched. The IsNot Nothing check covers a form whose designer created no container.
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
    ''' WithEvents means that assigning a new instance to any of these fields automatically moves
    ''' every Handles-clause event binding to the new object. Replacing a control in code therefore
    ''' keeps its handlers attached.
    ''' </summary>
    Friend WithEvents Wizard1 As DevComponents.DotNetBar.Wizard
    Friend WithEvents WizardPage1 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage2 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents WizardPage3 As DevComponents.DotNetBar.WizardPage
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so Tick handlers for this timer and
    ''' tmr_AudioKonverter can update labels and progress bars directly without Invoke.
    ''' </summary>
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents WizardPage4 As DevComponents.DotNetBar.WizardPage
    Friend WithEvents AudioSoundRecorder1 As AudioSoundRecorder.AudioSoundRecorder
    Friend WithEvents LabelX21 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_EncodeFormat As DevComponents.DotNetBar.Controls.ComboTree
    ''' <summary>
    ''' Declared in repeating groups of TabControlPanel, ComboTree and TabItem, one group per audio
    ''' format name, from MP3 down to WMA.
    ''' </summary>
    Friend WithEvents TabControl2 As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_MP3 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel16 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_PVF As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem14 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel15 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_PAF As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem13 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel14 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_CAF As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem12 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel13 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_AU As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem11 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel12 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_AIFF As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem10 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel11 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_W64 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem9 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel10 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_VOC As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem8 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel9 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_MP4 As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem7 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel8 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_AAC As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem6 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel7 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_OGG As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem5 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_FLAC As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem4 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_WAV As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem3 As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents cbo_WMA As DevComponents.DotNetBar.Controls.ComboTree
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' Filename and folder-name pattern combos are ComboBoxEx controls, while the format settings
    ''' above use ComboTree.
    ''' </summary>
    Friend WithEvents cbo_Musik_Dateiname As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cbo_Musik_Ordnername As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents chk_CreateFolder As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_Ordner As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents btn_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_AudioKonverter As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar2 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

#Region "Deklarationen"

  ''' <summary>
  ''' A Boolean field starts as False, so it stays False until some code explicitly sets it.
  ''' </summary>
  Private LoadComplete As Boolean

  ''' <summary>
  ''' Reference-type fields such as these strings and the ArrayList start as Nothing. Arr_Export
  ''' must be assigned before any Add or Count call, or a NullReferenceException follows.
  ''' </summary>
  Private RippExtension As String
  Private Arr_Export As ArrayList

  Private sTemp As String
  ''' <summary>
  ''' Both percentage fields start at 0 as Integers. Any fractional progress would be truncated when
  ''' assigned from a Double with Option Strict off, or rejected at compile time with it on.
  ''' </summary>
  Private openPercent As Integer
  Private exportPercent As Integer
  Private istOeffnen As Boolean
  Private istExport As Boolean
  ''' <summary>
  ''' Stored as a Double rather than a DateTime, so whatever time base is written here must also be
  ''' used when it is read back.
  ''' </summary>
  Private openStartTime As Double
  Private ExportFilename As String

  ''' <summary>
  ''' Starts at 0, which is also a valid first index, so 0 alone does not show whether an index was
  ''' ever set.
  ''' </summary>
  Private currentIndex As Integer
#End Region

  ''' <summary>
  ''' InitializeComponent must run first so every WithEvents field above refers to a live control.
  ''' Any setup added here belongs after that call.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
  End Sub

End Class
