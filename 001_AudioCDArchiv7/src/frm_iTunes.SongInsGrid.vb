' Fills one row of Grid1 from the iTunes song whose TrackDatabaseID matches. Cells get display
' text, and user data gets zero-padded or coded strings that sort as text. When the song file
' exists and opnErr is False, the row's FileID is looked up in Musik_Dateien through the shared
' SIGcmd and SIGzDBr. A found record supplies lyrics, timers, BPM, Dirigent and Orchester. A
' missing one is added by an INSERT built from literal values and run only after the reader is
' closed.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
Imports DevComponents.DotNetBar

Partial Public Class frm_iTunes
	Inherits System.Windows.Forms.Form


#Region "Data"

#End Region



#Region "Insert Grid"

	''' <summary>
	''' Precondition: TrackDatabaseID must occur in iTunesData.Song; otherwise S stays -1 and the
	''' first Song(S) access throws. The first match found wins.
	''' </summary>
	Private Sub SongInsGrid(ByVal R As Integer, ByVal TrackDatabaseID As Integer)
		Dim TrackNR, S As Integer
		S = -1
		TrackNR = 0
		Dim i As Integer
		For i = 0 To UBound(iTunesData.Song)
			If iTunesData.Song(i).TrackDatabaseID = TrackDatabaseID Then
				S = i
				Exit For
			End If
		Next

		Dim FileIsPresent As Boolean = False
		With Grid1
			.SetUserData(R, 0, iTunesData.Song(S).Filename)

			If IO.File.Exists(iTunesData.Song(S).Filename) = True Then
				FileIsPresent = True
				' Column 3 user data records file presence as "1" or "0", separate from the album
				' text shown in that cell.
				.SetUserData(R, 3, "1")
				' Cell images are set only for rows below MaxRowWithImagesInFlexgrid; text and
				' user data are filled for every row.
				If R < MaxRowWithImagesInFlexgrid Then
					' Takes the last four characters of the trimmed name in lower case, so
					' "Track.M4A" gives ".m4a" and the iTunes icon; any other ending gets the MP3
					' icon.
					Dim xxxCSR As String = LCase(Strings.Right(Trim(iTunesData.Song(S).Filename), 4))
					If xxxCSR = ".aac" OrElse xxxCSR = ".m4a" Then .SetCellImage(R, 1, My.Resources.iTunes_16) Else .SetCellImage(R, 1, My.Resources.MP3_Datei_16)
				End If
			Else
				If R < MaxRowWithImagesInFlexgrid Then .SetCellImage(R, 1, My.Resources.BrokenLink_16)
				.SetUserData(R, 3, "0")
			End If

			.SetUserData(R, 1, iTunesData.Song(S).TrackDatabaseID.ToString)

			Dim songRating As Integer = iTunesData.Song(S).Rating
			TrackNR = 0

			' Maps ratings 20..100 in steps of 20 onto odd indices 3..11 of imgW; for example 60
			' gives 7. Any other value, including 0 or 50, gives 0, formatted "00".
			Select Case songRating
				Case 20 : TrackNR = 3
				Case 40 : TrackNR = 5
				Case 60 : TrackNR = 7
				Case 80 : TrackNR = 9
				Case 100 : TrackNR = 11
				Case Else : TrackNR = 0
			End Select
			If R < MaxRowWithImagesInFlexgrid Then .SetCellImage(R, 2, imgW(TrackNR))

			.SetData(R, 2, Format(TrackNR, "00"))
			.SetUserData(R, 2, Format(TrackNR, "00"))
			.SetData(R, 3, iTunesData.Song(S).Album)

			.SetUserData(R, 4, iTunesData.Song(S).Artist)
			If CUsettings.SortIndex_NICHT_Kennzeichnen = False Then
				Dim sortArtist As String = WP.SortierIndex_fuer_Artist(iTunesData.Song(S).Artist)

				' An unchanged sort form means no sort index, so the artist is shown plain.
				If iTunesData.Song(S).Artist = sortArtist Then
					'--- gleich -> d.h. kein SortIndex
					.SetData(R, 4, iTunesData.Song(S).Artist)
				Else
					'--- unterschiedlich -> d.h. ein SortIndex
					Dim temp() As String = Split(sortArtist, ",")
					' temp(0) is the text before the first comma of the sort form, and it is
					' bolded wherever it occurs in the artist. With temp(0) = "Beatles" in
					' first-letter mode, "The Beatles" becomes "The <b>B</b>eatles". A part
					' shorter than two characters is always bolded whole.
					temp(0) = Trim(temp(0))
					Dim tmpA As String = ""

					If CUsettings.SortIndex_nurErsterBuchstabe = False Or Len(temp(0)) < 2 Then
						tmpA = Replace(iTunesData.Song(S).Artist, temp(0), "<b>" & temp(0) & "</b>")
					Else
						tmpA = Replace(iTunesData.Song(S).Artist, temp(0), "<b>" & Strings.Left(temp(0), 1) & "</b>" & Strings.Right(temp(0), Len(temp(0)) - 1))
					End If

					.SetData(R, 4, tmpA, True)
				End If
			Else
				.SetData(R, 4, iTunesData.Song(S).Artist)
			End If

			.SetData(R, 5, iTunesData.Song(S).Name)

			' Padding to ten digits makes text sorting match numeric order; the shown value is
			' converted from milliseconds by the helper.
			.SetUserData(R, 6, Format(iTunesData.Song(S).Duration, "0000000000"))
			.SetData(R, 6, MilliSekunden_zu_MinutenSekundenString(iTunesData.Song(S).Duration))

			' The "#" formats leave the cell empty for 0, while the user data keeps the padded
			' zero.
			.SetData(R, 7, Format(iTunesData.Song(S).TrackNumber, "#########"))
			.SetUserData(R, 7, Format(iTunesData.Song(S).TrackNumber, "0000000000"))
			.SetData(R, 8, iTunesData.Song(S).Genre)
			.SetData(R, 9, Format(iTunesData.Song(S).Year, "####"))
			.SetUserData(R, 9, Format(iTunesData.Song(S).Year, "0000"))

			.SetData(R, 11, Format(iTunesData.Song(S).BitRate, "#########"))
			.SetUserData(R, 11, Format(iTunesData.Song(S).BitRate, "0000000000"))

			' The extension is the text after the last dot; a name without a dot yields the whole
			' name.
			Dim filex() As String = Split(iTunesData.Song(S).Filename, ".")
			Dim tx As String = LCase(Trim(filex(UBound(filex))))
			.SetData(R, 13, tx)
			.SetData(R, 14, FormatiertGroesse(iTunesData.Song(S).Size, "#"))
			.SetUserData(R, 14, Format(iTunesData.Song(S).Size, "000000000000000"))
			' currSize accumulates across calls, so the caller owns resetting it.
			currSize += iTunesData.Song(S).Size

			.SetData(R, 15, Format(iTunesData.Song(S).PlayedCount, "############"))
			.SetUserData(R, 15, Format(iTunesData.Song(S).PlayedCount, "0000000000"))
			Dim d1 As Double = iTunesData.Song(S).PlayedDate_Serial
			' Serials of 25000 or less leave the date cell empty; the padded user data is still
			' written for sorting.
			If d1 > 25000 Then .SetData(R, 16, Format(Date.FromOADate(iTunesData.Song(S).PlayedDate_Serial), "d"))
			.SetUserData(R, 16, Format(d1, "000000"))

			Dim d2 As Double = iTunesData.Song(S).DateAdded_Serial
			If d2 > 25000 Then .SetData(R, 17, Format(Date.FromOADate(iTunesData.Song(S).DateAdded_Serial), "d"))
			.SetUserData(R, 17, Format(d2, "000000"))

			.SetData(R, 18, iTunesData.Song(S).Comment)
			.SetData(R, 19, iTunesData.Song(S).Composer)

			If FileIsPresent = True And opnErr = False Then

				SIGcmd.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
				SIGcmd.Parameters.Clear()
				' If the lookup gives Nothing, an empty FileID is passed instead.
				SIGcmd.Parameters.AddWithValue("@FileID", If(DB.GetFileIDFromFilename(iTunesData.Song(S).Filename, False), ""))
				SIGzDBr = SIGcmd.ExecuteReader
				SIGcmd.Parameters.Clear()
				Dim xResult3 As String = ""
				' The result of Read is ignored. With no row, GetString throws, the exception is
				' swallowed, and rID stays "", which selects the insert branch.
				SIGzDBr.Read()

				Dim rID As String = ""
				Try
					rID = SIGzDBr.GetString(SIGzDBr.GetOrdinal("FileID"))
				Catch ex As Exception
				End Try

				If rID = "" Then

					lbl_Info1.Text = LangTxt(2571) & " " & iTunesData.Song(S).Artist & " - " & iTunesData.Song(S).Name
					lbl_Info1.Refresh()

					Dim idist As Double = DB.NeueDBID(DBTabelle.Musik_Dateien)
					' The 33 column names must stay in the same order as the values appended
					' below, because the values are positional.
					xResult3 = "INSERT INTO Musik_Dateien (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
					xResult3 &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES (" & Format(idist, "#################0") & ", "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Filename, True, 255, False) & "', "

					Dim nameParts() As String = Split(iTunesData.Song(S).Filename, ".")
					Dim r1 As String = LCase(nameParts(UBound(nameParts)))
					' The extension is quote-doubled here, while other text goes through
					' Remove_Sonderzeichen.
					xResult3 &= "'" & Replace(r1, "'", "''") & "', "

					xResult3 &= Format(iTunesData.Song(S).Size, "#################0") & ", "
					xResult3 &= Format(iTunesData.Song(S).Duration, "#################0") & ", "
					xResult3 &= Format(iTunesData.Song(S).BitRate, "#################0") & ", "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Album, True, 255, False) & "', "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Artist, True, 255, False) & "', "
					xResult3 &= "'" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(iTunesData.Song(S).Artist), True, 255, False) & "', "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Name, True, 255, False) & "', "
					xResult3 &= Format(iTunesData.Song(S).TrackNumber, "#################0") & ", "
					xResult3 &= Format(iTunesData.Song(S).Year, "#################0") & ", "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Comment, True, 65500, False) & "', "
					xResult3 &= "'" & Remove_Sonderzeichen(iTunesData.Song(S).Genre, True, 255, False) & "', "
					xResult3 &= "'', "

					Dim B As String = "0"
					' Sets three flags: faulty when duration is under 100 or bitrate under 10,
					' important info missing without artist or title, and info missing when album
					' is also empty.
					If iTunesData.Song(S).Duration < 100 Or iTunesData.Song(S).BitRate < 10 Then B = "1"
					xResult3 &= B & ", "

					B = "0"
					If Trim(iTunesData.Song(S).Artist) = "" Or Trim(iTunesData.Song(S).Name) = "" Then B = "1"
					xResult3 &= B & ", "

					Dim B1 As String = "0"
					If Trim(iTunesData.Song(S).Artist) = "" Or Trim(iTunesData.Song(S).Name) = "" Or Trim(iTunesData.Song(S).Album) = "" Then B1 = "1"
					xResult3 &= B1 & ", "

					xResult3 &= Format(iTunesData.Song(S).PlayedCount, "#################0") & ", "
					' Replaces a decimal comma with a dot so the literal parses whatever the
					' culture is; "43210,5" becomes "43210.5".
					xResult3 &= Replace(Format(iTunesData.Song(S).PlayedDate_Serial, "########0.############"), ",", ".") & ", "

					' Uses the same rating mapping as the grid column above.
					Select Case iTunesData.Song(S).Rating
						Case 20 : xResult3 &= "3, "
						Case 40 : xResult3 &= "5, "
						Case 60 : xResult3 &= "7, "
						Case 80 : xResult3 &= "9, "
						Case 100 : xResult3 &= "11, "
						Case Else : xResult3 &= "0, "
					End Select

					xResult3 &= GBFunc.JetztOADate() & ", "
					xResult3 &= GBFunc.JetztOADate() & ", "

					' Writes fixed starting values for LyTmr1, LyTmr2, Quelle and BPM, in that
					' order.
					xResult3 &= "7000, "
					xResult3 &= "1, "
					xResult3 &= "5, "
					xResult3 &= "0, "

					' The "mf-" GUID becomes the record's FileID and also names the temporary
					' cover file.
					Dim strGuid As String = ("mf-" & LCase(System.Guid.NewGuid.ToString))
					xResult3 &= "'" & strGuid & "', "

					' Komponist, Dirigent and Orchester are written empty.
					xResult3 &= "'', '', '', "

					' The cover image is created only to test whether one can be made. CBV becomes
					' 1 if it can, Farbe is 0, and the file is then deleted with errors ignored.
					WP.Erstell_150erCoverCacheBild(iTunesData.Song(S).Filename, SessionTemp & strGuid & ".jpg", True, False)
					If IO.File.Exists(SessionTemp & strGuid & ".jpg") = True Then xResult3 &= "1, 0)" Else xResult3 &= "0, 0)"
					Try
						System.IO.File.Delete(SessionTemp & strGuid & ".jpg")
					Catch ex As Exception
					End Try
				Else


					.SetData(R, 10, Restore_Sonderzeichen(SIGzDBr.GetString(SIGzDBr.GetOrdinal("Lyric"))))
					' Stores the two lyric timers as "LyTmr1|LyTmr2" in column 10 user data.
					.SetUserData(R, 10, Format(SIGzDBr.GetValue(SIGzDBr.GetOrdinal("LyTmr1")), "##############0") _
										  & "|" & Format(SIGzDBr.GetValue(SIGzDBr.GetOrdinal("LyTmr2")), "##############0"))

					' BPM above 0 is shown with up to two decimals, -1 is shown as "-", and 0
					' leaves the cell blank.
					Dim d As Double = SIGzDBr.GetValue(SIGzDBr.GetOrdinal("BPM"))
					If d > 0 Then
						.SetData(R, 12, Format(d, "############.##"))
					Else
						If d = -1 Then .SetData(R, 12, "-")
					End If

					.SetData(R, 20, Restore_Sonderzeichen(SIGzDBr.GetString(SIGzDBr.GetOrdinal("Dirigent"))))
					.SetData(R, 21, Restore_Sonderzeichen(SIGzDBr.GetString(SIGzDBr.GetOrdinal("Orchester"))))
				End If
				' The reader must be closed before the same command and connection can run the
				' INSERT.
				SIGzDBr.Close()

				' The INSERT runs only when the insert branch built it, and its errors are
				' swallowed.
				If xResult3 <> "" Then
					SIGcmd.CommandText = xResult3
					Try
						SIGcmd.ExecuteNonQuery()
					Catch ex As Exception
					End Try
				End If

				lbl_Info1.Text = ""
			End If

			' Rows with no record, a missing file or a skipped lookup get the default timer pair
			' "0|7000".
			If .GetUserData(R, 10) = "" Then .SetUserData(R, 10, "0|7000")
		End With
	End Sub

#End Region

End Class
