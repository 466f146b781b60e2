Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The texts of the burn wizard: the label with a number in the language table from there,
    ''' the others in English when the interface is not German (the designer holds the German
    ''' ones). Texts the wizard sets while it runs (play time, size, progress) are left to it.
    ''' </summary>
    Private Sub setLangTexte()
        LabelX2.Text = LangTxt(1402)
        If LangString = "de" Then Exit Sub
        Me.Text = "Copy music to CD, DVD or Blu-ray..."
        With Wizard1
            .BackButtonText = "< Back"
            .NextButtonText = "Next >"
            .FinishButtonText = "Finish"
            .CancelButtonText = "Cancel"
            .HelpButtonText = "Help"
        End With
        WizardPage1.PageTitle = "Choose whether you want to create an audio CD or an MP3 CD..."
        WizardPage2.PageTitle = "Put the track list together..."
        WizardPage3.PageTitle = "Choose the burner to use..."
        WizardPage4.PageTitle = "Adapting files..."
        WizardPage5.PageTitle = "Writing the disc..."
        WizardPage6.PageTitle = "Put the track list together..."
        WizardPage7.PageTitle = "Choose the burner to use..."
        LabelItem1.Text = "Set the titles and their order."
        LabelItem2.Text = "Set the titles and their order."
        chk_MP3Wandeln.Text = "Convert all non-MP3 files<br/>to <b>MP3</b>"
        chk_AudioCD.Text = "Create an <b>audio CD</b>"
        chk_MP3.Text = "Create an <b>MP3 CD</b> or DVD"
        btn_Audio_MoveUp.Text = "Move up"
        btn_Audio_MoveDown.Text = "Move down"
        btn_Audio_RemoveTrack.Text = "Remove"
        LabelX1.Text = "CD/DVD burner:"
        chkFinalizeDisc.Text = "Close disc"
        chk_CloseDisk.Text = "Close disc"
        LabelX3.Text = "Adapting music files, please wait a moment..."
        LabelX4.Text = "Adapting music files, please wait a moment..."
        btn_NochnVersuchBrennen.Text = "Start burning"
        btn_Folder_Rename.Text = "Rename <b>folder</b>"
        btn_Folder_Remove.Text = "Remove <b>folder</b>"
        btn_Datei_Rename.Text = "Rename <b>file</b>"
        btn_Datei_Remove.Text = "Remove <b>file</b>"
        chk_EraseRW.Text = "Erase a rewritable disc first."
        btn_ListeBearbeiten.Text = "Edit compilation"
        LabelX5.Text = "Burning finished successfully!"
    End Sub

End Class
