' Declares a form's controls and state: DotNetBar label, container and button items declared
' WithEvents, so methods of the class can handle their events through Handles clauses, plus
' C1FlexGrid cell styles, an OleDb connection with a data reader, and Boolean flags, numbers and
' strings that the class's methods can share between calls.
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.Remoting
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Web
Imports DevComponents.Editors


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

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


    ''' <summary>
    ''' Fields declared with Dim at class level are Private, and each starts at its type's default
    ''' until assigned: False for Boolean, 0 for Double and Integer, and Nothing for String and
    ''' object types.
    ''' </summary>
    Dim NextMouseIsDown As Boolean
    Dim NextMouseIsDownStart As Double

    Dim PrevMouseIsDown As Boolean
    Dim PrevMouseIsDownStart As Double

    Dim UserHasSeeked As Boolean

    Dim LoadComplete As Boolean

    ''' <summary>
    ''' These CellStyle fields stay Nothing until the class creates the styles, so they must be
    ''' created before any code reads them.
    ''' </summary>
    Dim CSLyricNote As C1.Win.C1FlexGrid.CellStyle

    Dim CSrechtbuendig As C1.Win.C1FlexGrid.CellStyle
    Dim CSnurImage As C1.Win.C1FlexGrid.CellStyle

    Dim LoadWasRun As Boolean


    Dim LyricStartScroll As Double
    Dim LyricScrollen As Double

    Dim AllowLyricChanges As Boolean
    Dim DoNothingOnRowColChange As Boolean

    Dim Tag_PlayBt As String

    Dim Tag_Lyric As String

    Dim isFillGrid As Boolean

    Dim isChangingRow As Boolean
    Dim isTreeLaden As Boolean
    Dim SaveLibChanges As Boolean

    Dim istLoeschvorgang As Boolean

    Dim ignoreGridSelChange As Boolean

    Dim imgKeinCoverString As String

    Dim currSize As Double

    Dim GridIsEditieren As Boolean

    Dim SessionSynced As Boolean

    ''' <summary>
    ''' While the reader is open, the connection it was opened on stays busy, so the reader should
    ''' be closed before that connection runs another command.
    ''' </summary>
    Dim SIGzConn As OleDbConnection 'Die Verbindung zur DB
    Dim SIGzDBr As OleDb.OleDbDataReader

    Dim isExCh As Boolean
    Dim isAfterEdit As Boolean

    Dim istAenderungenDurchfuehren As Boolean

    Dim DruckCover As String
    Dim bC_Druck As Boolean
    Dim bC_Save As Boolean
    Dim bC_Loesch As Boolean
    Dim bC_Inet As Boolean
    Dim bC_Datei As Boolean
    Dim bC_Scan As Boolean

    Dim GridSelectionSignatur As String

    Dim LyricEditRow As Integer

End Class
