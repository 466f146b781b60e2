Partial Class frm_CDs
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_Info1_Bezeichnung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Info1_Artist As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Info1_Album As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Info1_Veroeffentlicht As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txt_Info1_Nummer1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cbo_Info1_Bewertung As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents num_Info1_Nummer2 As DevComponents.Editors.DoubleInput
    Friend WithEvents LabelX10 As DevComponents.DotNetBar.LabelX
    Friend WithEvents cbo_Info1_Genre As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LabelX11 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Info1_Kategorie As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX13 As DevComponents.DotNetBar.LabelX
    Friend WithEvents lbl_Info1_SongsDauer As DevComponents.DotNetBar.LabelX
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents chk_Info1_Wunschliste As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Info1_inBesitz As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Info1_Sampler As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents chk_Info1_MaxiCD As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents Grid_FullTitleList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents img_Info1_MedImage As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Info1_Stopp As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Info1_Pause As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btn_Info1_Play As DevComponents.DotNetBar.ButtonX
    Friend WithEvents pic_Info1_Spectrum As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Info1_PlayTitle As DevComponents.DotNetBar.LabelX
    Friend WithEvents ContextMenuBar1 As DevComponents.DotNetBar.ContextMenuBar

    Friend WithEvents mnu_TitelWert As DevComponents.DotNetBar.ButtonItem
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
    Friend WithEvents Panel_unsichtbar As System.Windows.Forms.Panel
    Friend WithEvents MaskedTextBox1 As DevComponents.DotNetBar.Controls.MaskedTextBoxAdv
    Friend WithEvents TableLayoutPanel_DoubleBuffered2 As DordaVia.TableLayoutPanel_DoubleBuffered
End Class
