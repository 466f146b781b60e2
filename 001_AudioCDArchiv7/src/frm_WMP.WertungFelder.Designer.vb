Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents mnu_TTW_7a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_8a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_9a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_10a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_11a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_LyricNeuLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TagKorrektur As DevComponents.DotNetBar.ButtonItem
    '#############################################################################################################################################################
    Friend WithEvents btn_Korrekt_Full1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Album As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Artist As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Title As DevComponents.DotNetBar.ButtonItem
    '#############################################################################################################################################################
    Friend WithEvents btn_SwapArtistTitle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TitelvorschlagOnline As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KonvertDateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Dateisuchen As DevComponents.DotNetBar.ButtonItem

End Class
