' Copies data between the two grids of the jukebox form, deletes a playlist, exports Grid2 as an
' M3U file, shows a count, duration and size summary for Grid2, and lays out both grids after a
' playlist load. GridSync goes through the selected source rows and finds each row's match in the
' target grid by the user data of the WINICON column. It then copies that row's cell values, user
' data and images across. GridSelectionSignatur2 is cleared before each GridSelectionChange call,
' and needSave is reset after a playlist is deleted or loaded. Grid2 column indices come from
' getColNoFromName with True, as in TitelCountInfo and the M3U export.
Imports System.Collections.Generic
Imports AudioDjStudio
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Threading
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With von2nach1 False, Grid1 is the source and Grid2 the target; with True it is the other
    ''' way round. The G1ColNo_* variables hold column indices in the source grid and the G2ColNo_*
    ''' variables hold indices in the target grid, whichever physical grid that is. All start at -1
    ''' until getColNoFromName fills them.
    ''' </summary>
    Private Sub GridSync(ByVal von2nach1 As Boolean)
        Dim G1ColNo_WIF = -1
        Dim G1ColNo_WINICON = -1
        Dim G1ColNo_WERTUNG = -1
        Dim G1ColNo_ALBUM = -1
        Dim G1ColNo_INTERPRET = -1
        Dim G1ColNo_TITEL = -1
        Dim G1ColNo_DAUER = -1
        Dim G1ColNo_TRACK = -1
        Dim G1ColNo_GENRE = -1
        Dim G1ColNo_JAHR = -1
        Dim G1ColNo_LYRIC = -1
        Dim G1ColNo_BITRATE = -1
        Dim G1ColNo_BPM = -1
        Dim G1ColNo_TYP = -1
        Dim G1ColNo_GROESSE = -1
        Dim G1ColNo_ANZGEHOERT = -1
        Dim G1ColNo_ZULGEHOERT = -1
        Dim G1ColNo_HINZUAM = -1
        Dim G1ColNo_KOMMENTAR = -1
        Dim G1ColNo_KOMPONIST = -1
        Dim G1ColNo_DIRIGENT = -1
        Dim G1ColNo_ORCHESTER = -1

        Dim G2ColNo_WIF = -1
        Dim G2ColNo_WINICON = -1
        Dim G2ColNo_WERTUNG = -1
        Dim G2ColNo_ALBUM = -1
        Dim G2ColNo_INTERPRET = -1
        Dim G2ColNo_TITEL = -1
        Dim G2ColNo_DAUER = -1
        Dim G2ColNo_TRACK = -1
        Dim G2ColNo_GENRE = -1
        Dim G2ColNo_JAHR = -1
        Dim G2ColNo_LYRIC = -1
        Dim G2ColNo_BITRATE = -1
        Dim G2ColNo_BPM = -1
        Dim G2ColNo_TYP = -1
        Dim G2ColNo_GROESSE = -1
        Dim G2ColNo_ANZGEHOERT = -1
        Dim G2ColNo_ZULGEHOERT = -1
        Dim G2ColNo_HINZUAM = -1
        Dim G2ColNo_KOMMENTAR = -1
        Dim G2ColNo_KOMPONIST = -1
        Dim G2ColNo_DIRIGENT = -1
        Dim G2ColNo_ORCHESTER = -1

        'Flex
        Dim ziel_flexAlbum As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Dim quell_flexAlbum As C1.Win.C1FlexGrid.C1FlexGrid = Nothing

        If Not von2nach1 Then
            quell_flexAlbum = Me.Grid1
            ziel_flexAlbum = Me.Grid2
        Else
            quell_flexAlbum = Me.Grid2
            ziel_flexAlbum = Me.Grid1
        End If

        ' Passing von2nach1 looks up columns in the source grid, because True selects Grid2, and
        ' Grid2 is the source when von2nach1 is True.
        G1ColNo_WIF = getColNoFromName("WIF", von2nach1)
        G1ColNo_WINICON = getColNoFromName("WINICON", von2nach1)
        G1ColNo_WERTUNG = getColNoFromName("WERTUNG", von2nach1)
        G1ColNo_ALBUM = getColNoFromName("ALBUM", von2nach1)
        G1ColNo_INTERPRET = getColNoFromName("INTERPRET", von2nach1)
        G1ColNo_TITEL = getColNoFromName("TITEL", von2nach1)
        G1ColNo_DAUER = getColNoFromName("DAUER", von2nach1)
        G1ColNo_TRACK = getColNoFromName("TRACK", von2nach1)
        G1ColNo_GENRE = getColNoFromName("GENRE", von2nach1)
        G1ColNo_JAHR = getColNoFromName("JAHR", von2nach1)
        G1ColNo_LYRIC = getColNoFromName("LYRIC", von2nach1)
        G1ColNo_BITRATE = getColNoFromName("BITRATE", von2nach1)
        G1ColNo_BPM = getColNoFromName("BPM", von2nach1)
        G1ColNo_TYP = getColNoFromName("TYP", von2nach1)
        G1ColNo_GROESSE = getColNoFromName("GROESSE", von2nach1)
        G1ColNo_ANZGEHOERT = getColNoFromName("ANZGEHOERT", von2nach1)
        G1ColNo_ZULGEHOERT = getColNoFromName("ZULGEHOERT", von2nach1)
        G1ColNo_HINZUAM = getColNoFromName("HINZUAM", von2nach1)
        G1ColNo_KOMMENTAR = getColNoFromName("KOMMENTAR", von2nach1)
        G1ColNo_KOMPONIST = getColNoFromName("KOMPONIST", von2nach1)
        G1ColNo_DIRIGENT = getColNoFromName("DIRIGENT", von2nach1)
        G1ColNo_ORCHESTER = getColNoFromName("ORCHESTER", von2nach1)

        ' The negated flag looks up the same column names in the target grid, so the two grids may
        ' order their columns differently.
        G2ColNo_WIF = getColNoFromName("WIF", Not von2nach1)
        G2ColNo_WINICON = getColNoFromName("WINICON", Not von2nach1)
        G2ColNo_WERTUNG = getColNoFromName("WERTUNG", Not von2nach1)
        G2ColNo_ALBUM = getColNoFromName("ALBUM", Not von2nach1)
        G2ColNo_INTERPRET = getColNoFromName("INTERPRET", Not von2nach1)
        G2ColNo_TITEL = getColNoFromName("TITEL", Not von2nach1)
        G2ColNo_DAUER = getColNoFromName("DAUER", Not von2nach1)
        G2ColNo_TRACK = getColNoFromName("TRACK", Not von2nach1)
        G2ColNo_GENRE = getColNoFromName("GENRE", Not von2nach1)
        G2ColNo_JAHR = getColNoFromName("JAHR", Not von2nach1)
        G2ColNo_LYRIC = getColNoFromName("LYRIC", Not von2nach1)
        G2ColNo_BITRATE = getColNoFromName("BITRATE", Not von2nach1)
        G2ColNo_BPM = getColNoFromName("BPM", Not von2nach1)
        G2ColNo_TYP = getColNoFromName("TYP", Not von2nach1)
        G2ColNo_GROESSE = getColNoFromName("GROESSE", Not von2nach1)
        G2ColNo_ANZGEHOERT = getColNoFromName("ANZGEHOERT", Not von2nach1)
        G2ColNo_ZULGEHOERT = getColNoFromName("ZULGEHOERT", Not von2nach1)
        G2ColNo_HINZUAM = getColNoFromName("HINZUAM", Not von2nach1)
        G2ColNo_KOMMENTAR = getColNoFromName("KOMMENTAR", Not von2nach1)
        G2ColNo_KOMPONIST = getColNoFromName("KOMPONIST", Not von2nach1)
        G2ColNo_DIRIGENT = getColNoFromName("DIRIGENT", Not von2nach1)
        G2ColNo_ORCHESTER = getColNoFromName("ORCHESTER", Not von2nach1)

        ' Both grids suppress repainting while cells are rewritten; the matching EndUpdate calls
        ' come only after GridSelectionChange has run.
        quell_flexAlbum.BeginUpdate()
        ziel_flexAlbum.BeginUpdate()

        ' Starts at row 1, so the source header row is never copied, and only rows marked Selected
        ' are processed.
        For X1 = 1 To quell_flexAlbum.Rows.Count - 1
            If quell_flexAlbum.Rows(X1).Selected Then
                ' The target scan starts at row 0, so the target header row is also compared
                ' against the key. With two selected rows and a 50-row target, this means up to
                ' 100 comparisons.
                For Y1 = 0 To ziel_flexAlbum.Rows.Count - 1
                    ' Rows are matched by the user data of the WINICON column, not by position. A
                    ' selected source row with no matching target row changes nothing.
                    If ziel_flexAlbum.GetUserData(Y1, G2ColNo_WINICON) = quell_flexAlbum.GetUserData(X1, G1ColNo_WINICON) Then
                        ziel_flexAlbum.SetData(Y1, G2ColNo_WIF, quell_flexAlbum.GetData(X1, G1ColNo_WIF))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_WINICON, quell_flexAlbum.GetData(X1, G1ColNo_WINICON))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_WERTUNG, quell_flexAlbum.GetData(X1, G1ColNo_WERTUNG))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_ALBUM, quell_flexAlbum.GetData(X1, G1ColNo_ALBUM))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_INTERPRET, quell_flexAlbum.GetData(X1, G1ColNo_INTERPRET))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_TITEL, quell_flexAlbum.GetData(X1, G1ColNo_TITEL))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_DAUER, quell_flexAlbum.GetData(X1, G1ColNo_DAUER))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_TRACK, quell_flexAlbum.GetData(X1, G1ColNo_TRACK))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_GENRE, quell_flexAlbum.GetData(X1, G1ColNo_GENRE))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_JAHR, quell_flexAlbum.GetData(X1, G1ColNo_JAHR))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_LYRIC, quell_flexAlbum.GetData(X1, G1ColNo_LYRIC))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_BITRATE, quell_flexAlbum.GetData(X1, G1ColNo_BITRATE))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_BPM, quell_flexAlbum.GetData(X1, G1ColNo_BPM))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_TYP, quell_flexAlbum.GetData(X1, G1ColNo_TYP))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_GROESSE, quell_flexAlbum.GetData(X1, G1ColNo_GROESSE))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_ANZGEHOERT, quell_flexAlbum.GetData(X1, G1ColNo_ANZGEHOERT))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_ZULGEHOERT, quell_flexAlbum.GetData(X1, G1ColNo_ZULGEHOERT))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_HINZUAM, quell_flexAlbum.GetData(X1, G1ColNo_HINZUAM))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_KOMMENTAR, quell_flexAlbum.GetData(X1, G1ColNo_KOMMENTAR))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_KOMPONIST, quell_flexAlbum.GetData(X1, G1ColNo_KOMPONIST))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_DIRIGENT, quell_flexAlbum.GetData(X1, G1ColNo_DIRIGENT))
                        ziel_flexAlbum.SetData(Y1, G2ColNo_ORCHESTER, quell_flexAlbum.GetData(X1, G1ColNo_ORCHESTER))

                        ' The WINICON user data is not copied here, because it is the match key
                        ' and already equal in both rows.
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_WIF, quell_flexAlbum.GetUserData(X1, G1ColNo_WIF))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_WERTUNG, quell_flexAlbum.GetUserData(X1, G1ColNo_WERTUNG))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_ALBUM, quell_flexAlbum.GetUserData(X1, G1ColNo_ALBUM))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_INTERPRET, quell_flexAlbum.GetUserData(X1, G1ColNo_INTERPRET))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_TITEL, quell_flexAlbum.GetUserData(X1, G1ColNo_TITEL))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_DAUER, quell_flexAlbum.GetUserData(X1, G1ColNo_DAUER))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_TRACK, quell_flexAlbum.GetUserData(X1, G1ColNo_TRACK))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_GENRE, quell_flexAlbum.GetUserData(X1, G1ColNo_GENRE))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_JAHR, quell_flexAlbum.GetUserData(X1, G1ColNo_JAHR))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_LYRIC, quell_flexAlbum.GetUserData(X1, G1ColNo_LYRIC))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_BITRATE, quell_flexAlbum.GetUserData(X1, G1ColNo_BITRATE))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_BPM, quell_flexAlbum.GetUserData(X1, G1ColNo_BPM))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_TYP, quell_flexAlbum.GetUserData(X1, G1ColNo_TYP))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_GROESSE, quell_flexAlbum.GetUserData(X1, G1ColNo_GROESSE))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_ANZGEHOERT, quell_flexAlbum.GetUserData(X1, G1ColNo_ANZGEHOERT))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_ZULGEHOERT, quell_flexAlbum.GetUserData(X1, G1ColNo_ZULGEHOERT))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_HINZUAM, quell_flexAlbum.GetUserData(X1, G1ColNo_HINZUAM))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_KOMMENTAR, quell_flexAlbum.GetUserData(X1, G1ColNo_KOMMENTAR))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_KOMPONIST, quell_flexAlbum.GetUserData(X1, G1ColNo_KOMPONIST))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_DIRIGENT, quell_flexAlbum.GetUserData(X1, G1ColNo_DIRIGENT))
                        ziel_flexAlbum.SetUserData(Y1, G2ColNo_ORCHESTER, quell_flexAlbum.GetUserData(X1, G1ColNo_ORCHESTER))

                        ' Each image is cloned so the two grids do not share one Image instance.
                        ' If the source cell has no image, the Clone call throws, the exception is
                        ' swallowed, and the target image is left as it was.
                        Try
                            ziel_flexAlbum.SetCellImage(Y1, G2ColNo_WINICON, DirectCast(quell_flexAlbum.GetCellImage(X1, G1ColNo_WINICON).Clone, Image))
                        Catch ex As Exception

                        End Try

                        Try
                            ziel_flexAlbum.SetCellImage(Y1, G2ColNo_WERTUNG, DirectCast(quell_flexAlbum.GetCellImage(X1, G1ColNo_WERTUNG).Clone(), Image))
                        Catch ex As Exception

                        End Try
                        ' Only the first matching target row is updated; later rows with the same
                        ' key keep their old values.
                        Exit For
                    End If
                Next
            End If
        Next

        ' Clearing the stored signature before calling GridSelectionChange means the comparison in
        ' that call starts from an empty value rather than the previous selection.
        GridSelectionSignatur2 = ""
        GridSelectionChange()


        quell_flexAlbum.EndUpdate()
        ziel_flexAlbum.EndUpdate()

    End Sub

    Private Sub btn_DeletePlaylist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_DeletePlaylist.Click
        'Playlist aus Auswahlliste löschen
        Dim PlaylistDisplayName = Tree1.SelectedNode.Text
        Dim ListID As String
        ' Drops the first 16 characters of the node name to get the ID used in the delete
        ' statement. For a 20-character name, Len minus 16 is 4, so the last 4 characters are
        ' kept. A name shorter than 16 characters gives a negative length, which Strings.Right
        ' rejects with an exception.
        ListID = Strings.Right(Tree1.SelectedNode.Name, Len(Tree1.SelectedNode.Name) - 16)
        Dim ListIDDisplayName = Tree1.SelectedNode.Name
        With GBFunc
            ' Nothing is stopped, removed or deleted unless the dialog returns Yes.
            If .GBmsg(LangTxt(2691) & " <b>" & PlaylistDisplayName & "</b> " & LangTxt(2692), LangTxt(1493), _
                       GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) _
                = MsgBoxResult.Yes Then

                needSave = False
                With AudioDjStudio1
                    ' Only player 0's status is checked, but when it is not 0 both players 0 and 1
                    ' are stopped and closed. Each call sits in its own Try, so one failure does
                    ' not skip the others.
                    If .GetPlayerStatus(0) <> 0 Then
                        'playing
                        Try
                            .StopSound(0)
                        Catch ex As Exception

                        End Try

                        Try
                            .StopSound(1)
                        Catch ex As Exception

                        End Try

                        ' Blocks the UI thread for the configured fade-out time between stopping
                        ' and closing the sounds.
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
                Try
                    ' Looks up the node by its full name, then removes it from its parent's
                    ' collection. A node that cannot be found, or has no parent, throws, and that
                    ' exception is swallowed.
                    Tree1.FindNodeByName(ListIDDisplayName).Parent.Nodes.Remove(Tree1.FindNodeByName(ListIDDisplayName))
                Catch ex As Exception

                End Try

                ' Called with Nothing for both sender and e once the node is gone.
                btn_NeuePlaylist_Click(Nothing, Nothing)

                'löschen aus Datenbank
                Dim connection = New OleDb.OleDbConnection(oConnConStr)
                Dim sql = New OleDb.OleDbCommand
                sql.Connection = connection

                ' OleDb parameters are positional, so the "?" name has no meaning; only the order
                ' of AddWithValue calls matters.
                sql.CommandText = "DELETE FROM Playlisten WHERE PlayListID=?"
                sql.Parameters.AddWithValue("?", ListID)

                ' Opening the connection is outside the Try, so a connection failure escapes this
                ' handler and the later Close and Dispose calls are not reached.
                connection.Open()

                ' A failed delete is reported, and the tree node has already been removed by this
                ' point.
                Try
                    sql.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try


                connection.Close()
                connection.Dispose()

                ' Refreshes the tree after the database step, whether or not the delete succeeded.
                Tree1.RefreshItems()

            End If
        End With

    End Sub

    Private Sub btn_SaveAsM3U_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_SaveAsM3U.Click
        'm3u-Datei erzeugen
        Dim dialog1 As New SaveFileDialog

        With dialog1
            .AddExtension = True
            .CheckPathExists = True
            .DefaultExt = "m3u"
            .FileName = ""
            .Filter = LangTxt(2693) & "|*.m3u"
            ' An empty stored folder falls back to the user's My Music folder, and that value is
            ' written back into the settings before the dialog opens.
            If CUsettings.Jukebox.M3USavefolder = "" Then
                CUsettings.Jukebox.M3USavefolder = GB_Helper.Folders.Current_User.MyMusic
            End If
            .InitialDirectory = CUsettings.Jukebox.M3USavefolder
            .OverwritePrompt = True
            .Title = LangTxt(2694)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' getColNoFromName with True gives the WIF column of Grid2, whose user data holds
                ' the file path written to the list.
                Dim G2ColNo_ORIGINAL As Integer = getColNoFromName("WIF", True)
                ' The output starts with the #EXTM3U header line, followed by one path per line,
                ' each ending in CRLF.
                Dim zeilentext1 As String = "#EXTM3U" & vbCrLf

                Dim s_file_original As String

                ' Row 0 is the header and is skipped. Rows with an empty path, or a path to a file
                ' that no longer exists, are left out, so a list of 10 rows where 2 files are gone
                ' yields 8 lines after the header.
                For i1 As Integer = 1 To Grid2.Rows.Count - 1
                    s_file_original = Grid2.GetUserData(i1, G2ColNo_ORIGINAL)
                    If s_file_original <> "" AndAlso File.Exists(s_file_original) Then
                        zeilentext1 &= s_file_original & vbCrLf
                    End If
                Next


                Try
                    ' Encoding.Default is the system ANSI code page, so characters in a path that
                    ' it cannot represent are replaced. A write failure is reported, and the folder
                    ' is then not saved and no sound played.
                    File.WriteAllText(.FileName, zeilentext1, Encoding.Default)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try

                ' The saved file's folder becomes the next initial directory, but only after the
                ' write succeeded.
                CUsettings.Jukebox.M3USavefolder = GBFF.FolderNameFromFilename(.FileName)

                WP.Save_CU_Settings("", False)

                If Not CUsettings.NoCompleteSound Then
                    ' WaitToComplete makes this call block until the sound has finished playing.
                    My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
                End If

            End If
        End With

    End Sub

    Private Sub btn_ListeLadenAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btn_ListeLadenAbbrechen.Click
        ' Disabling the button is the only state change here. DoEvents then processes pending
        ' window messages so the disabled state shows at once.
        btn_ListeLadenAbbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

    Private Sub TitelCountInfo()
        ' A row count of 1 means only the header row is present, so the empty-list text is shown
        ' instead of totals.
        If Grid2.Rows.Count = 1 Then
            lbl_Info1.Text = LangTxt(2695)
        Else
            ' This variable holds the DAUER column index, and its sum is passed to the
            ' milliseconds formatter as a duration.
            Dim SizeColIndex = getColNoFromName("DAUER", True)
            Dim GroesseColIndex = getColNoFromName("GROESSE", True)
            Dim summe1 As Double = 0
            Dim summe2 As Double = 0
            With Grid2
                For X1 As Integer = 1 To .Rows.Count - 1
                    ' Val returns 0 for user data it cannot parse, so such rows add nothing. For
                    ' example, 180000 and 240000 sum to 420000 milliseconds.
                    summe1 += Val(.GetUserData(X1, SizeColIndex))
                    summe2 += Val(.GetUserData(X1, GroesseColIndex))
                Next
            End With
            ' The title count is the row count minus the header, so 4 rows give 3 titles.
            lbl_Info1.Text = Format(Grid2.Rows.Count - 1, "") & " " & LangTxt(1501) & ", " & _
                LangTxt(1502) & " " & MilliSekunden_zu_MinutenSekundenString(summe1) & ", " & FormatiertGroesse(summe2, "#")

        End If
        ' The bar's layout is recalculated after the label text changes, in both branches.
        Bar1.RecalcLayout()

    End Sub

    Private Sub tmr_AutoPlay_Tick(sender As Object, e As EventArgs) Handles tmr_AutoPlay.Tick
        ' The timer turns itself off first, so each enable gives exactly one tick.
        tmr_AutoPlay.Enabled = False

        MoveColsUserSetting()

        checkPLnameTextbox()

        With Grid2
            If .Rows.Count > 1 Then
                ' Selects the range of row 1 from the last column to column 0, and the final True
                ' scrolls it into view. Row and Col then put the cursor on the first cell.
                .Select(1, .Cols.Count - 1, 1, 0, True)
                .Row = 1
                .Col = 0
            End If
        End With

        ' Collapses the panel, then clears the signature before GridSelectionChange, as in
        ' GridSync.
        ExpandablePanel_ListedTitles.Expanded = False

        GridSelectionSignatur2 = ""
        GridSelectionChange()

        If Not CUsettings.Jukebox.DontPlayAfterLoadPlaylist Then

            ' Playback does not start here. tmr_PlayStart is enabled to fire 100 ms later, unless
            ' the setting disables playing after a load.
            tmr_PlayStart.Interval = 100
            tmr_PlayStart.Enabled = True

        End If

        TitelCountInfo()

        ' Resetting needSave after the load means the layout changes above do not leave the list
        ' flagged as modified.
        needSave = False

        With Grid1
            If .Rows.Count > 1 Then
                ' Grid1 gets the same row-1 selection as Grid2. Setting Row and Col are each
                ' wrapped separately, so a failure on one does not skip the other.
                .Select(1, .Cols.Count - 1, 1, 0, True)
                Try
                    .Row = 1
                Catch ex As Exception

                End Try

                Try
                    .Col = 0
                Catch ex As Exception

                End Try

            End If

            ' TopRow 0 scrolls the grid back to its first row, even when it holds only the header.
            .TopRow = 0

        End With

        ' Grid2 is selected again after TitelCountInfo and the Grid1 step, this time with guarded
        ' Row and Col assignments, and is then scrolled to the top.
        With Grid2
            If .Rows.Count > 1 Then
                .Select(1, .Cols.Count - 1, 1, 0, True)
                Try
                    .Row = 1
                Catch ex As Exception

                End Try

                Try
                    .Col = 0
                Catch ex As Exception

                End Try

            End If

            .TopRow = 0

        End With


    End Sub

End Class
