' Handles playback of the CD title lists through AudioDjStudio1, which drives player 0 and, when
' more than three speakers are present and the rear speaker is not disabled, a copy of the same
' file on player 1. Two modes share the same players, and isPlayingAllgemein decides which one the
' player events serve. In the Allg mode, a click in Grid_Allg_Titel stores a one-based row in
' Allg_PlayingRow and enables tmr_StartPlayAllgemein, whose tick stops whatever is playing and
' loads the new file; SoundDone then advances to the next row with an existing file. In the other
' mode, the events update the Info1 controls and the row selection in Grid_FullTitleList. The file
' also stores the column order of Grid_FullTitleList and limits which of its cells may be edited.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "Allgemein - Funktionen"
#End Region

#Region "Allgemein"
    ' Liefert die Spaltennummer zum angegebenen Spaltennamen, -1 wenn nicht vorhanden.
    Function getTitelColNoFromName(ByVal ColName As String) As Integer
        ' Stays -1 when no column matches; the loop stops at the first hit, so if names repeat the
        ' lowest index wins.
        getTitelColNoFromName = -1

        Dim i As Integer
        With Grid_FullTitleList
            For i = 0 To .Cols.Count - 1
                If .Cols(i).Name = ColName Then
                    getTitelColNoFromName = i
                    Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Converts milliseconds to an "m:ss" string, e.g. 125400 ms gives 125 s, Int(125/60) = 2
    ''' minutes and 5 seconds left over, formatted "2:05".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String

        MilliSekunden_zu_MinutenSekundenString = ""

        Dim ForDerNaechstenMinuteFehlendeSekunden As Integer
        Dim Minuten As Integer
        ' Assigning the Double to an Integer rounds rather than truncates (banker's rounding under
        ' Option Strict Off), so 1500 ms becomes 2 s.
        ForDerNaechstenMinuteFehlendeSekunden = MS / 1000


        Minuten = Int(ForDerNaechstenMinuteFehlendeSekunden / 60)
        ForDerNaechstenMinuteFehlendeSekunden = ForDerNaechstenMinuteFehlendeSekunden - (Minuten * 60)
        While ForDerNaechstenMinuteFehlendeSekunden >= 60
            Minuten = Minuten + 1
            ForDerNaechstenMinuteFehlendeSekunden = ForDerNaechstenMinuteFehlendeSekunden - 60
        End While

        If ForDerNaechstenMinuteFehlendeSekunden < 0 Then ForDerNaechstenMinuteFehlendeSekunden = 0

        ' The minute pattern prints at least one digit without leading zeros, while the seconds
        ' always take two digits.
        MilliSekunden_zu_MinutenSekundenString = Format(Minuten, "###########0") _
            & ":" & Format(ForDerNaechstenMinuteFehlendeSekunden, "00")

    End Function

    ''' <summary>
    ''' Forces a full repaint of the title grid after each scroll, bracketed by
    ''' BeginUpdate/EndUpdate so it is drawn once.
    ''' </summary>
    Private Sub Grid_Allg_Titel_AfterScroll(sender As System.Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles Grid_Allg_Titel.AfterScroll
        With Grid_Allg_Titel
            .BeginUpdate()
            .Refresh()
            .EndUpdate()
        End With
    End Sub

    Private Sub Grid_Allg_Titel_Click(sender As Object, e As System.EventArgs) Handles Grid_Allg_Titel.Click
        Dim ZeileNummer As Integer
        Dim SpalteNummer As Integer

        ' Only clicks in column 0 start playback, so SpalteNummer is always 0 from here on; column
        ' 0's user data holds the audio file path.
        If Grid_Allg_Titel.MouseCol <> 0 Then Exit Sub
        ZeileNummer = Grid_Allg_Titel.MouseRow
        SpalteNummer = Grid_Allg_Titel.MouseCol

        If ZeileNummer < 0 Or ZeileNummer > Grid_Allg_Titel.Rows.Count - 1 Then Exit Sub

        Dim AudioFileName As String = CStr(Grid_Allg_Titel.GetUserData(ZeileNummer, SpalteNummer))

        If AudioFileName = "" Then Exit Sub
        If System.IO.File.Exists(AudioFileName) = False Then Exit Sub

        ' Stored one-based, so 0 means no row; the tick and SoundDone subtract or add one
        ' accordingly.
        Allg_PlayingRow = ZeileNummer + 1

        ' Playback itself starts in tmr_StartPlayAllgemein_Tick, which reads the row back from
        ' Allg_PlayingRow.
        tmr_StartPlayAllgemein.Enabled = True
        Exit Sub

    End Sub

    Private Sub tmr_StartPlayAllgemein_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_StartPlayAllgemein.Tick
        ' Disabled first, so one enabling of the timer starts exactly one track.
        tmr_StartPlayAllgemein.Enabled = False

        If Not (Allg_PlayingRow > 0 And Allg_PlayingRow <= Grid_Allg_Titel.Rows.Count) Then Exit Sub

        Dim AudioFileName As String
        AudioFileName = Grid_Allg_Titel.GetUserData(Allg_PlayingRow - 1, 0)


        With AudioDjStudio1
            ' When player 0 is active, both players are stopped, the UI thread sleeps
            ' FadeOutTimeLength milliseconds, and then both are closed. Each call has its own Try,
            ' so a failure on one player does not skip the remaining steps.
            If .GetPlayerStatus(0) Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

                Try
                    .CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                End Try

            End If
            ' Both players start at the slider volume; SoundPlaying later resets player 0 to
            ' CUsettings.CDs.PlayerVolume.
            AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
            AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)
            ' Set before loading, so the SoundPlaying, SoundDone and SoundClosed events raised for
            ' this track take their Allg branches.
            isPlayingAllgemein = True
            tmr_WatchPlayAllg.Interval = 10

            Dim files(0) As String
            files(0) = AudioFileName

            If files(0) <> "" Then
                If System.IO.File.Exists(files(0)) Then

                    Try
                        ' A load error on player 0 shows a message with the file name, but the
                        ' code still goes on to call PlaySound.
                        If .LoadSound(0, files(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & files(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                    Catch ex As Exception
                    End Try
                    ' Player 1 only mirrors the file when there are more than three speakers and
                    ' the rear speaker is not disabled; otherwise only player 0 plays.
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .LoadSound(1, files(0))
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
                        ' Player 1 is routed to output device 0 and the configured second speaker
                        ' after it has been started.
                        AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    End If

                End If
            End If

            ' Reads Grid_FullTitleList at index Allg_PlayingRow, i.e. one row below the clicked
            ' Grid_Allg_Titel row, so both grids must list the same titles with that offset. The
            ' label uses <b> markup to show TITEL_4 in bold after TITEL_3. This runs even when the
            ' file was missing and nothing was loaded.
            lbl_Allg_PlayingTitle.Text = Grid_FullTitleList.GetData(Allg_PlayingRow, getTitelColNoFromName("TITEL_3")) _
                + " - <b>" _
                + Grid_FullTitleList.GetData(Allg_PlayingRow, getTitelColNoFromName("TITEL_4")) + "</b>"

            txt_Allg_Lyric.Text = Grid_FullTitleList.GetData(Allg_PlayingRow, getTitelColNoFromName("TITEL_6"))
            ' The lyric box is hidden when the text holds only spaces and line breaks.
            txt_Allg_Lyric.Visible = (Trim(Replace(txt_Allg_Lyric.Text, vbNewLine, "")) <> "")
        End With

    End Sub

#Region "Play Control"
    ''' <summary>
    ''' Uses the same stop, wait and close sequence as the tick, and does nothing unless player 0 is
    ''' active. Closing raises SoundClosed, which hides the Allg panel.
    ''' </summary>
    Public Sub btn_Allg_Stopp_Click(sender As System.Object, e As System.EventArgs) Handles btn_Allg_Stopp.Click
        With AudioDjStudio1
            If .GetPlayerStatus(0) Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try

                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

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
    ''' Saves the detected BPM for the file loaded in the reporting player; a BPM of 0 is stored as
    ''' -1. Events before LoadComplete are ignored.
    ''' </summary>
    Private Sub AudioDjStudio1_BPMAvailable(ByVal sender As System.Object, _
        ByVal e As AudioDjStudio.BPMAvailableEventArgs) _
        Handles AudioDjStudio1.BPMAvailable
        If LoadComplete = False Then Exit Sub

        If e.fBPM = 0 Then
            DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
        Else
            DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)

        End If

    End Sub

    ''' <summary>
    ''' Resets the controls of whichever mode was active, then runs WP's pending tag operations and
    ''' hides the stop button on frmMain.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundClosed(ByVal sender As System.Object, _
        ByVal e As AudioDjStudio.PlayerEventArgs) _
        Handles AudioDjStudio1.SoundClosed

        If LoadComplete = False Then Exit Sub

        If isPlayingAllgemein = True Then
            Panel_Allg_Player.Visible = False
            tmr_WatchPlayAllg.Enabled = False
        End If
        If isPlayingAllgemein = False Then
            tmr_WatchPlayInfo1.Enabled = False
            btn_Info1_Stopp.Enabled = False
            btn_Info1_Play.Visible = True
            btn_Info1_Pause.Visible = False
            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False
            btn_Info1_JetztScrollStarten.Enabled = False

            ' Restores the title saved in the Tag by SoundPlaying, which had stored the plain
            ' title there.
            lbl_Info1_PlayTitle.Text = CStr(lbl_Info1_PlayTitle.Tag)
        End If

        WP.Exec_Pending_Tag_Operations()
        frmMain.btn_Stopp_CDs.Visible = False
    End Sub

    ''' <summary>
    ''' On track end, the Allg mode closes both players and queues the next playable row, while the
    ''' Info1 mode resets its controls and looks for the next file in Grid_FullTitleList.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundDone(ByVal sender As System.Object, _
        ByVal e As AudioDjStudio.PlayerEventArgs) _
        Handles AudioDjStudio1.SoundDone
        If LoadComplete = False Then Exit Sub

        frmMain.btn_Stopp_CDs.Visible = False

        If isPlayingAllgemein = True Then
            Panel_Allg_Player.Visible = False
            tmr_WatchPlayAllg.Enabled = False
            With AudioDjStudio1
                If .GetPlayerStatus(0) Then
                    Try
                        .StopSound(0)
                    Catch ex As Exception
                    End Try
                    Try
                        .StopSound(1)
                    Catch ex As Exception
                    End Try

                    Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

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


            Dim i As Integer

            Dim HelpFileName As String
            ' Because Allg_PlayingRow is row+1, the search begins at the row after the finished
            ' one: finishing row 3 leaves Allg_PlayingRow at 4, so rows 4, 5 and onward are
            ' checked. Rows with an empty or missing file are skipped; if none remain, nothing
            ' restarts.
            For i = Allg_PlayingRow To Grid_Allg_Titel.Rows.Count - 1
                HelpFileName = Grid_Allg_Titel.GetUserData(i, 0)
                If (HelpFileName <> "") Then
                    If System.IO.File.Exists(HelpFileName) Then

                        Allg_PlayingRow = i + 1
                        tmr_StartPlayAllgemein.Enabled = True
                        Exit For
                    End If
                End If
            Next i

        End If

        If isPlayingAllgemein = False Then
            tmr_WatchPlayInfo1.Enabled = False
            btn_Info1_Stopp.Enabled = False
            btn_Info1_Play.Visible = True
            btn_Info1_Pause.Visible = False
            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False
            btn_Info1_JetztScrollStarten.Enabled = False

            ' The upper bound excludes the last row, since it has no successor; Info1_PlayingRow
            ' of 0 means no Info1 row is tracked.
            If Info1_PlayingRow > 0 And Info1_PlayingRow < Grid_FullTitleList.Rows.Count - 1 Then
                'Suchen der nächsten vorhandenen Datei
                Dim HelpCOL As Integer
                HelpCOL = getTitelColNoFromName("TITEL_1")
                Dim i As Integer
                For i = Info1_PlayingRow + 1 To Grid_FullTitleList.Rows.Count - 1

                    ' The players are stopped for each candidate with a non-empty path, before its
                    ' file is known to exist.
                    If Grid_FullTitleList.GetUserData(i, HelpCOL) <> "" Then


                        With AudioDjStudio1
                            If .GetPlayerStatus(0) Then
                                Try
                                    .StopSound(0)
                                Catch ex As Exception
                                End Try
                                Try
                                    .StopSound(1)
                                Catch ex As Exception
                                End Try

                                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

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
                        If System.IO.File.Exists(CStr(Grid_FullTitleList.GetUserData(i, HelpCOL))) Then


                            ' The path is handed over in btn_Info1_Play.Tag for
                            ' tmr_StartPlayInfo1, and Exit Sub skips the title reset below.
                            btn_Info1_Play.Tag = Grid_FullTitleList.GetUserData(i, HelpCOL)
                            tmr_StartPlayInfo1.Enabled = True
                            Exit Sub
                        End If

                    End If
                Next i
            End If

            ' Reached only when no following file was started; it shows the stored title again.
            lbl_Info1_PlayTitle.Text = CStr(lbl_Info1_PlayTitle.Tag)

        End If

    End Sub

    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As System.Object, _
        ByVal e As AudioDjStudio.PlayerEventArgs) _
        Handles AudioDjStudio1.SoundStopped
        If LoadComplete = False Then Exit Sub

        ' The frmMain stop button is hidden only when player 0 has stopped and player 1 is not
        ' still playing.
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_STOPPED _
            And AudioDjStudio1.GetPlayerStatus(1) <> AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_PLAYING Then
            frmMain.btn_Stopp_CDs.Visible = False
        End If

        If isPlayingAllgemein = True Then
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_STOPPED Then
                Panel_Allg_Player.Visible = False
                tmr_WatchPlayAllg.Enabled = False
            End If
        End If
        If isPlayingAllgemein = False Then
            If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_STOPPED Then
                tmr_WatchPlayInfo1.Enabled = False
                btn_Info1_Stopp.Enabled = False
                btn_Info1_Play.Visible = True
                btn_Info1_Pause.Visible = False
                Slider_Pos.Value = 0
                Slider_Pos.Enabled = False
                btn_Info1_JetztScrollStarten.Enabled = False

                lbl_Info1_PlayTitle.Text = CStr(lbl_Info1_PlayTitle.Tag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only player 0's event counts, and only while it is really playing, so the mirrored rear
    ''' player does not raise the play count twice.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As System.Object, _
        ByVal e As AudioDjStudio.PlayerEventArgs) _
        Handles AudioDjStudio1.SoundPlaying
        If e.nPlayerIndex <> 0 Or AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.PLAYERSTATUS_PLAYING Or LoadComplete = False Then Exit Sub

        CUsettings.Nutz.Play_In_CDs = CUsettings.Nutz.Play_In_CDs + 1

        ' Replaces the slider volume set in the tick with the stored CD player volume for player 0
        ' only.
        AudioDjStudio1.SetPlayerVolume(0, CUsettings.CDs.PlayerVolume)
        WP.SetztePlayer_und_PlayCount(AudioDjStudio1, 0, True, True)

        If isPlayingAllgemein = True Then
            Panel_Allg_Player.Visible = True
            tmr_WatchPlayAllg.Enabled = True
        End If
        If isPlayingAllgemein = False Then
            tmr_WatchPlayInfo1.Enabled = True
            Dim HelpCOLNUMMER As Integer

            Dim PlayerSound As String = AudioDjStudio1.GetLoadedSoundFile(0)

            btn_Info1_Play.Visible = False
            btn_Info1_Stopp.Enabled = True
            btn_Info1_Pause.Visible = True
            btn_Info1_Pause.Enabled = True

            ' Cleared first, so if the loaded file matches no grid row, no stale title remains.
            lbl_Info1_PlayTitle.Text = ""
            lbl_Info1_PlayTitle.Tag = ""

            Slider_Pos.Enabled = True
            btn_Info1_JetztScrollStarten.Enabled = True
            HelpCOLNUMMER = getTitelColNoFromName("TITEL_1")

            If HelpCOLNUMMER > -1 Then
                Dim i As Integer
                ' Matches the loaded file against TITEL_1's user data case-insensitively, starting
                ' at row 1 and taking the first hit.
                For i = 1 To Grid_FullTitleList.Rows.Count - 1
                    If LCase(Grid_FullTitleList.GetUserData(i, HelpCOLNUMMER)) = LCase(PlayerSound) Then
                        Info1_PlayingRow = i
                        ' Raised around the programmatic Select so handlers that check
                        ' ignoreRangeSelect can skip this selection of the full row.
                        ignoreRangeSelect = True
                        Dim CR As C1.Win.C1FlexGrid.CellRange = Grid_FullTitleList.GetCellRange( _
                            Info1_PlayingRow, 0, _
                            Info1_PlayingRow, Grid_FullTitleList.Cols.Count - 1)
                        Grid_FullTitleList.Select(CR)
                        ignoreRangeSelect = False

                        lbl_Info1_PlayTitle.Text = Grid_FullTitleList.GetData(i, getTitelColNoFromName("TITEL_3")) _
                            + " - <b>" _
                            + Grid_FullTitleList.GetData(i, getTitelColNoFromName("TITEL_4")) + "</b>"
                        ' Saved in the Tag so that stop, close and done handlers can restore the
                        ' title later.
                        lbl_Info1_PlayTitle.Tag = lbl_Info1_PlayTitle.Text

                        Panel_Info1_Lyric.VerticalScroll.Value = 0
                        txt_Info1_Lyric.Text = Grid_FullTitleList.GetData(i, getTitelColNoFromName("TITEL_6"))
                        ' The lyric box remembers the row number as plain digits, e.g. row 12
                        ' gives "12".
                        txt_Info1_Lyric.Tag = Format(Info1_PlayingRow, "########0")
                        Panel_Info1_Lyric.VerticalScroll.Value = 0
                        Exit For
                    End If
                Next

            End If
        End If

        frmMain.btn_Stopp_CDs.Visible = True

    End Sub

#End Region

#End Region

#Region "Grid Full Titel Liste"

#Region "Columns Reihenfolge merken"
    ''' <summary>
    ''' After a column drag, saves the order of columns 1 onward as their names without "TITEL_",
    ''' joined by "|". For example, TITEL_3, TITEL_1, TITEL_4 gives "3|1|4". Column 0 is never
    ''' included, and the settings are saved at once.
    ''' </summary>
    Private Sub Grid_FullTitleList_AfterDragColumn(sender As Object, e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid_FullTitleList.AfterDragColumn
        Dim HelpStr As String
        Dim HelpStr1 As String
        HelpStr = ""

        With Grid_FullTitleList
            Dim Spalte As Integer
            For Spalte = 1 To .Cols.Count - 1
                HelpStr1 = Replace(.Cols(Spalte).Name, "TITEL_", "")
                If HelpStr = "" Then
                    HelpStr = HelpStr1
                Else
                    HelpStr = HelpStr & "|" & HelpStr1
                End If
            Next
        End With

        CUsettings.CDs.SpaltenReihenfolge = HelpStr
        WP.Save_CU_Settings("", False)

    End Sub

#End Region

    Private Sub Grid_FullTitleList_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_FullTitleList.BeforeEdit

        Select Case Grid_FullTitleList.Cols(e.Col).Name
            ' Numbering, file name and size are never editable.
            Case "TITEL_0", "TITEL_1", "TITEL_2" 'Nummerierung, Dateiname. Größe
                e.Cancel = True

            Case "TITEL_5" 'Dauer
                ' The duration can only be edited for the selected CD or a manual entry. Before
                ' editing, it is left-padded with spaces to at least six characters, so "3:25"
                ' becomes "  3:25".
                If MarkierteCD.istAusgewaehlteCD Or MarkierteCD.istVonHand Then
                    While Len(Grid_FullTitleList.GetData(e.Row, e.Col)) < 6
                        Grid_FullTitleList.SetData(e.Row, e.Col, " " + Grid_FullTitleList.GetData(e.Row, e.Col), True)
                    End While

                Else
                    e.Cancel = True
                End If

            ' All other columns are edited without changes.
            Case Else

        End Select
    End Sub

    Private Sub Grid_FullTitleList_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_FullTitleList.CellButtonClick
        ' ignoreThisClick is set around the programmatic StartEditing below; while it is set, this
        ' handler returns at once.
        If ignoreThisClick Then Exit Sub

        Dim fName As String
        Dim Zeile As Integer
        fName = Grid_FullTitleList.Cols(e.Col).Name
        Zeile = e.Row

        Select Case fName

            Case "TITEL_6", "TITEL_7"
                ' Text and artist-title are passed to frm_BigTextEdit through the shared fields,
                ' and BigTextEditText is read back as the result when the dialog returns OK.
                isInLyricEdit = True
                BigTextEditText = Grid_FullTitleList.GetData(e.Row, e.Col)
                BigTextEditArtistTitle = Grid_FullTitleList.GetData(e.Row, getTitelColNoFromName("TITEL_3")) _
                        + " - " _
                        + Grid_FullTitleList.GetData(e.Row, getTitelColNoFromName("TITEL_4"))

                Dim BigEdit As New frm_BigTextEdit
                If BigEdit.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Grid_FullTitleList.SetData(e.Row, e.Col, BigTextEditText, True)
                    ignoreThisClick = True
                    ' Edited lyrics (TITEL_6) are also shown at once in the Info1 lyric box.
                    If fName = "TITEL_6" Then txt_Info1_Lyric.Text = BigTextEditText
                    Grid_FullTitleList.StartEditing(e.Row, e.Col)
                    Grid_FullTitleList.AutoSizeCols()
                    ignoreThisClick = False
                    isInLyricEdit = False
                End If
                Try
                    BigEdit.Dispose()
                Catch ex As Exception

                End Try


        End Select

        ' Runs for every cell button click, including other columns and a cancelled dialog.
        SyncRow_To_Other(e.Row)

    End Sub

#End Region


End Class
