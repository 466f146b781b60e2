' Stand-in for SharePodLib's track database types (SharePodLib.Parsers.iTunesDB): Track, Playlist and
' the small value types a track's length, rating, size and dates come in. The database is the XML file
' IPod.vb keeps in the iPod's folder.
Imports System.Globalization
Imports System.Xml.Linq

Namespace SharePodLib.Parsers.iTunesDB

    Public Enum MediaType
        AudioVideo = 0
        Audio = 1
        Video = 2
        Podcast = 4
        Audiobook = 8
    End Enum

    Public Class IPodTrackLength
        Friend Sub New(ByVal ms As Integer)
            MilliSeconds = ms
        End Sub

        Public ReadOnly Property MilliSeconds As Integer
        Public ReadOnly Property Seconds As Integer
            Get
                Return MilliSeconds \ 1000
            End Get
        End Property
    End Class

    Public Class IPodRating
        Friend Sub New(ByVal stars As Integer)
            StarRating = stars
        End Sub

        ''' <summary>0 to 5.</summary>
        Public ReadOnly Property StarRating As Integer
    End Class

    Public Class IPodTrackSize
        Friend Sub New(ByVal bytes As Long)
            ByteCount = bytes
        End Sub

        Public ReadOnly Property ByteCount As Long
    End Class

    Public Class IPodDateTime
        Friend Sub New(ByVal value As Date)
            DateTime = value
        End Sub

        Public ReadOnly Property DateTime As Date
    End Class

    Public Class Track
        Public Property Id As Long
        Public Property Title As String = ""
        Public Property Artist As String = ""
        Public Property SortArtist As String = ""
        Public Property Album As String = ""
        Public Property Genre As String = ""
        Public Property Comment As String = ""
        Public Property Composer As String = ""
        Public Property Year As Integer
        Public Property TrackNumber As Integer
        Public Property PlayCount As Integer
        ''' <summary>kbit/s.</summary>
        Public Property Bitrate As Integer
        Public Property Length As New IPodTrackLength(0)
        Public Property Rating As New IPodRating(0)
        Public Property FileSize As New IPodTrackSize(0)
        Public Property DateAdded As New IPodDateTime(Date.MinValue)
        Public Property DateLastModified As New IPodDateTime(Date.MinValue)
        Public Property DateLastPlayed As New IPodDateTime(Date.MinValue)
        Public Property MediaType As MediaType = MediaType.Audio
        ''' <summary>Full path of the file in the iPod's folder.</summary>
        Public Property FilePath As String = ""

        Friend Shared Function FromFile(ByVal id As Long, ByVal path As String) As Track
            Dim t As New Track With {.Id = id, .FilePath = path, .Title = IO.Path.GetFileNameWithoutExtension(path),
                                     .DateAdded = New IPodDateTime(Date.Now), .DateLastModified = New IPodDateTime(IO.File.GetLastWriteTime(path)),
                                     .FileSize = New IPodTrackSize(New IO.FileInfo(path).Length)}
            Try
                Using f As TagLib.File = TagLib.File.Create(path)
                    Dim g As TagLib.Tag = f.Tag
                    If Not String.IsNullOrEmpty(g.Title) Then t.Title = g.Title
                    t.Artist = If(g.JoinedPerformers, "")
                    t.SortArtist = If(g.JoinedPerformersSort, "")
                    t.Album = If(g.Album, "")
                    t.Genre = If(g.JoinedGenres, "")
                    t.Comment = If(g.Comment, "")
                    t.Composer = If(g.JoinedComposers, "")
                    t.Year = CInt(g.Year)
                    t.TrackNumber = CInt(g.Track)
                    If f.Properties IsNot Nothing Then
                        t.Length = New IPodTrackLength(CInt(f.Properties.Duration.TotalMilliseconds))
                        t.Bitrate = f.Properties.AudioBitrate
                        If (f.Properties.MediaTypes And TagLib.MediaTypes.Video) = TagLib.MediaTypes.Video Then t.MediaType = MediaType.Video
                    End If
                    If IO.Path.GetExtension(path).ToLowerInvariant() = ".m4b" Then t.MediaType = MediaType.Audiobook
                End Using
            Catch ex As Exception
                ' No readable tags: the file name stays the title.
            End Try
            Return t
        End Function

        Friend Shared Function FromXml(ByVal x As XElement, ByVal deviceFolder As String) As Track
            Dim rel As String = If(x.@path, "").Replace("\"c, "/"c)
            Dim t As New Track With {
                .Id = Lng(x, "id"), .FilePath = IO.Path.Combine(deviceFolder, rel.Replace("/"c, IO.Path.DirectorySeparatorChar)),
                .Title = If(x.@title, ""), .Artist = If(x.@artist, ""), .SortArtist = If(x.@sortArtist, ""), .Album = If(x.@album, ""),
                .Genre = If(x.@genre, ""), .Comment = If(x.@comment, ""), .Composer = If(x.@composer, ""),
                .Year = CInt(Lng(x, "year")), .TrackNumber = CInt(Lng(x, "trackNumber")), .PlayCount = CInt(Lng(x, "playCount")),
                .Bitrate = CInt(Lng(x, "bitrate")), .Length = New IPodTrackLength(CInt(Lng(x, "lengthMs"))),
                .Rating = New IPodRating(CInt(Lng(x, "stars"))), .FileSize = New IPodTrackSize(Lng(x, "size")),
                .DateAdded = New IPodDateTime(Dat(x, "added")), .DateLastModified = New IPodDateTime(Dat(x, "modified")),
                .DateLastPlayed = New IPodDateTime(Dat(x, "lastPlayed"))}
            Dim mt As MediaType
            If [Enum].TryParse(CStr(x.Attribute("mediaType")), True, mt) Then t.MediaType = mt
            Return t
        End Function

        Friend Function ToXml(ByVal deviceFolder As String) As XElement
            Dim rel As String = FilePath
            If rel.StartsWith(deviceFolder, StringComparison.Ordinal) Then rel = rel.Substring(deviceFolder.Length).TrimStart(IO.Path.DirectorySeparatorChar)
            Dim inv As CultureInfo = CultureInfo.InvariantCulture
            Return New XElement("track",
                New XAttribute("id", Id), New XAttribute("path", rel.Replace(IO.Path.DirectorySeparatorChar, "/"c)),
                New XAttribute("title", Title), New XAttribute("artist", Artist), New XAttribute("sortArtist", SortArtist),
                New XAttribute("album", Album), New XAttribute("genre", Genre), New XAttribute("comment", Comment),
                New XAttribute("composer", Composer), New XAttribute("year", Year), New XAttribute("trackNumber", TrackNumber),
                New XAttribute("playCount", PlayCount), New XAttribute("bitrate", Bitrate), New XAttribute("lengthMs", Length.MilliSeconds),
                New XAttribute("stars", Rating.StarRating), New XAttribute("size", FileSize.ByteCount),
                New XAttribute("added", DateAdded.DateTime.ToString("o", inv)), New XAttribute("modified", DateLastModified.DateTime.ToString("o", inv)),
                New XAttribute("lastPlayed", DateLastPlayed.DateTime.ToString("o", inv)), New XAttribute("mediaType", MediaType.ToString()))
        End Function

        Private Shared Function Lng(ByVal x As XElement, ByVal name As String) As Long
            Dim v As Long
            Long.TryParse(CStr(x.Attribute(name)), NumberStyles.Integer, CultureInfo.InvariantCulture, v)
            Return v
        End Function

        Private Shared Function Dat(ByVal x As XElement, ByVal name As String) As Date
            Dim v As Date
            Date.TryParse(CStr(x.Attribute(name)), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, v)
            Return v
        End Function
    End Class

    Public Class Playlist
        Friend Sub New(ByVal name As String, ByVal isMaster As Boolean, ByVal isSmart As Boolean, ByVal isPodcast As Boolean)
            Me.Name = If(name, "")
            Me.IsMaster = isMaster
            IsSmartPlaylist = isSmart
            IsPodcastPlaylist = isPodcast
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property IsMaster As Boolean
        Public ReadOnly Property IsSmartPlaylist As Boolean
        Public ReadOnly Property IsPodcastPlaylist As Boolean
        Public ReadOnly Property Tracks As New List(Of Track)
    End Class

End Namespace
