Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    Friend WithEvents RibbonBarMergeContainer1 As DevComponents.DotNetBar.RibbonBarMergeContainer
    Friend WithEvents RibbonBar1 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_CDarchivieren As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents RibbonBar_Equalizer As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_EQ1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents btn_CDarchivieren4 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_MP3CDarchivieren As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CDausInet As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_CDvonHand As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Panel_Kategorien As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents SplitterV1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Bar_Kate As DevComponents.DotNetBar.Bar
    Friend WithEvents Tree_Kategorien As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_Kate_Neu As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kate_Loeschen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Kate_Umbenennen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents Panel_CDs As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Bar_CDs As DevComponents.DotNetBar.Bar
    Friend WithEvents RibbonBar_CDs As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btn_RefreshCDList As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Druck As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SortASC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SortDESC As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Bezeichnung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Album As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Interpret As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Genre As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Orchester As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Dirigent As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_Komponist As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Sort_CDNo1 As DevComponents.DotNetBar.ButtonItem
End Class
