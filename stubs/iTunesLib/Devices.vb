' Stand-in for the iPods iTunes shows as sources of their own (ITSourceKindIPod): every iPod the SharePodLib
' stand-in sees connected (a folder under <devices>/iPod/) is a source named like its master playlist, with
' its music in the playlist "Music". AddFile copies a file onto the iPod (iPod_Control/Music/F00), where the
' iPod's database takes it up; deleting a track deletes its file there.
Namespace iTunesLib

    Friend NotInheritable Class iPodSource
        Implements IITSource

        Private ReadOnly mName As String
        Private ReadOnly mMusic As PlaylistData

        Friend Sub New(ByVal pod As SharePodLib.IPod)
            mName = pod.Playlists.First(Function(p) p.IsMaster).Name
            mMusic = New PlaylistData With {.Id = 1, .Name = "Music",
                                            .Device = IO.Path.Combine(DevicesRoot(), "iPod", pod.FileSystem.Name)}
            For Each t As SharePodLib.Parsers.iTunesDB.Track In pod.Tracks
                mMusic.Items.Add(New TrackData With {.Id = CInt(t.Id), .Location = t.FilePath, .Name = t.Title, .Artist = t.Artist,
                    .Album = t.Album, .Comment = t.Comment, .Composer = t.Composer, .Genre = t.Genre, .TrackNumber = t.TrackNumber,
                    .Year = t.Year, .PlayedCount = t.PlayCount, .Rating = t.Rating.StarRating * 20, .BitRate = t.Bitrate,
                    .Duration = CInt(Math.Round(t.Length.MilliSeconds / 1000)), .Size = CInt(Math.Min(t.FileSize.ByteCount, Integer.MaxValue)),
                    .PlayedDate = t.DateLastPlayed.DateTime, .DateAdded = t.DateAdded.DateTime, .ModificationDate = t.DateLastModified.DateTime})
            Next
        End Sub

        ''' <summary>Root of the device folders, as the SharePodLib stand-in finds it.</summary>
        Private Shared Function DevicesRoot() As String
            Dim r As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
            If String.IsNullOrEmpty(r) Then r = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "AudioCDArchiv7-devices")
            Return r
        End Function

        ''' <summary>The iPods connected now.</summary>
        Friend Shared Function Alle() As List(Of IITSource)
            Dim l As New List(Of IITSource)
            Try
                For Each p As SharePodLib.IPod In SharePodLib.IPod.GetAllConnectedIPods(SharePodLib.IPodLoadAction.All)
                    l.Add(New iPodSource(p))
                Next
            Catch ex As Exception
            End Try
            Return l
        End Function

        Public ReadOnly Property Name As String Implements IITSource.Name
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Kind As ITSourceKind Implements IITSource.Kind
            Get
                Return ITSourceKind.ITSourceKindIPod
            End Get
        End Property

        Public ReadOnly Property Playlists As IITPlaylistCollection Implements IITSource.Playlists
            Get
                ' Only the music playlist is offered. The iPod's other playlists, which iTunes
                ' lists under the device's source, do not appear here.
                Return New PlaylistCollection(New List(Of IITPlaylist) From {New iPodMusicPlaylist(mMusic)})
            End Get
        End Property
    End Class

    ''' <summary>The iPod's music: the library playlist of its source.</summary>
    Friend NotInheritable Class iPodMusicPlaylist
        Implements IITPlaylist

        Private ReadOnly mData As PlaylistData

        Friend Sub New(ByVal data As PlaylistData)
            mData = data
        End Sub

        Public Property Name As String Implements IITPlaylist.Name
            Get
                Return mData.Name
            End Get
            Set(ByVal value As String)
                Throw New InvalidOperationException("The library playlist cannot be renamed.")
            End Set
        End Property

        Public ReadOnly Property Kind As ITPlaylistKind Implements IITPlaylist.Kind
            Get
                Return ITPlaylistKind.ITPlaylistKindLibrary
            End Get
        End Property

        Public ReadOnly Property Tracks As IITTrackCollection Implements IITPlaylist.Tracks
            Get
                Return New TrackCollection(mData.Items.Select(Function(t, i) CType(New TrackObject(t, mData, i + 1), IITTrack)).ToList())
            End Get
        End Property

        Public ReadOnly Property Duration As Integer Implements IITPlaylist.Duration
            Get
                Return mData.Items.Sum(Function(t) t.Duration)
            End Get
        End Property

        Public ReadOnly Property Size As Double Implements IITPlaylist.Size
            Get
                Return mData.Items.Sum(Function(t) CDbl(t.Size))
            End Get
        End Property

        Public ReadOnly Property Time As String Implements IITPlaylist.Time
            Get
                Return iTunesLibrary.TimeText(Duration)
            End Get
        End Property

        Public ReadOnly Property sourceID As Integer Implements IITPlaylist.sourceID
            Get
                Return 2
            End Get
        End Property

        Public ReadOnly Property playlistID As Integer Implements IITPlaylist.playlistID
            Get
                Return mData.Id
            End Get
        End Property

        Public ReadOnly Property trackID As Integer Implements IITPlaylist.trackID
            Get
                Return 0
            End Get
        End Property

        Public ReadOnly Property TrackDatabaseID As Integer Implements IITPlaylist.TrackDatabaseID
            Get
                Return 0
            End Get
        End Property

        Public Sub Delete() Implements IITPlaylist.Delete
            Throw New InvalidOperationException("The library playlist cannot be deleted.")
        End Sub

        Public Function addTrack(ByVal iTrackToAdd As Object) As IITTrack Implements IITPlaylist.addTrack
            Dim t As TrackObject = TryCast(iTrackToAdd, TrackObject)
            If t Is Nothing Then Throw New ArgumentException("Not a track.")
            Return AddFile(t.Data.Location).Tracks(1)
        End Function

        ''' <summary>
        ''' Copies the file onto the iPod (its write time kept) and reads its tags. A title the iPod has
        ''' already (same artist and name, length within 2 s) is not copied again; it is the result.
        ''' </summary>
        Public Function AddFile(ByVal filePath As String) As IITOperationStatus Implements IITPlaylist.AddFile
            Dim d As New TrackData With {.Location = filePath}
            iTunesLibrary.ReadTags(d)
            Dim Da As TrackData = mData.Items.FirstOrDefault(Function(t) t.Artist = d.Artist AndAlso t.Name = d.Name AndAlso Math.Abs(t.Duration - d.Duration) < 2)
            If Da Is Nothing Then
                Da = d
                ' Every copy lands in F00 under an eight-character random name, whereas iTunes
                ' spreads an iPod's files over several numbered F folders.
                Da.Location = IO.Path.Combine(mData.Device, "iPod_Control", "Music", "F00", Guid.NewGuid.ToString("N").Substring(0, 8).ToUpperInvariant() & IO.Path.GetExtension(filePath))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Da.Location))
                IO.File.Copy(filePath, Da.Location)
                IO.File.SetLastWriteTime(Da.Location, IO.File.GetLastWriteTime(filePath))
                Da.DateAdded = Date.Now
                Da.ModificationDate = IO.File.GetLastWriteTime(Da.Location)
                ' The iPod's database takes the file up and gives it its id.
                For Each p As SharePodLib.IPod In SharePodLib.IPod.GetAllConnectedIPods(SharePodLib.IPodLoadAction.All)
                    Dim t As SharePodLib.Parsers.iTunesDB.Track = p.Tracks.FirstOrDefault(Function(x) x.FilePath = Da.Location)
                    If t IsNot Nothing Then Da.Id = CInt(t.Id)
                Next
                mData.Items.Add(Da)
            End If
            Return New OperationStatus(New TrackCollection(New List(Of IITTrack) From {New TrackObject(Da, mData, mData.Items.IndexOf(Da) + 1)}))
        End Function
    End Class

End Namespace
