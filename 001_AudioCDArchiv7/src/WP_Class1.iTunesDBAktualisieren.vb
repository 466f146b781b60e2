' Applies the changes queued in iTunesData to the iTunes library through the iTunesLib COM
' objects, then reads the library again. The work runs only when iTunesData.NeedUpdate is set, in
' this order: deleting tracks, adding tracks to playlists, removing them from playlists, then
' writing each changed song's tags back. Tracks are matched by TrackDatabaseID against
' ACA_iTunes_Mediathek.Tracks, and playlists are matched by playlistID against
' ACA_iTunes_Source.Playlists. The queues are emptied and NeedUpdate cleared even when nothing was
' applied, and then Read_iTunesDB reloads the library.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports Microsoft.WindowsAPICodePack.Shell.Interop
Imports System.Runtime.InteropServices




Partial Public Class WP_Class1
	
  Sub iTunesDB_aktualisieren_und_speichern()
        If iTunesData.NeedUpdate Then
            Dim fehler As Boolean

            '--- Delete
            If (iTunesData.Arr_DELETE_TrackDatabaseID.Count > 0) Then
                Dim i As Integer
                ' Each queued ID scans the whole library until its first match, so an ID that is
                ' not found is skipped without error. Val returns 0 for text that does not start
                ' with a number.
                For i = 0 To CInt(iTunesData.Arr_DELETE_TrackDatabaseID.Count - 1)
                    For Each TracksA As iTunesLib.IITTrack In ACA_iTunes_Mediathek.Tracks
                        If TracksA.TrackDatabaseID = Val(iTunesData.Arr_DELETE_TrackDatabaseID.Item(i).ToString) Then
                            TracksA.Delete()
                            Exit For
                        End If
                    Next
                Next
            End If



            '--- Playlist: Add
            fehler = False
            If (iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID.Count > 0) Then

                Dim ArrPL() As String
                Dim i As Integer
                Dim PlaylistID As Integer
                Dim TrackDatenbankID As Integer

                For i = 0 To iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID.Count - 1
                    ' Entries have the form "playlistID|trackID", so "12|345" gives playlist 12
                    ' and track 345. ArrPL(1) is read without a check, so every entry must contain
                    ' a pipe.
                    ArrPL = Split(iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID(i), "|")
                    PlaylistID = CInt(Val(ArrPL(0).ToString))
                    TrackDatenbankID = CInt(Val(ArrPL(1).ToString))

                    'Sammlung
                    For Each MediaPlayList As iTunesLib.IITPlaylist In ACA_iTunes_Source.Playlists
                        If MediaPlayList.playlistID = PlaylistID Then

                            ' The track is looked up in the whole library rather than in the
                            ' playlist, because it is not yet a member of it.
                            For Each MediaTrack As iTunesLib.IITTrack In ACA_iTunes_Mediathek.Tracks
                                If MediaTrack.TrackDatabaseID = TrackDatenbankID Then
                                    MediaPlayList.addTrack(MediaTrack)
                                    Exit For
                                End If
                            Next
                            ' Only the first playlist with a matching ID receives the track.
                            Exit For
                        End If
                    Next
                Next
            End If

            '--- Playlist: RemoveFromPlaylist_PlaylistIDpipeTrackID
            If (iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID.Count > 0) Then

                Dim ArrPL() As String
                Dim i As Integer

                For i = 0 To iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID.Count - 1
                    ArrPL = Split(iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID.Item(i), "|")

                    For Each MediaPlayList As iTunesLib.IITPlaylist In ACA_iTunes_Source.Playlists
                        If MediaPlayList.playlistID = Val(ArrPL(0)) Then

                            ' Unlike the add step, this searches the playlist's own track
                            ' collection, so a track that is not in the playlist is simply
                            ' skipped.
                            For Each MediaTrack As iTunesLib.IITTrack In MediaPlayList.Tracks
                                If MediaTrack.TrackDatabaseID = Val(ArrPL(1)) Then

                                    ' The entry is removed through the track found in this
                                    ' playlist, so only that entry leaves the playlist.
                                    MediaTrack.Delete()

                                    Exit For
                                End If
                            Next
                            Exit For
                        End If
                    Next
                Next
            End If


            '--- Update
            For i As Integer = 0 To UBound(iTunesData.Song)

                ' fehler is reset before the add step, and only the catch below sets it, so after
                ' one failure every remaining song is skipped.
                If iTunesData.Song(i).NeedUpdate And fehler = False Then
                    Try
                        For Each Tracks As iTunesLib.IITTrack In ACA_iTunes_Mediathek.Tracks

                            ' Tracks whose name is "*" are never overwritten.
                            If Tracks.TrackDatabaseID = iTunesData.Song(i).TrackDatabaseID And Tracks.Name <> "*" Then
                                ' Each property is set in its own Try, so a value the track
                                ' rejects loses only that one field while the other fields are
                                ' still written.
                                Try : Tracks.Album = (iTunesData.Song(i).Album) : Catch Ex As Exception : End Try
                                Try : Tracks.Artist = (iTunesData.Song(i).Artist) : Catch Ex As Exception : End Try
                                Try : Tracks.BPM = (iTunesData.Song(i).BPM) : Catch Ex As Exception : End Try
                                Try : Tracks.Comment = (iTunesData.Song(i).Comment) : Catch Ex As Exception : End Try
                                Try : Tracks.Composer = (iTunesData.Song(i).Composer) : Catch Ex As Exception : End Try
                                Try : Tracks.DiscCount = (iTunesData.Song(i).DiscCount) : Catch Ex As Exception : End Try
                                Try : Tracks.DiscNumber = (iTunesData.Song(i).DiscNumber) : Catch Ex As Exception : End Try
                                Try : Tracks.Genre = (iTunesData.Song(i).Genre) : Catch Ex As Exception : End Try
                                Try : Tracks.Name = (iTunesData.Song(i).Name) : Catch Ex As Exception : End Try
                                Try : Tracks.PlayedCount = (iTunesData.Song(i).PlayedCount) : Catch Ex As Exception : End Try
                                ' PlayedDate_Serial is stored as an OLE Automation date number and
                                ' is turned into a Date here.
                                Try : Tracks.PlayedDate = Date.FromOADate(iTunesData.Song(i).PlayedDate_Serial) : Catch Ex As Exception : End Try
                                Try : Tracks.Rating = (iTunesData.Song(i).Rating) : Catch Ex As Exception : End Try
                                Try : Tracks.Start = (iTunesData.Song(i).Start) : Catch Ex As Exception : End Try
                                Try : Tracks.TrackCount = (iTunesData.Song(i).TrackCount) : Catch Ex As Exception : End Try
                                Try : Tracks.TrackNumber = (iTunesData.Song(i).TrackNumber) : Catch Ex As Exception : End Try
                                Try : Tracks.Year = (iTunesData.Song(i).Year) : Catch Ex As Exception : End Try
                                ' Location exists only on file or CD tracks, so for other kinds of
                                ' track the cast throws and the inner Try swallows it.
                                Try : CType(Tracks, iTunesLib.IITFileOrCDTrack).Location = iTunesData.Song(i).Filename : Catch Ex As Exception : End Try

                                Exit For
                            End If

                        Next
                    Catch ex As Exception
                        fehler = True
                        Exit For
                    End Try
                End If
            Next

        End If

        ' The delete, add and remove lists are reset here, before the library is read again.
        iTunesData.Arr_DELETE_TrackDatabaseID = New ArrayList
        ' New empty lists replace the old ones, so entries are never applied twice, even when a
        ' step above stopped early.
        iTunesData.Arr_AddToPlaylist_ListIDpipeTrackID = New ArrayList
        iTunesData.Arr_REMOVEfromPlaylist_PlaylistIDpipeTrackDatabaseID = New ArrayList
        iTunesData.NeedUpdate = False
        '--- iTunes-Mediathek komplett neu einlesen ---
        Read_iTunesDB()
    End Sub
End Class
