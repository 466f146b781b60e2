' Manages two parts of the media player form: the saved column layout of Grid1 and the side panel
' for editing tags of the selected rows. The column layout is one string in CUsettings made of
' entries like NAME|visible|width, joined by ¦. A default layout is written when the string is
' empty, and MoveColsUserSetting applies it by moving columns until their order matches. The
' expand and collapse handlers of ExpandablePanel_ID3Tag decide whether the panel may change
' state, keep the saved panel width, and call FillTagPanel. FillTagPanel fills the fields from one
' selected row, or, for several rows, shows only the values that all of them share. The flags
' isExCh and isChangingRow are shared between these handlers.
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.GD_Module
Imports AudioCDArchiv7.GB_Helper
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the saved layout to Grid1 in passes. A pass moves any column that is not where the
    ''' saved order puts it, and sets width and visibility only on columns already in place. The
    ''' loop repeats until one full pass makes no move, because each Move(i) shifts other columns.
    ''' </summary>
    Private Sub MoveColsUserSetting()
        ' Equals the number of entries in the default layout below. Only this many saved entries
        ' are ever applied.
        Dim SpaltenAnzDefault As Integer = 22

        ' An empty string means no layout is saved, which is also the state
        ' btn_ResetSpaltenAnsicht leaves behind. In that case the full default layout is built
        ' here.
        If CUsettings.WindowsMediaPlayer.SpaltenSet = "" Then
            ' Each entry has the form name|visible flag|width in pixels, so "ALBUM|1|200" means
            ' shown and 200 wide. Entries are separated by the broken bar ¦, not by the pipe.
            CUsettings.WindowsMediaPlayer.SpaltenSet = "WIF|1|18"

            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦WINICON|1|18"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦WERTUNG|1|75"

            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦ALBUM|1|200"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦INTERPRET|1|200"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦TITEL|1|200"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦DAUER|1|60"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦TRACK|1|30"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦GENRE|1|100"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦JAHR|1|80"

            ' LYRIC starts hidden (flag 0), as do HINZUAM and KOMMENTAR below.
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦LYRIC|0|200"

            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦BITRATE|1|80"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦BPM|1|80"

            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦TYP|1|80"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦GROESSE|1|100"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦ANZGEHOERT|1|80"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦ZULGEHOERT|1|100"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦HINZUAM|0|100"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦KOMMENTAR|0|150"

            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦KOMPONIST|1|200"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦DIRIGENT|1|200"
            CUsettings.WindowsMediaPlayer.SpaltenSet &= "¦ORCHESTER|1|200"
        End If

        ' ReDim Preserve fixes the array at exactly SpaltenAnzDefault elements and drops any extra
        ' saved entries. Element i then describes grid column i.
        Dim tmpSplit() As String = Split(CUsettings.WindowsMediaPlayer.SpaltenSet, "¦")
        ReDim Preserve tmpSplit(SpaltenAnzDefault - 1)
        Dim _doMove As Boolean = True
        Do While _doMove = True
            _doMove = False
            For i As Integer = 0 To UBound(tmpSplit)
                Dim tmpSplit2() As String = Split(tmpSplit(i), "|")
                ' Example: saved order A,B while the grid shows B,A. In pass 1 at i=0, A is moved
                ' to position 0; at i=1, B now matches and gets its width. Pass 2 finds both
                ' columns in place, applies A's settings and ends the loop.
                If Grid1.Cols(i).Name <> tmpSplit2(0) Then
                    Grid1.Cols(tmpSplit2(0).ToString).Move(i)
                    _doMove = True
                Else
                    ' Val reads the leading number of the width field and returns 0 when that
                    ' field is not numeric.
                    Grid1.Cols(i).Width = CInt(Val(tmpSplit2(2)))
                    ' Val gives 1 or 0, and multiplying by -1 gives -1 or 0, which CBool turns
                    ' into True or False. The same flag ticks the popup item btn_Spalten_ plus the
                    ' column name, so the menu matches the grid.
                    Grid1.Cols(i).Visible = CBool(-1 * Val(tmpSplit2(1)))
                    CType(btn_SpaltenPopup.SubItems("btn_Spalten_" & tmpSplit2(0)), ButtonItem).Checked = CBool(-1 * Val(tmpSplit2(1)))
                End If
            Next
        Loop
    End Sub

    ''' <summary>
    ''' Clearing the layout string makes MoveColsUserSetting rebuild the default layout the next
    ''' time it runs. Sorting goes back to ALBUM ascending before FillGrid refills the grid.
    ''' </summary>
    Private Sub btn_ResetSpaltenAnsicht_Click(sender As Object, e As EventArgs) Handles btn_ResetSpaltenAnsicht.Click
        CUsettings.WindowsMediaPlayer.SpaltenSet = ""

        CUsettings.WindowsMediaPlayer.SortCol = "ALBUM"
        CUsettings.WindowsMediaPlayer.SortDESC = False

        Call FillGrid()
    End Sub

    ''' <summary>
    ''' Runs after the panel has expanded or collapsed. On expand, it restores the saved width,
    ''' shows a copy of the info cover and refills the fields.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanged
        If e.NewExpandedValue = True Then
            ExpandablePanel_ID3Tag.Width = CUsettings.WindowsMediaPlayer.TaggerWidth
            Dim oldCover As Image = img_Tag_Cover.Image
            ' The tag cover gets its own clone, so disposing it later does not affect
            ' img_Info1_MedImage. The check on the next line keeps the old cover alive if it is
            ' the very image the info box still shows.
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
            If oldCover IsNot Nothing AndAlso oldCover IsNot img_Info1_MedImage.Image Then oldCover.Dispose()
            Call FillTagPanel()
        End If
        ' Ends the window that ExpandedChanging opened, so SizeChanged saves the width again from
        ' now on.
        isExCh = False
    End Sub

    Private Sub ExpandablePanel_ID3Tag_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanging
        ' And binds tighter than Or, so this reads (Panel_Tag_Uebernehmen visible And collapsing)
        ' Or istLoeschvorgang. Collapsing is blocked while that panel shows, and any change is
        ' blocked while istLoeschvorgang is set.
        If Panel_Tag_Uebernehmen.Visible = True And e.NewExpandedValue = False Or istLoeschvorgang Then
            e.Cancel = True
        Else
            ' Marks an expand or collapse in progress, so the size changes it causes do not
            ' overwrite TaggerWidth. This is skipped when the change is cancelled.
            isExCh = True
            If e.NewExpandedValue = True Then
                ' While expanded, the panel keeps a 260x160 minimum and the splitter is 6 px wide
                ' and usable. When collapsed, both shrink to nothing and a disabled 1 px line.
                ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(260, 160)
                ExpandableSplitter2.Width = 6
                ExpandableSplitter2.Enabled = True
            Else
                ExpandablePanel_ID3Tag.MinimumSize = New System.Drawing.Size(0, 0)
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False
            End If
        End If
    End Sub

    Private Sub ExpandablePanel_ID3Tag_SizeChanged(sender As Object, e As EventArgs) Handles ExpandablePanel_ID3Tag.SizeChanged
        ' Saves the width only after loading, not while closing or while filling the grid. It
        ' saves immediately, on every size change of the expanded panel made by the user.
        If LoadComplete = True And isOnClosing = False And isFillGrid = False Then
            If ExpandablePanel_ID3Tag.Expanded = True And isExCh = False Then
                CUsettings.WindowsMediaPlayer.TaggerWidth = ExpandablePanel_ID3Tag.Width
                WP.Save_CU_Settings("", False)
            End If
        End If
    End Sub

    Private Sub BubbleBar3_BubbleEnd(sender As Object, e As EventArgs) Handles BubbleBar3.BubbleEnd
        ' Clearing the text also makes the label transparent again through lbl_CVTT_TextChanged.
        lbl_CVTT.Text = ""
    End Sub

    Private Sub lbl_CVTT_TextChanged(sender As Object, e As EventArgs) Handles lbl_CVTT.TextChanged
        ' The label shows a background only while it holds text, and borrows that colour from
        ' frmMain.Panel_LoadIndikator.
        If lbl_CVTT.Text = "" Then
            lbl_CVTT.BackColor = Color.Transparent
        Else
            lbl_CVTT.BackColor = frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub

    Private Sub btn_Cover_Drucken_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Drucken.MouseEnter
        ' Each cover button shows its own LangTxt entry in lbl_CVTT while the mouse is over it.
        ' BubbleBar3_BubbleEnd clears it again.
        lbl_CVTT.Text = LangTxt(1941)
    End Sub

    Private Sub btn_Cover_Speichern_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Speichern.MouseEnter
        lbl_CVTT.Text = LangTxt(1942)
    End Sub

    Private Sub btn_Cover_Loeschen_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        lbl_CVTT.Text = LangTxt(1943)
    End Sub

    Private Sub btn_Cover_InetSuche_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        lbl_CVTT.Text = LangTxt(1944)
    End Sub

    Private Sub btn_Cover_AusDatei_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        lbl_CVTT.Text = LangTxt(1945)
    End Sub

    Private Sub btn_Cover_Scannen_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cover_Scannen.MouseEnter
        lbl_CVTT.Text = LangTxt(1946)
    End Sub


    ' Füllen des Tag Rec Feldes, z.Z. erm. zeilen markiert sind
    Private Sub FillTagPanel()
        ' Does nothing before loading is complete, and isChangingRow is not set in that case.
        ' Otherwise isChangingRow stays True for the whole fill, and the work branches on the
        ' number of selected rows.
        If Not LoadComplete Then Exit Sub
        isChangingRow = True
        Select Case Grid1.Rows.Selected.Count
            ' With nothing selected, the panel is collapsed, disabled and its splitter hidden.
            Case 0
                ExpandablePanel_ID3Tag.Expanded = False
                ExpandablePanel_ID3Tag.Enabled = False
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False

            Case 1
                ' A node row has no tags of its own, so it disables the panel like an empty
                ' selection. The fields are filled only while the panel is expanded.
                If Grid1.Rows(Grid1.Row).IsNode = False Then
                    If ExpandablePanel_ID3Tag.Expanded = True Then
                        Panel_EinzelTag.Visible = True
                        Panel_MehrfachTag.Visible = False
                        Panel_BildEdit.Enabled = True

                        txt_Tag_Album.Enabled = True
                        txt_Tag_Artist.Enabled = True

                        txt_Tag_Komponist.Enabled = True
                        txt_Tag_Dirigent.Enabled = True
                        txt_Tag_Orchester.Enabled = True

                        txt_Tag_Comment.Enabled = True
                        txt_Tag_Title.Enabled = True
                        cbo_Tag_Genre.Enabled = True
                        num_Tag_Jahr.Enabled = True
                        num_Tag_Track.Enabled = True

                        Dim aktRow As Integer = Grid1.Row ' Aktuell markierte Zeile
                        ' Row 0 is excluded, matching the multi-row loop, which starts at 1.
                        If aktRow > 0 And aktRow < Grid1.Rows.Count Then
                            txt_Tag_Album.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("ALBUM")))
                            ' The artist is read from the cell's user data instead of its
                            ' displayed data, here and in the multi-row loop.
                            txt_Tag_Artist.Text = CStr(Grid1.GetUserData(aktRow, getColNoFromName("INTERPRET")))
                            txt_Tag_Title.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("TITEL")))

                            txt_Tag_Komponist.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("KOMPONIST")))
                            txt_Tag_Dirigent.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("DIRIGENT")))
                            txt_Tag_Orchester.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("ORCHESTER")))

                            txt_Tag_Comment.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("KOMMENTAR")))
                            cbo_Tag_Genre.Text = CStr(Grid1.GetData(aktRow, getColNoFromName("GENRE")))

                            Dim _val As Double = Val(Grid1.GetData(aktRow, getColNoFromName("TRACK")))
                            ' Out-of-range values leave the field empty. A track of "" or "0"
                            ' gives Val 0 and so an empty field, while "7" gives 7. The year
                            ' accepts 1 to 2999.
                            If _val < 1 Or _val > 99 Then
                                num_Tag_Track.ValueObject = Nothing
                            Else
                                num_Tag_Track.Value = _val
                            End If
                            _val = Val(Grid1.GetData(aktRow, getColNoFromName("JAHR")))
                            If _val < 1 Or _val > 2999 Then
                                num_Tag_Jahr.ValueObject = Nothing
                            Else
                                num_Tag_Jahr.Value = _val
                            End If
                            ' Relies on BubbleBar3.Enabled as it was last set; this method sets it
                            ' only in the multi-row branch. The cover picture also needs the panel
                            ' to be at least 575 px tall.
                            If BubbleBar3.Enabled = True Then
                                img_Tag_Cover.Visible = If(ExpandablePanel_ID3Tag.Height >= 575, True, False)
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
                    ExpandablePanel_ID3Tag.Enabled = False
                    ExpandableSplitter2.Width = 1
                    ExpandableSplitter2.Enabled = False
                End If

            ' With several rows, the multi-edit panel replaces the single-row one. Printing the
            ' cover is disabled, and the internet search depends on the connection state.
            Case Is > 1
                ProgressBar1.Text = ""
                ProgressBar1.Value = 0
                ProgressBar1.Visible = False

                If ExpandablePanel_ID3Tag.Expanded = True Then
                    Panel_EinzelTag.Visible = False
                    Panel_MehrfachTag.Visible = True
                    Panel_BildEdit.Enabled = True

                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = True
                    btn_Cover_Loeschen.Enabled = True
                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True

                    ' Every checkbox starts unticked and every field disabled. A field becomes
                    ' editable only when its checkbox is ticked.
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


                    txt_Tag_Album.Text = ""
                    txt_Tag_Artist.Text = ""
                    txt_Tag_Comment.Text = ""
                    txt_Tag_Title.Text = ""
                    cbo_Tag_Genre.Text = ""
                    txt_Tag_Komponist.Text = ""
                    txt_Tag_Dirigent.Text = ""
                    txt_Tag_Orchester.Text = ""

                    num_Tag_Jahr.ValueObject = Nothing
                    num_Tag_Track.ValueObject = Nothing
                    img_Tag_Cover.Image = My.Resources.Blank_16
                    ' Each list collects the distinct values of one field across the selected
                    ' rows. A field is prefilled only when its list ends with exactly one entry.
                    Dim helplist1 As New ArrayList ' ALBUM
                    Dim helplist2 As New ArrayList ' INTERPRET
                    Dim helplist3 As New ArrayList ' COMMENT
                    Dim helplist4 As New ArrayList ' GENRE
                    Dim helplist5 As New ArrayList ' TITEL
                    Dim helplist6 As New ArrayList ' TRACK
                    Dim helplist7 As New ArrayList ' JAHR

                    Dim helplist8 As New ArrayList ' KOMPONIST
                    Dim helplist9 As New ArrayList ' DIRIGENT
                    Dim helplist10 As New ArrayList ' ORCHESTER

                    Dim colAlbum As Integer = getColNoFromName("ALBUM")
                    Dim colInterpret As Integer = getColNoFromName("INTERPRET")
                    Dim colTitel As Integer = getColNoFromName("TITEL")
                    Dim colComment As Integer = getColNoFromName("KOMMENTAR")
                    Dim colKomponist As Integer = getColNoFromName("KOMPONIST")
                    Dim colDirigent As Integer = getColNoFromName("DIRIGENT")
                    Dim colOrchester As Integer = getColNoFromName("ORCHESTER")
                    Dim colGenre As Integer = getColNoFromName("GENRE")
                    Dim colTrack As Integer = getColNoFromName("TRACK")
                    Dim colJahr As Integer = getColNoFromName("JAHR")
                    Dim tmpStr As String
                    Dim colTyp As Integer = getColNoFromName("TYP")

                    Dim _canToCover As Boolean = False
                    With Grid1
                        ' BeginUpdate and EndUpdate wrap the scan of all rows, and only selected
                        ' rows are read.
                        .BeginUpdate()
                        For i As Integer = 1 To .Rows.Count - 1
                            If .Rows(i).Selected = True Then
                                tmpStr = ""
                                tmpStr = CStr(.GetData(i, colAlbum))
                                If Not helplist1.Contains(tmpStr) Then helplist1.Add(tmpStr)
                                tmpStr = CStr(.GetUserData(i, colInterpret))
                                If Not helplist2.Contains(tmpStr) Then helplist2.Add(tmpStr)
                                tmpStr = CStr(.GetData(i, colTitel))
                                If Not helplist5.Contains(tmpStr) Then helplist5.Add(tmpStr)
                                tmpStr = CStr(.GetData(i, colComment))
                                If Not helplist3.Contains(tmpStr) Then helplist3.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colGenre))
                                If Not helplist4.Contains(tmpStr) Then helplist4.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colTrack))
                                If Not helplist6.Contains(tmpStr) Then helplist6.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colJahr))
                                If Not helplist7.Contains(tmpStr) Then helplist7.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colKomponist))
                                If Not helplist8.Contains(tmpStr) Then helplist8.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colDirigent))
                                If Not helplist9.Contains(tmpStr) Then helplist9.Add(tmpStr)

                                tmpStr = CStr(.GetData(i, colOrchester))
                                If Not helplist10.Contains(tmpStr) Then helplist10.Add(tmpStr)

                                'COVER
                                tmpStr = CStr(.GetData(i, colTyp))
                                ' The cover can be edited if any selected row has one of these
                                ' types. The match is exact and case-sensitive, so "MP3" does not
                                ' count.
                                Select Case tmpStr
                                    Case "mp3", "wma", "mp4", "m4a"
                                        _canToCover = True
                                End Select

                            End If
                        Next
                        BubbleBar3.Enabled = _canToCover
                        lbl_CVTT.Visible = _canToCover
                        img_Tag_Cover.Visible = If(_canToCover = True And ExpandablePanel_ID3Tag.Height >= 575, True, False)
                        lbl_Info_KeinBildMoeglich.Visible = If(_canToCover = False, True, False)
                        .EndUpdate()
                    End With

                    ' Example: albums "X","X","X" leave helplist1 as ["X"], so "X" is shown.
                    ' Albums "X","Y" give a count of 2, so the field stays empty.
                    If helplist1.Count = 1 Then txt_Tag_Album.Text = CStr(helplist1(0))
                    If helplist2.Count = 1 Then txt_Tag_Artist.Text = CStr(helplist2(0))
                    If helplist5.Count = 1 Then txt_Tag_Title.Text = CStr(helplist5(0))
                    If helplist3.Count = 1 Then txt_Tag_Comment.Text = CStr(helplist3(0))


                    If helplist8.Count = 1 Then txt_Tag_Komponist.Text = CStr(helplist8(0))
                    If helplist9.Count = 1 Then txt_Tag_Dirigent.Text = CStr(helplist9(0))
                    If helplist10.Count = 1 Then txt_Tag_Orchester.Text = CStr(helplist10(0))


                    If helplist4.Count = 1 Then cbo_Tag_Genre.Text = CStr(helplist4(0))

                    If helplist6.Count = 1 Then
                        ' Any exception from setting the value is swallowed and leaves the field
                        ' empty.
                        Try
                            num_Tag_Track.Value = Val(helplist6(0))
                        Catch ex As Exception
                        End Try
                    End If
                    If helplist7.Count = 1 Then
                        Try
                            num_Tag_Jahr.Value = Val(helplist7(0))
                        Catch ex As Exception
                        End Try
                    End If

                    ' Each Tag stores the value shown once loading is finished.
                    txt_Tag_Album.Tag = txt_Tag_Album.Text
                    txt_Tag_Artist.Tag = txt_Tag_Artist.Text
                    txt_Tag_Title.Tag = txt_Tag_Title.Text
                    cbo_Tag_Genre.Tag = cbo_Tag_Genre.Text

                    txt_Tag_Komponist.Tag = txt_Tag_Komponist.Text
                    txt_Tag_Dirigent.Tag = txt_Tag_Dirigent.Text
                    txt_Tag_Orchester.Tag = txt_Tag_Orchester.Text

                    txt_Tag_Comment.Tag = txt_Tag_Comment.Text
                    ' Track and year are stored as whole-number text through the format
                    ' "########0", so 7 becomes "7". An empty field is stored as "".
                    num_Tag_Track.Tag = ""
                    If num_Tag_Track.ValueObject IsNot Nothing Then num_Tag_Track.Tag = Format(num_Tag_Track.Value, "########0")
                    num_Tag_Jahr.Tag = ""
                    If num_Tag_Jahr.ValueObject IsNot Nothing Then num_Tag_Jahr.Tag = Format(num_Tag_Jahr.Value, "########0")
                End If
        End Select
        ' Reset on every path that got past the LoadComplete check.
        isChangingRow = False
    End Sub

    ''' <summary>
    ''' This handler and the five below it tie each field's Enabled state to its checkbox, so a
    ''' field is editable only while its box is ticked.
    ''' </summary>
    Private Sub chk_Tag_Album_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Album.CheckedChanged
        txt_Tag_Album.Enabled = chk_Tag_Album.Checked
    End Sub

    Private Sub chk_Tag_Artist_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Artist.CheckedChanged
        txt_Tag_Artist.Enabled = chk_Tag_Artist.Checked
    End Sub

    Private Sub chk_Tag_Title_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Title.CheckedChanged
        txt_Tag_Title.Enabled = chk_Tag_Title.Checked
    End Sub

    Private Sub chk_Tag_Genre_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Genre.CheckedChanged
        cbo_Tag_Genre.Enabled = chk_Tag_Genre.Checked
    End Sub

    Private Sub chk_Tag_Track_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Track.CheckedChanged
        num_Tag_Track.Enabled = chk_Tag_Track.Checked
    End Sub

    Private Sub chk_Tag_Jahr_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tag_Jahr.CheckedChanged
        num_Tag_Jahr.Enabled = chk_Tag_Jahr.Checked
    End Sub

End Class
