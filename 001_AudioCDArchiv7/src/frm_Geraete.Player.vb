' Handles the player side of the device form: tag text boxes, audio playback, lyric scrolling,
' play-count filters and grid edit and sort rules. Each tag text box writes its text into the
' current grid row and hands the change to Aenderungen_Uebernehmen. If more than one row is
' selected, the box instead shows a confirmation panel and locks the rest of the interface. Play
' only arms the one-shot tmr_PlayStart, which loads the file named in the first field of
' Tag_PlayBt into player 0. A polling timer then drives the position slider, the time label and
' the lyric scroll. With more than three speakers and the rear output enabled, that timer also
' keeps player 1 matched to player 0 in volume, speaker and position.
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Textboxen changed - > Geraet updaten --------------------------------------------------------------------------------------"
    ''' <summary>
    ''' Acts only after loading is complete and while no closing, row change, grid fill or
    ''' after-edit is in progress, so text set by code during those phases is not written back. With
    ''' exactly one selected row the text goes straight into the KOMPONIST cell. Otherwise
    ''' Panel_Tag_Uebernehmen is shown and the panels, the grid and the main form's ribbon and bar
    ''' are disabled, so nothing else can be done while that panel is open.
    ''' </summary>
    Private Sub txt_Tag_Komponist_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Komponist.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Komponist eintragen
                                Dim aktRow As Integer = Grid1.Row
                                ' The column index is looked up by name on every change, so it
                                ' stays correct after the user drags columns into a new order.
                                Grid1.SetData(aktRow, getColNoFromName("KOMPONIST"), txt_Tag_Komponist.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Komponist, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same guard and flow as the composer box, but it writes to the DIRIGENT column and reports
    ''' ZuAendern.Dirigent.
    ''' </summary>
    Private Sub txt_Tag_Dirigent_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Dirigent.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("DIRIGENT"), txt_Tag_Dirigent.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Dirigent, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same guard and flow as the composer box, but it targets the ORCHESTER column and
    ''' ZuAendern.Orchester.
    ''' </summary>
    Private Sub txt_Tag_Orchester_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Orchester.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("ORCHESTER"), txt_Tag_Orchester.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Orchester, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same guard and flow as the composer box; the comment text is stored in the KOMMENTAR column
    ''' and reported as ZuAendern.Comment.
    ''' </summary>
    Private Sub txt_Tag_Comment_TextChanged(sender As Object, e As EventArgs) Handles txt_Tag_Comment.TextChanged
        If LoadComplete = True Then
            If isOnClosing = False Then
                If isChangingRow = False Then
                    If isFillGrid = False Then
                        If isAfterEdit = False Then
                            If Grid1.Rows.Selected.Count = 1 Then
                                'Text eintragen
                                Dim aktRow As Integer = Grid1.Row
                                Grid1.SetData(aktRow, getColNoFromName("KOMMENTAR"), txt_Tag_Comment.Text)
                                Aenderungen_Uebernehmen(ZuAendern.Comment, 0)
                            Else
                                Panel_Tag_Uebernehmen.Visible = True
                                Panel_Top.Enabled = False
                                Panel_Filter.Enabled = False
                                Panel_Player.Enabled = False
                                Grid1.Enabled = False
                                frmMain.RibbonControlMain.Enabled = False
                                frmMain.Bar1.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Polling tick that reflects the state of player 0 in the interface. It moves the position
    ''' slider even when loading is incomplete. All other player-driven updates happen only while
    ''' GetPlayerStatus(0) returns 1.
    ''' </summary>
    Private Sub tmr_WatchGeraetePlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchGeraetePlay.Tick
        If AudioDjStudio1.GetSoundDuration(0) > 0 Then
            ' The position is a percentage of the duration. For example, position 30000 with
            ' duration 120000 gives 25. The range check keeps values outside 0–100 away from the
            ' slider.
            Dim n As Single = AudioDjStudio1.GetCurrentPos(0) / AudioDjStudio1.GetSoundDuration(0) * 100
            If n >= 0 And n <= 100 Then
                Slider_Pos.Value = n
            End If
        End If

        If LoadComplete = True Then
            If AudioDjStudio1.GetPlayerStatus(0) = 1 Then
                Dim tmpCurrPos As Integer = AudioDjStudio1.GetCurrentPos(0)
                Dim tmpSongDuration As Integer = AudioDjStudio1.GetSoundDuration(0)

                'Stopp Button aktiv schalten
                If btn_Stopp.Enabled = False Then
                    btn_Stopp.Enabled = True
                End If
                If btn_Pause.Visible = False Then
                    btn_Pause.Visible = True
                End If

                'Slider aktivieren
                If Slider_Pos.Enabled = False Then
                    Slider_Pos.Enabled = True
                End If

                ' The rear player (index 1) mirrors player 0. Its volume is copied, its speaker is
                ' reset to Speaker_2nd, and it is re-seeked when the two positions drift more than
                ' 60 apart. PreventUpdatePlaycount is raised before that seek, as it is before the
                ' slider seek and before resume.
                If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                    'Lautstärke angleichen
                    If AudioDjStudio1.GetPlayerVolume(1) <> AudioDjStudio1.GetPlayerVolume(0) Then
                        AudioDjStudio1.SetPlayerVolume(1, AudioDjStudio1.GetPlayerVolume(0))
                    End If

                    If AudioDjStudio1.GetPlayerSpeaker(1) <> CUsettings.Speaker_2nd Then
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        System.Console.WriteLine("Speakerconfig geändert")
                    End If
                    If Math.Abs(AudioDjStudio1.GetCurrentPos(0) - AudioDjStudio1.GetCurrentPos(1)) > 60 Then
                        PreventUpdatePlaycount = True
                        AudioDjStudio1.SeekSound(1, AudioDjStudio1.GetCurrentPos(0))
                    End If
                Else
                    ' Without active rear output, a player 1 that is still loaded from an earlier
                    ' song with more speakers is muted, not stopped.
                    If nSpeakers > 3 And AudioDjStudio1.GetPlayerStatus(1) <> 0 Then
                        AudioDjStudio1.SetPlayerVolume(1, 0)  'volume auf Null Stellen, wenn bei einem Song 5 Speaker aber beim nächsten nur 2
                    End If
                End If

                'Song Position anzeigen
                setzeLyricScoll(tmpCurrPos)
                ' The Text carries formatted markup, while the plain title is kept in the label's
                ' Tag, so the label is rebuilt from the Tag on every tick. Each "&" in the title
                ' is doubled before it is added.
                Me.lbl_Info1_PlayTitle.Text = "<span width='80'><div align='right'><b>" & MilliSekunden_zu_MinutenSekundenString(tmpCurrPos) & "</b> / " & MilliSekunden_zu_MinutenSekundenString(tmpSongDuration) & "</div></span><span width='20'></span>" & Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
            End If
        End If

        ' Shows the main form's stop button on every tick, whether or not anything is playing.
        If frmMain.btn_Stopp_Geraete.Visible = False Then
            frmMain.btn_Stopp_Geraete.Visible = True
        End If
    End Sub

#Region "Lyric scrollen"
    ''' <summary>
    ''' Scrolls the lyric panel in proportion to the playback time after LyricStartScroll. For
    ''' example, start 10000, position 70000, total 120000 and maximum 600 give (60000 / 120000) *
    ''' 600 = 300. Nothing happens when scrolling is off in the settings, when the checkbox is
    ''' cleared, or when the second field of txt_Lyric.Tag is 0.
    ''' </summary>
    Private Sub setzeLyricScoll(ByVal currPos As Integer)
        Dim VertSplit() As String
        Dim a() As String
        Dim iTotalTime As Double
        VertSplit = Split(Tag_PlayBt, "|")  ' Array initialisieren
        ' Pads the split result to three elements, so a Tag_PlayBt with fewer fields gives an
        ' empty third field, which Val turns into 0, and no scrolling occurs.
        ReDim Preserve VertSplit(2)

        iTotalTime = Val(VertSplit(2))
        a = Split(txt_Lyric.Tag, "|")
        If CUsettings.LyricsNieScrollen = True Or chk_ScrollThisLyric.Checked = False Or Val(a(1)) = 0 Then
            Exit Sub
        End If
        ' Before the scroll start, the panel is held at the top. Any exception from setting the
        ' scroll value is ignored.
        If currPos <= LyricStartScroll Then
            Try
                Panel_Info1_Lyric.VerticalScroll.Value = 0
            Catch ex As Exception

            End Try
            Exit Sub
        End If

        'Scrolln
        If iTotalTime > 0 And Panel_Info1_Lyric.VerticalScroll.Maximum > 0 Then
            Dim ScrollTop As Integer
            ' The Integer assignment rounds the scaled value. A result of 0 or less leaves the
            ' scroll position unchanged.
            ScrollTop = ((currPos - LyricStartScroll) / iTotalTime) * (Panel_Info1_Lyric.VerticalScroll.Maximum - 0)
            If ScrollTop > 0 Then
                Try
                    Panel_Info1_Lyric.VerticalScroll.Value = ScrollTop
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

#End Region

#Region "Funktion MilliSekunden_zu_MinutenSekundenString"
    ''' <summary>
    ''' Turns milliseconds into "m:ss". The first Integer assignment rounds to whole seconds, so
    ''' 125400 gives 125 s, which is 2 min and 5 s, or "2:05". Likewise 59600 rounds to 60 s and
    ''' prints as "1:00". The minutes are not limited to 59, so 3723000 gives "62:03".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(MS As Double) As String
        'Returnstring
        Dim Res As String = ""
        Dim Min As Integer
        Dim Sek As Integer

        'Erst alle in Sekunden umrechnen
        Sek = MS / 1000

        'Minuten rechnen
        Min = VB.Int(Sek / 60)
        'Sekunden ohne Gesamtminuten usw
        Sek = Sek - (Min * 60)

        'TimeChecken, Sekunden nicht größer 60
        Do While Sek >= 60
            Min = Min + 1
            Sek = Sek - 60
        Loop

        'Timecheck, dass keine negativen Werte bei den Sekunden enthalten sind, kann im Prinzip doch nicht vorkommen, geht aber
        'evtl doch
        If Sek < 0 Then Sek = 0

        'String mit : bauen
        Res = Format(Min, "###########0") & ":" & Format(Sek, "00")

        'Ausgeben
        Return Res
    End Function
#End Region

    ''' <summary>
    ''' Does nothing unless player 0 has a sound. Otherwise both players are stopped, the UI thread
    ''' sleeps for FadeOutTimeLength, and then both are closed. Each call has its own Try, so a
    ''' failure on one player does not stop the remaining calls.
    ''' </summary>
    Sub btn_Stopp_Click(sender As Object, e As EventArgs) Handles btn_Stopp.Click
        With AudioDjStudio1
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                'Stop
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                'close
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
    ''' Playback is not started here. The timer tick does the loading and playing, and a second
    ''' click before the tick only re-enables the same timer.
    ''' </summary>
    Sub btn_Play_Click(sender As Object, e As EventArgs) Handles btn_Play.Click
        tmr_PlayStart.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables itself first, so each arming starts playback exactly once. It stops and closes any
    ''' current sound the same way as the stop button, applies the slider volume to both players,
    ''' and then loads and plays the path in the first field of Tag_PlayBt.
    ''' </summary>
    Private Sub tmr_PlayStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_PlayStart.Tick
        Dim a() As String

        tmr_PlayStart.Enabled = False

        With AudioDjStudio1
            ' vorherigen Song stoppen
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                'Stop
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                'close
                Try
                    .CloseSound(0)
                Catch ex As Exception

                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception

                End Try
            End If

            'Lautstärke setzen
            AudioDjStudio1.SetPlayerVolume(0, CShort(Slider_Volume.Value))
            AudioDjStudio1.SetPlayerVolume(1, CShort(Slider_Volume.Value))

            'laden
            a = Split(Tag_PlayBt, "|")
            ' With an empty path or a missing file, nothing is played, but the previous song has
            ' already been stopped above.
            If a(0) <> "" Then
                If File.Exists(a(0)) Then
                    Try
                        ' A load error code shows message 3000 with the path and ends the tick. An
                        ' exception from LoadSound, however, is swallowed, and PlaySound is still
                        ' attempted.
                        If .LoadSound(0, a(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & a(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                            Exit Sub
                        End If
                    Catch ex As Exception

                    End Try
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .LoadSound(1, a(0))
                        Catch ex As Exception

                        End Try
                    End If

                    Try
                        .PlaySound(0)
                    Catch ex As Exception

                    End Try
                    ' Player 1 is loaded and started only under the same rear-speaker condition
                    ' the watch timer checks. Its output device and speaker are set right after it
                    ' starts.
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .PlaySound(1)
                        Catch ex As Exception

                        End Try
                        AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    End If

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The button's Checked state is the pause flag. An unchecked button pauses both players, and a
    ''' checked one resumes them. Player 1 is affected only when rear output is active.
    ''' </summary>
    Sub btn_Pause_Click(sender As Object, e As EventArgs) Handles btn_Pause.Click
        If btn_Pause.Checked = False Then
            btn_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.PauseSound(1)
            End If
        Else
            btn_Pause.Checked = False
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.ResumeSound(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button Tag holds "|"-separated fields, and the second field is the grid row to play. The
    ''' timer is disabled before the row change and enabled again only if selection succeeds, so an
    ''' exception leaves nothing queued. UserHasSeeked suppresses one click and is always cleared at
    ''' the end.
    ''' </summary>
    Sub btn_Prev_Click(sender As Object, e As EventArgs) Handles btn_Prev.Click
        'Zu finden in Mousedown
        Dim a() As String

        If UserHasSeeked = False AndAlso btn_Prev.Tag <> "" Then
            a = Split(btn_Prev.Tag, "|")

            tmr_PlayStart.Enabled = False
            Try
                ' Selects the whole row, from the last column back to column 0, and moves the
                ' cursor there, so the timer tick plays the newly current row.
                Grid1.Select(Val(a(1)), Grid1.Cols.Count - 1, Val(a(1)), 0, True)
                Grid1.Row = Val(a(1))

                tmr_PlayStart.Enabled = True

            Catch ex As Exception

            End Try
        End If

        UserHasSeeked = False
    End Sub

    ''' <summary>
    ''' Mirror of the previous-button handler, using the row number in the second field of
    ''' btn_Next.Tag.
    ''' </summary>
    Sub btn_Next_Click(sender As Object, e As EventArgs) Handles btn_Next.Click
        'Zu finden in Mousedown
        Dim a() As String

        If UserHasSeeked = False AndAlso btn_Next.Tag <> "" Then
            a = Split(btn_Next.Tag, "|")

            tmr_PlayStart.Enabled = False
            Try
                Grid1.Select(Val(a(1)), Grid1.Cols.Count - 1, Val(a(1)), 0, True)
                Grid1.Row = Val(a(1))

                tmr_PlayStart.Enabled = True

            Catch ex As Exception

            End Try
        End If

        UserHasSeeked = False
    End Sub

    ''' <summary>
    ''' Both players always receive the same volume. The value is also stored in the settings for
    ''' later sessions.
    ''' </summary>
    Private Sub Slider_Volume_ValueChanged(NewValue As Single, MouseButton As MouseEventArgs) Handles Slider_Volume.ValueChanged
        'Lautstärke ändern
        AudioDjStudio1.SetPlayerVolume(0, CShort(Slider_Volume.Value))
        AudioDjStudio1.SetPlayerVolume(1, CShort(Slider_Volume.Value))
        CUsettings.Geraete.PlayerVolume = NewValue
    End Sub

    ''' <summary>
    ''' Both players seek to the same percentage of player 0's duration. For example, 50 with a
    ''' duration of 200000 seeks to 100000.
    ''' </summary>
    Private Sub Slider_Pos_ValueAfterMouseUp(NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        PreventUpdatePlaycount = True
        AudioDjStudio1.SeekSound(0, NewValue / 100 * AudioDjStudio1.GetSoundDuration(0))
        AudioDjStudio1.SeekSound(1, NewValue / 100 * AudioDjStudio1.GetSoundDuration(0))
    End Sub

    ''' <summary>
    ''' Keeps, in their original order, only the characters of Text that also occur in AllowChars.
    ''' For example, "a1b2" with "0123456789" gives "12". An empty Text gives "".
    ''' </summary>
    Private Function AllowedChars(ByVal Text As String, ByVal AllowChars As String) As String
        Dim sString As String = Text
        Dim iCount As Integer
        Dim sOutput As String = ""

        For iCount = 1 To Len(sString)
            If (InStr(1, AllowChars, Mid(sString, iCount, 1)) > 0) Then sOutput = sOutput + Mid(sString, iCount, 1)
        Next

        Return sOutput
    End Function

    ''' <summary>
    ''' Disables the cancel button and calls DoEvents so the pending UI messages are processed at
    ''' once.
    ''' </summary>
    Private Sub btn_ListeLadenAbbrechen_Click(sender As Object, e As EventArgs) Handles btn_ListeLadenAbbrechen.Click
        btn_ListeLadenAbbrechen.Enabled = False
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the filter strings for the "played" tree nodes. Nodes 1–4 get PlayCount ranges based
    ''' on the highest play count. Node 5 gets a FileID list of the 50 entries with the highest
    ''' PlayCount.
    ''' </summary>
    Private Sub UpdateGehoertTags()
        Dim MaxCount As Double = 0

        Dim oMaxConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oMaxCMD As OleDbCommand = New OleDbCommand()
        oMaxCMD.Connection = oMaxConn
        Dim OleLesen As OleDbDataReader = Nothing
        Try

        oMaxConn.Open()

        'Höchsten PlayCount laden
        oMaxCMD.CommandText = "SELECT MAX(PlayCount) FROM Musik_Dateien"
        OleLesen = oMaxCMD.ExecuteReader
        OleLesen.Read()
        ' An empty table makes MAX return NULL. CDbl then throws, and the error is swallowed, so
        ' MaxCount stays 0.
        Try
            MaxCount = CDbl(OleLesen.GetValue(0))
        Catch ex As Exception

        End Try
        OleLesen.Close()

        Dim Grenze As Integer
        ' MaxCount / 4 is rounded up, so 4 * Grenze reaches MaxCount. For example, MaxCount 40
        ' gives Grenze 10 and the bands 1–9, 10–19, 20–29 and 30–40; MaxCount 1 gives Grenze 1.
        ' MaxCount 0 makes every bound 0.
        Grenze = CInt(Math.Ceiling(MaxCount / 4))

        Tree1.FindNodeByName("GEHOERT_1").Tag = "PlayCount>0 and PlayCount<" & Format(Grenze, "####################0")
        Tree1.FindNodeByName("GEHOERT_2").Tag = "PlayCount>=" & Format(Grenze, "####################0") & " and PlayCount<" & Format((2 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_3").Tag = "PlayCount>=" & Format((2 * Grenze), "####################0") & " and PlayCount<" & Format((3 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_4").Tag = "PlayCount>=" & Format((3 * Grenze), "####################0") & " and PlayCount<=" & Format((4 * Grenze), "####################0")
        Tree1.FindNodeByName("GEHOERT_5").Tag = ""

        ' Top50 ANzeigen
        Dim top50ID As New ArrayList
        Dim tmp As String
        ' Top50 ANzeigen
        oMaxCMD.CommandText = "SELECT FileID FROM Musik_Dateien WHERE FileID<>'' ORDER BY PlayCount DESC"
        OleLesen = oMaxCMD.ExecuteReader
        While OleLesen.Read
            top50ID.Add(OleLesen.GetString(0))
            If top50ID.Count >= 50 Then Exit While
        End While
        OleLesen.Close()


        ' The connection is closed here already. The Finally block closes the reader and disposes
        ' the connection again, which is harmless for closed ADO.NET objects.
        oMaxConn.Close()
        oMaxConn.Dispose()

        If top50ID.Count > 0 Then
            ' Single quotes are doubled so an ID containing an apostrophe stays one SQL literal.
            ' For IDs A and B this gives "(FileID='A' OR FileID='B') AND PlayCount>0", which
            ' leaves out unplayed entries among the 50.
            tmp = "(FileID='" + Replace(top50ID.Item(0), "'", "''") + "'"
            For i As Integer = 1 To top50ID.Count - 1
                tmp += " OR FileID='" + Replace(top50ID.Item(i), "'", "''") + "'"
            Next
            Tree1.FindNodeByName("GEHOERT_5").Tag = tmp & ") AND PlayCount>0"
        End If
        Finally
            If OleLesen IsNot Nothing Then OleLesen.Close()
            oMaxConn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Calls SetSpaltenSet after every column drag, so the new column order is applied.
    ''' </summary>
    Private Sub Grid1_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid1.AfterDragColumn
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Calls SetSpaltenSet after every column resize as well.
    ''' </summary>
    Private Sub Grid1_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterResizeColumn
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Cells in the listed columns can never be edited in the grid, whichever row they are in.
    ''' </summary>
    Private Sub Grid1_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
        'Bild Edit Fenster ist nun blöd, weil die Spalten gesichert werden.. extra ausnehmen oder vl die Spalten nicht sichern->BILD L M S
        Select Case Grid1.Cols(e.Col).Name
            Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>
    ''' The grid's own sort is always cancelled. Sorting happens through the settings and a full
    ''' FillGrid, and only when exactly one tree node is selected. Clicking the same column header
    ''' again flips the direction, and a new column starts ascending. The duplicates filter only
    ''' beeps. SortErweitert is cleared so the chosen column takes effect, and the settings are
    ''' saved before the grid is refilled.
    ''' </summary>
    Private Sub Grid1_BeforeSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.BeforeSort
        e.Cancel = True
        If (Tree1.SelectedNodes.Count = 1) Then
            If Tree1.SelectedNode.Name = "FILTER_DOPPELTE" Then Beep() : Exit Sub 'Doppelte nicht sortierbar
            CUsettings.Geraete.SortErweitert = "" 'Sonst kann zB Top50 nicht sortiert werden, WEnn anders sortiert worden ist
            If Grid1.Cols(e.Col).Name = CUsettings.Geraete.SortCol Then
                CUsettings.Geraete.SortDESC = Not (CUsettings.Geraete.SortDESC) 'Toogle
            Else
                CUsettings.Geraete.SortDESC = False
                CUsettings.Geraete.SortCol = Grid1.Cols(e.Col).Name
            End If
            Call WP.Save_CU_Settings("", False)  'Sort zu File speichern
            Call FillGrid("", "")   'sort Anwenden
        End If
    End Sub

End Class
