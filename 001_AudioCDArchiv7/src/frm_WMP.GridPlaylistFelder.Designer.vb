Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelX19 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Grid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel_BibliothekInfo As System.Windows.Forms.Panel
    Friend WithEvents InfoGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents LabelX20 As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_MusikdateienLoeschen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveMusikDateien3 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MusikdateienLoeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer11 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Playlist_Neu As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Playlist_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Playlist_Umbenennen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_TitelPlayList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_RemoveFromPlaylist As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Playlists_Alle_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_Close As System.Windows.Forms.Timer
    Friend WithEvents btn_SortIndex As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Extras As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Hoerprobe2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_GridSelChange As System.Windows.Forms.Timer
    Friend WithEvents btn_SyncAbbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tmr_chkRibinSZ As System.Windows.Forms.Timer
    Friend WithEvents Kontext_Lyric As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Cut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Copy As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Paste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_Print As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Lyr_SelAll As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_ExtrasDrucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListeSpeichern As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListeDrucken As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents btn_Farbmarkierung2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_00 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_01 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_02 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Markierung_03 As DevComponents.DotNetBar.ButtonItem
End Class
