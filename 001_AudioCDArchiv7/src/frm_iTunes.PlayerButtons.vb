' The partial form drives playback, pause, seek and volume on a two-player audio engine, and it
' resets the track grid. A start timer stops and closes any current sound and applies the slider
' volume. It then loads and plays the file named in the first pipe-separated field of Tag_PlayBt
' on player 0, and mirrors it on player 1 only when nSpeakers exceeds three and the rear speaker
' is not disabled. The previous and next buttons select the grid row stored in the second field of
' their Tag and re-enable that timer, so each track change ends in the same start path. ClearGrid
' rebuilds the 22-column layout with localized headers and resets labels and copy buttons.
Imports C1.Win.C1FlexGrid
Imports System.Threading
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    Private Sub tmr_PlayStart_Tick(sender As Object, e As System.EventArgs) Handles tmr_PlayStart.Tick
        ' The timer is switched off at once so that each enabling yields a single tick.
        tmr_PlayStart.Enabled = False

        With AudioDjStudio1
            ' Only player 0's status is tested, so when it reports SOUND_NONE player 1 is neither
            ' stopped nor closed here. Each call has its own Try, so a failure on one player does
            ' not skip the rest.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                ' Thread.Sleep reads FadeOutTimeLength as milliseconds and blocks the UI thread
                ' between stopping and closing.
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

        'Lautstärke aus Combo_Volume setzen
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

        ' For example, a tag of "C:\a.mp3|7" gives ts(0) = "C:\a.mp3". An empty tag splits into
        ' one empty field, so the next line exits.
        Dim ts() As String = Split(Tag_PlayBt, "|")
        If ts(0) = "" Then Exit Sub

        ' A missing file exits silently, after the previous sound has already been stopped and
        ' closed.
        If System.IO.File.Exists(ts(0)) = False Then Exit Sub

        With AudioDjStudio1
            ' The player reports a file it cannot load by its return value.
            Try
                ' Only a failed load on player 0 is reported, as message text 3000 plus the path.
                ' Load failures on player 1 are swallowed.
                If .LoadSound(0, ts(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                    GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & ts(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                    Exit Sub
                End If
            Catch ex As Exception
                GB_Helper.GBFunc.GBmsg(ex.Message, "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                Exit Sub
            End Try
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                Try
                    .LoadSound(1, ts(0))
                Catch ex As Exception
                End Try
            End If

            Try
                .PlaySound(0)
            Catch ex As Exception
            End Try

            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                Try
                    .PlaySound(1)
                Catch ex As Exception
                End Try

                'Split 2nd front ausschalten
                AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                ' After player 1 has started, it is routed to output device 0 and the speaker held
                ' in Speaker_2nd.
                AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
            End If

        End With
    End Sub

    Public Sub btn_Pause_Click(sender As System.Object, e As System.EventArgs) Handles btn_Pause.Click
        ' The button's Checked flag, set here in code, holds the pause state. The next click
        ' resumes playback.
        If btn_Pause.Checked = False Then
            btn_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)     '// Pauses the sound.
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.PauseSound(1)     '// Pauses the sound.
            End If
        Else
            btn_Pause.Checked = False
            ' PreventUpdatePlaycount is set on resume only, not on pause.
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)      '// Resumes the sound.
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.ResumeSound(1)      '// Resumes the sound.
            End If
        End If
    End Sub

    Public Sub btn_Prev_Click(sender As System.Object, e As System.EventArgs) Handles btn_Prev.Click
        'Prev Song - falls vorhanden
        If UserHasSeeked = False Then       'wenn nicht ganz schnell der Play Button geklickt wurde
            ' UserHasSeeked makes the handler skip exactly one click, because it is cleared again
            ' after the check whatever the outcome.
            If btn_Prev.Tag <> "" Then
                Dim t() As String = Split(btn_Prev.Tag, "|")
                tmr_PlayStart.Enabled = False
                Try
                    ' For a tag of "x|12", Val gives 12. Row 12 is selected from the last column
                    ' back to column 0 and scrolled into view. A tag without a second field throws
                    ' inside the Try, so the timer stays off.
                    Grid1.Select(Val(t(1)), Grid1.Cols.Count - 1, Val(t(1)), 0, True)
                    Grid1.Row = Val(t(1))
                    tmr_PlayStart.Enabled = True
                Catch ex As Exception
                End Try
            End If
        End If
        UserHasSeeked = False
    End Sub

    ''' <summary>
    ''' This handler mirrors btn_Prev_Click but takes the row from btn_Next.Tag.
    ''' </summary>
    Public Sub btn_Next_Click(sender As System.Object, e As System.EventArgs) Handles btn_Next.Click
        'Next Song - falls vorhanden
        If UserHasSeeked = False Then       'wenn nicht ganz schnell der Play Button geklickt wurde
            If btn_Next.Tag <> "" Then
                Dim t() As String = Split(btn_Next.Tag, "|")
                tmr_PlayStart.Enabled = False
                Try
                    Grid1.Select(Val(t(1)), Grid1.Cols.Count - 1, Val(t(1)), 0, True)
                    Grid1.Row = Val(t(1))
                    tmr_PlayStart.Enabled = True
                Catch ex As Exception
                End Try
            End If
        End If
        UserHasSeeked = False
    End Sub

    Private Sub Slider_Volume_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles Slider_Volume.ValueChanged
        'Wiedergabe Lautstärke-Regelung  ( Audio DJ Studio )
        'Lautstärke aus Combo_Volume setzen
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)
        ' Both players get the slider value, so a later start keeps the current level.
        CUsettings.iTunes.PlayerVolume = NewValue
    End Sub

    Private Sub Slider_Pos_ValueAfterMouseUp(ByVal NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        PreventUpdatePlaycount = True
        ' NewValue is a percentage of player 0's duration. For example, 25 on a duration of 200000
        ' seeks to 50000. Player 1 is also positioned from player 0's duration.
        AudioDjStudio1.SeekSound(0, (NewValue / 100) * AudioDjStudio1.GetSoundDuration(0))
        AudioDjStudio1.SeekSound(1, (NewValue / 100) * AudioDjStudio1.GetSoundDuration(0))
    End Sub

    Private Sub ClearGrid(ByVal RowsCount As Integer)
        btn_LyricEditieren.Checked = False
        lbl_OrdnerInfo.Text = ""
        With Grid1
            .Visible = True
            .Cols.Count = 22
            .Cols.Fixed = 0
            .Cols.MinSize = 18 'SpaltenBreite
            .Cols.MaxSize = 800
            .Rows.Fixed = 1
            ' The single fixed row is the header, so 10 data rows give 11 rows in all.
            .Rows.Count = RowsCount + 1  'ZeilenFixed Oberste Kopfzeile und Anzahl Zeilen
            ' Clear runs after the counts are set, and the names and header texts below are then
            ' written afresh.
            .Clear()   'erst mal alles löschen

            ' Names and header texts address columns 0 to 21 by position and must stay aligned
            ' with the column count of 22.
            .Cols(0).Name = "WIF"
            .Cols(1).Name = "WINICON"
            .Cols(2).Name = "WERTUNG"
            .Cols(3).Name = "ALBUM"
            .Cols(4).Name = "INTERPRET"
            .Cols(5).Name = "TITEL"
            .Cols(6).Name = "DAUER"
            .Cols(7).Name = "TRACK"
            .Cols(8).Name = "GENRE"
            .Cols(9).Name = "JAHR"
            .Cols(10).Name = "LYRIC"
            .Cols(11).Name = "BITRATE"
            .Cols(12).Name = "BPM"
            .Cols(13).Name = "TYP"
            .Cols(14).Name = "GROESSE"
            .Cols(15).Name = "ANZGEHOERT"
            .Cols(16).Name = "ZULGEHOERT"
            .Cols(17).Name = "HINZUAM"
            .Cols(18).Name = "KOMMENTAR"
            .Cols(19).Name = "KOMPONIST"
            .Cols(20).Name = "DIRIGENT"
            .Cols(21).Name = "ORCHESTER"

            ' Columns 0 and 1 get blank headers. Every other header takes its text from LangTxt.
            .SetData(0, 0, "")
            .SetData(0, 1, "")
            .SetData(0, 2, LangTxt(1420))            'Rating
            .SetData(0, 3, LangTxt(1418))            'Album
            .SetData(0, 4, LangTxt(1417))            'Artists  'Interpret
            .SetData(0, 5, LangTxt(1501))            'Titel/Song
            .SetData(0, 6, LangTxt(1502))            'Time
            .SetData(0, 7, LangTxt(1575))            'Track
            .SetData(0, 8, LangTxt(1423))            'Genre
            .SetData(0, 9, LangTxt(1559))            'Years
            .SetData(0, 10, LangTxt(1503))           'Lyric
            .SetData(0, 11, LangTxt(1910))           'Bitrate
            .SetData(0, 12, LangTxt(1911))           'BPM
            .SetData(0, 13, LangTxt(1912))           'Type
            .SetData(0, 14, LangTxt(1913))           'Size
            .SetData(0, 15, LangTxt(1914))           'Played
            .SetData(0, 16, LangTxt(1915))           'Last played
            .SetData(0, 17, LangTxt(1916))           'Add date
            .SetData(0, 18, LangTxt(1797))           'Comment
            .SetData(0, 19, LangTxt(1336))           'Composer
            .SetData(0, 20, LangTxt(1335))           'Conductor
            .SetData(0, 21, LangTxt(1334))           'Orchestra
        End With
        lbl_Info1.Text = ""
        lbl_Info2.Text = ""
        ' All four copy buttons are disabled after each clear.
        btn_Kopieren_CD.Enabled = False
        btn_Kopieren_Export.Enabled = False
        btn_Kopieren_Geraet.Enabled = False
        btn_Kopieren_WMP.Enabled = False
    End Sub

End Class
