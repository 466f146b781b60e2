' Builds two drop-down menus for copying the tracks selected in the active grid. The first lists
' Windows Media Player playlists, and its items send files to the WMP library and, optionally, to
' one playlist. The second lists the devices stored in the Player table, and iPod and iPhone
' entries get nested playlist submenus. Every menu item carries its target in Tag: Add_WMP_Click
' dispatches on that Tag, while device items use the form PlayerID + "◌" + optional playlist name
' and are handled by Add_Geraet_Click.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports System.Data.OleDb

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the WMP menu from scratch. The fixed "library only" item comes first, then one item
    ''' per wpl/m3u playlist, and the new-playlist item comes last. Add_WMP_Click calls this again
    ''' after creating a playlist.
    ''' </summary>
    Private Sub BuildWMPpopup()
        btn_Kopieren_WMP.SubItems.Clear()
        ' The player object is created lazily here and then reused by Add_WMP_Click and
        ' AddTheFilesToWMP.
        If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayerClass

        Dim neu2 As New DevComponents.DotNetBar.ButtonItem
        With neu2
            .ButtonStyle = eButtonStyle.ImageAndText
            ' An empty Tag means the files are added to the library only (Case "" in
            ' Add_WMP_Click).
            .Tag = ""
            .Text = LangTxt(1465)
            .Image = My.Resources.WMP_Playlist_16
        End With
        AddHandler neu2.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(neu2)

        ' Counts the playlist items added so far; it is used only to put a group separator before
        ' the first one.
        Dim PlaylisteNo As Integer = 0

        '' WMPLib.WindowsMediaPlayerClass Kann sich aufhängen !!!
        With WMPlayer
            Dim ListNo As Integer = 0
            ' If the COM call fails, ListNo stays 0 and the menu holds only the two fixed items.
            Try
                ListNo = .playlistCollection.getAll.count
            Catch ex As Exception
            End Try
            For i As Integer = 0 To ListNo - 1
                Dim List As WMPLib.IWMPPlaylist = Nothing
                Try
                    ' A failed lookup leaves List as Nothing, and that index is skipped.
                    List = .playlistCollection.getAll.Item(i)
                Catch ex As Exception
                End Try
                If Not List Is Nothing Then
                    Dim PLT As String = ""
                    Try
                        ' The type is trimmed and lowercased, so " WPL" becomes "wpl" and is
                        ' listed. If getItemInfo throws, PLT stays "" and the playlist is left
                        ' out.
                        PLT = Trim(LCase(List.getItemInfo("PlaylistType").ToString))
                    Catch ex As Exception

                    End Try
                    If PLT = "wpl" Or PLT = "m3u" Then
                        Dim neu As New DevComponents.DotNetBar.ButtonItem
                        With neu
                            If PlaylisteNo = 0 Then .BeginGroup = True
                            PlaylisteNo += 1
                            .ButtonStyle = eButtonStyle.ImageAndText
                            ' The Tag holds the playlist name. AddTheFilesToWMP later finds the
                            ' playlist by exact name, so with duplicate names the first match
                            ' wins.
                            .Tag = List.name
                            .Image = My.Resources.WMP_Playlist_16
                            .Text = List.name
                        End With
                        AddHandler neu.Click, AddressOf Add_WMP_Click
                        btn_Kopieren_WMP.SubItems.Add(neu)
                    End If
                End If
            Next
        End With

        Dim neu3 As New DevComponents.DotNetBar.ButtonItem
        With neu3
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            ' This sentinel Tag selects the new-playlist branch. A real playlist with exactly this
            ' name would also land there.
            .Tag = "***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler neu3.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(neu3)

    End Sub

    Private Sub Add_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked item's Tag decides the target: "" means library only, the sentinel means
        ' create a new playlist first, and anything else is an existing playlist name.
        Dim Playliste As String = CStr(DirectCast(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        Select Case Playliste
            Case ""
                AddTheFilesToWMP("")
            Case "***NEUEPLAYLIST***"
                ' Cleared before the dialog opens and read back only when the dialog returns OK.
                ResultNeuePlaylist = ""
                Dim fDNP As New frm_PlaylistNeuName
                If fDNP.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Playliste = ResultNeuePlaylist
                    Dim Pl As WMPLib.IWMPPlaylist = Nothing
                    Try
                        ' If creation fails, a message is shown and Pl stays Nothing, so no files
                        ' are added and the menu is not rebuilt.
                        Pl = WMPlayer.playlistCollection.newPlaylist(Playliste)
                    Catch ex As Exception
                        MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                    End Try
                    If Not Pl Is Nothing Then
                        Pl.name = Playliste
                        AddTheFilesToWMP(Playliste)
                        ' Rebuilt so that the new playlist appears in the menu.
                        BuildWMPpopup()
                    End If
                End If
                ' The dialog is disposed whether or not it returned OK.
                fDNP.Dispose()
            Case Else
                AddTheFilesToWMP(Playliste)
        End Select
    End Sub

    Private Sub AddTheFilesToWMP(ByVal Playliste As String)

        ' WIF holds the file path in user data, ANZGEHOERT holds the play count as cell data, and
        ' WERTUNG holds the rating as user data, all in the grid that is currently selected.
        Dim colWIF As Integer = getColNoFromName("WIF", isGrid2selected)
        Dim colANZGEHOERT As Integer = getColNoFromName("ANZGEHOERT", isGrid2selected)
        Dim colWERTUNG As Integer = getColNoFromName("WERTUNG", isGrid2selected)


        Dim PlaylistFromWMP As WMPLib.IWMPPlaylist = Nothing
        ' The playlist is resolved by name before any file is touched. If no name matches, a hint
        ' sound plays and the method returns without adding anything.
        If Playliste <> "" Then
            Dim thePlaylist As WMPLib.IWMPPlaylist = Nothing
            With WMPlayer
                Dim theName As String
                ' The collection count and items are read again on each pass, and the matching
                ' item is fetched a second time to keep it.
                For n As Integer = 0 To .playlistCollection.getAll.count - 1
                    theName = ""
                    Try
                        theName = .playlistCollection.getAll.Item(n).name
                    Catch ex As Exception
                    End Try
                    If theName <> "" Then
                        If theName = Playliste Then
                            thePlaylist = .playlistCollection.getAll.Item(n)
                            Exit For
                        End If
                    End If
                Next n
            End With
            If Not thePlaylist Is Nothing Then
                PlaylistFromWMP = thePlaylist
            Else
                My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                Exit Sub
            End If
        End If

        ' The cursor is reset only at the normal end of the method.
        Cursor = Cursors.WaitCursor
        Dim aktGrid As C1FlexGrid = Grid1
        If isGrid2selected Then aktGrid = Grid2

        Dim lngMaxTracksAdded As Double = 0
        With aktGrid
            ' The loop starts at row 1, so row 0 is skipped, and only selected rows are handled.
            For i As Integer = 1 To .Rows.Count - 1
                If .Rows(i).Selected Then
                    ' Rows whose file does not exist are skipped before counting, so they do not
                    ' count toward the 5000 limit.
                    If Not File.Exists(.GetUserData(i, colWIF)) Then Continue For
                    lngMaxTracksAdded += 1
                    Dim media As WMPLib.IWMPMedia = Nothing

                    Dim wasError As Boolean = False
                    Try
                        ' If the add throws, the row is still counted, but its play count, rating
                        ' and playlist entry are skipped.
                        media = WMPlayer.mediaCollection.add(.GetUserData(i, colWIF))
                    Catch ex As Exception
                        wasError = True
                    End Try
                    If wasError = False Then
                        ' Val turns text that is not numeric into 0.
                        Dim UserPlayCount As Int32 = Val(.GetData(i, colANZGEHOERT))
                        Dim UserRating As Int32 = Val(.GetUserData(i, colWERTUNG))
                        ' A positive count is written as is, and -1 writes "0". A count of 0, or
                        ' any other negative value, leaves the WMP count unchanged.
                        If UserPlayCount > 0 Then
                            Try
                                media.setItemInfo("UserPlayCount", UserPlayCount.ToString)
                            Catch ex As Exception
                            End Try
                        ElseIf UserPlayCount = -1 Then
                            Try
                                media.setItemInfo("UserPlayCount", "0")
                            Catch ex As Exception
                            End Try
                        End If
                        ' Rating values are mapped in pairs onto the WMP scale: 0–1→0, 2–3→1,
                        ' 4–5→25, 6–7→50, 8–9→75, 10–11→99. For example, 7 becomes "50". Values
                        ' above 11 match no case and change nothing, and negative values are
                        ' skipped.
                        If UserRating > -1 Then
                            Select Case UserRating
                                Case 0, 1
                                    Try
                                        media.setItemInfo("UserRating", "0")
                                    Catch ex As Exception
                                    End Try
                                Case 2, 3
                                    Try
                                        media.setItemInfo("UserRating", "1")
                                    Catch ex As Exception
                                    End Try
                                Case 4, 5
                                    Try
                                        media.setItemInfo("UserRating", "25")
                                    Catch ex As Exception
                                    End Try
                                Case 6, 7
                                    Try
                                        media.setItemInfo("UserRating", "50")
                                    Catch ex As Exception
                                    End Try
                                Case 8, 9
                                    Try
                                        media.setItemInfo("UserRating", "75")
                                    Catch ex As Exception
                                    End Try
                                Case 10, 11
                                    Try
                                        media.setItemInfo("UserRating", "99")
                                    Catch ex As Exception
                                    End Try
                            End Select
                        End If

                        ' Set to 0 after each track that is added successfully.
                        CUsettings.WindowsMediaPlayer.DBDate = 0

                        ' PlaylistFromWMP is always set whenever Playliste is not empty, because a
                        ' failed lookup returned earlier.
                        If Playliste <> "" Then PlaylistFromWMP.appendItem(media)

                        ' The limit is checked only after a successful add. Once 5000 rows are
                        ' counted, a notice is shown and the remaining selected rows are not
                        ' processed.
                        If lngMaxTracksAdded >= 5000 Then
                            GBFunc.GBmsg(LangTxt(1469), LangTxt(1470), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                            Exit For
                        End If
                    End If
                End If
            Next i
        End With
        ' The completion sound plays unless it is turned off in the settings.
        If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one menu item per Player row, sorted by name. The reader and connection are closed only
    ''' when the loop finishes normally.
    ''' </summary>
    Private Sub BuildGeraetePopup()
        btn_Kopieren_Geraet.SubItems.Clear()
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        With oCmd
            .Connection = oConn
        End With
        Dim oRead As OleDb.OleDbDataReader = Nothing
        oConn.Open()
        oCmd.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        oRead = oCmd.ExecuteReader()
        While oRead.Read
            Dim neu As New DevComponents.DotNetBar.ButtonItem
            With neu
                .ButtonStyle = eButtonStyle.ImageAndText
                ' GetString requires PlayerID to come back as text.
                Dim PlayerID As String = oRead.GetString(oRead.GetOrdinal("PlayerID"))
                Dim PlayerTyp As Integer = CInt(oRead.GetValue(oRead.GetOrdinal("PlayerTyp")))
                ' Type 2 (iPod) and type 3 (iPhone) get a playlist submenu. Labels use DotNetBar
                ' markup, and "&" is doubled so that it shows literally.
                Select Case PlayerTyp
                    Case 2 ' iPod
                        .Image = My.Resources.iPod_32
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, neu, PlayerTyp)
                    Case 3 ' iPhone
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, neu, PlayerTyp)
                    Case 4 ' Windows Mobile Gerät
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                End Select
                ' An empty playlist part after "◌" means the whole device is the target.
                .Tag = PlayerID & "◌"
                ' iPod and iPhone items get no click handler and act only as submenu parents.
                ' Other device types are clickable directly.
                If PlayerTyp <> 2 And PlayerTyp <> 3 Then AddHandler neu.Click, AddressOf Add_Geraet_Click
            End With
            btn_Kopieren_Geraet.SubItems.Add(neu)
        End While
        oRead.Close()
        oConn.Close()
        oConn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the submenu of an iPod or iPhone item: the device-only item first, then its stored
    ''' playlists in sorted order, then the new-playlist item.
    ''' </summary>
    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)
        Dim AllPlaylist As ArrayList
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        With oCmd
            .Connection = oConn
        End With
        Dim oRead As OleDb.OleDbDataReader = Nothing
        oConn.Open()
        AllPlaylist = New ArrayList
        ' OleDb binds "?" by position, so the name "@PlayerID" is not used for matching. DISTINCT
        ' together with PLName<>'' removes duplicate and empty names.
        oCmd.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''"
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        oRead = oCmd.ExecuteReader()
        While oRead.Read
            AllPlaylist.Add(Restore_Sonderzeichen(oRead.GetString(0)))
        End While
        oRead.Close()
        oConn.Close()
        oConn.Dispose()
        ' Sorted after the names are restored, so the menu order follows the names the user sees.
        AllPlaylist.Sort()
        Dim EmptyPlaylist As New DevComponents.DotNetBar.ButtonItem
        With EmptyPlaylist
            .ButtonStyle = eButtonStyle.ImageAndText
            ' Same Tag as a plain device target, meaning no playlist.
            .Tag = PlayerID & "◌"
            .Text = LangTxt(1465)
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If
        End With
        AddHandler EmptyPlaylist.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(EmptyPlaylist)
        For i As Integer = 0 To AllPlaylist.Count - 1
            Dim neu As New DevComponents.DotNetBar.ButtonItem
            With neu
                ' A separator sets the stored playlists apart from the device-only item.
                If i = 0 Then .BeginGroup = True
                .ButtonStyle = eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(CStr(AllPlaylist(i)), "&", "&&")
                ' The Tag uses the raw name, while Text doubles "&". For PlayerID "A1" and
                ' playlist "Rock & Pop", the Tag is "A1◌Rock & Pop".
                .Tag = PlayerID + "◌" + AllPlaylist(i)
            End With
            AddHandler neu.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(neu)
        Next i
        Dim NewPlaylist As New DevComponents.DotNetBar.ButtonItem
        With NewPlaylist
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            ' The sentinel follows "◌" in the same place where a playlist name would go.
            .Tag = PlayerID & "◌***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler NewPlaylist.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(NewPlaylist)
    End Sub

End Class
