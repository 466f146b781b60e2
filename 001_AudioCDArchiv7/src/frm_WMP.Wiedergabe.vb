' Plays the selected library file through an AudioDjStudio control and keeps the form in step with
' it. Player 0 carries the song, and player 1 plays a copy of it for the rear speakers whenever
' more than three speakers are present and the rear output is not disabled. Play, Prev and Next
' only enable tmr_PlayStart, whose tick loads and starts the path held in field 0 of Tag_PlayBt.
' The SoundPlaying and SoundStopped events switch the buttons and the watch timer on and off. The
' watch timer moves the position slider, keeps player 1 aligned with player 0 and scrolls the
' lyric. Seeking and resuming set PreventUpdatePlaycount, which the playing event reads before
' counting a play.
Imports System.IO
Imports System.Threading

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As System.Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundPlaying

        ' Both conditions are evaluated because `And` does not short-circuit; the handler only
        ' acts once the form has finished loading and player 0 really reports playing.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING And LoadComplete = True Then

            If e.nPlayerIndex = 0 Then   'Player 0 ist spielend

                CUsettings.Nutz.Play_In_WMP += 1
                ' The stored volume is applied to both players, so the rear copy starts at the
                ' same level as the main one.
                AudioDjStudio1.SetPlayerVolume(0, CUsettings.WindowsMediaPlayer.PlayerVolume)
                AudioDjStudio1.SetPlayerVolume(1, CUsettings.WindowsMediaPlayer.PlayerVolume)

                Dim SkipPlaycount As Boolean
                ' The flag is copied before the call below, and this copy decides whether the
                ' grid's play count is raised.
                SkipPlaycount = PreventUpdatePlaycount

                WP.SetztePlayer_und_PlayCount(AudioDjStudio1, e.nPlayerIndex, True, True)

                btn_Play.Visible = False
                btn_Pause.Checked = False
                btn_Pause.Visible = True

                btn_Stopp.Enabled = True ' nicht mehr unten nach dem WMP verstecken
                Slider_Pos.Enabled = True

                frmMain.btn_Stopp_WMP.Visible = True
                ' Tag_PlayBt holds pipe-separated fields: field 0 is the file path, field 1 the
                ' grid row and field 2 a duration in milliseconds.
                Dim TXT() As String = Split(Tag_PlayBt, "|")

                If UBound(TXT) >= 1 Then

                    Dim iZeile As Integer = Val(TXT(1))
                    ' Row 0 and rows past the end are rejected, so a missing or garbage row number
                    ' updates nothing.
                    If (iZeile > 0) And (iZeile < Grid1.Rows.Count) Then
                        Dim Gridfile As String = Grid1.GetUserData(iZeile, getColNoFromName("WIF"))

                        Dim LoadedFile As String = AudioDjStudio1.GetLoadedSoundFile(0)
                        ' When the loaded path contains "~" and the file-name part is exactly 12
                        ' upper-case characters, for example "ABCDEF~1.MP3", it is replaced by
                        ' FileInfo.FullName before the comparison; if that fails, the original
                        ' path is kept.
                        If LoadedFile.Contains("~") Then
                            Dim ShortName As String = GB_Helper.GBFF.FilenameOnly(LoadedFile, False)
                            If Len(ShortName) = 12 And ShortName = UCase(ShortName) Then
                                ' bei Long-Filenames
                                Dim InfoFile As New FileInfo(LoadedFile)
                                Try
                                    LoadedFile = InfoFile.FullName
                                Catch ex As Exception
                                Finally
                                End Try
                            End If
                        End If
                        ' An exact string comparison: when the grid row no longer holds the
                        ' playing file, the count, date, title and lyric stay untouched.
                        If Gridfile = LoadedFile Then

                            Dim c As Integer = getColNoFromName("ANZGEHOERT")
                            ' Example: a cell holding "4" becomes "5", and an empty cell becomes
                            ' "1".
                            If SkipPlaycount = False Then Grid1.SetData(iZeile, c, Format(Val(Grid1.GetData(iZeile, c)) + 1, "############"))

                            c = getColNoFromName("ZULGEHOERT")
                            ' Format "d" writes today's date in the culture's short date form.
                            Grid1.SetData(iZeile, c, Format(Now, "d"))

                            ' The title markup is kept in Tag, and the watch timer and the stop
                            ' handler build the label text from it later.
                            lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(iZeile, getColNoFromName("INTERPRET")) + " - <b>" + Grid1.GetData(iZeile, getColNoFromName("TITEL")) + "</b>"

                            c = getColNoFromName("LYRIC")
                            txt_Lyric.Text = Grid1.GetData(iZeile, c)
                            txt_Lyric.Tag = Grid1.GetUserData(iZeile, c)

                            Tag_Lyric = txt_Lyric.Tag

                            ' The lyric tag is expected to carry at least two fields: field 0 is
                            ' the position in milliseconds where scrolling starts, and field 1 is
                            ' the scroll on/off flag.
                            Dim LyricInfos() As String = Split(txt_Lyric.Tag, "|")
                            LyricStartScroll = Val(LyricInfos(0))

                            Try
                                ' The scroll is reset to the top for the new song; an out-of-range
                                ' error is ignored.
                                Panel_Info1_Lyric.VerticalScroll.Value = 0
                            Catch ex As Exception
                            Finally
                            End Try

                            If Val(LyricInfos(1)) = 0 Then
                                chk_ScrollThisLyric.Checked = False
                            Else
                                chk_ScrollThisLyric.Checked = True
                            End If

                        End If
                    End If

                End If

                ' The watch timer runs only while a song plays; SoundStopped switches it off
                ' again.
                tmr_WatchWMP_Play.Enabled = True

                btn_Info1_JetztScrollStarten.Enabled = True
            End If
        End If

    End Sub

    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As System.Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped

        ' The UI is reset only when player 0 itself has stopped, not when player 1 ends.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_STOPPED And LoadComplete = True Then
            If e.nPlayerIndex = 0 Then   'Player 0 ist ausgespielt

                btn_Info1_JetztScrollStarten.Enabled = False 'wieder sperren
                frmMain.btn_Stopp_WMP.Visible = False
                btn_Stopp.Enabled = False
                btn_Pause.Visible = False
                btn_Play.Visible = True
                tmr_WatchWMP_Play.Enabled = False
                ' The slider is reset and disabled so no seek can be sent to a closed sound.
                Slider_Pos.Value = 0

                Slider_Pos.Enabled = False

                lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
                ' in der vorherigen Zeile können die kaufmännischen Und-Zeichen durch UmlautMaker nicht im BefehlsString erkannt werden -> "ReplaceUmlauteRevers". Also immer die Erstsetzung nochmals förmlich einzeln setzen mit "&&"

                Try
                    ' Both players are closed; errors are swallowed because player 1 may never
                    ' have been loaded.
                    AudioDjStudio1.CloseSound(0)
                Catch ex As Exception
                Finally
                End Try
                Try
                    AudioDjStudio1.CloseSound(1)
                Catch ex As Exception
                Finally
                End Try
                tmr_WatchWMP_Play.Enabled = False

            End If
        End If

    End Sub

    Private Sub tmr_WatchWMP_Play_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchWMP_Play.Tick

        ' This guard avoids dividing by zero while no sound is loaded.
        If AudioDjStudio1.GetSoundDuration(0) > 0 Then
            ' The position is turned into a percentage, for example 90000 of 180000 gives 50.
            Dim TimePos As Single = AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0) * 100
            If (TimePos >= 0) And (TimePos <= 100) Then Slider_Pos.Value = TimePos
        End If

        If LoadComplete = True AndAlso AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then

            Dim currPos As Integer = AudioDjStudio1.GetCurrentPos(0)
            Dim theDuration As Integer = AudioDjStudio1.GetSoundDuration(0)

            ' Buttons and slider are re-enabled on each tick in case the playing event was missed
            ' or came before LoadComplete.
            If btn_Stopp.Enabled = False Then btn_Stopp.Enabled = True

            If btn_Pause.Visible = False Then btn_Pause.Visible = True

            If Slider_Pos.Enabled = False Then Slider_Pos.Enabled = True

            ' Rear mirroring applies only with more than three speakers and the rear speaker
            ' enabled.
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then

                ' Player 1 follows player 0's volume, so volume changes made on the main player
                ' reach the rear copy.
                If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))

                If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Console.WriteLine("Speakerconfig geändert")
                End If

                ' If the two players drift more than 60 ms apart, player 1 is moved back to player
                ' 0's position; the flag stops a following SoundPlaying from counting another
                ' play.
                If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then

                    PreventUpdatePlaycount = True

                    AudioDjStudio1.SeekSound(1, AudioDjStudio1.GetCurrentPos(0))

                End If

            Else
                ' With rear output disabled but more than three speakers, a loaded player 1 is
                ' muted instead of closed.
                If nSpeakers > 3 Then
                    If AudioDjStudio1.GetPlayerStatus(1) = AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                    Else
                        AudioDjStudio1.SetPlayerVolume(1, 0)
                    End If
                End If
            End If

            setzeLyricScoll(currPos)

            ' The label is built as "elapsed / total" in front of the title markup, with "&"
            ' doubled so it is not treated as a mnemonic.
            lbl_Info1_PlayTitle.Text = "<span width='80'><div align='right'><b>" & MilliSekunden_zu_MinutenSekundenString(currPos) & "</b> / " & MilliSekunden_zu_MinutenSekundenString(theDuration) & "</div></span>" & _
             "<span width='20'></span>" & Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
        End If

        If frmMain.btn_Stopp_WMP.Visible = False Then frmMain.btn_Stopp_WMP.Visible = True

    End Sub

    Private Sub setzeLyricScoll(ByVal currPos As Integer)

        Dim Duration As Double      ' Dauer der Pause bis Startbegin des nächsten Songs
        Dim arrPlayBtInfo() As String
        ' ReDim Preserve makes sure index 2 exists even when the tag has fewer fields; a missing
        ' duration then yields 0, which disables scrolling below.
        arrPlayBtInfo = Split(Tag_PlayBt, "|")
        ReDim Preserve arrPlayBtInfo(2)

        Duration = Val(arrPlayBtInfo(2))

        Dim LyricInfos() As String = Split(txt_Lyric.Tag, "|")

        ' Scrolling stops here if it is switched off globally, for this song by the checkbox, or
        ' by the lyric tag's flag.
        If CUsettings.LyricsNieScrollen = True Or chk_ScrollThisLyric.Checked = False Or Val(LyricInfos(1)) = 0 Then   ' Ist der Lyric zu scrollen ?
            Exit Sub
        End If

        ' Until the start position is reached, the lyric panel stays at the top.
        If currPos <= LyricStartScroll Then
            ' Infozeilenscroll auf Null setzen
            Try
                Panel_Info1_Lyric.VerticalScroll.Value = 0
            Catch ex As Exception
            Finally
            End Try

        Else

            If Duration > 0 And Panel_Info1_Lyric.VerticalScroll.Maximum > 0 Then

                ' The scroll value rises linearly over Duration milliseconds. Example: start
                ' 10000, position 40000, Duration 120000 and Maximum 600 give 30000 / 120000 * 600
                ' = 150.
                Dim Prozentsatz As Integer = (currPos - LyricStartScroll) / Duration * (Panel_Info1_Lyric.VerticalScroll.Maximum - 0)
                If Prozentsatz > 0 Then

                    Try
                        ' Once the position passes start + Duration, the value exceeds Maximum and
                        ' the assignment throws; the error is swallowed and the panel keeps its
                        ' last position.
                        Panel_Info1_Lyric.VerticalScroll.Value = Prozentsatz
                    Catch ex As Exception
                    Finally
                    End Try
                End If
            End If
        End If
    End Sub

    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String

        MilliSekunden_zu_MinutenSekundenString = ""
        ' The conversion to Integer rounds rather than truncates: 75400 ms gives 75 seconds, and
        ' 59500 ms rounds to 60 and displays as "1:00".
        Dim UmrechnungSekunden As Integer = MS / 1000
        Dim Minuten As Integer = Int(UmrechnungSekunden / 60)
        ' Example: 75 seconds gives 1 minute and leaves 15 seconds.
        UmrechnungSekunden = UmrechnungSekunden - (Minuten * 60)

        Do Until UmrechnungSekunden < 60
            Minuten = Minuten + 1
            UmrechnungSekunden = UmrechnungSekunden - 60
        Loop
        If UmrechnungSekunden < 0 Then UmrechnungSekunden = 0

        ' Seconds are zero-padded: 65000 ms gives "1:05".
        MilliSekunden_zu_MinutenSekundenString = Format(Minuten, "###########0") & ":" & Format(UmrechnungSekunden, "00")

    End Function

    Public Sub btn_Stopp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp.Click

        ' für den seltenen Fall, dass auch das Stoppen einen fehler auslöst...
        With AudioDjStudio1

            ' Nothing is done when player 0 has no sound loaded.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then

                Try
                    ' Lautstärke sacken lassen
                    .StopSound(0)
                Catch ex As Exception
                Finally
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                Finally
                End Try

                ' Thread.Sleep blocks the UI thread for FadeOutTimeLength milliseconds between
                ' stopping and closing the players.
                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

                Try
                    .CloseSound(0)
                Catch ex As Exception
                Finally
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                Finally
                End Try
            End If
        End With
    End Sub

    Public Sub btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Play.Click

        ' Playback starts one timer tick later; Prev and Next reuse the same timer after moving
        ' the grid selection.
        tmr_PlayStart.Enabled = True

    End Sub

    Private Sub tmr_PlayStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_PlayStart.Tick

        ' The timer is disabled right away so that each enable produces a single start.
        tmr_PlayStart.Enabled = False

        With AudioDjStudio1

            ' Any sound still loaded is stopped, faded and closed before the new file is loaded,
            ' the same way as in btn_Stopp_Click.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    ' Lautstärke sacken lassen
                    .StopSound(0)
                Catch ex As Exception
                Finally
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                Finally
                End Try

                Thread.Sleep(CUsettings.FadeOutTimeLength)

                Try
                    .CloseSound(0)
                Catch ex As Exception
                Finally
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                Finally
                End Try
            End If
        End With

        ' The volume is set from the slider before loading so the new song starts at that level.
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

        Dim arrPlayBtInfo() As String
        arrPlayBtInfo = Split(Tag_PlayBt, "|")


        ' An empty path or a file that no longer exists leaves the form silent with no message.
        If arrPlayBtInfo(0) <> "" Then
            If File.Exists(arrPlayBtInfo(0)) Then
                Try
                    ' A load error code shows message 3000 with the path and stops here; an
                    ' exception from LoadSound is swallowed and playback is still attempted.
                    If AudioDjStudio1.LoadSound(0, arrPlayBtInfo(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & arrPlayBtInfo(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        Exit Sub
                    End If
                Catch ex As Exception
                Finally
                End Try

                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    Try
                        AudioDjStudio1.LoadSound(1, arrPlayBtInfo(0))
                    Catch ex As Exception
                    Finally
                    End Try
                End If

                Try
                    AudioDjStudio1.PlaySound(0)
                Catch ex As Exception
                Finally
                End Try
                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    Try
                        AudioDjStudio1.PlaySound(1)
                    Catch ex As Exception
                    Finally
                    End Try

                    ' Player 1 gets output device 0 and the configured rear speaker after it has
                    ' started; the watch timer reapplies the speaker if it changes.
                    AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                End If
            End If
        End If

    End Sub

    Public Sub btn_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pause.Click

        ' The button's Checked state records pause: unchecked means playing.
        If btn_Pause.Checked = False Then
            btn_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.PauseSound(1)
            End If
        Else
            btn_Pause.Checked = False
            ' Resuming is flagged so the SoundPlaying handling that follows does not add a play.
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.ResumeSound(1)
            End If
        End If
    End Sub

    Public Sub btn_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Prev.Click
        ' If UserHasSeeked is set, the click is used up without changing the track and the flag is
        ' cleared.
        If UserHasSeeked = False Then
            If btn_Prev.Tag <> "" Then
                Dim TXT() As String = Split(btn_Prev.Tag, "|")
                tmr_PlayStart.Enabled = False
                Try
                    ' The target row comes from field 1 of the button's Tag; if selecting the row
                    ' fails, the start timer stays disabled.
                    Grid1.Select(Val(TXT(1)), Grid1.Cols.Count - 1, Val(TXT(1)), 0, True)
                    Grid1.Row = Val(TXT(1))
                    tmr_PlayStart.Enabled = True
                Catch ex As System.Exception
                Finally

                End Try
            End If
        End If
        UserHasSeeked = False
    End Sub

    Public Sub btn_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Next.Click
        ' Works like btn_Prev_Click, using btn_Next's Tag.
        If UserHasSeeked = False Then
            If btn_Next.Tag <> "" Then
                Dim TXT() As String = Split(btn_Next.Tag, "|")
                tmr_PlayStart.Enabled = False
                Try
                    Grid1.Select(Val(TXT(1)), Grid1.Cols.Count - 1, Val(TXT(1)), 0, True)
                    Grid1.Row = Val(TXT(1))
                    tmr_PlayStart.Enabled = True
                Catch ex As System.Exception
                Finally

                End Try
            End If
        End If
        UserHasSeeked = False

    End Sub

    Private Sub Slider_Volume_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles Slider_Volume.ValueChanged
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)
        ' The new value is saved to the settings, which the playing event applies to both players
        ' on the next song.
        CUsettings.WindowsMediaPlayer.PlayerVolume = NewValue
    End Sub

    Private Sub Slider_Pos_ValueAfterMouseUp(ByVal NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        ' A manual seek must not count as a new play.
        PreventUpdatePlaycount = True
        ' The slider percentage becomes a position: 25 of a 200000 ms song gives 50000; player 1
        ' is moved to the same position.
        AudioDjStudio1.SeekSound(0, NewValue / 100 * AudioDjStudio1.GetSoundDuration(0))
        AudioDjStudio1.SeekSound(1, NewValue / 100 * AudioDjStudio1.GetSoundDuration(0))
    End Sub

    Private Sub BuildTree()

        ' isTreeLaden stays set while the tree is rebuilt.
        isTreeLaden = True

        With Tree1
            ' BeginUpdate and EndUpdate group the node changes into one redraw.
            .BeginUpdate()

            With .Nodes
                .Clear()

                '-----Biliothek
                Dim Node7 As New DevComponents.AdvTree.Node
                With Node7
                    .Name = "BIBLIOTHEK_INOFOS"
                    .Text = GB_Helper.LangTxt(1861)
                    .Image = My.Resources.Info_16
                    ' Each node's Tag stays non-empty so it passes the empty-Tag check at the end;
                    ' the playlists node gets no Tag.
                    .Tag = "Source=''"
                End With
                .Add(Node7)
                Dim Node1 As New DevComponents.AdvTree.Node
                With Node1
                    .Name = "ALLE"
                    .Text = GB_Helper.LangTxt(1863)
                    .Tag = "Source<>''"
                    .Image = My.Resources.MP3_Datei_16
                End With
                .Add(Node1)

                Dim Node9 As New DevComponents.AdvTree.Node
                With Node9
                    .Name = "PLAYLISTS"
                    .Text = GB_Helper.LangTxt(1862)
                    .Image = My.Resources.WMP_Playlist_16
                    .Expanded = True
                End With

                .Add(Node9)

            End With

            ' With no category stored yet, the info node is used as the default.
            If CUsettings.WindowsMediaPlayer.LastKate = "" Then
                CUsettings.WindowsMediaPlayer.LastKate = "BIBLIOTHEK_INOFOS"
            End If
            Try
                ' A stored name that no longer matches a node is caught here and handled by the
                ' check below.
                .SelectedNode = .FindNodeByName(CUsettings.WindowsMediaPlayer.LastKate)
            Catch ex As System.Exception
            Finally
            End Try

            ' If no single node ended up selected, selection falls back to the info node.
            If .SelectedNodes.Count <> 1 Then .SelectedNode = .FindNodeByName("BIBLIOTHEK_INOFOS")

            ' A node without a Tag, such as PLAYLISTS, is never left as the start selection; the
            ' info node is chosen instead.
            If .SelectedNode.Tag = "" Then .SelectedNode = .FindNodeByName("BIBLIOTHEK_INOFOS")

            .EndUpdate()
        End With

        isTreeLaden = False

    End Sub


End Class
