' Declares one part of a Windows Forms form class: six toolbar button items exposed with
' WithEvents, plus private flags, timestamps, text, cell styles and control references that every
' member of the class can read and change as shared state. No method is defined here, so any order
' in which these fields are set or read lives in the class's other parts.
Imports System.Drawing
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.Threading
Imports System.Data.SqlClient
Imports OpenNETCF.Desktop.Communication


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in any part of this partial class attach to these buttons' events
    ''' through Handles clauses, and Friend makes the buttons visible across the whole assembly.
    ''' </summary>
    Friend WithEvents btn_InstallRemote_WinMobile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_InstallRemote_iPhone As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ReShuffle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KlingeltonEditor As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KlingeltonEditor2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SaveFilesInFolder As DevComponents.DotNetBar.ButtonItem

    ''' <summary>
    ''' Class-level Dim fields are private to the class and have no initializer, so each Boolean
    ''' starts False, each Double starts at 0, and each String, CellStyle or control reference
    ''' starts as Nothing until other code assigns it.
    ''' </summary>
    Dim LoadComplete As Boolean
    Dim PlayTop50Sofort As Boolean
    Dim Gr1MouseIsDownStart As Double
    Dim Gr1MouseIsDownPlaying As Boolean
    Dim Gr1MouseIsDown As Boolean
    Dim Gr1MouseIsDownPlayCursor As Boolean
    Dim NextMouseIsDown As Boolean
    Dim NextMouseIsDownStart As Double
    Dim PrevMouseIsDown As Boolean
    Dim PrevMouseIsDownStart As Double
    Dim UserHasSeeked As Boolean
    Dim isGrid2selected As Boolean

    Dim CSLyricNote As CellStyle
    Dim CSrechtbuendig As CellStyle
    Dim CSnurImage As CellStyle

    Dim LoadWasRun As Boolean

    Dim LyricStartScroll As Double
    Dim LyricScrollen As Double

    Dim AllowLyricChanges As Boolean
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
    Dim needSave As Boolean

    Dim curr_Playing_Artist As String
    Dim curr_Playing_Title As String

    Dim GridSelectionSignatur1 As String
    Dim GridSelectionSignatur2 As String

    Dim LyricEditRow As Integer
    Dim isAfterEdit As Boolean

    Dim istAenderungenDurchfuehren As Boolean

    Dim DruckCover As String
    Dim bC_Druck As Boolean
    Dim bC_Save As Boolean
    Dim bC_Loesch As Boolean
    Dim bC_Inet As Boolean
    Dim bC_Datei As Boolean
    Dim bC_Scan As Boolean

    Dim isExCh As Boolean
    Dim isFilterExpanding As Boolean
    Dim isTitellistExpanding As Boolean
    Dim isAfterEdit2 As Boolean

    Dim curr_pic_Cover As PictureBox
    Dim curr_pic_BG As PictureBox
    Dim curr_TitelLabel As LabelX
    Dim curr_LyricTextBox As DevComponents.DotNetBar.Controls.TextBoxX

    ''' <summary>
    ''' Starts as Nothing, and initedRAPI alongside it starts False.
    ''' </summary>
    Dim RAPI As OpenNETCF.Desktop.Communication.RAPI
    Dim initedRAPI As Boolean

End Class
