' Handles deferred work on audio files: it maps archive ratings to iTunes song ratings, drains
' queued SQL updates, retags files, deletes files and removes empty folders, counts plays, creates
' cache folders and saves TX Text Control documents with fixed page settings.
' Exec_Pending_Tag_Operations consumes the shared queues Arr_SorterIndexUpdate,
' Arr_Pending_Tagging_Operations, Arr_Pending_FileDelete and Arr_CheckEmtyFolder. It swaps each
' queue for a fresh list before working on it and adds back the items that still need work, so a
' later run retries them. SetztePlayer_und_PlayCount adds to the tagging queue when it cannot save
' an ID3 tag. It also sets the shared noTagOps flag while it reads a tag, and while that flag is
' set Exec_Pending_Tag_Operations returns at once.
Imports System.IO
Imports System.IO.DirectoryInfo
Imports System.Data.OleDb

Imports AudioDjStudio


Partial Public Class WP_Class1
    ''' <summary>
    ''' Copies an archive rating into the in-memory iTunes song list and marks both the song and the
    ''' list as needing an update; nothing is written to iTunes here. The method does nothing when
    ''' iTunes is unavailable, is disabled in the settings, or when no song matches.
    ''' </summary>
    Public Sub Wertung_nach_iTunesUebernehmen(ByVal Filename As String, ByVal ACAWertung As Integer)
        If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
            If Not iTunesLib_Inited Then init_iTunesLib(False)
            Dim tmp_str_Filename As String = Trim(LCase(Filename))
            Dim tmp_bool_found As Boolean = False
            If Not iTunesLib_Inited Then init_iTunesLib(False)
            ' Linear search comparing trimmed, lower-cased file names; it stops at the first
            ' match, so a later duplicate entry for the same file is left unchanged.
            For a = 0 To UBound(iTunesData.Song)
                If Trim(LCase(iTunesData.Song(a).Filename)) = Trim(LCase(Filename)) Then
                    ' A rating of 0 clears the iTunes rating and leaves the loop immediately.
                    If ACAWertung = 0 Then
                        iTunesData.Song(a).Rating = 0
                        iTunesData.Song(a).NeedUpdate = True
                        iTunesData.NeedUpdate = True
                        Exit For
                    End If
                    ' Archive ratings come in pairs that map to steps of 20 on the 0–100 iTunes
                    ' scale, e.g. 7 gives 60 and 10 gives 100; 1, negative values and anything
                    ' above 11 give 0.
                    Select Case ACAWertung
                        Case 2, 3
                            iTunesData.Song(a).Rating = 20
                        Case 4, 5
                            iTunesData.Song(a).Rating = 40
                        Case 6, 7
                            iTunesData.Song(a).Rating = 60
                        Case 8, 9
                            iTunesData.Song(a).Rating = 80
                        Case 10, 11
                            iTunesData.Song(a).Rating = 100
                        Case Else
                            iTunesData.Song(a).Rating = 0
                    End Select
                    iTunesData.Song(a).NeedUpdate = True
                    iTunesData.NeedUpdate = True
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Works through the four queues in a fixed order: sorter SQL, tagging, file deletion, then the
    ''' empty-folder check. Tagging can change file paths before the later steps run.
    ''' </summary>
    Sub Exec_Pending_Tag_Operations()
        If noTagOps Then
            Console.WriteLine("*** PendingTags abgebrochen ***")
            Exit Sub
        End If
        ' Stored as an OLE Automation date here and again at the end, so the value marks both the
        ' start and the finish of the last run.
        LastPendingTagsRun = Now.ToOADate
        If Arr_SorterIndexUpdate Is Nothing Then Arr_SorterIndexUpdate = New ArrayList

        ' Each queued item is a complete SQL statement run on a single connection. A failing
        ' statement is swallowed and lost, because the queue is replaced afterwards with an empty
        ' list.
        If Arr_SorterIndexUpdate.Count > 0 Then
            Dim myConnE As New OleDbConnection(oConnConStr)
            Dim CmdE As New OleDbCommand
            CmdE.Connection = myConnE
            myConnE.Open()
            For bb22 = 0 To Arr_SorterIndexUpdate.Count - 1
                CmdE.CommandText = Arr_SorterIndexUpdate(bb22)
                Try
                    CmdE.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
            myConnE.Close()
            myConnE.Dispose()
            Arr_SorterIndexUpdate = New ArrayList
        End If

        If Arr_Pending_Tagging_Operations.Count > 0 Then
            Dim SQLTMM_FileNameUpdate As New ArrayList

            Dim Arr_Pending_Tags_talky As New ArrayList
            ' First pass drops duplicate entries. The shared queue is then reset, so retries added
            ' during this run land in a fresh list and wait for the next run.
            For a = 0 To Arr_Pending_Tagging_Operations.Count - 1
                If Not Arr_Pending_Tags_talky.Contains(Arr_Pending_Tagging_Operations.Item(a)) Then
                    Arr_Pending_Tags_talky.Add(Arr_Pending_Tagging_Operations.Item(a))
                End If
            Next
            Arr_Pending_Tagging_Operations = New ArrayList

            Dim Arr_Pending_Tags_Exec_Final As New ArrayList
            For a = 0 To Arr_Pending_Tags_talky.Count - 1
                If Not Arr_Pending_Tags_Exec_Final.Contains(Arr_Pending_Tags_talky.Item(a)) Then
                    ' Entries are "¦"-separated with the file path in slot 0. ReDim Preserve pads
                    ' the array to 24 slots, so shorter entries still reach index 23. For example,
                    ' the 20-field play-count entry built in SetztePlayer_und_PlayCount leaves
                    ' slots 20 to 23 as Nothing.
                    Dim tmp_Arr_PTags() As String = Split(Arr_Pending_Tags_talky.Item(a), "¦")
                    Arr_Pending_Tags_Exec_Final.Add(Arr_Pending_Tags_talky.Item(a))
                    ReDim Preserve tmp_Arr_PTags(23)
                    If File.Exists(tmp_Arr_PTags(0)) Then
                        ' Slot 21 is not used; False is always passed in its place. The result is
                        ' read as "newpath¦flag".
                        Dim tmp_NewFilename As String = Tag_und_Analyse_Datei(tmp_Arr_PTags(0), tmp_Arr_PTags(1), tmp_Arr_PTags(2), tmp_Arr_PTags(3), tmp_Arr_PTags(4), tmp_Arr_PTags(5), tmp_Arr_PTags(6), tmp_Arr_PTags(7), tmp_Arr_PTags(8), tmp_Arr_PTags(9), tmp_Arr_PTags(10), tmp_Arr_PTags(11), tmp_Arr_PTags(12), tmp_Arr_PTags(13), tmp_Arr_PTags(14), CInt(Val(tmp_Arr_PTags(15))), CInt(Val(tmp_Arr_PTags(16))), tmp_Arr_PTags(17), CBool(Val(tmp_Arr_PTags(18))), CBool(Val(tmp_Arr_PTags(19))), CBool(Val(tmp_Arr_PTags(20))), False, CBool(Val(tmp_Arr_PTags(22))), CInt(Val(tmp_Arr_PTags(23))), True, True)
                        Dim tagger_args() As String = Split(tmp_NewFilename, "¦")
                        ' When the flag is not 1 and the returned path still exists, the original
                        ' entry is queued again for the next run.
                        If Val(tagger_args(1)) <> 1 And tagger_args(0) <> "" Then
                            If File.Exists(tagger_args(0)) Then
                                Arr_Pending_Tagging_Operations.Add(Arr_Pending_Tags_talky.Item(a))

                            End If
                        End If
                        ' A changed path must be carried into the open CD form and the database.
                        ' Otherwise the grids and the Tracks and Musik_Dateien rows would still
                        ' point at the old file. This is done only when Loaded_CDs is set.
                        If tagger_args(0) <> tmp_Arr_PTags(0) And tagger_args(0) <> "" Then
                            If Loaded_CDs Then
                                For b = 0 To frm_CDs.Grid_Allg_Titel.Rows.Count - 1
                                    If frm_CDs.Grid_Allg_Titel.GetUserData(b, 0) = tmp_Arr_PTags(0) Then
                                        frm_CDs.Grid_Allg_Titel.SetUserData(b, 0, tagger_args(0))
                                        Exit For
                                    End If
                                Next
                                Dim tmp_iCol As Integer = frm_CDs.getTitelColNoFromName("TITEL_1")
                                ' This scan starts at row 1 and looks only in the TITEL_1 column;
                                ' the first match is updated.
                                For c = 1 To frm_CDs.Grid_FullTitleList.Rows.Count - 1
                                    If frm_CDs.Grid_FullTitleList.GetUserData(c, tmp_iCol) = tmp_Arr_PTags(0) Then
                                        frm_CDs.Grid_FullTitleList.SetUserData(c, tmp_iCol, tagger_args(0))

                                        Exit For
                                    End If
                                Next


                                ' The FileID is looked up from the old path. The new path is
                                ' passed through Remove_Sonderzeichen before it is placed inside
                                ' the quoted SQL literal.
                                SQLTMM_FileNameUpdate.Add("UPDATE Tracks SET TMMFile='" & Remove_Sonderzeichen(tagger_args(0), True, 255, False) & "' WHERE FileID='" & GB_Helper.DB.GetFileIDFromFilename(tmp_Arr_PTags(0), False) & "'")
                                SQLTMM_FileNameUpdate.Add("UPDATE Musik_Dateien SET Source='" & Remove_Sonderzeichen(tagger_args(0), True, 255, False) & "' WHERE FileID='" & GB_Helper.DB.GetFileIDFromFilename(tmp_Arr_PTags(0), False) & "'")
                            End If
                        End If
                    End If
                End If
            Next
            ' The collected path updates run after the loop on one connection; failures are
            ' ignored and not retried.
            If SQLTMM_FileNameUpdate.Count > 0 Then
                Dim myConnE As New OleDbConnection(oConnConStr)
                Dim CmdE As New OleDbCommand
                CmdE.Connection = myConnE
                myConnE.Open()
                For bb22 = 0 To SQLTMM_FileNameUpdate.Count - 1
                    CmdE.CommandText = SQLTMM_FileNameUpdate(bb22)
                    Try
                        CmdE.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
                myConnE.Close()
                myConnE.Dispose()
            End If

        End If

        ' Copies the queue and then resets it. A file that cannot be deleted and still exists is
        ' added back for the next run, while a file that is already gone is dropped.
        If Arr_Pending_FileDelete.Count > 0 Then
            Dim tmpArr_Pending_FileDelete As New ArrayList
            For a = 0 To Arr_Pending_FileDelete.Count - 1

                tmpArr_Pending_FileDelete.Add(Arr_Pending_FileDelete(a))
            Next
            Arr_Pending_FileDelete = New ArrayList
            For a = 0 To tmpArr_Pending_FileDelete.Count - 1
                If File.Exists(tmpArr_Pending_FileDelete(a)) Then
                    Try
                        File.Delete(tmpArr_Pending_FileDelete(a))
                    Catch ex As Exception
                        If File.Exists(tmpArr_Pending_FileDelete(a)) Then Arr_Pending_FileDelete.Add(tmpArr_Pending_FileDelete(a))
                    End Try
                End If
            Next
        End If

        ' Deletes a queued folder only if no file exists anywhere below it. Empty subfolders do
        ' not block this, because the delete is recursive. If listing the files throws, tmpFiles
        ' stays Nothing and the folder leaves the queue without a retry.
        If Arr_CheckEmtyFolder.Count > 0 Then
            Dim tmpArr_WasDel As New ArrayList
            For a = 0 To Arr_CheckEmtyFolder.Count - 1

                tmpArr_WasDel.Add(Arr_CheckEmtyFolder(a))
            Next
            Arr_CheckEmtyFolder = New ArrayList

            For a = 0 To tmpArr_WasDel.Count - 1
                If System.IO.Directory.Exists(tmpArr_WasDel(a)) Then
                    Dim tmpFiles() As String = Nothing

                    Try
                        tmpFiles = System.IO.Directory.GetFiles(tmpArr_WasDel.Item(a), "*.*", SearchOption.AllDirectories)
                    Catch ex As Exception
                    End Try
                    If tmpFiles IsNot Nothing Then
                        If tmpFiles.Length = 0 Then
                            Try
                                System.IO.Directory.Delete(tmpArr_WasDel(a), True)
                            Catch ex As Exception
                            End Try
                            ' Only a folder that survived a delete attempt is queued again;
                            ' folders that still contain files are dropped.
                            If System.IO.Directory.Exists(tmpArr_WasDel(a)) Then
                                Arr_CheckEmtyFolder.Add(tmpArr_WasDel(a))
                            End If
                        End If
                    End If
                End If
            Next
        End If
        LastPendingTagsRun = Now.ToOADate
        Try
            ' Lets the UI process pending messages after the batch; any exception is ignored.
            My.Application.DoEvents()
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Setzt den aktuellen Abspiel-DJ und Player und erhöht den PlayCount des geladenen Titels in der Datenbank und im ID3-Tag.
    ''' </summary>
    ''' <returns>String - Rückgabe als String im Format:  PlayCount¦Lyric</returns>
    Public Function SetztePlayer_und_PlayCount(ByVal ADJ As AudioDjStudio.AudioDjStudio, ByVal PlyrIndx As Integer, Optional ByVal UpdateDB As Boolean = True, Optional ByVal UpdateID3Tag As Boolean = True) As String
        Dim tmp_RetStr As String = ""
        Dim tmp_FilePath As String = ""
        Dim tmp_Lyric As String

        Dim tmp_Playcount As Integer = 0

        tmp_FilePath = ""

        tmp_Lyric = ""

        With ADJ
            ' Takes the path of the file loaded in the given player.
            tmp_FilePath = .GetLoadedSoundFile(PlyrIndx).ToString
            ' A path with "~" whose bare name is 12 upper-case characters is replaced by
            ' FileInfo.FullName. Any exception keeps the original path.
            If tmp_FilePath.Contains("~") Then
                Dim tmp_FilenameOnly As String = GBFF.FilenameOnly(tmp_FilePath, False)
                If Len(tmp_FilenameOnly) = 12 And tmp_FilenameOnly = UCase(tmp_FilenameOnly) Then
                    Dim tmp_oldName As String = tmp_FilePath
                    Try
                        Dim tmpFileInfo As New System.IO.FileInfo(tmp_FilePath)
                        Console.WriteLine("Altes Dateisystem!!!")
                        Try
                            tmp_FilePath = tmpFileInfo.FullName
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' The current DJ and player are recorded before any file checks, so they are set even
            ' when the path is empty.
            currPlayingDJ = ADJ
            currPlayingDJPlayerIndex = PlyrIndx

        End With

        ' Only a path with a dot is counted; the extension is the text after the last dot.
        If tmp_FilePath <> "" Then
            If tmp_FilePath.Contains(".") Then
                Dim tmp_Conn As New OleDbConnection(oConnConStr)
                Dim tmp_Cmd As New OleDbCommand
                Dim tmp_Reader As OleDbDataReader = Nothing
                tmp_Cmd.Connection = tmp_Conn
                tmp_Conn.Open()
                tmp_Cmd.CommandText = "SELECT PlayCount FROM Musik_Dateien WHERE FileID=?"
                tmp_Cmd.Parameters.AddWithValue("@FileID", DB.GetFileIDFromFilename(tmp_FilePath, False))
                Dim tmp_Error As Boolean = False
                Dim tmp_DB_Playcount As Double = 0
                Try
                    ' If no row matches, Read returns False and GetValue throws. That exception is
                    ' caught, so the database count stays 0. Only a failing query sets tmp_Error,
                    ' which skips every update below.
                    tmp_Reader = tmp_Cmd.ExecuteReader
                    tmp_Reader.Read()
                    Try
                        tmp_DB_Playcount = tmp_Reader.GetValue(0)
                    Catch ex As Exception
                    End Try
                    tmp_Reader.Close()
                Catch ex As Exception
                    tmp_Error = True
                End Try
                If tmp_Error = False Then

                    Dim tmpA() As String = Split(tmp_FilePath, ".")
                    Dim tmp_FileExt As String = Trim(LCase(tmpA(UBound(tmpA))))
                    ' Only mp3 files have their ID3 tag read; for other files the returned count
                    ' stays 0 and only the database count is raised.
                    Select Case tmp_FileExt

                        Case "mp3" 'Abfrage nach dem AbspielZaehler und Vergleich mit PLAY??
                            If Not noTagOps Then
                                With AGenie
                                    ' The flag makes Exec_Pending_Tag_Operations return at once
                                    ' while this tag is being analysed and saved.
                                    noTagOps = True

                                    .AUDIOAnalyzeFile(tmp_FilePath)
                                    tmp_Playcount = Val(.ID3V2PlayCounter)
                                    ' Keeps the larger of the tag and database counts. For
                                    ' example, with tag 5 and database 7 both become 7, and each
                                    ' then becomes 8 after counting this play.
                                    If tmp_Playcount <> tmp_DB_Playcount Then
                                        If tmp_Playcount > tmp_DB_Playcount Then
                                            tmp_DB_Playcount = tmp_Playcount
                                        Else
                                            tmp_Playcount = CInt(tmp_DB_Playcount)
                                        End If
                                    End If
                                    If Not PreventUpdatePlaycount Then
                                        tmp_Playcount = tmp_Playcount + 1
                                        ' When saving the tag fails, an entry is queued with the
                                        ' path, "*" in slots 1 to 14, 0 in slot 15 and the new
                                        ' count in slot 16, so Exec_Pending_Tag_Operations retries
                                        ' it.
                                        If Not .ID3V2SaveChanges Then
                                            Arr_Pending_Tagging_Operations.Add(tmp_FilePath & "¦*¦*¦*¦*¦*¦*¦*¦*¦*¦*¦*¦*¦*¦*¦0¦" & Format(tmp_Playcount, "##############0") & "¦¦0¦0")
                                        End If
                                    End If
                                    tmp_Lyric = .ID3V2GetLyric(1)
                                    noTagOps = False
                                End With
                            Else
                                Console.WriteLine("NoTagOp!")

                            End If
                    End Select

                    If Not PreventUpdatePlaycount Then
                        tmp_DB_Playcount = tmp_DB_Playcount + 1
                        ' The parameter collection is cleared and the FileID added again because
                        ' the "?" placeholder is positional. The count and LastPlay are built into
                        ' the SQL text.
                        tmp_Cmd.CommandText = "UPDATE Musik_Dateien SET PlayCount=" & Format(tmp_DB_Playcount, "##############0") & ", LastPlay=" & GBFunc.JetztOADate & " WHERE FileID=?"
                        tmp_Cmd.Parameters.Clear()
                        tmp_Cmd.Parameters.AddWithValue("@FileID", DB.GetFileIDFromFilename(tmp_FilePath, False))
                        Try
                            tmp_Cmd.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                        Try
                            ' This queue uses "|" as its separator, unlike the "¦" used in the
                            ' tagging queue.
                            Arr_PlayCountUpdater.Add(tmp_FilePath & "|" & Format(tmp_DB_Playcount, "###################0"))
                        Catch ex As Exception
                        End Try
                    End If
                End If

                tmp_Conn.Close()
                tmp_Conn.Dispose()
            End If
        End If
        Console.WriteLine("PlayCount: " & tmp_Playcount.ToString)
        ' Reset on every call, so setting PreventUpdatePlaycount suppresses counting for one call
        ' only.
        PreventUpdatePlaycount = False
        ' Returns, for example, "8¦" followed by the lyric text; the format always yields at least
        ' one digit, and "0¦" comes back for non-mp3 or unreadable files.
        tmp_RetStr = Format(tmp_Playcount, "##############0") & "¦" & tmp_Lyric
        Return tmp_RetStr
    End Function
    ''' <summary>
    ''' Each folder is created in its own Try, so one failure does not stop the rest.
    ''' CreateDirectory does nothing for existing folders and also creates missing parents. The
    ''' paths are joined by plain concatenation, so CacheOrdner and Ordner_Datenbank must end with a
    ''' backslash.
    ''' </summary>
    Sub Erstelle_Notwendige_Ordner()

        Try
            Dim TempTest As DirectoryInfo = Directory.CreateDirectory(SessionTemp)

        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner)

        Catch ex As Exception
        End Try

        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Lyrics\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Cover\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "FreeDB\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Coversuggestion\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Coverfiles\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Search\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(CacheOrdner & "Samples\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cover\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir2 As DirectoryInfo = Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cover\Large\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir3 As DirectoryInfo = Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cover\Medium\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir4 As DirectoryInfo = Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cover\Small\")
        Catch ex As Exception
        End Try
        Try
            Dim tmpRet_Dir As DirectoryInfo = Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Disknote\")

        Catch ex As Exception
        End Try
        Try
            ' Both folders are hidden after creation; failures are ignored.
            SetAttr(CacheOrdner, vbHidden)
        Catch ex As Exception
        End Try
        Try
            SetAttr(SessionTemp, vbHidden)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The page size and margins are set on the control itself, so the open document keeps them
    ''' after saving. They are copied into the save settings, and every image is reset to 100% scale
    ''' and saved as embedded data.
    ''' </summary>
    Sub TXTextcontrol_StandardSpeichern(ByVal Dateiname As String, ByVal TXC As TXTextControl.TextControl, Optional ByVal AllesStandardschrift As Boolean = False, Optional ByVal Dateityp As TXTextControl.StreamType = 1024)
        Try
            With TXC
                Dim rtfSaveSettings As New TXTextControl.SaveSettings()
                .PageSize = New TXTextControl.PageSize(827.4, 1170.18)
                With .PageMargins
                    .Top = 78.8
                    .Bottom = 78.8
                    .Left = 98.5
                    .Right = 59.1
                End With
                rtfSaveSettings.DocumentTitle = ""
                rtfSaveSettings.ImageCompressionQuality = 100
                rtfSaveSettings.ImageMaxResolution = 200
                rtfSaveSettings.PageSize = .PageSize
                rtfSaveSettings.PageMargins = .PageMargins
                For Each TmpImage As TXTextControl.Image In .Images
                    With TmpImage
                        .HorizontalScaling = 100
                        .VerticalScaling = 100
                        .Moveable = True
                        .Sizeable = True
                        .ExportCompressionQuality = 100
                        .ExportFilterIndex = 3
                        .ExportMaxResolution = 200
                        .SaveMode = TXTextControl.ImageSaveMode.SaveAsData
                    End With
                Next

                If AllesStandardschrift = True Then
                    ' When AllesStandardschrift is True, the whole text is selected and given one
                    ' plain black font with no bold, italic, underline or strikeout before saving.
                    .SelectAll()
                    With .Selection
                        .FontName = "Segoe UI"
                        .FontSize = 180
                        .Bold = False
                        .Italic = False
                        .Underline = TXTextControl.FontUnderlineStyle.None
                        .ForeColor = Color.Black
                        .Strikeout = False
                    End With

                End If

                ' Save errors are passed on to the caller.
                .Save(Dateiname, Dateityp, rtfSaveSettings)
            End With
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace; errors from the page and
            ' image setup reach the caller the same way as save errors.
            Throw
        End Try
    End Sub

End Class
