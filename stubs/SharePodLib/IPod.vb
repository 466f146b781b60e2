' Stand-in for SharePodLib's device side (SharePodLib.IPod, SharePodLib.SharePodLib): an iPod is a folder.
' Every folder under <local app data>/AudioCDArchiv7-devices/iPod/ (or $AUDIOCDARCHIV7_DEVICES/iPod/) is
' one connected iPod, named like its folder; no folder, no iPod. Its track database is
' iPod_Control/iTunes/iTunesDB.xml in that folder (made on first use); audio files put anywhere in the
' folder join the database with their tags the next time the iPod is read.
Imports System.Globalization
Imports System.Xml.Linq
Imports SharePodLib.Parsers.iTunesDB

Namespace SharePodLib

    Public Enum IPodLoadAction
        DeviceInfo = 1
        All = 2
    End Enum

    Public Enum IPodFamily
        Unknown = 0
        iPhone1G = 2000
        iPhone3G = 2001
        iPhone3GS = 2002
        iPhone4 = 2003
    End Enum

    ''' <summary>Library-wide settings. The licence is only recorded; the stand-in has no limits.</summary>
    Public Class SharePodLib
        Private Shared mLicensee As String = ""

        Public Shared Sub SetLicence(ByVal licensee As String, ByVal licenceKey As String)
            mLicensee = If(licensee, "")
        End Sub
    End Class

    Public Class IPodDeviceInfo
        Friend Sub New(ByVal serial As String, ByVal hashSerial As String, ByVal family As IPodFamily)
            SerialNumber = serial
            SerialNumberForHashing = hashSerial
            Me.Family = family
        End Sub

        Public ReadOnly Property SerialNumber As String
        Public ReadOnly Property SerialNumberForHashing As String
        Public ReadOnly Property Family As IPodFamily
    End Class

    ''' <summary>The drive the iPod's folder lies on: its name is the iPod's name.</summary>
    Public Class IPodFileSystem
        Private ReadOnly mFolder As String

        Friend Sub New(ByVal folder As String)
            mFolder = folder
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(mFolder)
            End Get
        End Property

        Public ReadOnly Property TotalSize As Long
            Get
                Dim d As IO.DriveInfo = DriveOf(mFolder)
                Return If(d Is Nothing, 0, d.TotalSize)
            End Get
        End Property

        Public ReadOnly Property AvailableFreeSpace As Long
            Get
                Dim d As IO.DriveInfo = DriveOf(mFolder)
                Return If(d Is Nothing, 0, d.AvailableFreeSpace)
            End Get
        End Property

        Private Shared Function DriveOf(ByVal path As String) As IO.DriveInfo
            Dim best As IO.DriveInfo = Nothing
            For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
                Try
                    Dim root As String = d.RootDirectory.FullName
                    If path.StartsWith(root, StringComparison.Ordinal) AndAlso d.IsReady AndAlso
                       (best Is Nothing OrElse root.Length > best.RootDirectory.FullName.Length) Then best = d
                Catch ex As Exception
                End Try
            Next
            Return best
        End Function
    End Class

    Public Class IPod
        Private Shared ReadOnly Ejected As New HashSet(Of String)
        Private Shared ReadOnly AudioTypes As String() = {".mp3", ".m4a", ".m4b", ".aac", ".wav", ".aif", ".aiff", ".mp4", ".m4v"}

        Private ReadOnly mFolder As String
        Private ReadOnly mTracks As New List(Of Track)
        Private ReadOnly mPlaylists As New List(Of Playlist)
        Private mDeviceInfo As IPodDeviceInfo

        Private Sub New(ByVal folder As String)
            mFolder = folder
            Load()
        End Sub

        ''' <summary>Root of the device folders: $AUDIOCDARCHIV7_DEVICES or <local app data>/AudioCDArchiv7-devices.</summary>
        Friend Shared ReadOnly Property DevicesRoot As String
            Get
                Dim r As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
                If String.IsNullOrEmpty(r) Then r = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "AudioCDArchiv7-devices")
                Return r
            End Get
        End Property

        Public Shared Function GetAllConnectedIPods() As List(Of IPod)
            Return GetAllConnectedIPods(IPodLoadAction.All)
        End Function

        Public Shared Function GetAllConnectedIPods(ByVal loadAction As IPodLoadAction) As List(Of IPod)
            Dim result As New List(Of IPod)
            Dim root As String = IO.Path.Combine(DevicesRoot, "iPod")
            Try
                IO.Directory.CreateDirectory(root)
            Catch ex As Exception
                Return result
            End Try
            Dim folders As String() = IO.Directory.GetDirectories(root)
            Array.Sort(folders, StringComparer.OrdinalIgnoreCase)
            For Each f As String In folders
                SyncLock Ejected
                    If Ejected.Contains(f) Then Continue For
                End SyncLock
                result.Add(New IPod(f))
            Next
            Return result
        End Function

        Public ReadOnly Property DeviceInfo As IPodDeviceInfo
            Get
                Return mDeviceInfo
            End Get
        End Property

        Public ReadOnly Property FileSystem As IPodFileSystem
            Get
                Return New IPodFileSystem(mFolder)
            End Get
        End Property

        Public ReadOnly Property Tracks As List(Of Track)
            Get
                Return mTracks
            End Get
        End Property

        ''' <summary>The master playlist (all tracks, named like the iPod) first, then the others.</summary>
        Public ReadOnly Property Playlists As List(Of Playlist)
            Get
                Return mPlaylists
            End Get
        End Property

        ''' <summary>The iPod is no longer listed as connected for the rest of this session.</summary>
        Public Sub Eject()
            SyncLock Ejected
                Ejected.Add(mFolder)
            End SyncLock
        End Sub

        Private ReadOnly Property DatabasePath As String
            Get
                Return IO.Path.Combine(mFolder, "iPod_Control", "iTunes", "iTunesDB.xml")
            End Get
        End Property

        Private Sub Load()
            Dim changed As Boolean = False
            Dim root As XElement = Nothing
            If IO.File.Exists(DatabasePath) Then
                root = XDocument.Load(DatabasePath).Root
            Else
                Dim rnd As New Random()
                root = New XElement("iTunesDB",
                    New XAttribute("serial", RandomText(rnd, "0123456789ABCDEFGHJKLMNPQRSTUVWXYZ", 11)),
                    New XAttribute("serialForHashing", RandomText(rnd, "0123456789ABCDEF", 16)),
                    New XAttribute("family", IPodFamily.Unknown.ToString()))
                changed = True
            End If
            Dim family As IPodFamily = IPodFamily.Unknown
            [Enum].TryParse(CStr(root.Attribute("family")), True, family)
            mDeviceInfo = New IPodDeviceInfo(root.@serial, root.@serialForHashing, family)

            Dim byId As New Dictionary(Of Long, Track)
            Dim nextId As Long = 1
            For Each x As XElement In root.Elements("track")
                Dim t As Track = Track.FromXml(x, mFolder)
                nextId = Math.Max(nextId, t.Id + 1)
                If IO.File.Exists(t.FilePath) Then
                    mTracks.Add(t)
                    byId(t.Id) = t
                Else
                    changed = True
                End If
            Next
            ' Audio files put into the folder join the database.
            Dim known As New HashSet(Of String)(mTracks.Select(Function(t) t.FilePath), StringComparer.Ordinal)
            Dim dbFolder As String = IO.Path.GetDirectoryName(DatabasePath)
            For Each f As String In IO.Directory.GetFiles(mFolder, "*", IO.SearchOption.AllDirectories)
                If known.Contains(f) OrElse f.StartsWith(dbFolder, StringComparison.Ordinal) Then Continue For
                If Array.IndexOf(AudioTypes, IO.Path.GetExtension(f).ToLowerInvariant()) < 0 Then Continue For
                Dim t As Track = Track.FromFile(nextId, f)
                nextId += 1
                mTracks.Add(t)
                byId(t.Id) = t
                changed = True
            Next

            Dim master As New Playlist(If(CStr(root.Attribute("name")), IO.Path.GetFileName(mFolder)), True, False, False)
            master.Tracks.AddRange(mTracks)
            mPlaylists.Add(master)
            For Each x As XElement In root.Elements("playlist")
                Dim p As New Playlist(x.@name, False, CStr(x.Attribute("smart")) = "1", CStr(x.Attribute("podcast")) = "1")
                For Each i As XElement In x.Elements("item")
                    Dim t As Track = Nothing
                    If byId.TryGetValue(CLng(i.@id), t) Then p.Tracks.Add(t)
                Next
                mPlaylists.Add(p)
            Next
            If changed Then Save(root)
        End Sub

        Private Sub Save(ByVal root As XElement)
            Try
                root.Elements("track").Remove()
                Dim firstPlaylist As XElement = root.Element("playlist")
                For Each t As Track In mTracks
                    Dim x As XElement = t.ToXml(mFolder)
                    If firstPlaylist Is Nothing Then root.Add(x) Else firstPlaylist.AddBeforeSelf(x)
                Next
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(DatabasePath))
                Call New XDocument(root).Save(DatabasePath)
            Catch ex As Exception
                Trace.WriteLine("SharePodLib: database not saved: " & ex.Message)
            End Try
        End Sub

        Private Shared Function RandomText(ByVal rnd As Random, ByVal chars As String, ByVal length As Integer) As String
            Dim sb As New Text.StringBuilder
            For i As Integer = 1 To length
                sb.Append(chars(rnd.Next(chars.Length)))
            Next
            Return sb.ToString()
        End Function
    End Class

End Namespace
