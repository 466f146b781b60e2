Imports AudioDjStudio
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    Friend WithEvents RibbonPanel1 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents RibbonBar_Navigation As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonPanel2 As DevComponents.DotNetBar.RibbonPanel
    Friend WithEvents Office2007StartButton1 As DevComponents.DotNetBar.Office2007StartButton
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents MenuButton_CDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MenuButton_Bibliothek As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MenuButton_Jukebox As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MenuButton_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MenuButton_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents MenuButton_Geraete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer4 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_Einstellungen As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_Beenden As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonTabItem1 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonTabItem2 As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents btn_Einstellungen2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents BubbleBar1 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab1 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents BubbleButton_CDs As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton_Jukebox As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton_Bibliothek As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton_WMP As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton_iTunes As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton_Geraete As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents Bar1 As DevComponents.DotNetBar.Bar
    Friend WithEvents ControlContainerItem2 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents ControlContainerItem1 As DevComponents.DotNetBar.ControlContainerItem
    Friend WithEvents lbl_Info1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents RibbonControlMain As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents GalleryButton_CDs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryButton_Bibliothek As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryButton_Jukebox As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryButton_WMP As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryButton_iTunes As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryButton_Geraete As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_SmallRibbonNav As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents ItemContainer5 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents btn_BigRibbonNav As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btn_KeineRibbonNav As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents lbl_DebugInfo As DevComponents.DotNetBar.LabelItem
    Friend WithEvents tmr_WatchAll As System.Windows.Forms.Timer
    Friend WithEvents btn_Hilfe1 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_EQ2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBar_Equalizer As DevComponents.DotNetBar.RibbonBar
End Class
