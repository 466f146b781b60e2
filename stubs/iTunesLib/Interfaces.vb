' Stand-in for the iTunes COM type library (iTunesLib): the interfaces and enums the program uses for
' sources, playlists, tracks and windows, with only the members it calls. Collections count from 1.
Namespace iTunesLib

    Public Enum ITPlaylistKind
        ITPlaylistKindUnknown = 0
        ITPlaylistKindLibrary = 1
        ITPlaylistKindUser = 2
    End Enum

    Public Enum ITSourceKind
        ITSourceKindUnknown = 0
        ITSourceKindLibrary = 1
        ITSourceKindIPod = 2
    End Enum

    Public Enum ITTrackKind
        ITTrackKindUnknown = 0
        ITTrackKindFile = 1
    End Enum

    Public Enum ITVideoKind
        ITVideoKindNone = 0
        ITVideoKindMovie = 2
    End Enum

    Public Interface IITTrack
        Property Name As String
        Property Artist As String
        Property Album As String
        Property Comment As String
        Property Composer As String
        Property Genre As String
        Property BPM As Integer
        Property DiscCount As Integer
        Property DiscNumber As Integer
        Property TrackCount As Integer
        Property TrackNumber As Integer
        Property Year As Integer
        Property PlayedCount As Integer
        Property PlayedDate As Date
        ''' <summary>0 to 100; 20 per star.</summary>
        Property Rating As Integer
        ''' <summary>Start of playback in seconds.</summary>
        Property Start As Integer
        ReadOnly Property BitRate As Integer
        ReadOnly Property SampleRate As Integer
        ''' <summary>Length in seconds.</summary>
        ReadOnly Property Duration As Integer
        ReadOnly Property Time As String
        ReadOnly Property Size As Integer
        ReadOnly Property DateAdded As Date
        ReadOnly Property ModificationDate As Date
        ReadOnly Property Kind As ITTrackKind
        ReadOnly Property PlayOrderIndex As Integer
        ReadOnly Property Playlist As IITPlaylist
        ReadOnly Property sourceID As Integer
        ReadOnly Property trackID As Integer
        ReadOnly Property TrackDatabaseID As Integer
        ''' <summary>In the library playlist this deletes the track from the library; in a user playlist it removes it from that playlist.</summary>
        Sub Delete()
    End Interface

    Public Interface IITFileOrCDTrack
        Inherits IITTrack
        Property Location As String
        ReadOnly Property VideoKind As ITVideoKind
    End Interface

    Public Interface IITTrackCollection
        Inherits IEnumerable
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As IITTrack
        ReadOnly Property ItemByName(ByVal name As String) As IITTrack
    End Interface

    Public Interface IITOperationStatus
        ReadOnly Property InProgress As Boolean
        ReadOnly Property Tracks As IITTrackCollection
    End Interface

    Public Interface IITPlaylist
        Property Name As String
        ReadOnly Property Kind As ITPlaylistKind
        ReadOnly Property Tracks As IITTrackCollection
        ReadOnly Property Duration As Integer
        ReadOnly Property Size As Double
        ReadOnly Property Time As String
        ReadOnly Property sourceID As Integer
        ReadOnly Property playlistID As Integer
        ReadOnly Property trackID As Integer
        ReadOnly Property TrackDatabaseID As Integer
        Sub Delete()
        Function addTrack(ByVal iTrackToAdd As Object) As IITTrack
        Function AddFile(ByVal filePath As String) As IITOperationStatus
    End Interface

    Public Interface IITPlaylistCollection
        Inherits IEnumerable
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As IITPlaylist
        ReadOnly Property ItemByName(ByVal name As String) As IITPlaylist
    End Interface

    Public Interface IITSource
        ReadOnly Property Name As String
        ReadOnly Property Kind As ITSourceKind
        ReadOnly Property Playlists As IITPlaylistCollection
    End Interface

    Public Interface IITSourceCollection
        Inherits IEnumerable
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As IITSource
        ReadOnly Property ItemByName(ByVal name As String) As IITSource
    End Interface

    Public Interface IITWindow
        ReadOnly Property Name As String
        Property Visible As Boolean
        Property Minimized As Boolean
    End Interface

    Public Interface IITBrowserWindow
        Inherits IITWindow
    End Interface

    Public Interface IITWindowCollection
        Inherits IEnumerable
        ReadOnly Property Count As Integer
        Default ReadOnly Property Item(ByVal index As Integer) As IITWindow
        ReadOnly Property ItemByName(ByVal name As String) As IITWindow
    End Interface

    Public Interface IiTunes
        ReadOnly Property Sources As IITSourceCollection
        ReadOnly Property Windows As IITWindowCollection
        ReadOnly Property BrowserWindow As IITBrowserWindow
        ReadOnly Property LibraryXMLPath As String
        Property ForceToForegroundOnDialog As Boolean
        Property VisualsEnabled As Boolean
        Property FullScreenVisuals As Boolean
        Function CreatePlaylistInSource(ByVal playlistName As String, ByVal iSource As Object) As IITPlaylist
        Sub Quit()
    End Interface

End Namespace
