Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_AlleFehlendenLyricsLaden2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FehlendeBPM2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_iPodImport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MP3PlayerImport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CDsErstellen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_Equalizer As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_EQ1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_WatchJukebox As System.Windows.Forms.Timer
    Friend WithEvents tmr_WatchJukebox_Play As System.Windows.Forms.Timer
    Friend WithEvents tmr_PlayStart As System.Windows.Forms.Timer
    Friend WithEvents tmr_NextPlay As System.Windows.Forms.Timer
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents lbl_Info1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Info2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_OrdnerInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid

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
    Friend WithEvents btn_ListeNeuLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_BewertPopup As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem7 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents mnu_TTW_0a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_1a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_2a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_3a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_4a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_5a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_6a As DevComponents.DotNetBar.ButtonItem

End Class
