Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    Friend WithEvents num_Info2_Jahr As DevComponents.Editors.IntegerInput
    Friend WithEvents RibbonBar2 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_CDvollstLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CDLoeschen_OhneMusik As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Loeschen_Musikdateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_CDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_CDvollLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_CDohneMusikLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_MusikLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_MCTT As DevComponents.DotNetBar.LabelX
    Friend WithEvents BubbleBar2 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab2 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents btn_2CDs_PlayJukebox As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_Geraet As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_Brennen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_iTunes As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_WMP As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_Export As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_MusikLoeschen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_2CDs_CDsLoeschen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btn_Allg_WMP As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents RibbonBar4 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_PlayInJukebox As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar5 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_PlayInJukebox As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_iTunes As DevComponents.DotNetBar.ButtonItem
End Class
