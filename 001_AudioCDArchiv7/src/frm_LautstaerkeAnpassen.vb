' Normalises the loudness of a queue of audio files, one file at a time. Each file is loaded and
' its peak level measured, then a flat gain is applied to bring the peak towards full scale. The
' result is exported to a temp file in a format matched to the original extension, copied back
' over the original and passed on with its database metadata, and its database row is refreshed.
' Work comes from ArrVolumeFile, whose entries hold an ID, a bitrate and a path separated by "¦"
' and are overwritten with "*" once taken. Control passes through chained timers and
' AudioSoundEditor events: tmr_DoIt starts a load, SoundLoadingDone starts tmr_Analyse,
' WaveAnalysisDone starts tmr_Editing, SoundEditDone starts tmr_Export, and SoundExportDone starts
' tmr_CopyUpdate. The isLoading, isAnalysing, isEditing and isExporting flags mark the busy stage,
' and tmr_DoIt starts the next file only when all four are false.
Imports System.Data.OleDb
Imports System.IO

Public Class frm_LautstaerkeAnpassen

    ''' <summary>
    ''' Path, database ID and bitrate of the file in progress, split from the current ArrVolumeFile
    ''' entry; the later stages, the encoder choice and the database update all read them.
    ''' </summary>
    Private currFile As String
    Private currID As String
    Private currBitrate As Integer

    ''' <summary>
    ''' Stage flags. Each handoff clears one flag and sets the next, from loading to analysing to
    ''' editing to exporting, and tmr_DoIt waits until all of them are false before taking another
    ''' entry.
    ''' </summary>
    Private isLoading As Boolean
    Private isAnalysing As Boolean

    Private isEditing As Boolean
    Private isExporting As Boolean

    ''' <summary>
    ''' Gain as a percentage of the current level, computed from the measured peak in
    ''' WaveAnalysisDone and applied in tmr_Editing; 100 means no change.
    ''' </summary>
    Private VolumePercent As Single

    ''' <summary>
    ''' Disabling the button is the cancel signal: tmr_DoIt starts no further file once it is
    ''' disabled, lets the file in progress run to its end, then closes the form without the
    ''' completion sound.
    ''' </summary>
    Private Sub btn_Abbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Abbrechen.Click
        btn_Abbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Any loaded sound is released when the form closes; errors from closing are swallowed so they
    ''' cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_LautstaerkeAnpassen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            AudioSoundEditor1.CloseSound()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frm_LautstaerkeAnpassen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterToParent()
        Me.Text = GB_Helper.LangTxt(7419)
        btn_Abbrechen.Text = GB_Helper.LangTxt(1622)

        ' The editor setup runs on the first tick of tmr_Load, after Load has returned.
        tmr_Load.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False

        AudioSoundEditor1.InitEditor()

        ' The waveform analyzer is placed over Picture1's bounds. Its settings are read, changed
        ' and written back, so only the bottom scrollbar and the stereo view are switched off and
        ' the other fields keep their values.
        AudioSoundEditor1.DisplayWaveformAnalyzer.Create((Me.Handle), Picture1.Left, Picture1.Top, Picture1.Width, Picture1.Height)
        Dim inSettings2 As New AudioSoundEditor.WAVEFORM_ANALYZER_SETTINGS_2
        AudioSoundEditor1.DisplayWaveformAnalyzer.GetGraphicalSettings2(inSettings2)
        inSettings2.bScrollbarVisibleBottom = False
        inSettings2.nStereoVisualizationMode = AudioSoundEditor.enumWaveformStereoModes.modeNone
        AudioSoundEditor1.DisplayWaveformAnalyzer.SetGraphicalSettings2(inSettings2)

        ' Queue processing starts only after the editor is initialised.
        tmr_DoIt.Enabled = True

    End Sub
    ''' <summary>
    ''' Encodes characters as "&lt;#n&gt;" tokens holding the character code, the reverse of
    ''' Restore_Sonderzeichen; for example "Rock'n'Roll" becomes "Rock&lt;#39&gt;n&lt;#39&gt;Roll".
    ''' Normally every character in the list below is encoded; with NurFehlerAbfangen only Chr(0)
    ''' and the apostrophe are. LeerzeichenErhalten = False also encodes spaces as &lt;#32&gt;, and
    ''' a positive MaxTextLaenge truncates the result.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Remove_Sonderzeichen = Text

        If Not NurFehlerAbfangen Then
            For i As Double = 0 To 255 Step 1
                Select Case i
                    ' 171 is matched first, so it never reaches the general list; it becomes a
                    ' CR/LF token pair only when WP41Importer is set and is otherwise left as it
                    ' is.
                    Case Is = 171
                        If WP41Importer = True Then Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(i), "<#13><#10>")
                    ' Control characters 0–31, plus the quote, apostrophe, asterisk, square
                    ' brackets, comma, 127 and several upper codes; 39 appears twice, which
                    ' changes nothing.
                    Case Is = 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        ' Format(i, "") renders the code without decimals, so character 34 becomes
                        ' "<#34>".
                        If InStr(Remove_Sonderzeichen, Chr(i)) > 0 Then Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(i), "<#" & Format(i, "") & ">")
                End Select
            Next
        Else
            If InStr(Remove_Sonderzeichen, Chr(0)) > 0 Then Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(0), "<#0>")
            If InStr(Remove_Sonderzeichen, "'") > 0 Then Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, "'", "<#39>")
        End If
        If LeerzeichenErhalten = False Then Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, " ", "<#32>")
        ' Truncation can cut a token in half, e.g. "ab<#3". If the last "<#" has no ">" after it,
        ' everything from that "<#" on is dropped, leaving "ab".
        If MaxTextLaenge > 0 Then
            Remove_Sonderzeichen = TextMaxLaengeCodes(Remove_Sonderzeichen, MaxTextLaenge)
            Dim FindPos As Integer
            Dim FindPos2 As Integer
            FindPos = InStrRev(Remove_Sonderzeichen, "<#")
            If FindPos > 0 Then
                FindPos2 = InStr(FindPos, Remove_Sonderzeichen, ">")
                If FindPos2 = 0 Then
                    Remove_Sonderzeichen = Strings.Left(Remove_Sonderzeichen, FindPos - 1)
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Turns each "&lt;#n&gt;" token back into Chr(n). It always works on the first remaining
    ''' "&lt;#" and replaces every copy of that token at once, so "a&lt;#39&gt;b&lt;#39&gt;c"
    ''' becomes "a'b'c" in one pass. The loop stops when no "&lt;#" remains or the first one has no
    ''' closing "&gt;", and any text after that point stays as it is.
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Restore_Sonderzeichen = Text
        Dim Arbeitstext As String
        Arbeitstext = Text
        Dim FindPos As Integer
        Dim FindPos2 As Integer
        Dim s As String
        Dim Wert As Integer
        FindPos = InStr(1, Arbeitstext, "<#")
        Do While FindPos > 0
            FindPos = InStr(1, Arbeitstext, "<#")
            If FindPos > 0 Then
                FindPos2 = InStr(FindPos + 1, Arbeitstext, ">")
                If FindPos2 <= 0 Then
                    Exit Do
                End If
                ' s is cut down from "<#39>" to "39". Val reads leading digits, so a token with no
                ' number yields 0 and becomes Chr(0).
                s = Mid(Arbeitstext, FindPos, FindPos2 - FindPos + 1)
                s = Strings.Left(s, Len(s) - 1)
                s = Strings.Right(s, Len(s) - 2)
                Wert = Val(s)
                Arbeitstext = Replace(Arbeitstext, "<#" & s & ">", Chr(Wert))
            End If
        Loop
        Restore_Sonderzeichen = Arbeitstext
    End Function

    ''' <summary>
    ''' Scheduler for the queue, run on every tick. It starts at most one load per tick, and only
    ''' when all stage flags are false and cancel has not been pressed. Afterwards it either keeps
    ''' itself running or, when nothing is busy and the queue is empty or cancelled, closes the
    ''' form.
    ''' </summary>
    Private Sub tmr_DoIt_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_DoIt.Tick
        tmr_DoIt.Enabled = True

        For z As Integer = 0 To ArrVolumeFile.Count - 1 Step 1
            ' Entries already taken are "*" and are skipped.
            If ArrVolumeFile(z) <> "*" Then
                If isLoading = False And isAnalysing = False And isEditing = False And isExporting = False And btn_Abbrechen.Enabled = True Then

                    Dim Splitted() As String
                    ' The entry layout is ID¦bitrate¦path and must yield at least three parts.
                    Splitted = Split(ArrVolumeFile(z), "¦")
                    Me.currID = Splitted(0)
                    Me.currBitrate = Val(Splitted(1))
                    Me.currFile = Splitted(2)

                    LabelX1.Text = GB_Helper.GBFF.FilenameOnly(Me.currFile, False)
                    LabelX2.Text = GB_Helper.LangTxt(7420)
                    LabelX3.Text = ""
                    ' Progress is the share of entries before this one; for example, entry index 3
                    ' of 12 shows 25%.
                    ProgressBarX1.Value = ((z / ArrVolumeFile.Count) * 100)
                    setTaskbariconProgressValue(z / ArrVolumeFile.Count * 100, 100, Me.Handle, True)
                    Try
                        My.Application.DoEvents()
                    Catch ex As Exception

                    End Try


                    Try
                        ' Any previously loaded sound is closed before the next load; errors are
                        ' ignored.
                        AudioSoundEditor1.CloseSound()
                    Catch ex As Exception

                    End Try


                    ' Set before LoadSound so the loading events and the next tick see the stage
                    ' as busy.
                    Me.isLoading = True

                    Dim ret As AudioSoundEditor.enumErrorCodes
                    ret = AudioSoundEditor1.LoadSound(Me.currFile)
                    Console.WriteLine(z.ToString & ": " & Me.currFile)
                    ' A non-zero code means the load did not start. For -110 the entry is left
                    ' unmarked so a later tick tries it again; any other code marks it done so it
                    ' is skipped. In both cases the loop ends and the check below restarts the
                    ' timer.
                    If ret <> 0 Then
                        Me.isLoading = False
                        Console.WriteLine(ret.ToString)
                        If ret = -110 Then
                            Console.WriteLine("Neuer Versuch...")
                            Exit For
                        Else
                            ArrVolumeFile(z) = "*"
                            Exit For
                        End If


                    End If

                    ' On success the counter shows this file's 1-based position and the entry is
                    ' marked as taken; the rest of the chain is driven by the editor events.
                    ProgressBarX1.Text = Format((z + 1), "########0") & " / " & Format(ArrVolumeFile.Count, "########0")
                    ProgressBarX1.Refresh()

                    ArrVolumeFile(z) = "*"

                End If
            End If

        Next


        ' Nothing is busy: close only when cancel was pressed or no unmarked entry remains,
        ' otherwise keep ticking.
        If Me.isLoading = False And Me.isAnalysing = False And Me.isEditing = False And Me.isExporting = False Then
            Dim ok As Boolean
            ok = False
            If btn_Abbrechen.Enabled = True Then
                For z As Integer = 0 To ArrVolumeFile.Count - 1 Step 1
                    If ArrVolumeFile(z) <> "*" Then
                        ok = True
                        Exit For
                    End If
                Next
            End If

            If ok = True Then
                tmr_DoIt.Enabled = True
            Else
                ' Clears the taskbar progress. The completion sound plays only if the queue
                ' finished without cancel and the setting allows it, and WaitToComplete blocks
                ' until the sound ends, before the form closes.
                setTaskbariconProgressValue(0, 100, Me.Handle, False)
                If btn_Abbrechen.Enabled = True Then
                    If CUsettings.NoCompleteSound = False Then
                        My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
                    End If
                End If
                Me.Close()
            End If

        Else
            ' A stage is still running, so the timer stays on to check again.
            tmr_DoIt.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Editing finished: the flags are swapped and tmr_Export starts the export stage.
    ''' </summary>
    Private Sub AudioSoundEditor1_SoundEditDone(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundEditDoneEventArgs) Handles AudioSoundEditor1.SoundEditDone
        Me.isEditing = False
        Me.isExporting = True
        LabelX2.Text = GB_Helper.LangTxt(7421)
        tmr_Export.Enabled = True
    End Sub

    ''' <summary>
    ''' The percentage handlers only write the stage text and the percentage to LabelX2.
    ''' </summary>
    Private Sub AudioSoundEditor1_SoundEditPerc(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundEditPercEventArgs) Handles AudioSoundEditor1.SoundEditPerc
        LabelX2.Text = GB_Helper.LangTxt(7422) & " " & Format(e.nPercentage, "##0") & "%"
    End Sub

    Private Sub AudioSoundEditor1_SoundEditStarted(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundEditStartedEventArgs) Handles AudioSoundEditor1.SoundEditStarted

    End Sub

    ''' <summary>
    ''' Export finished: the copy-back and database update run in tmr_CopyUpdate, and isExporting
    ''' stays true until that tick ends.
    ''' </summary>
    Private Sub AudioSoundEditor1_SoundExportDone(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundExportDoneEventArgs) Handles AudioSoundEditor1.SoundExportDone
        LabelX2.Text = GB_Helper.LangTxt(7423)
        tmr_CopyUpdate.Enabled = True
    End Sub

    Private Sub AudioSoundEditor1_SoundExportPerc(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundExportPercEventArgs) Handles AudioSoundEditor1.SoundExportPerc
        LabelX2.Text = GB_Helper.LangTxt(7421) & " " & Format(e.nPercentage, "##0") & "%"
    End Sub

    Private Sub AudioSoundEditor1_SoundExportStarted(ByVal sender As Object, ByVal e As System.EventArgs) Handles AudioSoundEditor1.SoundExportStarted

    End Sub

    ''' <summary>
    ''' Loading finished. On success the analysing stage begins. On failure the sound is closed, all
    ''' flags are false, and the next tick moves on to the next entry, leaving this file unchanged.
    ''' </summary>
    Private Sub AudioSoundEditor1_SoundLoadingDone(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundLoadingDoneEventArgs) Handles AudioSoundEditor1.SoundLoadingDone
        Me.isLoading = False

        If e.bResult Then
            Me.isAnalysing = True
            LabelX2.Text = GB_Helper.LangTxt(7424)
            tmr_Analyse.Enabled = True
        Else
            Try
                AudioSoundEditor1.CloseSound()
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub AudioSoundEditor1_SoundLoadingPerc(ByVal sender As Object, ByVal e As AudioSoundEditor.SoundLoadingPercEventArgs) Handles AudioSoundEditor1.SoundLoadingPerc
        LabelX2.Text = GB_Helper.LangTxt(7420) & " " & Format(e.nPercentage, "##0") & "%"
    End Sub

    Private Sub AudioSoundEditor1_SoundLoadingStarted(ByVal sender As Object, ByVal e As System.EventArgs) Handles AudioSoundEditor1.SoundLoadingStarted

    End Sub

    ''' <summary>
    ''' Derives the gain from the louder channel's peak: gain = 32767 / peak × 100, capped at 250. A
    ''' peak of 16384 gives about 200; a peak of 8000 gives 409.6, which is capped to 250; any peak
    ''' of 5000 or less leaves 100. Gains within 0.5 of 100 are not applied, and that file is
    ''' reported and skipped; otherwise the editing stage starts.
    ''' </summary>
    Private Sub AudioSoundEditor1_WaveAnalysisDone(ByVal sender As Object, ByVal e As AudioSoundEditor.WaveAnalysisDoneEventArgs) Handles AudioSoundEditor1.WaveAnalysisDone
        Dim Volume As Integer = 0

        ' Each peak is read inside its own Try, so a failing read leaves the other value in use; a
        ' value that cannot be read counts as 0.
        Try
            Volume = e.nMaxPeakLeft
        Catch ex As Exception

        End Try
        Try
            If e.nMaxPeakRight > Volume Then Volume = e.nMaxPeakRight
        Catch ex As Exception
        End Try

        VolumePercent = 100

        ' 32767 is the 16-bit sample maximum, so the gain scales the peak up to it; peaks of 5000
        ' or below are not amplified.
        If Volume > 5000 Then
            VolumePercent = 32767 / Volume * 100
            If VolumePercent > 250 Then
                VolumePercent = 250
            End If
        End If

        Console.WriteLine(VolumePercent.ToString & "%")

        ' For example, a peak of 32767 gives exactly 100 and is skipped, while a peak of 32600
        ' gives about 100.51 and is edited.
        If VolumePercent >= 100.5 Or VolumePercent <= 99.5 Then
            Me.isEditing = True
            Me.isAnalysing = False
            tmr_Editing.Enabled = True
        Else
            LabelX3.Text = GB_Helper.LangTxt(7426)
            LabelX3.Refresh()
            LabelX2.Text = ""
            LabelX2.Refresh()
            ' The short pause keeps the skip message visible; once isAnalysing is false, the next
            ' tick can start the next file.
            System.Threading.Thread.Sleep(250)

            Me.isAnalysing = False


        End If


    End Sub

    Private Sub AudioSoundEditor1_WaveAnalysisPerc(ByVal sender As Object, ByVal e As AudioSoundEditor.WaveAnalysisPercEventArgs) Handles AudioSoundEditor1.WaveAnalysisPerc
        LabelX2.Text = GB_Helper.LangTxt(7424) & " " & Format(e.nPercentage, "##0") & "%"
    End Sub

    Private Sub AudioSoundEditor1_WaveAnalysisStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles AudioSoundEditor1.WaveAnalysisStart

    End Sub

    ''' <summary>
    ''' Sounds with a duration below 4000 are closed and skipped. Longer ones get an analyzer
    ''' resolution by length: up to 5000 → 10 ms, up to 10000 → 50 ms, up to 300000 → 100 ms, beyond
    ''' that → 500 ms. A duration of 240000, for example, uses 100 ms. The result arrives in
    ''' WaveAnalysisDone.
    ''' </summary>
    Private Sub tmr_Analyse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Analyse.Tick
        tmr_Analyse.Enabled = False

        Dim Duration As Integer
        Duration = AudioSoundEditor1.GetSoundDuration()
        If Duration < 4000 Then
            Try
                AudioSoundEditor1.CloseSound()
            Catch ex As Exception

            End Try
            Me.isAnalysing = False
            Exit Sub
        End If

        Dim r As AudioDjStudio.enumAnalyzerResolutions
        If Duration <= 5000 Then
            r = AudioDjStudio.enumAnalyzerResolutions.resolution10ms
        ElseIf Duration > 5000 And Duration <= 10000 Then
            r = AudioDjStudio.enumAnalyzerResolutions.resolution50ms
        ElseIf Duration > 10000 And Duration <= 300000 Then
            r = AudioDjStudio.enumAnalyzerResolutions.resolution100ms
        Else
            r = AudioDjStudio.enumAnalyzerResolutions.resolution500ms
        End If


        ' The settings are read, the resolution changed and the settings written back, so the
        ' display settings made in tmr_Load are kept.
        Dim inSettings2 As New AudioSoundEditor.WAVEFORM_ANALYZER_SETTINGS_2
        AudioSoundEditor1.DisplayWaveformAnalyzer.GetGraphicalSettings2(inSettings2)
        inSettings2.nResolution = r
        AudioSoundEditor1.DisplayWaveformAnalyzer.SetGraphicalSettings2(inSettings2)

        AudioSoundEditor1.DisplayWaveformAnalyzer.AnalyzeFullSound()
    End Sub

    ''' <summary>
    ''' Shows the change as gain minus 100 (a gain of 250 shows "150%"), then applies VolumePercent
    ''' as a flat percentage gain to all channels; SoundEditDone continues the chain.
    ''' </summary>
    Private Sub tmr_Editing_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Editing.Tick
        tmr_Editing.Enabled = False


        LabelX3.Text = GB_Helper.LangTxt(7425) & " " & Format(VolumePercent - 100, "##0.##") & "%..."

        AudioSoundEditor1.Effects.VolumeFlatApply(0, -1, AudioSoundEditor.enumChannels.allChannels, VolumePercent, AudioSoundEditor.enumVolumeScales.vpPercentage)

    End Sub

    ''' <summary>
    ''' Exports the edited sound to a file of the same name in the session temp folder, deleting any
    ''' leftover copy first. The encoder is configured from the original extension before
    ''' ExportToFile is called with 44100 and 2 as its first arguments. A non-zero return code
    ''' clears isExporting, so the queue moves on and the original file is left as it is.
    ''' </summary>
    Private Sub tmr_Export_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Export.Tick
        tmr_Export.Enabled = False

        Try
            File.Delete(GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(Me.currFile, False))
        Catch ex As Exception

        End Try
        Call SetzeEncoder()
        Dim ret As AudioSoundEditor.enumErrorCodes
        ret = AudioSoundEditor1.ExportToFile(44100, 2, 0, 0, -1, GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(Me.currFile, False))

        If ret <> 0 Then
            Me.isExporting = False

            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Chooses the encoder and its settings from the lower-cased text after the last dot in
    ''' currFile. A path without a dot yields the whole path and falls to the MP3 branch, as does
    ''' any unlisted extension. Lossy formats use a higher quality when the source bitrate is above
    ''' 250, and uncompressed formats reuse the source bit depth where the format offers it,
    ''' otherwise 16 bit.
    ''' </summary>
    Private Sub SetzeEncoder()
        Dim Splitted() As String
        Splitted = Split(Me.currFile, ".")
        Dim extension = Trim(LCase(Splitted(UBound(Splitted))))
        With AudioSoundEditor1
            Select Case extension
                Case "wma"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encWMA
                    With .EncodeFormats.WMA
                        .EncodeMode = AudioSoundEditor.enumWmaEncodeModes.wmaECQuality
                        If Me.currBitrate > 250 Then
                            .Quality = 100
                        Else
                            .Quality = 90
                        End If
                    End With

                Case "wav"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encWAV
                    With .EncodeFormats.WAV
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumWavEncodeModes.wav24Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumWavEncodeModes.wav32Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumWavEncodeModes.wav16Bit
                        End Select
                    End With

                Case "flac"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encFLAC
                    With .EncodeFormats.FLAC
                        .EncodeMode = AudioSoundEditor.enumFLACEncodeModes.CompressionLevel8
                    End With

                Case "ogg"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encOGG
                    With .EncodeFormats.OGG
                        .EncodeMode = AudioSoundEditor.enumOggEncodeModes.oggECBasic
                        If Me.currBitrate > 250 Then
                            .Quality = 10
                        Else
                            .Quality = 9
                        End If
                    End With

                Case "aac"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encAAC
                    With .EncodeFormats.AAC
                        .WrapInMP4 = False
                        .EncodeMode = AudioSoundEditor.enumAacEncodeModes.aacEC2_LC
                        If Me.currBitrate > 250 Then
                            .Quality = 500
                        Else
                            .Quality = 450
                        End If
                    End With
                Case "m4a", "mp4"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encAAC
                    With .EncodeFormats.AAC
                        .WrapInMP4 = True
                        .EncodeMode = AudioSoundEditor.enumAacEncodeModes.aacEC2_LC
                        If Me.currBitrate > 250 Then
                            .Quality = 500
                        Else
                            .Quality = 450
                        End If
                    End With
                Case "voc"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encVOC
                    With .EncodeFormats.VOC
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumVOCEncodeModes.voc8Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumVOCEncodeModes.voc16Bit
                        End Select
                    End With

                Case "w64"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encW64
                    With .EncodeFormats.W64
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumW64EncodeModes.w6424Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumW64EncodeModes.w6432Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumW64EncodeModes.w6416Bit
                        End Select
                    End With

                Case "aiff"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encAIFF
                    With .EncodeFormats.AIFF
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumAIFFEncodeModes.aiff8Bit
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumAIFFEncodeModes.aiff24Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumAIFFEncodeModes.aiff32Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumAIFFEncodeModes.aiff16Bit
                        End Select
                    End With

                Case "au"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encAU
                    With .EncodeFormats.AU
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumAUEncodeModes.au8Bit
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumAUEncodeModes.au24Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumAUEncodeModes.au32Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumAUEncodeModes.au16Bit
                        End Select
                    End With

                Case "caf"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encCAF
                    With .EncodeFormats.CAF
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumCAFEncodeModes.caf8Bit
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumCAFEncodeModes.caf24Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumCAFEncodeModes.caf32Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumCAFEncodeModes.caf16Bit
                        End Select
                    End With

                Case "paf"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encPAF
                    With .EncodeFormats.PAF
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumPAFEncodeModes.paf8Bit
                            Case 24
                                .EncodeMode = AudioSoundEditor.enumPAFEncodeModes.paf24Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumPAFEncodeModes.paf16Bit
                        End Select
                    End With

                Case "pvf"
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encPVF
                    With .EncodeFormats.PVF
                        Select Case AudioSoundEditor1.GetBitsPerSample
                            Case 8
                                .EncodeMode = AudioSoundEditor.enumPVFEncodeModes.pvf8Bit
                            Case 32
                                .EncodeMode = AudioSoundEditor.enumPVFEncodeModes.pvf32Bit
                            Case Else
                                .EncodeMode = AudioSoundEditor.enumPVFEncodeModes.pvf16Bit
                        End Select
                    End With
                Case Else
                    .EncodeFormats.FormatToUse = AudioSoundEditor.enumEncodingFormats.encMP3
                    With .EncodeFormats.MP3
                        .EncodeMode = AudioSoundEditor.enumMp3EncodeModes.MP3_ENCODE_CUSTOM

                        ' The maximum VBR bitrate follows the source bitrate: 128 → 160, 160 →
                        ' 192, 192 → 256, 193 or more → 320. Each later, lower threshold overrides
                        ' the earlier value.
                        Dim bitrateex As String = ""

                        bitrateex = "320"
                        If Me.currBitrate < 193 Then bitrateex = "256"
                        If Me.currBitrate < 161 Then bitrateex = "192"
                        If Me.currBitrate < 129 Then bitrateex = "160"

                        ' Custom encoder switches: a 44100 sample rate, VBR at the highest quality
                        ' setting with 48 as the lower and bitrateex as the upper bitrate bound,
                        ' and a 22000 lowpass.
                        .CustomString = "-s 44100 --vbr-new -q 0 -V 0 -T -b 48 -B " & bitrateex & " --lowpass 22000"

                    End With

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Final stage. If the export produced a temp file, it reads the file's metadata from
    ''' Musik_Dateien and overwrites the original with the temp file. It then passes the metadata
    ''' and a freshly made cover image to WP.Tag_und_Analyse_Datei and writes the new size, bitrate
    ''' and refresh time back to the row. Both the early exits and the normal end clear isExporting,
    ''' so tmr_DoIt moves to the next entry.
    ''' </summary>
    Private Sub tmr_CopyUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_CopyUpdate.Tick
        tmr_CopyUpdate.Enabled = False
        Try
            ' The sound is closed before the original file is overwritten below.
            AudioSoundEditor1.CloseSound()
        Catch ex As Exception

        End Try
        If File.Exists(GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(Me.currFile, False)) = True Then

            ' The cover goes to a GUID-named .jpg in the session temp folder; if no file appears,
            ' an empty path is passed on instead.
            Dim currGuid = System.Guid.NewGuid()
            Dim mytempPic As String = GB_Helper.SessionTemp & currGuid.ToString & ".jpg"
            WP.Erstell_150erCoverCacheBild(Me.currFile, mytempPic, True, True)

            Dim hasCover As String = "1"
            If File.Exists(mytempPic) = False Then
                mytempPic = ""
                hasCover = "0"
            End If

            Dim m_Conn As New OleDbConnection(oConnConStr)
            Dim m_Command As New OleDbCommand
            m_Command.Connection = m_Conn
            Dim m_Reader As OleDbDataReader = Nothing

            Try
                m_Conn.Open()

                ' The @FileID parameter added here stays on the command and also fills the ? of
                ' the UPDATE at the end.
                m_Command.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
                m_Command.Parameters.AddWithValue("@FileID", currID)

                m_Reader = m_Command.ExecuteReader()

                ' Only the first matching row is read. A failure to open the connection or run the
                ' query abandons this file before the original is touched.
                m_Reader.Read()
            Catch ex As Exception
                If m_Reader IsNot Nothing Then m_Reader.Close()
                m_Conn.Dispose()
                Me.isExporting = False
                Exit Sub
            End Try

            Dim Album As String = ""
            Dim Artist As String = ""
            Dim Title As String = ""
            Dim Track As Double = 0
            Dim Year As Double = 0
            Dim Comment As String = ""
            Dim Genre As String = ""
            Dim Lyric As String = ""
            Dim Komponist As String = ""
            Dim Dirigent As String = ""
            Dim Orchester As String = ""

            ' Each field is read in its own Try, so a missing or null column keeps its default
            ' instead of stopping the rest; text fields are decoded from their "<#n>" tokens.
            Try
                Album = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Album")))
            Catch ex As Exception

            End Try
            Try
                Artist = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Artist")))
            Catch ex As Exception

            End Try
            Try
                Title = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Title")))
            Catch ex As Exception

            End Try
            Try
                Track = m_Reader.GetValue(m_Reader.GetOrdinal("Track"))
            Catch ex As Exception

            End Try
            Try
                Year = m_Reader.GetValue(m_Reader.GetOrdinal("Jahr"))
            Catch ex As Exception

            End Try
            Try
                Comment = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Comment")))
            Catch ex As Exception

            End Try
            Try
                Genre = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Genre")))
            Catch ex As Exception

            End Try
            Try
                Lyric = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Lyric")))
            Catch ex As Exception

            End Try
            Try
                Komponist = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Komponist")))
            Catch ex As Exception

            End Try
            Try
                Dirigent = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Dirigent")))
            Catch ex As Exception

            End Try
            Try
                Orchester = Restore_Sonderzeichen(m_Reader.GetString(m_Reader.GetOrdinal("Orchester")))
            Catch ex As Exception

            End Try
            m_Reader.Close()

            Try
                ' Attributes are reset so a read-only original does not block the overwrite.
                SetAttr(Me.currFile, vbNormal)
            Catch ex As Exception

            End Try

            ' If the copy fails, the original stays as it was, the temp file is left in place, and
            ' no tagging or database update happens.
            Try
                File.Copy((GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(Me.currFile, False)), (Me.currFile), True)
            Catch ex As Exception
                m_Conn.Close()
                m_Conn.Dispose()
                Me.isExporting = False
                Exit Sub
            End Try
            Try
                File.Delete(GB_Helper.SessionTemp & GB_Helper.GBFF.FilenameOnly(Me.currFile, False))
            Catch ex As Exception

            End Try

            ' The metadata read above, the cover path and the file are passed on; Track and Year
            ' are formatted as whole numbers.
            WP.Tag_und_Analyse_Datei(Me.currFile, Album, "*", Artist, Title, Format(Track, "########0"), "*", Genre, Format(Year, "###0"), Comment, Lyric, Komponist, Dirigent, Orchester, "*", 0, 0, mytempPic, False, False, True, False, False, -1, False, True)

            If mytempPic <> "" Then
                Try
                    File.Delete(mytempPic)
                Catch ex As Exception
                End Try
            End If


            ' Size and bitrate are measured on the rewritten file, so the database row matches
            ' what is now on disk.
            Dim FS As Double = GB_Helper.GBFF.FileSize(Me.currFile)
            Dim BitRate As Integer = 0

            AGenie.AUDIOAnalyzeFile(Me.currFile)
            BitRate = AGenie.AUDIOGetBitrate

            ' RefreshDate is stored as an OLE Automation date number; the comma-to-dot replace
            ' keeps the decimal separator valid in the SQL text under locales that use a decimal
            ' comma.
            m_Command.CommandText = "UPDATE Musik_Dateien SET FileSize=" & Format(FS, "#################0") & ", BitRate=" & Format(BitRate, "########0") & ", RefreshDate=" & Replace(Format((Now.ToOADate), "#####0.############"), ",", ".") & " WHERE FileID=?"
            Try
                ' A failing update is ignored; by this point the file itself has already been
                ' replaced.
                m_Command.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            m_Conn.Close()
            m_Conn.Dispose()

        End If

        ' Also reached when no temp file exists, so a missing export still lets the queue
        ' continue.
        Me.isExporting = False

    End Sub


End Class
