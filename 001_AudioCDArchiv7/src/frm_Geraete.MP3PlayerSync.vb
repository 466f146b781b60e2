' Synchronises a portable music player's drive with the library database in two passes, chosen by
' BGThreadsBeendet. The first pass locks the UI and deletes files queued in Player_Del from the
' drive. It then copies newly assigned tracks, naming them from the user's folder and file
' templates, and adds them to PlayerLib.Tracks. Last, it starts a file listing, a background
' tag-reading thread and a watch timer, and returns with the UI still locked. A later call with
' BGThreadsBeendet set to True re-copies or blanks tracks missing on the drive and compacts
' PlayerLib.Tracks with database metadata. It then saves the player XML, rewrites Player_Tracks,
' stamps LastSync, removes empty folders and unlocks the UI; any exception in either pass restores
' the UI and is rethrown.
Imports System.Data.OleDb
Imports System.Threading
Imports System.Text
Imports DevComponents.AdvTree
Imports System.IO
Imports DevComponents.DotNetBar
Imports AudioDjStudio
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports System.Management

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' BGThreadsBeendet chooses the pass: False runs the copy pass and exits early, True runs the
    ''' reconciliation and cleanup pass.
    ''' </summary>
    Private Sub Synchronisieren_MP3Player(ByVal PlayerID As String, ByVal DriveLetter As String, Optional ByVal BGThreadsBeendet As Boolean = False)
        mod_Win7_Taskbar.setMainTaskbarMarquee(True)
        ' DarfKeinLoad stays set for the whole sync and is cleared only at the end of the second
        ' pass or in the error handler.
        Me.DarfKeinLoad = True

        ' Reduces any drive text to letter plus colon, e.g. "e:\" becomes "E:", so later paths are
        ' built as DriveLetter & "\" & Filepath.
        DriveLetter = UCase(Strings.Left(DriveLetter, 1)) & ":"

        Dim myConnection As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim DBComm As New OleDb.OleDbCommand
        Dim RS As OleDb.OleDbDataReader = Nothing
        DBComm.Connection = myConnection

        ' The connection is opened before the Try, so the Catch cleanup below covers only failures
        ' after this point.
        myConnection.Open()

        Try
        If BGThreadsBeendet = False Then
            CUsettings.Nutz.Sync_MP3Player = CUsettings.Nutz.Sync_MP3Player + 1

            ' Stores player and drive in form fields so they are still available after this pass
            ' returns.
            currPlayerID = PlayerID
            currDiveLetter = DriveLetter

            ProgressBar_Sync_iPod.Value = 0
            ProgressBar_Sync_iPod.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee
            ProgressBar_Sync_iPod.TextVisible = False
            Me.Panel_iPodSync.Visible = True

            ' Controls stay disabled across both passes, because the first pass exits without
            ' re-enabling them.
            Me.RibbonBar_Extras.Enabled = False
            Me.RibbonBar_Player.Enabled = False
            Me.RibbonBar3.Enabled = False
            Me.RibbonBar3.Enabled = False
            Me.RibbonBar_TitelKopieNach.Enabled = False
            Me.RibbonBar_Bearbeiten.Enabled = False
            Me.RibbonBar7.Enabled = False
            Me.RibbonBar_Play.Enabled = False
            Me.Grid1.Enabled = False
            Me.ExpandablePanel_ID3Tag.Enabled = False
            Me.Panel_Player.Enabled = False
            Me.Tree1.Enabled = False

            Application.DoEvents()

            Call WP.Entferne_DoppelteSource_Eintraege()
            Call GB_Helper.DB.Pruefe_Alle_Player_Files(PlayerID)
            ' Must run before the deletion loop, which matches against PlayerLib.Tracks.
            Me.Load_PlayerXML(DriveLetter)

            Dim ArrToDeleteFiles As New ArrayList
            ' Rows with an empty ACAFileID are excluded, so blanked track slots (ACAFileID "") can
            ' never match a queued deletion.
            DBComm.CommandText = "SELECT ACAFileID FROM Player_Del WHERE PlayerID=? AND ACAFileID<>''"
            DBComm.Parameters.Clear()
            DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
            RS = DBComm.ExecuteReader

            Do While RS.Read = True
                ArrToDeleteFiles.Add(RS.GetString(0))
            Loop
            RS.Close()

            Dim ii, pp As Integer
            ' Every track with a matching ACAFileID is handled, not just the first, so duplicates
            ' on the player are all removed.
            For ii = 0 To ArrToDeleteFiles.Count - 1
                For pp = 0 To UBound(PlayerLib.Tracks)
                    If PlayerLib.Tracks(pp).ACAFileID = ArrToDeleteFiles(ii) Then
                        Dim DelPath As String = DriveLetter & "\" & PlayerLib.Tracks(pp).Filepath

                        If IO.File.Exists(DelPath) = True Then
                            Try
                                ' Clears read-only or hidden attributes first, since File.Delete
                                ' would otherwise refuse such files; both errors are swallowed and
                                ' the track slot is blanked regardless.
                                SetAttr(DelPath, FileAttribute.Normal)
                            Catch ex As Exception

                            End Try

                            Try
                                IO.File.Delete(DelPath)
                            Catch ex As Exception

                            End Try
                        End If

                        Application.DoEvents()

                        ' Slots are blanked rather than removed, keeping array indexes stable; the
                        ' second pass drops them because it skips entries with an empty Filepath.
                        With PlayerLib.Tracks(pp)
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
                Next pp
            Next ii

            ' The queue is cleared even if some files could not be deleted.
            DBComm.CommandText = "DELETE FROM Player_Del WHERE PlayerID=?"
            DBComm.Parameters.Clear()
            DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
            Try
                DBComm.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Collects pairs of {new player ID, ACAFileID} so Player_Tracks can be updated after
            ' the reader is closed.
            Dim AL_SQL As New ArrayList

            ProgressBar_Sync_iPod.Text = ""
            ProgressBar_Sync_iPod.TextVisible = True

            Dim Folder, Filename, FullPath, Ext, Album, Artist, Title, Track, Genre, FullFilename As String

            ' Picks tracks assigned to this player that have not been copied yet (empty FileID),
            ' joined to their library metadata.
            DBComm.CommandText = "SELECT * FROM Player_Tracks, Musik_Dateien WHERE Player_Tracks.PlayerID=? AND Player_Tracks.FileID='' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
            DBComm.Parameters.Clear()
            DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
            RS = DBComm.ExecuteReader

            Do While RS.Read = True
                Folder = CUsettings.MusikOrdnername
                Filename = CUsettings.MusikDateiname
                If Folder = "" Then Folder = "<Artist> - <Album>"
                ' With NoFolder set, the folder template is empty and files go straight into the
                ' music folder.
                If PlayerLib.NoFolder = True Then Folder = ""
                If Filename = "" Then Filename = "<Track> - <Artist> - <Title>"

                FullPath = Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Source")))

                ' A missing source is skipped silently and its FileID stays empty, so it is
                ' retried on the next sync.
                If IO.File.Exists(FullPath) = True Then
                    Dim AR1() As String = Split(FullPath, ".")

                    ' Extension is the text after the last dot, lower-cased, e.g.
                    ' "D:\Rips\Song.MP3" gives "mp3".
                    Ext = Trim(LCase(AR1(UBound(AR1))))
                    Album = Trim(Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Album"))))
                    Artist = Trim(Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Artist"))))
                    Title = Trim(Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Title"))))
                    Track = Format(RS.GetValue(RS.GetOrdinal("Track")), "###00")
                    Genre = Trim(Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Genre"))))

                    FullFilename = ""

                    ProgressBar_Sync_iPod.Text = Title
                    Application.DoEvents()

                    'Dateiname erstellen
                    FullFilename = Trim(LCase(Filename))

                    FullFilename = Replace(FullFilename, "<interpret>", "<artist>")
                    FullFilename = Replace(FullFilename, "<spur>", "<track>")
                    FullFilename = Replace(FullFilename, "<titel>", "<title>")
                    FullFilename = Replace(FullFilename, "<jahr>", "<year>")

                    ' Keeps only digits and pads to two places, e.g. track value 3 gives "03" and
                    ' 12 stays "12".
                    Track = Format(Val(GB_Helper.GBFunc.AllowedChars(Track, "0123456789")), "##00")

                    FullFilename = Replace(FullFilename, "<track>", Track)
                    FullFilename = Replace(FullFilename, "<artist>", WP.SortierIndex_fuer_Artist(Artist))
                    FullFilename = Replace(FullFilename, "<album>", Album)
                    FullFilename = Replace(FullFilename, "<title>", Title)


                    'Dateipfad erstellen
                    Dim Path As String = WP.Erstelle_Neuen_Ordnernamen(DriveLetter & PlayerLib.MusicFolder, Folder, Album, Artist, "")

                    ' Joining and then re-splitting lets the folder part of the combined path be
                    ' separated cleanly from the bare file name.
                    FullFilename = Path & FullFilename

                    Path = GB_Helper.GBFF.FolderNameFromFilename(FullFilename)      'Ordner
                    FullFilename = GB_Helper.GBFF.FilenameOnly(FullFilename, False)        'Dateiname

                    If Not Strings.Right(Path, 1) = "\" Then Path = Path & "\"

                    ' Creates the target folder before copying, because File.Copy does not create
                    ' directories.
                    Call GB_Helper.GBFF.MakeDir(Path)

                    Dim ReInt As String = Path & FullFilename & "." & Ext

                    ' On a name clash tries "name (1).ext", "name (2).ext" and so on up to 9999;
                    ' if all exist ReInt keeps the taken name and the copy below fails.
                    If IO.File.Exists(ReInt) = True Then
                        For x As Integer = 1 To 9999
                            If IO.File.Exists(Path & FullFilename & " (" & Format(x, "") & ")." & Ext) = False Then
                                ReInt = Path & FullFilename & " (" & Format(x, "") & ")." & Ext
                                Exit For
                            End If
                        Next x
                    End If

                    ' Copies without overwrite; a failure skips the row, so no track entry or ID
                    ' is created and FileID stays empty.
                    Try
                        IO.File.Copy(FullPath, ReInt)
                    Catch ex As Exception
                        Continue Do
                    End Try

                    ReDim Preserve PlayerLib.Tracks(UBound(PlayerLib.Tracks) + 1)

                    With PlayerLib.Tracks(UBound(PlayerLib.Tracks))
                        .ACAFileID = RS.GetString(RS.GetOrdinal("ACAFileID"))
                        .Album = Album
                        .Artist = Artist
                        .DurationMS = RS.GetValue(RS.GetOrdinal("Duration"))
                        ' Drops the first three characters ("E:\"), e.g. "E:\Music\a.mp3" becomes
                        ' "Music\a.mp3", matching the DriveLetter & "\" & Filepath form used
                        ' elsewhere.
                        .Filepath = Strings.Right(ReInt, Len(ReInt) - 3)
                        ' Size is read from the source file, which equals the copied file.
                        .FileSizeBytes = GB_Helper.GBFF.FileSize(FullPath)
                        .Genre = Genre
                        ' New player IDs are "pi-" followed by a lower-case GUID.
                        .ID = "pi-" & LCase(System.Guid.NewGuid.ToString)
                        AL_SQL.Add(New String() {.ID, .ACAFileID})
                        .kbps = RS.GetValue(RS.GetOrdinal("BitRate"))
                        Dim fInfo As New IO.FileInfo(FullPath)
                        .LastModified = fInfo.LastWriteTime
                        .Title = Title
                        .Track = Val(Track)
                    End With
                End If
            Loop
            RS.Close()

            ProgressBar_Sync_iPod.Text = ""
            ProgressBar_Sync_iPod.TextVisible = False

            Application.DoEvents()

            ' Writing the new ID into FileID marks the row as copied, so the query above will not
            ' pick it up again.
            For ii = 0 To AL_SQL.Count - 1
                Dim UpdateValues() As String = CType(AL_SQL(ii), String())
                DBComm.CommandText = "UPDATE Player_Tracks SET FileID=? WHERE PlayerID=? AND ACAFileID=?"
                DBComm.Parameters.Clear()
                DBComm.Parameters.AddWithValue("@FileID", UpdateValues(0))
                DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
                DBComm.Parameters.AddWithValue("@ACAFileID", UpdateValues(1))
                Try
                    DBComm.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next ii

            ' The first pass ends its database work here; the second pass is a separate call.
            myConnection.Close()
            myConnection.Dispose()

            ' These lists are reset before the listing and tag reading use them; ArrCopyFiles is
            ' also filled later by the second pass.
            ArrFullList = New ArrayList
            ArrReaded = New ArrayList
            ArrSkippedExt = New ArrayList
            ArrExistFiles = New ArrayList
            ArrCopyFiles = New ArrayList

            ListLW = DriveLetter & PlayerLib.MusicFolder

            StartReadTag_FROM = 0

            Auflisten_Laeuft = True
            GesamtDauer = 0
            GesamtBytes = 0
            Skipped = 0
            ' DateienListenBG runs synchronously on this thread, with Auflisten_Laeuft set
            ' beforehand.
            Call DateienListenBG()

            TagsLesen_Laeuft = True
            ' Tag reading runs on an STA background thread so it ends with the application and can
            ' use COM-based components.
            Dim BGThread_TaglesenBG As New Thread(AddressOf StartTagsLesen)
            With BGThread_TaglesenBG
                .IsBackground = True
                .Priority = Threading.ThreadPriority.Normal
                .SetApartmentState(ApartmentState.STA)
                .Start()
            End With

            ' The timer watches the running flags; the method returns here with the sync panel
            ' visible and the UI locked.
            Me.tmr_WatchRunnings.Enabled = True

            Exit Sub
        End If


        Dim i As Integer
        Dim FoundOnPlayer As Boolean

        ' Reconciles each recorded track whose file is no longer on the drive.
        For i = 0 To UBound(PlayerLib.Tracks)
            If PlayerLib.Tracks(i).Filepath <> "" Then
                If IO.File.Exists(DriveLetter & "\" & PlayerLib.Tracks(i).Filepath) = False Then
                    Dim Source As String = ""

                    DBComm.CommandText = "SELECT Source FROM Musik_Dateien WHERE FileID=?"
                    DBComm.Parameters.Clear()
                    DBComm.Parameters.AddWithValue("@FileID", PlayerLib.Tracks(i).ACAFileID & "")
                    RS = DBComm.ExecuteReader

                    ' Read and GetString errors are swallowed; with no database row Source stays
                    ' "" and the track is blanked below.
                    Try
                        RS.Read()
                    Catch ex As Exception

                    End Try

                    Try
                        Source = Restore_Sonderzeichen(RS.GetString(0))
                    Catch ex As Exception

                    End Try

                    RS.Close()

                    If IO.File.Exists(Source) = True Then
                        ' Queued as "source|target", split again in the copy loop below.
                        ArrCopyFiles.Add(Source & "|" & DriveLetter & "\" & PlayerLib.Tracks(i).Filepath)
                    Else
                        'ID3 entfernen, Leertrack
                        With PlayerLib.Tracks(i)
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
        Next i

        ProgressBar_Sync_iPod.Text = ""
        ProgressBar_Sync_iPod.TextVisible = True

        Dim tPath As String

        For i = 0 To ArrCopyFiles.Count - 1
            Dim Parts() As String = Split(CStr(ArrCopyFiles(i)), "|")

            If Parts.Length >= 2 Then
                If IO.File.Exists(Parts(0)) = True Then
                    tPath = GB_Helper.GBFF.FolderNameFromFilename(Parts(1))

                    ' Shows progress as a count, e.g. "3 / 10".
                    ProgressBar_Sync_iPod.Text = Format(i + 1, "") & " / " & Format(ArrCopyFiles.Count, "")

                    Application.DoEvents()

                    If Not Directory.Exists(tPath) Then
                        Call GB_Helper.GBFF.MakeDir(tPath)
                    End If

                    ' An existing target is unlocked and deleted before the overwrite copy; copy
                    ' errors are ignored.
                    If IO.File.Exists(Parts(1)) Then
                        Try
                            SetAttr(Parts(1), FileAttribute.Normal)
                        Catch ex As Exception

                        End Try

                        Try
                            IO.File.Delete(Parts(1))
                        Catch ex As Exception

                        End Try
                    End If

                    Try
                        IO.File.Copy(Parts(0), Parts(1), True)
                    Catch ex As Exception

                    End Try
                End If
            End If
        Next i

        ProgressBar_Sync_iPod.TextVisible = False

        Application.DoEvents()

        '-----------------------
        '----- MP3-Player
        Dim PlayerInf As MPP = Nothing
        ' PlayerInf collects only non-blank tracks; FirstTrack makes the first one allocate the
        ' array instead of growing it.
        Dim FirstTrack As Boolean = False

        '------------------------
        '----- DateibaumMitPlayerAbgleich
        For i = 0 To UBound(PlayerLib.Tracks)
            If PlayerLib.Tracks(i).Filepath <> "" Then
                If FirstTrack = False Then
                    FirstTrack = True
                    ReDim PlayerInf.Tracks(0)
                Else
                    ReDim Preserve PlayerInf.Tracks(UBound(PlayerInf.Tracks) + 1)
                End If

                With PlayerInf.Tracks(UBound(PlayerInf.Tracks))
                    Try
                        .ACAFileID = PlayerLib.Tracks(i).ACAFileID

                        DBComm.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
                        DBComm.Parameters.Clear()
                        DBComm.Parameters.AddWithValue("@FileID", .ACAFileID & "")
                        RS = DBComm.ExecuteReader
                        ' If no row exists, GetString throws, the reader is closed in the Catch,
                        ' and the entry keeps only its ACAFileID and Filepath stays empty.
                        RS.Read()

                        .Album = Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Album")))
                        .Artist = Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Artist")))
                        .DurationMS = RS.GetValue(RS.GetOrdinal("Duration"))
                        .Filepath = PlayerLib.Tracks(i).Filepath
                        .Genre = Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Genre")))
                        .ID = PlayerLib.Tracks(i).ID
                        ' Tracks that lost their ID get a fresh "pi-" GUID ID.
                        If .ID = "" Then .ID = "pi-" & LCase(System.Guid.NewGuid.ToString)
                        .kbps = RS.GetValue(RS.GetOrdinal("BitRate"))

                        ' Strips a stored drive prefix, e.g. "X:\Music\a.mp3" splits to "X" and
                        ' "\Music\a.mp3", leaving "Music\a.mp3"; if that is not on the drive, the
                        ' text before the first colon, minus its last character, is tried.
                        If InStr(.Filepath, ":") > 0 Then
                            Dim AFilepath() As String = Split(.Filepath, ":")

                            .Filepath = AFilepath(UBound(AFilepath))
                            .Filepath = Trim(.Filepath)
                            .Filepath = Strings.Right(.Filepath, Len(.Filepath) - 1)

                            If IO.File.Exists(DriveLetter & "\" & .Filepath) = False Then
                                .Filepath = AFilepath(0)
                                .Filepath = Trim(Strings.Left(.Filepath, Len(.Filepath) - 1))
                            End If
                        End If

                        ' Size and date come from the database only for files present on the
                        ' drive; LastModified falls back to Now if RefreshDate is not a usable OLE
                        ' date.
                        If IO.File.Exists(DriveLetter & "\" & .Filepath) = True Then
                            .LastModified = Now

                            Try
                                .LastModified = Date.FromOADate(RS.GetValue(RS.GetOrdinal("RefreshDate")))
                            Catch ex As Exception

                            End Try

                            Try
                                .FileSizeBytes = RS.GetValue(RS.GetOrdinal("FileSize"))
                            Catch ex As Exception

                            End Try
                        End If

                        .Title = Restore_Sonderzeichen(RS.GetString(RS.GetOrdinal("Title")))
                        .Track = RS.GetValue(RS.GetOrdinal("Track"))

                        RS.Close()
                    Catch ex As Exception
                        If RS IsNot Nothing AndAlso Not RS.IsClosed Then RS.Close()
                    End Try
                End With
            End If
        Next i


        Dim ArrTemp As New ArrayList

        PlayerLib.LastSync = Now

        ' If no track survived, PlayerInf.Tracks is Nothing and PlayerLib.Tracks keeps its blanked
        ' slots; otherwise it is replaced by the compact list.
        If Not PlayerInf.Tracks Is Nothing Then
            ReDim PlayerLib.Tracks(UBound(PlayerInf.Tracks))

            For i = 0 To UBound(PlayerInf.Tracks)
                With PlayerLib.Tracks(i)
                    Try
                        .ACAFileID = PlayerInf.Tracks(i).ACAFileID
                        .Album = PlayerInf.Tracks(i).Album
                        .Artist = PlayerInf.Tracks(i).Artist
                        .DurationMS = PlayerInf.Tracks(i).DurationMS
                        .Filepath = PlayerInf.Tracks(i).Filepath
                        .FileSizeBytes = PlayerInf.Tracks(i).FileSizeBytes
                        .Genre = PlayerInf.Tracks(i).Genre
                        .ID = PlayerInf.Tracks(i).ID
                        .kbps = PlayerInf.Tracks(i).kbps
                        .LastModified = Now

                        Try
                            .LastModified = PlayerInf.Tracks(i).LastModified
                        Catch ex As Exception

                        End Try

                        .Title = PlayerInf.Tracks(i).Title
                        .Track = PlayerInf.Tracks(i).Track

                        ' Appending "" turns Nothing into an empty string for the insert
                        ' parameters.
                        ArrTemp.Add(New String() {.ID & "", .ACAFileID & ""})
                    Catch ex As Exception

                    End Try
                End With
            Next i
        End If

        Call Save_PlayerXML(DriveLetter & "\")

        ' Player_Tracks is rebuilt from scratch, so assignments whose files never reached the
        ' drive are dropped here.
        DBComm.CommandText = "DELETE FROM Player_Tracks WHERE PlayerID=?"
        DBComm.Parameters.Clear()
        DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
        Try
            DBComm.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        For i = 0 To ArrTemp.Count - 1
            Dim InsertValues() As String = CType(ArrTemp.Item(i), String())
            DBComm.CommandText = "INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, ?, ?)"
            DBComm.Parameters.Clear()
            DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
            DBComm.Parameters.AddWithValue("@FileID", InsertValues(0))
            DBComm.Parameters.AddWithValue("@ACAFileID", InsertValues(1))
            Try
                DBComm.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next i

        ' LastSync is written as an OLE date literal with any decimal comma turned into a dot,
        ' e.g. "45000,5" becomes "45000.5", so the SQL parses regardless of locale.
        DBComm.CommandText = "UPDATE Player SET LastSync=" & Replace(Format(Now.ToOADate, "######0.#################0"), ",", ".") & " WHERE PlayerID=?"
        DBComm.Parameters.Clear()
        DBComm.Parameters.AddWithValue("@PlayerID", PlayerID)
        Try
            DBComm.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        myConnection.Close()
        myConnection.Dispose()
        Catch ex As Exception
            ' Releases the reader and connection, unlocks the UI and rethrows, so the caller still
            ' sees the error.
            If RS IsNot Nothing AndAlso Not RS.IsClosed Then RS.Close()
            myConnection.Close()
            myConnection.Dispose()

            ProgressBar_Sync_iPod.Value = 0
            Me.Panel_iPodSync.Visible = False

            Me.RibbonBar_Extras.Enabled = True
            Me.RibbonBar_Player.Enabled = True
            Me.RibbonBar3.Enabled = True
            Me.RibbonBar_TitelKopieNach.Enabled = True
            Me.RibbonBar_Bearbeiten.Enabled = True
            Me.RibbonBar7.Enabled = True
            Me.RibbonBar_Play.Enabled = True
            Me.Grid1.Enabled = True
            Me.ExpandablePanel_ID3Tag.Enabled = False
            Me.Panel_Player.Enabled = True
            Me.Tree1.Enabled = True

            frmMain.RibbonControlMain.Enabled = True
            frmMain.Bar1.Enabled = True
            Me.DarfKeinLoad = False

            mod_Win7_Taskbar.setMainTaskbarMarquee(False)
            Throw
        End Try

        '----------------------
        '----- Leere Ordner entfernen
        Dim ix As Integer

        ' Up to six passes, since removing empty folders can leave their parents empty; stops as
        ' soon as a pass finds none.
        For ix = 0 To 5
            Arr_LeereOrdner = New ArrayList
            Call Recursive_Leere_Ordner_Listen(DriveLetter & PlayerLib.MusicFolder)

            If Arr_LeereOrdner.Count > 0 Then
                Dim Pe As Integer
                For Pe = 0 To Arr_LeereOrdner.Count - 1
                    Try
                        Directory.Delete(Arr_LeereOrdner(Pe))
                    Catch ex As Exception

                    End Try

                    Application.DoEvents()
                Next Pe
            Else
                Exit For
            End If
        Next ix


        '----------------------
        '----- Player-DB-Bereinigung + Update-Infos
        Call WP.Entferne_DoppelteSource_Eintraege()
        Call WP.Update_PlayerSongCounts()
        Call Update_PlayerInfos_Text()

        If CUsettings.NoCompleteSound = False Then
            ' WaitToComplete blocks this thread until the sound finishes, before the UI is
            ' unlocked.
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        ProgressBar_Sync_iPod.Value = 0
        Me.Panel_iPodSync.Visible = False

        Me.RibbonBar_Extras.Enabled = True
        Me.RibbonBar_Player.Enabled = True
        Me.RibbonBar3.Enabled = True
        Me.RibbonBar3.Enabled = True
        Me.RibbonBar_TitelKopieNach.Enabled = True
        Me.RibbonBar_Bearbeiten.Enabled = True
        Me.RibbonBar7.Enabled = True
        Me.RibbonBar_Play.Enabled = True
        Me.Grid1.Enabled = True
        Me.ExpandablePanel_ID3Tag.Enabled = False
        Me.Panel_Player.Enabled = True
        Me.Tree1.Enabled = True

        Dim currNodeName As String = ""

        ' The selected node's name is remembered so the selection can be restored after the tree
        ' is rebuilt.
        If Tree1.SelectedNode IsNot Nothing Then currNodeName = Tree1.SelectedNode.Name

        Call WP.iPod_Temp_Bereinigung()
        Call WP.Update_PlayerSongCounts()

        Application.DoEvents()

        ' The tree is rebuilt by a timer tick rather than directly here.
        tmr_BuildTree.Enabled = True

        Try
            ' A missing node name is ignored.
            Tree1.SelectedNode = Tree1.FindNodeByName(currNodeName)
        Catch ex As Exception

        End Try

        ' Re-enables the main window's ribbon and bar, then clears the load block and the taskbar
        ' marquee.
        frmMain.RibbonControlMain.Enabled = True
        frmMain.Bar1.Enabled = True
        Me.DarfKeinLoad = False

        mod_Win7_Taskbar.setMainTaskbarMarquee(False)
    End Sub


End Class
