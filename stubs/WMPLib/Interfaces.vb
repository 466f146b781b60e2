' Stand-in for the Windows Media Player type library (WMPLib): the interfaces of the media library and
' its playlists, with only the members the program calls, and the three event enums its handlers take.
Namespace WMPLib

    Public Enum WMPPlaylistChangeEventType
        wmplcUnknown = 0
    End Enum

    Public Enum WMPFolderScanState
        wmpfssUnknown = 0
    End Enum

    Public Enum WMPStringCollectionChangeEventType
        wmpsccetUnknown = 0
    End Enum

    ''' <summary>One item (file) of the media library.</summary>
    ' IWMPMedia and IWMPPlaylist are classes here, not interfaces: several files import them
    ' (Imports WMPLib.IWMPPlaylist), which VB allows for classes only.
    Public MustInherit Class IWMPMedia
        Public MustOverride ReadOnly Property sourceURL As String
        Public MustOverride Function getItemInfo(ByVal bstrItemName As String) As String
        Public MustOverride Sub setItemInfo(ByVal bstrItemName As String, ByVal bstrVal As String)
    End Class

    ''' <summary>A playlist; mediaCollection.getAll returns one that holds the whole library.</summary>
    Public MustInherit Class IWMPPlaylist
        Public MustOverride ReadOnly Property count As Integer
        Public MustOverride Property name As String
        Default Public MustOverride ReadOnly Property Item(ByVal lIndex As Integer) As IWMPMedia
        Public MustOverride Function getItemInfo(ByVal bstrName As String) As String
        Public MustOverride Sub setItemInfo(ByVal bstrName As String, ByVal bstrValue As String)
        Public MustOverride Sub appendItem(ByVal pIWMPMedia As IWMPMedia)
        Public MustOverride Sub removeItem(ByVal pIWMPMedia As IWMPMedia)
    End Class

    Public Interface IWMPPlaylistArray
        ReadOnly Property count As Integer
        Default ReadOnly Property Item(ByVal lIndex As Integer) As IWMPPlaylist
    End Interface

    Public Interface IWMPMediaCollection
        Function add(ByVal bstrURL As String) As IWMPMedia
        Function getAll() As IWMPPlaylist
        Sub remove(ByVal pItem As IWMPMedia, ByVal varfDeleteFile As Boolean)
    End Interface

    Public Interface IWMPPlaylistCollection
        Function newPlaylist(ByVal bstrName As String) As IWMPPlaylist
        Function getAll() As IWMPPlaylistArray
        Sub remove(ByVal pItem As IWMPPlaylist)
        Sub setDeleted(ByVal pItem As IWMPPlaylist, ByVal varfIsDeleted As Boolean)
    End Interface

    Public Interface IWMPPlayer4
        ReadOnly Property playlistCollection As IWMPPlaylistCollection
    End Interface

End Namespace
