Imports System.IO
Imports System.ComponentModel
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar

' Event handlers of the jukebox form that its controls had no handler for, while the
' identically named control of a sibling form (frm_Bibliothek, frm_Geraete, frm_iTunes, frm_CDs)
' has a working one. Each is written after that twin; those that act on the selected titles use
' the grid that has the focus (Grid1 = library, Grid2 = playlist, see isGrid2selected).
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Private Sub btn_AlleFehlendenLyricsLaden_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.EnabledChanged
        btn_AlleFehlendenLyricsLaden2.Enabled = btn_AlleFehlendenLyricsLaden.Enabled
    End Sub

    Private Sub btn_AlleFehlendenLyricsLaden2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden2.Click
        btn_AlleFehlendenLyricsLaden_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_FehlendeBPM_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM.EnabledChanged
        btn_FehlendeBPM2.Enabled = btn_FehlendeBPM.Enabled
    End Sub

    Private Sub btn_FehlendeBPM2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_FehlendeBPM2.Click
        btn_FehlendeBPM_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_CDsErstellen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDsErstellen.Click
        ' Exceptions from the dialog are swallowed, and Dispose still runs afterwards.
        Dim DIA As Form = New frm_MP3_zu_CDs
        Try
            DIA.ShowDialog(Me)
        Catch ex As Exception
        End Try
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Hoerprobe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.Click
        Dim DIA As Form = New frm_HoerprobeSuchen
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btn_Hoerprobe_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged
        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled
    End Sub

    Private Sub btn_Hoerprobe2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hoerprobe2.Click
        btn_Hoerprobe_Click(Nothing, Nothing)
    End Sub

    Private Sub Grid1_OwnerDrawCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles Grid1.OwnerDrawCell
        Dim txt As String = ""
        ' If reading the display text throws, txt stays empty and the cell is drawn normally.
        Try
            txt = Grid1.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception
        End Try
        ' Only artist cells whose display text contains "<b>" are drawn through the dummy control.
        ' Every other cell keeps the grid's own drawing.
        If txt.Contains("<b>") And Grid1.Cols(e.Col).Name = "INTERPRET" Then
            Try
                ' The order is background, then the rendered text image, then the border. Setting
                ' Handled stops the grid from drawing its own text over the image.
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background) 'paint background as normal cell
                With frmMain.lbl_DrawDummy
                    .Size = New Size(e.Bounds.Width, e.Bounds.Height)
                    If Grid1.Rows(e.Row).Selected Then
                        If CUsettings.useGridOfficeStyle Then
                            ' This is the same colour set_Bibliothek_VisualStyle fills into the
                            ' highlight image, so a selected custom cell matches its row.
                            .BackColor = Color.FromArgb(255, 234, 236, 245)
                            .ForeColor = Color.Black
                        Else
                            .BackColor = Color.FromKnownColor(KnownColor.Highlight)
                            .ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
                        End If
                    Else
                        ' Even rows get White and odd rows WhiteSmoke. For row 4, 4 / 2 = 2.0
                        ' equals 4 \ 2 = 2; for row 5, 2.5 differs from 2.
                        If e.Row / 2 = e.Row \ 2 Then
                            .BackColor = Color.White
                        Else
                            .BackColor = Color.WhiteSmoke
                        End If
                        .ForeColor = Color.Black
                    End If

                    ' A single & would be taken as a mnemonic marker and hidden. Doubling it shows
                    ' the ampersand, so "R&B" becomes "R&&B".
                    .Text = Replace(txt, "&", "&&")
                    Dim bitmap As New Bitmap(e.Bounds.Width, e.Bounds.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
                    .DrawToBitmap(bitmap, New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))
                    e.Graphics.DrawImage(bitmap, e.Bounds.X, e.Bounds.Y)
                    bitmap.Dispose()
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border) 'paint border only
                    e.Handled = True
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btn_SortIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SortIndex.Click
        ' The Tag holds the real name to re-sort. With an empty Tag nothing happens.
        If btn_SortIndex.Tag <> "" Then
            Dim DIA As Form = New frm_SortIndexAendern
            ' This must be set before ShowDialog so the dialog sees the name.
            ChangeSortIndexRealName = btn_SortIndex.Tag
            If DIA.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim nodeReloaded As Boolean = False
                Dim nArtist As DevComponents.AdvTree.Node = Nothing
                Try
                    nArtist = Tree1.FindNodeByName("ARTIST")
                Catch ex As Exception
                End Try
                If Not nArtist Is Nothing Then
                    ' Only an expanded artist node is rebuilt. Its children are replaced by a
                    ' loading placeholder before Build_TreeNode_Artist runs.
                    If nArtist.Expanded Then
                        nArtist.Nodes.Clear()
                        Dim NodeLoad As New DevComponents.AdvTree.Node
                        With NodeLoad
                            .Name = "LOAD_ARTIST"
                            .Text = LangTxt(1865)
                            .Image = My.Resources.Sanduhr_Bronze_16
                        End With
                        nArtist.Nodes.Add(NodeLoad)
                        nodeReloaded = True
                        Build_TreeNode_Artist()
                    End If
                End If
                ' If the tree was not rebuilt, the grid is refilled instead, so a changed sort
                ' name shows either way.
                If Not nodeReloaded Then FillGrid()
            End If
            Try
                DIA.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub btn_TagUebernehmenAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TagUebernehmenAbbrechen.Click
        btn_TagUebernehmenAbbrechen.Enabled = False
        ' DoEvents processes pending window messages so the disabled state shows at once.
        My.Application.DoEvents()
    End Sub

    Private Sub btn_Kopieren_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        ' A new list is built on every call. Rows start at 1 because row 0 is the header, and the
        ' WINICON column's user data carries each row's ID.
        Arr_Benutzerdef_Export_IDs = New ArrayList
        With G
            .BeginUpdate()
            Dim cNo As Integer = getColNoFromName("WINICON", isGrid2selected)
            For i As Integer = 1 To .Rows.Count - 1
                If G.Rows(i).Selected Then
                    Arr_Benutzerdef_Export_IDs.Add(.GetUserData(i, cNo))
                End If
            Next
            .EndUpdate()
        End With
        Dim DIA As Form = New frm_MP3Export
        DIA.ShowDialog(Me)
        Try
            DIA.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_iPodImport_Click(sender As Object, e As EventArgs) Handles btn_iPodImport.Click
        Dim x As New frm_iPodImport
        ' The dialog result is not used.
        If x.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

        End If
        Try
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            x.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_MP3PlayerImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MP3PlayerImport.Click

        Dim ext_CD_Import As New frm_ExtPlatteImport

        ' The tree is refreshed only when the import ends with OK.
        If ext_CD_Import.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            btn_RefreshTree_Click(Nothing, Nothing)
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        Try
            ext_CD_Import.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each second button copies its enabled state from the first, so only the first needs to be
    ''' enabled or disabled.
    ''' </summary>
    Private Sub btn_ResetPlaycount_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount.EnabledChanged
        btn_ResetPlaycount2.Enabled = btn_ResetPlaycount.Enabled
    End Sub

    Private Sub btn_ResetPlaycount2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount2.Click
        ' Clicks are forwarded with Nothing for sender and args, so the target handler must not
        ' use them.
        btn_ResetPlaycount_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Resets play count and last-played date of the selected titles (twin: frm_iTunes.PlaylistLyricExtras): in
    ''' the grid, in the mp3 tag, in Musik_Dateien, and through the play-count queue also in
    ''' Windows Media Player and iTunes.
    ''' </summary>
    Private Sub btn_ResetPlaycount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_ResetPlaycount.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim ColNo_AnzGehoert As Integer = getColNoFromName("ANZGEHOERT", isGrid2selected)
        Dim ColNo_ZuletztGehoert As Integer = getColNoFromName("ZULGEHOERT", isGrid2selected)
        Dim ColNo_Typ As Integer = getColNoFromName("TYP", isGrid2selected)
        Dim ColNo_DateiName As Integer = getColNoFromName("WIF", isGrid2selected)
        Dim ColNo_FileID As Integer = getColNoFromName("WINICON", isGrid2selected)

        frm_InfoResetPlayCount.Show(Me)
        My.Application.DoEvents()

        Dim SQL_Array As New ArrayList
        With G
            .BeginUpdate()
            Dim Prozent As Integer
            For zz1 As Integer = 1 To G.Rows.Count - 1
                Prozent = zz1 / G.Rows.Count * 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                If .Rows(zz1).Selected And Not .Rows(zz1).IsNode Then
                    SQL_Array.Add(CStr(.GetUserData(zz1, ColNo_FileID)))
                    ' The background thread carries the new count to WMP and iTunes.
                    Arr_PlayCountUpdater.Add(CStr(.GetUserData(zz1, ColNo_DateiName)) & "|0")
                    .SetData(zz1, ColNo_AnzGehoert, "")
                    .SetData(zz1, ColNo_ZuletztGehoert, "")
                    If .GetData(zz1, ColNo_Typ) = "mp3" Then
                        WP.Tag_und_Analyse_Datei(.GetUserData(zz1, ColNo_DateiName), "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, -1, "", False, False, False, False, False, -1, True, True)
                    End If
                End If
            Next
            .EndUpdate()
        End With

        Dim oConnCon As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        With oCmd
            .Connection = oConnCon
            oConnCon.Open()
            Dim Prozent As Integer
            For zz1 As Integer = 0 To SQL_Array.Count - 1
                Prozent = zz1 / SQL_Array.Count * 25 + 75
                If Prozent > frm_InfoResetPlayCount.ProgressBar1.Value Then frm_InfoResetPlayCount.ProgressBar1.Value = Prozent
                .CommandText = "UPDATE Musik_Dateien SET PlayCount=0, LastPlay=0 WHERE FileID=?"
                .Parameters.Clear()
                .Parameters.AddWithValue("FileID", CStr(SQL_Array(zz1)))
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
        End With
        oConnCon.Close()
        oConnCon.Dispose()
        If Arr_Pending_Tagging_Operations.Count > 0 Then
            WP.Exec_Pending_Tag_Operations()
        End If
        frm_InfoResetPlayCount.Close()
        Try
            frm_InfoResetPlayCount.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lbl_OrdnerInfo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo.Click
        If lbl_OrdnerInfo.Text <> "" Then
            Try
                ' Opens the path through the shell. Errors such as a missing folder are ignored.
                System.Diagnostics.Process.Start(lbl_OrdnerInfo.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_RefreshTree_Click(sender As Object, e As EventArgs) Handles btn_RefreshTree.Click
        ' Rebuilds the folder tree on demand.
        BuildTree()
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

    Private Sub btn_TitelvorschlagOnline2_Click(sender As System.Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline2.Click
        btn_TitelvorschlagOnline_Click(sender, e)
    End Sub

    Private Sub btn_TitelvorschlagOnline_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_TitelvorschlagOnline.EnabledChanged
        btn_TitelvorschlagOnline2.Enabled = btn_TitelvorschlagOnline.Enabled
    End Sub

    Private Sub Panel_LangeListeLaden_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_LangeListeLaden.VisibleChanged
        Panel_LangeListeLaden.BringToFront()
    End Sub

    Private Sub Panel_VieleLoeschen_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_VieleLoeschen.VisibleChanged
        Panel_VieleLoeschen.BringToFront()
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

    Private Sub KorrektClick(ByVal TheTag As String)
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        Dim UserAlbumCol As Integer = getColNoFromName("ALBUM", isGrid2selected)
        Dim UserArtistCol As Integer = getColNoFromName("INTERPRET", isGrid2selected)
        Dim UserTitleCol As Integer = getColNoFromName("TITEL", isGrid2selected)
        Dim UserTrackCol As Integer = getColNoFromName("TRACK", isGrid2selected)
        ' The tag holds album¦artist¦title¦track, and "*" leaves that field unchanged. A tag with
        ' fewer than four parts raises an index error.
        Dim MyArr() As String = Split(TheTag, "¦")
        Dim myrow As Integer = G.Row
        With G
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
            Aenderungen_Uebernehmen(ZuAendern.Artist, G, 0)
            .EndUpdate()
        End With
        FillTagPanel()
        GridSelectionChange()
    End Sub

    Private Sub btn_Korrekt_Full1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Korrekt_Full1.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        ' This runs only with exactly one selected row, since KorrektClick writes to the current
        ' row alone.
        If G.Rows.Selected.Count = 1 Then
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
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count = 1 Then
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
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count = 1 Then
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
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count = 1 Then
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
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If G.Rows.Selected.Count = 1 Then
            If G.Row > 0 Then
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
                    Dim UserArtistCol As Integer = getColNoFromName("INTERPRET", isGrid2selected)
                    Dim UserTitleCol As Integer = getColNoFromName("TITEL", isGrid2selected)

                    G.SetData(G.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    G.SetUserData(G.Row, UserArtistCol, Vorschlagsuche.Result_Artist)
                    G.SetData(G.Row, UserTitleCol, Vorschlagsuche.Result_Title)
                    Vorschlagsuche.ErgebnisUebernehmen = False
                    Vorschlagsuche.istVorschlagsuche = False

                    Aenderungen_Uebernehmen(ZuAendern.Artist, G, G.Row)
                    FillTagPanel()
                End If
            End If
        End If
    End Sub

    Private Sub btn_Kopieren_CD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.Click
        Dim G As C1FlexGrid = Grid1
        If isGrid2selected Then G = Grid2
        If Not BrennenGeoeffnet Then fe_Brenn = New frm_Brennen
        fe_Brenn.Show()
        fe_Brenn.BringToFront()
        ' The burn form is shown and painted before the possibly long loop over the rows starts.
        My.Application.DoEvents()
        Dim WinIconCol As Integer = getColNoFromName("WINICON", isGrid2selected)
        Dim Col_WIF As Integer = getColNoFromName("WIF", isGrid2selected)
        Dim Col_Album As Integer = getColNoFromName("ALBUM", isGrid2selected)
        Dim Col_Interpret As Integer = getColNoFromName("INTERPRET", isGrid2selected)
        Dim Col_Titel As Integer = getColNoFromName("TITEL", isGrid2selected)
        Dim Col_Dauer As Integer = getColNoFromName("DAUER", isGrid2selected)

        With G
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
