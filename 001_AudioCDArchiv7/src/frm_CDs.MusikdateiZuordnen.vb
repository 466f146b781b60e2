Imports System.Data.OleDb
Imports AFIS_CDDBDll
Imports audioCDDBSys
Imports System.IO
Imports AudioDjStudio
Imports bb2ShADO
Imports bb2Shell
Imports AudioCdDBDll


Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "Musikdatei Zuordnen"
    ''' <summary>
    ''' Assigns a music file chosen by the user to the current track row of the single selected CD.
    ''' It then scans the chosen file's folder for files whose tags match other tracks of that CD
    ''' that still have no usable file, and records the matches in Tracks and Musik_Dateien. The
    ''' chosen track is updated at once. All other writes are queued in ArrayOfSQLCmd, run in order
    ''' on a second connection, and the CD view is then reloaded.
    ''' </summary>
    Private Sub btn_MusikdateiZuordnen_Click(sender As Object, e As EventArgs) Handles btn_MusikdateiZuordnen.Click
        ''''''
        Dim SQL_command As String
        Dim OleDB_Con_Send As OleDbConnection
        Dim Send_MSG_Command_OLEDB As OleDbCommand
        Dim line As Integer
        Dim TitellistColNo As Integer
        Dim FileIDcolNo As Integer
        Dim TTitleColNo As Integer
        Dim TArtistColNo As Integer
        Dim SelectedFile As String
        Dim NewFileID As String
        Dim RowSelectedFile As String
        ''''''
        '
        '--------------
        If Lvw_CDs.SelectedItems.Count <> 1 Then Exit Sub
        '--------------

        Dim NewFileFD As New OpenFileDialog
        '================================
        With NewFileFD
            '--------------
            .CheckFileExists = True
            .FileName = ""
            ' One filter entry covers all accepted audio extensions, with LangTxt(1546) as its
            ' label.
            .Filter = LangTxt(1546) & "|*.mp3;*.wma;*.wav;*.flac;*.ogg;*.aac;*.mp4;*.ma4;*.voc;*.w64;*.aiff;*.au;*.caf;*.paf;*.pvf;*.m4a"

            '--------------
            Dim MyMusicPath As String = ""
            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            Try : MyMusicPath = GBFF.FolderNameFromFilename(Grid_FullTitleList.GetUserData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_1"))) : Catch ex As Exception : End Try
            ' The start folder is the folder of the current row's TITEL_1 user data. If that
            ' lookup throws, MyMusicPath stays empty and the user's music folder is used instead.
            If MyMusicPath = "" Then
                MyMusicPath = Folders.Current_User.MyMusic
            End If
            ' If the chosen start folder does not exist, the dialog opens in the user's personal
            ' folder.
            If System.IO.Directory.Exists(MyMusicPath) Then
                .InitialDirectory = MyMusicPath
            Else
                .InitialDirectory = Folders.Current_User.Personal
            End If
            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            '++++++++++++++++++++++++++++++++++++++++++++++++++++
            '--------------
            .Multiselect = False
            .Title = LangTxt(1547)
            ' Everything below runs only on OK. On Cancel, only the cursor reset at the end of the
            ' method runs.
            If .ShowDialog(Me) = DialogResult.OK Then
                ''''''
                Dim ArrayOfSQLCmd As New ArrayList
                Dim FilesToLookUp As New ArrayList
                ''''''
                If Len(.FileName) > 250 Then
                    ' Paths over 250 characters are rejected before anything is written. The
                    ' cursor has not been changed yet, so leaving here needs no reset.
                    GBFunc.GBmsg(LangTxt(7010), LangTxt(7011), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    Exit Sub
                End If
                ' SelectedFile is the cleaned path, capped at 250, and it is what Source and
                ' TMMFile finally hold. MyMusicPath is switched to the chosen file's folder, so
                ' the later scan looks next to the chosen file, not next to the grid's old path.
                SelectedFile = Remove_Sonderzeichen(.FileName, True, 250, False)
                MyMusicPath = GBFF.FolderNameFromFilename(SelectedFile)
                ''''''
                line = Grid_FullTitleList.Row
                ''''''
                TitellistColNo = getTitelColNoFromName("TITEL_1")
                ' The columns used are these: TITEL_1 user data holds the file path, TITEL_7 user
                ' data the track's FileID and TITEL_3 data the artist. The data of the column kept
                ' in FileIDcolNo (TITEL_4) is what gets matched against TTitle.
                TTitleColNo = getTitelColNoFromName("TITEL_7")
                TArtistColNo = getTitelColNoFromName("TITEL_3")
                ''''''
                FileIDcolNo = getTitelColNoFromName("TITEL_4")
                ' The FileID is taken from the grid row first. Only when that is empty is it
                ' looked up from the chosen file name.
                Dim TitletrackID As String = Grid_FullTitleList.GetUserData(line, TTitleColNo)
                If TitletrackID = "" Then
                    TitletrackID = GB_Helper.DB.GetFileIDFromFilename(.FileName, False)
                End If
                RowSelectedFile = TitletrackID

                ' When neither source gives an ID, the first UPDATE stores a fresh ID made of
                ' "mf-" and a lowercase GUID.
                If RowSelectedFile = "" Then RowSelectedFile = "mf-" & LCase(System.Guid.NewGuid.ToString)

                Dim CDFileDuration As String = ""
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ' Datei durchmessen
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                AGenie.AUDIOAnalyzeFile(NewFileFD.FileName)
                ' The "#...0" format prints whole digits with no grouping, so the value can go
                ' into the SQL text as a plain number, e.g. 215432 stays "215432".
                CDFileDuration = Format(AGenie.AUDIOGetDurationMillis, "#################0")
                ''''''''''''''
                ' Datei zuordnen
                ''''''''''''''
                SQL_command = "UPDATE Tracks SET TMMFile='" & Remove_Sonderzeichen(NewFileFD.FileName, True, 255, False) & "', TMMFileLength=" & CDFileDuration & ", FileID='" & RowSelectedFile & "' WHERE TArtist='" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, TArtistColNo), True, 0, False) & "' AND TTitle='" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, FileIDcolNo), True, 0, False) & "' AND CDID='" & Lvw_CDs.SelectedItems(0).Name & "'"
                ''''''''''''''
                OleDB_Con_Send = New OleDbConnection(oConnConStr)
                Send_MSG_Command_OLEDB = New OleDbCommand
                With Send_MSG_Command_OLEDB
                    .Connection = OleDB_Con_Send
                End With
                ' The chosen track is written right away on its own connection, matched by artist,
                ' title and CDID. If this UPDATE fails, the error is shown and the method leaves
                ' before any queued work or reload.
                OleDB_Con_Send.Open()
                Send_MSG_Command_OLEDB.CommandText = SQL_command
                Try
                    Send_MSG_Command_OLEDB.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                    OleDB_Con_Send.Close()
                    OleDB_Con_Send.Dispose()
                    Exit Sub
                End Try
                OleDB_Con_Send.Close()
                OleDB_Con_Send.Dispose()
                '
                If TitletrackID = "" Then

                    ' This runs only when no FileID was found at all. A second GUID is made, and
                    ' the queued UPDATE below replaces the track's FileID (RowSelectedFile) with
                    ' it, so Tracks and the new Musik_Dateien row share this value.
                    TitletrackID = "mf-" & LCase(System.Guid.NewGuid.ToString)
                    ArrayOfSQLCmd.Add("UPDATE Tracks SET FileID='" & TitletrackID & "' WHERE TArtist='" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, TArtistColNo), True, 0, False) & "' AND TTitle='" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, FileIDcolNo), True, 0, False) & "' AND CDID='" & Lvw_CDs.SelectedItems(0).Name & "'")

                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    ' Datei durchmessen
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    With AGenie
                        ' The file is analysed again so that the tag reads below refer to it.
                        .AUDIOAnalyzeFile(NewFileFD.FileName)
                        Dim xx As String() = Split(NewFileFD.FileName, ".")
                        ' FileTYP is the text after the last dot, lowercased, e.g. "song.Live.MP3"
                        ' gives "mp3".
                        Dim FileTYP As String = Trim(LCase(xx(UBound(xx))))
                        ''''''''''
                        Dim Lyric_Text As String
                        Dim playCount As String
                        Dim ID3_ComposerV2 As String
                        Dim ID3_ConductorV2 As String
                        Dim ID3_OrchestraV2 As String
                        Dim ID3_CoverVal As String
                        ''''''''''
                        Dim SQLInsert As String
                        ' The VALUES part must supply exactly the 32 columns named here, in the
                        ' same order. Each piece appended below fills the next columns in turn.
                        SQLInsert = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                        SQLInsert = SQLInsert & "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                        SQLInsert = SQLInsert & "'" & SelectedFile & "', '" & FileTYP & "', " & Format(GBFF.FileSize(NewFileFD.FileName), "##################0") & ", "
                        SQLInsert = SQLInsert & Format(.AUDIOGetDurationMillis, "#################0") & ", " & Format(.AUDIOGetBitrate, "#################0") & ", "
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOAlbum, True, 255, False) & "', '" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, TArtistColNo), True, 255, False) & "', '" & Remove_Sonderzeichen(WP_Module1.WP.SortierIndex_fuer_Artist(Grid_FullTitleList.GetData(line, TArtistColNo)), True, 255, False) & "', "
                        ' Track and year go through Val, so a tag such as "3/12" gives 3 and a tag
                        ' without leading digits gives 0.
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(Grid_FullTitleList.GetData(line, FileIDcolNo), True, 255, False) & "', " & Format(Val(.AUDIOTrack), "########0") & ", " & Format(Val(.AUDIOYear), "########0") & ", "
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOComment, True, 65500, False) & "', "
                        '
                        Lyric_Text = ""
                        ' These are the defaults when the file has no ID3v2 tag: no lyric, play
                        ' count 0, empty composer, conductor and orchestra, and CBV 0.
                        playCount = "0"

                        ID3_ComposerV2 = ""
                        ID3_ConductorV2 = ""
                        ID3_OrchestraV2 = ""
                        ID3_CoverVal = "0"
                        '
                        If .ID3V2Exists Then
                            Lyric_Text = .ID3V2GetLyric(1)
                            playCount = Format(.ID3V2PlayCounter, "#################0")
                            ID3_ComposerV2 = .ID3V2Composer
                            ID3_ConductorV2 = .ID3V2Conductor
                            ID3_OrchestraV2 = .ID3V2Orchestra
                            ' CBV becomes 1 when the tag holds at least one picture.
                            If .ID3V2GetPictures > 0 Then
                                ID3_CoverVal = "1"
                            End If
                        End If
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOGenre, True, 255, False) & "', '" & Remove_Sonderzeichen(Lyric_Text, True, 65500, False) & "', "

                        ' istFehlerhaft is 1 when the file lasts under 100 ms or reports bitrate
                        ' 0. WichtigeInfosFehlen is always 0 here, and InfosFehlen is 1 only when
                        ' the album tag is empty.
                        If .AUDIOGetDurationMillis < 100 Or .AUDIOGetBitrate = 0 Then
                            SQLInsert = SQLInsert & "1, "
                        Else
                            SQLInsert = SQLInsert & "0, "
                        End If
                        SQLInsert = SQLInsert & "0, "
                        If .AUDIOAlbum = "" Then
                            SQLInsert = SQLInsert & "1, "
                        Else
                            SQLInsert = SQLInsert & "0, "
                        End If
                        ' PlayCount comes from the tag and LastPlay is 0. Rating is the row's
                        ' TITEL_2 user data through Val, so "4" stays 4 and a non-numeric value
                        ' gives 0.
                        SQLInsert = SQLInsert & playCount & ", 0, " & Format(Val(Grid_FullTitleList.GetUserData(line, getTitelColNoFromName("TITEL_2"))), "##0") & ", "
                        ' AddDate and RefreshDate both get the value of GBFunc.JetztOADate.
                        SQLInsert = SQLInsert & GBFunc.JetztOADate() & ", " & GBFunc.JetztOADate() & ", "
                        ' LyTmr1 is always 7000. LyTmr2 is 1 only when a lyric text was read.
                        If Lyric_Text <> "" Then
                            SQLInsert = SQLInsert & "7000, 1, "
                        Else
                            SQLInsert = SQLInsert & "7000, 0, "
                        End If
                        ' Quelle 2 and BPM 0 are fixed, followed by the FileID shared with Tracks.
                        SQLInsert = SQLInsert & "2, 0, '" & TitletrackID & "', "
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(ID3_ComposerV2, True, 255, False) & "', '" & Remove_Sonderzeichen(ID3_ConductorV2, True, 255, False) & "', "
                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(ID3_OrchestraV2, True, 255, False) & "', " & ID3_CoverVal & ", 0)"
                        ' The Contains check keeps an identical statement from being queued twice.
                        If Not ArrayOfSQLCmd.Contains(SQLInsert) Then
                            ArrayOfSQLCmd.Add(SQLInsert)
                        End If
                    End With
                End If

                '-------------------------------------
                Dim SubDirs As New ArrayList
                Dim tmpSubDirs As String()
                '
                For dircount = 1 To Grid_FullTitleList.Rows.Count - 1
                    ' Rows start at 1, so the grid's first row is skipped. A row is collected when
                    ' its TITEL_1 path is empty or names no existing file, i.e. tracks still
                    ' without a usable music file.
                    Dim KeepString As String = Grid_FullTitleList.GetUserData(dircount, TitellistColNo)
                    Dim _preparedDir As Boolean = False
                    If KeepString <> "" Then
                        _preparedDir = Not System.IO.File.Exists(KeepString)
                    Else
                        _preparedDir = True
                    End If
                    '
                    If _preparedDir AndAlso (Grid_FullTitleList.GetUserData(dircount, TTitleColNo) <> TitletrackID Or KeepString = "") Then
                        ' Each entry has the form "FileID¦artist¦title¦rating" and is split on "¦"
                        ' during the scan. The rating is the last field and is read with UBound.
                        SubDirs.Add(Grid_FullTitleList.GetUserData(dircount, TTitleColNo) + "¦" + Grid_FullTitleList.GetData(dircount, TArtistColNo) + _
                            "¦" + Grid_FullTitleList.GetData(dircount, FileIDcolNo) + "¦" + Format(Val(Grid_FullTitleList.GetUserData(dircount, getTitelColNoFromName("TITEL_2"))), "##0"))
                    End If
                Next
                If SubDirs.Count > 0 Then
                    '
                    Cursor = Cursors.WaitCursor
                    My.Application.DoEvents()
                    '
                    Dim myfiles As String()
                    myfiles = Nothing
                    Try
                        ' Only files directly in the chosen file's folder are listed. If listing
                        ' fails, myfiles stays Nothing and the scan is skipped.
                        myfiles = System.IO.Directory.GetFiles(MyMusicPath, "*.*", IO.SearchOption.TopDirectoryOnly)
                    Catch ex As Exception

                    End Try
                    If Not myfiles Is Nothing AndAlso myfiles.Length > 0 Then
                        Dim _Hinweis As New frm_Hinweis
                        _Hinweis.LabelX1.Text = "<div align='center'>" & LangTxt(1548) & "<br/><b>" & MyMusicPath & "</b></div>"
                        _Hinweis.ProgressBarX1.Value = 0
                        _Hinweis.ProgressBarX1.Visible = True
                        _Hinweis.Show(Me)
                        My.Application.DoEvents()
                        For filecount As Integer = 0 To UBound(myfiles)
                            ' Progress is filecount divided by the last index, times 100. With 5
                            ' files, the third gives 2 / 4 * 100 = 50 and the last gives 100.
                            ' Math.Max keeps the divisor at 1 when there is only one file.
                            _Hinweis.ProgressBarX1.Value = (filecount / Math.Max(UBound(myfiles), 1)) * 100
                            _Hinweis.ProgressBarX1.Refresh()
                            Dim x = Split(myfiles(filecount), ".")
                            Dim FileTYP As String = Trim(LCase(x(UBound(x))))
                            Select Case FileTYP
                                ' Only these extensions are analysed. Other files are passed over
                                ' but still count toward the progress.
                                Case "mp3", "wma", "flac", "ogg", "aac", "mp4", "ma4", "voc", "w64", "aiff", "au", "caf", "paf", "pvf", "m4a"
                                    With AGenie
                                        ' The file's tags are read once and compared with every
                                        ' collected entry.
                                        .AUDIOAnalyzeFile(myfiles(filecount))
                                        '
                                        For m = 0 To SubDirs.Count - 1
                                            ' Matched entries are set to "*" and skipped from then
                                            ' on, so each track row takes at most one file. Exit
                                            ' For lets each file fill at most one row.
                                            If SubDirs(m) <> "*" Then
                                                tmpSubDirs = Split(SubDirs(m), "¦")
                                                ' A match needs artist and title to be equal after
                                                ' trimming and lowercasing on both sides.
                                                If Trim(LCase(.AUDIOArtist)) = Trim(LCase(tmpSubDirs(1))) And Trim(LCase(.AUDIOTitle)) = Trim(LCase(tmpSubDirs(2))) Then
                                                    If tmpSubDirs(0) = "" Then
                                                        ' A missing FileID is looked up in the database by
                                                        ' file name, and otherwise a new "mf-" GUID is made.
                                                        ' The check below therefore always passes.
                                                        tmpSubDirs(0) = GB_Helper.DB.GetFileIDFromFilename(myfiles(filecount), False)
                                                    End If
                                                    If tmpSubDirs(0) = "" Then tmpSubDirs(0) = "mf-" & LCase(System.Guid.NewGuid.ToString)
                                                    ''''''''''''''''''''
                                                    ' ergänze Titel
                                                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                                                    If tmpSubDirs(0) <> "" Then
                                                        ' This builds the same 32-column insert as above for
                                                        ' the matched file, with artist and title taken from
                                                        ' the collected entry instead of the file's tags.
                                                        Dim SQLInsert As String
                                                        SQLInsert = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                                                        SQLInsert = SQLInsert & "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(myfiles(filecount), True, 255, False) & "', '" & FileTYP & "', " & Format(GBFF.FileSize(myfiles(filecount)), "##################0") & ", "
                                                        SQLInsert = SQLInsert & Format(.AUDIOGetDurationMillis, "#################0") & ", " & Format(.AUDIOGetBitrate, "#################0") & ", "
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOAlbum, True, 255, False) & "', '" & Remove_Sonderzeichen(tmpSubDirs(1), True, 255, False) & "', '" & Remove_Sonderzeichen(WP_Module1.WP.SortierIndex_fuer_Artist(tmpSubDirs(1)), True, 255, False) & "', "
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(tmpSubDirs(2), True, 255, False) & "', " & Format(Val(.AUDIOTrack), "########0") & ", " & Format(Val(.AUDIOYear), "########0") & ", "
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOComment, True, 65500, False) & "', "
                                                        '
                                                        Dim Lyric_Text = ""
                                                        Dim playCount As String = "0"
                                                        '
                                                        Dim ID3_ComposerV2 As String = ""
                                                        Dim ID3_ConductorV2 As String = ""
                                                        Dim ID3_OrchestraV2 As String = ""
                                                        Dim ID3_CoverVal As String = "0"
                                                        '
                                                        If .ID3V2Exists Then
                                                            Lyric_Text = .ID3V2GetLyric(1)
                                                            playCount = Format(.ID3V2PlayCounter, "#################0")

                                                            ID3_ComposerV2 = .ID3V2Composer
                                                            ID3_ConductorV2 = .ID3V2Conductor
                                                            ID3_OrchestraV2 = .ID3V2Orchestra
                                                            If .ID3V2GetPictures > 0 Then
                                                                ID3_CoverVal = "1"
                                                            End If
                                                        End If

                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(.AUDIOGenre, True, 255, False) & "', '" & Remove_Sonderzeichen(Lyric_Text, True, 65500, False) & "', "

                                                        If .AUDIOGetDurationMillis < 100 Or .AUDIOGetBitrate = 0 Then
                                                            SQLInsert = SQLInsert & "1, "
                                                        Else
                                                            SQLInsert = SQLInsert & "0, "
                                                        End If
                                                        SQLInsert = SQLInsert & "0, "
                                                        If .AUDIOAlbum = "" Then
                                                            SQLInsert = SQLInsert & "1, "
                                                        Else
                                                            SQLInsert = SQLInsert & "0, "
                                                        End If
                                                        ' The rating is the last field of the entry, already
                                                        ' formatted as digits.
                                                        SQLInsert = SQLInsert & playCount & ", 0, " & tmpSubDirs(UBound(tmpSubDirs)) & ", "
                                                        SQLInsert = SQLInsert & GBFunc.JetztOADate() & ", " & GBFunc.JetztOADate() & ", "
                                                        If Lyric_Text <> "" Then
                                                            SQLInsert = SQLInsert & "7000, 1, "
                                                        Else
                                                            SQLInsert = SQLInsert & "7000, 0, "
                                                        End If
                                                        SQLInsert = SQLInsert & "2, 0, '" & tmpSubDirs(0) & "', "
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(ID3_ComposerV2, True, 255, False) & "', '" & Remove_Sonderzeichen(ID3_ConductorV2, True, 255, False) & "', "
                                                        SQLInsert = SQLInsert & "'" & Remove_Sonderzeichen(ID3_OrchestraV2, True, 255, False) & "', " & ID3_CoverVal & ", 0)"
                                                        If Not ArrayOfSQLCmd.Contains(SQLInsert) Then ArrayOfSQLCmd.Add(SQLInsert)
                                                        ' This Tracks update, matched by artist, title and
                                                        ' CDID, stores the FileID. The two updates queued
                                                        ' next can then find the track by that FileID.
                                                        ArrayOfSQLCmd.Add("UPDATE Tracks SET FileID='" & tmpSubDirs(0) & "' WHERE TArtist='" & Remove_Sonderzeichen(tmpSubDirs(1), True, 0, False) & "' AND TTitle='" & Remove_Sonderzeichen(tmpSubDirs(2), True, 0, False) & "' AND CDID='" & Lvw_CDs.SelectedItems(0).Name & "'")
                                                    End If
                                                    ' Datei zuordnen
                                                    ArrayOfSQLCmd.Add("UPDATE Tracks SET TMMFile='" & Remove_Sonderzeichen(myfiles(filecount), True, 255, False) & "', TMMFileLength=" & Format(.AUDIOGetDurationMillis, "####################0") & " WHERE FileID='" & tmpSubDirs(0) & "'")
                                                    ' Source is set again by FileID, so a Musik_Dateien
                                                    ' row that already holds this FileID also gets the
                                                    ' new path.
                                                    ArrayOfSQLCmd.Add("UPDATE Musik_Dateien SET Source='" & Remove_Sonderzeichen(myfiles(filecount), True, 255, False) & "' WHERE FileID='" & tmpSubDirs(0) & "'")
                                                    ' Marks the entry as used.
                                                    SubDirs(m) = "*"
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End With
                            End Select
                        Next
                        _Hinweis.Close()
                        Try : _Hinweis.Dispose() : Catch ex As Exception : End Try
                    End If
                End If

                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                '
                ''''''''''''''
                OleDB_Con_Send = New OleDbConnection(oConnConStr)
                Send_MSG_Command_OLEDB = New OleDbCommand
                With Send_MSG_Command_OLEDB
                    .Connection = OleDB_Con_Send
                End With

                Dim SQLReader As OleDbDataReader = Nothing

                ' The second connection runs the queued commands in the order they were added. The
                ' FileID updates rely on this, because each FileID is written before the updates
                ' that look the track up by it.
                OleDB_Con_Send.Open()
                '
                '------------------------------
                ' Muss eine Repeater CD nach und nach eingelasen werden, dann diese Sperre setzen, weil sonst die gerade bearbeitete CD sofort reingeladen wird
                '------------------------------
                Jetzt_PreLoadCDS_Abbrechen = True
                '------------------------------
                Dim BatchFehler As String = ""
                ' A failing command does not stop the batch. Only the message of the last failure
                ' is kept, and it is shown once afterwards.
                If ArrayOfSQLCmd.Count > 0 Then
                    For listcount = 0 To ArrayOfSQLCmd.Count - 1
                        Send_MSG_Command_OLEDB.CommandText = ArrayOfSQLCmd(listcount)
                        Try
                            Send_MSG_Command_OLEDB.ExecuteNonQuery()
                        Catch ex As Exception
                            BatchFehler = ex.Message
                        End Try
                    Next
                End If
                If BatchFehler <> "" Then MsgBox(BatchFehler, MsgBoxStyle.Critical)

                ' Once the queued updates have run, the track's FileID equals TitletrackID in both
                ' branches. These two statements therefore set TMMFile and Source to SelectedFile,
                ' and their errors are ignored.
                Send_MSG_Command_OLEDB.CommandText = "UPDATE Tracks SET TMMFile='" & SelectedFile & "' WHERE FileID='" & TitletrackID & "'"
                Try
                    Send_MSG_Command_OLEDB.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                Send_MSG_Command_OLEDB.CommandText = "UPDATE Musik_Dateien SET Source='" & SelectedFile & "' WHERE FileID='" & TitletrackID & "'"
                Try
                    Send_MSG_Command_OLEDB.ExecuteNonQuery()
                Catch ex As Exception

                End Try

                ' After the connection closes, the CD's cache is reset and its title-scan count
                ' renewed. Zuvor_geoeffnete_CDID is then cleared just before EinzelCD_Oeffnen
                ' runs, and Jetzt_CDs_Zaehlen is set at the end.
                OleDB_Con_Send.Close()
                OleDB_Con_Send.Dispose()
                '
                Cache_von_CD_Zuruecksetzen(Lvw_CDs.SelectedItems(0).Name, True, True, False)
                GB_Helper.DB.AnzahlTitelscans_Neu_Setzen(Lvw_CDs.SelectedItems(0).Name, False)
                Zuvor_geoeffnete_CDID = ""
                EinzelCD_Oeffnen()
                Jetzt_CDs_Zaehlen = True
            End If
            '--------------
        End With ' NewFileFD
        '################################
        Cursor = Cursors.Default
        '################################
    End Sub
#End Region


End Class
