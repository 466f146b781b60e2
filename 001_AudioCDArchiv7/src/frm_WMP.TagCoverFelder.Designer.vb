Partial Class frm_WMP
    Inherits System.Windows.Forms.Form

    Friend WithEvents RibbonBarMergeContainer1 As DevComponents.DotNetBar.RibbonBarMergeContainer
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents ExpandableSplitter2 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents ExpandablePanel_ID3Tag As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel_MehrfachTag As System.Windows.Forms.Panel
    Friend WithEvents Panel_EinzelTag As System.Windows.Forms.Panel
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX9 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX8 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX7 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX6 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel_BildEdit As System.Windows.Forms.Panel
    Friend WithEvents lbl_CVTT As DevComponents.DotNetBar.LabelX
    Friend WithEvents BubbleBar3 As DevComponents.DotNetBar.BubbleBar
    Friend WithEvents BubbleBarTab3 As DevComponents.DotNetBar.BubbleBarTab
    Friend WithEvents btn_Cover_Drucken As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Speichern As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Loeschen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_InetSuche As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_AusDatei As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btn_Cover_Scannen As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel_Tag_Uebernehmen As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lbl_Info_KeinBildMoeglich As DevComponents.DotNetBar.LabelX
    Friend WithEvents img_Tag_Cover As System.Windows.Forms.PictureBox
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents Panel_Filter As System.Windows.Forms.Panel
    Friend WithEvents Tree1 As DevComponents.AdvTree.AdvTree
    Friend WithEvents Node1 As DevComponents.AdvTree.Node
    Friend WithEvents Node2 As DevComponents.AdvTree.Node
    Friend WithEvents NodeConnector1 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents RibbonBar3 As DevComponents.DotNetBar.RibbonBar

End Class
