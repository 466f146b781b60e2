' Builds the drop-down menus of the form's copy buttons for Windows Media Player and for portable
' players, and copies the files of the selected CDs or titles into the WMP library and its
' playlists. BuildWMPpopup fills btn_Kopieren_WMP with entries whose Tag encodes the target, and
' every entry goes to Add_WMP_Click, which turns the Tag into a call of AddTheFilesToWMP. That
' method collects "playlist¦FileID" strings, looks each file up in Musik_Dateien, adds it to the
' WMP media collection and appends it to its playlist. BuildGeraetePopup and
' Add_iPod_Playlist_Buttons build the device menus from the Player and iPod_Playlists tables,
' tagging entries with the player ID and "◌" separators for Add_Geraet_Click. BuildWMPpopup
' creates the shared WMPlayer when it is missing, and the other WMP methods use it without that
' check.
Imports System.Text
Imports System.Data.OleDb
Imports System.IO
Imports DevComponents.AdvTree

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "WMP und Geraete Buttons"

    ''' <summary>
    ''' Rebuilds the whole WMP submenu on each call; clearing it first keeps repeated calls from
    ''' stacking duplicate entries. The Tag of each entry selects the action: "" adds to the library
    ''' only, a name picks that playlist, "###" makes one playlist per selected CD, and
    ''' "***NEUEPLAYLIST***" asks for a new name.
    ''' </summary>
    Private Sub BuildWMPpopup()

        btn_Kopieren_WMP.SubItems.Clear()

        If WMPlayer Is Nothing Then
            WMPlayer = New WMPLib.WindowsMediaPlayerClass
        End If

        Dim dtkopie As DevComponents.DotNetBar.ButtonItem
        Dim dtk As New DevComponents.DotNetBar.ButtonItem
        With dtk
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Tag = "" ' Sonderfunktion für die Hauptfunktion
            .Text = LangTxt(1465) '"Zu aktueller Wiedergabeliste hinzufügen"
            .Image = My.Resources.WMP_Playlist_16
        End With
        ' Add_WMP_Click passes the empty Tag on unchanged, and with an empty name AddTheFilesToWMP
        ' adds the files to the media collection without appending them to any playlist.
        AddHandler dtk.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(dtk)

        ' Counts the playlist entries added, so that only the first of them gets BeginGroup and a
        ' single separator sets the list apart from the entry above.
        Dim columns As Integer = 0
        With WMPlayer
            Try
                Dim cnt As Integer = 0
                ' If the count can't be read, cnt stays 0, the loop is skipped, and the menu holds
                ' only the fixed entries.
                Try
                    cnt = .playlistCollection.getAll.count
                Catch ex As Exception
                End Try
                For i As Integer = 0 To cnt - 1
                    Dim Playlist As WMPLib.IWMPPlaylist = Nothing
                    Try
                        Playlist = .playlistCollection.getAll.Item(i)
                    Catch ex As Exception
                    End Try
                    If Playlist Is Nothing = False Then
                        Dim PlType As String = ""
                        Try
                            ' A type that can't be read stays "", so that playlist is left out of
                            ' the menu like any type other than wpl or m3u.
                            PlType = Trim(LCase(Playlist.getItemInfo("PlaylistType").ToString))
                        Catch ex As Exception
                        End Try
                        ' Nur die beiden folgenden funzen:
                        If PlType = "wpl" Or PlType = "m3u" Then
                            dtk = New DevComponents.DotNetBar.ButtonItem
                            With dtk
                                If columns = 0 Then .BeginGroup = True
                                columns = columns + 1
                                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                                ' The Tag holds only the name, and AddTheFilesToWMP resolves it by
                                ' comparing names, so with two playlists of the same name the
                                ' first one in the collection is used.
                                .Tag = Playlist.name
                                .Image = My.Resources.WMP_Playlist_16
                                .Text = Playlist.name
                            End With
                            AddHandler dtk.Click, AddressOf Add_WMP_Click
                            btn_Kopieren_WMP.SubItems.Add(dtk)
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
        End With

        ' With exactly one CD selected, the offered playlist is named after that CD's label.
        ' AddTheFilesToWMP reuses a playlist of that name if one exists and creates it otherwise.
        If Lvw_CDs.SelectedItems.Count = 1 Then
            Dim PlName As String = DB.CDLabel_von_CDID(Lvw_CDs.SelectedItems(0).Name)
            Dim dti As New DevComponents.DotNetBar.ButtonItem
            With dti
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .BeginGroup = True
                .Image = My.Resources.WMP_Playlist_Neu_16
                .Tag = PlName
                .Text = LangTxt(1466) & " <b>" & PlName & "</b>" ' "Neue Wiedergabeliste mit "Name" erstellen
            End With
            AddHandler dti.Click, AddressOf Add_WMP_Click
            btn_Kopieren_WMP.SubItems.Add(dti)
        ElseIf Lvw_CDs.SelectedItems.Count > 1 Then
            Dim dtm As New DevComponents.DotNetBar.ButtonItem
            With dtm
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .BeginGroup = True
                .Image = My.Resources.WMP_Playlist_Neu_16
                ' The "###" marker makes AddTheFilesToWMP use each selected CD's own label as its
                ' playlist name instead of one shared name.
                .Tag = "###"
                .Text = LangTxt(1467) 'Für jede Audio CD in der Auswahl eine neue Wiedergabeliste erstellen
            End With
            AddHandler dtm.Click, AddressOf Add_WMP_Click
            btn_Kopieren_WMP.SubItems.Add(dtm)
        End If

        dtkopie = New DevComponents.DotNetBar.ButtonItem
        With dtkopie
            .BeginGroup = True
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            .Tag = "***NEUEPLAYLIST***"
            .Text = LangTxt(1468) ' "Neue Wiedergabeliste erstellen..."
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler dtkopie.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(dtkopie)

    End Sub
    ''' <summary>
    ''' Reads the Tag of the clicked ButtonItem set by BuildWMPpopup. Only the new-playlist case
    ''' rebuilds the menu afterwards, because it is the only case that can add a playlist the menu
    ''' does not yet list.
    ''' </summary>
    Private Sub Add_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Playliste As String = CType(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, String)
        Select Case Playliste
            Case ""
                ' Sonderfunktion
                AddTheFilesToWMP("")
                Exit Sub
            Case "***NEUEPLAYLIST***"
                ' Cleared before the dialog opens, so the name read after OK cannot be left over
                ' from an earlier run.
                ResultNeuePlaylist = ""
                Dim frmX As Form = New frm_PlaylistNeuName
                Dim dlgResult As Windows.Forms.DialogResult = frmX.ShowDialog(Me)
                frmX.Dispose()
                If dlgResult = Windows.Forms.DialogResult.OK Then
                    Playliste = ResultNeuePlaylist
                    ' The playlist is created here with the name the user entered.
                    ' AddTheFilesToWMP then finds it by that name and appends the files to it.
                    Dim newplist As WMPLib.IWMPPlaylist = WMPlayer.playlistCollection.newPlaylist(Playliste)
                    newplist.name = Playliste
                    AddTheFilesToWMP(Playliste)
                    ' Rebuilt so the new playlist appears in the submenu next time.
                    BuildWMPpopup()
                Else
                    Exit Sub
                End If
            Case Else
                ' Bestehende Playliste 
                AddTheFilesToWMP(Playliste)
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Takes the target playlist name ("" for library only, "###" for one playlist per CD) and
    ''' works in four steps: resolve the playlist, collect "playlist¦FileID" entries, read each
    ''' file's data from the database, and add the existing files to WMP. The OleDb connection stays
    ''' open for the whole run and is closed at the end.
    ''' </summary>
    Private Sub AddTheFilesToWMP(ByVal Playliste As String)
        Dim TitelCol_1 As Integer = getTitelColNoFromName("TITEL_1")
        Dim TitelCol_2 As Integer = getTitelColNoFromName("TITEL_2")

        Dim Playlist As WMPLib.IWMPPlaylist = Nothing
        ' Existing playlists are matched by exact name. A missing one is created before any
        ' database work, so if creation fails the hint sound plays and nothing is opened or
        ' changed. "###" is skipped here because its real names are known only per CD.
        If Playliste <> "" Then
            Dim ExistPlaylist As WMPLib.IWMPPlaylist = Nothing
            For i As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
                Try
                    If WMPlayer.playlistCollection.getAll.Item(i).name = Playliste Then
                        ExistPlaylist = WMPlayer.playlistCollection.getAll.Item(i)
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
            If ExistPlaylist Is Nothing = False Then
                Playlist = ExistPlaylist
            ElseIf Playliste <> "###" Then
                Try
                    Playlist = WMPlayer.playlistCollection.newPlaylist(Playliste)
                Catch ex As Exception
                    My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                    Exit Sub
                End Try
            End If
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        Dim dr As OleDbDataReader = Nothing
        oConn.Open()
        Dim gibtsAuswahl As Boolean = False
        Dim Dateigen As ArrayList = New ArrayList
        ' Single titles are taken only when one CD is selected, the CD info tab is active and rows
        ' of the title grid are marked. Otherwise every track of every selected CD is used.
        If Lvw_CDs.SelectedItems.Count = 1 Then
            If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name Then          ' 22.09.2008
                If Grid_FullTitleList.Rows.Selected.Count > 0 Then ' ...also als bei der CD Info alles markiert wurde ist, müssen wir entsprechende Lieder aus der Liste rausfischen
                    gibtsAuswahl = True
                    Dim FileIdColNo As Integer = getTitelColNoFromName("TITEL_7")
                    ' Starts at row 1, so row 0 of the grid is never taken.
                    For i As Integer = 1 To Grid_FullTitleList.Rows.Count - 1
                        If Grid_FullTitleList.Rows(i).Selected = True Then ' Markiert??
                            If Trim(CStr(Grid_FullTitleList.GetUserData(i, FileIdColNo))) <> "" Then ' Gibt es eine Datei zu diesem Eintrag??
                                ' The playlist name and FileID are joined with "¦", for example
                                ' "Rock" and "F12" become "Rock¦F12". Checking Contains first
                                ' keeps a file that is marked twice from being added twice.
                                If Dateigen.Contains(Playliste + "¦" + Grid_FullTitleList.GetUserData(i, FileIdColNo)) = False Then
                                    Dateigen.Add(Playliste + "¦" + Grid_FullTitleList.GetUserData(i, FileIdColNo)) ' Dann schnappen wir uns mal die FileId
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        End If
        If gibtsAuswahl = False Then
            ' Keine Auswahl und keine Einzel
            For i As Integer = 0 To Lvw_CDs.SelectedItems.Count - 1
                Dim PlName As String = Playliste
                ' For "###" each CD gets its own label as the name, so three selected CDs lead to
                ' three playlist names.
                If PlName = "###" Then PlName = DB.CDLabel_von_CDID(Lvw_CDs.SelectedItems(i).Name)
                ' Only tracks with a non-empty TMMFile are taken, and they come in track order,
                ' which becomes the order in the playlist. This path does not remove duplicates.
                oCmd.CommandText = "SELECT FileID FROM Tracks WHERE TMMFile<>'' AND CDID=? ORDER BY TrackNo ASC"
                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("@CDID", Lvw_CDs.SelectedItems(i).Name)
                dr = oCmd.ExecuteReader
                Do While dr.Read = True
                    Dateigen.Add(PlName & "¦" & dr.GetString(0))
                Loop
                dr.Close()
            Next
        End If

        ' Counts the files that exist on disk and are added, not the entries collected. The 5000
        ' limit below is checked against this count.
        Dim iZa As Double = 0
        For i As Integer = 0 To Dateigen.Count - 1
            ' raus(0) is the playlist name and raus(1) is the FileID, in the order they were
            ' joined above.
            Dim raus As String() = Split(Dateigen(i), "¦")
            Dim Playliste1 As String = raus(0)
            Dim tFileID As String = raus(1)

            Dim tPlayCount As Integer = 0
            Dim tRating As Integer = 0
            Dim tSource As String = ""
            oCmd.CommandText = "SELECT Source, PlayCount, Rating FROM Musik_Dateien WHERE FileID=?"
            oCmd.Parameters.Clear()
            oCmd.Parameters.AddWithValue("@FileID", tFileID)
            dr = oCmd.ExecuteReader
            ' Each field is read in its own Try, so a missing row or an empty column leaves that
            ' field at its default. A Source left as "" makes the file be skipped below.
            dr.Read()
            Try
                tSource = Restore_Sonderzeichen(dr.GetString(dr.GetOrdinal("Source")))
            Catch ex As Exception
            End Try
            Try
                tPlayCount = CInt(dr.GetValue(dr.GetOrdinal("PlayCount")))
            Catch ex As Exception
            End Try
            Try
                tRating = CInt(dr.GetValue(dr.GetOrdinal("Rating")))
            Catch ex As Exception ' leer
            End Try

            dr.Close()

            ' Files missing on disk are skipped silently and are not counted.
            If tSource <> "" Then
                If File.Exists(tSource) = True Then
                    iZa += 1

                    Dim goterror As Boolean = False
                    Dim mediaItemToAdd As WMPLib.IWMPMedia = Nothing
                    Try
                        mediaItemToAdd = WMPlayer.mediaCollection.add(tSource)
                    Catch ex As Exception
                        goterror = True
                    End Try
                    If goterror = False Then
                        ' A positive play count is copied over, and -1 sets WMP's count to 0. A
                        ' count of 0 or below -1 leaves WMP's value unchanged.
                        If tPlayCount > 0 Then
                            Try
                                mediaItemToAdd.setItemInfo("UserPlayCount", tPlayCount.ToString)
                            Catch ex As Exception
                            End Try
                        ElseIf tPlayCount = -1 Then
                            Try
                                mediaItemToAdd.setItemInfo("UserPlayCount", "0")
                            Catch ex As Exception
                            End Try
                        End If
                        ' Maps the stored rating of 0 to 11 to WMP's UserRating values in steps of
                        ' two, for example 7 becomes "50" and 10 becomes "99". A value above 11
                        ' matches no case and sets nothing.
                        If tRating > -1 Then
                            Select Case tRating
                                Case 0, 1
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "0")
                                    Catch ex As Exception
                                    End Try
                                Case 2, 3
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "1")
                                    Catch ex As Exception
                                    End Try
                                Case 4, 5
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "25")
                                    Catch ex As Exception
                                    End Try
                                Case 6, 7
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "50")
                                    Catch ex As Exception
                                    End Try
                                Case 8, 9
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "75")
                                    Catch ex As Exception
                                    End Try
                                Case 10, 11
                                    Try
                                        mediaItemToAdd.setItemInfo("UserRating", "99")
                                    Catch ex As Exception
                                    End Try
                            End Select
                        End If
                        ' With an empty name the file stays in the media collection only.
                        ' Otherwise the playlist is looked up again for each file, because with
                        ' "###" the name changes from one CD to the next.
                        If Playliste1 <> "" Then
                            ' Playliste checken
                            Dim ExistPlaylist As WMPLib.IWMPPlaylist = Nothing
                            For pL As Integer = 0 To WMPlayer.playlistCollection.getAll.count - 1
                                Try
                                    If WMPlayer.playlistCollection.getAll.Item(pL).name = Playliste1 Then
                                        ExistPlaylist = WMPlayer.playlistCollection.getAll.Item(pL)
                                        Exit For
                                    End If
                                Catch ex As Exception
                                End Try
                            Next
                            If ExistPlaylist Is Nothing = False Then
                                Playlist = ExistPlaylist
                            Else
                                Try
                                    Playlist = WMPlayer.playlistCollection.newPlaylist(Playliste1)
                                Catch ex As Exception
                                    ' If creation fails, the file remains in the library but is
                                    ' not appended to any playlist.
                                    Playlist = Nothing
                                End Try
                            End If
                            If Playlist Is Nothing = False Then
                                Playlist.appendItem(mediaItemToAdd)
                            End If
                            ' The check sits inside the playlist branch, so it only stops the loop
                            ' when a file with a playlist is added after the count has reached
                            ' 5000. Files added up to that point stay in WMP.
                            If iZa >= 5000 Then
                                GBFunc.GBmsg(LangTxt(1469), LangTxt(1470), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                                Exit For
                            End If
                        End If
                    End If
                End If
            End If
        Next
        CUsettings.WindowsMediaPlayer.DBDate = 0
        oConn.Close()
        oConn.Dispose()
        ' The completion sound plays even when no file was added, unless the setting turns it off.
        If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Adds one entry per row of the Player table, ordered by name. PlayerTyp 2, 3 and 4 get the
    ''' iPod, iPhone and Windows Mobile image and label, and any other value is shown as an MP3
    ''' player.
    ''' </summary>
    Private Sub BuildGeraetePopup()
        btn_Kopieren_Geraet.SubItems.Clear()


        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        Dim dr As OleDbDataReader = Nothing
        oConn.Open()

        oCmd.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        dr = oCmd.ExecuteReader()
        Do While dr.Read = True
            Dim btnplayer As New DevComponents.DotNetBar.ButtonItem
            With btnplayer
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

                Dim PlayerID As String = dr.GetString(dr.GetOrdinal("PlayerID"))
                Dim Playertyp As Integer = CInt(dr.GetValue(dr.GetOrdinal("PlayerTyp")))
                Select Case Playertyp
                    Case 2 ' iPod
                        .Image = My.Resources.iPod_32
                        ' "&" in the name is doubled so the menu shows it as a literal character.
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(dr.GetString(dr.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case 3   ' iPhone
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(dr.GetString(dr.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case 4   ' Windows Mobile
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(dr.GetString(dr.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(dr.GetString(dr.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                End Select

                ' The Tag is the player ID plus two separators and the type, for example ID "P7"
                ' with type 3 gives "P7◌◌3". The playlist entries of Add_iPod_Playlist_Buttons use
                ' a single separator instead.
                .Tag = PlayerID & "◌◌" & Format(CInt(Playertyp), "#0")
                AddHandler btnplayer.Click, AddressOf Add_Geraet_Click
            End With
            btn_Kopieren_Geraet.SubItems.Add(btnplayer)

        Loop
        dr.Close()
        oConn.Close()
        oConn.Dispose()

    End Sub

    ''' <summary>
    ''' Fills ParentButton with one entry to add to the current playlist, the player's stored
    ''' playlist names, and one entry for a new playlist. Each Tag starts with PlayerID and "◌", and
    ''' Add_Geraet_Click handles them all.
    ''' </summary>
    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)

        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        Dim dr As OleDbDataReader = Nothing
        oConn.Open()

        Dim Playlists As New ArrayList
        ' DISTINCT and the PLName<>'' filter give each non-empty name only once, even when the
        ' table holds it several times for the player.
        oCmd.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''"
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        dr = oCmd.ExecuteReader
        Do While dr.Read
            Playlists.Add(Restore_Sonderzeichen(dr.GetString(0)))
        Loop
        dr.Close()
        oConn.Close()
        oConn.Dispose()
        ' Sorted after the special characters are restored, so the order follows the names as they
        ' are shown.
        Playlists.Sort()

        Dim ButtonItem1 As New DevComponents.DotNetBar.ButtonItem
        With ButtonItem1
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' Nothing follows the separator, which sets this entry apart from the named playlist
            ' entries below.
            .Tag = PlayerID & "◌" ' Sonderfunktion für die Hauptfunktion
            .Text = LangTxt(1465) ' "Zu aktueller Wiedergabeliste hinzufügen"
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If
        End With
        AddHandler ButtonItem1.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(ButtonItem1) ' Bei HINZUFÜGEN geht es nicht um die Playlists der iPods, sondern um Playlists des PCs (Wiedergabeliste des PCs mit Dateien auffüllen

        For pl As Integer = 0 To Playlists.Count - 1
            Dim ButtonItem2 As New DevComponents.DotNetBar.ButtonItem
            With ButtonItem2
                ' BeginGroup on the first playlist only puts one separator between the add entry
                ' and the list.
                If pl = 0 Then .BeginGroup = True
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(Playlists.Item(pl), "&", "&&")
                ' The Tag keeps the name with a single "&", while only the shown Text has it
                ' doubled.
                .Tag = PlayerID + "◌" + Playlists.Item(pl)
            End With
            AddHandler ButtonItem2.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(ButtonItem2)
        Next

        Dim dtk As New DevComponents.DotNetBar.ButtonItem
        With dtk
            .BeginGroup = True
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' Uses the same "***NEUEPLAYLIST***" marker as the WMP menu, placed after the player
            ' ID and separator.
            .Tag = PlayerID & "◌***NEUEPLAYLIST***"
            .Text = LangTxt(1468) '"Neue Wiedergabeliste erstellen..."
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler dtk.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(dtk)

    End Sub

#End Region

End Class
