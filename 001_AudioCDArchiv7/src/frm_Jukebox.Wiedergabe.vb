' Drives the jukebox's playback through the AudioDjStudio1 component. Player 0 plays the track and
' player 1 mirrors it on a second speaker when there are more than three speakers and the rear
' speaker is not disabled. btn_Play and btn_Prev only arm tmr_PlayStart, whose tick loads and
' starts the file named in field 0 of Tag_PlayBt. The SoundPlaying handler then updates the grid
' row named in field 1, and tmr_WatchJukebox_Play keeps the slider, player 1 and the lyric scroll
' in step. SoundDone either arms tmr_NextPlay or restarts at grid row 1. LoadComplete gates every
' player event, and PreventUpdatePlaycount suppresses the play-count increment after a resume or
' re-sync.
Imports System.IO
Imports System.Threading
Imports AudioCDArchiv7.WP_Module1
Imports C1.Win.C1FlexGrid
Imports WMPLib
Imports GlassButtonStates
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frm_Jukebox
    Inherits Form


    ''' <summary>
    ''' Runs when a sound finishes. Only player 0 resets the UI, marks the finished row in Grid2 and
    ''' decides whether playback continues.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone

        If LoadComplete = False Then
            Exit Sub
        End If

        If e.nPlayerIndex = 0 Then

            Dim currPlayingFile As String

            ' Lowercased so it can be compared with the lowercased WIF user data of each Grid2
            ' row.
            currPlayingFile = LCase(AudioDjStudio1.GetLoadedSoundFile(0))

            ' A path containing "~" whose name part is exactly 12 characters is passed through
            ' FileInfo.FullName before the comparison. If that throws, the original string is
            ' kept.
            If currPlayingFile.Contains("~") Then
                Dim xShort As String
                Dim anzChars As Integer
                xShort = GB_Helper.GBFF.FilenameOnly(currPlayingFile, False)
                anzChars = Len(xShort)
                If anzChars = 12 Then
                    Dim fInfo As New IO.FileInfo(currPlayingFile)
                    Try
                        currPlayingFile = LCase(fInfo.FullName)
                    Catch ex As Exception
                    End Try
                End If
            End If

            'Panels zurücksetzen
            Panel_LyricEdit2.Enabled = False
            ' Lyric editing and party mode are allowed only while a track plays; SoundPlaying
            ' turns them back on.
            txt_Lyric.ReadOnly = True
            AllowLyricChanges = False
            btn_Partymodus.Enabled = False
            btn_Info1_JetztScrollStarten.Enabled = False

            'Buttons ausgrauen
            frmMain.btn_Stopp_Jukebox.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True

            tmr_WatchJukebox_Play.Enabled = False
            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False

            ' Drops the time prefix written by the watch timer and shows the stored title again.
            ' "&" is doubled so the label does not treat it as a mnemonic.
            lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try


            tmr_WatchJukebox_Play.Enabled = False

            '################################################' Überall von Grid2 scrollen
            Dim DiscFound As Integer

            With Grid2
                .BeginUpdate()
                Dim tagspalte As Integer

                tagspalte = getColNoFromName("WIF", True)

                ' Falls back to row 1 when no row matches. Rows are matched and selected in one
                ' pass, and the last matching row wins.
                DiscFound = 1
                For zm As Integer = 1 To .Rows.Count - 1
                    If LCase(.GetUserData(zm, tagspalte)) = currPlayingFile Then
                        .Rows(zm).Selected = True
                        DiscFound = zm
                    Else
                        .Rows(zm).Selected = False
                    End If
                Next
                .EndUpdate()
            End With

            'Buttons prev/next
            Call checkPrevNextEnablen(DiscFound)
            My.Application.DoEvents()


            '################################################' ist Weiterspielen gegeben
            If btn_Next.Enabled = True And btn_Next.Tag <> "" Then
                tmr_NextPlay.Enabled = True
            Else
                ' Otherwise, unless the playlist must not repeat, the current row is deselected
                ' and row 1 is selected and started through tmr_PlayStart. Failures in either step
                ' are ignored.
                If CUsettings.Jukebox.PlaylistNICHTWiederholen = False Then
                    Try
                        Grid2.Rows(Grid2.Row).Selected = False
                    Catch ex As Exception
                    End Try

                    Try
                        Grid2.Rows(1).Selected = True
                        Grid2.Row = 1
                        tmr_PlayStart.Enabled = True
                    Catch ex As Exception
                    End Try
                End If


            End If

        End If

    End Sub

    ''' <summary>
    ''' The timer disables itself first, so it fires only once per arming before delegating to
    ''' btn_Next_Click.
    ''' </summary>
    Private Sub tmr_NextPlay_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_NextPlay.Tick
        tmr_NextPlay.Enabled = False
        btn_Next_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs when a sound starts playing. The handler counts the play and, if the loaded file
    ''' matches the grid row named in Tag_PlayBt, fills in counts, date, title, lyrics and cover.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundPlaying

        ' Acts only when player 0 is really in the playing state.
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            Exit Sub
        End If

        If LoadComplete = False Then
            Exit Sub
        End If

        If e.nPlayerIndex = 0 Then

            ' Counted on every accepted event, independent of the PreventUpdatePlaycount check
            ' below.
            CUsettings.Nutz.Play_In_Jukebox += 1

            'Lautstärke einstellen
            AudioDjStudio1.SetPlayerVolume(0, CInt(CUsettings.Jukebox.PlayerVolume))
            AudioDjStudio1.SetPlayerVolume(1, CInt(CUsettings.Jukebox.PlayerVolume))

            'Player zählt mit
            Dim merkIstWiederholMitzählen As Boolean

            ' Captured before WP.SetztePlayer_und_PlayCount runs, so the grid update below uses
            ' the flag's value from when the event arrived.
            merkIstWiederholMitzählen = PreventUpdatePlaycount

            WP.SetztePlayer_und_PlayCount(AudioDjStudio1, e.nPlayerIndex, True, True)

            btn_Play.Visible = False
            btn_Pause.Checked = False
            btn_Pause.Visible = True

            btn_Stopp.Enabled = True
            Slider_Pos.Enabled = True
            frmMain.btn_Stopp_Jukebox.Visible = True

            Dim gesucht_splitted As String()
            ' Field 1 of Tag_PlayBt is the grid row; Grid2 is used when isGrid2selected is set,
            ' otherwise Grid1.
            gesucht_splitted = Split(Tag_PlayBt, "|")

            If UBound(gesucht_splitted) >= 1 Then
                Dim GridRow = CInt(Val(gesucht_splitted(1)))
                Dim GridObj As C1FlexGrid
                GridObj = Grid1
                If isGrid2selected Then GridObj = Grid2

                ' Rows outside 1 to Rows.Count-1 are ignored, as is a non-numeric field, which Val
                ' turns into 0.
                If GridRow > 0 And GridRow < GridObj.Rows.Count Then
                    Dim currPlayingFile As String
                    Dim currPlayingFile_grid As String
                    currPlayingFile_grid = GridObj.GetUserData(GridRow, getColNoFromName("WIF", isGrid2selected))
                    currPlayingFile = AudioDjStudio1.GetLoadedSoundFile(0)

                    If currPlayingFile.Contains("~") = True Then
                        Dim xShort As String
                        Dim anzChars As Integer
                        xShort = GB_Helper.GBFF.FilenameOnly(currPlayingFile, False)
                        anzChars = Len(xShort)
                        If anzChars = 12 Then
                            Dim fInfo As New IO.FileInfo(currPlayingFile)
                            Try
                                currPlayingFile = fInfo.FullName
                            Catch ex As Exception
                            End Try
                        End If
                    End If


                    ' The grid data is updated only if the row's WIF user data equals the loaded
                    ' path. Unlike in SoundDone, neither side is lowercased here.
                    If currPlayingFile_grid = currPlayingFile Then
                        Dim colNoZULGEHOERT As Integer
                        colNoZULGEHOERT = getColNoFromName("ANZGEHOERT", isGrid2selected)

                        If merkIstWiederholMitzählen = False Then
                            ' Val of an empty cell is 0, so the first play writes "1"; "4" becomes
                            ' "5".
                            GridObj.SetData(GridRow, colNoZULGEHOERT, Format(Val(GridObj.GetData(GridRow, colNoZULGEHOERT)) + 1, "############"))
                        End If

                        colNoZULGEHOERT = getColNoFromName("ZULGEHOERT", isGrid2selected)
                        ' Stores today's short date in the ZULGEHOERT column.
                        GridObj.SetData(GridRow, colNoZULGEHOERT, Format(Now(), "d"))

                        curr_Playing_Artist = GridObj.GetUserData(GridRow, getColNoFromName("INTERPRET", isGrid2selected))
                        curr_Playing_Title = GridObj.GetData(GridRow, getColNoFromName("TITEL", isGrid2selected))

                        Remote_Info_Playing_Artist = curr_Playing_Artist
                        Remote_Info_Playing_Title = curr_Playing_Title

                        ' The watch timer and the reset code in SoundDone and SoundStopped read
                        ' this Tag; only the title is bold.
                        lbl_Info1_PlayTitle.Tag = curr_Playing_Artist & " - <b>" & curr_Playing_Title & "</b>"

                        colNoZULGEHOERT = getColNoFromName("LYRIC", isGrid2selected)
                        txt_Lyric.Text = GridObj.GetData(GridRow, colNoZULGEHOERT)
                        txt_Lyric.Tag = GridObj.GetUserData(GridRow, colNoZULGEHOERT)
                        Tag_Lyric = txt_Lyric.Tag

                        Dim abgespeicherteXTag() As String
                        abgespeicherteXTag = Split(txt_Lyric.Tag, "|")

                        ' Field 0 of the lyric Tag is the scroll start in milliseconds and is
                        ' shown in seconds, so "15000|1" gives 15. Field 1 switches auto-scroll on
                        ' when it is non-zero.
                        LyricStartScroll = Val(abgespeicherteXTag(0))
                        num_Info1_StartScroll.Value = LyricStartScroll / 1000

                        Try
                            Panel_Info1_Lyric.VerticalScroll.Value = 0
                        Catch ex As Exception
                        End Try

                        ' A Tag without a second field, or with 0 in it, leaves the checkbox off;
                        ' setzeLyricScoll then never scrolls.
                        If UBound(abgespeicherteXTag) < 1 OrElse Val(abgespeicherteXTag(1)) = 0 Then
                            chk_ScrollThisLyric.Checked = False
                        Else
                            chk_ScrollThisLyric.Checked = True
                        End If

                        Panel_LyricEdit2.Enabled = True
                        txt_Lyric.ReadOnly = False
                        AllowLyricChanges = True

                        ' The cover is loaded from the row's WIF and WINICON user data.
                        LadeCoverPic(GridObj.GetUserData(GridRow, getColNoFromName("WIF", isGrid2selected)), GridObj.GetUserData(GridRow, getColNoFromName("WINICON", isGrid2selected)))

                        btn_Partymodus.Enabled = True
                        ' In party mode its view is refreshed with the current cover, background,
                        ' title label and lyric box.
                        If istPartyModus = True Then
                            FillPartymodus(curr_pic_Cover, curr_pic_BG, curr_TitelLabel, curr_LyricTextBox)
                        End If

                    End If
                End If
            End If
            ' Position display and player-1 sync start only after the playing state is confirmed
            ' for player 0.
            tmr_WatchJukebox_Play.Enabled = True
            btn_Info1_JetztScrollStarten.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Runs on an explicit stop. It resets the same UI as SoundDone and closes both players, but
    ''' does not select a row or start the next track.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped

        ' Ignored unless player 0 really reports the stopped state.
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_STOPPED Then
            Exit Sub
        End If

        If LoadComplete = False Then
            Exit Sub
        End If

        If e.nPlayerIndex = 0 Then
            'Panels zurücksetzen
            Panel_LyricEdit2.Enabled = False
            txt_Lyric.ReadOnly = True
            AllowLyricChanges = False
            btn_Partymodus.Enabled = False
            btn_Info1_JetztScrollStarten.Enabled = False

            'Buttons ausgrauen
            frmMain.btn_Stopp_Jukebox.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True

            tmr_WatchJukebox_Play.Enabled = False
            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False

            lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try

            ' Player 1 is closed as well, even when it was never loaded; any error is ignored.
            Try
                AudioDjStudio1.CloseSound(1)
            Catch ex As Exception
            End Try

            tmr_WatchJukebox_Play.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Periodic update: slider position, remote-control info, player-1 sync, lyric scrolling and
    ''' the time display.
    ''' </summary>
    Private Sub tmr_WatchJukebox_Play_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_WatchJukebox_Play.Tick

        If AudioDjStudio1.GetSoundDuration(0) > 0 Then
            Dim posInPercent As Single
            ' Position as a percentage of duration: 30000 ms of 120000 ms gives 25. Values outside
            ' 0–100 are not written to the slider.
            posInPercent = AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0) * 100
            If posInPercent >= 0 And posInPercent <= 100 Then
                Slider_Pos.Value = posInPercent
            End If
        End If

        If LoadComplete = True Then
            'statt Update_RemoteControl_PlayLive
            Remote_Info_Playing_Artist = curr_Playing_Artist
            Remote_Info_Playing_Title = curr_Playing_Title
            Dim currpos As Integer
            Dim songLength As Integer

            ' Everything below runs only while player 0 plays. Buttons disabled by a stray event
            ' are re-enabled here.
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
                currpos = AudioDjStudio1.GetCurrentPos(0)
                songLength = AudioDjStudio1.GetSoundDuration(0)

                If btn_Stopp.Enabled = False Then btn_Stopp.Enabled = True
                If btn_Pause.Visible = False Then btn_Pause.Visible = True
                If Slider_Pos.Enabled = False Then Slider_Pos.Enabled = True

                Dim seekPos As Integer
                ' Mirroring to player 1 needs more than three speakers, the rear speaker enabled
                ' and Grid2 selected: volume and speaker are copied over. If the rear speaker is
                ' disabled but player 1 still holds a sound, it is muted instead. With Grid1
                ' selected neither branch runs.
                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False And isGrid2selected = True Then

                    '#######################################' Wenn 2. Situation erstellt werden soll
                    If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then
                        AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                    End If

                    If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    End If

                    'seek (Mindestset. 60ms Unterschied)
                    If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                        ' Re-syncs player 1 only when it drifts more than 60 ms from player 0. The
                        ' flag is set so that, while it stays True, a SoundPlaying handled later
                        ' leaves the ANZGEHOERT count unchanged.
                        PreventUpdatePlaycount = True

                        seekPos = AudioDjStudio1.GetCurrentPos(0)
                        AudioDjStudio1.SeekSound(1, seekPos)
                    End If


                ElseIf nSpeakers > 3 And AudioDjStudio1.GetPlayerStatus(1) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE And isGrid2selected = True Then
                    '#######################################' Wenn 3. Situation erstellt werden soll
                    AudioDjStudio1.SetPlayerVolume(1, 0)

                End If

                ' The unscaled millisecond position is passed on; songLength is read again inside
                ' setzeLyricScoll.
                setzeLyricScoll(currpos)

                ' Gives a position string such as "2:05 / 3:40" for the remote-control info.
                Remote_Info_Playing_PlayPosition = MilliSekunden_zu_MinutenSekundenString(currpos) & " / " & MilliSekunden_zu_MinutenSekundenString(songLength)

                ' Markup puts the right-aligned elapsed/total time in an 80-wide span, a 20-wide
                ' spacer and then the stored title.
                lbl_Info1_PlayTitle.Text = "<span width='80'><div align='right'>" _
                    & "<b>" & MilliSekunden_zu_MinutenSekundenString(currpos) & "</b> / " &
                    MilliSekunden_zu_MinutenSekundenString(songLength) & "</div></span><span width='20'></span>" _
                    & Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

            End If

        End If

        ' Keeps the main form's stop button visible on every tick, even when player 0 is not
        ' playing.
        If frmMain.btn_Stopp_Jukebox.Visible = False Then
            frmMain.btn_Stopp_Jukebox.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Scrolls the lyric panel in proportion to song progress after the start offset, and in party
    ''' mode also the party lyric panel scaled by PMLyricZoom. It exits early when there is no
    ''' second Tag field, scrolling is globally off, the checkbox is cleared or field 1 is 0.
    ''' </summary>
    Private Sub setzeLyricScoll(currPos As Integer)

        Dim gesucht_splitted As String()
        gesucht_splitted = Split(Tag_PlayBt, "|")
        ReDim Preserve gesucht_splitted(2)
        Dim songLength As Double = 0
        Try
            songLength = AudioDjStudio1.GetSoundDuration(0)
        Catch ex As Exception
        End Try

        Dim abgespeicherteXTag() As String
        abgespeicherteXTag = Split(txt_Lyric.Tag, "|")

        ' A lyric Tag with no "|" has no second field and leaves the scroll position untouched.
        If UBound(abgespeicherteXTag) > 0 Then
            If CUsettings.LyricsNieScrollen = True Then Exit Sub

            If chk_ScrollThisLyric.Checked = False Then Exit Sub
            If Val(abgespeicherteXTag(1)) = 0 Then Exit Sub

            ' Up to and including the start offset, both panels stay at the top.
            If currPos <= LyricStartScroll Then
                Try
                    Panel_Info1_Lyric.VerticalScroll.Value = 0
                Catch ex As Exception
                End Try

                If istPartyModus = True Then
                    Try
                        CType(curr_LyricTextBox.Parent, Panel).VerticalScroll.Value = 0
                    Catch ex As Exception
                    End Try
                End If
            ElseIf songLength > 0 And Panel_Info1_Lyric.VerticalScroll.Maximum > 0 Then
                Dim neuerScrollWert As Integer
                ' The offset is measured against the full song length. Start 10000 ms, position
                ' 70000 ms, length 200000 ms and Maximum 1000 give (60000/200000)*1000 = 300.
                neuerScrollWert = CInt(((currPos - LyricStartScroll) / songLength) * (Panel_Info1_Lyric.VerticalScroll.Maximum - 0))

                If neuerScrollWert > 0 Then
                    Try
                        Panel_Info1_Lyric.VerticalScroll.Value = neuerScrollWert
                    Catch ex As Exception
                    End Try

                    If istPartyModus = True Then
                        ' The party panel gets the same value multiplied by PMLyricZoom. A value
                        ' out of range throws, and that is ignored.
                        With CType(curr_LyricTextBox.Parent, Panel).VerticalScroll
                            Try
                                .Value = neuerScrollWert * PMLyricZoom
                            Catch ex As Exception

                            End Try
                        End With
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns milliseconds into "m:ss" with no upper limit on minutes.
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim Minuten As Integer
        Dim Ergebnis As String = ""
        ' CInt rounds to the nearest second, with halves to even: 125400 ms gives 125 s, so
        ' Minuten is 2 and Sekunden 5, giving "2:05".
        Dim Sekunden As Integer = CInt(MS / 1000)

        Minuten = CInt(Int(Sekunden / 60))
        Sekunden -= Minuten * 60

        Do While Sekunden >= 60
            Minuten += 1
            Sekunden -= 60
        Loop

        If Sekunden < 0 Then
            Sekunden = 0
        End If

        Ergebnis = Format(Minuten, "###########0") & ":" & Format(Sekunden, "00")
        Return Ergebnis
    End Function

    ''' <summary>
    ''' Does nothing when player 0 has no sound. Otherwise both players are stopped, the fade-out
    ''' time in milliseconds is waited out and both are closed, which raises SoundStopped.
    ''' </summary>
    Public Sub btn_Stopp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp.Click
        With AudioDjStudio1
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                ' The wait runs on the calling thread between StopSound and CloseSound, for the
                ' configured fade-out length.
                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                End Try
            End If
        End With

    End Sub

    ''' <summary>
    ''' Playback is started only through tmr_PlayStart's tick.
    ''' </summary>
    Public Sub btn_Play_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Play.Click
        tmr_PlayStart.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops whatever is loaded, then loads and plays the file in field 0 of Tag_PlayBt on player
    ''' 0, and on player 1 when mirroring applies.
    ''' </summary>
    Private Sub tmr_PlayStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_PlayStart.Tick
        tmr_PlayStart.Enabled = False


        With AudioDjStudio1
            ' Same stop, fade-out wait and close sequence as btn_Stopp_Click, so a new track never
            ' starts over an old one.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                End Try
            End If
        End With

        'Lautstärke einstellen
        AudioDjStudio1.SetPlayerVolume(0, CInt(Slider_Volume.Value))
        ' Initial volume comes from Slider_Volume. SoundPlaying later overrides both players with
        ' CUsettings.Jukebox.PlayerVolume.
        AudioDjStudio1.SetPlayerVolume(1, CInt(Slider_Volume.Value))

        Dim arr_pl As String()
        arr_pl = Split(Tag_PlayBt, "|")

        ' An empty path or a file that does not exist loads nothing and leaves the players closed.
        If arr_pl(0) <> "" Then
            If File.Exists(arr_pl(0)) Then

                Try
                    ' A load error shows the localised text 3000 with the path and aborts; player
                    ' 1 is not touched then.
                    If AudioDjStudio1.LoadSound(0, arr_pl(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & arr_pl(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try

                ' Player 1 loads the same file only when there are more than three speakers and
                ' the rear speaker is enabled. Its load result is not checked.
                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    Try
                        AudioDjStudio1.LoadSound(1, arr_pl(0))
                    Catch ex As Exception
                    End Try
                End If

                Try
                    AudioDjStudio1.PlaySound(0)
                Catch ex As Exception
                End Try

                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    Try
                        AudioDjStudio1.PlaySound(1)
                    Catch ex As Exception
                    End Try

                    ' Output device and speaker for player 1 are set after it has started playing.
                    AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' btn_Pause.Checked holds the paused state and is toggled before each action. Player 1 follows
    ''' player 0 only under the same speaker conditions used at start.
    ''' </summary>
    Public Sub btn_Pause_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Pause.Click
        If btn_Pause.Checked = False Then
            btn_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)

            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.PauseSound(1)
            End If
        Else
            btn_Pause.Checked = False

            ' Set before resuming so that, while it stays True, a SoundPlaying handled after the
            ' resume does not add to the ANZGEHOERT count.
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.ResumeSound(1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Ignored while UserHasSeeked is True or the button has no Tag. Field 1 of the Tag is the
    ''' target row in the active grid.
    ''' </summary>
    Public Sub btn_Prev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Prev.Click
        If UserHasSeeked = False Then
            If btn_Prev.Tag <> "" Then
                Dim gesucht_splitted As String()
                gesucht_splitted = Split(btn_Prev.Tag, "|")

                ' Disarmed first so a pending start cannot fire before the new row is selected. If
                ' selecting throws, the timer stays off and nothing starts.
                tmr_PlayStart.Enabled = False

                Dim GridObj As C1FlexGrid
                GridObj = Grid1
                If isGrid2selected Then GridObj = Grid2

                ' Auswahl im Grid neu machen
                Try
                    ' Selects the whole row from the last column back to column 0, makes it
                    ' current and then arms tmr_PlayStart.
                    GridObj.Select(CInt(Val(gesucht_splitted(1))), GridObj.Cols.Count - 1, CInt(Val(gesucht_splitted(1))), 0, True)
                    GridObj.Row = CInt(Val(gesucht_splitted(1)))

                    tmr_PlayStart.Enabled = True
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

End Class
