' Copies selected library rows to Windows Media Player or to portable devices, and loads the
' library view's stored settings into its controls. AddTheFilesToWMP adds the files of the
' selected grid rows to the WMP media library, carries play counts and ratings over, and can
' append them to an existing WMP playlist. BuildGeraetePopup fills the device copy menu from the
' Player table, and Add_iPod_Playlist_Buttons gives iPod and iPhone entries a playlist submenu.
' Every clickable item's Tag holds "PlayerID◌playlist", which Add_Geraet_Click splits to record
' the selection in Player_Tracks and iPod_Playlists. SetSqlCommand rebinds one shared OleDbCommand
' for each query, and Einstellungen_Biblio_Laden applies settings.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text

Imports System.Drawing.Drawing2D

Imports Microsoft.VisualBasic.FileIO


Imports WMPLib
Imports BDRemux260.CL_Functions
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem

Imports TagLib


Imports GB_Functions.GB_Functions
Imports GB_Functions
Imports GB_Helper
Imports GB_Helper.GBFunc
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.Management
Imports SharePodLib
Imports DevComponents.AdvTree


Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty Playliste adds files to the library only. A non-empty name must exactly match an
    ''' existing WMP playlist; otherwise a hint sound plays and the method returns before any file
    ''' is touched.
    ''' </summary>
    Private Sub AddTheFilesToWMP(ByVal Playliste As String)
        Dim ColNoWIF As Integer = getColNoFromName("WIF")
        Dim ColNoAnzGehoert As Integer = getColNoFromName("ANZGEHOERT")
        Dim ColNoWertung As Integer = getColNoFromName("WERTUNG")

        Dim Playlist As WMPLib.IWMPPlaylist = Nothing

        If Playliste <> "" Then

            Dim VorhandenePlaylist As WMPLib.IWMPPlaylist = Nothing
            ' Linear search over all playlists. Entries whose name cannot be read are treated as
            ' nameless and skipped. The first match ends the search, so with duplicate names the
            ' earliest in collection order wins.
            For m = 0 To WMPlayer.playlistCollection.getAll.count - 1
                Dim PLName As String = ""
                Try
                    PLName = WMPlayer.playlistCollection.getAll.Item(m).name
                Catch ex As Exception

                End Try

                If PLName <> "" Then
                    If PLName = Playliste Then
                        VorhandenePlaylist = WMPlayer.playlistCollection.getAll.Item(m)
                        Exit For
                    End If
                End If
            Next

            If VorhandenePlaylist IsNot Nothing Then
                Playlist = VorhandenePlaylist
            Else
                My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                Exit Sub
            End If
        End If


        Me.Cursor = Cursors.WaitCursor

        ' Counts every selected row whose file exists on disk, including rows WMP then refuses to
        ' add. The 5000 cap is only checked after a successful add.
        Dim Counter As Double = 0
        ' Row 0 is skipped because data rows start at 1. Only selected rows whose WIF user data is
        ' an existing file path are processed.
        For i = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Selected Then
                If System.IO.File.Exists(Grid1.GetUserData(i, ColNoWIF)) Then
                    Counter += 1

                    Dim WMP_File As WMPLib.IWMPMedia = Nothing

                    Dim SingleError As Boolean = False
                    Try
                        ' If WMP rejects the file, SingleError skips all metadata and playlist
                        ' steps for this row.
                        WMP_File = WMPlayer.mediaCollection.add(Grid1.GetUserData(i, ColNoWIF))
                    Catch ex As Exception
                        SingleError = True
                    End Try

                    If SingleError = False Then

                        ' Val yields 0 for non-numeric text, so an unparsable play count leaves
                        ' WMP's count untouched.
                        Dim AnzGehoert As Integer = Val(Grid1.GetData(i, ColNoAnzGehoert))
                        Dim WertungWert As Integer = Val(Grid1.GetUserData(i, ColNoWertung))

                        ' A positive count is copied, -1 forces WMP's count to zero, and 0 or any
                        ' other negative value leaves it as it is.
                        If AnzGehoert > 0 Then
                            Try
                                WMP_File.setItemInfo("UserPlayCount", AnzGehoert.ToString)
                            Catch ex As Exception

                            End Try
                        ElseIf AnzGehoert = -1 Then
                            Try
                                WMP_File.setItemInfo("UserPlayCount", "0")
                            Catch ex As Exception

                            End Try
                        End If

                        ' Maps the 0–11 rating scale onto WMP UserRating steps: 0–1→0, 2–3→1,
                        ' 4–5→25, 6–7→50, 8–9→75, 10–11→99. For example, a rating of 7 becomes
                        ' "50". Values above 11 match no Case and change nothing, and negative
                        ' values skip the block.
                        If WertungWert > -1 Then
                            Select Case WertungWert
                                Case 0, 1
                                    Try
                                        WMP_File.setItemInfo("UserRating", "0")
                                    Catch ex As Exception

                                    End Try
                                Case 2, 3
                                    Try
                                        WMP_File.setItemInfo("UserRating", "1")
                                    Catch ex As Exception

                                    End Try
                                Case 4, 5
                                    Try
                                        WMP_File.setItemInfo("UserRating", "25")
                                    Catch ex As Exception

                                    End Try
                                Case 6, 7
                                    Try
                                        WMP_File.setItemInfo("UserRating", "50")
                                    Catch ex As Exception

                                    End Try
                                Case 8, 9
                                    Try
                                        WMP_File.setItemInfo("UserRating", "75")
                                    Catch ex As Exception

                                    End Try
                                Case 10, 11
                                    Try
                                        WMP_File.setItemInfo("UserRating", "99")
                                    Catch ex As Exception

                                    End Try
                            End Select
                        End If

                        WP_Module1.CUsettings.WindowsMediaPlayer.DBDate = 0D

                        If Playliste <> "" Then
                            ' Playlist is set here, because a non-empty name either matched a
                            ' playlist or the method already exited.
                            Playlist.appendItem(WMP_File)
                        End If

                        ' Example: with 6000 selected existing files, the loop shows the notice
                        ' after the 5000th successful add and leaves the remaining rows out.
                        If Counter >= 5000 Then
                            GBmsg(LangTxt(1469), LangTxt(1470), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                            Exit For
                        End If
                    End If
                End If
            End If
        Next i

        ' The completion sound also plays when the loop stopped at the cap.
        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Clears and rebuilds the whole device menu, so calling it again does not duplicate entries.
    ''' </summary>
    Private Sub BuildGeraetePopup()
        btn_Kopieren_Geraet.SubItems.Clear()

        Dim conData As OleDbConnection
        conData = New OleDbConnection(oConnConStr)
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = conData
        Dim datareader As OleDb.OleDbDataReader = Nothing

        conData.Open()

        cmd.CommandText = "SELECT PlayerID, PlayerName, PlayerTyp FROM Player ORDER BY PlayerName ASC"
        datareader = cmd.ExecuteReader()

        While datareader.Read() = True

            Dim newButton1 As New DevComponents.DotNetBar.ButtonItem
            With newButton1
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

                Dim PlayerID As String = datareader.GetString(datareader.GetOrdinal("PlayerID"))
                Dim PlayerTyp As Integer = CInt(datareader.GetValue(datareader.GetOrdinal("PlayerTyp")))

                ' Type 2 is an iPod, 3 an iPhone, 4 Windows Mobile, and anything else an MP3
                ' player. The label is DotNetBar markup with the kind in italics above the bold
                ' name. Ampersands are doubled so they display literally instead of acting as
                ' mnemonics.
                Select Case PlayerTyp
                    Case 2
                        .Image = My.Resources.iPod_32
                        .Text = "<i>iPod</i><br/><b>" & Replace(Restore_Sonderzeichen(CStr(datareader.GetString(datareader.GetOrdinal("PlayerName")))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, newButton1, PlayerTyp)
                    Case 3
                        .Image = My.Resources.iPhone_als_Icon_32
                        .Text = "<i>iPhone</i><br/><b>" & Replace(Restore_Sonderzeichen(CStr(datareader.GetString(datareader.GetOrdinal("PlayerName")))), "&", "&&") & "</b>"
                        Add_iPod_Playlist_Buttons(PlayerID, newButton1, PlayerTyp)

                    Case 4
                        .Image = My.Resources.Windowsfahne_32
                        .Text = "<i>Windows Mobile</i><br/><b>" & Replace(Restore_Sonderzeichen(CStr(datareader.GetString(datareader.GetOrdinal("PlayerName")))), "&", "&&") & "</b>"

                    Case Else
                        .Image = My.Resources.MP3_Player_32
                        .Text = "<i>MP3-Player</i><br/><b>" & Replace(Restore_Sonderzeichen(CStr(datareader.GetString(datareader.GetOrdinal("PlayerName")))), "&", "&&") & "</b>"
                End Select


                ' The trailing separator makes Add_Geraet_Click read an empty playlist part,
                ' meaning copy to the device only. iPod and iPhone parents get no handler; their
                ' submenu items do the work.
                .Tag = PlayerID & "◌"
                If PlayerTyp <> 2 And PlayerTyp <> 3 Then
                    AddHandler newButton1.Click, AddressOf Add_Geraet_Click
                End If

            End With

            btn_Kopieren_Geraet.SubItems.Add(newButton1)
        End While

        datareader.Close()
        conData.Close()
        conData.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the submenu for an iPod or iPhone: a whole-device item, then one item per stored
    ''' playlist, then a new-playlist item. It uses its own connection, separate from the caller's
    ''' still-open reader.
    ''' </summary>
    Private Sub Add_iPod_Playlist_Buttons(ByVal PlayerID As String, ByVal ParentButton As DevComponents.DotNetBar.ButtonItem, ByVal PlayerTyp As Integer)
        Dim conData As OleDbConnection
        conData = New OleDbConnection(oConnConStr)
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = conData
        Dim datareader As OleDb.OleDbDataReader = Nothing

        conData.Open()

        Dim PlayListen As New ArrayList

        SetSqlCommand(cmd, "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=? AND PLName<>''", PlayerID)
        datareader = cmd.ExecuteReader()

        ' Names are restored to display form before sorting, so menu text and Tag carry that form.
        ' Add_Geraet_Click converts them back with Remove_Sonderzeichen before querying.
        Do While datareader.Read = True
            Dim PLName As String = Restore_Sonderzeichen(datareader.GetString(0))
            PlayListen.Add(PLName)
        Loop


        datareader.Close()
        conData.Close()
        conData.Dispose()


        ' ArrayList.Sort uses the default comparer, which is a culture-aware string comparison.
        PlayListen.Sort()
        Dim newPlaylist As New DevComponents.DotNetBar.ButtonItem
        Dim newButton1 As DevComponents.DotNetBar.ButtonItem

        With newPlaylist
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' Same empty-playlist tag form as plain players, so this item copies to the device
            ' without a playlist.
            .Tag = PlayerID & "◌"
            .Text = LangTxt(1465)
            If PlayerTyp = 3 Then
                .Image = My.Resources.iPhone_als_Icon_16
            Else
                .Image = My.Resources.iPod_16
            End If
        End With
        AddHandler newPlaylist.Click, AddressOf Add_Geraet_Click

        ParentButton.SubItems.Add(newPlaylist)


        For p = 0 To PlayListen.Count - 1
            newButton1 = New DevComponents.DotNetBar.ButtonItem
            With newButton1
                ' Starts a separator before the first playlist. If there are no playlists, no
                ' separator is drawn.
                If p = 0 Then .BeginGroup = True
                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                .Image = My.Resources.WMP_Playlist_16
                .Text = Replace(PlayListen.Item(p), "&", "&&")
                ' Example: the tag "P17◌Rock" is split into the player ID "P17" and the playlist
                ' "Rock".
                .Tag = PlayerID & "◌" & PlayListen.Item(p)
            End With
            AddHandler newButton1.Click, AddressOf Add_Geraet_Click

            ParentButton.SubItems.Add(newButton1)
        Next

        'Neue Playliste anlegen...
        Dim newPlaylistNeu As New DevComponents.DotNetBar.ButtonItem
        With newPlaylistNeu
            .BeginGroup = True
            .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
            ' This sentinel makes Add_Geraet_Click ask for a new playlist name instead of using
            ' the text literally.
            .Tag = PlayerID & "◌***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler newPlaylistNeu.Click, AddressOf Add_Geraet_Click

        ParentButton.SubItems.Add(newPlaylistNeu)
    End Sub
    ''' <summary>
    ''' Records the selected rows as tracks of the chosen device, and optionally of one of its
    ''' playlists, by writing rows to Player_Tracks and iPod_Playlists.
    ''' </summary>
    Private Sub Add_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Tmp(1) always exists, because every Tag built in this file contains the separator.
        Dim Tmp() As String = Split(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag, "◌")

        Dim SendToPlayerID As String = Tmp(0)
        Dim SendToPlayList As String = Tmp(1)

        ' The file ID is taken from the user data of the WINICON column.
        Dim ColNoWIF As Integer = getColNoFromName("WINICON")
        Dim ColNoAlbum As Integer = getColNoFromName("ALBUM")
        Dim ColNoInterpret As Integer = getColNoFromName("INTERPRET")
        Dim ColNoTitel As Integer = getColNoFromName("TITEL")

        ' "*" marks a cancelled request. ResultNeuePlaylist is cleared first so a name from an
        ' earlier dialog is not reused. On Cancel, "*" remains and the next check stops with the
        ' invalid-name message.
        If SendToPlayList = "***NEUEPLAYLIST***" Then
            SendToPlayList = "*"

            ResultNeuePlaylist = ""
            Dim F As Form = New frm_PlaylistNeuName
            If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                SendToPlayList = ResultNeuePlaylist
            End If
            F.Dispose()
        End If

        If SendToPlayList = "*" Then
            GBmsg(LangTxt(1859), LangTxt(1860), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False) 'Ungültiger Name für eine Playliste!
            Exit Sub
        End If


        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the database work blocks the UI thread.
        My.Application.DoEvents()

        ' Writes are queued in two parallel lists, where index n of sqlParams holds the parameters
        ' for statement n of sqlCmds. They run only after all lookups, so every lookup sees the
        ' tables as they were before this click.
        Dim sqlCmds As New ArrayList
        Dim sqlParams As New ArrayList


        Dim conData As OleDbConnection
        conData = New OleDbConnection(oConnConStr)
        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        cmd.Connection = conData

        Dim datareader As OleDb.OleDbDataReader = Nothing

        Try
        conData.Open()

        Dim CopiedSongs As New ArrayList

        SetSqlCommand(cmd, "SELECT Album, Artist, Title FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID=? AND Player_Tracks.ACAFileID=Musik_Dateien.FileID", SendToPlayerID)

        datareader = cmd.ExecuteReader()

        Do While datareader.Read = True
            ' Builds an album¦artist¦title key, trimmed and lowercased. For example, " Abbey Road
            ' ", "The Beatles", "Something" becomes "abbey road¦the beatles¦something". It detects
            ' songs already on the device under another file ID.
            CopiedSongs.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(datareader(0))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(datareader(1))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(datareader(2))))))
        Loop

        datareader.Close()

        For groß = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(groß).Selected = True Then

                Dim ACAFileID As String = Convert.ToString(Grid1.GetUserData(groß, ColNoWIF))

                SetSqlCommand(cmd, "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", SendToPlayerID, ACAFileID)

                Dim FileID As String = ""

                Dim MedAnzahl As Integer = 0
                datareader = cmd.ExecuteReader()
                ' COUNT returns one row. If the value cannot be read, MedAnzahl stays 0.
                datareader.Read()
                Try
                    MedAnzahl = Val(datareader(0))
                Catch ex As Exception
                Finally
                    datareader.Close()
                End Try

                ' A count of 0 means the track is new unless its key matches, and 1 means the
                ' existing FileID is reused for the playlist row. More than 1 queues deletion of
                ' all duplicates and one fresh row with an empty FileID.
                If MedAnzahl = 0 Then
                    Dim Schluessel As String = Trim(LCase(Grid1.GetData(groß, ColNoAlbum))) & "¦" & Trim(LCase(Grid1.GetUserData(groß, ColNoInterpret))) & "¦" & Trim(LCase(Grid1.GetData(groß, ColNoTitel)))

                    ' When the key matches, no track row is queued, but the playlist step below
                    ' still runs with an empty FileID.
                    If CopiedSongs.Contains(Schluessel) = False Then
                        sqlCmds.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)")
                        sqlParams.Add(New Object() {SendToPlayerID, ACAFileID})
                    Else
                        Console.Write("Unter anderer ID schon vorhanden!")
                    End If

                ElseIf MedAnzahl = 1 Then
                    SetSqlCommand(cmd, "SELECT FileID FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", SendToPlayerID, ACAFileID)
                    datareader = cmd.ExecuteReader()
                    datareader.Read()
                    Try
                        FileID = datareader.GetString(0)
                    Catch ex As Exception
                    Finally
                        datareader.Close()
                    End Try
                Else
                    sqlCmds.Add("DELETE FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?")
                    sqlParams.Add(New Object() {SendToPlayerID, ACAFileID})
                    sqlCmds.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)")
                    sqlParams.Add(New Object() {SendToPlayerID, ACAFileID})

                    MedAnzahl = 0
                End If

                If SendToPlayList <> "" Then
                    ' This playlist check runs for every selected row, whichever track branch was
                    ' taken above.
                    MedAnzahl = 0

                    SetSqlCommand(cmd, "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?", SendToPlayerID, Remove_Sonderzeichen(SendToPlayList, True, 0, False), ACAFileID)

                    datareader = cmd.ExecuteReader()
                    datareader.Read()
                    Try
                        MedAnzahl = Val(datareader(0))
                    Catch ex As Exception
                    Finally
                        datareader.Close()
                    End Try

                    ' The playlist row gets an empty FileID unless exactly one track row existed
                    ' before.
                    If MedAnzahl = 0 Then
                        sqlCmds.Add("INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, ?, ?)")
                        sqlParams.Add(New Object() {SendToPlayerID, Remove_Sonderzeichen(SendToPlayList, True, 255, False), FileID, ACAFileID})
                    End If
                End If
            End If
        Next

        ' Each queued statement is bound to its own parameter array. Failures are swallowed, so
        ' one bad row does not stop the rest.
        For sqlNr = 0 To sqlCmds.Count - 1
            SetSqlCommand(cmd, CStr(sqlCmds.Item(sqlNr)), CType(sqlParams.Item(sqlNr), Object()))
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next


        conData.Close()
        conData.Dispose()

        WP.Update_PlayerSongCounts()

        ' The menu is rebuilt only when a playlist was involved, so a newly created playlist
        ' appears in the submenu.
        If SendToPlayList <> "" Then
            BuildGeraetePopup()
        End If

        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

        Finally
            ' Resets the cursor even if opening the connection or a query throws.
            conData.Dispose()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SetSqlCommand(ByVal cmd As OleDb.OleDbCommand, ByVal CommandText As String, ByVal ParamArray Werte() As Object)
        cmd.Parameters.Clear()
        cmd.CommandText = CommandText
        For w = 0 To Werte.Length - 1
            cmd.Parameters.AddWithValue("@p" & w, Werte(w))
        Next
    End Sub


    Public Sub Einstellungen_Biblio_Laden()
        ' On the first load the volume defaults to 100, and the flag keeps later loads on the
        ' stored value.
        If CUsettings.Bibliothek.PlayerInited = False Then
            CUsettings.Bibliothek.PlayerVolume = 100
            CUsettings.Bibliothek.PlayerInited = True
        End If

        Panel_Filter.Width = CUsettings.Bibliothek.TreeWidth
        Slider_Volume.Value = CUsettings.Bibliothek.PlayerVolume
        btn_LyricEditieren.Checked = CUsettings.Bibliothek.LyricSpeedEdit

        ' The stored flags are negatives, so their default False turns each search option on.
        chk_Suche_AsOneWord.Checked = Not CUsettings.Bibliothek.Suche.NichtZusammen
        chk_Suche_WholeWord.Checked = Not CUsettings.Bibliothek.Suche.NichtGanzensWort
        chk_Suche_Album.Checked = Not CUsettings.Bibliothek.Suche.NichtAlbum
        chk_Suche_Artist.Checked = Not CUsettings.Bibliothek.Suche.NichtArtist
        chk_Suche_Title.Checked = Not CUsettings.Bibliothek.Suche.NichtTitle


        ' Both AudioDjStudio players, 0 and 1, get the same volume.
        AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
        AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

        If CUsettings.noListBackground Then
            Tree1.BackgroundStyle.BackgroundImage = Nothing
        Else
            With Tree1.BackgroundStyle
                .BackgroundImagePosition = CType(6, DevComponents.DotNetBar.eStyleBackgroundImage)
                .BackgroundImage = My.Resources.BG2_Bibliothek_hell_128
            End With
        End If

        ' Bubble animation is on unless NichtBubblen is set.
        BubbleBar3.AnimationEnabled = Not CUsettings.CDs.NichtBubblen
    End Sub


End Class
