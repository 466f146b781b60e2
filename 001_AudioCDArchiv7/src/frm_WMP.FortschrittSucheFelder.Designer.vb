Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_ResetPlaycount As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_AlleFehlendenLyricsLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FehlendeBPM As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sel_All As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel_AenderungenUebernehmen As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage3 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_VieleLoeschen As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_LangeListeLaden As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents tmr_WatchWMP As System.Windows.Forms.Timer
    Friend WithEvents tmr_WatchWMP_Play As System.Windows.Forms.Timer
    Friend WithEvents tmr_PlayStart As System.Windows.Forms.Timer
    Friend WithEvents tmr_NextPlay As System.Windows.Forms.Timer
    Friend WithEvents Panel_Sucheinstellung As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chk_Suche_Title As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_Artist As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_Album As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_Suche_AsOneWord As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_WholeWord As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents lbl_Info1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Info2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_OrdnerInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents RibbonBar_Extras As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBar_Playlisten As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents Panel_WMPSync As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage4 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
End Class
