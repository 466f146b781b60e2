' Stops, reinitializes and restarts the AudioDjStudio players on every loaded media form, and
' carries any running playback across the reset. Reset_ADJ_Engines first passes two guards: an
' exclusive-CD-access setting, and a cooldown with a re-entry flag. It then works in fixed phases.
' It records the file and position of players 0 and 1 on each loaded form and stops and closes
' them. It calls ResetEngine once, calls InitSoundSystem and sets up the VU meter and spectrum per
' form, then reloads, seeks and replays what was playing. It finally stamps LastResetEngine and
' reloads the equalizer from EQCurrent.edj, sharing the Loaded_* flags, frm_* forms and these
' fields with the rest of WP_Class1.
Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.IO
Imports DevComponents.DotNetBar
Imports AudioDjStudio

Partial Public Class WP_Class1

    ''' <summary>
    ''' isFirstInit bypasses both guards below. InitForm names one form that gets its engine
    ''' initialized even though its Loaded_* flag is not yet True. With the defaults (False, Keine),
    ''' only forms already flagged as loaded are touched.
    ''' </summary>
    Public Sub Reset_ADJ_Engines(Optional ByVal isFirstInit As Boolean = False, Optional ByVal InitForm As FirstInitForm = FirstInitForm.Keine)
        ' When CUsettings.CDZugriffExclusive is set, every call except a first init is refused
        ' outright and only logged. No playback is stopped and no state is changed in that case.
        If isFirstInit = False And CUsettings.CDZugriffExclusive Then
            Console.WriteLine("Reset-Engine abgeblockt")
            Exit Sub
        End If


        ' The reset goes ahead on a first init, or when no reset is running and one of three
        ' holds: no reset has happened yet (LastResetEngine = 0), more than 5 units of
        ' TimeToSerialNow have passed, or the clock now reads earlier than the stamp. Example:
        ' stamp 100, now 103 gives 3 > 5 false and 103 < 100 false, so the call exits. At now 106
        ' the gap is 6 > 5, so the call proceeds.
        If Not ((LastResetEngine = 0 Or GB_Helper.GBFunc.TimeToSerialNow - LastResetEngine > 5 Or (GB_Helper.GBFunc.TimeToSerialNow < LastResetEngine)) And isResetingEngine = False) And isFirstInit = False Then
            Exit Sub
        End If

        ' The flag is raised only after both early exits. A refused call therefore never clears
        ' the flag of a reset already in progress. The Finally block lowers it again even when an
        ' exception escapes the Try.
        isResetingEngine = True

        ' This Try has no Catch. An exception from the unguarded LoadSound, SeekSound or PlaySound
        ' calls in the restart phase leaves the method after the Finally. LastResetEngine and the
        ' equalizer reload are then skipped, so the cooldown does not start.
        Try
        Console.WriteLine("Resetting Engines...")

        ' Each form gets two snapshots, one per player index. The unsuffixed flag with file1/pos1
        ' belongs to player 0, and the flag ending in 2 with file2/pos2 belongs to player 1. A
        ' flag that stays False means nothing is restarted for that player.
        Dim playing_CDs_frm_CDS As Boolean = False
        Dim playing_CDs_frm_CDS2 As Boolean = False
        Dim playing_CDs_frm_CDS_file1 As String = "", playing_CDs_frm_CDS_pos1 As Integer = 0
        Dim playing_CDs_frm_CDS_file2 As String = "", playing_CDs_frm_CDS_pos2 As Integer = 0

        Dim playing_CDs_frm_bibliothek As Boolean = False
        Dim playing_CDs_frm_bibliothek2 As Boolean = False
        Dim playing_CDs_frm_bibliothek_file1 As String = "", playing_CDs_frm_bibliothek_pos1 As Integer = 0
        Dim playing_CDs_frm_bibliothek_file2 As String = "", playing_CDs_frm_bibliothek_pos2 As Integer = 0

        Dim playing_CDs_frm_iTunes As Boolean = False
        Dim playing_CDs_frm_iTunes2 As Boolean = False
        Dim playing_CDs_frm_iTunes_file1 As String = "", playing_CDs_frm_iTunes_pos1 As Integer = 0
        Dim playing_CDs_frm_iTunes_file2 As String = "", playing_CDs_frm_iTunes_pos2 As Integer = 0

        Dim playing_CDs_frm_WMP As Boolean = False
        Dim playing_CDs_frm_WMP2 As Boolean = False
        Dim playing_CDs_frm_WMP_file1 As String = "", playing_CDs_frm_WMP_pos1 As Integer = 0
        Dim playing_CDs_frm_WMP_file2 As String = "", playing_CDs_frm_WMP_pos2 As Integer = 0

        Dim playing_CDs_frm_Geraete As Boolean = False
        Dim playing_CDs_frm_Geraete2 As Boolean = False
        Dim playing_CDs_frm_Geraete_file1 As String = "", playing_CDs_frm_Geraete_pos1 As Integer = 0
        Dim playing_CDs_frm_Geraete_file2 As String = "", playing_CDs_frm_Geraete_pos2 As Integer = 0

        Dim playing_CDs_frm_JukeBox As Boolean = False
        Dim playing_CDs_frm_JukeBox2 As Boolean = False
        Dim playing_CDs_frm_JukeBox_file1 As String = "", playing_CDs_frm_JukeBox_pos1 As Integer = 0
        Dim playing_CDs_frm_JukeBox_file2 As String = "", playing_CDs_frm_JukeBox_pos2 As Integer = 0

        ' Set by the first loaded form in the ResetEngine phase. It limits a reset to one
        ' ResetEngine call, made on the first loaded form in the order CDs, Bibliothek, Jukebox,
        ' WMP, iTunes, Geraete.
        Dim checkthis2 As Boolean = False


        'Wiedergabe stoppen und zwischenspeichern
        If Loaded_CDs = True Then
            ' Status, file and position are read before StopSound and CloseSound run. The snapshot
            ' therefore holds the playback as it was when the reset began. Only a player reporting
            ' PlayerStatusPlaying is recorded, so paused or stopped sounds are not resumed.
            With frm_CDs.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_CDS = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_CDS = True Then
                    playing_CDs_frm_CDS_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_CDS_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_CDS2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_CDS2 = True Then
                    playing_CDs_frm_CDS_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_CDS_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    ' Each stop and close has its own empty Try. A failing call on one player does
                    ' not prevent the remaining players from being released.
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eab As Exception
                End Try

                Try
                    .StopSound(1)
                Catch eac As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ead As Exception
                End Try
            End With
        End If


        ' The same capture-then-release sequence runs for the Bibliothek form's two players.
        If Loaded_Bibliothek = True Then
            With frm_Bibliothek.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_bibliothek = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_bibliothek = True Then
                    playing_CDs_frm_bibliothek_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_bibliothek_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_bibliothek2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_bibliothek2 = True Then
                    playing_CDs_frm_bibliothek_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_bibliothek_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eaa As Exception
                End Try

                Try
                    .StopSound(1)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch eaa As Exception
                End Try
            End With
        End If


        ' The same capture-then-release sequence runs for the WMP form. Its player 1 file is later
        ' also written back to btn_Play.Tag.
        If Loaded_WMP = True Then
            With frm_WMP.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_WMP = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_WMP = True Then
                    playing_CDs_frm_WMP_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_WMP_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_WMP2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_WMP2 = True Then
                    playing_CDs_frm_WMP_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_WMP_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .StopSound(1)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch eaa As Exception
                End Try
            End With
        End If


        ' The same capture-then-release sequence runs for the iTunes form.
        If Loaded_iTunes = True Then
            With frm_iTunes.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_iTunes = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_iTunes = True Then
                    playing_CDs_frm_iTunes_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_iTunes_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_iTunes2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_iTunes2 = True Then
                    playing_CDs_frm_iTunes_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_iTunes_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .StopSound(1)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch eaa As Exception
                End Try
            End With
        End If


        ' The same capture-then-release sequence runs for the Geraete form.
        If Loaded_Geraete = True Then
            With frm_Geraete.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_Geraete = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_Geraete = True Then
                    playing_CDs_frm_Geraete_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_Geraete_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_Geraete2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_Geraete2 = True Then
                    playing_CDs_frm_Geraete_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_Geraete_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .StopSound(1)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch eaa As Exception
                End Try
            End With
        End If


        ' The same capture-then-release sequence runs for the Jukebox form. This is the last form
        ' stopped before any engine is reset.
        If Loaded_Jukebox = True Then
            With frm_Jukebox.AudioDjStudio1
                'Wenn AudioPlayer 1 spielt, auch stoppen und danach später wieder starten
                playing_CDs_frm_JukeBox = (.GetPlayerStatus(0) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_JukeBox = True Then
                    playing_CDs_frm_JukeBox_file1 = .GetLoadedSoundFile(0)
                    playing_CDs_frm_JukeBox_pos1 = .GetCurrentPos(0)
                End If

                playing_CDs_frm_JukeBox2 = (.GetPlayerStatus(1) = enumPlayerStatus.PlayerStatusPlaying)
                If playing_CDs_frm_JukeBox2 = True Then
                    playing_CDs_frm_JukeBox_file2 = .GetLoadedSoundFile(1)
                    playing_CDs_frm_JukeBox_pos2 = .GetCurrentPos(1)
                End If

                'Wiedergabe stoppen
                Try
                    .StopSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(0)
                Catch eaa As Exception
                End Try
                Try
                    .StopSound(1)
                Catch eaa As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch eaa As Exception
                End Try
            End With
        End If


        ' All players are released before this point, so ResetEngine never runs while a captured
        ' sound is still open.
        If Loaded_CDs = True AndAlso checkthis2 = False Then

            ' When ADJEngineFullReset is False, ResetEngine is skipped but checkthis2 is still
            ' set. The InitSoundSystem phase below runs regardless.
            If ADJEngineFullReset = True Then
                Try
                    frm_CDs.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        ' This branch is reached only if the CDs form is not loaded.
        If Loaded_Bibliothek = True AndAlso checkthis2 = False Then

            If ADJEngineFullReset = True Then
                Try
                    frm_Bibliothek.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        ' The Jukebox form comes third here, although it is handled last in the capture phase.
        If Loaded_Jukebox = True AndAlso checkthis2 = False Then

            If ADJEngineFullReset = True Then
                Try
                    frm_Jukebox.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        If Loaded_WMP = True AndAlso checkthis2 = False Then

            If ADJEngineFullReset = True Then
                Try
                    frm_WMP.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        If Loaded_iTunes = True AndAlso checkthis2 = False Then

            If ADJEngineFullReset = True Then
                Try
                    frm_iTunes.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        If Loaded_Geraete = True AndAlso checkthis2 = False Then

            If ADJEngineFullReset = True Then
                Try
                    frm_Geraete.AudioDjStudio1.ResetEngine()
                Catch ex As Exception
                End Try
            End If

            checkthis2 = True
        End If

        ' This covers a loaded CDs form, or a first init that names FirstInitForm.CDs. The same
        ' Or-pattern in the following blocks lets a first init set up a form before its Loaded_*
        ' flag is True.
        If (Loaded_CDs = True Or (isFirstInit = True And InitForm = FirstInitForm.CDs)) Then
            With frm_CDs
                Dim erg As Integer = 0
                Try
                    ' erg starts at 0 and keeps that value when InitSoundSystem throws. A thrown
                    ' exception therefore takes the same path as a return value other than 2.
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception
                End Try
                ' A mismatch is only logged with Console.Write, without a newline, and answered
                ' with one ResetControl call. InitSoundSystem is not retried, and the
                ' configuration below runs either way.
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (Eigene CDs): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                ' All configuration sits in one Try. An exception in any step, for example Create
                ' on the picture box handle, silently skips every later setting for this form. The
                ' ColorBackground assignments are the only steps with their own Try.
                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        ' Fade-in and fade-out lengths come from CUsettings and are applied to
                        ' both player indexes 0 and 1. A setting change takes effect on the next
                        ' reset.
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)


                        'VUMeter
                        With .DisplayVUMeter
                            ' The VU meter is drawn into the handle of pic_Allg_VU, so that
                            ' picture box must already have a window handle when this runs.
                            .Create(0, frm_CDs.pic_Allg_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            ' On this form the spectrum is created with index 1, while the VU
                            ' meter uses index 0. Every spectrum property below also uses index 1.
                            ' The other forms create their spectrum with index 0, so a changed
                            ' index must be changed in all these calls together.
                            .Create(1, frm_CDs.pic_Info1_Spectrum.Handle)
                            .BandsWidth(1) = 2
                            Try
                                ' The spectrum background is taken from the picture box's
                                ' BackColor, so it blends with the form. Its own Try lets the
                                ' remaining spectrum settings apply even if this assignment
                                ' throws.
                                .ColorBackground(1) = frm_CDs.pic_Info1_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(1) = Color.Silver
                            .ColorPeaks(1) = Color.DimGray
                            .HasPeaks(1) = True
                            .Show(1, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If


        ' This setup matches the CDs form except for the picture boxes pic_VU and pic_Spectrum and
        ' the spectrum index 0.
        If (Loaded_Bibliothek = True Or (isFirstInit = True And InitForm = FirstInitForm.Bibliothek)) Then
            With frm_Bibliothek
                Dim erg As Integer = 0
                Try
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception

                End Try
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (Bibliothek): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)

                        'VUMeter
                        With .DisplayVUMeter
                            .Create(0, frm_Bibliothek.pic_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            ' The spectrum uses index 0, the same index as the VU meter on this
                            ' form.
                            .Create(0, frm_Bibliothek.pic_Spectrum.Handle)
                            .BandsWidth(0) = 2
                            Try
                                .ColorBackground(0) = frm_Bibliothek.pic_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.Silver
                            .ColorPeaks(0) = Color.DimGray
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If


        ' The same InitSoundSystem check and display setup apply to the Jukebox form, selected by
        ' FirstInitForm.JukeBox on first init.
        If (Loaded_Jukebox = True Or (isFirstInit = True And InitForm = FirstInitForm.JukeBox)) Then
            With frm_Jukebox
                Dim erg As Integer = 0
                Try
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception
                End Try
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (Jukebox): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)


                        'VUMeter
                        With .DisplayVUMeter
                            .Create(0, frm_Jukebox.pic_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            .Create(0, frm_Jukebox.pic_Spectrum.Handle)
                            .BandsWidth(0) = 2
                            Try
                                .ColorBackground(0) = frm_Jukebox.pic_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.Silver
                            .ColorPeaks(0) = Color.DimGray
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If


        ' The WMP form is selected by FirstInitForm.WMP on first init.
        If (Loaded_WMP = True Or (isFirstInit = True And InitForm = FirstInitForm.WMP)) Then
            With frm_WMP
                Dim erg As Integer = 0
                Try
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception
                End Try
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (Eigene WMP): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)


                        'VUMeter
                        With .DisplayVUMeter
                            .Create(0, frm_WMP.pic_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            .Create(0, frm_WMP.pic_Spectrum.Handle)
                            .BandsWidth(0) = 2
                            Try
                                .ColorBackground(0) = frm_WMP.pic_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.Silver
                            .ColorPeaks(0) = Color.DimGray
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If


        ' The iTunes form is selected by FirstInitForm.iTunes on first init.
        If (Loaded_iTunes = True Or (isFirstInit = True And InitForm = FirstInitForm.iTunes)) Then
            With frm_iTunes
                Dim erg As Integer = 0
                Try
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception

                End Try
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (iTunes): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)


                        'VUMeter
                        With .DisplayVUMeter
                            .Create(0, frm_iTunes.pic_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            .Create(0, frm_iTunes.pic_Spectrum.Handle)
                            .BandsWidth(0) = 2
                            Try
                                .ColorBackground(0) = frm_iTunes.pic_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.Silver
                            .ColorPeaks(0) = Color.DimGray
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If


        ' On first init the Geraete form is selected by the enum member FirstInitForm.Greaete.
        If (Loaded_Geraete = True Or (isFirstInit = True And InitForm = FirstInitForm.Greaete)) Then
            With frm_Geraete
                Dim erg As Integer = 0
                Try
                    erg = .AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 5000)
                Catch ex As Exception
                End Try
                If erg <> 2 Then
                    Console.Write("Fehler bei Player-Init (Geräte): ")

                    Try
                        .AudioDjStudio1.ResetControl(2, 0, 0, 0, 0)
                    Catch ex As Exception
                    End Try

                End If

                Try
                    With .AudioDjStudio1
                        .EnableCdMonitor(True)
                        .EnableCdTracksPrebuff(False)
                        .ScaleUnits = enumScaleUnits.ScaleFreq
                        .SetSmoothingTimeLength(0, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                        .SetSmoothingTimeLength(1, CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)


                        'VUMeter
                        With .DisplayVUMeter
                            .Create(0, frm_Geraete.pic_VU.Handle)
                            .BandType(0) = enumVuBandsMode.VuBandMeterLeftRight
                            Try
                                .ColorBackground(0) = Color.AliceBlue
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.SteelBlue
                            .ColorPeaks(0) = Color.Firebrick
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With

                        'Spectrum
                        With .DisplaySpectrum
                            .Create(0, frm_Geraete.pic_Spectrum.Handle)
                            .BandsWidth(0) = 2
                            Try
                                .ColorBackground(0) = frm_Geraete.pic_Spectrum.BackColor
                            Catch ex As Exception
                            End Try
                            .ColorBands(0) = Color.Silver
                            .ColorPeaks(0) = Color.DimGray
                            .HasPeaks(0) = True
                            .Show(0, True)
                        End With
                    End With
                Catch ex As Exception

                End Try

            End With
        End If

        ' The restart phase runs only after every form has been reinitialized. Loading into a
        ' player before InitSoundSystem would target the old, released state. Forms are restarted
        ' in the order CDs, Bibliothek, Jukebox, WMP, iTunes, Geraete.
        If Loaded_CDs = True Then

            With frm_CDs.AudioDjStudio1

                'Wiedergabe starten
                If playing_CDs_frm_CDS = True Then
                    ' The order is Load, then Seek, then Play, so playback resumes at the captured
                    ' position rather than at the start. None of these calls is wrapped in a Try.
                    .LoadSound(0, playing_CDs_frm_CDS_file1)
                    .SeekSound(0, playing_CDs_frm_CDS_pos1) 'Sprung bei hauptplayer ausführen
                    ' PreventUpdatePlaycount is set to True immediately before each PlaySound in
                    ' this phase. This method never sets it back to False.
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_CDS2 = True Then
                    .LoadSound(1, playing_CDs_frm_CDS_file2)
                    ' Only for player 1 on the CDs form, the resumed file is stored in
                    ' btn_Info1_Play.Tag and check_PrevNext runs before seeking. This restores the
                    ' form's play button and navigation state along with the sound.
                    frm_CDs.btn_Info1_Play.Tag = playing_CDs_frm_CDS_file2

                    frm_CDs.check_PrevNext()

                    .SeekSound(1, playing_CDs_frm_CDS_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With

        End If

        ' The Bibliothek form's players resume without touching any form controls.
        If Loaded_Bibliothek = True Then

            With frm_Bibliothek.AudioDjStudio1


                'Wiedergabe starten
                If playing_CDs_frm_bibliothek = True Then

                    .LoadSound(0, playing_CDs_frm_bibliothek_file1)
                    .SeekSound(0, playing_CDs_frm_bibliothek_pos1) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_bibliothek2 = True Then

                    .LoadSound(1, playing_CDs_frm_bibliothek_file2)
                    .SeekSound(1, playing_CDs_frm_bibliothek_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With


        End If


        ' The Jukebox form's players resume the same way, with no form controls updated.
        If Loaded_Jukebox = True Then

            With frm_Jukebox.AudioDjStudio1

                'Wiedergabe starten
                If playing_CDs_frm_JukeBox = True Then

                    .LoadSound(0, playing_CDs_frm_JukeBox_file1)
                    .SeekSound(0, playing_CDs_frm_JukeBox_pos1) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_JukeBox2 = True Then

                    .LoadSound(1, playing_CDs_frm_JukeBox_file2)
                    .SeekSound(1, playing_CDs_frm_JukeBox_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With
        End If

        ' The WMP form's players resume here.
        If Loaded_WMP = True Then

            With frm_WMP.AudioDjStudio1

                'Wiedergabe starten
                If playing_CDs_frm_WMP = True Then
                    .LoadSound(0, playing_CDs_frm_WMP_file1)
                    .SeekSound(0, playing_CDs_frm_WMP_pos1) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_WMP2 = True Then
                    .LoadSound(1, playing_CDs_frm_WMP_file2)
                    ' For player 1 on the WMP form, the resumed file is written to btn_Play.Tag.
                    ' Unlike the CDs form, no check_PrevNext call follows.
                    frm_WMP.btn_Play.Tag = playing_CDs_frm_WMP_file2

                    .SeekSound(1, playing_CDs_frm_WMP_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With
        End If

        ' The iTunes form's players resume here.
        If Loaded_iTunes = True Then

            With frm_iTunes.AudioDjStudio1

                'Wiedergabe starten
                If playing_CDs_frm_iTunes = True Then
                    .LoadSound(0, playing_CDs_frm_iTunes_file1)
                    .SeekSound(0, playing_CDs_frm_iTunes_pos1) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_iTunes2 = True Then
                    .LoadSound(1, playing_CDs_frm_iTunes_file2)

                    .SeekSound(1, playing_CDs_frm_iTunes_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With
        End If


        ' The Geraete form's players resume last.
        If Loaded_Geraete = True Then

            With frm_Geraete.AudioDjStudio1


                'Wiedergabe starten
                If playing_CDs_frm_Geraete = True Then

                    .LoadSound(0, playing_CDs_frm_Geraete_file1)
                    .SeekSound(0, playing_CDs_frm_Geraete_pos1) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(0)
                End If

                If playing_CDs_frm_Geraete2 = True Then

                    .LoadSound(1, playing_CDs_frm_Geraete_file2)
                    .SeekSound(1, playing_CDs_frm_Geraete_pos2) 'Sprung bei hauptplayer ausführen
                    PreventUpdatePlaycount = True
                    .PlaySound(1)
                End If
            End With

        End If

        ' The stamp is written only when every phase completed without an escaping exception. The
        ' next non-first-init call within 5 units of TimeToSerialNow then exits at the cooldown
        ' check.
        LastResetEngine = GB_Helper.GBFunc.TimeToSerialNow

        ' The current equalizer settings are reloaded from EQCurrent.edj in the session temp
        ' folder. This runs after the engines were reinitialized and the sounds restarted.
        EQUALIZER_setzen(Equalizer_Presets.Datei_Laden, GB_Helper.SessionTemp & "EQCurrent.edj", False)

        Console.WriteLine("Reseted Engines!")

        Finally
        'Statusvariable zurücksetzen
        isResetingEngine = False
        End Try

    End Sub


End Class
