' Stand-in for the Audio DJ Studio player control (namespace AudioDjStudio) with its sound card as a
' plain stand-in: players load a file (its duration read with TagLibSharp), play by advancing
' their position on a timer, pause, resume, stop, seek and close, and raise SoundLoaded,
' SoundPlaying, SoundDone, SoundStopped, SoundClosed and BPMAvailable (tempo measured from the
' decoded sound) like the real control. The CD drive is CdDriveStandIn (its tracks, their lengths,
' a track loaded into a player; CdPlayerStatusChanged when a disc comes or goes). Volume, speakers,
' fades, equalizer bands and the VU meter and spectrum settings hold the values set.

Namespace AudioDjStudio

    ''' <summary>
    ''' Keeps players in a list indexed by player number, each holding a file, duration, position,
    ''' status and its own settings. Every public call looks the index up through P and records its
    ''' result code in LastError through Fail. Playback makes no sound: a 50 ms Windows Forms timer
    ''' adds the elapsed stopwatch time to each playing player's position and raises SoundDone at
    ''' the end, so events arrive on the UI thread. Tempo is measured on a background thread after
    ''' LoadSound. The LoadCount captured when that thread starts keeps it from storing a result for
    ''' a sound that has since been closed or replaced, and the next tick reports the stored tempo
    ''' only while the player is playing.
    ''' </summary>
    Public Enum enumErrorCodes
        ERR_NOERROR = 0
        NoError = 0
        ADJS_None = 0
        rmeOK = 0
        audSERR_None = 0
        vbErrorNone = 0
        ERR_INVALID_PLAYER = -1
        ERR_FILE_NOT_FOUND = -2
        ERR_SOUND_NOT_LOADED = -3
        ERR_INVALID_FORMAT = -4
        Error_EQ_BandNotAvailable = -20
    End Enum

    Public Enum enumPlayerStatus
        stPlayerNotExisting = -1
        SOUND_NONE = 0
        adjPS_NoSound = 0
        CLOSED = 0
        eSoundStatusClosed = 0
        SOUND_STOPPED = 1
        STOPPED = 1
        PLAYERSTATUS_STOPPED = 1
        PLAYER_STOPPED = 1
        aDJPlayerStatusStopped = 1
        psPlayerStopped = 1
        stStopped = 1
        SOUND_PLAYING = 2
        PLAYING = 2
        PlayerStatusPlaying = 2
        PLAYERSTATUS_PLAYING = 2
        SOUND_PAUSED = 3
    End Enum

    Public Enum enumSpeakers
        SPKR_NON = 0
        enumSpeakers_FRONT_LEFT = 1
        adjSPKR_FL = 1
        Links = 1
        SPKR_LA = 1
        Front = 1
        aDJSpeakerBoth = 1
        enumSpeakers_FRONT_RIGHT = 2
        adjSPKR_FR = 2
        Rechts = 2
        SPKR_RY = 2
        aDJSpeakerRight = 2
        Rear = 3
        FrontRear = 3
        Center_LFE = 4
    End Enum

    Public Enum enumSpeakersConfig
        enumSpeakersConfig_MONO = 0
        STEREO_2_0 = 0
        adjSSC_StereoSpeakers = 0
        aDJSpeakerConfigStereoTopology = 0
        SpeakersMode1Point1 = 0
        enumSpeakersConfig_STEREO_FRONTSPEAKERS = 1
        SC_4_0 = 1
        adjSSC_Quad = 1
        aDJSpeakerConfigQuadro = 1
        SpeakersMode3Point1 = 1
        enumSpeakersConfig_STEREO_BACKSPEAKERS = 2
        SC_5_1 = 2
        adjSSC_5Point1 = 2
        aDJSpeakerConfig5_1 = 2
        SpeakersMode5Point1 = 2
        enumSpeakersConfig_STEREO_SURROUND_BACKSPEAKERS = 3
        SC_7_1 = 3
        adjSSC_7Point1 = 3
        aDJSpeakerConfig7_1 = 3
        SpeakersMode7Point1 = 3
    End Enum

    Public Enum enumCdStatus
        NO_DISC = 0
        STATUS_CD_IN = 2
        READY = 2
        CDDA = 2
        CD_STOPPED = 2
    End Enum

    Public Enum enumVuBandsMode
        VuBandMeterLeftRight = 0
        vuShowSeparateBands = 1
        VuBandsModeVuBox = 2
    End Enum

    Public Enum enumScaleUnits
        ScaleFreq = 0
        ScaleNotes = 1
    End Enum

    Public Enum enumAnalyzerResolutions
        resolution10ms = 0
        resolution50ms = 1
        resolution100ms = 2
        resolution500ms = 3
    End Enum

    Public Class PlayerEventArgs
        Inherits EventArgs
        Public ReadOnly nPlayerIndex As Short
        Public Sub New(ByVal nPlayerIndex As Short)
            Me.nPlayerIndex = nPlayerIndex
        End Sub
    End Class

    Public Class SoundLoadedEventArgs
        Inherits EventArgs
        Public ReadOnly nPlayerIndex As Short
        Public Sub New(ByVal nPlayerIndex As Short)
            Me.nPlayerIndex = nPlayerIndex
        End Sub
    End Class

    Public Class CdPlayerStatusChangedEventArgs
        Inherits EventArgs
        Public ReadOnly nPlayerIndex As Short
        Public Sub New(ByVal nPlayerIndex As Short)
            Me.nPlayerIndex = nPlayerIndex
        End Sub
    End Class

    Public Class BPMAvailableEventArgs
        Inherits EventArgs
        Public ReadOnly nPlayerIndex As Short
        Public ReadOnly fBPM As Single
        Public Sub New(ByVal nPlayerIndex As Short, ByVal fBPM As Single)
            Me.nPlayerIndex = nPlayerIndex
            Me.fBPM = fBPM
        End Sub
    End Class

    ''' <summary>Fader settings as the form designer stores them in a form's resources.</summary>
    <Serializable()>
    Public Class FaderObject
    End Class

    ''' <summary>A value per player, set as X(nPlayer) = value or with set_X(nPlayer, value).</summary>
    Public Class PlayerSettings(Of T)
        Private ReadOnly mValues As New Dictionary(Of Integer, T)
        Default Public Property Item(ByVal nPlayer As Short) As T
            Get
                Dim v As T = Nothing
                mValues.TryGetValue(nPlayer, v)
                Return v
            End Get
            Set(ByVal value As T)
                mValues(nPlayer) = value
            End Set
        End Property
    End Class

    ''' <summary>Spectrum display settings per player; the stand-in sound card yields no spectrum to draw.</summary>
    Public Class SpectrumDisplay
        Public ReadOnly Property BandsWidth As New PlayerSettings(Of Short)
        Public ReadOnly Property ColorBackground As New PlayerSettings(Of Color)
        Public ReadOnly Property ColorBands As New PlayerSettings(Of Color)
        Public ReadOnly Property ColorPeaks As New PlayerSettings(Of Color)
        Public ReadOnly Property HasPeaks As New PlayerSettings(Of Boolean)
        Public ReadOnly Property Window As New PlayerSettings(Of IntPtr)
        Public ReadOnly Property Visible As New PlayerSettings(Of Boolean)

        Public Function Create(ByVal nPlayer As Short, ByVal hWnd As IntPtr) As enumErrorCodes
            Window(nPlayer) = hWnd
            Return enumErrorCodes.ERR_NOERROR
        End Function
        Public Function SetHwnd(ByVal nPlayer As Short, ByVal hWnd As IntPtr) As enumErrorCodes
            Window(nPlayer) = hWnd
            Return enumErrorCodes.ERR_NOERROR
        End Function
        Public Function Show(ByVal nPlayer As Short, ByVal bShow As Boolean) As enumErrorCodes
            Visible(nPlayer) = bShow
            Return enumErrorCodes.ERR_NOERROR
        End Function
        Public Sub set_BandsWidth(ByVal nPlayer As Short, ByVal value As Short)
            BandsWidth(nPlayer) = value
        End Sub
        Public Sub set_ColorBackground(ByVal nPlayer As Short, ByVal value As Color)
            ColorBackground(nPlayer) = value
        End Sub
        Public Sub set_ColorBands(ByVal nPlayer As Short, ByVal value As Color)
            ColorBands(nPlayer) = value
        End Sub
        Public Sub set_ColorPeaks(ByVal nPlayer As Short, ByVal value As Color)
            ColorPeaks(nPlayer) = value
        End Sub
        Public Sub set_HasPeaks(ByVal nPlayer As Short, ByVal value As Boolean)
            HasPeaks(nPlayer) = value
        End Sub
    End Class

    ''' <summary>VU meter settings per player; the stand-in sound card yields no level to draw.</summary>
    Public Class VUMeterDisplay
        Public ReadOnly Property BandType As New PlayerSettings(Of enumVuBandsMode)
        Public ReadOnly Property ColorBackground As New PlayerSettings(Of Color)
        Public ReadOnly Property ColorBands As New PlayerSettings(Of Color)
        Public ReadOnly Property ColorPeaks As New PlayerSettings(Of Color)
        Public ReadOnly Property HasPeaks As New PlayerSettings(Of Boolean)
        Public ReadOnly Property Window As New PlayerSettings(Of IntPtr)
        Public ReadOnly Property Visible As New PlayerSettings(Of Boolean)

        Public Function Create(ByVal nPlayer As Short, ByVal hWnd As IntPtr) As enumErrorCodes
            Window(nPlayer) = hWnd
            Return enumErrorCodes.ERR_NOERROR
        End Function
        Public Function Show(ByVal nPlayer As Short, ByVal bShow As Boolean) As enumErrorCodes
            Visible(nPlayer) = bShow
            Return enumErrorCodes.ERR_NOERROR
        End Function
        Public Sub set_BandType(ByVal nPlayer As Short, ByVal value As enumVuBandsMode)
            BandType(nPlayer) = value
        End Sub
        Public Sub set_ColorBackground(ByVal nPlayer As Short, ByVal value As Color)
            ColorBackground(nPlayer) = value
        End Sub
        Public Sub set_ColorBands(ByVal nPlayer As Short, ByVal value As Color)
            ColorBands(nPlayer) = value
        End Sub
        Public Sub set_ColorPeaks(ByVal nPlayer As Short, ByVal value As Color)
            ColorPeaks(nPlayer) = value
        End Sub
        Public Sub set_HasPeaks(ByVal nPlayer As Short, ByVal value As Boolean)
            HasPeaks(nPlayer) = value
        End Sub
    End Class

    Public Class AudioDjStudio
        Inherits UserControl

        Private Class EqBand
            Public Frequency As Single
            Public Bandwidth As Single
            Public Gain As Single
        End Class

        Private Class Player
            Public FileName As String = ""
            Public DurationMs As Integer
            Public PositionMs As Double
            Public Status As enumPlayerStatus = enumPlayerStatus.SOUND_NONE
            Public Volume As Short = 100
            Public Speaker As enumSpeakers = enumSpeakers.enumSpeakers_FRONT_LEFT
            Public SpeakersConfig As enumSpeakersConfig = enumSpeakersConfig.enumSpeakersConfig_MONO
            Public OutputDevice As Short
            Public FadeInMs As Integer
            Public FadeOutMs As Integer
            Public ReadOnly Equalizer As New List(Of EqBand)
            Public LoadCount As Integer
            Public Bpm As Single = -1
            Public BpmReported As Boolean
        End Class

        Private mPlayers As New List(Of Player)
        Private ReadOnly mClock As New Timer With {.Interval = 50}
        Private ReadOnly mWatch As Stopwatch = Stopwatch.StartNew()
        Private mLastTick As Long
        Private mCdMonitor As Boolean
        Private mCdStatus As enumCdStatus = enumCdStatus.NO_DISC
        Private mLastCdCheck As Long
        Private mAutomaticBpm As Boolean = True

        Public Event SoundLoaded As EventHandler(Of SoundLoadedEventArgs)
        Public Event SoundPlaying As EventHandler(Of PlayerEventArgs)
        Public Event SoundDone As EventHandler(Of PlayerEventArgs)
        Public Event SoundStopped As EventHandler(Of PlayerEventArgs)
        Public Event SoundClosed As EventHandler(Of PlayerEventArgs)
        Public Event BPMAvailable As EventHandler(Of BPMAvailableEventArgs)
        Public Event CdPlayerStatusChanged As EventHandler(Of CdPlayerStatusChangedEventArgs)

        Public ReadOnly Property DisplaySpectrum As New SpectrumDisplay
        Public ReadOnly Property DisplayVUMeter As New VUMeterDisplay
        Public Property Fader As FaderObject
        Public Property LastError As enumErrorCodes
        Public Property ScaleUnits As enumScaleUnits
        Public Property EnableMixingFeatures As Boolean

        Public Sub New()
            Size = New Size(48, 48)
            AddHandler mClock.Tick, AddressOf Clock_Tick
            mLastTick = mWatch.ElapsedMilliseconds
            mClock.Start()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then mClock.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Function P(ByVal nPlayer As Short) As Player
            If nPlayer < 0 OrElse nPlayer >= mPlayers.Count Then Return Nothing
            Return mPlayers(nPlayer)
        End Function

        Private Function Fail(ByVal code As enumErrorCodes) As enumErrorCodes
            LastError = code
            Return code
        End Function

#Region "Engine and sound card"
        ''' <summary>Makes nPlayers players; returns their number.</summary>
        Public Function InitSoundSystem(ByVal nPlayers As Short, ByVal nOutput0 As Short, ByVal nOutput1 As Short, ByVal nOutput2 As Short, ByVal nOutput3 As Short, Optional ByVal nTimeoutMs As Integer = 0) As Integer
            ResetControl(nPlayers, nOutput0, nOutput1, nOutput2, nOutput3)
            Return mPlayers.Count
        End Function

        Public Function ResetControl(ByVal nPlayers As Short, ByVal nOutput0 As Short, ByVal nOutput1 As Short, ByVal nOutput2 As Short, ByVal nOutput3 As Short) As enumErrorCodes
            For i As Short = 0 To CShort(mPlayers.Count - 1)
                CloseSound(i)
            Next
            mPlayers = New List(Of Player)
            Dim outputs() As Short = {nOutput0, nOutput1, nOutput2, nOutput3}
            For i As Integer = 0 To Math.Max(CInt(nPlayers), 0) - 1
                mPlayers.Add(New Player With {.OutputDevice = outputs(Math.Min(i, 3))})
            Next
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        ''' <summary>Closes every sound and keeps the players.</summary>
        Public Sub ResetEngine()
            For i As Short = 0 To CShort(mPlayers.Count - 1)
                CloseSound(i)
            Next
        End Sub

        ''' <summary>The stand-in sound card is a stereo card.</summary>
        Public Function GetOutputSpeakersCount(ByVal nOutputDevice As Short) As Integer
            Return 2
        End Function

        Public Function SetOutputSpeakersConfig(ByVal nPlayer As Short, ByVal nConfig As enumSpeakersConfig) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            pl.SpeakersConfig = nConfig
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function SetPlayerOutputDevice(ByVal nPlayer As Short, ByVal nOutputDevice As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            pl.OutputDevice = nOutputDevice
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function SetPlayerSpeaker(ByVal nPlayer As Short, ByVal nSpeaker As enumSpeakers) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            ' The speaker is only stored and nothing is routed anywhere, whereas the library's
            ' control sends the player's output to the chosen speaker.
            pl.Speaker = nSpeaker
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function GetPlayerSpeaker(ByVal nPlayer As Short) As enumSpeakers
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return enumSpeakers.SPKR_NON
            Return pl.Speaker
        End Function

        Public Function SetPlayerVolume(ByVal nPlayer As Short, ByVal nVolume As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            pl.Volume = CShort(Math.Max(0, Math.Min(100, CInt(nVolume))))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function GetPlayerVolume(ByVal nPlayer As Short) As Short
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return 0
            Return pl.Volume
        End Function

        ''' <summary>Fade-in and fade-out lengths in ms used when a sound starts and stops.</summary>
        Public Function SetSmoothingTimeLength(ByVal nPlayer As Short, ByVal nFadeInMs As Integer, ByVal nFadeOutMs As Integer) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            ' The lengths are only stored and no volume ramp is ever applied, whereas the
            ' library's control fades the sound in and out over these lengths.
            pl.FadeInMs = Math.Max(0, nFadeInMs)
            pl.FadeOutMs = Math.Max(0, nFadeOutMs)
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        ''' <summary>Tempo detection for every loaded sound (on unless switched off).</summary>
        Public Sub SetAutomaticBPM(ByVal bEnable As Boolean)
            mAutomaticBpm = bEnable
        End Sub
#End Region

#Region "Playback"
        Public Function LoadSound(ByVal nPlayer As Short, ByVal strFileName As String) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status <> enumPlayerStatus.SOUND_NONE Then CloseSound(nPlayer)
            If String.IsNullOrEmpty(strFileName) OrElse Not IO.File.Exists(strFileName) Then Return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND)
            Dim ms As Integer = AudioTool.SoundDurationMs(strFileName)
            If ms <= 0 Then Return Fail(enumErrorCodes.ERR_INVALID_FORMAT)
            pl.FileName = strFileName
            pl.DurationMs = ms
            pl.PositionMs = 0
            pl.Status = enumPlayerStatus.SOUND_STOPPED
            pl.LoadCount += 1
            pl.Bpm = -1
            pl.BpmReported = False
            If mAutomaticBpm Then StartBpmDetection(pl)
            RaiseEvent SoundLoaded(Me, New SoundLoadedEventArgs(nPlayer))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function PlaySound(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status = enumPlayerStatus.SOUND_NONE Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            If pl.Status = enumPlayerStatus.SOUND_STOPPED AndAlso pl.PositionMs >= pl.DurationMs Then pl.PositionMs = 0
            pl.Status = enumPlayerStatus.SOUND_PLAYING
            RaiseEvent SoundPlaying(Me, New PlayerEventArgs(nPlayer))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function PauseSound(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status <> enumPlayerStatus.SOUND_PLAYING Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            pl.Status = enumPlayerStatus.SOUND_PAUSED
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function ResumeSound(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status <> enumPlayerStatus.SOUND_PAUSED Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            pl.Status = enumPlayerStatus.SOUND_PLAYING
            RaiseEvent SoundPlaying(Me, New PlayerEventArgs(nPlayer))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        ''' <summary>Stops and rewinds; the sound stays loaded.</summary>
        Public Function StopSound(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status = enumPlayerStatus.SOUND_NONE Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            Dim wasRunning As Boolean = pl.Status <> enumPlayerStatus.SOUND_STOPPED
            pl.Status = enumPlayerStatus.SOUND_STOPPED
            pl.PositionMs = 0
            If wasRunning Then RaiseEvent SoundStopped(Me, New PlayerEventArgs(nPlayer))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function CloseSound(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status = enumPlayerStatus.SOUND_NONE Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            pl.Status = enumPlayerStatus.SOUND_NONE
            pl.FileName = ""
            pl.DurationMs = 0
            pl.PositionMs = 0
            pl.LoadCount += 1
            RaiseEvent SoundClosed(Me, New PlayerEventArgs(nPlayer))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function SeekSound(ByVal nPlayer As Short, ByVal nPositionMs As Long) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If pl.Status = enumPlayerStatus.SOUND_NONE Then Return Fail(enumErrorCodes.ERR_SOUND_NOT_LOADED)
            pl.PositionMs = Math.Max(0, Math.Min(nPositionMs, pl.DurationMs))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function GetPlayerStatus(ByVal nPlayer As Short) As enumPlayerStatus
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return enumPlayerStatus.stPlayerNotExisting
            Return pl.Status
        End Function

        Public Function GetCurrentPos(ByVal nPlayer As Short) As Integer
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return 0
            Return CInt(pl.PositionMs)
        End Function

        Public Function GetSoundDuration(ByVal nPlayer As Short) As Integer
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return 0
            Return pl.DurationMs
        End Function

        ''' <summary>Position as "m:ss" ("h:mm:ss" with bShowHours; ".mmm" added with bShowMs).</summary>
        Public Function GetCurrentPosString(ByVal nPlayer As Short, ByVal bShowHours As Boolean, ByVal bShowMs As Boolean) As String
            Dim t As TimeSpan = TimeSpan.FromMilliseconds(GetCurrentPos(nPlayer))
            Dim s As String
            If bShowHours Then
                s = CInt(Math.Floor(t.TotalHours)).ToString() & ":" & t.Minutes.ToString("00") & ":" & t.Seconds.ToString("00")
            Else
                s = CInt(Math.Floor(t.TotalMinutes)).ToString() & ":" & t.Seconds.ToString("00")
            End If
            If bShowMs Then s &= "." & t.Milliseconds.ToString("000")
            Return s
        End Function

        Public Function GetLoadedSoundFile(ByVal nPlayer As Short) As String
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return ""
            Return pl.FileName
        End Function

        ''' <summary>The sound card's clock: advances playing players and reports ends, tempos and
        ''' disc changes.</summary>
        Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs)
            Dim now As Long = mWatch.ElapsedMilliseconds
            Dim delta As Long = now - mLastTick
            mLastTick = now
            For i As Short = 0 To CShort(mPlayers.Count - 1)
                If i >= mPlayers.Count Then Exit For
                Dim pl As Player = mPlayers(i)
                If pl.Status = enumPlayerStatus.SOUND_PLAYING Then
                    ' Position is driven by wall-clock time alone and no audio reaches the sound
                    ' card, whereas the library's control advances position as it actually plays
                    ' the decoded sound.
                    pl.PositionMs += delta
                    If Not pl.BpmReported AndAlso pl.Bpm >= 0 Then
                        pl.BpmReported = True
                        RaiseEvent BPMAvailable(Me, New BPMAvailableEventArgs(i, pl.Bpm))
                    End If
                    If pl.Status = enumPlayerStatus.SOUND_PLAYING AndAlso pl.PositionMs >= pl.DurationMs Then
                        pl.PositionMs = pl.DurationMs
                        pl.Status = enumPlayerStatus.SOUND_STOPPED
                        RaiseEvent SoundDone(Me, New PlayerEventArgs(i))
                    End If
                End If
            Next
            If mCdMonitor AndAlso now - mLastCdCheck >= 1000 Then
                mLastCdCheck = now
                Dim st As enumCdStatus = GetCdStatus(0)
                If st <> mCdStatus Then
                    mCdStatus = st
                    RaiseEvent CdPlayerStatusChanged(Me, New CdPlayerStatusChangedEventArgs(0))
                End If
            End If
        End Sub
#End Region

#Region "Tempo"
        Private Sub StartBpmDetection(ByVal pl As Player)
            Dim file As String = pl.FileName
            Dim load As Integer = pl.LoadCount
            Dim t As New Threading.Thread(Sub()
                                              Dim bpm As Single = DetectBpm(file)
                                              If pl.LoadCount = load Then pl.Bpm = bpm
                                          End Sub)
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>Tempo of up to 60 s of sound: onset strength of the energy envelope, then the
        ''' autocorrelation peak between 60 and 180 beats per minute; 0 when no beat stands out.</summary>
        Private Shared Function DetectBpm(ByVal FileName As String) As Single
            Const Rate As Integer = 11025, Hop As Integer = 256
            Dim s() As Short = AudioTool.Decode(FileName, Rate, 1, 0, 60000)
            If s Is Nothing OrElse s.Length < Rate * 6 Then Return 0
            Dim frames As Integer = s.Length \ Hop
            Dim env(frames - 1) As Double
            For f As Integer = 0 To frames - 1
                Dim sum As Double = 0
                For k As Integer = f * Hop To f * Hop + Hop - 1
                    sum += CDbl(s(k)) * s(k)
                Next
                env(f) = Math.Sqrt(sum / Hop)
            Next
            Dim onset(frames - 1) As Double
            Dim mean As Double = 0
            For f As Integer = 1 To frames - 1
                onset(f) = Math.Max(0, env(f) - env(f - 1))
                mean += onset(f)
            Next
            mean /= frames
            If mean < 1 Then Return 0
            For f As Integer = 0 To frames - 1
                onset(f) -= mean
            Next
            Dim fps As Double = Rate / Hop
            Dim minLag As Integer = CInt(Math.Floor(60 * fps / 180)), maxLag As Integer = CInt(Math.Ceiling(60 * fps / 60))
            Dim ac(maxLag + 1) As Double
            Dim zero As Double = 0
            For f As Integer = 0 To frames - 1
                zero += onset(f) * onset(f)
            Next
            Dim best As Integer = -1
            For lag As Integer = minLag - 1 To maxLag + 1
                Dim sum As Double = 0
                For f As Integer = lag To frames - 1
                    sum += onset(f) * onset(f - lag)
                Next
                ac(lag) = sum
                If lag >= minLag AndAlso lag <= maxLag AndAlso (best < 0 OrElse sum > ac(best)) Then best = lag
            Next
            If best < 0 OrElse zero <= 0 OrElse ac(best) < 0.1 * zero Then Return 0
            ' A beat also repeats at twice its period: prefer half the lag when it is nearly as strong.
            Dim half As Integer = CInt(Math.Round(best / 2.0))
            If half - 1 >= minLag Then
                Dim h As Integer = half
                If ac(half - 1) > ac(h) Then h = half - 1
                If ac(half + 1) > ac(h) Then h = half + 1
                If ac(h) >= 0.5 * ac(best) Then best = h
            End If
            ' Parabolic interpolation around the peak.
            Dim y0 As Double = ac(best - 1), y1 As Double = ac(best), y2 As Double = ac(best + 1)
            Dim d As Double = y0 - 2 * y1 + y2
            Dim lagF As Double = best + If(d <> 0, 0.5 * (y0 - y2) / d, 0)
            Return CSng(Math.Round(60 * fps / lagF, 2))
        End Function
#End Region

#Region "CD drive"
        Public Sub EnableCdMonitor(ByVal bEnable As Boolean)
            mCdMonitor = bEnable
            If bEnable Then mCdStatus = GetCdStatus(0)
        End Sub

        Public Sub EnableCdTracksPrebuff(ByVal bEnable As Boolean)
        End Sub

        Public Function GetCdStatus(ByVal nCdDrive As Short) As enumCdStatus
            If CdDriveStandIn.HasDisc(nCdDrive) Then Return enumCdStatus.READY
            Return enumCdStatus.NO_DISC
        End Function

        ''' <summary>Number of tracks on the disc in the drive (0 when it is empty).</summary>
        Public Function GetCdTracksCount(ByVal nCdDrive As Short) As Short
            Return CShort(CdDriveStandIn.Tracks(nCdDrive).Length)
        End Function

        ''' <summary>Length of track nTrack (from 1) in milliseconds; -1 when the disc has no such track.</summary>
        Public Function GetCdTrackDuration(ByVal nCdDrive As Short, ByVal nTrack As Short) As Integer
            Dim f As String = CdDriveStandIn.TrackFile(nCdDrive, nTrack)
            If f = "" Then Return -1
            Return AudioTool.SoundDurationMs(f)
        End Function

        ''' <summary>Loads track nTrack (from 1) of the disc in the drive into a player, as LoadSound loads a file.</summary>
        Public Function LoadTrackFromCd(ByVal nPlayer As Short, ByVal nCdDrive As Short, ByVal nTrack As Short) As enumErrorCodes
            If P(nPlayer) Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim f As String = CdDriveStandIn.TrackFile(nCdDrive, nTrack)
            If f = "" Then Return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND)
            Return LoadSound(nPlayer, f)
        End Function
#End Region

#Region "Equalizer"
        Private Function Band(ByVal pl As Player, ByVal fFrequency As Single) As EqBand
            For Each b As EqBand In pl.Equalizer
                If Math.Abs(b.Frequency - fFrequency) < 0.5 Then Return b
            Next
            Return Nothing
        End Function

        Public Function EqualizerBandAdd(ByVal nPlayer As Short, ByVal fFrequency As Single, ByVal fBandwidth As Single, ByVal fGain As Single) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim b As EqBand = Band(pl, fFrequency)
            If b Is Nothing Then
                b = New EqBand With {.Frequency = fFrequency}
                ' Bands are kept only as values that can be queried and saved, and none is applied
                ' to any sound, whereas the library's control filters the playing sound through
                ' its equalizer bands.
                pl.Equalizer.Add(b)
                pl.Equalizer.Sort(Function(x, y) x.Frequency.CompareTo(y.Frequency))
            End If
            b.Bandwidth = fBandwidth
            b.Gain = fGain
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function EqualizerBandRemove(ByVal nPlayer As Short, ByVal fFrequency As Single) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim b As EqBand = Band(pl, fFrequency)
            If b Is Nothing Then Return Fail(enumErrorCodes.Error_EQ_BandNotAvailable)
            pl.Equalizer.Remove(b)
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function EqualizerBandSetGain(ByVal nPlayer As Short, ByVal fFrequency As Single, ByVal fGain As Single) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim b As EqBand = Band(pl, fFrequency)
            If b Is Nothing Then Return Fail(enumErrorCodes.Error_EQ_BandNotAvailable)
            b.Gain = fGain
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function EqualizerBandGetParams(ByVal nPlayer As Short, ByVal fFrequency As Single, ByRef fBandwidth As Single, ByRef fGain As Single) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim b As EqBand = Band(pl, fFrequency)
            If b Is Nothing Then Return Fail(enumErrorCodes.Error_EQ_BandNotAvailable)
            fBandwidth = b.Bandwidth
            fGain = b.Gain
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function EqualizerBandGetCount(ByVal nPlayer As Short) As Integer
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return 0
            Return pl.Equalizer.Count
        End Function

        ''' <summary>Frequency of band nBand (from 0, lowest first).</summary>
        Public Function EqualizerBandGetFrequency(ByVal nPlayer As Short, ByVal nBand As Short) As Single
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Throw New ArgumentOutOfRangeException(NameOf(nPlayer))
            If nBand < 0 OrElse nBand >= pl.Equalizer.Count Then Throw New ArgumentOutOfRangeException(NameOf(nBand))
            Return pl.Equalizer(nBand).Frequency
        End Function

        ''' <summary>Sets every band's gain back to 0 dB; the bands stay.</summary>
        Public Function EqualizerReset(ByVal nPlayer As Short) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            For Each b As EqBand In pl.Equalizer
                b.Gain = 0
            Next
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        ''' <summary>Writes the bands as ASCII lines "frequency;bandwidth;gain".</summary>
        Public Function EqualizerSaveToFile(ByVal nPlayer As Short, ByVal strPathname As String) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim sb As New System.Text.StringBuilder
            For Each b As EqBand In pl.Equalizer
                sb.Append(b.Frequency.ToString(inv)).Append(";"c).Append(b.Bandwidth.ToString(inv)).Append(";"c).Append(b.Gain.ToString(inv)).Append(vbCrLf)
            Next
            IO.File.WriteAllText(strPathname, sb.ToString(), System.Text.Encoding.ASCII)
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function

        Public Function EqualizerLoadFromFile(ByVal nPlayer As Short, ByVal strPathname As String) As enumErrorCodes
            Dim pl = P(nPlayer)
            If pl Is Nothing Then Return Fail(enumErrorCodes.ERR_INVALID_PLAYER)
            If Not IO.File.Exists(strPathname) Then Return Fail(enumErrorCodes.ERR_FILE_NOT_FOUND)
            Dim inv = Globalization.CultureInfo.InvariantCulture
            Dim bands As New List(Of EqBand)
            For Each line As String In IO.File.ReadAllLines(strPathname, System.Text.Encoding.ASCII)
                Dim f() As String = line.Split(";"c)
                Dim fq, bw, g As Single
                If f.Length = 3 AndAlso Single.TryParse(f(0), Globalization.NumberStyles.Float, inv, fq) AndAlso
                   Single.TryParse(f(1), Globalization.NumberStyles.Float, inv, bw) AndAlso Single.TryParse(f(2), Globalization.NumberStyles.Float, inv, g) Then
                    bands.Add(New EqBand With {.Frequency = fq, .Bandwidth = bw, .Gain = g})
                End If
            Next
            If bands.Count = 0 Then Return Fail(enumErrorCodes.ERR_INVALID_FORMAT)
            pl.Equalizer.Clear()
            pl.Equalizer.AddRange(bands.OrderBy(Function(b) b.Frequency))
            Return Fail(enumErrorCodes.ERR_NOERROR)
        End Function
#End Region

    End Class

End Namespace
