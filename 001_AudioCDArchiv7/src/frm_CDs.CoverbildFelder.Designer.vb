Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnu_Kopie_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar6 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Coverbild_Drucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CoverEdit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Coverbild_Speichern As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Coverbild_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Coverbild_InetSuche As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_CVTT As DevComponents.DotNetBar.LabelX
    Friend WithEvents BubbleBar3 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab3 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents btn_Cover_Drucken As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Loeschen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_InetSuche As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_AusDatei As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Scannen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Speichern As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Coverbild_AusDatei As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Coverbild_Scannen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Cover As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_Drucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_Speichern As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_InetSuche As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_AusDatei As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Coverbild_Scannen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_DruckerTop As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Coverbild_Drucken2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kategorien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kate_Neu As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kate_Umbenennen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kate_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SelAllCDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btn_CDarchivieren2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_PopupTitelInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX19 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX24 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX23 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX22 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX21 As DevComponents.DotNetBar.LabelX

End Class
