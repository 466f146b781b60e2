' Declares the DotNetBar and Windows Forms controls of a designer-marked partial form class
' derived from Office2007Form, plus a few private flags and counters kept at class level.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is Friend and WithEvents, so handler methods can attach to it through Handles
    ''' clauses, and other code in the same assembly can reach it directly.
    ''' </summary>
    Friend WithEvents chk_CD_SuchMehrInfo As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX39 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' Unlike btn_RestMSGs, which is a standalone ButtonX control, this is a ButtonItem, which is
    ''' hosted by a bar or item container.
    ''' </summary>
    Friend WithEvents btn_Lautsprecher As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TabControlPanel13 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Lautsprecher As DevComponents.DotNetBar.TabItem
    Friend WithEvents chk_Speaker_CenterLFE As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Speaker_Rear As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Speaker_Keine As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents LabelX40 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_RestMSGs As DevComponents.DotNetBar.ButtonX
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_KeinSurround As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX41 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX42 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_BereicheOffenHalten As DevComponents.DotNetBar.Controls.CheckBoxX

    ''' <summary>
    ''' No initializer is given, so these start as False and 0 until code assigns them.
    ''' </summary>
    Private LoadComplete As Boolean
    Private StyleLoaded As Integer
    Private LocalDBexist As Boolean
    Private LangStartIndex As Integer
    Private RegisteredPCs As Integer

End Class
