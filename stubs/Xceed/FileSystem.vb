' Stand-in for Xceed.FileSystem (Xceed Zip for .NET): the file and folder items the code copies between
' disk and a zip archive. Zipped items are read through DotNetZip (see ZipArchive.vb).
Imports System.IO

Namespace Xceed.FileSystem

    Public MustInherit Class FileSystemItem
        Public MustOverride ReadOnly Property FullName As String

        Public Overridable ReadOnly Property Name As String
            Get
                Dim f As String = FullName.TrimEnd("\"c, "/"c)
                Return f.Substring(Math.Max(f.LastIndexOf("\"c), f.LastIndexOf("/"c)) + 1)
            End Get
        End Property

        ' The code builds paths with backslashes; on Unix they are folder separators too.
        Friend Shared Function NativePath(ByVal p As String) As String
            If p Is Nothing OrElse Path.DirectorySeparatorChar = "\"c Then Return p
            Return p.Replace("\"c, Path.DirectorySeparatorChar)
        End Function
    End Class

    Public MustInherit Class AbstractFolder
        Inherits FileSystemItem
    End Class

    Public MustInherit Class AbstractFile
        Inherits FileSystemItem

        Friend MustOverride Function ReadAllBytes() As Byte()

        ''' <summary>Copies this file into a folder (keeping its name) or onto a file.</summary>
        Public Function CopyTo(ByVal destination As FileSystemItem, ByVal replaceExistingFiles As Boolean) As FileSystemItem
            Dim target As String
            If TypeOf destination Is DiskFolder Then
                Dim folder As String = NativePath(destination.FullName)
                Directory.CreateDirectory(folder)
                target = Path.Combine(folder, Name)
            ElseIf TypeOf destination Is DiskFile Then
                target = NativePath(destination.FullName)
                Dim folder As String = Path.GetDirectoryName(target)
                If Not String.IsNullOrEmpty(folder) Then Directory.CreateDirectory(folder)
            Else
                ' The real Xceed CopyTo also accepts zipped folders and files as targets; here
                ' anything but a disk file or folder throws.
                Throw New NotSupportedException("Only disk files and folders can be copy targets here.")
            End If
            If File.Exists(target) AndAlso Not replaceExistingFiles Then
                Throw New IOException("The file '" & target & "' already exists.")
            End If
            File.WriteAllBytes(target, ReadAllBytes())
            Return New DiskFile(target)
        End Function
    End Class

    Public Class DiskFile
        Inherits AbstractFile

        Private ReadOnly mFullName As String

        Public Sub New(ByVal fullName As String)
            mFullName = fullName
        End Sub

        Public Overrides ReadOnly Property FullName As String
            Get
                Return mFullName
            End Get
        End Property

        Friend Overrides Function ReadAllBytes() As Byte()
            Return File.ReadAllBytes(NativePath(mFullName))
        End Function
    End Class

    Public Class DiskFolder
        Inherits AbstractFolder

        Private ReadOnly mFullName As String

        Public Sub New(ByVal fullName As String)
            mFullName = fullName
        End Sub

        Public Overrides ReadOnly Property FullName As String
            Get
                Return mFullName
            End Get
        End Property
    End Class

End Namespace
