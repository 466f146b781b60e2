Imports System.Data.OleDb

''' <summary>
''' Finds a listening sample for the title in Hoerprobe_Artist / Hoerprobe_Title: the music files of
''' the library that match it (the program's own loose artist/title match,
''' WP.AlternativeDateiSuche_Suchstring_CDZuordnung), best bit rate first. "Listen" plays 30 seconds
''' from a third into the chosen file on the dialog's own player.
''' </summary>
Public Class frm_HoerprobeSuchen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Length of one sample in milliseconds. The timer adds its Interval on each tick until this is
    ''' reached, so the real length is rounded up to whole ticks; with a 1000 ms interval playback
    ''' stops on the 30th tick.
    ''' </summary>
    Private Const ProbeMS As Integer = 30000
    ''' <summary>
    ''' Set on the first play, when the sound system is set up once. It also keeps ProbeStoppen from
    ''' calling the player if the form closes before anything was played.
    ''' </summary>
    Private PlayerBereit As Boolean
    Private GespieltMS As Integer

    Private Sub frm_HoerprobeSuchen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9530)
        lbl_Info.Text = String.Format(LangTxt(9531), Hoerprobe_Artist, Hoerprobe_Title)
        btn_Play.Text = LangTxt(9532)
        btn_Stopp.Text = LangTxt(9533)
        btn_Schliessen.Text = LangTxt(9508)
        With Grid1
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(1417)
            .Cols(1).Caption = LangTxt(1501)
            .Cols(2).Caption = LangTxt(1418)
            .Cols(3).Caption = LangTxt(1502)
            .Cols(0).Width = 150 : .Cols(1).Width = 170 : .Cols(2).Width = 140 : .Cols(3).Width = 60
        End With
        CUsettings.Nutz.Hoerprobe_Gesucht += 1
        TitelSuchen()
        CenterToParent()
    End Sub

    ''' <summary>Fills the grid with the matching library files; the user data of column 0 is the path.</summary>
    Friend Sub TitelSuchen()
        ' Only the header row is kept, so data rows start at 1, which is why the row checks below
        ' compare with 1.
        Grid1.Rows.Count = 1
        ' The search is skipped only when both artist and title are blank; one blank value still
        ' searches.
        If Trim(Hoerprobe_Artist) = "" And Trim(Hoerprobe_Title) = "" Then
            lbl_Status.Text = LangTxt(9534)
            btn_Play.Enabled = False
            Exit Sub
        End If
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand(WP.AlternativeDateiSuche_Suchstring_CDZuordnung(Hoerprobe_Artist, Hoerprobe_Title), conn)
        ' File IDs are read from column 2 of the first query into a list. The second query then
        ' reuses the same command and connection once the first reader is closed.
        Dim IDs As New List(Of String)
        conn.Open()
        ' Errors in the first query are swallowed. The list then holds whatever was read before
        ' the error, possibly nothing, and the grid shows the not-found state.
        Try
            Dim rd As OleDbDataReader = cmd.ExecuteReader()
            While rd.Read()
                IDs.Add(rd.GetString(2))
            End While
            rd.Close()
        Catch ex As Exception
        End Try
        cmd.CommandText = "SELECT Source, Artist, Title, Album, Duration FROM Musik_Dateien WHERE FileID=?"
        For Each ID As String In IDs
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", ID)
            Dim rd As OleDbDataReader = cmd.ExecuteReader()
            If rd.Read() Then
                Dim Datei As String = Restore_Sonderzeichen(CStr(rd("Source")))
                ' Files missing on disk are left out, so every grid row points to a path that
                ' existed at search time.
                If IO.File.Exists(Datei) Then
                    Dim r As Integer = Grid1.Rows.Count
                    Grid1.Rows.Count = r + 1
                    Grid1.SetData(r, 0, Restore_Sonderzeichen(CStr(rd("Artist"))))
                    Grid1.SetData(r, 1, Restore_Sonderzeichen(CStr(rd("Title"))))
                    Grid1.SetData(r, 2, Restore_Sonderzeichen(CStr(rd("Album"))))
                    ' Duration is in milliseconds and CInt rounds, e.g. 245600 gives 245.6, which
                    ' gives 246 seconds, shown as 4:06.
                    Dim Sek As Integer = CInt(Val(rd("Duration")) / 1000)
                    Grid1.SetData(r, 3, Format(Sek \ 60, "0") & ":" & Format(Sek Mod 60, "00"))
                    Grid1.SetUserData(r, 0, Datei)
                End If
            End If
            rd.Close()
        Next
        conn.Close()
        conn.Dispose()
        If Grid1.Rows.Count > 1 Then
            ' The first data row is selected so Play works without a click in the grid.
            Grid1.Row = 1
            lbl_Status.Text = ""
            btn_Play.Enabled = True
        Else
            lbl_Status.Text = LangTxt(9534)
            btn_Play.Enabled = False
        End If
        btn_Stopp.Enabled = False
    End Sub

    Friend Sub btn_Play_Click(sender As Object, e As EventArgs) Handles btn_Play.Click
        ' A row below 1 is the header or no selection.
        If Grid1.Row < 1 Then Exit Sub
        Dim Datei As String = CStr(Grid1.GetUserData(Grid1.Row, 0))
        If Not PlayerBereit Then
            AudioDjStudio1.InitSoundSystem(1, 0, 0, 0, 0)
            PlayerBereit = True
        End If
        ' If the file cannot be loaded, the method returns with the timer and buttons unchanged.
        If AudioDjStudio1.LoadSound(0, Datei) <> AudioDjStudio.enumErrorCodes.ERR_NOERROR Then Exit Sub
        ' Playback starts at a third of the reported duration by integer division, e.g. 240000
        ' gives 80000.
        AudioDjStudio1.SeekSound(0, AudioDjStudio1.GetSoundDuration(0) \ 3)
        AudioDjStudio1.PlaySound(0)
        ' Resetting the counter gives each play the full ProbeMS.
        GespieltMS = 0
        tmr_Probe.Enabled = True
        btn_Stopp.Enabled = True
        lbl_Status.Text = String.Format(LangTxt(9535), Grid1.GetData(Grid1.Row, 0) & " - " & Grid1.GetData(Grid1.Row, 1))
    End Sub

    ''' <summary>
    ''' This is the one stop path, used by the timer, the end of the sound, the Stop button and form
    ''' closing. The timer is turned off first so no further tick fires.
    ''' </summary>
    Private Sub ProbeStoppen()
        tmr_Probe.Enabled = False
        If PlayerBereit Then
            AudioDjStudio1.StopSound(0)
            AudioDjStudio1.CloseSound(0)
        End If
        btn_Stopp.Enabled = False
        lbl_Status.Text = ""
    End Sub

    Private Sub tmr_Probe_Tick(sender As Object, e As EventArgs) Handles tmr_Probe.Tick
        ' Elapsed time is counted from timer ticks, not from the player position.
        GespieltMS += tmr_Probe.Interval
        If GespieltMS >= ProbeMS Then ProbeStoppen()
    End Sub

    Private Sub AudioDjStudio1_SoundDone(sender As Object, e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
        ' A file that ends before ProbeMS also ends the sample.
        ProbeStoppen()
    End Sub

    Private Sub btn_Stopp_Click(sender As Object, e As EventArgs) Handles btn_Stopp.Click
        ProbeStoppen()
    End Sub

    Private Sub Grid1_DoubleClick(sender As Object, e As EventArgs) Handles Grid1.DoubleClick
        ' A double-click plays the row it selects, the same as the Play button.
        btn_Play_Click(Nothing, Nothing)
    End Sub

    Private Sub frm_HoerprobeSuchen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ProbeStoppen()
    End Sub

End Class
