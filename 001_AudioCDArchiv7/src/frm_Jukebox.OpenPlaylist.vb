' Resets the two track grids to a fixed 22-column layout with localized headers, and loads the
' playlist selected in Tree1 into Grid2. openPlaylist reads the playlist entries from the selected
' node's Tag and first offers to save pending changes. It then stops and closes both player
' channels, rebuilds Grid2 through ClearGrid2 and hands the non-empty entries to
' AddFilesToPlaylist. isFillGrid stays True while the grid is filled, and needSave is cleared both
' before and after loading. A playlist with no entries has its tree node removed instead of being
' loaded.
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds Grid1 with one fixed header row plus RowsCount empty data rows, so RowsCount 0 leaves
    ''' only the header. The column order and names are identical to ClearGrid2.
    ''' </summary>
    Private Sub ClearGrid(ByVal RowsCount As Integer)
        btn_LyricEditieren.Checked = False
        lbl_OrdnerInfo2.Text = "" : Grid1.Visible = True
        With Grid1
            .Cols.Count = 22
            .Cols.Fixed = 0 : .Cols.MinSize = 18 : .Cols.MaxSize = 800
            ' Clear with ClearFlags.All runs after the row count is set and wipes every cell,
            ' including the header row, so the captions must be written after it.
            .Rows.Fixed = 1 : .Rows.Count = RowsCount + 1 : .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Cols(0).Name = "WIF"
            .Cols(1).Name = "WINICON"
            .Cols(2).Name = "WERTUNG"
            .Cols(3).Name = "ALBUM"
            .Cols(4).Name = "INTERPRET"
            .Cols(5).Name = "TITEL"
            .Cols(6).Name = "DAUER"
            .Cols(7).Name = "TRACK"
            .Cols(8).Name = "GENRE"
            .Cols(9).Name = "JAHR"
            .Cols(10).Name = "LYRIC"
            .Cols(11).Name = "BITRATE"
            .Cols(12).Name = "BPM"
            .Cols(13).Name = "TYP"
            .Cols(14).Name = "GROESSE"
            .Cols(15).Name = "ANZGEHOERT"
            .Cols(16).Name = "ZULGEHOERT"
            .Cols(17).Name = "HINZUAM"
            .Cols(18).Name = "KOMMENTAR"
            .Cols(19).Name = "KOMPONIST"
            .Cols(20).Name = "DIRIGENT"
            .Cols(21).Name = "ORCHESTER"

            ' Columns 0 and 1 get empty captions; all other captions come from LangTxt.
            .SetData(0, 0, "")
            .SetData(0, 1, "")
            .SetData(0, 2, LangTxt(1420))
            .SetData(0, 3, LangTxt(1418))
            .SetData(0, 4, LangTxt(1417))
            .SetData(0, 5, LangTxt(1501))
            .SetData(0, 6, LangTxt(1502))
            .SetData(0, 7, LangTxt(1575))
            .SetData(0, 8, LangTxt(1423))
            .SetData(0, 9, LangTxt(1559))
            .SetData(0, 10, LangTxt(1503))
            .SetData(0, 11, LangTxt(1910))
            .SetData(0, 12, LangTxt(1911))
            .SetData(0, 13, LangTxt(1912))
            .SetData(0, 14, LangTxt(1913))
            .SetData(0, 15, LangTxt(1914))
            .SetData(0, 16, LangTxt(1915))
            .SetData(0, 17, LangTxt(1916))
            .SetData(0, 18, LangTxt(1797))
            .SetData(0, 19, LangTxt(1336))
            .SetData(0, 20, LangTxt(1335))
            .SetData(0, 21, LangTxt(1334))
        End With
        lbl_Info3.Text = ""
        lbl_Info4.Text = ""
    End Sub

    ''' <summary>
    ''' Same layout as ClearGrid but applied to Grid2. It blanks lbl_Info1 and lbl_Info2 instead of
    ''' lbl_Info3 and lbl_Info4 and ends by calling check_ReShuffle.
    ''' </summary>
    Private Sub ClearGrid2(ByVal RowsCount As Integer)
        btn_LyricEditieren.Checked = False
        lbl_OrdnerInfo2.Text = "" : Grid2.Visible = True
        With Grid2
            .Cols.Count = 22
            .Cols.Fixed = 0 : .Cols.MinSize = 18 : .Cols.MaxSize = 800
            .Rows.Fixed = 1 : .Rows.Count = RowsCount + 1 : .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
            .Cols(0).Name = "WIF"
            .Cols(1).Name = "WINICON"
            .Cols(2).Name = "WERTUNG"
            .Cols(3).Name = "ALBUM"
            .Cols(4).Name = "INTERPRET"
            .Cols(5).Name = "TITEL"
            .Cols(6).Name = "DAUER"
            .Cols(7).Name = "TRACK"
            .Cols(8).Name = "GENRE"
            .Cols(9).Name = "JAHR"
            .Cols(10).Name = "LYRIC"
            .Cols(11).Name = "BITRATE"
            .Cols(12).Name = "BPM"
            .Cols(13).Name = "TYP"
            .Cols(14).Name = "GROESSE"
            .Cols(15).Name = "ANZGEHOERT"
            .Cols(16).Name = "ZULGEHOERT"
            .Cols(17).Name = "HINZUAM"
            .Cols(18).Name = "KOMMENTAR"
            .Cols(19).Name = "KOMPONIST"
            .Cols(20).Name = "DIRIGENT"
            .Cols(21).Name = "ORCHESTER"

            .SetData(0, 0, "")
            .SetData(0, 1, "")
            .SetData(0, 2, LangTxt(1420))
            .SetData(0, 3, LangTxt(1418))
            .SetData(0, 4, LangTxt(1417))
            .SetData(0, 5, LangTxt(1501))
            .SetData(0, 6, LangTxt(1502))
            .SetData(0, 7, LangTxt(1575))
            .SetData(0, 8, LangTxt(1423))
            .SetData(0, 9, LangTxt(1559))
            .SetData(0, 10, LangTxt(1503))
            .SetData(0, 11, LangTxt(1910))
            .SetData(0, 12, LangTxt(1911))
            .SetData(0, 13, LangTxt(1912))
            .SetData(0, 14, LangTxt(1913))
            .SetData(0, 15, LangTxt(1914))
            .SetData(0, 16, LangTxt(1915))
            .SetData(0, 17, LangTxt(1916))
            .SetData(0, 18, LangTxt(1797))
            .SetData(0, 19, LangTxt(1336))
            .SetData(0, 20, LangTxt(1335))
            .SetData(0, 21, LangTxt(1334))
        End With
        lbl_Info1.Text = ""
        lbl_Info2.Text = ""
        check_ReShuffle()
    End Sub

    Private Sub openPlaylist()
        isFillGrid = True
        Dim Playlist_Items() As String
        Dim PLName As String
        ' The node name must be longer than 16 characters: everything after the first 16 is kept
        ' as the playlist name and later stored in txt_PLName's Tag.
        PLName = Strings.Right(Tree1.SelectedNode.Name, Len(Tree1.SelectedNode.Name) - 16)
        ' The Tag holds the file entries joined by "|"; empty segments from doubled or trailing
        ' separators are skipped below.
        Playlist_Items = Split(CStr(Tree1.SelectedNode.Tag), "|")
        ' The save prompt runs before needSave is cleared, so pending changes to the previous list
        ' are offered first.
        If needSave Then SpeichernFragen()
        needSave = False

        With Me.AudioDjStudio1
            ' Both channels are handled only when channel 0 is active. Each stop and close is
            ' wrapped separately, so an error on one channel does not skip the others.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
                ' Blocks the UI thread for CUsettings.FadeOutTimeLength milliseconds between
                ' stopping and closing the sounds.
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

        ' Leaves only the header row in Grid2; AddFilesToPlaylist fills the data rows.
        ClearGrid2(0)

        Dim Files As New ArrayList
        For i As Integer = 0 To UBound(Playlist_Items)
            If Not Playlist_Items(i) = "" Then
                Files.Add(Playlist_Items(i))
            End If
        Next
        ' A Tag of "||" splits into three empty strings, so Files stays empty and the node is
        ' removed; errors from Remove are ignored.
        If Files.Count = 0 Then
            Try
                Tree1.Nodes.Remove(Tree1.SelectedNode)
            Catch ex As Exception
            End Try
            isFillGrid = False
        Else
            AddFilesToPlaylist(Files)
            With Me.txt_PLName.TextBox
                .Tag = PLName
                .Text = Tree1.SelectedNode.Text
            End With

            MoveColsUserSetting()

            checkPLnameTextbox()
            isFillGrid = False

            With Me.Grid2
                ' Selects row 1 from the last column back to column 0, which is the whole first
                ' data row.
                .Select(1, .Cols.Count - 1, 1, 0, True)
                .Row = 1
                .Col = 0
            End With
            Me.ExpandablePanel_ListedTitles.Expanded = False

            GridSelectionSignatur2 = ""
            GridSelectionChange()
            ' Playback is not started directly but through tmr_PlayStart with a 333 ms interval,
            ' unless the setting turns autoplay off.
            If Not CUsettings.Jukebox.DontPlayAfterLoadPlaylist Then
                Me.tmr_PlayStart.Interval = 333
                Me.tmr_PlayStart.Enabled = True
            End If
            TitelCountInfo()
            ' Cleared again after the fill and follow-up calls above, so the freshly loaded list
            ' starts unmodified.
            needSave = False

            ' Grid1 is not reloaded here, only reset to its first row and scrolled to the top when
            ' it has at least one data row.
            If Me.Grid1.Rows.Count > 1 Then
                Me.Grid1.Select(1, Me.Grid1.Cols.Count - 1, 1, 0, True)
                Try
                    Me.Grid1.Row = 1
                Catch ex As Exception
                End Try
                Try
                    Me.Grid1.Col = 0
                Catch ex As Exception
                End Try
            End If
            Me.Grid1.TopRow = 0

            If Me.Grid2.Rows.Count > 1 Then
                Me.Grid2.Select(1, Me.Grid2.Cols.Count - 1, 1, 0, True)
                ' The cursor moves to (2,2) and then back to (1,0), so it ends on the first cell
                ' after having left it. With only one data row, Row = 2 fails and the Try swallows
                ' the error.
                Try
                    Me.Grid2.Row = 2
                Catch ex As Exception
                End Try
                Try
                    Me.Grid2.Col = 2
                Catch ex As Exception
                End Try
                Try
                    Me.Grid2.Row = 1
                Catch ex As Exception
                End Try
                Try
                    Me.Grid2.Col = 0
                Catch ex As Exception
                End Try

            End If
            Me.Grid2.TopRow = 0
            Me.Grid2.Focus()
            isFillGrid = False
            ' Cell images are refreshed after the grid is filled and focused.
            checkCellImages(False, True)

            ' ClearGrid2 already called check_ReShuffle on the empty grid; this call runs on the
            ' loaded list.
            check_ReShuffle()
        End If
    End Sub

End Class
