''' <summary>
''' Saves the current equalizer curve (CUsettings.Equalizer.CurrentEQcontent, the content of
''' EQCurrent.edj) under a name in the user's presets (CUsettings.Equalizer.Name / FileContent);
''' a preset of the same name is replaced.
''' </summary>
Public Class frm_EQ_Save
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Stays empty when neither the settings nor EQCurrent.edj supply a curve; OK then can never be
    ''' enabled.
    ''' </summary>
    Private Inhalt As String = ""

    Private Sub frm_EQ_Save_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9640)
        lbl_Name.Text = LangTxt(9641)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)
        Inhalt = CUsettings.Equalizer.CurrentEQcontent
        If Inhalt = "" AndAlso IO.File.Exists(SessionTemp & "EQCurrent.edj") Then
            Inhalt = IO.File.ReadAllText(SessionTemp & "EQCurrent.edj", System.Text.Encoding.ASCII)
        End If
        ' OK stays off until txt_Name_TextChanged sees a non-blank name.
        btn_OK.Enabled = False
        CenterToParent()
    End Sub

    Private Sub txt_Name_TextChanged(sender As Object, e As EventArgs) Handles txt_Name.TextChanged
        btn_OK.Enabled = Trim(txt_Name.Text) <> "" And Inhalt <> ""
    End Sub

    Friend Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Dim Name As String = Trim(txt_Name.Text)
        ' This repeats the TextChanged check, since this Friend method can also be called
        ' directly.
        If Name = "" Or Inhalt = "" Then Exit Sub
        If CUsettings.Equalizer.Name Is Nothing Then CUsettings.Equalizer.Name = New ArrayList
        If CUsettings.Equalizer.FileContent Is Nothing Then CUsettings.Equalizer.FileContent = New ArrayList
        ' ArrayList.IndexOf compares names case-sensitively, so "Rock" and "rock" are stored as
        ' two presets.
        Dim i As Integer = CUsettings.Equalizer.Name.IndexOf(Name)
        ' A name whose index lies beyond FileContent is appended again rather than writing past
        ' the end of that list.
        If i >= 0 And i < CUsettings.Equalizer.FileContent.Count Then
            CUsettings.Equalizer.FileContent(i) = Inhalt
        Else
            CUsettings.Equalizer.Name.Add(Name)
            CUsettings.Equalizer.FileContent.Add(Inhalt)
        End If
        WP.Save_CU_Settings("", False)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
