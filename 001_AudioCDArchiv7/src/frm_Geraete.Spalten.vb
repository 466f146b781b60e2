' Keeps the column layout of Grid1, the ID3 tag side panel and the cover-button hint label of
' frm_Geraete in step with the saved user settings. A click on a column-menu button toggles that
' button. SetSpaltenSet then writes each grid column's name, visibility and width into
' CUsettings.Geraete.SpaltenSet and saves it. MoveColsUserSetting reads that string back to
' reorder, resize and show or hide the columns. The tag panel handlers share the isExCh flag:
' ExpandedChanging sets it, ExpandedChanged clears it, and SizeChanged stores the panel width only
' while it is clear.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid


Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Grid Spalten"
    ''' <summary>
    ''' Each column-menu handler flips its own button's Checked state first, so SetSpaltenSet reads
    ''' the new visibility when it writes out the grid.
    ''' </summary>
    Private Sub btn_Spalten_JAHR_Click(sender As Object, e As EventArgs) Handles btn_Spalten_JAHR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_LYRIC_Click(sender As Object, e As EventArgs) Handles btn_Spalten_LYRIC.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BITRATE_Click(sender As Object, e As EventArgs) Handles btn_Spalten_BITRATE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_BPM_Click(sender As Object, e As EventArgs) Handles btn_Spalten_BPM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TYP_Click(sender As Object, e As EventArgs) Handles btn_Spalten_TYP.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_GROESSE_Click(sender As Object, e As EventArgs) Handles btn_Spalten_GROESSE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ANZGEHOERT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ANZGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ZULGEHOERT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ZULGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_HINZUAM_Click(sender As Object, e As EventArgs) Handles btn_Spalten_HINZUAM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMMENTAR_Click(sender As Object, e As EventArgs) Handles btn_Spalten_KOMMENTAR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_KOMPONIST_Click(sender As Object, e As EventArgs) Handles btn_Spalten_KOMPONIST.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_DIRIGENT_Click(sender As Object, e As EventArgs) Handles btn_Spalten_DIRIGENT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_ORCHESTER_Click(sender As Object, e As EventArgs) Handles btn_Spalten_ORCHESTER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Builds entries of the form "NAME|flag|width" in current grid order, joined by "¦". Each
    ''' popup sub-item is found by prefixing "btn_Spalten_" to the column name. CInt(True) is -1 in
    ''' VB, so negating it gives 1 for checked and 0 for unchecked; a visible 200-pixel ALBUM column
    ''' therefore yields "ALBUM|1|200".
    ''' </summary>
    Private Sub SetSpaltenSet()
        Dim strT As String = ""
        With Grid1
            strT = .Cols(0).Name & "|" & _
                    Format(-1 * CInt(CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & _
                    Format(Grid1.Cols(0).Width, "#####0")
            For i As Integer = 1 To .Cols.Count - 1
                strT = strT & "¦" & .Cols(i).Name & "|" & _
                       Format(-1 * CInt(CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(i).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & _
                       Format(Grid1.Cols(i).Width, "#####0")
            Next
        End With
        ' Saving before MoveColsUserSetting means the layout that is read back is the one just
        ' persisted.
        CUsettings.Geraete.SpaltenSet = strT

        WP.Save_CU_Settings("", False)

        ' The grid already has the stored order here, so this call mainly applies the widths and
        ' the Visible flags, which is how a toggled button shows or hides its column.
        MoveColsUserSetting()

    End Sub

    'either set spaltenset fresh or after tableview set move each col to the stored index of CUsettings.Geraete.SpaltenSet
    Private Sub MoveColsUserSetting()

        ' Splitting n entries gives an UBound of n-1, so any stored string with fewer than 22
        ' entries is discarded and rebuilt from the defaults below.
        If UBound(Split(CUsettings.Geraete.SpaltenSet, "¦")) < 21 Then CUsettings.Geraete.SpaltenSet = ""
        If CUsettings.Geraete.SpaltenSet = "" Then

            ' The default layout has exactly 22 entries, which matches the length check above;
            ' LYRIC, HINZUAM and KOMMENTAR start hidden with flag 0.
            CUsettings.Geraete.SpaltenSet = "WIF|1|18"
            CUsettings.Geraete.SpaltenSet += "¦WINICON|1|18"
            CUsettings.Geraete.SpaltenSet += "¦WERTUNG|1|75"
            CUsettings.Geraete.SpaltenSet += "¦ALBUM|1|200"
            CUsettings.Geraete.SpaltenSet += "¦INTERPRET|1|200"
            CUsettings.Geraete.SpaltenSet += "¦TITEL|1|200"
            CUsettings.Geraete.SpaltenSet += "¦DAUER|1|60"
            CUsettings.Geraete.SpaltenSet += "¦TRACK|1|30"
            CUsettings.Geraete.SpaltenSet += "¦GENRE|1|100"

            CUsettings.Geraete.SpaltenSet += "¦JAHR|1|80"
            CUsettings.Geraete.SpaltenSet += "¦LYRIC|0|200"
            CUsettings.Geraete.SpaltenSet += "¦BITRATE|1|80"
            CUsettings.Geraete.SpaltenSet += "¦BPM|1|80"
            CUsettings.Geraete.SpaltenSet += "¦TYP|1|80"
            CUsettings.Geraete.SpaltenSet += "¦GROESSE|1|100"
            CUsettings.Geraete.SpaltenSet += "¦ANZGEHOERT|1|80"
            CUsettings.Geraete.SpaltenSet += "¦ZULGEHOERT|1|100"
            CUsettings.Geraete.SpaltenSet += "¦HINZUAM|0|100"
            CUsettings.Geraete.SpaltenSet += "¦KOMMENTAR|0|150"

            CUsettings.Geraete.SpaltenSet += "¦KOMPONIST|1|200"
            CUsettings.Geraete.SpaltenSet += "¦DIRIGENT|1|200"
            CUsettings.Geraete.SpaltenSet += "¦ORCHESTER|1|200"

        End If
        Dim sp() As String = Split(CUsettings.Geraete.SpaltenSet, "¦")
        ' Cuts a longer stored string down to its first 22 entries, so the loop below handles only
        ' positions 0 through 21.
        ReDim Preserve sp(21)

        Dim isMoved As Boolean = True

        ' Moving a column shifts the indices of the others, so passes repeat until one pass finds
        ' every position already holding its named column. Width and visibility are applied only
        ' at positions that match, and the last pass applies them to all 22.
        While isMoved

            isMoved = False

            Dim s() As String
            For i As Integer = 0 To UBound(sp)
                s = Split(sp(i), "|")
                If Grid1.Cols(i).Name <> s(0) Then
                    Grid1.Cols(s(0).ToString).Move(i)
                    isMoved = True
                Else
                    Grid1.Cols(i).Width = CInt(Val(s(2)))
                    ' Reverses the encoding: Val("1") is 1, negated to -1, and CBool gives True;
                    ' "0" gives False.
                    Grid1.Cols(i).Visible = CBool(-1 * Val(s(1)))

                    ' Keeps the popup button's check mark the same as the column's visibility.
                    CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & s(0)), DevComponents.DotNetBar.ButtonItem).Checked = CBool(-1 * Val(s(1)))
                End If
            Next
        End While
    End Sub


    ''' <summary>
    ''' An empty SpaltenSet is the value MoveColsUserSetting replaces with the default layout;
    ''' sorting is also reset to ALBUM ascending before the grid is refilled.
    ''' </summary>
    Private Sub btn_ResetSpaltenAnsicht_Click(sender As Object, e As EventArgs) Handles btn_ResetSpaltenAnsicht.Click

        CUsettings.Geraete.SpaltenSet = ""
        CUsettings.Geraete.SortCol = "ALBUM"
        CUsettings.Geraete.SortDESC = False

        FillGrid("", "")
    End Sub
#End Region

#Region "ID3TAG Panel"
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanged
        ' Only on expanding: the stored width is restored and the current info cover is copied
        ' into the tag panel.
        If e.NewExpandedValue = True Then
            ExpandablePanel_ID3Tag.Width = CUsettings.Geraete.TaggerWidth
            Dim oldCover As Image = img_Tag_Cover.Image
            ' Cloning gives the tag panel its own image. The old one is disposed only when it is
            ' not the same object as the info image, because that image is still on display.
            img_Tag_Cover.Image = CType(img_Info1_MedImage.Image.Clone, Image)
            If oldCover IsNot Nothing AndAlso oldCover IsNot img_Info1_MedImage.Image Then oldCover.Dispose()
            FillTagPanel()
        End If

        ' Clears the flag set in ExpandedChanging, so later manual resizes are stored again.
        isExCh = False
    End Sub

    Private Sub ExpandablePanel_ID3Tag_ExpandedChanging(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanging

        '###################################################
        ' do not collapse ID3 Panel while an action is pending
        '###################################################

        If Me.Panel_Tag_Uebernehmen.Visible And e.NewExpandedValue = False Or istLoeschvorgang = True Then

            e.Cancel = True

            Exit Sub
        End If

        ' The flag is set before the size changes, so SizeChanged does not store widths taken
        ' during the transition.
        isExCh = True

        If e.NewExpandedValue = True Then
            ' When expanded, the panel gets a minimum size and a usable 6-pixel splitter; when
            ' collapsed, the minimum size is removed and the splitter is made thin and disabled.
            ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(260, 160)
            ExpandableSplitter2.Width = 6
            ExpandableSplitter2.Enabled = True

        Else
            ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(0, 0)
            ExpandableSplitter2.Width = 1
            ExpandableSplitter2.Enabled = False

        End If

    End Sub

    Private Sub ExpandablePanel_ID3Tag_SizeChanged(sender As Object, e As EventArgs) Handles ExpandablePanel_ID3Tag.SizeChanged
        ' The width is stored only after loading is complete, never while closing or filling the
        ' grid, and only for resizes of the expanded panel outside an expand or collapse
        ' transition.
        If LoadComplete = True _
           And isOnClosing = False _
           And isFillGrid = False _
           AndAlso (ExpandablePanel_ID3Tag.Expanded = True _
           And isExCh = False) Then

            CUsettings.Geraete.TaggerWidth = ExpandablePanel_ID3Tag.Width
            WP.Save_CU_Settings("", False)

        End If
    End Sub
#End Region

    Private Sub BubbleBar3_BubbleEnd(sender As Object, e As EventArgs) Handles BubbleBar3.BubbleEnd
        ' Clears the hint when the bubble bar interaction ends; the TextChanged handler then makes
        ' the label transparent.
        Me.lbl_CVTT.Text = ""
    End Sub

    Private Sub lbl_CVTT_TextChanged(sender As Object, e As EventArgs) Handles lbl_CVTT.TextChanged
        If Me.lbl_CVTT.Text = "" Then
            Me.lbl_CVTT.BackColor = Color.Transparent
        Else
            ' A non-empty hint takes the background color of the main form's load indicator.
            Me.lbl_CVTT.BackColor = My.Forms.frmMain.Panel_LoadIndikator.BackColor
        End If

    End Sub

#Region "ToolTip"
    ''' <summary>
    ''' Each cover button puts its localized hint text from LangTxt into lbl_CVTT on mouse enter;
    ''' BubbleEnd clears it again.
    ''' </summary>
    Private Sub btn_Cover_Drucken_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Drucken.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1941)
    End Sub

    Private Sub btn_Cover_Speichern_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Speichern.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1942)
    End Sub

    Private Sub btn_Cover_Loeschen_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1943)
    End Sub

    Private Sub btn_Cover_InetSuche_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1944)
    End Sub

    Private Sub btn_Cover_AusDatei_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1945)
    End Sub

    Private Sub btn_Cover_Scannen_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Scannen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1946)
    End Sub
#End Region

End Class
