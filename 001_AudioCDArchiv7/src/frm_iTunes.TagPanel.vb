' Handles events for Grid1 and for the expandable tag panel beside it, and fills that panel from
' the grid's selected rows. Selection events in the grid reach GridSelectionChange only while the
' shared flags ignoreGridSelChange and isFillGrid are both False. Expanding the panel restores its
' saved width, copies the current cover image and calls FillTagPanel. With one data row selected,
' FillTagPanel shows that row's values in editable fields. With several rows selected, each field
' is disabled behind a checkbox and is prefilled only where every selected row holds the same
' value. The flag isExCh is set while the panel is expanding or collapsing, so that SizeChanged
' does not save the width during the toggle.
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports AudioDBAccess
Imports C1.C1Pdf
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.GB_Helper
Imports System.Net.Mime.MediaTypeNames

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the LYRIC and KOMMENTAR button columns react; clicks in other columns fall through the
    ''' Select. The text is handed to frm_BigTextEdit through the shared BigTextEditText field,
    ''' which is set before the dialog opens and read back after it closes with OK.
    ''' </summary>
    Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick

        Dim GridColName As String = Grid1.Cols.Item(e.Col).Name

        Select Case GridColName
            Case "LYRIC"
                Dim dlg As Form

                BigTextEditText = CStr(Grid1.GetData(e.Row, e.Col))
                dlg = New frm_BigTextEdit
                If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ' On OK the edited text goes back into the cell and the row is selected again.
                    ' Aenderungen_Uebernehmen is then called with the matching ZuAendern value and
                    ' 0. The Lyric case also copies the text into txt_Lyric.
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True
                    txt_Lyric.Text = BigTextEditText
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                End If
                ' The dialog is disposed whether or not the user pressed OK, and any exception
                ' from Dispose is ignored.
                Try
                    dlg.Dispose()
                Catch ex As Exception
                End Try
            Case "KOMMENTAR"
                Dim dlg As Form

                BigTextEditText = CStr(Grid1.GetData(e.Row, e.Col))
                dlg = New frm_BigTextEdit
                If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True
                    Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
                End If
                Try
                    dlg.Dispose()
                Catch ex As Exception
                End Try
        End Select

    End Sub

    ''' <summary>
    ''' A right click on header row 0 opens the column popup. In data rows the WERTUNG column opens
    ''' mnu_TitelWert on a left click and mnu_Titelliste on a right click, and every other column
    ''' opens mnu_Titelliste on a right click. Any exception, such as one from the column lookup, is
    ''' swallowed.
    ''' </summary>
    Private Sub Grid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        Try
            If Grid1.MouseRow = 0 Then
                If e.Button = MouseButtons.Right Then
                    btn_SpaltenPopup.Popup(Control.MousePosition)
                End If
            Else
                If Grid1.Cols.Item(Grid1.MouseCol).Name = "WERTUNG" Then
                    If e.Button = MouseButtons.Left Then
                        mnu_TitelWert.Popup(Control.MousePosition)
                    ElseIf e.Button = MouseButtons.Right Then
                        mnu_Titelliste.Popup(Control.MousePosition)
                    End If
                ElseIf e.Button = MouseButtons.Right Then
                    mnu_Titelliste.Popup(Control.MousePosition)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' SelChange and RowColChange share the same guard, so either event alone can trigger
    ''' GridSelectionChange. The guard suppresses it while the grid is being filled or the selection
    ''' is changed from code.
    ''' </summary>
    Private Sub Grid1_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.SelChange
        If ignoreGridSelChange = False And isFillGrid = False Then GridSelectionChange()
    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.RowColChange
        If ignoreGridSelChange = False And isFillGrid = False Then GridSelectionChange()
    End Sub

    ''' <summary>
    ''' Only an expand does work here: it restores the saved width, shows a clone of the info image
    ''' as the tag cover and refills the panel. A collapse only clears isExCh.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanged

        If e.NewExpandedValue = True Then
            ' isExCh is still True here because ExpandedChanging set it. That keeps SizeChanged
            ' from saving the width assigned on this line.
            ExpandablePanel_ID3Tag.Width = CUsettings.iTunes.TaggerWidth
            Dim oldCover As System.Drawing.Image = img_Tag_Cover.Image
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
            ' The previous cover is disposed after the new clone is assigned, but never when it is
            ' the same object as the info image, which is still in use.
            If oldCover IsNot Nothing AndAlso oldCover IsNot img_Info1_MedImage.Image Then oldCover.Dispose()
            FillTagPanel()
        End If
        ' isExCh is cleared for both expand and collapse, which ends the suppression of width
        ' saving in SizeChanged.
        isExCh = False

    End Sub

    ''' <summary>
    ''' A collapse is refused while Panel_Tag_Uebernehmen is visible, and any toggle is refused
    ''' while istLoeschvorgang is True. An accepted toggle sets isExCh and resizes the panel and
    ''' splitter ahead of the change.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanging

        If (Panel_Tag_Uebernehmen.Visible = True And e.NewExpandedValue = False) Or istLoeschvorgang = True Then
            e.Cancel = True
        Else
            isExCh = True
            If e.NewExpandedValue Then
                ' When expanded, the panel has a minimum size of 260x160 and a 6-pixel splitter
                ' that the user can drag. When collapsed, the minimum size drops to 0 and the
                ' splitter becomes a disabled 1-pixel line.
                ExpandablePanel_ID3Tag.MinimumSize = New Size(260, 160)
                ExpandableSplitter2.Width = 6
                ExpandableSplitter2.Enabled = True
            Else
                ExpandablePanel_ID3Tag.MinimumSize = New Size(0, 0)
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' The width is saved to the user settings on every resize, but only when the form has finished
    ''' loading, is not closing, is not filling the grid, and the panel is expanded and not
    ''' toggling. For example, a user drag from 300 to 340 pixels saves 340, while the width
    ''' restored in ExpandedChanged is not saved.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ID3Tag.SizeChanged
        If LoadComplete = True And isOnClosing = False And isFillGrid = False Then
            If ExpandablePanel_ID3Tag.Expanded = True And isExCh = False Then
                CUsettings.iTunes.TaggerWidth = ExpandablePanel_ID3Tag.Width
                WP.Save_CU_Settings("", False)
            End If
        End If

    End Sub

    Private Sub BubbleBar3_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.BubbleEnd
        lbl_CVTT.Text = ""
    End Sub

    ''' <summary>
    ''' The label has a background only while it shows text, and that background takes the color of
    ''' frmMain's load indicator panel. BubbleBar3_BubbleEnd clears the text, which makes the
    ''' background transparent again.
    ''' </summary>
    Private Sub lbl_CVTT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_CVTT.TextChanged
        If lbl_CVTT.Text = "" Then
            lbl_CVTT.BackColor = Color.Transparent
        Else
            lbl_CVTT.BackColor = frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Each cover button shows its own LangTxt entry in lbl_CVTT while the pointer is over the
    ''' bubble bar.
    ''' </summary>
    Private Sub btn_Cover_Drucken_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Drucken.MouseEnter
        lbl_CVTT.Text = LangTxt(1941)
    End Sub

    Private Sub btn_Cover_Speichern_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Speichern.MouseEnter
        lbl_CVTT.Text = LangTxt(1942)
    End Sub

    Private Sub btn_Cover_Loeschen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        lbl_CVTT.Text = LangTxt(1943)
    End Sub

    Private Sub btn_Cover_InetSuche_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        lbl_CVTT.Text = LangTxt(1944)
    End Sub

    Private Sub btn_Cover_AusDatei_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        lbl_CVTT.Text = LangTxt(1945)
    End Sub

    Private Sub btn_Cover_Scannen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Scannen.MouseEnter
        lbl_CVTT.Text = LangTxt(1946)
    End Sub

    ''' <summary>
    ''' Fills the tag panel according to how many grid rows are selected. isChangingRow is True for
    ''' the whole run, but the early exit before load completes never sets it.
    ''' </summary>
    Private Sub FillTagPanel()

        If LoadComplete = False Then Exit Sub
        Dim Dauer As Double
        Dim rowNo As Integer
        Dim i As Integer

        isChangingRow = True

        Select Case Grid1.Rows.Selected.Count

            ' With nothing selected, the panel is collapsed and disabled and the splitter is
            ' shrunk to a disabled 1-pixel line.
            Case 0
                ExpandablePanel_ID3Tag.Expanded = False
                ExpandablePanel_ID3Tag.Enabled = False
                ExpandableSplitter2.Width = 1
                ExpandableSplitter2.Enabled = False

            Case 1
                ' A single selection is shown only for a data row. A node row collapses and
                ' disables the panel, just like an empty selection. Fields are filled only while
                ' the panel is expanded; otherwise ExpandedChanged calls this method again after
                ' the next expand.
                If Not Grid1.Rows(Grid1.Row).IsNode Then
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

                        rowNo = Grid1.Row
                        ' rowNo must be above 0, the header row, and inside the grid. Otherwise
                        ' the fields keep their previous contents.
                        If rowNo > 0 And rowNo < Grid1.Rows.Count Then
                            txt_Tag_Album.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("ALBUM")))
                            ' The artist comes from the cell's user data rather than its displayed
                            ' value. The multi-row branch reads it the same way.
                            txt_Tag_Artist.Text = CStr(Grid1.GetUserData(rowNo, getColNoFromName("INTERPRET")))
                            txt_Tag_Title.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("TITEL")))
                            txt_Tag_Komponist.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("KOMPONIST")))
                            txt_Tag_Dirigent.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("DIRIGENT")))
                            txt_Tag_Orchester.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("ORCHESTER")))
                            txt_Tag_Comment.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("KOMMENTAR")))
                            cbo_Tag_Genre.Text = CStr(Grid1.GetData(rowNo, getColNoFromName("GENRE")))
                            ' Val turns the cell into a number, and only tracks 1 to 99 are shown.
                            ' For example, "7" shows 7, while an empty cell or "0" gives 0 and
                            ' leaves the field blank.
                            Dauer = Val(Grid1.GetData(rowNo, getColNoFromName("TRACK")))
                            If Dauer < 1 Or Dauer > 99 Then
                                num_Tag_Track.ValueObject = Nothing
                            Else
                                num_Tag_Track.Value = Dauer
                            End If
                            ' Years follow the same rule within 1 to 2999. For example, "1998"
                            ' shows 1998 and an empty cell leaves the field blank.
                            Dauer = Val(Grid1.GetData(rowNo, getColNoFromName("JAHR")))
                            If Dauer < 1 Or Dauer > 2999 Then
                                num_Tag_Jahr.ValueObject = Nothing
                            Else
                                num_Tag_Jahr.Value = Dauer
                            End If
                            ' In this branch BubbleBar3.Enabled is read, not set, so it keeps
                            ' whatever state it already had, for example from an earlier multi-row
                            ' fill. The cover appears only if the panel is at least 575 pixels
                            ' tall, so a height of 560 hides it.
                            If BubbleBar3.Enabled = True Then
                                img_Tag_Cover.Visible = ExpandablePanel_ID3Tag.Height >= 575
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

            ' Any selection of two or more rows lands here, and the progress bar is reset and
            ' hidden first. Internet cover search additionally needs isConnected_To_Internet.
            Case Else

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

                    ' Unchecking each box also fires its CheckedChanged handler, which disables
                    ' the matching editor. The explicit disabling that follows gives the same
                    ' result even for boxes that were already unchecked.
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

                    ' The cover shows the Blank_16 resource as a placeholder until an image is
                    ' chosen for the selection.
                    img_Tag_Cover.Image = Global.AudioCDArchiv7.My.Resources.Resources.Blank_16

                    ' Each list collects the distinct values of one column across the selected
                    ' rows. Contains does the de-duplication, so each row costs a linear scan per
                    ' column.
                    Dim TextList2 As New ArrayList
                    Dim TextList3 As New ArrayList
                    Dim TitleList As New ArrayList
                    Dim CommentList As New ArrayList
                    Dim GenreList As New ArrayList
                    Dim TrackList As New ArrayList
                    Dim JahrList As New ArrayList
                    Dim KomponistList As New ArrayList
                    Dim DirigentList As New ArrayList
                    Dim OrchesterList As New ArrayList

                    Dim col_Album As Integer = getColNoFromName("ALBUM")
                    Dim col_Inter As Integer = getColNoFromName("INTERPRET")
                    Dim col_Title As Integer = getColNoFromName("TITEL")
                    Dim col_Comment As Integer = getColNoFromName("KOMMENTAR")
                    Dim col_Komponist As Integer = getColNoFromName("KOMPONIST")
                    Dim col_Dirigent As Integer = getColNoFromName("DIRIGENT")
                    Dim col_Orchester As Integer = getColNoFromName("ORCHESTER")
                    Dim col_Genre As Integer = getColNoFromName("GENRE")
                    Dim col_Track As Integer = getColNoFromName("TRACK")
                    Dim col_Jahr As Integer = getColNoFromName("JAHR")
                    Dim col_Typ As Integer = getColNoFromName("TYP")

                    ' i_RowTyp becomes True if at least one selected row has type mp3, wma, mp4 or
                    ' m4a. For example, one mp3 row among rows of other types is enough to enable
                    ' cover editing for the whole selection.
                    Dim i_RowTyp As Boolean
                    Dim I_Text As String
                    Dim Fehlercode1 As Exception
                    Dim Fehlercode2 As Exception

                    With Grid1
                        ' BeginUpdate suspends grid repainting while the rows are scanned, and the
                        ' matching EndUpdate comes after the cover controls have been set.
                        .BeginUpdate()

                        i_RowTyp = False

                        For i = 1 To .Rows.Count - 1
                            If .Rows(i).Selected Then

                                I_Text = ""
                                I_Text = CStr(.GetData(i, col_Album))
                                If TextList2.Contains(I_Text) = False Then TextList2.Add(I_Text)
                                I_Text = CStr(.GetUserData(i, col_Inter))
                                If TextList3.Contains(I_Text) = False Then TextList3.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Title))
                                If TitleList.Contains(I_Text) = False Then TitleList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Comment))
                                If CommentList.Contains(I_Text) = False Then CommentList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Genre))
                                If GenreList.Contains(I_Text) = False Then GenreList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Track))
                                If TrackList.Contains(I_Text) = False Then TrackList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Jahr))
                                If JahrList.Contains(I_Text) = False Then JahrList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Komponist))
                                If KomponistList.Contains(I_Text) = False Then KomponistList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Dirigent))
                                If DirigentList.Contains(I_Text) = False Then DirigentList.Add(I_Text)
                                I_Text = CStr(.GetData(i, col_Orchester))
                                If OrchesterList.Contains(I_Text) = False Then OrchesterList.Add(I_Text)

                                I_Text = CStr(.GetData(i, col_Typ))
                                Select Case I_Text
                                    Case "mp3", "wma", "mp4", "m4a"
                                        i_RowTyp = True
                                End Select

                            End If
                        Next

                        BubbleBar3.Enabled = i_RowTyp
                        lbl_CVTT.Visible = i_RowTyp
                        img_Tag_Cover.Visible = i_RowTyp And (ExpandablePanel_ID3Tag.Height >= 575)
                        lbl_Info_KeinBildMoeglich.Visible = Not i_RowTyp

                        .EndUpdate()
                    End With

                    ' A field is prefilled only when exactly one distinct value was found. For
                    ' example, albums "A", "A", "A" show "A", while "A", "B" leave the field
                    ' empty.
                    If TextList2.Count = 1 Then
                        txt_Tag_Album.Text = CStr(TextList2(0))
                    End If
                    If TextList3.Count = 1 Then
                        txt_Tag_Artist.Text = CStr(TextList3(0))
                    End If
                    If TitleList.Count = 1 Then
                        txt_Tag_Title.Text = CStr(TitleList(0))
                    End If
                    If CommentList.Count = 1 Then
                        txt_Tag_Comment.Text = CStr(CommentList(0))
                    End If
                    If KomponistList.Count = 1 Then
                        txt_Tag_Komponist.Text = CStr(KomponistList(0))
                    End If
                    If DirigentList.Count = 1 Then
                        txt_Tag_Dirigent.Text = CStr(DirigentList(0))
                    End If
                    If OrchesterList.Count = 1 Then
                        txt_Tag_Orchester.Text = CStr(OrchesterList(0))
                    End If
                    If GenreList.Count = 1 Then
                        cbo_Tag_Genre.Text = CStr(GenreList(0))
                    End If
                    ' Unlike the single-row branch, no 1 to 99 range check is applied here. Any
                    ' exception from assigning the value is ignored and the field stays empty.
                    ' Year is handled the same way.
                    If TrackList.Count = 1 Then
                        Try
                            num_Tag_Track.Value = Val(TrackList(0))
                        Catch Fehlercode1
                        End Try
                    End If
                    If JahrList.Count = 1 Then
                        Try
                            num_Tag_Jahr.Value = Val(JahrList(0))
                        Catch Fehlercode2
                        End Try
                    End If

                    ' Each control's Tag keeps the value shown at fill time. The single-row branch
                    ' does not set these Tags.
                    txt_Tag_Album.Tag = txt_Tag_Album.Text
                    txt_Tag_Artist.Tag = txt_Tag_Artist.Text
                    txt_Tag_Title.Tag = txt_Tag_Title.Text
                    cbo_Tag_Genre.Tag = cbo_Tag_Genre.Text
                    txt_Tag_Komponist.Tag = txt_Tag_Komponist.Text
                    txt_Tag_Dirigent.Tag = txt_Tag_Dirigent.Text
                    txt_Tag_Orchester.Tag = txt_Tag_Orchester.Text
                    txt_Tag_Comment.Tag = txt_Tag_Comment.Text
                    num_Tag_Track.Tag = ""
                    ' Numeric Tags hold whole-number text without separators, or "" when the field
                    ' is empty. For example, a track value of 7 becomes "7".
                    If num_Tag_Track.ValueObject IsNot Nothing Then num_Tag_Track.Tag = Format(num_Tag_Track.Value, "########0")
                    num_Tag_Jahr.Tag = ""
                    If num_Tag_Jahr.ValueObject IsNot Nothing Then num_Tag_Jahr.Tag = Format(num_Tag_Jahr.Value, "########0")

                End If

        End Select

        ' Row 0 is the header, so a count of 1 or less means the grid has no data rows. Loading
        ' missing lyrics also needs an internet connection.
        If Grid1.Rows.Count <= 1 Then
            btn_AlleFehlendenLyricsLaden.Enabled = False
            btn_FehlendeBPM.Enabled = False
            btn_Sel_All.Enabled = False
        Else
            btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
            btn_FehlendeBPM.Enabled = True
            btn_Sel_All.Enabled = True
        End If

        isChangingRow = False

    End Sub

    ''' <summary>
    ''' Each checkbox enables only its own editor. Because FillTagPanel clears every box, all
    ''' editors start disabled after a multi-row fill.
    ''' </summary>
    Private Sub chk_Tag_Album_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Album.CheckedChanged
        txt_Tag_Album.Enabled = chk_Tag_Album.Checked
    End Sub

    Private Sub chk_Tag_Artist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Artist.CheckedChanged
        txt_Tag_Artist.Enabled = chk_Tag_Artist.Checked
    End Sub


    Private Sub chk_Tag_Title_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Title.CheckedChanged
        txt_Tag_Title.Enabled = chk_Tag_Title.Checked
    End Sub

    Private Sub chk_Tag_Genre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Genre.CheckedChanged
        cbo_Tag_Genre.Enabled = chk_Tag_Genre.Checked
    End Sub

    Private Sub chk_Tag_Track_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Track.CheckedChanged
        num_Tag_Track.Enabled = chk_Tag_Track.Checked
    End Sub

    Private Sub chk_Tag_Jahr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Jahr.CheckedChanged
        num_Tag_Jahr.Enabled = chk_Tag_Jahr.Checked
    End Sub

    Private Sub chk_Tag_Komponist_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Komponist.CheckedChanged
        txt_Tag_Komponist.Enabled = chk_Tag_Komponist.Checked
    End Sub

    Private Sub chk_Tag_Dirigent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Dirigent.CheckedChanged
        txt_Tag_Dirigent.Enabled = chk_Tag_Dirigent.Checked
    End Sub

    Private Sub chk_Tag_Orchester_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Orchester.CheckedChanged
        txt_Tag_Orchester.Enabled = chk_Tag_Orchester.Checked
    End Sub

    Private Sub chk_Tag_Comment_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Tag_Comment.CheckedChanged
        txt_Tag_Comment.Enabled = chk_Tag_Comment.Checked
    End Sub

End Class
