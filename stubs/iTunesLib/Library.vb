' Stand-in for the iTunes library behind iTunesLib: tracks and playlists that every iTunesApp object
' shares. Tracks get their tags and audio facts from the file (TagLibSharp) when they are added. The
' library is kept in a small XML file in the user's application data folder
' (<app data>/Apple Computer/iTunes/iTunes Music Library.xml), which LibraryXMLPath names, so it outlives
' the program and its write time tells the program that the library changed.
Imports System.Globalization
Imports System.Xml.Linq

Namespace iTunesLib

    Friend NotInheritable Class TrackData
        Friend Id As Integer
        Friend Location As String = ""
        Friend Name As String = ""
        Friend Artist As String = ""
        Friend Album As String = ""
        Friend Comment As String = ""
        Friend Composer As String = ""
        Friend Genre As String = ""
        Friend BPM, DiscCount, DiscNumber, TrackCount, TrackNumber, Year, PlayedCount, Rating, Start As Integer
        Friend Duration, BitRate, SampleRate, Size As Integer
        Friend PlayedDate, DateAdded, ModificationDate As Date
        Friend VideoKind As ITVideoKind
    End Class

    Friend NotInheritable Class PlaylistData
        Friend Id As Integer
        Friend Name As String = ""
        Friend Kind As ITPlaylistKind = ITPlaylistKind.ITPlaylistKindUser
        ''' <summary>The folder of the iPod whose music this is (Devices.vb), else Nothing.</summary>
        Friend Device As String
        Friend ReadOnly Items As New List(Of TrackData)
        ''' <summary>For a smart playlist the key of its rule (see iTunesLibrary.SmartItems), else "".</summary>
        Friend Smart As String = ""
    End Class

    Friend NotInheritable Class iTunesLibrary

        Friend Shared ReadOnly Lock As New Object
        Friend Shared ReadOnly Tracks As New List(Of TrackData)
        ''' <summary>Element 0 is the library playlist; its Items are the library's tracks.</summary>
        Friend Shared ReadOnly Playlists As New List(Of PlaylistData)
        Private Shared mNextTrackId As Integer = 1
        Private Shared mNextPlaylistId As Integer = 2
        Private Shared mLoaded, mDirty As Boolean
        Private Shared mSaveTimer As Threading.Timer

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property FilePath As String
            Get
                Dim baseDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                If baseDir = "" Then baseDir = IO.Path.GetTempPath()
                ' iTunes keeps this file by default in an iTunes folder under the user's Music
                ' folder and writes it as an Apple property list. This stub puts it under the
                ' roaming application data folder and writes its own track and playlist elements
                ' instead (see SaveNow).
                Return IO.Path.Combine(baseDir, "Apple Computer", "iTunes", "iTunes Music Library.xml")
            End Get
        End Property

        Friend Shared ReadOnly Property LibraryName As String
            Get
                ' iTunes names the library in many more UI languages. Here only a German UI
                ' culture gives "Mediathek", and every other culture gets "Library".
                Return If(CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de", "Mediathek", "Library")
            End Get
        End Property

        Friend Shared ReadOnly Property LibraryPlaylist As PlaylistData
            Get
                EnsureLoaded()
                Return Playlists(0)
            End Get
        End Property

        Friend Shared Function PlaylistObjects() As List(Of IITPlaylist)
            SyncLock Lock
                EnsureLoaded()
                Return Playlists.Select(Function(p) CType(New PlaylistObject(p), IITPlaylist)).ToList()
            End SyncLock
        End Function

        Friend Shared Function CreatePlaylist(ByVal name As String) As IITPlaylist
            SyncLock Lock
                EnsureLoaded()
                Dim p As New PlaylistData With {.Id = mNextPlaylistId, .Name = If(name, "")}
                mNextPlaylistId += 1
                Playlists.Add(p)
                Changed()
                Return New PlaylistObject(p)
            End SyncLock
        End Function

        ''' <summary>The library's track for this file, added (with its tags) if it is not there yet.</summary>
        Friend Shared Function TrackForFile(ByVal path As String) As TrackData
            SyncLock Lock
                EnsureLoaded()
                Dim t As TrackData = Tracks.FirstOrDefault(Function(x) String.Equals(x.Location, path, StringComparison.OrdinalIgnoreCase))
                If t IsNot Nothing Then Return t
                If Not IO.File.Exists(path) Then Return Nothing
                t = New TrackData With {.Id = mNextTrackId, .Location = path, .DateAdded = Date.Now, .ModificationDate = Date.Now}
                mNextTrackId += 1
                ReadTags(t)
                Tracks.Add(t)
                Changed()
                Return t
            End SyncLock
        End Function

        Friend Shared Sub DeleteTrack(ByVal t As TrackData)
            SyncLock Lock
                Tracks.Remove(t)
                For i As Integer = 1 To Playlists.Count - 1
                    Playlists(i).Items.RemoveAll(Function(x) x Is t)
                Next
                Changed()
            End SyncLock
        End Sub

        Friend Shared Sub ReadTags(ByVal t As TrackData)
            t.Name = IO.Path.GetFileNameWithoutExtension(t.Location)
            ReadAudioFacts(t)
            Try
                Using f As TagLib.File = TagLib.File.Create(t.Location)
                    Dim g As TagLib.Tag = f.Tag
                    If Not String.IsNullOrEmpty(g.Title) Then t.Name = g.Title
                    t.Artist = If(g.JoinedPerformers, "")
                    t.Album = If(g.Album, "")
                    t.Comment = If(g.Comment, "")
                    t.Composer = If(g.JoinedComposers, "")
                    t.Genre = If(g.JoinedGenres, "")
                    t.BPM = CInt(g.BeatsPerMinute)
                    t.DiscNumber = CInt(g.Disc)
                    t.DiscCount = CInt(g.DiscCount)
                    t.TrackNumber = CInt(g.Track)
                    t.TrackCount = CInt(g.TrackCount)
                    t.Year = CInt(g.Year)
                End Using
            Catch ex As Exception
                ' No readable tags: the file name stays the name.
            End Try
        End Sub

        ''' <summary>Size, length, bit rate and sample rate of the file at the track's location.</summary>
        Friend Shared Sub ReadAudioFacts(ByVal t As TrackData)
            If Not IO.File.Exists(t.Location) Then Return
            t.Size = CInt(Math.Min(New IO.FileInfo(t.Location).Length, Integer.MaxValue))
            Try
                Using f As TagLib.File = TagLib.File.Create(t.Location)
                    If f.Properties IsNot Nothing Then
                        t.Duration = CInt(Math.Round(f.Properties.Duration.TotalSeconds))
                        t.BitRate = f.Properties.AudioBitrate
                        t.SampleRate = f.Properties.AudioSampleRate
                        t.VideoKind = If((f.Properties.MediaTypes And TagLib.MediaTypes.Video) = TagLib.MediaTypes.Video, ITVideoKind.ITVideoKindMovie, ITVideoKind.ITVideoKindNone)
                    End If
                End Using
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>The standard smart playlists of a new library (user playlists whose tracks follow a rule).</summary>
        Private Shared Sub AddStandardPlaylists()
            Dim de As Boolean = CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "de"
            For Each r As String() In {New String() {"90s", "Musik der 90er", "90's Music"}, New String() {"classical", "Klassische Musik", "Classical Music"},
                                       New String() {"topRated", "Meine Top-Bewertungen", "My Top Rated"}, New String() {"recentlyAdded", "Zuletzt hinzugefügt", "Recently Added"},
                                       New String() {"recentlyPlayed", "Zuletzt gespielt", "Recently Played"}, New String() {"top25", "Meine Top 25", "Top 25 Most Played"}}
                Playlists.Add(New PlaylistData With {.Id = mNextPlaylistId, .Smart = r(0), .Name = If(de, r(1), r(2))})
                mNextPlaylistId += 1
            Next
        End Sub

        ''' <summary>The tracks a smart playlist's rule picks from the library now.</summary>
        Friend Shared Function SmartItems(ByVal p As PlaylistData) As List(Of TrackData)
            Dim seit As Date = Date.Now.AddDays(-14)
            Select Case p.Smart
                Case "90s" : Return Tracks.Where(Function(t) t.Year >= 1990 AndAlso t.Year <= 1999).ToList()
                Case "classical" : Return Tracks.Where(Function(t) {"classical", "klassik"}.Contains(t.Genre.ToLowerInvariant())).ToList()
                Case "topRated" : Return Tracks.Where(Function(t) t.Rating >= 80).OrderByDescending(Function(t) t.Rating).ToList()
                Case "recentlyAdded" : Return Tracks.Where(Function(t) t.DateAdded > seit).OrderByDescending(Function(t) t.DateAdded).ToList()
                Case "recentlyPlayed" : Return Tracks.Where(Function(t) t.PlayedDate > seit).OrderByDescending(Function(t) t.PlayedDate).ToList()
                Case Else : Return Tracks.Where(Function(t) t.PlayedCount > 0).OrderByDescending(Function(t) t.PlayedCount).Take(25).ToList()
            End Select
        End Function

        Friend Shared Function TimeText(ByVal seconds As Long) As String
            If seconds >= 3600 Then Return String.Format("{0}:{1:00}:{2:00}", seconds \ 3600, (seconds \ 60) Mod 60, seconds Mod 60)
            Return String.Format("{0}:{1:00}", seconds \ 60, seconds Mod 60)
        End Function

#Region "File"

        Friend Shared Sub EnsureLoaded()
            SyncLock Lock
                If mLoaded Then Return
                mLoaded = True
                AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) SaveNow()
                Dim libList As New PlaylistData With {.Id = 1, .Kind = ITPlaylistKind.ITPlaylistKindLibrary}
                Playlists.Add(libList)
                If IO.File.Exists(FilePath) Then
                    Try
                        Load(libList)
                    Catch ex As Exception
                        Trace.WriteLine("iTunesLib: library file not readable, starting empty: " & ex.Message)
                        Tracks.Clear()
                        Playlists.RemoveRange(1, Playlists.Count - 1)
                    End Try
                Else
                    AddStandardPlaylists()
                    mDirty = True
                    SaveNow()
                End If
            End SyncLock
        End Sub

        Private Shared Sub Load(ByVal libList As PlaylistData)
            Dim root As XElement = XDocument.Load(FilePath).Root
            Dim byId As New Dictionary(Of Integer, TrackData)
            For Each x As XElement In root.Elements("track")
                Dim t As New TrackData With {
                    .Id = CInt(x.@id), .Location = x.@location, .Name = x.@name, .Artist = x.@artist, .Album = x.@album,
                    .Comment = x.@comment, .Composer = x.@composer, .Genre = x.@genre,
                    .BPM = Int(x, "bpm"), .DiscCount = Int(x, "discCount"), .DiscNumber = Int(x, "discNumber"),
                    .TrackCount = Int(x, "trackCount"), .TrackNumber = Int(x, "trackNumber"), .Year = Int(x, "year"),
                    .PlayedCount = Int(x, "playedCount"), .Rating = Int(x, "rating"), .Start = Int(x, "start"),
                    .Duration = Int(x, "duration"), .BitRate = Int(x, "bitRate"), .SampleRate = Int(x, "sampleRate"),
                    .Size = Int(x, "size"), .VideoKind = CType(Int(x, "videoKind"), ITVideoKind),
                    .PlayedDate = DateOf(x, "playedDate"), .DateAdded = DateOf(x, "dateAdded"), .ModificationDate = DateOf(x, "modified")}
                Tracks.Add(t)
                byId(t.Id) = t
                mNextTrackId = Math.Max(mNextTrackId, t.Id + 1)
            Next
            libList.Name = LibraryName
            For Each x As XElement In root.Elements("playlist")
                Dim p As New PlaylistData With {.Id = CInt(x.@id), .Name = x.@name, .Smart = If(x.@smart, "")}
                For Each i As XElement In x.Elements("item")
                    Dim t As TrackData = Nothing
                    If byId.TryGetValue(CInt(i.@id), t) Then p.Items.Add(t)
                Next
                Playlists.Add(p)
                mNextPlaylistId = Math.Max(mNextPlaylistId, p.Id + 1)
            Next
        End Sub

        Private Shared Function Int(ByVal x As XElement, ByVal name As String) As Integer
            Dim v As Integer
            Integer.TryParse(CStr(x.Attribute(name)), NumberStyles.Integer, CultureInfo.InvariantCulture, v)
            Return v
        End Function

        Private Shared Function DateOf(ByVal x As XElement, ByVal name As String) As Date
            Dim v As Date
            Date.TryParse(CStr(x.Attribute(name)), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, v)
            Return v
        End Function

        Friend Shared Sub Changed()
            SyncLock Lock
                mDirty = True
                If mSaveTimer Is Nothing Then
                    mSaveTimer = New Threading.Timer(Sub(s) SaveNow(), Nothing, 1000, Threading.Timeout.Infinite)
                Else
                    mSaveTimer.Change(1000, Threading.Timeout.Infinite)
                End If
            End SyncLock
        End Sub

        Friend Shared Sub SaveNow()
            SyncLock Lock
                If Not mDirty Then Return
                Try
                    Dim root As New XElement("library")
                    For Each t As TrackData In Tracks
                        root.Add(New XElement("track",
                            New XAttribute("id", t.Id), New XAttribute("location", t.Location), New XAttribute("name", t.Name),
                            New XAttribute("artist", t.Artist), New XAttribute("album", t.Album), New XAttribute("comment", t.Comment),
                            New XAttribute("composer", t.Composer), New XAttribute("genre", t.Genre), New XAttribute("bpm", t.BPM),
                            New XAttribute("discCount", t.DiscCount), New XAttribute("discNumber", t.DiscNumber),
                            New XAttribute("trackCount", t.TrackCount), New XAttribute("trackNumber", t.TrackNumber),
                            New XAttribute("year", t.Year), New XAttribute("playedCount", t.PlayedCount), New XAttribute("rating", t.Rating),
                            New XAttribute("start", t.Start), New XAttribute("duration", t.Duration), New XAttribute("bitRate", t.BitRate),
                            New XAttribute("sampleRate", t.SampleRate), New XAttribute("size", t.Size), New XAttribute("videoKind", CInt(t.VideoKind)),
                            New XAttribute("playedDate", t.PlayedDate.ToString("o", CultureInfo.InvariantCulture)),
                            New XAttribute("dateAdded", t.DateAdded.ToString("o", CultureInfo.InvariantCulture)),
                            New XAttribute("modified", t.ModificationDate.ToString("o", CultureInfo.InvariantCulture))))
                    Next
                    For i As Integer = 1 To Playlists.Count - 1
                        Dim x As New XElement("playlist", New XAttribute("id", Playlists(i).Id), New XAttribute("name", Playlists(i).Name))
                        If Playlists(i).Smart <> "" Then x.Add(New XAttribute("smart", Playlists(i).Smart))
                        For Each t As TrackData In Playlists(i).Items
                            x.Add(New XElement("item", New XAttribute("id", t.Id)))
                        Next
                        root.Add(x)
                    Next
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
                    Call New XDocument(root).Save(FilePath)
                    mDirty = False
                Catch ex As Exception
                    Trace.WriteLine("iTunesLib: library not saved: " & ex.Message)
                End Try
            End SyncLock
        End Sub

#End Region

    End Class

    ''' <summary>A track as seen in one playlist (its position there is its PlayOrderIndex).</summary>
    Friend NotInheritable Class TrackObject
        Implements IITFileOrCDTrack

        Friend ReadOnly Data As TrackData
        Private ReadOnly mList As PlaylistData
        Private ReadOnly mPosition As Integer

        Friend Sub New(ByVal data As TrackData, ByVal list As PlaylistData, ByVal position As Integer)
            Me.Data = data
            mList = list
            mPosition = position
        End Sub

        Private Sub Modified()
            Data.ModificationDate = Date.Now
            iTunesLibrary.Changed()
        End Sub

        Public Property Name As String Implements IITTrack.Name
            Get
                Return Data.Name
            End Get
            Set(ByVal value As String)
                Data.Name = If(value, "") : Modified()
            End Set
        End Property

        Public Property Artist As String Implements IITTrack.Artist
            Get
                Return Data.Artist
            End Get
            Set(ByVal value As String)
                Data.Artist = If(value, "") : Modified()
            End Set
        End Property

        Public Property Album As String Implements IITTrack.Album
            Get
                Return Data.Album
            End Get
            Set(ByVal value As String)
                Data.Album = If(value, "") : Modified()
            End Set
        End Property

        Public Property Comment As String Implements IITTrack.Comment
            Get
                Return Data.Comment
            End Get
            Set(ByVal value As String)
                Data.Comment = If(value, "") : Modified()
            End Set
        End Property

        Public Property Composer As String Implements IITTrack.Composer
            Get
                Return Data.Composer
            End Get
            Set(ByVal value As String)
                Data.Composer = If(value, "") : Modified()
            End Set
        End Property

        Public Property Genre As String Implements IITTrack.Genre
            Get
                Return Data.Genre
            End Get
            Set(ByVal value As String)
                Data.Genre = If(value, "") : Modified()
            End Set
        End Property

        Public Property BPM As Integer Implements IITTrack.BPM
            Get
                Return Data.BPM
            End Get
            Set(ByVal value As Integer)
                Data.BPM = value : Modified()
            End Set
        End Property

        Public Property DiscCount As Integer Implements IITTrack.DiscCount
            Get
                Return Data.DiscCount
            End Get
            Set(ByVal value As Integer)
                Data.DiscCount = value : Modified()
            End Set
        End Property

        Public Property DiscNumber As Integer Implements IITTrack.DiscNumber
            Get
                Return Data.DiscNumber
            End Get
            Set(ByVal value As Integer)
                Data.DiscNumber = value : Modified()
            End Set
        End Property

        Public Property TrackCount As Integer Implements IITTrack.TrackCount
            Get
                Return Data.TrackCount
            End Get
            Set(ByVal value As Integer)
                Data.TrackCount = value : Modified()
            End Set
        End Property

        Public Property TrackNumber As Integer Implements IITTrack.TrackNumber
            Get
                Return Data.TrackNumber
            End Get
            Set(ByVal value As Integer)
                Data.TrackNumber = value : Modified()
            End Set
        End Property

        Public Property Year As Integer Implements IITTrack.Year
            Get
                Return Data.Year
            End Get
            Set(ByVal value As Integer)
                Data.Year = value : Modified()
            End Set
        End Property

        Public Property PlayedCount As Integer Implements IITTrack.PlayedCount
            Get
                Return Data.PlayedCount
            End Get
            Set(ByVal value As Integer)
                Data.PlayedCount = Math.Max(0, value) : iTunesLibrary.Changed()
            End Set
        End Property

        Public Property PlayedDate As Date Implements IITTrack.PlayedDate
            Get
                Return Data.PlayedDate
            End Get
            Set(ByVal value As Date)
                Data.PlayedDate = value : iTunesLibrary.Changed()
            End Set
        End Property

        Public Property Rating As Integer Implements IITTrack.Rating
            Get
                Return Data.Rating
            End Get
            Set(ByVal value As Integer)
                Data.Rating = Math.Max(0, Math.Min(100, value)) : iTunesLibrary.Changed()
            End Set
        End Property

        Public Property Start As Integer Implements IITTrack.Start
            Get
                Return Data.Start
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse (Data.Duration > 0 AndAlso value >= Data.Duration) Then Throw New ArgumentOutOfRangeException("value")
                Data.Start = value : Modified()
            End Set
        End Property

        Public Property Location As String Implements IITFileOrCDTrack.Location
            Get
                Return Data.Location
            End Get
            Set(ByVal value As String)
                Data.Location = If(value, "")
                iTunesLibrary.ReadAudioFacts(Data)
                Modified()
            End Set
        End Property

        Public ReadOnly Property VideoKind As ITVideoKind Implements IITFileOrCDTrack.VideoKind
            Get
                Return Data.VideoKind
            End Get
        End Property

        Public ReadOnly Property BitRate As Integer Implements IITTrack.BitRate
            Get
                Return Data.BitRate
            End Get
        End Property

        Public ReadOnly Property SampleRate As Integer Implements IITTrack.SampleRate
            Get
                Return Data.SampleRate
            End Get
        End Property

        Public ReadOnly Property Duration As Integer Implements IITTrack.Duration
            Get
                Return Data.Duration
            End Get
        End Property

        Public ReadOnly Property Time As String Implements IITTrack.Time
            Get
                Return iTunesLibrary.TimeText(Data.Duration)
            End Get
        End Property

        Public ReadOnly Property Size As Integer Implements IITTrack.Size
            Get
                Return Data.Size
            End Get
        End Property

        Public ReadOnly Property DateAdded As Date Implements IITTrack.DateAdded
            Get
                Return Data.DateAdded
            End Get
        End Property

        Public ReadOnly Property ModificationDate As Date Implements IITTrack.ModificationDate
            Get
                Return Data.ModificationDate
            End Get
        End Property

        Public ReadOnly Property Kind As ITTrackKind Implements IITTrack.Kind
            Get
                Return ITTrackKind.ITTrackKindFile
            End Get
        End Property

        Public ReadOnly Property PlayOrderIndex As Integer Implements IITTrack.PlayOrderIndex
            Get
                Return mPosition
            End Get
        End Property

        Public ReadOnly Property Playlist As IITPlaylist Implements IITTrack.Playlist
            Get
                Return New PlaylistObject(mList)
            End Get
        End Property

        Public ReadOnly Property sourceID As Integer Implements IITTrack.sourceID
            Get
                Return 1
            End Get
        End Property

        Public ReadOnly Property trackID As Integer Implements IITTrack.trackID
            Get
                Return Data.Id
            End Get
        End Property

        Public ReadOnly Property TrackDatabaseID As Integer Implements IITTrack.TrackDatabaseID
            Get
                Return Data.Id
            End Get
        End Property

        Public Sub Delete() Implements IITTrack.Delete
            If mList.Device IsNot Nothing Then IO.File.Delete(Data.Location) : mList.Items.Remove(Data) : Return
            If mList.Kind = ITPlaylistKind.ITPlaylistKindLibrary Then
                iTunesLibrary.DeleteTrack(Data)
                Return
            End If
            SyncLock iTunesLibrary.Lock
                If mPosition >= 1 AndAlso mPosition <= mList.Items.Count AndAlso mList.Items(mPosition - 1) Is Data Then
                    mList.Items.RemoveAt(mPosition - 1)
                Else
                    mList.Items.Remove(Data)
                End If
                iTunesLibrary.Changed()
            End SyncLock
        End Sub
    End Class

    Friend NotInheritable Class TrackCollection
        Implements IITTrackCollection

        Private ReadOnly mTracks As List(Of IITTrack)

        Friend Sub New(ByVal tracks As List(Of IITTrack))
            mTracks = tracks
        End Sub

        Public ReadOnly Property Count As Integer Implements IITTrackCollection.Count
            Get
                Return mTracks.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IITTrack Implements IITTrackCollection.Item
            Get
                If index < 1 OrElse index > mTracks.Count Then Throw New ArgumentOutOfRangeException("index")
                Return mTracks(index - 1)
            End Get
        End Property

        Public ReadOnly Property ItemByName(ByVal name As String) As IITTrack Implements IITTrackCollection.ItemByName
            Get
                Return mTracks.FirstOrDefault(Function(t) String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mTracks.GetEnumerator()
        End Function
    End Class

    Friend NotInheritable Class OperationStatus
        Implements IITOperationStatus

        Private ReadOnly mTracks As IITTrackCollection

        Friend Sub New(ByVal tracks As IITTrackCollection)
            mTracks = tracks
        End Sub

        Public ReadOnly Property InProgress As Boolean Implements IITOperationStatus.InProgress
            Get
                ' This is always False because AddFile here finishes before it returns. iTunes may
                ' add files in the background and report InProgress as True until it is done.
                Return False
            End Get
        End Property

        Public ReadOnly Property Tracks As IITTrackCollection Implements IITOperationStatus.Tracks
            Get
                Return mTracks
            End Get
        End Property
    End Class

    Friend NotInheritable Class PlaylistObject
        Implements IITPlaylist

        Private ReadOnly mData As PlaylistData

        Friend Sub New(ByVal data As PlaylistData)
            mData = data
        End Sub

        Private ReadOnly Property IsLibrary As Boolean
            Get
                Return mData.Kind = ITPlaylistKind.ITPlaylistKindLibrary
            End Get
        End Property

        Private ReadOnly Property Items As List(Of TrackData)
            Get
                Return If(IsLibrary, iTunesLibrary.Tracks, If(mData.Smart <> "", iTunesLibrary.SmartItems(mData), mData.Items))
            End Get
        End Property

        Public Property Name As String Implements IITPlaylist.Name
            Get
                Return If(IsLibrary, iTunesLibrary.LibraryName, mData.Name)
            End Get
            Set(ByVal value As String)
                If IsLibrary Then Throw New InvalidOperationException("The library playlist cannot be renamed.")
                mData.Name = If(value, "")
                iTunesLibrary.Changed()
            End Set
        End Property

        Public ReadOnly Property Kind As ITPlaylistKind Implements IITPlaylist.Kind
            Get
                Return mData.Kind
            End Get
        End Property

        ''' <summary>A snapshot: deleting while walking it does not disturb the walk.</summary>
        Public ReadOnly Property Tracks As IITTrackCollection Implements IITPlaylist.Tracks
            Get
                SyncLock iTunesLibrary.Lock
                    Dim l As New List(Of IITTrack)
                    For i As Integer = 0 To Items.Count - 1
                        l.Add(New TrackObject(Items(i), mData, i + 1))
                    Next
                    Return New TrackCollection(l)
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Duration As Integer Implements IITPlaylist.Duration
            Get
                SyncLock iTunesLibrary.Lock
                    Return Items.Sum(Function(t) t.Duration)
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Size As Double Implements IITPlaylist.Size
            Get
                SyncLock iTunesLibrary.Lock
                    Return Items.Sum(Function(t) CDbl(t.Size))
                End SyncLock
            End Get
        End Property

        Public ReadOnly Property Time As String Implements IITPlaylist.Time
            Get
                Return iTunesLibrary.TimeText(Duration)
            End Get
        End Property

        Public ReadOnly Property sourceID As Integer Implements IITPlaylist.sourceID
            Get
                Return 1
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
            If IsLibrary Then Throw New InvalidOperationException("The library playlist cannot be deleted.")
            SyncLock iTunesLibrary.Lock
                If iTunesLibrary.Playlists.Remove(mData) Then iTunesLibrary.Changed()
            End SyncLock
        End Sub

        ''' <summary>Adds a track of the library to this playlist and returns it as a track of this playlist.</summary>
        Public Function addTrack(ByVal iTrackToAdd As Object) As IITTrack Implements IITPlaylist.addTrack
            Dim t As TrackObject = TryCast(iTrackToAdd, TrackObject)
            If t Is Nothing Then Throw New ArgumentException("Not a track of the library.")
            Return Append(t.Data)
        End Function

        ''' <summary>Adds a file to the library (and to this playlist if it is a user playlist).</summary>
        Public Function AddFile(ByVal filePath As String) As IITOperationStatus Implements IITPlaylist.AddFile
            Dim l As New List(Of IITTrack)
            Dim t As TrackData = iTunesLibrary.TrackForFile(filePath)
            If t IsNot Nothing Then l.Add(Append(t))
            Return New OperationStatus(New TrackCollection(l))
        End Function

        Private Function Append(ByVal t As TrackData) As IITTrack
            SyncLock iTunesLibrary.Lock
                If IsLibrary Then
                    If Not iTunesLibrary.Tracks.Contains(t) Then iTunesLibrary.Tracks.Add(t) : iTunesLibrary.Changed()
                    Return New TrackObject(t, mData, iTunesLibrary.Tracks.IndexOf(t) + 1)
                End If
                If Not iTunesLibrary.Playlists.Contains(mData) Then Throw New InvalidOperationException("The playlist was deleted.")
                If mData.Smart <> "" Then Throw New InvalidOperationException("Tracks cannot be added to a smart playlist.")
                mData.Items.Add(t)
                iTunesLibrary.Changed()
                Return New TrackObject(t, mData, mData.Items.Count)
            End SyncLock
        End Function
    End Class

End Namespace
