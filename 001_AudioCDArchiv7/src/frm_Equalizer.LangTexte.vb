Partial Public Class frm_Equalizer
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The texts of the equalizer window: those with a number in the language table from there,
    ''' the preset and button names in English when the interface is not German (the designer
    ''' holds the German ones). The preset buttons follow the order of Equalizer_Presets.
    ''' </summary>
    Private Sub setLangTexte()
        Me.Text = LangTxt(866)
        RibbonTabItem1.Text = LangTxt(1254)
        btn_Hilfe.Text = LangTxt(938)
        If LangString = "de" Then Exit Sub
        btn_PresetsLaden.Text = "Load preset"
        EQ00.Text = "Classical"
        EQ03.Text = "More bass"
        EQ04.Text = "More bass and treble"
        EQ05.Text = "More treble"
        EQ06.Text = "Small speakers/earphones"
        EQ07.Text = "Hall"
        EQ17.Text = "<b>Off</b>"
        btn_EQ_Save.Text = "Save settings..."
        btn_EQ_Load.Text = "Load settings..."
    End Sub

End Class
