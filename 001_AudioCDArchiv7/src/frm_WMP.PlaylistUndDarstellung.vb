' Handles Windows Media Player playlists shown in the tree: deleting one playlist or all of them,
' removing selected grid rows from a playlist, and rebuilding the playlists popup; it also styles
' the grids, owner-draws artist cells that contain bold markup, and opens the export, sort-index
' and sample dialogs. A playlist is matched by taking the tree node name after its nine-character
' "PLAYLIST_" prefix and comparing it with the player's playlist names. Only playlists whose
' "PlaylistType" item info reads "wpl" or "m3u" are deleted or counted. After a change the code
' rebuilds the tree or refills the grid so the views match the player again.
Imports System.Threading

Imports System.Net.NetworkInformation
Imports WMPLib

Imports GB_Helper.GBFF
Imports GB_Helper.GBFunc
Imports GB_Helper
Imports GB_Functions
Imports WP_Module1

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Playlist Popup"
    ''' <summary>
    ''' Has no Handles clause, so it runs only when called; with Alle set it deletes every wpl/m3u
    ''' playlist. It still requires exactly one selected playlist node, even in Alle mode, and
    ''' leaves at once otherwise.
    ''' </summary>
    Private Sub btn_Playlist_Loeschen_Click(sender As System.Object, e As System.EventArgs, Optional Alle As Boolean = False)
        With Tree1
            If .SelectedNodes.Count <> 1 Then Exit Sub
            ' The nine characters are the "PLAYLIST_" prefix; for a node named "PLAYLIST_Rock" the
            ' playlist name compared below is "Rock".
            If Strings.Left(.SelectedNode.Name, 9) <> "PLAYLIST_" Then Exit Sub
            Dim ares As MsgBoxResult = MsgBoxResult.No
            If Alle Then
                ares = GBmsg(LangTxt(2741), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            Else
                ares = GBmsg(LangTxt(2742), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If
            ' On any answer other than Yes, the code skips to the end, where Muss_SyncWMPACA is
            ' still set and the tree rebuilt.
            If ares = MsgBoxResult.Yes Then

                Dim x, iLeft As Integer
                Dim plst As WMPLib.IWMPPlaylist
                Dim playerN As WMPLib.WindowsMediaPlayer
                playerN = WMPlayer

                ' Each pass fetches getAll afresh by index while playlists are being removed, so
                ' one pass may not reach all of them. In Alle mode the second loop counts the
                ' remaining wpl/m3u playlists and repeats the pass until none is left.
                Do
                    For x = 0 To playerN.playlistCollection.getAll.count - 1

                        plst = Nothing
                        Try
                            ' An index that can no longer be read leaves plst as Nothing and is
                            ' skipped, rather than aborting the deletion.
                            plst = playerN.playlistCollection.getAll.Item(x)
                        Catch ex As Exception

                        End Try

                        If plst Is Nothing Then Continue For

                        Dim PlaylistType As String = ""
                        Try
                            ' If the info can't be read, PlaylistType stays empty, and the
                            ' playlist is treated like any other type and left alone.
                            PlaylistType = Trim(LCase(plst.getItemInfo("PlaylistType").ToString))
                        Catch ex As Exception

                        End Try

                        If PlaylistType = "wpl" Or PlaylistType = "m3u" Then

                            Dim strPlaylistName As String = plst.name
                            If strPlaylistName = Strings.Right(.SelectedNode.Name, Len(.SelectedNode.Name) - 9) Or Alle Then
                                ' The playlist is removed from the collection, then marked
                                ' deleted, then its name is passed to WP.WMP_Playlistbereinigen;
                                ' the name was read before removal for that call.
                                WMPlayer.playlistCollection.remove(plst)
                                WMPlayer.playlistCollection.setDeleted(plst, True)
                                WP.WMP_Playlistbereinigen(strPlaylistName)
                                ' In single mode only the first playlist with a matching name is
                                ' deleted; another playlist with the same name stays.
                                If Alle = False Then Exit For
                            End If
                        End If
                    Next

                    ' Leaves after one pass in single mode, or in Alle mode once the collection is
                    ' empty.
                    If Not (Alle And playerN.playlistCollection.getAll.count > 0) Then Exit Do

                    iLeft = 0
                    For x = 0 To playerN.playlistCollection.getAll.count - 1
                        plst = Nothing
                        Try
                            plst = playerN.playlistCollection.getAll.Item(x)
                        Catch ex As Exception

                        End Try

                        If plst Is Nothing Then Continue For

                        Dim PlaylistType As String = ""
                        Try
                            PlaylistType = Trim(LCase(plst.getItemInfo("PlaylistType").ToString))
                        Catch ex As Exception

                        End Try

                        If PlaylistType = "wpl" Or PlaylistType = "m3u" Then iLeft += 1

                    Next

                    If iLeft <= 0 Then Exit Do
                Loop

                playerN = Nothing
                Try
                    ' Any failure to remove the node is ignored; in Alle mode the next line clears
                    ' all child nodes anyway.
                    Tree1.FindNodeByName("PLAYLISTS").Nodes.Remove(Tree1.SelectedNode)
                Catch ex As Exception

                End Try

                If Alle Then Tree1.FindNodeByName("PLAYLISTS").Nodes.Clear()

                Rebuild_Playlists_Popup()

                ClearGrid(0)

                ' Recounts wpl/m3u playlists in the player; only when none remain are leftover
                ' .wpl files moved out of the music folder.
                iLeft = 0
                For x = 0 To WMPlayer.playlistCollection.getAll.count - 1
                    plst = Nothing
                    Try
                        plst = WMPlayer.playlistCollection.getAll.Item(x)
                    Catch ex As Exception

                    End Try

                    If plst Is Nothing Then Continue For

                    Dim PlaylistType As String = ""
                    Try
                        PlaylistType = Trim(LCase(plst.getItemInfo("PlaylistType").ToString))
                    Catch ex As Exception

                    End Try

                    If PlaylistType = "wpl" Or PlaylistType = "m3u" Then iLeft += 1

                Next

                If iLeft = 0 Then
                    Dim OldFiles() As String = Nothing
                    Try
                        OldFiles = System.IO.Directory.GetFiles(Folders.Current_User.MyMusic & "\Wiedergabelisten", "*.wpl", System.IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception
                    End Try
                    ' The second folder is tried only when GetFiles on the first one threw; an
                    ' existing but empty folder yields an empty array, so no fallback happens
                    ' then.
                    If OldFiles Is Nothing Then
                        Try
                            OldFiles = System.IO.Directory.GetFiles(Folders.Current_User.MyMusic & "\My Playlists", "*.wpl", System.IO.SearchOption.TopDirectoryOnly)
                        Catch ex As Exception

                        End Try
                    End If
                    If OldFiles IsNot Nothing Then
                        Try
                            ' Ordner_Datenbank is joined directly with "Deleted\", so it must
                            ' already end with a backslash. CreateDirectory does nothing if the
                            ' folder exists.
                            System.IO.Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Deleted\")
                        Catch ex As Exception

                        End Try

                        ' File.Move throws if a file of that name is already in Deleted; that file
                        ' is then left where it is and the loop goes on.
                        For x = 0 To UBound(OldFiles)
                            Try
                                System.IO.File.Move(OldFiles(x), GlobalSettings.Ordner_Datenbank & "Deleted\" & FilenameOnly(OldFiles(x), False))
                            Catch ex As Exception

                            End Try
                        Next
                    End If

                End If
            End If

        End With
        ' Reached whether the user confirmed or not, but not after the early exits for a wrong
        ' selection.
        Muss_SyncWMPACA = True
        BuildTree()
    End Sub

    ''' <summary>
    ''' Each selected grid row is looked up by its source URL in every playlist named like the
    ''' selected tree node, and one matching entry is removed.
    ''' </summary>
    Private Sub btn_RemoveFromPlaylist_Click(sender As System.Object, e As System.EventArgs) Handles btn_RemoveFromPlaylist.Click
        If Tree1.SelectedNodes.Count <> 1 Then Exit Sub
        If Strings.Left(Tree1.SelectedNode.Name, 9) <> "PLAYLIST_" Then Exit Sub
        Dim ares As MsgBoxResult = GBmsg(LangTxt(2743), LangTxt(1550), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        If ares <> MsgBoxResult.Yes Then Exit Sub

        Dim I As Integer
        Dim p As Integer
        Dim X2 As Integer
        Dim plst As WMPLib.IWMPPlaylist

        Dim playerN As WMPLib.WindowsMediaPlayer
        playerN = WMPlayer

        ' Selected tracks are removed from the playlist selected in the tree, found by its name as
        ' in FillGrid.
        For p = 0 To playerN.playlistCollection.getAll.count - 1

            plst = Nothing
            Try
                plst = playerN.playlistCollection.getAll.Item(p)
            Catch ex As Exception

            End Try
            If plst Is Nothing Then Continue For
            If plst.name <> Strings.Right(Tree1.SelectedNode.Name, Len(Tree1.SelectedNode.Name) - 9) Then Continue For

            ' The user data in the "WIF" column holds the track's source URL; both sides are
            ' lowercased, so the match ignores case.
            Dim lidx As Integer = getColNoFromName("WIF")

            ' Starts at 1 because row 0 is the grid's header row.
            For I = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(I).Selected Then

                    Dim sURL As String = LCase(Grid1.GetUserData(I, lidx))
                    ' Exit For leaves after the first matching entry, so if a URL occurs twice in
                    ' a playlist, one selected row removes only one copy.
                    For X2 = 0 To plst.count - 1
                        Dim mda As WMPLib.IWMPMedia = Nothing
                        Try
                            mda = plst.Item(X2)
                        Catch ex As Exception

                        End Try
                        If mda Is Nothing Then Continue For
                        If LCase(mda.sourceURL) = sURL Then
                            plst.removeItem(mda)
                            Exit For
                        End If
                    Next
                End If
            Next


        Next

        playerN = Nothing

        ' Reloads the grid so the removed tracks disappear from the view.
        FillGrid()
    End Sub

    ''' <summary>
    ''' Rebuilt every time it opens, so the popup lists the playlists as they are at that moment.
    ''' </summary>
    Private Sub btn_TitelPlayList_PopupOpen(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles btn_TitelPlayList.PopupOpen
        Rebuild_Playlists_Popup()
    End Sub

#End Region

#Region "Panel anzeigen"

    ''' <summary>
    ''' Each overlay panel is brought to the front whenever its visibility changes, so other
    ''' controls don't cover it.
    ''' </summary>
    Private Sub Panel_AenderungenUebernehmen_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_AenderungenUebernehmen.VisibleChanged
        Panel_AenderungenUebernehmen.BringToFront()
    End Sub

    Private Sub Panel_LangeListeLaden_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_LangeListeLaden.VisibleChanged
        Panel_LangeListeLaden.BringToFront()
    End Sub

    Private Sub Panel_VieleLoeschen_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_VieleLoeschen.VisibleChanged
        Panel_VieleLoeschen.BringToFront()
    End Sub

    Private Sub Panel_WMPSync_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Panel_WMPSync.VisibleChanged
        Panel_WMPSync.BringToFront()
    End Sub
#End Region

    ''' <summary>
    ''' Maps CUsettings.VisualStyle to the grid styles and the DotNetBar manager style separately.
    ''' For example, value 2 with office style gives grids Office2007Blue but the manager
    ''' Office2010Silver, and values 6 and 7 give grids the Case Else blue.
    ''' </summary>
    Public Sub set_WMP_VisualStyle()
        If CUsettings.useGridOfficeStyle Then
            Select Case CUsettings.VisualStyle
                Case 1
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                Case 2
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Case 3
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                Case 4
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Black
                Case 5
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
                Case Else
                    InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
                    Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Blue
            End Select
        End If

        ' Without office style both grids use Custom, whatever VisualStyle holds.
        If CUsettings.useGridOfficeStyle = False Then
            InfoGrid.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
            Grid1.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        End If

        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        End Select

        ' A 240×24 bitmap filled with the selection colour becomes the highlight background of
        ' both grids; the colours match those used for selected rows in Grid1_OwnerDrawCell.
        Dim bm As New Bitmap(240, 24, Imaging.PixelFormat.Format32bppArgb)
        Dim br As System.Drawing.Brush
        Dim g As Graphics = Graphics.FromImage(bm)

        If CUsettings.useGridOfficeStyle Then
            br = New SolidBrush(Color.FromArgb(255, 234, 236, 245))
        Else
            br = New SolidBrush(Color.FromKnownColor(KnownColor.Highlight))
        End If

        g.FillRectangle(br, 0, 0, 240, 24)

        ' Each grid gets its own copy, which is why bm can be disposed at the end.
        Grid1.Styles.Highlight.BackgroundImage = bm.Clone
        InfoGrid.Styles.Highlight.BackgroundImage = bm.Clone

        g.Dispose()
        br.Dispose()
        bm.Dispose()
    End Sub

    Private Sub tmr_Close_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_Close.Tick
        ' Disabled first, so the timer closes the form only once.
        tmr_Close.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Artist cells containing "&lt;b&gt;" are painted by rendering frmMain.lbl_DrawDummy into a
    ''' bitmap with the cell's size and colours; all other cells get the grid's default drawing.
    ''' </summary>
    Private Sub Grid1_OwnerDrawCell(sender As Object, e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles Grid1.OwnerDrawCell
        Dim t As String = ""
        Try
            t = Grid1.GetDataDisplay(e.Row, e.Col)
        Catch ex As Exception

        End Try

        If t.Contains("<b>") = True And Grid1.Cols(e.Col).Name = "INTERPRET" Then
            Try
                e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Background)

                With My.Forms.frmMain.lbl_DrawDummy
                    .Size = New Size(e.Bounds.Width, e.Bounds.Height)
                    If Grid1.Rows(e.Row).Selected = True Then
                        If CUsettings.useGridOfficeStyle Then
                            .BackColor = Color.FromArgb(255, 234, 236, 245)
                            .ForeColor = Color.Black
                        Else
                            .BackColor = Color.FromKnownColor(KnownColor.Highlight)
                            .ForeColor = Color.FromKnownColor(KnownColor.HighlightText)
                        End If
                    Else
                        ' Tests for an even row: for row 4, 4/2.0 = 2 equals 4\2 = 2, giving
                        ' White; for row 5, 2.5 ≠ 2, giving WhiteSmoke.
                        If e.Row / 2.0 = e.Row \ 2 Then
                            .BackColor = Color.White
                        Else
                            .BackColor = Color.WhiteSmoke
                        End If
                        .ForeColor = Color.Black
                    End If
                    ' The ampersand is doubled so the label shows it literally instead of treating
                    ' it as a mnemonic prefix.
                    .Text = Replace(t, "&", "&&")
                    Dim Bmp As New Bitmap(e.Bounds.Width, e.Bounds.Height, Imaging.PixelFormat.Format32bppArgb)
                    .DrawToBitmap(Bmp, New Rectangle(0, 0, e.Bounds.Width, e.Bounds.Height))

                    e.Graphics.DrawImage(Bmp, e.Bounds.X, e.Bounds.Y)
                    Bmp.Dispose()

                    ' The border is drawn over the image, and Handled stops the grid from painting
                    ' the cell again. If anything throws first, Handled stays False and the grid
                    ' draws the cell itself.
                    e.DrawCell(C1.Win.C1FlexGrid.DrawCellFlags.Border)
                    e.Handled = True
                End With
            Catch ex As Exception

            End Try
        End If
    End Sub

#Region "Export"
    Private Sub btn_SortIndex_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SortIndex.Click
        ' The button's Tag carries the name handed to the sort-index dialog through
        ' ChangeSortIndexRealName. The grid is refilled only when the dialog returns OK.
        If btn_SortIndex.Tag <> "" Then
            Dim frm As Form = New frm_SortIndexAendern
            ChangeSortIndexRealName = CStr(btn_SortIndex.Tag)
            If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                FillGrid()
            End If
            Try
                frm.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_Kopieren_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click, btn_KonvertDateien.Click, btn_SaveAsExport.Click
        ' Converting (btn_KonvertDateien) and "save as" (btn_SaveAsExport) go through this export
        ' dialog too. A new list on every click, filled with the "WINICON" user data of the selected rows
        ' before the export dialog opens.
        Arr_Benutzerdef_Export_IDs = New ArrayList
        With Grid1
            .BeginUpdate()
            ' The "WINICON" user data of each selected row, skipping header row 0, is what the
            ' export dialog receives.
            Dim lidx As Integer = getColNoFromName("WINICON")
            For x = 1 To .Rows.Count - 1
                If Grid1.Rows(x).Selected Then
                    Arr_Benutzerdef_Export_IDs.Add(.GetUserData(x, lidx))
                End If
            Next
            .EndUpdate()
        End With
        Dim frm As Form = New frm_MP3Export
        frm.ShowDialog(Me)
        Try
            frm.Dispose()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Hörprobe"

    Private Sub btn_Hoerprobe_Click(sender As System.Object, e As System.EventArgs) Handles btn_Hoerprobe.Click
        Dim frm As Form = New frm_HoerprobeSuchen
        frm.ShowDialog(Me)
        Try
            frm.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btn_Hoerprobe_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btn_Hoerprobe.EnabledChanged
        ' Keeps the second sample button's enabled state in step with the first.
        btn_Hoerprobe2.Enabled = btn_Hoerprobe.Enabled


    End Sub

    Private Sub btn_Hoerprobe2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Hoerprobe2.Click
        ' Reuses the first button's handler, so both buttons open the same search dialog.
        btn_Hoerprobe_Click(Nothing, Nothing)

    End Sub

#End Region

    Private Sub tmr_GridSelChange_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_GridSelChange.Tick
        ' Works once per start: the timer is stopped, the stored selection signature is emptied,
        ' and then GridSelectionChange runs.
        tmr_GridSelChange.Enabled = False
        GridSelectionSignatur = ""
        GridSelectionChange()
    End Sub

    Private Sub btn_SyncAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btn_SyncAbbrechen.Click
        ' Only disables the button and processes pending messages; nothing else changes here.
        btn_SyncAbbrechen.Enabled = False
        My.Application.DoEvents()

    End Sub

    Private Sub Grid1_AfterScroll(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid1.AfterScroll
        ' Called after every scroll so the cell images of the rows now in view are checked.
        checkCellImages()
    End Sub
End Class
