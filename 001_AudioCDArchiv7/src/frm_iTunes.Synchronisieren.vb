' Synchronizes the in-memory iTunes song list (iTunesData.Song) with the Musik_Dateien table over
' one OleDb connection, in three passes over the same array. The first pass repoints or marks for
' deletion songs whose file is missing. The second queues INSERT statements, with tag data read
' through AGenie, for existing files the archive does not know. The third compares RefreshDate
' with ModificationDate_Serial and either copies archive values into the song or queues an UPDATE.
' The queued SQL runs after all passes, the connection is closed in Finally, and changed songs are
' then written back through WP.
Imports System.Data.OleDb



Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form


#Region "Synchronisieren"


    Private Sub Sync_ACAiTunes()
        Dim i As Integer
        Dim ErstelleNeueDatensätze As Boolean


        ' The connection is opened before the Try, so a failed Open skips the Finally and also
        ' skips the final iTunes save.
        Dim DBCon As New OleDb.OleDbConnection(oConnConStr)

        'Datenbankverbindung aufbauen
        Dim cmd As New OleDbCommand()
        cmd.Connection = DBCon
        ' One command and one reader variable serve every query, so each reader must be closed
        ' before the next ExecuteReader on this connection.
        Dim wrt As OleDbDataReader = Nothing

        DBCon.Open()
        Try


        Dim s1 As String

        ' AGenie is created only on first use and kept in the field, because the second pass needs
        ' it to analyze each new file.
        If AGenie Is Nothing Then
            AGenie = New AudioGenie2()
            AGenie.DisablePopupKey("YOUR-AUDIOGENIE-KEY")

            With AGenie

                s1 = ""
                s1 = .AUDIOAnalyzeFile("")

                s1 = .AUDIOAlbum.ToString

            End With
        End If


        ErstelleNeueDatensätze = False

        Dim InsertValue As String


        ' Titel bei denen die Bindung zu den Files nicht existieren abgleichen

        Dim Anz_fehlende_VerweisNachMusikArchiv As Integer = 0
        Dim sqliste_neueDatensätze As New ArrayList


        ' First pass: only songs whose Filename no longer exists on disk are touched here.
        For i = 0 To UBound(iTunesData.Song)

            With iTunesData.Song(i)


                If Not IO.File.Exists(.Filename) Then
                    Dim AlternativeDatei As String = ""

                    Dim ID_permanent_ohneSonderzeichen As String

                    ID_permanent_ohneSonderzeichen = ""

                    ' ID_permanent_ohneSonderzeichen is still empty at this point, so the
                    ' alternative-file lookup runs for every missing file.
                    If ID_permanent_ohneSonderzeichen = "" Then
                        'Nochmals probieren mit FilenameOHNEerweiterung
                        AlternativeDatei = getAlternativeDatei(.TrackDatabaseID, False)
                        ' getAlternativeDatei is tried with False first, and with True only if
                        ' that returned an empty string.
                        If AlternativeDatei = "" Then
                            AlternativeDatei = getAlternativeDatei(.TrackDatabaseID, True)
                        End If

                        If AlternativeDatei <> "" Then
                            ' A replacement file counts only if the archive already has a file ID
                            ' for it; otherwise the song is treated as lost.
                            ID_permanent_ohneSonderzeichen = GB_Helper.DB.GetFileIDFromFilename(AlternativeDatei, False)
                        End If
                    End If

                    If ID_permanent_ohneSonderzeichen = "" Then
                        'löschen
                        .Name = "*" 'Damit wird der Datensatz als zu löschend markiert
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                        ' The format string gives a plain integer without grouping or decimals,
                        ' for the deletion list.
                        iTunesData.Arr_DELETE_TrackDatabaseID.Add(Format(.TrackDatabaseID, "#####################0"))
                    Else
                        'Datensatzverweis korrigieren
                        .Filename = AlternativeDatei
                        .NeedUpdate = True
                        iTunesData.NeedUpdate = True
                    End If
                End If

            End With
        Next

        'DIese Titel werden später alle miteinander verglichen



        For i = 0 To UBound(iTunesData.Song)

            ' Second pass: songs not marked "*" whose file exists but has no archive file ID get
            ' an INSERT queued.
            With iTunesData.Song(i)


                If .Name <> "*" Then
                    If IO.File.Exists(.Filename) Then
                        Dim pp As String = GB_Helper.DB.GetFileIDFromFilename(.Filename, False)
                        If pp = "" Then
                            ' in MEDIAarchiv aufnehmen
                            AGenie.AUDIOAnalyzeFile(.Filename)

                            Dim Hat_Coverbild, Orchestra, Conductor As String

                            Hat_Coverbild = "0"
                            Orchestra = ""
                            Conductor = ""

                            If AGenie.ID3V2Exists() Then
                                If AGenie.ID3V2GetPictures() > 0 Then Hat_Coverbild = "1"

                                Orchestra = AGenie.ID3V2Orchestra
                                Conductor = AGenie.ID3V2Conductor

                            End If


                            ' The empty lookup result is replaced by a new archive ID, "mf-"
                            ' followed by a lowercase GUID.
                            pp = "mf-" & LCase(System.Guid.NewGuid().ToString)


                            ' SQLIste_neueDatensätze
                            Dim DB As String
                            Dim FileType As String

                            Dim s, ss() As String

                            s = .Filename

                            ss = Split(s, ".")

                            ' The type is the lowercased text after the last dot, so
                            ' "D:\Musik\Lied.MP3" gives "mp3"; a path without a dot yields the
                            ' whole path.
                            FileType = Trim(LCase(ss(UBound(ss))))

                            'Titel als neuen datensatz einlesen
                            DB = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                            DB &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                            ' Text values pass through Remove_Sonderzeichen with a length argument
                            ' (255, or 65500 for Comment) before being quoted into the SQL.
                            DB &= "'" & Remove_Sonderzeichen(.Filename, True, 255, False) & "', '" & FileType & "', "
                            DB &= Format(GB_Helper.GBFF.FileSize(.Filename), "#################0") & ", " & Format(AGenie.AUDIOGetDurationMillis(), "#################0") & ", "
                            DB &= Format(AGenie.AUDIOGetBitrate(), "###########0") & ", '" & Remove_Sonderzeichen(.Album, True, 255, False) & "', "
                            DB &= "'" & Remove_Sonderzeichen(.Artist, True, 255, False) & "', '" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(.Artist), True, 255, False) & "', '" & Remove_Sonderzeichen(.Name, True, 255, False) & "', "
                            DB &= Format(.TrackNumber, "######0") & ", " & Format(.Year, "########0") & ", "
                            DB &= "'" & Remove_Sonderzeichen(.Comment, True, 65500, False) & "', '" & Remove_Sonderzeichen(.Genre, True, 255, False) & "', '', "

                            ' The flags follow the VALUES order: defective when bitrate is below
                            ' 10 or duration below 100 ms, then missing artist or title, then
                            ' missing album, artist or title.
                            If AGenie.AUDIOGetBitrate < 10 Or AGenie.AUDIOGetDurationMillis < 100 Then DB &= "1, " Else DB &= "0, " 'Istfehlerhaft, 
                            If Trim(.Artist) = "" Or Trim(.Name) = "" Then DB &= "1, " Else DB &= "0, " 'WichtigeInfosFehlen, 
                            If Trim(.Album) = "" Or Trim(.Artist) = "" Or Trim(.Name) = "" Then DB &= "1, " Else DB &= "0, " 'InfosFehlen, 
                            DB &= Format(.PlayedCount, "###########0") & ", " 'PlayCount, 

                            ' A never-played song stores 0 as LastPlay instead of its play date.
                            If .PlayedCount = 0 Then
                                DB &= "0, " 'LastPlay, 
                            Else
                                ' Replacing "," with "." keeps the SQL literal valid under a
                                ' decimal-comma culture, e.g. "45123,5" becomes "45123.5".
                                DB &= Replace(Format(.PlayedDate_Serial, "########0.############"), ",", ".") & ", " 'LastPlay, 
                            End If
                            ' iTunes ratings 20 to 100 map to odd archive values 3 to 11; any
                            ' other rating, including 0, stores 0.
                            Select Case .Rating
                                Case = 20 : DB &= "3, "
                                Case = 40 : DB &= "5, "
                                Case = 60 : DB &= "7, "
                                Case = 80 : DB &= "9, "
                                Case = 100 : DB &= "11, "
                                Case Else : DB &= "0, " 'Rating,
                            End Select

                            DB &= GB_Helper.GBFunc.JetztOADate() & ", " 'AddDate, 
                            ' RefreshDate takes the iTunes modification date, so the third pass
                            ' sees both sides as equal on the next run.
                            DB &= Replace(Format(.ModificationDate_Serial, "########0.############"), ",", ".") & ", " 'RefreshDate, 
                            DB &= "7000, 0, 5, 0, " 'LyTmr1, LyTmr2, Quelle, BPM, 
                            DB &= "'" & pp & "', '" & Remove_Sonderzeichen(.Composer, True, 255, False) & "', "
                            DB &= "'" & Remove_Sonderzeichen(Conductor, True, 255, False) & "', '" & Remove_Sonderzeichen(Orchestra, True, 255, False) & "', " & Hat_Coverbild & ", 0)"

                            sqliste_neueDatensätze.Add(DB)

                        End If
                    End If
                End If
            End With
        Next


        ' Third pass: the INSERTs from the second pass have not run yet, so newly found files have
        ' no row here and are left alone.
        For i = 0 To UBound(iTunesData.Song)

            With iTunesData.Song(i)

                If .Name <> "*" Then
                    ' Musikarchiv muss aktualierst werden

                    cmd.CommandText = "SELECT * FROM Musik_Dateien WHERE Source='" & Remove_Sonderzeichen(.Filename, True, 255, False) & "'"

                    wrt = cmd.ExecuteReader
                    ' If no row matches, Read returns False, the GetValue below throws, and
                    ' RefreshDate stays 0, which skips the comparison.
                    wrt.Read()

                    Dim RefreshDate As Double = 0
                    Try
                        RefreshDate = wrt.GetValue(wrt.GetOrdinal("RefreshDate"))
                    Catch ex As Exception

                    End Try

                    ' Only rows whose RefreshDate exceeds 20000 are compared, so rows with 0 or a
                    ' small value are never synchronized in either direction.
                    If RefreshDate > 20000 Then

                        Dim Album, Artist, Title As String
                        Dim Composer, Orchestra, Conductor As String
                        Dim Track, Year, PlayCount, TrackRating, BPM As Double
                        Dim Genre, Comment As String
                        Dim LastPlay As Double

                        Album = ""
                        Artist = ""
                        Title = ""
                        Track = 0
                        Year = 0
                        Comment = ""
                        Genre = ""
                        PlayCount = 0
                        LastPlay = 0
                        TrackRating = 0
                        BPM = 0
                        Composer = ""
                        Conductor = ""
                        Orchestra = ""


                        ' With day-based serial values, 0.0025 is 3.6 minutes; the archive must be
                        ' newer by more than that before its values overwrite the song.
                        If RefreshDate - .ModificationDate_Serial > 0.0025 Then

                            ' Each column is read in its own Try, so a null or missing column
                            ' leaves only that local at its default.
                            Try : Album = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Album"))) : Catch ex As Exception : End Try
                            Try : Artist = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Artist"))) : Catch ex As Exception : End Try
                            Try : Title = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Title"))) : Catch ex As Exception : End Try
                            Try : Track = wrt.GetValue(wrt.GetOrdinal("Track")) : Catch ex As Exception : End Try
                            Try : Year = wrt.GetValue(wrt.GetOrdinal("Jahr")) : Catch ex As Exception : End Try
                            Try : Comment = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Comment"))) : Catch ex As Exception : End Try
                            Try : Genre = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Genre"))) : Catch ex As Exception : End Try
                            Try : PlayCount = wrt.GetValue(wrt.GetOrdinal("PlayCount")) : Catch ex As Exception : End Try
                            Try : LastPlay = wrt.GetValue(wrt.GetOrdinal("LastPlay")) : Catch ex As Exception : End Try
                            Try : TrackRating = wrt.GetValue(wrt.GetOrdinal("Rating")) : Catch ex As Exception : End Try
                            Try : BPM = wrt.GetValue(wrt.GetOrdinal("BPM")) : Catch ex As Exception : End Try
                            Try : Composer = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Komponist"))) : Catch ex As Exception : End Try
                            Try : Conductor = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Dirigent"))) : Catch ex As Exception : End Try
                            Try : Orchestra = Restore_Sonderzeichen(wrt.GetString(wrt.GetOrdinal("Orchester"))) : Catch ex As Exception : End Try

                            ' Nothing is copied when the archive title is empty, so an incomplete
                            ' row cannot blank out the song's tags.
                            If Title <> "" Then

                                Try : .Album = Album : Catch ex As Exception : End Try
                                Try : .Artist = Artist : Catch ex As Exception : End Try
                                Try : .Name = Title : Catch ex As Exception : End Try
                                Try : .TrackNumber = Track : Catch ex As Exception : End Try
                                Try : .Year = Year : Catch ex As Exception : End Try
                                Try : .Comment = Comment : Catch ex As Exception : End Try
                                Try : .Genre = Genre : Catch ex As Exception : End Try
                                Try : .PlayedCount = PlayCount : Catch ex As Exception : End Try
                                Try : .PlayedDate_Serial = LastPlay : Catch ex As Exception : End Try
                                ' Setting the song's date to RefreshDate brings both sides level,
                                ' so the next run does not copy the same values again.
                                Try : .ModificationDate_Serial = RefreshDate : Catch ex As Exception : End Try

                                ' Both values of each pair map back to one iTunes rating, e.g.
                                ' archive 6 or 7 gives 60, which is stored again as 7.
                                Select Case TrackRating
                                    Case 2, 3 : Try : .Rating = 20 : Catch ex As Exception : End Try
                                    Case 4, 5 : Try : .Rating = 40 : Catch ex As Exception : End Try
                                    Case 6, 7 : Try : .Rating = 60 : Catch ex As Exception : End Try
                                    Case 8, 9 : Try : .Rating = 80 : Catch ex As Exception : End Try
                                    Case 10, 11 : Try : .Rating = 100 : Catch ex As Exception : End Try
                                    Case Else : Try : .Rating = 0 : Catch ex As Exception : End Try
                                End Select

                                Try : .BPM = BPM : Catch ex As Exception : End Try
                                Try : .Composer = Composer : Catch ex As Exception : End Try

                                Try : .NeedUpdate = True : Catch ex As Exception : End Try
                                Try : iTunesData.NeedUpdate = True : Catch ex As Exception : End Try


                            End If
                        ' The reverse case: the song is newer by more than the same margin, so an
                        ' UPDATE is queued. Differences within 0.0025 change nothing.
                        ElseIf .ModificationDate_Serial - RefreshDate > 0.0025 Then


                            Dim Rat As String
                            InsertValue = "UPDATE Musik_Dateien SET "
                            InsertValue &= "Album='" & Remove_Sonderzeichen(.Album, True, 250, False) & "', "
                            InsertValue &= "Artist='" & Remove_Sonderzeichen(.Artist, True, 250, False) & "', "
                            InsertValue &= "Title='" & Remove_Sonderzeichen(.Name, True, 250, False) & "', "
                            InsertValue &= "Track=" & Format(.TrackNumber, "#########0") & ", "
                            InsertValue &= "Jahr=" & Format(.Year, "#########0") & ", "
                            InsertValue &= "Comment='" & Remove_Sonderzeichen(.Comment, True, 60000, False) & "', "
                            InsertValue &= "Genre='" & Remove_Sonderzeichen(.Genre, True, 250, False) & "', "
                            InsertValue &= "PlayCount=" & Format(.PlayedCount, "#########0") & ", "
                            InsertValue &= "LastPlay=" & Replace(Format(.PlayedDate_Serial, "#########0.############"), ",", ".") & ", "

                            ' Rat is set to "0" before the Select Case, so an unmatched rating
                            ' stores 0, the same rule as in the INSERT.
                            Rat = "0"

                            Select Case .Rating
                                Case = 20 : Rat = "3"
                                Case = 40 : Rat = "5"
                                Case = 60 : Rat = "7"
                                Case = 80 : Rat = "9"
                                Case = 100 : Rat = "11"
                                Case Else : Rat = "0"
                            End Select

                            InsertValue &= "Rating=" & Rat & ", "
                            InsertValue &= "BPM=" & Format(.BPM, "#########0") & ", "
                            ' RefreshDate is written from the song's modification date, so the
                            ' next run finds both sides within the margin.
                            InsertValue &= "RefreshDate=" & Replace(Format(.ModificationDate_Serial, "########0.############"), ",", ".") & ", "
                            InsertValue &= "Komponist='" & Remove_Sonderzeichen(.Composer, True, 250, False) & "' "
                            InsertValue &= "WHERE Source='" & Remove_Sonderzeichen(.Filename, True, 255, False) & "'"

                            sqliste_neueDatensätze.Add(InsertValue)
                        End If

                    End If

                    ' Closing here frees the connection for the next song's ExecuteReader.
                    wrt.Close()

                End If
            End With
        Next

        ' Statements run in queue order, all INSERTs before the UPDATEs; a failing statement is
        ' skipped and the rest still run.
        If sqliste_neueDatensätze.Count > 0 Then

            For i = 0 To sqliste_neueDatensätze.Count - 1
                cmd.CommandText = sqliste_neueDatensätze.Item(i)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

        End If



        Finally
            ' The reader is closed again here in case an exception left it open in mid-loop.
            If wrt IsNot Nothing Then wrt.Close()
            DBCon.Close()
            DBCon.Dispose()
        End Try



        ' This runs only after the Try ends without an exception. It saves the iTunes data if any
        ' pass set NeedUpdate, including repointed, deleted or archive-updated songs.
        If iTunesData.NeedUpdate Then
            WP.iTunesDB_aktualisieren_und_speichern()
        End If

    End Sub

#End Region


End Class
