' Reads audio tags from device files, matches them against a music archive database, and imports,
' copies or deletes files to bring the two in step. StartTagsLesen polls ArrFullList and turns
' each file into a pipe-delimited record in ArrReaded. AlleInfosVorhanden walks those records
' against PlayerLib.Tracks, queues copies in ArrCopyFiles, deletes or imports unmatched files,
' then calls Synchronisieren_MP3Player. Kopie_WinMobile_nach_ACA copies one file into the archive
' and inserts its Musik_Dateien row. All of them read the same record field order (0 path, 1
' extension, 2 size, 3 duration ms, 4 bitrate, 5 album, 6 artist, 7 title, 8 track, 9 year, 10
' comment, 11 genre), so changing it means changing every index.
Imports System.Threading
Imports System.IO
Imports System.Data.OleDb
Imports SharePodLib

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    '#########################################################################
    Private Function Kopie_WinMobile_nach_ACA(FullFilename As String, ReadedIndex As Integer) As String
        Dim cmd As OleDbCommand


        Dim ReadedSplit() As String

        Dim NeuOrdnerName As String

        Dim FullNewFilename As String
        Dim BasicNewFilename As String

        Dim MusikID As String = ""


        ' Copies one device file into a dated archive folder, registers it in Musik_Dateien and
        ' returns the new "mf-" FileID. The folder is StandardMusikpfad plus the friendly name
        ' passed through ErstellDateiname and today's short date. The file keeps the name found in
        ' Arr_OrigTmpOrig at the position FullFilename has in Arr_OrigTmpTmp, so both lists must
        ' stay index-aligned. Tag text comes from the ArrReaded record at ReadedIndex. Bitrate,
        ' duration, cover, lyric, play count and composer data are read fresh from the copy.
        NeuOrdnerName = GBFF.ErstellDateiname(WinMobiNeuFriendlyname, 61, False, False, False)
        ' Empty naming patterns are replaced with defaults and written back into the settings, so
        ' later readers see the same patterns.
        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"

        ' Without a configured music path, one is built from the database folder plus a localized
        ' folder name. If the database folder is empty too, the path stays empty and only a
        ' backslash is added below.
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then
            CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        End If
        ' Guarantees a trailing backslash so folder names can be appended directly.
        If Strings.Right(CUsettings.StandardMusikpfad, 1) <> "\" Then CUsettings.StandardMusikpfad &= "\"

        GBFF.MakeDir(CUsettings.StandardMusikpfad)

        BasicNewFilename = CUsettings.StandardMusikpfad & GBFF.ErstellDateiname(NeuOrdnerName & " " & Format(Now, "d"), 61, False, False, False) & "\"

        GBFF.MakeDir(BasicNewFilename)

        ' Record fields are trimmed and the extension (field 1) is lower-cased, because it is
        ' compared with "mp3" below and stored as FileType.
        ReadedSplit = Split(ArrReaded(ReadedIndex), "|")
        For i = 0 To UBound(ReadedSplit)
            ReadedSplit(i) = Trim(ReadedSplit(i))
        Next
        ReadedSplit(1) = LCase(ReadedSplit(1))

        FullNewFilename = BasicNewFilename & GBFF.FilenameOnly(Arr_OrigTmpOrig(Arr_OrigTmpTmp.IndexOf(FullFilename)), False)

        ' On a name clash the ".ext" part is cut off and the first free "(n)" suffix from 1 to
        ' 9999 is inserted. For example, "Song.mp3" becomes "Song(1).mp3", or "Song(2).mp3" when
        ' that name also exists.
        If File.Exists(FullNewFilename) Then
            FullNewFilename = Strings.Left(FullNewFilename, Len(FullNewFilename) - Len(ReadedSplit(1)) - 1)

            For i = 1 To 9999
                If Not File.Exists(FullNewFilename & "(" & Format(i, "###0") & ")." & ReadedSplit(1)) Then
                    FullNewFilename &= "(" & Format(i, "###0") & ")." & ReadedSplit(1)
                    Exit For
                End If
            Next
        End If


        Try
            ' The overwrite flag only matters when the target appears between the existence check
            ' and the copy.
            File.Copy(FullFilename, FullNewFilename, True)
        Catch ex As Exception

        End Try

        ' Copy errors are swallowed. A missing target file makes this return an empty string.
        If Not File.Exists(FullNewFilename) Then Return ""
        ' AGenie is created once and then reused, including by StartTagsLesen. On creation it
        ' analyses an empty path and reads AUDIOAlbum once before any real file is analysed.
        If AGenie Is Nothing Then
            AGenie = New AudioGenie2
            AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")
            With AGenie
                Dim tmp0 As String = ""
                tmp0 = .AUDIOAnalyzeFile("")
                tmp0 = .AUDIOAlbum.ToString
            End With
        End If

        Dim currBitrate As Integer = 0
        Dim CurrDurationMS As Integer = 0
        Dim currLyric As String = ""
        Dim currHasCover As String = "0"


        With AGenie
            ' Values are read from the archived copy, not the device file. Lyric and cover flag
            ' are looked up only for mp3, so other types store an empty lyric and a CBV of 0.
            .AUDIOAnalyzeFile(FullNewFilename)
            currBitrate = .AUDIOGetBitrate
            CurrDurationMS = .AUDIOGetDurationMillis
            If ReadedSplit(1) = "mp3" Then
                If .ID3V2GetPictures > 0 Then currHasCover = "1"
                Try
                    currLyric = .ID3V2GetLyric(1)
                Catch ex As Exception

                End Try
            End If
        End With

        Dim newFileID As String = "mf-" & LCase(System.Guid.NewGuid().ToString())

        ' The VALUES list below must follow this 33-column order exactly. Text values pass through
        ' Remove_Sonderzeichen with a length argument of 255, 10 or 65500. Numbers are formatted
        ' without grouping separators.
        Dim strSQL As String = "INSERT INTO Musik_Dateien (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
        strSQL &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
        strSQL &= DB.NeueDBID(DBTabelle.Musik_Dateien) & ", "
        strSQL &= "'" & Remove_Sonderzeichen(FullNewFilename, True, 255, False) & "', " 'Source
        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(1), True, 10, False) & "', " 'FileType
        strSQL &= Format(GBFF.FileSize(FullNewFilename), "###############0") & ", " ' Dateigröße
        strSQL &= Format(CurrDurationMS, "#################0") & ", " ' Dauer
        strSQL &= Format(currBitrate, "#################0") & ", " ' Bitrate
        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(5), True, 255, False) & "', " ' Album
        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(6), True, 255, False) & "', " ' Artist
        strSQL &= "'" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(ReadedSplit(6)), True, 255, False) & "', " ' SortArtist
        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(7), True, 255, False) & "', " 'Titel
        strSQL &= Format(Val(ReadedSplit(8)), "#####0") & ", " 'Track
        strSQL &= Format(Val(ReadedSplit(9)), "#####0") & ", " 'Jahr
        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(10), True, 65500, False) & "', " 'Comment

        strSQL &= "'" & Remove_Sonderzeichen(ReadedSplit(11), True, 255, False) & "', " 'Genre
        strSQL &= "'" & Remove_Sonderzeichen(currLyric, True, 65500, False) & "', " '1.Lyric
        ' istFehlerhaft is 1 when the recorded bitrate is below 10 or the duration is below 100
        ' ms. For example, bitrate "128" with duration "215000" gives 0, while a duration of "0"
        ' gives 1.
        If Val(ReadedSplit(4)) < 10 Or Val(ReadedSplit(3)) < 100 Then
            strSQL &= "1, "
        Else
            strSQL &= "0, "
        End If

        ' WichtigeInfosFehlen is set when artist or title is empty; InfosFehlen below also counts
        ' an empty album.
        If ReadedSplit(6) = "" Or ReadedSplit(7) = "" Then
            strSQL &= "1, "
        Else
            strSQL &= "0, "
        End If

        If ReadedSplit(5) = "" Or ReadedSplit(6) = "" Or ReadedSplit(7) = "" Then
            strSQL &= "1, "
        Else
            strSQL &= "0, "
        End If

        ' The play counter comes from the last file AGenie analysed, which is the copy made above.
        strSQL &= Format(AGenie.ID3V2PlayCounter, "#################0") & ", " 'PlayCount
        strSQL &= "0, " 'LastPlay
        strSQL &= "0, " 'Rating
        strSQL &= GBFunc.JetztOADate() & ", " 'AddDate
        strSQL &= GBFunc.JetztOADate() & ", " 'RefreshDate
        strSQL &= "7000, " 'LyTmr1
        'LyTmr2
        If Trim(currLyric) = "" Then
            strSQL &= "0, "
        Else
            strSQL &= "1, "
        End If

        ' Quelle 3 marks rows inserted by this copy routine; records built in StartTagsLesen carry
        ' 2 instead.
        strSQL &= "3, " 'Quelle
        strSQL &= "0, " 'BPM
        strSQL &= "'" & newFileID & "', " 'FileID
        ' The returned value is the FileID string, not the numeric ID column.
        MusikID = newFileID

        strSQL &= "'" & Remove_Sonderzeichen(AGenie.ID3V2Composer, True, 255, False) & "', " 'Komponist
        strSQL &= "'" & Remove_Sonderzeichen(AGenie.ID3V2Conductor, True, 255, False) & "', " 'Dirigent
        strSQL &= "'" & Remove_Sonderzeichen(AGenie.ID3V2Orchestra, True, 255, False) & "', " 'Orchester

        strSQL &= currHasCover & ", 0)" 'CBV, Farbe

        ' A separate connection is opened just for this insert and closed again afterwards.
        Dim conn As OleDbConnection = New OleDbConnection(oConnConStr)
        cmd = New OleDbCommand

        cmd.Connection = conn
        cmd.CommandText = strSQL
        conn.Open()
        ' When the insert fails, an empty string is returned instead of the new FileID.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MusikID = ""
        End Try

        conn.Close()
        conn.Dispose()

        Kopie_WinMobile_nach_ACA = MusikID

    End Function
    '#########################################################################

    Private Sub StartTagsLesen()
        ' Polls until listing has finished and every listed file is accounted for, either as a
        ' record in ArrReaded (error records included) or as a skip. Each pass sleeps 200 ms, then
        ' handles only entries from StartReadTag_FROM to the current last index. Entries appended
        ' while Auflisten_Laeuft is set are therefore picked up later. For example, with 5 entries
        ' it reads 0–4 and sets StartReadTag_FROM to 5; after 3 more arrive, it reads 5–7.
        Do While Auflisten_Laeuft Or ArrFullList.Count <> (ArrReaded.Count + Skipped)

            Thread.Sleep(200)

            Dim stop_at As Integer = ArrFullList.Count - 1

            If stop_at >= StartReadTag_FROM Then
                For i = StartReadTag_FROM To stop_at
                    ' The bound is checked again because the count was captured before the pass.
                    If i >= StartReadTag_FROM And i < ArrFullList.Count Then
                        With AGenie
                            Try
                                .AUDIOAnalyzeFile(ArrFullList(i))

                                InfoCurrFolder = ArrFullList(i)
                                Dim CurrDurationMS As Integer = .AUDIOGetDurationMillis
                                ' Files shorter than 5 seconds are counted in Skipped instead of
                                ' ArrReaded; the loop condition includes Skipped so it can still
                                ' finish.
                                If CurrDurationMS < 5000 Then
                                    Skipped += 1
                                    Console.WriteLine("Skipped: " + ArrFullList(i))
                                    GoTo NextRun
                                End If

                                Dim tmp As String = ArrFullList(i)
                                ' The extension is the text after the last dot, lower-cased;
                                ' "X:\Music\Song.MP3" yields "mp3".
                                Dim tmpSpl() As String = Split(ArrFullList(i), ".")
                                ' The record grows in the fixed order the other routines index
                                ' into: path, extension, size, duration, bitrate, album, artist,
                                ' title, track, year, comment, genre and lyrics, followed by flags
                                ' and database defaults.
                                tmp &= "|" & Trim(LCase(tmpSpl(UBound(tmpSpl))))
                                tmp &= "|" & Format(.AUDIOGetFileSize, "##############0")

                                tmp &= "|" & Format(.AUDIOGetDurationMillis, "#########################0")

                                ' Running totals of duration and bytes over all files that were
                                ' not skipped.
                                GesamtDauer += .AUDIOGetDurationMillis
                                GesamtBytes += .AUDIOGetFileSize

                                tmp &= "|" & Format(.AUDIOGetBitrate, "###############0")

                                tmp &= "|" & .AUDIOAlbum
                                tmp &= "|" & .AUDIOArtist
                                tmp &= "|" & .AUDIOTitle
                                ' Val keeps only the leading number, so a track tag of "3/12" is
                                ' stored as 3.
                                tmp &= "|" & Format(Val(.AUDIOTrack), "############0")

                                tmp &= "|" & Format(Val(.AUDIOYear), "############0")
                                tmp &= "|" & .AUDIOComment
                                tmp &= "|" & .AUDIOGenre
                                tmp &= "|" & .LYRICSLyrics

                                ' When the generic lyric is empty, every ID3v2 lyric of an mp3 is
                                ' appended straight onto the lyrics field with no separator. A
                                ' lyric that fails to read is left out.
                                If .LYRICSLyrics = "" Then
                                    If Trim(LCase(tmpSpl(UBound(tmpSpl)))) = "mp3" Then
                                        If .ID3V2Exists Then
                                            For iL As Integer = 1 To .ID3V2GetLyrics
                                                Try
                                                    tmp &= .ID3V2GetLyric(iL)
                                                Catch ex As Exception

                                                End Try
                                            Next
                                        End If
                                    End If
                                End If

                                ' Two flags follow: artist or title missing, then artist, title or
                                ' album missing.
                                If Trim(.AUDIOArtist) = "" Or Trim(.AUDIOTitle) = "" Then
                                    tmp &= "|1"
                                Else
                                    tmp &= "|0"
                                End If
                                If Trim(.AUDIOArtist) = "" Or Trim(.AUDIOTitle) = "" Or Trim(.AUDIOAlbum) = "" Then
                                    tmp &= "|1"
                                Else
                                    tmp &= "|0"
                                End If
                                If Trim(LCase(tmpSpl(UBound(tmpSpl)))) = "mp3" Then
                                    If .ID3V2Exists Then
                                        tmp &= "|" & Format(.ID3V2PlayCounter, "##################0")
                                    Else
                                        tmp &= "|0"
                                    End If
                                Else
                                    tmp &= "|0"
                                End If
                                tmp &= "|0" ' LastPlay
                                tmp &= "|0" ' Rating
                                tmp &= "|" & GBFunc.JetztOADate() 'AddDate
                                tmp &= "|" & GBFunc.JetztOADate() 'RefreshDate
                                tmp &= "|7000" ' LyTmr1
                                tmp &= "|1" 'LyTmr2
                                tmp &= "|2" ' Quelle
                                tmp &= "|0" ' BPM
                                tmp &= "|" ' FileID

                                ' Four fields close the record: composer, conductor, orchestra and
                                ' a cover flag of 1 or 0. Only mp3 with ID3v2 fills all three
                                ' names. Wma leaves orchestra empty, mp4/m4a fills only composer,
                                ' and other types get three empty fields and 0.
                                Select Case Trim(LCase(tmpSpl(UBound(tmpSpl))))
                                    Case "mp3"
                                        'Composer, Conductor, Orchester, HasCover
                                        If .ID3V2Exists Then
                                            tmp &= "|" & .ID3V2Composer & "|" & .ID3V2Conductor & "|" & .ID3V2Orchestra & "|"
                                            If .ID3V2GetPictures > 0 Then
                                                tmp &= "1"
                                            Else
                                                tmp &= "0"
                                            End If
                                        Else
                                            tmp &= "||||0" 'Keine Infos über MP3-Tags vorhanden
                                        End If
                                    Case "wma"
                                        'Composer, Conductor, Orchester, HasCover
                                        tmp &= "|" & .WMAComposer & "|" & .WMAConductor & "||"
                                        If .WMAGetPictures > 0 Then
                                            tmp &= "1"
                                        Else
                                            tmp &= "0"
                                        End If
                                    Case "mp4", "m4a"
                                        'Composer, Conductor, Orchester, HasCover
                                        tmp &= "|" & .MP4Composer & "|||"

                                        ' For mp4 and m4a the cover check uses TagLib, and its
                                        ' file object is disposed in Finally even if reading the
                                        ' pictures throws.
                                        Dim mp3FullFilename As String = CStr(ArrFullList(i))
                                        Dim TagLibFileMP4 As New TagLib.Mpeg4.File(mp3FullFilename)
                                        Try
                                            With TagLibFileMP4
                                                .Mode = TagLib.File.AccessMode.Read
                                                If .Tag.Pictures.Length > 0 Then
                                                    tmp &= "1"
                                                Else
                                                    tmp &= "0"
                                                End If
                                            End With
                                        Finally
                                            TagLibFileMP4.Dispose()
                                        End Try

                                    Case Else
                                        tmp &= "||||0"
                                End Select

                                ArrReaded.Add(tmp)

                            Catch ex As Exception
                                ' A failing file still adds a record marked FEHLER, so the count
                                ' used by the loop condition keeps pace with the list.
                                ArrReaded.Add(ArrFullList(i) + "|FEHLER")
                            End Try
NextRun:
                            ' Aborting leaves the whole polling loop at once, without advancing
                            ' StartReadTag_FROM for the current pass.
                            If AllesAbbrechen Then Exit Do
                        End With
                    End If
                Next i
                StartReadTag_FROM = stop_at + 1
            End If
        Loop
        ' Cleared both on a normal end and on abort, signalling that tag reading has stopped.
        TagsLesen_Laeuft = False
    End Sub

    '################################################################
    Private Function FormatiertGroesse(AnzahlBytes As Double, Optional Nachkomma As String = "#") As String
        ' Picks the largest unit the value strictly exceeds, in binary steps of 1024, and appends
        ' Nachkomma as the decimal pattern. For example, 1,572,864 bytes is above 1,048,576 and
        ' gives 1.5 MByte with the default "#". Separators follow the current culture.
        Dim tmp As String = ""
        If AnzahlBytes > 1099511627776 Then
            tmp = Format((AnzahlBytes / 1024 / 1024 / 1024 / 1024), "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1073741824 Then
            tmp = Format((AnzahlBytes / 1024 / 1024 / 1024), "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1048576 Then
            tmp = Format((AnzahlBytes / 1024 / 1024), "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then
            tmp = Format((AnzahlBytes / 1024), "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            tmp = Format((AnzahlBytes), "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If
        Return tmp
    End Function

    ''' <summary>
    ''' Decides per read record. A file matching a PlayerLib track gets a copy queued in
    ''' ArrCopyFiles as "source|target", from the newer side to the older. An unmatched file is
    ''' deleted, imported or ignored according to SyncKonfiktBehandlung.
    ''' </summary>
    Private Sub AlleInfosVorhanden()
        ' Same defaults as in Kopie_WinMobile_nach_ACA, but no trailing backslash is enforced
        ' here.
        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"

        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then
            CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        End If


        ' One connection serves all records, and a single command is reused with its parameters
        ' cleared before each lookup.
        Dim conn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand

        cmd.Connection = conn
        Dim reader As OleDbDataReader = Nothing

        conn.Open()

        For i = 0 To ArrReaded.Count - 1
            Dim ReadedSplit() As String = Split(ArrReaded(i), "|")


            For z = 0 To UBound(ReadedSplit)
                ReadedSplit(z) = Trim(ReadedSplit(z))
            Next
            ' The first three characters are dropped before comparing with PlayerLib's Filepath,
            ' so "E:\Music\Song.mp3" becomes "Music\Song.mp3". The comparison ignores case.
            Dim CurrFullFilename As String = Strings.Right(ReadedSplit(0), Len(ReadedSplit(0)) - 3)

            Dim isEqual As Boolean = False

            For z = 0 To UBound(PlayerLib.Tracks)
                If LCase(PlayerLib.Tracks(z).Filepath) = LCase(CurrFullFilename) Then

                    Dim CurrFileID As String = PlayerLib.Tracks(z).ACAFileID

                    Dim CurrACAPath As String = ""

                    ' Looks up the archive path for the track's ACAFileID, sending a null ID as an
                    ' empty string. If no row exists, GetString fails and CurrACAPath stays empty,
                    ' which leads to the branch that queues a new archive copy.
                    cmd.CommandText = "SELECT Source FROM Musik_Dateien WHERE FileID=?"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@FileID", If(CurrFileID, ""))
                    reader = cmd.ExecuteReader
                    reader.Read()
                    Try
                        CurrACAPath = Restore_Sonderzeichen(reader.GetString(0))
                    Catch ex As Exception

                    End Try
                    reader.Close()

                    If File.Exists(CurrACAPath) Then

                        Dim ACAFileInfo As New FileInfo(CurrACAPath)
                        Dim DevFileInfo As New FileInfo(ReadedSplit(0))

                        Dim Differenz As Double = 0
                        Try
                            Differenz = ACAFileInfo.LastWriteTime.Subtract(DevFileInfo.LastWriteTime).TotalSeconds
                        Catch ex As Exception

                        End Try

                        ' Write times less than 60 seconds apart count as in sync. Otherwise the
                        ' newer file is the source. For example, an archive file 120 s newer gives
                        ' Differenz 120 and queues "archive|device"; -120 queues "device|archive".
                        If Math.Abs(Differenz) >= 60 Then
                            If Differenz > 0 Then
                                ArrCopyFiles.Add(CurrACAPath & "|" & ReadedSplit(0))
                            Else
                                ArrCopyFiles.Add(ReadedSplit(0) & "|" & CurrACAPath)
                            End If
                        End If
                    Else
                        ' With no archive file present, the device file is queued for copying to
                        ' the path returned for it.
                        CurrACAPath = CStr(DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(ReadedSplit(0)))
                        ArrCopyFiles.Add(ReadedSplit(0) & "|" & CurrACAPath)
                    End If


                    ' Only the first matching track is used.
                    isEqual = True
                    Exit For

                End If
            Next

            If Not isEqual Then
                'Gleichen Track nicht gefunden, was jetzt?

                Select Case CUsettings.Geraete.SyncKonfiktBehandlung

                    ' With NoFileDelete set, nothing is deleted. Otherwise attributes are reset to
                    ' normal first so File.Delete can remove read-only files; failures of either
                    ' step are ignored.
                    Case GeraeteSync.AufGeraetLoeschen
                        If PlayerLib.NoFileDelete Then GoTo ZumNaechstenTrack
                        Try
                            SetAttr(ReadedSplit(0), vbNormal)
                        Catch ex As Exception

                        End Try

                        Try
                            File.Delete(ReadedSplit(0))
                        Catch ex As Exception

                        End Try
                        GoTo ZumNaechstenTrack
                    Case GeraeteSync.VonGeraetImportieren
                        ' An import needs every field up to genre (index 11), which excludes
                        ' two-field FEHLER records.
                        If UBound(ReadedSplit) < 11 Then GoTo ZumNaechstenTrack
                        ' The track array grows by one, and the new last entry is filled from the
                        ' record with a fresh "pi-" ID.
                        ReDim Preserve PlayerLib.Tracks(UBound(PlayerLib.Tracks) + 1)

                        With PlayerLib.Tracks(UBound(PlayerLib.Tracks))
                            .Filepath = Strings.Right(ReadedSplit(0), Len(ReadedSplit(0)) - 3)
                            .Album = ReadedSplit(5)
                            .Artist = ReadedSplit(6)
                            .Title = ReadedSplit(7)
                            .DurationMS = Val(ReadedSplit(3))
                            .FileSizeBytes = Val(ReadedSplit(2))
                            .Genre = ReadedSplit(11)
                            .ID = "pi-" & LCase(System.Guid.NewGuid().ToString())
                            .kbps = CInt(Val(ReadedSplit(4)))
                            .LastModified = FileDateTime(ReadedSplit(0))
                            .Track = CInt(Val(ReadedSplit(8)))
                            ' The ACAFileID links the new track to an existing archive row or to a
                            ' newly imported copy.
                            .ACAFileID = FindePassendeID_oder_Import(ReadedSplit(0), .Artist, .Title, .kbps, .DurationMS, i, ReadedSplit(1))
                        End With
                    Case GeraeteSync.BeiSyncIgnorieren

                    Case Else

                End Select
            Else
                'Track gefunden
            End If
ZumNaechstenTrack:
        Next
        conn.Close()
        conn.Dispose()

        ' Runs once after every record is handled, so it sees the complete ArrCopyFiles and
        ' PlayerLib.Tracks.
        Synchronisieren_MP3Player(currPlayerID, currDiveLetter, True)

    End Sub

    ''' <summary>
    ''' Returns the FileID of an archived file matching the device file, or the result of
    ''' Kopie_MP3Player_nach_ACA when none matches. Candidates must share artist, title and file
    ''' type, and their bitrate may be at most 1 lower. For example, 128 kbps accepts rows with
    ''' BitRate 127 or more.
    ''' </summary>
    Private Function FindePassendeID_oder_Import(FullFilename As String, Artist As String, Title As String, Bitrate As Integer, DauerMS As Double, CurrReadInd As Integer, Extension As String) As String

        Dim conn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand

        Dim tmpReturn As String = ""

        cmd.Connection = conn
        Dim reader As OleDbDataReader = Nothing

        conn.Open()
        cmd.CommandText = "SELECT Source, FileID, Duration FROM Musik_Dateien WHERE Artist='" & Remove_Sonderzeichen(Artist, True, 0, False) & _
                            "' AND Title='" & Remove_Sonderzeichen(Title, True, 0, False) & "' AND BitRate>=" & Format(Bitrate - 1, "") & _
                            " AND FileType=?"
        cmd.Parameters.AddWithValue("@FileType", If(Extension, ""))
        reader = cmd.ExecuteReader

        ' The first row with a FileID, a positive duration within 1100 ms of DauerMS, and an
        ' existing Source file wins. For example, 215000 ms matches a stored 215800 (difference
        ' 800) but not 216200 (difference 1200). Rows with unreadable columns keep their defaults
        ' and are rejected.
        Do While reader.Read

            Dim checkSource As String = ""
            Dim checkFileID As String = ""
            Dim checkDur As Double = 0

            Try
                checkSource = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Source")))
            Catch ex As Exception

            End Try

            Try
                checkFileID = reader.GetString(reader.GetOrdinal("FileID"))
            Catch ex As Exception

            End Try

            Try
                checkDur = CDbl(reader.GetValue(reader.GetOrdinal("Duration")))
            Catch ex As Exception

            End Try

            If checkFileID <> "" And checkDur > 0 Then
                If Math.Abs(DauerMS - checkDur) < 1100 Then
                    If checkSource <> "" Then
                        If File.Exists(checkSource) Then
                            tmpReturn = checkFileID
                            Exit Do
                        End If
                    End If
                End If
            End If
        Loop
        reader.Close()

        ' The import copy runs only after the reader is closed, while the connection stays open
        ' until it returns.
        If tmpReturn = "" Then
            tmpReturn = Kopie_MP3Player_nach_ACA(FullFilename, CurrReadInd)
        End If

        conn.Close()
        conn.Dispose()

        Return tmpReturn

    End Function

End Class
