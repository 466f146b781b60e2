' Stand-in for the Windows Media Player media library behind WMPLib: the items and playlists every
' player object shares. Items get their attributes from the file's tags (TagLibSharp) when they are
' added; the library is kept in a small XML file where the player keeps its database
' (<local app data>/Microsoft/Media Player/CurrentDatabase_372.wmdb), so it outlives the program and
' the file's write time tells the program that the library changed.
Imports System.Globalization
Imports System.Xml.Linq

Namespace WMPLib

    Friend NotInheritable Class MediaLibrary

        Friend Shared ReadOnly Lock As New Object
        Friend Shared ReadOnly Media As New List(Of MediaItem)
        Friend Shared ReadOnly Playlists As New List(Of Playlist)

        ' Attributes whose string collections the player reports as added or removed.
        Private Shared ReadOnly StringAttributes As String() = {"Author", "WM/AlbumTitle", "WM/Genre"}
        Private Shared ReadOnly Players As New List(Of WeakReference)
        Private Shared mLoaded As Boolean
        Private Shared mDirty As Boolean
        Private Shared mNextId As Integer = 1
        Private Shared mSaveTimer As Threading.Timer

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property FilePath As String
            Get
                Dim baseDir As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
                If baseDir = "" Then baseDir = IO.Path.GetTempPath()
                Return IO.Path.Combine(baseDir, "Microsoft", "Media Player", "CurrentDatabase_372.wmdb")
            End Get
        End Property

        Friend Shared Sub Register(ByVal player As WindowsMediaPlayer)
            SyncLock Lock
                EnsureLoaded()
                Players.RemoveAll(Function(w) Not w.IsAlive)
                Players.Add(New WeakReference(player))
            End SyncLock
        End Sub

        Friend Shared Sub Unregister(ByVal player As WindowsMediaPlayer)
            SyncLock Lock
                Players.RemoveAll(Function(w) Not w.IsAlive OrElse w.Target Is player)
            End SyncLock
        End Sub

        ''' <summary>Calls one Raise method on every live player, outside the lock.</summary>
        Friend Shared Sub Notify(ByVal raise As Action(Of WindowsMediaPlayer))
            Dim targets As New List(Of WindowsMediaPlayer)
            SyncLock Lock
                For Each w As WeakReference In Players
                    Dim p As WindowsMediaPlayer = TryCast(w.Target, WindowsMediaPlayer)
                    If p IsNot Nothing Then targets.Add(p)
                Next
            End SyncLock
            For Each p As WindowsMediaPlayer In targets
                Try
                    raise(p)
                Catch ex As Exception
                    Trace.WriteLine("WMPLib event handler failed: " & ex.Message)
                End Try
            Next
        End Sub

        Friend Shared Function FindByUrl(ByVal url As String) As MediaItem
            For Each m As MediaItem In Media
                If String.Equals(m.Url, url, StringComparison.OrdinalIgnoreCase) Then Return m
            Next
            Return Nothing
        End Function

        Friend Shared Function NewItem(ByVal url As String) As MediaItem
            Dim m As New MediaItem(mNextId, url)
            mNextId += 1
            Return m
        End Function

        ''' <summary>True if some item other than <paramref name="except"/> has this attribute value.</summary>
        Friend Shared Function ValueInUse(ByVal attribute As String, ByVal value As String, ByVal except As MediaItem) As Boolean
            For Each m As MediaItem In Media
                If m IsNot except AndAlso String.Equals(m.GetRaw(attribute), value, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>The string-collection changes caused by an item's values going from before to after.</summary>
        Friend Shared Function StringChanges(ByVal item As MediaItem, ByVal before As Dictionary(Of String, String),
                                             ByVal after As Dictionary(Of String, String)) As List(Of String())
            Dim changes As New List(Of String())
            For Each a As String In StringAttributes
                Dim oldV As String = If(before IsNot Nothing AndAlso before.ContainsKey(a), before(a), "")
                Dim newV As String = If(after IsNot Nothing AndAlso after.ContainsKey(a), after(a), "")
                If String.Equals(oldV, newV, StringComparison.OrdinalIgnoreCase) Then Continue For
                If newV <> "" AndAlso Not ValueInUse(a, newV, item) Then changes.Add({"+", a, newV})
                If oldV <> "" AndAlso Not ValueInUse(a, oldV, item) Then changes.Add({"-", a, oldV})
            Next
            Return changes
        End Function

        Friend Shared Function Snapshot(ByVal item As MediaItem) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each a As String In StringAttributes
                d(a) = item.GetRaw(a)
            Next
            Return d
        End Function

        Friend Shared Sub RaiseStringChanges(ByVal changes As List(Of String()))
            For Each c As String() In changes
                Dim attribute As String = c(1), value As String = c(2)
                If c(0) = "+" Then
                    Notify(Sub(p) p.RaiseAttributeStringAdded(attribute, value))
                Else
                    Notify(Sub(p) p.RaiseAttributeStringRemoved(attribute, value))
                End If
            Next
        End Sub

#Region "File"

        Friend Shared Sub EnsureLoaded()
            SyncLock Lock
                If mLoaded Then Return
                mLoaded = True
                AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e) SaveNow()
                If Not IO.File.Exists(FilePath) Then Return
                Try
                    Dim doc As XDocument = XDocument.Load(FilePath)
                    Dim byId As New Dictionary(Of Integer, MediaItem)
                    For Each x As XElement In doc.Root.Elements("media")
                        Dim m As New MediaItem(CInt(x.@id), x.@url)
                        For Each a As XElement In x.Elements("a")
                            m.SetRaw(a.@n, a.Value)
                        Next
                        Media.Add(m)
                        byId(m.Id) = m
                        mNextId = Math.Max(mNextId, m.Id + 1)
                    Next
                    For Each x As XElement In doc.Root.Elements("playlist")
                        Dim pl As New Playlist(x.@name)
                        For Each i As XElement In x.Elements("item")
                            Dim m As MediaItem = Nothing
                            If byId.TryGetValue(CInt(i.@id), m) Then pl.Items.Add(m)
                        Next
                        Playlists.Add(pl)
                    Next
                Catch ex As Exception
                    Trace.WriteLine("WMPLib: library file not readable, starting empty: " & ex.Message)
                    Media.Clear()
                    Playlists.Clear()
                End Try
            End SyncLock
        End Sub

        ''' <summary>Marks the library changed; it is written a second later (many changes come in a row).</summary>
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
                    For Each m As MediaItem In Media
                        Dim x As New XElement("media", New XAttribute("id", m.Id), New XAttribute("url", m.Url))
                        For Each kv As KeyValuePair(Of String, String) In m.Attributes
                            x.Add(New XElement("a", New XAttribute("n", kv.Key), kv.Value))
                        Next
                        root.Add(x)
                    Next
                    For Each pl As Playlist In Playlists
                        Dim x As New XElement("playlist", New XAttribute("name", pl.Title))
                        For Each m As MediaItem In pl.Items
                            x.Add(New XElement("item", New XAttribute("id", m.Id)))
                        Next
                        root.Add(x)
                    Next
                    IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(FilePath))
                    Call New XDocument(root).Save(FilePath)
                    mDirty = False
                Catch ex As Exception
                    Trace.WriteLine("WMPLib: library not saved: " & ex.Message)
                End Try
            End SyncLock
        End Sub

#End Region

#Region "Tags"

        Private Shared ReadOnly VideoTypes As String() = {"avi", "wmv", "mp4", "m4v", "mpg", "mpeg", "mkv", "mov", "asf"}

        ''' <summary>Fills the attributes the player reads from a file: type, size, tags, length.</summary>
        Friend Shared Sub ReadFileAttributes(ByVal item As MediaItem)
            Dim path As String = item.Url
            Dim ext As String = IO.Path.GetExtension(path).TrimStart("."c).ToLowerInvariant()
            item.SetRaw("FileType", ext)
            item.SetRaw("MediaType", If(Array.IndexOf(VideoTypes, ext) >= 0, "video", "audio"))
            item.SetRaw("Title", IO.Path.GetFileNameWithoutExtension(path))
            If Not IO.File.Exists(path) Then Return
            item.SetRaw("FileSize", New IO.FileInfo(path).Length.ToString(CultureInfo.InvariantCulture))
            Try
                Using f As TagLib.File = TagLib.File.Create(path)
                    Dim t As TagLib.Tag = f.Tag
                    If Not String.IsNullOrEmpty(t.Title) Then item.SetRaw("Title", t.Title)
                    item.SetRaw("Author", If(t.JoinedPerformers, ""))
                    item.SetRaw("WM/AlbumArtist", If(t.JoinedAlbumArtists, ""))
                    item.SetRaw("WM/AlbumTitle", If(t.Album, ""))
                    item.SetRaw("WM/TrackNumber", If(t.Track > 0, t.Track.ToString(CultureInfo.InvariantCulture), ""))
                    item.SetRaw("ReleaseDateYear", If(t.Year > 0, t.Year.ToString(CultureInfo.InvariantCulture), ""))
                    item.SetRaw("WM/Genre", If(t.JoinedGenres, ""))
                    item.SetRaw("WM/Lyrics", If(t.Lyrics, ""))
                    item.SetRaw("WM/Composer", If(t.JoinedComposers, ""))
                    item.SetRaw("WM/Conductor", If(t.Conductor, ""))
                    If f.Properties IsNot Nothing Then
                        item.SetRaw("Duration", f.Properties.Duration.TotalSeconds.ToString("0.###", CultureInfo.InvariantCulture))
                        item.SetRaw("Bitrate", (f.Properties.AudioBitrate * 1000).ToString(CultureInfo.InvariantCulture))
                        If (f.Properties.MediaTypes And TagLib.MediaTypes.Video) = TagLib.MediaTypes.Video Then item.SetRaw("MediaType", "video")
                    End If
                End Using
            Catch ex As Exception
                ' Not a file with readable tags: the file name stays the title.
            End Try
        End Sub

#End Region

    End Class

    ''' <summary>One library item: its location and its attributes (WMP attribute names).</summary>
    Friend NotInheritable Class MediaItem
        Inherits IWMPMedia

        Private Shared ReadOnly ReadOnlyAttributes As String() = {"SourceURL", "FileSize", "FileType", "MediaType", "Duration", "Bitrate"}
        Private Shared ReadOnly DateAttributes As String() = {"AcquisitionTime", "UserLastPlayedTime"}

        Friend ReadOnly Id As Integer
        Friend ReadOnly Url As String
        Friend ReadOnly Attributes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal id As Integer, ByVal url As String)
            Me.Id = id
            Me.Url = url
        End Sub

        Friend Function GetRaw(ByVal name As String) As String
            Dim v As String = Nothing
            If Attributes.TryGetValue(name, v) Then Return v
            Return ""
        End Function

        Friend Sub SetRaw(ByVal name As String, ByVal value As String)
            Attributes(name) = If(value, "")
        End Sub

        Public Overrides ReadOnly Property sourceURL As String
            Get
                Return Url
            End Get
        End Property

        Public Overrides Function getItemInfo(ByVal bstrItemName As String) As String
            SyncLock MediaLibrary.Lock
                Select Case LCase(bstrItemName)
                    Case "sourceurl"
                        Return Url
                    Case "name"
                        Return GetRaw("Title")
                    Case "displayartist"
                        Dim a As String = GetRaw("DisplayArtist")
                        If a = "" Then a = GetRaw("WM/AlbumArtist")
                        If a = "" Then a = GetRaw("Author")
                        Return a
                End Select
                Dim v As String = GetRaw(bstrItemName)
                If v <> "" AndAlso Array.IndexOf(DateAttributes, bstrItemName) >= 0 Then
                    Dim d As Date
                    If Date.TryParse(v, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, d) Then Return d.ToString(CultureInfo.CurrentCulture)
                End If
                Return v
            End SyncLock
        End Function

        Public Overrides Sub setItemInfo(ByVal bstrItemName As String, ByVal bstrVal As String)
            For Each a As String In ReadOnlyAttributes
                If String.Equals(a, bstrItemName, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("The attribute " & bstrItemName & " is read-only.")
                End If
            Next
            Dim changes As List(Of String())
            SyncLock MediaLibrary.Lock
                Dim name As String = If(String.Equals(bstrItemName, "Name", StringComparison.OrdinalIgnoreCase), "Title", bstrItemName)
                Dim value As String = If(bstrVal, "")
                If value <> "" AndAlso Array.IndexOf(DateAttributes, name) >= 0 Then
                    Dim d As Date
                    If Date.TryParse(value, CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse
                       Date.TryParse(value, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then value = d.ToString("o", CultureInfo.InvariantCulture)
                End If
                If GetRaw(name) = value Then Return
                Dim before As Dictionary(Of String, String) = MediaLibrary.Snapshot(Me)
                SetRaw(name, value)
                Dim inLibrary As Boolean = MediaLibrary.Media.Contains(Me)
                changes = If(inLibrary, MediaLibrary.StringChanges(Me, before, MediaLibrary.Snapshot(Me)), New List(Of String()))
                If inLibrary Then MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaiseMediaChange(Me))
            MediaLibrary.RaiseStringChanges(changes)
        End Sub
    End Class

    ''' <summary>A user playlist of the library (PlaylistType "wpl").</summary>
    Friend Class Playlist
        Inherits IWMPPlaylist

        Friend Title As String
        Friend ReadOnly Items As New List(Of MediaItem)
        Private ReadOnly mInfo As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal title As String)
            Me.Title = If(title, "")
        End Sub

        Friend Overridable ReadOnly Property Entries As List(Of MediaItem)
            Get
                Return Items
            End Get
        End Property

        Public Overrides ReadOnly Property count As Integer
            Get
                SyncLock MediaLibrary.Lock
                    Return Entries.Count
                End SyncLock
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia
            Get
                SyncLock MediaLibrary.Lock
                    Return Entries(lIndex)
                End SyncLock
            End Get
        End Property

        Public Overrides Property name As String
            Get
                Return Title
            End Get
            Set(ByVal value As String)
                Rename(value)
            End Set
        End Property

        Protected Overridable Sub Rename(ByVal newName As String)
            SyncLock MediaLibrary.Lock
                If Title = If(newName, "") Then Return
                Title = If(newName, "")
                If Not MediaLibrary.Playlists.Contains(Me) Then Return
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
        End Sub

        Public Overrides Function getItemInfo(ByVal bstrName As String) As String
            Select Case LCase(bstrName)
                Case "playlisttype"
                    Return PlaylistType
                Case "title", "name"
                    Return Title
            End Select
            Dim v As String = Nothing
            SyncLock MediaLibrary.Lock
                If mInfo.TryGetValue(bstrName, v) Then Return v
            End SyncLock
            Return ""
        End Function

        Protected Overridable ReadOnly Property PlaylistType As String
            Get
                Return "wpl"
            End Get
        End Property

        Public Overrides Sub setItemInfo(ByVal bstrName As String, ByVal bstrValue As String)
            Select Case LCase(bstrName)
                Case "title", "name"
                    Rename(bstrValue)
                Case "playlisttype"
                    Throw New ArgumentException("The attribute PlaylistType is read-only.")
                Case Else
                    SyncLock MediaLibrary.Lock
                        mInfo(bstrName) = If(bstrValue, "")
                    End SyncLock
            End Select
        End Sub

        Public Overrides Sub appendItem(ByVal pIWMPMedia As IWMPMedia)
            Dim m As MediaItem = TryCast(pIWMPMedia, MediaItem)
            If m Is Nothing Then Throw New ArgumentException("Not an item of the media library.")
            SyncLock MediaLibrary.Lock
                Items.Add(m)
                If Not MediaLibrary.Playlists.Contains(Me) Then Return
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
        End Sub

        Public Overrides Sub removeItem(ByVal pIWMPMedia As IWMPMedia)
            SyncLock MediaLibrary.Lock
                If Not Items.Remove(TryCast(pIWMPMedia, MediaItem)) Then Return
                If Not MediaLibrary.Playlists.Contains(Me) Then Return
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
        End Sub
    End Class

    ''' <summary>What mediaCollection.getAll returns: the whole library, read live.</summary>
    Friend NotInheritable Class AllMediaPlaylist
        Inherits Playlist

        Friend Sub New()
            MyBase.New("All Music")
        End Sub

        Friend Overrides ReadOnly Property Entries As List(Of MediaItem)
            Get
                Return MediaLibrary.Media
            End Get
        End Property

        Protected Overrides ReadOnly Property PlaylistType As String
            Get
                Return "auto"
            End Get
        End Property

        Protected Overrides Sub Rename(ByVal newName As String)
            Throw New InvalidOperationException("This playlist cannot be renamed.")
        End Sub

        Public Overrides Sub appendItem(ByVal pIWMPMedia As IWMPMedia)
            Throw New InvalidOperationException("Items are added to the library with mediaCollection.add.")
        End Sub

        Public Overrides Sub removeItem(ByVal pIWMPMedia As IWMPMedia)
            Throw New InvalidOperationException("Items are removed from the library with mediaCollection.remove.")
        End Sub
    End Class

    Friend NotInheritable Class MediaCollection
        Implements IWMPMediaCollection

        Public Function add(ByVal bstrURL As String) As IWMPMedia Implements IWMPMediaCollection.add
            If String.IsNullOrEmpty(bstrURL) Then Throw New ArgumentException("No file given.")
            Dim m As MediaItem
            Dim changes As List(Of String())
            SyncLock MediaLibrary.Lock
                MediaLibrary.EnsureLoaded()
                m = MediaLibrary.FindByUrl(bstrURL)
                If m IsNot Nothing Then Return m
                m = MediaLibrary.NewItem(bstrURL)
                MediaLibrary.ReadFileAttributes(m)
                m.SetRaw("AcquisitionTime", Date.Now.ToString("o", CultureInfo.InvariantCulture))
                m.SetRaw("UserPlayCount", "0")
                m.SetRaw("UserRating", "0")
                changes = MediaLibrary.StringChanges(m, Nothing, MediaLibrary.Snapshot(m))
                MediaLibrary.Media.Add(m)
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaiseMediaCollectionChange())
            MediaLibrary.RaiseStringChanges(changes)
            Return m
        End Function

        Public Function getAll() As IWMPPlaylist Implements IWMPMediaCollection.getAll
            MediaLibrary.EnsureLoaded()
            Return New AllMediaPlaylist
        End Function

        Public Sub remove(ByVal pItem As IWMPMedia, ByVal varfDeleteFile As Boolean) Implements IWMPMediaCollection.remove
            Dim m As MediaItem = TryCast(pItem, MediaItem)
            If m Is Nothing Then Throw New ArgumentException("Not an item of the media library.")
            Dim changes As List(Of String())
            SyncLock MediaLibrary.Lock
                If Not MediaLibrary.Media.Remove(m) Then Return
                For Each pl As Playlist In MediaLibrary.Playlists
                    pl.Items.RemoveAll(Function(x) x Is m)
                Next
                changes = MediaLibrary.StringChanges(m, MediaLibrary.Snapshot(m), Nothing)
                MediaLibrary.Changed()
            End SyncLock
            If varfDeleteFile Then IO.File.Delete(m.Url)
            MediaLibrary.Notify(Sub(p) p.RaiseMediaCollectionChange())
            MediaLibrary.RaiseStringChanges(changes)
        End Sub
    End Class

    Friend NotInheritable Class PlaylistArray
        Implements IWMPPlaylistArray

        Private ReadOnly mLists As List(Of Playlist)

        Friend Sub New(ByVal lists As List(Of Playlist))
            mLists = lists
        End Sub

        Public ReadOnly Property count As Integer Implements IWMPPlaylistArray.count
            Get
                Return mLists.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal lIndex As Integer) As IWMPPlaylist Implements IWMPPlaylistArray.Item
            Get
                Return mLists(lIndex)
            End Get
        End Property
    End Class

    Friend NotInheritable Class PlaylistCollection
        Implements IWMPPlaylistCollection

        Public Function newPlaylist(ByVal bstrName As String) As IWMPPlaylist Implements IWMPPlaylistCollection.newPlaylist
            Dim pl As New Playlist(bstrName)
            SyncLock MediaLibrary.Lock
                MediaLibrary.EnsureLoaded()
                MediaLibrary.Playlists.Add(pl)
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
            Return pl
        End Function

        Public Function getAll() As IWMPPlaylistArray Implements IWMPPlaylistCollection.getAll
            SyncLock MediaLibrary.Lock
                MediaLibrary.EnsureLoaded()
                Return New PlaylistArray(New List(Of Playlist)(MediaLibrary.Playlists))
            End SyncLock
        End Function

        Public Sub remove(ByVal pItem As IWMPPlaylist) Implements IWMPPlaylistCollection.remove
            SyncLock MediaLibrary.Lock
                If Not MediaLibrary.Playlists.Remove(TryCast(pItem, Playlist)) Then Return
                MediaLibrary.Changed()
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
        End Sub

        ''' <summary>A playlist marked deleted leaves the library; one marked not deleted comes back.</summary>
        Public Sub setDeleted(ByVal pItem As IWMPPlaylist, ByVal varfIsDeleted As Boolean) Implements IWMPPlaylistCollection.setDeleted
            Dim pl As Playlist = TryCast(pItem, Playlist)
            If pl Is Nothing OrElse TypeOf pl Is AllMediaPlaylist Then Throw New ArgumentException("Not a playlist of the library.")
            SyncLock MediaLibrary.Lock
                Dim present As Boolean = MediaLibrary.Playlists.Contains(pl)
                If varfIsDeleted = present Then
                    If varfIsDeleted Then MediaLibrary.Playlists.Remove(pl) Else MediaLibrary.Playlists.Add(pl)
                    MediaLibrary.Changed()
                Else
                    Return
                End If
            End SyncLock
            MediaLibrary.Notify(Sub(p) p.RaisePlaylistCollectionChange())
        End Sub
    End Class

End Namespace
