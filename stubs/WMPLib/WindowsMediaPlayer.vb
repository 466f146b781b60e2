' Stand-in for the Windows Media Player object (WMPLib.WindowsMediaPlayer / WindowsMediaPlayerClass).
' Every instance sees the same media library (MediaLibrary.vb) and raises the library's change events.
' Nothing is played here; the program plays through its own audio engine.
Namespace WMPLib

    Public Class WindowsMediaPlayer
        Implements IWMPPlayer4

        Public Event CurrentItemChange(ByVal pdispMedia As Object)
        Public Event CurrentMediaItemAvailable(ByVal bstrItemName As String)
        Public Event CurrentPlaylistChange(ByVal change As WMPPlaylistChangeEventType)
        Public Event FolderScanStateChange(ByVal wmpfss As WMPFolderScanState)
        Public Event MediaChange(ByVal Item As Object)
        Public Event MediaCollectionAttributeStringAdded(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
        Public Event MediaCollectionAttributeStringChanged(ByVal bstrAttribName As String, ByVal bstrOldAttribVal As String, ByVal bstrNewAttribVal As String)
        Public Event MediaCollectionAttributeStringRemoved(ByVal bstrAttribName As String, ByVal bstrAttribVal As String)
        Public Event MediaCollectionChange()
        Public Event ModeChange(ByVal ModeName As String, ByVal NewValue As Boolean)
        Public Event PlaylistCollectionChange()
        Public Event ScriptCommand(ByVal scType As String, ByVal Param As String)
        Public Event StringCollectionChange(ByVal pdispStringCollection As Object, ByVal change As WMPStringCollectionChangeEventType, ByVal lCollectionIndex As Integer)

        Private ReadOnly mMedia As New MediaCollection
        Private ReadOnly mPlaylists As New PlaylistCollection

        Public Sub New()
            MediaLibrary.Register(Me)
        End Sub

        Public ReadOnly Property mediaCollection As IWMPMediaCollection
            Get
                Return mMedia
            End Get
        End Property

        Public ReadOnly Property playlistCollection As IWMPPlaylistCollection Implements IWMPPlayer4.playlistCollection
            Get
                Return mPlaylists
            End Get
        End Property

        ''' <summary>Releases the player; the library is written to its file.</summary>
        Public Sub close()
            MediaLibrary.Unregister(Me)
            MediaLibrary.SaveNow()
        End Sub

        ' Called by the library for every change; a failing handler does not reach the caller of the
        ' library method (as with COM events).
        Friend Sub RaiseMediaCollectionChange()
            RaiseEvent MediaCollectionChange()
        End Sub

        Friend Sub RaisePlaylistCollectionChange()
            RaiseEvent PlaylistCollectionChange()
        End Sub

        Friend Sub RaiseMediaChange(ByVal item As Object)
            RaiseEvent MediaChange(item)
        End Sub

        Friend Sub RaiseAttributeStringAdded(ByVal attribute As String, ByVal value As String)
            RaiseEvent MediaCollectionAttributeStringAdded(attribute, value)
        End Sub

        Friend Sub RaiseAttributeStringRemoved(ByVal attribute As String, ByVal value As String)
            RaiseEvent MediaCollectionAttributeStringRemoved(attribute, value)
        End Sub
    End Class

    Public Class WindowsMediaPlayerClass
        Inherits WindowsMediaPlayer
    End Class

End Namespace
