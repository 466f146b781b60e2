#Region "Imports"

Imports DevComponents.DotNetBar
Imports GB_Helper.GBFunc

#End Region

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "TCP Configset-Daten"

#End Region
#Region "IPStream-Empfang"


    ''' <summary>
    ''' Prepares remote control and does nothing while it is switched off. Any earlier listener is
    ''' stopped and dropped, the messenger timer is started with a one-second first interval, and a
    ''' new listener is created for the configured local IP on port 7777. The listener is not
    ''' started here: ListenerStarted is reset to False, so tmr_Messenger_Tick starts it on its next
    ''' tick.
    ''' </summary>
    Public Sub init_TCPIPStream()
        If CUsettings.Jukebox.AllowRemotecontrol = False Then Exit Sub
        'Eingehende Remote-Control-Aufträge
        If Not Listener Is Nothing Then
            ' A failing Stop is ignored, and the old listener is dropped either way.
            Try
                Listener.Stop()
            Catch ex As Exception

            End Try

            Listener = Nothing
        End If
        tmr_Messenger.Interval = 1000
        tmr_Messenger.Enabled = True

        ListenerStarted = False
        Try
            ' If LocalIP does not parse, the exception is swallowed and Listener stays Nothing.
            ' The Listener.Start in the tick then throws inside its own Try, so ListenerStarted
            ' stays False and the start is tried again on every tick.
            Listener = New System.Net.Sockets.TcpListener(System.Net.IPAddress.Parse(CUsettings.Jukebox.LocalIP.ToString), 7777)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Polls the listener on the UI thread. After the first one-second wait, the timer is re-armed
    ''' at 2 ms, so polling goes on almost continuously. isInMsgTick keeps a tick from starting
    ''' while another one is still in progress.
    ''' </summary>
    Private Sub tmr_Messenger_Tick(sender As Object, e As EventArgs) Handles tmr_Messenger.Tick

        If CUsettings.Jukebox.AllowRemotecontrol = False Then Exit Sub
        If isInMsgTick = True Then Exit Sub
        isInMsgTick = True
        ' Disabling and enabling the timer makes the new 2 ms interval count from now.
        tmr_Messenger.Enabled = False
        tmr_Messenger.Interval = 2
        tmr_Messenger.Enabled = True
        ' A tick does one of two things: it starts the listener, or it handles at most one waiting
        ' connection.
        If ListenerStarted = False Then
            Try
                Listener.Start()
                ListenerStarted = True
            Catch ex As Exception

            End Try

        Else
            Try
                ' A client is accepted only when one is waiting and the previous Host is no longer
                ' connected. Pending is True, so AcceptTcpClient returns without blocking.
                If Listener.Pending = True And Host.Connected = False Then
                    Host = Listener.AcceptTcpClient
                    ' Each Read and Write can hold the UI thread for at most about one second
                    ' before it times out.
                    Host.ReceiveTimeout = 1000
                    Host.SendTimeout = 1000

                    Networkstream1 = Host.GetStream

                    ' The buffer is as large as the receive buffer, and only what one Read returns
                    ' is used. Bytes that are never filled stay zero and become NUL characters in
                    ' the decoded text, which AuswertungEmpfang strips out.
                    Dim bytFrom(Host.ReceiveBufferSize - 1) As Byte
                    Try
                        Networkstream1.Read(bytFrom, 0, Host.ReceiveBufferSize)
                    Catch ex As Exception

                    End Try

                    Dim dataFromClient As String = System.Text.Encoding.ASCII.GetString(bytFrom)


                    ' The reply is "OK" or "FAIL", or empty while remote control is off, and it is
                    ' sent back as ASCII.
                    Dim TXSend As String = AuswertungEmpfang(dataFromClient, False)
                    Dim mySend As Byte() = System.Text.Encoding.ASCII.GetBytes(TXSend)
                    Try
                        Networkstream1.Write(mySend, 0, mySend.Length)
                    Catch ex As Exception

                    End Try

                    ' After one exchange, the stream, the client and the listener are all closed.
                    ' Close waits up to 100 ms for pending data. ListenerStarted is reset, so the
                    ' next tick starts the listener again, and each connection carries exactly one
                    ' command.
                    Networkstream1.Close(100)
                    Host.Close()
                    Listener.Stop()
                    ListenerStarted = False

                    ' The command now stored in RemoteTODO is carried out by
                    ' tmr_RemoteAction_Tick, not here.
                    tmr_RemoteAction.Enabled = True
                End If
            Catch ex As Exception

            End Try

        End If

        isInMsgTick = False

    End Sub
    ''' <summary>
    ''' Parses "device:marker:command" with ":" as the separator. For example, "PHONE:ACA7JB:VOL+"
    ''' plus CR, LF and NULs gives RemoteControlIP "PHONE" and RemoteTODO "VOL+", and the reply is
    ''' "OK". Text with fewer than three parts, such as "a:b", returns "FAIL". Any parts after the
    ''' third are ignored. If the marker differs, RemoteTODO keeps its earlier value, but that value
    ''' is still cleaned and "OK" is returned.
    ''' </summary>
    Private Function AuswertungEmpfang(ByVal TX As String, Optional istOfflineAufarbeitung As Boolean = False) As String
        Dim out As String
        out = ""

        If CUsettings.Jukebox.AllowRemotecontrol = False Then Return ""
        Dim Auswert() As String
        Auswert = Split(TX, ":")
        If UBound(Auswert) >= 2 Then
            RemoteControlIP = Auswert(0)
            Console.WriteLine("Device: " & RemoteControlIP)
            If Auswert(1) = "ACA7JB" Then
                RemoteTODO = Replace(Auswert(2), vbNullChar, "")


            End If
            RemoteTODO = Replace(RemoteTODO, vbCr, "")
            RemoteTODO = Replace(RemoteTODO, vbLf, "")
            RemoteTODO = Trim(RemoteTODO)
            out = "OK"
        Else
            out = "FAIL"
        End If

        Return out
    End Function
    ''' <summary>
    ''' A one-shot timer that carries out RemoteTODO. Every command works on frm_Jukebox's controls,
    ''' so the jukebox area is opened first when it is not the active one. If it does not report
    ''' ready before the serial-time difference exceeds 3, the sub exits without clearing
    ''' RemoteTODO, and the command stays stored.
    ''' </summary>
    Private Sub tmr_RemoteAction_Tick(sender As Object, e As EventArgs) Handles tmr_RemoteAction.Tick
        tmr_RemoteAction.Enabled = False
        If CUsettings.Jukebox.AllowRemotecontrol = False Then
            RemoteTODO = ""
            Exit Sub
        End If
        If Not (ActiveFormName = frm_Jukebox.Name) Then
            JukeboxIsReady = False

            open_Jukebox()
            My.Application.DoEvents()

            Dim vonz As Double = TimeToSerialNow()
            ' Messages are pumped so the jukebox can finish loading and set JukeboxIsReady.
            Do While JukeboxIsReady = False
                My.Application.DoEvents()
                If TimeToSerialNow() - vonz > 3 Then
                    Exit Sub
                End If
            Loop

        End If

        ' The prefix commands are tested before the exact ones. VOLUME uses its last three
        ' characters as the new volume, so "VOLUME050" gives 50. The slider, player 0 and the
        ' settings all receive that value.
        If Strings.Left(RemoteTODO, 6) = "VOLUME" Then
            Dim Val As Integer
            Val = CInt(Strings.Right(RemoteTODO, 3))
            frm_Jukebox.Slider_Volume.Value = Val
            frm_Jukebox.AudioDjStudio1.SetPlayerVolume(0, CShort(Val))
            CUsettings.Jukebox.PlayerVolume = Val
        ElseIf Strings.Left(RemoteTODO, 7) = "SHUFFLE" And Len(RemoteTODO) > 7 Then
            Dim ZufallTyp, ZufallAnzahl As Integer
            Dim ZufSPLIT As String
            ZufSPLIT = Strings.Right(RemoteTODO, 6)
            ZufallTyp = CInt(Strings.Left(ZufSPLIT, 3))
            ZufallAnzahl = CInt(Strings.Right(ZufSPLIT, 3))
            CUsettings.Jukebox.ZufallTyp = ZufallTyp
            CUsettings.Jukebox.ZufallAnzahl = ZufallAnzahl
            frm_Jukebox.Build_Zufallsliste(False)
        ElseIf Strings.Left(RemoteTODO, 12) = "PLAYLISTPLAY" Then
            Dim PLNAME As String
            PLNAME = Strings.Right(RemoteTODO, Len(RemoteTODO) - 12)

            For Each FoundNode As DevComponents.AdvTree.Node In frm_Jukebox.Tree1.FindNodeByName("JUKEBOXPLAYLISTS").Nodes

                If FoundNode.Text = PLNAME Then
                    frm_Jukebox.Tree1.SelectedNode = FoundNode

                    frm_Jukebox.Grid2.Focus()
                    frm_Jukebox.Grid2.Col = 2
                    frm_Jukebox.Grid2.Col = 1
                    frm_Jukebox.tmr_PlayStart.Enabled = True
                    Exit For
                End If
            Next
        Else

            Select Case RemoteTODO

                ' The volume moves in steps of 2 and is clamped to 0..100. For example, 1 becomes
                ' 0, and 99 becomes 100.
                Case "VOL-"
                    Dim Mynewval As Integer = CInt(frm_Jukebox.Slider_Volume.Value)
                    Dim val2 As Integer = Mynewval - 2
                    If val2 < 0 Then val2 = 0
                    If val2 > 100 Then val2 = 100
                    frm_Jukebox.Slider_Volume.Value = val2
                    frm_Jukebox.AudioDjStudio1.SetPlayerVolume(0, CShort(val2))
                    CUsettings.Jukebox.PlayerVolume = val2
                Case "VOL+"
                    Dim Mynewval As Integer = CInt(frm_Jukebox.Slider_Volume.Value)
                    Dim val2 As Integer = Mynewval + 2
                    If val2 < 0 Then val2 = 0
                    If val2 > 100 Then val2 = 100
                    frm_Jukebox.Slider_Volume.Value = val2
                    frm_Jukebox.AudioDjStudio1.SetPlayerVolume(0, CShort(val2))
                    CUsettings.Jukebox.PlayerVolume = val2
                Case "STOPP"
                    frm_Jukebox.btn_Stopp_Click(Nothing, Nothing)
                Case "NEXT"
                    frm_Jukebox.btn_Next_Click(Nothing, Nothing)
                Case "PREV"
                    frm_Jukebox.btn_Prev_Click(Nothing, Nothing)
                Case "PLAY"
                    frm_Jukebox.btn_Play_Click(Nothing, Nothing)
                Case "PAUSE"
                    frm_Jukebox.btn_Pause_Click(Nothing, Nothing)
                ' A visible play button means nothing is playing, so play is pressed. Otherwise
                ' pause is pressed.
                Case "PLAYPAUSE"
                    If frm_Jukebox.btn_Play.Visible = True Then
                        frm_Jukebox.btn_Play_Click(Nothing, Nothing)
                    Else
                        frm_Jukebox.btn_Pause_Click(Nothing, Nothing)
                    End If
                Case "TOP50"
                    frm_Jukebox.btn_Top50_Click(Nothing, Nothing)
                Case "SHUFFLE"
                    frm_Jukebox.btn_Zufallsliste_Click(Nothing, Nothing)

            End Select

        End If
        ' Cleared after every command that reaches this point, including an unknown one.
        RemoteTODO = ""
    End Sub

#End Region

#Region "Events"
    Private Sub DisplaySettingsChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub DisplaySettingsChanging(sender As Object, e As EventArgs)

    End Sub
    Private Sub EventsThreadShutdown(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' Font, palette, time and timer changes restart the worker threads.
    ''' </summary>
    Private Sub InstalledFontsChanged(sender As Object, e As EventArgs)
        ThreadsNeustarten()
    End Sub
    Private Sub PaletteChanged(sender As Object, e As EventArgs)
        ThreadsNeustarten()
    End Sub
    ''' <summary>
    ''' On suspend the threads are only told to stop, and on resume they are started again.
    ''' </summary>
    Private Sub PowerModeChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs)
        Select Case e.Mode
            Case Microsoft.Win32.PowerModes.Suspend
                StoppThreads()
            Case Microsoft.Win32.PowerModes.Resume
                StartThreads()
        End Select
    End Sub
    Private Sub SessionEnded(sender As Object, e As Microsoft.Win32.SessionEndedEventArgs)

    End Sub
    Private Sub SessionEnding(sender As Object, e As Microsoft.Win32.SessionEndingEventArgs)

    End Sub
    ''' <summary>
    ''' Locking the session stops the workers, and unlocking starts them again.
    ''' </summary>
    Private Sub SessionSwitch(sender As Object, e As Microsoft.Win32.SessionSwitchEventArgs)
        Select Case e.Reason
            Case Microsoft.Win32.SessionSwitchReason.SessionLock
                StoppThreads()
            Case Microsoft.Win32.SessionSwitchReason.SessionUnlock
                StartThreads()
        End Select
    End Sub
    Private Sub TimeChanged(sender As Object, e As EventArgs)
        ThreadsNeustarten()
    End Sub
    Private Sub TimerElapsed(sender As Object, e As Microsoft.Win32.TimerElapsedEventArgs)
        ThreadsNeustarten()
    End Sub
    Private Sub UserPreferenceChanged(sender As Object, e As Microsoft.Win32.UserPreferenceChangedEventArgs)
        Console.WriteLine("Systemevent, UserPreferenceChanged: " & e.Category.ToString)

    End Sub
    Private Sub UserPreferenceChanging(sender As Object, e As Microsoft.Win32.UserPreferenceChangingEventArgs)

    End Sub

#End Region
#Region "Starten/Stoppen Threads"
    ''' <summary>
    ''' Sets the cancel flag, then pumps messages until RunningThreadCount reaches 0 or the
    ''' serial-time difference exceeds 2; in the second case it beeps. The flag is then cleared and,
    ''' unless the program is closing, StartThreads runs. StartThreads keeps any thread still alive,
    ''' so a thread that did not stop keeps running.
    ''' </summary>
    Private Sub ThreadsNeustarten()
        RestartingAllThreads = True
        CancelAllThreads = True

        'Warten bis Threads gestoppt (kann dauern, und kann doch nicht gestoppt werden: max. 2sekunden
        Dim vonz As Double = TimeToSerialNow()
        Do While RunningThreadCount > 0
            My.Application.DoEvents()
            If TimeToSerialNow() - vonz > 2 Then
                My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
                Exit Do
            End If
        Loop
        CancelAllThreads = False
        If isOnClosing = False Then StartThreads()
    End Sub
    ''' <summary>
    ''' Only signals: the workers have to notice CancelAllThreads themselves, and nothing here waits
    ''' for them. They run again only after StartThreads.
    ''' </summary>
    Public Sub StoppThreads()
        CancelAllThreads = True

    End Sub

#End Region

#Region "Useridle"
    ''' <summary>
    ''' Once the user is idle, FilGrd_Querys is cut to its newest 100 entries from the front. For
    ''' example, 130 entries lose the first 30.
    ''' </summary>
    Private Sub checkUserIDLE_UserIdle(sender As Object, e As EventArgs) Handles checkUserIDLE.UserIdle
        User_is_IDLE = True
        Console.WriteLine("User ist jetzt IDLE")
        'FilegridScan auf 100 Einträge reduzieren
        If FilGrd_Querys.Count > 100 Then
            Do While FilGrd_Querys.Count > 100
                FilGrd_Querys.RemoveAt(0)
            Loop
        End If
    End Sub
    Private Sub checkUserIDLE_UserWakeup(sender As Object, e As EventArgs) Handles checkUserIDLE.UserWakeup
        User_is_IDLE = False
        Console.WriteLine("User-Wakeup")
    End Sub

#End Region

#Region "WndProcs und Geräte-Erstellung"

    ''' <summary>
    ''' The base WndProc runs first. After that, a configuration change, device arrival or completed
    ''' removal restarts the device tree's rebuild timer, but only when the devices area is loaded
    ''' and active. Exceptions are swallowed.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)


        Try
            MyBase.WndProc(m)

            Select Case m.Msg
                Case WM_DEVICECHANGE
                    Select Case m.WParam.ToInt32
                        Case DBT_CONFIGCHANGED
                            If Loaded_Geraete And ActiveFormName = frm_Geraete.Name Then frm_Geraete.tmr_BuildTree.Enabled = True
                        Case DBT_DEVICEARRIVAL
                            If Loaded_Geraete And ActiveFormName = frm_Geraete.Name Then frm_Geraete.tmr_BuildTree.Enabled = True
                        Case DBT_DEVICEREMOVECOMPLETE
                            If Loaded_Geraete And ActiveFormName = frm_Geraete.Name Then frm_Geraete.tmr_BuildTree.Enabled = True
                    End Select
            End Select

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
