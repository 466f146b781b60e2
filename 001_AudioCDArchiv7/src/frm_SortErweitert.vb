''' <summary>
''' Sorting of a title list by up to three columns. It serves the area that opens it (Owner):
''' the library (frm_Bibliothek), the jukebox (frm_Jukebox) or the Windows Media Player view
''' (frm_WMP), the devices (frm_Geraete). The result is the ORDER BY text those areas read from their SortErweitert setting
''' (for example "SortArtist ASC, Album ASC, Track ASC"); "" means their normal column sort. The
''' caller reloads its list on OK.
''' </summary>
Public Class frm_SortErweitert

    ''' <summary>Columns of Musik_Dateien (and tmp_WMP) with the text ID of their name.</summary>
    Private ReadOnly Spalten(,) As Object = {{"SortArtist", 9106}, {"Album", 9107}, {"Title", 9108}, {"Track", 9109},
                                             {"Genre", 9110}, {"Jahr", 9111}, {"Duration", 9112}, {"Rating", 9113},
                                             {"PlayCount", 9114}, {"LastPlay", 9115}, {"AddDate", 9116}, {"BPM", 9117},
                                             {"Komponist", 9118}, {"FileType", 9119}, {"FileSize", 9120}, {"BitRate", 9121}}

    Private Sub frm_SortErweitert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        Dim Combos() As DevComponents.DotNetBar.Controls.ComboBoxEx = {cbo_Sort1, cbo_Sort2, cbo_Sort3}
        Dim Checks() As DevComponents.DotNetBar.Controls.CheckBoxX = {chk_Desc1, chk_Desc2, chk_Desc3}
        For Each cbo As DevComponents.DotNetBar.Controls.ComboBoxEx In Combos
            cbo.Items.Clear()
            cbo.Items.Add(New ValuePair(LangTxt(9104), "")) ' (keine)
            For i As Integer = 0 To Spalten.GetUpperBound(0)
                cbo.Items.Add(New ValuePair(LangTxt(CInt(Spalten(i, 1))), CStr(Spalten(i, 0))))
            Next
            cbo.SelectedIndex = 0
        Next

        ' The current setting fills the boxes: "Column ASC|DESC" parts separated by commas.
        Dim Teile() As String = Split(AktuelleSortierung(), ",")
        For n As Integer = 0 To Math.Min(UBound(Teile), 2)
            Dim w() As String = Split(Trim(Teile(n)), " ")
            If w(0) = "" Then Continue For
            For k As Integer = 1 To Combos(n).Items.Count - 1
                If LCase(CStr(CType(Combos(n).Items(k), ValuePair).Value)) = LCase(w(0)) Then Combos(n).SelectedIndex = k
            Next
            Checks(n).Checked = (UBound(w) > 0 AndAlso UCase(w(1)) = "DESC")
        Next
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9100) ' Erweiterte Sortierung
        lbl_Sort1.Text = LangTxt(9101) ' Sortieren nach:
        lbl_Sort2.Text = LangTxt(9102) ' danach nach:
        lbl_Sort3.Text = LangTxt(9102)
        chk_Desc1.Text = LangTxt(9103) ' absteigend
        chk_Desc2.Text = LangTxt(9103)
        chk_Desc3.Text = LangTxt(9103)
        btn_Normal.Text = LangTxt(9105) ' Normale Sortierung
        btn_OK.Text = LangTxt(9000) ' OK
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    ''' <summary>
    ''' The area the dialog serves: its owner, or the active area when the owner is the main window.
    ''' </summary>
    Private Function Bereich() As String
        Dim n As String = ""
        If Owner IsNot Nothing Then n = Owner.Name
        If n <> "frm_Jukebox" And n <> "frm_WMP" And n <> "frm_Bibliothek" And n <> "frm_Geraete" Then n = ActiveFormName
        Return n
    End Function

    Private Function AktuelleSortierung() As String
        Dim s As String
        Select Case Bereich()
            Case "frm_Jukebox" : s = CUsettings.Jukebox.SortErweitert
            Case "frm_WMP" : s = CUsettings.WindowsMediaPlayer.SortErweitert
            Case "frm_Geraete" : s = CUsettings.Geraete.SortErweitert
            Case Else : s = CUsettings.Bibliothek.SortErweitert
        End Select
        If s Is Nothing Then s = ""
        Return s
    End Function

    Private Sub SortierungSetzen(ByVal Sortierung As String)
        Select Case Bereich()
            Case "frm_Jukebox" : CUsettings.Jukebox.SortErweitert = Sortierung
            Case "frm_WMP" : CUsettings.WindowsMediaPlayer.SortErweitert = Sortierung
            Case "frm_Geraete" : CUsettings.Geraete.SortErweitert = Sortierung
            Case Else : CUsettings.Bibliothek.SortErweitert = Sortierung
        End Select
        WP.Save_CU_Settings("", False)
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Dim Combos() As DevComponents.DotNetBar.Controls.ComboBoxEx = {cbo_Sort1, cbo_Sort2, cbo_Sort3}
        Dim Checks() As DevComponents.DotNetBar.Controls.CheckBoxX = {chk_Desc1, chk_Desc2, chk_Desc3}
        Dim Genutzt As New List(Of String)
        Dim Sortierung As String = ""
        For n As Integer = 0 To 2
            If Combos(n).SelectedIndex < 1 Then Continue For
            Dim Spalte As String = CStr(CType(Combos(n).SelectedItem, ValuePair).Value)
            If Genutzt.Contains(Spalte) Then Continue For
            Genutzt.Add(Spalte)
            If Sortierung <> "" Then Sortierung &= ", "
            Sortierung &= Spalte & If(Checks(n).Checked, " DESC", " ASC")
        Next
        SortierungSetzen(Sortierung)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btn_Normal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Normal.Click
        SortierungSetzen("")
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

End Class
