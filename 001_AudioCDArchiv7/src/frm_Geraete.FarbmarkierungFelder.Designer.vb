Partial Class frm_Geraete
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmr_WatchRunnings_WinMobi As System.Windows.Forms.Timer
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
    Friend WithEvents btn_Farbmarkierung2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_00 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_01 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_02 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_03 As DevComponents.DotNetBar.ButtonItem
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
    Friend WithEvents mnu_Kopie_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_Kopie_Export As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer_Infosymbole As DevComponents.DotNetBar.ItemContainer
End Class
