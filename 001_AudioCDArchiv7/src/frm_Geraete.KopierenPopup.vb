' Builds the drop-down menus for copying the selected grid rows to a Windows Media Player playlist
' or to a registered device, and copies files into the Windows Media Player library. Each menu
' entry carries its target in Tag: the Windows Media Player menu uses an empty string for
' library-only, a playlist name, or the new-playlist marker, all handled by Add_WMP_Click. Device
' entries use a player ID, the separator "◌" and an optional playlist name, and go to
' Add_Geraet_Click. AddTheFilesToWMP stops any running playback first, then adds each selected
' existing file to the library, copies play count and rating across, and appends the file to the
' chosen playlist. Both popups clear their SubItems before refilling, so they can be rebuilt at
' any time.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Threading
Imports System.Data
Imports System.Data.OleDb
Imports AudioDjStudio
Imports AudioDjStudio.AudioDjStudio
Imports DevComponents.DotNetBar

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

    Private Sub BuildWMPpopup()
        'Liste der WMP-Playlisten
        btn_Kopieren_WMP.SubItems.Clear()

        If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayerClass()

        Dim i As Integer
        Dim WMPpl As WMPLib.IWMPPlaylist

        Dim btn_neu As New DevComponents.DotNetBar.ButtonItem
        With btn_neu
            .ButtonStyle = eButtonStyle.ImageAndText
            ' An empty Tag means the files go to the library only, with no playlist append.
            .Tag = ""
            .Text = LangTxt(1465)
            .Image = My.Resources.WMP_Playlist_16
        End With
        AddHandler btn_neu.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(btn_neu)

        Dim ButtonCount As Integer = 0

        With WMPlayer
            Dim Count5 As Integer = 0
            ' If the playlist collection cannot be read, Count5 stays 0 and the menu keeps only
            ' the fixed first and last entries.
            Try
                Count5 = .playlistCollection.getAll.count
            Catch ex As Exception
            End Try
            For i = 0 To Count5 - 1
                WMPpl = Nothing
                Try
                    WMPpl = .playlistCollection.getAll.Item(i)
                Catch ex As Exception
                End Try

                If WMPpl IsNot Nothing Then
                    Dim plType As String = ""
                    Try
                        plType = Trim(LCase((WMPpl.getItemInfo("PlaylistType").ToString)))
                    Catch ex As Exception
                    End Try
                    ' Only playlists whose PlaylistType reads "wpl" or "m3u" are offered; any
                    ' other type, or a failed read that leaves plType empty, is skipped.
                    If plType = "wpl" Or plType = "m3u" Then

                        Dim btn_wmp As New DevComponents.DotNetBar.ButtonItem
                        With btn_wmp
                            ' The separator goes only on the first listed playlist, so it sits
                            ' between the fixed top entry and the playlists.
                            If ButtonCount = 0 Then
                                .BeginGroup = True
                            End If
                            ButtonCount += 1


                            .ButtonStyle = eButtonStyle.ImageAndText

                            ' The name is the only key; AddTheFilesToWMP later looks the playlist
                            ' up by it and takes the first match.
                            .Tag = WMPpl.name
                            .Image = My.Resources.WMP_Playlist_16
                            .Text = WMPpl.name
                        End With
                        AddHandler btn_wmp.Click, AddressOf Add_WMP_Click
                        btn_Kopieren_WMP.SubItems.Add(btn_wmp)

                    End If
                End If

            Next
        End With

        Dim btn_NeuePlaylist As New DevComponents.DotNetBar.ButtonItem
        With btn_NeuePlaylist
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            .Tag = "***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler btn_NeuePlaylist.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(btn_NeuePlaylist)


    End Sub

    Private Sub Add_WMP_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim PL As String = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        Dim frm As Form
        Dim NeuePlaylist As WMPLib.IWMPPlaylist

        Select Case PL
            Case ""
                AddTheFilesToWMP("")
            Case "***NEUEPLAYLIST***"
                ' The shared field is cleared before the dialog opens, so an older name cannot
                ' carry over into this request.
                ResultNeuePlaylist = ""
                frm = New frm_PlaylistNeuName
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    PL = ResultNeuePlaylist
                    NeuePlaylist = WMPlayer.playlistCollection.newPlaylist(PL)
                    NeuePlaylist.name = PL
                    AddTheFilesToWMP(PL)

                    ' The menu is rebuilt so the playlist just created shows up as an entry next
                    ' time.
                    BuildWMPpopup()

                End If
                ' The dialog is disposed whether it returned OK or not.
                frm.Dispose()

            Case Else
                AddTheFilesToWMP(PL)
        End Select

    End Sub

    Private Sub AddTheFilesToWMP(ByVal Playliste As String)
        Dim i As Integer
        Dim newMedia As WMPLib.IWMPMedia
        Dim Cancel As Boolean
        Dim WMPpl As WMPLib.IWMPPlaylist
        ' Column numbers are looked up by name once; the file path is read from the user data of
        ' the "WIF" column.
        Dim WMP_Pl_ID As Integer = getColNoFromName("WIF")
        Dim WMP_GZ_ID As Integer = getColNoFromName("ANZGEHOERT")
        Dim WMP_WT_ID As Integer = getColNoFromName("WERTUNG")
        WMPpl = Nothing

        ' With an empty name WMPpl stays Nothing, and the append further down is skipped for the
        ' same condition.
        If Playliste <> "" Then
            ' Playliste suchen
            Dim CurrentPlayElem As WMPLib.IWMPPlaylist
            CurrentPlayElem = Nothing
            For i = 0 To WMPlayer.playlistCollection.getAll.count - 1
                If WMPlayer.playlistCollection.getAll.Item(i).name = Playliste Then
                    CurrentPlayElem = WMPlayer.playlistCollection.getAll.Item(i)
                    Exit For
                End If
            Next
            If CurrentPlayElem IsNot Nothing Then
                WMPpl = CurrentPlayElem
            Else
                ' If no playlist has this name, a hint sound plays and nothing is copied; the
                ' cursor has not been changed yet.
                My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                Exit Sub
            End If
        End If
        Me.Cursor = Cursors.WaitCursor

        With AudioDjStudio1
            ' Playback is stopped only when player 0 reports a non-zero status; the code then
            ' waits FadeOutTimeLength milliseconds before closing both players.
            If .GetPlayerStatus(0) <> 0 Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try
                With CUsettings
                    Thread.Sleep(.FadeOutTimeLength)
                End With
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

        Dim AnzSongs As Double = 0

        ' The loop starts at row 1, so row 0 is never copied.
        For i = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Selected Then
                If System.IO.File.Exists(Grid1.GetUserData(i, WMP_Pl_ID)) Then
                    ' The counter rises for every existing file before the add is tried, so files
                    ' that fail to add still count toward the limit further down.
                    AnzSongs += 1
                    newMedia = Nothing
                    Cancel = False
                    Try
                        newMedia = WMPlayer.mediaCollection.add(Grid1.GetUserData(i, WMP_Pl_ID))
                    Catch ex As Exception
                        ' A failed add skips the rest of this row, so no play count, rating or
                        ' playlist append is attempted.
                        Cancel = True
                    End Try
                    If Not Cancel Then
                        'Die Infos aktualisieren
                        Dim GeschnenEins As Integer = Val(Grid1.GetData(i, WMP_GZ_ID)) 'GZ
                        Dim WertungEins As Integer = Val(Grid1.GetUserData(i, WMP_WT_ID)) 'WT
                        'Anzahl gehört
                        If GeschnenEins > 0 Then
                            Try
                                newMedia.setItemInfo("UserPlayCount", GeschnenEins.ToString)
                            Catch ex As Exception
                            End Try
                        ElseIf GeschnenEins = -1 Then
                            Try
                                newMedia.setItemInfo("UserPlayCount", "0")
                            Catch ex As Exception
                            End Try
                        End If

                        'Wertung
                        If WertungEins > -1 Then
                            ' The rating scale pairs values into steps: 7 maps to "50" and 10 maps
                            ' to "99". Values above 11 match no case, so nothing is written.
                            Select Case WertungEins
                                Case 0, 1
                                    Try
                                        newMedia.setItemInfo("UserRating", "0")
                                    Catch ex As Exception
                                    End Try
                                Case 2, 3
                                    Try
                                        newMedia.setItemInfo("UserRating", "1")
                                    Catch ex As Exception
                                    End Try

                                Case 4, 5
                                    Try
                                        newMedia.setItemInfo("UserRating", "25")
                                    Catch ex As Exception
                                    End Try

                                Case 6, 7
                                    Try
                                        newMedia.setItemInfo("UserRating", "50")
                                    Catch ex As Exception
                                    End Try

                                Case 8, 9
                                    Try
                                        newMedia.setItemInfo("UserRating", "75")
                                    Catch ex As Exception
                                    End Try

                                Case 10, 11
                                    Try
                                        newMedia.setItemInfo("UserRating", "99")
                                    Catch ex As Exception
                                    End Try

                            End Select
                        End If


                        With CUsettings.WindowsMediaPlayer
                            .DBDate = 0
                        End With


                        If Playliste <> "" Then
                            ' The media object returned by the library add is appended to the
                            ' playlist.
                            WMPpl.appendItem(newMedia)
                        End If

                        ' Once the counter reaches 5000, a message is shown and the copy stops; it
                        ' is checked only after a successful add.
                        If AnzSongs >= 5000 Then
                            GBFunc.GBmsg(LangTxt(1469), LangTxt(1470), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                            Exit For
                        End If
                    End If 'If Cancel = False Then

                End If
            End If
        Next
        If Not CUsettings.NoCompleteSound Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If
        Me.Cursor = Cursors.Default


    End Sub


    Private Sub tmr_StartLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_StartLoad.Tick
        ' This timer fires once and hands over to tmr_BuildTree.
        tmr_StartLoad.Enabled = False
        tmr_BuildTree.Enabled = True

    End Sub

    Private Sub BuildGeraetePopup()

        btn_Kopieren_Geraet.SubItems.Clear()

        Dim conn As New OleDbConnection(oConnConStr)
        Dim comm As New OleDbCommand
        comm.Connection = conn

        Dim reader As OleDbDataReader = Nothing

        Dim GeschriebAufPlayerID As String
        Dim PlayerTyp As Integer
        conn.Open()
        ' Players are listed in name order, and each row becomes one top-level entry in the device
        ' menu.
        comm.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        reader = comm.ExecuteReader()
        Do While reader.Read()

            Dim btn_neu As New DevComponents.DotNetBar.ButtonItem
            With btn_neu

                .ButtonStyle = eButtonStyle.ImageAndText

                GeschriebAufPlayerID = reader.GetString(reader.GetOrdinal("PlayerID"))
                PlayerTyp = reader.GetValue(reader.GetOrdinal("PlayerTyp"))
                Select Case PlayerTyp
                    Case 2
                        .Image = My.Resources.iPod_32
                        ' The name is wrapped in DotNetBar text markup, and each "&" is doubled so
                        ' it shows as a literal ampersand.
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        ' Types 2 and 3 get a sub-menu of their playlists instead of reacting to a
                        ' click on this entry.
                        Add_iPod_Playlist_Buttons(GeschriebAufPlayerID, btn_neu, PlayerTyp)
                    Case 3
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(GeschriebAufPlayerID, btn_neu, PlayerTyp)
                    Case 4
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("PlayerName"))), "&", "&&") & "</b>"
                End Select


                ' The trailing separator with no playlist name after it means the whole device is
                ' the target.
                .Tag = GeschriebAufPlayerID & "◌"

                ' Only devices without a sub-menu get the click handler here; for types 2 and 3
                ' the handler sits on their sub-entries.
                If PlayerTyp <> 2 And PlayerTyp <> 3 Then AddHandler btn_neu.Click, AddressOf Add_Geraet_Click
            End With
            btn_Kopieren_Geraet.SubItems.Add(btn_neu)

        Loop

        reader.Close()
        conn.Close()
        conn.Dispose()

    End Sub

    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)

        Dim conn As New OleDbConnection(oConnConStr)
        Dim comm As New OleDbCommand
        comm.Connection = conn

        Dim reader As OleDbDataReader = Nothing

        conn.Open()
        Dim oList As New ArrayList
        ' The empty name is excluded in SQL and DISTINCT removes duplicates, so each playlist name
        ' appears at most once.
        comm.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''"
        comm.Parameters.AddWithValue("@PlayerID", PlayerID)
        reader = comm.ExecuteReader()
        Do While reader.Read()
            oList.Add(Restore_Sonderzeichen(reader.GetString(0)))
        Loop
        reader.Close()

        ' All names are read into the list and the connection is closed before any buttons are
        ' built.
        conn.Close()
        conn.Dispose()

        ' Sorting is done on the restored names, in the default ArrayList order.
        oList.Sort()

        Dim btn_neu As DevComponents.DotNetBar.ButtonItem
        Dim btn_neu_iPod As DevComponents.DotNetBar.ButtonItem

        'zuerst iPod
        btn_neu_iPod = New DevComponents.DotNetBar.ButtonItem
        With btn_neu_iPod
            .ButtonStyle = eButtonStyle.ImageAndText
            ' The first sub-entry targets the device itself, with the same Tag as a device that
            ' has no sub-menu.
            .Tag = PlayerID & "◌"
            .Text = LangTxt(1465)
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If

        End With
        AddHandler btn_neu_iPod.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(btn_neu_iPod)


        For i As Integer = 0 To oList.Count - 1
            btn_neu = New DevComponents.DotNetBar.ButtonItem
            With btn_neu
                ' A separator goes above the first playlist only, and only if the device has any
                ' playlists.
                If i = 0 Then .BeginGroup = True
                .ButtonStyle = eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(oList(i), "&", "&&")
                ' Player ID and playlist name are joined by the separator so that the shared
                ' handler can tell them apart.
                .Tag = PlayerID + "◌" + oList(i)
            End With
            AddHandler btn_neu.Click, AddressOf Add_Geraet_Click
            ParentButton.SubItems.Add(btn_neu)

        Next

        Dim btn_NeuePlaylist As New DevComponents.DotNetBar.ButtonItem
        With btn_NeuePlaylist
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            ' The new-playlist marker follows the separator in the place of a playlist name.
            .Tag = PlayerID & "◌***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler btn_NeuePlaylist.Click, AddressOf Add_Geraet_Click
        ParentButton.SubItems.Add(btn_NeuePlaylist)

    End Sub

End Class
