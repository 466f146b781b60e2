' Stand-in for DynaZip .NET's zip component CDZipSNET (Inner Media), in the global namespace as the
' help viewer reaches it without Imports. Setting ActionDZ = ADD adds (or replaces) the files named in
' ItemList; the work is done by DotNetZip (Ionic.Zip), with traditional PKWARE encryption when
' EncryptFlag is set.
Imports System.ComponentModel
Imports System.IO
Imports Ionic.Zip

Public Class CDZipSNET
    Inherits Component

    Public Enum DZACTION
        NO_ACTION = 0
        ADD = 1
    End Enum

    Public Enum ZIPRESPONSE
        ZRET_0 = 0
    End Enum

    Public Enum MULTIVOLCONTROL
        [Nothing] = 0
    End Enum

    Public Enum SEI
        ZSE_0 = 0
    End Enum

    Public Enum ZIPSUBOPTION
        ZP_0 = 0
    End Enum

    Public Enum ZIPSUBOPTION2
        ZPSFX_0 = 0
    End Enum

    ' Non-zero results (no names of their own in the code that calls this).
    Private Const ErrNoFiles As Integer = 11
    Private Const ErrZipFile As Integer = 2
    Private Const ErrWrite As Integer = 17

    Private mAction As DZACTION = DZACTION.NO_ACTION

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ' Inputs
    Public Property ZIPFile As String = ""
    Public Property ItemList As String = ""
    Public Property CompressionFactor As Integer = 5
    Public Property EncryptFlag As Boolean
    Public Property EncryptCode As String = ""
    Public Property AllQuiet As Boolean
    Public Property QuietFlag As Boolean
    Public Property RecurseFlag As Boolean
    Public Property NoDirectoryEntriesFlag As Boolean
    Public Property NoDirectoryNamesFlag As Boolean
    Public Property Comment As String = ""
    Public Property AddCommentFlag As Boolean

    ' Settings the designer assigns; they do not change what ADD does here.
    Public Property AfterDateFlag As Boolean
    Public Property BackgroundProcessFlag As Boolean
    Public Property ConvertLFToCRLFFlag As Boolean
    Public Property [Date] As String = ""
    Public Property DeleteOriginalFlag As Boolean
    Public Property DiagnosticFlag As Boolean
    Public Property DontCompressTheseSuffixesFlag As Boolean
    Public Property DosifyFlag As Boolean
    Public Property ExcludeFollowing As String = ""
    Public Property ExcludeFollowingFlag As Boolean
    Public Property ExtProgTitle As String = ""
    Public Property FileSizeArray As Integer()
    Public Property FixFlag As Boolean
    Public Property FixHarderFlag As Boolean
    Public Property GrowExistingFlag As Boolean
    Public Property IncludeFollowing As String = ""
    Public Property IncludeOnlyFollowingFlag As Boolean
    Public Property IncludeSysandHiddenFlag As Boolean
    Public Property IncludeVolumeFlag As Boolean
    Public Property LargeZIPFilesFlag As Boolean
    Public Property MajorStatusFlag As Boolean
    Public Property MemoryBlock As Byte()
    Public Property MemoryBlockSize As Integer
    Public Property MemoryBlockSizeH As Integer
    Public Property MessageCallbackFlag As Boolean
    Public Property MinorStatusFlag As Boolean
    Public Property MultiVolumeControl As MULTIVOLCONTROL
    Public Property OldAsLatestFlag As Boolean
    Public Property PathForTempFlag As Boolean
    Public Property RenameCallbackFlag As Boolean
    Public Property SEInfo As SEI
    Public Property StoreSuffixes As String = ""
    Public Property TempPath As String = ""
    Public Property UseEncodedBinary As Boolean
    Public Property WaitSeconds As Integer
    Public Property ZIPString As String = ""
    Public Property ZipSubOptions As ZIPSUBOPTION
    Public Property ZipSubOptions2 As ZIPSUBOPTION2

    ' Output
    Public Property ErrorCode As ZIPRESPONSE

    ''' <summary>Setting the action runs it; ErrorCode tells the result.</summary>
    Public Property ActionDZ As DZACTION
        Get
            Return mAction
        End Get
        Set(ByVal value As DZACTION)
            mAction = value
            If value <> DZACTION.ADD Then Exit Property
            Dim rc As Integer
            Try
                rc = Add()
            Catch ex As ZipException
                rc = ErrZipFile
            Catch ex As IOException
                rc = ErrWrite
            Catch ex As UnauthorizedAccessException
                rc = ErrWrite
            End Try
            ErrorCode = CType(rc, ZIPRESPONSE)
        End Set
    End Property

    Private Function Add() As Integer
        Dim files As List(Of String) = ExpandItems()
        If files.Count = 0 OrElse String.IsNullOrEmpty(ZIPFile) Then Return ErrNoFiles
        Dim zipPath As String = CDUnZipSNET.NativePath(ZIPFile)
        Using zip As ZipFile = If(File.Exists(zipPath), Ionic.Zip.ZipFile.Read(zipPath), New ZipFile(zipPath))
            Dim level As Integer = CompressionFactor Mod 10
            zip.CompressionLevel = CType(Math.Max(0, Math.Min(9, level)), Ionic.Zlib.CompressionLevel)
            If EncryptFlag AndAlso Not String.IsNullOrEmpty(EncryptCode) Then
                zip.Password = EncryptCode
                zip.Encryption = EncryptionAlgorithm.PkzipWeak
            Else
                zip.Password = Nothing
                zip.Encryption = EncryptionAlgorithm.None
            End If
            If AddCommentFlag Then zip.Comment = Comment
            For Each f As String In files
                Dim entryName As String
                If NoDirectoryNamesFlag Then
                    entryName = Path.GetFileName(f)
                Else
                    entryName = f.Substring(Path.GetPathRoot(f).Length).Replace("\", "/")
                End If
                ' A stored entry of the same name (either slash, any case) is replaced.
                Dim old As ZipEntry = zip.Entries.FirstOrDefault(Function(ze) String.Equals(ze.FileName.Replace("\", "/"), entryName, StringComparison.OrdinalIgnoreCase))
                If old IsNot Nothing Then zip.RemoveEntry(old)
                zip.AddEntry(entryName, File.ReadAllBytes(f))
            Next
            zip.Save()
        End Using
        Return 0
    End Function

    ''' <summary>ItemList holds file names, each in double quotes where it has blanks; * and ? name
    ''' several files, and RecurseFlag takes those in subfolders as well.</summary>
    Private Function ExpandItems() As List(Of String)
        Dim result As New List(Of String)
        Dim items As New List(Of String)
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(If(ItemList, ""), """([^""]*)""|(\S+)")
            items.Add(If(m.Groups(1).Success, m.Groups(1).Value, m.Groups(2).Value))
        Next
        For Each item As String In items
            Dim p As String = CDUnZipSNET.NativePath(item)
            If p.Contains("*") OrElse p.Contains("?") Then
                Dim folder As String = Path.GetDirectoryName(p)
                If String.IsNullOrEmpty(folder) Then folder = "."
                If Directory.Exists(folder) Then
                    result.AddRange(Directory.GetFiles(folder, Path.GetFileName(p), If(RecurseFlag, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)))
                End If
            ElseIf File.Exists(p) Then
                result.Add(p)
            ElseIf Directory.Exists(p) Then
                result.AddRange(Directory.GetFiles(p, "*", If(RecurseFlag, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)))
            End If
        Next
        Return result
    End Function

End Class
