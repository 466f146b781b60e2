Partial Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_TagKorrektur As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Artist As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents btn_Korrekt_Title As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Album As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SwapArtistTitle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KonvertDateien As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents RibbonBar_TitelKopieNach As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_Geraet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_CD As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kopieren_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Kopieren_Export As DevComponents.DotNetBar.ButtonItem

    Friend WithEvents RibbonBar_Bearbeiten As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_MusikdateienLoeschen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer

    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer

    Friend WithEvents btn_BewertPopup2 As DevComponents.DotNetBar.ButtonItem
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
    Friend WithEvents mnu_TTW_11b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Dateisuchen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ResetPlaycount As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents txt_BenutzerSuche As DevComponents.DotNetBar.Controls.TextBoxDropDown
    Friend WithEvents Panel_Sucheinstellung As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chk_Suche_WholeWord As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RibbonBar_Suchhintergrund As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
End Class
