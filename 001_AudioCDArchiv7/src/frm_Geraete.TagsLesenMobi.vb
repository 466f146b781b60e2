' Scans a local folder tree for audio files, and reads the tags of tracks held on a Windows Mobile
' device and links each one to a music database entry. FindFiles builds FolderList through the
' recursive ListDirectoriesAndFiles, then fills ArrFullList with audio file paths. The
' tmr_WatchRunnings timer waits until the Auflisten_Laeuft and TagsLesen_Laeuft flags are cleared
' and then calls AlleInfosVorhanden. StartTagsLesen_Mobi copies each device file to a temp folder
' and writes a pipe-delimited record per file into ArrReaded. It then resolves each record through
' FindePassendeID_oder_Import_WinMobile and appends a track to PlayerLib.Tracks. The shared
' AllesAbbrechen flag is polled throughout so that each loop stops early on cancel.
Imports DevComponents
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports System.Threading
Imports System.IO
Imports System.IO.Ports
Imports SharePodLib
Imports IWshRuntimeLibrary
Imports Microsoft.DirectX.DirectInput
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports PortableDeviceApiLib
Imports PortableDeviceTypesLib
Imports System.Net.NetworkInformation
Imports ATL
Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form
#Region "Fields"

#End Region 'Fields

#Region "Properties"


#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Works in two phases: first it collects every folder under the root into FolderList, then it
    ''' lists the files in each folder. Auflisten_Laeuft is cleared on every exit path, including
    ''' cancel (through the jump to ende), so the watch timer can always detect that listing has
    ''' finished.
    ''' </summary>
    Public Sub FindFiles()
        ' Bemerkungen: Durchsucht alle Verzeichnisse des manuell eingegebenen Pfades und aller Unterverzeichnisse nach MP3s und speichert sie in Arraylist ArrFullList
        '=================================================================================================================
        Dim di As Integer
        Dim mDir As String = ListLW
        Dim mPattern As String = "*.*"
        Dim mSearchSubDirs As Boolean = True
        Dim array_Dirs As ArrayList
        ' The path comes from ListLW. If the folder does not exist, the method clears
        ' Auflisten_Laeuft and returns.
        If Not IO.Directory.Exists(mDir) Then
            Auflisten_Laeuft = False
            Return
        End If


        If mSearchSubDirs = True Then
            ' The root goes into slot 0 and DirCnt starts at 0, so ListDirectoriesAndFiles appends
            ' subfolders from index 1 upward.
            DirCnt = 0
            Dim diTop2 As New IO.DirectoryInfo(mDir)
            Dim fsi As IO.FileSystemInfo() = diTop2.GetFileSystemInfos()

            ReDim FolderList(0)
            FolderList(0) = mDir
            ListDirectoriesAndFiles(fsi)
            ' A cancel during the recursion skips the whole file phase but still reaches ende to
            ' clear the running flag.
            If AllesAbbrechen = True Then
                GoTo ende
            End If
        Else
            ' Bemerkungen: Sucht nur im manuell eingegebenen Pfad
            '=================================================================================================================
            ReDim FolderList(0)
            FolderList(0) = mDir
        End If

        array_Dirs = New ArrayList
        For di = LBound(FolderList) To UBound(FolderList)
            Dim diTop3 As New IO.DirectoryInfo(FolderList(di))
            If diTop3.Exists = True Then
                Dim IO_Files() As IO.FileInfo = Nothing
                ' GetFiles throws on folders that cannot be read. The exception is swallowed, so
                ' IO_Files stays Nothing and that folder is skipped without stopping the scan.
                Try
                    IO_Files = diTop3.GetFiles(mPattern)
                Catch ex As Exception
                End Try

                ' Find all MP3
                '=================================================================================================================
                If IO_Files IsNot Nothing Then
                    Dim F As System.IO.FileInfo
                    For Each F In IO_Files

                        array_Dirs.Add(F.FullName)
                        ' Files of 10240 bytes or less are ignored completely. An 8 KB .mp3 is
                        ' neither listed nor recorded in ArrSkippedExt.
                        If F.Length > 10240 Then
                            If F.Exists Then
                                ' The extension is lowercased, so ".MP3" and ".mp3" both match the
                                ' audio list.
                                Select Case LCase(F.Extension)
                                    Case ".mp3", ".wma", ".wav", ".flac", ".ogg", ".aac", ".mp4", ".ma4", ".voc", ".w64", ".aiff", ".au", ".caf", ".paf", ".pvf", ".m4a", ".ape"
                                        ' The duplicate check uses the lowercased path, while
                                        ' ArrFullList keeps the original casing. Entries in
                                        ' ArrExistFiles must therefore be lowercase to match.
                                        If Not ArrExistFiles.Contains(LCase(F.FullName)) Then
                                            ArrFullList.Add(F.FullName)
                                        End If
                                    Case Else
                                        ' Each unrecognised extension is recorded once, which
                                        ' gives a distinct list of skipped types.
                                        If Not ArrSkippedExt.Contains(LCase(F.Extension)) Then
                                            ArrSkippedExt.Add(LCase(F.Extension))
                                        End If
                                End Select
                            End If
                        End If
                        ' This only leaves the file loop. The check after the folder is done then
                        ' also leaves the folder loop.
                        If AllesAbbrechen = True Then
                            Exit For

                        End If
                    Next
                End If
                IO_Files = Nothing

            End If
            diTop3 = Nothing

            If AllesAbbrechen = True Then
                Exit For
            End If
        Next

ende:
        Auflisten_Laeuft = False
    End Sub

    ''' <summary>
    ''' Walks the tree depth first and appends each accepted folder to FolderList. Directories and
    ''' Files count every entry seen, even folders that are excluded. Any path that contains
    ''' "recycle" or "system volume information" in any letter case is neither added nor descended
    ''' into, together with its whole subtree. For example, "D:\Music\Recycled Hits" is excluded as
    ''' well.
    ''' </summary>
    Private Sub ListDirectoriesAndFiles(ByVal FSInfo() As System.IO.FileSystemInfo)
        ' Bemerkungen: Für die Auflistung sämtlicher Unterverzeichnisse von Sucheinstieg
        '=================================================================================================================
        If FSInfo Is Nothing Then
            Return
        End If
        For Each FSInfos As System.IO.FileSystemInfo In FSInfo
            'DirectoryInfo
            If TypeOf (FSInfos) Is System.IO.DirectoryInfo Then

                Directories = Directories + 1
                Dim D As System.IO.DirectoryInfo = CType(FSInfos, System.IO.DirectoryInfo)
                If D.Exists = True And FSInfos.FullName <> "" And InStr(LCase(FSInfos.FullName), "recycle") = 0 And InStr(LCase(FSInfos.FullName), "system volume information") = 0 Then
                    DirCnt = DirCnt + 1
                    ' FolderList grows by one slot per folder, so FolderList(DirCnt) is always the
                    ' folder that was added last.
                    ReDim Preserve FolderList(DirCnt)
                    FolderList(DirCnt) = FSInfos.FullName.ToString
                    InfoCurrFolder = FSInfos.FullName.ToString
                End If
                ' An unreadable folder throws from GetFileSystemInfos. The message is written to
                ' the console and its sibling folders are still processed.
                Try
                    If InStr(LCase(FSInfos.FullName), "recycle") = 0 And InStr(LCase(FSInfos.FullName), "system volume information") = 0 Then
                        ListDirectoriesAndFiles(D.GetFileSystemInfos())
                    End If
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

                'FILE
            ElseIf TypeOf (FSInfos) Is System.IO.FileInfo Then
                Files = Files + 1
            End If
            ' Every recursion level checks the same flag, so a cancel unwinds the whole walk and
            ' not just the current level.
            If AllesAbbrechen = True Then
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Completion happens either when listing found nothing or when both listing and tag reading
    ''' have ended. The timer is disabled before AlleInfosVorhanden is called so that later ticks
    ''' cannot call it a second time. While the scan is cancelled the timer keeps ticking but does
    ''' nothing.
    ''' </summary>
    Private Sub tmr_WatchRunnings_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchRunnings.Tick
        '=================================================================================================================
        If AllesAbbrechen = False Then
            If Auflisten_Laeuft = False And ArrFullList.Count = 0 Then
                tmr_WatchRunnings.Enabled = False
                AlleInfosVorhanden()
            ElseIf Auflisten_Laeuft = False And TagsLesen_Laeuft = False Then
                tmr_WatchRunnings.Enabled = False
                AlleInfosVorhanden()
            End If
        Else
            Return
        End If
        '=================================================================================================================
    End Sub

    ''' <summary>
    ''' Für Mobi
    ''' </summary>
    Private Sub tmr_WatchRunnings_WinMobi_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchRunnings_WinMobi.Tick
        '=================================================================================================================
        If AllesAbbrechen = False Then

        Else
            Return
        End If
        '=================================================================================================================
    End Sub

    ''' <summary>
    ''' Each Arr_MobiDateien entry is pipe-separated, with the device path in the first field. Each
    ''' file is copied to impTemp under a GUID name that keeps the original extension, analysed from
    ''' that copy, and turned into one record. A second pass over the records then looks up or
    ''' imports a database entry for each one.
    ''' </summary>
    Private Sub StartTagsLesen_Mobi()

        '=================================================================================================================
        impTemp = GB_Helper.SessionTemp & "WinMobimp\"
        ArrReaded = New ArrayList
        Arr_OrigTmpOrig = New ArrayList
        Arr_OrigTmpTmp = New ArrayList
        Dim AnzInDev As Integer = 0
        For readcnt As Integer = AnzInDev To Arr_MobiDateien.Count - 1
            If readcnt >= 0 And readcnt < Arr_MobiDateien.Count Then

                Dim arrSplit() As String = Split(Arr_MobiDateien.Item(readcnt), "|")
                Dim Arr1() As String
                Dim Org1file As String = arrSplit(0)
                ' The extension is the text after the last dot, lowercased and trimmed.
                ' "\Music\Song.MP3" gives "mp3", while a name with no dot yields the whole path.
                Arr1 = Split(Org1file, ".")
                Dim Org1extension As String = Trim(LCase(Arr1(UBound(Arr1))))

                ' A GUID name keeps device files that share a name but sit in different folders
                ' from overwriting each other in the temp folder.
                Dim Org1TmpFullFilename As String = impTemp & Guid.NewGuid.ToString & "." & Org1extension
                Try
                    System.IO.File.Delete(Org1TmpFullFilename)
                Catch ex As Exception
                End Try
                Try
                    System.IO.Directory.CreateDirectory(impTemp)
                Catch ex As Exception
                End Try
                ' copy to my impTemp directory
                Try
                    ' A failed copy is logged and the entry is skipped, so nothing is recorded
                    ' for it below.
                    RAPI.CopyFileFromDevice(Org1TmpFullFilename, Org1file, True)

                Catch ex As Exception
                    Console.WriteLine("Copy failed: " & Org1file & " " & ex.Message)
                    If AllesAbbrechen = True Then
                        Exit For
                    End If
                    Continue For
                End Try


                ' DoEvents lets the form repaint and react, for example to a cancel, while the
                ' copy loop runs.
                My.Application.DoEvents()

                Dim Audio As AudioGenie2 = AGenie
                Try

                    Audio.AUDIOAnalyzeFile(Org1TmpFullFilename)


                    InfoCurrFolder = Org1file ' Anzeige der Scan
                    Dim msLength As Integer = Audio.AUDIOGetDurationMillis
                    ' Tracks shorter than 5000 ms are only counted in Skipped. Their temp path is
                    ' still recorded further down.
                    If msLength >= 5000 Then

                        ' Field layout: 0 device path, 1 extension, 2 size, 3 duration ms, 4
                        ' bitrate, 5 album, 6 artist, 7 title, 8 track, 9 year, 10 comment, 11
                        ' genre, 12 lyrics, 13 and 14 missing-tag flags, 15 play counter, 16 and
                        ' 17 check flags, 18 and 19 date serials, 20 to 22 fixed values, 23 disc,
                        ' 24 empty, 25 to 27 composer, conductor and orchestra, 28 picture flag.
                        Dim writeStr As String = Org1file
                        writeStr &= "|" & Org1extension
                        writeStr &= "|" & Format((Audio.AUDIOGetFileSize), "##############0")
                        writeStr &= "|" & Format((Audio.AUDIOGetDurationMillis), "#########################0")


                        GesamtDauer = GesamtDauer + Audio.AUDIOGetDurationMillis
                        GesamtBytes = GesamtBytes + Audio.AUDIOGetFileSize

                        writeStr &= "|" & Format((Audio.AUDIOGetBitrate), "###############0")

                        writeStr &= "|" & Audio.AUDIOAlbum
                        writeStr &= "|" & Audio.AUDIOArtist
                        writeStr &= "|" & Audio.AUDIOTitle
                        ' Val reads only the leading number, so a track tag of "3/12" gives 3 and
                        ' an empty tag gives 0.
                        writeStr &= "|" & Format(Val(Audio.AUDIOTrack), "############0")
                        writeStr &= "|" & Format(Val(Audio.AUDIOYear), "############0")
                        writeStr &= "|" & Audio.AUDIOComment
                        writeStr &= "|" & Audio.AUDIOGenre
                        writeStr &= "|" & Audio.LYRICSLyrics
                        ' When an MP3 has no general lyrics, its ID3v2 lyric entries are appended
                        ' directly onto the lyrics field without any separator.
                        If Audio.LYRICSLyrics = "" AndAlso Org1extension = "mp3" Then

                            If Audio.ID3V2Exists Then
                                For i As Integer = 1 To Audio.ID3V2GetLyrics
                                    Try
                                        writeStr = writeStr & Audio.ID3V2GetLyric(CShort(i))
                                    Catch ex As Exception
                                    End Try
                                Next
                            End If
                        End If

                        ' Field 13 is 1 when artist or title is blank. Field 14 also counts a
                        ' blank album. For example, artist and title set with an empty album gives
                        ' "|0|1".
                        If Trim(Audio.AUDIOArtist) = "" Or Trim(Audio.AUDIOTitle) = "" Then
                            ' Status: Missing Tags
                            writeStr &= "|1"
                        Else
                            writeStr &= "|0"
                        End If
                        If Trim(Audio.AUDIOArtist) = "" Or Trim(Audio.AUDIOTitle) = "" Or Trim(Audio.AUDIOAlbum) = "" Then
                            ' Status: Missing Tags2
                            writeStr &= "|1"
                        Else
                            writeStr &= "|0"
                        End If

                        If Org1extension = "mp3" Then
                            If Audio.ID3V2Exists Then

                                writeStr &= "|" & Format((Audio.ID3V2PlayCounter), "##################0")
                            Else
                                writeStr &= "|0" ' Play_Counter
                            End If
                        Else

                            writeStr &= "|0"
                        End If
                        writeStr &= "|0" ' Tag_Check
                        writeStr &= "|0" ' ACA_Tag_Check

                        'Last played, date added
                        writeStr &= "|" & Format((GB_Helper.GBFunc.DateToSerialNow), "######0")
                        writeStr &= "|" & Format((GB_Helper.GBFunc.DateToSerialNow), "######0")

                        ' Bitrate, quality, samplerate
                        writeStr &= "|7000|1|2"

                        ' Discnumber
                        writeStr &= "|" & "0"

                        ' This extra separator produces the empty field 24. In every branch below
                        ' the picture flag then lands in field 28. For example, an MP3 without
                        ' ID3v2 adds "||||0", leaving fields 25 to 27 empty.
                        writeStr &= "|"
                        Select Case Org1extension
                            Case "mp3"

                                If Audio.ID3V2Exists Then
                                    writeStr &= "|" & Audio.ID3V2Composer & "|" & Audio.ID3V2Conductor & "|" & Audio.ID3V2Orchestra & "|"
                                    If Audio.ID3V2GetPictures > 0 Then
                                        writeStr &= "1"
                                    Else
                                        writeStr &= "0"
                                    End If
                                Else
                                    writeStr &= "||||0"
                                End If

                            Case "wma"
                                writeStr &= "|" & Audio.WMAComposer & "|" & Audio.WMAConductor & "||"

                                If Audio.WMAGetPictures > 0 Then
                                    writeStr &= "1"
                                Else
                                    writeStr &= "0"
                                End If

                            Case "mp4", "m4a"

                                writeStr &= "|" & Audio.MP4Composer & "|||"
                                Dim MIFileMPEG4 As String

                                MIFileMPEG4 = Org1TmpFullFilename
                                ' The picture check for MP4 and M4A reads the temp copy with
                                ' TagLib, opened in read mode and closed again once the count has
                                ' been taken.
                                Dim fileMPEG4 As New TagLib.Mpeg4.File(MIFileMPEG4)
                                With fileMPEG4
                                    .Mode = TagLib.File.AccessMode.Read
                                    If .Tag.Pictures.Length > 0 Then
                                        writeStr &= "1"

                                    Else
                                        writeStr &= "0"
                                    End If
                                    .Mode = TagLib.File.AccessMode.Closed
                                End With
                            Case Else
                                writeStr &= "||||0"
                        End Select

                        ArrReaded.Add(writeStr)
                    Else
                        Skipped = Skipped + 1
                        Console.WriteLine("Skipped: " & Org1file)
                    End If
                Catch ex As Exception
                    ' A failed analysis leaves a two-field record. It has fewer than 12 fields, so
                    ' the second pass drops it.
                    ArrReaded.Add(Org1file & "|FEHLER")
                End Try

                ' Both lists grow for every copied entry, including skipped and failed ones, which keeps
                ' them index-aligned. IndexOf below returns the first match if a device path
                ' repeats.
                Arr_OrigTmpOrig.Add(Org1file)
                Arr_OrigTmpTmp.Add(Org1TmpFullFilename)

                If AllesAbbrechen = True Then
                    Exit For
                End If

                Audio = Nothing
            End If
        Next
        ' Empty naming patterns and the default music path are filled before the import step,
        ' which may depend on them. The default path is the database folder plus localized text
        ' 720.
        If CUsettings.MusikOrdnername = "" Then
            CUsettings.MusikOrdnername = "<Artist> - <Album>"
        End If
        If CUsettings.MusikDateiname = "" Then

            CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
        End If

        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then
            CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        End If


        Dim arr_SQL As ArrayList
        arr_SQL = New ArrayList


        If ArrReaded.Count > 0 Then
            ' The second pass resolves each tag record to a database FileID and appends a player
            ' track for each one resolved.
            For im As Integer = 0 To ArrReaded.Count - 1
                Dim split2() As String = Split(ArrReaded(im), "|")
                For ispl As Integer = 0 To UBound(split2)
                    split2(ispl) = Trim(split2(ispl))
                Next
                ' Records with fewer than 12 fields, such as error records, are skipped so that
                ' the index lookups below stay in range.
                If UBound(split2) < 11 Then Continue For
                ' The temp copy is found through the position of the device path in
                ' Arr_OrigTmpOrig. Bitrate comes from field 4 and duration from field 3, matching
                ' the function's parameter order.
                Dim fromdblookup As String = FindePassendeID_oder_Import_WinMobile(CStr(Arr_OrigTmpTmp(Arr_OrigTmpOrig.IndexOf(split2(0)))), split2(6), split2(7), Val(split2(4)), Val(split2(3)), im, split2(1))
                If fromdblookup <> "" Then
                    ' Each track gets a fresh identifier with the prefix "pi-", which is stored
                    ' together with the resolved database FileID.
                    Dim ID As String = "pi-" & Guid.NewGuid.ToString
                    arr_SQL.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES ('" & PlayerLib.PlayerID & "', '" & ID & "', '" & fromdblookup & "')")
                    ' UBound is called on PlayerLib.Tracks, so the array must already be allocated
                    ' before this pass runs.
                    ReDim Preserve PlayerLib.Tracks(0 To UBound(PlayerLib.Tracks) + 1)
                    With PlayerLib.Tracks(UBound(PlayerLib.Tracks))
                        .ACAFileID = fromdblookup
                        .ID = ID

                        .Album = split2(5)
                        .Artist = split2(6)
                        .Title = split2(7)
                        .DurationMS = Val(split2(3))
                        .Filepath = split2(0)
                        .FileSizeBytes = Val(split2(2))
                        .Genre = split2(11)
                        .kbps = CInt(Val(split2(4)))
                        ' LastModified is taken from the database file behind the resolved ID, not
                        ' from the device file.
                        .LastModified = New IO.FileInfo(GB_Helper.DB.getFilenameFromFileID(fromdblookup)).LastWriteTime
                        .Track = Val(split2(8))
                    End With

                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' If available, first search for Filename in db: Source or original Filepath
    ''' </summary>
    Private Function FindePassendeID_oder_Import_WinMobile(ByVal FullFilename As String, ByVal Artist As String, ByVal Title As String, ByVal Bitrate As Integer, _
                                                   ByVal DurationMS As Double, ByVal CurrReadInd As Integer, ByVal Extension As String) As String
        '=================================================================================================================
        ' Ermittelt passende ID zu Artist und Title oder importiert das Titelinfo in die Tabelle Musik_Dateien
        ' Return: String FilenameID oder ""

        Dim ACAFilestring As String = ""
        ' Queries Musik_Dateien for rows with the same cleaned artist and title, the same file
        ' type and a bitrate no lower than Bitrate - 1. The first row with a FileID, a positive
        ' duration within 1100 ms and a Source file that exists on disk wins. If none qualifies,
        ' the temp copy is handed to Kopie_WinMobile_nach_ACA, and its result, possibly "", is
        ' returned.
        Dim I_DB_Musik_Dateien As New OleDb.OleDbConnection(oConnConStr)
        Dim SelectCommand As New OleDb.OleDbCommand

        SelectCommand.Connection = I_DB_Musik_Dateien
        Dim MyReader As OleDb.OleDbDataReader = Nothing
        I_DB_Musik_Dateien.Open()

        ' OleDb binds "?" placeholders by position, so the order of the AddWithValue calls must
        ' match the order of the placeholders. The parameter names are not used.
        SelectCommand.CommandText = "SELECT Source, FileID, Duration FROM Musik_Dateien WHERE Artist=? AND Title=? AND BitRate>=? AND FileType=?"
        SelectCommand.Parameters.AddWithValue("@Artist", Remove_Sonderzeichen(Artist, True, 0, False))
        SelectCommand.Parameters.AddWithValue("@Title", Remove_Sonderzeichen(Title, True, 0, False))
        ' The one-unit tolerance means a device bitrate of 128 accepts rows with a bitrate of 127
        ' or higher.
        SelectCommand.Parameters.AddWithValue("@BitRate", Bitrate - 1)
        SelectCommand.Parameters.AddWithValue("@FileType", Extension)

        MyReader = SelectCommand.ExecuteReader()


        While MyReader.Read

            Dim Filename_from_Server As String = ""
            Dim FoundID As String = ""
            Dim Duration As Double = 0

            ' Each column is read in its own Try, so a NULL or wrongly typed value keeps the
            ' default and the row then fails the checks.
            Try
                Filename_from_Server = Restore_Sonderzeichen(CStr(MyReader.GetString(MyReader.GetOrdinal("Source"))))
            Catch ex As Exception
            End Try
            Try
                FoundID = CStr(MyReader.GetString(MyReader.GetOrdinal("FileID")))
            Catch ex As Exception
            End Try
            Try
                Duration = MyReader.GetValue(MyReader.GetOrdinal("Duration"))
            Catch ex As Exception
            End Try
            If FoundID <> "" And Duration > 0 Then
                ' With a device duration of 215000 ms, a row at 214200 ms (800 ms apart) is
                ' accepted, while a row at 213800 ms (1200 ms apart) is rejected.
                If Math.Abs(DurationMS - Duration) < 1100 Then
                    If Filename_from_Server <> "" Then
                        If System.IO.File.Exists(Filename_from_Server) Then
                            ACAFilestring = FoundID
                            Exit While
                        End If
                    End If
                End If
            End If
        End While

        ' The reader is closed before the import call, while the connection stays open until the
        ' function ends.
        MyReader.Close()
        If ACAFilestring = "" Then
            ACAFilestring = Kopie_WinMobile_nach_ACA(FullFilename, CurrReadInd)
        End If
        '=================================================================================================================
        I_DB_Musik_Dateien.Close()
        I_DB_Musik_Dateien.Dispose()
        Return ACAFilestring
    End Function

#End Region 'Methods

End Class
