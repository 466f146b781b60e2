' Manages the player and device view of the form. Tree selection events only arm a one-shot timer,
' and its tick decides what the selected node is from its Name prefix and its "¦"-separated
' TagString. A new-player node opens an add dialog. A player or playlist node goes to Open_Player,
' which sets the ribbon buttons and fills the grid with SQL built from the player ID. Folder
' selection, player deletion and dialogs that return OK re-enable tmr_BuildTree to rebuild the
' tree. The rest handles the search box, the device copy flags, lyric editing and scroll settings,
' and the column toggles.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Data.OleDb
Imports DevComponents.DotNetBar

Imports DevComponents.AdvTree
Imports System.Runtime.InteropServices
Imports System.Text

Partial Public Class frm_Geraete

    ''' <summary>
    ''' Clearing the search empties the box first and then refills the grid with empty SQL
    ''' arguments, unlike Open_Player, which passes its own player queries.
    ''' </summary>
    Private Sub txt_BenutzerSuche_ButtonClearClick(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_BenutzerSuche.ButtonClearClick
        If Not LoadComplete Then Exit Sub

        txt_BenutzerSuche.Text = ""
        FillGrid("", "")
    End Sub

    ''' <summary>
    ''' The custom search button refills the grid with empty SQL arguments, like the other search
    ''' triggers.
    ''' </summary>
    Private Sub txt_BenutzerSuche_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txt_BenutzerSuche.ButtonCustomClick
        If Not LoadComplete Then Exit Sub
        FillGrid("", "")
    End Sub

    Private Sub txt_BenutzerSuche_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        'Suche in "neuer Suche" durchführen !?
        If e.KeyCode = Keys.Enter Then
            ' Marking the key as handled keeps Enter from being processed further by the control
            ' or form.
            e.Handled = True
            FillGrid("", "")
            ' Selecting the whole text after the refill lets the next typed query replace the old
            ' one; any failure here is ignored.
            Try
                txt_BenutzerSuche.TextBox.SelectAll()
                txt_BenutzerSuche.Focus()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub txt_BenutzerSuche_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub txt_BenutzerSuche_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Completion only raises the copy-finished flag; the message is not used.
    ''' </summary>
    Private Sub iPFE_Completed(ByVal message As String) Handles iPFE.Completed
        iPod_ACA_CopyFinished = True
    End Sub

    Private Sub iPFE_ProgressErrorEvent(ByVal track As SharePodLib.Parsers.iTunesDB.Track, ByVal errorMessage As String) Handles iPFE.ProgressErrorEvent
        ' An error also sets the finished flag, so completion and failure end in the same state
        ' and the flag alone cannot tell them apart.
        iPod_ACA_CopyFinished = True
    End Sub

    Private Sub iPFE_ProgressEvent(ByVal track As SharePodLib.Parsers.iTunesDB.Track) Handles iPFE.ProgressEvent

    End Sub

    Sub btn_RefreshTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RefreshTree.Click
        ' The ignore list is replaced by an empty one before the rebuild, so the new tree starts
        ' with no player IDs ignored.
        SessionIgnorePlayerID = New ArrayList
        tmr_BuildTree.Enabled = True
    End Sub

    Private Sub Tree1_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeDeselect
        ' Deselect and select only arm the timer, so a burst of selection events leads to a single
        ' evaluation in tmr_NodeSelChange_Tick.
        tmr_NodeSelChange.Enabled = True
    End Sub

    Private Sub Tree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeSelect
        tmr_NodeSelChange.Enabled = True
    End Sub

    Private Sub tmr_NodeSelChange_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_NodeSelChange.Tick
        ' The timer works as a one-shot: it disables itself first so each burst is handled once.
        tmr_NodeSelChange.Enabled = False

        If Not LoadComplete Then Exit Sub
        If isOnClosing Then Exit Sub
        If isBuildTree Then Exit Sub
        ' Nothing happens during loading, closing or a tree rebuild, or with zero or several nodes
        ' selected.
        If Tree1.SelectedNodes.Count <> 1 Then Exit Sub
        ' Names of six characters or fewer cannot hold a prefix plus an ID, so such nodes are
        ' skipped.
        If Len(Tree1.SelectedNode.Name) <= 6 Then Exit Sub

        If Strings.Left(Tree1.SelectedNode.Name, 10) = "NEUPLAYER◊" Then
            'Neuen WINMOBI-Player hinzufügen ODER Android-Player in Datenbank speichern
            Dim sPTypN2 As String() = Split(Tree1.SelectedNode.TagString, "¦")
            If Val(sPTypN2(0)) = 4 Then
                WinMobiNeuFriendlyname = sPTypN2(5)
                Dim f2 As New frm_WinMobiDeviceNeu
                If f2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' Only an OK result rebuilds the tree; a cancelled dialog leaves the tree as
                    ' it is.
                    tmr_BuildTree.Enabled = True
                End If
                Try
                    f2.Dispose()
                Catch ex As Exception

                End Try
            Else 'ANDROID - Handy CLOUD  + Nokia
                Dim f2 As New frm_MP3PlayerAufnehmen
                If f2.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    tmr_BuildTree.Enabled = True
                End If
                Try
                    f2.Dispose()
                Catch ex As Exception

                End Try
            End If

        ElseIf Strings.Left(Tree1.SelectedNode.Name, 7) = "PLAYER◊" Then
            ' A player node is named "PLAYER◊<PlayerID>", so parts(1) is the ID.
            Dim parts() As String = Split(Tree1.SelectedNode.Name, "◊")
            Open_Player(parts(1))
        ElseIf Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
            ' A playlist node is named "PLAYLIST◊<PlayerID>◊<playlist name>"; the name is passed
            ' on to filter the grid.
            Dim parts() As String = Split(Tree1.SelectedNode.Name, "◊")
            Open_Player(parts(1), parts(2))
        Else
            Console.WriteLine("STOPP!")
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected node again for the ID and the TagString, so it must run while the node
    ''' that produced PlayerID is still selected.
    ''' </summary>
    Private Sub Open_Player(PlayerID As String, Optional Playlistname As String = "")
        Dim parts() As String = Split(Tree1.SelectedNode.Name, "◊")
        btn_Geraetloeschen.Enabled = True
        ' The delete button carries the player ID in its Tag; btn_Geraetloeschen_Click reads it
        ' back as the PlayerID for the delete queries.
        btn_Geraetloeschen.Tag = parts(1)

        Dim deviceParts() As String = Split(Tree1.SelectedNode.TagString, "¦")
        Dim pName() As String = Split(Tree1.SelectedNode.Name, "◊")
        btn_EjectiPod.Enabled = False
        btn_iPod_DelAll.Enabled = False
        ' Device types 2 and 3 get their own texts and enable playlist editing; every other type
        ' hides the playlist container.
        Select Case Val(deviceParts(0))
            Case 2 'IPOD
                btn_Geraetloeschen.Text = LangTxt(2434)
                btn_Playlisten.Enabled = True
                ItemContainer_PlaylistBearbeiten.Visible = True
                btn_iPod_DelAll.Text = LangTxt(2435)
                btn_iPod_DelAll.Tag = pName(1)
            Case 3 'IPHONE
                btn_Geraetloeschen.Text = LangTxt(2436)
                btn_Playlisten.Enabled = True
                ItemContainer_PlaylistBearbeiten.Visible = True
                btn_iPod_DelAll.Text = LangTxt(2437)
                btn_iPod_DelAll.Tag = pName(1)
            Case Else
                btn_Geraetloeschen.Text = LangTxt(2438)
                btn_Playlisten.Enabled = False
                ItemContainer_PlaylistBearbeiten.Visible = False
        End Select

        Dim iDeviceConnected As Boolean = False

        btn_PlaylistNeu.Enabled = False
        btn_PlaylistLoeschen.Enabled = False
        btn_PlaylistRename.Enabled = False
        ' Each GoTo ok skips the connection check, so iDeviceConnected stays False and Sync and
        ' Eject stay disabled.
        If Len(Tree1.SelectedNode.Name) < 7 Then GoTo ok
        Dim dNn As Node = Nothing
        If Strings.Left(Tree1.SelectedNode.Name, 7) = "PLAYER◊" Then
            ' A player node sits directly under its group node, and a playlist node sits one level
            ' deeper, so the group is its grandparent.
            dNn = Tree1.SelectedNode.Parent
            btn_PlaylistNeu.Enabled = Val(deviceParts(0)) = 2 Or Val(deviceParts(0)) = 3  'iPOD ODER iPHONE!
            btn_PlaylistLoeschen.Enabled = False
            btn_PlaylistRename.Enabled = False
        ElseIf Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
            dNn = Tree1.SelectedNode.Parent.Parent
            btn_PlaylistNeu.Enabled = Val(deviceParts(0)) = 2 Or Val(deviceParts(0)) = 3  'iPOD ODER iPHONE!
            btn_PlaylistLoeschen.Enabled = Val(deviceParts(0)) = 2 Or Val(deviceParts(0)) = 3  'iPOD ODER iPHONE!
            btn_PlaylistRename.Enabled = Val(deviceParts(0)) = 2 Or Val(deviceParts(0)) = 3  'iPOD ODER iPHONE!
        Else
            GoTo ok
        End If
        If dNn Is Nothing Then GoTo ok

        ' A device counts as connected only when its group node is named "ANGESCHLOSSEN".
        If dNn.Name = "ANGESCHLOSSEN" Then
            iDeviceConnected = True
        End If

        If iDeviceConnected = True Then
            btn_EjectiPod.Enabled = True
            If Val(deviceParts(0)) = 2 Or Val(deviceParts(0)) = 3 Then
                ' The eject tag is "iPod" plus the player ID for types 2 and 3. For other devices
                ' it is "USB_" plus TagString field 5.
                btn_EjectiPod.Tag = "iPod" & pName(1)
            Else
                btn_EjectiPod.Tag = "USB_" & deviceParts(5)
            End If
            btn_iPod_DelAll.Enabled = True
        End If
ok:

        btn_Synchronisieren.Enabled = iDeviceConnected
        btn_Playlisten.Refresh()
        btn_Playlisten.RecalcSize()

        btn_Geraetloeschen.Refresh()
        btn_Geraetloeschen.RecalcSize()

        RibbonBar_Player.RecalcLayout()

        Dim sSQL As String = ""
        Dim sSQLCount As String = ""
        ' Single quotes are doubled to fit inside the SQL literals, e.g. O'Neil becomes O''Neil.
        Dim sqlPlayerID As String = Replace(PlayerID, "'", "''")
        Dim sqlPlaylistname As String = Replace(Playlistname, "'", "''")
        ' With no playlist name, all tracks of the player come from Player_Tracks. Otherwise the
        ' rows of that playlist come from iPod_Playlists, and entries with an empty ACAFileID are
        ' left out. Each count query uses the same WHERE clause as its row query, so the two
        ' totals match.
        If Playlistname = "" Then
            sSQL = "SELECT * FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID='" & sqlPlayerID & "' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
            sSQLCount = "SELECT COUNT(Musik_Dateien.ID) FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID='" & sqlPlayerID & "' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
        Else
            sSQL = "SELECT * FROM Musik_Dateien, iPod_Playlists WHERE iPod_Playlists.PlayerID='" & sqlPlayerID & "' AND iPod_Playlists.ACAFileID=Musik_Dateien.FileID AND iPod_Playlists.PLName='" & sqlPlaylistname & "' AND iPod_Playlists.ACAFileID<>''"
            sSQLCount = "SELECT COUNT(Musik_Dateien.ID) FROM Musik_Dateien, iPod_Playlists WHERE iPod_Playlists.PlayerID='" & sqlPlayerID & "' AND iPod_Playlists.ACAFileID=Musik_Dateien.FileID AND iPod_Playlists.PLName='" & sqlPlaylistname & "' AND iPod_Playlists.ACAFileID<>''"
        End If
        FillGrid(sSQL, sSQLCount)

        ' Uses the ID from the node name, not the PlayerID parameter; the two are the same part of
        ' the name for player and playlist nodes.
        Playlisten_in_Popups(parts(1))

        RibbonBar_Bearbeiten.Width = 2000
        RibbonBar_Bearbeiten.RecalcLayout()
    End Sub

    Private Sub tmr_FullRefresh_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_FullRefresh.Tick
        ' One-shot timer that only passes on to the tree rebuild timer.
        tmr_FullRefresh.Enabled = False
        tmr_BuildTree.Enabled = True
    End Sub

    Private Sub btn_AddPlayerCustom_Click(sender As System.Object, e As System.EventArgs) Handles btn_AddPlayerCustom.Click
        Dim oDial As New FolderBrowserDialog
        With oDial
            .Description = LangTxt(2439)
            .RootFolder = Environment.SpecialFolder.MyComputer
            .SelectedPath = ""
            .ShowNewFolderButton = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim a As String = .SelectedPath
                ' Only drive-letter paths pass: the second character must be ":", so UNC paths are
                ' ignored. Only the letter is kept, e.g. "e:\Musik" becomes "E".
                If Len(a) > 1 Then
                    If Mid(a, 2, 1) = ":" Then
                        a = UCase(Strings.Left(a, 1))
                        Dim d As New IO.DriveInfo(a & ":\")
                        ' Drives that are not ready are silently ignored. Only the listed drive
                        ' types continue; network and CD drives end the method.
                        If d.IsReady Then
                            Select Case d.DriveType
                                Case IO.DriveType.Fixed, IO.DriveType.Removable, IO.DriveType.Ram, IO.DriveType.NoRootDirectory, IO.DriveType.Unknown
                                    'ok
                                Case Else
                                    Exit Sub
                            End Select
                            ' Drives A and C are never offered as players.
                            If a <> "A" And a <> "C" Then
                                Dim n As String = d.VolumeLabel
                                ' An empty volume label falls back to a localized default name.
                                If Trim(n) = "" Then n = LangTxt(2431)
                                ' The description is label¦total size¦free space¦-1¦drive letter;
                                ' the node text and TagString below read their fields from it by
                                ' index.
                                Dim sNdesc As String = n & "¦" & FormatiertGroesse(d.TotalSize, "#") & "¦" & FormatiertGroesse(d.AvailableFreeSpace, "#") & "¦-1¦" & a
                                Dim newN As New Node
                                With newN
                                    ' A fresh GUID keeps the node name unique. The NEUPLAYER◊
                                    ' prefix makes the selection tick open the add dialog for it.
                                    .Name = "NEUPLAYER◊" & LCase(Guid.NewGuid.ToString)

                                    Dim jptheile() As String = Split(sNdesc, "¦")

                                    .Text = "<b>" & jptheile(0) & "</b><br/>" & jptheile(2) & " " & LangTxt(2494) & " " & jptheile(1) & " " & LangTxt(2432)
                                    ' "1" = DeviceTyp | "0" = ArtikelCount | "0" = PlaylistenCount
                                    .TagString = "1¦0¦0¦¦" & jptheile(4) & "¦" & jptheile(0)
                                    .Image = My.Resources.Player_Benutzerdefiniert_Neu_32
                                End With

                                ' FindNodeByName is tried first. If it fails, the top-level nodes
                                ' are searched for the group, and the group found there is made
                                ' visible.
                                Dim nErk As Node = Nothing
                                Try
                                    nErk = Tree1.FindNodeByName("TN_Erkannte")
                                Catch ex As Exception

                                End Try
                                If nErk Is Nothing Then
                                    For Each nCl As Node In Tree1.Nodes
                                        If nCl.Name = "TN_Erkannte" Then
                                            nCl.Visible = True
                                            nErk = nCl
                                            Exit For
                                        End If
                                    Next
                                End If
                                nErk.Nodes.Add(newN)

                                ' Selecting the new node raises AfterNodeSelect, and through the
                                ' timer this opens frm_MP3PlayerAufnehmen, since the node's type
                                ' is 1.
                                Tree1.SelectedNode = newN
                            End If
                        End If
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub btn_Geraetloeschen_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Geraetloeschen.EnabledChanged
        ' Keeps both duplicate delete buttons enabled exactly when the main one is.
        btn_Geraetloeschen2.Enabled = btn_Geraetloeschen.Enabled
        btn_Geraetloeschen3.Enabled = btn_Geraetloeschen.Enabled
    End Sub

    ''' <summary>
    ''' The name and type are read first only to build the confirmation text. If no row exists, both
    ''' reads throw and are caught, leaving an empty name and type 0, which gets the generic text.
    ''' </summary>
    Private Sub btn_Geraetloeschen_Click(sender As System.Object, e As System.EventArgs) Handles btn_Geraetloeschen.Click

        Dim iPLT As String = ""
        Dim oCon2 As New OleDbConnection(oConnConStr)
        Dim oCmd2 As New OleDbCommand
        oCmd2.Connection = oCon2
        Dim oRead2 As OleDbDataReader = Nothing
        oCon2.Open()
        Dim iPName As String = ""
        Dim iPID As String = CType(btn_Geraetloeschen.Tag, String)
        Dim sqlPID As String = Replace(iPID, "'", "''")
        Dim iPTyp As Integer = 0
        oCmd2.CommandText = "SELECT PlayerName, PlayerTyp FROM Player WHERE PlayerID='" & sqlPID & "'"
        oRead2 = oCmd2.ExecuteReader
        oRead2.Read()
        Try
            iPName = Restore_Sonderzeichen(oRead2.GetString(0))
        Catch ex As Exception

        End Try
        Try
            iPTyp = oRead2.GetValue(1)
        Catch ex As Exception

        End Try
        oRead2.Close()
        oCon2.Close()

        Dim sP As String = ""
        Select Case iPTyp
            Case 2
                sP = LangTxt(2440)
            Case 3
                sP = LangTxt(2441)
            Case Else
                sP = LangTxt(2442)
        End Select

        ' Rows are deleted only when the user answers Yes; otherwise the connection is disposed
        ' untouched.
        If GBFunc.GBmsg(sP & " <b>" & iPName & "</b> " & LangTxt(2443), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            oCon2.Open()
            Cursor = Cursors.WaitCursor : My.Application.DoEvents()

            ' The four deletes run one after another, each in its own Try. A failing delete does
            ' not stop the others, so one table can keep rows whose matches elsewhere are gone.
            oCmd2.CommandText = "DELETE FROM Player WHERE PlayerID='" & sqlPID & "'"
            Try
                oCmd2.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            oCmd2.CommandText = "DELETE FROM Player_Tracks WHERE PlayerID='" & sqlPID & "'"
            Try
                oCmd2.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            oCmd2.CommandText = "DELETE FROM iPod_Playlists WHERE PlayerID='" & sqlPID & "'"
            Try
                oCmd2.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            oCmd2.CommandText = "DELETE FROM Player_Del WHERE PlayerID='" & sqlPID & "'"
            Try
                oCmd2.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            Cursor = Cursors.Default
            oCon2.Close()
            oCon2.Dispose()

            ' The tree is rebuilt so the deleted player disappears from it.
            tmr_BuildTree.Enabled = True
        Else
            oCon2.Dispose()
        End If
    End Sub

    Private Sub btn_Geraetloeschen2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Geraetloeschen2.Click
        ' Both duplicate buttons pass Nothing, which works because the main handler never reads
        ' sender or e.
        btn_Geraetloeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Geraetloeschen3_Click(sender As System.Object, e As System.EventArgs) Handles btn_Geraetloeschen3.Click
        btn_Geraetloeschen_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_LyricEditieren_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn_LyricEditieren.CheckedChanged
        If btn_LyricEditieren.Checked = True Then
            ' Checked widens the panel to 170 and shows the editor; unchecked shrinks it to 44.
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If
        ' The setting is saved only after loading, so restoring the check state at startup does
        ' not write back.
        If LoadComplete = True Then
            CUsettings.Geraete.LyricSpeedEdit = btn_LyricEditieren.Checked
        End If
    End Sub

    Private Sub btn_EQ1_Click(sender As System.Object, e As System.EventArgs) Handles btn_EQ1.Click
        frmMain.Equalizer_Button_Click(sender, e)
    End Sub

    Private Sub txt_Lyric_MouseWheel(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles txt_Lyric.MouseWheel
        ' One wheel notch (Delta 120) gives 120 * -1 / 10 = -12, so scrolling down moves the panel
        ' 12 pixels. Negative results are clamped to 0, and values the scrollbar rejects are
        ' ignored.
        Dim r2 As Integer = CInt(Panel_Info1_Lyric.VerticalScroll.Value + e.Delta * -1 / 10)
        If r2 < 0 Then r2 = 0
        Try
            Panel_Info1_Lyric.VerticalScroll.Value = r2
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_Lyric_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_Lyric.TextChanged
        Dim r2 As Integer = txt_Lyric.Lines.Length
        ' The height is 15 per line plus one spare line, e.g. 3 lines give 60. This runs before
        ' the LoadComplete check, so it also applies while loading.
        txt_Lyric.Height = (r2 + 1) * 15

        If Not LoadComplete Then Exit Sub
        If AllowLyricChanges Then
            ' Tag_PlayBt holds "md5|row". The ReDim guarantees element 1 exists, so a tag without
            ' "|" gives row 0, which the range check rejects.
            Dim pthe() As String = Split(Tag_PlayBt, "|")
            ReDim Preserve pthe(1)
            Dim iRow As Integer = Val(pthe(1))
            Dim iCol As Integer = getColNoFromName("LYRIC")
            If iRow > 0 And iRow < Grid1.Rows.Count Then
                If iCol > -1 Then
                    Grid1.SetData(iRow, iCol, txt_Lyric.Text)
                    ' The grid cell is updated before Aenderungen_Uebernehmen runs, so the change
                    ' is taken from a grid that already holds the new text.
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
                End If
            End If
        End If
    End Sub

    Private Sub btn_Info1_JetztScrollStarten_Click(sender As System.Object, e As System.EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        ' The current position is divided by 1000 here and multiplied back by 1000 when stored,
        ' e.g. 83500 becomes 83.5 and later 83500 again. Setting Value raises ValueChanged, which
        ' saves it.
        num_Info1_StartScroll.Value = AudioDjStudio1.GetCurrentPos(0) / 1000
    End Sub

    Private Sub num_Info1_StartScroll_ValueChanged(sender As System.Object, e As System.EventArgs) Handles num_Info1_StartScroll.ValueChanged
        If AllowLyricChanges Then
            Dim pthe() As String = Split(Tag_Lyric, "|")
            ' Tag_Lyric holds "start|flag". The new start is written as a whole number and the old
            ' flag is kept, e.g. 83.5 gives "83500|1".
            Dim tlNew As String = Format(num_Info1_StartScroll.Value * 1000, "#################0") & "|" & pthe(1)
            LyricStartScroll = num_Info1_StartScroll.Value * 1000
            pthe = Split(Tag_PlayBt, "|")
            ReDim Preserve pthe(1)
            Dim sMD5 As String = pthe(0)
            Dim iCurRow As Integer = Val(pthe(1))
            ' The same "start|flag" string goes to the lyric box Tag, Tag_Lyric and the grid
            ' cell's user data, so all three stay in step. The database row is then updated by
            ' MD5.
            txt_Lyric.Tag = tlNew
            Tag_Lyric = txt_Lyric.Tag
            Dim iCol As Integer = getColNoFromName("LYRIC")
            If iCol > -1 Then
                If iCurRow > 0 And iCurRow < Grid1.Rows.Count Then
                    Grid1.SetUserData(iCurRow, iCol, tlNew)
                End If
            End If
            DB.Update_Lyric_Scrollwerte(sMD5, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub

    Private Sub chk_ScrollThisLyric_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_ScrollThisLyric.CheckedChanged
        If AllowLyricChanges Then
            Dim pthe() As String = Split(Tag_Lyric, "|")
            ' The start value is kept and the flag is replaced by "1" or "0", the mirror image of
            ' the start-time handler above.
            Dim tlNew As String = pthe(0) & "|"
            If chk_ScrollThisLyric.Checked Then
                tlNew &= "1"
            Else
                tlNew &= "0"
            End If
            LyricStartScroll = Val(pthe(0))
            pthe = Split(Tag_PlayBt, "|")
            ReDim Preserve pthe(1)
            Dim sMD5 As String = pthe(0)
            Dim iCurRow As Integer = Val(pthe(1))
            txt_Lyric.Tag = tlNew
            Tag_Lyric = txt_Lyric.Tag
            Dim iCol As Integer = getColNoFromName("LYRIC")
            If iCol > -1 Then
                If iCurRow > 0 And iCurRow < Grid1.Rows.Count Then
                    Grid1.SetUserData(iCurRow, iCol, tlNew)
                End If
            End If
            DB.Update_Lyric_Scrollwerte(sMD5, num_Info1_StartScroll.Value * 1000, chk_ScrollThisLyric.Checked)
        End If
    End Sub

    Private Sub btn_Spalten_OptBreite_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_OptBreite.Click
        ' Autosizes all columns, then calls SetSpaltenSet.
        Grid1.AutoSizeCols()
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_WIF_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_WIF.Click
        ' Each column button flips its own Checked state before calling SetSpaltenSet; the
        ' handlers below repeat this pattern for one column each.
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WINICON_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_WINICON.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WERTUNG_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_WERTUNG.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ALBUM_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_ALBUM.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_INTERPRET_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_INTERPRET.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TITEL_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_TITEL.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_DAUER_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_DAUER.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TRACK_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_TRACK.Click
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_GENRE_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spalten_GENRE.Click
        ' A new column button needs its own handler with the same toggle-then-SetSpaltenSet steps.
        CType(sender, ButtonItem).Checked = Not CType(sender, ButtonItem).Checked
        SetSpaltenSet()
    End Sub

End Class
