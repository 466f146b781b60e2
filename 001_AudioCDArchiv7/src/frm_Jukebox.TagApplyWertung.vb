' Handles the right-hand tag panel and several related panels of the jukebox form, always working
' on whichever grid isGrid2selected picks (Grid2 if set, otherwise Grid1). Cancelling restores
' each edit field from the value held in its Tag property. Applying writes the ticked fields into
' every selected row and then hands the grid to Aenderungen_Uebernehmen, and the rating menu items
' all funnel into SetzeWertung, which does the same with a rating. The expand and resize handlers
' of the filter and title-list panels set a flag in the Changing event and clear it in the Changed
' event, so sizes that pass by during the expand or collapse are not saved as the user's widths.
' MarkiertCoverbilderLoeschen stops playback, removes entries from three parallel coverflow lists
' and deletes the cover files for one or many selected rows.
Imports System.Threading
Imports System.IO 'Für My.Computer...
Imports WMPLib

Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Media
Imports System.Web
Imports System.Web.Mail
Imports Microsoft.Win32

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Layout
Imports DevComponents.Editors

Imports AudioDjStudio

Imports GEMA_Listen_Lesen_und_Schreiben

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel depends on each edit control's Tag holding the value that was loaded for the title,
    ''' so copying Tag back into Text throws away whatever the user typed.
    ''' </summary>
    Private Sub btn_Tag_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Abbrechen.Click
        'Alle im Tag-Panel rechts erfassten Änderungen ignorieren
        'indem die Werte wieder aus der Liste der Audiotitel übernommen werden...
        txt_Tag_Album.Text = txt_Tag_Album.Tag
        txt_Tag_Artist.Text = txt_Tag_Artist.Tag
        txt_Tag_Title.Text = txt_Tag_Title.Tag
        cbo_Tag_Genre.Text = cbo_Tag_Genre.Tag
        txt_Tag_Komponist.Text = txt_Tag_Komponist.Tag
        txt_Tag_Dirigent.Text = txt_Tag_Dirigent.Tag
        txt_Tag_Orchester.Text = txt_Tag_Orchester.Tag
        txt_Tag_Comment.Text = txt_Tag_Comment.Tag
        ' An empty Tag means the track had no number, so ValueObject is set to Nothing and the
        ' input shows as empty rather than 0. Otherwise Val turns text such as "7" into 7, and
        ' text that is not a number becomes 0.
        If num_Tag_Track.Tag = "" Then
            num_Tag_Track.ValueObject = Nothing
        Else
            num_Tag_Track.Value = Val(num_Tag_Track.Tag)
        End If
        If num_Tag_Jahr.Tag = "" Then
            num_Tag_Jahr.ValueObject = Nothing
        Else
            num_Tag_Jahr.Value = Val(num_Tag_Jahr.Tag)
        End If
        ' Unticking every box means a later apply writes no field until the user ticks it again.
        chk_Tag_Album.Checked = False
        chk_Tag_Artist.Checked = False
        chk_Tag_Title.Checked = False
        chk_Tag_Genre.Checked = False
        chk_Tag_Track.Checked = False
        chk_Tag_Jahr.Checked = False
        chk_Tag_Komponist.Checked = False
        chk_Tag_Dirigent.Checked = False
        chk_Tag_Orchester.Checked = False
        chk_Tag_Comment.Checked = False
        '---
        Panel_Tag_Uebernehmen.Visible = False
        'Oberfläche aktivieren...
        Panel_Top.Enabled = True
        ' The surrounding panels, the grid and the main form's ribbon and bar are enabled
        ' together, so the user can navigate again once the panel is hidden.
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        frmMain.RibbonControlMain.Enabled = True
        frmMain.Bar1.Enabled = True
    End Sub

    ''' <summary> Ändert die Daten oder Metadaten des Titels oder Albums gemäß den Einstellungen im Panel "Mehrere Datenfelder gleichzeitig ändern" </summary>
    Private Sub btn_Tag_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Apply.Click
        ' Hiding both buttons and disabling the input panels prevents a second apply or a cancel
        ' while rows are being changed. DoEvents lets the progress bar paint before the loop below
        ' runs on the UI thread.
        btn_Tag_Abbrechen.Visible = False
        btn_Tag_Apply.Visible = False
        ProgressBar1.Text = LangTxt(1955) '"Änderungen werden übernommen ... bitte warten!"
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Panel_MehrfachTag.Enabled = False
        Panel3.Enabled = False
        ProgressBar1.RecalcLayout()
        My.Application.DoEvents()

        Grid1.BeginUpdate()

        Dim colNo_Album, colNo_Artist, colNo_Comment, colNo_Genre As Integer
        Dim colNo_Title, colNo_Track, colNo_Year, colNo_Komponist, colNo_Dirigent, colNo_Orchester As Integer
        ' Columns are looked up by field name in the grid chosen by isGrid2selected, so the loop
        ' does not depend on column order. The same flag selects temp_FlexGrid below.
        colNo_Album = getColNoFromName("ALBUM", isGrid2selected)
        colNo_Artist = getColNoFromName("INTERPRET", isGrid2selected)
        colNo_Comment = getColNoFromName("KOMMENTAR", isGrid2selected)
        colNo_Genre = getColNoFromName("GENRE", isGrid2selected)
        colNo_Title = getColNoFromName("TITEL", isGrid2selected)
        colNo_Track = getColNoFromName("TRACK", isGrid2selected)
        colNo_Year = getColNoFromName("JAHR", isGrid2selected)
        colNo_Komponist = getColNoFromName("KOMPONIST", isGrid2selected)
        colNo_Dirigent = getColNoFromName("DIRIGENT", isGrid2selected)
        colNo_Orchester = getColNoFromName("ORCHESTER", isGrid2selected)
        Dim temp_FlexGrid As C1FlexGrid = Grid1
        If isGrid2selected Then
            temp_FlexGrid = Grid2
        End If

        Dim row As Integer
        ' The loop starts at 1, which skips the header row. Only selected rows change, and only
        ' fields whose box is ticked are written. For example, ticking just the album box with
        ' five titles selected gives all five the same album and leaves their titles as they were.
        ' Once the loop ends, the grid is passed to Aenderungen_Uebernehmen with ZuAendern.Album.
        For row = 1 To (temp_FlexGrid.Rows.Count - 1)
            If temp_FlexGrid.Rows.Item(row).Selected Then
                If chk_Tag_Album.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Album, txt_Tag_Album.Text)
                End If
                If chk_Tag_Artist.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Artist, txt_Tag_Artist.Text)
                    ' Artist is the only field that is stored as both the cell's display data and
                    ' its user data. The other fields only change the display data.
                    temp_FlexGrid.SetUserData(row, colNo_Artist, txt_Tag_Artist.Text)
                End If
                If chk_Tag_Title.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Title, txt_Tag_Title.Text)
                End If
                If chk_Tag_Genre.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Genre, cbo_Tag_Genre.Text)
                End If
                If chk_Tag_Komponist.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Komponist, txt_Tag_Komponist.Text)
                End If
                If chk_Tag_Dirigent.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Dirigent, txt_Tag_Dirigent.Text)
                End If
                If chk_Tag_Orchester.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Orchester, txt_Tag_Orchester.Text)
                End If
                If chk_Tag_Comment.Checked Then
                    temp_FlexGrid.SetData(row, colNo_Comment, txt_Tag_Comment.Text)
                End If
                If chk_Tag_Track.Checked Then
                    ' A cleared number input (ValueObject is Nothing) writes an empty string, not
                    ' "0". Format "##0" turns 7 into "7" with no leading zeros, and "###0" below
                    ' turns 1999 into "1999".
                    If num_Tag_Track.ValueObject Is Nothing Then
                        temp_FlexGrid.SetData(row, colNo_Track, "")
                    Else
                        temp_FlexGrid.SetData(row, colNo_Track, Format(num_Tag_Track.Value, "##0"))
                    End If
                End If
                If chk_Tag_Jahr.Checked Then
                    If num_Tag_Jahr.ValueObject Is Nothing Then
                        temp_FlexGrid.SetData(row, colNo_Year, "")
                    Else
                        temp_FlexGrid.SetData(row, colNo_Year, Format(num_Tag_Jahr.Value, "###0"))
                    End If
                End If
            End If
        Next row
        '====

        Aenderungen_Uebernehmen(ZuAendern.Album, temp_FlexGrid, 0)
    End Sub

    ''' <summary>
    ''' On expand, the saved tagger width is restored, the tag panel gets its own copy of the info
    ''' cover, and FillTagPanel fills the fields. On collapse, only the flag is reset.
    ''' </summary>
    Private Sub ExpandablePanel_ID3Tag_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanged
        ExpandablePanel_ID3Tag.Visible = False
        If e.NewExpandedValue Then
            ExpandablePanel_ID3Tag.Width = CUsettings.Jukebox.TaggerWidth
            ' The old tag cover is kept so it can be disposed after the new clone is in place.
            Dim oldCover As Image = img_Tag_Cover.Image
            img_Tag_Cover.Image = img_Info1_MedImage.Image.Clone
            ' It is disposed only if it is a different object from the info image, so the picture
            ' still shown in the info area is never destroyed.
            If oldCover IsNot Nothing AndAlso oldCover IsNot img_Info1_MedImage.Image Then oldCover.Dispose()
            FillTagPanel()
        End If
        ' isExCh was set in ExpandedChanging, and clearing it here marks the expand or collapse as
        ' finished.
        isExCh = False
    End Sub

    Private Sub ExpandablePanel_ID3Tag_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ID3Tag.ExpandedChanging
        ExpandablePanel_ID3Tag.Visible = False
        ' Collapsing is refused while the apply panel is visible, and any change is refused while
        ' istLoeschvorgang is set. e.Cancel stops the change, and isExCh stays untouched in that
        ' case.
        If (Me.Panel_Tag_Uebernehmen.Visible And (e.NewExpandedValue = False)) Or istLoeschvorgang Then
            e.Cancel = True
        Else
            isExCh = True
            If e.NewExpandedValue Then
                ' When expanded, the panel gets a 260x160 minimum and a 6-pixel splitter that can
                ' be dragged. When collapsed, the minimum is removed and the splitter shrinks to 1
                ' pixel and is disabled, so it cannot be dragged open.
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

    Private Sub ExpandablePanel_ID3Tag_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ID3Tag.SizeChanged
        ExpandablePanel_ID3Tag.Visible = False
    End Sub

    Private Sub BubbleBar3_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.BubbleEnd
        ' Clearing the hint text fires lbl_CVTT_TextChanged, which makes the label transparent
        ' again.
        lbl_CVTT.Text = ""
    End Sub
    Private Sub lbl_CVTT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_CVTT.TextChanged
        ' The label shows a background only while it holds text, and it borrows the main form's
        ' load indicator colour for that background.
        If lbl_CVTT.Text = "" Then
            lbl_CVTT.BackColor = Color.Transparent
        Else
            lbl_CVTT.BackColor = frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Each cover button writes its own localized hint into lbl_CVTT when the mouse enters it, and
    ''' the hint is cleared when the bubble bar's hover ends.
    ''' </summary>
    Private Sub btn_Cover_Drucken_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Drucken.MouseEnter
        lbl_CVTT.Text = LangTxt(1941) '"Coverbild drucken"
    End Sub
    Private Sub btn_Cover_Speichern_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Speichern.MouseEnter
        lbl_CVTT.Text = LangTxt(1942) '"Coverbild in Datei speichern..."
    End Sub
    Private Sub btn_Cover_Loeschen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        lbl_CVTT.Text = LangTxt(1943) '"Coverbild in der Datenbank löschen..."
    End Sub
    Private Sub btn_Cover_InetSuche_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        lbl_CVTT.Text = LangTxt(1944) '"Externe Coverbild-Suche starten..."
    End Sub
    Private Sub btn_Cover_AusDatei_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        lbl_CVTT.Text = LangTxt(1945) '"Cover aus Datei laden..."
    End Sub
    Private Sub btn_Cover_Scannen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Cover_Scannen.MouseEnter
        lbl_CVTT.Text = LangTxt(1946) '"Cover von gescannter Vorlage laden..."
    End Sub

    Private Sub Panel_AenderungenUebernehmen_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_AenderungenUebernehmen.VisibleChanged
        ' The panel is brought to the front whenever its visibility changes, so sibling controls
        ' cannot cover it once it is shown.
        Panel_AenderungenUebernehmen.BringToFront()
    End Sub

    Private Sub ExpandablePanel_ID3Tag_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ID3Tag.VisibleChanged
        ExpandablePanel_ID3Tag.Visible = False
    End Sub

    ''' <summary>
    ''' Wertung is used directly as an index into imgW, so it must lie inside that list; the menu
    ''' handlers pass only 0 to 11. The rating is stored as user data text (7 becomes "7") and shown
    ''' as the cell image imgW(7). EndUpdate runs before Aenderungen_Uebernehmen is called with
    ''' ZuAendern.Rating.
    ''' </summary>
    Private Sub SetzeWertung(ByVal Wertung As Integer)
        Dim colNo_Wertung As Integer
        colNo_Wertung = getColNoFromName("WERTUNG", isGrid2selected)
        Dim t_FlexGrid As C1FlexGrid = Grid1
        If isGrid2selected Then
            t_FlexGrid = Grid2
        End If
        With t_FlexGrid
            .BeginUpdate()
            Dim row As Integer
            For row = 1 To (.Rows.Count - 1)
                If .Rows.Item(row).Selected Then
                    .SetUserData(row, colNo_Wertung, Format(Wertung, "##0"))
                    .SetCellImage(row, colNo_Wertung, imgW(Wertung))
                    Try
                        ' The popup button shows the chosen rating image. It is set once per
                        ' selected row with the same value, and its own Try means a failure here
                        ' does not stop the loop.
                        btn_BewertPopup2.Image = imgW(Wertung)
                    Catch ex As Exception
                    End Try
                End If
            Next row
            .EndUpdate()
            Aenderungen_Uebernehmen(ZuAendern.Rating, t_FlexGrid, 0)
        End With
    End Sub


    ''' <summary>
    ''' Three sets of menu items (plain, "a" and "b" suffix) map to the same ratings from 0 to 11,
    ''' and each handler only passes its number on to SetzeWertung.
    ''' </summary>
    Private Sub mnu_TTW_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_0a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0a.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1.Click
        SetzeWertung(1)
    End Sub
    Private Sub mnu_TTW_1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1a.Click
        SetzeWertung(1)
    End Sub

    Private Sub mnu_TTW_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2.Click
        SetzeWertung(2)
    End Sub
    Private Sub mnu_TTW_2a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2a.Click
        SetzeWertung(2)
    End Sub

    Private Sub mnu_TTW_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3.Click
        SetzeWertung(3)
    End Sub
    Private Sub mnu_TTW_3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3a.Click
        SetzeWertung(3)
    End Sub

    Private Sub mnu_TTW_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4.Click
        SetzeWertung(4)
    End Sub
    Private Sub mnu_TTW_4a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4a.Click
        SetzeWertung(4)
    End Sub

    Private Sub mnu_TTW_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5.Click
        SetzeWertung(5)
    End Sub
    Private Sub mnu_TTW_5a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5a.Click
        SetzeWertung(5)
    End Sub

    Private Sub mnu_TTW_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6.Click
        SetzeWertung(6)
    End Sub
    Private Sub mnu_TTW_6a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6a.Click
        SetzeWertung(6)
    End Sub

    Private Sub mnu_TTW_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7.Click
        SetzeWertung(7)
    End Sub
    Private Sub mnu_TTW_7a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7a.Click
        SetzeWertung(7)
    End Sub

    Private Sub mnu_TTW_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8.Click
        SetzeWertung(8)
    End Sub
    Private Sub mnu_TTW_8a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8a.Click
        SetzeWertung(8)
    End Sub

    Private Sub mnu_TTW_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9.Click
        SetzeWertung(9)
    End Sub
    Private Sub mnu_TTW_9a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9a.Click
        SetzeWertung(9)
    End Sub

    Private Sub mnu_TTW_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10.Click
        SetzeWertung(10)
    End Sub
    Private Sub mnu_TTW_10a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10a.Click
        SetzeWertung(10)
    End Sub

    Private Sub mnu_TTW_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11.Click
        SetzeWertung(11)
    End Sub
    Private Sub mnu_TTW_11a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11a.Click
        SetzeWertung(11)
    End Sub


    ''' <summary>
    ''' The "b" set repeats the same mapping from 0 to 11 for a third menu.
    ''' </summary>
    Private Sub mnu_TTW_0b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0b.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_1b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1b.Click
        SetzeWertung(1)
    End Sub

    Private Sub mnu_TTW_2b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2b.Click
        SetzeWertung(2)
    End Sub

    Private Sub mnu_TTW_3b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3b.Click
        SetzeWertung(3)
    End Sub

    Private Sub mnu_TTW_4b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4b.Click
        SetzeWertung(4)
    End Sub

    Private Sub mnu_TTW_5b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5b.Click
        SetzeWertung(5)
    End Sub

    Private Sub mnu_TTW_6b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6b.Click
        SetzeWertung(6)
    End Sub

    Private Sub mnu_TTW_7b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7b.Click
        SetzeWertung(7)
    End Sub

    Private Sub mnu_TTW_8b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8b.Click
        SetzeWertung(8)
    End Sub

    Private Sub mnu_TTW_9b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9b.Click
        SetzeWertung(9)
    End Sub

    Private Sub mnu_TTW_10b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10b.Click
        SetzeWertung(10)
    End Sub

    Private Sub mnu_TTW_11b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11b.Click
        SetzeWertung(11)
    End Sub


    Private Sub Panel_Filter_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles Panel_Filter.ExpandedChanged
        ' Clearing isFilterExpanding allows Panel_Fiter_SizeChanged to save widths again. An
        ' expanded panel gets a 250x250 minimum, and the collapsed state is stored in CUsettings.
        isFilterExpanding = False
        If Panel_Filter.Expanded Then
            Panel_Filter.MinimumSize = New Size(250, 250)
        End If
        CUsettings.Jukebox.FilterCollapsed = Not Panel_Filter.Expanded
    End Sub

    Private Sub Panel_Filter_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles Panel_Filter.ExpandedChanging
        ' The flag is set first, so size changes during the collapse or expand are not saved as
        ' the tree width. The splitter is visible only while the panel is expanded.
        isFilterExpanding = True
        ExpandableSplitter1.Visible = e.NewExpandedValue
        ' Collapsing the filter panel also collapses the title list.
        If e.NewExpandedValue = False Then
            'Hier einmal probieren, ob es Crashs verhindert:
            ExpandablePanel_ListedTitles.Expanded = False
        End If
        ' The minimum size is removed on collapse, because a 250x250 minimum would keep the panel
        ' from shrinking.
        If Not e.NewExpandedValue Then
            Panel_Filter.MinimumSize = New Size(0, 0)
        End If
    End Sub
    Private Sub Panel_Fiter_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_Filter.SizeChanged
        ' The width is saved only after loading has finished, and only when the form is not
        ' closing, changing rows, filling the grid, loading the tree or animating this panel. It
        ' is also saved only while the panel is expanded, so a collapsed width never overwrites
        ' the stored one.
        If LoadComplete And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False And Not isFilterExpanding Then
            If Panel_Filter.Expanded Then
                CUsettings.Jukebox.TreeWidth = Panel_Filter.Width
                ' The settings are written out on every qualifying resize, not only when the form
                ' closes.
                WP.Save_CU_Settings("", False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checked only after loading has finished, so resizes that happen while the form is being
    ''' built do not trigger the layout.
    ''' </summary>
    Private Sub Panel_Top_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel_Top.SizeChanged
        ' The ribbon bars lay out again for the width now available (twins:
        ' frm_Geraete.Panel_Top_SizeChanged, frm_CDs.RibbonBar_CDs_SizeChanged).
        If LoadComplete Then checkRibbonsWidth()
    End Sub

    Private Sub ExpandablePanel_ListedTitles_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ListedTitles.ExpandedChanged
        ' This mirrors the filter panel: a 250x150 minimum when expanded, the flag cleared, and
        ' the collapsed state stored in CUsettings.
        With ExpandablePanel_ListedTitles
            If .Expanded Then
                .MinimumSize = New Size(250, 150)
            End If
        End With
        isTitellistExpanding = False
        CUsettings.Jukebox.TitellistCollapsed = Not ExpandablePanel_ListedTitles.Expanded
    End Sub

    Private Sub ExpandablePanel_ListedTitles_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanel_ListedTitles.ExpandedChanging
        ' The flag is set before anything else, so resizes during the animation are not saved. The
        ' splitter and the add/remove buttons are shown only while the list is expanded.
        isTitellistExpanding = True
        With ExpandablePanel_ListedTitles
            If Not e.NewExpandedValue Then
                .MinimumSize = New Size(0, 0)
            End If
            ExpandableSplitter3.Visible = e.NewExpandedValue
            Panel_AddRemoveButtons.Visible = e.NewExpandedValue
        End With
    End Sub
    Private Sub ExpandablePanel_ListedTitles_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ListedTitles.SizeChanged
        ' The conditions match the filter panel, but with isTitellistExpanding, and the width is
        ' saved only while the list is expanded.
        If LoadComplete And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False And Not isTitellistExpanding Then
            If ExpandablePanel_ListedTitles.Expanded Then
                CUsettings.Jukebox.TitellistWidth = ExpandablePanel_ListedTitles.Width
                WP.Save_CU_Settings("", False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When Sicherheitsabfrage is True, the user is asked first and the cover display is reset
    ''' afterwards. When it is False, the covers are deleted without any question or display update.
    ''' With no rows selected, nothing happens.
    ''' </summary>
    Private Sub MarkiertCoverbilderLoeschen(ByVal Sicherheitsabfrage As Boolean)
        Dim colNo_WIF, colNo_winIcon As Integer
        Dim rows As Integer
        Dim answ As MsgBoxResult
        colNo_WIF = getColNoFromName("WIF", isGrid2selected)
        colNo_winIcon = getColNoFromName("WINICON", isGrid2selected)
        Dim t_FlexGrid As C1FlexGrid = Grid1
        If isGrid2selected Then
            t_FlexGrid = Grid2
        End If
        With t_FlexGrid
            ' The single-selection path works on the grid's current row (.Row), while the
            ' multi-selection path walks through every selected row.
            If .Rows.Selected.Count = 1 Then
                '----- 1Titel/Album -----
                answ = MsgBoxResult.Yes
                If Sicherheitsabfrage Then
                    answ = GBFunc.GBmsg(LangTxt(1949), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
                End If
                If answ = MsgBoxResult.Yes Then
                    '--- aktuelle Zeile ermitteln: ---
                    rows = .Row
                    ' Players 0 and 1 are stopped unless player 0 reports status 3, and only when
                    ' it is not status 0. The code then waits FadeOutTimeLength milliseconds and
                    ' closes both players, all before the cover file is deleted. Each call has its
                    ' own Try, so one failure does not skip the others.
                    If AudioDjStudio1.GetPlayerStatus(0) <> CType(3, enumPlayerStatus) Then
                        With AudioDjStudio1
                            If .GetPlayerStatus(0) <> CType(0, enumPlayerStatus) Then
                                Try
                                    .StopSound(0)
                                Catch ex As Exception
                                End Try
                                Try
                                    .StopSound(1)
                                Catch ex As Exception
                                End Try
                                ' Thread.Sleep blocks the UI thread for the whole fade-out time.
                                Thread.Sleep(CUsettings.FadeOutTimeLength)
                                Try
                                    .CloseSound(0)
                                Catch ex As Exception
                                End Try
                                Try
                                    .CloseSound(1)
                                Catch ex As Exception
                                End Try
                            End If
                        End With
                        My.Application.DoEvents()
                    End If
                    '---Falls das Cover im Coverflow angezeigt wird, dann entfernen...
                    Dim idx As Integer = Bib_CoverIDs.IndexOf(.GetUserData(rows, colNo_winIcon))
                    ' Bib_CoverBG, Bib_CoverIDs and Bib_CoverImg are parallel lists, where the
                    ' same index describes one cover. All three are removed at idx so they stay
                    ' aligned, and the ID looked up is the row's WINICON user data. IndexOf
                    ' returns -1 when the cover is not in the coverflow.
                    If idx > -1 Then
                        'Daten Löschen...
                        Bib_CoverBG.RemoveAt(idx)
                        Bib_CoverIDs.RemoveAt(idx)
                        Bib_CoverImg.RemoveAt(idx)
                    End If
                    '--- CoverPic löschen ---
                    WP.LoescheCoverbildAusDatei(.GetUserData(rows, colNo_WIF))
                    ' With confirmation, the cover is reloaded through LadeCoverPic and both image
                    ' boxes show the no-cover placeholder. Only the buttons that bring in a new
                    ' cover stay enabled, and internet search also requires
                    ' isConnected_To_Internet.
                    If Sicherheitsabfrage Then
                        'Coverimage neu laden
                        LadeCoverPic(.GetUserData(rows, colNo_WIF), .GetUserData(rows, colNo_winIcon))
                        img_Info1_MedImage.Image = My.Resources.Resources.Kein_Cover_110
                        img_Tag_Cover.Image = My.Resources.Resources.Kein_Cover_110
                        btn_Cover_Drucken.Enabled = False
                        btn_Cover_Speichern.Enabled = False
                        btn_Cover_Loeschen.Enabled = False
                        btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                        btn_Cover_AusDatei.Enabled = True
                        btn_Cover_Scannen.Enabled = True
                    End If
                End If
            ' The multi-row path stops playback the same way, then shows a wait cursor while it
            ' deletes each selected row's cover.
            ElseIf .Rows.Selected.Count > 1 Then
                '------ mehrere Titel/Alben ------
                answ = MsgBoxResult.Yes
                If Sicherheitsabfrage Then
                    answ = GBFunc.GBmsg(LangTxt(1950), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
                End If
                If answ = MsgBoxResult.Yes Then
                    If AudioDjStudio1.GetPlayerStatus(0) <> CType(3, enumPlayerStatus) Then
                        With AudioDjStudio1
                            If .GetPlayerStatus(0) <> CType(0, enumPlayerStatus) Then
                                Try
                                    .StopSound(0)
                                Catch ex As Exception
                                End Try
                                Try
                                    .StopSound(1)
                                Catch ex As Exception
                                End Try
                                Thread.Sleep(CUsettings.FadeOutTimeLength)
                                Try
                                    .CloseSound(0)
                                Catch ex As Exception
                                End Try
                                Try
                                    .CloseSound(1)
                                Catch ex As Exception
                                End Try
                            End If
                        End With
                        My.Application.DoEvents()
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    My.Application.DoEvents()
                    '---Falls das Cover im Coverflow angezeigt wird, dann entfernen...
                    With t_FlexGrid
                        .BeginUpdate()
                        Dim row As Integer
                        Dim idx As Integer
                        ' IndexOf is called again for every row, because each RemoveAt shifts the
                        ' positions of the entries after it.
                        For row = 1 To (.Rows.Count - 1)
                            If t_FlexGrid.Rows.Item(row).Selected Then
                                idx = Bib_CoverIDs.IndexOf(.GetUserData(row, colNo_winIcon))
                                If idx > -1 Then
                                    'Daten Löschen...
                                    Bib_CoverBG.RemoveAt(idx)
                                    Bib_CoverIDs.RemoveAt(idx)
                                    Bib_CoverImg.RemoveAt(idx)
                                End If
                                WP.LoescheCoverbildAusDatei(.GetUserData(row, colNo_WIF))
                            End If
                        Next row
                        .EndUpdate()
                    End With
                    Me.Cursor = Cursors.Default
                    ' A single information message is shown after all the files are deleted, and
                    ' only when confirmation was asked for.
                    If Sicherheitsabfrage Then
                        GBFunc.GBmsg(LangTxt(1951), LangTxt(1952), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", True, "BibCoversDelete", 30, False)
                    End If
                End If
            End If
        End With
    End Sub


End Class 'frm_Jukebox
