' Plays the library's selected track through an AudioDjStudio control and keeps the form's
' controls in step with it. Player 0 carries the track. Player 1 mirrors it to the rear speakers
' only when nSpeakers > 3 and DisableREARspeaker is off. Play, Prev, Next and auto-advance all go
' through tmr_PlayStart, which loads whatever "path|row|length" string Tag_PlayBt holds when it
' fires. The SoundPlaying event then updates the grid's play count, date and lyrics and starts
' tmr_WatchBiblio_Play, which drives the slider, time label, rear sync and lyric scrolling.
' PreventUpdatePlaycount is set by seeking, resuming and rear resync, and SoundPlaying reads it to
' skip the count increment.
Imports System.IO
Imports System.IO.File
Imports C1.Win.C1FlexGrid
Imports GB_Helper.GBFF
Imports System.Xml.XPath

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ' =================================================================================== Bibliothek: Methoden zum Player

    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
        ' Events raised before the form has finished loading, or by the rear mirror player 1, are
        ' ignored so that only the end of the main track resets the UI.
        If LoadComplete = False Then Exit Sub
        If e.nPlayerIndex <> 0 Then Exit Sub

        ' Symbole ausblenden
        btn_Info1_JetztScrollStarten.Enabled = False
        ' Resets the controls to the idle state; this is the same block as in SoundStopped.
        frmMain.btn_Stopp_Bibliothek.Visible = False
        btn_Stopp.Enabled = False
        btn_Pause.Visible = False
        btn_Play.Visible = True

        ' Timer ausschalten
        tmr_WatchBiblio_Play.Enabled = False

        ' SliderPosition aktualiseren
        Slider_Pos.Value = 0

        ' Restores the plain title stored in the Tag, dropping the time prefix the watch timer
        ' adds; "&" is doubled so the label shows it literally.
        Slider_Pos.Enabled = False

        ' Info1 - Label leeren
        lbl_Info1_PlayTitle.Text = Strings.Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

        ' Both players are closed, and errors are swallowed because player 1 may never have been
        ' loaded.
        Try
            AudioDjStudio1.CloseSound(0)
        Catch ex As Exception
        End Try
        Try
            AudioDjStudio1.CloseSound(1)
        Catch ex As Exception
        End Try
        ' Auto-advance happens only while Next is enabled and goes through a one-shot timer, so
        ' the next load starts after this event handler has returned.
        tmr_WatchBiblio_Play.Enabled = False
        If btn_Next.Enabled = True Then
            tmr_NextPlay.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One-shot: the timer is disabled first so Next is triggered exactly once per finished track.
    ''' </summary>
    Private Sub tmr_NextPlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_NextPlay.Tick
        tmr_NextPlay.Enabled = False
        btn_Next_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs only for player 0 once it actually reports SOUND_PLAYING after the form has loaded.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundPlaying
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING And LoadComplete = True Then
            If e.nPlayerIndex <> 0 Then Exit Sub

            ' Erhöhen der Anzahl der Sounds im Player_____________________________________________________
            CUsettings.Nutz.Play_In_Bibliothek += 1

            ' Reapplies the volume saved by Slider_Volume to both players.
            AudioDjStudio1.SetPlayerVolume(0, CUsettings.Bibliothek.PlayerVolume)
            AudioDjStudio1.SetPlayerVolume(1, CUsettings.Bibliothek.PlayerVolume)

            ' The flag is captured here, before WP.SetztePlayer_und_PlayCount runs; seeks, resumes
            ' and rear resyncs set it so a restart doesn't count the track again.
            Dim PlaycountGesperrt As Boolean = PreventUpdatePlaycount

            ' Playercount setzen
            WP.SetztePlayer_und_PlayCount(AudioDjStudio1, 0, True, True)


            ' BibliothekPlayeingInfos_______________________________________________________________________
            btn_Play.Visible = False
            ' Switches the buttons to the playing state: Pause visible and unchecked, Stop and the
            ' position slider enabled.
            btn_Pause.Checked = False
            btn_Pause.Visible = True
            btn_Stopp.Enabled = True
            Slider_Pos.Enabled = True
            frmMain.btn_Stopp_Bibliothek.Visible = True

            ' Aktuellen Sound Suchen
            Dim Play() As String = Split(Tag_PlayBt, "|")
            ' Tag_PlayBt is "path|row|length"; without a row field there is nothing to update in
            ' the grid.
            If UBound(Play) >= 1 Then
                Dim PlayRow As Integer = Val(Play(1))
                ' Position probieren_________________________________________________________________________
                If PlayRow > 0 And PlayRow < Grid1.Rows.Count Then
                    ' is´ es der akt. geplayte Titel ?
                    Dim PlayText As String = Grid1.GetUserData(PlayRow, getColNoFromName("WIF"))
                    ' The grid row is updated only if its stored path (user data of column WIF)
                    ' equals the file player 0 actually loaded.
                    Dim SizePlay As String = AudioDjStudio1.GetLoadedSoundFile(0)
                    ' restorejunktion path
                    If SizePlay.Contains("~") = True Then
                        ' A 12-character, all upper-case name containing "~" has the form of an
                        ' 8.3 short name such as NAME~1.MP3; such paths are passed through
                        ' FileInfo.FullName before the comparison.
                        Dim t As String = FilenameOnly(SizePlay, False)
                        If Len(t) = 12 And t = UCase(t) Then
                            Dim info = New System.IO.FileInfo(SizePlay)
                            Try
                                SizePlay = info.FullName
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                    If PlayText = SizePlay Then
                        ' akt. Titel wurde gefunden

                        ' Höhersetzen der Player_Anzahl___________________________________________________
                        Dim iSpalte As Integer

                        ' Anzahl des gehörten erhöhen_____________________________________________________
                        ' nur beim abspielen einer selektierten Track Playcountup
                        iSpalte = getColNoFromName("ANZGEHOERT")
                        If Not PlaycountGesperrt Then
                            ' Increments the listen count, e.g. "7" becomes "8"; an empty cell
                            ' counts as 0, so the first play writes "1".
                            Grid1.SetData(PlayRow, iSpalte, Format((Val(Grid1.GetData(PlayRow, iSpalte)) + 1), "############"))
                        End If

                        ' LetztesGehör merken_____________________________________________________________
                        iSpalte = getColNoFromName("ZULGEHOERT")
                        ' Stores today's date in the short date format ("d").
                        Grid1.SetData(PlayRow, iSpalte, Format(Now, "d"))

                        ' Info1 - Label setzen
                        lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(PlayRow, getColNoFromName("INTERPRET")) + " - <b>" + Grid1.GetData(PlayRow, getColNoFromName("TITEL")) + "</b>"

                        ' Lyrics________________________________________________________________________
                        iSpalte = getColNoFromName("LYRIC")

                        ' The lyric cell's user data is "startPos|scrollFlag": startPos is the
                        ' position where scrolling begins, and a flag of 0 turns auto-scroll off
                        ' for this song.
                        txt_Lyric.Text = Grid1.GetData(PlayRow, iSpalte)
                        txt_Lyric.Tag = Grid1.GetUserData(PlayRow, iSpalte)
                        Tag_Lyric = CStr(txt_Lyric.Tag)
                        Dim TagL() As String = Split(CStr(txt_Lyric.Tag), "|")
                        LyricStartScroll = Val(TagL(0))
                        Try
                            ' Every new track starts with the lyric panel at the top.
                            Panel_Info1_Lyric.VerticalScroll.Value = 0
                        Catch ex As Exception
                        End Try
                        If Val(TagL(1)) = 0 Then ' Scrollstatus
                            chk_ScrollThisLyric.Checked = False

                        Else : chk_ScrollThisLyric.Checked = True
                        End If


                    End If
                End If
            End If


            ' The watch timer is started only after the grid and lyric state above are set,
            ' because its tick reads them.
            tmr_WatchBiblio_Play.Enabled = True
            btn_Info1_JetztScrollStarten.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same UI reset as SoundDone, but for an explicit stop of player 0, so it never triggers
    ''' auto-advance.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_STOPPED And LoadComplete = True Then
            If e.nPlayerIndex <> 0 Then Exit Sub
            ' Symbole ausblenden
            btn_Info1_JetztScrollStarten.Enabled = False
            frmMain.btn_Stopp_Bibliothek.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True

            ' Timer ausschalten
            tmr_WatchBiblio_Play.Enabled = False

            ' SliderPosition aktualiseren
            Slider_Pos.Value = 0

            Slider_Pos.Enabled = False

            ' Info1 - Label leeren
            lbl_Info1_PlayTitle.Text = Strings.Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.CloseSound(1)
            Catch ex As Exception
            End Try
            tmr_WatchBiblio_Play.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Polls the player on every tick. Example: position 30000 of duration 120000 puts the slider
    ''' at 25.
    ''' </summary>
    Private Sub tmr_WatchBiblio_Play_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchBiblio_Play.Tick

        ' Schauen welche Soundposition erreicht wurde________________________________________________________
        If AudioDjStudio1.GetSoundDuration(0) > 0 Then
            Dim pos As Single = (AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0)) * 100
            ' Values outside 0..100 are not written to the slider.
            If pos >= 0 And pos <= 100 Then Slider_Pos.Value = pos
        End If

        ' Schauen welche Soundposition erreicht wurde________________________________________________________
        If LoadComplete = True Then
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
                Dim currPos As Integer = AudioDjStudio1.GetCurrentPos(0)
                Dim soundDura As Integer = AudioDjStudio1.GetSoundDuration(0)
                ' Re-enables the playing-state controls in case an earlier event left them
                ' disabled.
                If btn_Stopp.Enabled = False Then btn_Stopp.Enabled = True
                If btn_Pause.Visible = False Then btn_Pause.Visible = True
                If Slider_Pos.Enabled = False Then Slider_Pos.Enabled = True


                ' In the four-or-more-speaker case, player 1 is forced to player 0's volume and to
                ' the configured rear speaker.
                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    If Not AudioDjStudio1.GetPlayerVolume(1) = AudioDjStudio1.GetPlayerVolume(0) Then AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                    If Not AudioDjStudio1.GetPlayerSpeaker(1) = CUsettings.Speaker_2nd Then
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        Console.WriteLine("Speakerconfig geändert")
                    End If

                    ' If the two players drift more than 60 position units apart, player 1 is
                    ' seeked to player 0's position. The flag is set so that a SoundPlaying raised
                    ' by the seek doesn't add a play.
                    If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                        PreventUpdatePlaycount = True
                        AudioDjStudio1.SeekSound(1, AudioDjStudio1.GetCurrentPos(0))
                    End If

                Else
                    ' den Stereosong vom anderen Player stumm schalten
                    If nSpeakers > 3 And Not AudioDjStudio1.GetPlayerStatus(1) = AudioDjStudio.enumPlayerStatus.SOUND_NONE Then AudioDjStudio1.SetPlayerVolume(1, 0)
                End If

                ' Setze die Lyricscollposition
                setzeLyricScoll(currPos)
                ' Builds markup with the elapsed and total time right-aligned in front of the
                ' title, for example "2:05 / 4:00 Artist - Title".
                lbl_Info1_PlayTitle.Text = "<span width='80'><div align='right'><b>" & MilliSekunden_zu_MinutenSekundenString(currPos) & "</b> / " & MilliSekunden_zu_MinutenSekundenString(soundDura) & "</div></span><span width='20'></span>" & Strings.Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
            End If
        End If
        ' Shows the main form's stop button on every tick, whether or not a track is playing.
        If frmMain.btn_Stopp_Bibliothek.Visible = False Then frmMain.btn_Stopp_Bibliothek.Visible = True
    End Sub

    ''' <summary>
    ''' Scrolls the lyric panel in proportion to playback after the lyric start position. Example:
    ''' currPos 70000, start 10000, length 200000, maximum 400 gives 60000/200000*400 = 120.
    ''' </summary>
    Private Sub setzeLyricScoll(ByVal currPos As Integer)
        ' Setze die Lyricscollposition
        Dim Play() As String = Split(Tag_PlayBt, "|")
        ' Guarantees that index 2 exists; with "path|row" only, the length reads as 0 and the
        ' panel isn't scrolled.
        ReDim Preserve Play(2)
        Dim songlenght As Double = Val(Play(2))
        ' LyricInfos holen______________________________________________________________________________
        Dim TagL() As String = Split(CStr(Me.txt_Lyric.Tag), "|")
        ' No scrolling when it is disabled globally, unchecked for this song, or when the song's
        ' scroll flag is 0.
        If CUsettings.LyricsNieScrollen = True Or chk_ScrollThisLyric.Checked = False Or Val(TagL(1)) = 0 Then Exit Sub ' ScrollOffAutom 
        If currPos <= LyricStartScroll Then ' kein scrollen bevor Lyricbeginn
            Try
                Panel_Info1_Lyric.VerticalScroll.Value = 0
            Catch ex As Exception
            End Try
        ElseIf songlenght > 0 And Panel_Info1_Lyric.VerticalScroll.Maximum > 0 Then
            Dim AktScrollPos As Integer = CInt(((currPos - LyricStartScroll) / songlenght) * (Panel_Info1_Lyric.VerticalScroll.Maximum - 0))
            ' A result of zero or less leaves the panel where it is.
            If Not AktScrollPos <= 0 Then
                Try
                    Panel_Info1_Lyric.VerticalScroll.Value = AktScrollPos
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Converts milliseconds to "m:ss". Example: 125400 rounds to 125 s, giving 2 minutes and 5 s,
    ''' so "2:05". Because of CInt rounding, 59600 ms gives "1:00".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim Minuten As Integer ' Funktion alle Zeiteinheiten herstellen
        Dim result As String = ""
        Dim Sekunden As Integer = CInt(MS / 1000)
        Minuten = CInt(Int(Sekunden / 60)) : Sekunden = Sekunden - (Minuten * 60)
        Do Until Sekunden < 60 : Minuten += 1 : Sekunden = Sekunden - 60 : Loop
        ' A negative input leaves negative seconds, which are clamped to 0.
        If Sekunden < 0 Then Sekunden = 0
        result = Format(Minuten, "###########0") & ":" & Format(Sekunden, "00")
        Return result
    End Function


    Public Sub btn_Stopp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp.Click

        With AudioDjStudio1 ' Stoppen_____________________________________________________________________
            Console.WriteLine("Stoppen...")
            ' Nothing is done unless player 0 has a sound.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try : .StopSound(0) : Catch ex As Exception : End Try
                Try : .StopSound(1) : Catch ex As Exception : End Try
                ' Stopping first and then sleeping for FadeOutTimeLength blocks the UI thread
                ' while the sound fades, before both players are closed.
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                Console.WriteLine("Closen...")
                Try : .CloseSound(0) : Catch ex As Exception : End Try
                Try : .CloseSound(1) : Catch ex As Exception : End Try
                Console.WriteLine("Stoppen beendet")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Playback is deferred to tmr_PlayStart so the current event finishes first, and Prev and Next
    ''' can cancel or restart a pending start.
    ''' </summary>
    Public Sub btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Play.Click
        tmr_PlayStart.Enabled = True
    End Sub

    Private Sub tmr_PlayStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_PlayStart.Tick
        ' One-shot timer: it is disabled first so each Play request loads a track exactly once.
        tmr_PlayStart.Enabled = False
        With AudioDjStudio1

            ' Any current sound is faded and closed first, the same way btn_Stopp does it.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try : .StopSound(0) : Catch ex As Exception : End Try
                Try : .StopSound(1) : Catch ex As Exception : End Try
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try : .CloseSound(0) : Catch ex As Exception : End Try
                Try : .CloseSound(1) : Catch ex As Exception : End Try
            End If

            ' Volume setzen_____________________________________________________________________________
            AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
            AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

            ' Sound laden_______________________________________________________________________________
            Dim Play() As String = Split(Tag_PlayBt, "|")
            ' An empty or missing path in Tag_PlayBt does nothing.
            If Not Play(0) = "" Then
                If File.Exists(Play(0)) = True Then
                    Try
                        ' A load error code shows the localized message with the path and aborts.
                        ' Exceptions are swallowed, and play is attempted anyway.
                        If .LoadSound(0, Play(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & Play(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                            Exit Sub
                        End If
                    Catch ex As Exception
                    End Try
                    ' The rear mirror loads the same file on player 1, and any failure there is
                    ' ignored.
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .LoadSound(1, Play(0))
                        Catch ex As Exception
                        End Try
                    End If
                    ' Starten des aktuell geladenen Sounds
                    Try
                        .PlaySound(0)
                    Catch ex As Exception
                    End Try
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .PlaySound(1)
                        Catch ex As Exception
                        End Try
                        ' Player 1 is routed to output device 0 and the configured rear speaker
                        ' after it starts.
                        AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    End If
                End If
            End If
        End With
    End Sub

    Public Sub btn_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pause.Click
        ' Checked means paused, so each click toggles both players between pause and resume.
        If btn_Pause.Checked = False Then
            btn_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then AudioDjStudio1.PauseSound(1)
        Else
            btn_Pause.Checked = False
            ' Set so that if resuming raises SoundPlaying, the track isn't counted a second time.
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then AudioDjStudio1.ResumeSound(1)
        End If
    End Sub

    Public Sub btn_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Prev.Click
        ' The Tag is "x|row". If the user has just seeked, this click is swallowed, and
        ' UserHasSeeked is cleared either way.
        If Not UserHasSeeked AndAlso btn_Prev.Tag <> "" Then ' Button inaktiv, wenn gerade gesucht wurde
            Dim Play() As String = Split(btn_Prev.Tag, "|")
            tmr_PlayStart.Enabled = False
            Try
                ' Selects the whole target row and makes it current, then restarts the play timer;
                ' any failure here leaves playback unchanged.
                Grid1.Select(Val(Play(1)), Grid1.Cols.Count - 1, Val(Play(1)), 0, True)
                Grid1.Row = Val(Play(1))
                tmr_PlayStart.Enabled = True
            Catch ex As Exception
            End Try
        End If
        ' Cleared unconditionally, so only the first click after a seek is ignored.
        UserHasSeeked = False
    End Sub

    Public Sub btn_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Next.Click
        ' Same logic as btn_Prev_Click, but with the Next tag. tmr_NextPlay_Tick also calls it,
        ' with Nothing arguments, for auto-advance.
        If Not UserHasSeeked AndAlso btn_Next.Tag <> "" Then ' Button inaktiv, wenn gerade gesucht wurde
            Dim Play() As String = Split(btn_Next.Tag, "|")
            tmr_PlayStart.Enabled = False
            Try
                Grid1.Select(Val(Play(1)), Grid1.Cols.Count - 1, Val(Play(1)), 0, True)
                Grid1.Row = Val(Play(1))
                tmr_PlayStart.Enabled = True
            Catch ex As Exception
            End Try

        End If
        UserHasSeeked = False
    End Sub

    ''' <summary>
    ''' Applies the volume to both players live and saves it, and SoundPlaying reapplies it to the
    ''' next track.
    ''' </summary>
    Private Sub Slider_Volume_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles Slider_Volume.ValueChanged
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)
        CUsettings.Bibliothek.PlayerVolume = NewValue
    End Sub

    ''' <summary>
    ''' Converts the slider percentage to a position on player 0's duration. Example: 50 on a 240000
    ''' duration seeks both players to 120000; the flag stops the seek from counting as a new play.
    ''' </summary>
    Private Sub Slider_Pos_ValueAfterMouseUp(ByVal NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        ' Berechnen der Prozente der Länge, welche der Slider darstellt
        PreventUpdatePlaycount = True
        AudioDjStudio1.SeekSound(0, (NewValue / 100 * AudioDjStudio1.GetSoundDuration(0)))
        AudioDjStudio1.SeekSound(1, (NewValue / 100 * AudioDjStudio1.GetSoundDuration(0)))
    End Sub

End Class
