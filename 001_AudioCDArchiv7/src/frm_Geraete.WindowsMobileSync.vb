' Synchronises the player library in the device file \ACAMP3P.xml with the music database over a
' RAPI connection. A run loads that file into PlayerLib, removes the tracks queued in Player_Del,
' and copies the tracks queued in Player_Tracks (rows with an empty FileID) to the device under
' pattern-built folder and file names. Every remaining entry is then matched against
' Musik_Dateien, and missing or outdated device files are gathered in ArrCopyFiles and copied.
' PlayerLib is compacted, refreshed from the database, written back to the device and mirrored
' into Player_Tracks. One OleDb connection and one command serve every query, so each reader is
' closed before the next statement runs.
Imports OpenNETCF.Desktop
Imports System.IO
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Imports System.Security.Cryptography


Imports DevComponents.DotNetBar.Controls

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With BGThreadsBeendet False the whole pass runs. With True the first block is skipped, and
    ''' the later phases work on PlayerLib.Tracks and ArrCopyFiles as an earlier call left them.
    ''' </summary>
    Private Sub Synchronisieren_WindowsMobile(ByVal PlayerID As String, Optional ByVal BGThreadsBeendet As Boolean = False)
        ' The taskbar marquee is switched on here and off again as the last step of the method.
        mod_Win7_Taskbar.setMainTaskbarMarquee(True)
        If RAPI.Connected = False Then
            RAPI.Connect(True, 10)
        End If

        ' DarfKeinLoad stays True for the whole run and is reset only near the end.
        DarfKeinLoad = True

        Dim tmpCon As New Data.OleDb.OleDbConnection(oConnConStr)
        Dim tmpCMD As New Data.OleDb.OleDbCommand
        tmpCMD.Connection = tmpCon
        Dim mydata As Data.OleDb.OleDbDataReader = Nothing
        ' The connection is opened once and shared by every query below. Only one reader may be
        ' open on it at a time.
        tmpCon.Open()

        If BGThreadsBeendet = False Then
            ' The usage counter is raised only on a full pass, not when resuming with
            ' BGThreadsBeendet True.
            WP_Module1.CUsettings.Nutz.Sync_WinMobile = WP_Module1.CUsettings.Nutz.Sync_WinMobile + 1

            currPlayerID = PlayerID

            ProgressBar_Sync_iPod.Value = 0
            ProgressBar_Sync_iPod.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee

            ProgressBar_Sync_iPod.TextVisible = False
            Panel_iPodSync.Visible = True

            RibbonBar_Extras.Enabled = False
            RibbonBar_Player.Enabled = False
            RibbonBar3.Enabled = False
            RibbonBar3.Enabled = False
            RibbonBar_TitelKopieNach.Enabled = False
            RibbonBar_Bearbeiten.Enabled = False
            RibbonBar7.Enabled = False
            RibbonBar_Play.Enabled = False


            Grid1.Enabled = False
            ExpandablePanel_ID3Tag.Enabled = False
            Panel_Player.Enabled = False
            Tree1.Enabled = False

            ' Lets the disabled controls repaint before the long work starts. Because DoEvents
            ' processes user input, the controls are disabled first so a second sync cannot be
            ' started from them.
            Application.DoEvents()

            WP.Entferne_DoppelteSource_Eintraege()
            DB.Pruefe_Alle_Player_Files(PlayerID)

            ' The device copy of the XML is set back to Normal attributes because the end of the
            ' run marks it ReadOnly, Hidden and System.
            Try
                RAPI.SetDeviceFileAttributes("\ACAMP3P.xml", OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.Normal)
            Catch ex As Exception
            End Try
            Try
                ' The old local copy is removed first, so that if the device copy fails,
                ' Load_PlayerXML does not read a stale file from the session folder.
                File.Delete(SessionTemp & "ACAMP3P.xml")
            Catch ex As Exception
            End Try
            Try
                RAPI.CopyFileFromDevice(SessionTemp & "ACAMP3P.xml", "\ACAMP3P.xml", True)
            Catch ex As Exception
            End Try
            Load_PlayerXML(SessionTemp)

            Dim ArrFiles As New ArrayList
            ' Player_Del lists the library files queued for removal from this player. Rows with an
            ' empty ACAFileID are excluded, so they can never match a track.
            tmpCMD.CommandText = "SELECT ACAFileID FROM Player_Del WHERE PlayerID=? AND ACAFileID<>''"
            tmpCMD.Parameters.Clear()
            tmpCMD.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
            mydata = tmpCMD.ExecuteReader
            Do While mydata.Read = True
                ArrFiles.Add(mydata.GetString(0))
            Loop
            mydata.Close()

            Dim lpdi, lpt As Integer
            ' Each queued ID is compared against every player track. A match deletes the device
            ' file and blanks the entry instead of removing it from the array.
            For lpdi = 0 To ArrFiles.Count - 1
                For lpt = 0 To UBound(PlayerLib.Tracks)
                    If PlayerLib.Tracks(lpt).ACAFileID = ArrFiles(lpdi) Then

                        Dim tmpFile As String = PlayerLib.Tracks(lpt).Filepath
                        If RAPI.DeviceFileExists(tmpFile) = True Then
                            Try
                                ' The file is set to Normal before deletion so that read-only or
                                ' system attributes do not block it. Every RAPI failure here is
                                ' swallowed.
                                RAPI.SetDeviceFileAttributes(tmpFile, OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.Normal)
                            Catch ex As Exception
                            End Try
                            Try
                                RAPI.DeleteDeviceFile(tmpFile)
                            Catch ex As Exception
                            End Try
                            Try
                                ' Tries to remove the containing folder as well. Any exception is
                                ' ignored, so the folder simply stays when it cannot be removed.
                                RAPI.RemoveDeviceDirectory(GBFF.FolderNameFromFilename(tmpFile), False)
                            Catch ex As Exception
                            End Try

                        End If
                        Application.DoEvents()

                        ' A blanked entry (empty Filepath) is skipped by every later loop and
                        ' dropped when PlayerLib.Tracks is rebuilt from mpp.
                        With PlayerLib.Tracks(lpt)
                            .ID = ""
                            .ACAFileID = ""

                            .Album = ""
                            .Artist = ""
                            .DurationMS = 0
                            .Filepath = ""
                            .FileSizeBytes = 0
                            .Genre = ""
                            .kbps = 0
                            .Title = ""
                            .Track = 0
                        End With
                    End If
                Next
            Next
            ' All queued removals for this player are cleared, including IDs that matched no track
            ' on the device.
            tmpCMD.CommandText = "DELETE FROM Player_Del WHERE PlayerID=?"
            tmpCMD.Parameters.Clear()
            tmpCMD.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
            Try
                tmpCMD.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            Dim InnerSQLs As New ArrayList

            ProgressBar_Sync_iPod.Text = ""
            ProgressBar_Sync_iPod.TextVisible = True

            ' Player_Tracks rows with an empty FileID are tracks assigned to this player but not
            ' yet copied. The join supplies their source path and tags from Musik_Dateien.
            tmpCMD.CommandText = "SELECT * FROM Player_Tracks, Musik_Dateien WHERE Player_Tracks.PlayerID=? AND Player_Tracks.FileID='' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
            tmpCMD.Parameters.Clear()
            tmpCMD.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
            mydata = tmpCMD.ExecuteReader
            Do While mydata.Read = True
                Dim tmpOrdnername As String
                tmpOrdnername = CUsettings.MusikOrdnername
                Dim tmpDateiname As String
                tmpDateiname = CUsettings.MusikDateiname

                ' Empty settings fall back to built-in patterns. When PlayerLib.NoFolder is set,
                ' the folder pattern is emptied so the files go straight into the music folder.
                If tmpOrdnername = "" Then
                    tmpOrdnername = "<Artist> - <Album>"
                End If

                If PlayerLib.NoFolder = True Then
                    tmpOrdnername = ""
                End If

                If tmpDateiname = "" Then
                    tmpDateiname = "<Track> - <Artist> - <Title>"
                End If

                Dim tmpFile As String
                ' Database strings are stored in a converted form, so every value read is passed
                ' through Restore_Sonderzeichen before it is used as a path or tag.
                tmpFile = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Source")))
                ' A row whose source file is missing is skipped here. It keeps its empty FileID
                ' and is not added to PlayerLib.
                If File.Exists(tmpFile) = True Then

                    Dim tmpExt As String
                    Dim tmpString_temp() As String
                    ' The extension is the text after the last dot, trimmed and lower-cased:
                    ' "Song.Live.MP3" gives "mp3". A name without a dot yields the whole path.
                    tmpString_temp = Split(tmpFile, ".")
                    tmpExt = Trim(LCase(tmpString_temp(UBound(tmpString_temp))))

                    Dim vAlbum, vArtist As String
                    vAlbum = Trim(Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Album"))))
                    vArtist = Trim(Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Artist"))))

                    Dim vTitle, vTrack, vGenre As String
                    vTitle = Trim(Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Title"))))
                    vTrack = Format(mydata.GetValue(mydata.GetOrdinal("Track")), "###00")
                    vGenre = Trim(Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Genre"))))

                    Dim vZielOrdner, vZielDatei As String
                    vZielDatei = ""

                    ProgressBar_Sync_iPod.Text = vTitle
                    Application.DoEvents()

                    ' The pattern is lower-cased, so placeholders match in any case. The German
                    ' placeholder names are mapped onto the English ones that are substituted
                    ' below.
                    vZielDatei = Trim(LCase(tmpDateiname))
                    vZielDatei = Replace(vZielDatei, "<interpret>", "<artist>")
                    vZielDatei = Replace(vZielDatei, "<spur>", "<track>")
                    vZielDatei = Replace(vZielDatei, "<titel>", "<title>")
                    vZielDatei = Replace(vZielDatei, "<jahr>", "<year>")

                    ' Non-digits are stripped and the number is padded to at least two digits:
                    ' track 3 becomes "03", and 112 stays "112".
                    vTrack = Format(Val(GBFunc.AllowedChars(vTrack, "0123456789")), "##00")
                    vZielDatei = Replace(vZielDatei, "<track>", vTrack)
                    vZielDatei = Replace(vZielDatei, "<artist>", WP.SortierIndex_fuer_Artist(vArtist))
                    vZielDatei = Replace(vZielDatei, "<album>", vAlbum)

                    vZielDatei = Replace(vZielDatei, "<title>", vTitle)

                    vZielOrdner = WP.Erstelle_Neuen_Ordnernamen(PlayerLib.MusicFolder, tmpOrdnername, vAlbum, vArtist, "")

                    ' The folder from WP.Erstelle_Neuen_Ordnernamen and the expanded file name are
                    ' joined and then split again through GBFF, which yields the final folder and
                    ' the bare file name.
                    vZielDatei = vZielOrdner & vZielDatei

                    vZielOrdner = GBFF.FolderNameFromFilename(vZielDatei)
                    vZielDatei = GBFF.FilenameOnly(vZielDatei, False)

                    ' A trailing backslash is required because the device path below is built by
                    ' plain concatenation.
                    If Microsoft.VisualBasic.Right(vZielOrdner, 1) <> "\" Then
                        vZielOrdner = vZielOrdner & "\"
                    End If

                    GBFF.MakeDir_MobileDevice(RAPI, vZielOrdner)


                    Dim vDateiFP As String
                    vDateiFP = vZielOrdner & vZielDatei & "." & tmpExt

                    ' If the name is taken, " (1)" up to " (9999)" is tried: "01 - A - T.mp3"
                    ' becomes "01 - A - T (1).mp3". If all of them exist, the original name is
                    ' kept and the copy overwrites it.
                    If RAPI.DeviceFileExists(vDateiFP) = True Then
                        For lpt = 1 To 9999
                            If RAPI.DeviceFileExists(vZielOrdner & vZielDatei & " (" & Format(lpt, "") & ")." & tmpExt) = False Then
                                vDateiFP = vZielOrdner & vZielDatei & " (" & Format(lpt, "") & ")." & tmpExt
                                Exit For
                            End If
                        Next
                    End If

                    Try
                        RAPI.CopyFileToDevice(tmpFile, vDateiFP, True)
                    Catch ex As Exception
                    End Try
                    Try
                        ' The device copy gets the source's last-write time, matching the
                        ' LastModified stored for the track below.
                        RAPI.SetDeviceFileTime(vDateiFP, OpenNETCF.Desktop.Communication.RAPI.RAPIFileTime.LastWriteTime, New FileInfo(tmpFile).LastWriteTime)
                    Catch ex As Exception
                    End Try


                    ' Appends one entry. This needs PlayerLib.Tracks to be an allocated array,
                    ' since UBound fails on Nothing.
                    ReDim Preserve PlayerLib.Tracks(UBound(PlayerLib.Tracks) + 1)

                    With PlayerLib.Tracks(UBound(PlayerLib.Tracks))
                        .ACAFileID = mydata.GetString(mydata.GetOrdinal("ACAFileID"))
                        .Album = vAlbum
                        .Artist = vArtist
                        .DurationMS = mydata.GetValue(mydata.GetOrdinal("Duration"))
                        .Filepath = vDateiFP
                        .FileSizeBytes = GBFF.FileSize(tmpFile)
                        .Genre = vGenre
                        .ID = "pi-" & LCase(Guid.NewGuid().ToString())

                        ' The new ID is recorded here rather than written at once, because the
                        ' same connection still has this reader open. The array order (ID,
                        ' PlayerID, ACAFileID) matches the UPDATE parameters below.
                        InnerSQLs.Add(New String() { .ID, PlayerID, .ACAFileID})

                        .kbps = mydata.GetValue(mydata.GetOrdinal("BitRate"))
                        Dim finfo As New IO.FileInfo(tmpFile)
                        ' LastModified is the source's last-write time. The staleness check
                        ' compares it against the database RefreshDate.
                        .LastModified = finfo.LastWriteTime
                        .Title = vTitle
                        .Track = Val(vTrack)
                    End With

                End If
            Loop
            mydata.Close()
            ProgressBar_Sync_iPod.Text = ""
            ProgressBar_Sync_iPod.TextVisible = False

            Application.DoEvents()
            Dim lpSQl As Integer
            ' Now that the reader is closed, each copied row gets its generated ID as FileID,
            ' which marks it as no longer pending.
            For lpSQl = 0 To InnerSQLs.Count - 1
                Dim sqlValues() As String = CType(InnerSQLs(lpSQl), String())
                tmpCMD.CommandText = "UPDATE Player_Tracks SET FileID=? WHERE PlayerID=? AND ACAFileID=?"
                tmpCMD.Parameters.Clear()
                tmpCMD.Parameters.AddWithValue("@FileID", If(sqlValues(0), ""))
                tmpCMD.Parameters.AddWithValue("@PlayerID", If(sqlValues(1), ""))
                tmpCMD.Parameters.AddWithValue("@ACAFileID", If(sqlValues(2), ""))
                Try
                    tmpCMD.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next


            ' The lists and counters are reset before DateienListenBG_Mobi runs, and ArrExistFiles
            ' is filled by the loop that follows.
            ArrFullList = New ArrayList()
            ArrReaded = New ArrayList()
            ArrSkippedExt = New ArrayList()
            ArrExistFiles = New ArrayList()
            ArrCopyFiles = New ArrayList()

            ListLW = ""
            StartReadTag_FROM = 0

            Auflisten_Laeuft = True

            GesamtDauer = 0
            GesamtBytes = 0
            Skipped = 0

            Arr_MobiDateien = New ArrayList
            Arr_MobiOrdner = New ArrayList


            Dim lpK As Integer
            For lpK = 0 To UBound(PlayerLib.Tracks)
                tmpCMD.CommandText = "SELECT Source FROM Musik_Dateien WHERE FileID=?"
                tmpCMD.Parameters.Clear()
                tmpCMD.Parameters.AddWithValue("@FileID", If(PlayerLib.Tracks(lpK).ACAFileID, ""))
                mydata = tmpCMD.ExecuteReader
                ' The result of Read is ignored. When no row exists, GetString throws, the catch
                ' leaves Source empty, and the fallback match below runs.
                mydata.Read()
                Dim Source As String
                Source = ""
                Try
                    Source = Restore_Sonderzeichen(mydata.GetString(0))
                Catch ex As Exception

                End Try

                mydata.Close()

                If Source <> "" Then
                    ' A known track whose source exists is recorded by its lower-cased device
                    ' path.
                    If File.Exists(Source) = True Then
                        ArrExistFiles.Add(LCase(PlayerLib.Tracks(lpK).Filepath))
                    End If
                Else
                    ' With no database entry for the ID, a library file with the same album,
                    ' artist and title is searched for. The player's values are converted with
                    ' Remove_Sonderzeichen so they compare in the stored form.
                    tmpCMD.CommandText = "SELECT Source, FileType, Duration, FileID FROM Musik_Dateien WHERE Album=? AND Artist=? AND Title=?"
                    tmpCMD.Parameters.Clear()
                    tmpCMD.Parameters.AddWithValue("@Album", If(Remove_Sonderzeichen(PlayerLib.Tracks(lpK).Album, True, 0, False), ""))
                    tmpCMD.Parameters.AddWithValue("@Artist", If(Remove_Sonderzeichen(PlayerLib.Tracks(lpK).Artist, True, 0, False), ""))
                    tmpCMD.Parameters.AddWithValue("@Title", If(Remove_Sonderzeichen(PlayerLib.Tracks(lpK).Title, True, 0, False), ""))
                    mydata = tmpCMD.ExecuteReader
                    Do While mydata.Read = True

                        Dim tmpSource, tmpFileType, tmpFileID As String
                        tmpSource = ""
                        tmpFileType = ""
                        Dim tmpDuration As Double
                        tmpDuration = 0
                        tmpFileID = ""

                        Try
                            tmpSource = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Source")))
                        Catch ex As Exception
                        End Try
                        Try
                            tmpFileType = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("FileType")))
                        Catch ex As Exception
                        End Try
                        Try
                            tmpDuration = mydata.GetValue(mydata.GetOrdinal("Duration"))
                        Catch ex As Exception
                        End Try
                        Try
                            tmpFileID = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("FileID")))
                        Catch ex As Exception
                        End Try

                        If tmpSource <> "" Then
                            If File.Exists(tmpSource) = True Then

                                Dim tmpSplit() As String
                                Dim tmpString1 As String
                                tmpSplit = Split(PlayerLib.Tracks(lpK).Filepath, ".")
                                tmpString1 = Trim(LCase(tmpSplit(UBound(tmpSplit))))

                                ' A candidate is accepted only if its FileType equals the device
                                ' file's extension and its Duration differs by less than 1100 from
                                ' the track's DurationMS. The first such row wins and its FileID
                                ' is adopted.
                                If tmpString1 = Trim(LCase(tmpFileType)) Then
                                    If Math.Abs(tmpDuration - PlayerLib.Tracks(lpK).DurationMS) < 1100 Then

                                        PlayerLib.Tracks(lpK).ACAFileID = tmpFileID

                                        ArrExistFiles.Add(LCase(PlayerLib.Tracks(lpK).Filepath))

                                        Exit Do
                                    End If
                                End If
                            End If
                        End If
                    Loop
                    mydata.Close()
                End If

            Next

            DateienListenBG_Mobi()
        End If


        Dim lpI As Integer
        ' For every track whose device file is missing: if its source still exists, a copy is
        ' queued as "source|devicepath"; otherwise the entry is blanked. File.Exists on an empty
        ' source is False, so unknown IDs are blanked too.
        For lpI = 0 To UBound(PlayerLib.Tracks)
            If PlayerLib.Tracks(lpI).Filepath <> "" Then
                If RAPI.DeviceFileExists(PlayerLib.Tracks(lpI).Filepath) = False Then
                    Dim tmpSource As String
                    tmpSource = ""
                    tmpCMD.CommandText = "SELECT Source FROM Musik_Dateien WHERE FileID=?"
                    tmpCMD.Parameters.Clear()
                    tmpCMD.Parameters.AddWithValue("@FileID", If(PlayerLib.Tracks(lpI).ACAFileID, ""))
                    mydata = tmpCMD.ExecuteReader
                    mydata.Read()
                    Try
                        tmpSource = Restore_Sonderzeichen(mydata.GetString(0))
                    Catch ex As Exception
                    End Try
                    mydata.Close()

                    If File.Exists(tmpSource) = True Then
                        ArrCopyFiles.Add(tmpSource & "|" & PlayerLib.Tracks(lpI).Filepath)
                    Else
                        With PlayerLib.Tracks(lpI)
                            .ID = ""
                            .ACAFileID = ""

                            .Album = ""
                            .Artist = ""
                            .DurationMS = 0
                            .Filepath = ""
                            .FileSizeBytes = 0
                            .Genre = ""
                            .kbps = 0
                            .Title = ""
                            .Track = 0
                        End With
                    End If
                End If
            End If
        Next

        ' Checks every track still on the device for staleness.
        For lpI = 0 To UBound(PlayerLib.Tracks)
            If PlayerLib.Tracks(lpI).Filepath <> "" Then
                If RAPI.DeviceFileExists(PlayerLib.Tracks(lpI).Filepath) = True Then
                    Dim lwt As Double
                    lwt = PlayerLib.Tracks(lpI).LastModified.ToOADate()
                    Dim modDate As Double = 0
                    Dim tmpSource As String
                    tmpSource = ""

                    tmpCMD.CommandText = "SELECT Source, RefreshDate FROM Musik_Dateien WHERE FileID=?"
                    tmpCMD.Parameters.Clear()
                    tmpCMD.Parameters.AddWithValue("@FileID", If(PlayerLib.Tracks(lpI).ACAFileID, ""))
                    mydata = tmpCMD.ExecuteReader
                    mydata.Read()
                    Try
                        tmpSource = Restore_Sonderzeichen(mydata.GetString(0))
                    Catch ex As Exception
                    End Try
                    Try
                        modDate = mydata.GetValue(1)
                    Catch ex As Exception
                    End Try
                    mydata.Close()

                    ' Both values are OLE dates in days, so the difference times 86400 is seconds.
                    ' If RefreshDate is later by 0.0001 days (8.64 s), which exceeds 5 s, the file
                    ' is queued for recopy.
                    If (modDate - lwt) * 24 * 60 * 60 > 5 Then
                        ArrCopyFiles.Add(tmpSource & "|" & PlayerLib.Tracks(lpI).Filepath)
                    End If
                End If
            End If
        Next


        ProgressBar_Sync_iPod.Text = ""
        ProgressBar_Sync_iPod.TextVisible = True

        Dim tmpS() As String
        Dim lpf As Integer
        For lpf = 0 To ArrCopyFiles.Count - 1
            ' Each entry is split at "|" into local source and device path. "|" cannot occur in a
            ' Windows path, so the split is unambiguous.
            tmpS = Split(ArrCopyFiles(lpf), "|")
            If File.Exists(tmpS(0)) = True Then
                Dim tmpOrdner As String

                tmpOrdner = GBFF.FolderNameFromFilename(tmpS(1))

                ProgressBar_Sync_iPod.Text = Format(lpf + 1, "") & " / " & Format(ArrCopyFiles.Count, "")
                Application.DoEvents()

                GBFF.MakeDir_MobileDevice(RAPI, tmpOrdner)

                ' An existing device file is unlocked and deleted before the copy replaces it.
                If RAPI.DeviceFileExists(tmpS(1)) = True Then
                    Try
                        RAPI.SetDeviceFileAttributes(tmpS(1), OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.Normal)
                    Catch ex As Exception
                    End Try
                    Try
                        RAPI.DeleteDeviceFile(tmpS(1))
                    Catch ex As Exception
                    End Try
                End If

                Try
                    RAPI.CopyFileToDevice(tmpS(0), tmpS(1), True)
                Catch ex As Exception
                End Try

            End If
        Next

        ProgressBar_Sync_iPod.TextVisible = False
        Application.DoEvents()


        ' mpp receives a compacted copy holding only the entries with a non-empty Filepath.
        ' tmp_firstLV records whether its array has been allocated yet.
        Dim mpp As MPP
        Dim tmp_firstLV As Boolean
        tmp_firstLV = False
        For lpI = 0 To UBound(PlayerLib.Tracks)
            If PlayerLib.Tracks(lpI).Filepath <> "" Then

                If tmp_firstLV = False Then
                    tmp_firstLV = True
                    ReDim mpp.Tracks(0)
                Else

                    ReDim Preserve mpp.Tracks(UBound(mpp.Tracks) + 1)
                End If
                With mpp.Tracks(UBound(mpp.Tracks))
                    .ACAFileID = PlayerLib.Tracks(lpI).ACAFileID

                    tmpCMD.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
                    tmpCMD.Parameters.Clear()
                    tmpCMD.Parameters.AddWithValue("@FileID", If(.ACAFileID, ""))
                    mydata = tmpCMD.ExecuteReader
                    mydata.Read()

                    ' Each tag is taken from Musik_Dateien when possible. If the row or column is
                    ' missing, the read throws and the value already held in PlayerLib is kept.
                    Try
                        .Album = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Album")))
                    Catch ex As Exception
                        .Album = PlayerLib.Tracks(lpI).Album
                    End Try

                    Try
                        .Artist = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Artist")))
                    Catch ex As Exception
                        .Artist = PlayerLib.Tracks(lpI).Artist
                    End Try

                    Try
                        .DurationMS = mydata.GetValue(mydata.GetOrdinal("Duration"))
                    Catch ex As Exception
                        .DurationMS = PlayerLib.Tracks(lpI).DurationMS
                    End Try

                    .Filepath = PlayerLib.Tracks(lpI).Filepath

                    Try
                        .Genre = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Genre")))
                    Catch ex As Exception
                        .Genre = PlayerLib.Tracks(lpI).Genre
                    End Try

                    .ID = PlayerLib.Tracks(lpI).ID
                    ' Entries without an ID get a new "pi-" GUID, so every saved track carries
                    ' one.
                    If .ID = "" Then
                        .ID = "pi-" & LCase(Guid.NewGuid().ToString())
                    End If

                    Try
                        .kbps = mydata.GetValue(mydata.GetOrdinal("BitRate"))
                    Catch ex As Exception
                        .kbps = PlayerLib.Tracks(lpI).kbps
                    End Try

                    ' When the path contains a colon, the text after the last colon, trimmed and
                    ' without its first character, is used. If no local file exists at that path,
                    ' the text before the first colon, without its last character and trimmed, is
                    ' used instead.
                    If InStr(.Filepath, ":") > 0 Then
                        Dim tmp() As String
                        tmp = Split(.Filepath, ":")
                        .Filepath = tmp(UBound(tmp))
                        .Filepath = Trim(.Filepath)
                        .Filepath = Microsoft.VisualBasic.Right(.Filepath, Len(.Filepath) - 1)

                        If Not File.Exists(.Filepath) Then
                            .Filepath = tmp(0)
                            .Filepath = Trim(Microsoft.VisualBasic.Left(.Filepath, Len(.Filepath) - 1))
                        End If
                    End If

                    ' Date and size are set only when the file is on the device. Otherwise they
                    ' keep the element's default values.
                    If RAPI.DeviceFileExists(.Filepath) = True Then
                        Try
                            ' RefreshDate is stored as an OLE date number. The fallback for size
                            ' is the size the device reports.
                            .LastModified = DateTime.FromOADate(mydata.GetValue(mydata.GetOrdinal("RefreshDate")))
                        Catch ex As Exception
                            .LastModified = Now
                        End Try
                        Try
                            .FileSizeBytes = mydata.GetValue(mydata.GetOrdinal("FileSize"))
                        Catch ex As Exception
                            .FileSizeBytes = RAPI.GetDeviceFileSize(.Filepath)
                        End Try
                    End If

                    Try
                        .Title = Restore_Sonderzeichen(mydata.GetString(mydata.GetOrdinal("Title")))
                    Catch ex As Exception
                        .Title = PlayerLib.Tracks(lpI).Title
                    End Try

                    Try
                        .Track = mydata.GetValue(mydata.GetOrdinal("Track"))
                    Catch ex As Exception
                        .Track = PlayerLib.Tracks(lpI).Track
                    End Try
                    mydata.Close()
                End With
            End If
        Next

        Dim SQLs As New ArrayList

        PlayerLib.LastSync = Now
        ' With no entry kept, an empty array (UBound -1) is created, so PlayerLib.Tracks becomes
        ' empty and the loops below run zero times.
        If tmp_firstLV = False Then
            ReDim mpp.Tracks(-1)
        End If
        ReDim PlayerLib.Tracks(UBound(mpp.Tracks))

        For lpI = 0 To UBound(mpp.Tracks)
            With PlayerLib.Tracks(lpI)
                .ACAFileID = mpp.Tracks(lpI).ACAFileID

                .Album = mpp.Tracks(lpI).Album
                .Artist = mpp.Tracks(lpI).Artist
                .DurationMS = mpp.Tracks(lpI).DurationMS
                .Filepath = mpp.Tracks(lpI).Filepath
                .FileSizeBytes = mpp.Tracks(lpI).FileSizeBytes
                .Genre = mpp.Tracks(lpI).Genre
                .ID = mpp.Tracks(lpI).ID
                .kbps = mpp.Tracks(lpI).kbps
                .LastModified = mpp.Tracks(lpI).LastModified
                .Title = mpp.Tracks(lpI).Title
                .Track = mpp.Tracks(lpI).Track
                ' The array order (PlayerID, ID, ACAFileID) matches the column order of the INSERT
                ' below.
                SQLs.Add(New String() {PlayerID, .ID, .ACAFileID})
            End With
        Next

        ' The rebuilt library is saved to the session folder, and the device copy is then deleted
        ' and replaced by it.
        Save_PlayerXML(SessionTemp)
        Try
            SetAttr(SessionTemp & "\ACAMP3P.xml", FileAttribute.Normal)
        Catch ex As Exception
        End Try
        Try
            RAPI.DeleteDeviceFile("\ACAMP3P.xml")
        Catch ex As Exception
        End Try
        Try
            RAPI.CopyFileToDevice(SessionTemp & "ACAMP3P.xml", "\ACAMP3P.xml", True)
        Catch ex As Exception
        End Try


        ' Player_Tracks for this player is cleared and rebuilt from PlayerLib. Afterwards it holds
        ' exactly the tracks now on the device, and any rows not in PlayerLib are gone.
        tmpCMD.CommandText = "DELETE FROM Player_Tracks WHERE PlayerID=?"
        tmpCMD.Parameters.Clear()
        tmpCMD.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
        ' Reopens the connection if it is no longer open, so the writes below do not fail.
        If tmpCon.State <> ConnectionState.Open Then
            tmpCon.Open()
        End If
        Try
            tmpCMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        For lpI = 0 To SQLs.Count - 1
            Dim sqlValues() As String = CType(SQLs(lpI), String())
            tmpCMD.CommandText = "INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, ?, ?)"
            tmpCMD.Parameters.Clear()
            tmpCMD.Parameters.AddWithValue("@PlayerID", If(sqlValues(0), ""))
            tmpCMD.Parameters.AddWithValue("@FileID", If(sqlValues(1), ""))
            tmpCMD.Parameters.AddWithValue("@ACAFileID", If(sqlValues(2), ""))
            Try
                tmpCMD.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next

        ' The timestamp is embedded as an OLE date number. A comma decimal separator from the
        ' current culture is turned into a dot, so "12345,25" becomes "12345.25".
        tmpCMD.CommandText = "UPDATE Player SET LastSync=" & Replace(Format(Now.ToOADate, "######0.#################0"), ",", ".") & " WHERE PlayerID=?"
        tmpCMD.Parameters.Clear()
        tmpCMD.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
        Try
            tmpCMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        tmpCon.Close()
        tmpCon.Dispose()

        For i As Integer = 0 To 5
            Arr_LeereOrdner = New ArrayList

            If Arr_LeereOrdner.Count > 0 Then
                For lpI = 0 To Arr_LeereOrdner.Count - 1
                    Try
                        Directory.Delete(Arr_LeereOrdner(lpI))
                    Catch ex As Exception
                    End Try
                    Application.DoEvents()
                Next
            Else
                Exit For
            End If
        Next


        WP.Entferne_DoppelteSource_Eintraege()
        WP.Update_PlayerSongCounts()
        Update_PlayerInfos_Text()

        ' WaitToComplete blocks until the sound has finished, so the controls are re-enabled only
        ' afterwards.
        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        ProgressBar_Sync_iPod.Value = 0
        Panel_iPodSync.Visible = False
        RibbonBar_Extras.Enabled = True
        RibbonBar_Player.Enabled = True
        RibbonBar3.Enabled = True
        RibbonBar3.Enabled = True
        RibbonBar_TitelKopieNach.Enabled = True
        RibbonBar_Bearbeiten.Enabled = True
        RibbonBar7.Enabled = True
        RibbonBar_Play.Enabled = True


        Grid1.Enabled = True
        ExpandablePanel_ID3Tag.Enabled = False
        Panel_Player.Enabled = True
        Tree1.Enabled = True

        ' The selected node's name is saved before the tree rebuild timer starts and is used to
        ' reselect the node. A failed lookup is ignored.
        Dim actGUID As String = ""
        If Tree1.SelectedNode IsNot Nothing Then actGUID = Tree1.SelectedNode.Name

        WP.iPod_Temp_Bereinigung()
        WP.Update_PlayerSongCounts()

        Application.DoEvents()

        tmr_BuildTree.Enabled = True
        Try
            Tree1.SelectedNode = Tree1.FindNodeByName(actGUID)
        Catch ex As Exception
        End Try

        ' The main form's ribbon and bar are enabled here, although this method does not disable
        ' them.
        frmMain.RibbonControlMain.Enabled = True
        frmMain.Bar1.Enabled = True

        DarfKeinLoad = False
        Try
            ' The device XML gets ReadOnly, Hidden and System attributes again, which is why the
            ' start of the run resets it to Normal.
            RAPI.SetDeviceFileAttributes("\ACAMP3P.xml", OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.ReadOnly Or OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.Hidden Or OpenNETCF.Desktop.Communication.RAPI.RAPIFileAttributes.System)
        Catch ex As Exception
        End Try
        Try
            File.Delete(SessionTemp & "ACAMP3P.xml")
        Catch ex As Exception
        End Try
        ' The RAPI connection opened at the start is closed here.
        RAPI.Disconnect()
        mod_Win7_Taskbar.setMainTaskbarMarquee(False)
    End Sub

End Class
