' Stand-in for the Audio Sound Recorder control (namespace AudioSoundRecorder): "recording" from a
' file decodes it into the recorded sound (a temporary WAV), RequestExportToFile writes that sound
' in the format chosen in EncodeFormats, and CD ripping reads a track from the CD-drive stand-in
' (CdDriveStandIn). The work is done by ffmpeg, lame and sndfile-convert (AudioTool); progress and
' done events are raised on the thread that started the job, as the real control does.

Namespace AudioSoundRecorder

    Public Enum enumErrorCodes
        NoError = 0
        SR_ERR_NONE = 0
        ERR_INVALID_FILE = -1
        ERR_NOTHING_RECORDED = -2
        ERR_CD_NO_DISC = -3
        ERR_CD_INVALID_TRACK = -4
        ERR_ENCODER_NOT_AVAILABLE = -5
    End Enum

    Public Enum enumEncodingFormats
        efNone = 0
        WAV = 1
        efWAV = 1
        MP3 = 2
        efMP3 = 2
        efOGG = 3
        efWMA = 4
        AAC = 5
        efM4A = 5
        efFLAC = 6
        efVOC = 7
        efW64 = 8
        efAIFF = 9
        efAU = 10
        efCAF = 11
        efPAF = 12
        efPVF = 13
    End Enum

    Public Enum enumRecordingModes
        RecodingMode_Normal = 0
    End Enum

    Public Enum enumWavEncodeModes
        Compressed = 0
        wav16 = 1
        wav32 = 2
        wav64 = 3
    End Enum

    Public Enum enumMp3EncodeModes
        Unknown = -1
        CBR = 0
        VBR = 1
        ABR = 2
        mp3Custom = 3
    End Enum

    Public Enum enumMp3EncodePresets
        Unknown = -1
        STANDARD = 0
        CustomCBR = 1
        mp3_preset_extreme_quality = 2
    End Enum

    Public Enum enumAacEncodeModes
        Unknown = -1
        CBR = 0
        EncodeModeVBR = 1
        ABR = 2
        aacQuality = 3
    End Enum

    Public Enum enumOggEncodeModes
        Unknown = -1
        CBR = 0
        VBR = 1
        oggQuality = 2
    End Enum

    Public Enum enumWmaEncodeModes
        Unknown = -1
        CBR = 0
        VBR = 1
        wmaQuality = 2
    End Enum

    Public Enum enumFLACEncodeModes
        flac16 = 0
        flac8 = 1
        flac24 = 2
    End Enum

    Public Enum enumVOCEncodeModes
        voc16 = 0
        voc8 = 1
    End Enum

    Public Enum enumW64EncodeModes
        w64_16 = 0
        w64_32 = 1
        w64_64 = 2
    End Enum

    Public Enum enumAIFFEncodeModes
        aiff16 = 0
        aiff8 = 1
        aiff24 = 2
        aiff32 = 3
    End Enum

    Public Enum enumAUEncodeModes
        au16 = 0
        au8 = 1
        au32 = 2
        auQuality = 3
    End Enum

    Public Enum enumCAFEncodeModes
        caf16 = 0
        caf8 = 1
        caf32 = 2
        cafQuality = 3
    End Enum

    Public Enum enumPAFEncodeModes
        paf16 = 0
        paf8 = 1
        paf24 = 2
    End Enum

    Public Enum enumPVFEncodeModes
        pvf16 = 0
        pvf8 = 1
        pvf24 = 2
    End Enum

    Public Class RecordingPercEventArgs
        Inherits EventArgs
        Public ReadOnly nPercentage As Integer
        Public Sub New(ByVal nPercentage As Integer)
            Me.nPercentage = nPercentage
        End Sub
    End Class

    Public Class RecordingFinalizationDoneEventArgs
        Inherits EventArgs
    End Class

    Public Class SoundExportPercEventArgs
        Inherits EventArgs
        Public ReadOnly nPercentage As Integer
        Public Sub New(ByVal nPercentage As Integer)
            Me.nPercentage = nPercentage
        End Sub
    End Class

    Public Class SoundExportDoneEventArgs
        Inherits EventArgs
        Public ReadOnly bResult As Boolean
        Public Sub New(ByVal bResult As Boolean)
            Me.bResult = bResult
        End Sub
    End Class

    Public Class CdRippingPercEventArgs
        Inherits EventArgs
        Public ReadOnly nCdRippingPercentage As Integer
        Public Sub New(ByVal nPercentage As Integer)
            nCdRippingPercentage = nPercentage
        End Sub
    End Class

    Public Class CdRippingStoppedEventArgs
        Inherits EventArgs
        Public ReadOnly bResult As Boolean
        Public Sub New(ByVal bResult As Boolean)
            Me.bResult = bResult
        End Sub
    End Class

    Public Class CdRippingAutomationStoppedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Settings of one encoding format.</summary>
    Public Class EncodeFormatSettings(Of TMode)
        Public Property EncodeMode As TMode
        Public Property Quality As Integer
        Public Property WrapInMP4 As Boolean
        Public Property CustomString As String = ""
        Public Property Bitrate As Integer
    End Class

    Public Class Mp3EncodeSettings
        Inherits EncodeFormatSettings(Of enumMp3EncodeModes)
        Public Property Preset As enumMp3EncodePresets = enumMp3EncodePresets.STANDARD
    End Class

    Public Class EncodeFormatsSettings
        Public Property ForRecording As enumEncodingFormats = enumEncodingFormats.WAV
        Public Property ForExporting As enumEncodingFormats = enumEncodingFormats.WAV
        Public Property ForCdRipping As enumEncodingFormats = enumEncodingFormats.WAV
        Public ReadOnly Property WAV As New EncodeFormatSettings(Of enumWavEncodeModes) With {.EncodeMode = enumWavEncodeModes.wav16}
        Public ReadOnly Property MP3 As New Mp3EncodeSettings With {.EncodeMode = enumMp3EncodeModes.VBR}
        Public ReadOnly Property OGG As New EncodeFormatSettings(Of enumOggEncodeModes) With {.EncodeMode = enumOggEncodeModes.oggQuality, .Quality = 5}
        Public ReadOnly Property WMA As New EncodeFormatSettings(Of enumWmaEncodeModes) With {.EncodeMode = enumWmaEncodeModes.wmaQuality, .Quality = 90}
        Public ReadOnly Property AAC As New EncodeFormatSettings(Of enumAacEncodeModes) With {.EncodeMode = enumAacEncodeModes.aacQuality, .Quality = 250}
        Public ReadOnly Property FLAC As New EncodeFormatSettings(Of enumFLACEncodeModes)
        Public ReadOnly Property VOC As New EncodeFormatSettings(Of enumVOCEncodeModes)
        Public ReadOnly Property W64 As New EncodeFormatSettings(Of enumW64EncodeModes)
        Public ReadOnly Property AIFF As New EncodeFormatSettings(Of enumAIFFEncodeModes)
        Public ReadOnly Property AU As New EncodeFormatSettings(Of enumAUEncodeModes)
        Public ReadOnly Property CAF As New EncodeFormatSettings(Of enumCAFEncodeModes)
        Public ReadOnly Property PAF As New EncodeFormatSettings(Of enumPAFEncodeModes)
        Public ReadOnly Property PVF As New EncodeFormatSettings(Of enumPVFEncodeModes)

        ''' <summary>The program and options that write a format with these settings.</summary>
        Friend Function Spec(ByVal Format As enumEncodingFormats) As AudioTool.EncodeSpec
            Select Case Format
                Case enumEncodingFormats.MP3
                    If MP3.EncodeMode = enumMp3EncodeModes.mp3Custom AndAlso Not String.IsNullOrEmpty(MP3.CustomString) Then
                        Return AudioTool.SpecFor("mp3", 16, LameOptions:=MP3.CustomString)
                    ElseIf MP3.EncodeMode = enumMp3EncodeModes.CBR OrElse MP3.Preset = enumMp3EncodePresets.CustomCBR Then
                        Return AudioTool.SpecFor("mp3", 16, Kbps:=If(MP3.Bitrate > 0, MP3.Bitrate, 192))
                    ElseIf MP3.Preset = enumMp3EncodePresets.mp3_preset_extreme_quality Then
                        Return AudioTool.SpecFor("mp3", 16, LameOptions:="-V 0")
                    End If
                    Return AudioTool.SpecFor("mp3", 16, LameOptions:="-V 2")
                Case enumEncodingFormats.efOGG
                    Return AudioTool.SpecFor("ogg", 16, Quality:=OGG.Quality)
                Case enumEncodingFormats.efWMA
                    Return AudioTool.SpecFor("wma", 16, Quality:=If(WMA.EncodeMode = enumWmaEncodeModes.CBR AndAlso WMA.Bitrate > 0, (WMA.Bitrate - 32) * 5 \ 8, WMA.Quality))
                Case enumEncodingFormats.AAC
                    Return AudioTool.SpecFor(If(AAC.WrapInMP4, "m4a", "aac"), 16, Quality:=If(AAC.Quality > 0, AAC.Quality, 250))
                Case enumEncodingFormats.efFLAC
                    Return AudioTool.SpecFor("flac", If(FLAC.EncodeMode = enumFLACEncodeModes.flac24, 24, 16))
                Case enumEncodingFormats.efVOC
                    Return AudioTool.SpecFor("voc", If(VOC.EncodeMode = enumVOCEncodeModes.voc8, 8, 16))
                Case enumEncodingFormats.efW64
                    Return AudioTool.SpecFor("w64", {16, 32, 64}(CInt(W64.EncodeMode)))
                Case enumEncodingFormats.efAIFF
                    Return AudioTool.SpecFor("aiff", {16, 8, 24, 32}(CInt(AIFF.EncodeMode)))
                Case enumEncodingFormats.efAU
                    Return AudioTool.SpecFor("au", {16, 8, 32, 0}(CInt(AU.EncodeMode)))
                Case enumEncodingFormats.efCAF
                    Return AudioTool.SpecFor("caf", {16, 8, 32, 0}(CInt(CAF.EncodeMode)))
                Case enumEncodingFormats.efPAF
                    Return AudioTool.SpecFor("paf", {16, 8, 24}(CInt(PAF.EncodeMode)))
                Case enumEncodingFormats.efPVF
                    Return AudioTool.SpecFor("pvf", {16, 8, 24}(CInt(PVF.EncodeMode)))
                Case Else
                    Return AudioTool.SpecFor("wav", {0, 16, 32, 64}(CInt(WAV.EncodeMode)))
            End Select
        End Function
    End Class

    ''' <summary>The sound recorded last (from a file), kept in a temporary WAV file.</summary>
    Public Class RecordedSoundManager
        Private ReadOnly mOwner As AudioSoundRecorder
        Friend FileName As String = ""

        Friend Sub New(ByVal Owner As AudioSoundRecorder)
            mOwner = Owner
        End Sub

        ''' <summary>Length in ms.</summary>
        Public Function GetDuration() As Integer
            If FileName = "" OrElse Not IO.File.Exists(FileName) Then Return 0
            Return CInt((New IO.FileInfo(FileName).Length - 44) * 1000L \ (44100L * 4))
        End Function

        Public Sub FreeMemory()
            If FileName <> "" Then
                Try : IO.File.Delete(FileName) : Catch : End Try
            End If
            FileName = ""
        End Sub

        ''' <summary>Writes nStartMs..nEndMs (-1: the end) of the recorded sound to strPathname in the
        ''' format EncodeFormats.ForExporting; SoundExportPerc and SoundExportDone follow.</summary>
        Public Function RequestExportToFile(ByVal nSampleRate As Integer, ByVal nChannels As Short, ByVal nBitsPerSample As Short,
                                            ByVal nStartMs As Integer, ByVal nEndMs As Integer, ByVal strPathname As String) As enumErrorCodes
            If FileName = "" OrElse Not IO.File.Exists(FileName) Then Return enumErrorCodes.ERR_NOTHING_RECORDED
            ' nBitsPerSample is not passed on, so the bit depth of the exported file comes only
            ' from EncodeFormats, unlike the real control, which uses the requested bits per
            ' sample.
            Return mOwner.StartExport(FileName, GetDuration(), nSampleRate, nChannels, nStartMs, nEndMs, strPathname)
        End Function
    End Class

    Public Class AudioSoundRecorder
        Inherits UserControl

        Private mJob As Integer
        Private mRipRate As Integer = 44100
        Private mRipChannels As Short = 2

        Public Event RecordingPerc As EventHandler(Of RecordingPercEventArgs)
        Public Event RecordingFinalizationDone As EventHandler(Of RecordingFinalizationDoneEventArgs)
        Public Event SoundExportPerc As EventHandler(Of SoundExportPercEventArgs)
        Public Event SoundExportDone As EventHandler(Of SoundExportDoneEventArgs)
        Public Event CdRippingPerc As EventHandler(Of CdRippingPercEventArgs)
        Public Event CdRippingStopped As EventHandler(Of CdRippingStoppedEventArgs)
        Public Event CdRippingAutomationStopped As EventHandler(Of CdRippingAutomationStoppedEventArgs)

        Public ReadOnly Property EncodeFormats As New EncodeFormatsSettings
        Public ReadOnly Property RecordedSound As RecordedSoundManager
        ''' <summary>
        ''' Nothing in this stub reads SilenceThreshold, CddbAddTagOnCdRipping or the Aac, Mp3 and
        ''' Ogg settings declared here, so setting them changes no output, unlike the real control,
        ''' which applies them when it records, rips and encodes.
        ''' </summary>
        Public Property SilenceThreshold As Short
        Public Property CddbAddTagOnCdRipping As Boolean
        Public Property EncodeAacCustomString As String
        Public Property EncodeMp3ABR As Integer
        Public Property EncodeMp3Downmix As Boolean
        Public Property EncodeOggCustomString As String
        Public Property EncodeOggDownmix As Boolean
        Public Property EncodeOggResampleFreq As Integer = -1

        Public Sub New()
            Size = New Size(48, 48)
            RecordedSound = New RecordedSoundManager(Me)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then RecordedSound.FreeMemory()
            MyBase.Dispose(disposing)
        End Sub

#Region "Older per-format properties (the form designer sets these)"
        Public Property EncodeFormatForRecording As enumEncodingFormats
            Get
                Return EncodeFormats.ForRecording
            End Get
            Set(ByVal value As enumEncodingFormats)
                EncodeFormats.ForRecording = value
            End Set
        End Property

        Public Property EncodeFormatForExporting As enumEncodingFormats
            Get
                Return EncodeFormats.ForExporting
            End Get
            Set(ByVal value As enumEncodingFormats)
                EncodeFormats.ForExporting = value
            End Set
        End Property

        Public Property EncodeFormatForCdRipping As enumEncodingFormats
            Get
                Return EncodeFormats.ForCdRipping
            End Get
            Set(ByVal value As enumEncodingFormats)
                EncodeFormats.ForCdRipping = value
            End Set
        End Property

        Public Property EncodeAacMode As enumAacEncodeModes
            Get
                Return EncodeFormats.AAC.EncodeMode
            End Get
            Set(ByVal value As enumAacEncodeModes)
                EncodeFormats.AAC.EncodeMode = value
            End Set
        End Property

        Public Property EncodeAacQuality As Single
            Get
                Return EncodeFormats.AAC.Quality
            End Get
            Set(ByVal value As Single)
                EncodeFormats.AAC.Quality = CInt(value)
            End Set
        End Property

        Public Property EncodeAacWrapInMP4 As Boolean
            Get
                Return EncodeFormats.AAC.WrapInMP4
            End Get
            Set(ByVal value As Boolean)
                EncodeFormats.AAC.WrapInMP4 = value
            End Set
        End Property

        Public Property EncodeMp3Mode As enumMp3EncodeModes
            Get
                Return EncodeFormats.MP3.EncodeMode
            End Get
            Set(ByVal value As enumMp3EncodeModes)
                EncodeFormats.MP3.EncodeMode = value
            End Set
        End Property

        Public Property EncodeMp3Presets As enumMp3EncodePresets
            Get
                Return EncodeFormats.MP3.Preset
            End Get
            Set(ByVal value As enumMp3EncodePresets)
                EncodeFormats.MP3.Preset = value
            End Set
        End Property

        Public Property EncodeMp3CBR As Integer
            Get
                Return EncodeFormats.MP3.Bitrate
            End Get
            Set(ByVal value As Integer)
                EncodeFormats.MP3.Bitrate = value
            End Set
        End Property

        Public Property EncodeMp3CustomString As String
            Get
                Return EncodeFormats.MP3.CustomString
            End Get
            Set(ByVal value As String)
                EncodeFormats.MP3.CustomString = If(value, "")
            End Set
        End Property

        Public Property EncodeOggMode As enumOggEncodeModes
            Get
                Return EncodeFormats.OGG.EncodeMode
            End Get
            Set(ByVal value As enumOggEncodeModes)
                EncodeFormats.OGG.EncodeMode = value
            End Set
        End Property

        Public Property EncodeOggQuality As Single
            Get
                Return EncodeFormats.OGG.Quality
            End Get
            Set(ByVal value As Single)
                EncodeFormats.OGG.Quality = CInt(value)
            End Set
        End Property

        Public Property EncodeOggBitrate As Integer
            Get
                Return EncodeFormats.OGG.Bitrate
            End Get
            Set(ByVal value As Integer)
                EncodeFormats.OGG.Bitrate = value
            End Set
        End Property

        Public Property EncodeWmaMode As enumWmaEncodeModes
            Get
                Return EncodeFormats.WMA.EncodeMode
            End Get
            Set(ByVal value As enumWmaEncodeModes)
                EncodeFormats.WMA.EncodeMode = value
            End Set
        End Property

        Public Property EncodeWmaCBR As Integer
            Get
                Return EncodeFormats.WMA.Bitrate
            End Get
            Set(ByVal value As Integer)
                EncodeFormats.WMA.Bitrate = value
            End Set
        End Property

        Public Property EncodeWmaVBRQuality As Integer
            Get
                Return EncodeFormats.WMA.Quality
            End Get
            Set(ByVal value As Integer)
                EncodeFormats.WMA.Quality = value
            End Set
        End Property
#End Region

        ''' <summary>The stand-in has no sound card to open; returns NoError.</summary>
        Public Function InitRecorder(ByVal nOutputDevice As Short, ByVal nInputDevice As Short) As enumErrorCodes
            Return enumErrorCodes.NoError
        End Function

        ''' <summary>
        ''' The body is empty, so the mode is ignored in this stub, unlike the real control, which
        ''' records in the mode it is given.
        ''' </summary>
        Public Sub SetRecordingMode(ByVal nMode As enumRecordingModes)
        End Sub

        Public Function IsWmaAvailable() As Boolean
            Return AudioTool.HasWmaEncoder()
        End Function

        ''' <summary>Runs Work on a worker thread; what it reports is raised on the caller's thread.</summary>
        Private Sub Background(ByVal Work As Action(Of Action(Of Action)))
            Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
            Dim post As Action(Of Action) = Sub(a)
                                                If ctx IsNot Nothing Then ctx.Post(Sub(x) a(), Nothing) Else a()
                                            End Sub
            Dim t As New Threading.Thread(Sub() Work(post))
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>"Records" strFilePathname: the sound is decoded into RecordedSound (RecordingPerc,
        ''' then RecordingFinalizationDone). With strOutputPathname it is also written there in the
        ''' format EncodeFormats.ForRecording.</summary>
        Public Function StartFromFile(ByVal strOutputPathname As String, ByVal strFilePathname As String) As enumErrorCodes
            If String.IsNullOrEmpty(strFilePathname) OrElse Not IO.File.Exists(strFilePathname) Then Return enumErrorCodes.ERR_INVALID_FILE
            RecordedSound.FreeMemory()
            mJob += 1
            Dim job As Integer = mJob
            Dim spec As AudioTool.EncodeSpec = EncodeFormats.Spec(EncodeFormats.ForRecording)
            Background(Sub(post)
                           Dim total As Integer = AudioTool.SoundDurationMs(strFilePathname)
                           Dim tmp As String = IO.Path.Combine(IO.Path.GetTempPath(), "asr_" & Guid.NewGuid().ToString("N") & ".wav")
                           Dim ok As Boolean = AudioTool.EncodeFile(strFilePathname, tmp, AudioTool.SpecFor("wav", 16), 44100, 2, 0, -1, total,
                                                                    Sub(pc) post(Sub() If job = mJob Then RaiseEvent RecordingPerc(Me, New RecordingPercEventArgs(pc))))
                           If ok AndAlso Not String.IsNullOrEmpty(strOutputPathname) Then
                               AudioTool.EncodeFile(tmp, strOutputPathname, spec, 44100, 2, 0, -1, total)
                           End If
                           post(Sub()
                                    If job <> mJob Then
                                        Try : IO.File.Delete(tmp) : Catch : End Try
                                    ElseIf ok Then
                                        RecordedSound.FileName = tmp
                                        RaiseEvent RecordingFinalizationDone(Me, New RecordingFinalizationDoneEventArgs)
                                    End If
                                End Sub)
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

        Friend Function StartExport(ByVal Source As String, ByVal TotalMs As Integer, ByVal nRate As Integer, ByVal nChannels As Short,
                                    ByVal nStartMs As Integer, ByVal nEndMs As Integer, ByVal Target As String) As enumErrorCodes
            Dim spec As AudioTool.EncodeSpec = EncodeFormats.Spec(EncodeFormats.ForExporting)
            Background(Sub(post)
                           Dim ok As Boolean = AudioTool.EncodeFile(Source, Target, spec, nRate, nChannels, nStartMs, nEndMs, TotalMs,
                                                                    Sub(pc) post(Sub() RaiseEvent SoundExportPerc(Me, New SoundExportPercEventArgs(pc))))
                           post(Sub() RaiseEvent SoundExportDone(Me, New SoundExportDoneEventArgs(ok)))
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

#Region "CD ripping"
        Public Function CdRippingSetResampleParams(ByVal nSampleRate As Integer, ByVal nChannels As Short, ByVal nBitsPerSample As Short) As enumErrorCodes
            ' nBitsPerSample is ignored here; only the rate and channels are kept for
            ' CdRippingStart, unlike the real control, which also resamples to the requested bits
            ' per sample.
            mRipRate = If(nSampleRate > 0, nSampleRate, 44100)
            mRipChannels = If(nChannels > 0, nChannels, 2S)
            Return enumErrorCodes.NoError
        End Function

        ''' <summary>Rips track nTrack (from 1) of the disc in drive nCdDrive to strPathname in the format
        ''' EncodeFormats.ForCdRipping; CdRippingPerc, then CdRippingStopped.</summary>
        Public Function CdRippingStart(ByVal nCdDrive As Short, ByVal nTrack As Short, ByVal strPathname As String) As enumErrorCodes
            If Not CdDriveStandIn.HasDisc(nCdDrive) Then Return enumErrorCodes.ERR_CD_NO_DISC
            Dim source As String = CdDriveStandIn.TrackFile(nCdDrive, nTrack)
            If source = "" Then Return enumErrorCodes.ERR_CD_INVALID_TRACK
            Dim spec As AudioTool.EncodeSpec = EncodeFormats.Spec(EncodeFormats.ForCdRipping)
            Dim rate As Integer = mRipRate, channels As Short = mRipChannels
            Background(Sub(post)
                           Dim ok As Boolean = AudioTool.EncodeFile(source, strPathname, spec, rate, channels, 0, -1, AudioTool.SoundDurationMs(source),
                                                                    Sub(pc) post(Sub() RaiseEvent CdRippingPerc(Me, New CdRippingPercEventArgs(pc))))
                           post(Sub() RaiseEvent CdRippingStopped(Me, New CdRippingStoppedEventArgs(ok)))
                       End Sub)
            Return enumErrorCodes.NoError
        End Function
#End Region

    End Class

End Namespace
