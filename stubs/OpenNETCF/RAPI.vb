' Stand-in for OpenNETCF.Desktop.Communication (RAPI: the desktop's link to a Windows Mobile device).
' The device is a folder: the first folder (by name) under <local app data>/AudioCDArchiv7-devices/
' WindowsMobile/ (or $AUDIOCDARCHIV7_DEVICES/WindowsMobile/) is the device in the cradle; no folder, no
' device. Device paths such as "\Windows\Rings\a.mp3" lie inside that folder and are matched without
' regard to case, as on the device. Its registry answers the device's name (the folder's name).
Imports System.Text.RegularExpressions

Namespace OpenNETCF.Desktop.Communication

    Public Structure MEMORYSTATUS
        Public dwLength As Integer
        Public dwMemoryLoad As Integer
        Public dwTotalPhys As Integer
        Public dwAvailPhys As Integer
    End Structure

    Public Structure STORE_INFORMATION
        Public dwStoreSize As Integer
        Public dwFreeSize As Integer
    End Structure

    Public Structure SYSTEM_INFO
        Public wProcessorArchitecture As Short
        Public dwPageSize As Integer
        Public dwNumberOfProcessors As Integer
    End Structure

    Public Class FileInformation
        Public Property FileName As String
        Public Property FileAttributes As Integer
        Public Property FileSize As Long
        Public Property CreateTime As Date
        Public Property LastAccessTime As Date
        Public Property LastWriteTime As Date
    End Class

    Public Class FileList
        Inherits List(Of FileInformation)
    End Class

    Public Class RAPI

        <Flags>
        Public Enum RAPIFileAttributes
            [ReadOnly] = &H1
            Hidden = &H2
            System = &H4
            Directory = &H10
            Archive = &H20
            Normal = &H80
        End Enum

        Public Enum RAPIFileTime
            CreateTime = 0
            LastAccessTime = 1
            LastWriteTime = 2
        End Enum

        Private mConnected As Boolean

        ''' <summary>A device is present when its folder exists.</summary>
        Public ReadOnly Property DevicePresent As Boolean
            Get
                Return Device.Folder IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Connected As Boolean
            Get
                Return mConnected AndAlso DevicePresent
            End Get
        End Property

        ''' <summary>Connects to the device if one is present; otherwise stays unconnected.</summary>
        Public Sub Connect(ByVal WaitForInit As Boolean, ByVal TimeoutSeconds As Integer)
            ' Both arguments are ignored and the call returns at once, connected or not; in
            ' OpenNETCF, WaitForInit makes Connect wait, up to TimeoutSeconds, for the device to
            ' finish initialising.
            mConnected = DevicePresent
        End Sub

        Public Sub Disconnect()
            mConnected = False
        End Sub

        Private Function Map(ByVal remotePath As String) As String
            If Not Connected Then Throw New InvalidOperationException("Must connect to the device first.")
            Return Device.MapPath(remotePath)
        End Function

        Public Sub CopyFileToDevice(ByVal LocalFileName As String, ByVal RemoteFileName As String, ByVal Overwrite As Boolean)
            Dim target As String = Map(RemoteFileName)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            IO.File.Copy(LocalFileName, target, Overwrite)
        End Sub

        Public Sub CopyFileFromDevice(ByVal LocalFileName As String, ByVal RemoteFileName As String, ByVal Overwrite As Boolean)
            IO.File.Copy(Map(RemoteFileName), LocalFileName, Overwrite)
        End Sub

        Public Function DeviceFileExists(ByVal RemoteFileName As String) As Boolean
            Return IO.File.Exists(Map(RemoteFileName))
        End Function

        Public Sub DeleteDeviceFile(ByVal FileName As String)
            Dim f As String = Map(FileName)
            If Not IO.File.Exists(f) Then Throw New IO.FileNotFoundException("No such file on the device.", FileName)
            IO.File.Delete(f)
        End Sub

        Public Sub RemoveDeviceDirectory(ByVal PathName As String, ByVal Recurse As Boolean)
            IO.Directory.Delete(Map(PathName), Recurse)
        End Sub

        Public Function GetDeviceFileSize(ByVal FileName As String) As Long
            Return New IO.FileInfo(Map(FileName)).Length
        End Function

        Public Sub SetDeviceFileAttributes(ByVal FileName As String, ByVal Attributes As RAPIFileAttributes)
            IO.File.SetAttributes(Map(FileName), CType(CInt(Attributes), IO.FileAttributes))
        End Sub

        Public Sub SetDeviceFileTime(ByVal FileName As String, ByVal TimeType As RAPIFileTime, ByVal Time As Date)
            Dim f As String = Map(FileName)
            Select Case TimeType
                Case RAPIFileTime.CreateTime : IO.File.SetCreationTime(f, Time)
                Case RAPIFileTime.LastAccessTime : IO.File.SetLastAccessTime(f, Time)
                Case Else : IO.File.SetLastWriteTime(f, Time)
            End Select
        End Sub

        ''' <summary>Lists the files and folders matching a device path such as "\My Documents\*".</summary>
        Public Function EnumFiles(ByVal FileName As String) As FileList
            Dim list As New FileList
            Dim cut As Integer = FileName.LastIndexOfAny({"\"c, "/"c})
            Dim folder As String = Map(If(cut < 0, "\", FileName.Substring(0, cut + 1)))
            Dim pattern As String = If(cut < 0, FileName, FileName.Substring(cut + 1))
            If pattern = "" Then pattern = "*"
            If Not IO.Directory.Exists(folder) Then Return list
            Dim rx As New Regex("^" & Regex.Escape(pattern).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
            For Each entry As String In IO.Directory.GetFileSystemEntries(folder)
                Dim name As String = IO.Path.GetFileName(entry)
                If Not rx.IsMatch(name) Then Continue For
                Dim isDir As Boolean = IO.Directory.Exists(entry)
                Dim info As IO.FileSystemInfo = If(isDir, CType(New IO.DirectoryInfo(entry), IO.FileSystemInfo), New IO.FileInfo(entry))
                list.Add(New FileInformation With {
                    .FileName = name, .FileAttributes = CInt(info.Attributes) Or If(isDir, CInt(RAPIFileAttributes.Directory), 0),
                    .FileSize = If(isDir, 0, CType(info, IO.FileInfo).Length),
                    .CreateTime = info.CreationTime, .LastAccessTime = info.LastAccessTime, .LastWriteTime = info.LastWriteTime})
            Next
            Return list
        End Function

        ''' <summary>The device's memory is not known here; only the structure's length is set.</summary>
        Public Sub GetDeviceMemoryStatus(ByRef ms As MEMORYSTATUS)
            If Not Connected Then Throw New InvalidOperationException("Must connect to the device first.")
            ms.dwLength = Runtime.InteropServices.Marshal.SizeOf(GetType(MEMORYSTATUS))
        End Sub

        ''' <summary>Store size and free space of the drive the device's folder lies on.</summary>
        Public Sub GetDeviceStoreInformation(ByRef si As STORE_INFORMATION)
            Dim f As String = Map("\")
            Dim best As IO.DriveInfo = Nothing
            For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
                Try
                    If d.IsReady AndAlso f.StartsWith(d.RootDirectory.FullName, StringComparison.Ordinal) AndAlso
                       (best Is Nothing OrElse d.RootDirectory.FullName.Length > best.RootDirectory.FullName.Length) Then best = d
                Catch ex As Exception
                End Try
            Next
            If best Is Nothing Then Return
            si.dwStoreSize = CInt(Math.Min(best.TotalSize, Integer.MaxValue))
            si.dwFreeSize = CInt(Math.Min(best.AvailableFreeSpace, Integer.MaxValue))
        End Sub

        Public Sub GetDeviceSystemInfo(ByRef si As SYSTEM_INFO)
            If Not Connected Then Throw New InvalidOperationException("Must connect to the device first.")
            ' Only the page size is set, and it is the desktop's own page size; processor
            ' architecture and processor count are left as passed in, whereas the OpenNETCF call
            ' fills the structure from the device.
            si.dwPageSize = Environment.SystemPageSize
        End Sub
    End Class

    ''' <summary>The device's registry: HKLM\Ident\Name and HKCU\...\Windows CE Services\DeviceFriendlyName give its name.</summary>
    Public Class CERegistry
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property LocalMachine As CERegistryKey
            Get
                Return New CERegistryKey("HKEY_LOCAL_MACHINE")
            End Get
        End Property

        Public Shared ReadOnly Property CurrentUser As CERegistryKey
            Get
                Return New CERegistryKey("HKEY_CURRENT_USER")
            End Get
        End Property
    End Class

    Public Class CERegistryKey
        Private ReadOnly mPath As String

        Friend Sub New(ByVal path As String)
            mPath = path
        End Sub

        Private Function Values() As Dictionary(Of String, Object)
            Dim name As String = If(Device.Folder Is Nothing, "", IO.Path.GetFileName(Device.Folder))
            Select Case mPath.ToUpperInvariant()
                Case "HKEY_LOCAL_MACHINE\IDENT"
                    ' Only this key and the one below have values, and "Desc" is a fixed text;
                    ' every other key reads as holding none, unlike a real device registry.
                    Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"Name", name}, {"Desc", "Windows Mobile"}}
                Case "HKEY_CURRENT_USER\SOFTWARE\MICROSOFT\WINDOWS CE SERVICES"
                    Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {{"DeviceFriendlyName", name}}
            End Select
            Return Nothing
        End Function

        ''' <summary>Nothing when the key does not exist.</summary>
        Public Function OpenSubKey(ByVal name As String) As CERegistryKey
            Dim k As New CERegistryKey(mPath & "\" & name.Trim("\"c))
            ' Prefixes of the Windows CE Services path open as keys without values, so callers can
            ' walk down to it one level at a time.
            If k.Values() Is Nothing AndAlso Not KnownPrefix(k.mPath) Then Return Nothing
            Return k
        End Function

        Private Shared Function KnownPrefix(ByVal path As String) As Boolean
            Dim p As String = path.ToUpperInvariant() & "\"
            Return "HKEY_CURRENT_USER\SOFTWARE\MICROSOFT\WINDOWS CE SERVICES\".StartsWith(p, StringComparison.Ordinal)
        End Function

        Public Function GetValue(ByVal name As String) As Object
            Return GetValue(name, Nothing)
        End Function

        Public Function GetValue(ByVal name As String, ByVal defaultValue As Object) As Object
            Dim v As Dictionary(Of String, Object) = Values()
            Dim result As Object = Nothing
            If v IsNot Nothing AndAlso v.TryGetValue(name, result) Then Return result
            Return defaultValue
        End Function

        ''' <summary>
        ''' Does nothing in this stub; the OpenNETCF key closes its handle on the device here.
        ''' </summary>
        Public Sub Close()
        End Sub
    End Class

    Friend NotInheritable Class Device
        Private Sub New()
        End Sub

        ''' <summary>The device's folder, or Nothing when no device is there.</summary>
        Friend Shared ReadOnly Property Folder As String
            Get
                Dim root As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
                If String.IsNullOrEmpty(root) Then root = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "AudioCDArchiv7-devices")
                root = IO.Path.Combine(root, "WindowsMobile")
                Try
                    IO.Directory.CreateDirectory(root)
                    Dim folders As String() = IO.Directory.GetDirectories(root)
                    If folders.Length = 0 Then Return Nothing
                    Array.Sort(folders, StringComparer.OrdinalIgnoreCase)
                    Return folders(0)
                Catch ex As Exception
                    Return Nothing
                End Try
            End Get
        End Property

        ''' <summary>The local path of a device path; existing names are matched without regard to case.</summary>
        Friend Shared Function MapPath(ByVal remotePath As String) As String
            Dim current As String = Folder
            If current Is Nothing Then Throw New InvalidOperationException("No device connected.")
            For Each part As String In If(remotePath, "").Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
                If part = "." Then Continue For
                If part = ".." Then Throw New ArgumentException("Invalid device path: " & remotePath)
                Dim actual As String = part
                If IO.Directory.Exists(current) Then
                    For Each entry As String In IO.Directory.GetFileSystemEntries(current)
                        If String.Equals(IO.Path.GetFileName(entry), part, StringComparison.OrdinalIgnoreCase) Then actual = IO.Path.GetFileName(entry) : Exit For
                    Next
                End If
                current = IO.Path.Combine(current, actual)
            Next
            Return current
        End Function
    End Class

End Namespace
