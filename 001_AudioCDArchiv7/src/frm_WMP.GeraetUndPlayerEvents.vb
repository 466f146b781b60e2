' Adds the grid's selected tracks to a player device and, optionally, to a named playlist on it,
' and also builds tooltips, loads the saved player settings and reacts to AudioDjStudio player
' events. Add_Geraet_Click reads the existing Player_Tracks and iPod_Playlists rows, queues
' parameterized INSERT/DELETE commands, runs them through Set_SQL_Command, then refreshes song
' counts and the device popup. The player event handlers do nothing until LoadComplete is True.
' Player 0 is the grid's own playback: its BPM result goes into a grid row, and when its sound
' ends tmr_NextPlay starts the next track. Player 1's BPM result goes into the Bib_ fields
' instead.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Threading
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports AudioDjStudio
Imports System.Data
Imports System.Data.OleDb
Imports RDOTest
Imports Microsoft.VisualBasic
Imports DevComponents.DotNetBar

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The button Tag must hold "id◌name", so "7◌Car" gives GeraetID "7" and GeraetName "Car"; a
    ''' Tag without the separator makes a(1) throw.
    ''' </summary>
    Private Sub Add_Geraet_Click(sender As Object, e As EventArgs)
        Dim a() As String = Split(DirectCast(sender, DevComponents.DotNetBar.ButtonItem).Tag, "◌")
        Dim GeraetID As String = a(0)
        Dim GeraetName As String = a(1)
        Dim ColNoWin As Integer = getColNoFromName("WINICON")
        Dim ColNoAlbum As Integer = getColNoFromName("ALBUM")
        Dim ColNoArtist As Integer = getColNoFromName("INTERPRET")
        Dim ColNoTitel As Integer = getColNoFromName("TITEL")

        ' The marker name opens the naming dialog. ResultNeuePlaylist is cleared before the dialog
        ' and read only on an OK result, so a cancelled dialog leaves the name "*".
        If GeraetName = "***NEUEPLAYLIST***" Then
            GeraetName = "*"
            ResultNeuePlaylist = ""
            Dim myfrm As New frm_PlaylistNeuName
            If myfrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                GeraetName = ResultNeuePlaylist
            End If
            myfrm.Dispose()
        End If
        ' "*" means no usable name, so the message is shown and the method leaves before the wait
        ' cursor or any database work.
        If GeraetName = "*" Then
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1859), GB_Helper.LangTxt(1860), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
            Exit Sub
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' DoEvents lets the wait cursor paint before the database work blocks the UI thread.
        My.Application.DoEvents()

        Dim Cmds As ArrayList
        Dim Init_Cmds As New ArrayList
        Dim oConn As OleDb.OleDbConnection = Nothing
        Dim oCmmd As OleDb.OleDbCommand
        Dim strCONN As String
        Dim oReader As OleDb.OleDbDataReader = Nothing

        strCONN = oConnConStr
        Try
        oConn = New Data.OleDb.OleDbConnection(strCONN)
        oCmmd = New OleDb.OleDbCommand
        oCmmd.Connection = oConn

        oConn.Open()

        'Schauen ob Name schon vorhanden ist
        Cmds = New ArrayList
        Dim x, n As Integer
        Dim FileID, s As String

        ' Collects the trimmed, lowercased "album¦artist¦title" keys of every track already on
        ' this device, so the same song stored under a different ACAFileID is not added twice.
        Set_SQL_Command(oCmmd, "SELECT Album, Artist, Title FROM tmp_WMP, Player_Tracks WHERE Player_Tracks.PlayerID=? AND Player_Tracks.ACAFileID=tmp_WMP.FileID", GeraetID)
        oReader = oCmmd.ExecuteReader
        While oReader.Read
            Cmds.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(oReader(0))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(oReader(1))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(oReader(2))))))
        End While
        oReader.Close()

        ' Row 0 is never examined; only selected rows from 1 upward are processed.
        For x = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(x).Selected Then
                ' Appending "" turns a missing user-data value into an empty string rather than
                ' Nothing.
                Dim ACAFileID As String = CStr(Grid1.GetUserData(x, ColNoWin)) & ""
                ' The number of existing links picks the branch. 0 queues an insert (unless the
                ' metadata key already exists). 1 reads the stored FileID for the playlist row.
                ' More than 1 collapses the duplicates into a single fresh row.
                Set_SQL_Command(oCmmd, "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", GeraetID, ACAFileID)
                FileID = ""
                n = 0
                oReader = oCmmd.ExecuteReader
                oReader.Read()
                Try
                    ' If reading the count fails, n stays 0 and the row is treated as new.
                    n = Val(oReader.Item(0))
                Catch ex As Exception
                End Try
                oReader.Close()

                If n = 0 Then
                    ' For example, album "Abbey Road", artist "The Beatles" and title "Something"
                    ' give "abbey road¦the beatles¦something". If that key is in Cmds, only a
                    ' console note is written, but the playlist step below still runs.
                    s = Trim(LCase(Grid1.GetData(x, ColNoAlbum))) & "¦" & Trim(LCase(Grid1.GetUserData(x, ColNoArtist))) & "¦" & Trim(LCase(Grid1.GetData(x, ColNoTitel)))
                    If Cmds.Contains(s) = False Then
                        Init_Cmds.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", GeraetID, ACAFileID})
                    Else
                        Console.Write("Unter anderer ID schon vorhanden!")
                    End If
                ElseIf n = 1 Then
                    Set_SQL_Command(oCmmd, "SELECT FileID FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", GeraetID, ACAFileID)
                    oReader = oCmmd.ExecuteReader
                    oReader.Read()
                    Try
                        FileID = oReader.GetString(0)
                    Catch ex As Exception
                    End Try
                    oReader.Close()
                Else
                    ' The delete and reinsert are only queued here. Resetting n keeps the later
                    ' code from seeing the old count when no playlist name is set.
                    Init_Cmds.Add(New Object() {"DELETE FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", GeraetID, ACAFileID})
                    Init_Cmds.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", GeraetID, ACAFileID})
                    n = 0
                End If
                ' An empty name from the Tag adds tracks to the device only. The lookup passes 0
                ' and the insert passes 255 as Remove_Sonderzeichen's third argument.
                If GeraetName <> "" Then
                    n = 0
                    Set_SQL_Command(oCmmd, "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?", GeraetID, Remove_Sonderzeichen(GeraetName, True, 0, False), ACAFileID)
                    oReader = oCmmd.ExecuteReader
                    oReader.Read()
                    Try
                        n = Val(oReader.Item(0))
                    Catch ex As Exception
                    End Try
                    oReader.Close()

                    If n = 0 Then
                        ' FileID is still "" unless the single-link branch above read a value.
                        Init_Cmds.Add(New Object() {"INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, ?, ?)", GeraetID, Remove_Sonderzeichen(GeraetName, True, 255, False), FileID, ACAFileID})
                    End If
                End If
            End If
        Next x

        ' Commands run only after every check is done, so all rows are judged against the state
        ' from before this click. A failing command is ignored and the remaining ones still run.
        For n = 0 To Init_Cmds.Count - 1
            Set_SQL_Command(oCmmd, DirectCast(Init_Cmds(n), Object()))
            Try
                oCmmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next n

        ' The connection is closed before the counts update; the Finally block disposes it again.
        oConn.Close()
        oConn.Dispose()

        WP.Update_PlayerSongCounts()

        ' The device popup is rebuilt only when a name was used, so a newly created playlist
        ' appears in it.
        If GeraetName <> "" Then BuildGeraetePopup()

        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        Finally
            ' Runs on success and on exceptions. It closes a reader left open by a failed step and
            ' always restores the default cursor.
            If oReader IsNot Nothing AndAlso Not oReader.IsClosed Then oReader.Close()
            If oConn IsNot Nothing Then oConn.Dispose()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Element 0 is the SQL text and each further element becomes one positional "?" parameter, in
    ''' order. Parameters are cleared first because one command object is reused. A queued Object()
    ''' array, as in Add_Geraet_Click, is passed straight in as the ParamArray.
    ''' </summary>
    Private Sub Set_SQL_Command(ByVal oCmmd As OleDb.OleDbCommand, ByVal ParamArray SQLundWerte() As Object)
        oCmmd.CommandText = CStr(SQLundWerte(0))
        oCmmd.Parameters.Clear()
        For i As Integer = 1 To SQLundWerte.Length - 1
            oCmmd.Parameters.AddWithValue("?", SQLundWerte(i))
        Next i
    End Sub

    ''' <summary>
    ''' c is used late-bound: its image and AlternateShortCutText are read only if it has them, and
    ''' a missing member falls into the Catch blocks.
    ''' </summary>
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String, Optional ByVal Header As String = "", Optional ByVal BodyImg As Image = Nothing)
        Dim a As New SuperTooltipInfo

        With a
            If CUsettings.ToolTipps.KleineTooltipps = True Then
                'Kurze Tooltipps
                Header = ""
                .BodyImage = Nothing
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 8)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 200
                End With
                ' For example, a 90-character text becomes its first 75 characters plus " ...".
                If Len(Text) > 75 Then Text = Microsoft.VisualBasic.Left(Text, 75) & " ..."
            Else
                With Me.SuperTooltip1
                    SetTooltipFont(Me.SuperTooltip1, 9)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 400
                End With
                If BodyImg Is Nothing Then
                    'bei webbrowser geht default image nicht -> (verteilungslink) geht nicht
                    Try
                        ' The control's own image is used only when it is narrower than 100
                        ' pixels; otherwise, or if reading it fails, the main icon is shown.
                        If c.image Is Nothing = False Then
                            If c.image.size.width < 100 Then
                                .BodyImage = c.image
                            Else
                                .BodyImage = My.Resources.MainIcon_32
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32
                    End Try
                Else
                    Try
                        .BodyImage = BodyImg
                    Catch ex As Exception
                    End Try
                End If
            End If
            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color

            Dim x As String = ""
            ' x stays "" in short mode or when c has no shortcut text, which leaves the footer
            ' empty.
            If CUsettings.ToolTipps.KleineTooltipps = False Then
                Try
                    x = c.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If
            If x <> "" Then
                .FooterText = "[" & WP.LocalizeShortcutText(x) & "]"
            Else
                .FooterText = ""
            End If
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If
        End With
        Me.SuperTooltip1.SetSuperTooltip(c, a)
    End Sub

    Sub Einstellungen_WMP_Laden()
        ' On the first run the volume is set to 100 before being applied, so a new install never
        ' starts with the default 0.
        If CUsettings.WindowsMediaPlayer.PlayerInited = False Then
            CUsettings.WindowsMediaPlayer.PlayerVolume = 100
            CUsettings.WindowsMediaPlayer.PlayerInited = True
        End If
        Panel_Filter.Width = CUsettings.WindowsMediaPlayer.TreeWidth
        Slider_Volume.Value = CUsettings.WindowsMediaPlayer.PlayerVolume
        btn_LyricEditieren.Checked = CUsettings.WindowsMediaPlayer.LyricSpeedEdit

        ' The saved flags are stored negated ("Nicht…"), so a checkbox is checked unless its flag
        ' is True.
        chk_Suche_AsOneWord.Checked = CUsettings.WindowsMediaPlayer.Suche.NichtZusammen <> True
        chk_Suche_WholeWord.Checked = CUsettings.WindowsMediaPlayer.Suche.NichtGanzensWort <> True
        chk_Suche_Album.Checked = CUsettings.WindowsMediaPlayer.Suche.NichtAlbum <> True
        chk_Suche_Artist.Checked = CUsettings.WindowsMediaPlayer.Suche.NichtArtist <> True
        chk_Suche_Title.Checked = CUsettings.WindowsMediaPlayer.Suche.NichtTitle <> True

        ' The same slider volume is applied to both player 0 and player 1.
        AudioDjStudio1.SetPlayerVolume(0, CShort(Slider_Volume.Value))
        AudioDjStudio1.SetPlayerVolume(1, CShort(Slider_Volume.Value))

        If CUsettings.noListBackground = True Then
            Tree1.BackgroundStyle.BackgroundImage = Nothing
        Else
            With Me.Tree1.BackgroundStyle
                .BackgroundImagePosition = eStyleBackgroundImage.BottomRight
                .BackgroundImage = My.Resources.BG4_Windows_Media_Player_hell_128
            End With
        End If

        Me.BubbleBar3.AnimationEnabled = CUsettings.CDs.NichtBubblen <> True
    End Sub

    ''' <summary>
    ''' Sets the sync flag and zeroes the stored database date before BuildTree runs.
    ''' </summary>
    Public Sub btn_RefreshTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RefreshTree.Click
        Muss_SyncWMPACA = True
        CUsettings.WindowsMediaPlayer.DBDate = 0
        BuildTree()
    End Sub

    Private Sub AudioDjStudio1_BPMAvailable(ByVal sender As Object, ByVal e As AudioDjStudio.BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable
        'bevor Playerevents als Reaktion auf Steuerbefehl von mir und nicht durch cdchange ausgelöst sind
        'Forms settle down!
        If LoadComplete = False Then Exit Sub

        If e.nPlayerIndex = 0 Then
            'BPM ins Grid eintragen
            'Nur bei fertig geladene BPM verarbeiten
            'fBPM ist 0 wenn nicht ermittelt werden konnte

            'Ermitteln ob Wunsch aus CD_Tracks rüberkommt
            Dim t() As String = Split(Tag_PlayBt, "|")
            ' Tag_PlayBt must look like "…|row", so "x|5" targets grid row 5. A missing row part,
            ' a row outside 1 to Rows.Count-1, or a missing BPM column ends the handler.
            If t.Length < 2 Then Exit Sub

            Dim z As Integer = Val(t(1))
            If z <= 0 Or z >= Grid1.Rows.Count Then Exit Sub

            Dim ColNOBPM As Integer = getColNoFromName("BPM")
            If ColNOBPM <= -1 Then Exit Sub

            'Wenn trotz beschleunigung bpm ermittelt werden, nicht ins grid übertragen
            If Val(Replace(Grid1.GetData(z, ColNOBPM), ",", ".", 1)) <> 0 Then Exit Sub

            ' A fBPM of 0 means no BPM was found: the grid shows "-" and the database stores -1.
            If e.fBPM = 0 Then
                Grid1.SetData(z, ColNOBPM, "-")
                GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
            Else
                Grid1.SetData(z, ColNOBPM, Format(e.fBPM, "############.##"), True)
                GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
            End If
        ElseIf e.nPlayerIndex = 1 Then
            If e.fBPM > 0 Then
                GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), e.fBPM)
                Bib_Ermittelte_BPM = e.fBPM
            Else
                GB_Helper.DB.Update_BPM_inDB(AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex), -1)
                Bib_Ermittelte_BPM = -1
            End If
            Bib_BMP_Ermittelt = True
        End If
    End Sub

    Private Sub AudioDjStudio1_CdPlayerStatusChanged(ByVal sender As Object, ByVal e As CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        ' The engines are reset only on a stop status, only when this form is the active one, and
        ' only while the archiving dialog is not open.
        If AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = enumCdStatus.CD_STOPPED And LoadComplete = True Then
            If ActiveFormName = Me.Name Then
                If Geoeffnet_CDArchivieren = False Then
                    Console.WriteLine("CDChange-WMP")
                    WP.Reset_ADJ_Engines(False, WP_Module1.FirstInitForm.Keine)
                End If
            End If
        End If
    End Sub

    Private Sub AudioDjStudio1_SoundClosed(ByVal sender As Object, ByVal e As PlayerEventArgs) Handles AudioDjStudio1.SoundClosed
        If LoadComplete = False Then Exit Sub
        If e.nPlayerIndex = 0 Then
            btn_Info1_JetztScrollStarten.Enabled = False
            frmMain.btn_Stopp_WMP.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True
            tmr_WatchWMP_Play.Enabled = False
            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False
            ' Doubling "&" makes the label show a literal ampersand instead of treating it as a
            ' mnemonic marker.
            lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")
            tmr_WatchWMP_Play.Enabled = False
            'Damit nach next nicht title und artist angezeigt werden!
            'Damit dboard angezeigt wird
            WP.Exec_Pending_Tag_Operations()
        End If
    End Sub
    ''' <summary>
    ''' Resets the same controls as SoundClosed, then closes both players, ignoring errors from a
    ''' player with nothing loaded.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As PlayerEventArgs) Handles AudioDjStudio1.SoundDone

        If LoadComplete = False Then Exit Sub
        If e.nPlayerIndex = 0 Then
            btn_Info1_JetztScrollStarten.Enabled = False
            frmMain.btn_Stopp_WMP.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True
            tmr_WatchWMP_Play.Enabled = False

            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False
            lbl_Info1_PlayTitle.Text = Replace(lbl_Info1_PlayTitle.Tag, "&", "&&")

            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.CloseSound(1)
            Catch ex As Exception
            End Try
            tmr_WatchWMP_Play.Enabled = False

            ' The next track starts through the timer rather than a direct call, and only if
            ' btn_Next is enabled.
            If btn_Next.Enabled = True Then
                tmr_NextPlay.Enabled = True
            End If
        End If
    End Sub
    Private Sub tmr_NextPlay_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr_NextPlay.Tick
        'Timer weil dboard nicht da ist!
        Me.tmr_NextPlay.Enabled = False
        btn_Next_Click(Nothing, Nothing)
    End Sub

End Class
