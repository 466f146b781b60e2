Imports System.Data.OLEDB
Imports GB_Helper.GBFunc
Imports WP_Module1.WP
Imports WP_Module1.CUsettings
Imports WP_Module1.GlobalSettings
Imports GB_Helper.LangTxt
Imports System.Math
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports WMPLib
Imports GB_Helper.error_.TMgr_Errors
Imports WP_WebRequest
Imports GB_Helper.Folders.Current_User
Imports System.Management
Imports AudioCDArchiv7.fun_TreeviewicoFolder

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings the Windows Media Player library and the archive database together. It lists WMP
    ''' playlists in Tree1 and skips the rest when the WMP database file is unchanged. Otherwise it
    ''' walks every audio item and decides per file whether database values go to WMP and the file
    ''' tags, or WMP values go to the database. Finally it runs all collected SQL in one pass and
    ''' records the library date.
    ''' </summary>
    Private Sub Sync_WMP_to_ACA()
        ' The pending flag is cleared before any work, so it is reset even when the date check
        ' below ends the sync early.
        Muss_SyncWMPACA = False

        ProgressBar_WMPSync.Value = 0
        ' Enabling btn_SyncAbbrechen arms the cancel check at the end of each scanned item; the
        ' scan stops as soon as this button is found disabled.
        btn_SyncAbbrechen.Enabled = True

        With Panel_WMPSync
            ' The panel is placed one sixth of the form's width and height from its top-left
            ' corner, e.g. a 1200×900 form gives (200, 150); the DoEvents after it lets the panel
            ' paint before the long blocking work starts.
            .Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            .Visible = True
        End With
        My.Application.DoEvents()

        ' The tree is rebuilt before the PLAYLISTS node is looked up; if no node of that name
        ' exists afterwards, the playlist step is skipped entirely.
        BuildTree()

        Dim tNode As Node = Nothing
        Try : tNode = Tree1.FindNodeByName("PLAYLISTS") : Catch ex As Exception : End Try
        If Not IsNothing(tNode) Then

            With WMPlayer
                Dim Anz_Playlists As Integer = 0
                Try
                    ' The count is read inside a Try, so if the collection cannot be read it stays
                    ' 0 and the loop below runs no times.
                    Anz_Playlists = .playlistCollection.getAll.count
                Catch ex As Exception
                End Try

                For pt = 0 To Anz_Playlists - 1
                    Dim WMP_Playlist As WMPLib.IWMPPlaylist = Nothing
                    ' getAll is queried again for each index; a failed fetch leaves Nothing and
                    ' that entry is simply skipped.
                    Try : WMP_Playlist = .playlistCollection.getAll.Item(pt) : Catch ex As Exception : End Try
                    If Not IsNothing(WMP_Playlist) Then

                        Dim pl_type As String = ""
                        Try
                            pl_type = Trim(LCase(WMP_Playlist.getItemInfo("PlaylistType").ToString))
                        Catch ex As Exception
                        End Try

                        ' Only playlists whose PlaylistType, trimmed and lower-cased, is wpl or
                        ' m3u get a node; other types, and playlists whose type cannot be read
                        ' (left as an empty string), are not shown.
                        If pl_type = "wpl" Or pl_type = "m3u" Then
                            Dim Playlist_Node As New Node
                            With Playlist_Node
                                ' The node name is "PLAYLIST_" plus the playlist name, so two
                                ' playlists with the same name produce two nodes with the same
                                ' name.
                                .Name = "PLAYLIST_" & WMP_Playlist.name
                                .Text = WMP_Playlist.name
                                Try : .Image = My.Resources.WMP_Playlist_16 : Catch ex As Exception : End Try
                                .Tag = "FileID='KEINE'"
                            End With
                            tNode.Nodes.Add(Playlist_Node)
                        End If
                    End If
                Next
            End With
        End If

        ' The change check needs exactly one CurrentDatabase_*.wmdb directly in this folder; with
        ' none, several, or an unreadable date, no check is made and the sync always runs.
        Dim Thumbs_Dir As String = GB_Helper.Folders.Current_User.LocalAppData & "Microsoft\Media Player\"
        If System.IO.Directory.Exists(Thumbs_Dir) Then
            Dim WMP_Dirs() As String = System.IO.Directory.GetFiles(Thumbs_Dir, "CurrentDatabase_*.wmdb", System.IO.SearchOption.TopDirectoryOnly)
            If WMP_Dirs.Length = 1 Then
                Dim WMPDB_fi As New System.IO.FileInfo(WMP_Dirs(0))
                Dim WMPDB_last_write As Double = 0
                Try : WMPDB_last_write = WMPDB_fi.LastWriteTime.ToOADate() : Catch ex As Exception : End Try
                If WMPDB_last_write > 0 Then
                    Try
                        ' The dates are OLE Automation dates counted in days, so 0.0025 is 216
                        ' seconds. Example: a stored value of 45000.5000 and a file date of
                        ' 45000.5010 differ by 0.001, so the sync is skipped; a file date of
                        ' 45000.5100 differs by 0.01, so the new date is saved and the sync goes
                        ' on.
                        If Abs((WMPDB_last_write - CUsettings.WindowsMediaPlayer.DBDate)) >= 0.0025 Then
                            ' In the Else branch the jump to exit_wmp_sync bypasses all database
                            ' work; SQL_Fehler still has its default False there, so the timer is
                            ' enabled and the panel hidden as after a normal run.
                            CUsettings.WindowsMediaPlayer.DBDate = WMPDB_last_write
                            WP.Save_CU_Settings("", False)
                        Else
                            ' Nicht synchronisieren, da die WMP-Datenbank angeblich nicht geändert wurde
                            GoTo exit_wmp_sync
                        End If
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If

' This is the restart point, reached again after files found at alternative locations were added
' to the library. The scan then runs over the enlarged library with a fresh statement list and a
' fresh connection.
Sync_Do_Again:

        ' Statements are only collected during the scan and executed together after it. The first
        ' one empties tmp_WMP, so after the run tmp_WMP holds one row per existing audio file
        ' scanned in this pass.
        Dim SQL_ausgefuehrt As New ArrayList
        SQL_ausgefuehrt.Add("DELETE FROM tmp_WMP")

        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
        ' The default music path is only set when a database folder is known; it is built from
        ' that folder, a localized folder name and a trailing backslash.
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & GB_Helper.LangTxt(720) & "\"

        GB_Helper.GBFF.MakeDir(CUsettings.StandardMusikpfad)
        Dim oConn As New OleDb.OleDbConnection(WP_Module1.oConnConStr)
        Dim oComm As New OleDb.OleDbCommand
        oComm.Connection = oConn
        oConn.Open()
        Dim DataRead As OleDb.OleDbDataReader = Nothing
        Dim SQL_Fehler As Boolean = False
        Try

        'Im WMP in der Medienbibliothek prüfen, ob die Dateien verfügbar sind
        With WMPlayer
            Dim Nicht_gefundene_Dateien As New ArrayList
            ' WMP_Count ends as the last valid index (count minus one); with an empty library it
            ' is -1 and the loop body never runs.
            Dim WMP_Count As Integer = .mediaCollection.getAll.count - 1
            Try
                WMP_Count = .mediaCollection.getAll.count
            Catch ex As Exception
            End Try
            WMP_Count -= 1
            For n = 0 To WMP_Count
                ' Guards the index, since removals below move n back by one while WMP_Count keeps
                ' its starting value.
                If n >= 0 And n <= WMP_Count Then
                    If WMP_Count > 0 Then
                        Try
                            ' The scan fills the bar from 0 to 70, e.g. n = 35 with last index 70
                            ' gives 35; the WMP_Count > 0 guard avoids a division by zero for a
                            ' one-item library.
                            ProgressBar_WMPSync.Value = CInt((n / WMP_Count) * 70)
                        Catch ex As Exception
                        End Try
                    End If

                    Dim WMP_Item As WMPLib.IWMPMedia = Nothing
                    Try : WMP_Item = .mediaCollection.getAll.Item(n) : Catch ex As Exception : End Try
                    If Not IsNothing(WMP_Item) Then

                        ' Only items whose MediaType is audio are handled; every other media type
                        ' is skipped without any change.
                        If Trim(LCase(WMP_Item.getItemInfo("MediaType").ToString)) = "audio" Then 'audio
                            If Not IO.File.Exists(WMP_Item.sourceURL.ToString) Then
                                ' For a missing file, get_WPM_AlternativeDatei is tried first with
                                ' False, then with True. A path it returns is remembered for
                                ' re-adding after the scan, and the stale entry is removed.
                                ' Without an alternative, the entry is removed only when
                                ' NichtGefundeneEntfernen is set.
                                Dim AlternativeDatei As String = get_WPM_AlternativeDatei(WMP_Item, False)
                                If AlternativeDatei = "" Then AlternativeDatei = get_WPM_AlternativeDatei(WMP_Item, True)

                                Dim WMP_Item_lo = False
                                If AlternativeDatei <> "" Then
                                    Nicht_gefundene_Dateien.Add(AlternativeDatei)
                                    WMP_Item_lo = True
                                Else
                                    If CUsettings.WindowsMediaPlayer.NichtGefundeneEntfernen = True Then WMP_Item_lo = True
                                End If
                                If WMP_Item_lo = True Then
                                    Try : .mediaCollection.remove(WMP_Item, False) : Catch ex As Exception : End Try
                                    ' Removing an item shifts every later item down by one index;
                                    ' moving n back makes the next pass read the same index again,
                                    ' so the item that moved into it is not skipped.
                                    n -= 1
                                End If
                            End If
                            ' Checked again after the handling above: a removed entry still points
                            ' to a missing file, so it falls through to the Else branch.
                            If IO.File.Exists(WMP_Item.sourceURL.ToString) Then

                                Dim BPM As Single = 0
                                Dim ACA_Rating As Integer = 0
                                Dim WMP_Playcount As Integer = 0
                                Dim WMP_LastPlay As Double = 0
                                Dim Komponist As String = ""
                                Dim Dirigent As String = ""
                                Dim Album As String = ""
                                Dim Artist As String = ""
                                Dim Title As String = ""
                                Dim Genre As String = ""
                                Dim Track As Integer = 0
                                Dim Lyric As String = ""
                                Dim Jahr As Integer = 0
                                Dim ACA_LastWriteTime As Double = 0

                                Dim file_in_db As Boolean = False
                                Dim new_file As Boolean = False
                                ' An empty FileID means the file is unknown to the database. It
                                ' then gets "mf-" plus a lower-case GUID, and its row is later
                                ' inserted into Musik_Dateien as well as tmp_WMP.
                                Dim FileID As String = GB_Helper.DB.GetFileIDFromFilename(WMP_Item.sourceURL, False)
                                If FileID = "" Then
                                    FileID = "mf-" & LCase(System.Guid.NewGuid().ToString)
                                    new_file = True
                                Else
                                    new_file = False
                                    file_in_db = True

                                    ' For a known file the stored row is read so its values and
                                    ' RefreshDate can decide the sync direction below. The same
                                    ' command and connection are reused for later statements,
                                    ' which is why the reader is closed and the parameters cleared
                                    ' afterwards.
                                    oComm.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
                                    oComm.Parameters.Clear()
                                    oComm.Parameters.AddWithValue("@FileID", FileID)
                                    DataRead = oComm.ExecuteReader
                                    DataRead.Read()

                                    ACA_Rating = CInt(DataRead.GetValue(DataRead.GetOrdinal("Rating")))
                                    WMP_Playcount = CInt(DataRead.GetValue(DataRead.GetOrdinal("Playcount")))
                                    WMP_LastPlay = CDbl(DataRead.GetValue(DataRead.GetOrdinal("LastPlay")))
                                    Komponist = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Komponist")))
                                    Dirigent = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Dirigent")))
                                    Album = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Album")))
                                    Artist = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Artist")))
                                    Title = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Title")))
                                    Genre = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Genre")))
                                    Track = CInt(DataRead.GetValue(DataRead.GetOrdinal("Track")))
                                    Jahr = CInt(DataRead.GetValue(DataRead.GetOrdinal("Jahr")))
                                    ACA_LastWriteTime = CDbl(DataRead.GetValue(DataRead.GetOrdinal("RefreshDate")))
                                    Lyric = Restore_Sonderzeichen(DataRead.GetString(DataRead.GetOrdinal("Lyric")))
                                    BPM = CSng(DataRead.GetValue(DataRead.GetOrdinal("BPM")))

                                    DataRead.Close()
                                    oComm.Parameters.Clear()
                                End If

                                ' The file type is the text after the last dot, lower-cased, e.g.
                                ' "C:\Music\a.b\Song.MP3" gives "mp3"; a path without any dot
                                ' yields the whole path.
                                Dim asplit() As String = Split(WMP_Item.sourceURL, ".")
                                Dim Dateityp As String = LCase(Trim(asplit(UBound(asplit))))

                                Dim DisplayArtist As String = ""
                                Dim Title_str As String = ""
                                Dim AlbumTitle_str As String = ""
                                Dim TrackNumber_str As String = ""
                                Dim ReleaseDateYear_str As String = ""
                                Dim Genre_str As String = ""
                                Dim Lyrics_str As String = ""
                                Dim Composer_str As String = ""
                                Dim Conductor_str As String = ""

                                Try
                                    ' Each WMP attribute is read in its own Try, so one missing
                                    ' attribute leaves only that string empty. DisplayArtist falls
                                    ' back to Author when it is empty.
                                    DisplayArtist = Trim(WMP_Item.getItemInfo("DisplayArtist").ToString)
                                Catch ex As Exception
                                End Try
                                If DisplayArtist = "" Then
                                    Try
                                        DisplayArtist = Trim(WMP_Item.getItemInfo("Author").ToString)
                                    Catch ex As Exception
                                    End Try
                                End If
                                Try
                                    Title_str = Trim(WMP_Item.getItemInfo("Title").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    AlbumTitle_str = Trim(WMP_Item.getItemInfo("WM/AlbumTitle").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    TrackNumber_str = Trim(WMP_Item.getItemInfo("WM/TrackNumber").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    ReleaseDateYear_str = Trim(WMP_Item.getItemInfo("ReleaseDateYear").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    Genre_str = Trim(WMP_Item.getItemInfo("WM/Genre").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    Lyrics_str = Trim(WMP_Item.getItemInfo("WM/Lyrics").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    Composer_str = Trim(WMP_Item.getItemInfo("WM/Composer").ToString)
                                Catch ex As Exception
                                End Try
                                Try
                                    Conductor_str = Trim(WMP_Item.getItemInfo("WM/Conductor").ToString)
                                Catch ex As Exception
                                End Try

                                ' Track and year go unquoted into SQL, so they are reduced to a
                                ' whole number string: the digits kept by AllowedChars are passed
                                ' through Val and formatted. Empty or out-of-range values become
                                ' "0". Example: "07" gives 7; 1200 is out of range and gives "0".
                                ' Years are accepted from 1 to 2500.
                                If TrackNumber_str = "" Then
                                    TrackNumber_str = "0"
                                Else
                                    Try : TrackNumber_str = Format(Val(AllowedChars(TrackNumber_str, "0123456789")), "#####0") : Catch ex As Exception : End Try
                                    If Val(TrackNumber_str) <= 0 Or Val(TrackNumber_str) >= 1000 Then TrackNumber_str = "0"
                                End If

                                If ReleaseDateYear_str = "" Then
                                    ReleaseDateYear_str = "0"
                                Else
                                    Try : ReleaseDateYear_str = Format(Val(AllowedChars(ReleaseDateYear_str, "0123456789")), "#####0") : Catch ex As Exception : End Try
                                    If Val(ReleaseDateYear_str) <= 0 Or Val(ReleaseDateYear_str) > 2500 Then ReleaseDateYear_str = "0"
                                End If

                                ' The AGenie instance is created on the first scanned file and
                                ' kept for every later one; the same instance writes tags in the
                                ' database-to-WMP branch and reads duration, bitrate and ID3v2
                                ' data for the insert row.
                                If IsNothing(AGenie) Then
                                    AGenie = New AudioGenie2
                                    AGenie.DisablePopupKey("YOUR-AUDIOGENIE-KEY")
                                    With AGenie
                                        Dim ArtistAlbumAudio As String = ""
                                        ArtistAlbumAudio = CStr(CShort(.AUDIOAnalyzeFile("")))
                                        ArtistAlbumAudio = .AUDIOAlbum.ToString
                                    End With
                                End If

                                Dim SQL_Update As String = ""
                                If file_in_db = True Then
                                    Dim fi As New IO.FileInfo(WMP_Item.sourceURL)
                                    ' This compares the file's own last write time with the stored
                                    ' RefreshDate, both in days. Example: RefreshDate 45000.60
                                    ' against a file date of 45000.50 gives 0.10 > 0.0025, so
                                    ' database values are pushed out; the reverse order triggers
                                    ' the UPDATE branch. Within ±0.0025 neither runs, and
                                    ' SQL_Update stays empty.
                                    Dim WMP_FileDate As Double = fi.LastWriteTime.ToOADate()

                                    If (ACA_LastWriteTime - WMP_FileDate) > 0.0025 Then
                                        Try
                                            System.Console.WriteLine(("ACA->WMP: " & (ACA_LastWriteTime - WMP_FileDate).ToString))
                                        Catch ex As Exception
                                        End Try

                                        ' The local strings are replaced by the database values,
                                        ' so the WMP item, the file tags and the tmp_WMP row built
                                        ' below all carry the database data. The year is not among
                                        ' them, so ReleaseDateYear_str keeps the value read from
                                        ' WMP.
                                        DisplayArtist = Artist
                                        AlbumTitle_str = Album
                                        Title_str = Title
                                        TrackNumber_str = CStr(Track)
                                        Genre_str = Genre
                                        Lyrics_str = Lyric
                                        Composer_str = Komponist
                                        Conductor_str = Dirigent

                                        Try
                                            WMP_Item.setItemInfo("Author", DisplayArtist)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("Title", Title_str)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/AlbumTitle", AlbumTitle_str)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/TrackNumber", TrackNumber_str.ToString)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/Genre", Genre_str)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/Lyrics", Lyrics_str)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/Composer", Composer_str)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            WMP_Item.setItemInfo("WM/Conductor", Conductor_str)
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            WMP_Item.setItemInfo("UserPlayCount", WMP_Playcount.ToString)
                                        Catch ex As Exception
                                        End Try

                                        ' Archive ratings 0–11 are mapped in pairs to the WMP
                                        ' values 0, 1, 25, 50, 75 and 99; any value outside 0–11
                                        ' matches no Case and leaves UserRating unchanged.
                                        Select Case ACA_Rating
                                            Case 0, 1
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "0")
                                                Catch ex As Exception
                                                End Try
                                            Case 2, 3
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "1")
                                                Catch ex As Exception
                                                End Try
                                            Case 4, 5
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "25")
                                                Catch ex As Exception
                                                End Try
                                            Case 6, 7
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "50")
                                                Catch ex As Exception
                                                End Try
                                            Case 8, 9
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "75")
                                                Catch ex As Exception
                                                End Try
                                            Case 10, 11
                                                Try
                                                    WMP_Item.setItemInfo("UserRating", "99")
                                                Catch ex As Exception
                                                End Try
                                        End Select

                                        ' Only artist, album, title, track and genre are written
                                        ' into the file tags; lyrics, composer, conductor and play
                                        ' count go to the WMP item only.
                                        With AGenie
                                            .AUDIOAnalyzeFile(WMP_Item.sourceURL)
                                            .AUDIOArtist = DisplayArtist
                                            .AUDIOAlbum = AlbumTitle_str
                                            .AUDIOTitle = Title_str
                                            .AUDIOTrack = TrackNumber_str
                                            .AUDIOGenre = Genre_str
                                            .AUDIOSaveChanges()
                                        End With

                                    ElseIf (WMP_FileDate - ACA_LastWriteTime) > 0.0025 Then
                                        Dim asd As String = "WMP->ACA: "
                                        System.Console.WriteLine(asd & (WMP_FileDate - ACA_LastWriteTime).ToString)

                                        ' Artist, sort artist, title and album are always updated.
                                        ' Track and year are updated only when in range, and the
                                        ' other text fields only when non-empty, so empty WMP
                                        ' fields never blank stored values. Every part ends in ",
                                        ' ", and the RefreshDate clause closes the list without
                                        ' one.
                                        SQL_Update = "UPDATE Musik_Dateien SET Artist='" & Remove_Sonderzeichen(DisplayArtist, True, 255, False)
                                        SQL_Update &= "', SortArtist='" & Remove_Sonderzeichen(SortierIndex_fuer_Artist(DisplayArtist), True, 255, False)
                                        SQL_Update &= "', Title='" & Remove_Sonderzeichen(Title_str, True, 255, False) & "', "
                                        SQL_Update &= "Album='" & Remove_Sonderzeichen(AlbumTitle_str, True, 255, False) & "', "

                                        If Val(TrackNumber_str) > 0 And Val(TrackNumber_str) < 1000 Then SQL_Update &= "Track=" & TrackNumber_str & ", "
                                        If Val(ReleaseDateYear_str) > 0 And Val(ReleaseDateYear_str) < 2500 Then SQL_Update &= "Jahr=" & ReleaseDateYear_str & ", "
                                        If Genre_str <> "" Then SQL_Update &= "Genre='" & Remove_Sonderzeichen(Genre_str, True, 255, False) & "', "
                                        If Lyrics_str <> "" Then SQL_Update &= "Lyric='" & Remove_Sonderzeichen(Lyrics_str, True, 65500, False) & "', "
                                        If Composer_str <> "" Then SQL_Update &= "Komponist='" & Remove_Sonderzeichen(Composer_str, True, 255, False) & "', "
                                        If Conductor_str <> "" Then SQL_Update &= "Dirigent='" & Remove_Sonderzeichen(Conductor_str, True, 255, False) & "', "

                                        Try
                                            ' The play count is only ever raised and the last-play
                                            ' date only moved forward. The decimal comma is
                                            ' replaced by a dot because Format follows the current
                                            ' culture, e.g. 45000,75 becomes 45000.75.
                                            If Val(WMP_Item.getItemInfo("UserPlayCount")) > WMP_Playcount Then SQL_Update &= "PlayCount=" & Format(Val(WMP_Item.getItemInfo("UserPlayCount")), "###########0") & ", "
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            If CDate(WMP_Item.getItemInfo("UserLastPlayedTime")).ToOADate() > WMP_LastPlay Then SQL_Update &= "LastPlay=" & Replace(Format(CDate(WMP_Item.getItemInfo("UserLastPlayedTime")).ToOADate(), "#######0.############"), ",", ".") & ", "
                                        Catch ex As Exception
                                        End Try

                                        ' RefreshDate is set to the current time, and the row is
                                        ' matched by its quoted FileID.
                                        SQL_Update &= "RefreshDate=" & JetztOADate() & " WHERE FileID='" & FileID & "'"
                                    End If
                                End If

                                ' The values below are appended strictly in the order of this
                                ' column list, so a column added here must be added at the same
                                ' position among the values.
                                Dim SQL_insert As String = "(Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                                SQL_insert &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                                SQL_insert &= "'" & Remove_Sonderzeichen(WMP_Item.sourceURL, True, 255, False) & "', "
                                SQL_insert &= "'" & Replace(Dateityp, "'", "''") & "', "

                                SQL_insert &= Format(Val(WMP_Item.getItemInfo("FileSize")), "#################0") & ", "

                                Dim Duration As Double = 0
                                Dim Bitrate As Double = 0
                                Dim Comment As String = ""
                                Dim PictureInWMP As String = "0"
                                Dim Orchestra As String = ""

                                ' The file is analysed here for duration, bitrate and comment;
                                ' orchestra and the picture flag are only taken when an ID3v2 tag
                                ' exists, and otherwise stay empty and "0".
                                With AGenie
                                    .AUDIOAnalyzeFile(WMP_Item.sourceURL)
                                    Duration = .AUDIOGetDurationMillis
                                    Bitrate = .AUDIOGetBitrate()
                                    Comment = .AUDIOComment
                                    If .ID3V2Exists = True Then
                                        If .ID3V2GetPictures > 0 Then PictureInWMP = "1"
                                        Orchestra = .ID3V2Orchestra
                                    End If

                                    SQL_insert &= Format(Duration, "#################0") & ", "
                                    SQL_insert &= Format(Bitrate, "#################0") & ", "
                                End With

                                SQL_insert &= "'" & Remove_Sonderzeichen(AlbumTitle_str, True, 255, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(DisplayArtist, True, 255, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(SortierIndex_fuer_Artist(DisplayArtist), True, 255, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Title_str, True, 255, False) & "', "
                                SQL_insert &= TrackNumber_str & ", "
                                SQL_insert &= ReleaseDateYear_str & ", "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Comment, True, 65500, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Genre_str, True, 255, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Lyrics_str, True, 65500, False) & "', "

                                ' These three flags fill istFehlerhaft, WichtigeInfosFehlen and
                                ' InfosFehlen. Example: with artist and title present but no
                                ' album, they give 0, 0 and 1.
                                If Bitrate < 5 Or Duration < 100 Then SQL_insert &= "1, " Else SQL_insert &= "0, "
                                If DisplayArtist = "" Or Title_str = "" Then SQL_insert &= "1, " Else SQL_insert &= "0, "
                                If DisplayArtist = "" Or Title_str = "" Or AlbumTitle_str = "" Then SQL_insert &= "1, " Else SQL_insert &= "0, "

                                Dim WMP_Playcount_str As Integer = 0
                                Try : WMP_Playcount_str = CInt(Val(WMP_Item.getItemInfo("UserPlayCount"))) : Catch ex As Exception : End Try
                                SQL_insert &= Format(WMP_Playcount_str, "##############0") & ", "
                                ' A last-play date is only stored when the play count is above 0;
                                ' otherwise, or when the date cannot be read, 0 is written.
                                If WMP_Playcount_str > 0 Then
                                    Try
                                        SQL_insert &= Replace(Format(CDate(WMP_Item.getItemInfo("UserLastPlayedTime")).ToOADate(), "#######0.############"), ",", ".") & ", "
                                    Catch ex As Exception
                                        SQL_insert &= "0, "
                                    End Try

                                Else
                                    SQL_insert &= "0, "
                                End If

                                'Sterne lesen
                                Select Case Val(WMP_Item.getItemInfo("UserRating"))
                                    ' This reverses the mapping used when writing ratings, e.g.
                                    ' WMP 75 becomes 9. Any other value, including 0 and
                                    ' in-between values such as 30, becomes 0. Traced through: a
                                    ' stored 8 is written as 75 and read back as 9.
                                    Case 1 : SQL_insert &= "3, "
                                    Case 25 : SQL_insert &= "5, "
                                    Case 50 : SQL_insert &= "7, "
                                    Case 75 : SQL_insert &= "9, "
                                    Case 99 : SQL_insert &= "11, "
                                    Case Else : SQL_insert &= "0, "
                                End Select

                                Try
                                    ' AcquisitionTime is used for both AddDate and RefreshDate;
                                    ' when it cannot be read, the current time is written instead.
                                    SQL_insert &= Format(GB_Helper.GBFunc.DateToSerial(CDate(WMP_Item.getItemInfo("AcquisitionTime"))), "######0") & ", "
                                Catch ex As Exception
                                    SQL_insert &= GB_Helper.GBFunc.JetztOADate() & ", "
                                End Try
                                Try
                                    SQL_insert &= Format(GB_Helper.GBFunc.DateToSerial(CDate(WMP_Item.getItemInfo("AcquisitionTime"))), "######0") & ", "
                                Catch ex As Exception
                                    SQL_insert &= GB_Helper.GBFunc.JetztOADate() & ", "
                                End Try
                                ' The literal 7000 fills LyTmr1. The following 0 or 1 fills
                                ' LyTmr2, depending on whether any lyrics text exists.
                                SQL_insert &= "7000, "

                                If Trim(Lyrics_str) = "" Then
                                    SQL_insert &= "0, "
                                Else
                                    SQL_insert &= "1, "
                                End If

                                'BPM
                                SQL_insert &= "4, " & Replace(Format(BPM, "########0.##"), ",", ".") & ", "
                                ' It is preceded by the literal 4 for Quelle and by BPM with a dot
                                ' as decimal separator. BPM is 0 for new files and the stored
                                ' value for known ones, since it is never read from WMP.
                                SQL_insert &= "'" & FileID & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Composer_str, True, 255, False) & "', "
                                SQL_insert &= "'" & Remove_Sonderzeichen(Conductor_str, True, 255, False) & "', "
                                ' After Orchestra comes PictureInWMP for CBV, and a literal 0 for
                                ' Farbe closes the value list.
                                SQL_insert &= "'" & Remove_Sonderzeichen(Orchestra, True, 255, False) & "', " & PictureInWMP & ", 0)"

                                ' Every existing audio file gets a tmp_WMP row; only new files are
                                ' also inserted into Musik_Dateien. Any update is queued after the
                                ' inserts.
                                SQL_ausgefuehrt.Add("INSERT INTO tmp_WMP " & SQL_insert)
                                If new_file = True Then SQL_ausgefuehrt.Add("INSERT INTO Musik_Dateien " & SQL_insert)

                                If SQL_Update <> "" Then SQL_ausgefuehrt.Add(SQL_Update)

                                ' UI messages are pumped whenever the statement count is a
                                ' multiple of 5, e.g. 5 or 10. When the cancel button is found
                                ' disabled, the scan ends, but the statements gathered so far are
                                ' still executed.
                                If (SQL_ausgefuehrt.Count / 5) = (SQL_ausgefuehrt.Count \ 5) Then My.Application.DoEvents()
                                If btn_SyncAbbrechen.Enabled = False Then Exit For
                            Else
                                ' The file is still missing after any alternative search; its
                                ' entry is removed only when NichtGefundeneEntfernen is set.
                                If CUsettings.WindowsMediaPlayer.NichtGefundeneEntfernen = True Then
                                    Try : WMPlayer.mediaCollection.remove(WMP_Item, False) : Catch ex As Exception : End Try
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            My.Application.DoEvents()

            Dim Anz_WMP_Items As Integer = 0
            For i = 0 To Nicht_gefundene_Dateien.Count - 1
                ' Re-adding files fills the bar from 70 to 90, e.g. i = 5 of 10 gives 80. Only
                ' paths that exist are added and counted, and messages are pumped on every tenth
                ' index.
                ProgressBar_WMPSync.Value = CInt((i / Nicht_gefundene_Dateien.Count) * 20 + 70)
                If System.IO.File.Exists(CStr(Nicht_gefundene_Dateien(i))) Then
                    Try : WMPlayer.mediaCollection.add(CStr(Nicht_gefundene_Dateien(i))) : Catch ex As Exception : End Try
                    Anz_WMP_Items += 1
                End If
                If (i / 10) = (i \ 10) Then My.Application.DoEvents()
            Next
            My.Application.DoEvents()

            ' When anything was added, the statements of this pass are never executed: the
            ' connection is closed and the whole scan restarts on the enlarged library. Leaving
            ' the Try by GoTo still runs its Finally block.
            If Anz_WMP_Items > 0 Then
                oConn.Close() : oConn.Dispose()
                GoTo Sync_Do_Again
            End If
        End With
        My.Application.DoEvents()

        For n = 0 To SQL_ausgefuehrt.Count - 1
            ' Statements run in the order they were collected, filling the bar from 90 to 100. A
            ' failing statement only sets SQL_Fehler, and the remaining ones still run.
            ProgressBar_WMPSync.Value = CInt((n / SQL_ausgefuehrt.Count) * 10 + 90)
            oComm.CommandText = CStr(SQL_ausgefuehrt(n)) : Try : oComm.ExecuteNonQuery() : Catch ex As Exception : SQL_Fehler = True : End Try
        Next
        Finally
            ' This runs on every exit from the Try. It closes a reader left open by an exception
            ' between ExecuteReader and Close, then disposes the command and the connection.
            If Not IsNothing(DataRead) Then DataRead.Close()
            oComm.Dispose()
            oConn.Close() : oConn.Dispose()
        End Try

        ' The library date is read again after this run's own changes to WMP and stored, so the
        ' next start's check only reacts to later changes. After a failed statement 0 is stored;
        ' any real file date then differs by at least 0.0025, so the next start syncs again.
        If IO.Directory.Exists(Thumbs_Dir) Then
            Dim WMP_Dirs() As String = System.IO.Directory.GetFiles(Thumbs_Dir, "CurrentDatabase_*.wmdb", System.IO.SearchOption.TopDirectoryOnly)
            If WMP_Dirs.Length = 1 Then
                Dim WMPDB_fi As New System.IO.FileInfo(WMP_Dirs(0))
                Dim WMPDB_last_write As Double = WMPDB_fi.LastWriteTime.ToOADate()
                If SQL_Fehler = True Then WMPDB_last_write = 0
                CUsettings.WindowsMediaPlayer.DBDate = WMPDB_last_write
                WP.Save_CU_Settings("", False)
            End If
        End If
exit_wmp_sync:
        ' After a failed statement the timer must not stamp the library date again.
        If SQL_Fehler = False Then frmMain.tmr_UpdateWMPDBdate.Enabled = True
        Panel_WMPSync.Visible = False
    End Sub

End Class
