' Copies a single iPod track into the local music folder and records it as a new Musik_Dateien
' row, returning the generated file ID. It also registers an MP3 player and its track list in the
' Player and Player_Tracks tables, keeps the player library (PlayerLib) in an XML file inside a
' player folder, and resets the track grid. The form-level fields iPFE, AGenie,
' iPod_ACA_CopyFinished, DarfKeinLoad and PlayerLib are shared with the rest of the form.
' Load_PlayerXML must run before anything reads PlayerLib, and it writes the file back when the
' loaded PlayerID is blank.
Imports AudioDjStudio
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports SharePodLib
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "MP3 Player"

    Private Function Kopie_iPod_nach_ACA(ByVal Song As SharePodLib.Parsers.iTunesDB.Track, iPod As SharePodLib.IPod, Geraetname As String) As String
        ' Stays empty until the insert is built, so a caller receives "" whenever the copied file
        ' never shows up on disk.
        Dim ErgID As String = ""
        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
        ' A default music path is derived only when the database folder is known; otherwise an
        ' empty path gets just the backslash below.
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        ' A trailing backslash is enforced so the folder and file names can be joined by plain
        ' concatenation.
        If Strings.Right(CUsettings.StandardMusikpfad, 1) <> "\" Then
            CUsettings.StandardMusikpfad = CUsettings.StandardMusikpfad & "\"
        End If
        GBFF.MakeDir(CUsettings.StandardMusikpfad)
        'Kopieren
        iPFE = New SharePodLib.Export.IPodFileExporter(iPod)

        iPFE.SetTracksToCopy(New List(Of SharePodLib.Parsers.iTunesDB.Track) From {Song})

        ' The wait loop below ends once this flag turns true or the target file appears, so it
        ' must be cleared before each copy.
        iPod_ACA_CopyFinished = False
        Dim NeuerOrdnername As String = WP.Erstelle_Neuen_Ordnernamen(CUsettings.StandardMusikpfad, CUsettings.MusikOrdnername, Song.Album, Song.Artist, "")
        GBFF.MakeDir(NeuerOrdnername)
        ' The file name template is cleaned first. Backslashes become " - ", <Track> is dropped,
        ' and leading and trailing spaces and dashes are trimmed. For example, "<Track> - <Artist>
        ' - <Title>" becomes " - <Artist> - <Title>" and then "<Artist> - <Title>".
        Dim Dateiname As String = CUsettings.MusikDateiname
        Dateiname = Replace(Dateiname, "\", " - ")
        Dateiname = Replace(Dateiname, "<Track>", "")
        Do While Strings.Left(Dateiname, 1) = " " Or Strings.Left(Dateiname, 1) = "-"
            Dateiname = Strings.Right(Dateiname, Len(Dateiname) - 1)
        Loop
        Do While Strings.Right(Dateiname, 1) = " " Or Strings.Right(Dateiname, 1) = "-"
            Dateiname = Strings.Left(Dateiname, Len(Dateiname) - 1)
        Loop
        ' Angle brackets become square brackets, so the example template is passed as "[Artist] -
        ' [Title]". An existing file with the same name is overwritten.
        Dim result As SharePodLib.Export.IPodFileExporterResult = iPFE.PerformCopy(NeuerOrdnername, Replace(Replace(Dateiname, "<", "["), ">", "]"), Nothing, SharePodLib.Export.IPodFileExporter.FilenameCollisionBehavior.Overwrite)

        ' Only one track was queued, so the last value is that track's path. If nothing was
        ' copied, DestFile stays "" and the existence checks below fail.
        Dim CopiedTracks As Dictionary(Of SharePodLib.Parsers.iTunesDB.Track, String) = result.TracksCopied
        Dim DestFile As String = ""
        For Each pfad As String In CopiedTracks.Values
            DestFile = pfad
        Next
        ' Polls with DoEvents so the UI keeps running while the copy completes. It returns early
        ' when the copy is reported finished but no file exists.
        While Not System.IO.File.Exists(DestFile) And Not iPod_ACA_CopyFinished
            My.Application.DoEvents()
            If iPod_ACA_CopyFinished And Not System.IO.File.Exists(DestFile) Then
                Return ErgID
            End If
        End While
        ' Catches the case where the flag was already set before the loop was entered.
        If Not System.IO.File.Exists(DestFile) Then
            Return ErgID
        End If
        ' The AudioGenie2 instance is created once and kept in the form field for later calls.
        If AGenie Is Nothing Then
            AGenie = New AudioGenie2
            AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")
            With AGenie
                Dim Stem As String = ""
                Stem = Convert.ToInt16(.AUDIOAnalyzeFile(""))
                Stem = .AUDIOAlbum.ToString()
            End With
        End If

        Dim sngsizebytes As Integer = 0
        Dim sngDurationINMilliseconds As Integer = 0
        Dim sngLyric As String = ""
        Dim hasAlbumCover As String = "0"
        ' The last element after splitting on "." is used as the extension. A path with no dot
        ' yields the whole path.
        Dim strSplit() As String = Split(DestFile, ".")
        With AGenie
            .AUDIOAnalyzeFile(DestFile)
            ' The variable receives the bitrate from AUDIOGetBitrate and ends up in the BitRate
            ' column.
            sngsizebytes = .AUDIOGetBitrate()
            sngDurationINMilliseconds = .AUDIOGetDurationMillis()

            ' Cover detection and lyric reading are done only for mp3 files. A failing lyric read
            ' leaves sngLyric as "".
            If LCase(strSplit(UBound(strSplit))) = "mp3" Then
                If .ID3V2GetPictures() > 0 Then
                    hasAlbumCover = "1"
                End If
                Try
                    sngLyric = .ID3V2GetLyric(1)
                Catch ex As Exception

                End Try
            End If
        End With
        ' The ID is "mf-" plus a lowercase GUID. It is written to FileID and is also the
        ' function's return value.
        Dim ID As String = "mf-" & LCase(Guid.NewGuid.ToString())
        Dim strUpdate As String
        ' Values are positional: the 33 columns listed here must stay in the same order as the
        ' values appended below.
        strUpdate = "INSERT INTO Musik_Dateien (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
        strUpdate = strUpdate & "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES (" & DB.NeueDBID(DBTabelle.Musik_Dateien) & ", "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(DestFile, True, 255, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(LCase(strSplit(UBound(strSplit))), True, 10, False) & "', "
        ' The "###0" style formats write whole numbers without group separators and write 0 for
        ' zero.
        strUpdate = strUpdate & Format(GBFF.FileSize(DestFile), "###############0") & ", "
        strUpdate = strUpdate & Format(sngDurationINMilliseconds, "#################0") & ", "
        strUpdate = strUpdate & Format(sngsizebytes, "#################0") & ", "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Album, True, 255, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Artist, True, 255, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Song.Artist), True, 255, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Title, True, 255, False) & "', "
        strUpdate = strUpdate & Format(Song.TrackNumber, "#####0") & ", "
        strUpdate = strUpdate & Format(Song.Year, "#####0") & ", "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Comment, True, 65500, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Genre, True, 255, False) & "', "
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(sngLyric, True, 65500, False) & "', "
        ' The first of three 0/1 flags: it is 1 when the iPod bitrate is below 10 or
        ' Length.MilliSeconds is below 100.
        If Song.Bitrate < 10 Or Song.Length.MilliSeconds < 100 Then
            strUpdate = strUpdate & "1, "
        Else
            strUpdate = strUpdate & "0, "
        End If
        If Trim(Song.Artist) = "" Or Trim(Song.Title) = "" Then
            strUpdate = strUpdate & "1, "
        Else
            strUpdate = strUpdate & "0, "
        End If
        ' This flag additionally counts a blank album, whereas the one above checks only artist
        ' and title.
        If Trim(Song.Album) = "" Or Trim(Song.Artist) = "" Or Trim(Song.Title) = "" Then
            strUpdate = strUpdate & "1, "
        Else
            strUpdate = strUpdate & "0, "
        End If
        strUpdate = strUpdate & Format(Song.PlayCount, "#################0") & ", "
        ' The OADate's decimal comma is swapped for a period so the SQL literal stays numeric
        ' under comma locales, e.g. 45000,25 becomes 45000.25.
        strUpdate = strUpdate & Replace(Format(Song.DateLastPlayed.DateTime.ToOADate, "#####0.############"), ",", ".") & ", "
        ' A non-zero star rating n is stored as 2n+1, so 1 star gives 3 and 5 stars give 11. No
        ' rating stays 0.
        If Song.Rating.StarRating = 0 Then
            strUpdate = strUpdate & "0, "
        Else
            strUpdate = strUpdate & Format(Song.Rating.StarRating * 2 + 1, "##0") & ", "
        End If
        ' The add date and the refresh date both receive the current time.
        strUpdate = strUpdate & GBFunc.JetztOADate & ", "
        strUpdate = strUpdate & GBFunc.JetztOADate & ", "
        strUpdate = strUpdate & "7000, "
        If Trim(sngLyric) = "" Then
            strUpdate = strUpdate & "0, "
        Else
            strUpdate = strUpdate & "1, "
        End If
        strUpdate = strUpdate & "3, "
        strUpdate = strUpdate & "0, "
        strUpdate = strUpdate & "'" & ID & "', "
        ' ErgID is set before the insert runs, so the ID is returned even if the insert then
        ' fails.
        ErgID = ID
        strUpdate = strUpdate & "'" & Remove_Sonderzeichen(Song.Composer, True, 255, False) & "', "
        strUpdate = strUpdate & "'', '', "
        strUpdate = strUpdate & hasAlbumCover & ", 0)"
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        oCmd.CommandText = strUpdate
        oConn.Open()
        Try
            ' Any insert error is swallowed by the inner Catch, and the connection is still closed
            ' and disposed below.
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Catch ex As Exception
            Console.WriteLine("iPod->ACA: " & ex.Message)
        End Try
        oConn.Close()
        oConn.Dispose()
        Return ErgID
    End Function

    ''' <summary>
    ''' Runs with DarfKeinLoad set. It adds the player and all its track links only when no Player
    ''' row with this PlayerID exists yet; a known player is left untouched. IDs have single quotes
    ''' doubled before going into the SQL text.
    ''' </summary>
    Private Sub Sync_MP3Player_zuDBInfos(ByVal PL As MPP)
        DarfKeinLoad = True
        ReflectionImage4.Image = My.Resources.MP3_Player_48
        Dim PlayerID As String = PL.PlayerID
        Dim mpDB As New OleDbConnection(oConnConStr)
        Dim mpcmd As New OleDbCommand
        mpcmd.Connection = mpDB
        Dim mpRead As OleDbDataReader = Nothing
        mpDB.Open()
        mpcmd.CommandText = "SELECT COUNT(PlayerID) FROM Player WHERE PlayerID='" & Replace(PlayerID, "'", "''") & "'"
        mpRead = mpcmd.ExecuteReader
        mpRead.Read()
        Dim cRead As Integer = 0
        Try
            ' If the count cannot be read, cRead stays 0 and the player is treated as new.
            cRead = Val(mpRead.Item(0))
        Catch ex As Exception

        End Try
        mpRead.Close()
        If cRead = 0 Then
            Panel_AenderungenUebernehmen.Location = New System.Drawing.Point(Me.Width / 6, Me.Height / 6)
            Me.Panel_PlayerErfassen.Visible = True
            My.Application.DoEvents()
            Dim Stmt As String
            ' LastSync starts at 0 for a newly registered player, and TrackCount is the length of
            ' PL.Tracks.
            Stmt = "INSERT INTO Player (PlayerID, PlayerName, LastSync, PlayerTyp, TrackCount, NoFolder, NoFileDelete, MusicFolder) VALUES ('" & Replace(PlayerID, "'", "''") & "', "
            Stmt = Stmt & "'" & Remove_Sonderzeichen(PL.Name, True, 255, False) & "', "
            Stmt = Stmt & "0, "
            Stmt = Stmt & Format(PL.PlayerTyp, "#0") & ", "
            Stmt = Stmt & Format(PL.Tracks.Length, "#################0") & ", "
            If PL.NoFolder = True Then
                Stmt = Stmt & "1, "
            Else
                Stmt = Stmt & "0, "
            End If
            If PL.NoFileDelete = True Then
                Stmt = Stmt & "1, "
            Else
                Stmt = Stmt & "0, "
            End If
            Stmt = Stmt & "'" & Remove_Sonderzeichen(PL.MusicFolder, True, 255, False) & "')"
            Dim sPfadel As New ArrayList
            ' The track inserts are only collected here and executed after the player row. An
            ' empty Tracks array has UBound -1, so no rows are queued.
            For i As Integer = 0 To UBound(PL.Tracks)
                ' True only when i is a multiple of 25 (e.g. i=50 gives 2 = 2), so the UI is
                ' pumped every 25 tracks.
                If i / 25 = i \ 25 Then
                    My.Application.DoEvents()
                End If
                sPfadel.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES ('" & Replace(PL.PlayerID, "'", "''") & "', '" & Replace(PL.Tracks(i).ID, "'", "''") & "', '" & Replace(PL.Tracks(i).ACAFileID, "'", "''") & "')")

            Next
            mpcmd.CommandText = Stmt
            Try
                mpcmd.ExecuteNonQuery()
            Catch ex As Exception
                ' If the player row cannot be inserted, the queued track rows are dropped so no
                ' Player_Tracks rows are written without their player.
                sPfadel.Clear()
            End Try
            For o As Integer = 0 To sPfadel.Count - 1
                mpcmd.CommandText = sPfadel(o)
                Try
                    mpcmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try
                If o / 50 = o \ 50 Then
                    My.Application.DoEvents()
                End If
            Next
        End If
        mpDB.Close()
        mpDB.Dispose()
        ' The progress panel is hidden and DarfKeinLoad reset on both paths, whether or not a
        ' player was inserted.
        Me.Panel_PlayerErfassen.Visible = False
        DarfKeinLoad = False

    End Sub

#Region "Player in Datei speichern"

    ''' <summary>
    ''' Writes PlayerLib as ACAMP3P.xml into the given folder, replacing any earlier file. A blank
    ''' PlayerID is filled with a new lowercase GUID before saving.
    ''' </summary>
    Private Sub Save_PlayerXML(ByVal Path As String)
        If Strings.Right(Path, 1) <> "\" Then
            Path = Path & "\"
        End If
        Dim PlayerXML As String = Path & "ACAMP3P.xml"
        If System.IO.File.Exists(PlayerXML) Then
            Try
                ' The file is later marked read-only, hidden and system, so its attributes are
                ' reset first to allow the delete.
                SetAttr(PlayerXML, vbNormal)
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(PlayerXML)
            Catch ex As Exception

            End Try
        End If
        If Trim(PlayerLib.PlayerID) = "" Then
            PlayerLib.PlayerID = LCase(Guid.NewGuid().ToString())
        End If
        Try
            'XML Serialisierung
            Dim xmlSer As New XmlSerializer(GetType(MPP))
            ' FileMode.Create truncates any file left over after a failed delete. Serializer or
            ' stream errors are swallowed by the outer Catch.
            Dim xmlFS As New FileStream(PlayerXML, System.IO.FileMode.Create)
            Try
                xmlSer.Serialize(xmlFS, PlayerLib)
            Finally
                xmlFS.Close()
            End Try
            xmlFS = Nothing
            xmlSer = Nothing

        Catch ex As Exception

        End Try
        Try
            ' The read-only, hidden and system attributes are set again after every save attempt.
            SetAttr(PlayerXML, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Replaces PlayerLib with the contents of ACAMP3P.xml when that file exists; otherwise the
    ''' current PlayerLib is kept.
    ''' </summary>
    Private Sub Load_PlayerXML(ByVal Path As String)
        If Strings.Right(Path, 1) <> "\" Then
            Path = Path & "\"
        End If
        Dim PlayerXML As String = Path & "ACAMP3P.xml"
        If System.IO.File.Exists(PlayerXML) Then
            Dim xmlSer As New XmlSerializer(GetType(MPP))
            ' Opening for read access only works even though Save_PlayerXML marks the file
            ' read-only.
            Dim tr As New FileStream(PlayerXML, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Try
                ' Deserialize errors are not caught here; the Finally only makes sure the stream
                ' is closed before they propagate.
                PlayerLib = xmlSer.Deserialize(tr)
            Finally
                tr.Close()
            End Try
            tr = Nothing
            xmlSer = Nothing
        End If
        ' A loaded or existing library without an ID gets a new GUID and is saved back
        ' immediately, so later loads see the same ID.
        If Trim(PlayerLib.PlayerID) = "" Then
            PlayerLib.PlayerID = LCase(Guid.NewGuid().ToString())
            Save_PlayerXML(Path)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Puts Grid1 into its track-list layout with one header row plus RowsCount data rows. It also
    ''' clears the info labels, hides the library info panel and unchecks the lyric edit button.
    ''' </summary>
    Private Sub ClearGrid(ByVal RowsCount As Integer)
        btn_LyricEditieren.Checked = False
        Me.lbl_OrdnerInfo.Text = ""
        Me.Panel_BibliothekInfo.Visible = False
        Me.Grid1.Visible = True
        With Grid1
            Dim s As ColumnCollection
            s = .Cols
            s.Count = 22
            s.Fixed = 0
            s.MinSize = 18
            s.MaxSize = 800
            Dim r As RowCollection
            r = .Rows
            r.Fixed = 1
            r.Count = RowsCount + 1
            ' Clear(ClearFlags.All) wipes any contents and styles left in the resized grid before
            ' the names and headers are set.
            .Clear(ClearFlags.All)
            ' The column names act as keys for the 22 columns and must match the count of 22 set
            ' above.
            .Cols(0).Name = "WIF"
            .Cols(1).Name = "WINICON"
            .Cols(2).Name = "WERTUNG"
            .Cols(3).Name = "ALBUM"
            .Cols(4).Name = "INTERPRET"
            .Cols(5).Name = "TITEL"
            .Cols(6).Name = "DAUER"
            .Cols(7).Name = "TRACK"
            .Cols(8).Name = "GENRE"
            .Cols(9).Name = "JAHR"
            .Cols(10).Name = "LYRIC"
            .Cols(11).Name = "BITRATE"
            .Cols(12).Name = "BPM"
            .Cols(13).Name = "TYP"
            .Cols(14).Name = "GROESSE"
            .Cols(15).Name = "ANZGEHOERT"
            .Cols(16).Name = "ZULGEHOERT"
            .Cols(17).Name = "HINZUAM"
            .Cols(18).Name = "KOMMENTAR"
            .Cols(19).Name = "KOMPONIST"
            .Cols(20).Name = "DIRIGENT"
            .Cols(21).Name = "ORCHESTER"
            ' Columns 0 and 1 get empty headers; the rest take localized texts from LangTxt.
            .SetData(0, 0, "")
            .SetData(0, 1, "")
            .SetData(0, 2, LangTxt(1420))
            .SetData(0, 3, LangTxt(1418))
            .SetData(0, 4, LangTxt(1417))
            .SetData(0, 5, LangTxt(1501))
            .SetData(0, 6, LangTxt(1502))
            .SetData(0, 7, LangTxt(1575))
            .SetData(0, 8, LangTxt(1423))
            .SetData(0, 9, LangTxt(1559))
            .SetData(0, 10, LangTxt(1503))
            .SetData(0, 11, LangTxt(1910))
            .SetData(0, 12, LangTxt(1911))
            .SetData(0, 13, LangTxt(1912))
            .SetData(0, 14, LangTxt(1913))
            .SetData(0, 15, LangTxt(1914))
            .SetData(0, 16, LangTxt(1915))
            .SetData(0, 17, LangTxt(1916))
            .SetData(0, 18, LangTxt(1797))
            .SetData(0, 19, LangTxt(1336))
            .SetData(0, 20, LangTxt(1335))
            .SetData(0, 21, LangTxt(1334))
        End With
        Me.lbl_Info1.Text = ""
        Me.lbl_Info2.Text = ""
    End Sub


#End Region


End Class
