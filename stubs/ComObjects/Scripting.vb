' Stand-in for the Scripting Runtime's FileSystemObject (ProgId Scripting.FileSystemObject) and its Drive,
' with System.IO: the drive name of a path and a drive's readiness and volume serial number.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting

    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        ''' <summary>"C:" for "C:\folder\file", "\\server\share" for a UNC path; on Unix the mount point
        ''' holding the path; "" when the path names no drive.</summary>
        Public Function GetDriveName(ByVal Path As String) As String
            If String.IsNullOrEmpty(Path) Then Return ""
            If Path.Length >= 2 AndAlso Path(1) = ":"c AndAlso Char.IsLetter(Path(0)) Then Return Path.Substring(0, 2)
            If Path.StartsWith("\\") Then
                Dim parts As String() = Path.Substring(2).Split("\"c)
                If parts.Length >= 2 Then Return "\\" & parts(0) & "\" & parts(1)
                Return ""
            End If
            If IO.Path.DirectorySeparatorChar = "/"c AndAlso Path.StartsWith("/") Then
                Dim best As String = ""
                For Each d As DriveInfo In DriveInfo.GetDrives()
                    Dim root As String = d.Name.TrimEnd("/"c) & "/"
                    If (Path.TrimEnd("/"c) & "/").StartsWith(root) AndAlso root.Length > best.Length Then best = root
                Next
                If best.Length > 1 Then best = best.TrimEnd("/"c)
                Return best
            End If
            Return ""
        End Function

        Public Function GetDrive(ByVal DriveSpec As String) As Drive
            If String.IsNullOrEmpty(DriveSpec) Then Throw New ArgumentException("Invalid procedure call or argument")
            Dim spec As String = DriveSpec
            If spec.Length = 1 AndAlso Char.IsLetter(spec(0)) Then spec &= ":"
            For Each d As DriveInfo In DriveInfo.GetDrives()
                Dim n As String = d.Name
                If String.Equals(n, spec, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(n.TrimEnd("\"c, "/"c), spec.TrimEnd("\"c, "/"c), StringComparison.OrdinalIgnoreCase) _
                   OrElse (n = "/" AndAlso spec = "/") Then
                    Return New Drive(d)
                End If
            Next
            Throw New IOException("Device unavailable")
        End Function
    End Class

    Public Class Drive
        Private ReadOnly mInfo As DriveInfo

        Friend Sub New(ByVal info As DriveInfo)
            mInfo = info
        End Sub

        Public ReadOnly Property IsReady As Boolean
            Get
                Return mInfo.IsReady
            End Get
        End Property

        ''' <summary>The volume serial number: on Unix the first 32 bits of the file system's UUID (FAT
        ''' and NTFS show their serial there), 0 when the volume has none.</summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                If Not mInfo.IsReady Then Throw New IOException("Device unavailable")
                ' On Windows this stub gives 0 for every ready drive, unlike the Scripting
                ' Runtime, whose SerialNumber gives the volume's serial number there.
                If Path.DirectorySeparatorChar <> "/"c Then Return 0
                Dim uuid As String = VolumeUuid(mInfo.Name)
                Dim hex As String = uuid.Replace("-", "")
                If hex.Length >= 16 AndAlso Not uuid.Contains("-") Then hex = hex.Substring(hex.Length - 8)   ' NTFS: the low half
                If hex.Length < 8 Then Return 0
                Dim value As UInteger
                If Not UInteger.TryParse(hex.Substring(0, 8), Globalization.NumberStyles.HexNumber, Nothing, value) Then Return 0
                Return CInt(CLng(value) - If(value > Integer.MaxValue, 4294967296L, 0L))
            End Get
        End Property

        ' The UUID of the block device mounted at the mount point ("" when there is none).
        Private Shared Function VolumeUuid(ByVal mountPoint As String) As String
            Try
                Dim device As String = ""
                For Each line As String In File.ReadAllLines("/proc/mounts")
                    Dim f As String() = line.Split(" "c)
                    If f.Length >= 2 AndAlso f(1).Replace("\040", " ") = mountPoint.TrimEnd("/"c).PadRight(1, "/"c) Then device = f(0)
                Next
                If Not device.StartsWith("/dev/") OrElse Not Directory.Exists("/dev/disk/by-uuid") Then Return ""
                Dim devName As String = Path.GetFileName(device)
                For Each link As String In Directory.GetFileSystemEntries("/dev/disk/by-uuid")
                    Dim target As String = ReadLink(link)
                    If target <> "" AndAlso Path.GetFileName(target) = devName Then Return Path.GetFileName(link)
                Next
            Catch ex As Exception
            End Try
            Return ""
        End Function

        <DllImport("libc", EntryPoint:="readlink", SetLastError:=True)>
        Private Shared Function NativeReadLink(ByVal path As String, ByVal buf As Byte(), ByVal size As IntPtr) As IntPtr
        End Function

        Private Shared Function ReadLink(ByVal p As String) As String
            Dim buf(4095) As Byte
            Dim n As Long = NativeReadLink(p, buf, New IntPtr(buf.Length)).ToInt64()
            If n <= 0 Then Return ""
            Return System.Text.Encoding.UTF8.GetString(buf, 0, CInt(n))
        End Function
    End Class

End Namespace
