' Declares the child controls and private state fields of one part of a partial Windows Forms form
' class. The class carries the designer-generated attribute, so the Windows Forms designer treats
' it as designer-managed. Every control field is declared Friend WithEvents, so handlers elsewhere
' in the class can bind to them through Handles clauses. The private fields in the declarations
' region hold flags, numbers, strings and grid cell styles. They keep their type defaults until
' other code in the class assigns them.
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports WMPLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these fields reachable from any code in the same assembly. Because they are
    ''' WithEvents, assigning a new instance to one of them moves every Handles-clause handler from
    ''' the old object to the new one, and assigning Nothing detaches them all.
    ''' </summary>
    Friend WithEvents RibbonBarMergeContainer1 As DevComponents.DotNetBar.RibbonBarMergeContainer
    Friend WithEvents RibbonBar_MusikHinzu As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_MusikSuchen As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can touch the
    ''' form's controls directly, but they also block the UI while they run.
    ''' </summary>
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents Panel_Filter As System.Windows.Forms.Panel
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Panel_Top As System.Windows.Forms.Panel
    Friend WithEvents Panel_Player As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel_Info1_Lyric As System.Windows.Forms.Panel
    Friend WithEvents txt_Lyric As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel_LyricEdit As System.Windows.Forms.Panel
    Friend WithEvents Panel_LyricEdit2 As System.Windows.Forms.Panel
    Friend WithEvents chk_ScrollThisLyric As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    Friend WithEvents num_Info1_StartScroll As DevComponents.Editors.DoubleInput
    Friend WithEvents btn_Info1_JetztScrollStarten As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_LyricEditieren As DevComponents.DotNetBar.ButtonX
    Friend WithEvents img_Info1_MedImage As System.Windows.Forms.PictureBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
    Friend WithEvents Slider_Volume As WMP11_VolumeSlider.frmSlider
    Friend WithEvents btn_Pause As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Next As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Prev As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Play As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Slider_Pos As WMP11_VolumeSlider.frmSlider
    Friend WithEvents lbl_Info1_PlayTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents pic_VU As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These are two more UI-thread timers. Each raises Tick only while it is enabled, so the order
    ''' in which code enables and disables them decides which handler runs.
    ''' </summary>
    Friend WithEvents tmr_WatchBibliothek As System.Windows.Forms.Timer
    Friend WithEvents tmr_WatchBiblio_Play As System.Windows.Forms.Timer
    ''' <summary>
    ''' This is a C1FlexGrid from the C1.Win.C1FlexGrid namespace imported at the top. That same
    ''' import lets the CellStyle fields further down go unqualified.
    ''' </summary>
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Tree1 As DevComponents.AdvTree.AdvTree
    ''' <summary>
    ''' The tree nodes and their connector are held as fields, so code can reach these
    ''' designer-created nodes by name instead of searching Tree1.
    ''' </summary>
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents btn_Cover_Loeschen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_InetSuche As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_AusDatei As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Scannen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents lbl_CVTT As DevComponents.DotNetBar.LabelX
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents lbl_Info1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_RefreshTree As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_Info_KeinBildMoeglich As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Spalten_KOMPONIST As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Spalten_DIRIGENT As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Spalten_ORCHESTER As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents txt_Tag_Orchester As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Dirigent As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Komponist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents chk_Tag_Orchester As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Tag_Dirigent As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Tag_Komponist As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_Tag_Uebernehmen As System.Windows.Forms.Panel
    Friend WithEvents btn_Tag_Abbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Tag_Apply As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents btn_Sel_All As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FehlendeBPM As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_SortErweitert As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_DoppelteTitel As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_DoppelteMarkieren As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel_LangeListeLaden As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar2 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_ListeLadenAbbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_ListeNeuLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_OrdnerInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Info2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Panel_BibliothekInfo As System.Windows.Forms.Panel
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' This is a second C1FlexGrid, separate from Grid1, with its own rows, columns and styles. A
    ''' CellStyle created on one grid's Styles collection belongs to that grid.
    ''' </summary>
    Friend WithEvents InfoGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel_VieleLoeschen As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar_Loeschen As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_BewertPopup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Farbmarkierung As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Seven items are numbered 0 to 6 here, and another seven numbered 00 to 06 follow under a
    ''' second parent. Code that maps an item to an index must keep the two sets apart.
    ''' </summary>
    Friend WithEvents btn_Markierung_0 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Farbmarkierung2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_00 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_01 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_02 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_03 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_04 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_05 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_06 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' This item is declared like the others, and nothing in this part places it in a container or
    ''' wires it to a handler.
    ''' </summary>
    Friend WithEvents Kontext_Farbmarkierung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FarbenUmbenennen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_DoppelteSuchen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FarbenUmbenennen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FarbenUmbenennen3 As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager

    Friend WithEvents mnu_Kopien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SaveAsExport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_Kaufen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btn_KlingeltonEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer_Infosymbole As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents lbl_AlbumFehlt As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_ArtistFehlt As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Fehlerdatei As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer_Dateisymbole As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem6 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem8 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem9 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem10 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_KlingeltonEditor2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_LautstaerkeAnpassen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_LautstaerkeAnpassen2 As DevComponents.DotNetBar.ButtonItem

#Region "Deklarationen"

    ''' <summary>
    ''' In a class, numeric fields start at 0, Boolean fields at False and String fields at Nothing.
    ''' Any code that reads these fields before it assigns them sees those defaults, not an empty
    ''' string.
    ''' </summary>
    Private NextMouseIsDown As Boolean
    Private NextMouseIsDownStart As Double
    Private PrevMouseIsDown As Boolean
    Private PrevMouseIsDownStart As Double
    Private UserHasSeeked As Boolean
    Private LoadComplete As Boolean
    ''' <summary>
    ''' These CellStyle references stay Nothing until code in the class creates or fetches a style.
    ''' Applying one to a grid cell before then passes Nothing instead of a style.
    ''' </summary>
    Private CSLyricNote As CellStyle
    Private CSrechtbuendig As CellStyle
    Private CSnurImage As CellStyle
    Private LoadWasRun As Boolean
    Private LyricStartScroll As Double
    Private LyricScrollen As Double
    Private AllowLyricChanges As Boolean
    ''' <summary>
    ''' A class-level Dim declares a private field, with the same access as the Private fields
    ''' above. The difference between the two keywords in this region has no effect on visibility.
    ''' </summary>
    Dim Tag_PlayBt As String
    Dim Tag_Lyric As String
    Dim DoNothingOnRowColChange As Boolean
    Dim isFillGrid As Boolean
    Dim isChangingRow As Boolean
    Dim isTreeLaden As Boolean
    Dim imgKeinCoverString As String
    Dim ignoreGridSelChange As Boolean
    Dim istLoeschvorgang As Boolean
    Dim GridIsEditieren As Boolean
    Dim isExpandingCollapsing As Boolean
    Dim FullBibliothekInfo As Boolean
    ''' <summary>
    ''' As a String, this starts as Nothing. Comparing it with "" using the VB = operator gives
    ''' True, but calling a String method on it throws NullReferenceException.
    ''' </summary>
    Dim GridSelectionSignatur As String
    ''' <summary>
    ''' This starts at 0, which is also a valid row index in a FlexGrid. Code cannot tell an unset
    ''' value from row 0 by this field alone.
    ''' </summary>
    Dim LyricEditRow As Integer
    Private isExCh As Boolean
    Private isAfterEdit As Boolean
    Private istAenderungenDurchfuehren As Boolean

    ''' <summary>
    ''' The one String here starts as Nothing, and all six Boolean fields after it start False until
    ''' the class sets them.
    ''' </summary>
    Private DruckCover As String
    Private bC_Druck As Boolean
    Private bC_Save As Boolean
    Private bC_Loesch As Boolean
    Private bC_Inet As Boolean
    Private bC_Datei As Boolean
    Private bC_Scan As Boolean

    ''' <summary>
    ''' Declare Auto binds to the Win32 function SetProcessWorkingSetSize in kernel32.dll and lets
    ''' the runtime choose the character-set variant. The function sets the minimum and maximum
    ''' working-set sizes of the process whose handle is passed and returns False when it fails.
    ''' Because the declaration is Private, only code inside this class can call it.
    ''' </summary>
    Private Declare Auto Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal procHandle As IntPtr, ByVal min As Integer, ByVal max As Integer) As Boolean

#End Region

End Class
