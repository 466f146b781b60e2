Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview
Imports DevComponents.DotNetBar

' Event handlers of the library form that its controls had no handler for, while the
' identically named control of a sibling form (frm_WMP, frm_Geraete, frm_Jukebox, frm_iTunes,
' frm_CDs) has a working one. Each is written after that twin, adapted to this form: one grid
' (Grid1) on Musik_Dateien, settings in CUsettings.Bibliothek, lyric box txt_Lyric.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    Private Sub Grid1_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid1.AfterDragColumn
        ' Column order and widths are saved after every drag or resize.
        SetSpaltenSet()
    End Sub

    Private Sub Grid1_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterResizeColumn
        SetSpaltenSet()
    End Sub

    Private Sub Grid1_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
        Select Case Grid1.Cols(e.Col).Name
            ' These columns can never be edited in the grid.
            Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
                e.Cancel = True
        End Select
    End Sub

    Private Sub Grid1_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.BeforeSort
        ' The grid's own sort is always cancelled. The order is stored in the settings and the
        ' grid is refilled instead. The duplicates filter refuses sorting with a beep.
        e.Cancel = True
        Try
            If Tree1.SelectedNode.Name = "FILTER_DOPPELTE" Or Tree1.SelectedNode.Name = "FILTER_DOPPELTE2" Then
                Beep()
                Exit Sub
            End If
            CUsettings.Bibliothek.SortErweitert = ""
            ' Clicking the same column again flips the direction, and a new column starts
            ' ascending.
            If Grid1.Cols(e.Col).Name = CUsettings.Bibliothek.SortCol Then
                CUsettings.Bibliothek.SortDESC = Not CUsettings.Bibliothek.SortDESC
            Else
                CUsettings.Bibliothek.SortDESC = False
                CUsettings.Bibliothek.SortCol = Grid1.Cols(e.Col).Name
            End If
            WP.Save_CU_Settings("", False)

            FillGrid()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick
        Dim TN As String

        TN = Grid1.Cols(e.Col).Name
        Select Case TN
            Case "LYRIC"
                ' BigTextEditText carries the text into the editor dialog and back, so it must be
                ' set before ShowDialog.
                BigTextEditText = Grid1.GetData(e.Row, e.Col)

                Dim LTE As New frm_BigTextEdit
                If LTE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True
                    txt_Lyric.Text = BigTextEditText
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                End If
                Try
                    LTE.Dispose()
                Catch ex As Exception

                End Try
            Case "KOMMENTAR"
                BigTextEditText = Grid1.GetData(e.Row, e.Col)

                Dim KTE As New frm_BigTextEdit
                If KTE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.Rows(e.Row).Selected = True
                    Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
                End If
                Try
                    KTE.Dispose()
                Catch ex As Exception

                End Try
        End Select
    End Sub

    Private Sub Grid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp
        Try
            ' Row 0 is the header. It only opens the column menu and returns early so the rating
            ' menus never open there.
            If Grid1.MouseRow = 0 Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    btn_SpaltenPopup.Popup(MousePosition)
                End If
                Exit Sub
            End If
            If Grid1.Cols(Grid1.MouseCol).Name = "WERTUNG" Then
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    mnu_TitelWert.Popup(MousePosition)
                ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                    mnu_Titelliste.Popup(MousePosition)
                End If
            Else
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    mnu_Titelliste.Popup(MousePosition)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Grid1_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.SelChange
        ' Both selection events check the same flag, so setting it silences selection handling
        ' from either one.
        If ignoreGridSelChange = False Then GridSelectionChange()
    End Sub

    Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.RowColChange
        If ignoreGridSelChange = False Then GridSelectionChange()
    End Sub

    Private Sub Panel_Fiter_SizeChanged(sender As Object, e As EventArgs) Handles Panel_Filter.SizeChanged
        ' Skipped while loading, changing rows, filling the grid or building the tree, so sizes
        ' the form sets itself are not stored as the user's tree width.
        If LoadComplete = True AndAlso isOnClosing = False AndAlso isChangingRow = False AndAlso
            isFillGrid = False AndAlso isTreeLaden = False Then
            CUsettings.Bibliothek.TreeWidth = Panel_Filter.Width
            Try
                RibbonBar3.Width = Panel_Filter.Width
            Catch ex As Exception
            End Try
            ' Settings are written on every size change that passes the check, not once on close.
            Call WP.Save_CU_Settings("", False)
        End If
    End Sub

    Private Sub Panel_Top_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel_Top.SizeChanged, RibbonBar7.SizeChanged, txt_BenutzerSuche.SizeChanged
        ' The ribbon bars lay out again for the width now available (twins:
        ' frm_Geraete.Panel_Top_SizeChanged, frm_CDs.RibbonBar_CDs_SizeChanged).
        If LoadComplete Then checkRibbonsWidth()
    End Sub

    Private Sub Grid1_MouseEnter(sender As Object, e As System.EventArgs) Handles Grid1.MouseEnter
        If Grid1.Focused = False And GridIsEditieren = False Then
            ' CInt(True) is -1 in VB, so each set Loaded flag subtracts one from the open form
            ' count. With 3 open forms and 2 flags set the sum is 1. Focus is taken only when
            ' exactly one open form is not counted by a flag, and never while a grid or tree cell
            ' is being edited.
            If My.Application.OpenForms.Count + CInt(Loaded_Bibliothek) + CInt(Loaded_CDs) + CInt(Loaded_Geraete) + CInt(Loaded_iTunes) + CInt(Loaded_Jukebox) + CInt(Loaded_WMP) = 1 Then
                If Tree1.IsCellEditing = False Then
                    Try
                        Grid1.Focus()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub Grid1_StartEdit(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.StartEdit
        GridIsEditieren = True
        Dim BearbeitungsSplate As String
        Dim edcol As Integer = e.Col
        BearbeitungsSplate = Grid1.Cols(edcol).Name

        Select Case BearbeitungsSplate
            Case "INTERPRET"
                If Grid1.Rows.Selected.Count = 1 Then
                    ' Before the artist cell is edited, its text is replaced by the user data, so
                    ' the editor starts from the stored artist value.
                    Grid1.SetData(e.Row, e.Col, Grid1.GetUserData(e.Row, e.Col))
                End If
        End Select

    End Sub

    Private Sub Tree1_MouseEnter(sender As Object, e As System.EventArgs) Handles Tree1.MouseEnter
        If Tree1.Focused = False Then
            ' Same form-count test as for the grid, so hovering only moves focus when no other
            ' uncounted form is open.
            If My.Application.OpenForms.Count + CInt(Loaded_Bibliothek) + CInt(Loaded_CDs) + CInt(Loaded_Geraete) + CInt(Loaded_iTunes) + CInt(Loaded_Jukebox) + CInt(Loaded_WMP) = 1 Then
                If Tree1.IsCellEditing = False Then
                    Try
                        Tree1.Focus()
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub btn_Play_Top_Click(sender As System.Object, e As System.EventArgs) Handles btn_Play_Top.Click
        btn_Play_Click(sender, e)
    End Sub

    Private Sub btn_Stopp_Top_Click(sender As System.Object, e As System.EventArgs) Handles btn_Stopp_Top.Click
        btn_Stopp_Click(sender, e)
    End Sub

    Private Sub btn_Play_VisibleChanged(sender As Object, e As System.EventArgs) Handles btn_Play.VisibleChanged
        ' The top buttons mirror the main ones, and RecalcLayout makes the ribbon bar reflow after
        ' a visibility change.
        btn_Play_Top.Visible = btn_Play.Visible
        RibbonBar_Play.RecalcLayout()
    End Sub

    Private Sub btn_Stopp_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Stopp.EnabledChanged
        ' The top stop button is shown while the main one is enabled, not while it is visible.
        btn_Stopp_Top.Visible = btn_Stopp.Enabled
        RibbonBar_Play.RecalcLayout()
    End Sub

    Private Sub KorrektClick(ByVal TheTag As String)
        Dim UserAlbumCol As Integer = getColNoFromName("ALBUM")
        Dim UserArtistCol As Integer = getColNoFromName("INTERPRET")
        Dim UserTitleCol As Integer = getColNoFromName("TITEL")
        Dim UserTrackCol As Integer = getColNoFromName("TRACK")
        ' The tag holds album¦artist¦title¦track, and "*" leaves that field unchanged. A tag with
        ' fewer than four parts raises an index error.
        Dim MyArr() As String = Split(TheTag, "¦")
        Dim myrow As Integer = Grid1.Row
        With Grid1
            .BeginUpdate()
            If Not MyArr(0) = "*" Then
                .SetData(myrow, UserAlbumCol, MyArr(0))
            End If
            If Not MyArr(1) = "*" Then
                .SetData(myrow, UserArtistCol, MyArr(1))
            End If
            If Not MyArr(1) = "*" Then
                ' The artist goes into both the cell text and its user data, because editing that
                ' column starts from the user data (see Grid1_StartEdit).
                .SetUserData(myrow, UserArtistCol, MyArr(1))
            End If

            If Not MyArr(2) = "*" Then
                .SetData(myrow, UserTitleCol, MyArr(2))
            End If
            If Not MyArr(3) = "*" Then
                ' Val drops leading zeros, so "07" becomes "7".
                .SetData(myrow, UserTrackCol, Format(Val(MyArr(3)), "#########"))
            End If
            Aenderungen_Uebernehmen(ZuAendern.Artist, 0)
            .EndUpdate()
        End With
        FillTagPanel()
        GridSelectionChange()
    End Sub

    Private Sub btn_Korrekt_Full1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full1.Click
        ' This runs only with exactly one selected row, since KorrektClick writes to the current
        ' row alone.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                ' A sender of another type leaves MyButtonItem as Nothing, and the click does
                ' nothing.
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full2.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full3_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full3.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_Korrekt_Full4_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full4.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim MyButtonItem As DevComponents.DotNetBar.ButtonItem = Nothing
            Try
                MyButtonItem = DirectCast(sender, DevComponents.DotNetBar.ButtonItem)
            Catch ex As Exception
            End Try
            If Not MyButtonItem Is Nothing Then
                KorrektClick(MyButtonItem.Tag)
            End If
        End If
    End Sub

    Private Sub btn_TitelvorschlagOnline_Click(sender As System.Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline.Click
        If Grid1.Rows.Selected.Count = 1 Then
            If Grid1.Row > 0 Then
                ' Element 0 is the file, 1 the FileID and 3 the duration in seconds. Element 3
                ' must parse as a number, or CDbl throws.
                Dim myBtnTagData As String() = Split(btn_TitelvorschlagOnline.Tag, "¦")
                Vorschlagsuche.Filename = myBtnTagData(0)
                Dim Track_Artist As String = ""
                Dim Track_Title As String = ""

                Dim DBConn_Info As New OleDbConnection(oConnConStr)
                Dim DBcmd_Track As New OleDbCommand
                DBcmd_Track.Connection = DBConn_Info
                Dim readerTrack As OleDbDataReader = Nothing
                DBcmd_Track.CommandText = "SELECT Artist, Title FROM Musik_Dateien WHERE FileID=?"
                DBcmd_Track.Parameters.AddWithValue("?", myBtnTagData(1))
                DBConn_Info.Open() '13.06.2014
                readerTrack = DBcmd_Track.ExecuteReader()
                ' With no row or a null field, GetString throws and that value stays empty.
                readerTrack.Read()
                Try
                    Track_Artist = Trim(Restore_Sonderzeichen(readerTrack.GetString(0)))
                Catch ex As Exception

                End Try
                Try
                    Track_Title = Trim(Restore_Sonderzeichen(readerTrack.GetString(1)))
                Catch ex As Exception

                End Try
                readerTrack.Close()
                DBConn_Info.Close() '13.06.2014
                DBConn_Info.Dispose() '13.06.2014

                Vorschlagsuche.Artist = Track_Artist
                Vorschlagsuche.Title = Track_Title
                Vorschlagsuche.DauerSekunden = CDbl(myBtnTagData(3))
                ' Vorschlagsuche is shared with the dialog. These fields are reset before it
                ' opens, and the dialog reports back through ErgebnisUebernehmen and the Result
                ' fields.
                Vorschlagsuche.ErgebnisUebernehmen = False
                Vorschlagsuche.Result_Artist = ""
                Vorschlagsuche.Result_Title = ""
                ' Trim removes the joining space when one part is empty, so artist "X" with an
                ' empty title gives "X".
                Vorschlagsuche.Volltext = Trim(Track_Artist & " " & Track_Title)
                Vorschlagsuche.istVorschlagsuche = True
                Vorschlagsuche.SucheVolltext = False
                Dim MyDetailform As Form = New frm_Amazon_MP3_Suche()
                MyDetailform.ShowDialog(Me)
                Try
                    MyDetailform.Dispose()
                Catch ex As Exception
                End Try
                If Vorschlagsuche.ErgebnisUebernehmen Then
                    Dim UserArtistCol As Integer = getColNoFromName("INTERPRET")
                    Dim UserTitleCol As Integer = getColNoFromName("TITEL")

                    Grid1.SetData(Grid1.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    Grid1.SetUserData(Grid1.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    Grid1.SetData(Grid1.Row, UserTitleCol, Vorschlagsuche.Result_Title)
                    Vorschlagsuche.ErgebnisUebernehmen = False
                    Vorschlagsuche.istVorschlagsuche = False

                    Aenderungen_Uebernehmen(ZuAendern.Artist, Grid1.Row)
                    FillTagPanel()
                End If
            End If
        End If
    End Sub

    Private Sub btn_TitelvorschlagOnline2_Click(sender As System.Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline2.Click
        btn_TitelvorschlagOnline_Click(sender, e)
    End Sub

    Private Sub btn_TitelvorschlagOnline_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline.EnabledChanged
        btn_TitelvorschlagOnline2.Enabled = btn_TitelvorschlagOnline.Enabled
    End Sub

    Private Sub btn_ListeLadenAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeLadenAbbrechen.Click
        ' Disabling the button is the only effect here. DoEvents handles pending messages so the
        ' change takes effect at once.
        btn_ListeLadenAbbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

    Private Sub Panel_AenderungenUebernehmen_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_AenderungenUebernehmen.VisibleChanged
        ' Runs on hiding as well as showing, which keeps the panel above its siblings either way.
        Panel_AenderungenUebernehmen.BringToFront()
    End Sub

    Private Sub Panel_LangeListeLaden_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_LangeListeLaden.VisibleChanged
        Panel_LangeListeLaden.BringToFront()
    End Sub

    Private Sub Panel_VieleLoeschen_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_VieleLoeschen.VisibleChanged
        Panel_VieleLoeschen.BringToFront()
    End Sub

    ''' <summary>
    ''' Runs only after loading, and not while closing, changing rows, filling the grid or after a
    ''' cell edit, so text set by code does not trigger a save. With one selected row, each change
    ''' is saved at once. With several, the confirm panel is shown and the rest of the UI is locked
    ''' until Aenderungen_Uebernehmen unlocks it.
    ''' </summary>
    Private Sub txt_Tag_Album_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Album.TextChanged
        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then

                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row

                            Grid1.SetData(aktRow, getColNoFromName("ALBUM"), txt_Tag_Album.Text)

                            Aenderungen_Uebernehmen(ZuAendern.Album)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If


                    End If
                End If

            End If
        End If
    End Sub

    Private Sub txt_Tag_Artist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Artist.TextChanged

        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then
                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row
                            Grid1.SetData(aktRow, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                            ' The artist goes into user data as well, because
                            ' Aenderungen_Uebernehmen reads the artist from user data, while album
                            ' and title are read from the displayed data.
                            Grid1.SetUserData(aktRow, getColNoFromName("INTERPRET"), txt_Tag_Artist.Text)
                            Aenderungen_Uebernehmen(ZuAendern.Artist)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If

                    End If
                End If
            End If


        End If

    End Sub

    Private Sub txt_Tag_Title_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Title.TextChanged
        If LoadComplete = True And isOnClosing = False Then
            If isChangingRow = False Then
                If isFillGrid = False Then
                    If isAfterEdit = False Then
                        If Grid1.Rows.Selected.Count = 1 Then
                            Dim aktRow As Integer = Grid1.Row
                            Grid1.SetData(aktRow, getColNoFromName("TITEL"), txt_Tag_Title.Text)
                            Aenderungen_Uebernehmen(ZuAendern.Title)
                        Else
                            Panel_Tag_Uebernehmen.Visible = True
                            Panel_Top.Enabled = False
                            Panel_Filter.Enabled = False
                            Panel_Player.Enabled = False
                            Grid1.Enabled = False
                            frmMain.RibbonControlMain.Enabled = False
                            frmMain.Bar1.Enabled = False
                        End If

                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Text changes caused by loading, closing, row changes, grid filling or after-edit handling
    ''' are ignored. With exactly one selected row the tag is written at once. With zero or several
    ''' rows the form is locked until Panel_Tag_Uebernehmen is dealt with.
    ''' </summary>
    Private Sub txt_Tag_Komponist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Komponist.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Komponist eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("KOMPONIST"), txt_Tag_Komponist.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txt_Tag_Dirigent_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Dirigent.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("DIRIGENT"), txt_Tag_Dirigent.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txt_Tag_Orchester_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Orchester.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("ORCHESTER"), txt_Tag_Orchester.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txt_Tag_Comment_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Comment.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("KOMMENTAR"), txt_Tag_Comment.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guards and single/multi split as the album handler, with the genre written from the
    ''' combo box text.
    ''' </summary>
    Private Sub cbo_Tag_Genre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Tag_Genre.TextChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing = True Then Exit Sub
        If isChangingRow = True Then Exit Sub
        If isFillGrid = True Then Exit Sub
        If isAfterEdit = True Then Exit Sub
        If Grid1.Rows.Selected.Count = 1 Then
            Dim akt_Row As Integer = Grid1.Row
            Grid1.SetData(akt_Row, getColNoFromName("GENRE"), cbo_Tag_Genre.Text)
            Aenderungen_Uebernehmen(ZuAendern.Genre, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    Private Sub num_Tag_Jahr_ButtonClearClick(sender As Object, e As CancelEventArgs) Handles num_Tag_Jahr.ButtonClearClick
        ' Changes raised while loading, closing, changing row, filling the grid or after an edit
        ' are ignored, so they are not written back as tag edits.
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim SY As String = ""
        ' The value has just been cleared, so SY stays empty and the JAHR cell is written as an
        ' empty string.
        num_Tag_Jahr.ValueObject = Nothing
        If Not num_Tag_Jahr.ValueObject Is Nothing Then
            Try
                SY = Format(num_Tag_Jahr.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        ' A single title is written straight into the grid and applied. With several titles, the
        ' apply panel is shown and the grid, panels, ribbon and bar are disabled, so the selection
        ' cannot change while the panel waits.
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("JAHR"), SY)
            Aenderungen_Uebernehmen(ZuAendern.Year, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    Private Sub num_Tag_Jahr_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Jahr.ValueChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim SY As String = ""

        If Not num_Tag_Jahr.ValueObject Is Nothing Then
            Try
                ' "#####" gives the whole number without separators: 2003 becomes "2003", and 0
                ' becomes an empty string, which clears the cell.
                SY = Format(num_Tag_Jahr.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        ' Same split as in the clear handler: direct write for one row, apply panel for several.
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("JAHR"), SY)
            Aenderungen_Uebernehmen(ZuAendern.Year, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    Private Sub num_Tag_Track_ButtonClearClick(sender As Object, e As CancelEventArgs) Handles num_Tag_Track.ButtonClearClick
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim Track As String = ""
        ' As for the year, the cleared value leaves Track empty, so the TRACK cell is blanked.
        num_Tag_Track.ValueObject = Nothing
        If Not num_Tag_Track.ValueObject Is Nothing Then
            Try
                Track = Format(num_Tag_Track.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("TRACK"), Track)
            Aenderungen_Uebernehmen(ZuAendern.Track, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    Private Sub num_Tag_Track_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Track.ValueChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim Track As String = ""

        If Not num_Tag_Track.ValueObject Is Nothing Then
            Try
                ' Same formatting as the year: 0 gives an empty string.
                Track = Format(num_Tag_Track.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("TRACK"), Track)
            Aenderungen_Uebernehmen(ZuAendern.Track, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    Private Sub btn_Cover_Drucken_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Drucken.Click
        ' The cover is rendered into a uniquely named temp file. The preview opens only if that
        ' file was created.
        Dim mygFile As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
        WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF"))), mygFile, True, False)
        If File.Exists(mygFile) Then
            DruckCover = mygFile
            Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_Bibliothek
            Dim f1 As New Druckvorschau
            f1.ShowDialog(Me)
            Try
                f1.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub 'Cover_Drucken

    Public Function Drucken_Coverbild(PDoc As C1PrintDocument) As Boolean
        Dim r As Boolean = False
        Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the document is built.
        My.Application.DoEvents()

        ' Zero margins and a custom paper size fall back to 15/10/10/10 mm on A4. The defaults are
        ' stored back into Drucken, so later prints keep them.
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = "15mm"
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = "10mm"
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = "10mm"
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = "10mm"
        If Drucken.Paperkind = PaperKind.Custom Then Drucken.Paperkind = PaperKind.A4
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 9)

        Dim doc As C1PrintDocument = PDoc
        doc.Clear()
        doc.StartDoc()
        With doc.PageLayout.PageSettings
            .BottomMargin = Drucken.BottomMargin
            .TopMargin = Drucken.TopMargin
            .LeftMargin = Drucken.LeftMargin
            .RightMargin = Drucken.RightMargin
            .Landscape = Drucken.Landscape
            .PaperKind = Drucken.Paperkind
        End With
        doc.Style.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)

        Dim mp As Image = CType(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(DruckCover))).Clone, Image)
        Dim imgre As New RenderImage(mp)
        ' The cover is a 120 mm square placed 20 mm in from the left and top of the body, and it
        ' is never split across pages.
        With imgre
            .SplitHorzBehavior = SplitBehaviorEnum.Never
            .SplitVertBehavior = SplitBehaviorEnum.Never
            .Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            .Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            .Width = "120mm"
            .Height = "120mm"
            .X = "20mm"
            .Y = "20mm"
        End With
        doc.Body.Children.Add(imgre)
        doc.EndDoc()
        ReportIsCreating = False
        doc.Generate()

        Cursor = Cursors.Default
        Return (r)
    End Function 'Drucken_Coverbild

    Private Sub ExpandablePanel_ID3Tag_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandablePanel_ID3Tag.VisibleChanged
        ExpandablePanel_ID3Tag.Visible = False
    End Sub

    ''' <summary>
    ''' Wertung is used as an index into imgW, so it must lie within that array. The menus pass 0 to
    ''' 11. The value is stored as text, e.g. 7 becomes "7".
    ''' </summary>
    Private Sub SetzeWertung(ByVal Wertung As Integer)
        Dim colNo_Wertung As Integer
        colNo_Wertung = getColNoFromName("WERTUNG")
        Dim t_FlexGrid As C1FlexGrid = Grid1
        With t_FlexGrid
            .BeginUpdate()
            Dim row As Integer
            For row = 1 To (.Rows.Count - 1)
                If .Rows.Item(row).Selected Then
                    .SetUserData(row, colNo_Wertung, Format(Wertung, "##0"))
                    .SetCellImage(row, colNo_Wertung, imgW(Wertung))
                    ' A failure setting the popup button image is swallowed, so the remaining
                    ' selected rows are still rated.
                    Try
                        btn_BewertPopup2.Image = imgW(Wertung)
                    Catch ex As Exception
                    End Try
                End If
            Next row
            .EndUpdate()
            ' Repainting resumes before the rating change is passed on.
            Aenderungen_Uebernehmen(ZuAendern.Rating, 0)
        End With
    End Sub

    ''' <summary>
    ''' The plain, "a" and "b" menu entries for each level all call SetzeWertung with the same
    ''' value.
    ''' </summary>
    Private Sub mnu_TTW_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_0a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0a.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_0b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0b.Click
        SetzeWertung(0)
    End Sub

    Private Sub mnu_TTW_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1.Click
        SetzeWertung(1)
    End Sub

    Private Sub mnu_TTW_1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1a.Click
        SetzeWertung(1)
    End Sub

    Private Sub mnu_TTW_1b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1b.Click
        SetzeWertung(1)
    End Sub

    Private Sub mnu_TTW_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2.Click
        SetzeWertung(2)
    End Sub

    Private Sub mnu_TTW_2a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2a.Click
        SetzeWertung(2)
    End Sub

    Private Sub mnu_TTW_2b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2b.Click
        SetzeWertung(2)
    End Sub

    Private Sub mnu_TTW_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3.Click
        SetzeWertung(3)
    End Sub

    Private Sub mnu_TTW_3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3a.Click
        SetzeWertung(3)
    End Sub

    Private Sub mnu_TTW_3b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3b.Click
        SetzeWertung(3)
    End Sub

    Private Sub mnu_TTW_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4.Click
        SetzeWertung(4)
    End Sub

    Private Sub mnu_TTW_4a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4a.Click
        SetzeWertung(4)
    End Sub

    Private Sub mnu_TTW_4b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4b.Click
        SetzeWertung(4)
    End Sub

    Private Sub mnu_TTW_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5.Click
        SetzeWertung(5)
    End Sub

    Private Sub mnu_TTW_5a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5a.Click
        SetzeWertung(5)
    End Sub

    Private Sub mnu_TTW_5b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5b.Click
        SetzeWertung(5)
    End Sub

    Private Sub mnu_TTW_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6.Click
        SetzeWertung(6)
    End Sub

    Private Sub mnu_TTW_6a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6a.Click
        SetzeWertung(6)
    End Sub

    Private Sub mnu_TTW_6b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6b.Click
        SetzeWertung(6)
    End Sub

    Private Sub mnu_TTW_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7.Click
        SetzeWertung(7)
    End Sub

    Private Sub mnu_TTW_7a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7a.Click
        SetzeWertung(7)
    End Sub

    Private Sub mnu_TTW_7b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7b.Click
        SetzeWertung(7)
    End Sub

    Private Sub mnu_TTW_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8.Click
        SetzeWertung(8)
    End Sub

    Private Sub mnu_TTW_8a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8a.Click
        SetzeWertung(8)
    End Sub

    Private Sub mnu_TTW_8b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8b.Click
        SetzeWertung(8)
    End Sub

    Private Sub mnu_TTW_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9.Click
        SetzeWertung(9)
    End Sub

    Private Sub mnu_TTW_9a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9a.Click
        SetzeWertung(9)
    End Sub

    Private Sub mnu_TTW_9b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9b.Click
        SetzeWertung(9)
    End Sub

    Private Sub mnu_TTW_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10.Click
        SetzeWertung(10)
    End Sub

    Private Sub mnu_TTW_10a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10a.Click
        SetzeWertung(10)
    End Sub

    Private Sub mnu_TTW_10b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10b.Click
        SetzeWertung(10)
    End Sub

    Private Sub mnu_TTW_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11.Click
        SetzeWertung(11)
    End Sub

    Private Sub mnu_TTW_11a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11a.Click
        SetzeWertung(11)
    End Sub

    Private Sub mnu_TTW_11b_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11b.Click
        SetzeWertung(11)
    End Sub

    Private Sub Kontext_Lyric_PopupOpen(ByVal sender As Object, ByVal e As PopupOpenEventArgs) Handles Kontext_Lyric.PopupOpen
        Dim clipText As String
        Dim SelText As Boolean
        clipText = ""
        Try
            ' Clipboard access can throw, for example while another process holds the clipboard.
            ' Any such error is ignored, clipText stays empty and paste is disabled.
            clipText = Windows.Forms.Clipboard.GetData(System.Windows.Forms.DataFormats.Text)
        Catch ex As Exception
        End Try

        btn_Lyr_Paste.Tag = ""
        ' If the clipboard holds no text, GetData returns Nothing. VB compares Nothing equal to
        ' "", so this also disables paste. Paste and print both additionally require
        ' BigTextEditArtistTitle to be non-empty.
        btn_Lyr_Paste.Enabled = (Not clipText = "") And (Not BigTextEditArtistTitle = "")
        ' Cut, copy and delete are only enabled with a selection. Their handlers therefore never
        ' run on an empty selection from this menu.
        SelText = txt_Lyric.SelectionLength > 0
        btn_Lyr_Copy.Enabled = SelText
        btn_Lyr_Cut.Enabled = SelText
        btn_Lyr_Loeschen.Enabled = SelText
        btn_Lyr_Print.Enabled = (Not txt_Lyric.Text = "") And (Not BigTextEditArtistTitle = "")

    End Sub

    Private Sub btn_Lyr_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Cut.Click
        ' The text is copied before the selection is cleared. Reversing the order would put an
        ' empty string on the clipboard.
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Copy.Click
        Clipboard.SetData(DataFormats.Text, txt_Lyric.SelectedText)
    End Sub

    Private Sub btn_Lyr_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Paste.Click
        txt_Lyric.SelectedText = Clipboard.GetData(DataFormats.Text)
    End Sub

    Private Sub btn_Lyr_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Loeschen.Click
        txt_Lyric.SelectedText = ""
    End Sub

    Private Sub btn_Lyr_SelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_SelAll.Click
        txt_Lyric.SelectAll()
    End Sub

    Private Sub btn_Lyr_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Lyr_Print.Click
        ' The text and print type are handed over through shared state. Both must be set before
        ' Druckvorschau is created and shown.
        BigTextEditText = txt_Lyric.Text
        Drucken.DruckTyp = WP_Class1.PrtTpe.BigText
        Dim f As Form
        f = New Druckvorschau
        f.ShowDialog(Me)
        Try
            ' ShowDialog hides a modal form on close instead of disposing it, so it is disposed
            ' here. Any error from Dispose is ignored.
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Kopieren_WMP_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_Kopieren_WMP.PopupOpen
        If avail_WMP And Not CUsettings.deaktivieren_WMP Then
            BuildWMPpopup()
        End If
    End Sub

    ''' <summary>
    ''' Closes the mnu_CDs popup before showing the device list at the cursor. This entry does not
    ''' check whether any devices exist.
    ''' </summary>
    Private Sub mnu_Kopie_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Geraet.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_Geraet.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_CD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_CD.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_WMP.Click
        mnu_Titelliste.ClosePopup()
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Export.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Kopieren_CD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.Click
        If Not BrennenGeoeffnet Then fe_Brenn = New frm_Brennen
        fe_Brenn.Show()
        fe_Brenn.BringToFront()
        ' The burn form is shown and painted before the possibly long loop over the rows starts.
        My.Application.DoEvents()
        Dim WinIconCol As Integer = getColNoFromName("WINICON")
        Dim Col_WIF As Integer = getColNoFromName("WIF")
        Dim Col_Album As Integer = getColNoFromName("ALBUM")
        Dim Col_Interpret As Integer = getColNoFromName("INTERPRET")
        Dim Col_Titel As Integer = getColNoFromName("TITEL")
        Dim Col_Dauer As Integer = getColNoFromName("DAUER")

        With Grid1
            ' Row 0 is the header, so data rows start at 1.
            For I As Integer = 1 To .Rows.Count - 1
                If .Rows(I).Selected Then
                    Dim WIF As String = .GetUserData(I, Col_WIF)
                    Dim sign As String = .GetUserData(I, WinIconCol)
                    ' Rows without a file path or an icon signature, or whose file no longer
                    ' exists, are skipped rather than queued.
                    If WIF = "" Or sign = "" Then Continue For
                    If Not IO.File.Exists(WIF) Then Continue For
                    Dim Album, Interpret, Titel, Dauer As String
                    Album = Trim(.GetData(I, Col_Album))
                    ' The placeholder is applied before the name is made file-safe, so an empty
                    ' album never produces an empty name.
                    If Album = "" Then Album = "unbekannt"
                    Album = GB_Helper.GBFF.ErstellDateiname(Album, 61, False, False, False)
                    ' Artist is taken from user data, because the displayed text of this column
                    ' may contain "<b>" markup.
                    Interpret = Trim(.GetUserData(I, Col_Interpret))
                    Titel = Trim(.GetData(I, Col_Titel))
                    ' Val drops non-numeric text, and the format rounds to whole numbers: 245.6
                    ' becomes "246", empty becomes "0".
                    Dauer = Format(Val(.GetUserData(I, Col_Dauer)), "#################0")
                    ' Entry fields are separated by "¦" and start with a nine-digit running
                    ' number: with 4 entries already queued, this one gets "000000005".
                    Arr_BrennListe.Add(Format(Arr_BrennListe.Count + 1, "000000000") & "¦" & sign & "¦" & WIF & "¦" & Album & "¦" & Interpret & "¦" & Titel & "¦" & Dauer & "¦" & GB_Helper.GBFF.FilenameOnly(WIF, False))
                End If
            Next I
        End With
    End Sub


End Class
