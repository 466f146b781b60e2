Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmr_ClosPopUp As System.Windows.Forms.Timer
    Friend WithEvents btn_MP3PlayerImport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel_AenderungenUebernehmen As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage4 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX17 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar3 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX18 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RibbonBar_TitelKopieNach As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_Close As System.Windows.Forms.Timer
    Friend WithEvents btn_SortIndex As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_GridSelChange As System.Windows.Forms.Timer
    Friend WithEvents RibbonBar8 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBar_Suchhintergrund As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents txt_BenutzerSuche As DevComponents.DotNetBar.Controls.TextBoxDropDown
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents tmr_chkRibinSZ As System.Windows.Forms.Timer
    Friend WithEvents Kontext_Lyric As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Cut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Copy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Paste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_SelAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents RibbonBar9 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_ListeDrucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListeSpeichern As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btn_Kaufen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents RibbonBar_VU As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_SaveAsExport As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer_Infosymbole As DevComponents.DotNetBar.ItemContainer

End Class
