Partial Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Friend WithEvents RibbonBarMergeContainer1 As DevComponents.DotNetBar.RibbonBarMergeContainer
    Friend WithEvents tmr_Load As System.Windows.Forms.Timer
    Friend WithEvents AudioDjStudio1 As AudioDjStudio.AudioDjStudio
    Friend WithEvents Panel_Top As System.Windows.Forms.Panel
    Friend WithEvents Panel_Filter As System.Windows.Forms.Panel
    Friend WithEvents Panel_Player As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel_Info1_Lyric As System.Windows.Forms.Panel
    Friend WithEvents txt_Lyric As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel_LyricEdit As System.Windows.Forms.Panel
    Friend WithEvents Panel_LyricEdit2 As System.Windows.Forms.Panel
    Friend WithEvents chk_ScrollThisLyric As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelX26 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX27 As DevComponents.DotNetBar.LabelX
    Friend WithEvents num_Info1_StartScroll As DevComponents.Editors.DoubleInput
    Friend WithEvents btn_Info1_JetztScrollStarten As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_LyricEditieren As DevComponents.DotNetBar.ButtonX
    Friend WithEvents img_Info1_MedImage As System.Windows.Forms.PictureBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pic_Spectrum As System.Windows.Forms.PictureBox
    Friend WithEvents Slider_Volume As WMP11_VolumeSlider.frmSlider
    Friend WithEvents btn_Pause As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Next As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Prev As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Play As DevComponents.DotNetBar.ButtonX
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Slider_Pos As WMP11_VolumeSlider.frmSlider
    Friend WithEvents lbl_Info1_PlayTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents ExpandablePanel_ID3Tag As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txt_Tag_Comment As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Orchester As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Dirigent As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Komponist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents num_Tag_Jahr As DevComponents.Editors.DoubleInput
    Friend WithEvents num_Tag_Track As DevComponents.Editors.DoubleInput
    Friend WithEvents cbo_Tag_Genre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txt_Tag_Title As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Artist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Tag_Album As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Panel_MehrfachTag As System.Windows.Forms.Panel
    Friend WithEvents chk_Tag_Comment As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Tag_Orchester As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Tag_Dirigent As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Tag_Komponist As DevComponents.DotNetBar.Controls.CheckBoxX

End Class
