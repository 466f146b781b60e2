' Stand-in for the NuMediaSoft NMSDVDNet images (IAudioCDImage, IDataImage, IFileLayout) and what they
' write. An audio CD: the track files are copied onto the disc folder as "NN - title.ext" with a cue
' sheet (disc.cue, with CD-Text when asked for); sizes count 75 blocks a second plus the 2-second lead-in
' gap. A data disc: the file layout is built into an ISO 9660/Joliet image "<label>.iso" on the disc
' folder by DiscUtils.Iso9660 (no UDF part) and, if VerifyData is set, read back and compared.
' Status, progress, track, error and verify callbacks come from the writing thread.
Imports System.Globalization
Imports System.Text

Namespace NuMediaSoft.NMSDVDNet

    Public Interface IAudioCDImage
        Enum eAudioWriteMode
            eCDText = &H1
        End Enum

        Property ImageID As Integer
        Property WriteSpeed As Integer
        Property CacheMode As Boolean
        Property TestMode As Boolean
        Property BufferProtect As Boolean
        Property AudioWriteMode As Integer
        Property CloseDisc As Boolean
        Property OnWriteStatusEvent As OnWriteStatusEventHandler
        Property OnWriteErrorEvent As OnWriteErrorEventHandler
        Property OnTrackFileStatusEvent As OnTrackFileStatusEventHandler
        Property OnTrackFileWarningEvent As OnTrackFileWarningEventHandler
        Property OnAVStatusEvent As OnAVStatusEventHandler
        Sub ClearTracks()
        ''' <summary>Puts a file in as track <paramref name="trackNumber"/> (from 1); False if it cannot be read as audio.</summary>
        Function InsertTrack(ByVal filePath As String, ByVal trackNumber As Integer) As Boolean
        Function GetTrackCount() As Integer
        Function GetTrackSizeBlocks(ByVal trackNumber As Integer) As Integer
        Function GetImageSizeBlocks() As Integer
        ''' <summary>Starts writing on a worker thread; False if it cannot start.</summary>
        Function WriteDisc(ByVal device As IDevice) As Boolean
    End Interface

    Public Interface IFileLayout
        Sub ResetLayout()
        ''' <summary>Adds a file at a path of the image such as "\Music\a.mp3" (for the data-disc writing step).</summary>
        Function AddFile(ByVal imagePath As String, ByVal sourcePath As String) As IDataItem
    End Interface

    Public Interface IDataImage
        Enum eVolumeType
            ISO9660 = 0
            ISOUDF = 1
        End Enum

        Enum eISOLevel
            Level1 = 1
            Level2 = 2
        End Enum

        Property VolumeType As eVolumeType
        Property ISOLevel As eISOLevel
        Property UseFileDates As Boolean
        Property VerifyData As Boolean
        Property VolumeLabel As String
        Property OnWriteStatusEvent As OnWriteStatusEventHandler
        Property OnWriteErrorEvent As OnWriteErrorEventHandler
        Property OnTrackFileStatusEvent As OnTrackFileStatusEventHandler
        Property OnTrackFileWarningEvent As OnTrackFileWarningEventHandler
        Property OnFileVerifyStartEvent As OnFileVerifyStartEventHandler
        Property OnFileVerifyEvent As OnFileVerifyEventHandler
        Property OnFileVerifyCompleteEvent As OnFileVerifyCompleteEventHandler
        Property FileLayout_OnLayoutResetEvent As FileLayout_OnLayoutResetEventHandler
        Property FileLayout_OnItemAddedEvent As FileLayout_OnItemAddedEventHandler
        Property FileLayout_OnItemEnumEvent As FileLayout_OnItemEnumEventHandler
        Property FileLayout_OnItemImagePathChangedEvent As FileLayout_OnItemImagePathChangedEventHandler
        Property FileLayout_OnItemRemovedEvent As FileLayout_OnItemRemovedEventHandler
        Property FileLayout_OnItemRenamedEvent As FileLayout_OnItemRenamedEventHandler
        Property FileLayout_OnItemReplaceFileEnumEvent As FileLayout_OnItemReplaceFileEventHandler
        Function GetFileLayout() As IFileLayout
        Function GetImageSizeBytes() As ULong
        ''' <summary>Starts writing on a worker thread; False if it cannot start.</summary>
        Function WriteDisc(ByVal device As IDevice) As Boolean
    End Interface

#Region "Status and error objects"

    Friend NotInheritable Class WriteStatus
        Implements IWriteStatus

        Private ReadOnly mCode As IWriteStatus.eWriteStatusCode
        Private ReadOnly mProgress As Integer

        Friend Sub New(ByVal code As IWriteStatus.eWriteStatusCode, ByVal progress As Integer)
            mCode = code
            mProgress = Math.Max(0, Math.Min(100, progress))
        End Sub

        Public Function GetWriteStatusCode() As IWriteStatus.eWriteStatusCode Implements IWriteStatus.GetWriteStatusCode
            Return mCode
        End Function

        Public Function GetImageProgress() As Integer Implements IWriteStatus.GetImageProgress
            Return mProgress
        End Function
    End Class

    Friend NotInheritable Class FileError
        Implements IFileError, IFileStatus

        Private ReadOnly mCode As Integer
        Private ReadOnly mMessage As String
        Private ReadOnly mFile As String

        Friend Sub New(ByVal code As Integer, ByVal message As String, ByVal file As String)
            mCode = code
            mMessage = message
            mFile = file
        End Sub

        Public Function GetFileErrorCode() As Integer Implements IFileError.GetFileErrorCode
            Return mCode
        End Function

        Public Function GetErrorMsg() As String Implements IFileError.GetErrorMsg
            Return mMessage
        End Function

        Public Function GetFileName() As String Implements IFileError.GetFileName, IFileStatus.GetFileName
            Return mFile
        End Function
    End Class

    Friend NotInheritable Class WriteError
        Implements IWriteError

        Private ReadOnly mCode As IWriteError.eWriteErrorCode
        Private ReadOnly mMessage As String
        Private ReadOnly mFileError As IFileError

        Friend Sub New(ByVal code As IWriteError.eWriteErrorCode, ByVal message As String, Optional ByVal file As String = "")
            mCode = code
            mMessage = message
            mFileError = New FileError(CInt(code), message, file)
        End Sub

        Public Function GetWriteErrorCode() As IWriteError.eWriteErrorCode Implements IWriteError.GetWriteErrorCode
            Return mCode
        End Function

        Public Function GetErrorMsg() As String Implements IWriteError.GetErrorMsg
            Return mMessage
        End Function

        Public Function GetSystemErrorCode() As Integer Implements IWriteError.GetSystemErrorCode
            Return If(mCode = IWriteError.eWriteErrorCode.systemError, 1, 0)
        End Function

        Public Function GetDeviceError() As IDeviceError Implements IWriteError.GetDeviceError
            Return New DeviceError(mMessage)
        End Function

        Public Function GetFileError() As IFileError Implements IWriteError.GetFileError
            Return mFileError
        End Function
    End Class

#End Region

    ''' <summary>What both images share: the checks before writing and the reporting while writing.</summary>
    Friend MustInherit Class ImageBase
        Friend StatusCallback As OnWriteStatusEventHandler
        Friend ErrorCallback As OnWriteErrorEventHandler
        Friend TrackCallback As OnTrackFileStatusEventHandler
        Friend WarningCallback As OnTrackFileWarningEventHandler
        Friend ImageIdentifier As Integer

        Protected Sub Status(ByVal code As IWriteStatus.eWriteStatusCode, Optional ByVal progress As Integer = 0)
            Disc.Fire(StatusCallback, Me, New OnWriteStatusEventArgs(New WriteStatus(code, progress)))
        End Sub

        Protected Sub Failed(ByVal code As IWriteError.eWriteErrorCode, ByVal message As String, Optional ByVal file As String = "")
            Disc.Fire(ErrorCallback, Me, New OnWriteErrorEventArgs(New WriteError(code, message, file), ImageIdentifier))
        End Sub

        ''' <summary>Checks the recorder and the disc and marks the recorder busy; False (with an error callback) if writing cannot start.</summary>
        Protected Function StartWriting(ByVal device As IDevice, ByVal blocks As Long) As Boolean
            Dim problem As String = Nothing
            SyncLock Disc.Lock
                If Not TypeOf device Is Recorder Then
                    problem = "Unknown recorder."
                ElseIf Disc.Busy Then
                    problem = "The recorder is busy."
                ElseIf Disc.Media = IDiscInfo.eMediaType.eNoMedia Then
                    problem = "No disc in the recorder."
                ElseIf Disc.Status = IDiscInfo.eDiscStatus.eDisc_COMPLETE Then
                    problem = "The disc is closed."
                ElseIf blocks > Disc.CapacityBlocks - Disc.UsedBlocks Then
                    problem = "The disc has not enough free space."
                Else
                    Disc.Busy = True
                End If
            End SyncLock
            If problem Is Nothing Then Return True
            Failed(IWriteError.eWriteErrorCode.DeviceError, problem)
            Return False
        End Function

        ''' <summary>Runs the writing on a worker thread; the recorder is free again afterwards.</summary>
        Protected Sub RunWorker(ByVal work As Action)
            Dim t As New Threading.Thread(
                Sub()
                    Try
                        work()
                    Catch ex As Exception
                        Failed(IWriteError.eWriteErrorCode.systemError, ex.Message)
                        Status(IWriteStatus.eWriteStatusCode.AbortedEvent)
                    Finally
                        SyncLock Disc.Lock
                            Disc.Busy = False
                        End SyncLock
                    End Try
                End Sub)
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>Copies a file in pieces, reporting the share of <paramref name="total"/> written so far.</summary>
        Protected Sub CopyWithProgress(ByVal source As String, ByVal target As String, ByRef done As Long, ByVal total As Long)
            Using input As IO.FileStream = IO.File.OpenRead(source), output As IO.FileStream = IO.File.Create(target)
                Dim buffer(1048575) As Byte
                Dim n As Integer = input.Read(buffer, 0, buffer.Length)
                Do While n > 0
                    output.Write(buffer, 0, n)
                    done += n
                    Status(IWriteStatus.eWriteStatusCode.InputWriting, CInt(done * 100 \ Math.Max(1, total)))
                    n = input.Read(buffer, 0, buffer.Length)
                Loop
            End Using
        End Sub

        Protected Shared Function SafeName(ByVal s As String) As String
            For Each c As Char In IO.Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c})
                s = s.Replace(c, "_"c)
            Next
            Return s.Trim()
        End Function
    End Class

    Friend NotInheritable Class AudioCDImage
        Inherits ImageBase
        Implements IAudioCDImage

        Private Const BlocksPerSecond As Integer = 75
        Private Const LeadInGap As Integer = 150

        Private NotInheritable Class AudioTrack
            Friend Path As String
            Friend Blocks As Integer
            Friend Title As String
            Friend Performer As String
            Friend Album As String
        End Class

        Private ReadOnly mTracks As New List(Of AudioTrack)

        Public Property ImageID As Integer Implements IAudioCDImage.ImageID
            Get
                Return ImageIdentifier
            End Get
            Set(ByVal value As Integer)
                ImageIdentifier = value
            End Set
        End Property

        Public Property WriteSpeed As Integer Implements IAudioCDImage.WriteSpeed
        Public Property CacheMode As Boolean Implements IAudioCDImage.CacheMode
        ''' <summary>A test write reports everything but writes nothing.</summary>
        Public Property TestMode As Boolean Implements IAudioCDImage.TestMode
        Public Property BufferProtect As Boolean Implements IAudioCDImage.BufferProtect
        Public Property AudioWriteMode As Integer Implements IAudioCDImage.AudioWriteMode
        Public Property CloseDisc As Boolean = True Implements IAudioCDImage.CloseDisc
        Public Property OnAVStatusEvent As OnAVStatusEventHandler Implements IAudioCDImage.OnAVStatusEvent

        Public Property OnWriteStatusEvent As OnWriteStatusEventHandler Implements IAudioCDImage.OnWriteStatusEvent
            Get
                Return StatusCallback
            End Get
            Set(ByVal value As OnWriteStatusEventHandler)
                StatusCallback = value
            End Set
        End Property

        Public Property OnWriteErrorEvent As OnWriteErrorEventHandler Implements IAudioCDImage.OnWriteErrorEvent
            Get
                Return ErrorCallback
            End Get
            Set(ByVal value As OnWriteErrorEventHandler)
                ErrorCallback = value
            End Set
        End Property

        Public Property OnTrackFileStatusEvent As OnTrackFileStatusEventHandler Implements IAudioCDImage.OnTrackFileStatusEvent
            Get
                Return TrackCallback
            End Get
            Set(ByVal value As OnTrackFileStatusEventHandler)
                TrackCallback = value
            End Set
        End Property

        Public Property OnTrackFileWarningEvent As OnTrackFileWarningEventHandler Implements IAudioCDImage.OnTrackFileWarningEvent
            Get
                Return WarningCallback
            End Get
            Set(ByVal value As OnTrackFileWarningEventHandler)
                WarningCallback = value
            End Set
        End Property

        Public Sub ClearTracks() Implements IAudioCDImage.ClearTracks
            mTracks.Clear()
        End Sub

        Public Function InsertTrack(ByVal filePath As String, ByVal trackNumber As Integer) As Boolean Implements IAudioCDImage.InsertTrack
            Dim t As New AudioTrack With {.Path = filePath, .Title = IO.Path.GetFileNameWithoutExtension(filePath), .Performer = "", .Album = ""}
            Dim seconds As Double = 0
            Try
                Using f As TagLib.File = TagLib.File.Create(filePath)
                    If f.Properties IsNot Nothing Then seconds = f.Properties.Duration.TotalSeconds
                    If Not String.IsNullOrEmpty(f.Tag.Title) Then t.Title = f.Tag.Title
                    t.Performer = If(f.Tag.JoinedPerformers, "")
                    t.Album = If(f.Tag.Album, "")
                End Using
            Catch ex As Exception
                seconds = 0
            End Try
            If seconds <= 0 Then
                Dim w As New OnTrackFileWarningEventArgs(New FileError(1, "The file cannot be read as audio.", filePath))
                Disc.Fire(OnTrackFileWarningEvent, Me, w)
                Return False
            End If
            t.Blocks = CInt(Math.Ceiling(seconds * BlocksPerSecond))
            Dim index As Integer = Math.Max(0, Math.Min(trackNumber - 1, mTracks.Count))
            mTracks.Insert(index, t)
            Return True
        End Function

        Public Function GetTrackCount() As Integer Implements IAudioCDImage.GetTrackCount
            Return mTracks.Count
        End Function

        Public Function GetTrackSizeBlocks(ByVal trackNumber As Integer) As Integer Implements IAudioCDImage.GetTrackSizeBlocks
            Return mTracks(trackNumber - 1).Blocks
        End Function

        Public Function GetImageSizeBlocks() As Integer Implements IAudioCDImage.GetImageSizeBlocks
            If mTracks.Count = 0 Then Return 0
            Return LeadInGap + mTracks.Sum(Function(t) t.Blocks)
        End Function

        Public Function WriteDisc(ByVal device As IDevice) As Boolean Implements IAudioCDImage.WriteDisc
            If mTracks.Count = 0 Then Return False
            If Not StartWriting(device, GetImageSizeBlocks()) Then Return False
            Dim tracks As New List(Of AudioTrack)(mTracks)
            Dim blocks As Integer = GetImageSizeBlocks()
            Dim closeIt As Boolean = CloseDisc, test As Boolean = TestMode
            Dim cdText As Boolean = (AudioWriteMode And IAudioCDImage.eAudioWriteMode.eCDText) <> 0
            RunWorker(Sub() Write(tracks, blocks, closeIt, test, cdText))
            Return True
        End Function

        Private Sub Write(ByVal tracks As List(Of AudioTrack), ByVal blocks As Integer, ByVal closeIt As Boolean, ByVal test As Boolean, ByVal cdText As Boolean)
            Status(IWriteStatus.eWriteStatusCode.InputWritable)
            Dim total As Long = 0
            For Each t As AudioTrack In tracks
                If Not IO.File.Exists(t.Path) Then
                    Failed(IWriteError.eWriteErrorCode.SourceFileError, "The file is missing.", t.Path)
                    Status(IWriteStatus.eWriteStatusCode.AbortedEvent)
                    Return
                End If
                total += New IO.FileInfo(t.Path).Length
            Next
            Dim cue As New StringBuilder
            Dim album As String = If(tracks.All(Function(t) t.Album = tracks(0).Album), tracks(0).Album, "")
            Dim artist As String = If(tracks.All(Function(t) t.Performer = tracks(0).Performer), tracks(0).Performer, "")
            If cdText AndAlso artist <> "" Then cue.AppendLine("PERFORMER " & Quoted(artist))
            If cdText AndAlso album <> "" Then cue.AppendLine("TITLE " & Quoted(album))
            Dim done As Long = 0
            For i As Integer = 0 To tracks.Count - 1
                Dim t As AudioTrack = tracks(i)
                Disc.Fire(OnTrackFileStatusEvent, Me, New OnTrackFileStatusEventArgs(New FileError(0, "", t.Path)))
                Dim name As String = SafeName(String.Format("{0:00} - {1}", i + 1, t.Title)) & IO.Path.GetExtension(t.Path)
                If test Then
                    done += New IO.FileInfo(t.Path).Length
                    Status(IWriteStatus.eWriteStatusCode.InputWriting, CInt(done * 100 \ Math.Max(1, total)))
                Else
                    Try
                        CopyWithProgress(t.Path, IO.Path.Combine(Disc.Folder, name), done, total)
                    Catch ex As Exception
                        Failed(IWriteError.eWriteErrorCode.OutputFileError, ex.Message, name)
                        Status(IWriteStatus.eWriteStatusCode.AbortedEvent)
                        Return
                    End Try
                End If
                Dim kind As String = If(IO.Path.GetExtension(t.Path).ToLowerInvariant() = ".mp3", "MP3", "WAVE")
                cue.AppendLine("FILE " & Quoted(name) & " " & kind)
                cue.AppendLine(String.Format("  TRACK {0:00} AUDIO", i + 1))
                If cdText Then
                    cue.AppendLine("    TITLE " & Quoted(t.Title))
                    If t.Performer <> "" Then cue.AppendLine("    PERFORMER " & Quoted(t.Performer))
                End If
                If i = 0 Then cue.AppendLine("    INDEX 00 00:00:00")
                cue.AppendLine("    INDEX 01 " & If(i = 0, "00:02:00", "00:00:00"))
            Next
            If Not test Then
                IO.File.WriteAllText(IO.Path.Combine(Disc.Folder, "disc.cue"), cue.ToString(), Encoding.UTF8)
                SyncLock Disc.Lock
                    Disc.UsedBlocks += blocks
                    Disc.Status = If(closeIt, IDiscInfo.eDiscStatus.eDisc_COMPLETE, IDiscInfo.eDiscStatus.eDisc_INCOMPLETE)
                    Disc.Save()
                End SyncLock
            End If
            Status(IWriteStatus.eWriteStatusCode.InputIdle)
            Status(IWriteStatus.eWriteStatusCode.CompletionEvent, 100)
        End Sub

        Private Shared Function Quoted(ByVal s As String) As String
            Return """" & s.Replace("""", "'") & """"
        End Function
    End Class

    Friend NotInheritable Class DataItem
        Implements IDataItem

        Friend ReadOnly ImagePath As String
        Friend SourcePath As String

        Friend Sub New(ByVal imagePath As String, ByVal sourcePath As String)
            Me.ImagePath = imagePath
            Me.SourcePath = sourcePath
        End Sub

        Public Function GetImagePath() As String Implements IDataItem.GetImagePath
            Return ImagePath
        End Function

        Public Function GetSourceFilePath() As String Implements IDataItem.GetSourceFilePath
            Return SourcePath
        End Function

        Public Function IsFolder() As Boolean Implements IDataItem.IsFolder
            Return SourcePath Is Nothing
        End Function
    End Class

    Friend NotInheritable Class FileLayout
        Implements IFileLayout

        Private ReadOnly mImage As DataImage
        Friend ReadOnly Items As New List(Of DataItem)

        Friend Sub New(ByVal image As DataImage)
            mImage = image
        End Sub

        Public Sub ResetLayout() Implements IFileLayout.ResetLayout
            Items.Clear()
            Disc.Fire(mImage.FileLayout_OnLayoutResetEvent, mImage, New ImageIDEventArgs(0))
        End Sub

        Public Function AddFile(ByVal imagePath As String, ByVal sourcePath As String) As IDataItem Implements IFileLayout.AddFile
            Dim path As String = "\" & If(imagePath, "").Replace("/"c, "\"c).Trim("\"c)
            Dim existing As DataItem = Items.FirstOrDefault(Function(i) String.Equals(i.ImagePath, path, StringComparison.OrdinalIgnoreCase))
            If existing IsNot Nothing Then
                Dim e As New FileLayout_ItemReplaceFileEventArgs(existing, sourcePath)
                Disc.Fire(mImage.FileLayout_OnItemReplaceFileEnumEvent, mImage, e)
                If e.replace Then existing.SourcePath = sourcePath
                Return existing
            End If
            ' The folders on the way get their own items.
            Dim parts As String() = path.Trim("\"c).Split("\"c)
            Dim folder As String = ""
            For i As Integer = 0 To parts.Length - 2
                folder &= "\" & parts(i)
                Dim f As String = folder
                If Not Items.Any(Function(x) x.IsFolder() AndAlso String.Equals(x.ImagePath, f, StringComparison.OrdinalIgnoreCase)) Then
                    Dim fi As New DataItem(f, Nothing)
                    Items.Add(fi)
                    Disc.Fire(mImage.FileLayout_OnItemAddedEvent, mImage, New FileLayout_DataItemEventArgs(fi))
                End If
            Next
            Dim item As New DataItem(path, sourcePath)
            Items.Add(item)
            Disc.Fire(mImage.FileLayout_OnItemAddedEvent, mImage, New FileLayout_DataItemEventArgs(item))
            Return item
        End Function
    End Class

    Friend NotInheritable Class DataImage
        Inherits ImageBase
        Implements IDataImage

        Private ReadOnly mLayout As FileLayout

        Public Sub New()
            mLayout = New FileLayout(Me)
        End Sub

        Public Property VolumeType As IDataImage.eVolumeType Implements IDataImage.VolumeType
        Public Property ISOLevel As IDataImage.eISOLevel = IDataImage.eISOLevel.Level2 Implements IDataImage.ISOLevel
        Public Property UseFileDates As Boolean Implements IDataImage.UseFileDates
        Public Property VerifyData As Boolean Implements IDataImage.VerifyData
        Public Property VolumeLabel As String = "CDROM" Implements IDataImage.VolumeLabel
        Public Property OnFileVerifyStartEvent As OnFileVerifyStartEventHandler Implements IDataImage.OnFileVerifyStartEvent
        Public Property OnFileVerifyEvent As OnFileVerifyEventHandler Implements IDataImage.OnFileVerifyEvent
        Public Property OnFileVerifyCompleteEvent As OnFileVerifyCompleteEventHandler Implements IDataImage.OnFileVerifyCompleteEvent
        Public Property FileLayout_OnLayoutResetEvent As FileLayout_OnLayoutResetEventHandler Implements IDataImage.FileLayout_OnLayoutResetEvent
        Public Property FileLayout_OnItemAddedEvent As FileLayout_OnItemAddedEventHandler Implements IDataImage.FileLayout_OnItemAddedEvent
        Public Property FileLayout_OnItemEnumEvent As FileLayout_OnItemEnumEventHandler Implements IDataImage.FileLayout_OnItemEnumEvent
        Public Property FileLayout_OnItemImagePathChangedEvent As FileLayout_OnItemImagePathChangedEventHandler Implements IDataImage.FileLayout_OnItemImagePathChangedEvent
        Public Property FileLayout_OnItemRemovedEvent As FileLayout_OnItemRemovedEventHandler Implements IDataImage.FileLayout_OnItemRemovedEvent
        Public Property FileLayout_OnItemRenamedEvent As FileLayout_OnItemRenamedEventHandler Implements IDataImage.FileLayout_OnItemRenamedEvent
        Public Property FileLayout_OnItemReplaceFileEnumEvent As FileLayout_OnItemReplaceFileEventHandler Implements IDataImage.FileLayout_OnItemReplaceFileEnumEvent

        Public Property OnWriteStatusEvent As OnWriteStatusEventHandler Implements IDataImage.OnWriteStatusEvent
            Get
                Return StatusCallback
            End Get
            Set(ByVal value As OnWriteStatusEventHandler)
                StatusCallback = value
            End Set
        End Property

        Public Property OnWriteErrorEvent As OnWriteErrorEventHandler Implements IDataImage.OnWriteErrorEvent
            Get
                Return ErrorCallback
            End Get
            Set(ByVal value As OnWriteErrorEventHandler)
                ErrorCallback = value
            End Set
        End Property

        Public Property OnTrackFileStatusEvent As OnTrackFileStatusEventHandler Implements IDataImage.OnTrackFileStatusEvent
            Get
                Return TrackCallback
            End Get
            Set(ByVal value As OnTrackFileStatusEventHandler)
                TrackCallback = value
            End Set
        End Property

        Public Property OnTrackFileWarningEvent As OnTrackFileWarningEventHandler Implements IDataImage.OnTrackFileWarningEvent
            Get
                Return WarningCallback
            End Get
            Set(ByVal value As OnTrackFileWarningEventHandler)
                WarningCallback = value
            End Set
        End Property

        Public Function GetFileLayout() As IFileLayout Implements IDataImage.GetFileLayout
            Return mLayout
        End Function

        ''' <summary>The files in whole 2048-byte sectors plus the volume descriptors and directories.</summary>
        Public Function GetImageSizeBytes() As ULong Implements IDataImage.GetImageSizeBytes
            Dim sectors As Long = 20
            For Each i As DataItem In mLayout.Items
                If i.IsFolder() Then
                    sectors += 2
                ElseIf IO.File.Exists(i.SourcePath) Then
                    sectors += (New IO.FileInfo(i.SourcePath).Length + 2047) \ 2048 + 1
                End If
            Next
            Return CULng(sectors * 2048)
        End Function

        Public Function WriteDisc(ByVal device As IDevice) As Boolean Implements IDataImage.WriteDisc
            If Not mLayout.Items.Any(Function(i) Not i.IsFolder()) Then Return False
            If Not StartWriting(device, CLng(GetImageSizeBytes() \ 2048UL)) Then Return False
            Dim items As New List(Of DataItem)(mLayout.Items)
            RunWorker(Sub() Write(items, VolumeLabel, UseFileDates, VerifyData))
            Return True
        End Function

        Private Shared Function IsoLabel(ByVal label As String) As String
            Dim sb As New StringBuilder
            For Each c As Char In If(label, "").ToUpperInvariant()
                sb.Append(If((c >= "A"c AndAlso c <= "Z"c) OrElse (c >= "0"c AndAlso c <= "9"c), c, "_"c))
            Next
            Dim s As String = sb.ToString().Trim("_"c)
            If s = "" Then s = "CDROM"
            Return If(s.Length > 32, s.Substring(0, 32), s)
        End Function

        Private Sub Write(ByVal items As List(Of DataItem), ByVal label As String, ByVal fileDates As Boolean, ByVal verify As Boolean)
            Status(IWriteStatus.eWriteStatusCode.InputWritable)
            Dim builder As New DiscUtils.Iso9660.CDBuilder With {.UseJoliet = True, .VolumeIdentifier = IsoLabel(label)}
            Dim files As New List(Of DataItem)
            For Each i As DataItem In items
                Dim p As String = i.ImagePath.TrimStart("\"c)
                If i.IsFolder() Then
                    builder.AddDirectory(p)
                    Continue For
                End If
                If Not IO.File.Exists(i.SourcePath) Then
                    Failed(IWriteError.eWriteErrorCode.SourceFileError, "The file is missing.", i.SourcePath)
                    Status(IWriteStatus.eWriteStatusCode.AbortedEvent)
                    Return
                End If
                Disc.Fire(OnTrackFileStatusEvent, Me, New OnTrackFileStatusEventArgs(New FileError(0, "", i.SourcePath)))
                Dim fi As DiscUtils.Iso9660.BuildFileInfo = builder.AddFile(p, i.SourcePath)
                If fileDates Then fi.CreationTime = IO.File.GetLastWriteTimeUtc(i.SourcePath)
                files.Add(i)
            Next
            Dim isoPath As String = IO.Path.Combine(Disc.Folder, SafeName(If(String.IsNullOrEmpty(label), "CDROM", label)) & ".iso")
            Dim total As Long = CLng(GetImageSizeBytes())
            Try
                Using output As New ProgressStream(IO.File.Create(isoPath), Sub(written) Status(IWriteStatus.eWriteStatusCode.InputWriting, CInt(written * 100 \ Math.Max(1, total))))
                    builder.Build(output)
                End Using
            Catch ex As Exception
                Failed(IWriteError.eWriteErrorCode.OutputFileError, ex.Message, isoPath)
                Status(IWriteStatus.eWriteStatusCode.AbortedEvent)
                Return
            End Try
            SyncLock Disc.Lock
                Disc.UsedBlocks += CInt((New IO.FileInfo(isoPath).Length + 2047) \ 2048)
                Disc.Status = IDiscInfo.eDiscStatus.eDisc_COMPLETE
                Disc.Save()
            End SyncLock
            Status(IWriteStatus.eWriteStatusCode.InputIdle)
            If verify Then Check(isoPath, files)
            Status(IWriteStatus.eWriteStatusCode.CompletionEvent, 100)
        End Sub

        ''' <summary>Reads every file back from the image and compares it with its source.</summary>
        Private Sub Check(ByVal isoPath As String, ByVal files As List(Of DataItem))
            Disc.Fire(OnFileVerifyStartEvent, Me, New DataImage_OnFileVerifyStartEventArgs(files.Count))
            Dim matched As Integer = 0
            Using iso As IO.FileStream = IO.File.OpenRead(isoPath)
                Dim reader As New DiscUtils.Iso9660.CDReader(iso, True)
                For n As Integer = 0 To files.Count - 1
                    Dim i As DataItem = files(n)
                    Dim result As DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode = Compare(reader, i)
                    If result = DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.Success Then matched += 1
                    Disc.Fire(OnFileVerifyEvent, Me, New DataImage_OnFileVerifyEventArgs(i, result, n + 1, files.Count))
                Next
            End Using
            Disc.Fire(OnFileVerifyCompleteEvent, Me, New DataImage_OnFileVerifyCompleteEventArgs(files.Count, matched))
        End Sub

        Private Shared Function Compare(ByVal reader As DiscUtils.Iso9660.CDReader, ByVal i As DataItem) As DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode
            Dim p As String = i.ImagePath.TrimStart("\"c)
            If Not IO.File.Exists(i.SourcePath) Then Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.ReadError1
            Try
                If Not reader.FileExists(p) Then Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.ReadError2
                If reader.GetFileLength(p) <> New IO.FileInfo(i.SourcePath).Length Then Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.SizeNotEqual
                Using a As IO.Stream = IO.File.OpenRead(i.SourcePath), b As IO.Stream = reader.OpenFile(p, IO.FileMode.Open)
                    Dim x(65535) As Byte, y(65535) As Byte
                    Do
                        Dim n As Integer = a.Read(x, 0, x.Length)
                        If n = 0 Then Exit Do
                        Dim m As Integer = 0
                        Do While m < n
                            Dim k As Integer = b.Read(y, m, n - m)
                            If k = 0 Then Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.DataNotEqual
                            m += k
                        Loop
                        For j As Integer = 0 To n - 1
                            If x(j) <> y(j) Then Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.DataNotEqual
                        Next
                    Loop
                End Using
            Catch ex As Exception
                Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.ReadError2
            End Try
            Return DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.Success
        End Function
    End Class

    ''' <summary>Counts what is written through it and reports the count at most once per megabyte.</summary>
    Friend NotInheritable Class ProgressStream
        Inherits IO.Stream

        Private ReadOnly mInner As IO.Stream
        Private ReadOnly mReport As Action(Of Long)
        Private mWritten, mReported As Long

        Friend Sub New(ByVal inner As IO.Stream, ByVal report As Action(Of Long))
            mInner = inner
            mReport = report
        End Sub

        Public Overrides ReadOnly Property CanRead As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property CanSeek As Boolean
            Get
                Return mInner.CanSeek
            End Get
        End Property

        Public Overrides ReadOnly Property CanWrite As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Return mInner.Length
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return mInner.Position
            End Get
            Set(ByVal value As Long)
                mInner.Position = value
            End Set
        End Property

        Public Overrides Sub Flush()
            mInner.Flush()
        End Sub

        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Throw New NotSupportedException()
        End Function

        Public Overrides Function Seek(ByVal offset As Long, ByVal origin As IO.SeekOrigin) As Long
            Return mInner.Seek(offset, origin)
        End Function

        Public Overrides Sub SetLength(ByVal value As Long)
            mInner.SetLength(value)
        End Sub

        Public Overrides Sub Write(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer)
            mInner.Write(buffer, offset, count)
            mWritten += count
            If mWritten - mReported >= 1048576 Then
                mReported = mWritten
                mReport(mWritten)
            End If
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mInner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
