' Handlers for the jukebox playlist buttons move file entries from the library grid (Grid1) into
' the playlist grid (Grid2), reorder and remove them, build shuffled or top-rated lists from the
' Musik_Dateien table, and save the playlist to the Playlisten table and the tree. Row 0 of both
' grids is a header, so every loop starts at row 1. The playlist's ID lives in the name text box's
' Tag as "pl-" plus a GUID, and that ID links the database row to the tree node "JUKEBOXPLAYLIST_"
' plus ID. The needSave flag is set by every edit, checked before a list is replaced, and cleared
' only after a successful save.
Imports AudioDjStudio

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Buttons Playlist Column 1"
    Private Sub Grid1_StartDrag(sender As Object, e As DragEventArgs) Handles Grid1.StartDrag
        ' The user data in the WINICON column holds the file entries that AddFilesToPlaylist takes
        ' and that playlists store.
        Dim ColNoFile As Integer = getColNoFromName("WINICON", False)

        Dim s As String = ""
        With Grid1
            For t As Integer = 1 To .Rows.Count - 1
                If .Rows(t).Selected Then
                    If s = "" Then
                        ' Selected rows are joined with "|" in grid order, so selecting rows 2 and
                        ' 5 carries "entry2|entry5" as Unicode text in the drag data.
                        s = .GetUserData(t, ColNoFile)
                    Else
                        s += "|" + .GetUserData(t, ColNoFile)
                    End If
                End If
            Next
        End With
        e.Data.SetData(DataFormats.UnicodeText, True, s)
    End Sub

    ''' <summary>
    ''' With Alle set, every data row is taken whatever the selection is, which is how the add-all
    ''' button reuses this handler.
    ''' </summary>
    Private Sub btn_AddToPlaylist_Click(sender As Object, e As EventArgs, Optional Alle As Boolean = False)

        Dim ColNoFile As Integer = getColNoFromName("WINICON", False)
        Dim fList As New ArrayList
        With Grid1
            For t As Integer = 1 To .Rows.Count - 1
                If .Rows(t).Selected Or Alle Then
                    fList.Add(.GetUserData(t, ColNoFile))
                End If
            Next
        End With

        AddFilesToPlaylist(fList)

        ' A playlist without an ID in the Tag gets a new GUID-based ID and a default name with the
        ' current date and time. SaveThePlaylist uses that ID as PlayListID and in the tree node
        ' name.
        With txt_PLName.TextBox
            If .Tag = "" Then
                .Tag = "pl-" + LCase(System.Guid.NewGuid.ToString())
                .Text = LangTxt(2685) + " " + Format(Now, "g")
            End If
        End With

        checkPLnameTextbox()

        TitelCountInfo()

        ' Marks the playlist as changed, so building a shuffle list or starting a new playlist
        ' asks to save it first.
        needSave = True

        check_ReShuffle()

    End Sub

    Private Sub btn_AddAllToPlaylist_Click(sender As Object, e As EventArgs) Handles btn_AddAllToPlaylist.Click
        btn_AddToPlaylist_Click(Nothing, Nothing, True)
    End Sub
#End Region

#Region "Buttons Playlist Column 3"

    ''' <summary>
    ''' Deletes every selected playlist row, then updates the count and the name controls and marks
    ''' the list unsaved.
    ''' </summary>
    Private Sub btn_RemoveFromPlaylist_Click(sender As Object, e As EventArgs) Handles btn_RemoveFromPlaylist.Click

        With Grid2

            ' BeginUpdate and EndUpdate hold back redrawing while several rows are removed.
            .BeginUpdate()
            For t As Integer = 1 To .Rows.Count - 1
                ' The For bound is evaluated once, so after removals t can pass the current row
                ' count. This guard skips those positions, and it also skips row 0 when t is
                ' stepped back below 1.
                If t > 0 And t < .Rows.Count Then
                    If .Rows(t).Selected Then
                        .Rows.Remove(t)
                        ' Stepping back makes the row that shifted up into position t get checked
                        ' on the next pass, so two selected rows in a row are both removed.
                        t -= 1
                    End If
                End If
            Next
            TitelCountInfo()
            .EndUpdate()

        End With

        checkPLnameTextbox()

        needSave = True

        check_ReShuffle()

    End Sub

    Private Sub btn_RemoveFromPlaylist2_Click(sender As Object, e As EventArgs) Handles btn_RemoveFromPlaylist2.Click
        btn_RemoveFromPlaylist_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_RemoveFromPlaylist_EnabledChanged(sender As Object, e As EventArgs) Handles btn_RemoveFromPlaylist.EnabledChanged
        ' Keeps the second remove button enabled exactly when the first one is.
        btn_RemoveFromPlaylist2.Enabled = btn_RemoveFromPlaylist.Enabled
    End Sub
    Private Sub cbo_Zufalltyp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Zufalltyp.SelectedIndexChanged
        ' Changes made before LoadComplete is set are not written to the settings.
        If LoadComplete Then
            CUsettings.Jukebox.ZufallTyp = cbo_Zufalltyp.SelectedIndex
        End If
    End Sub

    Sub btn_Zufallsliste_Click(sender As Object, e As EventArgs) Handles btn_Zufallsliste.Click
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_010_Click(sender As Object, e As EventArgs) Handles btn_Zufall_010.Click
        ' Each preset button stores its count in the settings before building, and
        ' Build_Zufallsliste then saves those settings and uses the count as the list size.
        CUsettings.Jukebox.ZufallAnzahl = 10
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_020_Click(sender As Object, e As EventArgs) Handles btn_Zufall_020.Click
        CUsettings.Jukebox.ZufallAnzahl = 20
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_050_Click(sender As Object, e As EventArgs) Handles btn_Zufall_050.Click
        CUsettings.Jukebox.ZufallAnzahl = 50
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_075_Click(sender As Object, e As EventArgs) Handles btn_Zufall_075.Click
        CUsettings.Jukebox.ZufallAnzahl = 75
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_100_Click(sender As Object, e As EventArgs) Handles btn_Zufall_100.Click
        CUsettings.Jukebox.ZufallAnzahl = 100
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_150_Click(sender As Object, e As EventArgs) Handles btn_Zufall_150.Click
        CUsettings.Jukebox.ZufallAnzahl = 150
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_200_Click(sender As Object, e As EventArgs) Handles btn_Zufall_200.Click
        CUsettings.Jukebox.ZufallAnzahl = 200
        Build_Zufallsliste()
    End Sub

    Private Sub btn_Zufall_250_Click(sender As Object, e As EventArgs) Handles btn_Zufall_250.Click
        CUsettings.Jukebox.ZufallAnzahl = 250
        Build_Zufallsliste()
    End Sub

    Sub btn_Top50_Click(sender As Object, e As EventArgs) Handles btn_Top50.Click
        ' The top-50 list ignores ZufallTyp and always takes at most 50 files.
        Build_Zufallsliste(True)
    End Sub

    ''' <summary>
    ''' Builds a new playlist from the database. It queries FileIDs, either filtered by ZufallTyp or
    ''' ordered for the top 50, and takes the first rows or a random sample. It then loads the
    ''' result into Grid2, gives the list a fresh ID and name, and may start playback.
    ''' </summary>
    Sub Build_Zufallsliste(Optional Top50 As Boolean = False)

        If needSave Then
            ' The current list is about to be replaced, so unsaved changes are offered for saving
            ' first.
            SpeichernFragen()
        End If

        With btn_Zufallsliste
            .Text = "<font size='+2' color='Black'><b>" + LangTxt(2663) + "</b> (" + Format(CUsettings.Jukebox.ZufallAnzahl, "##0") + ")</font>"
        End With

        btn_Zufallsliste.RecalcSize()
        RibbonBar7.RecalcLayout()

        ' Saves the settings so the chosen count and type are kept.
        WP.Save_CU_Settings("", False)

        Dim connetion As New OleDb.OleDbConnection(oConnConStr)
        Dim command As New OleDb.OleDbCommand
        command.Connection = connetion
        Dim Reader As OleDb.OleDbDataReader = Nothing


        connetion.Open()

        Dim sql As String

        sql = "SELECT FileID FROM Musik_Dateien"

        If Top50 Then
            ' Rating decides first, and PlayCount and then LastPlay break ties.
            sql += " ORDER BY Rating DESC, PlayCount DESC, LastPlay DESC"

        Else

            Dim hoechster_playcount As Double = 0.0
            Select Case CUsettings.Jukebox.ZufallTyp
                ' Only the four play-count bands need the maximum, so the extra query runs just
                ' for types 3 to 6.
                Case 3, 4, 5, 6
                    command.CommandText = "SELECT MAX(PlayCount) FROM Musik_Dateien"
                    Reader = command.ExecuteReader()
                    Reader.Read()
                    Try
                        hoechster_playcount = CDbl(Reader.GetValue(0))
                    Catch ex As Exception

                    End Try
                    Reader.Close()
            End Select


            ' div is a quarter of the highest play count, rounded up so that 4 * div reaches it,
            ' and splits play counts into four bands for types 3 to 6. For example, a maximum of
            ' 20 gives div 5, so the bands are 1–4, 5–9, 10–14 and 15–20. If MAX(PlayCount)
            ' cannot be converted to Double, for example when it is NULL on an empty table, the
            ' value stays 0 and div is 0.
            Dim div As Integer = CInt(Math.Ceiling(hoechster_playcount / 4))

            Select Case CUsettings.Jukebox.ZufallTyp

                Case 1
                    ' Type 1 orders by LastPlay ascending, so the files played longest ago come
                    ' first and the first ZufallAnzahl of them are kept below.
                    sql += " WHERE LastPlay>20000 ORDER BY LastPlay ASC"
                Case 2
                    sql += " WHERE PlayCount=0"
                Case 3
                    ' The format writes div as a plain integer with no group separators. With div
                    ' 5, type 3 gives "PlayCount>0 and PlayCount<5" and type 4 gives "PlayCount>=5
                    ' and PlayCount<10".
                    sql += " WHERE PlayCount>0 and PlayCount<" + Format(div, "####################0")
                Case 4
                    sql += " WHERE PlayCount>=" + Format(div, "####################0") + " and PlayCount<" + Format(2 * div, "####################0")
                Case 5
                    sql += " WHERE PlayCount>=" + Format(2 * div, "####################0") + " and PlayCount<" + Format(3 * div, "####################0")
                Case 6
                    ' Only the top band uses <=, so the file with the highest play count falls
                    ' into type 6.
                    sql += " WHERE PlayCount>=" + Format(3 * div, "####################0") + " and PlayCount<=" + Format(4 * div, "####################0")

                Case 7
                    ' Types 7 to 12 filter on rating thresholds. Any other ZufallTyp adds no WHERE
                    ' clause, so every file is a candidate.
                    sql += " WHERE Rating=0"
                Case 8
                    sql += " WHERE Rating>=3"
                Case 9
                    sql += " WHERE Rating>=5"
                Case 10
                    sql += " WHERE Rating>=7"
                Case 11
                    sql += " WHERE Rating>=9"
                Case 12
                    sql += " WHERE Rating>=11"

            End Select

        End If

        Dim fList As New ArrayList

        ' Type 1 and the top 50 keep the first rows in query order. All other types draw a random
        ' sample from the complete result.
        If CUsettings.Jukebox.ZufallTyp = 1 Or Top50 Then
            Dim max As Integer = CUsettings.Jukebox.ZufallAnzahl
            If Top50 Then
                max = 50
            End If

            command.CommandText = sql
            Reader = command.ExecuteReader

            Do While Reader.Read
                Dim fID As String = Reader.GetString(0)
                ' Empty IDs are skipped and do not count toward the limit.
                If fID <> "" Then
                    fList.Add(fID)
                End If
                If fList.Count >= max Then
                    Exit Do
                End If
            Loop
            Reader.Close()

        Else
            command.CommandText = sql
            Reader = command.ExecuteReader
            Dim fListAll As New ArrayList

            ' Every matching ID is read into a pool first, so the sample is drawn from the whole
            ' result and not from its beginning.
            Do While Reader.Read
                Dim fID As String = Reader.GetString(0)
                If fID <> "" Then
                    fListAll.Add(fID)
                End If
            Loop
            Reader.Close()

            ' With an empty pool, fList stays empty and no files are added after the grid is
            ' reset.
            If fListAll.Count > 0 Then
                Do While fList.Count < CUsettings.Jukebox.ZufallAnzahl
                    Randomize()
                    ' Int(Rnd() * n) gives an index from 0 to n - 1. With 4 candidates and Rnd
                    ' returning 0.9, the index is 3.
                    Dim Index As Integer = Int(Rnd() * fListAll.Count)
                    If Index > -1 And Index < fListAll.Count Then
                        If fListAll(Index) <> "*" Then
                            fList.Add(fListAll(Index))
                            fListAll(Index) = "*"
                            ' Each drawn entry leaves the pool, so no file is picked twice. The
                            ' loop stops at ZufallAnzahl files or when the pool runs out, so 30
                            ' candidates with a count of 50 give all 30 in random order.
                            fListAll.RemoveAt(Index)
                        End If

                        If fListAll.Count = 0 Then
                            Exit Do
                        End If
                    End If
                Loop

            End If
        End If

        connetion.Close()
        connetion.Dispose()


        ClearGrid2(0)

        If fList.Count > 0 Then
            AddFilesToPlaylist(fList)
        End If

        MoveColsUserSetting()

        If Grid2.Rows.Count > 1 Then
            ' The first data row is selected and focused. Focus is wrapped in Try so a failure
            ' there does not stop the rest of the setup.
            Grid2.Rows(1).Selected = True
            Grid2.Row = 1
            Grid2.Col = 0
            GridSelectionSignatur2 = ""
            Try
                Grid2.Focus()
            Catch ex As Exception

            End Try
            GridSelectionChange()

            ' Playback starts through tmr_PlayStart after 333 ms unless the settings turn this
            ' off. PlayTop50Sofort forces it once and is then reset.
            If Not CUsettings.Jukebox.DontPlayAfterShufflelist Or PlayTop50Sofort Then
                PlayTop50Sofort = False
                tmr_PlayStart.Interval = 333
                tmr_PlayStart.Enabled = True
            End If

        End If

        With txt_PLName
            If Top50 Then
                .TextBox.Text = LangTxt(2686) + " " + Format(Now, "g")
            Else
                .TextBox.Text = LangTxt(2687) + " " + Format(Now, "g")
            End If


            ' Each generated list gets a new ID, so saving it inserts a new playlist and never
            ' overwrites the one shown before.
            .TextBox.Tag = "pl-" + LCase(System.Guid.NewGuid.ToString())
        End With


        checkPLnameTextbox()

        TitelCountInfo()

        ' Whether a fresh shuffle counts as unsaved comes from ForceSaveShuffle.
        needSave = CUsettings.Jukebox.ForceSaveShuffle

        checkCellImages(False, True)

        check_ReShuffle()

    End Sub

#End Region

#Region "Buttons Playlist Column 2"
    Private Sub btn_MoveUp_Click(sender As Object, e As EventArgs) Handles btn_MoveUp.Click
        MoveSelected(False)
    End Sub

    Private Sub btn_MoveDown_Click(sender As Object, e As EventArgs) Handles btn_MoveDown.Click
        MoveSelected(True)
    End Sub

    ''' <summary>
    ''' Moves the selected playlist rows one place down or up as a block. It finds the first and
    ''' last selected row and moves each selected row between them.
    ''' </summary>
    Private Sub MoveSelected(MoveDown As Boolean)
        Dim cx1 As Integer
        Dim cx2 As Integer

        With Grid2
            cx1 = .Selection.r1
            cx2 = .Selection.r2
            .BeginUpdate()
            ' When the selection range does not match the number of selected rows, the selection
            ' is not contiguous, so the first and last selected rows are found by scanning. For
            ' example, rows 2 and 5 selected give cx1 2 and cx2 5.
            If Math.Abs(cx2 - cx1 + 1) <> .Rows.Selected.Count Then
                cx1 = -1
                cx2 = -1
                For t As Integer = 1 To .Rows.Count - 1
                    If .Rows(t).Selected And cx1 = -1 Then
                        cx1 = t
                        Exit For
                    End If
                Next
                For t As Integer = .Rows.Count - 1 To 1 Step -1
                    If .Rows(t).Selected And cx2 = -1 Then
                        cx2 = t
                        Exit For
                    End If
                Next
            End If

            Dim back As Integer = 0

            ' Moving down walks from the bottom up, so a row is never moved again after it lands
            ' one place lower. The block stays put when its last row is already at the end.
            If MoveDown And cx2 < .Rows.Count - 1 Then
                For t As Integer = cx2 To cx1 Step -1
                    If .Rows(t).Selected Then
                        .Rows(t).Move(t + 1)
                    End If
                Next
            End If
            ' Moving up walks from the top down, and cx1 > 1 keeps rows from moving above row 1
            ' into the header row.
            If Not MoveDown And cx1 > 1 Then
                For t As Integer = cx1 To cx2
                    If .Rows(t).Selected Then
                        .Rows(t).Move(t - 1)
                    End If
                Next
            End If
            checkPLnameTextbox()
            .EndUpdate()
            needSave = True
        End With

    End Sub

    ''' <summary>
    ''' Matches the name box and the save controls to the grid. With only the header row, it clears
    ''' the ID and name and disables them, so the next list gets a new ID. With data rows, it makes
    ''' sure an ID and a default name exist and enables them.
    ''' </summary>
    Private Sub checkPLnameTextbox()
        With txt_PLName
            If Grid2.Rows.Count = 1 Then
                With .TextBox
                    .Tag = ""
                    .Text = ""
                    .Enabled = False
                End With
                .Enabled = False
                ItemContainer9.Enabled = False
                btn_SavePlaylist.Enabled = False

            ElseIf Grid2.Rows.Count > 1 Then
                With .TextBox
                    If .Tag = "" Then
                        .Tag = "pl-" + LCase(System.Guid.NewGuid.ToString())
                        .Text = LangTxt(2685) + " " + Format(Now, "g")
                        .Enabled = True
                    End If
                    .Enabled = True
                End With
                ItemContainer9.Enabled = True
                btn_SavePlaylist.Enabled = True
            End If

            .Refresh()
        End With
        ItemContainer9.Refresh()
        RibbonBar7.Refresh()

        GridSelectionSignatur2 = ""
        GridSelectionChange()
    End Sub

    Private Sub SpeichernFragen()
        ' The list is saved only if the user answers Yes.
        If GBFunc.GBmsg(LangTxt(2688) + " <b>" + txt_PLName.TextBox.Text + "</b> " + LangTxt(2689), LangTxt(2690), GB_Functions.MsgboxImage.Fragezeichen, _
            GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            SaveThePlaylist()
        End If
    End Sub

    ''' <summary>
    ''' Writes the playlist as one "|"-joined string. It updates the database row and tree node when
    ''' a node with this ID exists and inserts both otherwise, and it undoes the tree change if the
    ''' database write fails.
    ''' </summary>
    Private Sub SaveThePlaylist()

        Dim new_PlayListID As String = txt_PLName.TextBox.Tag
        Dim Tag As String = "JUKEBOXPLAYLIST_" + new_PlayListID

        ' Row 0 is the header, so an empty playlist has nothing to save.
        If Grid2.Rows.Count < 2 Then
            Exit Sub
        End If

        Dim ColNoFile As Integer = getColNoFromName("WINICON", True)
        ' All rows are joined in grid order, so three rows give "a|b|c". This order is the order
        ' stored in the Inhalt column.
        Dim fList As String = Grid2.GetUserData(1, ColNoFile)
        For t As Integer = 2 To Grid2.Rows.Count - 1
            fList += "|" + Grid2.GetUserData(t, ColNoFile)
        Next

        Dim PL_Name As String = Remove_Sonderzeichen(txt_PLName.TextBox.Text, True, 255, False)
        Dim sql As String = ""
        Dim sqlParams() As String = Nothing
        Dim FoundTreeNode As DevComponents.AdvTree.Node = Nothing
        Dim oldNodeTag As Object = Nothing
        Dim oldNodeText As String = ""

        Try
            ' An existing tree node for this ID decides between UPDATE and INSERT.
            FoundTreeNode = Tree1.FindNodeByName(Tag)
        Catch ex As Exception

        End Try

        If FoundTreeNode Is Nothing Then
            sql = "INSERT INTO Playlisten (PlayListID, Bezeichnung, Inhalt) VALUES (?, ?, ?)"
            sqlParams = New String() {new_PlayListID, PL_Name, fList}

            Dim PLNode As DevComponents.AdvTree.Node = Nothing
            Try
                PLNode = Tree1.FindNodeByName("JUKEBOXPLAYLISTS")
            Catch ex As Exception

            End Try

            ' The node is added before the database write, so a failed write has to remove it
            ' again below.
            If PLNode IsNot Nothing Then
                Dim aNode As New DevComponents.AdvTree.Node
                With aNode
                    .Image = My.Resources.WMP_Playlist_16
                    .Text = txt_PLName.TextBox.Text
                    .Name = "JUKEBOXPLAYLIST_" + new_PlayListID
                    .Tag = fList
                    .ContextMenu = Kontext_Playlist
                End With
                PLNode.Nodes.Add(aNode)
                PLNode.Expanded = True

                Try
                    Tree1.SelectedNode = aNode
                Catch ex As Exception

                End Try

            End If

        Else
            ' The old tag and text are kept so the node can be restored if the update fails.
            oldNodeTag = FoundTreeNode.Tag
            oldNodeText = FoundTreeNode.Text
            FoundTreeNode.Tag = fList
            FoundTreeNode.Text = txt_PLName.TextBox.Text
            sql = "UPDATE Playlisten SET Bezeichnung=?, Inhalt=? WHERE PlayListID=?"
            sqlParams = New String() {PL_Name, fList, new_PlayListID}

        End If

        Dim connetion As New OleDb.OleDbConnection(oConnConStr), command As New OleDb.OleDbCommand
        command.Connection = connetion
        command.CommandText = sql
        For Each sqlParam As String In sqlParams
            ' OleDb placeholders are matched by position, so the order in sqlParams must follow
            ' the "?" marks in the SQL. A Nothing value is sent as an empty string.
            command.Parameters.AddWithValue("?", If(sqlParam, ""))
        Next

        Dim saved As Boolean = False
        ' Errors from opening the database or from the insert or update are shown, the tree node
        ' is put back and the playlist stays unsaved.
        Try
            connetion.Open()
            command.ExecuteNonQuery()
            saved = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        connetion.Close()
        connetion.Dispose()

        If Not saved Then
            If FoundTreeNode Is Nothing Then
                Dim addedNode As DevComponents.AdvTree.Node = Nothing
                Try
                    ' The node added above is found again by name and removed, so the tree does
                    ' not show a playlist that was never stored.
                    addedNode = Tree1.FindNodeByName(Tag)
                Catch ex As Exception

                End Try
                If addedNode IsNot Nothing AndAlso addedNode.Parent IsNot Nothing Then
                    addedNode.Parent.Nodes.Remove(addedNode)
                End If
            Else
                FoundTreeNode.Tag = oldNodeTag
                FoundTreeNode.Text = oldNodeText
            End If
            Exit Sub
        End If

        ' Cleared only after a successful write, so a failed save still counts as unsaved.
        needSave = False


    End Sub

    Sub btn_NeuePlaylist_Click(sender As Object, e As EventArgs) Handles btn_NeuePlaylist.Click

        If needSave Then
            SpeichernFragen()
        End If
        ' needSave is cleared even when the user declines to save, because the list is about to be
        ' discarded.
        needSave = False

        With AudioDjStudio1
            ' Both players are stopped only if player 0 is active. The thread then sleeps for
            ' FadeOutTimeLength milliseconds before closing both sounds, and each call is guarded
            ' so one failure does not skip the others.
            If .GetPlayerStatus(0) <> enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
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

        ClearGrid2(0)
        MoveColsUserSetting()
        ' When the grid holds only its header row, checkPLnameTextbox clears the ID tag and
        ' disables saving, so the next list starts under a new ID.
        checkPLnameTextbox()

    End Sub

    Private Sub btn_SavePlaylist_Click(sender As Object, e As EventArgs) Handles btn_SavePlaylist.Click

        SaveThePlaylist()

    End Sub

#End Region

End Class
