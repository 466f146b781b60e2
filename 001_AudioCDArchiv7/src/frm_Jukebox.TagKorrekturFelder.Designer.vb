Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnu_TTW_7a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_8a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_9a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_10a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_11a As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_LyricNeuLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SortIndex As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TagKorrektur As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Full4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Album As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Artist As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Korrekt_Title As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SwapArtistTitle As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TitelvorschlagOnline As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_KonvertDateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Dateisuchen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ResetPlaycount As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents btn_AlleFehlendenLyricsLaden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_FehlendeBPM As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sel_All As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_Bearbeiten As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_MusikdateienLoeschen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_BewertPopup2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_0b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_1b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_2b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_3b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_4b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_5b As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents mnu_TTW_6b As DevComponents.DotNetBar.ButtonItem
End Class
