' Declares the state of a Windows Forms form that the Forms designer manages. The state includes
' ribbon and button controls from DevComponents DotNetBar, C1 FlexGrid cell styles, a TX
' TextControl, three WinForms timers and two image lists, plus the private flags, row indexes and
' lists that event code reads and writes. Controls are declared Friend WithEvents, so Handles
' clauses stay bound when a new instance is assigned to the field. Every private field starts at
' its type default until code assigns it: False, 0, 0.0, Nothing or MouseButtons.None.
Imports System.Data.OleDb
Imports C1.Win.C1Report
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The sort buttons are ButtonItem fields, so each one's Click can be handled through a Handles
    ''' clause; reassigning a field moves that binding to the new instance.
    ''' </summary>
    Friend WithEvents btn_Sort_CDNo2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Wertung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_AufBewOrt As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Herausgeber As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Studio As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Kaufpreis As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_EAN As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_AnzSongs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Dauer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_ArchDatum As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Drucken_AufgelisteteTitel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Drucken_MarkierteTitel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Schnellsuche As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_Schnellsuche As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents txt_Schnellsuche As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ControlContainerItem_Schnellsuche As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Panel_Schnellzugriff As System.Windows.Forms.Panel
    ''' <summary>
    ''' Twenty-seven ButtonX fields, SZ_0 plus one for each letter from SZ_A to SZ_Z, are declared
    ''' here in reverse order; declaration order has no effect on how they are created or laid out.
    ''' </summary>
    Friend WithEvents SZ_Z As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_Y As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_X As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_W As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_V As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_U As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_T As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_S As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_R As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_Q As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_P As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_O As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_N As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_M As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_L As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_K As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_J As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_I As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_H As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_G As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_F As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_E As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_D As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_C As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_B As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_A As DevComponents.DotNetBar.ButtonX
    Friend WithEvents SZ_0 As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so tick handlers for this and the
    ''' other two timers can touch grid and ribbon controls without Invoke.
    ''' </summary>
    Friend WithEvents tmr_WatchCDs As System.Windows.Forms.Timer
    Friend WithEvents ImageList16 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList50 As System.Windows.Forms.ImageList
    Friend WithEvents btn_GroupCDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ProgressBar_LoadCDs As DevComponents.DotNetBar.ProgressBarItem
    Friend WithEvents lbl_CDListInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_Hoerprobe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateiZuordnen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Tracklist As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_ErneutFreedb As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TrackAddAbove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TrackAddBelow As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TrackRemove As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TracksNeuNummern As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ExtraktCDCover As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TextControl1 As TXTextControl.TextControl
    Friend WithEvents btn_Coverbild_Drucken3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Drucken_AufgelisteteTitel2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Drucken_MarkierteTitel2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Export_CDs_ohne_Titel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Export_CDs_mit_Titel As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Export_CDs_ohne_Titel2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Export_CDs_mit_Titel2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_chkRibinSZ As System.Windows.Forms.Timer
    Friend WithEvents Kontext_Lyric As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Cut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Copy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Paste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_SelAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btn_CDKaufen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CDKaufen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_ReselectRow As System.Windows.Forms.Timer
    Friend WithEvents btn_KlingeltonEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KlingeltonEditor2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Export_SimpleList As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Starts False, so any check on it sees "not yet" until code sets it explicitly.
    ''' </summary>
    Private Ladezeitgemessen As Boolean
#Region "Variablen"
#Region "Sub-Form Varibalen f端r Ausgew辰hlte Musik"
    Private isPlayingAllgemein As Boolean
#End Region
    ''' <summary>
    ''' Each mouse-down Boolean is paired with a Double start value, and both start at False and
    ''' 0.0. Code that reads a start value without first checking its flag gets 0.0.
    ''' </summary>
    Private NextMouseIsDown As Boolean
    Private NextMouseIsDownStart As Double
    Private PrevMouseIsDown As Boolean
    Private PrevMouseIsDownStart As Double
    Private UserHasSeeked As Boolean
    ''' <summary>
    ''' These loading flags all start False, so a handler that runs before any load begins will not
    ''' be held back by them.
    ''' </summary>
    Private isLoading As Boolean
    Private LoadComplete As Boolean
    Private isKateLaden As Boolean
    Private isCDLaden As Boolean
    Private isTrackLaden As Boolean
    Private isInLyricEdit As Boolean

    Private isDrag_Kate As Boolean
    Private ignoreRangeSelect As Boolean

    '----------------Variablen f端r die akt. CD ------------
    Private Arr_AenderungenToDo As Collections.ArrayList
    ''' <summary>
    ''' Starts as Nothing; VB's = operator treats Nothing as equal to "", so currCDListQuery = "" is
    ''' True before any query is stored.
    ''' </summary>
    Private currCDListQuery As String
    Private ist_Schnellsuche As Boolean

    '-------------------Konstanten ---------------

    Public Const Spalte_Kate_Anzahl_Breite As Integer = 50

    Private Arr_Alle_Kates As ArrayList

    '----------------------Views-----------
    '-----------------Lesbarkeit der CellStyles
    Private CSNote1 As C1.Win.C1FlexGrid.CellStyle
    ''' <summary>
    ''' All five CellStyle fields are Nothing until styles are created and assigned, so applying one
    ''' to a cell before that passes Nothing as the style.
    ''' </summary>
    Private CSNote2 As C1.Win.C1FlexGrid.CellStyle
    Private CSLyric1 As C1.Win.C1FlexGrid.CellStyle
    Private CSLyric2 As C1.Win.C1FlexGrid.CellStyle
    Private CSDauer As C1.Win.C1FlexGrid.CellStyle

    '---------------Lyric---------------
    Private LyricStartScroll As Double
    Private LyricScrollen As Double

    '----------------Zur visualisierung, welcher Titel gerade abgespielt wird.
    Private Allg_PlayingRow As Integer
    Private Info1_PlayingRow As Integer

    '------Wenn man im Musikplayer ist und eine neue CD holt, soll geschaut werden, ob der gew端nschte Track auf dem Ziel ist. Wenn nicht Stopp.
    Private Zuvor_geoeffnete_CDID As String

#End Region

    ''' <summary>
    ''' Starts False on every new instance of the form, so it does not carry over between separately
    ''' created instances.
    ''' </summary>
    Private LoadWasRun As Boolean

    Private StartSelKateNodeName As String
    Private EnableSchnellzugriff As Boolean
    ''' <summary>
    ''' KMD_X and KMD_Y are an Integer pair and both start at 0.
    ''' </summary>
    Private KMD_X As Integer
    Private KMD_Y As Integer

    Private Arr_RecKateNodes As ArrayList

    Private istCDsAuflisten As Boolean
    Private CDLLastTagString As String
    Private isLoadingArrayCache As Boolean
    Private ignoreLoadArrayCache As Boolean
    ''' <summary>
    ''' Both values are Double. Assigning one to an Integer property converts it with banker's
    ''' rounding, for example 2.5 becomes 2 and 3.5 becomes 4, and a value outside Integer range
    ''' throws OverflowException.
    ''' </summary>
    Private OldTopItemIndex As Double
    Private ZuletztTopItemTreffer As Double

    ''' <summary>
    ''' Starts False, so no click is skipped until code sets it.
    ''' </summary>
    Private ignoreThisClick As Boolean

    'Scrollverhalten
    Private cTPR As Integer
    ''' <summary>
    ''' cTPR, eRw, WertungsRow and LyricEditRow all start at 0, the same value as a real first row
    ''' index.
    ''' </summary>
    Private eRw As Integer
    Private WertungsRow As Integer
    Private LyricEditRow As Integer

    ''' <summary>
    ''' Starts as MouseButtons.None, whose value is 0, so a comparison with Left or Right is False
    ''' until a mouse event stores a button.
    ''' </summary>
    Private TTLMouseButton As MouseButtons

    '----Global f端r den Druck
    Private Arr_DruckenCDListe As ArrayList

    ''' <summary>
    ''' Starts False, so code that checks it runs normally until this flag is raised during a tab
    ''' change.
    ''' </summary>
    Private TabIsChanging As Boolean
End Class
