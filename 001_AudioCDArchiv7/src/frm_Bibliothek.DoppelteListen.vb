' Finds likely duplicate tracks in the music table and copies every member of each duplicate group
' into the temporary table tmp_Doppelte, while a progress bar hosted in a tree node reports the
' work. Qualifying rows are reduced to normalised text keys plus a coarse duration bucket and held
' in memory, where they are sorted so that duplicates become neighbours. Neighbouring rows whose
' keys match and whose buckets differ by less than 2 are chained into groups of FileIDs. Each
' FileID is then looked up again and its full record is inserted, with or without the Farbe column
' depending on whether tmp_Doppelte has one. Progress runs 0–45 while reading, 45–55 while
' grouping and 55–100 while inserting.
Partial Public Class frm_Bibliothek
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' When TypMoeglicheTreffer is True, artist and title are merged into one key and the duration
  ''' buckets are so wide that duration hardly separates tracks, which gives a looser set of
  ''' possible matches.
  ''' </summary>
  Private Sub DoppelteListen(Optional ByVal TypMoeglicheTreffer As Boolean = False)
    Dim Pb1 As New DevComponents.DotNetBar.Controls.ProgressBarX

 With Pb1
   .FocusCuesEnabled = False
   .MinimumSize = New System.Drawing.Size(160, 22)
   .MaximumSize = New System.Drawing.Size(160, 22)
   .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManager
   .Value = 0
   .Text = GB_Helper.LangTxt(1865)
   .TextVisible = True
 End With

 '--- Progressbar Platzieren ---
 If TypMoeglicheTreffer = True Then
   ' The bar goes into the node for the selected mode, and the same node is cleared again at the
   ' end of the method.
   Tree1.FindNodeByName("FILTER_DOPPELTE2").HostedControl = Pb1
 Else
   Tree1.FindNodeByName("FILTER_DOPPELTE").HostedControl = Pb1
 End If


 Call WP_Module1.WP._PruefeDatenbankSpalten()

 '--- Temporäre Tabelle leeren ---
 Dim Tabs As New ArrayList
 Dim Strs As New ArrayList
 Dim dbConnection As New OleDb.OleDbConnection(oConnConStr)
 Dim dbCommand As New OleDb.OleDbCommand()
 dbCommand.Connection = dbConnection
 Dim dbReader As OleDb.OleDbDataReader = Nothing
 Dim iTag As Integer

 Try
 dbConnection.Open()

 ' The table is emptied before each run so that results from an earlier run cannot mix in; a
 ' failing DELETE is swallowed and the run continues.
 dbCommand.CommandText = "DELETE FROM tmp_Doppelte"
 Try
   dbCommand.ExecuteNonQuery()
 Catch exp As Exception
 End Try

 '--- Anzahl Titel ermitteln ---
 Dim AnzahlGesamt As Double = 0
 ' This uses the same filter as the main query, so the row counter reaches exactly AnzahlGesamt
 ' and the first phase ends at 45%.
 dbCommand.CommandText = "SELECT COUNT(ID) FROM Musik_Dateien WHERE TRIM(Artist)<>'' AND TRIM(Title)<>'' AND Duration>4000"
 dbReader = dbCommand.ExecuteReader()
 dbReader.Read()
 Try
   ' If the count cannot be read, AnzahlGesamt stays 0 and the first-phase progress updates are
   ' skipped instead of dividing by zero.
   AnzahlGesamt = Val(dbReader.Item(0))
 Catch exp As Exception
 End Try
 dbReader.Close()

 '--- Sortiert nach Interpret + Titel + Duration + ID ---
 dbCommand.CommandText = "SELECT TRIM(Artist), TRIM(Title), Duration, FileID FROM Musik_Dateien WHERE TRIM(Artist)<>'' AND TRIM(Title)<>'' AND Duration>4000 ORDER BY TRIM(Artist) ASC, TRIM(Title) ASC, Duration ASC"
 dbReader = dbCommand.ExecuteReader()

 Dim LastArt As String = ""
 Dim LastTitle As String = ""
 Dim LastDura As Double = 0
 Dim LastFileID As String = ""
 Dim LastDoppelte As String = ""
 Dim DoppelteFlag As Boolean = False
 Dim Duration As Double

 Dim MaxSekundenUnterschiede As Double
 MaxSekundenUnterschiede = 11.1
 ' Example for the strict mode: 245 s / 11.1 = 22.07 rounds to bucket 22, and 250 s rounds to
 ' 22.52 → 23. With 999.9, any track under about 500 s falls into bucket 0.
 If TypMoeglicheTreffer = True Then MaxSekundenUnterschiede = 999.9

 Dim upOrt As String

 Dim BaseArtist As String
 Dim BaseTitle As String
 Dim CurrentArtist As String
 Dim CurrentTitle As String
 Dim UnsereZeile As String()
 Dim CurrentFileID As String
 Dim CurrentPMWert As String
 Dim AktuellePosition As Double = 0
 Dim Dura As Double

 '--- Hinzufügen aller relevanten Daten in Array ---
 '--- Sortiert nach Artist+Title+Duration ---
 Do While dbReader.Read = True

   BaseArtist = ""
   BaseTitle = ""


   If TypMoeglicheTreffer = True Then
     ' Possible-match mode puts artist and title into a single key and uses a constant "." as the
     ' title, so only the combined string and the bucket are compared.
     BaseArtist = StrAufbereitDoppelte(LCase(Trim(Restore_Sonderzeichen(dbReader.GetString(0)))) & LCase(Trim(Restore_Sonderzeichen(dbReader.GetString(1)))), True, TypMoeglicheTreffer)
     BaseTitle = "."
   Else
     BaseArtist = StrAufbereitDoppelte(LCase(Trim(Restore_Sonderzeichen(dbReader.GetString(0)))), True, TypMoeglicheTreffer)
     BaseTitle = StrAufbereitDoppelte(LCase(Trim(Restore_Sonderzeichen(dbReader.GetString(1)))), True, TypMoeglicheTreffer)
   End If

   ' Rows whose normalised key comes out empty are left out of the list but are still counted for
   ' progress.
   If BaseArtist <> "" And BaseTitle <> "" Then
     ' Milliseconds are first rounded to whole seconds and then divided into buckets of
     ' MaxSekundenUnterschiede seconds, so the later comparison works on bucket numbers and not on
     ' seconds.
     Duration = Math.Round(Math.Round(dbReader.GetValue(2) / 1000, 0) / MaxSekundenUnterschiede, 0)

     CurrentPMWert = Format(Duration, "########0")

     '--- Aktuellen Datensatz an Array anhängen ---
     CurrentFileID = LCase(Trim(dbReader.GetString(3)))
     ' The fields are joined with "¦" so that the string sort orders by artist, then title, then
     ' bucket text, and Split can recover the four parts later.
     Tabs.Add(BaseArtist + "¦" + BaseTitle + "¦" + CurrentPMWert + "¦" + CurrentFileID)
   End If

   If AnzahlGesamt > 0 Then
     AktuellePosition += 1
     ' Reading covers 0–45% of the bar, and Value only moves forward.
     iTag = CInt((AktuellePosition / AnzahlGesamt) * 45)
     If iTag > Pb1.Value Then
       Pb1.Value = iTag
       Pb1.Text = GB_Helper.LangTxt(1936) & " " & Format(iTag, "#0") & "%..."
     End If
   End If

 Loop
 dbReader.Close()

 ' Sorting puts equal artist/title keys next to each other, which the single-pass neighbour
 ' comparison below depends on.
 Tabs.Sort()

 ' The grouping is done entirely in memory, so the connection is closed here and reopened before
 ' the inserts.
 dbConnection.Close()

 '--- in Liste schreiben und Array ermitteln ---
 For j = 0 To Tabs.Count - 1

   UnsereZeile = Split(Tabs(j), "¦")
   CurrentArtist = UnsereZeile(0)
   CurrentTitle = UnsereZeile(1)
   Dura = Val(UnsereZeile(2))




   CurrentPMWert = UnsereZeile(2)
   CurrentFileID = UnsereZeile(3)

   '--- Dop- Tab checken ---
   If LastArt <> "" Then
     ' Each row is compared only with the previous one. On a match, the previous FileID joins the
     ' chain; on a mismatch, the previous FileID closes the chain, which is kept only if at least
     ' one match occurred. Example: keys A, A, B give "|a1" at the second A, then "|a1|a2" is
     ' stored when B arrives.
     If LastArt = CurrentArtist And Math.Abs(LastDura - Dura) < 2 And LastTitle = CurrentTitle Then
       LastDoppelte &= "|" & LastFileID
       DoppelteFlag = True
     Else
       LastDoppelte &= "|" & LastFileID
       If DoppelteFlag = True Then Strs.Add(LastDoppelte)
       ' Resetting the flag and the buffer starts a new chain with the current row.
       DoppelteFlag = False
       LastDoppelte = ""
     End If
   End If
   LastArt = CurrentArtist
   LastDura = Dura
   LastFileID = CurrentFileID
   LastTitle = CurrentTitle
   ' Grouping covers 45–55% of the bar.
   iTag = CInt(j / Tabs.Count * 10 + 45)
   If iTag > Pb1.Value Then
     Pb1.Value = iTag
     Pb1.Text = GB_Helper.LangTxt(1936) & " " & Format(iTag, "##0") & "%..."
   End If
 Next
 ' A chain that is still open when the list ends has not been closed by a mismatch, so its last
 ' FileID is added here.
 If DoppelteFlag = True Then Strs.Add(LastDoppelte & "|" & LastFileID)

 dbConnection.Open()

 ' This probes whether tmp_Doppelte has a Farbe column: if the SELECT throws, mitFarbe stays False
 ' and the insert without Farbe is used.
 dbCommand.CommandText = "SELECT (Farbe) FROM tmp_Doppelte"
 Dim mitFarbe = False
 Dim AnzahlGesamt2 As Integer

 '--- Nochmal Laden der Daten --- Mit Farbe?---
 Try
   dbReader = dbCommand.ExecuteReader()
   dbReader.Read()
   dbReader.Close()
   mitFarbe = True
 Catch exp As Exception
 End Try

 Dim Strs2 As New ArrayList


 AnzahlGesamt2 = 0

 '--- Kompletten Datensatz hinzufügen ---


 For i = 0 To Strs.Count - 1
   ' Every chain starts with "|", so element 0 after Split is empty, and the inner loop starts at
   ' 1.
   UnsereZeile = Split(Strs(i), "|")
   For k = 1 To UBound(UnsereZeile)

     '--- Progress Bar aktualisieren ---
     iTag = CInt(i / Strs.Count * 45 + 55)
     If iTag > Pb1.Value Then
       Pb1.Value = iTag
       Pb1.Text = GB_Helper.LangTxt(1936) & " " & Format(iTag, "##0") & "%..."
     End If

     dbCommand.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
     ' The command object is reused, so old parameters must be cleared before the FileID is bound.
     dbCommand.Parameters.Clear()
     dbCommand.Parameters.AddWithValue("?", UnsereZeile(k))
     dbReader = dbCommand.ExecuteReader()
     dbReader.Read()
     ' AnzahlGesamt2 becomes the ID of the inserted row, giving consecutive IDs in tmp_Doppelte.
     ' It advances even if the insert later fails.
     AnzahlGesamt2 += 1

     If mitFarbe = True Then

       '--- Kompletten Datensatz inkl. Farbe hinzufügen ---
       Dim Werte As New List(Of Object)
       ' The reader ordinals 1–32 are mapped by position onto this column list, so they rely on
       ' SELECT * returning the Musik_Dateien columns in this order.
       Dim SQLString As String = "INSERT INTO tmp_Doppelte (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
       SQLString &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) "
       SQLString &= "VALUES (" & Format(AnzahlGesamt2, "#################0") & ", "
       SQLString &= "?, "
       Werte.Add(dbReader.GetString(1))
       SQLString &= "?, " '3
       Werte.Add(dbReader.GetString(2))
       ' Numeric columns are written straight into the SQL text as whole-number strings, while the
       ' text columns go through "?" parameters.
       SQLString &= Format(dbReader.GetValue(3), "##############0") & ", "
       SQLString &= Format(dbReader.GetValue(4), "##############0") & ", "
       SQLString &= Format(dbReader.GetValue(5), "##############0") & ", "    '6
       ' Album, Artist, SortArtist and Title are converted to proper case and passed through
       ' Remove_Sonderzeichen before being placed between quotes in the SQL text.
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(6))), VbStrConv.ProperCase), True, 0, False) & "', "
       upOrt = Restore_Sonderzeichen(dbReader.GetString(7))
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(upOrt), VbStrConv.ProperCase), True, 0, False) & "', " '8
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(8))), VbStrConv.ProperCase), True, 0, False) & "', " '9
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(9))), VbStrConv.ProperCase), True, 0, False) & "', " '10
       SQLString &= Format(dbReader.GetValue(10), "##############0") & ", "    '11
       SQLString &= Format(dbReader.GetValue(11), "##############0") & ", "    '12
       SQLString &= "?, " '13
       Werte.Add(dbReader.GetString(12))
       SQLString &= "?, " '14
       Werte.Add(dbReader.GetString(13))
       SQLString &= "?, " '15
       Werte.Add(dbReader.GetString(14))
       SQLString &= Format(dbReader.GetValue(15), "##############0") & ", "    '16
       SQLString &= Format(dbReader.GetValue(16), "##############0") & ", "    '17
       SQLString &= Format(dbReader.GetValue(17), "##############0") & ", "    '18
       SQLString &= Format(dbReader.GetValue(18), "##############0") & ", "    '19
       SQLString &= Format(dbReader.GetValue(19), "##############0") & ", "    '20
       SQLString &= Format(dbReader.GetValue(20), "##############0") & ", "    '21
       SQLString &= Format(dbReader.GetValue(21), "##############0") & ", "    '22
       SQLString &= Format(dbReader.GetValue(22), "##############0") & ", "    '23
       SQLString &= Format(dbReader.GetValue(23), "##############0") & ", "   '24
       SQLString &= Format(dbReader.GetValue(24), "##############0") & ", "   '25
       SQLString &= Format(dbReader.GetValue(25), "##############0") & ", "   '26
       SQLString &= Format(dbReader.GetValue(26), "##############0") & ", "   '27
       SQLString &= "?, " '28
       Werte.Add(dbReader.GetString(27))
       SQLString &= "?, " '29
       Werte.Add(dbReader.GetString(28))
       SQLString &= "?, " '30
       Werte.Add(dbReader.GetString(29))
       SQLString &= "?, " '31
       Werte.Add(dbReader.GetString(30))
       SQLString &= Format(dbReader.GetValue(31), "##############0") & ", "   '32
       Dim Farbwert As Integer = 0

       Try
         ' If the colour value cannot be read as an Integer, for example when it is DBNull,
         ' Farbwert stays 0.
         Farbwert = dbReader.GetValue(32)
       Catch ex As Exception

       End Try


       SQLString &= Format(Farbwert, "##############0") & ")" '33
       ' The reader must be closed before the same command and connection run the INSERT.
       dbReader.Close()

       dbCommand.CommandText = SQLString
       dbCommand.Parameters.Clear()
       ' OleDb binds "?" by position, so the values are added in the same order as the
       ' placeholders appear in SQLString.
       For Each Wert As Object In Werte
         dbCommand.Parameters.AddWithValue("?", Wert)
       Next
       Try
         ' A failed insert is ignored, which leaves that file out of the result while the ID
         ' counter has already advanced.
         dbCommand.ExecuteNonQuery()
       Catch exp As Exception
       End Try
     Else
       ' This branch matches the one above but leaves out the Farbe column, for tables without it.
       Dim Werte As New List(Of Object)
       Dim SQLString As String = "INSERT INTO tmp_Doppelte (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
       SQLString &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV) "
       SQLString &= "VALUES (" & Format(AnzahlGesamt2, "#################0") & ", "
       SQLString &= "?, "
       Werte.Add(dbReader.GetString(1))
       SQLString &= "?, " '3
       Werte.Add(dbReader.GetString(2))
       SQLString &= Format(dbReader.GetValue(3), "##############0") & ", "
       SQLString &= Format(dbReader.GetValue(4), "##############0") & ", "
       SQLString &= Format(dbReader.GetValue(5), "##############0") & ", "    '6
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(6))), VbStrConv.ProperCase), True, 0, False) & "', "
       upOrt = Restore_Sonderzeichen(dbReader.GetString(7))

       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(upOrt), VbStrConv.ProperCase), True, 0, False) & "', " '8
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(8))), VbStrConv.ProperCase), True, 0, False) & "', " '9
       SQLString &= "'" & Remove_Sonderzeichen(StrConv(Trim(Restore_Sonderzeichen(dbReader.GetString(9))), VbStrConv.ProperCase), True, 0, False) & "', " '10
       SQLString &= Format(dbReader.GetValue(10), "##############0") & ", "    '11
       SQLString &= Format(dbReader.GetValue(11), "##############0") & ", "    '12
       SQLString &= "?, " '13
       Werte.Add(dbReader.GetString(12))
       SQLString &= "?, " '14
       Werte.Add(dbReader.GetString(13))
       SQLString &= "?, " '15
       Werte.Add(dbReader.GetString(14))
       SQLString &= Format(dbReader.GetValue(15), "##############0") & ", "    '16
       SQLString &= Format(dbReader.GetValue(16), "##############0") & ", "    '17
       SQLString &= Format(dbReader.GetValue(17), "##############0") & ", "    '18
       SQLString &= Format(dbReader.GetValue(18), "##############0") & ", "    '19
       SQLString &= Format(dbReader.GetValue(19), "##############0") & ", "    '20
       SQLString &= Format(dbReader.GetValue(20), "##############0") & ", "    '21
       SQLString &= Format(dbReader.GetValue(21), "##############0") & ", "    '22
       SQLString &= Format(dbReader.GetValue(22), "##############0") & ", "    '23
       SQLString &= Format(dbReader.GetValue(23), "##############0") & ", "   '24
       SQLString &= Format(dbReader.GetValue(24), "##############0") & ", "   '25
       SQLString &= Format(dbReader.GetValue(25), "##############0") & ", "   '26
       SQLString &= Format(dbReader.GetValue(26), "##############0") & ", "   '27
       SQLString &= "?, " '28
       Werte.Add(dbReader.GetString(27))
       SQLString &= "?, " '29
       Werte.Add(dbReader.GetString(28))
       SQLString &= "?, " '30
       Werte.Add(dbReader.GetString(29))
       SQLString &= "?, " '31
       Werte.Add(dbReader.GetString(30))
       SQLString &= Format(dbReader.GetValue(31), "##############0") & ")"   '32
       dbReader.Close()

       dbCommand.CommandText = SQLString
       dbCommand.Parameters.Clear()
       For Each Wert As Object In Werte
         dbCommand.Parameters.AddWithValue("?", Wert)
       Next
       Try
         dbCommand.ExecuteNonQuery()
       Catch exp As Exception
       End Try
     End If

   Next
 Next

 Finally
   ' The Finally block closes the reader and connection even when a query throws partway through
   ' the run.
   If dbReader IsNot Nothing AndAlso Not dbReader.IsClosed Then dbReader.Close()
   dbConnection.Close()
   dbConnection.Dispose()
 End Try




 '--- Progressbar entfernen ---
 If TypMoeglicheTreffer = True Then
   ' Removing the hosted bar puts the node back to its normal look once the run ends.
   Tree1.FindNodeByName("FILTER_DOPPELTE2").HostedControl = Nothing
 Else
   Tree1.FindNodeByName("FILTER_DOPPELTE").HostedControl = Nothing
 End If
 Pb1.Dispose()

End Sub

End Class
