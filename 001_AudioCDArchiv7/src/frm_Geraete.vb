' Holds the state of a device form built on Windows Forms: DotNetBar label, container and button
' items, a process reference, connection objects for PocketPC access through OpenNETCF RAPI and
' for iPods through SharePodLib, FlexGrid cell styles and rating images, many Boolean flags,
' ArrayLists for file and folder lists, and numeric totals and counters. The class is declared
' Partial and derives from Form. Every field starts at its language default (False, zero or
' Nothing) until assigned. A Win32 ShowWindow import closes the class.
Imports System.Management 'Component System.Management
' ##### RAPI laden von ErfassenRegion
Imports System.Security.Permissions
Imports System.IO.Ports 'Serial
Imports System.Text 'ASCII
Imports System.Threading
Imports System.Runtime.InteropServices


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Geraete
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these items' events through Handles clauses, and assigning a
    ''' different item to one of these fields moves those handlers to the new item.
    ''' </summary>
    Friend WithEvents lbl_AlbumFehlt As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_ArtistFehlt As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Fehlerdatei As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer_Dateisymbole As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem6 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem8 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem9 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem10 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_KlingeltonEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KlingeltonEditor2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_iPodImportAbbrechen As DevComponents.DotNetBar.ButtonX

    ''' <summary>
    ''' Process implements IDisposable; this field stays Nothing until a process object is assigned
    ''' to it.
    ''' </summary>
    Private iTunesProzess As System.Diagnostics.Process

    ''' <summary>
    ''' ArrayList stores its items as Object, so values read back need a cast, and the list is
    ''' Nothing until created with New.
    ''' </summary>
    Private SessionIgnorePlayerID As ArrayList

#Region "Deklarationen"

#Region "Pos-Mauszeiger positionieren"
    Private CusrorPrev As Cursor
    Private CusrorNext As Cursor
#End Region

#Region "In den 0er Bereich Kicken, wenn Rewind gedrückt wird"
    Private NextMouseIsDown As Boolean
    Private NextMouseIsDownStart As Double
    Private PrevMouseIsDown As Boolean
    Private PrevMouseIsDownStart As Double
    Private UserHasSeeked As Boolean

#End Region

#Region "RAPI"
    ' ################ PocketPC RAPI ################
    Private RAPI As OpenNETCF.Desktop.Communication.RAPI
    Private avail_RAPI As Boolean
#End Region

#End Region

#Region "Grid Laden"


    ' ##### Ganze Liste zu groß
    Private DarfKeinLoad As Boolean
    Private LoadComplete As Boolean
    Private iPod_Datei_wurde_Importiert As Boolean

    ''' <summary>
    ''' C1FlexGrid CellStyle objects carry formatting such as alignment or images that can be
    ''' applied to grid cells, rows or columns.
    ''' </summary>
    Private CSLyricNote As C1.Win.C1FlexGrid.CellStyle
    Private CSrechtbuendig As C1.Win.C1FlexGrid.CellStyle
    Private CSnurImage As C1.Win.C1FlexGrid.CellStyle
    ''' <summary>
    ''' The twelve rating images (0 = none, 1 to 11 = Wertung00 to Wertung50), filled in Load.
    ''' </summary>
    Private imgW(11) As Image
#End Region


    Private LoadWasRun As Boolean
#Region "Lyric"
    Private LyricStartScroll As Double
    Private LyricScrollen As Double
    Private AllowLyricChanges As Boolean

    Private Tag_PlayBt As String
    Private Tag_Lyric As String
#End Region


    Private DoNothingOnRowColChange As Boolean
    Private isFillGrid As Boolean
    Private isChangingRow As Boolean

    Private isTreeLaden As Boolean

    Private imgKeinCoverString As String

    ' ##### EInfluss von Grids-CellchangeEvent
    Private ignoreGridSelChange As Boolean
    Private istLoeschvorgang As Boolean
    Private GridIsEditieren As Boolean

#Region "iPodiTunes"
    ' ################ iPod iTunes ################
    Private iPods As List(Of SharePodLib.IPod)
    Private iPodLib As SharePodLib.SharePodLib
    Private iPod As SharePodLib.IPod
    Private SPinited As Boolean



#End Region

    ' ################ BuildTree ################
    Private isBuildTree As Boolean

    Private iPodiPhoneFirstInitRead As Boolean

#Region "Exporte"
    ''' <summary>
    ''' Like every ArrayList field in this class, this starts as Nothing, so calling Add before it
    ''' is created with New throws a NullReferenceException.
    ''' </summary>
    Private Arr_DelACAId As ArrayList

    Private impTemp As String

#End Region

#Region "LG-Reading"
    Private PlayerLib As MPP


    Private iPod_ACA_CopyFinished As Boolean

#End Region

#Region "Kontextmenü zuweisen"
    Private currentQuery As String
    Private currentQueryCount As String
#End Region

#Region "EditModus"
    Private LyricEditRow As Integer
#End Region

    Private isExCh As Boolean
    Private isAfterEdit As Boolean

#Region "Mehrfache Titelbearbeitung"
    Private istAenderungenDurchfuehren As Boolean
#End Region

    Private GridSelectionSignatur As String

    Private DruckCover As String
    Private bC_Druck As Boolean
    Private bC_Save As Boolean
    Private bC_Loesch As Boolean
    Private bC_Inet As Boolean
    Private bC_Datei As Boolean
    Private bC_Scan As Boolean

    Private Ladenabwarten As Boolean
#Region "Datei Suchen"
    Private ImportedData As String
    Private ArrSkippedExt As ArrayList


    Private ArrFullList As ArrayList
    Private ArrReaded As ArrayList
    Private ArrExistFiles As ArrayList

    Private ListLW As String

    Private Auflisten_Laeuft As Boolean
    Private TagsLesen_Laeuft As Boolean

    Private InfoCurrFolder As String

    ''' <summary>
    ''' Double keeps fractional values and a range far beyond Long, but whole numbers above 2^53 are
    ''' no longer exact.
    ''' </summary>
    Private GesamtDauer As Double
    Private GesamtBytes As Double


#End Region

#Region "DateiConvertLoeschen"
    Private AllesAbbrechen As Boolean
    Private ArrDelFilesOnClose As ArrayList
    Private ArrDelFolderOnClose As ArrayList

    Private ArrCopyFiles As ArrayList


    Private Arr_MobiOrdner As ArrayList
    Private Arr_MobiDateien As ArrayList

    Private FolderList() As String
    ''' <summary>
    ''' Long in Visual Basic is 64 bits, so these counters do not overflow at the Integer limit of
    ''' 2147483647.
    ''' </summary>
    Private Files As Long
    Private Directories As Long
    Private DirCnt As Long


    Private Arr_OrigTmpOrig As ArrayList
    Private Arr_OrigTmpTmp As ArrayList

    Private StartReadTag_FROM As Integer


#End Region


    ''' <summary>
    ''' Int32 is the same type as Visual Basic Integer.
    ''' </summary>
    Private Skipped As Int32


    Private currPlayerID As String
    Private currDiveLetter As String

    Private Arr_LeereOrdner As ArrayList


#Region "iTunes"
    ' ################ iTunes ################
#End Region

    ' ################ Mobi-Send ################
    Private ITWriteprotected As Boolean
    ''' <summary>
    ''' ShowWindow from user32 sets a window's show state. hwnd names the window, and nCmdShow picks
    ''' the state, such as hide, show or restore. The result is nonzero if the window was visible
    ''' before the call. The declaration is Shared because a platform invoke has no instance.
    ''' </summary>
    <DllImport("User32")> _
    Private Shared Function ShowWindow(ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    End Function


End Class
