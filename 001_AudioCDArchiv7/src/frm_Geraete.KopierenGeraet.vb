' Copies the grid rows the user selected onto a portable player's track list, optionally adds them
' to a named playlist, and loads the device view's stored settings into its controls. The click
' handler takes a player ID and playlist name from the clicked menu item's tag, asking for a new
' name when requested. For each selected row it queries the database and queues inserts and
' deletes. The queued commands run only after all reads finish, on the same connection. Song
' counts and info text are then refreshed, and the device popup is rebuilt when a playlist was
' used.
Imports Microsoft.Win32
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Dialogs

Partial Public Class frm_Geraete
	Inherits System.Windows.Forms.Form

	Private Sub Add_Geraet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim MItem As DevComponents.DotNetBar.ButtonItem
		MItem = sender

		' The tag is expected as "PlayerID◌Playlist"; a tag without the separator yields one
		' element, and strTemp(1) then throws.
		Dim strTemp() As String = Split(MItem.Tag, "◌")

		Dim PlayerID As String = strTemp(0)
		Dim Playlist As String = strTemp(1)

		Dim col_ICON As Integer = getColNoFromName("WINICON")
		Dim col_Album As Integer = getColNoFromName("ALBUM")
		Dim col_Artist As Integer = getColNoFromName("INTERPRET")
		Dim col_Title As Integer = getColNoFromName("TITEL")

		If (Playlist = "***NEUEPLAYLIST***") Then
			Playlist = "*"
			' The name is cleared first so a name left from an earlier dialog is not reused; if
			' the dialog is cancelled, Playlist stays "*".
			ResultNeuePlaylist = ""
			Dim dlgName As New frm_PlaylistNeuName()
			If dlgName.ShowDialog(Me) = DialogResult.OK Then
				Playlist = ResultNeuePlaylist
			End If
			dlgName.Dispose()
		End If

		' "*" means no usable playlist choice; an empty name instead continues with the track copy
		' but skips the playlist steps.
		If (Playlist = "*") Then
			GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1859), GB_Helper.LangTxt(1860), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
			Exit Sub
		End If

		Me.Cursor = Cursors.WaitCursor
		' Lets the wait cursor appear before the blocking database work starts.
		My.Application.DoEvents()

		Dim cmd As System.Data.OleDb.OleDbCommand
		Dim conn As System.Data.OleDb.OleDbConnection
		Dim reader As System.Data.OleDb.OleDbDataReader = Nothing

		conn = New System.Data.OleDb.OleDbConnection(oConnConStr)
		Try
		cmd = New System.Data.OleDb.OleDbCommand
		cmd.Connection = conn

		Dim strCMDs As New List(Of Object())
		Dim strSearchElems As ArrayList

		conn.Open()

		strSearchElems = New ArrayList

		' Builds lowercased, trimmed album¦artist¦title keys for every track already on this
		' player, so the same song stored under another archive key can be recognised.
		cmd.CommandText = "SELECT Album, Artist, Title FROM Musik_Dateien, Player_Tracks WHERE Player_Tracks.PlayerID=? AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
		cmd.Parameters.Clear()
		cmd.Parameters.AddWithValue("?", PlayerID)
		reader = cmd.ExecuteReader()

		While reader.Read
			strSearchElems.Add(Trim(LCase(Restore_Sonderzeichen(Convert.ToString(reader(0))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(reader(1))))) & "¦" & Trim(LCase(Restore_Sonderzeichen(Convert.ToString(reader(2))))))
		End While

		reader.Close()


		Dim i As Integer
		Dim FileID As String
		Dim ACAFileID As String
		Dim strACAKey As String

		Dim intOK As Integer

		For i = 1 To Grid1.Rows.Count - 1

			If Grid1.Rows(i).Selected = False Then GoTo NextLoop

			' The icon column's user data holds the archive key stored as ACAFileID.
			strACAKey = "" & Grid1.GetUserData(i, col_ICON)

			cmd.CommandText = "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?"
			cmd.Parameters.Clear()
			cmd.Parameters.AddWithValue("?", PlayerID)
			cmd.Parameters.AddWithValue("?", strACAKey)

			FileID = ""
			intOK = 0
			reader = cmd.ExecuteReader()

			reader.Read()
			Try
				intOK = Val(reader(0))
			Catch ex As Exception
			End Try
			reader.Close()


			' Zero rows queues an insert unless the row's key already exists; the artist comes
			' from user data, album and title from displayed cell data. One row only fetches its
			' FileID. More than one queues a delete of all of them plus one fresh insert, so 3
			' duplicates become 1 row with an empty FileID.
			If intOK = 0 Then
				ACAFileID = Trim(LCase(Grid1.GetData(i, col_Album))) & "¦" & Trim(LCase(Grid1.GetUserData(i, col_Artist))) & "¦" & Trim(LCase(Grid1.GetData(i, col_Title)))

				If strSearchElems.Contains(ACAFileID) = False Then
					strCMDs.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", PlayerID, strACAKey})
				Else
					Console.Write("Unter anderer ID schon vorhanden!")
				End If

			ElseIf intOK = 1 Then

				cmd.CommandText = "SELECT FileID FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?"
				cmd.Parameters.Clear()
				cmd.Parameters.AddWithValue("?", PlayerID)
				cmd.Parameters.AddWithValue("?", strACAKey)
				reader = cmd.ExecuteReader()
				reader.Read()
				Try
					FileID = reader.GetString(0)
				Catch ex As Exception
				End Try
				reader.Close()

			Else

				strCMDs.Add(New Object() {"DELETE FROM Player_Tracks WHERE PlayerID=? AND ACAFileID=?", PlayerID, strACAKey})
				strCMDs.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", PlayerID, strACAKey})

				intOK = 0

			End If

			If Playlist <> "" Then
				intOK = 0
				' The count check keeps the same track from being added twice to one playlist.
				' FileID is non-empty only when exactly one track row existed and held a value.
				cmd.CommandText = "SELECT COUNT(ID) FROM iPod_Playlists WHERE PlayerID=? AND PLName=? AND ACAFileID=?"
				cmd.Parameters.Clear()
				cmd.Parameters.AddWithValue("?", PlayerID)
				cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(Playlist, True, 0, False))
				cmd.Parameters.AddWithValue("?", strACAKey)
				reader = cmd.ExecuteReader()
				reader.Read()
				Try
					intOK = Val(reader(0))
				Catch ex As Exception
				End Try
				reader.Close()
				If intOK = 0 Then
					strCMDs.Add(New Object() {"INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, ?, ?)", PlayerID, Remove_Sonderzeichen(Playlist, True, 255, False), FileID, strACAKey})
				End If
			End If

NextLoop:
		Next
		Dim z As Integer
		Dim p As Integer
		Dim cmdParts() As Object
		' Element 0 is the SQL and each later element fills the next positional "?". A failing
		' statement is ignored and the remaining ones still run.
		For z = 0 To strCMDs.Count - 1
			cmdParts = strCMDs(z)
			cmd.CommandText = cmdParts(0)
			cmd.Parameters.Clear()
			For p = 1 To cmdParts.Length - 1
				cmd.Parameters.AddWithValue("?", cmdParts(p))
			Next p
			Try
				cmd.ExecuteNonQuery()
			Catch ex As Exception

			End Try
		Next z


		Catch
			' Restores the cursor before rethrowing; Finally closes the connection on both paths.
			Me.Cursor = Cursors.Default
			Throw
		Finally
		conn.Close()
		conn.Dispose()
		End Try

		' Reached only when no exception escaped the database block.
		WP.Update_PlayerSongCounts()


		Update_PlayerInfos_Text()

		If Playlist <> "" Then BuildGeraetePopup()

		' WaitToComplete blocks until the sound ends, so the wait cursor stays until then.
		If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)

		Me.Cursor = Cursors.Default
	End Sub

	Public Sub Einstellungen_Geraete_Laden()
		' On first load the volume is seeded to 100 before the stored values are applied.
		If Not CUsettings.Geraete.PlayerInited Then
			CUsettings.Geraete.PlayerVolume = 100
			CUsettings.Geraete.PlayerInited = True
		End If

		Panel_Filter.Width = CUsettings.Geraete.TreeWidth
		Slider_Volume.Value = CUsettings.Geraete.PlayerVolume
		btn_LyricEditieren.Checked = CUsettings.Geraete.LyricSpeedEdit
		' The settings hold negated flags, so a default False leaves each search option checked.
		chk_Suche_AsOneWord.Checked = Not CUsettings.Geraete.Suche.NichtZusammen
		chk_Suche_WholeWord.Checked = Not CUsettings.Geraete.Suche.NichtGanzensWort
		chk_Suche_Album.Checked = Not CUsettings.Geraete.Suche.NichtAlbum
		chk_Suche_Artist.Checked = Not CUsettings.Geraete.Suche.NichtArtist
		chk_Suche_Title.Checked = Not CUsettings.Geraete.Suche.NichtTitle

		' The same slider value is applied to both players 0 and 1.
		AudioDjStudio1.SetPlayerVolume(0, Slider_Volume.Value)
		AudioDjStudio1.SetPlayerVolume(1, Slider_Volume.Value)

		If CUsettings.noListBackground Then
			Tree1.BackgroundStyle.BackgroundImage = Nothing
		Else
			With Tree1.BackgroundStyle
				.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Tile
				.BackgroundImage = My.Resources.BG6_Geraete_hell_128
			End With
		End If
		BubbleBar3.AnimationEnabled = Not CUsettings.CDs.NichtBubblen
	End Sub
End Class
