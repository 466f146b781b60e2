' Copies the files of the rows selected in Grid1 to Windows Media Player or to portable devices,
' and loads the saved iTunes-view settings into the form's controls. Each menu button carries its
' target in Tag. For WMP this is a playlist name; for devices it is the PlayerID and the playlist
' name joined by "◌". In both cases "***NEUEPLAYLIST***" opens frm_PlaylistNeuName, which hands
' the chosen name back in WP_Module1.ResultNeuePlaylist. WMP files go straight into the media
' collection, while device changes are first queued as OleDb commands against Player_Tracks and
' iPod_Playlists and then run together on one connection.
#Region "Imports"
Imports System.Data.OleDb
#End Region

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for the WMP menu items. An empty Tag adds the files to the library only; any
    ''' other Tag except the new-playlist marker is taken as an existing playlist name.
    ''' </summary>
    Private Sub Add_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strPlayliste As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Tag

        Select Case strPlayliste
            Case ""
                AddTheFilesToWMP("")
            Case "***NEUEPLAYLIST***"
                ' Cleared before the dialog opens so that a name left over from an earlier dialog
                ' cannot be reused.
                WP_Module1.ResultNeuePlaylist = ""

                Dim PlaylistNeuName As Form = New frm_PlaylistNeuName
                If PlaylistNeuName.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    strPlayliste = WP_Module1.ResultNeuePlaylist
                    Dim NeuePlaylist As WMPLib.IWMPPlaylist
                    With WMPlayer
                        ' The playlist is created before AddTheFilesToWMP runs, because that
                        ' method finds its target by name and exits with a hint sound when no
                        ' playlist of that name exists.
                        NeuePlaylist = .playlistCollection.newPlaylist(strPlayliste)
                        NeuePlaylist.name = strPlayliste
                    End With

                    AddTheFilesToWMP(strPlayliste)

                    ' Rebuilt so that the new playlist shows up as its own entry the next time the
                    ' menu opens.
                    BuildWMPpopup()
                End If
                PlaylistNeuName.Dispose()
            Case Else
                AddTheFilesToWMP(strPlayliste)

        End Select


    End Sub


    ''' <summary>
    ''' Adds every selected row whose file exists on disk to the WMP media collection. It copies the
    ''' play count and rating into the new media item and appends the item to the named playlist
    ''' when Playliste is not empty.
    ''' </summary>
    Private Sub AddTheFilesToWMP(ByVal Playliste As String)
        Dim ColNo_WindowsLaufwerkPfad As Integer = getColNoFromName("WIF")
        Dim ColNo_ANZGEHOERT As Integer = getColNoFromName("ANZGEHOERT")
        Dim ColNo_WERTUNG As Integer = getColNoFromName("WERTUNG")
        Dim NeuePlaylist As WMPLib.IWMPPlaylist = Nothing

        If Playliste <> "" Then
            Dim SuchePlaylist As WMPLib.IWMPPlaylist = Nothing
            ' Linear search by name; the first playlist with a matching name wins, and getAll is
            ' queried again on each pass.
            For i As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
                If WMPlayer.playlistCollection.getAll.Item(i).name = Playliste Then
                    SuchePlaylist = WMPlayer.playlistCollection.getAll.Item(i)
                    Exit For
                End If
            Next
            If SuchePlaylist IsNot Nothing Then
                NeuePlaylist = SuchePlaylist
            Else
                ' An unknown playlist name plays a hint sound and adds nothing, and the wait
                ' cursor is never set.
                My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Counts the selected rows whose files exist, whether or not the add succeeds, and caps
        ' one run at 5000 files.
        Dim ZählerWarning As Double = 0

        ' Starts at row 1, so row 0 of Grid1 is never processed. The file path is read from the
        ' user data of the "WIF" column.
        For X As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(X).Selected = True AndAlso IO.File.Exists(Grid1.GetUserData(X, ColNo_WindowsLaufwerkPfad)) Then
                ZählerWarning += 1
                Dim neueMediaID As WMPLib.IWMPMedia = Nothing
                Dim DateiWurdeSchonHinzugefügt As Boolean = False
                Try
                    ' Any exception from mediaCollection.add is treated as the file already being
                    ' in the library. Such a row gets no play count, no rating and no playlist
                    ' entry.
                    neueMediaID = WMPlayer.mediaCollection.add(Grid1.GetUserData(X, ColNo_WindowsLaufwerkPfad))
                Catch ex As Exception
                    DateiWurdeSchonHinzugefügt = True
                End Try

                If DateiWurdeSchonHinzugefügt = False Then
                    ' Val gives 0 for text that does not start with a number, so such rows leave
                    ' UserPlayCount untouched. Only values above 0 and exactly -1 are written; -1
                    ' resets the count to "0".
                    Dim intReal_AnzGehört As Integer = Val(Grid1.GetData(X, ColNo_ANZGEHOERT))
                    Dim intWertung As Integer = Val(Grid1.GetUserData(X, ColNo_WERTUNG))

                    If intReal_AnzGehört > 0 Then
                        Try
                            '20170501 >> Try, wenn die Datei nicht vorhanden ist!
                            neueMediaID.setItemInfo("UserPlayCount", intReal_AnzGehört.ToString)
                        Catch ex As Exception
                        End Try
                    ElseIf intReal_AnzGehört = -1 Then
                        Try
                            neueMediaID.setItemInfo("UserPlayCount", "0")
                        Catch ex As Exception
                        End Try
                    End If

                    ' Maps the grid rating onto WMP's UserRating in pairs. For example, 7 falls in
                    ' the 6–7 case and writes "50", while 11 writes "99". Values above 11 match no
                    ' case and write nothing.
                    If intWertung > -1 Then
                        Select Case intWertung
                            Case 0, 1
                                Try
                                    neueMediaID.setItemInfo("UserRating", "0")
                                Catch ex As Exception
                                End Try
                            Case 2, 3
                                Try
                                    neueMediaID.setItemInfo("UserRating", "1")
                                Catch ex As Exception
                                End Try
                            Case 4, 5
                                Try
                                    neueMediaID.setItemInfo("UserRating", "25")
                                Catch ex As Exception
                                End Try
                            Case 6, 7
                                Try
                                    neueMediaID.setItemInfo("UserRating", "50")
                                Catch ex As Exception
                                End Try
                            Case 8, 9
                                Try
                                    neueMediaID.setItemInfo("UserRating", "75")
                                Catch ex As Exception
                                End Try
                            Case 10, 11
                                Try
                                    neueMediaID.setItemInfo("UserRating", "99")
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                    ' Set to 0 for each file that is added, so that the settings record that the
                    ' WMP library changed.
                    WP_Module1.CUsettings.WindowsMediaPlayer.DBDate = 0
                    If Playliste <> "" Then NeuePlaylist.appendItem(neueMediaID)


                    ' Checked only after a successful add, so the message appears at the first
                    ' success once the counter has reached 5000. The loop then stops and the
                    ' remaining selected rows are skipped.
                    If ZählerWarning >= 5000 Then
                        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1469), GB_Helper.LangTxt(1470), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                        Exit For
                    End If
                End If
            End If
        Next

        ' The completion sound also plays when no row was added.
        If WP_Module1.CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
        Me.Cursor = Cursors.Default
    End Sub


#Region "Geräte"
    ''' <summary>
    ''' Rebuilds the device copy menu from the Player table, sorted by name, with one button per
    ''' player. The type decides the icon and label: 2 is iPod, 3 is iPhone, 4 is Windows Mobile,
    ''' and anything else is MP3-Player.
    ''' </summary>
    Private Sub BuildGeraetePopup()
        btn_Kopieren_Geraet.SubItems.Clear()

        ' ###############################
        Dim oConn As New OleDbConnection(WP_Module1.oConnConStr)
        Dim oComm As New OleDbCommand
        oComm.Connection = oConn
        Dim DR As OleDbDataReader = Nothing


        '###############################
        oConn.Open()
        oComm.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        DR = oComm.ExecuteReader()

        While DR.Read
            Dim GerätButton As New DevComponents.DotNetBar.ButtonItem
            With GerätButton
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

                Dim PlayerID As String = DR.GetString(DR.GetOrdinal("PlayerID"))
                ' GetValue returns an Object, so this assignment relies on late conversion to
                ' Integer.
                Dim PlayerTyp As Integer = DR.GetValue(DR.GetOrdinal("PlayerTyp"))
                Select Case PlayerTyp
                    Case Is = 2
                        .Image = My.Resources.iPod_32
                        ' Single "&" characters are doubled so the menu shows them literally
                        ' instead of treating them as access-key markers.
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(DR.GetString(DR.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"

                        ' iPod and iPhone buttons get a submenu of their playlists instead of a
                        ' click handler of their own.
                        Add_iPod_Playlist_Buttons(PlayerID, GerätButton, PlayerTyp)
                    Case Is = 3
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(DR.GetString(DR.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, GerätButton, PlayerTyp)
                    Case Is = 4
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(DR.GetString(DR.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(DR.GetString(DR.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                End Select
                ' The trailing "◌" makes Split in Add_Geraet_Click always return two parts. With
                ' nothing after it, the second part is an empty playlist name, meaning "copy
                ' without a playlist".
                .Tag = PlayerID & "◌"

                ' Only device types other than 2 and 3 copy when clicked directly.
                If PlayerTyp <> 2 And PlayerTyp <> 3 Then
                    AddHandler GerätButton.Click, AddressOf Add_Geraet_Click
                End If
            End With

            btn_Kopieren_Geraet.SubItems.Add(GerätButton)
        End While
        DR.Close() : oConn.Close() : oConn.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the playlist submenu for an iPod or iPhone. A plain copy entry comes first, then the
    ''' stored playlist names sorted alphabetically, then a new-playlist entry in its own group.
    ''' </summary>
    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)
        Dim playlistsvonDB As ArrayList

        Dim oConn1 As New OleDbConnection(WP_Module1.oConnConStr)
        Dim oComm1 As New OleDbCommand
        oComm1.Connection = oConn1
        Dim DR1 As OleDbDataReader = Nothing

        oConn1.Open()
        playlistsvonDB = New ArrayList
        ' DISTINCT and the empty-name filter ensure that each playlist appears once and that blank
        ' names get no button.
        SetCommandText(oComm1, "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''", PlayerID)
        DR1 = oComm1.ExecuteReader()
        'Daten aus der DB aufnehmen
        While DR1.Read
            ' Names are stored with Restore_Sonderzeichen applied, so the Tag holds the restored
            ' form. Add_Geraet_Click converts it back with Remove_Sonderzeichen before querying.
            playlistsvonDB.Add(Restore_Sonderzeichen(DR1.GetString(0)))
        End While
        DR1.Close()
        oConn1.Close() : oConn1.Dispose()
        ' ArrayList.Sort uses the default string comparer, so the order follows the current
        ' culture.
        playlistsvonDB.Sort()


        'Neue Playlist
        Dim NeuePlaylistButton As New DevComponents.DotNetBar.ButtonItem
        With NeuePlaylistButton
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' This Tag has an empty playlist part, so this entry only registers the tracks on the
            ' device.
            .Tag = PlayerID & "◌"
            .Text = LangTxt(1465)
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If
        End With

        AddHandler NeuePlaylistButton.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(NeuePlaylistButton)

        For X As Integer = 0 To playlistsvonDB.Count - 1
            Dim PlaylistButton As New DevComponents.DotNetBar.ButtonItem
            With PlaylistButton
                ' Starts a group only before the first stored playlist, separating the list from
                ' the entry above it.
                If X = 0 Then .BeginGroup = True
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(CType(playlistsvonDB(X), String), "&", "&&")
                .Tag = PlayerID & "◌" & playlistsvonDB(X)
            End With
            AddHandler PlaylistButton.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(PlaylistButton)
        Next

        Dim NeuePlaylistEndButton As New DevComponents.DotNetBar.ButtonItem
        With NeuePlaylistEndButton
            'einfügen am ende eine neue playlist
            .BeginGroup = True
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' The marker makes Add_Geraet_Click ask for a new playlist name.
            .Tag = PlayerID & "◌" & "***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With

        AddHandler NeuePlaylistEndButton.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(NeuePlaylistEndButton)

    End Sub

    ''' <summary>
    ''' Click handler for all device entries. It records the selected rows in Player_Tracks and,
    ''' when a playlist was chosen, in iPod_Playlists, using the ACA file ID that
    ''' DB.GetFileIDFromFilename returns for each file path.
    ''' </summary>
    Private Sub Add_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Parameter() As String = Split(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, "◌")
        Dim PlayerID As String = Parameter(0)
        Dim Playliste As String = Parameter(1)
        Dim ColNo_WindowsLaufwerkPfad As Integer = getColNoFromName("WIF")
        Dim ColNo_Album As Integer = getColNoFromName("ALBUM")
        Dim ColNo_Interpret As Integer = getColNoFromName("INTERPRET")
        Dim ColNo_Titel As Integer = getColNoFromName("TITEL")

        Select Case Playliste
            Case "***NEUEPLAYLIST***"
                ' "*" serves as a sentinel: it stays in place only if the name dialog is not
                ' confirmed, which cancels the copy below with a message.
                Playliste = "*"
                WP_Module1.ResultNeuePlaylist = ""

                Dim PlaylistNeuName As Form = New frm_PlaylistNeuName
                If PlaylistNeuName.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Playliste = WP_Module1.ResultNeuePlaylist
                End If
                PlaylistNeuName.Dispose()
        End Select

        If Playliste = "*" Then
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1859), GB_Helper.LangTxt(1860), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Lets the form repaint so the wait cursor appears before the database work starts.
        My.Application.DoEvents()

        '######################################
        '### SQL ausführen
        '######################################
        Dim sqlList As New ArrayList

        ' ###############################
        Dim oConn As New OleDbConnection(WP_Module1.oConnConStr)
        Dim oComm As New OleDbCommand
        oComm.Connection = oConn
        Dim DR As OleDbDataReader = Nothing


        '###############################
        Try
        oConn.Open()

        Dim playlistsvonDB As New ArrayList
        SetCommandText(oComm, "SELECT Album, Artist, Title FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID=? AND Player_Tracks.ACAFileID=Musik_Dateien.FileID", PlayerID)
        DR = oComm.ExecuteReader()
        'Daten aus der DB aufnehmen
        While DR.Read
            ' Builds lowercase, trimmed "album¦artist¦title" keys for the tracks already on the
            ' device. These keys catch the same song stored under a different file ID.
            playlistsvonDB.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(DR(0))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(DR(1))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(DR(2))))))
        End While
        DR.Close()

        ' Statements are only queued inside this loop and run after it. All counts and keys
        ' therefore reflect the database as it was before this click.
        For X0 As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(X0).Selected = True Then

                Dim strACAFileID As String = CStr(DB.GetFileIDFromFilename(Grid1.GetUserData(X0, ColNo_WindowsLaufwerkPfad), False))
                ' The count is kept in ACAFileID and decides the case below. 0 means the file is
                ' not on the device, 1 means it is registered once, and more than 1 means
                ' duplicates exist.
                SetCommandText(oComm, "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", PlayerID, strACAFileID)
                Dim FileID As String = "", ACAFileID As Integer = 0
                DR = oComm.ExecuteReader()
                DR.Read()
                Try
                    ACAFileID = Val(DR(0))
                Catch ex As Exception
                End Try
                DR.Close()

                If ACAFileID = 0 Then
                    Dim LowerText As String = Trim(LCase(Grid1.GetData(X0, ColNo_Album))) _
                            & "¦" & Trim(LCase(Grid1.GetUserData(X0, ColNo_Interpret))) _
                            & "¦" & Trim(LCase(Grid1.GetData(X0, ColNo_Titel)))

                    ' A file that is not registered is inserted only when no existing track has
                    ' the same album, artist and title key. A match is just written to the
                    ' console.
                    If playlistsvonDB.Contains(LowerText) = False Then
                        Dim InsertComm As New OleDbCommand
                        SetCommandText(InsertComm, "INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", PlayerID, strACAFileID)
                        sqlList.Add(InsertComm)
                    Else
                        Console.Write("Unter anderer ID schon vorhanden!")
                    End If

                ElseIf ACAFileID = 1 Then
                    ' With exactly one entry, its FileID is read so that a playlist entry created
                    ' below can carry it. In the other cases FileID stays "".
                    SetCommandText(oComm, "SELECT FileID FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", PlayerID, strACAFileID)
                    DR = oComm.ExecuteReader()
                    DR.Read()
                    Try
                        FileID = DR.GetString(0)
                    Catch ex As Exception
                    End Try
                    DR.Close()
                Else
                    ' Duplicates are merged by deleting every entry for this file and queuing a
                    ' single new one. ACAFileID is reset so the count variable is not used further
                    ' as a row count.
                    Dim SQLDel As New OleDbCommand
                    SetCommandText(SQLDel, "DELETE FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", PlayerID, strACAFileID)
                    sqlList.Add(SQLDel)

                    Dim SQL As New OleDbCommand
                    SetCommandText(SQL, "INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", PlayerID, strACAFileID)
                    sqlList.Add(SQL)
                    ACAFileID = 0
                End If

                ' Nur wenn Playliste positiv durchläuft
                If Playliste <> "" Then
                    ACAFileID = 0
                    ' Checks whether the file is already in this playlist on this device, so an
                    ' existing entry is not inserted again.
                    SetCommandText(oComm, "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?", PlayerID, Remove_Sonderzeichen(Playliste, True, 0, False), strACAFileID)
                    DR = oComm.ExecuteReader()
                    DR.Read()
                    Try
                        ACAFileID = Val(DR(0))
                    Catch ex As Exception
                    End Try
                    DR.Close()

                    If ACAFileID = 0 Then
                        Dim PlaylistInsertComm As New OleDbCommand
                        SetCommandText(PlaylistInsertComm, "INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, ?, ?)", _
                                    PlayerID, _
                                    Remove_Sonderzeichen(Playliste, True, 255, False), _
                                    FileID, _
                                    strACAFileID)
                        sqlList.Add(PlaylistInsertComm)
                    End If

                End If


            End If
        Next

        ' Runs the queued statements in order on the open connection. The DELETE of a duplicate
        ' therefore precedes its re-INSERT. A statement that fails is skipped without stopping the
        ' rest.
        For X9 As Integer = 0 To sqlList.Count - 1
            Dim ListComm As OleDbCommand = CType(sqlList(X9), OleDbCommand)
            ListComm.Connection = oConn
            Try
                ListComm.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ListComm.Dispose()
        Next
        oConn.Close() : oConn.Dispose()
        ' Runs after all writes so that the device song counts include this click.
        WP.Update_PlayerSongCounts()
        ' Rebuilt so that a newly created playlist name appears in the device menu.
        If Playliste <> "" Then BuildGeraetePopup()

        If WP_Module1.CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        Finally
            ' Also runs when the message above exits early or an exception is thrown, so the
            ' reader is closed and the default cursor is restored in every case.
            If DR IsNot Nothing Then DR.Close()
            oConn.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Lets a single command object be reused for several queries. Parameters are cleared first
    ''' because OleDb binds "?" placeholders by position: the values must be passed in placeholder
    ''' order, and any left-over parameters would shift them. A Nothing value is sent as an empty
    ''' string.
    ''' </summary>
    Private Shared Sub SetCommandText(ByVal Command As OleDbCommand, ByVal SQL As String, ByVal ParamArray Werte() As Object)
        Command.Parameters.Clear()
        Command.CommandText = SQL
        For Each Wert As Object In Werte
            Command.Parameters.AddWithValue("?", If(Wert, CObj(String.Empty)))
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Applies the saved iTunes-view settings to the controls. On the first run, the volume
    ''' defaults to 100 and PlayerInited is set so that later runs keep the stored value.
    ''' </summary>
    Public Sub Einstellungen_iTunes_Laden()
        If WP_Module1.CUsettings.iTunes.PlayerInited = False Then
            WP_Module1.CUsettings.iTunes.PlayerVolume = 100
            WP_Module1.CUsettings.iTunes.PlayerInited = True
        End If

        Panel_Filter.Width = WP_Module1.CUsettings.iTunes.TreeWidth
        Slider_Volume.Value = WP_Module1.CUsettings.iTunes.PlayerVolume
        btn_LyricEditieren.Checked = WP_Module1.CUsettings.iTunes.LyricSpeedEdit
        btn_HideSmartlists.Checked = WP_Module1.CUsettings.iTunes.HideSmartLists

        ' The slider value is applied to both players, 0 and 1, so they play at the same volume.
        AudioDjStudio1.SetPlayerVolume(0, CType(Slider_Volume.Value, Short))
        AudioDjStudio1.SetPlayerVolume(1, CType(Slider_Volume.Value, Short))

        If WP_Module1.CUsettings.noListBackground Then
            Tree1.BackgroundStyle.BackgroundImage = Nothing
        Else
            With Tree1.BackgroundStyle
                .BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.BottomRight
                .BackgroundImage = My.Resources.BG5_iTunes_hell_128
            End With
        End If

        Try
            ' Keeps the ribbon bar as wide as the filter panel. Any exception from setting the
            ' width is ignored.
            RibbonBar3.Width = Panel_Filter.Width
        Catch ex As Exception
        End Try

        ' Bubble animation is turned off when the NichtBubblen setting is true.
        BubbleBar3.AnimationEnabled = Not WP_Module1.CUsettings.CDs.NichtBubblen
    End Sub

End Class
