Imports AudioDjStudio
Imports DevComponents.AdvTree

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    ' The handlers the devices window was missing for its tree, its sync buttons and its player.
    ' The player handlers follow the library window's (frm_Bibliothek.LangTexte.vb and .Player.vb),
    ' adapted to this window's timer, stop button and settings.

#Region "Baum und Synchronisation"

    ''' <summary>
    ''' Every change of the devices (load, a device plugged in or out, a player added, deleted or
    ''' synchronised, a refresh) starts this timer, so a burst of changes builds the tree once. The
    ''' tree is always built in full, since the players in the database may have changed too.
    ''' </summary>
    Private Sub tmr_BuildTree_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_BuildTree.Tick
        tmr_BuildTree.Enabled = False
        If isOnClosing Then Exit Sub
        ' A build still running comes back on the next tick.
        If isBuildTree Then
            tmr_BuildTree.Enabled = True
            Exit Sub
        End If
        ' The devices the tree is built from, for tmr_WatchGeraete to notice the next change.
        GeraeteStand = GeraeteJetzt()
        BuildTree(True)
    End Sub

    ''' <summary>
    ''' Synchronises the player of the selected node (or of the selected playlist) with the
    ''' archive, by its kind as stored in the node's TagString: iPod and iPhone, Windows Mobile, or
    ''' a player that is a drive (its letter is field 5 while it is connected). Only connected
    ''' players can be synchronised, as Open_Player enables the buttons.
    ''' </summary>
    Private Sub btn_Synchronisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Synchronisieren.Click, btn_Synchronisieren2.Click
        If Tree1.SelectedNodes.Count <> 1 Then Exit Sub
        Dim PlayerNode As Node = Tree1.SelectedNode
        If Strings.Left(PlayerNode.Name, 9) = "PLAYLIST◊" Then PlayerNode = PlayerNode.Parent
        If PlayerNode Is Nothing OrElse Strings.Left(PlayerNode.Name, 7) <> "PLAYER◊" Then Exit Sub
        If PlayerNode.Parent Is Nothing OrElse PlayerNode.Parent.Name <> "ANGESCHLOSSEN" Then Exit Sub

        Dim PlayerID As String = Split(PlayerNode.Name, "◊")(1)
        Dim Teile() As String = Split(PlayerNode.TagString, "¦")
        If UBound(Teile) < 5 Then ReDim Preserve Teile(5)
        Select Case Val(Teile(0))
            Case 2, 3
                Synchronisieren_iPod(PlayerID)
            Case 4
                Synchronisieren_WindowsMobile(PlayerID)
            Case Else
                If Teile(5) <> "" Then Synchronisieren_MP3Player(PlayerID, Teile(5))
        End Select
    End Sub

    Private Sub btn_Synchronisieren_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Synchronisieren.EnabledChanged
        ' The button of the tree's ribbon follows the one of the player ribbon.
        btn_Synchronisieren2.Enabled = btn_Synchronisieren.Enabled
    End Sub

#End Region

#Region "Player"

    Private Sub AudioDjStudio1_CdPlayerStatusChanged(ByVal sender As Object, ByVal e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        ' A newly inserted audio CD resets the engines only while this window is the active one
        ' and the CD archiving window is not open.
        If AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = AudioDjStudio.enumCdStatus.CDDA And LoadComplete And ActiveFormName = Me.Name Then
            If Not Geoeffnet_CDArchivieren Then
                WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
            End If
        End If
    End Sub

    Private Sub AudioDjStudio1_SoundClosed(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundClosed
        If Not LoadComplete Or e.nPlayerIndex <> 0 Then Exit Sub
        btn_Info1_JetztScrollStarten.Enabled = False
        frmMain.btn_Stopp_Geraete.Visible = False
        btn_Stopp.Enabled = False
        btn_Pause.Visible = False
        btn_Play.Visible = True
        tmr_WatchGeraetePlay.Enabled = False
        Slider_Pos.Value = 0
        Slider_Pos.Enabled = False
        lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag & "", "&", "&&")
        ' Pending tag operations run once player 0 has let go of its file.
        WP.Exec_Pending_Tag_Operations()
    End Sub

    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
        If Not LoadComplete Or e.nPlayerIndex <> 0 Then Exit Sub
        btn_Info1_JetztScrollStarten.Enabled = False
        frmMain.btn_Stopp_Geraete.Visible = False
        btn_Stopp.Enabled = False
        btn_Pause.Visible = False
        btn_Play.Visible = True
        tmr_WatchGeraetePlay.Enabled = False
        Slider_Pos.Value = 0
        Slider_Pos.Enabled = False
        lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag & "", "&", "&&")
        Try
            AudioDjStudio1.CloseSound(0)
        Catch ex As Exception
        End Try
        Try
            AudioDjStudio1.CloseSound(1)
        Catch ex As Exception
        End Try
        ' The next title starts by itself only while Next is enabled.
        If btn_Next.Enabled Then tmr_NextPlay.Enabled = True
    End Sub

    Private Sub tmr_NextPlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_NextPlay.Tick
        tmr_NextPlay.Enabled = False
        btn_Next_Click(Nothing, Nothing)
    End Sub

    Private Sub AudioDjStudio1_SoundPlaying(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundPlaying
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Or Not LoadComplete Then Exit Sub
        If e.nPlayerIndex <> 0 Then Exit Sub

        CUsettings.Nutz.Play_In_Geraete += 1
        AudioDjStudio1.SetPlayerVolume(0, CUsettings.Geraete.PlayerVolume)
        AudioDjStudio1.SetPlayerVolume(1, CUsettings.Geraete.PlayerVolume)

        ' Read before the call, so a resume or seek that set it is not counted as a new play.
        Dim PlaycountGesperrt As Boolean = PreventUpdatePlaycount
        WP.SetztePlayer_und_PlayCount(AudioDjStudio1, 0, True, True)

        btn_Play.Visible = False
        btn_Pause.Checked = False
        btn_Pause.Visible = True
        btn_Stopp.Enabled = True
        Slider_Pos.Enabled = True
        frmMain.btn_Stopp_Geraete.Visible = True

        ' Tag_PlayBt holds "path|grid row|length".
        Dim Play() As String = Split(Tag_PlayBt & "", "|")
        If UBound(Play) >= 1 Then
            Dim PlayRow As Integer = CInt(Val(Play(1)))
            If PlayRow > 0 And PlayRow < Grid1.Rows.Count Then
                Dim PlayText As String = Grid1.GetUserData(PlayRow, getColNoFromName("WIF")) & ""
                Dim SizePlay As String = AudioDjStudio1.GetLoadedSoundFile(0)
                ' A short 8.3 name is turned back into the long one before comparing.
                If SizePlay.Contains("~") Then
                    Dim t As String = GB_Helper.GBFF.FilenameOnly(SizePlay, False)
                    If Len(t) = 12 And t = UCase(t) Then
                        Try
                            SizePlay = New System.IO.FileInfo(SizePlay).FullName
                        Catch ex As Exception
                        End Try
                    End If
                End If
                If PlayText = SizePlay Then
                    Dim iSpalte As Integer = getColNoFromName("ANZGEHOERT")
                    If Not PlaycountGesperrt And iSpalte > -1 Then
                        Grid1.SetData(PlayRow, iSpalte, Format((Val(Grid1.GetData(PlayRow, iSpalte)) + 1), "############"))
                    End If
                    iSpalte = getColNoFromName("ZULGEHOERT")
                    If iSpalte > -1 Then Grid1.SetData(PlayRow, iSpalte, Format(Now, "d"))

                    lbl_Info1_PlayTitle.Tag = Grid1.GetUserData(PlayRow, getColNoFromName("INTERPRET")) & " - <b>" & Grid1.GetData(PlayRow, getColNoFromName("TITEL")) & "</b>"

                    iSpalte = getColNoFromName("LYRIC")
                    If iSpalte > -1 Then
                        txt_Lyric.Text = Grid1.GetData(PlayRow, iSpalte) & ""
                        txt_Lyric.Tag = Grid1.GetUserData(PlayRow, iSpalte) & ""
                        Tag_Lyric = CStr(txt_Lyric.Tag)
                        ' The lyric user data holds "start position|scroll flag".
                        Dim TagL() As String = Split(CStr(txt_Lyric.Tag), "|")
                        ReDim Preserve TagL(1)
                        LyricStartScroll = Val(TagL(0))
                        Try
                            Panel_Info1_Lyric.VerticalScroll.Value = 0
                        Catch ex As Exception
                        End Try
                        chk_ScrollThisLyric.Checked = (Val(TagL(1)) <> 0)
                    End If
                End If
            End If
        End If

        tmr_WatchGeraetePlay.Enabled = True
        btn_Info1_JetztScrollStarten.Enabled = True
    End Sub

    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped
        If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_STOPPED Or Not LoadComplete Then Exit Sub
        If e.nPlayerIndex <> 0 Then Exit Sub
        btn_Info1_JetztScrollStarten.Enabled = False
        frmMain.btn_Stopp_Geraete.Visible = False
        btn_Stopp.Enabled = False
        btn_Pause.Visible = False
        btn_Play.Visible = True
        tmr_WatchGeraetePlay.Enabled = False
        Slider_Pos.Value = 0
        Slider_Pos.Enabled = False
        lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag & "", "&", "&&")
        Try
            AudioDjStudio1.CloseSound(0)
        Catch ex As Exception
        End Try
        Try
            AudioDjStudio1.CloseSound(1)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
