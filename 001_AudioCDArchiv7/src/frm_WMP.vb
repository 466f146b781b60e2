' Declares the controls and per-instance state fields of the frm_WMP form, in the
' designer-generated part of the class. The controls are media player buttons, position and volume
' sliders, lyric and cover panels, ribbon bars with menu items, progress bars, and a tag editor.
' In the tag editor, check boxes are paired with text, number and combo inputs. Every control
' field is declared WithEvents, so methods of this class with Handles clauses receive its events.
' The private fields below the controls are Boolean flags, strings, numbers, grid cell styles and
' a list. VB initialises them to False, Nothing or 0 for each new form instance.
Imports System.IO.Compression


Imports AudioDjStudio

Imports WMPLib
Imports WMP11_VolumeSlider
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Imports System.Threading

Imports System
Imports System.Collections

Imports Dharmapoudel.CircleProgress

Imports System.Drawing

Imports TagLib


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each of the ten chk_Tag_ check boxes shares its suffix with one tag input further down: a
    ''' txt_Tag_, num_Tag_ or cbo_Tag_ field, for example chk_Tag_Jahr with num_Tag_Jahr. When a tag
    ''' field is added or removed, change both lists together so the pairs stay matched.
    ''' </summary>
    Public WithEvents chk_Tag_Comment As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Orchester As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Dirigent As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Komponist As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Jahr As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Track As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Genre As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Title As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Artist As DevComponents.DotNetBar.Controls.CheckBoxX
    Public WithEvents chk_Tag_Album As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' These buttons are Public WithEvents, so code outside the form can read them or replace them.
    ''' Assigning a new button to a WithEvents field moves the Handles-bound event handlers from the
    ''' old instance to the new one.
    ''' </summary>
    Public WithEvents btn_Tag_Abbrechen As DevComponents.DotNetBar.ButtonX
    Public WithEvents btn_Tag_Apply As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_RefreshTree As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel_Player As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel_Info1_Lyric As System.Windows.Forms.Panel
    Friend WithEvents txt_Lyric As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel_LyricEdit As System.Windows.Forms.Panel
    Friend WithEvents Panel_LyricEdit2 As System.Windows.Forms.Panel
    Public WithEvents chk_ScrollThisLyric As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' num_Info1_StartScroll is a DoubleInput, so its value is a Double, the same type as
    ''' LyricStartScroll and LyricScrollen below.
    ''' </summary>
    Public WithEvents num_Info1_StartScroll As DevComponents.Editors.DoubleInput
    Public WithEvents btn_Info1_JetztScrollStarten As DevComponents.DotNetBar.ButtonX
    Public WithEvents btn_LyricEditieren As DevComponents.DotNetBar.ButtonX
    Friend WithEvents img_Info1_MedImage As System.Windows.Forms.PictureBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents btn_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Slider_Volume and Slider_Pos are both frmSlider instances, so they expose the same members
    ''' and events. Which one raised an event must be told apart by the field, not by the type.
    ''' </summary>
    Friend WithEvents Slider_Volume As WMP11_VolumeSlider.frmSlider
    Public WithEvents btn_Pause As DevComponents.DotNetBar.ButtonX
    Public WithEvents btn_Next As DevComponents.DotNetBar.ButtonX
    Public WithEvents btn_Prev As DevComponents.DotNetBar.ButtonX
    Public WithEvents btn_Play As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Slider_Pos As WMP11_VolumeSlider.frmSlider
    Public WithEvents lbl_Info1_PlayTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_Top As System.Windows.Forms.Panel
    Friend WithEvents RibbonBar7 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBar_Suchhintergrund As DevComponents.DotNetBar.RibbonBar
    ''' <summary>
    ''' txt_BenutzerSuche is the only control here declared Private. Unlike the Friend and Public
    ''' controls, it cannot be reached from other classes in the project.
    ''' </summary>
    Private WithEvents txt_BenutzerSuche As DevComponents.DotNetBar.Controls.TextBoxDropDown
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents pic_VU As System.Windows.Forms.PictureBox
    Friend WithEvents RibbonBar_ImportPlayer As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_Import_iPod As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Import_AnderesGeraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_Bearbeiten As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_RemoveMusikDateien2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_BewertPopup2 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' The eleven mnu_TTW_ items are numbered 0b through 10b. Code that picks an item from a number
    ''' must cover both ends of that range, 0 and 10.
    ''' </summary>
    Friend WithEvents mnu_TTW_0b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_1b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_2b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_3b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_4b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_5b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_6b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_7b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_8b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_9b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_10b As DevComponents.DotNetBar.ButtonItem
    Public WithEvents ProgressBar3 As DevComponents.DotNetBar.Controls.ProgressBarX
    Public WithEvents ProgressBar_Loeschen As DevComponents.DotNetBar.Controls.ProgressBarX
    Public WithEvents btn_ListeLadenAbbrechen As DevComponents.DotNetBar.ButtonX
    Public WithEvents ProgressBar2 As DevComponents.DotNetBar.Controls.ProgressBarX
    ''' <summary>
    ''' These editors are Public WithEvents like their matching check boxes, so code outside the
    ''' form can set tag values directly.
    ''' </summary>
    Public WithEvents txt_Tag_Comment As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents btn_TitelvorschlagOnline2 As DevComponents.DotNetBar.ButtonX
    Public WithEvents txt_Tag_Orchester As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txt_Tag_Dirigent As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txt_Tag_Komponist As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' num_Tag_Jahr and num_Tag_Track are DoubleInput editors, so their values are Double. TagLib's
    ''' Tag.Year and Tag.Track are unsigned integers, so values passed between the two need an
    ''' explicit conversion.
    ''' </summary>
    Public WithEvents num_Tag_Jahr As DevComponents.Editors.DoubleInput
    Public WithEvents num_Tag_Track As DevComponents.Editors.DoubleInput
    Public WithEvents cbo_Tag_Genre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents txt_Tag_Title As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txt_Tag_Artist As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents txt_Tag_Album As DevComponents.DotNetBar.Controls.TextBoxX
    Public WithEvents ProgressBar_WMPSync As DevComponents.DotNetBar.Controls.ProgressBarX
    ''' <summary>
    ''' btn_Markierung_04 to _06 are separate items from btn_Markierung_4 to _6 further down. The
    ''' leading zero is part of the name, so the two sets must not be confused when wiring handlers.
    ''' </summary>
    Friend WithEvents btn_Markierung_04 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_05 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_06 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FarbenUmbenennen3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Farbmarkierung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_0 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FarbenUmbenennen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kaufen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_SaveAsExport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer_Infosymbole As DevComponents.DotNetBar.ItemContainer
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

#Region "Deklarationen"
    ''' <summary>
    ''' These mouse-state fields pair a Boolean with a Double start value for the Next and Prev
    ''' buttons. They start as False and 0 on every new form instance.
    ''' </summary>
    Private NextMouseIsDown As Boolean
    Private NextMouseIsDownStart As Double
    Private PrevMouseIsDown As Boolean
    Private PrevMouseIsDownStart As Double
    Private UserHasSeeked As Boolean

    Private LoadComplete As Boolean

    ''' <summary>
    ''' None of the three CellStyle fields creates a style when declared, so each is Nothing until
    ''' assigned. Anything that applies one to grid cells must run after that assignment.
    ''' </summary>
    Private CSLyricNote As C1.Win.C1FlexGrid.CellStyle
    Private CSrechtbuendig As C1.Win.C1FlexGrid.CellStyle
    Private CSnurImage As C1.Win.C1FlexGrid.CellStyle

    Private LoadWasRun As Boolean

    ''' <summary>
    ''' LyricStartScroll and LyricScrollen are Doubles starting at 0, matching the Double value type
    ''' of num_Info1_StartScroll.
    ''' </summary>
    Private LyricStartScroll As Double

    Private LyricScrollen As Double

    Private AllowLyricChanges As Boolean

    ''' <summary>
    ''' Tag_PlayBt and Tag_Lyric start as Nothing. Calling an instance member such as Length on
    ''' either before assignment throws a NullReferenceException.
    ''' </summary>
    Private Tag_PlayBt As String
    Private Tag_Lyric As String

    ''' <summary>
    ''' DoNothingOnRowColChange, isFillGrid, isChangingRow, isTreeLaden and ignoreGridSelChange all
    ''' begin False. They are instance fields, not Shared, so two open frm_WMP forms keep separate
    ''' values.
    ''' </summary>
    Private DoNothingOnRowColChange As Boolean

    Private isFillGrid As Boolean
    Private isChangingRow As Boolean

    Private isTreeLaden As Boolean

    Private imgKeinCoverString As String

    Private ignoreGridSelChange As Boolean

    Private istLoeschvorgang As Boolean

    ''' <summary>
    ''' GridSelectionSignatur starts as Nothing and LyricEditRow starts as 0. A comparison against a
    ''' stored signature or row therefore sees those values until the fields are first set.
    ''' </summary>
    Private GridIsEditieren As Boolean
    Private GridSelectionSignatur As String
    Private LyricEditRow As Integer

    ''' <summary>
    ''' isExCh, isAfterEdit and istAenderungenDurchfuehren are plain instance Booleans that start
    ''' False and are reset to False only by explicit assignment.
    ''' </summary>
    Private isExCh As Boolean
    Private isAfterEdit As Boolean
    Private istAenderungenDurchfuehren As Boolean

    Private DruckCover As String

    ''' <summary>
    ''' The six bC_ flags start False on each new form. Nothing in these declarations ties them to
    ''' the similarly named controls.
    ''' </summary>
    Private bC_Druck As Boolean
    Private bC_Save As Boolean
    Private bC_Loesch As Boolean
    Private bC_Inet As Boolean
    Private bC_Datei As Boolean
    Private bC_Scan As Boolean

    ''' <summary>
    ''' FullBibliothekInfo starts False.
    ''' </summary>
    Private FullBibliothekInfo As Boolean

    ''' <summary>
    ''' Declaring this field creates no ArrayList, so it stays Nothing until assigned. Items read
    ''' from the untyped ArrayList come back as Object and need a cast to String.
    ''' </summary>
    Private Arr_ExistingPlaylistnames As ArrayList

#End Region

End Class
