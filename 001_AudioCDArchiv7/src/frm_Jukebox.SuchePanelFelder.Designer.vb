Partial Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX14 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar_Loeschen As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX15 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_LangeListeLaden As System.Windows.Forms.Panel
    Friend WithEvents btn_ListeLadenAbbrechen As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents LabelX12 As DevComponents.DotNetBar.LabelX
    Friend WithEvents ProgressBar2 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RibbonBar7 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBar_Suchhintergrund As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents txt_BenutzerSuche As DevComponents.DotNetBar.Controls.TextBoxDropDown
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents Panel_Sucheinstellung As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents chk_Suche_Title As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_Artist As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_Album As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX16 As DevComponents.DotNetBar.LabelX
    Friend WithEvents chk_Suche_AsOneWord As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Suche_WholeWord As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ExpandablePanel_ListedTitles As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel_AddRemoveButtons As System.Windows.Forms.Panel
    Friend WithEvents ExpandableSplitter3 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Grid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Tree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents Panel_Filter As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Bar2 As DevComponents.DotNetBar.Bar
    Friend WithEvents lbl_Info3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_Info4 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents lbl_OrdnerInfo2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Panel_MoveSongs As System.Windows.Forms.Panel
    Friend WithEvents btn_AddToPlaylist As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_RemoveFromPlaylist As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_RemoveFromPlaylist2 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Zufallsliste As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Zufall_010 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Zufall_020 As DevComponents.DotNetBar.ButtonItem

End Class
