' Stand-in for the Audio Sound Editor control (namespace AudioSoundEditor): LoadSound decodes a
' file into memory (ffmpeg, see AudioTool), the waveform analyzer measures the peaks and draws the
' waveform with a mouse selection, Effects.VolumeFlatApply changes the gain of the samples, and
' ExportToFile writes a range in the format chosen in EncodeFormats. Playback runs on the
' stand-in sound card: the position advances on a timer. Progress and done events are raised on
' the thread that started the job, as the real control does.

Namespace AudioSoundEditor

    ''' <summary>
    ''' Keeps the loaded sound as one array of interleaved 16-bit samples, which analysis, gain
    ''' edits, drawing, export and playback all read through Frames and FrameAt. Loading, gain edits
    ''' and export run on a worker thread through Background and hold mBusy until their completion
    ''' is posted back, so another such call meanwhile returns ERR_BUSY; analysis does not take that
    ''' flag. LoadSound and CloseSound advance mJob, and posted progress and completion of loading,
    ''' analysis and edits are dropped once their captured job number no longer matches, so closing
    ''' or reloading discards late results. The analyzer's selection and display range are kept in
    ''' milliseconds and turned into frames at Rate frames per second.
    ''' </summary>
    Public Enum enumErrorCodes
        NoError = 0
        ERR_INVALID_FILE = -1
        ERR_NO_SOUND = -2
        ERR_INVALID_RANGE = -3
        ERR_BUSY = -110
    End Enum

    Public Enum enumEncodingFormats
        encNone = 0
        encWAV = 1
        encMP3 = 2
        MP3 = 2
        encOGG = 3
        encWMA = 4
        encAAC = 5
        AAC = 5
        encFLAC = 6
        encVOC = 7
        encW64 = 8
        encAIFF = 9
        encAU = 10
        encCAF = 11
        encPAF = 12
        encPVF = 13
    End Enum

    Public Enum enumWavEncodeModes
        wav16Bit = 0
        wav24Bit = 1
        wav32Bit = 2
    End Enum

    Public Enum enumMp3EncodeModes
        EncodeModeCBR = 0
        EncodeModeVBR = 1
        MP3_ENCODE_CUSTOM = 3
    End Enum

    Public Enum enumMp3EncodePresets
        Standard = 0
        Extreme = 1
    End Enum

    Public Enum enumAacEncodeModes
        aacEC2_LC = 0
        EncodeModeVBR = 1
    End Enum

    Public Enum enumOggEncodeModes
        oggECBasic = 0
    End Enum

    Public Enum enumWmaEncodeModes
        wmaECQuality = 0
    End Enum

    Public Enum enumFLACEncodeModes
        CompressionLevel0 = 0
        CompressionLevel5 = 5
        CompressionLevel8 = 8
    End Enum

    Public Enum enumVOCEncodeModes
        voc16Bit = 0
        voc8Bit = 1
    End Enum

    Public Enum enumW64EncodeModes
        w6416Bit = 0
        w6424Bit = 1
        w6432Bit = 2
    End Enum

    Public Enum enumAIFFEncodeModes
        aiff16Bit = 0
        aiff8Bit = 1
        aiff24Bit = 2
        aiff32Bit = 3
    End Enum

    Public Enum enumAUEncodeModes
        au16Bit = 0
        au8Bit = 1
        au24Bit = 2
        au32Bit = 3
    End Enum

    Public Enum enumCAFEncodeModes
        caf16Bit = 0
        caf8Bit = 1
        caf24Bit = 2
        caf32Bit = 3
    End Enum

    Public Enum enumPAFEncodeModes
        paf16Bit = 0
        paf8Bit = 1
        paf24Bit = 2
    End Enum

    Public Enum enumPVFEncodeModes
        pvf16Bit = 0
        pvf8Bit = 1
        pvf32Bit = 2
    End Enum

    Public Enum enumAnalyzerResolutions
        ANALYZER_RESOLUTION_SAMPLE = 0
        ANALYZER_RESOLUTION_VERY_FINE = 1
        ANALYZER_RESOLUTION_FINE = 2
        ANALYZER_RESOLUTION_AVERAGE = 3
    End Enum

    Public Enum enumChannels
        allChannels = 0
        leftChannel = 1
        rightChannel = 2
    End Enum

    Public Enum enumLoadingModes
        Load_and_show_waveform = 0
        Load_only = 1
    End Enum

    Public Enum enumStoreModes
        STORE_MODE_MEMORY = 0
        STORE_MODE_TEMP_FILE = 1
    End Enum

    Public Enum enumVolumeScales
        vpPercentage = 0
        vpDecibel = 1
    End Enum

    Public Enum enumWaveformStereoModes
        modeNone = 0
        modeMixed = 1
    End Enum

    Public Structure WAVEFORM_ANALYZER_SETTINGS
        Public nResolution As enumAnalyzerResolutions
        Public bScrollbarVisibleBottom As Boolean
        Public colorWaveLinePeak As Color
        Public colorBackground As Color
        Public colorSelection As Color
    End Structure

    Public Structure WAVEFORM_ANALYZER_SETTINGS_2
        Public nResolution As enumAnalyzerResolutions
        Public nStereoVisualizationMode As enumWaveformStereoModes
        Public bScrollbarVisibleBottom As Boolean
    End Structure

    Public Class PercentEventArgs
        Inherits EventArgs
        Public ReadOnly nPercentage As Integer
        Public Sub New(ByVal nPercentage As Integer)
            Me.nPercentage = nPercentage
        End Sub
    End Class

    Public Class SoundLoadingPercEventArgs
        Inherits PercentEventArgs
        Public Sub New(ByVal n As Integer)
            MyBase.New(n)
        End Sub
    End Class

    Public Class SoundEditPercEventArgs
        Inherits PercentEventArgs
        Public Sub New(ByVal n As Integer)
            MyBase.New(n)
        End Sub
    End Class

    Public Class SoundExportPercEventArgs
        Inherits PercentEventArgs
        Public Sub New(ByVal n As Integer)
            MyBase.New(n)
        End Sub
    End Class

    Public Class WaveAnalysisPercEventArgs
        Inherits PercentEventArgs
        Public Sub New(ByVal n As Integer)
            MyBase.New(n)
        End Sub
    End Class

    Public Class SoundLoadingDoneEventArgs
        Inherits EventArgs
        Public ReadOnly bResult As Boolean
        Public Sub New(ByVal bResult As Boolean)
            Me.bResult = bResult
        End Sub
    End Class

    Public Class SoundExportDoneEventArgs
        Inherits EventArgs
        Public ReadOnly bResult As Boolean
        Public Sub New(ByVal bResult As Boolean)
            Me.bResult = bResult
        End Sub
    End Class

    Public Class SoundEditStartedEventArgs
        Inherits EventArgs
    End Class

    Public Class SoundEditDoneEventArgs
        Inherits EventArgs
        Public ReadOnly bResult As Boolean
        Public Sub New(ByVal bResult As Boolean)
            Me.bResult = bResult
        End Sub
    End Class

    Public Class WaveAnalysisDoneEventArgs
        Inherits EventArgs
        Public ReadOnly nMaxPeakLeft As Integer
        Public ReadOnly nMaxPeakRight As Integer
        Public Sub New(ByVal nMaxPeakLeft As Integer, ByVal nMaxPeakRight As Integer)
            Me.nMaxPeakLeft = nMaxPeakLeft
            Me.nMaxPeakRight = nMaxPeakRight
        End Sub
    End Class

    Public Class WaveAnalysisStopEventArgs
        Inherits EventArgs
    End Class

    Public Class WaveAnalyzerDisplayRangeChangeEventArgs
        Inherits EventArgs
        Public ReadOnly nBeginPosInMs As Integer
        Public ReadOnly nEndPosInMs As Integer
        Public Sub New(ByVal nBeginPosInMs As Integer, ByVal nEndPosInMs As Integer)
            Me.nBeginPosInMs = nBeginPosInMs
            Me.nEndPosInMs = nEndPosInMs
        End Sub
    End Class

    Public Class WaveAnalyzerSelectionChangeEventArgs
        Inherits EventArgs
        Public ReadOnly bSelectionAvailable As Boolean
        Public ReadOnly nBeginPosInMs As Integer
        Public ReadOnly nEndPosInMs As Integer
        Public Sub New(ByVal bSelectionAvailable As Boolean, ByVal nBeginPosInMs As Integer, ByVal nEndPosInMs As Integer)
            Me.bSelectionAvailable = bSelectionAvailable
            Me.nBeginPosInMs = nBeginPosInMs
            Me.nEndPosInMs = nEndPosInMs
        End Sub
    End Class

    ''' <summary>Settings of one encoding format.</summary>
    Public Class EncodeFormatSettings(Of TMode)
        Public Property EncodeMode As TMode
        Public Property Quality As Integer
        Public Property WrapInMP4 As Boolean
        Public Property CustomString As String = ""
        Public Property Bitrate As Integer = 192
    End Class

    Public Class Mp3EncodeSettings
        Inherits EncodeFormatSettings(Of enumMp3EncodeModes)
        Public Property Preset As enumMp3EncodePresets
    End Class

    Public Class EncodeFormatsSettings
        Public Property FormatToUse As enumEncodingFormats = enumEncodingFormats.encWAV
        Public ReadOnly Property WAV As New EncodeFormatSettings(Of enumWavEncodeModes)
        Public ReadOnly Property MP3 As New Mp3EncodeSettings With {.EncodeMode = enumMp3EncodeModes.EncodeModeVBR}
        Public ReadOnly Property OGG As New EncodeFormatSettings(Of enumOggEncodeModes) With {.Quality = 5}
        Public ReadOnly Property WMA As New EncodeFormatSettings(Of enumWmaEncodeModes) With {.Quality = 90}
        Public ReadOnly Property AAC As New EncodeFormatSettings(Of enumAacEncodeModes) With {.Quality = 250}
        Public ReadOnly Property FLAC As New EncodeFormatSettings(Of enumFLACEncodeModes) With {.EncodeMode = enumFLACEncodeModes.CompressionLevel8}
        Public ReadOnly Property VOC As New EncodeFormatSettings(Of enumVOCEncodeModes)
        Public ReadOnly Property W64 As New EncodeFormatSettings(Of enumW64EncodeModes)
        Public ReadOnly Property AIFF As New EncodeFormatSettings(Of enumAIFFEncodeModes)
        Public ReadOnly Property AU As New EncodeFormatSettings(Of enumAUEncodeModes)
        Public ReadOnly Property CAF As New EncodeFormatSettings(Of enumCAFEncodeModes)
        Public ReadOnly Property PAF As New EncodeFormatSettings(Of enumPAFEncodeModes)
        Public ReadOnly Property PVF As New EncodeFormatSettings(Of enumPVFEncodeModes)

        ''' <summary>The program and options that write FormatToUse with these settings.</summary>
        Friend Function Spec() As AudioTool.EncodeSpec
            Select Case FormatToUse
                Case enumEncodingFormats.encMP3
                    If MP3.EncodeMode = enumMp3EncodeModes.MP3_ENCODE_CUSTOM AndAlso Not String.IsNullOrEmpty(MP3.CustomString) Then
                        Return AudioTool.SpecFor("mp3", 16, LameOptions:=MP3.CustomString)
                    ElseIf MP3.EncodeMode = enumMp3EncodeModes.EncodeModeCBR Then
                        Return AudioTool.SpecFor("mp3", 16, Kbps:=If(MP3.Bitrate > 0, MP3.Bitrate, 192))
                    End If
                    Return AudioTool.SpecFor("mp3", 16, LameOptions:=If(MP3.Preset = enumMp3EncodePresets.Extreme, "-V 0", "-V 2"))
                Case enumEncodingFormats.encOGG : Return AudioTool.SpecFor("ogg", 16, Quality:=OGG.Quality)
                Case enumEncodingFormats.encWMA : Return AudioTool.SpecFor("wma", 16, Quality:=WMA.Quality)
                Case enumEncodingFormats.encAAC : Return AudioTool.SpecFor(If(AAC.WrapInMP4, "m4a", "aac"), 16, Quality:=If(AAC.Quality > 0, AAC.Quality, 250))
                Case enumEncodingFormats.encFLAC : Return AudioTool.SpecFor("flac", 16)
                Case enumEncodingFormats.encVOC : Return AudioTool.SpecFor("voc", If(VOC.EncodeMode = enumVOCEncodeModes.voc8Bit, 8, 16))
                Case enumEncodingFormats.encW64 : Return AudioTool.SpecFor("w64", {16, 24, 32}(CInt(W64.EncodeMode)))
                Case enumEncodingFormats.encAIFF : Return AudioTool.SpecFor("aiff", {16, 8, 24, 32}(CInt(AIFF.EncodeMode)))
                Case enumEncodingFormats.encAU : Return AudioTool.SpecFor("au", {16, 8, 24, 32}(CInt(AU.EncodeMode)))
                Case enumEncodingFormats.encCAF : Return AudioTool.SpecFor("caf", {16, 8, 24, 32}(CInt(CAF.EncodeMode)))
                Case enumEncodingFormats.encPAF : Return AudioTool.SpecFor("paf", {16, 8, 24}(CInt(PAF.EncodeMode)))
                Case enumEncodingFormats.encPVF : Return AudioTool.SpecFor("pvf", {16, 8, 32}(CInt(PVF.EncodeMode)))
                Case Else : Return AudioTool.SpecFor("wav", {16, 24, 32}(CInt(WAV.EncodeMode)))
            End Select
        End Function
    End Class

    ''' <summary>Volume effects on the loaded sound.</summary>
    Public Class EffectsManager
        Private ReadOnly mOwner As AudioSoundEditor
        Friend Sub New(ByVal Owner As AudioSoundEditor)
            mOwner = Owner
        End Sub

        ''' <summary>Multiplies nBeginMs..nEndMs (-1: the end) of the chosen channels by fValue
        ''' (percent or dB); SoundEditStarted, SoundEditPerc and SoundEditDone follow.</summary>
        Public Function VolumeFlatApply(ByVal nBeginMs As Integer, ByVal nEndMs As Integer, ByVal nChannel As enumChannels,
                                        ByVal fValue As Single, ByVal nScale As enumVolumeScales) As enumErrorCodes
            Dim factor As Double = If(nScale = enumVolumeScales.vpDecibel, Math.Pow(10, fValue / 20.0), fValue / 100.0)
            Return mOwner.ApplyGain(nBeginMs, nEndMs, nChannel, factor)
        End Function
    End Class

    ''' <summary>The waveform analyzer: peaks, the drawn waveform, the display range and the selection.</summary>
    Public Class WaveformAnalyzer
        Private ReadOnly mOwner As AudioSoundEditor
        Friend View As WaveformView
        Friend Settings As WAVEFORM_ANALYZER_SETTINGS
        Friend Settings2 As WAVEFORM_ANALYZER_SETTINGS_2
        Friend SelectionAvailable As Boolean
        Friend SelBegin As Integer
        Friend SelEnd As Integer
        Friend RangeBegin As Integer
        Friend RangeEnd As Integer
        Friend MouseSelection As Boolean

        Friend Sub New(ByVal Owner As AudioSoundEditor)
            mOwner = Owner
            Settings.colorBackground = Color.Black
            Settings.colorWaveLinePeak = Color.Lime
            Settings.colorSelection = Color.White
        End Sub

        ''' <summary>Places the waveform view in the window hWndParent at the given bounds.</summary>
        Public Function Create(ByVal hWndParent As IntPtr, ByVal nLeft As Integer, ByVal nTop As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer) As enumErrorCodes
            Dim parent As Control = Control.FromHandle(hWndParent)
            If View IsNot Nothing Then View.Dispose()
            View = New WaveformView(mOwner, Me) With {.Bounds = New Rectangle(nLeft, nTop, Math.Max(nWidth, 1), Math.Max(nHeight, 1))}
            If parent IsNot Nothing Then
                parent.Controls.Add(View)
                View.BringToFront()
            End If
            Return enumErrorCodes.NoError
        End Function

        Public Sub GetGraphicalSettings(ByRef s As WAVEFORM_ANALYZER_SETTINGS)
            s = Settings
        End Sub

        Public Sub SetGraphicalSettings(ByVal s As WAVEFORM_ANALYZER_SETTINGS)
            Settings = s
            Settings2.nResolution = s.nResolution
            Settings2.bScrollbarVisibleBottom = s.bScrollbarVisibleBottom
            If View IsNot Nothing Then View.Invalidate()
        End Sub

        Public Sub GetGraphicalSettings2(ByRef s As WAVEFORM_ANALYZER_SETTINGS_2)
            s = Settings2
        End Sub

        Public Sub SetGraphicalSettings2(ByVal s As WAVEFORM_ANALYZER_SETTINGS_2)
            Settings2 = s
            Settings.nResolution = s.nResolution
            Settings.bScrollbarVisibleBottom = s.bScrollbarVisibleBottom
            If View IsNot Nothing Then View.Invalidate()
        End Sub

        ''' <summary>Measures the whole sound: WaveAnalysisStart, WaveAnalysisPerc, WaveAnalysisDone
        ''' with the peak of each channel (0..32767), then WaveAnalysisStop; the view is redrawn.</summary>
        Public Function AnalyzeFullSound() As enumErrorCodes
            Return mOwner.Analyze()
        End Function

        Public Sub MouseSelectionEnable(ByVal bEnable As Boolean)
            MouseSelection = bEnable
        End Sub

        Public Sub GetSelection(ByRef bSelectionAvailable As Boolean, ByRef nBeginPosInMs As Integer, ByRef nEndPosInMs As Integer)
            bSelectionAvailable = SelectionAvailable
            nBeginPosInMs = SelBegin
            nEndPosInMs = SelEnd
        End Sub

        Public Function SetSelection(ByVal bSelectionAvailable As Boolean, ByVal nBeginPosInMs As Integer, ByVal nEndPosInMs As Integer) As enumErrorCodes
            Dim d As Integer = mOwner.GetSoundDuration()
            If nEndPosInMs < 0 OrElse nEndPosInMs > d Then nEndPosInMs = d
            nBeginPosInMs = Math.Max(0, Math.Min(nBeginPosInMs, nEndPosInMs))
            SelectionAvailable = bSelectionAvailable AndAlso d > 0
            SelBegin = If(SelectionAvailable, nBeginPosInMs, 0)
            SelEnd = If(SelectionAvailable, nEndPosInMs, 0)
            If View IsNot Nothing Then View.Invalidate()
            mOwner.OnSelectionChange(SelectionAvailable, SelBegin, SelEnd)
            Return enumErrorCodes.NoError
        End Function

        ''' <summary>Shows nBeginPosInMs..nEndPosInMs (-1: the end) of the sound.</summary>
        Public Function SetDisplayRange(ByVal nBeginPosInMs As Integer, ByVal nEndPosInMs As Integer) As enumErrorCodes
            Dim d As Integer = mOwner.GetSoundDuration()
            If nEndPosInMs < 0 OrElse nEndPosInMs > d Then nEndPosInMs = d
            RangeBegin = Math.Max(0, Math.Min(nBeginPosInMs, nEndPosInMs))
            RangeEnd = nEndPosInMs
            If View IsNot Nothing Then View.Invalidate()
            mOwner.OnDisplayRangeChange(RangeBegin, RangeEnd)
            Return enumErrorCodes.NoError
        End Function

        Public Function ZoomToFullSound() As enumErrorCodes
            Return SetDisplayRange(0, -1)
        End Function
    End Class

    ''' <summary>Draws the displayed range of the waveform, the selection and the playback position;
    ''' dragging the mouse selects a range.</summary>
    Friend Class WaveformView
        Inherits Control
        Private ReadOnly mOwner As AudioSoundEditor
        Private ReadOnly mAn As WaveformAnalyzer
        Private mDragFrom As Integer = -1

        Friend Sub New(ByVal Owner As AudioSoundEditor, ByVal Analyzer As WaveformAnalyzer)
            mOwner = Owner
            mAn = Analyzer
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Private Function MsAt(ByVal x As Integer) As Integer
            Dim span As Integer = mAn.RangeEnd - mAn.RangeBegin
            Return mAn.RangeBegin + CInt(Math.Max(0, Math.Min(Width, x)) / Math.Max(Width, 1) * span)
        End Function

        Private Function XAt(ByVal ms As Integer) As Integer
            Dim span As Integer = Math.Max(mAn.RangeEnd - mAn.RangeBegin, 1)
            Return CInt((ms - mAn.RangeBegin) / span * Width)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(mAn.Settings.colorBackground)
            Dim ch As Integer = mOwner.Channels
            If mOwner.Samples IsNot Nothing AndAlso mAn.RangeEnd > mAn.RangeBegin AndAlso ch > 0 Then
                Dim laneH As Single = Height / CSng(ch)
                Using pen As New Pen(mAn.Settings.colorWaveLinePeak)
                    For c As Integer = 0 To ch - 1
                        Dim mid As Single = laneH * c + laneH / 2
                        For x As Integer = 0 To Width - 1
                            Dim a As Integer = mOwner.FrameAt(MsAt(x)), b As Integer = Math.Max(a + 1, mOwner.FrameAt(MsAt(x + 1)))
                            Dim lo As Integer = 0, hi As Integer = 0
                            Dim stepF As Integer = Math.Max(1, (b - a) \ 256)
                            For f As Integer = a To Math.Min(b, mOwner.Frames) - 1 Step stepF
                                Dim v As Integer = mOwner.Samples(f * ch + c)
                                If v < lo Then lo = v
                                If v > hi Then hi = v
                            Next
                            g.DrawLine(pen, x, mid - hi / 32768.0F * laneH / 2, x, mid - lo / 32768.0F * laneH / 2)
                        Next
                    Next
                End Using
            End If
            If mAn.SelectionAvailable Then
                Dim x1 As Integer = XAt(mAn.SelBegin), x2 As Integer = XAt(mAn.SelEnd)
                Using b As New SolidBrush(Color.FromArgb(80, mAn.Settings.colorSelection))
                    g.FillRectangle(b, x1, 0, Math.Max(1, x2 - x1), Height)
                End Using
            End If
            If mOwner.IsPlaying Then
                Dim px As Integer = XAt(mOwner.GetPlaybackPosition())
                g.DrawLine(Pens.Red, px, 0, px, Height)
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If mAn.MouseSelection AndAlso e.Button = MouseButtons.Left AndAlso mOwner.Samples IsNot Nothing Then mDragFrom = MsAt(e.X)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If mDragFrom >= 0 Then
                Dim m As Integer = MsAt(e.X)
                mAn.SetSelection(m <> mDragFrom, Math.Min(m, mDragFrom), Math.Max(m, mDragFrom))
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            mDragFrom = -1
        End Sub
    End Class

    Public Class AudioSoundEditor
        Inherits UserControl

        Friend Samples() As Short
        Friend Channels As Integer = 2
        Friend Rate As Integer = 44100
        Private mBits As Integer = 16
        Private mBusy As Boolean
        Private mJob As Integer
        Private mLoadingMode As enumLoadingModes
        Private mUndo As Boolean
        Private mPlaying As Boolean
        Private mPaused As Boolean
        Private mPlayPos As Double
        Private mPlayEnd As Integer
        Private ReadOnly mClock As New Timer With {.Interval = 50}
        Private ReadOnly mWatch As Stopwatch = Stopwatch.StartNew()
        Private mLastTick As Long

        Public Event SoundLoadingStarted As EventHandler
        Public Event SoundLoadingPerc As EventHandler(Of SoundLoadingPercEventArgs)
        Public Event SoundLoadingDone As EventHandler(Of SoundLoadingDoneEventArgs)
        Public Event WaveAnalysisStart As EventHandler
        Public Event WaveAnalysisPerc As EventHandler(Of WaveAnalysisPercEventArgs)
        Public Event WaveAnalysisDone As EventHandler(Of WaveAnalysisDoneEventArgs)
        Public Event WaveAnalysisStop As EventHandler(Of WaveAnalysisStopEventArgs)
        Public Event WaveAnalyzerDisplayRangeChange As EventHandler(Of WaveAnalyzerDisplayRangeChangeEventArgs)
        Public Event WaveAnalyzerSelectionChange As EventHandler(Of WaveAnalyzerSelectionChangeEventArgs)
        Public Event SoundEditStarted As EventHandler(Of SoundEditStartedEventArgs)
        Public Event SoundEditPerc As EventHandler(Of SoundEditPercEventArgs)
        Public Event SoundEditDone As EventHandler(Of SoundEditDoneEventArgs)
        Public Event SoundExportStarted As EventHandler
        Public Event SoundExportPerc As EventHandler(Of SoundExportPercEventArgs)
        Public Event SoundExportDone As EventHandler(Of SoundExportDoneEventArgs)
        Public Event SoundPlaybackPlaying As EventHandler
        Public Event SoundPlaybackPaused As EventHandler
        Public Event SoundPlaybackStopped As EventHandler
        Public Event SoundPlaybackDone As EventHandler

        Public ReadOnly Property EncodeFormats As New EncodeFormatsSettings
        Public ReadOnly Property Effects As EffectsManager
        Public ReadOnly Property DisplayWaveformAnalyzer As WaveformAnalyzer

        Public Sub New()
            Size = New Size(48, 48)
            Effects = New EffectsManager(Me)
            DisplayWaveformAnalyzer = New WaveformAnalyzer(Me)
            AddHandler mClock.Tick, AddressOf Clock_Tick
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                mClock.Dispose()
                If DisplayWaveformAnalyzer.View IsNot Nothing Then DisplayWaveformAnalyzer.View.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

        Friend ReadOnly Property Frames As Integer
            Get
                If Samples Is Nothing Then Return 0
                Return Samples.Length \ Channels
            End Get
        End Property

        Friend Function FrameAt(ByVal ms As Integer) As Integer
            Return CInt(Math.Max(0, Math.Min(CLng(Frames), CLng(ms) * Rate \ 1000)))
        End Function

        Friend ReadOnly Property IsPlaying As Boolean
            Get
                Return mPlaying
            End Get
        End Property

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

        Public Function InitEditor() As enumErrorCodes
            Return enumErrorCodes.NoError
        End Function

        ''' <summary>
        ''' The flag is stored, but nothing in this stub reads it, so edits keep no undo history,
        ''' unlike the real control, which records edits for undo when this is enabled.
        ''' </summary>
        Public Sub UndoEnable(ByVal bEnable As Boolean)
            mUndo = bEnable
        End Sub

        Public Sub SetLoadingMode(ByVal nMode As enumLoadingModes)
            mLoadingMode = nMode
        End Sub

        ''' <summary>
        ''' This stub always reports memory storage, and GetTempFilePathname and GetTempFileSize
        ''' give an empty string and zero, while the real control can also keep the sound in a
        ''' temporary file.
        ''' </summary>
        Public Function GetStoreMode() As enumStoreModes
            Return enumStoreModes.STORE_MODE_MEMORY
        End Function

        Public Function GetMemorySize() As Long
            If Samples Is Nothing Then Return 0
            Return Samples.LongLength * 2
        End Function

        Public Function GetTempFilePathname() As String
            Return ""
        End Function

        Public Function GetTempFileSize() As Long
            Return 0
        End Function

        ''' <summary>Bits per sample of the loaded file (16 for lossy formats).</summary>
        Public ReadOnly Property GetBitsPerSample As Integer
            Get
                Return mBits
            End Get
        End Property

        Public Function GetSoundDuration() As Integer
            If Samples Is Nothing Then Return 0
            Return CInt(CLng(Frames) * 1000 \ Rate)
        End Function

        ''' <summary>"hh:mm:ss" (or "mm:ss" without bShowHours), with ".mmm" when bShowMs.</summary>
        Public Function GetFormattedTime(ByVal nTimeInMs As Integer, ByVal bShowHours As Boolean, ByVal bShowMs As Boolean) As String
            Dim t As TimeSpan = TimeSpan.FromMilliseconds(Math.Max(0, nTimeInMs))
            Dim s As String = If(bShowHours, CInt(Math.Floor(t.TotalHours)).ToString("00") & ":" & t.Minutes.ToString("00"), CInt(Math.Floor(t.TotalMinutes)).ToString("00")) & ":" & t.Seconds.ToString("00")
            If bShowMs Then s &= "." & t.Milliseconds.ToString("000")
            Return s
        End Function

#Region "Loading"
        ''' <summary>Decodes strPathname into memory: SoundLoadingStarted, SoundLoadingPerc,
        ''' SoundLoadingDone. ERR_BUSY while another job of the editor runs.</summary>
        Public Function LoadSound(ByVal strPathname As String) As enumErrorCodes
            If mBusy Then Return enumErrorCodes.ERR_BUSY
            If String.IsNullOrEmpty(strPathname) OrElse Not IO.File.Exists(strPathname) Then Return enumErrorCodes.ERR_INVALID_FILE
            CloseSound()
            mBusy = True
            mJob += 1
            Dim job As Integer = mJob
            RaiseEvent SoundLoadingStarted(Me, EventArgs.Empty)
            Background(Sub(post)
                           Dim total As Integer = AudioTool.SoundDurationMs(strPathname)
                           Dim bits As Integer = AudioTool.SoundBitsPerSample(strPathname)
                           Dim s() As Short = AudioTool.Decode(strPathname, 44100, 2, 0, -1,
                                                               Sub(pc) post(Sub() If job = mJob Then RaiseEvent SoundLoadingPerc(Me, New SoundLoadingPercEventArgs(pc))), total)
                           post(Sub()
                                    mBusy = False
                                    If job <> mJob Then Exit Sub
                                    Dim ok As Boolean = s IsNot Nothing AndAlso s.Length >= 2
                                    If ok Then
                                        Samples = s : Rate = 44100 : Channels = 2 : mBits = bits
                                        With DisplayWaveformAnalyzer
                                            .RangeBegin = 0 : .RangeEnd = GetSoundDuration()
                                            If .View IsNot Nothing Then .View.Invalidate()
                                        End With
                                    End If
                                    RaiseEvent SoundLoadingDone(Me, New SoundLoadingDoneEventArgs(ok))
                                End Sub)
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

        Public Function CloseSound() As enumErrorCodes
            If mPlaying Then StopSound()
            mJob += 1
            mBusy = False
            Samples = Nothing
            mBits = 16
            With DisplayWaveformAnalyzer
                .SelectionAvailable = False : .SelBegin = 0 : .SelEnd = 0 : .RangeBegin = 0 : .RangeEnd = 0
                If .View IsNot Nothing Then .View.Invalidate()
            End With
            Return enumErrorCodes.NoError
        End Function
#End Region

#Region "Analysis, editing, export"
        Friend Function Analyze() As enumErrorCodes
            If Samples Is Nothing Then Return enumErrorCodes.ERR_NO_SOUND
            Dim s() As Short = Samples, ch As Integer = Channels, job As Integer = mJob
            RaiseEvent WaveAnalysisStart(Me, EventArgs.Empty)
            Background(Sub(post)
                           Dim peak(ch - 1) As Integer
                           Dim chunk As Integer = Math.Max(ch, s.Length \ 20 \ ch * ch)
                           For i As Integer = 0 To s.Length - 1
                               Dim v As Integer = Math.Abs(CInt(s(i)))
                               If v > peak(i Mod ch) Then peak(i Mod ch) = v
                               If (i + 1) Mod chunk = 0 Then
                                   Dim pc As Integer = CInt(CLng(i + 1) * 100 \ s.Length)
                                   post(Sub() If job = mJob Then RaiseEvent WaveAnalysisPerc(Me, New WaveAnalysisPercEventArgs(pc)))
                               End If
                           Next
                           post(Sub()
                                    If job <> mJob Then Exit Sub
                                    If DisplayWaveformAnalyzer.View IsNot Nothing Then DisplayWaveformAnalyzer.View.Invalidate()
                                    RaiseEvent WaveAnalysisPerc(Me, New WaveAnalysisPercEventArgs(100))
                                    RaiseEvent WaveAnalysisDone(Me, New WaveAnalysisDoneEventArgs(Math.Min(peak(0), 32767), Math.Min(peak(ch - 1), 32767)))
                                    RaiseEvent WaveAnalysisStop(Me, New WaveAnalysisStopEventArgs)
                                End Sub)
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

        Friend Function ApplyGain(ByVal nBeginMs As Integer, ByVal nEndMs As Integer, ByVal nChannel As enumChannels, ByVal Factor As Double) As enumErrorCodes
            If Samples Is Nothing Then Return enumErrorCodes.ERR_NO_SOUND
            If mBusy Then Return enumErrorCodes.ERR_BUSY
            Dim f0 As Integer = FrameAt(nBeginMs), f1 As Integer = If(nEndMs < 0, Frames, FrameAt(nEndMs))
            If f1 <= f0 Then Return enumErrorCodes.ERR_INVALID_RANGE
            mBusy = True
            Dim s() As Short = Samples, ch As Integer = Channels, job As Integer = mJob
            RaiseEvent SoundEditStarted(Me, New SoundEditStartedEventArgs)
            Background(Sub(post)
                           Dim lastPc As Integer = -1
                           For f As Integer = f0 To f1 - 1
                               For c As Integer = 0 To ch - 1
                                   If nChannel = enumChannels.allChannels OrElse CInt(nChannel) - 1 = c Then
                                       Dim v As Double = s(f * ch + c) * Factor
                                       s(f * ch + c) = CShort(Math.Max(-32768, Math.Min(32767, Math.Round(v))))
                                   End If
                               Next
                               Dim pc As Integer = CInt(CLng(f - f0) * 100 \ (f1 - f0))
                               If pc <> lastPc AndAlso pc Mod 5 = 0 Then
                                   lastPc = pc
                                   post(Sub() If job = mJob Then RaiseEvent SoundEditPerc(Me, New SoundEditPercEventArgs(pc)))
                               End If
                           Next
                           post(Sub()
                                    mBusy = False
                                    If job <> mJob Then Exit Sub
                                    If DisplayWaveformAnalyzer.View IsNot Nothing Then DisplayWaveformAnalyzer.View.Invalidate()
                                    RaiseEvent SoundEditPerc(Me, New SoundEditPercEventArgs(100))
                                    RaiseEvent SoundEditDone(Me, New SoundEditDoneEventArgs(True))
                                End Sub)
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

        ''' <summary>Writes nBeginMs..nEndMs (-1: the end) at nSampleRate and nChannels to strPathname in
        ''' the format EncodeFormats.FormatToUse: SoundExportStarted, SoundExportPerc, SoundExportDone.</summary>
        Public Function ExportToFile(ByVal nSampleRate As Integer, ByVal nChannels As Short, ByVal nBitsPerSample As Short,
                                     ByVal nBeginMs As Integer, ByVal nEndMs As Integer, ByVal strPathname As String) As enumErrorCodes
            If Samples Is Nothing Then Return enumErrorCodes.ERR_NO_SOUND
            If mBusy Then Return enumErrorCodes.ERR_BUSY
            Dim f0 As Integer = FrameAt(nBeginMs), f1 As Integer = If(nEndMs < 0, Frames, FrameAt(nEndMs))
            If f1 <= f0 Then Return enumErrorCodes.ERR_INVALID_RANGE
            mBusy = True
            Dim part(CInt(f1 - f0) * Channels - 1) As Short
            Array.Copy(Samples, f0 * Channels, part, 0, part.Length)
            Dim srcRate As Integer = Rate, ch As Integer = Channels
            Dim spec As AudioTool.EncodeSpec = EncodeFormats.Spec()
            RaiseEvent SoundExportStarted(Me, EventArgs.Empty)
            Background(Sub(post)
                           Dim tmp As String = IO.Path.Combine(IO.Path.GetTempPath(), "ase_" & Guid.NewGuid().ToString("N") & ".wav")
                           Dim ok As Boolean = False
                           Try
                               AudioTool.WriteWav(tmp, part, srcRate, ch)
                               ok = AudioTool.EncodeFile(tmp, strPathname, spec, nSampleRate, nChannels, 0, -1, CInt(CLng(f1 - f0) * 1000 \ srcRate),
                                                         Sub(pc) post(Sub() RaiseEvent SoundExportPerc(Me, New SoundExportPercEventArgs(pc))))
                           Catch ex As Exception
                               Debug.WriteLine("export failed: " & ex.Message)
                           Finally
                               Try : IO.File.Delete(tmp) : Catch : End Try
                           End Try
                           post(Sub()
                                    mBusy = False
                                    RaiseEvent SoundExportDone(Me, New SoundExportDoneEventArgs(ok))
                                End Sub)
                       End Sub)
            Return enumErrorCodes.NoError
        End Function

        Friend Sub OnSelectionChange(ByVal bAvailable As Boolean, ByVal nBegin As Integer, ByVal nEnd As Integer)
            RaiseEvent WaveAnalyzerSelectionChange(Me, New WaveAnalyzerSelectionChangeEventArgs(bAvailable, nBegin, nEnd))
        End Sub

        Friend Sub OnDisplayRangeChange(ByVal nBegin As Integer, ByVal nEnd As Integer)
            RaiseEvent WaveAnalyzerDisplayRangeChange(Me, New WaveAnalyzerDisplayRangeChangeEventArgs(nBegin, nEnd))
        End Sub
#End Region

#Region "Playback on the stand-in sound card"
        Public Function PlaySound() As enumErrorCodes
            Return PlaySoundRange(0, -1)
        End Function

        ''' <summary>Plays nBeginMs..nEndMs (-1: the end).</summary>
        Public Function PlaySoundRange(ByVal nBeginMs As Integer, ByVal nEndMs As Integer) As enumErrorCodes
            If Samples Is Nothing Then Return enumErrorCodes.ERR_NO_SOUND
            Dim d As Integer = GetSoundDuration()
            mPlayEnd = If(nEndMs < 0 OrElse nEndMs > d, d, nEndMs)
            mPlayPos = Math.Max(0, Math.Min(nBeginMs, mPlayEnd))
            mPlaying = True
            mPaused = False
            mLastTick = mWatch.ElapsedMilliseconds
            mClock.Start()
            RaiseEvent SoundPlaybackPlaying(Me, EventArgs.Empty)
            Return enumErrorCodes.NoError
        End Function

        Public Function PauseSound() As enumErrorCodes
            If Not mPlaying OrElse mPaused Then Return enumErrorCodes.ERR_NO_SOUND
            mPaused = True
            RaiseEvent SoundPlaybackPaused(Me, EventArgs.Empty)
            Return enumErrorCodes.NoError
        End Function

        Public Function ResumeSound() As enumErrorCodes
            If Not mPlaying OrElse Not mPaused Then Return enumErrorCodes.ERR_NO_SOUND
            mPaused = False
            mLastTick = mWatch.ElapsedMilliseconds
            RaiseEvent SoundPlaybackPlaying(Me, EventArgs.Empty)
            Return enumErrorCodes.NoError
        End Function

        Public Function StopSound() As enumErrorCodes
            If Not mPlaying Then Return enumErrorCodes.ERR_NO_SOUND
            mPlaying = False
            mPaused = False
            mClock.Stop()
            If DisplayWaveformAnalyzer.View IsNot Nothing Then DisplayWaveformAnalyzer.View.Invalidate()
            RaiseEvent SoundPlaybackStopped(Me, EventArgs.Empty)
            Return enumErrorCodes.NoError
        End Function

        Public Function GetPlaybackPosition() As Integer
            Return CInt(mPlayPos)
        End Function

        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim now As Long = mWatch.ElapsedMilliseconds
            If mPlaying AndAlso Not mPaused Then
                mPlayPos += now - mLastTick
                If DisplayWaveformAnalyzer.View IsNot Nothing Then DisplayWaveformAnalyzer.View.Invalidate()
                If mPlayPos >= mPlayEnd Then
                    mPlayPos = mPlayEnd
                    mPlaying = False
                    mClock.Stop()
                    RaiseEvent SoundPlaybackDone(Me, EventArgs.Empty)
                End If
            End If
            mLastTick = now
        End Sub
#End Region

    End Class

End Namespace
