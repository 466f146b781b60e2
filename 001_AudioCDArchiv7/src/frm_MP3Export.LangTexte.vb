Partial Public Class frm_MP3Export
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The texts of the export wizard: those with a number in the language table from there, the
    ''' others in English when the interface is not German (the designer holds the German ones).
    ''' The format tabs keep their file type names; the progress labels are set while it runs.
    ''' </summary>
    Private Sub setLangTexte()
        LabelX4.Text = LangTxt(2113)
        btn_Abbrechen.Text = LangTxt(1622)
        If LangString = "de" Then Exit Sub
        Me.Text = "Custom export"
        With Wizard1
            .BackButtonText = "< Back"
            .NextButtonText = "Next >"
            .FinishButtonText = "Finish"
            .CancelButtonText = "Cancel"
            .HelpButtonText = "Help"
        End With
        WizardPage1.PageTitle = "Custom export of music files"
        WizardPage2.PageTitle = "Export settings"
        WizardPage3.PageTitle = "Exporting files..."
        WizardPage4.PageTitle = "Export finished"
        LabelX1.Text = "Checking the files to export:"
        txt_Ordner.ButtonCustom.Text = "Browse..."
        LabelX5.Text = "Drive and folder the music files are exported to:"
        chk_CreateFolder.Text = "Create folders:"
        LabelX21.Text = "Choose the file format and the quality in which the titles are exported:"
        LabelX8.Text = "Export finished"
    End Sub

End Class
