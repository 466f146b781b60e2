' Plays the track selected in Grid1 through the AudioDjStudio1 control and keeps the form in step
' with the player. Player 0 plays the song. When more than three speakers are present, player 1 is
' kept at the same volume and position on a second speaker assignment. The control's events update
' the buttons, slider and title label, the row's play count, last-played date and BPM cells, and
' the iTunes song data. Tag_PlayBt is a "|"-separated string: field 1 is the grid row and field 2
' is the lyric duration. Several handlers read it. tmr_Watch_iTunes_Play is enabled once playback
' starts and disabled on stop, done or close; each tick moves the slider, rebuilds the time text,
' syncs player 1 and scrolls the lyric.
Imports System.Data.OleDb
Imports SharePodLib
Imports System.Net.Mail
Imports System.IO
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Threading
Imports System.ComponentModel
Imports AudioCDArchiv7.WP
Imports AudioCDArchiv7.GB_Helper
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Management
Imports AudioCDArchiv7.GB_Helper.GBDBS
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.GB_Helper.GBFormat

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a DotNetBar tooltip for any control. c is late-bound, so a member it lacks throws,
    ''' and the Try blocks fall back to defaults. In small mode the header and image are dropped,
    ''' the font is 8 pt and the width is capped at 200. In the other mode the font is 9 pt, the
    ''' width is 400, and an image is shown.
    ''' </summary>
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
        Dim STP As New DevComponents.DotNetBar.SuperTooltipInfo
        Dim AlternateShortCutText As String

        If CUsettings.ToolTipps.KleineTooltipps = True Then
            Header = ""
            STP.BodyImage = Nothing
            With SuperTooltip1
                .DefaultFont = New System.Drawing.Font(SysScreenFontName, 8, System.Drawing.FontStyle.Regular)
                .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                .MaximumWidth = 200
            End With
            ' Example: a 90-character text becomes its first 75 characters plus " ...", 79
            ' characters in all.
            If Len(Text) > 75 Then
                Text = Strings.Left(Text, 75) & " ..."
            End If
        Else
            With SuperTooltip1
                .DefaultFont = New System.Drawing.Font(SysScreenFontName, 9, System.Drawing.FontStyle.Regular)
                .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                .MaximumWidth = 400
            End With

            If BodyImg Is Nothing Then
                'Category Image
                Try
                    ' The control's own image is used only when it is narrower than 100 pixels.
                    ' Wider images, a missing image, or a control without an Image property all
                    ' get MainIcon_32.
                    If c.image IsNot Nothing Then
                        If c.image.size.width < 100 Then
                            STP.BodyImage = c.image
                        Else
                            STP.BodyImage = My.Resources.MainIcon_32
                        End If
                    Else
                        STP.BodyImage = My.Resources.MainIcon_32
                    End If
                Catch ex As Exception
                    STP.BodyImage = My.Resources.MainIcon_32
                End Try
            Else
                'CustomImage:
                Try
                    STP.BodyImage = BodyImg
                Catch ex As Exception

                End Try
            End If
        End If

        STP.BodyText = Text
        STP.Color = CUsettings.ToolTipps.Color
        AlternateShortCutText = ""

        If CUsettings.ToolTipps.KleineTooltipps = True Then

        Else
            Try
                ' Read late-bound. A control without this property throws and leaves the text
                ' empty, which hides the footer below.
                AlternateShortCutText = c.AlternateShortCutText
            Catch ex As Exception
            End Try
        End If

        If AlternateShortCutText <> "" Then
            STP.FooterText = "[" & WP.LocalizeShortcutText(AlternateShortCutText) & "]"
        Else
            STP.FooterText = ""
        End If

        ' An empty header, which small mode always forces, hides the header strip entirely.
        If Header = "" Then
            STP.HeaderText = ""
            STP.HeaderVisible = False
        Else
            STP.HeaderText = Header
            STP.HeaderVisible = True
        End If

        Me.SuperTooltip1.SetSuperTooltip(c, STP)

    End Sub

    ''' <summary>
    ''' Linear search of Grid1's columns by Name. It returns the index of the first match, or -1
    ''' when no column carries that name.
    ''' </summary>
    Function getColNoFromName(ByVal ColName As String) As Integer

        getColNoFromName = -1
        For k As Integer = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(k).Name = ColName Then getColNoFromName = k : Exit For
        Next

    End Function


    ''' <summary>
    ''' Player 0 writes a detected nonzero BPM into the current grid row and the database. Player 1
    ''' stores a positive BPM in Bib_Ermittelte_BPM. It sets Bib_BMP_Ermittelt even when the BPM is
    ''' 0, so the flag marks that detection finished, not that a value was found.
    ''' </summary>
    Private Sub AudioDjStudio1_BPMAvailable(ByVal sender As Object, ByVal e As AudioDjStudio.BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable

        If LoadComplete = True Then
            If e.nPlayerIndex = 0 Then
                'Bei iTunes:

                If e.fBPM = 0 Then
                Else

                    Dim s() As String

                    ' Field 1 of Tag_PlayBt is the grid row of the playing track. Row 0 and rows
                    ' past the end are rejected.
                    s = Split(Tag_PlayBt, "|")
                    If s.Length >= 2 Then
                        Dim ZeilNr As Integer = Val(s(1))
                        If ZeilNr > 0 And ZeilNr < Grid1.Rows.Count Then

                            Dim ColNr As Integer = getColNoFromName("BPM")

                            If ColNr > -1 Then
                                ' Val stops at a comma, so "120,5" would read as 120; after the
                                ' replacement it reads 120.5. Only a cell that parses as 0 is
                                ' filled, so an existing BPM is never overwritten.
                                If Val(Replace(Grid1.GetData(ZeilNr, ColNr), ",", ".")) = 0 Then
                                    ' The pattern keeps at most two decimals, e.g. 128.456 is
                                    ' written as 128.46.
                                    Grid1.SetData(ZeilNr, ColNr, Format(e.fBPM, "############.##"), True)
                                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                                End If

                            End If
                        End If
                    End If
                End If

            ElseIf e.nPlayerIndex = 1 Then
                'Bei Bibo2:

                'Mp3:
                If e.fBPM > 0 Then
                    GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                    Bib_Ermittelte_BPM = e.fBPM
                End If
                Bib_BMP_Ermittelt = True
            End If
        End If
    End Sub


    Private Sub AudioDjStudio1_CdPlayerStatusChanged(ByVal sender As Object, ByVal e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged

        ' Resets the engines when an audio CD is detected, but only while this form is the active
        ' one and the CD archiving dialog is not open.
        If AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = AudioDjStudio.enumCdStatus.CDDA And LoadComplete = True Then
            'CD eingelegt
            If ActiveFormName = Me.Name Then
                If Not Geoeffnet_CDArchivieren Then
                    Console.WriteLine("CDChange-iTunes")
                    WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Player 0 closing returns the controls to idle and restores the plain title saved in the
    ''' label's Tag. Pending tag operations run only after this point, once the sound on player 0 is
    ''' closed.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundClosed(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundClosed

        If LoadComplete = True Then
            If e.nPlayerIndex = 0 Then
                'Bei Itunes:

                btn_Info1_JetztScrollStarten.Enabled = False
                frmMain.btn_Stopp_iTunes.Visible = False


                btn_Stopp.Enabled = False
                btn_Pause.Visible = False
                btn_Play.Visible = True

                tmr_Watch_iTunes_Play.Enabled = False
                Slider_Pos.Value = 0
                Slider_Pos.Enabled = False

                lbl_Info1_PlayTitle.Text = lbl_Info1_PlayTitle.Tag

                tmr_Watch_iTunes_Play.Enabled = False

                WP.Exec_Pending_Tag_Operations()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Natural end of the track. It does the same reset as a stop and closes both players, so
    ''' player 1 does not keep playing. It then advances to the next track through tmr_NextPlay, but
    ''' only when btn_Next is enabled.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone

        If LoadComplete = True Then
            If e.nPlayerIndex = 0 Then
                'Bei Itunes:

                btn_Info1_JetztScrollStarten.Enabled = False
                frmMain.btn_Stopp_iTunes.Visible = False

                btn_Stopp.Enabled = False
                btn_Pause.Visible = False
                btn_Play.Visible = True

                tmr_Watch_iTunes_Play.Enabled = False

                Slider_Pos.Value = 0
                Slider_Pos.Enabled = False

                lbl_Info1_PlayTitle.Text = lbl_Info1_PlayTitle.Tag


                Try
                    AudioDjStudio1.CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    AudioDjStudio1.CloseSound(1)
                Catch ex As Exception
                End Try


                tmr_Watch_iTunes_Play.Enabled = False
                If btn_Next.Enabled = True Then
                    tmr_NextPlay.Enabled = True
                End If
            End If
        End If
    End Sub

    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundPlaying

        ' Runs only when player 0 really reports PLAYING. It counts the use, applies the saved
        ' volume to both players, and updates the grid row and the iTunes data.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYING And LoadComplete = True Then
            'Bei Itunes:
            If e.nPlayerIndex = 0 Then

                CUsettings.Nutz.Play_In_iTunes = CUsettings.Nutz.Play_In_iTunes + 1

                AudioDjStudio1.SetPlayerVolume(0, CUsettings.iTunes.PlayerVolume)
                AudioDjStudio1.SetPlayerVolume(1, CUsettings.iTunes.PlayerVolume)

                'Vorerst:
                Dim _PreventUpdatePlaycount As Boolean = PreventUpdatePlaycount
                WP.SetztePlayer_und_PlayCount(AudioDjStudio1, e.nPlayerIndex, True, True)


                btn_Play.Visible = False
                btn_Pause.Checked = False
                btn_Pause.Visible = True
                btn_Stopp.Enabled = True
                Slider_Pos.Enabled = True

                frmMain.btn_Stopp_iTunes.Visible = True

                Dim s() As String
                s = Split(Tag_PlayBt, "|")
                ' Guarantees that index 1 exists. Without a "|" in Tag_PlayBt, s(1) is Nothing,
                ' Val gives 0, and the row check skips the update.
                ReDim Preserve s(1)
                Dim zeilNr As Integer = Val(s(1))

                If zeilNr > 0 And zeilNr < Me.Grid1.Rows.Count Then
                    Dim FullFN, AktS As String
                    ' The WIF user data holds the file path of the row. It is compared with the
                    ' loaded file to make sure the row still belongs to the sound that started.
                    AktS = Grid1.GetUserData(zeilNr, getColNoFromName("WIF"))
                    FullFN = AudioDjStudio1.GetLoadedSoundFile(0)
                    ' A path containing "~" whose name part is 12 upper-case characters matches
                    ' the 8.3 pattern. Such a path is rebuilt through FileInfo.FullName before the
                    ' comparison.
                    If FullFN.Contains("~") Then
                        Dim pureFN As String = GB_Helper.GBFF.FilenameOnly(FullFN, False)
                        If Len(pureFN) = 12 And pureFN = UCase(pureFN) Then
                            Dim FI As New System.IO.FileInfo(FullFN)
                            Try
                                FullFN = FI.FullName
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    If AktS = FullFN Then
                        Dim ColNr As Integer

                        'Anz gehört erhöhen:
                        ColNr = getColNoFromName("ANZGEHOERT")
                        ' PreventUpdatePlaycount is set by the watch timer when it re-seeks player
                        ' 1. While it is set, the grid play count is not raised.
                        If _PreventUpdatePlaycount = False Then
                            Grid1.SetData(zeilNr, ColNr, Format(Val(Grid1.GetData(zeilNr, ColNr)) + 1, "############"))
                        End If

                        'Zuletzt gehört heute:
                        ColNr = getColNoFromName("ZULGEHOERT")
                        ' "d" is the short date format of the current culture.
                        Grid1.SetData(zeilNr, ColNr, Format(Now, "d"))

                        ' The Tag keeps the plain title with its markup. The watch timer prefixes
                        ' the time to it on every tick, so the text never accumulates.
                        lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(zeilNr, getColNoFromName("INTERPRET")) + " - <b>" + Grid1.GetData(zeilNr, getColNoFromName("TITEL")) + "</b>"


                        'Lyric:
                        ColNr = getColNoFromName("LYRIC")
                        Me.txt_Lyric.Text = Grid1.GetData(zeilNr, ColNr)
                        txt_Lyric.Tag = Grid1.GetUserData(zeilNr, ColNr)
                        Tag_Lyric = txt_Lyric.Tag
                        Dim s2() As String
                        ' The lyric user data is "start|flag". The start is the playback position
                        ' where scrolling begins, and a nonzero flag enables scrolling for this
                        ' song.
                        s2 = Split(txt_Lyric.Tag, "|")

                        LyricStartScroll = Val(s2(0))
                        Try
                            Me.Panel_Info1_Lyric.VerticalScroll.Value = 0
                        Catch ex As Exception

                        End Try

                        If Val(s2(1)) = 0 Then
                            Me.chk_ScrollThisLyric.Checked = False
                        Else
                            Me.chk_ScrollThisLyric.Checked = True
                        End If

                        ' The WINICON column holds the TrackDatabaseID. The first matching song
                        ' gets its play count and last-played date updated, and both the song and
                        ' the collection are marked for saving.
                        Dim WinIcon As Integer = Val(Grid1.GetUserData(zeilNr, getColNoFromName("WINICON")))
                        For n As Integer = 0 To UBound(iTunesData.Song)
                            With iTunesData.Song(n)
                                If .TrackDatabaseID = WinIcon Then
                                    .PlayedCount = .PlayedCount + 1
                                    .PlayedDate_Serial = Now.ToOADate
                                    .NeedUpdate = True
                                    iTunesData.NeedUpdate = True
                                    Exit For
                                End If
                            End With
                        Next
                    End If
                End If
                tmr_Watch_iTunes_Play.Enabled = True

                btn_Info1_JetztScrollStarten.Enabled = True
                ' The iTunes database is written only when a song was marked above.
                If iTunesData.NeedUpdate Then WP.iTunesDB_aktualisieren_und_speichern()

            End If
        End If

    End Sub

    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped

        ' A manual stop resets the controls like SoundDone and closes both players, but it never
        ' starts the next track.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.STOPPED And LoadComplete = True Then
            If e.nPlayerIndex = 0 Then
                btn_Info1_JetztScrollStarten.Enabled = False
                frmMain.btn_Stopp_iTunes.Visible = False


                btn_Stopp.Enabled = False
                btn_Pause.Visible = False
                btn_Play.Visible = True

                tmr_Watch_iTunes_Play.Enabled = False
                Slider_Pos.Value = 0
                Slider_Pos.Enabled = False

                lbl_Info1_PlayTitle.Text = lbl_Info1_PlayTitle.Tag


                Try
                    AudioDjStudio1.CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    AudioDjStudio1.CloseSound(1)
                Catch ex As Exception
                End Try

                tmr_Watch_iTunes_Play.Enabled = False
            End If
        End If

    End Sub

    Private Sub tmr_Watch_iTunes_Play_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Watch_iTunes_Play.Tick

        If AudioDjStudio1.GetSoundDuration(0) > 0 Then
            Dim pos As Single
            ' The position is a percentage of the duration: 90000 of 180000 gives 50. The check at
            ' zero duration avoids division by zero, and the range guard keeps the slider valid.
            pos = AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0) * 100
            If pos >= 0 And pos <= 100 Then
                Slider_Pos.Value = pos
            End If
        End If

        If LoadComplete = True Then
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYING Then
                Dim CurrPos As Integer
                CurrPos = AudioDjStudio1.GetCurrentPos(0)
                Dim MaxPos As Integer
                MaxPos = AudioDjStudio1.GetSoundDuration(0)
                If Not btn_Stopp.Enabled Then btn_Stopp.Enabled = True
                If Not btn_Pause.Visible Then btn_Pause.Visible = True
                If Not Slider_Pos.Enabled Then Slider_Pos.Enabled = True

                ' With more than three speakers and the rear output allowed, player 1 copies
                ' player 0's volume and is routed to Speaker_2nd. It is seeked back into step when
                ' the two positions drift more than 60 apart.
                If nSpeakers > 3 And Not CUsettings.DisableREARspeaker Then
                    If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                    If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        Console.WriteLine("Speakerconfig geändert")
                    End If
                    If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                        PreventUpdatePlaycount = True
                        AudioDjStudio1.SeekSound(1, CUInt(AudioDjStudio1.GetCurrentPos(0)))
                    End If
                ElseIf nSpeakers > 3 And AudioDjStudio1.GetPlayerStatus(1) <> AudioDjStudio.enumPlayerStatus.CLOSED Then
                    AudioDjStudio1.SetPlayerVolume(1, 0)
                End If
                'Lyrics:
                setzeLyricScoll(CurrPos)

                ' The label is rebuilt from the current time, the duration and the plain title in
                ' Tag on each tick.
                lbl_Info1_PlayTitle.Text = "<span width='80'><div align='right'><b>" & MilliSekunden_zu_MinutenSekundenString(CurrPos) & "</b> / " & MilliSekunden_zu_MinutenSekundenString(MaxPos) & "</div></span><span width='20'></span>" + lbl_Info1_PlayTitle.Tag
            End If
        End If
        ' Re-shows the main form's stop button on every tick, including while LoadComplete is
        ' still false.
        If frmMain.btn_Stopp_iTunes.Visible = False Then
            frmMain.btn_Stopp_iTunes.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Scrolls the lyric panel in proportion to playback after LyricStartScroll, using field 2 of
    ''' Tag_PlayBt as the span. Example: start 10000, span 100000, position 60000 and Maximum 500
    ''' give (50000/100000)*500 = 250.
    ''' </summary>
    Private Sub setzeLyricScoll(ByVal currPos As Integer)

        Dim LyricsStarttime As Double

        Dim s(), s2() As String

        s = Split(Tag_PlayBt, "|")
        ' Guarantees that index 2 exists; a missing field gives a span of 0.
        ReDim Preserve s(2)


        LyricsStarttime = Val(s(2))

        s2 = Split(txt_Lyric.Tag, "|")

        ' Stops here when scrolling is switched off globally, for this song by checkbox, or by the
        ' lyric's flag.
        If CUsettings.LyricsNieScrollen Or chk_ScrollThisLyric.Checked = False Or Val(s2(1)) = 0 Then Exit Sub

        If currPos <= LyricStartScroll Then
            Try
                Me.Panel_Info1_Lyric.VerticalScroll.Value = 0
            Catch ex As Exception

            End Try
        Else
            Dim MP As Integer = 0
            Try
                ' A span of 0 makes the quotient infinite. The conversion to Integer then throws,
                ' is caught, and MP stays 0.
                MP = ((currPos - LyricStartScroll) / LyricsStarttime) * (Me.Panel_Info1_Lyric.VerticalScroll.Maximum - 0)
            Catch ex As Exception
            End Try
            Try
                ' A value above the scroll Maximum throws and is ignored, so the panel keeps its
                ' last position.
                Me.Panel_Info1_Lyric.VerticalScroll.Value = MP
            Catch ex As Exception

            End Try

        End If

    End Sub


    ''' <summary>
    ''' Formats milliseconds as minutes:seconds. Seconds are rounded on conversion to Integer:
    ''' 125600 ms gives 126 s, which is 2 minutes and 6 seconds, shown as "2:06".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String

        Dim Sekunden As Integer
        Dim Minuten As Integer
        MilliSekunden_zu_MinutenSekundenString = ""
        Sekunden = (MS / 1000)
        Minuten = Int(Sekunden / 60)
        Sekunden = Sekunden - Minuten * 60

        While Sekunden >= 60
            Sekunden = Sekunden - 60
            Minuten = Minuten + 1
        End While

        If Sekunden < 0 Then Sekunden = 0

        MilliSekunden_zu_MinutenSekundenString = Format(Minuten, "###########0") & ":" & Format(Sekunden, "00")

    End Function


    ''' <summary>
    ''' Stops both players, waits FadeOutTimeLength milliseconds, and then closes both. Sleep blocks
    ''' the UI thread for that time. Each call has its own Try, so a failure on one player does not
    ''' skip the other.
    ''' </summary>
    Public Sub btn_Stopp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp.Click

        With AudioDjStudio1
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.CLOSED Then

                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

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
    ''' Starts playback indirectly by enabling tmr_PlayStart; loading and starting the sound happen
    ''' in that timer's handler.
    ''' </summary>
    Public Sub btn_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Play.Click

        tmr_PlayStart.Enabled = True

    End Sub

End Class
