' Declares a Windows Forms window whose controls and private state are spread across partial class
' files; this part holds the designer-created controls, the private fields, the constructor and
' disposal. Its fields cover two AdvTree trees, timers, checkboxes, progress bars and a
' disc-description text box, plus NuMediaSoft DVD engine objects for a device, a data image with
' its file layout, and an audio CD image. Construction must run InitializeComponent first so these
' controls exist.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class subscribe to this control's events, and the
    ''' subscription moves with the field if it is reassigned.
    ''' </summary>
    Friend WithEvents Tree_MP3_Dateien As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector3 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Tree_MP3_Ordner As DevComponents.AdvTree.AdvTree
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents btn_Folder_Rename As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Folder_Remove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Datei_Rename As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Datei_Remove As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch the controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmr_SortDateien As System.Windows.Forms.Timer
    Friend WithEvents chk_MP3Wandeln As DevComponents.DotNetBar.CheckBoxItem
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents txt_DiskBezeichnung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chk_CloseDisk As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ProgressBarX4 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents ProgressBarX3 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmr_DataKonverter As System.Windows.Forms.Timer
    Friend WithEvents tmr_DataBrennen As System.Windows.Forms.Timer
    Friend WithEvents btn_ListeBearbeiten As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_EraseRW As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmr_AfterMP3FileDrag As System.Windows.Forms.Timer
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

#Region "Private Variablen"
    Private noDrive As Boolean
    Private sTemp As String
    Private Old_Audio_TrackCount As Integer
    Private Old_MP3_TrackCount As Integer

    ''' <summary>
    ''' Being Double, these byte counts can exceed Integer's 2,147,483,647 limit.
    ''' </summary>
    Private BytesFree As Double
    Private BytesNeeded As Double

    'Neue DVD DB engine:
    Private DVDengine As NuMediaSoft.NMSDVDNet.DVDEngine
    ''' <summary>
    ''' These engine references stay Nothing until code assigns them, so a use before that raises
    ''' NullReferenceException.
    ''' </summary>
    Private Device As NuMediaSoft.NMSDVDNet.IDevice
    Private DataImage As NuMediaSoft.NMSDVDNet.IDataImage
    Private FileLayout As NuMediaSoft.NMSDVDNet.IFileLayout
    Private AudioImage As NuMediaSoft.NMSDVDNet.IAudioCDImage
    Private LoeschenLaeuft As Boolean

#End Region

#Region "Definitionen Variablen AudioCD Konverter"
    ''' <summary>
    ''' The wizard page references start as Nothing; they are not created by InitializeComponent
    ''' here.
    ''' </summary>
    Private WizP2 As DevComponents.DotNetBar.WizardPage
    Private WizP3 As DevComponents.DotNetBar.WizardPage
    Private WizP4 As DevComponents.DotNetBar.WizardPage
    Private WizP5 As DevComponents.DotNetBar.WizardPage
    Private WizP6 As DevComponents.DotNetBar.WizardPage
    Private WizP7 As DevComponents.DotNetBar.WizardPage
    Private WizP8 As DevComponents.DotNetBar.WizardPage
    Private WizP9 As DevComponents.DotNetBar.WizardPage

    Private RippExtension As String
    Private isDragMP3Datei As Boolean

    Private AudioImageSize As Integer
    ''' <summary>
    ''' Integer fields start at 0 and Boolean flags at False until set.
    ''' </summary>
    Private openPercent As Integer
    Private exportPercent As Integer
    Private istOeffnen As Boolean
    Private istExport As Boolean
    Private openStartTime As Double
    Private ExportFilename As String
    Private currExportFileID As String

#End Region

    ''' <summary>
    ''' Until InitializeComponent returns, every control field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects must not be touched; components is Nothing if the designer created no
            ' non-visual components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the form's window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
