' Drives the CD form's track list and its built-in preview player on AudioDjStudio players 0 and
' 1. Selecting a grid row loads that row's file path, lyric text and scroll settings into the info
' panel and stores the path in btn_Info1_Play.Tag. Play, pause, seek, volume and prev/next all
' read that Tag or act on both players. Player 1 mirrors player 0 on a second speaker only when
' more than three speakers exist and the rear speaker is not disabled. check_PrevNext has to run
' after the play Tag changes, because it finds the neighbouring files from that Tag, and
' ignoreRangeSelect stops the row-change handler from halting playback that prev/next has just
' started.
Imports System.IO
Imports System.Threading
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports AudioDjStudio
Imports System.Math
Imports System.Diagnostics.Process
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports System.Media
Imports System.Threading.Thread


Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores a rating for grid row Zeile in three places: the number as user data of the TITEL_2
    ''' cell, a matching image in that cell, and the database. The row number itself is used as
    ''' TrackNo for the marked CD.
    ''' </summary>
    Private Sub TitelBewerten(ByVal Zeile As Integer, ByVal Wertung As Integer)
        ' Wertung in Bild umsetzen
        Dim SQLs, SQL2s As String : Dim Filename As String = "" : SQLs = "" : SQL2s = ""
        Dim FileID As String = ""
        Dim Spalte As Integer = getTitelColNoFromName("TITEL_2")
        Grid_FullTitleList.SetUserData(Zeile, Spalte, Format(Wertung, "#0"))
        Dim bild As Image = My.Resources.WertungKeine
        ' Values 1 to 11 map to the images Wertung00 to Wertung50 in order, so 3 gives Wertung10.
        ' Any other value, 0 included, keeps WertungKeine.
        Select Case Wertung
            Case 1
                bild = My.Resources.Wertung00
            Case 2
                bild = My.Resources.Wertung05
            Case 3
                bild = My.Resources.Wertung10
            Case 4
                bild = My.Resources.Wertung15
            Case 5
                bild = My.Resources.Wertung20
            Case 6
                bild = My.Resources.Wertung25
            Case 7
                bild = My.Resources.Wertung30
            Case 8
                bild = My.Resources.Wertung35
            Case 9
                bild = My.Resources.Wertung40
            Case 10
                bild = My.Resources.Wertung45
            Case 11
                bild = My.Resources.Wertung50
        End Select
        Grid_FullTitleList.SetCellImage(Zeile, Spalte, bild)
        Filename = Grid_FullTitleList.GetUserData(Zeile, getTitelColNoFromName("TITEL_1"))
        SQLs = "UPDATE Tracks SET Rating=? WHERE CDID=? AND TrackNo=?"
        ' The Musik_Dateien update is only prepared when the row's TITEL_1 user data holds a file
        ' path. An empty path leaves SQL2s empty, and the second write below is skipped.
        If Filename <> "" Then
            FileID = DB.GetFileIDFromFilename(Filename, False)
            SQL2s = "UPDATE Musik_Dateien SET Rating=? WHERE FileID=?"
        End If
        ' This runs whether or not Filename is empty.
        WP.Wertung_nach_iTunesUebernehmen(Filename, Wertung)
        ' In CDs-DB speichern
        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim CMD As System.Data.OleDb.OleDbCommand
        cn.ConnectionString = oConnConStr
        CMD = New OleDbCommand
        CMD.Connection = cn
        cn.Open()
        ' OleDb binds ? placeholders by position, not by name, so the parameters must be added in
        ' the order Rating, CDID, TrackNo.
        CMD.CommandText = SQLs
        CMD.Parameters.AddWithValue("@Rating", Wertung)
        CMD.Parameters.AddWithValue("@CDID", MarkierteCD.ACA_CDID)
        CMD.Parameters.AddWithValue("@TrackNo", Zeile)
        Try
            ' Errors from this update are caught and ignored, and execution goes on to the second
            ' update and the cache reset.
            CMD.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        If SQL2s <> "" Then
            CMD.CommandText = SQL2s
            ' The list is cleared so that the positional parameters match the two placeholders of
            ' the second statement.
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@Rating", Wertung)
            CMD.Parameters.AddWithValue("@FileID", FileID)
            Try
                CMD.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        End If
        cn.Close()
        cn.Dispose()
        ' The cache reset and the row sync run only after the connection has been closed.
        Cache_von_CD_Zuruecksetzen(MarkierteCD.ACA_CDID, True, False, False)
        SyncRow_To_Other(Zeile)
    End Sub
    ''' <summary>
    ''' Keeps the note editor filling Panel_CDNotiz and creates a new one when it is missing or
    ''' disposed. Nothing happens until LoadComplete is set.
    ''' </summary>
    Private Sub Panel_CDNotiz_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_CDNotiz.SizeChanged
        If Not LoadComplete Then Exit Sub
        If NoteUC Is Nothing Then
            Try
                NoteUC = New ucNotizEdit
            Catch ex As Exception
            End Try
        End If
        If NoteUC.IsDisposed Then
            Try
                NoteUC = New ucNotizEdit
            Catch ex As Exception
            End Try
        End If
        Try
            NoteUC.Bounds = New System.Drawing.Rectangle(0, 0, Panel_CDNotiz.Width, Panel_CDNotiz.Height)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Slider_Volume_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As MouseEventArgs) Handles Slider_Volume.ValueChanged
        ' Both players get the slider value rounded to a whole number, while the settings keep the
        ' unrounded NewValue.
        AudioDjStudio1.SetPlayerVolume(0, Round(Slider_Volume.Value))
        AudioDjStudio1.SetPlayerVolume(1, Round(Slider_Volume.Value))
        CUsettings.CDs.PlayerVolume = NewValue
    End Sub
    Private Sub Panel5_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel5.VisibleChanged
        ' Runs on every visibility change of Panel5. Only on the first run, while PlayerInited is
        ' false, the volume defaults to 100 and the settings are saved; after that the stored
        ' volume is applied again to the slider and both players.
        Slider_Pos.SliderTyp = 1
        If CUsettings.CDs.PlayerInited = False Then
            ' nur beim Verändern auf True (Laufzeitänderung)
            CUsettings.CDs.PlayerVolume = 100
            CUsettings.CDs.PlayerInited = True
            WP.Save_CU_Settings("", False)
        End If

        Slider_Volume.Value = CUsettings.CDs.PlayerVolume
        AudioDjStudio1.SetPlayerVolume(0, Round(CUsettings.CDs.PlayerVolume))
        AudioDjStudio1.SetPlayerVolume(1, Round(CUsettings.CDs.PlayerVolume))
    End Sub
    Private Sub Slider_Pos_ValueAfterMouseUp(ByVal NewValue As Single) Handles Slider_Pos.ValueAfterMouseUp
        ' The same flag is set on the resume path of the pause handler before playback continues.
        PreventUpdatePlaycount = True
        ' NewValue is a percentage of the track length. For example, 25 on a duration of 200000
        ' seeks to 50000. Each player uses its own duration.
        AudioDjStudio1.SeekSound(0, Round(NewValue / 100 * AudioDjStudio1.GetSoundDuration(0)))
        AudioDjStudio1.SeekSound(1, Round(NewValue / 100 * AudioDjStudio1.GetSoundDuration(1)))
    End Sub

    Private Sub Grid_FullTitleList_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid_FullTitleList.RowColChange
        ' Does nothing while a CD is loading. isTrackLaden stays set while the selected row is
        ' being processed.
        If isCDLaden = True Then Exit Sub
        ' Title n derliste wurde angeclickt --> Infos ermitteln
        isTrackLaden = True
        Try
            ' For a user-driven row change, any running playback is stopped: both players stop,
            ' the UI thread sleeps for FadeOutTimeLength milliseconds, then both players are
            ' closed. The play button handler uses the same sequence.
            If ignoreRangeSelect = False Then
                Dim Zeile As Integer = Grid_FullTitleList.Row
                ' Row 0 and rows past the end are excluded. For them the play button is disabled
                ' and the lyric box is cleared.
                If Zeile > 0 And Zeile < Grid_FullTitleList.Rows.Count Then
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> 0 Then
                            Try
                                .StopSound(0)
                            Catch : End Try
                            Try
                                .StopSound(1)
                            Catch : End Try
                            Thread.Sleep(CUsettings.FadeOutTimeLength)
                            Try
                                .CloseSound(0)
                            Catch : End Try
                            Try
                                .CloseSound(1)
                            Catch : End Try
                        End If
                    End With
                    ' The lyric box can only be edited when exactly one row is selected.
                    ' BigTextEditArtistTitle is built as TITEL_3 + " - " + TITEL_4.
                    If Grid_FullTitleList.Rows.Selected.Count = 1 Then
                        BigTextEditArtistTitle = Grid_FullTitleList.GetData(Zeile, getTitelColNoFromName("TITEL_3")) + " - " + Grid_FullTitleList.GetData(Zeile, getTitelColNoFromName("TITEL_4"))
                        txt_Info1_Lyric.Enabled = True
                    Else
                        txt_Info1_Lyric.Enabled = False
                    End If
                    Dim FileCol As Integer
                    FileCol = getTitelColNoFromName("TITEL_1")
                    ' Play is enabled only when TITEL_1 names an existing file. The path goes into
                    ' btn_Info1_Play.Tag, which the play handler and check_PrevNext read.
                    If Grid_FullTitleList.GetUserData(Zeile, FileCol) <> "" Then
                        If File.Exists(Grid_FullTitleList.GetUserData(Zeile, FileCol)) Then
                            btn_Info1_Play.Enabled = True
                            btn_Info1_Play.Tag = Grid_FullTitleList.GetUserData(Zeile, FileCol)
                            check_PrevNext()
                        Else
                            btn_Info1_Play.Enabled = False
                        End If
                    Else
                        btn_Info1_Play.Enabled = False
                    End If

                    txt_Info1_Lyric.Tag = Format(Zeile, "########0")
                    txt_Info1_Lyric.Text = Grid_FullTitleList.GetData(Zeile, getTitelColNoFromName("TITEL_6"))

                    ' Scrollen
                    Dim str() As String
                    ' The TITEL_6 user data has the form "start|flag". For example, "15000|1" sets
                    ' LyricStartScroll to 15000, shows 15 in num_Info1_StartScroll and ticks the
                    ' scroll checkbox. A value without "|" makes str(1) throw, the outer Try
                    ' catches it, and the remaining updates in this branch do not run.
                    str = Split(Grid_FullTitleList.GetUserData(Zeile, getTitelColNoFromName("TITEL_6")), "|")
                    tmr_WatchPlayInfo1.Enabled = False
                    LyricStartScroll = Val(str(0))
                    LyricScrollen = Val(str(1))
                    num_Info1_StartScroll.Value = LyricStartScroll / 1000
                    If LyricScrollen = 0 Then
                        chk_ScrollThisLyric.Checked = False
                    Else
                        chk_ScrollThisLyric.Checked = True
                    End If

                    ' The label text wraps the title in <b> markup, and the same string is kept in
                    ' its Tag. Info1_PlayingRow records which row the panel now shows.
                    lbl_Info1_PlayTitle.Text = Grid_FullTitleList.GetData(Zeile, getTitelColNoFromName("TITEL_3")) + " - <b>" + Grid_FullTitleList.GetData(Zeile, getTitelColNoFromName("TITEL_4")) + "</b>"
                    lbl_Info1_PlayTitle.Tag = lbl_Info1_PlayTitle.Text
                    Info1_PlayingRow = Zeile

                Else
                    btn_Info1_Play.Enabled = False
                    txt_Info1_Lyric.Text = ""
                    txt_Info1_Lyric.Tag = ""
                End If
            Else
                ' Lyric
                Dim Zeile As Integer = Grid_FullTitleList.Row
                ' When prev/next selects a row in code (ignoreRangeSelect is True), playback is
                ' left alone and only the lyric scroll settings of the new row are reloaded.
                Dim str() As String
                str = Split(Grid_FullTitleList.GetUserData(Zeile, getTitelColNoFromName("TITEL_6")), "|")
                LyricStartScroll = Val(str(0))
                LyricScrollen = Val(str(1))
                If LyricScrollen = 0 Then
                    chk_ScrollThisLyric.Checked = False
                Else
                    chk_ScrollThisLyric.Checked = True
                End If
                num_Info1_StartScroll.Value = LyricStartScroll / 1000
            End If
            CheckTitelAktionen()
        Catch ex As Exception
        End Try
        ' The flag is cleared after the Try, so it is reset even when an exception was swallowed.
        isTrackLaden = False
    End Sub


    ''' <summary>
    ''' Stops and closes any current playback with a fade-out pause, applies the slider volume to
    ''' both players, then loads and plays the file named in btn_Info1_Play.Tag. An empty Tag or a
    ''' missing file plays nothing.
    ''' </summary>
    Public Sub btn_Info1_Play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_Play.Click
        ' Play MarkierterTrack
        With AudioDjStudio1
            If .GetPlayerStatus(0) <> 0 Then
                Try
                    .StopSound(0)
                Catch : End Try
                Try
                    .StopSound(1)
                Catch : End Try
                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch : End Try
                Try
                    .CloseSound(1)
                Catch : End Try
            End If
        End With
        AudioDjStudio1.SetPlayerVolume(0, Round(Slider_Volume.Value))
        AudioDjStudio1.SetPlayerVolume(1, Round(Slider_Volume.Value))
        isPlayingAllgemein = False
        Dim f() As String : ReDim f(0)
        f(0) = btn_Info1_Play.Tag
        If f(0) <> "" Then
            If File.Exists(f(0)) Then
                With AudioDjStudio1
                    Try
                        ' A load result other than ERR_NOERROR shows a message with the path.
                        ' PlaySound is still attempted afterwards.
                        If .LoadSound(0, f(0)) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(3000) & ": " & f(0), "", GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                    Catch : End Try
                    ' Player 1 loads the same file only when more than three speakers exist and
                    ' the rear speaker is enabled. After it starts, it is routed to output device
                    ' 0 and to the speaker in Speaker_2nd.
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .LoadSound(1, f(0))
                        Catch : End Try
                    End If
                    Try
                        .PlaySound(0)
                    Catch : End Try
                    If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                        Try
                            .PlaySound(1)
                        Catch : End Try
                        AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    End If
                End With
            End If
        End If
        ' The neighbour tags are refreshed even when nothing was played.
        check_PrevNext()
    End Sub
    Public Sub btn_Info1_Pause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_Pause.Click
        ' The button's Checked state is the only record of the pause state: when it is unchecked,
        ' playback is paused; when it is checked, playback resumes. Player 1 follows under the
        ' same speaker condition as in the play handler.
        If btn_Info1_Pause.Checked = False Then
            btn_Info1_Pause.Checked = True
            AudioDjStudio1.PauseSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.PauseSound(1)
            End If
        Else
            btn_Info1_Pause.Checked = False
            PreventUpdatePlaycount = True
            AudioDjStudio1.ResumeSound(0)
            If nSpeakers > 3 And CUsettings.DisableREARspeaker = False Then
                AudioDjStudio1.ResumeSound(1)
            End If
        End If
    End Sub
    Private Sub tmr_StartPlayInfo1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_StartPlayInfo1.Tick
        ' Disables itself first, so each time the timer is enabled it starts playback once.
        tmr_StartPlayInfo1.Enabled = False
        btn_Info1_Play_Click(Nothing, Nothing)
    End Sub
    Public Sub check_PrevNext()
        ' Finds the row whose TITEL_1 path matches the play Tag, ignoring case, then takes the
        ' nearest row above and the nearest row below that hold an existing file. For example, if
        ' the current file is on row 4, row 3 is empty and row 2 exists, PrevFile is row 2's path.
        ' With no match SelRow stays 0, so PrevFile stays empty and the forward search starts at
        ' row 1.
        Dim Filename As String = btn_Info1_Play.Tag
        Dim FileCol As Integer = getTitelColNoFromName("TITEL_1")
        Dim NextFile As String = "" : Dim PrevFile As String = "" : Dim SelRow As Integer = 0
        If FileCol > -1 Then
            For i = 0 To Grid_FullTitleList.Rows.Count - 1
                If LCase(Grid_FullTitleList.GetUserData(i, FileCol)) = LCase(Filename) Then
                    SelRow = i
                    Exit For
                End If
            Next
            For i = SelRow - 1 To 0 Step -1
                If Grid_FullTitleList.GetUserData(i, FileCol) <> "" Then
                    If File.Exists(Grid_FullTitleList.GetUserData(i, FileCol)) = True Then
                        PrevFile = Grid_FullTitleList.GetUserData(i, FileCol)
                        Exit For
                    End If
                End If
            Next
            For i = SelRow + 1 To Grid_FullTitleList.Rows.Count - 1
                If Grid_FullTitleList.GetUserData(i, FileCol) <> "" Then
                    If File.Exists(Grid_FullTitleList.GetUserData(i, FileCol)) = True Then
                        NextFile = Grid_FullTitleList.GetUserData(i, FileCol)
                        Exit For
                    End If
                End If
            Next
        End If
        ' Both buttons are always enabled. An empty Tag makes their click handlers do nothing
        ' apart from resetting UserHasSeeked.
        btn_Info1_Prev.Tag = PrevFile
        btn_Info1_Next.Tag = NextFile
        btn_Info1_Prev.Enabled = True
        btn_Info1_Next.Enabled = True
    End Sub
    Public Sub btn_Info1_Prev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_Prev.Click
        ' A press is skipped once when UserHasSeeked is True, and the flag is cleared at the end
        ' either way. Otherwise the handler stops playback, puts the previous file into the play
        ' Tag, plays it, and selects that file's row.
        If UserHasSeeked = False Then
            If btn_Info1_Prev.Tag <> "" Then
                Dim Filename As String = btn_Info1_Prev.Tag
                Dim FileCol As Integer = getTitelColNoFromName("TITEL_1")
                Dim SelRow As Integer = 0
                For i = 1 To Grid_FullTitleList.Rows.Count - 1
                    If LCase(Grid_FullTitleList.GetUserData(i, FileCol)) = LCase(Filename) Then
                        SelRow = i
                        Exit For
                    End If
                Next
                btn_Info1_Stopp_Click(Nothing, Nothing)
                btn_Info1_Play.Tag = Filename
                btn_Info1_Play_Click(Nothing, Nothing)
                ' With ignoreRangeSelect raised while selecting, RowColChange only reloads lyric
                ' settings instead of stopping the playback that was just started. If no row
                ' matched, SelRow 0 selects row 0.
                ignoreRangeSelect = True
                Dim sel As CellRange
                sel = Grid_FullTitleList.GetCellRange(SelRow, 0, SelRow, Grid_FullTitleList.Cols.Count - 1)
                Grid_FullTitleList.Select(sel)
                ignoreRangeSelect = False
            End If
        End If
        UserHasSeeked = False
    End Sub
    Public Sub btn_Info1_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Info1_Next.Click
        ' Works like the previous-track handler, using btn_Info1_Next.Tag as the target file.
        If UserHasSeeked = False Then
            If btn_Info1_Next.Tag <> "" Then
                Dim Filename As String = btn_Info1_Next.Tag
                Dim FileCol As Integer = getTitelColNoFromName("TITEL_1")
                Dim SelRow As Integer = 0
                For i = 1 To Grid_FullTitleList.Rows.Count - 1
                    If LCase(Grid_FullTitleList.GetUserData(i, FileCol)) = LCase(Filename) Then
                        SelRow = i
                        Exit For
                    End If
                Next
                btn_Info1_Stopp_Click(Nothing, Nothing)
                btn_Info1_Play.Tag = Filename
                btn_Info1_Play_Click(Nothing, Nothing)
                ignoreRangeSelect = True
                Dim sel As CellRange
                sel = Grid_FullTitleList.GetCellRange(SelRow, 0, SelRow, Grid_FullTitleList.Cols.Count - 1)
                Grid_FullTitleList.Select(sel)
                ignoreRangeSelect = False
            End If
        End If
        UserHasSeeked = False
    End Sub
    Private Function GetDurchschnittsfarbe(ByVal img As Bitmap, Optional ByVal Quality As Integer = 10, Optional ByVal Abdunkeln As Boolean = True) As Color
        ' Qualität geibt an wieviele bereiche geprüft werden sollen (5 = 25 tests, 10 = 100 tests)
        Dim Farben As New ArrayList(), dx As Integer, dy As Integer
        Dim b As Integer, r As Integer, g As Integer
        ' Samples a Quality × Quality grid of pixels at x = w·k−1 and y = h·k−1. For example, a
        ' 200×100 image with Quality 10 gives w=20 and h=10, samples x = 19, 39, … 199 and y = 9,
        ' … 99, and so takes 100 pixels.
        Dim w As Integer = Floor(img.Width / Quality)
        Dim h As Integer = Floor(img.Height / Quality)
        Dim Standard As Color = Color.White
        Try
            ' bereiche id listeeinlesen
            For x = 1 To Quality
                dx = w * x - 1
                For y = 1 To Quality
                    dy = h * y - 1
                    Farben.Add(img.GetPixel(dx, dy))
                Next
            Next
            ' listenelemtene durchgehen un durchschnitt bilden
            For Each f As Color In Farben
                r += f.R : b += f.B : g += f.G
            Next
            Dim c As Color
            ' The channel sums are divided by the sample count and rounded to whole numbers. This
            ' overload gives full opacity.
            c = Color.FromArgb(r / Farben.Count, g / Farben.Count, b / Farben.Count)
            ' Darkening scales each channel by 0.9 and rounds, so 200 becomes 180.
            If Abdunkeln = True Then ' 10% dunkler
                c = Color.FromArgb(255, Round(c.R * 0.9), Round(c.G * 0.9), Round(c.B * 0.9))
            End If
            Standard = c
        Catch ex As Exception
            ' Any exception returns white. For example, an image narrower than Quality makes w 0,
            ' so GetPixel receives x = −1.
            Return Standard
        End Try
        Return Standard
    End Function

    Private Sub txt_Info1_Lyric_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Info1_Lyric.KeyDown
        ' auf wievielter line bin ich
        Dim line As Integer
        line = txt_Info1_Lyric.GetLineFromCharIndex(txt_Info1_Lyric.SelectionStart)
    End Sub
    Private Sub txt_Info1_Lyric_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Info1_Lyric.LostFocus
        ' An Grid zurückgeben
        ignoreThisClick = True
        Dim Spalte As Integer
        Spalte = getTitelColNoFromName("TITEL_6")
        Grid_FullTitleList.StartEditing(Grid_FullTitleList.Row, Spalte)
        Grid_FullTitleList.AutoSizeCols()
        ignoreThisClick = False
    End Sub
    Private Sub txt_Info1_Lyric_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txt_Info1_Lyric.MouseWheel
        ' Mausrad 1 Stufe = 120
        Dim d As Integer
        ' One wheel notch (Delta 120) moves the panel by 12 pixels, and a positive delta scrolls
        ' up. From 50, Delta 120 gives 38 and Delta −120 gives 62. The result is clamped at 0, and
        ' a value above the maximum throws; the Catch then leaves the position unchanged.
        d = Panel_Info1_Lyric.VerticalScroll.Value + -1 * e.Delta / 10
        If d < 0 Then d = 0
        Try
            Panel_Info1_Lyric.VerticalScroll.Value = d
        Catch ex As Exception
        End Try
    End Sub
End Class
