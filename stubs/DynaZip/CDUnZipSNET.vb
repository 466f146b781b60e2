' Stand-in for DynaZip .NET's unzip component CDUnZipSNET (Inner Media), in the global namespace as the
' help viewer reaches it without Imports. Setting ActionDZ runs the action at once; the work is done by
' DotNetZip (Ionic.Zip), traditional PKWARE encryption included.
Imports System.ComponentModel
Imports System.IO
Imports Ionic.Zip

Public Class CDUnZipSNET
    Inherits Component

    Public Enum DUZACTION
        NO_ACTION = 0
        EXTRACT = 1
        DZ_LIST = 2
        DZ_EVENTINFO = 3
        TOMEMORY = 4
    End Enum

    Public Enum UNZIPRESPONSE
        DZRET_SUCCESS = 0
    End Enum

    Public Enum UNZIPSUBOPTION
        UZ_0 = 0
    End Enum

    Public Enum UNZIPSUBOPTION2
        UZSFX_0 = 0
    End Enum

    Public Enum ZIENCINFO
        ZI_0 = 0
    End Enum

    ' Non-zero results (no names of their own in the code that calls this).
    Private Const ErrZipFile As Integer = 2
    Private Const ErrNoMatch As Integer = 11
    Private Const ErrPassword As Integer = 13
    Private Const ErrWrite As Integer = 17

    Private mAction As DUZACTION = DUZACTION.NO_ACTION
    Private mListed As ZipEntry
    Private mListedIndex As Integer = -1

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ' Inputs
    Public Property ZIPFile As String = ""
    Public Property Filespec As String = ""
    Public Property Destination As String = ""
    Public Property DecryptFlag As Boolean
    Public Property DecryptCode As String = ""
    Public Property AllQuiet As Boolean
    Public Property QuietFlag As Boolean
    Public Property RecurseFlag As Boolean
    Public Property NoDirectoryItemsFlag As Boolean
    Public Property NoDirectoryNamesFlag As Boolean
    Public Property OverwriteFlag As Boolean
    Public Property StartingOffset As Integer
    Public Property StartingOffsetH As Integer
    Public Property MemoryBlockSize As Integer
    Public Property MemoryBlockSizeH As Integer

    ' Settings the designer assigns; they do not change what the actions do here.
    Public Property BackgroundProcessFlag As Boolean
    Public Property ConvertLFToCRLFFlag As Boolean
    Public Property DiagnosticFlag As Boolean
    Public Property ExtProgTitle As String = ""
    Public Property FreshenFlag As Boolean
    Public Property MajorStatusFlag As Boolean
    Public Property MessageCallbackFlag As Boolean
    Public Property MinorStatusFlag As Boolean
    Public Property RenameCallbackFlag As Boolean
    Public Property ReturnCount As Integer
    Public Property ReturnString As String = ""
    Public Property TestFlag As Boolean
    Public Property UnZIPIndex As Integer = -1
    Public Property UnZIPString As String = ""
    Public Property UnZIPStringOffset As Integer
    Public Property UnZIPStringOffsetH As Integer
    Public Property UnZIPStringSize As Integer
    Public Property UnZIPStringSizeH As Integer
    Public Property UnzipSubOptions As UNZIPSUBOPTION
    Public Property UnzipSubOptions2 As UNZIPSUBOPTION2
    Public Property UpdateFlag As Boolean
    Public Property UseEncodedBinary As Boolean
    Public Property WaitSeconds As Integer

    ' Outputs
    Public Property ErrorCode As UNZIPRESPONSE
    Public Property MemoryBlock As Byte()
    Public Property zi_attr As Integer
    Public Property zi_cMethod As Short
    Public Property zi_cOption As Short
    Public Property zi_cPathType As Short
    Public Property zi_crc_32 As Integer
    Public Property zi_cSize As Integer
    Public Property zi_cSizeHighPart As Integer
    Public Property zi_DateTime As String = ""
    Public Property zi_DateTimeEx As String = ""
    Public Property zi_EncryptInfo As ZIENCINFO
    Public Property zi_ExtVersion As Integer
    Public Property zi_FileName As String = ""
    Public Property zi_Index As Integer
    Public Property zi_oSize As Integer
    Public Property zi_oSizeHighPart As Integer
    Public Property zi_resv1 As Integer

    ''' <summary>Setting the action runs it; ErrorCode tells the result.</summary>
    Public Property ActionDZ As DUZACTION
        Get
            Return mAction
        End Get
        Set(ByVal value As DUZACTION)
            mAction = value
            If value = DUZACTION.NO_ACTION Then Exit Property
            Dim rc As Integer
            Try
                Using zip As ZipFile = OpenArchive()
                    If zip Is Nothing Then
                        rc = ErrZipFile
                    Else
                        Select Case value
                            Case DUZACTION.DZ_LIST : rc = List(zip)
                            Case DUZACTION.DZ_EVENTINFO : rc = EventInfo()
                            Case DUZACTION.TOMEMORY : rc = ToMemory(zip)
                            Case DUZACTION.EXTRACT : rc = Extract(zip)
                        End Select
                    End If
                End Using
            Catch ex As BadPasswordException
                rc = ErrPassword
            Catch ex As ZipException
                rc = ErrZipFile
            Catch ex As IOException
                rc = ErrWrite
            End Try
            ErrorCode = CType(rc, UNZIPRESPONSE)
        End Set
    End Property

    Private Function OpenArchive() As ZipFile
        If String.IsNullOrEmpty(ZIPFile) OrElse Not File.Exists(NativePath(ZIPFile)) Then Return Nothing
        Return Ionic.Zip.ZipFile.Read(NativePath(ZIPFile))
    End Function

    ''' <summary>Entries whose name fits Filespec: the full path inside the archive (either slash), or
    ''' the bare name when Filespec has no folder part. Case is ignored, * and ? are wildcards.</summary>
    Private Function Matches(ByVal zip As ZipFile) As List(Of ZipEntry)
        Dim found As New List(Of ZipEntry)
        Dim spec As String = If(Filespec, "").Trim().Trim(Chr(34)).Replace("/", "\").TrimStart("\"c)
        If spec = "" Then spec = "*"
        Dim specHasFolder As Boolean = spec.Contains("\")
        Dim pattern As String = Wildcard(spec)
        For Each ze As ZipEntry In zip.Entries
            If ze.IsDirectory Then Continue For
            Dim full As String = ze.FileName.Replace("/", "\")
            Dim bare As String = full.Substring(full.LastIndexOf("\"c) + 1)
            If System.Text.RegularExpressions.Regex.IsMatch(full, pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase) _
               OrElse (Not specHasFolder AndAlso System.Text.RegularExpressions.Regex.IsMatch(bare, pattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
                found.Add(ze)
            End If
        Next
        Return found
    End Function

    Private Shared Function Wildcard(ByVal spec As String) As String
        Dim rx As String = System.Text.RegularExpressions.Regex.Escape(spec).Replace("\*", ".*").Replace("\?", ".")
        If spec = "*.*" Then rx = ".*"
        Return "^" & rx & "$"
    End Function

    Private Function List(ByVal zip As ZipFile) As Integer
        Dim found As List(Of ZipEntry) = Matches(zip)
        ReturnCount = found.Count
        mListed = Nothing
        mListedIndex = -1
        If found.Count = 0 Then
            ClearInfo()
            Return ErrNoMatch
        End If
        mListed = found(0)
        mListedIndex = zip.Entries.ToList().IndexOf(mListed)
        Return 0
    End Function

    ''' <summary>Fills the zi_* fields from the entry the last DZ_LIST found.</summary>
    Private Function EventInfo() As Integer
        If mListed Is Nothing Then
            ClearInfo()
            Return ErrNoMatch
        End If
        With mListed
            zi_FileName = .FileName.Replace("/", "\")
            zi_Index = mListedIndex
            zi_oSize = CInt(.UncompressedSize And &H7FFFFFFFL)
            zi_oSizeHighPart = CInt(.UncompressedSize >> 32)
            zi_cSize = CInt(.CompressedSize And &H7FFFFFFFL)
            zi_cSizeHighPart = CInt(.CompressedSize >> 32)
            zi_crc_32 = .Crc
            zi_cMethod = CShort(.CompressionMethod)
            zi_attr = CInt(.Attributes)
            zi_DateTime = .LastModified.ToString("MM-dd-yy HH:mm")
            zi_DateTimeEx = .LastModified.ToString("yyyy-MM-dd HH:mm:ss")
            zi_EncryptInfo = CType(If(.UsesEncryption, 1, 0), ZIENCINFO)
        End With
        Return 0
    End Function

    Private Sub ClearInfo()
        zi_FileName = ""
        zi_oSize = 0
        zi_oSizeHighPart = 0
        zi_cSize = 0
        zi_cSizeHighPart = 0
        zi_crc_32 = 0
    End Sub

    Private Function ReadEntry(ByVal ze As ZipEntry) As Byte()
        Using ms As New MemoryStream()
            If ze.UsesEncryption Then
                If Not DecryptFlag Then Throw New BadPasswordException("The entry is encrypted and DecryptFlag is off.")
                ze.ExtractWithPassword(ms, DecryptCode)
            Else
                ze.Extract(ms)
            End If
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>The first entry fitting Filespec into MemoryBlock, from StartingOffset on, at most
    ''' MemoryBlockSize bytes (the whole rest when no size is given).</summary>
    Private Function ToMemory(ByVal zip As ZipFile) As Integer
        MemoryBlock = Nothing
        Dim found As List(Of ZipEntry) = Matches(zip)
        If found.Count = 0 Then Return ErrNoMatch
        Dim data As Byte() = ReadEntry(found(0))
        Dim offset As Long = (CLng(StartingOffsetH) << 32) + (CLng(StartingOffset) And &HFFFFFFFFL)
        Dim size As Long = (CLng(MemoryBlockSizeH) << 32) + (CLng(MemoryBlockSize) And &HFFFFFFFFL)
        If offset > data.Length Then offset = data.Length
        Dim count As Long = data.Length - offset
        If size > 0 AndAlso size < count Then count = size
        Dim block(CInt(count) - 1) As Byte
        Array.Copy(data, offset, block, 0, count)
        MemoryBlock = block
        Return 0
    End Function

    ''' <summary>Every entry fitting Filespec into Destination, flat when NoDirectoryNamesFlag is set.</summary>
    Private Function Extract(ByVal zip As ZipFile) As Integer
        Dim found As List(Of ZipEntry) = Matches(zip)
        If found.Count = 0 Then Return ErrNoMatch
        Dim rc As Integer = 0
        For Each ze As ZipEntry In found
            Dim name As String = ze.FileName.Replace("/", "\")
            If NoDirectoryNamesFlag Then name = name.Substring(name.LastIndexOf("\"c) + 1)
            Dim target As String = JoinPath(Destination, name)
            If File.Exists(target) AndAlso Not OverwriteFlag Then Continue For
            Try
                Dim data As Byte() = ReadEntry(ze)
                Dim folder As String = Path.GetDirectoryName(target)
                If Not String.IsNullOrEmpty(folder) Then Directory.CreateDirectory(folder)
                File.WriteAllBytes(target, data)
            Catch ex As BadPasswordException
                rc = ErrPassword
            Catch ex As IOException
                rc = ErrWrite
            Catch ex As UnauthorizedAccessException
                rc = ErrWrite
            End Try
        Next
        Return rc
    End Function

    Friend Shared Function JoinPath(ByVal folder As String, ByVal name As String) As String
        If String.IsNullOrEmpty(folder) Then Return NativePath(name)
        If folder.EndsWith("\") OrElse folder.EndsWith("/") Then Return NativePath(folder & name)
        Return NativePath(folder & "\" & name)
    End Function

    ' The code builds paths with backslashes; on Unix they are folder separators too.
    Friend Shared Function NativePath(ByVal p As String) As String
        If p Is Nothing OrElse Path.DirectorySeparatorChar = "\"c Then Return p
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

End Class
