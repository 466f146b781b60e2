' Keeps the lyric views of the CD form in step with playback and stores each track's lyric-scroll
' settings. Two timers poll player 0 of AudioDjStudio1: each one makes player 1 follow player 0's
' volume, speaker and position, or mutes it, and then calls setzeLyricScoll. setzeLyricScoll turns
' the elapsed time after a scroll start into a vertical scroll value for one of two lyric panels.
' The start-scroll spinner, the checkbox and the "start now" button share LyricStartScroll and
' LyricScrollen, write them as "start|flag" into the grid and the database, and rescroll at once.
' The popup handler enables menu items from the grid contents and the selection, and
' btn_LyricNeuLaden_Click fetches lyrics for the current row.
Imports AudioDjStudio

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    Private Sub txt_Info1_Lyric_TextChanged(sender As Object, e As EventArgs) Handles txt_Info1_Lyric.TextChanged
        Dim lLines As Integer = txt_Info1_Lyric.Lines.Length()

        ' set height according to number of lines.
        txt_Info1_Lyric.Height = (lLines + 1) * 15

        ' Text is copied back to the grids only for user edits, not while a selection, CD or track
        ' is being loaded or lyric editing is active, so filling the box during a load never
        ' writes into the grid.
        If LoadComplete And Not isKateLaden And Not isCDLaden And Not isTrackLaden And Not isInLyricEdit Then

            Dim T6 As Integer = getTitelColNoFromName("TITEL_6")

            If Grid_FullTitleList.GetData(Grid_FullTitleList.Row, T6) <> txt_Info1_Lyric.Text Then
                ' The same row index is written in both grids: the visible TITEL_6 cell and user
                ' data column 2 of Grid_Allg_Titel.
                Grid_FullTitleList.SetData(Grid_FullTitleList.Row, T6, txt_Info1_Lyric.Text)
                Grid_Allg_Titel.SetUserData(Grid_FullTitleList.Row, 2, txt_Info1_Lyric.Text)

                Grid_FullTitleList.Row = Grid_FullTitleList.Row ' Grid aktualisieren
            End If

        End If

    End Sub

    Private Sub tmr_WatchPlayInfo1_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_WatchPlayInfo1.Tick
        ' Runs on every tick with a known duration, before the loading guards. It gives the
        ' position as a percentage of the duration: 30000 of 120000 ms gives a slider value of 25.
        If AudioDjStudio1.GetSoundDuration(0) > 0 Then Slider_Pos.Value = CSng((AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0)) * 100)

        ' Soll der Tick überhaupt noch abgefragt werden ?
        If LoadComplete And Not isKateLaden And Not isCDLaden And Not isTrackLaden Then
            ' Everything below needs player 0 to be actively playing; when paused or stopped, the
            ' controls, the lyric scroll and the time label stay as they were.
            If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Then ' nur anpassen wenn vorige Datei noch läuft

                Dim dCurrPos As Integer = AudioDjStudio1.GetCurrentPos(0)
                Dim dEndPos As Integer = AudioDjStudio1.GetSoundDuration(0)

                If Not btn_Info1_Stopp.Enabled Then btn_Info1_Stopp.Enabled = True
                If Not btn_Info1_Pause.Visible Then btn_Info1_Pause.Visible = True
                If Not Slider_Pos.Enabled Then Slider_Pos.Enabled = True

                ' With more than three speakers and the rear output enabled, player 1 is a mirror
                ' of player 0: same volume, configured second speaker, and a position kept within
                ' 60 ms.
                If nSpeakers > 3 And Not CUsettings.DisableREARspeaker Then
                    If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then
                        AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                    End If
                    If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        Console.WriteLine("Speakerconfig geändert")
                    End If

                    ' Player 0's position is the reference; PreventUpdatePlaycount is set before
                    ' player 1 is moved to it.
                    If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                        PreventUpdatePlaycount = True
                        AudioDjStudio1.SeekSound(1, AudioDjStudio1.GetCurrentPos(0))
                    End If
                Else
                    ' Player 2 mit Volume 0 innerhalb eines 2 Kanal Systems ?
                    ' ist vermutlich der Artefakt eines 4 Kanaligen Systems.
                    ' Sound geht zu 100% in Rear, der Tuner ist jetzt aber nur ein 2 Kanal System
                    ' wird also vom Sound in Speaker 1 , den Rear channels ( Speaker 2 ) komplett übertönt. 
                    If nSpeakers > 3 And AudioDjStudio1.GetPlayerStatus(1) <> enumPlayerStatus.SOUND_NONE Then
                        ' This branch also runs with three or fewer speakers, but then the inner
                        ' check fails and player 1 is left alone; it is muted only when rear
                        ' output is disabled on a multi-speaker system and player 1 has a sound.
                        AudioDjStudio1.SetPlayerVolume(1, 0)
                    End If
                End If '  SoundeinstellungenKorrekt

                setzeLyricScoll(dCurrPos)

                ' Builds markup for the label: a fixed-width, right-aligned "elapsed / total"
                ' block, a spacer, and then the text kept in the label's Tag.
                lbl_Info1_PlayTitle.Text = ("" & "<span width='80'>" & _
                                           "<div align='right'>" & _
                                           "<b>" & MilliSekunden_zu_MinutenSekundenString(dCurrPos) & "</b>" & _
                                           " / " & _
                                           MilliSekunden_zu_MinutenSekundenString(dEndPos) & _
                                           "</div>" & _
                                           "</span>" & _
                                           "<span width='20'>" & _
                                           "</span>") + _
                                           lbl_Info1_PlayTitle.Tag


            End If  '  If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING
        End If ' If LoadComplete And Not isKateLaden And Not isCDLaden Then

        ' Runs on every tick, even when the guards above skip the rest, so the main window's stop
        ' button stays visible while this timer runs.
        If frmMain.btn_Stopp_CDs.Visible = False Then frmMain.btn_Stopp_CDs.Visible = True
    End Sub

    ''' <summary>
    ''' Works like the Info1 timer but without the loading guards or the slider. It shows the
    ''' general player panel and scrolls the general lyric panel through setzeLyricScoll's second
    ''' branch.
    ''' </summary>
    Private Sub tmr_WatchPlayAllg_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_WatchPlayAllg.Tick
        Dim RowDaten() As String = Split(txt_Allg_Lyric.Tag, "|")


        If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Then ' nur anpassen wenn vorige Datei noch läuft

            If Not Panel_Allg_Player.Visible Then Panel_Allg_Player.Visible = True

            If nSpeakers > 3 And Not CUsettings.DisableREARspeaker Then
                If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then
                    AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                End If
                If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Console.WriteLine("Speakerconfig geändert")
                End If

                If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                    PreventUpdatePlaycount = True
                    AudioDjStudio1.SeekSound(1, AudioDjStudio1.GetCurrentPos(0))
                End If
            Else
                ' Player 2 mit Volume 0 innerhalb eines 2 Kanal Systems ?
                ' ist vermutlich der Artefakt eines 4 Kanaligen Systems.
                ' Sound geht zu 100% in Rear, der Tuner ist jetzt aber nur ein 2 Kanal System
                ' wird also vom Sound in Speaker 1 , den Rear channels ( Speaker 2 ) komplett übertönt. 
                If nSpeakers > 3 And AudioDjStudio1.GetPlayerStatus(1) <> enumPlayerStatus.SOUND_NONE Then
                    AudioDjStudio1.SetPlayerVolume(1, 0)
                End If
            End If '  SoundeinstellungenKorrekt

            ' Passing True makes setzeLyricScoll read the start and flag from the playing row's
            ' stored data instead of the Info1 controls.
            setzeLyricScoll(AudioDjStudio1.GetCurrentPos(0), True)
        End If
        If frmMain.btn_Stopp_CDs.Visible = False Then frmMain.btn_Stopp_CDs.Visible = True

    End Sub

    Private Sub num_Info1_StartScroll_ValueChanged(sender As Object, e As EventArgs) Handles num_Info1_StartScroll.ValueChanged
        ' The spinner holds seconds and LyricStartScroll holds milliseconds: 12.5 becomes 12500.
        LyricStartScroll = num_Info1_StartScroll.Value * 1000

        If LoadComplete And Not isKateLaden And Not isCDLaden And Not isTrackLaden Then
            ' LyricScrollen is recomputed from the checkbox so the stored pair always matches what
            ' is on screen.
            If chk_ScrollThisLyric.Checked Then LyricScrollen = 1 Else LyricScrollen = 0

            ' Stores the pair as "start|flag", e.g. 12500 with scrolling on gives "12500|1"; the
            ' general-tab branch of setzeLyricScoll reads this same layout.
            Grid_FullTitleList.SetUserData(Info1_PlayingRow, getTitelColNoFromName("TITEL_6"), Format(LyricStartScroll, "###########0") & "|" & Format(LyricScrollen, "0"))

            ' The database row is identified by the TITEL_1 user data of the playing row.
            GB_Helper.DB.Update_Lyric_Scrollwerte(Grid_FullTitleList.GetUserData(Info1_PlayingRow, getTitelColNoFromName("TITEL_1")), LyricStartScroll, chk_ScrollThisLyric.Checked)

            ' Rescrolls at once so a changed start takes effect during playback, not just on the
            ' next timer tick.
            If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Then
                setzeLyricScoll(AudioDjStudio1.GetCurrentPos(0))
            End If

        End If

    End Sub

    Private Sub chk_ScrollThisLyric_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_ScrollThisLyric.CheckedChanged

        If chk_ScrollThisLyric.Checked Then LyricScrollen = 1 Else LyricScrollen = 0

        If LoadComplete And Not isKateLaden And Not isCDLaden And Not isTrackLaden Then
            Grid_FullTitleList.SetUserData(Info1_PlayingRow, getTitelColNoFromName("TITEL_6"), Format(LyricStartScroll, "###########0") & "|" & Format(LyricScrollen, "0"))
            GB_Helper.DB.Update_Lyric_Scrollwerte(Grid_FullTitleList.GetUserData(Info1_PlayingRow, getTitelColNoFromName("TITEL_1")), LyricStartScroll, chk_ScrollThisLyric.Checked)
            If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.SOUND_PLAYING Then
                setzeLyricScoll(AudioDjStudio1.GetCurrentPos(0))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes the current playback position as the scroll start.
    ''' </summary>
    Private Sub btn_Info1_JetztScrollStarten_Click(sender As System.Object, e As System.EventArgs) Handles btn_Info1_JetztScrollStarten.Click
        LyricStartScroll = AudioDjStudio1.GetCurrentPos(0)
        If Not chk_ScrollThisLyric.Checked Then
            ' Setting Checked and the spinner value fires their change handlers, which store and
            ' persist the new pair. LyricStartScroll is assigned first so both handlers see the
            ' new start.
            chk_ScrollThisLyric.Checked = True
        End If
        ' Converts back to seconds for the spinner; its ValueChanged handler multiplies by 1000
        ' again.
        num_Info1_StartScroll.Value = LyricStartScroll / 1000
    End Sub


    ''' <summary>
    ''' Maps elapsed time to scroll: before the start the panel stays at the top; after it, the
    ''' fraction (currPos - start) / TITEL_5 value is scaled to VerticalScroll.Maximum.
    ''' </summary>
    Private Sub setzeLyricScoll(ByVal currPos As Integer, Optional ByVal TabAllgemein As Boolean = False)

        If Not TabAllgemein Then

            If CUsettings.LyricsNieScrollen Then Exit Sub

            ' The Info1 path takes its flag from the checkbox and its start from LyricStartScroll,
            ' both kept current by the handlers above.
            If Not chk_ScrollThisLyric.Checked Then Exit Sub

            If currPos <= LyricStartScroll Then
                Try
                    Panel_Info1_Lyric.VerticalScroll.Value = 0
                Catch ex As Exception
                End Try
            Else
                Dim ScrollZahl As Integer
                Try
                    ' Example: currPos 72000, start 12000, TITEL_5 value 240000, Maximum 800 gives
                    ' (60000 / 240000) * 800 = 200. A zero or non-numeric TITEL_5 makes CInt
                    ' overflow; the empty Catch then leaves the scroll position unchanged.
                    ScrollZahl = CInt(((currPos - LyricStartScroll) / Val(Grid_FullTitleList.GetUserData(Info1_PlayingRow, getTitelColNoFromName("TITEL_5")))) * (Panel_Info1_Lyric.VerticalScroll.Maximum - 0))
                    ' A value above Maximum, once playback passes start plus the TITEL_5 value,
                    ' throws and is also absorbed, so the panel stays at its last position.
                    Panel_Info1_Lyric.VerticalScroll.Value = ScrollZahl
                Catch ex As Exception
                End Try
            End If

        Else

            ' The general tab reads its own "start|flag" text from column 1 of Grid_Allg_Titel,
            ' one row above Allg_PlayingRow.
            Dim rowDaten() As String = Split(Grid_Allg_Titel.GetUserData(Allg_PlayingRow - 1, 1), "|")
            ' Guarantees that index 1 exists, so reading the flag does not fail when the stored
            ' text has no separator; extra parts are dropped.
            ReDim Preserve rowDaten(1)

            If CUsettings.LyricsNieScrollen Then Exit Sub

            ' A flag of 0 means this track is not scrolled, and the panel is left where it is.
            If Val(rowDaten(1)) = 0 Then Exit Sub

            If currPos <= Val(rowDaten(0)) Then
                Try
                    Panel_Allg_Lyric.VerticalScroll.Value = 0
                Catch ex As Exception
                End Try
            Else
                Dim ScrollZahl As Integer
                Try
                    ' Same formula as the Info1 branch, with the stored start in place of
                    ' LyricStartScroll and the TITEL_5 value taken from Grid_FullTitleList at
                    ' Allg_PlayingRow.
                    ScrollZahl = CInt(((currPos - Val(rowDaten(0))) / Val(Grid_FullTitleList.GetUserData(Allg_PlayingRow, getTitelColNoFromName("TITEL_5")))) * (Panel_Allg_Lyric.VerticalScroll.Maximum - 0))
                    Panel_Allg_Lyric.VerticalScroll.Value = ScrollZahl
                Catch ex As Exception
                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Widens the edit panel to 170 pixels and shows the second edit panel when checked; otherwise
    ''' it shrinks the panel to 44 pixels and hides the second one.
    ''' </summary>
    Private Sub btn_LyricEditieren_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btn_LyricEditieren.CheckedChanged
        If btn_LyricEditieren.Checked Then
            Panel_LyricEdit.Width = 170
            Panel_LyricEdit2.Visible = True
        Else
            Panel_LyricEdit.Width = 44
            Panel_LyricEdit2.Visible = False
        End If
        ' The setting is saved only after loading, so restoring the button state at startup does
        ' not write it back.
        If LoadComplete Then CUsettings.CDs.LyricSpeedEdit = btn_LyricEditieren.Checked
    End Sub

    Private Sub Grid_FullTitleList_MouseUp(sender As Object, e As MouseEventArgs) Handles Grid_FullTitleList.MouseUp
        ' TTLMouseButton holds the button currently pressed on the grid and is cleared on release.
        TTLMouseButton = MouseButtons.None
    End Sub

    Private Sub Grid_FullTitleList_MouseDown(sender As Object, e As MouseEventArgs) Handles Grid_FullTitleList.MouseDown
        TTLMouseButton = e.Button
    End Sub

    ''' <summary>
    ''' Each time the context menu opens, its items are recomputed from the grid contents and the
    ''' selection count instead of being kept between openings.
    ''' </summary>
    Private Sub mnu_Titelliste_PopupOpen(sender As Object, e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles mnu_Titelliste.PopupOpen
        btn_AlleFehlendenLyricsLaden.Enabled = False
        btn_CDarchivieren3.Enabled = False
        btn_MusikdateienLoeschen.Enabled = False

        ' The loops start at row 1, skipping row 0. A row counts as empty when its text, with line
        ' breaks removed and trimmed, is blank.
        For q As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
            If Trim(Replace(Grid_FullTitleList.GetData(q, getTitelColNoFromName("TITEL_6")), vbCrLf, "")) = "" Then
                ' Loading missing lyrics is offered only when some row has no lyric text and an
                ' internet connection is reported.
                btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
                Exit For
            End If
        Next


        For q As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
            ' Archiving is enabled if any row lacks TITEL_1 user data; deleting music files is
            ' enabled if any row has it.
            If Trim(Replace(Grid_FullTitleList.GetUserData(q, getTitelColNoFromName("TITEL_1")), vbCrLf, "")) = "" Then
                btn_CDarchivieren3.Enabled = True
                Exit For
            End If
        Next

        For q As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
            If Trim(Replace(Grid_FullTitleList.GetUserData(q, getTitelColNoFromName("TITEL_1")), vbCrLf, "")) <> "" Then
                btn_MusikdateienLoeschen.Enabled = True
                Exit For
            End If
        Next


        ' All twelve TTW items are unchecked first, so at most one ends up checked, and only for a
        ' single selection.
        mnu_TTW_0a.Checked = False
        mnu_TTW_1a.Checked = False
        mnu_TTW_2a.Checked = False
        mnu_TTW_3a.Checked = False
        mnu_TTW_4a.Checked = False
        mnu_TTW_5a.Checked = False
        mnu_TTW_6a.Checked = False
        mnu_TTW_7a.Checked = False
        mnu_TTW_8a.Checked = False
        mnu_TTW_9a.Checked = False
        mnu_TTW_10a.Checked = False
        mnu_TTW_11a.Checked = False


        Select Case Grid_FullTitleList.Rows.Selected.Count
            Case 0
                btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1532) ' mehrere ausgewählt

                btn_LyricNeuLaden.Enabled = False

                mnu_TTW_0a.Enabled = False
                mnu_TTW_1a.Enabled = False
                mnu_TTW_2a.Enabled = False
                mnu_TTW_3a.Enabled = False
                mnu_TTW_4a.Enabled = False
                mnu_TTW_5a.Enabled = False
                mnu_TTW_6a.Enabled = False
                mnu_TTW_7a.Enabled = False
                mnu_TTW_8a.Enabled = False
                mnu_TTW_9a.Enabled = False
                mnu_TTW_10a.Enabled = False
                mnu_TTW_11a.Enabled = False

            Case 1
                ' Exactly one row is selected, so the current row is used for the title and artist
                ' shown on the reload button.
                Dim Titel As String = Grid_FullTitleList.GetData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_3"))
                Dim Kuenstler As String = Grid_FullTitleList.GetData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_4"))
                btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1533) & "<br/><b>" & Titel & ", " & Kuenstler & "</b>"
                ' The Tag stores title, artist and row number separated by the broken-bar
                ' character "¦".
                btn_LyricNeuLaden.Tag = Titel + "¦" + Kuenstler + "¦" + Format(Grid_FullTitleList.Row, "##0")
                btn_LyricNeuLaden.Enabled = isConnected_To_Internet

                mnu_TTW_0a.Enabled = True
                mnu_TTW_1a.Enabled = True
                mnu_TTW_2a.Enabled = True
                mnu_TTW_3a.Enabled = True
                mnu_TTW_4a.Enabled = True
                mnu_TTW_5a.Enabled = True
                mnu_TTW_6a.Enabled = True
                mnu_TTW_7a.Enabled = True
                mnu_TTW_8a.Enabled = True
                mnu_TTW_9a.Enabled = True
                mnu_TTW_10a.Enabled = True
                mnu_TTW_11a.Enabled = True

                ' The TITEL_2 value 1 to 11 checks the matching item; any other value, including 0
                ' or non-numeric text, checks item 0.
                Select Case Val(Grid_FullTitleList.GetUserData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_2")))
                    Case 1
                        mnu_TTW_1a.Checked = True
                    Case 2
                        mnu_TTW_2a.Checked = True
                    Case 3
                        mnu_TTW_3a.Checked = True
                    Case 4
                        mnu_TTW_4a.Checked = True
                    Case 5
                        mnu_TTW_5a.Checked = True
                    Case 6
                        mnu_TTW_6a.Checked = True
                    Case 7
                        mnu_TTW_7a.Checked = True
                    Case 8
                        mnu_TTW_8a.Checked = True
                    Case 9
                        mnu_TTW_9a.Checked = True
                    Case 10
                        mnu_TTW_10a.Checked = True
                    Case 11
                        mnu_TTW_11a.Checked = True
                    Case Else
                        mnu_TTW_0a.Checked = True
                End Select


            ' With several rows selected the items stay enabled but none is checked, and the
            ' button shows the multiple-selection text.
            Case Else ' > 1
                btn_LyricNeuLaden.Text = GB_Helper.LangTxt(1532) ' mehrere ausgewählt

                btn_LyricNeuLaden.Enabled = isConnected_To_Internet

                mnu_TTW_0a.Enabled = True
                mnu_TTW_1a.Enabled = True
                mnu_TTW_2a.Enabled = True
                mnu_TTW_3a.Enabled = True
                mnu_TTW_4a.Enabled = True
                mnu_TTW_5a.Enabled = True
                mnu_TTW_6a.Enabled = True
                mnu_TTW_7a.Enabled = True
                mnu_TTW_8a.Enabled = True
                mnu_TTW_9a.Enabled = True
                mnu_TTW_10a.Enabled = True
                mnu_TTW_11a.Enabled = True
        End Select

    End Sub

    Private Sub btn_LyricNeuLaden_Click(sender As System.Object, e As System.EventArgs) Handles btn_LyricNeuLaden.Click
        ' DoEvents lets the wait cursor appear before the blocking lyric lookup.
        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        ' Looks up lyrics from the current row's TITEL_3 and TITEL_4 cells and turns each "<br/>"
        ' into a line break for the grid cell.
        Dim LyricText As String = Replace(WP.getLyrics(Grid_FullTitleList.GetData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_3")), Grid_FullTitleList.GetData(Grid_FullTitleList.Row, getTitelColNoFromName("TITEL_4"))), "<br/>", vbCrLf)

        ' An empty result leaves the row untouched; the cursor is restored before the message is
        ' shown.
        If LyricText = "" Then
            Me.Cursor = Cursors.Default
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1534), GB_Helper.LangTxt(1535), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False) ' "Kein Text gefunden"
            Exit Sub
        End If


        Dim T6 As Integer = getTitelColNoFromName("TITEL_6")
        Grid_FullTitleList.SetData(Grid_FullTitleList.Row, T6, LyricText, True)
        ' ignoreThisClick is raised only around StartEditing, so grid handlers can ignore the edit
        ' started from code.
        ignoreThisClick = True
        Grid_FullTitleList.StartEditing(Grid_FullTitleList.Row, T6) 'Notwendig um den neuen Lyrictext als Datenbankänderung aufzunehmen
        ignoreThisClick = False
        ' Resizes the lyric column to fit the new, possibly multi-line text.
        Grid_FullTitleList.AutoSizeCol(T6)


        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1536), GB_Helper.LangTxt(1536), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", True, "SingleLyricSuccess", 30, False) ' "Lyrics erfolgreich geladen und übernommen"

        Me.Cursor = Cursors.Default

    End Sub

End Class
