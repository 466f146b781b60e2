' Adds the rows selected in the active jukebox grid to a player's track table and, optionally, to
' one of its playlists, and also builds tooltips, loads jukebox settings into the controls and
' reacts to events from the AudioDjStudio1 engine. Add_Geraet_Click reads the player ID and
' playlist name from the clicked button's Tag. It then checks the database row by row and queues
' every INSERT and DELETE. The queue runs only after all checks, and player counts and the popup
' are refreshed last. isGrid2selected is shared state that decides, in several handlers, whether
' Grid1 or Grid2 is read and written.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.IO

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    Private Sub Add_Geraet_Click(sender As Object, e As EventArgs)

        ' The Tag must hold "playerID◌playlistName"; a Tag without the separator makes Tg(1) throw
        ' before anything is done.
        Dim Tg() As String = Split(CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String), "◌")
        Dim MobYN As String = Tg(0)
        Dim PLName As String = Tg(1)
        ' Column numbers are looked up in whichever grid is active, so they must be used with
        ' GridX chosen the same way below; the WINICON column's user data carries the file ID used
        ' as ACAFileID.
        Dim WinIcon_Col As Integer = getColNoFromName("WINICON", isGrid2selected) 'winicon
        Dim Album_col As Integer = getColNoFromName("ALBUM", isGrid2selected) 'album
        Dim Artist_col As Integer = getColNoFromName("INTERPRET", isGrid2selected)
        Dim Title_col As Integer = getColNoFromName("TITEL", isGrid2selected)

        Dim GridX As C1.Win.C1FlexGrid.C1FlexGrid = Grid1
        If isGrid2selected = True Then
            GridX = Grid2
        End If

        ' The sentinel asks for a new name. PLName is preset to "*" so that a cancelled dialog
        ' ends the method at the check below.
        If PLName = "***NEUEPLAYLIST***" Then
            PLName = "*"
            ' Cleared first so a name left over from an earlier call cannot be picked up if the
            ' dialog does not set it; if it stays empty after OK, PLName becomes "" and tracks are
            ' added without any playlist entry.
            ResultNeuePlaylist = "" 'alte Resultvariable löschen
            Dim NewFrm As New frm_PlaylistNeuName()
            Dim DR As DialogResult = NewFrm.ShowDialog(Me)
            NewFrm.Dispose()
            If DR = Windows.Forms.DialogResult.OK Then
                PLName = ResultNeuePlaylist
            End If
        End If

        ' "*" only survives when the dialog was not confirmed; the message is shown and no
        ' database work happens.
        If PLName = "*" Then
            GBFunc.GBmsg(LangTxt(1859), LangTxt(1860), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        ' Lets the wait cursor paint before the database loop blocks the UI thread.
        My.Application.DoEvents()

        ' Each entry is an Object array: element 0 is the SQL text, the rest are its parameter
        ' values in placeholder order. Writes are deferred so every check in the loop sees the
        ' tables as they were before this click.
        Dim SQLLst As New ArrayList
        Dim existList As New ArrayList 'Titel bereit hinzugefügt
        Dim OleDbConn As New OleDb.OleDbConnection(oConnConStr)
        Dim OleDb_Command As New OleDb.OleDbCommand
        OleDb_Command.Connection = OleDbConn


        Dim OleDbRead As OleDb.OleDbDataReader = Nothing
        Try
        OleDbConn.Open()

        existList = New ArrayList
        ' Collects tracks already on this player as lowercased, trimmed "album¦artist¦title" keys,
        ' so a grid row can be matched even when it exists there under another file ID.
        OleDb_Command.CommandText = "SELECT Album, Artist, Title FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID=? AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
        ' OleDb binds parameters by position, not by name, so AddWithValue calls must follow the
        ' order of the ? placeholders.
        OleDb_Command.Parameters.AddWithValue("@PlayerID", MobYN)

        OleDbRead = OleDb_Command.ExecuteReader
        Do While OleDbRead.Read
            existList.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(OleDbRead(0))))) & "¦" & _
                          Trim(LCase(Restore_Sonderzeichen(Convert.ToString(OleDbRead(1))))) & "¦" & _
                          Trim(LCase(Restore_Sonderzeichen(Convert.ToString(OleDbRead(2))))))
        Loop
        OleDbRead.Close()

        ' Starts at 1, skipping row 0, and handles only selected rows.
        For Row As Integer = 1 To GridX.Rows.Count - 1
            If GridX.Rows(Row).Selected = True Then
                ' Appending "" turns a missing user data value into an empty string.
                Dim AcaFileID As String = CType(GridX.GetUserData(Row, WinIcon_Col), String) & ""
                OleDb_Command.CommandText = "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?"
                OleDb_Command.Parameters.Clear()
                OleDb_Command.Parameters.AddWithValue("@PlayerID", MobYN)
                OleDb_Command.Parameters.AddWithValue("@ACAFileID", AcaFileID)
                Dim db_FileID As String = ""
                Dim numexist As Integer = 0

                OleDbRead = OleDb_Command.ExecuteReader
                OleDbRead.Read()
                ' If the count cannot be read, numexist stays 0 and the row is treated as new.
                Try : numexist = Val(OleDbRead(0)) : Catch ex As Exception : End Try
                OleDbRead.Close()

                ' No row for this file ID yet: it is queued for insert unless the same
                ' album/artist/title key is already on the player, in which case only a console
                ' note is written. The artist is taken from user data, album and title from the
                ' cell text.
                If numexist = 0 Then
                    Dim SQLtxt As String = Trim(LCase(GridX.GetData(Row, Album_col))) & "¦" & _
                                            Trim(LCase(GridX.GetUserData(Row, Artist_col))) & "¦" & _
                                            Trim(LCase(GridX.GetData(Row, Title_col)))

                    If existList.Contains(SQLtxt) = False Then
                        SQLLst.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", MobYN, AcaFileID})
                    Else
                        Console.Write("Unter anderer ID schon vorhanden!")
                    End If

                ElseIf numexist = 1 Then
                    ' Exactly one match: its FileID is fetched so the playlist row below can carry
                    ' it; a value that GetString cannot read leaves db_FileID empty.
                    OleDb_Command.CommandText = "SELECT FileID FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?"
                    OleDb_Command.Parameters.Clear()
                    OleDb_Command.Parameters.AddWithValue("@PlayerID", MobYN)
                    OleDb_Command.Parameters.AddWithValue("@ACAFileID", AcaFileID)
                    OleDbRead = OleDb_Command.ExecuteReader
                    OleDbRead.Read()
                    Try : db_FileID = OleDbRead.GetString(0) : Catch ex As Exception : End Try
                    OleDbRead.Close()
                Else
                    ' Two or more matches: all are deleted and one fresh row is queued, leaving a
                    ' single entry for this file ID.
                    SQLLst.Add(New Object() {"DELETE FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", MobYN, AcaFileID})
                    SQLLst.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", MobYN, AcaFileID})
                    numexist = 0
                End If

                ' Playlist rows are handled only when a name is set, and a file is added only if
                ' the player/name/file combination is not yet present.
                If PLName <> "" Then
                    numexist = 0
                    OleDb_Command.CommandText = "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?"
                    OleDb_Command.Parameters.Clear()
                    OleDb_Command.Parameters.AddWithValue("@PlayerID", MobYN)
                    OleDb_Command.Parameters.AddWithValue("@PLName", Remove_Sonderzeichen(PLName, True, 0, False))
                    OleDb_Command.Parameters.AddWithValue("@ACAFileID", AcaFileID)
                    OleDbRead = OleDb_Command.ExecuteReader
                    OleDbRead.Read()
                    Try : numexist = Val(OleDbRead(0)) : Catch ex As Exception : End Try
                    OleDbRead.Close()

                    If numexist = 0 Then
                        ' db_FileID is filled only in the single-match case, so new and duplicate
                        ' tracks get an empty FileID here.
                        SQLLst.Add(New Object() {"INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, ?, ?)", MobYN, Remove_Sonderzeichen(PLName, True, 255, False), db_FileID, AcaFileID})
                    End If
                End If
            End If
        Next

        ' Runs the queued statements in the order they were added, so a DELETE always precedes its
        ' matching INSERT; each failure is swallowed and the rest still run.
        For z As Integer = CInt(0) To (SQLLst.Count - 1)
            Dim SQLItem() As Object = CType(SQLLst.Item(z), Object())
            OleDb_Command.CommandText = CType(SQLItem(0), String)
            OleDb_Command.Parameters.Clear()
            For pIdx As Integer = 1 To SQLItem.Length - 1
                ' The names @p1, @p2… only label the values; binding is positional as above.
                OleDb_Command.Parameters.AddWithValue("@p" & pIdx, SQLItem(pIdx))
            Next
            Try : OleDb_Command.ExecuteNonQuery() : Catch ex As Exception : End Try
        Next
        OleDbConn.Close()
        OleDbConn.Dispose()

        ' Song counts are refreshed only after all writes are done.
        WP.Update_PlayerSongCounts()

        ' The player popup is rebuilt only when a playlist name was used.
        If PLName <> "" Then BuildGeraetePopup()

        If Not CUsettings.NoCompleteSound Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        Finally
            ' Runs even when a query throws: the reader is closed and the cursor restored, while
            ' the exception itself still propagates.
            If OleDbRead IsNot Nothing Then OleDbRead.Close()
            OleDbConn.Dispose()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SuperTooltipInfo for control c. In small mode, header and image are dropped, font
    ''' 8, width 200, and text is cut to 75 characters plus " ..." (an 80-character text keeps its
    ''' first 75). In normal mode, font 9 and width 400, with an image from c or the main icon.
    ''' </summary>
    Private Sub CreateSuperTooltipp(c As Object, Text As String, Optional Header As String = "", Optional BodyImg As Image = Nothing)
        Dim SttInfo As New DevComponents.DotNetBar.SuperTooltipInfo
        With SttInfo
            If CUsettings.ToolTipps.KleineTooltipps Then
                Header = ""
                .BodyImage = Nothing

                ' Font and size are set on the SuperTooltip1 component itself, so they apply to
                ' all its tooltips and the last call wins.
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 8)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 200
                End With

                'Nur erste 75 Zeichen anzeigen
                If Len(Text) > 75 Then Text = Strings.Left(Text, 75) & " ..."
            Else
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 9)
                    .MinimumTooltipSize = New System.Drawing.Size(50, 12)
                    .MaximumWidth = 400
                End With

                If BodyImg Is Nothing Then
                    Try
                        ' c is late-bound: a control without an Image property raises an exception
                        ' and gets the main icon, and images 100 px wide or more are replaced by
                        ' the icon too.
                        If c.image IsNot Nothing Then
                            If c.image.size.width < 100 Then .BodyImage = CType(c.image, Image) Else .BodyImage = CType(My.Resources.MainIcon_32, Image)
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception : .BodyImage = My.Resources.MainIcon_32
                    End Try
                Else
                    Try
                        .BodyImage = CType(BodyImg, Image)
                    Catch ex As Exception
                    End Try
                End If
            End If


            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color
            Dim Shortcut As String = ""
            If CUsettings.ToolTipps.KleineTooltipps = False Then
                ' Late-bound as well; a control without AlternateShortCutText leaves Shortcut
                ' empty, so no footer is shown.
                Try : Shortcut = c.AlternateShortCutText : Catch ex As Exception : End Try
            End If
            If Shortcut <> "" Then .FooterText = "[" & WP.LocalizeShortcutText(Shortcut) & "]" Else .FooterText = ""
            ' An empty header hides the header band instead of showing a blank one.
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If
        End With

        SuperTooltip1.SetSuperTooltip(c, SttInfo)
    End Sub

    Public Sub Einstellungen_Jukebox_Laden()
        ' On the first load only, the volume starts at 100 and the flag is set so later loads keep
        ' the stored value.
        If CUsettings.Jukebox.PlayerInited = False Then
            CUsettings.Jukebox.PlayerVolume = 100
            CUsettings.Jukebox.PlayerInited = True
        End If

        'Fenstergröße wiederherstellen
        If ExpandablePanel_ListedTitles.Expanded = True Then ExpandablePanel_ListedTitles.Width = CUsettings.Jukebox.TitellistWidth
        ' Stored widths are applied only to panels that are expanded.
        If Panel_Filter.Expanded = True Then Panel_Filter.Width = CUsettings.Jukebox.TreeWidth

        Slider_Volume.Value = CUsettings.Jukebox.PlayerVolume
        btn_LyricEditieren.Checked = CUsettings.Jukebox.LyricSpeedEdit

        ' Keeps the saved index within the combo's items; e.g. 5 with three items falls back to 0,
        ' as does any negative value.
        If CUsettings.Jukebox.ZufallTyp < 0 Then CUsettings.Jukebox.ZufallTyp = 0
        If CUsettings.Jukebox.ZufallTyp > CInt(cbo_Zufalltyp.ComboBoxEx.Items.Count - 1) Then CUsettings.Jukebox.ZufallTyp = 0
        cbo_Zufalltyp.SelectedIndex = CUsettings.Jukebox.ZufallTyp

        ' Nothing compares as 0 for a number, so a count of 0 is replaced by 50.
        If CUsettings.Jukebox.ZufallAnzahl = Nothing Then CUsettings.Jukebox.ZufallAnzahl = 50
        ' The button text is markup with the count appended; Format "##0" turns 50 into "50". The
        ' button and its ribbon bar are resized afterwards for the new text width.
        btn_Zufallsliste.Text = "<font size='+2' color='Black'><b>" & LangTxt(2663) & "</b> (" & Format(CUsettings.Jukebox.ZufallAnzahl, "##0") & ")</font>"
        btn_Zufallsliste.RecalcSize()
        RibbonBar7.RecalcLayout()

        ' The settings store negated flags, so each checkbox is the inverse, and a default False
        ' shows as checked.
        chk_Suche_AsOneWord.Checked = Not CUsettings.Jukebox.Suche.NichtZusammen
        chk_Suche_WholeWord.Checked = Not CUsettings.Jukebox.Suche.NichtGanzensWort
        chk_Suche_Album.Checked = Not CUsettings.Jukebox.Suche.NichtAlbum
        chk_Suche_Artist.Checked = Not CUsettings.Jukebox.Suche.NichtArtist
        chk_Suche_Title.Checked = Not CUsettings.Jukebox.Suche.NichtTitle

        ' Both engine players, 0 and 1, get the same slider volume.
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

        btn_Wiederholen.Checked = Not CUsettings.Jukebox.PlaylistNICHTWiederholen

        If CUsettings.noListBackground = True Then
            Tree1.BackgroundStyle.BackgroundImage = Nothing
        Else
            With Tree1.BackgroundStyle
                .BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
                .BackgroundImage = My.Resources.BG3_Jukebox_hell_128
            End With
        End If

        BubbleBar3.AnimationEnabled = Not CUsettings.CDs.NichtBubblen
    End Sub


    Private Sub AudioDjStudio1_BPMAvailable(sender As Object, e As AudioDjStudio.BPMAvailableEventArgs) Handles AudioDjStudio1.BPMAvailable
        If Me.LoadComplete = False Then Exit Sub
        ' Player 0 is the jukebox playback. Its grid row comes from the second "|"-separated field
        ' of Tag_PlayBt.
        If e.nPlayerIndex = 0 Then
            Dim ft() As String = Split(Tag_PlayBt, "|")
            If ft.Length >= 2 Then
                Dim row As Integer = Val(ft(1))

                Dim GridX As C1.Win.C1FlexGrid.C1FlexGrid = Grid1
                If isGrid2selected = True Then
                    GridX = Grid2
                End If
                ' The row must be a data row of the active grid; row 0 and out-of-range values are
                ' ignored.
                If row > 0 And row < GridX.Rows.Count Then
                    Dim BPM_col As Integer = getColNoFromName("BPM", isGrid2selected) 'BPM
                    If BPM_col > -1 Then
                        ' A BPM is written only when the cell's value is 0. The comma is swapped
                        ' for a dot because Val reads only "." as a decimal point, so "128,5"
                        ' gives 128.5 and is kept. A "-" cell also evaluates to 0, so it is
                        ' processed again.
                        If Val(Replace(CType(GridX.GetData(row, BPM_col), String), ",", ".")) = 0 Then
                            If e.fBPM = 0 Then
                                ' No tempo found: the grid shows "-" and -1 is stored in the
                                ' database.
                                GridX.SetData(row, BPM_col, "-")
                                Dim sFileName_BPM As String = AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex)
                                ' A file name containing "~" with a 12-character name is passed
                                ' through FileInfo.FullName; if that throws, the name from the
                                ' engine is kept.
                                If sFileName_BPM.Contains("~") Then
                                    Dim fil As String = GBFF.FilenameOnly(sFileName_BPM, False)
                                    If Len(fil) = 12 Then
                                        Dim fi As New FileInfo(sFileName_BPM)
                                        Try : sFileName_BPM = fi.FullName : Catch ex As Exception : End Try
                                    End If
                                End If
                                DB.Update_BPM_inDB(sFileName_BPM, -1)
                            Else
                                Dim sFileName_BPM As String = AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex)
                                If sFileName_BPM.Contains("~") Then
                                    Dim fil As String = GBFF.FilenameOnly(sFileName_BPM, False)
                                    If Len(fil) = 12 Then
                                        Dim fi As New FileInfo(sFileName_BPM)
                                        Try : sFileName_BPM = fi.FullName : Catch ex As Exception : End Try
                                    End If
                                End If
                                ' Two decimals at most, so 128.456 becomes "128.46".
                                GridX.SetData(row, BPM_col, Format(e.fBPM, "############.##"), True)
                                DB.Update_BPM_inDB(sFileName_BPM, e.fBPM)
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf e.nPlayerIndex = 1 Then
            ' Player 1 results are not shown in a grid. They go to the database and to
            ' Bib_Ermittelte_BPM, with -1 for no tempo.
            If e.fBPM > 0 Then
                Dim sFileName_BPM As String = AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex)
                If sFileName_BPM.Contains("~") Then
                    Dim fil As String = GBFF.FilenameOnly(sFileName_BPM, False)
                    If Len(fil) = 12 Then
                        Dim fi As New FileInfo(sFileName_BPM)
                        Try : sFileName_BPM = fi.FullName : Catch ex As Exception : End Try
                    End If
                End If
                DB.Update_BPM_inDB(sFileName_BPM, e.fBPM)
                Bib_Ermittelte_BPM = e.fBPM
            Else
                Dim sFileName_BPM As String = AudioDjStudio1.GetLoadedSoundFile(e.nPlayerIndex)
                If sFileName_BPM.Contains("~") Then
                    Dim fil As String = GBFF.FilenameOnly(sFileName_BPM, False)
                    If Len(fil) = 12 Then
                        Dim fi As New FileInfo(sFileName_BPM)
                        Try : sFileName_BPM = fi.FullName : Catch ex As Exception : End Try
                    End If
                End If
                DB.Update_BPM_inDB(sFileName_BPM, -1)
                Bib_Ermittelte_BPM = -1
            End If
            ' The flag is set only after the value has been stored.
            Bib_BMP_Ermittelt = True
        End If
    End Sub

    Private Sub AudioDjStudio1_CdPlayerStatusChanged(sender As Object, e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        ' Only a CD being inserted counts, and only while this form is loaded and active and
        ' Geoeffnet_CDArchivieren is False.
        If AudioDjStudio1.GetCdStatus(e.nPlayerIndex) = AudioDjStudio.enumCdStatus.STATUS_CD_IN Then
            If Me.LoadComplete = True Then
                If ActiveFormName = Me.Name Then
                    If Geoeffnet_CDArchivieren = False Then
                        Console.WriteLine("CDChange-Jukebox")
                        WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub AudioDjStudio1_SoundClosed(sender As Object, e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundClosed
        If Me.LoadComplete = False Then Exit Sub
        ' Only player 0 resets the UI: lyric editing and playback controls are disabled, Play
        ' replaces Pause, and the position slider returns to 0.
        If e.nPlayerIndex = 0 Then
            AllowLyricChanges = False
            txt_Lyric.ReadOnly = True
            Panel_LyricEdit2.Enabled = False
            btn_Partymodus.Enabled = False
            btn_Info1_JetztScrollStarten.Enabled = False
            frmMain.btn_Stopp_Jukebox.Visible = False
            btn_Stopp.Enabled = False
            btn_Pause.Visible = False
            btn_Play.Visible = True


            tmr_WatchJukebox_Play.Enabled = False

            Slider_Pos.Value = 0
            Slider_Pos.Enabled = False

            ' The title is restored from the label's Tag, with "&" doubled so the label shows it
            ' literally instead of as a mnemonic marker.
            lbl_Info1_PlayTitle.Text = Replace(CType(lbl_Info1_PlayTitle.Tag, String), "&", "&&")


            tmr_WatchJukebox_Play.Enabled = False

            ' Runs only after playback of player 0 has closed.
            WP.Exec_Pending_Tag_Operations()
        End If
    End Sub
End Class
