''' <summary>
''' Picks one date. The caller sets DatumsPickerDatum before ShowDialog (the calendar opens on it);
''' after OK it holds the chosen date. Double-clicking a day is the same as OK.
''' </summary>
Public Class frm_Datumspicker

    Private Sub frm_Datumspicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        Dim d As Date = DatumsPickerDatum
        If d < MonthCalendar1.MinDate Or d > MonthCalendar1.MaxDate Then d = Now
        MonthCalendar1.SetDate(d)
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9030) ' Datum wählen
        btn_Heute.Text = LangTxt(9031) ' Heute
        btn_OK.Text = LangTxt(9000) ' OK
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub btn_Heute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Heute.Click
        MonthCalendar1.SetDate(Today)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        DatumsPickerDatum = MonthCalendar1.SelectionStart.Date
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub MonthCalendar1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthCalendar1.DoubleClick
        btn_OK_Click(Nothing, Nothing)
    End Sub

End Class
