' Keeps the library grid's column layout in step with a saved user setting and drives the side
' panel that edits the tags of the selected tracks. MoveColsUserSetting parses the layout string,
' then reorders, sizes and shows the grid columns and checks the matching popup menu items; the
' reset button clears that string along with the sort settings and calls FillGrid. The panel's
' expand and collapse handlers set splitter and size limits, and use isExCh so that size changes
' during an expand or collapse are not saved as the preferred width. FillTagPanel loads the editor
' from the grid selection: one track fills the fields directly, while several tracks show only the
' values every selected row shares and unlock each field through its checkbox. The cover toolbar
' shows hover hints in lbl_CVTT, whose background follows whether it has text.
Imports System.Windows.Forms
Imports System.Collections
Imports C1.Win.C1FlexGrid
Imports System.Security.Permissions
Imports System.ComponentModel

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works in passes until a whole pass moves no column, because moving one column shifts the
    ''' positions of the others. Width, visibility and the menu check are applied to a column only
    ''' once it already sits at its saved index.
    ''' </summary>
    Private Sub MoveColsUserSetting()

        ' Entries are "NAME|visible|width", separated by "¦". An empty setting, or one with fewer
        ' than 22 entries, means the default layout below, and that layout is stored back into the setting.
        If UBound(Split(CUsettings.Bibliothek.SpaltenSet, "¦")) < 21 Then CUsettings.Bibliothek.SpaltenSet = ""
        ' The default has 22 entries, one for each grid column. LYRIC, HINZUAM and KOMMENTAR are
        ' stored with visible flag 0, so they start hidden.
        If CUsettings.Bibliothek.SpaltenSet = "" Then
            CUsettings.Bibliothek.SpaltenSet = "WIF|1|18"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "WINICON|1|18"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "WERTUNG|1|75"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "ALBUM|1|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "INTERPRET|1|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "TITEL|1|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "DAUER|1|60"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "TRACK|1|30"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "GENRE|1|100"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "JAHR|1|80"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "LYRIC|0|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "BITRATE|1|80"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "BPM|1|80"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "TYP|1|80"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "GROESSE|1|100"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "ANZGEHOERT|1|80"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "ZULGEHOERT|1|100"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "HINZUAM|0|100"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "KOMMENTAR|0|150"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "KOMPONIST|1|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "DIRIGENT|1|200"
            CUsettings.Bibliothek.SpaltenSet = CUsettings.Bibliothek.SpaltenSet + "¦" + "ORCHESTER|1|200"
        End If

        Dim arr() As String
        arr = Split(CUsettings.Bibliothek.SpaltenSet, "¦")
        ' The set is forced to exactly 22 entries, the number in the default list; entries past
        ' index 21 are dropped, and a shorter saved set was replaced by the default above.
        ReDim Preserve arr(21)
        ' dih is set whenever a Move happens in a pass. The While loop then runs another full pass
        ' from index 0 to confirm every column is in place.
        Dim dih As Boolean = True
        While dih
            dih = False
            For i As Integer = 0 To UBound(arr)
                Dim values() As String = Split(arr(i), "|")
                ' Example: the saved entry 3 is "ALBUM|1|200", but grid column 3 is named
                ' INTERPRET. ALBUM is moved to index 3, dih is set and the next pass checks the
                ' whole order again.
                If Me.Grid1.Cols.Item(i).Name <> values(0) Then
                    Me.Grid1.Cols.Item(values(0).ToString).Move(i)
                    dih = True
                Else
                    ' The third field is the pixel width, so "ALBUM|1|200" gives width 200.
                    Me.Grid1.Cols.Item(i).Width = Val(values(2))
                    ' The column is hidden only when the flag's numeric value is zero. "1" and
                    ' "-1" both count as visible, and "0" or non-numeric text hides the column.
                    Me.Grid1.Cols.Item(i).Visible = Not ((-1 * Val(values(1))) = 0)
                    ' The popup item named "btn_Spalten_" plus the column name mirrors the
                    ' column's visibility. For example, btn_Spalten_LYRIC is left unchecked by the
                    ' default layout.
                    CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & values(0)), DevComponents.DotNetBar.ButtonItem).Checked = Not ((-1 * Val(values(1))) = 0)
                End If
            Next
        End While


    End Sub

    ''' <summary>
    ''' Clears the layout string so that the next MoveColsUserSetting run rebuilds and stores the
    ''' default layout. Sorting is reset to ascending on ALBUM before FillGrid reloads the grid.
    ''' </summary>
    Private Sub btn_ResetSpaltenAnsicht_Click(sender As Object, e As EventArgs) Handles btn_ResetSpaltenAnsicht.Click
        CUsettings.Bibliothek.SpaltenSet = ""

        CUsettings.Bibliothek.SortCol = "ALBUM"
        CUsettings.Bibliothek.SortDESC = False
        FillGrid()
    End Sub

#Region " ID3Tag Editor "

    ''' <summary>
    ''' On expanding, restores the saved panel width and shows a clone of the info cover. The old
    ''' tag cover is disposed only when it is not the info picture's own image object. isExCh is
    ''' cleared after either direction, so later resizes are saved again.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanged
        If e.NewExpandedValue Then
            ExpandablePanel_ID3Tag.Width = CUsettings.Bibliothek.TaggerWidth
            Dim oldCover As Image = img_Tag_Cover.Image
            Me.img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
            If oldCover IsNot Nothing AndAlso oldCover IsNot img_Info1_MedImage.Image Then oldCover.Dispose()
            FillTagPanel()
        End If
        isExCh = False
    End Sub

    ''' <summary>
    ''' Cancels a collapse while Panel_Tag_Uebernehmen is visible, and cancels any change while
    ''' istLoeschvorgang is set. Otherwise isExCh is raised before the panel resizes, so the
    ''' SizeChanged events caused by expanding or collapsing do not overwrite TaggerWidth.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanging(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanging
        If (Panel_Tag_Uebernehmen.Visible And e.NewExpandedValue = False) Or istLoeschvorgang Then
            e.Cancel = True
        Else
            isExCh = True
            If e.NewExpandedValue Then
                ' Expanded, the panel is at least 260 by 160 and has a 6-pixel splitter the user
                ' can drag. Collapsed, the minimum size drops to zero and the splitter shrinks to
                ' 1 pixel and is disabled.
                Me.ExpandablePanel_ID3Tag.MinimumSize = New Size(260, 160)
                Me.ExpandableSplitter2.Width = 6
                Me.ExpandableSplitter2.Enabled = True
                ' The scroll position is set before AutoScroll is turned on, so the expanded panel
                ' opens scrolled near its top-left corner.
                Me.ExpandablePanel_ID3Tag.AutoScrollPosition = New Drawing.Point(1, 1)
                Me.ExpandablePanel_ID3Tag.AutoScroll = True
            Else
                Me.ExpandablePanel_ID3Tag.MinimumSize = New Size(0, 0)
                Me.ExpandableSplitter2.Width = 1
                Me.ExpandableSplitter2.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Ignores resizes before loading finishes, while the form closes and while the grid is being
    ''' filled. After those checks the ribbon widths are always rechecked.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ExpandablePanel_ID3Tag.SizeChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isFillGrid Then Exit Sub
        Me.checkRibbonsWidth()
        ' Only a user resize of the expanded panel is stored. The width is written out at once
        ' through Save_CU_Settings, so every resize event writes the settings again.
        If Me.ExpandablePanel_ID3Tag.Expanded And isExCh = False Then
            CUsettings.Bibliothek.TaggerWidth = Me.ExpandablePanel_ID3Tag.Width
            WP.Save_CU_Settings("", False)
        End If
        Exit Sub
    End Sub

#End Region

    ''' <summary>
    ''' Clearing the hint text when the bubble bar effect ends also makes the label transparent,
    ''' through the TextChanged handler below.
    ''' </summary>
    Private Sub BubbleBar3_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.BubbleEnd
        Me.lbl_CVTT.Text = ""
    End Sub
    ''' <summary>
    ''' An empty hint is transparent; any text takes the background color of the main form's load
    ''' indicator panel.
    ''' </summary>
    Private Sub lbl_CVTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_CVTT.TextChanged
        If Me.lbl_CVTT.Text = "" Then
            Me.lbl_CVTT.BackColor = Color.Transparent
        Else
            Me.lbl_CVTT.BackColor = My.Forms.frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub
    ''' <summary>
    ''' Each cover button puts its own LangTxt entry in the hint label while the mouse is over it.
    ''' </summary>
    Private Sub btn_Cover_Drucken_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Drucken.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1941)
    End Sub
    Private Sub btn_Cover_Speichern_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Speichern.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1942)
    End Sub
    Private Sub btn_Cover_Loeschen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1943)
    End Sub
    Private Sub btn_Cover_InetSuche_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1944)
    End Sub
    Private Sub btn_Cover_AusDatei_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1945)
    End Sub
    Private Sub btn_Cover_Scannen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Scannen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1946)
    End Sub
    ''' <summary>
    ''' isChangingRow stays True from here until the end of the method, while the controls are
    ''' filled from code.
    ''' </summary>
    Private Sub FillTagPanel()

        If LoadComplete = False Then Exit Sub
        Me.isChangingRow = True

        ' Branches on how many grid rows are selected: none, exactly one, or more than one.
        Select Case Me.Grid1.Rows.Selected.Count
            Case 0 ' kein Titel ausgewählt?
                ExpandablePanel_ID3Tag.Expanded = False
                Me.ExpandablePanel_ID3Tag.Enabled = False
                Me.ExpandableSplitter2.Width = 1
                Me.ExpandableSplitter2.Enabled = False
            Case 1 ' ein Titel ausgewählt?
                ' A single selected group node (IsNode) disables the panel in the same way as an
                ' empty selection.
                If Me.Grid1.Rows(Me.Grid1.Row).IsNode = False Then

                    ' Fields are loaded only while the panel is expanded. ExpandedChanged calls
                    ' this method again after the panel opens.
                    If ExpandablePanel_ID3Tag.Expanded Then
                        Panel_EinzelTag.Visible = True
                        Panel_MehrfachTag.Visible = False
                        Me.Panel_BildEdit.Enabled = True
                        Me.txt_Tag_Album.Enabled = True
                        Me.txt_Tag_Artist.Enabled = True
                        Me.txt_Tag_Komponist.Enabled = True
                        Me.txt_Tag_Dirigent.Enabled = True
                        Me.txt_Tag_Orchester.Enabled = True
                        Me.txt_Tag_Comment.Enabled = True
                        Me.txt_Tag_Title.Enabled = True
                        Me.cbo_Tag_Genre.Enabled = True
                        Me.num_Tag_Jahr.Enabled = True
                        Me.num_Tag_Track.Enabled = True

                        Dim zr As Integer = Me.Grid1.Row
                        Dim x As Double

                        ' Row 0 is the header row, so zr must be at least 1 and below Rows.Count.
                        If zr > 0 And zr < Me.Grid1.Rows.Count Then

                            Me.txt_Tag_Album.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("ALBUM")))
                            ' The artist comes from the cell's user data rather than its displayed
                            ' value, in this branch and in the multi-row scan.
                            Me.txt_Tag_Artist.Text = CStr(Me.Grid1.GetUserData(zr, getColNoFromName("INTERPRET")))
                            Me.txt_Tag_Title.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("TITEL")))

                            Me.txt_Tag_Komponist.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("KOMPONIST")))
                            Me.txt_Tag_Dirigent.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("DIRIGENT")))
                            Me.txt_Tag_Orchester.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("ORCHESTER")))

                            Me.txt_Tag_Comment.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("KOMMENTAR")))

                            Me.cbo_Tag_Genre.Text = CStr(Me.Grid1.GetData(zr, getColNoFromName("GENRE")))

                            ' Val turns the cell text into a number, and anything outside 1 to 99
                            ' clears the field. For example, "7" gives 7, while an empty cell
                            ' gives 0 and leaves the field blank.
                            x = Val(Me.Grid1.GetData(zr, getColNoFromName("TRACK")))
                            If x < 1 Or x > 99 Then
                                Me.num_Tag_Track.ValueObject = Nothing
                            Else
                                Me.num_Tag_Track.Value = x
                            End If

                            ' The year uses the same rule with the range 1 to 2999. For example,
                            ' "1999" is shown, while "0" leaves the field blank.
                            x = Val(Me.Grid1.GetData(zr, getColNoFromName("JAHR")))
                            If x < 1 Or x > 2999 Then
                                Me.num_Tag_Jahr.ValueObject = Nothing
                            Else
                                Me.num_Tag_Jahr.Value = x
                            End If

                            ' This branch does not set BubbleBar3.Enabled; it reads the value left
                            ' by other code, such as the multi-selection branch below.
                            If BubbleBar3.Enabled Then
                                img_Tag_Cover.Visible = (Me.ExpandablePanel_ID3Tag.Height >= 575) ' muss eine bestimmte Höhe haben, um Cover anzuzeigen
                                lbl_Info_KeinBildMoeglich.Visible = False
                                lbl_CVTT.Visible = True
                            Else
                                img_Tag_Cover.Visible = False
                                lbl_Info_KeinBildMoeglich.Visible = True
                                lbl_CVTT.Visible = False
                            End If

                        End If

                    End If
                Else
                    ExpandablePanel_ID3Tag.Expanded = False
                    Me.ExpandablePanel_ID3Tag.Enabled = False
                    Me.ExpandableSplitter2.Width = 1
                    Me.ExpandableSplitter2.Enabled = False
                End If

            ' The progress bar is reset whenever several rows are selected, even if the panel is
            ' collapsed.
            Case Else ' mehr als 1 Titel markiert?
                Me.ProgressBar1.Text = ""
                Me.ProgressBar1.Value = 0
                Me.ProgressBar1.Visible = False

                If ExpandablePanel_ID3Tag.Expanded Then

                    Panel_EinzelTag.Visible = False
                    Panel_MehrfachTag.Visible = True
                    Me.Panel_BildEdit.Enabled = True
                    ' Printing a cover is not offered for several tracks, and the internet search
                    ' is offered only when isConnected_To_Internet is set.
                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = True
                    btn_Cover_Loeschen.Enabled = True
                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True

                    ' All field checkboxes start unchecked and every editor starts disabled, so
                    ' nothing is edited until the user ticks a field.
                    chk_Tag_Album.Checked = False
                    chk_Tag_Artist.Checked = False
                    chk_Tag_Komponist.Checked = False
                    chk_Tag_Dirigent.Checked = False
                    chk_Tag_Orchester.Checked = False
                    chk_Tag_Comment.Checked = False
                    chk_Tag_Genre.Checked = False
                    chk_Tag_Jahr.Checked = False
                    chk_Tag_Title.Checked = False
                    chk_Tag_Track.Checked = False

                    txt_Tag_Album.Enabled = False
                    txt_Tag_Artist.Enabled = False
                    txt_Tag_Komponist.Enabled = False
                    txt_Tag_Dirigent.Enabled = False
                    txt_Tag_Orchester.Enabled = False
                    txt_Tag_Comment.Enabled = False
                    txt_Tag_Title.Enabled = False
                    cbo_Tag_Genre.Enabled = False
                    num_Tag_Jahr.Enabled = False
                    num_Tag_Track.Enabled = False

                    Me.txt_Tag_Album.Text = ""
                    Me.txt_Tag_Artist.Text = ""
                    Me.txt_Tag_Comment.Text = ""
                    Me.txt_Tag_Title.Text = ""
                    Me.cbo_Tag_Genre.Text = ""
                    Me.txt_Tag_Komponist.Text = ""
                    Me.txt_Tag_Dirigent.Text = ""
                    Me.txt_Tag_Orchester.Text = ""

                    Me.num_Tag_Jahr.ValueObject = Nothing
                    Me.num_Tag_Track.ValueObject = Nothing

                    ' The cover box shows a blank placeholder image instead of a single track's
                    ' cover.
                    Me.img_Tag_Cover.Image = My.Resources.Blank_16


                    ' Each list collects the distinct values of one field across the selected
                    ' rows. A count of 1 means every selected row agrees on that field.
                    Dim aAL As New ArrayList

                    Dim aAC As New ArrayList
                    Dim aCO As New ArrayList
                    Dim aGE As New ArrayList
                    Dim aGP As New ArrayList
                    Dim aKO As New ArrayList

                    Dim aJA As New ArrayList
                    Dim aDI As New ArrayList
                    Dim aOR As New ArrayList

                    Dim aTI As New ArrayList

                    Dim cAL As Integer = Me.getColNoFromName("ALBUM")
                    Dim cAC As Integer = Me.getColNoFromName("INTERPRET")
                    Dim cTI As Integer = Me.getColNoFromName("TITEL")

                    Dim cCO As Integer = Me.getColNoFromName("KOMMENTAR")
                    Dim cKO As Integer = Me.getColNoFromName("KOMPONIST")
                    Dim cDI As Integer = Me.getColNoFromName("DIRIGENT")
                    Dim cOR As Integer = Me.getColNoFromName("ORCHESTER")

                    Dim cGE As Integer = Me.getColNoFromName("GENRE")
                    Dim cGP As Integer = Me.getColNoFromName("TRACK")

                    Dim cJA As Integer = Me.getColNoFromName("JAHR")
                    Dim cTY As Integer = Me.getColNoFromName("TYP")

                    Dim i As Integer
                    Dim Typ As String
                    Dim cVAL As String

                    ' BeginUpdate and EndUpdate enclose the row scan.
                    Me.Grid1.BeginUpdate()

                    Dim dihCUT As Boolean = False

                    ' Scans every data row from 1 upward and tests each row's Selected flag.
                    For i = 1 To Me.Grid1.Rows.Count - 1
                        If Me.Grid1.Rows(i).Selected Then


                            cVAL = ""
                            ' Example: three selected rows with albums "A", "A" and "B" leave aAL
                            ' as {"A", "B"}. Its count is then 2, so the album field stays empty.
                            cVAL = Me.Grid1.GetData(i, cAL)
                            If aAL.Contains(cVAL) = False Then aAL.Add(cVAL)

                            cVAL = Me.Grid1.GetUserData(i, cAC)
                            If aAC.Contains(cVAL) = False Then aAC.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cTI)
                            If aTI.Contains(cVAL) = False Then aTI.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cCO)
                            If aCO.Contains(cVAL) = False Then aCO.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cGE)
                            If aGE.Contains(cVAL) = False Then aGE.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cGP)
                            If aGP.Contains(cVAL) = False Then aGP.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cJA)
                            If aJA.Contains(cVAL) = False Then aJA.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cKO)
                            If aKO.Contains(cVAL) = False Then aKO.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cDI)
                            If aDI.Contains(cVAL) = False Then aDI.Add(cVAL)

                            cVAL = Me.Grid1.GetData(i, cOR)
                            If aOR.Contains(cVAL) = False Then aOR.Add(cVAL)

                            ' Cover kann nur angclickt werden, wenn die Titel wenigstens von einem dieser Typen sind
                            cVAL = Me.Grid1.GetData(i, cTY)

                            ' hirazu müssen wir gucken, ob es überhaupt Titel gibt für die das möglich ist.

                            Typ = cVAL
                            ' Any one selected row of type mp3, wma, mp4 or m4a is enough to
                            ' enable the cover tools for the whole selection.
                            Select Case Typ
                                Case "mp3", "wma", "mp4", "m4a"
                                    dihCUT = True
                            End Select
                        End If
                    Next

                    ' prüfen,  ob Buttons angeklickt werden dürfen

                    BubbleBar3.Enabled = dihCUT
                    lbl_CVTT.Visible = dihCUT
                    ' Even when the cover tools are enabled, the picture appears only if the panel
                    ' is at least 575 pixels tall, the same height limit as the single-track
                    ' branch.
                    img_Tag_Cover.Visible = dihCUT And (Me.ExpandablePanel_ID3Tag.Height >= 575) ' muss eine bestimmte Höhe haben, um Cover anzuzeigen

                    lbl_Info_KeinBildMoeglich.Visible = Not dihCUT

                    Me.Grid1.EndUpdate()

                    ' A field is filled only when all selected rows share one value; otherwise it
                    ' stays empty as cleared above.
                    If aAL.Count = 1 Then Me.txt_Tag_Album.Text = CStr(aAL(0))
                    If aAC.Count = 1 Then Me.txt_Tag_Artist.Text = CStr(aAC(0))
                    If aTI.Count = 1 Then Me.txt_Tag_Title.Text = CStr(aTI(0))

                    If aCO.Count = 1 Then Me.txt_Tag_Comment.Text = CStr(aCO(0))
                    If aKO.Count = 1 Then Me.txt_Tag_Komponist.Text = CStr(aKO(0))
                    If aDI.Count = 1 Then Me.txt_Tag_Dirigent.Text = CStr(aDI(0))
                    If aOR.Count = 1 Then Me.txt_Tag_Orchester.Text = CStr(aOR(0))

                    If aGE.Count = 1 Then Me.cbo_Tag_Genre.Text = CStr(aGE(0))
                    ' Any exception from assigning the track or year value is swallowed, which
                    ' leaves that field empty.
                    If aGP.Count = 1 Then
                        Try
                            Me.num_Tag_Track.Value = Val(aGP(0))
                        Catch ex As Exception

                        End Try
                    End If
                    If aJA.Count = 1 Then
                        Try
                            Me.num_Tag_Jahr.Value = Val(aJA(0))
                        Catch ex As Exception

                        End Try
                    End If

                    ' prüfen, ob Änderungen am Tag vorgenommen werden

                    Me.txt_Tag_Album.Tag = Me.txt_Tag_Album.Text
                    ' These Tag values record the text each field started with for this selection,
                    ' as a baseline for its later contents.
                    Me.txt_Tag_Artist.Tag = Me.txt_Tag_Artist.Text
                    Me.txt_Tag_Title.Tag = Me.txt_Tag_Title.Text
                    Me.cbo_Tag_Genre.Tag = Me.cbo_Tag_Genre.Text
                    Me.txt_Tag_Komponist.Tag = Me.txt_Tag_Komponist.Text
                    Me.txt_Tag_Dirigent.Tag = Me.txt_Tag_Dirigent.Text
                    Me.txt_Tag_Orchester.Tag = Me.txt_Tag_Orchester.Text
                    Me.txt_Tag_Comment.Tag = Me.txt_Tag_Comment.Text

                    ' For the numeric fields, the Tag is "" when the field is empty and otherwise
                    ' holds the plain digits. For example, track 7 gives "7" and year 1999 gives
                    ' "1999".
                    Me.num_Tag_Track.Tag = ""
                    If Not Me.num_Tag_Track.ValueObject Is Nothing Then
                        Me.num_Tag_Track.Tag = Format(Me.num_Tag_Track.Value, "########0")
                    End If
                    Me.num_Tag_Jahr.Tag = ""
                    If Not Me.num_Tag_Jahr.ValueObject Is Nothing Then
                        Me.num_Tag_Jahr.Tag = Format(Me.num_Tag_Jahr.Value, "########0")
                    End If

                End If

        End Select

        ' The flag is cleared for every selection case, including when no branch filled anything.
        Me.isChangingRow = False

    End Sub


    ''' <summary>
    ''' This handler and the similar ones below link each editor's Enabled state to its checkbox. In
    ''' multi-track mode, only the fields the user ticks can be edited.
    ''' </summary>
    Private Sub chk_Tag_Album_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Album.CheckedChanged
        Me.txt_Tag_Album.Enabled = Me.chk_Tag_Album.Checked
    End Sub

    Private Sub chk_Tag_Artist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Artist.CheckedChanged
        Me.txt_Tag_Artist.Enabled = Me.chk_Tag_Artist.Checked
    End Sub

    Private Sub chk_Tag_Title_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Title.CheckedChanged
        Me.txt_Tag_Title.Enabled = Me.chk_Tag_Title.Checked
    End Sub

    Private Sub chk_Tag_Genre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Genre.CheckedChanged
        Me.cbo_Tag_Genre.Enabled = Me.chk_Tag_Genre.Checked
    End Sub

    Private Sub chk_Tag_Track_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Track.CheckedChanged
        Me.num_Tag_Track.Enabled = Me.chk_Tag_Track.Checked
    End Sub

    Private Sub chk_Tag_Jahr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Jahr.CheckedChanged
        Me.num_Tag_Jahr.Enabled = Me.chk_Tag_Jahr.Checked
    End Sub

    Private Sub chk_Tag_Komponist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Komponist.CheckedChanged
        Me.txt_Tag_Komponist.Enabled = Me.chk_Tag_Komponist.Checked
    End Sub


End Class
