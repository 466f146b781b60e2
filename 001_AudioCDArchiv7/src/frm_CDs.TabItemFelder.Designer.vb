Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lvw_CDs As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_Ansicht As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_View_CovermitWertung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_View_CoverohneWertung As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_View_Klassik As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer1 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer2 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer3 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents Slider_Coversize As DevComponents.DotNetBar.SliderItem
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents lbl_Allg_Albumname As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents img_Allg_Album As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents TabItem_Allgemein As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_KeineCD As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_MehrereCDs As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_CDInfos As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Weitere As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Leihen As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel7 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem_Coverbild As DevComponents.DotNetBar.TabItem
    Friend WithEvents tmr_CDSelChange As System.Windows.Forms.Timer
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents img_Cover_BigCover As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents Grid_Allg_Titel As C1.Win.C1FlexGrid.C1FlexGrid

    Friend WithEvents Panel_Allg_Player As System.Windows.Forms.Panel
    Friend WithEvents btn_Allg_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pic_Allg_VU As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Allg_PlayingTitle As DevComponents.DotNetBar.Controls.ReflectionLabel
    Friend WithEvents tmr_WatchPlayAllg As System.Windows.Forms.Timer
    Friend WithEvents BubbleBar1 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab1 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents btn_Allg_PlayJukebox As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_KopieGeraet As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_Brennen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_iTunes As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_Export As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_Drucken As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents lbl_BBTT As DevComponents.DotNetBar.LabelX
    Friend WithEvents btn_Allg_LoeschenMusik As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Allg_LoeschenCD As DevComponents.DotNetBar.BubbleButton

    Friend WithEvents TableLayoutPanel_DoubleBuffered1 As DordaVia.TableLayoutPanel_DoubleBuffered
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX

End Class
