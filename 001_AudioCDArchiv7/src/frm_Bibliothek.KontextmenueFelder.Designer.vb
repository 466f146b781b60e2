Partial Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Tag_Genre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txt_Tag_Comment As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents num_Tag_Jahr As DevComponents.Editors.DoubleInput
    Friend WithEvents num_Tag_Track As DevComponents.Editors.DoubleInput

    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar
    Friend WithEvents mnu_TitelWert As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_0 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_6 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_7 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_8 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_9 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_11 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Titelliste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_AlleFehlendenLyricsLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_LyricNeuLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem7 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents mnu_TTW_0a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_1a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_2a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_3a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_4a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_5a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_6a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_7a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_8a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_9a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_10a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_11a As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents BubbleBar3 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab3 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents btn_Cover_Drucken As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Speichern As DevComponents.DotNetBar.BubbleButton
End Class
