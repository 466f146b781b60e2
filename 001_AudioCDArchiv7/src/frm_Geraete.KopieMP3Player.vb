' Copies one audio file from a player entry into the archive folder, reads its audio data with
' AudioGenie2, and records it as a row in Musik_Dateien. The entry text comes from the shared
' ArrReaded list. The analyzer object AGenie is created on first use and kept for later calls. The
' copy must finish first, because the analyzer reads the new copy and not the source. The SQL text
' is built from entry fields and analyzer values and run over a new OleDb connection.
Imports System.Runtime.InteropServices
Imports OpenNETCF.Desktop.Communication
Imports Microsoft.Win32
Imports System.Management

Imports System.Web.Services

Imports System.IO
Imports System.Data.OleDb
Imports GB_Helper

Partial Public Class frm_Geraete
  Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies FullFilename into the archive and inserts one Musik_Dateien row from the
    ''' pipe-separated entry ArrReaded(ReadedIndex). Returns the new "mf-" FileID, or "" when no
    ''' target file exists after the copy or the insert fails.
    ''' </summary>
    Private Function Kopie_MP3Player_nach_ACA(ByVal FullFilename As String, ByVal ReadedIndex As Integer) As String


        Dim sSQL As String
        Dim objCommand As OleDbCommand
        Dim objConnConne As OleDbConnection
        Dim Arr_S() As String

        Dim Bitrate As Integer, th As Integer
        Dim Newfilename As String, ID As String
        Dim has_pic_TMP As String
        Dim Lyrics As String
        Dim myExefile As String
        Kopie_MP3Player_nach_ACA = ""


        ' Fields by position: 1 type, 3 and 4 quality checks, 5 album, 6 artist, 7 title, 8 track,
        ' 9 year, 10 comment, 11 genre. The entry needs at least twelve fields, or indexing
        ' throws.
        Arr_S = Split(ArrReaded.Item(ReadedIndex), "|")
        For th = 0 To UBound(Arr_S)
            Arr_S(th) = Trim(Arr_S(th))
        Next

        ' Lowercasing makes the "mp3" test below ignore case and stores FileType in lowercase.
        Arr_S(1) = LCase(Arr_S(1))


        '### Zielordner erstellen
        Newfilename = DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(FullFilename)
        ' File.Copy does not create folders, so the target folder must exist first.
        If Not System.IO.Directory.Exists(GBFF.FolderNameFromFilename(Newfilename)) Then
            Call GBFF.MakeDir(GBFF.FolderNameFromFilename(Newfilename))
        End If

        Try
            ' Copy errors are swallowed, and success is judged only by File.Exists below. A target
            ' file that already existed therefore also counts as success.
            System.IO.File.Copy(FullFilename, Newfilename, True)
        Catch ex As Exception

        End Try
        My.Application.DoEvents()

        If Not System.IO.File.Exists(Newfilename) Then
            'Keine Datei kopiert.
            Return ""
        End If


        '### Datenbank aktualisieren

        If AGenie Is Nothing Then
            ' The instance is kept in AGenie and reused by later calls.
            AGenie = New AudioGenie2
            AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")
            With AGenie
                myExefile = ""
                myExefile = CStr(.AUDIOAnalyzeFile(myExefile))
                myExefile = .AUDIOAlbum.ToString
            End With
        End If

        ' th held the loop counter and is reused here for the duration in milliseconds.
        Bitrate = 0
        th = 0
        Lyrics = ""

        has_pic_TMP = "0"
        With AGenie
            ' Every later AGenie read (bitrate, pictures, lyric, play counter, composer,
            ' conductor, orchestra) refers to this copied file.
            .AUDIOAnalyzeFile(Newfilename)

            Bitrate = .AUDIOGetBitrate()
            th = .AUDIOGetDurationMillis



            If Arr_S(1) = "mp3" Then
                ' Picture and lyric data are read only for mp3, so other types keep CBV 0 and
                ' empty lyrics.
                If .ID3V2GetPictures > 0 Then
                    has_pic_TMP = "1"
                End If
                Try
                    Lyrics = .ID3V2GetLyric(1)
                Catch ex As Exception

                End Try

            End If

        End With
        ID = "mf-" + LCase(Guid.NewGuid().ToString())
        sSQL = "INSERT INTO Musik_Dateien (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
        ' The numeric ID from DB.NeueDBID is separate from the GUID text stored in FileID.
        sSQL = sSQL + "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES (" & DB.NeueDBID(DBTabelle.Musik_Dateien) & ", "
        ' Remove_Sonderzeichen caps each text at the given length (10 for type, 65500 for comment
        ' and lyric) before it is quoted into the SQL.
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Newfilename, True, 255, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(1), True, 10, False) & "', "
        ' This pattern gives a plain integer with no grouping, so 4213456 becomes "4213456".
        sSQL = sSQL + Format(GBFF.FileSize(Newfilename), "###############0") + ", "
        sSQL = sSQL + Format(th, "#################0") + ", "
        sSQL = sSQL + Format(Bitrate, "#################0") + ", "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(5), True, 255, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(6), True, 255, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Arr_S(6)), True, 255, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(7), True, 255, False) & "', "

        ' Val reads the leading number and gives 0 for text, so "7/12" becomes 7.
        sSQL = sSQL + Format(Val(Arr_S(8)), "#####0") + ", "
        sSQL = sSQL + Format(Val(Arr_S(9)), "#####0") + ", "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(10), True, 65500, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Arr_S(11), True, 255, False) & "', "
        sSQL = sSQL + "'" & Remove_Sonderzeichen(Lyrics, True, 65500, False) & "', "

        ' istFehlerhaft: field 4 "8" gives 1, and field 3 "50" gives 1. It is 0 only when field 4
        ' is at least 10 and field 3 is at least 100.
        If Val(Arr_S(4)) < 10 Or Val(Arr_S(3)) < 100 Then
            sSQL = sSQL + "1, "  '*** das sind Probleme die beseitigt werden müssten...
        Else
            sSQL = sSQL + "0, "
        End If

        If Arr_S(6) = "" Or Arr_S(7) = "" Then
            sSQL = sSQL + "1, "  'WichtigeInfosFehlen
        Else
            sSQL = sSQL + "0, "
        End If

        ' InfosFehlen adds album to the artist and title check above.
        If Arr_S(5) = "" Or Arr_S(6) = "" Or Arr_S(7) = "" Then
            sSQL = sSQL + "1, "  'InfosFehlen
        Else
            sSQL = sSQL + "0, "
        End If
        sSQL = sSQL + Format(AGenie.ID3V2PlayCounter, "#################0") + ", " 'PlayCount
        sSQL = sSQL + "0, " 'LastPlay
        sSQL = sSQL + "0, " 'Rating
        ' AddDate and RefreshDate get the same current OA date.
        sSQL = sSQL + GBFunc.JetztOADate & ", " 'AddDate
        sSQL = sSQL + GBFunc.JetztOADate & ", " 'RefreshDate
        sSQL = sSQL + "7000, " 'LYTMR1
        'Lyrics
        If Trim(Lyrics) = "" Then
            sSQL = sSQL + "0, " 'LyTMR2
        Else
            ' LyTmr2 marks whether non-blank lyrics were found.
            sSQL = sSQL + "1, " 'LyTMR2
        End If
        sSQL = sSQL + "3, "
        sSQL = sSQL + "0, " 'BPM

        sSQL = sSQL + "'" + ID + "', "  'FileID
        ' The ID is set as the result before the insert; it is cleared again if the insert fails.
        Kopie_MP3Player_nach_ACA = ID

        sSQL = sSQL + "'" + Remove_Sonderzeichen(AGenie.ID3V2Composer, True, 255, False) & "', " 'Komponist
        sSQL = sSQL + "'" + Remove_Sonderzeichen(AGenie.ID3V2Conductor, True, 255, False) & "', "  'Dirigent
        sSQL = sSQL + "'" + Remove_Sonderzeichen(AGenie.ID3V2Orchestra, True, 255, False) & "', "  'Orchester
        sSQL = sSQL + has_pic_TMP + ", "  'CBV
        sSQL = sSQL + "0)" '    Farbe

        ' Each call opens its own connection. Open is outside the Try, so a failure there reaches
        ' the caller.
        objConnConne = New OleDbConnection(oConnConStr)
        objCommand = New OleDbCommand()
        objCommand.Connection = objConnConne
        objCommand.CommandText = sSQL


        objConnConne.Open()
        Try
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            Kopie_MP3Player_nach_ACA = ""
        End Try

        ' These lines run after the insert whether it succeeded or not.
        objConnConne.Close()
        objConnConne.Dispose()

    End Function

End Class
