' Stand-in for the iTunes application object (iTunesLib.iTunesApp / iTunesAppClass). Every instance sees
' the same library (Library.vb): one source of kind Library holding the library playlist and the user
' playlists, and the connected iPods (Devices.vb). There is one browser window, which only remembers whether it is
' shown or minimised. While an application object lives, a process named iTunes runs, as with iTunes' COM server.
Namespace iTunesLib

    Public Class iTunesApp
        Implements IiTunes

        Private Shared ReadOnly mWindow As New BrowserWindowObject

        ''' <summary>iTunes itself: its COM server starts it with the first application object, Quit ends it.</summary>
        Private Shared mProzess As Process

        Public Sub New()
            iTunesLibrary.EnsureLoaded()
            ' A process named iTunes (a copy of cat reading a pipe of this process, so it ends with it too).
            SyncLock mWindow
                ' Any failure to copy or start the process is swallowed, so construction succeeds
                ' even with no iTunes process running, unlike iTunes, where creating the
                ' application object fails with a COM error if its server cannot start.
                Try
                    If mProzess Is Nothing OrElse mProzess.HasExited Then
                        Dim exe As String = IO.Path.Combine(IO.Path.GetTempPath(), "iTunesLib-" & Environment.UserName, "iTunes")
                        If Not IO.File.Exists(exe) Then IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(exe)) : IO.File.Copy("/bin/cat", exe)
                        mProzess = Process.Start(New ProcessStartInfo(exe) With {.UseShellExecute = False, .RedirectStandardInput = True})
                    End If
                Catch ex As Exception
                End Try
            End SyncLock
        End Sub

        Public ReadOnly Property Sources As IITSourceCollection Implements IiTunes.Sources
            Get
                Return New SourceCollection
            End Get
        End Property

        Public ReadOnly Property Windows As IITWindowCollection Implements IiTunes.Windows
            Get
                Return New WindowCollection(mWindow)
            End Get
        End Property

        Public ReadOnly Property BrowserWindow As IITBrowserWindow Implements IiTunes.BrowserWindow
            Get
                Return mWindow
            End Get
        End Property

        ''' <summary>The library file; its write time changes whenever the library does.</summary>
        Public ReadOnly Property LibraryXMLPath As String Implements IiTunes.LibraryXMLPath
            Get
                Return iTunesLibrary.FilePath
            End Get
        End Property

        ''' <summary>
        ''' These three properties are only stored and have no effect, whereas iTunes acts on them;
        ''' for example, setting VisualsEnabled turns its visualizer on or off.
        ''' </summary>
        Public Property ForceToForegroundOnDialog As Boolean Implements IiTunes.ForceToForegroundOnDialog
        Public Property VisualsEnabled As Boolean = True Implements IiTunes.VisualsEnabled
        Public Property FullScreenVisuals As Boolean Implements IiTunes.FullScreenVisuals

        Public Function CreatePlaylistInSource(ByVal playlistName As String, ByVal iSource As Object) As IITPlaylist Implements IiTunes.CreatePlaylistInSource
            If Not TypeOf iSource Is LibrarySource Then Throw New ArgumentException("Playlists can be created in the library source only.")
            Return iTunesLibrary.CreatePlaylist(playlistName)
        End Function

        ''' <summary>Ends the session; the library is written to its file.</summary>
        Public Sub Quit() Implements IiTunes.Quit
            iTunesLibrary.SaveNow()
            SyncLock mWindow
                Try
                    ' Only the process is ended; nothing marks this object as quit, so its members
                    ' stay callable afterwards, unlike iTunes, where calls on the application
                    ' object fail once it has quit.
                    If mProzess IsNot Nothing AndAlso Not mProzess.HasExited Then mProzess.Kill()
                Catch ex As Exception
                End Try
            End SyncLock
        End Sub
    End Class

    Public Class iTunesAppClass
        Inherits iTunesApp
    End Class

    Friend NotInheritable Class BrowserWindowObject
        Implements IITBrowserWindow

        Public ReadOnly Property Name As String Implements IITWindow.Name
            Get
                Return "iTunes"
            End Get
        End Property

        Public Property Visible As Boolean = True Implements IITWindow.Visible
        Public Property Minimized As Boolean Implements IITWindow.Minimized
    End Class

    Friend NotInheritable Class WindowCollection
        Implements IITWindowCollection

        Private ReadOnly mWindows As IITWindow()

        Friend Sub New(ByVal ParamArray windows As IITWindow())
            mWindows = windows
        End Sub

        Public ReadOnly Property Count As Integer Implements IITWindowCollection.Count
            Get
                Return mWindows.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IITWindow Implements IITWindowCollection.Item
            Get
                If index < 1 OrElse index > mWindows.Length Then Throw New ArgumentOutOfRangeException("index")
                Return mWindows(index - 1)
            End Get
        End Property

        Public ReadOnly Property ItemByName(ByVal name As String) As IITWindow Implements IITWindowCollection.ItemByName
            Get
                Return mWindows.FirstOrDefault(Function(w) String.Equals(w.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mWindows.GetEnumerator()
        End Function
    End Class

    ''' <summary>The one source: the library.</summary>
    Friend NotInheritable Class LibrarySource
        Implements IITSource

        Public ReadOnly Property Name As String Implements IITSource.Name
            Get
                Return iTunesLibrary.LibraryName
            End Get
        End Property

        Public ReadOnly Property Kind As ITSourceKind Implements IITSource.Kind
            Get
                Return ITSourceKind.ITSourceKindLibrary
            End Get
        End Property

        Public ReadOnly Property Playlists As IITPlaylistCollection Implements IITSource.Playlists
            Get
                Return New PlaylistCollection(iTunesLibrary.PlaylistObjects())
            End Get
        End Property
    End Class

    Friend NotInheritable Class SourceCollection
        Implements IITSourceCollection

        Private ReadOnly mSources As IITSource() = New IITSource() {New LibrarySource}.Concat(iPodSource.Alle()).ToArray()

        Public ReadOnly Property Count As Integer Implements IITSourceCollection.Count
            Get
                Return mSources.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IITSource Implements IITSourceCollection.Item
            Get
                If index < 1 OrElse index > mSources.Length Then Throw New ArgumentOutOfRangeException("index")
                Return mSources(index - 1)
            End Get
        End Property

        Public ReadOnly Property ItemByName(ByVal name As String) As IITSource Implements IITSourceCollection.ItemByName
            Get
                Return mSources.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mSources.GetEnumerator()
        End Function
    End Class

    Friend NotInheritable Class PlaylistCollection
        Implements IITPlaylistCollection

        Private ReadOnly mLists As List(Of IITPlaylist)

        Friend Sub New(ByVal lists As List(Of IITPlaylist))
            mLists = lists
        End Sub

        Public ReadOnly Property Count As Integer Implements IITPlaylistCollection.Count
            Get
                Return mLists.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As IITPlaylist Implements IITPlaylistCollection.Item
            Get
                If index < 1 OrElse index > mLists.Count Then Throw New ArgumentOutOfRangeException("index")
                Return mLists(index - 1)
            End Get
        End Property

        Public ReadOnly Property ItemByName(ByVal name As String) As IITPlaylist Implements IITPlaylistCollection.ItemByName
            Get
                Return mLists.FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mLists.GetEnumerator()
        End Function
    End Class

End Namespace
