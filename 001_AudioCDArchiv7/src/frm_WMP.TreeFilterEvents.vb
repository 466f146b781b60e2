' Builds the library tree of the media player form and reacts to it. The "more filters" branch is
' filled on demand with nodes whose Tag holds a condition on columns of the tmp_WMP table. Edited
' playlist names are applied as renames. The expand state of nodes is saved in user settings, and
' the grid is reloaded on selection. Expanding a branch whose only child is a LOAD_ placeholder
' starts the matching Build_ method. UpdateGehoertTags recomputes the play-count node conditions
' from the database. The remaining helpers reset the grid, look up columns by name, format byte
' sizes and filter characters.
Imports System.Data.OleDb
Imports WMPLib
Imports DevComponents.AdvTree

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Build-TreeNode"

    ''' <summary>
    ''' Called from Tree1_AfterExpand when FILTER's only child is LOAD_FILTER. It opens its own
    ''' connection and first reads the distinct file types. It then adds five groups under FILTER:
    ''' file types, quality, song length, file size, and two single nodes. Each leaf's Tag is a
    ''' condition on a tmp_WMP column, while each group node has no Tag.
    ''' </summary>
    Private Sub Build_TreeNode_WeitereFilter()

        Dim oSqlconnection As New OleDbConnection(oConnConStr)
        Dim oSqlcommand As New OleDbCommand
        oSqlcommand.Connection = oSqlconnection
        Dim oSqlDataReader As OleDbDataReader = Nothing

        oSqlconnection.Open()

        Dim NodeFilter As Node = Tree1.FindNodeByName("FILTER")

        Dim _Arr As ArrayList

        Dim NodeDateityp As Node
        _Arr = New ArrayList

        ' Empty file types are left out so no child node gets an empty type in its name and
        ' condition.
        oSqlcommand.CommandText = "SELECT DISTINCT FileType FROM tmp_WMP WHERE FileType<>''"
        oSqlDataReader = oSqlcommand.ExecuteReader

        While oSqlDataReader.Read
            _Arr.Add(oSqlDataReader.GetString(0))
        End While

        oSqlDataReader.Close()

        Dim _Node As Node = New Node
        With _Node
            .Name = "FILTER_DATEITYPEN"
            .Text = "Dateitypen"
            .Image = My.Resources.WMP_Dateityp_16
        End With
        NodeFilter.Nodes.Add(_Node)

        ' The types are sorted before the children are created, so the tree lists them
        ' alphabetically even though their parent group was already added.
        _Arr.Sort()


        For I = 0 To _Arr.Count - 1
            NodeDateityp = New Node
            With NodeDateityp
                ' The type is embedded in a quoted literal, so "mp3" gives the Tag FileType='mp3'.
                .Name = "FILTER_" & _Arr(I)
                .Text = _Arr(I)
                .Tag = "FileType='" & _Arr(I) & "'"
                .Image = My.Resources.WMP_Dateityp_16
            End With
            _Node.Nodes.Add(NodeDateityp)
        Next



        Dim NodeQualitaet1 As Node
        Dim NodeQualitaet2 As Node
        Dim NodeQualitaet3 As Node
        Dim NodeQualitaet4 As Node
        Dim NodeQualitaet5 As Node
        _Node = New Node
        With _Node
            .Name = "FILTER_QUALITAET"
            .Text = "Qualität"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        NodeFilter.Nodes.Add(_Node)

        ' The five BitRate bands are adjacent ranges: <128, [128,192), [192,210), [210,256) and
        ' >=256. A numeric bit rate therefore matches exactly one band.
        NodeQualitaet1 = New Node
        With NodeQualitaet1
            .Name = "FILTER_QUALITAET_1"
            .Text = "Weniger wie Ø 128 kbps (schlechte Qualität)"
            .Tag = "BitRate<128"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        _Node.Nodes.Add(NodeQualitaet1)


        NodeQualitaet2 = New Node
        With NodeQualitaet2
            .Name = "FILTER_QUALITAET_2"
            .Text = "Ø 128 kbps bis weniger als Ø 192 kbps"
            .Tag = "BitRate>=128 and BitRate<192"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        _Node.Nodes.Add(NodeQualitaet2)

        NodeQualitaet3 = New Node
        With NodeQualitaet3
            .Name = "FILTER_QUALITAET_3"
            .Text = "Ø 192 kbps bis weniger als Ø 210 kbps"
            .Tag = "BitRate>=192 and BitRate<210"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        _Node.Nodes.Add(NodeQualitaet3)

        NodeQualitaet4 = New Node
        With NodeQualitaet4
            .Name = "FILTER_QUALITAET_4"
            .Text = "Ø 210 kbps bis weniger als Ø 256 kbps (gute Qualität)"
            .Tag = "BitRate>=210 and BitRate<256"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        _Node.Nodes.Add(NodeQualitaet4)

        NodeQualitaet5 = New Node
        With NodeQualitaet5
            .Name = "FILTER_QUALITAET_5"
            .Text = "Ø 256 kbps und mehr (sehr gute Qualität)"
            .Tag = "BitRate>=256"
            .Image = My.Resources.WMP_Qualitaet_16
        End With
        _Node.Nodes.Add(NodeQualitaet5)


        _Node = New Node
        With _Node
            .Name = "FILTERKURZE"
            .Text = "Song Dauer"
            .Image = My.Resources.WMP_Dauer_16
        End With
        NodeFilter.Nodes.Add(_Node)

        Dim NodeDauer As Node
        ' Eleven short-song nodes for 5, 10, … 55 seconds. Duration is compared in milliseconds,
        ' so for i=30 the limit is 30000 and the text shows 30000 ms converted to minutes and
        ' seconds.
        For i = 5 To 55 Step 5
            NodeDauer = New Node
            With NodeDauer
                .Name = "FILTER_KURZSONG_" & Format(i, "00")
                .Text = "Kürzer oder Gleich " & MilliSekunden_zu_MinutenSekundenString(i * 1000)
                .Tag = "Duration<=" & Format(i * 1000, "")
                .Image = My.Resources.WMP_Dauer_16
            End With
            _Node.Nodes.Add(NodeDauer)
        Next

        ' Six long-song nodes for 600 to 900 seconds in 60-second steps, which is 10 to 15
        ' minutes. The name keeps the seconds, for example FILTER_LANGSONG_600.
        For i = 600 To 900 Step 60
            NodeDauer = New Node
            With NodeDauer
                .Name = "FILTER_LANGSONG_" & Format(i, "00")
                .Text = "Länger oder Gleich " & MilliSekunden_zu_MinutenSekundenString(i * 1000)
                .Tag = "Duration>=" & Format(i * 1000, "")
                .Image = My.Resources.WMP_Dauer_16
            End With
            _Node.Nodes.Add(NodeDauer)
        Next


        _Node = New Node
        With _Node
            .Name = "FILTER_DATEIGROESSE"
            .Text = "Dateigröße"
            .Image = My.Resources.WMP_Dateigroesse_16
        End With
        NodeFilter.Nodes.Add(_Node)

        Dim NodeDateiGroesse1 As Node
        Dim NodeDateiGroesse2 As Node

        ' File sizes use 1024-based megabytes, so 10 MByte is 10485760 bytes. The "#" pattern
        ' writes the number as plain digits.
        NodeDateiGroesse1 = New Node
        With NodeDateiGroesse1
            .Name = "FILTER_DATEIGROESSE1"
            .Text = "Bis 10 MByte"
            .Tag = "FileSize<=" & Format(10 * 1024 * 1024, "###############")
            .Image = My.Resources.WMP_Dateigroesse_16
        End With
        _Node.Nodes.Add(NodeDateiGroesse1)

        For I = 10 To 45 Step 5
            NodeDateiGroesse2 = New Node
            With NodeDateiGroesse2
                .Name = "FILTER_DATEIGROESSE" & Format(I, "")
                .Text = "Größer als " & Format(I, "") & " MByte bis kleiner/gleich " & Format(I + 5, "") & " MByte"
                .Tag = "FileSize>" & Format(I * 1024 * 1024, "###############") & " AND FileSize<=" & Format((I + 5) * 1024 * 1024, "###############")
                .Image = My.Resources.WMP_Dateigroesse_16
            End With
            _Node.Nodes.Add(NodeDateiGroesse2)
        Next

        Dim NodeDateiGroesse3 As Node
        NodeDateiGroesse3 = New Node
        With NodeDateiGroesse3
            .Name = "FILTER_DATEIGROESSE50"
            .Text = "Größer als 50 MByte"
            .Tag = "FileSize>" & Format(50 * 1024 * 1024, "###############")
            .Image = My.Resources.WMP_Dateigroesse_16
        End With
        _Node.Nodes.Add(NodeDateiGroesse3)


        Dim NodeBPM As Node
        NodeBPM = New Node
        With NodeBPM
            .Name = "FILTER_FEHLENDEBPM"
            .Text = "BPM (Beats per Minute) noch nicht ermittelt"
            ' A BPM of 0 counts as "not yet determined".
            .Tag = "BPM=0"
            .Image = My.Resources.WMP_Titel_16
        End With
        NodeFilter.Nodes.Add(NodeBPM)


        Dim NodeDoppelteTitel As Node
        NodeDoppelteTitel = New Node
        With NodeDoppelteTitel
            .Name = "FILTER_DOPPELTE"
            .Text = "Doppelte Titel"
            ' This node carries no grouping of its own; it selects rows whose Source column is not
            ' empty.
            .Tag = "Source<>''"
            .Image = My.Resources.WMP_Titel_16
        End With
        NodeFilter.Nodes.Add(NodeDoppelteTitel)


        ' Removing the placeholder leaves FILTER with more than one child. Tree1_AfterExpand only
        ' builds when exactly one child is present, so a later expand does not add the groups a
        ' second time.
        Dim Mynode As Node = Tree1.FindNodeByName("LOAD_FILTER")
        Mynode.Remove()


        oSqlconnection.Close()
        oSqlconnection.Dispose()

    End Sub


#End Region

#Region "Create-Playlist"


    ''' <summary>
    ''' Acts only on nodes named "PLAYLIST_" followed by at least one character, and only when the
    ''' edited text is not blank. It gathers the existing playlist names and makes the new name
    ''' unique. It then moves the matching wpl or m3u playlist's items into a new playlist under
    ''' that name and removes the old one.
    ''' </summary>
    Private Sub Tree1_AfterCellEdit(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree1.AfterCellEdit

        If Len(Tree1.SelectedNode.Name) > 9 Then
            If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST_" Then

                If Len(Trim(e.NewText)) > 0 Then
                    ' The shared name list is rebuilt on every rename. Names are lowercased so the
                    ' uniqueness check ignores case.
                    Arr_ExistingPlaylistnames = New ArrayList

                    Dim myWmpplayer As WindowsMediaPlayer = WMPlayer
                    For I = 0 To myWmpplayer.playlistCollection.getAll.count - 1
                        Dim MyPlaylist As WMPLib.IWMPPlaylist = Nothing
                        Try
                            ' If an item cannot be fetched, MyPlaylist stays Nothing and that
                            ' entry is skipped.
                            MyPlaylist = myWmpplayer.playlistCollection.getAll.Item(I)
                        Catch ex As Exception
                        End Try
                        If IsNothing(MyPlaylist) = False Then
                            Dim Playlisttype As String = ""
                            Arr_ExistingPlaylistnames.Add(LCase(MyPlaylist.name))
                        End If
                    Next

                    ' The old name is the node name without its 9-character prefix, so
                    ' "PLAYLIST_Rock" gives "Rock".
                    Dim PlaylistnameAlt As String = Strings.Right(Tree1.SelectedNode.Name, Len(Tree1.SelectedNode.Name) - 9)

                    Dim PlaylistnameNeu As String = Trim(e.NewText)
                    ' A taken name gets the first free number appended: if "rock" and "rock 1"
                    ' exist, "Rock" becomes "Rock 2". The list still holds the playlist being
                    ' renamed, so confirming its unchanged name also appends a number. If 1 to
                    ' 9999 are all taken, the name stays as typed.
                    If Arr_ExistingPlaylistnames.Contains(LCase(PlaylistnameNeu)) Then
                        For S = 1 To 9999
                            If Not Arr_ExistingPlaylistnames.Contains(LCase(PlaylistnameNeu) & " " & Format(S, "########0")) Then
                                PlaylistnameNeu = PlaylistnameNeu & " " & Format(S, "########0")
                                Exit For
                            End If
                        Next
                    End If
                    ' Writing the final name back shows the suffix in the tree. The node name is
                    ' updated too, so the next edit finds this playlist as its old name.
                    e.NewText = PlaylistnameNeu
                    Tree1.SelectedNode.Name = "PLAYLIST_" & PlaylistnameNeu


                    For I = 0 To myWmpplayer.playlistCollection.getAll.count - 1
                        Dim MyPlaylist As WMPLib.IWMPPlaylist = Nothing
                        Try
                            MyPlaylist = myWmpplayer.playlistCollection.getAll.Item(I)
                        Catch ex As Exception
                        End Try
                        If IsNothing(MyPlaylist) = False Then
                            Dim Playlisttype As String = ""
                            Try
                                ' If the type cannot be read, Playlisttype stays empty and the
                                ' playlist is not touched. Only wpl and m3u playlists are renamed.
                                Playlisttype = Trim(LCase(MyPlaylist.getItemInfo("PlaylistType").ToString))
                            Catch ex As Exception

                            End Try

                            If Playlisttype = "wpl" Or Playlisttype = "m3u" Then
                                ' This match on the old name is case-sensitive, unlike the
                                ' uniqueness check above.
                                If Not MyPlaylist.name = PlaylistnameAlt Then
                                    Continue For
                                Else
                                    MyPlaylist.setItemInfo("Title", PlaylistnameNeu)
                                    MyPlaylist.name = PlaylistnameNeu

                                    ' The rename creates a new playlist, appends every media item
                                    ' of the old one in order, and then removes the old playlist
                                    ' and marks it deleted.
                                    Dim Newplaylist As IWMPPlaylist = WMPlayer.playlistCollection.newPlaylist(PlaylistnameNeu)

                                    Newplaylist.name = PlaylistnameNeu
                                    For K = 0 To MyPlaylist.count - 1
                                        Dim myIWMPMedia As WMPLib.IWMPMedia = MyPlaylist.Item(CInt(K))
                                        Newplaylist.appendItem(myIWMPMedia)
                                    Next

                                    WMPlayer.playlistCollection.remove(MyPlaylist)

                                    WMPlayer.playlistCollection.setDeleted(MyPlaylist, True)

                                    WP.WMP_Playlistbereinigen(PlaylistnameAlt)

                                    frmMain.tmr_UpdateWMPDBdate.Enabled = True
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
    End Sub

#End Region

#Region "Node collapse, expand, select, deselect"

    Private Sub Tree1_AfterCollapse(ByVal sender As Object, ByVal e As AdvTreeNodeEventArgs) Handles Tree1.AfterCollapse
        ' Expand state is only saved once loading is finished and no closing, row change, grid
        ' fill or tree load is running, so expands made while the tree is built are not recorded.
        ' Errors when removing the name are ignored, and the settings are saved on each collapse.
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False Then
            Try
                CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Remove(e.Node.Name)
            Catch ex As Exception

            End Try
            WP.Save_CU_Settings("", False)
        End If
    End Sub

    Private Sub Tree1_AfterExpand(ByVal sender As Object, ByVal e As AdvTreeNodeEventArgs) Handles Tree1.AfterExpand
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False Then
            Try
                CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Add(e.Node.Name)
            Catch ex As Exception

            End Try
            WP.Save_CU_Settings("", False)

            ' Lazy loading: a branch whose single child is a LOAD_ placeholder is filled by the
            ' matching Build_ method, which takes the placeholder away.
            If e.Node.Nodes.Count = 1 Then
                Select Case e.Node.Nodes(0).Name
                    Case "LOAD_HINZU" : Build_TreeNode_Hinzugefuegtam()
                    Case "LOAD_ARTIST" : Build_TreeNode_Artist()
                    Case "LOAD_ALBUM" : Build_TreeNode_Album()
                    Case "LOAD_GENRE" : Build_TreeNode_Genre()
                    Case "LOAD_JAHR" : Build_TreeNode_Jahr()
                    Case "LOAD_FILTER" : Build_TreeNode_WeitereFilter()
                End Select
            End If
        End If
    End Sub


    Private Sub Tree1_AfterNodeDeselect(ByVal sender As Object, ByVal e As AdvTreeNodeEventArgs) Handles Tree1.AfterNodeDeselect
        ' Skipped while isFillGrid is set, so selection changes during a grid fill do not start
        ' another fill.
        If isFillGrid Then Exit Sub

        ' Only a state with exactly one selected node refills the grid, starting again from the
        ' first row.
        If Tree1.SelectedNodes.Count = 1 Then
            Bib_SelectedRow = 0
            FillGrid()
        End If
    End Sub


    Private Sub Tree1_AfterNodeSelect(ByVal sender As Object, ByVal e As AdvTreeNodeEventArgs) Handles Tree1.AfterNodeSelect
        If isFillGrid Then Exit Sub

        If Tree1.SelectedNodes.Count = 1 Then
            Bib_SelectedRow = 0
            ' Selecting a node clears the user's search text before the fill and stores the node
            ' name in LastKate.
            txt_BenutzerSuche.Text = ""
            FillGrid()
            CUsettings.WindowsMediaPlayer.LastKate = e.Node.Name
        End If
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Resets Grid1 to 22 named columns with one fixed header row and RowsCount data rows. Column
    ''' captions come from LangTxt. getColNoFromName finds columns by these names, so renaming one
    ''' breaks those lookups.
    ''' </summary>
    Private Sub ClearGrid(ByVal RowsCount As Integer)
        Dim mycolindex As Integer
        btn_LyricEditieren.Checked = False
        lbl_OrdnerInfo.Text = ""

        With Grid1
            .Visible = True
            With .Cols
                .Count = 22
                .Fixed = 0
                .MinSize = 18
                .MaxSize = 800
            End With
            With .Rows
                .Fixed = 1
                .Count = RowsCount + 1
            End With
            ' Clearing with All follows the resize, and the names and captions are set only after
            ' it.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)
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


            ' mycolindex grows after each caption, so the order of these 22 calls must match the
            ' column names above. Columns 0 and 1 have no caption.
            mycolindex = 0
            .SetData(0, mycolindex, "") : mycolindex += 1
            .SetData(0, mycolindex, "") : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1420)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1418)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1417)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1501)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1502)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1575)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1423)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1559)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1503)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1910)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1911)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1912)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1913)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1914)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1915)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1916)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1797)) : mycolindex += 1

            .SetData(0, mycolindex, LangTxt(1336)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1335)) : mycolindex += 1
            .SetData(0, mycolindex, LangTxt(1334)) : mycolindex += 1
        End With

        lbl_Info1.Text = ""
        lbl_Info2.Text = ""
    End Sub

#End Region

#Region "Help Sub/Funktion"

    ''' <summary>
    ''' Keeps only the characters of Text that occur in AllowChars, in their original order. For
    ''' example, "a-1b" with "ab" gives "ab", and an empty Text gives an empty result.
    ''' </summary>
    Private Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        AllowedChars = ""
        Dim Ausg As String
        Ausg = Text
        Dim Clean As String = ""
        For I = 1 To Len(Ausg)
            If InStr(1, AllowChars, Mid(Ausg, I, 1)) > 0 Then Clean = Clean & Mid(Ausg, I, 1)
        Next
        Return Clean
    End Function

    Private Sub btn_ListeLadenAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeLadenAbbrechen.Click
        ' The only effect here is disabling the button; DoEvents lets pending window messages run.
        btn_ListeLadenAbbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

#End Region

    ''' <summary>
    ''' Sets the Tag conditions of nodes GEHOERT_1 to GEHOERT_4 from the highest PlayCount, and of
    ''' GEHOERT_5 from the 50 most-played FileIDs. It uses its own connection, which is closed
    ''' before the tree is updated.
    ''' </summary>
    Private Sub UpdateGehoertTags()
        Dim HighVal As Double = 0

        Dim oSqlconnection As New OleDbConnection(oConnConStr)
        Dim oSqlcommand As New OleDbCommand
        oSqlcommand.Connection = oSqlconnection

        Dim oSqlDataReader As OleDbDataReader = Nothing
        oSqlconnection.Open()


        oSqlcommand.CommandText = "SELECT MAX(PlayCount) FROM tmp_WMP"
        oSqlDataReader = oSqlcommand.ExecuteReader
        oSqlDataReader.Read()
        Try
            ' MAX over no rows returns a database null; converting it to Double throws, the error
            ' is caught and HighVal stays 0.
            HighVal = oSqlDataReader.GetValue(0)
        Catch ex As Exception
        End Try
        oSqlDataReader.Close()


        ' Play counts are split into four equal bands. With a maximum of 103, STEP1 = Ceiling(25.75)
        ' = 26, giving (0,26), [26,52), [52,78) and [78,104]. If the table is empty or no song has
        ' been played, HighVal stays 0, and all four bands match nothing.
        Dim STEP1 = CInt(Math.Ceiling(HighVal / 4))


        Tree1.FindNodeByName("GEHOERT_1").Tag = "PlayCount>0 and PlayCount<" & Format(STEP1, "####################0")
        Tree1.FindNodeByName("GEHOERT_2").Tag = "PlayCount>=" & Format(STEP1, "####################0") & " and PlayCount<" & Format(2 * STEP1, "####################0")
        Tree1.FindNodeByName("GEHOERT_3").Tag = "PlayCount>=" & Format(2 * STEP1, "####################0") & " and PlayCount<" & Format(3 * STEP1, "####################0")
        Tree1.FindNodeByName("GEHOERT_4").Tag = "PlayCount>=" & Format(3 * STEP1, "####################0") & " and PlayCount<=" & Format(4 * STEP1, "####################0")
        ' GEHOERT_5 is cleared first so that, when no FileIDs are found, it keeps an empty Tag
        ' instead of an old list.
        Tree1.FindNodeByName("GEHOERT_5").Tag = ""


        Dim Arr = New ArrayList

        ' Sorting by PlayCount descending and stopping at 50 rows takes the most-played files.
        ' Among ties at the cut, the database's row order decides.
        oSqlcommand.CommandText = "SELECT FileID FROM tmp_WMP WHERE FileID<>'' ORDER BY PlayCount DESC"
        oSqlDataReader = oSqlcommand.ExecuteReader()
        While oSqlDataReader.Read
            Arr.Add(oSqlDataReader.GetString(0))
            If Arr.Count >= 50 Then Exit While ' exit loop
        End While

        oSqlDataReader.Close()
        oSqlconnection.Close()
        oSqlconnection.Dispose()

        If Arr.Count > 0 Then
            ' Two IDs a and b give "(FileID='a' OR FileID='b') AND PlayCount>0". The last part
            ' drops files from the top 50 that were never played.
            Dim FilterText As String = "(FileID='" & Arr(0) & "'"

            For I = 1 To Arr.Count - 1
                FilterText += " OR FileID='" & Arr(I) & "'"
            Next
            Tree1.FindNodeByName("GEHOERT_5").Tag = FilterText & ") AND PlayCount>0"

        End If
    End Sub


    ''' <summary>
    ''' Linear search over the grid's column names; the result is -1 if no column has that name.
    ''' </summary>
    Public Function getColNoFromName(ByVal ColName As String) As Integer
        getColNoFromName = -1
        For j As Integer = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(j).Name = ColName Then
                getColNoFromName = j : Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Chooses the largest 1024-based unit that the value strictly exceeds, so 5242880 bytes is
    ''' shown in MByte and exactly 1024 stays in Bytes. Nachkomma is the decimal part of the
    ''' pattern: the default "#" shows at most one optional decimal digit.
    ''' </summary>
    Private Function FormatiertGroesse(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String

        FormatiertGroesse = ""
        If AnzahlBytes > 1024 ^ 4 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1024 ^ 3 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1024 ^ 2 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then
            FormatiertGroesse = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            FormatiertGroesse = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If

    End Function

End Class
