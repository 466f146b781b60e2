' Copies the iTunes library into the in-memory iTunesData structure through the iTunes COM
' interface. It first reads the audio file tracks of ACA_iTunes_Mediathek into iTunesData.Song,
' then the user playlists of ACA_iTunes_Source into iTunesData.Playlist. The playlist pass must
' run after the song pass, because it finds songs by TrackDatabaseID and appends each playlist
' membership to their Playists strings. isVordefiniertePlaylist filters out built-in playlists by
' name so only user-made lists are read. If reading a playlist's tracks fails, iTunes is closed,
' the library is released and avail_iTunes is cleared.
Imports System.Management
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports iTunesLib

Imports GB_Helper
Imports Sony.GRUEN.Media.Hardware

Partial Public Class WP_Class1

    ''' <summary>
    ''' Rebuilds iTunesData from scratch on each call. Each property read sits in its own empty Try,
    ''' so a COM error on one field leaves only that field unset instead of dropping the track. The
    ''' outer Try swallows any other exception, leaving the data filled as far as the reading got.
    ''' </summary>
    Private Sub Read_iTunesDB()
        Dim Tr As Integer, BeendeTrackListe As Boolean
        Try
            ' Sized to the full track count as an upper bound; skipped tracks leave unused slots
            ' that are trimmed after the loop.
            ReDim iTunesData.Song(ACA_iTunes_Mediathek.Tracks.Count - 1)
            ' Clears the pending change lists, so any delete, remove or add entries queued before
            ' this read are discarded.
            iTunesData.Arr_DELETE_TrackDatabaseID = New ArrayList
            iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID = New ArrayList
            iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID = New ArrayList
            iTunesData.NeedUpdate = False
            ' Tr is the next free slot in Song and, after the loop, the number of songs kept.
            Tr = 0
            For Each iITTrack As IITTrack In ACA_iTunes_Mediathek.Tracks
                ' Only file tracks are read; the casts to IITFileOrCDTrack below depend on this
                ' filter.
                If iITTrack.Kind = ITTrackKind.ITTrackKindFile Then
                    Dim strLOCATION As String = ""
                    ' If Location cannot be read, strLOCATION stays empty.
                    Try
                        strLOCATION = CType(iITTrack, IITFileOrCDTrack).Location
                    Catch ex As Exception
                    End Try
                    ' This is parsed as (VideoKind = ITVideoKindNone) = True, so only tracks
                    ' without a video kind pass.
                    If CType(iITTrack, IITFileOrCDTrack).VideoKind = ITVideoKind.ITVideoKindNone = True Then
                        ' Takes the text after the last dot, lower-cased: "C:\Music\Song.MP3"
                        ' gives "mp3". Splitting an empty location yields one empty element, so a
                        ' track without a location reaches Case "" and is kept. A path with no dot
                        ' yields the whole path and is skipped.
                        Select Case LCase(Split(strLOCATION, ".")(UBound(Split(strLOCATION, "."))))
                            Case "m4a", "mp4", "aac", "wav", "mp3"
                            Case ""
                            Case Else
                                ' höbmachnix
                                Continue For
                        End Select
                        Dim Duration As Integer = 0
                        Try
                            Duration = iITTrack.Duration
                        Catch ex As Exception
                        End Try
                        ' Duration is in whole seconds. Tracks of 0 or 1 second, or whose duration
                        ' could not be read, are skipped and take no slot.
                        If Duration > 1 Then
                            With iTunesData.Song(Tr)
                                .Album = ""
                                Try
                                    .Album = iITTrack.Album
                                Catch ex As Exception
                                End Try
                                .Artist = ""
                                Try
                                    .Artist = iITTrack.Artist
                                Catch ex As Exception
                                End Try
                                Try
                                    .BitRate = iITTrack.BitRate
                                Catch ex As Exception
                                End Try
                                Try
                                    .BPM = iITTrack.BPM
                                Catch ex As Exception
                                End Try
                                .Comment = ""
                                Try
                                    .Comment = iITTrack.Comment
                                Catch ex As Exception
                                End Try
                                .Composer = ""
                                Try
                                    .Composer = iITTrack.Composer
                                Catch ex As Exception
                                End Try
                                Try
                                    ' Dates are stored as OLE Automation serial numbers (Double).
                                    .DateAdded_Serial = iITTrack.DateAdded.ToOADate
                                Catch ex As Exception
                                End Try
                                Try
                                    .DiscCount = iITTrack.DiscCount
                                Catch ex As Exception
                                End Try
                                Try
                                    .DiscNumber = iITTrack.DiscNumber
                                Catch ex As Exception
                                End Try
                                Try
                                    ' Stored in milliseconds: a 215-second track becomes 215000.
                                    .Duration = iITTrack.Duration * 1000
                                Catch ex As Exception
                                End Try
                                .Genre = ""
                                Try
                                    .Genre = iITTrack.Genre
                                Catch ex As Exception
                                End Try
                                Try
                                    .ModificationDate_Serial = iITTrack.ModificationDate.ToOADate
                                Catch ex As Exception
                                End Try
                                Try
                                    .Name = iITTrack.Name
                                Catch ex As Exception
                                End Try
                                Try
                                    .PlayedCount = iITTrack.PlayedCount
                                Catch ex As Exception
                                End Try
                                Try
                                    .PlayedDate_Serial = iITTrack.PlayedDate.ToOADate
                                Catch ex As Exception
                                End Try
                                Try
                                    .PlayOrderIndex = iITTrack.PlayOrderIndex
                                Catch ex As Exception
                                End Try
                                Try
                                    .Rating = iITTrack.Rating
                                Catch ex As Exception
                                End Try
                                Try
                                    .SampleRate = iITTrack.SampleRate
                                Catch ex As Exception
                                End Try
                                Try
                                    .Size = iITTrack.Size
                                Catch ex As Exception
                                End Try
                                Try
                                    .sourceID = iITTrack.sourceID
                                Catch ex As Exception
                                End Try
                                Try
                                    .Start = iITTrack.Start
                                Catch ex As Exception
                                End Try
                                Try
                                    .Time = iITTrack.Time
                                Catch ex As Exception
                                End Try
                                Try
                                    .TrackCount = iITTrack.TrackCount
                                Catch ex As Exception
                                End Try
                                Try
                                    .TrackDatabaseID = iITTrack.TrackDatabaseID
                                Catch ex As Exception
                                End Try
                                Try
                                    .trackID = iITTrack.trackID
                                Catch ex As Exception
                                End Try
                                Try
                                    .TrackNumber = iITTrack.TrackNumber
                                Catch ex As Exception
                                End Try
                                Try
                                    .Year = iITTrack.Year
                                Catch ex As Exception
                                End Try
                                ' Playists starts empty here and is filled by the playlist pass
                                ' below.
                                .Playists = ""
                                Try
                                    .Filename = strLOCATION
                                Catch ex As Exception
                                End Try
                                .NeedUpdate = False
                                ' Tr advances only here, so only kept tracks consume a slot.
                                Tr += 1
                            End With
                        End If
                    End If

                End If
            Next
            ' Trims the unused tail. If no track was kept, Tr - 1 is -1 and Song becomes an empty
            ' array. An empty library already gives UBound -1, so nothing changes.
            If Tr - 1 < UBound(iTunesData.Song) Then
                ReDim Preserve iTunesData.Song(Tr - 1)
            End If

            ' Tr is reused here as the index of the next playlist.
            Tr = 0
            BeendeTrackListe = False
            ' Starts from an empty array so the ReDim Preserve below can grow it one element per
            ' accepted playlist.
            ReDim iTunesData.Playlist(-1)
            For Each iITPlayList As IITPlaylist In ACA_iTunes_Source.Playlists
                ' Keeps only user playlists whose name is non-empty, differs from
                ' ACA_iTunes_Mediathek's name and is not built-in. And evaluates all its operands,
                ' so isVordefiniertePlaylist runs even for other kinds; only the empty-name test
                ' is short-circuited.
                If iITPlayList.Kind = ITPlaylistKind.ITPlaylistKindUser And (Not iITPlayList.Name = ACA_iTunes_Mediathek.Name) And Not isVordefiniertePlaylist(iITPlayList.Name) AndAlso Not iITPlayList.Name = "" Then
                    ReDim Preserve iTunesData.Playlist(Tr)
                    ' The list must exist before the track loop below adds to it.
                    iTunesData.Playlist(Tr).TracksUndPlayorder = New ArrayList
                    With iTunesData.Playlist(Tr)
                        Try
                            .Name = iITPlayList.Name
                        Catch ex As Exception
                        End Try
                        Try
                            .Duration = iITPlayList.Duration
                        Catch ex As Exception
                        End Try
                        Try
                            .playlistID = iITPlayList.playlistID
                        Catch ex As Exception
                        End Try
                        Try
                            .Size = iITPlayList.Size
                        Catch ex As Exception
                        End Try
                        Try
                            .sourceID = iITPlayList.sourceID
                        Catch ex As Exception
                        End Try
                        Try
                            .Time = iITPlayList.Time
                        Catch ex As Exception
                        End Try
                        Try
                            .TrackDatabaseID = iITPlayList.TrackDatabaseID
                        Catch ex As Exception
                        End Try
                        Try
                            .trackID = iITPlayList.trackID
                        Catch ex As Exception
                        End Try
                        .NeedUpdate = False
                        For Each iITTrack As IITTrack In iITPlayList.Tracks
                            Try
                                ' Each entry is "TrackDatabaseID|PlayOrderIndex". The format
                                ' string prints the integer without group separators and at least
                                ' one digit, for example "1234|5".
                                iTunesData.Playlist(Tr).TracksUndPlayorder.Add(Format(iITTrack.TrackDatabaseID, "#####################0") & "|" & Format(iITTrack.PlayOrderIndex, "#####################0"))
                                ' Linear search over all songs for every playlist entry, so the
                                ' cost grows with playlist entries times songs. There is no exit
                                ' after a match, so every song with that TrackDatabaseID is
                                ' tagged. With an empty Song array, UBound is -1 and nothing is
                                ' scanned.
                                For t1 As Integer = 0 To UBound(iTunesData.Song)
                                    If iITTrack.TrackDatabaseID = iTunesData.Song(t1).TrackDatabaseID Then
                                        ' Playists holds one "playlistID|PlayOrderIndex" pair per
                                        ' membership, separated by "¦". A song at position 3 in
                                        ' playlist 42 and position 1 in playlist 57 ends up as
                                        ' "42|3¦57|1".
                                        If iTunesData.Song(t1).Playists = "" Then
                                            iTunesData.Song(t1).Playists = Format(iITPlayList.playlistID, "#####################0") & "|" & Format(iITTrack.PlayOrderIndex, "#####################0")
                                        Else
                                            iTunesData.Song(t1).Playists &= "¦" & Format(iITPlayList.playlistID, "#####################0") & "|" & Format(iITTrack.PlayOrderIndex, "#####################0")
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                                ' A failure ends only this playlist's track loop. The playlist
                                ' keeps the entries added so far, and later playlists are still
                                ' read.
                                BeendeTrackListe = True
                                Exit For
                            End Try
                        Next
                    End With
                    Tr += 1
                End If
            Next
            ' iTunes is shut down only after all playlists have been walked, so everything already
            ' read stays in iTunesData.
            If BeendeTrackListe = True Then
                Programm_Schliessen("iTunes.exe")
                WP.Release_iTunesLib()
                avail_iTunes = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for the names of built-in playlists so Read_iTunesDB skips them. The comparison
    ''' ignores case and leading or trailing spaces.
    ''' </summary>
    Private Function isVordefiniertePlaylist(ByVal PLName As String) As Boolean
        isVordefiniertePlaylist = False
        Select Case Trim(LCase(PLName))
            ' A fixed set of German labels. "itunes" & ChrW(160) & "u" matches the variant written
            ' with a no-break space instead of a normal space.
            Case "filme", "fernsehsendungen", "podcasts", "hörbücher", "genius", "programme", "radio", "itunes dj", "klingeltöne", "itunes u", "bücher", "einkäufe", "musik", "sprachmemos", "tv", "ping", "itunes" & ChrW(160) & "u"
                isVordefiniertePlaylist = True
            Case Else
                ' Any name starting with "gekauft mit " also counts as built-in. Left returns the
                ' whole string when it is shorter than 12 characters, so short names simply fail
                ' this test.
                If Left(Trim(LCase(PLName)), 12) = "gekauft mit " Then
                    isVordefiniertePlaylist = True
                Else
                    isVordefiniertePlaylist = False
                End If
        End Select
    End Function

End Class
