' Lets the user pick a time range in one audio track, either a CD track ripped to a temporary WAV
' file or a file named in EditorOpenFile. It then either stores that range as start|end
' milliseconds in a per-track .set file, or exports it as an iPhone (AAC in MP4) or Windows Mobile
' (MP3) ringtone. The work runs as a chain of one-shot timers and component events: tmr_Load
' decides whether to rip, tmr_BeginneRippen starts ripping, and CdRippingStopped starts tmr_Load2,
' which loads the sound. SoundLoadingDone then starts TimerReload, which draws the waveform and
' starts tmr_Load3 to restore the saved selection. The globals isRingtoneEditor, EditorOpenFile
' and EditorOpenTitel choose the mode and are read from Load onward; closing the form resets them.
' SelectionStart and SelectionEnd hold the current selection in milliseconds and feed the OK and
' export steps.
Imports System.IO
Imports OpenNETCF.Desktop.Communication
Imports SharePodLib

Public Class frm_BenutzerTitelscan

    ''' <summary>
    ''' Current waveform selection in milliseconds; set from the .set file in tmr_Load3, kept in
    ''' step with the analyzer by WaveAnalyzerSelectionChange, and both zero when nothing is
    ''' selected.
    ''' </summary>
    Dim SelectionStart As Integer
    Dim SelectionEnd As Integer
    ''' <summary>
    ''' True while CD ripping runs: set when ripping is prepared and on each progress event, cleared
    ''' when ripping stops.
    ''' </summary>
    Dim RippenLaeuft As Boolean

    Dim RAPI As RAPI
    ''' <summary>
    ''' True when rapi.dll exists in the system folder; only then does a saved MP3 ringtone offer a
    ''' copy to a connected Windows Mobile device.
    ''' </summary>
    Dim avail_RAPI As Boolean
    Dim iPods As List(Of IPod)
    Dim iPodLib As SharePodLib.SharePodLib
    Dim iPod As SharePodLib.IPod
    Dim SPinited As Boolean
    ''' <summary>
    ''' Name of the exported ringtone inside SessionTemp, built by the export buttons and read back
    ''' by tmr_RingtoneCopy to tag, copy and delete it.
    ''' </summary>
    Dim RingtoneFilename As String
    ''' <summary>
    ''' Picks the MP3 or the m4r branch in tmr_RingtoneCopy; each export button sets it before
    ''' exporting.
    ''' </summary>
    Dim isSavingMP3 As Boolean
    ''' <summary>
    ''' Extension of the ripped track file, set to .wav in the title-scan branch of tmr_Load before
    ''' any path built from it is used.
    ''' </summary>
    Dim RIPPext As String

    ''' <summary>
    ''' Restores the cross-thread check switched off in Load and clears the mode globals, so the
    ''' next opening starts as a plain title scan with no file unless the caller sets them again.
    ''' </summary>
    Private Sub frm_BenutzerTitelscan_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Control.CheckForIllegalCrossThreadCalls = True
        isRingtoneEditor = False
        EditorOpenFile = ""
        EditorOpenTitel = ""
    End Sub

    Private Sub frm_BenutzerTitelscan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cross-thread checks stay off while this form is open, so handlers below can update
        ' controls without that check raising an exception; FormClosed switches them back on.
        Control.CheckForIllegalCrossThreadCalls = False

        Ribbon_Ringtone.Visible = isRingtoneEditor

        ' The editor and the title scan work in the encoder folder, which nothing else unpacks.
        WP.EntpackeEncoder()
        ' Makes the encoder folder the current directory; tmr_Load repeats this just before
        ' ripping starts.
        ChDir(Arbeitspfad & "Encoder\")
        setLangTexte()
        avail_RAPI = File.Exists(Folders.SystemFolder & "rapi.dll")

        audioSoundEditor1.InitEditor()
        audioSoundEditor1.UndoEnable(True)

        ' The waveform analyzer is drawn into this form's window over Picture1's bounds;
        ' TimerReload hides Picture1 once the sound is shown.
        audioSoundEditor1.DisplayWaveformAnalyzer.Create(Me.Handle, Picture1.Left, Picture1.Top, Picture1.Width, Picture1.Height)
        audioSoundEditor1.DisplayWaveformAnalyzer.MouseSelectionEnable(True)

        Dim Settings As New AudioSoundEditor.WAVEFORM_ANALYZER_SETTINGS
        audioSoundEditor1.DisplayWaveformAnalyzer.GetGraphicalSettings(Settings)
        ' Only the bottom scrollbar is switched off; the other settings are read first so they are
        ' kept.
        Settings.bScrollbarVisibleBottom = False
        audioSoundEditor1.DisplayWaveformAnalyzer.SetGraphicalSettings(Settings)

        Me.CenterToScreen()
        ' CustomScan holds the ripped TrackN.wav and TrackN.set files, which later openings of the
        ' form find and reuse.
        GBFF.MakeDir(SessionTemp & "CustomScan\")

        ' Everything that could close or drive the form stays disabled until loading ends, when
        ' TimerReload, tmr_Load3 or a failed SoundLoadingDone enables it again. The work continues
        ' in tmr_Load's first tick, after Load has returned.
        btn_Abbrechen.Enabled = False
        btn_OK.Enabled = False
        Me.ControlBox = False
        RibbonBar1.Enabled = False
        tmr_Load.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills captions from the language table. The title and the two panel labels differ between
    ''' ringtone mode, whose title also shows EditorOpenTitel, and title-scan mode.
    ''' </summary>
    Sub setLangTexte()
        If isRingtoneEditor Then
            Me.Text = GB_Helper.LangTxt(7365) & " - [" & EditorOpenTitel & "]"
            LabelX1.Text = GB_Helper.LangTxt(7363)
            LabelX2.Text = GB_Helper.LangTxt(7364)
        Else
            Me.Text = GB_Helper.LangTxt(2975)
            LabelX1.Text = GB_Helper.LangTxt(2980)
            LabelX2.Text = GB_Helper.LangTxt(2981)
        End If

        Label2.Text = GB_Helper.LangTxt(2976)
        Label4.Text = GB_Helper.LangTxt(2977)
        Label5.Text = GB_Helper.LangTxt(2978)
        Label6.Text = GB_Helper.LangTxt(2979)
        LabelItem1.Text = GB_Helper.LangTxt(2982)

        btn_OK.Text = GB_Helper.LangTxt(1751)
        btn_Abbrechen.Text = GB_Helper.LangTxt(1622)

        buttonPlay.Text = GB_Helper.LangTxt(2983)
        btn_SaveAsRingtone_iPhone.Text = GB_Helper.LangTxt(7366)
        btn_SaveAsRingtone_WinMobile.Text = GB_Helper.LangTxt(7367)
    End Sub
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' One-shot: the timer is disabled first so the setup below runs only once.
        tmr_Load.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' Ringtone mode never rips: it shows the ringtone ribbon, hides OK and goes straight to
        ' loading in tmr_Load2.
        If isRingtoneEditor Then
            btn_OK.Visible = False
            Ribbon_Ringtone.Visible = True
            RibbonBar1.RecalcLayout()
            RibbonBar1.Refresh()

            tmr_Load2.Enabled = True
        Else
            Ribbon_Ringtone.Visible = False
            RibbonBar1.Refresh()

            RIPPext = ".wav"

            'Datei vorhanden?
            If File.Exists(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & RIPPext) = True Then
                tmr_Load2.Enabled = True
                Exit Sub
            End If

            With AudioSoundRecorder1
                ' The settings below rip to compressed WAV resampled to 44100 Hz, 2 channels and
                ' 16 bits, and they set AAC in MP4 with VBR quality 500 for exporting.
                Console.WriteLine("Initrecorder: " & .InitRecorder(0, -1).ToString)

                .EncodeFormats.ForCdRipping = AudioSoundRecorder.enumEncodingFormats.WAV
                .EncodeFormats.WAV.EncodeMode = AudioSoundRecorder.enumWavEncodeModes.Compressed

                .EncodeFormats.ForExporting = AudioSoundRecorder.enumEncodingFormats.AAC

                Dim lError As AudioSoundRecorder.enumErrorCodes = Nothing
                lError = AudioSoundRecorder.enumErrorCodes.NoError
                lError = .CdRippingSetResampleParams(44100, 2, 16)

                With .EncodeFormats.AAC
                    .WrapInMP4 = True
                    .EncodeMode = AudioSoundRecorder.enumAacEncodeModes.EncodeModeVBR
                    .Quality = 500
                End With

                ' Ripping progress drives the bar up from 0; see CdRippingPerc.
                RippenLaeuft = True
                ProgressBarX1.Value = 0

                ' A file given by the caller skips ripping and goes straight to loading.
                If EditorOpenFile <> "" Then
                    tmr_Load2.Enabled = True
                    Exit Sub
                End If

                'Datei vorhanden?
                If File.Exists(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & RIPPext) = True Then
                    tmr_Load2.Enabled = True
                    Exit Sub
                End If

                ChDir(Arbeitspfad & "Encoder\")
                ' Ripping is started from a separate timer tick rather than here.
                tmr_BeginneRippen.Enabled = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' If CdRippingStart returns an error or throws, the timer is stopped and the form is
    ''' closed.
    ''' </summary>
    Private Sub tmr_BeginneRippen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_BeginneRippen.Tick
        'ripp
        With AudioSoundRecorder1
            Dim lError As AudioSoundRecorder.enumErrorCodes = Nothing
            lError = AudioSoundRecorder.enumErrorCodes.NoError

            Try
                ' On success only the timer stops, and completion arrives later through
                ' CdRippingStopped, which starts tmr_Load2. The file written here is the path
                ' tmr_Load2 looks for.
                lError = .CdRippingStart(CDArch_DriveIndex, CDArch_TrackNo, SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & RIPPext)
                If lError = AudioSoundRecorder.enumErrorCodes.NoError Then
                    tmr_BeginneRippen.Enabled = False
                Else
                    tmr_BeginneRippen.Enabled = False
                    Me.Close()
                End If
            Catch ex As Exception
                tmr_BeginneRippen.Enabled = False
                Me.Close()
            End Try

        End With
    End Sub

    Private Sub AudioSoundRecorder1_CdRippingPerc(ByVal sender As Object, ByVal e As AudioSoundRecorder.CdRippingPercEventArgs) Handles AudioSoundRecorder1.CdRippingPerc
        RippenLaeuft = True
        ' Ripping fills the first 80 percent of the shared bar, so 50 percent ripped shows as 40;
        ' loading then adds the remaining 20.
        ProgressBarX1.Value = CInt(CDbl(e.nCdRippingPercentage) * 0.8)
    End Sub

    Private Sub AudioSoundRecorder1_CdRippingAutomationStopped(ByVal sender As Object, ByVal e As AudioSoundRecorder.CdRippingAutomationStoppedEventArgs) Handles AudioSoundRecorder1.CdRippingAutomationStopped
        Stop
    End Sub

    Private Sub AudioSoundRecorder1_CdRippingStopped(ByVal sender As Object, ByVal e As AudioSoundRecorder.CdRippingStoppedEventArgs) Handles AudioSoundRecorder1.CdRippingStopped
        ' The end of ripping hands over to loading; tmr_Load2 closes the form if no file was
        ' written.
        RippenLaeuft = False
        tmr_Load2.Enabled = True
    End Sub

    Private Sub tmr_Load2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load2.Tick
        ' One-shot: it runs once per start by CdRippingStopped, tmr_Load or an existing file.
        tmr_Load2.Enabled = False

        ' The chain continues in SoundLoadingDone once the editor finishes loading.
        audioSoundEditor1.SetLoadingMode(AudioSoundEditor.enumLoadingModes.Load_and_show_waveform)
        Dim lError As AudioSoundEditor.enumErrorCodes = Nothing
        lError = AudioSoundEditor.enumErrorCodes.NoError

        'Benutzerdefinierten Datei laden
        Dim Dateiname As String
        ' A file given by the caller is loaded directly. If that load fails, a message appears and
        ' the form closes; in every case the method returns here.
        If EditorOpenFile <> "" Then
            lError = audioSoundEditor1.LoadSound(EditorOpenFile)

            If lError <> AudioSoundEditor.enumErrorCodes.NoError Then
                MessageBox.Show("Cannot load file")
                Me.Close()
            End If
            Exit Sub
        Else
            Dateiname = SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & RIPPext
        End If

        'Datei vorhanden?
        If File.Exists(Dateiname) = True Then
            ' The editor is initialised again before the ripped track is loaded; its result is not
            ' checked.
            Dim lError2 As AudioSoundEditor.enumErrorCodes = audioSoundEditor1.InitEditor
            lError = audioSoundEditor1.LoadSound(Dateiname)

            If lError <> AudioSoundEditor.enumErrorCodes.NoError Then
                Me.Close()
                Beep()

                Exit Sub
            End If
        Else
            ' With no ripped file there is nothing to edit, so the form closes.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Restores the stored selection for this track, or creates the default one, once TimerReload
    ''' has shown the waveform.
    ''' </summary>
    Private Sub tmr_Load3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load3.Tick
        tmr_Load3.Enabled = False

        ' On the first opening of a track the default selection is 30000 to 60000 ms, 30 seconds.
        ' It is written at once in the same start|end Unicode format that btn_OK uses.
        If File.Exists(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & ".set") = False Then
            SelectionStart = 30000
            SelectionEnd = 60000
            File.WriteAllText(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & ".set", "30000" & "|" & "60000", System.Text.Encoding.Unicode)
        Else
            Dim str() As String = Split(File.ReadAllText(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & ".set", System.Text.Encoding.Unicode), "|")
            ' Guarantees a second element when the file has no separator. Example: content 45000
            ' gives start 45000 and an empty end that converts to 0, so the check below sets the
            ' end to 55000.
            ReDim Preserve str(1)

            SelectionStart = CInt(str(0))
            SelectionEnd = CInt(str(1))

            ' An end at or before the start is replaced by a 10-second selection from the start.
            If SelectionEnd <= SelectionStart Then SelectionEnd = SelectionStart + 10000
        End If

        ' The iPhone export needs 4000 to 40000 ms, which the default 30000 ms selection meets.
        ' The same rule is applied again on every selection change.
        btn_SaveAsRingtone_iPhone.Enabled = SelectionEnd - SelectionStart <= 40000 And SelectionEnd - SelectionStart >= 4000

        ' Errors while placing the selection are ignored; the form still becomes usable below.
        Try
            audioSoundEditor1.DisplayWaveformAnalyzer.SetSelection(True, SelectionStart, SelectionEnd)
        Catch ex As Exception

        End Try

        ' Last step of loading: the form is now fully usable and Esc maps to Abbrechen.
        RibbonBar1.Enabled = True
        btn_Abbrechen.Enabled = True
        Me.ControlBox = True
        Me.CancelButton = btn_Abbrechen
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub AudioSoundEditor1_SoundLoadingDone(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundLoadingDoneEventArgs) Handles audioSoundEditor1.SoundLoadingDone
        ' A failed load never starts TimerReload. RibbonBar1, Abbrechen and the ControlBox
        ' are re-enabled here instead.
        If e.bResult = True Then
            ' On success the remaining setup runs in TimerReload.
            TimerReload.Enabled = True
        Else
            RibbonBar1.Enabled = True
            btn_Abbrechen.Enabled = True
            Me.ControlBox = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Loading fills the last 20 percent after ripping's 80: 50 percent loaded shows as 90, and 100
    ''' shows as 100.
    ''' </summary>
    Private Sub AudioSoundEditor1_SoundLoadingPerc(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundLoadingPercEventArgs) Handles audioSoundEditor1.SoundLoadingPerc
        '* Update progress bar
        ProgressBarX1.Value = CInt(CDbl(e.nPercentage * 0.2) + 80)
    End Sub

    ''' <summary>
    ''' Runs after a successful load. It shows the duration, picks the waveform resolution, analyses
    ''' the sound, swaps the loading panel for the hint label, and starts timerDisplayWaveform and
    ''' tmr_Load3.
    ''' </summary>
    Private Sub TimerReload_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerReload.Tick
        TimerReload.Enabled = False

        Dim nDuration As Integer = audioSoundEditor1.GetSoundDuration()

        ' A zero-length sound re-enables the controls and returns here.
        If nDuration = 0 Then

            ' With nothing to show, the sound is closed and every time label is reset.
            audioSoundEditor1.CloseSound()

            LabelRangeBegin.Text = "00:00:00.000"
            LabelRangeEnd.Text = "00:00:00.000"
            LabelRangeDuration.Text = "00:00:00.000"
            LabelSelectionBegin.Text = "00:00:00.000"
            LabelSelectionEnd.Text = "00:00:00.000"
            LabelSelectionDuration.Text = "00:00:00.000"
            LabelTotalDuration.Text = "00:00:00.000"
            RibbonBar1.Enabled = True
            btn_Abbrechen.Enabled = True
            Me.ControlBox = True
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        '* Song is not empty so display length
        LabelTotalDuration.Text = audioSoundEditor1.GetFormattedTime(nDuration, True, True)
        LabelTotalDuration.Refresh()

        '* Choose resolution depending on song length
        Dim nResolution As AudioSoundEditor.enumAnalyzerResolutions
        ' Shorter sounds get finer resolution. Example: a 4-minute track of 240000 ms falls in the
        ' 10000 to 300000 band and gets FINE, while a 6-minute track gets AVERAGE.
        If nDuration <= 5000 Then
            nResolution = AudioSoundEditor.enumAnalyzerResolutions.ANALYZER_RESOLUTION_SAMPLE
        ElseIf nDuration > 5000 AndAlso nDuration <= 10000 Then
            nResolution = AudioSoundEditor.enumAnalyzerResolutions.ANALYZER_RESOLUTION_VERY_FINE
        ElseIf nDuration > 10000 AndAlso nDuration <= 300000 Then
            nResolution = AudioSoundEditor.enumAnalyzerResolutions.ANALYZER_RESOLUTION_FINE
        Else
            nResolution = AudioSoundEditor.enumAnalyzerResolutions.ANALYZER_RESOLUTION_AVERAGE
        End If

        '* Change Waveform Analyzer resolution
        Dim Settings As New AudioSoundEditor.WAVEFORM_ANALYZER_SETTINGS
        audioSoundEditor1.DisplayWaveformAnalyzer.GetGraphicalSettings(Settings)
        Settings.nResolution = nResolution
        audioSoundEditor1.DisplayWaveformAnalyzer.SetGraphicalSettings(Settings)

        '* Display waveform
        audioSoundEditor1.DisplayWaveformAnalyzer.AnalyzeFullSound()

        '* Retrieve store mode
        Dim nStoreMode As AudioSoundEditor.enumStoreModes = audioSoundEditor1.GetStoreMode()
        ' Here the store mode only affects debug output.
        If (nStoreMode = AudioSoundEditor.enumStoreModes.STORE_MODE_MEMORY) Then

            '* Song is loaded inside a memory buffer
            Diagnostics.Debug.WriteLine("Song loaded inside a memory buffer whose total size is " & audioSoundEditor1.GetMemorySize() & " bytes")

        ElseIf (nStoreMode = AudioSoundEditor.enumStoreModes.STORE_MODE_TEMP_FILE) Then

            '* Song is loaded inside a temporary file whose pathname can be accessed thanks
            '* to GetTempFilePathname().
            Diagnostics.Debug.WriteLine("Song loaded inside a temporary file whose pathname is " & audioSoundEditor1.GetTempFilePathname())
            Diagnostics.Debug.WriteLine("and whose size is " & audioSoundEditor1.GetTempFileSize() & " bytes")

        End If

        'Ladeanzeige verstecken
        Picture1.Visible = False
        ' Disabling and re-enabling restarts tmr_Load3, so its delay counts from this point, after
        ' the waveform analysis has begun.
        tmr_Load3.Enabled = False

        LabelX1.Visible = False
        ProgressBarX1.Visible = False
        ' After loading, LabelX2 takes the top-left of the loading panel, now styled as a bordered
        ' yellow note, in place of LabelX1 and the progress bar.
        LabelX2.Location = New Point(4, 4)
        LabelX2.Visible = True
        Panel_Laden.BackColor = Color.LemonChiffon
        Panel_Laden.BorderStyle = BorderStyle.FixedSingle

        RibbonBar1.Enabled = True
        btn_Abbrechen.Enabled = True
        Me.ControlBox = True
        Me.CancelButton = btn_Abbrechen

        ' Both follow-ups start together: timerDisplayWaveform fits the view and tmr_Load3 applies
        ' the stored selection.
        timerDisplayWaveform.Enabled = True
        tmr_Load3.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the whole sound and re-enables mouse selection. WaveAnalysisStop also starts this
    ''' timer, so it runs again whenever an analysis ends.
    ''' </summary>
    Private Sub timerDisplayWaveform_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerDisplayWaveform.Tick
        timerDisplayWaveform.Enabled = False
        audioSoundEditor1.DisplayWaveformAnalyzer.SetDisplayRange(0, -1)

        audioSoundEditor1.DisplayWaveformAnalyzer.MouseSelectionEnable(True)

        audioSoundEditor1.DisplayWaveformAnalyzer.ZoomToFullSound()
    End Sub

    Private Sub timerPlaybackPos_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerPlaybackPos.Tick
        '* Retrieve current playback position
        Dim nPlaybackPos As Integer = audioSoundEditor1.GetPlaybackPosition()

        '* Retrieve current selection
        Dim bSelectionAvailable As Boolean = False
        Dim nSelectionBeginPosInMs As Integer = 0
        Dim nSelectionEndPosInMs As Integer = 0
        audioSoundEditor1.DisplayWaveformAnalyzer.GetSelection(bSelectionAvailable, nSelectionBeginPosInMs, nSelectionEndPosInMs)

        '* Compute current playback percentage
        Dim nPercentage As Integer = 0
        Dim nDivider As Integer
        If (bSelectionAvailable = False) Then
            '* If there is no current waveform selection then compute the playback percentage
            '* according to the total song duration
            nDivider = audioSoundEditor1.GetSoundDuration()
        Else
            '* If there is a current waveform selection then compute the playback percentage
            '* according to the end of the current waveform selection
            nDivider = nSelectionEndPosInMs
        End If

        '* Avoid any division by 0
        If (nDivider = 0) Then Exit Sub

        ' Example: a position of 15000 ms with a selection ending at 60000 gives 25.
        nPercentage = CInt((100 * nPlaybackPos) / nDivider)

        If buttonPause.Text = "Resume" Then Exit Sub
    End Sub

    Private Sub AudioSoundEditor1_WaveAnalysisStop(ByVal sender As Object, ByVal e As AudioSoundEditor.WaveAnalysisStopEventArgs) Handles audioSoundEditor1.WaveAnalysisStop
        ' Each finished analysis fits the display again through timerDisplayWaveform.
        timerDisplayWaveform.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the begin, end and length of the visible range, each formatted by the editor from
    ''' milliseconds.
    ''' </summary>
    Private Sub audioSoundEditor1_WaveAnalyzerDisplayRangeChange(ByVal sender As Object, ByVal e As AudioSoundEditor.WaveAnalyzerDisplayRangeChangeEventArgs) Handles audioSoundEditor1.WaveAnalyzerDisplayRangeChange
        '* Display new waveform display range
        LabelRangeBegin.Text = audioSoundEditor1.GetFormattedTime(e.nBeginPosInMs, True, True)
        LabelRangeEnd.Text = audioSoundEditor1.GetFormattedTime(e.nEndPosInMs, True, True)
        LabelRangeDuration.Text = audioSoundEditor1.GetFormattedTime(e.nEndPosInMs - e.nBeginPosInMs, True, True)
    End Sub

    ''' <summary>
    ''' Keeps SelectionStart and SelectionEnd in step with the analyzer and works out which actions
    ''' the new length allows.
    ''' </summary>
    Private Sub audioSoundEditor1_WaveAnalyzerSelectionChange(ByVal sender As Object, ByVal e As AudioSoundEditor.WaveAnalyzerSelectionChangeEventArgs) Handles audioSoundEditor1.WaveAnalyzerSelectionChange
        If e.bSelectionAvailable = True Then
            '* Enable playing selection
            If (e.nEndPosInMs - e.nBeginPosInMs) > 0 Then buttonPlaySelection.Enabled = True Else buttonPlaySelection.Enabled = False

            '* Display specified waveform selection
            LabelSelectionBegin.Text = audioSoundEditor1.GetFormattedTime(e.nBeginPosInMs, True, False)
            LabelSelectionEnd.Text = audioSoundEditor1.GetFormattedTime(e.nEndPosInMs, True, False)
            LabelSelectionDuration.Text = audioSoundEditor1.GetFormattedTime(e.nEndPosInMs - e.nBeginPosInMs, True, False)

            SelectionStart = e.nBeginPosInMs
            SelectionEnd = e.nEndPosInMs
        Else
            ' Without a selection the length is 0, which fails every length test below and
            ' disables all actions.
            SelectionStart = 0
            SelectionEnd = 0

            btn_OK.Enabled = False
            buttonPlaySelection.Enabled = False
            LabelSelectionBegin.Text = "00:00:00.000"
            LabelSelectionEnd.Text = "00:00:00.000"
            LabelSelectionDuration.Text = "00:00:00.000"
        End If

        ' Export limits in ms are 4000 to 40000 for iPhone and 4000 to 30000 for Windows Mobile.
        ' Example: a 35000 ms selection allows only the iPhone export.
        btn_SaveAsRingtone_iPhone.Enabled = SelectionEnd - SelectionStart <= 40000 And SelectionEnd - SelectionStart >= 4000
        btn_SaveAsRingtone_WinMobile.Enabled = SelectionEnd - SelectionStart <= 30000 And SelectionEnd - SelectionStart >= 4000


        ' In scan mode OK needs at least 20000 ms, and LabelItem1 stays visible as a hint until
        ' then. Ringtone mode hides OK from the start and never shows the hint.
        If isRingtoneEditor = False Then
            'Bis Länge erreicht
            If SelectionEnd - SelectionStart >= 20000 Then
                LabelItem1.Visible = False
                btn_OK.Enabled = True
            Else
                LabelItem1.Visible = True
                btn_OK.Enabled = False
            End If
        Else
            LabelItem1.Visible = False
        End If

        RibbonBar4.Refresh()
    End Sub

    ''' <summary>
    ''' Reads the selection from the analyzer rather than the fields, so it plays exactly what is
    ''' marked at this moment.
    ''' </summary>
    Private Sub buttonPlaySelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPlaySelection.Click
        Dim bSelectionAvailable As Boolean = False
        Dim lSelectionStart As Integer = 0
        Dim lSelectionEnd As Integer = 0
        audioSoundEditor1.DisplayWaveformAnalyzer.GetSelection(bSelectionAvailable, lSelectionStart, lSelectionEnd)

        If bSelectionAvailable = True Then
            audioSoundEditor1.PlaySoundRange(lSelectionStart, lSelectionEnd)
        End If
    End Sub

    ''' <summary>
    ''' Toggles by the caption, which SoundPlaybackPaused sets to Resume and the playing, stopped
    ''' and done handlers set back to Pause.
    ''' </summary>
    Private Sub buttonPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPause.Click
        '* If song is currently playing then pause it
        If buttonPause.Text = "Pause" Then
            audioSoundEditor1.PauseSound()
        Else
            '* Otherwise resume playback
            audioSoundEditor1.ResumeSound()
        End If
    End Sub
    Private Sub buttonStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonStop.Click
        audioSoundEditor1.StopSound()
    End Sub
    Private Sub buttonPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonPlay.Click
        audioSoundEditor1.PlaySound()
    End Sub

    ''' <summary>
    ''' When playback ends, the idle button state is restored, the same as in SoundPlaybackStopped.
    ''' </summary>
    Private Sub audioSoundEditor1_SoundPlaybackDone(ByVal sender As Object, ByVal e As EventArgs) Handles audioSoundEditor1.SoundPlaybackDone
        '* Ensure timer is disabled. It is not strictly required but preferred
        timerPlaybackPos.Enabled = False

        '* Display appropriate button
        buttonPause.Text = "Pause"
        buttonPlaySelection.Enabled = True
        buttonStop.Enabled = False
        buttonPause.Enabled = False
    End Sub

    ''' <summary>
    ''' Starting playback runs the position timer and allows pause and stop, but not a second
    ''' playback of the selection.
    ''' </summary>
    Private Sub audioSoundEditor1_SoundPlaybackPlaying(ByVal sender As Object, ByVal e As System.EventArgs) Handles audioSoundEditor1.SoundPlaybackPlaying
        buttonPause.Checked = False

        '* Retrieve current waveform selection
        Dim bSelectionAvailable As Boolean = False
        Dim nSelectionBeginPosInMs As Integer = 0
        Dim nSelectionEndPosInMs As Integer = 0
        audioSoundEditor1.DisplayWaveformAnalyzer.GetSelection(bSelectionAvailable, nSelectionBeginPosInMs, nSelectionEndPosInMs)

        '* Retrieve current playback position
        Dim nPlaybackPos As Integer = audioSoundEditor1.GetPlaybackPosition()

        '* Update current song playback status
        buttonPause.Text = "Pause"

        '* Start playback background task since it is not automatically started
        timerPlaybackPos.Enabled = True

        '* Change controls status during song playback
        buttonPlaySelection.Enabled = False
        buttonStop.Enabled = True
        buttonPause.Enabled = True
    End Sub

    Private Sub audioSoundEditor1_SoundPlaybackPaused(ByVal sender As Object, ByVal e As System.EventArgs) Handles audioSoundEditor1.SoundPlaybackPaused
        buttonPause.Text = "Resume"
    End Sub

    Private Sub audioSoundEditor1_SoundPlaybackStopped(ByVal sender As Object, ByVal e As System.EventArgs) Handles audioSoundEditor1.SoundPlaybackStopped
        '* Ensure timer is disabled. It is not strictly required but preferred
        timerPlaybackPos.Enabled = False

        '* Display appropriate button
        buttonPause.Text = "Pause"
        buttonPlaySelection.Enabled = True
        buttonStop.Enabled = False
        buttonPause.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the chosen range for this track and closes with OK. Example: 30000 to 60000 writes
    ''' 30000|60000, the format tmr_Load3 reads back at the next opening.
    ''' </summary>
    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        Try
            ' Delete failures, such as a missing file, are ignored; WriteAllText below replaces
            ' the content anyway.
            File.Delete(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & ".set")
        Catch ex As Exception

        End Try

        File.WriteAllText(SessionTemp & "CustomScan\Track" & Format(CDArch_TrackNo, "#####0") & ".set", Format(SelectionStart, "#################0") & "|" & Format(SelectionEnd, "#################0"), System.Text.Encoding.Unicode)

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Export completion continues in tmr_RingtoneCopy, which saves the file and closes the form.
    ''' </summary>
    Private Sub audioSoundEditor1_SoundExportDone(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundExportDoneEventArgs) Handles audioSoundEditor1.SoundExportDone
        tmr_RingtoneCopy.Enabled = True
    End Sub

    ''' <summary>
    ''' No range is saved; any existing .set file stays as it was.
    ''' </summary>
    Private Sub btn_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing, cancelling, playback and a second export are blocked while the export runs. Nothing
    ''' re-enables them unless the export call fails, because tmr_RingtoneCopy always closes the form.
    ''' </summary>
    Private Sub btn_SaveAsRingtone_iPhone_Click(sender As Object, e As EventArgs) Handles btn_SaveAsRingtone_iPhone.Click
        ' Makes tmr_RingtoneCopy take the m4r branch.
        isSavingMP3 = False
        Me.ControlBox = False

        btn_SaveAsRingtone_iPhone.Enabled = False
        btn_SaveAsRingtone_WinMobile.Enabled = False

        btn_Abbrechen.Enabled = False
        RibbonBar2.Enabled = False
        Me.RibbonBar1.Enabled = False
        ' Lets the disabled state paint before the export starts.
        My.Application.DoEvents()

        With audioSoundEditor1
            With .EncodeFormats.AAC
                .WrapInMP4 = True
                .EncodeMode = AudioSoundEditor.enumAacEncodeModes.EncodeModeVBR
                .Quality = 450
            End With

            ' Counts created iPhone ringtones in the user settings.
            CUsettings.Nutz.KlingeltonErstellt_iPhone = CUsettings.Nutz.KlingeltonErstellt_iPhone + 1

            .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.AAC
            ' The temporary name is the file name from EditorOpenFile with spaces turned into
            ' underscores, plus _Ringtone.m4a; the user chooses the final name later in
            ' tmr_RingtoneCopy.
            RingtoneFilename = Replace(GBFF.FilenameOnly(EditorOpenFile, True), " ", "_", , , CompareMethod.Binary) & "_Ringtone.m4a"

            Dim lError As AudioSoundEditor.enumErrorCodes
            ' Exports at 44100 Hz stereo and trims 10 ms from each end of the selection. Example:
            ' 30000 to 60000 exports 30010 to 59990, which is 29980 ms.
            lError = .ExportToFile(44100, 2, 0, SelectionStart + 10, SelectionEnd - 10, SessionTemp & RingtoneFilename)
            ' Only a failed call enables the controls again; otherwise the form waits for
            ' SoundExportDone.
            If lError <> AudioSoundEditor.enumErrorCodes.NoError Then
                Me.ControlBox = True
                btn_Abbrechen.Enabled = True
                RibbonBar2.Enabled = True
                Me.RibbonBar1.Enabled = True
                btn_SaveAsRingtone_iPhone.Enabled = True
            End If
        End With
    End Sub

    Private Sub btn_SaveAsRingtone_WinMobile_Click(sender As Object, e As EventArgs) Handles btn_SaveAsRingtone_WinMobile.Click
        ' Makes tmr_RingtoneCopy take the MP3 branch, which may offer a copy to a device.
        isSavingMP3 = True

        Me.ControlBox = False
        btn_SaveAsRingtone_iPhone.Enabled = False
        btn_SaveAsRingtone_WinMobile.Enabled = False
        btn_Abbrechen.Enabled = False
        RibbonBar2.Enabled = False
        RibbonBar1.Enabled = False
        My.Application.DoEvents()

        With audioSoundEditor1
            With .EncodeFormats.MP3
                .EncodeMode = AudioSoundEditor.enumMp3EncodeModes.EncodeModeCBR
                .Preset = AudioSoundEditor.enumMp3EncodePresets.Standard
                .CustomString = "-s 44100 --vbr-new -q 0 -V 0 -T -b 48 -B 256 --lowpass 22000"
            End With

            ' Counts created Windows Mobile ringtones in the user settings.
            CUsettings.Nutz.KlingeltonErstellt_Windows = CUsettings.Nutz.KlingeltonErstellt_Windows + 1

            .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.MP3

            ' The same naming rule as the iPhone export, ending in _Ringtone.mp3.
            RingtoneFilename = Replace(GBFF.FilenameOnly(EditorOpenFile, True), " ", "_", , , CompareMethod.Binary) & "_Ringtone.mp3"

            Dim lError As AudioSoundEditor.enumErrorCodes
            ' The same 10 ms trim at each end as the iPhone export.
            lError = .ExportToFile(44100, 2, 0, SelectionStart + 10, SelectionEnd - 10, SessionTemp & RingtoneFilename)
            If lError <> AudioSoundEditor.enumErrorCodes.NoError Then
                Me.ControlBox = True
                btn_Abbrechen.Enabled = True
                RibbonBar2.Enabled = True
                RibbonBar1.Enabled = True
                btn_SaveAsRingtone_WinMobile.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Final step of a ringtone export. It frees the editor, tags the exported file with
    ''' EditorOpenTitel and lets the user save a copy. It then may pass that copy to a device or
    ''' open a guide, deletes the temporary file and closes the form.
    ''' </summary>
    Private Sub tmr_RingtoneCopy_Tick(sender As Object, e As EventArgs) Handles tmr_RingtoneCopy.Tick
        tmr_RingtoneCopy.Enabled = False

        With audioSoundEditor1
            ' The editor cannot be used after this; every path below ends by closing the form.
            .CloseSound()
            .Dispose()
        End With

        'Load tags from song
        WP.Tag_und_Analyse_Datei(SessionTemp & RingtoneFilename, "*", "*", "*", EditorOpenTitel, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, "", False, False, False, False, False, -1, False, False)

        Dim SaveFileDialog1 As New SaveFileDialog
        With SaveFileDialog1
            .AddExtension = True
            .OverwritePrompt = True

            If isSavingMP3 Then
                .DefaultExt = "mp3"
                ' The proposed name comes from EditorOpenTitel, not from the temporary file name.
                .FileName = GBFF.ErstellDateiname(EditorOpenTitel, 61, False, False, False) & ".mp3"
                .Filter = "Windows Mobile 6.x Klingelton|*.mp3"

                ' The remembered folder falls back to the user's Personal folder when it is empty
                ' or no longer exists; a successful save updates it.
                If CUsettings.Ringtone_WinMobile_Savefolder = "" Then CUsettings.Ringtone_WinMobile_Savefolder = Folders.Current_User.Personal
                If Directory.Exists(CUsettings.Ringtone_WinMobile_Savefolder) = False Then CUsettings.Ringtone_WinMobile_Savefolder = Folders.Current_User.Personal
                .InitialDirectory = CUsettings.Ringtone_WinMobile_Savefolder

            Else
                .DefaultExt = "m4r"
                .FileName = GBFF.ErstellDateiname(EditorOpenTitel, 61, False, False, False) & ".m4r"
                .Filter = "iPhone Klingelton|*.m4r"

                If CUsettings.Ringtone_iPhone_Savefolder = "" Then CUsettings.Ringtone_iPhone_Savefolder = Folders.Current_User.Personal
                If Directory.Exists(CUsettings.Ringtone_iPhone_Savefolder) = False Then CUsettings.Ringtone_iPhone_Savefolder = Folders.Current_User.Personal
                .InitialDirectory = CUsettings.Ringtone_iPhone_Savefolder
            End If

            .Title = "Klingelton speichern unter..."

        End With

        ' Delete errors are ignored; a failed copy keeps the temporary file and closes the form
        ' with Cancel. Even when the save dialog is cancelled, the
        ' temporary file is removed and the form closes with OK.
        If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                File.Delete(SaveFileDialog1.FileName)
            Catch EX As Exception

            End Try
            Try
                ' Overwriting is allowed because the dialog has already asked the user to confirm
                ' it.
                File.Copy(SessionTemp & RingtoneFilename, SaveFileDialog1.FileName, True)
            Catch EX As Exception
                MessageBox.Show(EX.Message)
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End Try

            If isSavingMP3 Then
                ' Remembers the chosen folder for the next MP3 save.
                CUsettings.Ringtone_WinMobile_Savefolder = GBFF.FolderNameFromFilename(SaveFileDialog1.FileName)

                ' A device copy is offered only when rapi.dll was found at load and the user
                ' answers OK.
                If avail_RAPI Then
                    If GBFunc.GBmsg(LangTxt(7368), LangTxt(7369), MsgboxImage.Information, GBMSGButton.OkCancel, 1, False, False, "", False, "", 0, False) = MsgBoxResult.Ok Then

                        RAPI = New RAPI
                        ' Connects only when not already connected. The copy runs only on a live
                        ' connection and goes to \Windows\Rings on the device under the same file
                        ' name.
                        If RAPI.Connected = False Then RAPI.Connect(True, 10)

                        If RAPI.Connected Then
                            Try
                                RAPI.CopyFileToDevice(SaveFileDialog1.FileName, "\Windows\Rings\" & GBFF.FilenameOnly(SaveFileDialog1.FileName, False), True)
                            Catch ex As Exception
                                MessageBox.Show(ex.Message)
                            End Try
                        End If

                        ' Disconnect runs whether or not the connection succeeded, and the object
                        ' is then dropped.
                        RAPI.Disconnect()
                        RAPI = Nothing

                        GBFunc.GBmsg(LangTxt(7370), LangTxt(7371), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", True, "WinRingsInfo", 0, False)
                    End If
                End If
            Else
                ' Remembers the chosen folder for the next m4r save.
                CUsettings.Ringtone_iPhone_Savefolder = GBFF.FolderNameFromFilename(SaveFileDialog1.FileName)

                ' A Yes opens the PDF guide that matches the interface language: German for de,
                ' English for any other language. Failures to open it are ignored.
                If GBFunc.GBmsg(LangTxt(7372), LangTxt(7373), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 1, False, False, "", True, "iTunesAddRingtone", 0, False) = MsgBoxResult.Yes Then
                    'Add Rington a iPhone
                    If LangString = "de" Then
                        Try
                            Process.Start(Arbeitspfad & "de\Klingeltoene nach iPhone.pdf")
                        Catch ex As Exception
                        End Try
                    Else
                        Try
                            Process.Start(Arbeitspfad & "en\Ringtone to iPhone.pdf")
                        Catch ex As Exception
                        End Try
                    End If
                End If
            End If
        End If

        Try
            ' Runs after a save, a cancelled dialog or a device copy; a failed copy has already
            ' returned and keeps the temporary file.
            File.Delete(SessionTemp & RingtoneFilename)
        Catch EX As Exception
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
