' Stand-in for Xceed.Zip (Xceed Zip for .NET): ZipArchive, ZippedFile and Licenser as the code uses them
' (open an archive on disk, list or pick its files, copy them out, encrypted ones with
' DefaultDecryptionPassword). The reading is done by DotNetZip (Ionic.Zip).
Imports System.IO
Imports System.Text.RegularExpressions
Imports Xceed.FileSystem

Namespace Xceed.Zip

    ''' <summary>The licence key is stored only; nothing here checks it.</summary>
    Public NotInheritable Class Licenser
        Private Sub New()
        End Sub

        Public Shared Property LicenseKey As String = ""
    End Class

    Public Class ZipArchive
        Inherits AbstractFolder

        Private ReadOnly mZipFile As AbstractFile
        Private mUpdateLevel As Integer

        Public Sub New(ByVal zipFile As AbstractFile)
            If zipFile Is Nothing Then Throw New ArgumentNullException("zipFile")
            mZipFile = zipFile
        End Sub

        ''' <summary>Password used for every encrypted entry.</summary>
        Public Property DefaultDecryptionPassword As String = ""

        Public Overrides ReadOnly Property FullName As String
            Get
                Return "\"
            End Get
        End Property

        Public Sub BeginUpdate()
            mUpdateLevel += 1
        End Sub

        Public Sub EndUpdate()
            If mUpdateLevel > 0 Then mUpdateLevel -= 1
        End Sub

        Friend Function OpenZip() As Ionic.Zip.ZipFile
            If TypeOf mZipFile Is DiskFile Then Return Ionic.Zip.ZipFile.Read(NativePath(mZipFile.FullName))
            Return Ionic.Zip.ZipFile.Read(New MemoryStream(mZipFile.ReadAllBytes()))
        End Function

        ''' <summary>The files of the archive (those in subfolders too when recursive), whose names fit
        ''' one of the filters (wildcards * and ?; none means all).</summary>
        Public Function GetFiles(ByVal recursive As Boolean, ByVal ParamArray filters() As Object) As AbstractFile()
            Dim patterns As New List(Of Regex)
            If filters IsNot Nothing Then
                For Each f As Object In filters
                    If f Is Nothing Then Continue For
                    Dim s As String = f.ToString()
                    If s = "*.*" Then s = "*"
                    patterns.Add(New Regex("^" & Regex.Escape(s).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase))
                Next
            End If
            Dim result As New List(Of AbstractFile)
            Using zip As Ionic.Zip.ZipFile = OpenZip()
                For Each ze As Ionic.Zip.ZipEntry In zip.Entries
                    If ze.IsDirectory Then Continue For
                    Dim inner As String = ze.FileName.Replace("/", "\").TrimStart("\"c)
                    If Not recursive AndAlso inner.Contains("\") Then Continue For
                    Dim item As New ZippedFile(Me, inner)
                    If patterns.Count = 0 OrElse patterns.Any(Function(rx) rx.IsMatch(item.Name)) Then result.Add(item)
                Next
            End Using
            Return result.ToArray()
        End Function

        ''' <summary>The file at this path inside the archive ("name" or "folder\name").</summary>
        Public Function GetFile(ByVal name As String) As AbstractFile
            Return New ZippedFile(Me, name.Replace("/", "\").TrimStart("\"c))
        End Function
    End Class

    ''' <summary>A file inside a ZipArchive; FullName is its path in the archive, starting with "\".</summary>
    Public Class ZippedFile
        Inherits AbstractFile

        Private ReadOnly mArchive As ZipArchive
        Private ReadOnly mInnerPath As String

        Friend Sub New(ByVal archive As ZipArchive, ByVal innerPath As String)
            mArchive = archive
            mInnerPath = innerPath
        End Sub

        Public Overrides ReadOnly Property FullName As String
            Get
                Return "\" & mInnerPath
            End Get
        End Property

        Friend Overrides Function ReadAllBytes() As Byte()
            Using zip As Ionic.Zip.ZipFile = mArchive.OpenZip()
                Dim entry As Ionic.Zip.ZipEntry = zip.Entries.FirstOrDefault(Function(ze) Not ze.IsDirectory AndAlso
                    String.Equals(ze.FileName.Replace("/", "\").TrimStart("\"c), mInnerPath, StringComparison.OrdinalIgnoreCase))
                If entry Is Nothing Then Throw New FileNotFoundException("The archive has no file '" & mInnerPath & "'.", mInnerPath)
                Using ms As New MemoryStream()
                    If entry.UsesEncryption Then
                        entry.ExtractWithPassword(ms, mArchive.DefaultDecryptionPassword)
                    Else
                        entry.Extract(ms)
                    End If
                    Return ms.ToArray()
                End Using
            End Using
        End Function
    End Class

End Namespace
