' Fills the single-CD entry mask and its track grid from a cached search result, then handles the
' grid's editing, rating, lyrics and preview playback. EinzelCD_Oeffnen first shows the extended
' search dialog. It then reads the cached XML result for the ASIN, caches the cover in three
' sizes, resets the input fields and rebuilds Grid1 with nine columns named NAME_0 to NAME_8. Most
' event handlers find their columns by these names, so the names tie the builder to the handlers.
' Playback uses player 0 of AudioDjStudio1, and the play-cell icons, Panel_CDPlayer visibility and
' tmr_Playing all follow that player's load, stop and done events.
Imports System.Data.OleDb
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Xml.Serialization

Partial Public Class frm_CDInet
	Inherits DevComponents.DotNetBar.Office2007Form

	''' <summary>
	''' Needs a selected ListView1 item whose Name is a key in ImageList1. The cache file
	''' CDsearch_&lt;ASIN&gt;.xml must exist after the dialog closes, because FileMode.Open throws
	''' when it is missing and nothing here catches that.
	''' </summary>
	Private Sub EinzelCD_Oeffnen(ByVal ASIN As String)

		' These shared values are assigned before ShowDialog, so they are already set while the
		' modal dialog runs.
		Amazon_ErweiterSucheImage = ImageList1.Images(ListView1.SelectedItems(0).Name)
		Amazon_ASIN_ErweiterSuche = ASIN
		Dim DS As FreeDB_SearchResult
		Dim f As New frm_CDAmazonErweitert
		f.ShowDialog(Me)
		Try
			f.Dispose()
		Catch ex As Exception
		End Try

		Dim DeSerial As New Xml.Serialization.XmlSerializer(GetType(FreeDB_SearchResult))
		Dim fs As New IO.FileStream(CacheOrdner & "Search\CDsearch_" & ASIN & ".xml", FileMode.Open, FileAccess.Read, FileShare.Read)
		' The Finally closes the stream even when deserialization throws, so the cache file is not
		' left open.
		Try
			DS = CType(DeSerial.Deserialize(fs), FreeDB_SearchResult)
		Finally
			fs.Close()
		End Try
		fs = Nothing
		DeSerial = Nothing

		' Mit den Daten die Maske füllen..........
		num_Nummer2.Enabled = Not CUsettings.Archivieren.Automatisch_Nummerieren
		If CUsettings.Archivieren.Automatisch_Nummerieren Then num_Nummer2.Value = DB.NextDNo2

		num_Nummer2.Refresh()

		' Cover übernehmen
		If Not File.Exists(GlobalSettings.Ordner_Datenbank & "Cache\Cover\large_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg") Then
			Dim c_tmp As String = SessionTemp & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg"
			Try
				My.Computer.Network.DownloadFile(DS.LargeImageUrl, c_tmp, "", "", False, 15000, True)
			Catch ex As Exception
			End Try

			If File.Exists(c_tmp) Then
				WP.StandardBildResize_b(c_tmp, GlobalSettings.Ordner_Datenbank & "Cache\Cover\large_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg", 300, 300, 92)
				WP.StandardBildResize_b(c_tmp, GlobalSettings.Ordner_Datenbank & "Cache\Cover\medium_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg", 150, 150, 92)
				WP.StandardBildResize_b(c_tmp, GlobalSettings.Ordner_Datenbank & "Cache\Cover\small_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg", 50, 50, 92)
			End If
		End If
		' Only the medium variant is tested. If the download failed, or only the large variant is
		' cached, the no-cover image is shown instead.
		If File.Exists(GlobalSettings.Ordner_Datenbank & "Cache\Cover\medium_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg") Then
			Dim pb As New PictureBox
			' The file is read into a byte array first, so the image is built from memory and no
			' file handle stays open on the cached cover.
			pb.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cache\Cover\medium_" & GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg")))
			ReflectionImage1.Image = CType(pb.Image.Clone, Image)
			pb.Dispose()
			' Both tags hold the cover file name and URL, or "" in the no-cover branch, so later
			' code can test them for empty.
			ReflectionImage1.Tag = GBFF.FilenameOnly(DS.LargeImageUrl, True) & ".jpg"
			LabelX39.Tag = DS.LargeImageUrl
		Else
			ReflectionImage1.Image = My.Resources.Kein_Cover_110
			ReflectionImage1.Tag = ""
			LabelX39.Tag = ""
		End If

		LabelX4.Tag = DS.Amazon_ASIN

		txt_Bezeichnung.Text = DS.DiskAlbumName & " - " & DS.DiskArtist
		txt_Artist.Text = DS.DiskArtist
		txt_Album.Text = DS.DiskAlbumName
		txt_Notiz.Text = ""
		cbo_Bewertung.SelectedIndex = 0
		txt_Nummer1.Text = ""

		num_Nummer2.ValueObject = Nothing

		cbo_Genre.Text = DS.FreedbGenre
		' A year is accepted only when Val gives 1 to 2499. For example "1998" is used, while ""
		' gives 0 and is skipped. The Try swallows values that num_Jahr refuses.
		If Val(DS.Year) > 0 And Val(DS.Year) < 2500 Then
			Try
				num_Jahr.Value = Val(DS.Year)
			Catch ex As Exception
			End Try
		End If
		chk_MaxiCD.Checked = False
		chk_Sampler.Checked = False
		chk_inBesitz.Checked = False
		chk_Wunschliste.Checked = False
		txt_EAN.Text = DS.EAN
		txt_AufbewOrt.Text = ""
		txt_Herausgeber.Text = DS.Publisher
		txt_Studio.Text = ""
		txt_Komponist.Text = ""
		txt_Dirigent.Text = ""
		txt_Orchester.Text = ""
		txt_Choere.Text = ""
		txt_Solisten.Text = ""
		txt_Kaufdatum.Text = ""
		txt_Bezugsquelle.Text = ""
		num_Kaufpreis.ValueObject = Nothing
		txt_Releasedate.Text = ""

		' Rows.Count = 1 leaves only the header row, so each AddItem below appends the next row
		' and the row index matches the track index.
		With Grid1
			.BeginUpdate()

			With .Rows
				.Fixed = 1
				.Count = 1
				.MinSize = 20
				.MaxSize = 20
			End With

			With .Cols
				.Fixed = 1
				.Count = 9
				.MaxSize = 350
				.MinSize = 20
			End With

			' Headers are written after Clear so they are not wiped. Columns are 0 number, 1 play
			' icon, 2 hidden, 3 artist, 4 title, 5 duration, 6 lyrics, 7 note, 8 rating, matching
			' the tab-separated row string built below.
			.Clear(ClearFlags.All)
			.SetData(0, 0, LangTxt(1575))
			.SetData(0, 1, "", True)
			.SetData(0, 2, LangTxt(1634))
			.SetData(0, 3, LangTxt(1417))
			.SetData(0, 4, LangTxt(1501))
			.SetData(0, 5, LangTxt(1502))
			.SetData(0, 6, LangTxt(1635))
			.SetData(0, 7, LangTxt(1459))
			.SetData(0, 8, LangTxt(1636))
			.Cols(0).TextAlign = TextAlignEnum.RightCenter
			.Cols(5).TextAlign = TextAlignEnum.RightCenter

			Dim idx As Integer
			' Format(idx, "#0") yields NAME_0 to NAME_8. getColNoFromName and the event handlers
			' rely on these exact names.
			For idx = 0 To .Cols.Count - 1
				.Cols(idx).Name = "NAME_" & Format(idx, "#0")
			Next
			.Cols(2).Visible = False
		End With

		Dim sCell_TITEL As CellStyle = Grid1.Styles.Add("Titel")
		With sCell_TITEL
			.BackColor = Color.White
			.ForeColor = Color.Black
			.TextAlign = TextAlignEnum.LeftCenter
		End With

		Dim sCell_DAUER As CellStyle = Grid1.Styles.Add("Dauer")
		With sCell_DAUER
			.BackColor = Color.White
			.ForeColor = Color.Black
			.TextAlign = TextAlignEnum.RightCenter
			' Grid1_BeforeEdit left-pads the duration text to six characters before this masked
			' editor opens.
			.Editor = MaskedTextBox1
		End With

		Dim sCell_PLAY As CellStyle = Grid1.Styles.Add("Play")
		With sCell_PLAY
			.ImageAlign = ImageAlignEnum.CenterCenter
			.BackColor = Color.White
		End With

		Dim sCell_WERTUNG As CellStyle = Grid1.Styles.Add("WERTUNG")
		With sCell_WERTUNG
			.BackColor = Color.White
			.ForeColor = Color.Black
			.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)
			' The list is LangTxt(721) followed by LangTxt(722) to LangTxt(732), twelve entries
			' separated by "|". Each row starts on 721, and Grid1_CellChanged shows no-rating for
			' 721 because it falls into Case Else.
			Dim s As String = LangTxt(721)
			Dim i2 As Integer
			For i2 = 722 To 732
				s = s & "|" & LangTxt(i2)
			Next
			.ComboList = s
			.Display = DisplayEnum.Stack
		End With

		' This style differs from WERTUNG only in Display. The drop-down handlers swap between the
		' two by these exact style names, including the spelling "WerungOffen".
		Dim sCell_WertungOffen As CellStyle = Grid1.Styles.Add("WerungOffen")
		With sCell_WertungOffen
			.BackColor = Color.White
			.ForeColor = Color.Black
			.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)
			Dim s As String = LangTxt(721)
			Dim i As Integer
			For i = 722 To 732
				s = s & "|" & LangTxt(i)
			Next
			.ComboList = s
			.Display = DisplayEnum.Overlay
		End With

		Dim sCell_Notiz As CellStyle = Grid1.Styles.Add("ntz")
		With sCell_Notiz
			.BackColor = Color.Ivory
			' A ComboList of "..." gives the cell an ellipsis button, which raises
			' Grid1_CellButtonClick and opens the big text editor for lyrics and notes.
			.ComboList = "..."
		End With

		Dim sCell_Lyrics As CellStyle = Grid1.Styles.Add("lyr")
		With sCell_Lyrics
			.BackColor = Color.White
			.ComboList = "..."
		End With

		' Add items to the grid.
		Dim sCellRangeTime As CellRange = Nothing
		Dim sCellRangeRate As CellRange = Nothing
		Dim sCellRangeLyrics As CellRange = Nothing
		Dim sCellRangeNoti As CellRange = Nothing
		Dim sCellRangePlay As CellRange = Nothing
		Dim sCellRangeTitel As CellRange = Nothing

		Dim s1 As String
		Dim idx3 As Integer
		With DS
			' Track index 0 is skipped, so track idx3 lands in grid row idx3. For example, a Track
			' array with UBound 12 fills rows 1 to 12.
			For idx3 = 1 To UBound(DS.Track)
				' An empty track artist inherits the disc artist. The lyrics cache lookup and the
				' source-file lookup below then use that artist.
				If DS.Track(idx3).Artist = "" Then DS.Track(idx3).Artist = DS.DiskArtist

				Dim LyricsText As String = ""
				' Lyrics are loaded only when a cache file named from the cleaned artist, "-" and
				' the cleaned title already exists. Otherwise the lyrics cell stays empty.
				If IO.File.Exists(CacheOrdner & "Lyrics\" & GBFF.ErstellDateiname(DS.Track(idx3).Artist, 61, False, False, False) & "-" & GBFF.ErstellDateiname(DS.Track(idx3).Title, 61, False, False, False) & ".txt") Then
					LyricsText = WP.getLyrics(DS.Track(idx3).Artist, DS.Track(idx3).Title)
				End If

				s1 = DS.Track(idx3).Number.ToString & "." & vbTab & vbTab & vbTab & DS.Track(idx3).Artist & vbTab & DS.Track(idx3).Title & vbTab & _
				  MilliSekunden_zu_MinutenSekundenString(DS.Track(idx3).Duration) & vbTab & LyricsText & vbTab & vbTab

				Grid1.AddItem(s1)

				' There are three icon states: play when a local file path is known and exists,
				' broken link when the path is known but the file is gone, and blank when no path
				' is known. Only the play case stores the path as column 1 user data, which the
				' click and stop handlers test.
				Dim fn As String = GB_Helper.DB.getSourceFileFromArtistTitle(DS.Track(idx3).Artist, DS.Track(idx3).Title)
				If fn <> "" Then
					If File.Exists(fn) Then
						Grid1.SetCellImage(idx3, 1, My.Resources.Play7_16)
						Grid1.SetUserData(idx3, 1, fn)

						' Durations under 100 ms count as missing and are measured from the file
						' instead.
						If DS.Track(idx3).Duration < 100 Then

							AGenie.AUDIOAnalyzeFile(fn)
							DS.Track(idx3).Duration = AGenie.AUDIOGetDurationMillis

							Grid1.SetUserData(idx3, 5, Format(DS.Track(idx3).Duration, "#################0"))
							Grid1.SetData(idx3, 5, MilliSekunden_zu_MinutenSekundenString(DS.Track(idx3).Duration))
						End If

					Else
						Grid1.SetCellImage(idx3, 1, My.Resources.BrokenLink_16)
					End If
				Else
					Grid1.SetCellImage(idx3, 1, My.Resources.Blank_16)
				End If
				' Column 5 user data always ends up as the duration in whole milliseconds as a
				' digit string, for example "245000", whether or not the file was measured.
				Grid1.SetUserData(idx3, 5, Format(DS.Track(idx3).Duration, "#################0"))

				' Set cell style.
				sCellRangePlay = Grid1.GetCellRange(idx3, getColNoFromName("NAME_1"))
				' Styles are assigned per row through the column names, which resolve to the same
				' indices used in the row string.
				sCellRangePlay.Style = Grid1.Styles("Play")

				sCellRangeTitel = Grid1.GetCellRange(idx3, getColNoFromName("NAME_3"))
				sCellRangeTitel.Style = Grid1.Styles("Titel")

				sCellRangeTitel = Grid1.GetCellRange(idx3, getColNoFromName("NAME_4"))
				sCellRangeTitel.Style = Grid1.Styles("Titel")

				sCellRangeTime = Grid1.GetCellRange(idx3, getColNoFromName("NAME_5"))
				sCellRangeTime.Style = Grid1.Styles("Dauer")

				' Writes the default rating label LangTxt(721) into every new row before the
				' rating style is applied.
				Grid1.SetData(idx3, 8, LangTxt(721), True)

				sCellRangeRate = Grid1.GetCellRange(idx3, getColNoFromName("NAME_8"))
				sCellRangeRate.Style = Grid1.Styles("WERTUNG")

				sCellRangeLyrics = Grid1.GetCellRange(idx3, getColNoFromName("NAME_6"))
				sCellRangeLyrics.Style = Grid1.Styles("lyr")

				sCellRangeNoti = Grid1.GetCellRange(idx3, getColNoFromName("NAME_7"))
				sCellRangeNoti.Style = Grid1.Styles("ntz")

			Next

		End With

		' Widths are auto-sized within the 20 to 350 bounds set on Cols above.
		Grid1.AutoSizeCols()
		Grid1.EndUpdate()

		' Enables the take-over button only once the grid holds the loaded tracks.
		btn_CDuebernehmen.Enabled = True


		If CUsettings.Archivieren.Automatisch_Nummerieren Then
			num_Nummer2.Value = DB.NextDNo2
		End If
		num_Nummer2.Refresh()

	End Sub

	''' <summary>
	''' Linear search over Grid1's columns. It returns the first column with that exact name, or -1
	''' when none matches.
	''' </summary>
	Private Function getColNoFromName(ByVal ColName As String) As Integer
		Dim f1 As Integer = -1
		Dim i As Integer
		For i = 0 To Grid1.Cols.Count - 1
			If Grid1.Cols(i).Name = ColName Then
				f1 = i
				Exit For
			End If
		Next
		Return f1
	End Function

#Region "Grid-Ereignisse"

	''' <summary>
	''' After any cell edit, the local file is looked up again from the row's artist and title,
	''' because editing either can change the match.
	''' </summary>
	Private Sub Grid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
		Dim ColIDX_1 As Integer = getColNoFromName("NAME_1")
		Dim ColIDX_3 As Integer = getColNoFromName("NAME_3")
		Dim ColIDX_4 As Integer = getColNoFromName("NAME_4")
		Dim ColIDX_5 As Integer = getColNoFromName("NAME_5")
		Dim ColIDX_6 As Integer = getColNoFromName("NAME_6")

		Dim fn As String = DB.getSourceFileFromArtistTitle(Grid1.GetData(e.Row, ColIDX_3), Grid1.GetData(e.Row, ColIDX_4))
		If fn <> "" Then
			If File.Exists(fn) Then
				Grid1.SetCellImage(e.Row, ColIDX_1, My.Resources.Play7_16)
				Grid1.SetUserData(e.Row, ColIDX_1, fn)

				AGenie.AUDIOAnalyzeFile(fn)
				' Val returns 0 for empty or non-numeric user data, so only a missing duration is
				' filled from the analyzed file, and an existing value is kept.
				If Val(Grid1.GetUserData(e.Row, ColIDX_5)) = 0 Then
					Grid1.SetUserData(e.Row, ColIDX_5, Format(AGenie.AUDIOGetDurationMillis, "#################0"))
					Grid1.SetData(e.Row, ColIDX_5, MilliSekunden_zu_MinutenSekundenString(AGenie.AUDIOGetDurationMillis))
				End If

				Dim myLyric As String = ""
				' There is no Catch, so a database error leaves this handler after the Finally has
				' closed the reader and connection.
				Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
				Dim oCmd As OleDbCommand = New OleDbCommand()
				oCmd.Connection = oConn
				Dim oReader As OleDbDataReader = Nothing
				Try
				oConn.Open()

				oCmd.CommandText = "SELECT Lyric FROM Musik_Dateien WHERE FileID=?"
				' OleDb binds "?" placeholders by position, so the parameter name does not matter.
				' The file's ID from GetFileIDFromFilename is passed as a string.
				oCmd.Parameters.AddWithValue("@FileID", CStr(DB.GetFileIDFromFilename(fn, False)))
				oReader = oCmd.ExecuteReader()

				While oReader.Read()
					' Takes the first row whose lyric converts to a non-empty string. A failing
					' GetString, such as on a DBNull value, is swallowed and the next row is
					' tried.
					If myLyric = "" Then
						Try
							' Sonderzeichen wiederherstellen....
							myLyric = Restore_Sonderzeichen(oReader.GetString(0))
						Catch ex As Exception

						End Try
						If myLyric <> "" Then Exit While
					End If
				End While

				Finally
					If oReader IsNot Nothing Then oReader.Close()
					oCmd.Dispose()
					oConn.Close()
					oConn.Dispose()
				End Try

				' An existing lyrics cell is overwritten only when a stored lyric was found.
				If myLyric <> "" Then
					Grid1.SetData(e.Row, ColIDX_6, myLyric)
				End If

			Else
				Grid1.SetCellImage(e.Row, ColIDX_1, My.Resources.BrokenLink_16)
			End If
		Else
			Grid1.SetCellImage(e.Row, ColIDX_1, My.Resources.Blank_16)
		End If

	End Sub

	Private Sub Grid1_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit

		' Rows marked "X" in column 0 user data are fully read-only.
		If Grid1.GetUserData(e.Row, 0) = "X" Then
			e.Cancel = True
			Exit Sub
		End If

		Dim ColName As String = Grid1.Cols(e.Col).Name

		' The number and play columns never enter edit mode. The play column works through clicks
		' instead.
		If ColName = "NAME_0" OrElse ColName = "NAME_1" Then
			e.Cancel = True
		ElseIf ColName = "NAME_5" Then
			' Left-pads the duration with spaces to six characters, so "4:05" becomes "  4:05". An
			' empty cell becomes six spaces.
			Do While Len(Grid1.GetData(e.Row, e.Col)) < 6
				Grid1.SetData(e.Row, e.Col, " " + Grid1.GetData(e.Row, e.Col), True)
			Loop
		End If

	End Sub


	Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick

		Dim s As String = Grid1.Cols(e.Col).Name

		If s = "NAME_6" OrElse s = "NAME_7" Then
			' The text passes to frm_BigTextEdit through the shared BigTextEditText, and it is
			' written back only when the dialog returns OK.
			BigTextEditText = Grid1.GetData(e.Row, e.Col)
			Dim f As New frm_BigTextEdit
			If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
				Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
				Grid1.AutoSizeCols()
			End If
			Try
				f.Dispose()
			Catch ex As Exception
			End Try
		End If

	End Sub

#End Region

#Region "Titel anhören"

	Private Sub Grid1_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellChanged
		' Only data rows of the rating column are handled. The cell text is matched against the
		' localized labels, and anything else, including the default LangTxt(721), shows the
		' no-rating image.
		If Grid1.Cols(e.Col).Name = "NAME_8" And e.Row > 0 Then
			Select Case Grid1.GetData(e.Row, getColNoFromName("NAME_8"))
				Case LangTxt(722)       '0.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung00)
				Case LangTxt(723)       '0.5 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung05)
				Case LangTxt(724)       '1.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung10)
				Case LangTxt(725)       '1.5 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung15)
				Case LangTxt(726)       '2.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung20)
				Case LangTxt(727)       '2.5 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung25)
				Case LangTxt(728)       '3.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung30)
				Case LangTxt(729)       '3.5 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung35)
				Case LangTxt(730)       '4.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung40)
				Case LangTxt(731)       '4.5 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung45)
				Case LangTxt(732)       '5.0 Sterne
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung50)
				Case Else
					Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.WertungKeine)
			End Select
		End If
	End Sub

	''' <summary>
	''' A click on the play cell of a track with a music file plays it; a click while something
	''' plays stops it.
	''' </summary>
	Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
		' A player status of SOUND_NONE means idle, so the clicked track is loaded and played. Any
		' other status only stops playback, so a second click is needed to start another track.
		If Grid1.Row > 0 And Grid1.Row < Grid1.Rows.Count Then
			If Grid1.Cols(Grid1.Col).Name = "NAME_1" Then
				Me.Cursor = Cursors.WaitCursor
				' DoEvents lets the wait cursor appear before the sound loads.
				My.Application.DoEvents()
				Dim zeile As Integer = Grid1.Row
				If Grid1.GetUserData(zeile, Grid1.Col) <> "" Then
					Select Case AudioDjStudio1.GetPlayerStatus(0)
						Case AudioDjStudio.enumPlayerStatus.SOUND_NONE
							lbl_CDPlayPosition.Text = "0:00"
							lbl_CDPlayTitel.Text = "<b>" + Grid1.GetData(zeile, getColNoFromName("NAME_3")) + " - " + Grid1.GetData(zeile, getColNoFromName("NAME_4")) + "</b>"
							AudioDjStudio1.LoadSound(0, Grid1.GetUserData(zeile, Grid1.Col))
							Grid1.SetCellImage(zeile, getColNoFromName("NAME_1"), My.Resources.Stopp7_16)
							' The tag keeps the total length, which tmr_Playing_Tick appends to
							' the running position.
							lbl_CDPlayPosition.Tag = " (" + MilliSekunden_zu_MinutenSekundenString(AudioDjStudio1.GetSoundDuration(0)) + ")"
							AudioDjStudio1.PlaySound(0)
						Case Else
							btn_Stopp_CDPlayer_Click(Nothing, Nothing)
					End Select
				End If
				Me.Cursor = Cursors.Default
			End If
		End If
	End Sub

	Private Sub Grid1_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.ComboCloseUp
		If Grid1.Cols(e.Col).Name = "NAME_8" Then
			' Restores the stacked rating style once the list closes.
			Dim WertungRange As CellRange = Grid1.GetCellRange(e.Row, getColNoFromName("NAME_8"))
			WertungRange.Style = Grid1.Styles("WERTUNG")
		End If
	End Sub

	Private Sub Grid1_ComboDropDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.ComboDropDown
		If Grid1.Cols(e.Col).Name = "NAME_8" Then
			' Switches the cell to the overlay style while its rating list is open.
			Dim WertungRange As CellRange = Grid1.GetCellRange(e.Row, getColNoFromName("NAME_8"))
			WertungRange.Style = Grid1.Styles("WerungOffen")
		End If
	End Sub

	Private Sub Grid1_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.MouseEnterCell
		If e.Row > 0 Then
			' Set to True only while the pointer is over the play column of a data row.
			AllowPlayerStart = (Grid1.Cols(e.Col).Name = "NAME_1")
			' The lyrics of the row show as a tooltip over the NAME_6 column.
			If Grid1.GetData(e.Row, getColNoFromName("NAME_6")) <> "" Then
				If Grid1.Cols(e.Col).Name = "NAME_6" Then
					' The tooltip text is cut to 500 characters by GBFF.TextMaxLaenge, and its
					' line breaks become <br/>.
					CreateSuperTooltipp(Grid1, "<b>" + Grid1.GetData(e.Row, getColNoFromName("NAME_3")) + " - " + Grid1.GetData(e.Row, getColNoFromName("NAME_4")) + "</b><br/><br/>" + Replace(GBFF.TextMaxLaenge(CType(Grid1.GetData(e.Row, getColNoFromName("NAME_6")), String), 500), vbNewLine, "<br/>") + " ...")
					SuperTooltip1.ShowTooltip(Grid1)
				Else
					SuperTooltip1.HideTooltip()
				End If
			Else
				SuperTooltip1.SetSuperTooltip(Grid1, Nothing)
				SuperTooltip1.HideTooltip()
			End If
		Else
			AllowPlayerStart = False
		End If
	End Sub

	''' <summary>
	''' A listening sample can be searched for one selected track with artist and title
	''' (as frm_CDs.CheckTitelAktionen).
	''' </summary>
	Private Sub Grid1_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.RowColChange
		' Both values are cleared first, so they stay empty unless exactly one data row is
		' selected.
		Hoerprobe_Artist = ""
		Hoerprobe_Title = ""
		If Grid1.Row > 0 And Grid1.Rows.Selected.Count = 1 Then
			Hoerprobe_Artist = Trim(Grid1.GetData(Grid1.Row, getColNoFromName("NAME_3")))
			Hoerprobe_Title = Trim(Grid1.GetData(Grid1.Row, getColNoFromName("NAME_4")))
		End If
		btn_HoerprobeSuchen.Enabled = (Hoerprobe_Artist <> "") And (Hoerprobe_Title <> "")
	End Sub

	Private Sub btn_HoerprobeSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_HoerprobeSuchen.Click
		Dim tmp_Form As Form = New frm_HoerprobeSuchen
		tmp_Form.ShowDialog(Me)
		Try
			tmp_Form.Dispose()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
		Try
			' Every player's sound is closed, but only player 0 changes the panel and the play
			' icons.
			AudioDjStudio1.CloseSound(e.nPlayerIndex)
		Catch ex As Exception
		End Try
		If e.nPlayerIndex = 0 Then
			Panel_CDPlayer.Visible = False
			' Resets the play icon only on rows that hold a file path, so broken-link and blank
			' icons stay as they are.
			For i1 As Integer = 1 To Grid1.Rows.Count - 1
				If Grid1.GetUserData(i1, getColNoFromName("NAME_1")) <> "" Then
					Grid1.SetCellImage(i1, getColNoFromName("NAME_1"), My.Resources.Play7_16)
				End If
			Next
		End If
	End Sub

	Private Sub AudioDjStudio1_SoundLoaded(ByVal sender As Object, ByVal e As AudioDjStudio.SoundLoadedEventArgs) Handles AudioDjStudio1.SoundLoaded
		If e.nPlayerIndex = 0 Then Panel_CDPlayer.Visible = True
	End Sub

	Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped
		If e.nPlayerIndex = 0 Then
			Try
				AudioDjStudio1.CloseSound(e.nPlayerIndex)
			Catch ex As Exception
			End Try
			Panel_CDPlayer.Visible = False
		End If
	End Sub

	Private Sub btn_Stopp_CDPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_CDPlayer.Click
		' Stop and close are guarded separately, so the close still runs when stopping fails.
		Try
			AudioDjStudio1.StopSound(0)
		Catch ex As Exception
		End Try
		Try
			AudioDjStudio1.CloseSound(0)
		Catch ex As Exception
		End Try
		Dim PlayCol As Integer = getColNoFromName("NAME_1")
		For i1 As Integer = 1 To Grid1.Rows.Count - 1
			If Grid1.GetUserData(i1, PlayCol) <> "" Then
				Grid1.SetCellImage(i1, PlayCol, My.Resources.Play7_16)
			End If
		Next
		' Hiding the panel also switches tmr_Playing off through Panel_CDPlayer_VisibleChanged.
		Panel_CDPlayer.Visible = False
	End Sub

	Private Sub Panel_CDPlayer_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_CDPlayer.VisibleChanged
		' The position timer runs exactly while the player panel is visible.
		tmr_Playing.Enabled = Panel_CDPlayer.Visible
	End Sub

	Private Sub tmr_Playing_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Playing.Tick
		Try
			' Appends the total-length tag to the current position and keeps only digits, colon,
			' parentheses, slash and space.
			lbl_CDPlayPosition.Text = GBFunc.AllowedChars(AudioDjStudio1.GetCurrentPosString(0, False, False).ToString + lbl_CDPlayPosition.Tag, "0123456789:()/ ")
		Catch ex As Exception
		End Try
	End Sub

	Private Sub frm_CDInet_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
		' Runs after every move of the form.
		WP.FormEnsureVisible(Me)
	End Sub

#End Region


End Class
