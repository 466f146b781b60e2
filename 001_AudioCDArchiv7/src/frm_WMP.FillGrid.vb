' FillGrid rebuilds the track grid Grid1 for whichever node is selected in Tree1, using that
' node's Tag as the SQL WHERE condition. A non-empty search box is first turned into such a
' condition and stored on a "BENUTZERSUCHE" node. Playlist, error, missing-info and duplicate
' nodes first prepare the temporary tables or flags they need. The rows are then counted and read
' one by one into the grid, with icons, user data, formatting and a cancellable progress panel for
' long lists. Every SQL text is also appended to FilGrd_Querys. The UI is locked with isFillGrid
' set during the load and unlocked at labelEnde, where the add-to-playlist submenu is also
' rebuilt.
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless LoadComplete is set, no fill is already running, and a node with a
    ''' non-empty Tag is selected. The Tag must hold a complete WHERE condition, because it is
    ''' pasted unchanged into the queries below.
    ''' </summary>
    Public Sub FillGrid()
        Dim COLOR_RibbonHintergrund As Color
        ' isFillGrid is the reentrancy guard. DoEvents runs several times below, and any event
        ' handled then that calls FillGrid again returns here instead of starting a second load
        ' over the same grid and connection.
        If LoadComplete = False Or isFillGrid = True Then Exit Sub
        If Tree1.SelectedNode Is Nothing Then Exit Sub
        ' The playlist buttons and the add-to-playlist submenu are reset before the early exits.
        ' On those exits they stay disabled and empty. On the full path they are restored near the
        ' end, depending on the node type.
        btn_Playlist_Loeschen.Enabled = False
        btn_Playlist_Umbenennen.Enabled = False
        btn_TitelPlayList.Enabled = False
        btn_RemoveFromPlaylist.Enabled = False
        btn_TitelPlayList.SubItems.Clear()
        Dim tmpSyntax As String
        Try
            ' Tag is an Object compared with a string, so a Tag of Nothing also counts as empty
            ' here and the node is ignored. A Tag that cannot be compared this way beeps and
            ' aborts before anything is locked.
            If Tree1.SelectedNode.Tag = "" Then
                Exit Sub
            End If
        Catch ex As Exception
            Beep()
            Exit Sub
        End Try
        Me.Cursor = Cursors.AppStarting
        btn_Playlist_Neu.Enabled = False
        ' isFillGrid is set before the DoEvents call so that messages processed there already see
        ' a fill in progress.
        isFillGrid = True
        My.Application.DoEvents()
        Dim HDCount As Integer = 0
        ' The stop handler is called directly with Nothing for sender and e, so it must not depend
        ' on those arguments.
        If btn_Play.Enabled = True Then Call btn_Stopp_Click(Nothing, Nothing)
        ' Nearly every interactive area is disabled while loading, because DoEvents lets clicks
        ' through during the load. Everything disabled here is switched back on after labelEnde,
        ' which every path reaches after the early exits above.
        Panel_Top.Enabled = False
        Panel_Filter.Enabled = False
        Panel_Player.Enabled = False
        Grid1.Enabled = False

        RibbonBar_Equalizer.Enabled = False
        RibbonBar_Playlisten.Enabled = False

        RibbonBar_Ansicht.Enabled = False
        RibbonBar_Extras.Enabled = False
        RibbonBar_TitelKopieNach.Enabled = False
        RibbonBar_Bearbeiten.Enabled = False
        RibbonBarMergeContainer1.Enabled = False
        With ExpandablePanel_ID3Tag
            .Expanded = False
            .Enabled = False
        End With
        If Muss_SyncWMPACA = True Then
            Call Sync_WMP_to_ACA()
        End If

        ' One connection and one command object serve every statement below. The reader is
        ' declared outside the Try so the Finally block can close it whatever path is taken.
        Dim oConn_Local As New OleDbConnection(oConnConStr)
        Dim oCmd_Local As New OleDbCommand
        oCmd_Local.Connection = oConn_Local
        Dim oRead_Local As OleDbDataReader = Nothing

        ' Any exception inside this block beeps, ends the grid update and restores owner drawing.
        ' Finally closes the reader and disposes the connection, and the code after labelEnde then
        ' unlocks the UI as usual.
        Try
        oConn_Local.Open()
        ' Lese_In is the FROM list used by the count and the select. It stays tmp_WMP unless a
        ' non-empty playlist needs the join with tmp_Playlist, or the duplicate node switches it
        ' to tmp_Doppelte.
        Dim Lese_In As String = "tmp_WMP"
        Dim isFilterDoppelte As Boolean = False
        ' Search text present: it is compiled into a WHERE condition, stored as the Tag of the
        ' BENUTZERSUCHE node, and that node becomes the selection. The later queries therefore
        ' treat a search exactly like any other tree node.
        If txt_BenutzerSuche.TextBox.Text <> "" Then
            isFilterDoppelte = True
            Call setSuchEinstellung()
            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Color.Orange
                .BackColor2 = Color.Gold
            End With
            Dim SucheString As String = txt_BenutzerSuche.TextBox.Text

            If CUsettings.WindowsMediaPlayer.Suche.NichtZusammen = False Then
                SucheString = Chr(34) & SucheString & Chr(34)
            End If


            Dim arrSucheSplit As String()
            ' Matching the text together keeps the whole input as one term. Otherwise the trimmed
            ' text is split at single spaces, so "Pink Floyd" gives the terms "Pink" and "Floyd",
            ' and two spaces in a row give an empty term between them.
            If CUsettings.WindowsMediaPlayer.Suche.NichtZusammen = False Then
                ReDim arrSucheSplit(0)
                arrSucheSplit(0) = txt_BenutzerSuche.Text
            Else
                arrSucheSplit = Split(Trim(txt_BenutzerSuche.Text), " ")
            End If
            ' Searchfrom is a SQL string expression joining the chosen fields, each padded with
            ' one space on both sides. With all three fields enabled it reads: ' ' & Album & ' ' &
            ' ' ' & Artist & ' ' & ' ' & Title & ' '. The padding lets a word at the very start or
            ' end of a field still be surrounded by spaces.
            Dim Searchfrom As String = ""
            If CUsettings.WindowsMediaPlayer.Suche.NichtAlbum = False Then
                Searchfrom = "' ' & Album & ' '"
            End If
            If CUsettings.WindowsMediaPlayer.Suche.NichtArtist = False Then
                If Searchfrom = "" Then
                    Searchfrom = "' ' & Artist & ' '"
                Else
                    Searchfrom &= " & ' ' & Artist & ' '"
                End If
            End If
            If CUsettings.WindowsMediaPlayer.Suche.NichtTitle = False Then
                If Searchfrom = "" Then
                    Searchfrom = "' ' & Title & ' '"
                Else
                    Searchfrom &= " & ' ' & Title & ' '"
                End If
            End If

            tmpSyntax = ""
            ' Each term becomes "((expr) LIKE pattern OR (expr)='term')", and the terms are joined
            ' with AND, so a row must match every term. In whole-word mode the pattern is '% term
            ' %'. Searching Title only for "Love", the pattern '% Love %' matches "Love Me Do" but
            ' not "Lovely". With NichtGanzensWort set, the pattern '%Love%' matches both. Each
            ' term passes through Remove_Sonderzeichen with the same arguments on both sides of
            ' the OR.
            For a As Integer = 0 To UBound(arrSucheSplit)
                If CUsettings.WindowsMediaPlayer.Suche.NichtGanzensWort = False Then
                    If tmpSyntax = "" Then
                        tmpSyntax = "((" & Searchfrom & ") LIKE '% " & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & " %' OR (" & Searchfrom & ")='" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "')"
                    Else
                        tmpSyntax &= " AND ((" & Searchfrom & ") LIKE '% " & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & " %' OR (" & Searchfrom & ")='" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "')"
                    End If
                Else
                    If tmpSyntax = "" Then
                        tmpSyntax = "((" & Searchfrom & ") LIKE '%" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "%' OR (" & Searchfrom & ")='" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "')"
                    Else
                        tmpSyntax &= " AND ((" & Searchfrom & ") LIKE '%" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "%' OR (" & Searchfrom & ")='" & Remove_Sonderzeichen(arrSucheSplit(a), True, 0, False) & "')"
                    End If
                End If
            Next
            ' A lookup that throws is treated the same as a node that does not exist.
            Dim tmpSearchNode As DevComponents.AdvTree.Node = Nothing
            Try
                tmpSearchNode = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception

            End Try
            ' The search node is created once and appended at the end of the tree. A later search
            ' only replaces its Tag and caption, so there is never more than one node named
            ' BENUTZERSUCHE.
            If tmpSearchNode Is Nothing Then
                tmpSearchNode = New DevComponents.AdvTree.Node()
                With tmpSearchNode
                    .Name = "BENUTZERSUCHE"
                    .Image = My.Resources.Lupe_Blau_16
                    .Text = "<b>Suche:</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
                    .Tag = tmpSyntax
                End With


                Tree1.Nodes.Add(tmpSearchNode)
            Else
                tmpSearchNode.Tag = tmpSyntax
                tmpSearchNode.Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
            End If
            ' From here on, Tree1.SelectedNode is the search node, so the count and select below
            ' use the condition just built.
            Tree1.SelectedNode = tmpSearchNode
        Else
            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = COLOR_RibbonHintergrund
                .BackColor2 = COLOR_RibbonHintergrund
            End With
            Dim tmsearchNode As DevComponents.AdvTree.Node = Nothing
            Try
                tmsearchNode = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception

            End Try
            If tmsearchNode IsNot Nothing Then
                Try
                    Tree1.Nodes.Remove(tmsearchNode)
                Catch ex As Exception

                End Try
            End If

            If Tree1.SelectedNodes.Count = 0 Then
                Tree1.SelectedNode = Tree1.FindNodeByName("BIBLIOTHEK_INOFOS")
            End If
        End If

        txt_BenutzerSuche.Refresh()

        ' The name must be longer than the prefix, so a node named exactly GEHOERT_ does not
        ' trigger UpdateGehoertTags. The update runs before the count, so the count and select see
        ' its result.
        If Len(Tree1.SelectedNode.Name) > 8 Then
            If Strings.Left(Tree1.SelectedNode.Name, 8) = "GEHOERT_" Then
                Call UpdateGehoertTags()
            End If
        End If
        Dim isDoppelte As Boolean = False
        ' The playlist name is everything after the 9-character prefix. For example,
        ' "PLAYLIST_Party" has length 14, so Right takes 5 characters and gives "Party".
        If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST_" Then
            Dim Playlistname As String = Strings.Right(Tree1.SelectedNode.Name, Len(Tree1.SelectedNode.Name) - 9)
            Dim Playliste As WMPLib.IWMPPlaylist = Nothing
            ' This is a linear search of the player's playlists, and the first exact,
            ' case-sensitive name match wins. An item that throws while being read is skipped.
            For lp As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
                Try
                    If WMPlayer.playlistCollection.getAll.Item(lp).name = Playlistname Then
                        Playliste = WMPlayer.playlistCollection.getAll.Item(lp)
                        Exit For
                    End If
                Catch ex As Exception

                End Try
            Next
            ' If no playlist matches, the node keeps its previous Tag and that condition is used
            ' unchanged. Otherwise tmp_Playlist is emptied and receives one row per playlist
            ' entry, holding the value returned for that entry's sourceURL.
            If Not Playliste Is Nothing Then
                Dim tmpFileID As String = ""
                oCmd_Local.CommandText = "DELETE FROM tmp_Playlist"
                FilGrd_Querys.Add(oCmd_Local.CommandText)
                Try
                    oCmd_Local.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                For pl As Integer = 0 To Playliste.count - 1
                    ' OleDb binds "?" placeholders by position and ignores the "@FID" name.
                    ' Clearing Parameters on every pass keeps exactly one parameter bound per
                    ' INSERT.
                    oCmd_Local.CommandText = "INSERT INTO tmp_Playlist (FID) VALUES (?)"
                    oCmd_Local.Parameters.Clear()
                    oCmd_Local.Parameters.AddWithValue("@FID", DB.GetFileIDFromFilename(Playliste.Item(pl).sourceURL, False))
                    FilGrd_Querys.Add(oCmd_Local.CommandText)
                    Try
                        oCmd_Local.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                    ' tmpFileID is only a marker that becomes "x" once any entry has been
                    ' processed, even if its INSERT failed. It decides between the empty-playlist
                    ' Tag and the join Tag.
                    If tmpFileID = "" Then
                        tmpFileID = "x"
                    End If
                Next
                ' The parameters are cleared so that the later concatenated statements run on this
                ' same command without a leftover parameter.
                oCmd_Local.Parameters.Clear()
                If tmpFileID = "" Then
                    tmpFileID = "FileID='KEINE'"
                    Tree1.SelectedNode.Tag = tmpFileID
                Else
                    ' The join condition tmp_WMP.FileID=tmp_Playlist.FID gives one grid row per
                    ' playlist entry that has a matching library row. The new Tag is stored on the
                    ' node, so the next fill of this node starts from it too.
                    Lese_In = "tmp_WMP, tmp_Playlist"
                    Tree1.SelectedNode.Tag = "tmp_WMP.FileID=tmp_Playlist.FID"
                End If


            End If
        Else
            ' The flag nodes only set flags to 1 in tmp_WMP before the count and select run.
            ' Nothing here resets those flags. Their own Tag then decides which rows are shown.
            Select Case Tree1.SelectedNode.Name
                Case "FEHLERHAFT"
                    oCmd_Local.CommandText = "UPDATE tmp_WMP SET istFehlerhaft=1 WHERE Bitrate<20 OR Duration=0 OR CBV=2"
                    FilGrd_Querys.Add(oCmd_Local.CommandText)
                    Try
                        oCmd_Local.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                Case "KEINARTISTUNDTITEL"
                    ' The AND variant flags only rows missing both artist and title. The OR
                    ' variant below also flags a row with Artist='' and Title='X'.
                    oCmd_Local.CommandText = "UPDATE tmp_WMP SET WichtigeInfosFehlen=1 WHERE Artist='' AND Title=''"
                    FilGrd_Querys.Add(oCmd_Local.CommandText)
                    Try
                        oCmd_Local.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                Case "KEINARTISTODERTITEL"
                    oCmd_Local.CommandText = "UPDATE tmp_WMP SET WichtigeInfosFehlen=1 WHERE Artist='' OR Title=''"
                    FilGrd_Querys.Add(oCmd_Local.CommandText)
                    Try
                        oCmd_Local.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                ' The duplicate view reads tmp_Doppelte ordered by ID, groups the rows afterwards
                ' and empties that table once it has been read.
                Case "FILTER_DOPPELTE"
                    Lese_In = "tmp_Doppelte"
                    isDoppelte = True
                ' The library info node builds its own view. The connection is closed here, and
                ' the GoTo leaves the Try, so Finally still runs and disposes the connection a
                ' second time before labelEnde.
                Case "BIBLIOTHEK_INOFOS"
                    oConn_Local.Close()
                    oConn_Local.Dispose()
                    Call BuildBibliothekInfos()
                    GoTo labelEnde
            End Select
        End If
        ' The count comes first, because it decides whether the progress panel is shown. If the
        ' value cannot be converted, HDCount stays 0.
        oCmd_Local.CommandText = "SELECT COUNT(ID) FROM " + Lese_In + " WHERE " + Tree1.SelectedNode.Tag
        FilGrd_Querys.Add(oCmd_Local.CommandText)
        oRead_Local = oCmd_Local.ExecuteReader()
        oRead_Local.Read()
        Try
            HDCount = Val(oRead_Local(0))
        Catch ex As Exception
        End Try
        oRead_Local.Close()

        ' More than 2000 rows shows the progress panel at one sixth of the form's width and
        ' height, for example x = 200 on a form 1200 wide. It also enables the cancel button that
        ' the read loop watches.
        If HDCount > 2000 Then
            ProgressBar2.Value = 0
            ProgressBar2.Text = ""
            LabelX12.Text = LangTxt(1918) & " <b>" & Format(HDCount, "##############0") & "</b> " & LangTxt(1920)
            Panel_LangeListeLaden.Location = New Point((Me.Width / 6), Me.Height / 6)
            Panel_LangeListeLaden.Visible = True
            btn_ListeLadenAbbrechen.Enabled = True
            My.Application.DoEvents()
        End If

        ' BeginUpdate suspends repainting until EndUpdate at the end or in the Catch. Drawing
        ' stays in Normal mode while filling, and OwnerDraw is switched on only once the data is
        ' complete.
        With Grid1
            .BeginUpdate()
            .DoubleBuffer = True
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal

            ' The style ranges below cover rows 1 to Rows.Count - 1 as they stand after
            ' ClearGrid(HDCount), before any row is written.
            ClearGrid(HDCount)
            CSLyricNote = .Styles.Add("LyricNote")
            With CSLyricNote
                ' A ComboList of "..." gives the lyric and comment cells an ellipsis button
                ' instead of a drop-down list.
                .ComboList = "..."
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            End With
            CSrechtbuendig = .Styles.Add("RB")
            With CSrechtbuendig
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            End With
            CSnurImage = .Styles.Add("NurImg")
            With CSnurImage
                .Display = C1.Win.C1FlexGrid.DisplayEnum.ImageOnly
                .ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            End With
            Dim CellStyleKEINArtistTitle As C1.Win.C1FlexGrid.CellStyle
            CellStyleKEINArtistTitle = .Styles.Add("KEINArtistTitle")
            With CellStyleKEINArtistTitle
                .Font = New Font(Me.Font, FontStyle.Italic)
                .ForeColor = Color.Gray
            End With
            ' imgW maps the Rating column value 0 to 11 to an image, where 0 is "none" and, for
            ' example, 5 gives Wertung20. Ratings are indexed into this array further down.
            imgW(0) = My.Resources.WertungKeine
            imgW(1) = My.Resources.Wertung00
            imgW(2) = My.Resources.Wertung05
            imgW(3) = My.Resources.Wertung10
            imgW(4) = My.Resources.Wertung15
            imgW(5) = My.Resources.Wertung20
            imgW(6) = My.Resources.Wertung25
            imgW(7) = My.Resources.Wertung30
            imgW(8) = My.Resources.Wertung35
            imgW(9) = My.Resources.Wertung40
            imgW(10) = My.Resources.Wertung45
            imgW(11) = My.Resources.Wertung50

            ' Column layout as filled below: 0 status icon, 1 file-type icon, 2 rating, 3 album, 4
            ' artist, 5 title, 6 duration, 7 track, 8 genre, 9 year, 10 lyric, 11 bitrate, 12 BPM,
            ' 13 type, 14 size, 15 play count, 16 last played, 17 added, 18 comment, 19 to 21
            ' composer, conductor and orchestra.
            If .Rows.Count > 1 Then
                Dim croURL As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 0, .Rows.Count - 1, 0)
                With croURL
                    .Style = CSnurImage
                End With
                Dim croChecked As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 1, .Rows.Count - 1, 1)
                With croChecked
                    .Style = CSnurImage
                End With
                Dim croIsNewMUSSWithImage As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 2, .Rows.Count - 1, 2)
                With croIsNewMUSSWithImage
                    .Style = CSnurImage
                End With
                Dim croDauer As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 6, .Rows.Count - 1, 6)
                With croDauer
                    .Style = CSrechtbuendig
                End With
                Dim croTrack As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 7, .Rows.Count - 1, 7)
                With croTrack
                    .Style = CSrechtbuendig
                End With
                Dim croJahr As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 9, .Rows.Count - 1, 9)
                With croJahr
                    .Style = CSrechtbuendig
                End With
                Dim croLyric As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 10, .Rows.Count - 1, 10)
                With croLyric
                    .Style = CSLyricNote
                End With
                Dim croBitrate As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 11, .Rows.Count - 1, 11)
                With croBitrate
                    .Style = CSrechtbuendig
                End With
                Dim croBPM As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 12, .Rows.Count - 1, 12)
                With croBPM
                    .Style = CSrechtbuendig
                End With
                Dim croGroesse As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 14, .Rows.Count - 1, 14)
                With croGroesse
                    .Style = CSrechtbuendig
                End With
                Dim croGehoert As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 15, .Rows.Count - 1, 15)
                With croGehoert
                    .Style = CSrechtbuendig
                End With
                Dim croKomment As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 18, .Rows.Count - 1, 18)
                With croKomment
                    .Style = CSLyricNote
                End With
            End If

            ' With no extended sort set, the saved SortCol key picks a database column and a grid
            ' column, and that header gets the arrow image. For example, "DAUER" with SortDESC
            ' gives "ORDER BY Duration DESC" and an arrow on column 6. An unknown key falls back
            ' to Album and rewrites the setting to "ALBUM".
            Dim SortOTyp As String = " ASC"
            Dim SortRealKOlName As String = ""
            If CUsettings.WindowsMediaPlayer.SortErweitert = "" Then
                Dim SortPic As System.Drawing.Image = My.Resources.Header_Sort_ASC
                Dim SortCol As Integer = 0
                If CUsettings.WindowsMediaPlayer.SortDESC = True Then
                    SortPic = My.Resources.Header_Sort_DESC
                    SortOTyp = " DESC"
                End If
                Select Case CUsettings.WindowsMediaPlayer.SortCol
                    Case "WERTUNG"
                        SortRealKOlName = "Rating"
                        SortCol = 2
                    Case "INTERPRET"
                        SortRealKOlName = "SortArtist"
                        SortCol = 4
                    Case "TITEL"
                        SortRealKOlName = "Title"
                        SortCol = 5
                    Case "DAUER"
                        SortRealKOlName = "Duration"
                        SortCol = 6
                    Case "TRACK"
                        SortRealKOlName = "Track"
                        SortCol = 7
                    Case "GENRE"
                        SortRealKOlName = "Genre"
                        SortCol = 8
                    Case "JAHR"
                        SortRealKOlName = "Jahr"
                        SortCol = 9
                    Case "LYRIC"
                        SortRealKOlName = "Lyric"
                        SortCol = 10
                    Case "BITRATE"
                        SortRealKOlName = "Bitrate"
                        SortCol = 11
                    Case "BPM"
                        SortRealKOlName = "BPM"
                        SortCol = 12
                    Case "TYP"
                        SortRealKOlName = "FileType"
                        SortCol = 13
                    Case "GROESSE"
                        SortRealKOlName = "FileSize"
                        SortCol = 14
                    Case "ANZGEHOERT"
                        SortRealKOlName = "PlayCount"
                        SortCol = 15
                    Case "ZULGEHOERT"
                        SortRealKOlName = "LastPlay"
                        SortCol = 16
                    Case "HINZUAM"
                        SortRealKOlName = "AddDate"
                        SortCol = 17
                    Case "KOMMENTAR"
                        SortRealKOlName = "Comment"
                        SortCol = 18
                    Case "KOMPONIST"
                        SortRealKOlName = "Komponist"
                        SortCol = 19
                    Case "DIRIGENT"
                        SortRealKOlName = "Dirigent"
                        SortCol = 20
                    Case "ORCHESTER"
                        SortRealKOlName = "Orchester"
                        SortCol = 21
                    Case Else
                        SortRealKOlName = "Album"
                        SortCol = 3
                        CUsettings.WindowsMediaPlayer.SortCol = "ALBUM"
                End Select
                For lp As Integer = 0 To .Cols.Count - 1
                    If lp = SortCol Then
                        .SetCellImage(0, lp, SortPic)
                    Else
                        .SetCellImage(0, lp, Nothing)
                    End If
                Next
                btn_SortErweitert.Checked = False
            Else
                ' The extended sort text is used as the entire ORDER BY clause, with nothing
                ' appended, and all header arrows are cleared.
                btn_SortErweitert.Checked = True
                SortOTyp = ""
                SortRealKOlName = CUsettings.WindowsMediaPlayer.SortErweitert
                For lp As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, lp, Nothing)
                Next
            End If

            ' anz counts rows read and is also their grid row index, since row 0 is the header.
            ' The duplicate view ignores every sort setting and locks the extended-sort button
            ' off.
            Dim anz As Integer = 0
            If isDoppelte = True Then
                btn_SortErweitert.Checked = False
                btn_SortErweitert.Enabled = False
                oCmd_Local.CommandText = "SELECT * FROM " + Lese_In + " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY ID ASC"
                FilGrd_Querys.Add(oCmd_Local.CommandText)
                For lp As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, lp, Nothing)
                Next
                RibbonBar_Extras.Visible = True
            Else
                btn_SortErweitert.Enabled = True
                oCmd_Local.CommandText = "SELECT * FROM " + Lese_In + " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY " + SortRealKOlName + SortOTyp
                FilGrd_Querys.Add(oCmd_Local.CommandText)
            End If
            oRead_Local = oCmd_Local.ExecuteReader()

            ' Each column is read in its own Try. A missing column, a DBNull value or a failed
            ' conversion leaves that field at its default of "" or 0 instead of dropping the row.
            Do While oRead_Local.Read
                Dim tSource As String = ""
                Dim tisWichtigeInfosFehlen As Boolean = False
                Dim tisInfoFehlen As Boolean = False
                Dim tRating As Integer = 0

                Dim tAlbum As String = ""
                Dim tArtist As String = ""
                Dim tTitle As String = ""
                Dim tComment As String = ""
                Dim tGenre As String = ""

                Dim tDAUER As Double = 0
                Dim tTrack As Integer = 0
                Dim tPlayCount As Integer = 0
                Dim tLastPlay As Double = 0
                Dim tJahr As Double = 0
                Dim tAddDate As Double = 0
                Dim tFileSize As Double = 0
                Dim tLyric As String = ""
                Dim tFileType As String = ""
                Dim tLyrTmr1 As Double = 0
                Dim tLyrTmr2 As Double = 0
                Dim tBitrate As Integer = 0
                Dim tBpm As Single = 0
                Dim tFileID As String = ""
                Dim tKomponist As String = ""
                Dim tDirigent As String = ""
                Dim tOrchester As String = ""
                Dim tFavColor As Double = 0
                Try
                    tFavColor = oRead_Local.GetValue(oRead_Local.GetOrdinal("Farbe"))
                Catch ex As Exception

                End Try

                Try
                    tSource = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Source")))
                Catch ex As Exception

                End Try
                Try
                    tFileType = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("FileType")))
                Catch ex As Exception

                End Try
                Try
                    tFileSize = oRead_Local.GetValue(oRead_Local.GetOrdinal("FileSize"))
                Catch ex As Exception

                End Try
                Try
                    tDAUER = oRead_Local.GetValue(oRead_Local.GetOrdinal("Duration"))
                Catch ex As Exception

                End Try
                Try
                    tBitrate = oRead_Local.GetValue(oRead_Local.GetOrdinal("BitRate"))
                Catch ex As Exception

                End Try
                Try
                    tAlbum = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Album")))
                Catch ex As Exception

                End Try
                Try
                    tArtist = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Artist")))
                Catch ex As Exception

                End Try
                Try
                    tTitle = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Title")))
                Catch ex As Exception

                End Try
                Try
                    tTrack = oRead_Local.GetValue(oRead_Local.GetOrdinal("Track"))
                Catch ex As Exception

                End Try
                Try
                    tJahr = oRead_Local.GetValue(oRead_Local.GetOrdinal("Jahr"))
                Catch ex As Exception

                End Try
                Try
                    tComment = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Comment")))
                Catch ex As Exception

                End Try
                Try
                    tGenre = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Genre")))
                Catch ex As Exception

                End Try
                Try
                    tLyric = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Lyric")))
                Catch ex As Exception

                End Try
                Try
                    ' Any non-zero value sets the flag. It stays False when the column is absent
                    ' or null.
                    If oRead_Local.GetValue(oRead_Local.GetOrdinal("WichtigeInfosFehlen")) <> 0 Then
                        tisWichtigeInfosFehlen = True
                    End If
                Catch ex As Exception

                End Try
                Try
                    If oRead_Local.GetValue(oRead_Local.GetOrdinal("InfosFehlen")) <> 0 Then
                        tisInfoFehlen = True
                    End If
                Catch ex As Exception

                End Try
                Try
                    tPlayCount = oRead_Local.GetValue(oRead_Local.GetOrdinal("PlayCount"))
                Catch ex As Exception

                End Try
                Try
                    tLastPlay = oRead_Local.GetValue(oRead_Local.GetOrdinal("LastPlay"))
                Catch ex As Exception

                End Try
                Try
                    tRating = oRead_Local.GetValue(oRead_Local.GetOrdinal("Rating"))
                Catch ex As Exception

                End Try
                Try
                    tAddDate = oRead_Local.GetValue(oRead_Local.GetOrdinal("AddDate"))
                Catch ex As Exception

                End Try

                Try
                    tLyrTmr1 = oRead_Local.GetValue(oRead_Local.GetOrdinal("LyTmr1"))
                Catch ex As Exception

                End Try
                Try
                    tLyrTmr2 = oRead_Local.GetValue(oRead_Local.GetOrdinal("LyTmr2"))
                Catch ex As Exception

                End Try
                Try
                    tBpm = oRead_Local.GetValue(oRead_Local.GetOrdinal("BPM"))
                Catch ex As Exception

                End Try

                Try
                    tFileID = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("FileID")))
                Catch ex As Exception

                End Try
                Try
                    tKomponist = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Komponist")))
                Catch ex As Exception

                End Try
                Try
                    tDirigent = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Dirigent")))
                Catch ex As Exception

                End Try
                Try
                    tOrchester = Restore_Sonderzeichen(oRead_Local.GetString(oRead_Local.GetOrdinal("Orchester")))
                Catch ex As Exception

                End Try

                ' anz is incremented before writing, so the first record lands in row 1. The
                ' source path is kept as user data in column 0.
                anz += 1
                .SetUserData(anz, 0, tSource)
                ' Icons are only set for rows below MaxRowWithImagesInFlexgrid, so longer lists
                ' carry no icons past that row. In column 0, the missing-important-info icon takes
                ' precedence over the general info icon.
                If anz < MaxRowWithImagesInFlexgrid Then
                    If tisWichtigeInfosFehlen = True Then
                        .SetCellImage(anz, 0, My.Resources.Achtung_16)
                    ElseIf tisInfoFehlen = True Then
                        Try
                            .SetCellImage(anz, 0, My.Resources.Info_16)
                        Catch ex As Exception

                        End Try
                    End If
                End If


                ' With SofortFileExist on, each row's path is checked on disk, and a missing file
                ' gets the broken-link icon instead of a type icon. The type icon depends on the
                ' extension: "m4a" shares the aac/mp4 icon, and any other value, including "",
                ' gets the MP3 icon.
                If CUsettings.WindowsMediaPlayer.SofortFileExist = True And anz < MaxRowWithImagesInFlexgrid Then
                    If IO.File.Exists(tSource) Then
                        If anz < MaxRowWithImagesInFlexgrid Then
                            Select Case tFileType
                                Case "wma" 'WINDOWS MEDIA PLAYER
                                    .SetCellImage(anz, 1, My.Resources.Windows_Media_Player_16)
                                Case "aac", "mp4", "m4a" 'ITUNES
                                    .SetCellImage(anz, 1, My.Resources.iTunes_16)
                                Case "ogg", "flac"
                                    .SetCellImage(anz, 1, My.Resources.Ogg_16)
                                Case Else
                                    .SetCellImage(anz, 1, My.Resources.MP3_Datei_16)
                            End Select
                        End If
                    Else
                        .SetCellImage(anz, 1, My.Resources.BrokenLink_16)
                    End If

                ElseIf anz < MaxRowWithImagesInFlexgrid Then
                    Select Case tFileType
                        Case "wma" 'WINDOWS MEDIA PLAYER
                            .SetCellImage(anz, 1, My.Resources.Windows_Media_Player_16)
                        Case "aac", "mp4", "m4a" 'ITUNES
                            .SetCellImage(anz, 1, My.Resources.iTunes_16)
                        Case "ogg", "flac"
                            .SetCellImage(anz, 1, My.Resources.Ogg_16)
                        Case Else
                            .SetCellImage(anz, 1, My.Resources.MP3_Datei_16)
                    End Select

                End If


                ' User data holds the file id in column 1, the raw rating in column 2 and the
                ' colour value in column 5, formatted with "#0" so that 3.0 is stored as "3".
                .SetUserData(anz, 1, tFileID)
                .SetUserData(anz, 2, tRating)
                .SetUserData(anz, 5, Format(tFavColor, "#0"))
                If anz < MaxRowWithImagesInFlexgrid Then
                    ' This indexing requires Rating to be 0 to 11. Any other value throws, which
                    ' is caught by the outer Catch.
                    .SetCellImage(anz, 2, imgW(tRating))
                End If

                .SetData(anz, 3, tAlbum)
                Dim tSortInterpret As String = ""

                ' If the string returned for the artist differs from the artist, its part before
                ' the first comma is wrapped in <b> tags inside the artist text. For example, "The
                ' Beatles" with a returned "Beatles, The" becomes "The <b>Beatles</b>". With the
                ' first-letter setting on, it becomes "The <b>B</b>eatles", unless that part is
                ' shorter than two characters.
                If CUsettings.SortIndex_NICHT_Kennzeichnen = False Then
                    tSortInterpret = WP.SortierIndex_fuer_Artist(tArtist)
                    If tArtist = tSortInterpret Then
                        .SetData(anz, 4, tArtist)
                    Else
                        Dim arrSort As String() = Split(tSortInterpret, ",")
                        arrSort(0) = Trim(arrSort(0))
                        Dim tmpArtist As String = ""
                        If CUsettings.SortIndex_nurErsterBuchstabe = False Or Len(arrSort(0)) < 2 Then
                            tmpArtist = Replace(tArtist, arrSort(0), "<b>" & arrSort(0) & "</b>")
                        Else
                            tmpArtist = Replace(tArtist, arrSort(0), "<b>" & Strings.Left(arrSort(0), 1) & "</b>" & Strings.Right(arrSort(0), Len(arrSort(0)) - 1))
                        End If

                        .SetData(anz, 4, tmpArtist, True)
                    End If
                Else
                    .SetData(anz, 4, tArtist)
                End If
                ' Column 4 user data always holds the plain artist, whatever markup or file name
                ' the cell displays.
                .SetUserData(anz, 4, tArtist)


                .SetData(anz, 5, tTitle)
                ' A row with neither artist nor title shows the file name in column 4, and columns
                ' 4 and 5 get the grey italic style. The title cell stays empty.
                If Trim(tArtist) = "" And Trim(tTitle) = "" Then
                    .SetData(anz, 4, GBFF.FilenameOnly(tSource, False))
                    Dim tstyle As C1.Win.C1FlexGrid.CellRange
                    tstyle = .GetCellRange(anz, 4, anz, 5)
                    tstyle.Style = CellStyleKEINArtistTitle
                End If
                .SetData(anz, 6, MilliSekunden_zu_MinutenSekundenString(tDAUER))
                ' The raw duration is kept as a whole-number string, so 215000 stays "215000". The
                ' display text comes from the conversion function.
                .SetUserData(anz, 6, Format(tDAUER, "#################0"))
                ' The "#" formats print nothing for zero, so a track, bitrate, year or play count
                ' of 0 leaves its cell empty.
                .SetData(anz, 7, Format(tTrack, "############"))
                .SetData(anz, 8, tGenre)
                .SetData(anz, 9, Format(tJahr, "####"))
                .SetData(anz, 10, tLyric)
                ' Both lyric timer values are stored as one string, for example 1500 and 2 become
                ' "1500|2".
                .SetUserData(anz, 10, Format(tLyrTmr1, "############0") & "|" & Format(tLyrTmr2, "#0"))
                .SetData(anz, 11, Format(tBitrate, "############"))
                ' A negative BPM is shown as "-". Otherwise 120.5 shows as "120.5", and 0 gives an
                ' empty cell.
                If tBpm < 0 Then
                    .SetData(anz, 12, "-")
                Else
                    .SetData(anz, 12, Format(tBpm, "############.##"))
                End If
                .SetData(anz, 13, tFileType)
                .SetData(anz, 14, FormatiertGroesse(tFileSize, "#")) 'Dateigrösse
                .SetData(anz, 15, Format(tPlayCount, "############"))

                ' Dates are shown only when the stored value exceeds 25000. Smaller values,
                ' including 0, leave the cell empty. Qualifying values are converted by
                ' GBFunc.SerialToDate and shown in short-date format.
                If tLastPlay > 25000 Then
                    .SetData(anz, 16, Format(GBFunc.SerialToDate(tLastPlay), "d"))
                End If
                If tAddDate > 25000 Then
                    .SetData(anz, 17, Format(GBFunc.SerialToDate(tAddDate), "d"))
                End If
                .SetData(anz, 18, tComment)
                .SetData(anz, 19, tKomponist)
                .SetData(anz, 20, tDirigent)
                .SetData(anz, 21, tOrchester)

                ' Floating division equals integer division only for multiples of 500, so the
                ' progress bar updates every 500 rows. With HDCount 3000 and anz 1500 it reaches
                ' 50, and the bar only ever grows. DoEvents here is what lets the cancel button be
                ' clicked at all.
                If HDCount > 2000 Then
                    If anz / 500 = anz \ 500 Then
                        Dim tempCalcWith As Integer = (anz / HDCount) * 100
                        If tempCalcWith > ProgressBar2.Value Then
                            ProgressBar2.Text = Format(anz, "##############0") & " / " & Format(HDCount, "###########0")
                            ProgressBar2.Value = tempCalcWith
                        End If
                        My.Application.DoEvents()
                    End If
                End If
                ' Once the cancel button has been disabled, the grid is cut to the rows filled so
                ' far plus the header, and reading stops.
                If btn_ListeLadenAbbrechen.Enabled = False Then
                    .Rows.Count = anz + 1
                    Exit Do
                End If

            Loop
            oRead_Local.Close()
            ' The contents of tmp_Doppelte serve a single display. They are deleted after reading,
            ' so the next fill of that node finds the table empty unless it is refilled elsewhere.
            If isDoppelte = True Then
                oCmd_Local.CommandText = "DELETE FROM tmp_Doppelte"
                FilGrd_Querys.Add(oCmd_Local.CommandText)
                Try
                    oCmd_Local.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            End If
            oConn_Local.Close()
            oConn_Local.Dispose()

            ' The duplicate view becomes a grid tree. Old subtotals are cleared, node rows are
            ' inserted by Subtotal on column 0, and node rows merge across cells.
            If isDoppelte = True Then
                Dim DoppelteStyle As C1.Win.C1FlexGrid.CellStyle
                DoppelteStyle = .Styles(C1.Win.C1FlexGrid.CellStyleEnum.Subtotal0)
                With DoppelteStyle
                    .BackColor = Grid1.Styles.Normal.BackColor
                    .ForeColor = Color.Blue
                    .Font = New Font(Me.Font, FontStyle.Bold)
                    .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                    .Trimming = StringTrimming.None
                End With

                .Tree.Column = 0
                .Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Symbols

                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.Clear)
                .Subtotal(C1.Win.C1FlexGrid.AggregateEnum.None, 0, 0, 0, "{0}")

                .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
                Dim Val As String
                ' Each node row takes the artist and title of the row just below it as its
                ' caption, for example "Queen - Bohemian Rhapsody". If that read fails, for
                ' instance on a node in the last row, the caption is left unchanged.
                For lp As Integer = 1 To .Rows.Count - 1
                    If .Rows(lp).IsNode = True Then
                        Val = ""
                        Try
                            Val = .GetData(lp + 1, 4) + " - " + .GetData(lp + 1, 5)
                        Catch ex As Exception

                        End Try
                        If Val <> "" Then .SetData(lp, 0, Val)
                    End If
                Next
            End If
            Call MoveColsUserSetting()
            ' The duplicate view needs a wider first column to fit the tree symbols next to the
            ' icons.
            If isDoppelte Then
                .Cols(0).Width = 32
            Else
                .Cols(0).Width = 18
            End If
            .Cols(1).Width = 18

            ' The row remembered in Bib_SelectedRow is selected again. An index beyond the new row
            ' count is silently ignored.
            If Bib_SelectedRow > 0 Then
                Try
                    .Select(Bib_SelectedRow, 0, Bib_SelectedRow, .Cols.Count - 1, True)

                Catch ex As Exception

                End Try
            End If
            ' The ID3 panel is re-enabled here and only when a row is selected. The unlock code
            ' after labelEnde leaves it as it is.
            ExpandablePanel_ID3Tag.Enabled = .Rows.Selected.Count > 0
            ' Row 1 being a node means the grouped duplicate view, so only non-node rows are
            ' counted as tracks. For example, 3 groups of 2 tracks give Rows.Count 10 and 6
            ' tracks. Rows.Count 1, the header alone, shows the empty-list text.
            If .Rows.Count > 1 Then
                If .Rows(1).IsNode = False Then
                    lbl_Info1.Text = Format(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                Else
                    Dim anzTracks As Integer = 0
                    For anzrows As Integer = 1 To .Rows.Count - 1
                        If .Rows(anzrows).IsNode = False Then anzTracks += 1
                    Next
                    lbl_Info1.Text = Format(anzTracks, "##############0") & " " & LangTxt(1920)
                End If
            Else
                lbl_Info1.Text = LangTxt(1921)
            End If

            lbl_Info2.Text = ""
            .Col = 0
            .Row = 0

            ' EndUpdate comes before OwnerDraw, so custom drawing starts only on the finished
            ' grid. The Catch below does the same, so a failed load never leaves the grid frozen.
            .EndUpdate()
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        End With
        Catch ex As Exception
            Beep()
            Grid1.EndUpdate()
            Grid1.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Finally
            If oRead_Local IsNot Nothing Then oRead_Local.Close()
            oConn_Local.Dispose()
        End Try
' Both the normal path and the library-info GoTo arrive here. Everything locked at the start is
' unlocked, and the progress state is reset.
labelEnde:

        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True

        RibbonBar_Equalizer.Enabled = True
        RibbonBar_Playlisten.Enabled = True

        RibbonBar_Ansicht.Enabled = True
        RibbonBar_Extras.Enabled = True
        RibbonBar_TitelKopieNach.Enabled = True
        RibbonBar_Bearbeiten.Enabled = True
        RibbonBarMergeContainer1.Enabled = True

        Panel_LangeListeLaden.Visible = False
        ' The cancel button is re-enabled so that the next long load does not stop at its first
        ' row.
        btn_ListeLadenAbbrechen.Enabled = True
        ProgressBar2.Value = 0
        ProgressBar2.Text = ""

        Try
            Grid1.Rows(0).Selected = False
        Catch ex As Exception

        End Try
        btn_Playlist_Neu.Enabled = True

        ' Delete and rename are offered only for playlist nodes whose name is longer than the
        ' prefix.
        If Len(Tree1.SelectedNode.Name) > 9 Then
            If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST_" Then
                btn_Playlist_Loeschen.Enabled = True
                btn_Playlist_Umbenennen.Enabled = True
            End If
        End If
        ' The add-to-playlist submenu is rebuilt only when the tree has a PLAYLISTS node. It gets
        ' one item per wpl or m3u playlist, with the type read, trimmed and lowercased from the
        ' PlaylistType info.
        Dim Playlists_Node As DevComponents.AdvTree.Node = Nothing
        Try
            Playlists_Node = Me.Tree1.FindNodeByName("PLAYLISTS")
        Catch ex As Exception

        End Try
        If Not Playlists_Node Is Nothing Then
            For lp As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
                Dim tmpPlayliste As WMPLib.IWMPPlaylist = Nothing
                Try
                    tmpPlayliste = WMPlayer.playlistCollection.getAll.Item(lp)
                Catch ex As Exception

                End Try
                If Not tmpPlayliste Is Nothing Then
                    Dim PlaylisteTyp As String = ""
                    Try
                        PlaylisteTyp = Trim(LCase(tmpPlayliste.getItemInfo("PlaylistType").ToString))
                    Catch ex As Exception

                    End Try
                    If PlaylisteTyp = "wpl" Or PlaylisteTyp = "m3u" Then
                        Dim tnode As New DevComponents.DotNetBar.ButtonItem
                        With tnode
                            .ButtonStyle = eButtonStyle.ImageAndText
                            .Image = My.Resources.WMP_Playlist_16
                            ' An ampersand is doubled so the menu shows it literally, for example
                            ' "Rock & Roll" becomes "Rock && Roll". Tag keeps the unchanged name
                            ' for AddToPlayList_Click.
                            .Text = Replace(tmpPlayliste.name, "&", "&&")
                            .Tag = tmpPlayliste.name
                            AddHandler .Click, AddressOf AddToPlayList_Click
                        End With
                        btn_TitelPlayList.SubItems.Add(tnode)
                    End If
                End If
            Next
        End If
        RibbonBar_Bearbeiten.Width = 3000
        RibbonBar_Bearbeiten.RecalcLayout()

        ' The first data row is selected across all columns, the current cell moves to row 1,
        ' column 0, and the grid scrolls back to the top.
        If Grid1.Rows.Count > 1 Then
            Grid1.Select(1, Grid1.Cols.Count - 1, 1, 0, True)
            Try
                Grid1.Row = 1
            Catch ex As Exception

            End Try
            Try
                Grid1.Col = 0
            Catch ex As Exception

            End Try

        End If
        Grid1.TopRow = 0
        tmr_GridSelChange.Enabled = True

        ' isFillGrid is cleared before checkCellImages, so code run from there is no longer
        ' blocked by the guard. Saving the list is allowed only when at least one data row exists.
        isFillGrid = False
        Call checkCellImages()
        btn_ListeSpeichern.Enabled = Grid1.Rows.Count > 1
        Me.Cursor = Cursors.Default
    End Sub

End Class
