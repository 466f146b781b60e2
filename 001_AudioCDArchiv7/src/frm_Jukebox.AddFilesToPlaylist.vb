' Inserts rows into the Grid2 playlist for a list of file ids. It reads each file's record from
' the Musik_Dateien table over one OleDb connection and writes display text, sort values in user
' data, and icons into the matching named columns. The insert position comes from the current
' selection or the mouse row. Ids are walked in reverse so the inserted block keeps the list's
' order. Grid redraw and ignoreGridSelChange are held for the whole run and restored in a Finally,
' after which the playlist is flagged for saving and the image and shuffle helpers run.
Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview
Imports C1.Win.C1Preview.Forms
Imports C1.Win.C1Report



Imports System.Drawing.Imaging

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Titel zur Playlist hinzufügen"


    ''' <summary>
    ''' Each element of Ids is turned into a string with &amp; "", so a Nothing element is queried
    ''' as an empty string. An empty list skips the database work, but column styling, needSave and
    ''' the closing helper calls still run.
    ''' </summary>
    Public Sub AddFilesToPlaylist(ByVal Ids As ArrayList)
        ignoreGridSelChange = True
        Grid2.BeginUpdate()
        Try
        Dim css As CellStyle
        Dim i_grid As Integer = 1 'die "EINTRAGEN Zeile" 

        ' With a selection, rows go directly below its first row, e.g. Selection.r1 = 4 gives
        ' i_grid = 5; a selection starting at row 0 keeps the default of 1.
        If Grid2.Rows.Selected.Count > 0 Then
            If Grid2.Selection.r1 > 0 Then
                i_grid = Grid2.Selection.r1 + 1
            End If
        End If
        ' A mouse row above 0 takes precedence over the selection, so a drop or click position
        ' wins; 0 or less is ignored.
        If Grid2.MouseRow > 0 Then
            i_grid = Grid2.MouseRow
        End If

        If Ids.Count > 0 Then
            Dim oConn As OleDb.OleDbConnection
            Dim oCommnand As OleDb.OleDbCommand
            ' One connection serves every id and is closed and disposed in the Finally below, even
            ' when a read fails.
            oConn = New OleDb.OleDbConnection(oConnConStr)
            oCommnand = New OleDb.OleDbCommand()
            oCommnand.Connection = oConn
            Dim oDataRea As OleDb.OleDbDataReader = Nothing

            Try
            oConn.Open()
            Dim i As Integer
            ' Every row is inserted at the same index i_grid, so walking backwards keeps the list
            ' order: Ids A,B,C with i_grid 3 inserts C at 3, then B at 3 pushes C to 4, then A at
            ' 3, leaving A,B,C in rows 3 to 5.
            For i = Ids.Count - 1 To 0 Step -1

                ' The ? placeholder is positional in OleDb, so the parameter name is only a label;
                ' clearing first keeps exactly one parameter per query.
                oCommnand.CommandText = "SELECT * FROM Musik_Dateien WHERE FileID=?"
                oCommnand.Parameters.Clear()
                oCommnand.Parameters.AddWithValue("@FileID", CStr(Ids.Item(i) & ""))
                oDataRea = oCommnand.ExecuteReader

                Dim FileID As String
                Dim Album As String
                Dim Artist As String
                Dim Title As String
                Dim Comment As String
                Dim FileType As String
                Dim Source As String
                Dim Duration As Double
                Dim PlayCount As Integer
                Dim Year As Double
                Dim LastPlay As Double
                Dim AddDate As Double
                Dim Rating As Integer
                Dim LyTmr1 As Double
                Dim LyTmr2 As Double
                Dim Track As Integer
                Dim Genre As String
                Dim FileSize As Double
                Dim FarbeVal As Double
                Dim BPM As Single
                Dim KompText As String
                Dim Dirigent As String
                Dim Orchester As String
                Dim Lyric As String
                Dim BitRate As Integer
                Dim InfosFehlen As Boolean
                Dim WichtigeInfosFehlen As Boolean

                ' The result of Read is not checked: if no record matches, every getter below
                ' throws and is swallowed, and a row with the default values is still inserted.
                oDataRea.Read()
                ' A VB local declared without an initializer inside a loop keeps its value between
                ' iterations, so these resets stop a field missing from one record from carrying
                ' over the previous file's value.
                Source = "" : WichtigeInfosFehlen = False : InfosFehlen = False
                Rating = 0 : Album = "" : Artist = "" : Title = ""
                Duration = Nothing : Track = 0 : Genre = "" : Year = Nothing : Lyric = ""
                BitRate = 0 : BPM = 0 : FileType = "" : FileSize = Nothing : PlayCount = 0 : LastPlay = Nothing : AddDate = Nothing
                Comment = "" : LyTmr1 = Nothing : LyTmr2 = Nothing : FileID = "" : KompText = "" : Dirigent = "" : Orchester = ""



                FarbeVal = Nothing
                ' Each column is read in its own Try, so a missing column (GetOrdinal throws) or a
                ' null value (GetString or the numeric conversion throws) leaves only that field
                ' at its default.
                Try
                    FarbeVal = oDataRea.GetValue(oDataRea.GetOrdinal("Farbe"))

                Catch ex As Exception

                End Try


                Try
                    ' Every text column is passed through Restore_Sonderzeichen before use;
                    ' numeric columns are assigned directly and converted implicitly.
                    Source = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Source")))
                Catch ex As Exception

                End Try

                Try
                    FileType = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("FileType")))

                Catch ex As Exception

                End Try

                Try
                    FileSize = oDataRea.GetValue(oDataRea.GetOrdinal("FileSize"))

                Catch ex As Exception

                End Try
                Try
                    Duration = oDataRea.GetValue(oDataRea.GetOrdinal("Duration"))

                Catch ex As Exception

                End Try
                Try
                    BitRate = oDataRea.GetValue(oDataRea.GetOrdinal("BitRate"))

                Catch ex As Exception

                End Try

                Try
                    Album = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Album")))
                Catch ex As Exception

                End Try

                Try
                    Artist = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Artist")))
                Catch ex As Exception

                End Try

                Try
                    Title = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Title")))
                Catch ex As Exception

                End Try

                Try
                    Track = oDataRea.GetValue(oDataRea.GetOrdinal("Track"))
                Catch ex As Exception

                End Try
                Try
                    Year = oDataRea.GetValue(oDataRea.GetOrdinal("Jahr"))

                Catch ex As Exception

                End Try

                Try
                    Comment = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Comment")))

                Catch ex As Exception

                End Try
                Try
                    Genre = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Genre")))

                Catch ex As Exception

                End Try

                Try
                    Lyric = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Lyric")))
                Catch ex As Exception

                End Try

                Try
                    ' Any nonzero value sets the flag; zero, null or a missing column leaves it
                    ' False.
                    If oDataRea.GetValue(oDataRea.GetOrdinal("WichtigeInfosFehlen")) <> 0 Then
                        WichtigeInfosFehlen = True
                    End If

                Catch ex As Exception

                End Try

                Try
                    If oDataRea.GetValue(oDataRea.GetOrdinal("InfosFehlen")) <> 0 Then
                        InfosFehlen = True
                    End If
                Catch ex As Exception

                End Try

                Try
                    PlayCount = oDataRea.GetValue(oDataRea.GetOrdinal("PlayCount"))

                Catch ex As Exception

                End Try
                Try
                    LastPlay = oDataRea.GetValue(oDataRea.GetOrdinal("LastPlay"))

                Catch ex As Exception

                End Try

                Try
                    Rating = oDataRea.GetValue(oDataRea.GetOrdinal("Rating"))

                Catch ex As Exception

                End Try

                Try
                    AddDate = oDataRea.GetValue(oDataRea.GetOrdinal("AddDate"))

                Catch ex As Exception

                End Try
                Try
                    LyTmr1 = oDataRea.GetValue(oDataRea.GetOrdinal("LyTmr1"))

                Catch ex As Exception

                End Try
                Try
                    LyTmr2 = oDataRea.GetValue(oDataRea.GetOrdinal("LyTmr2"))

                Catch ex As Exception

                End Try

                Try
                    BPM = oDataRea.GetValue(oDataRea.GetOrdinal("BPM"))

                Catch ex As Exception

                End Try

                Try
                    FileID = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("FileID")))

                Catch ex As Exception

                End Try

                Try
                    KompText = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Komponist")))

                Catch ex As Exception

                End Try

                Try
                    Dirigent = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Dirigent")))

                Catch ex As Exception

                End Try
                Try
                    Orchester = Restore_Sonderzeichen(oDataRea.GetString(oDataRea.GetOrdinal("Orchester")))

                Catch ex As Exception

                End Try

                ' The reader is closed before the grid work and the next ExecuteReader, because an
                ' OleDb connection allows only one open reader at a time.
                oDataRea.Close()

                With Grid2
                    ' Once the grid holds 500 rows, no further ids are filled in.
                    ' Because ids are walked from the end, the ids left out are the ones at
                    ' the start of the list.
                    If .Rows.Count >= 500 Then Exit For

                    ' When the insert index equals the row count it lies just past the last row,
                    ' so the row is appended; afterwards the count has grown and later ids use
                    ' Insert at the same index.
                    If i_grid = .Rows.Count Then
                        .AddItem("")
                    Else
                        .Rows.Insert(i_grid)
                    End If

                    ' Columns are matched by Name, not position, so reordered columns still get
                    ' the right values; columns not named below stay empty.
                    For n As Integer = 0 To .Cols.Count - 1
                        Select Case .Cols(n).Name

                            Case "WIF"
                                ' The file path is kept in user data here; the icon shows missing
                                ' important info in preference to missing general info.
                                .SetUserData(i_grid, n, Source)
                                ' Cell images are only set for rows below
                                ' MaxRowWithImagesInFlexgrid; rows past that limit get data and
                                ' user data but no image here.
                                If i_grid < MaxRowWithImagesInFlexgrid Then
                                    If WichtigeInfosFehlen Then
                                        Try
                                            .SetCellImage(i_grid, n, My.Resources.Achtung_16)
                                        Catch ex As Exception

                                        End Try
                                    ElseIf InfosFehlen Then
                                        Try
                                            .SetCellImage(i_grid, n, My.Resources.Info_16)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                End If

                            Case "WINICON"
                                ' The original id object from the list is kept as this row's user
                                ' data.
                                .SetUserData(i_grid, n, Ids.Item(i))
                                ' With SofortFileExist on, the path is checked on disk now; a
                                ' missing file gets the broken-link image, and that image is not
                                ' limited by MaxRowWithImagesInFlexgrid.
                                If CUsettings.Jukebox.SofortFileExist Then
                                    If IO.File.Exists(Source) Then

                                        If i_grid < MaxRowWithImagesInFlexgrid Then
                                            ' The type string picks the icon: wma, the aac/mp4/m4a
                                            ' group and the ogg/flac group have their own images,
                                            ' and any other value, including an empty type, gets
                                            ' the MP3 icon.
                                            Select Case FileType
                                                Case "wma"
                                                    Try
                                                        .SetCellImage(i_grid, n, My.Resources.Windows_Media_Player_16)
                                                    Catch ex As Exception

                                                    End Try
                                                Case "aac", "mp4", "m4a"
                                                    Try
                                                        .SetCellImage(i_grid, n, My.Resources.iTunes_16)
                                                    Catch ex As Exception

                                                    End Try
                                                Case "ogg", "flac"
                                                    Try
                                                        .SetCellImage(i_grid, n, My.Resources.Ogg_16)
                                                    Catch ex As Exception

                                                    End Try
                                                Case Else
                                                    Try
                                                        .SetCellImage(i_grid, n, My.Resources.MP3_Datei_16)
                                                    Catch ex As Exception

                                                    End Try
                                            End Select
                                        End If
                                    Else
                                        Try
                                            .SetCellImage(i_grid, n, My.Resources.BrokenLink_16)
                                        Catch ex As Exception

                                        End Try
                                    End If
                                Else
                                    If i_grid < MaxRowWithImagesInFlexgrid Then
                                        Select Case FileType
                                            Case "wma"
                                                Try
                                                    .SetCellImage(i_grid, n, My.Resources.Windows_Media_Player_16)
                                                Catch ex As Exception

                                                End Try
                                            Case "aac", "mp4", "m4a"
                                                Try
                                                    .SetCellImage(i_grid, n, My.Resources.iTunes_16)
                                                Catch ex As Exception

                                                End Try
                                            Case "ogg", "flac"
                                                Try
                                                    .SetCellImage(i_grid, n, My.Resources.Ogg_16)
                                                Catch ex As Exception

                                                End Try
                                            Case Else
                                                Try
                                                    .SetCellImage(i_grid, n, My.Resources.MP3_Datei_16)
                                                Catch ex As Exception

                                                End Try
                                        End Select
                                    End If
                                End If

                            Case "WERTUNG"
                                .SetUserData(i_grid, n, Rating)
                                If i_grid < MaxRowWithImagesInFlexgrid Then
                                    ' The image comes from imgW indexed by the rating, while the
                                    ' numeric rating stays in user data.
                                    .SetCellImage(i_grid, n, imgW(Rating))
                                End If
                            Case "ALBUM"
                                .SetData(i_grid, n, Album)
                            Case "INTERPRET"
                                If Not CUsettings.SortIndex_NICHT_Kennzeichnen Then
                                    ' The artist is compared with its sort index text; only when
                                    ' they differ is part of the artist name wrapped in bold tags.
                                    Dim tempSt As String = WP.SortierIndex_fuer_Artist(Artist)

                                    If Artist = tempSt Then
                                        .SetData(i_grid, n, Artist)
                                    Else
                                        ' The first comma-separated part of the index is the key,
                                        ' e.g. an index "Xyz, Abc" for artist "Abc Xyz" gives key
                                        ' "Xyz" and cell text "Abc <b>Xyz</b>", or "Abc
                                        ' <b>X</b>yz" when only the first letter is marked.
                                        Dim tempArr() As String = Split(tempSt, ",")
                                        tempArr(0) = Trim(tempArr(0))
                                        Dim htmlKF As String = ""
                                        ' Keys shorter than two characters are bolded whole, since
                                        ' there is no remainder to leave plain; Replace marks
                                        ' every occurrence of the key in the name.
                                        If Not CUsettings.SortIndex_nurErsterBuchstabe Or Len(tempArr(0)) < 2 Then
                                            htmlKF = Replace(Artist, tempArr(0), "<b>" & tempArr(0) & "</b>")
                                        Else
                                            htmlKF = Replace(Artist, tempArr(0), "<b>" & Strings.Left(tempArr(0), 1) & "</b>" & Strings.Right(tempArr(0), Len(tempArr(0)) - 1))
                                        End If

                                        .SetData(i_grid, n, htmlKF, True)
                                    End If
                                Else
                                    .SetData(i_grid, n, Artist)
                                End If

                                ' User data always holds the unmarked artist, whether or not the
                                ' cell text carries tags.
                                .SetUserData(i_grid, n, Artist)
                            Case "TITEL"
                                .SetData(i_grid, n, Title)
                                ' The colour value is stored as a whole number with at least one
                                ' digit, e.g. 0 becomes "0".
                                .SetUserData(i_grid, n, Format(FarbeVal, "#0"))
                            Case "DAUER"
                                .SetData(i_grid, n, MilliSekunden_zu_MinutenSekundenString(Duration))
                                ' The cell shows the text produced by
                                ' MilliSekunden_zu_MinutenSekundenString, while user data keeps
                                ' the raw duration as a whole number.
                                .SetUserData(i_grid, n, Format(Duration, "#################0"))
                            Case "TRACK"
                                ' The trailing 0 forces a digit in user data, but the display
                                ' format is all #, so track 0 shows an empty cell while its user
                                ' data is "0".
                                .SetUserData(i_grid, n, Format(Track, "###########0"))
                                .SetData(i_grid, n, Format(Track, "############"))
                            Case "GENRE"
                                .SetData(i_grid, n, Genre)
                            Case "JAHR"
                                ' A year of 0 formats to an empty string in both the cell and user
                                ' data; 1999 stays "1999".
                                .SetData(i_grid, n, Format(Year, "####"))
                                .SetUserData(i_grid, n, Format(Year, "####"))
                            Case "LYRIC"
                                .SetData(i_grid, n, Lyric)
                                ' Both timer values go into one user data string joined by a pipe,
                                ' e.g. "0|0" when neither was read.
                                .SetUserData(i_grid, n, Format(LyTmr1, "############0") & "|" & Format(LyTmr2, "#0"))

                            Case "BITRATE"
                                .SetData(i_grid, n, Format(BitRate, "############"))
                                .SetUserData(i_grid, n, Format(BitRate, "############"))
                            Case "BPM"
                                ' A negative BPM is shown as "-" and stored as "-1"; otherwise the
                                ' value keeps up to two decimals, e.g. 120.5 gives "120.5".
                                If BPM < 0 Then
                                    .SetData(i_grid, n, "-")
                                    .SetUserData(i_grid, n, "-1")
                                Else
                                    .SetData(i_grid, n, Format(BPM, "############.##"))
                                    .SetUserData(i_grid, n, Format(BPM, "############.##"))
                                End If

                            Case "TYP"
                                .SetData(i_grid, n, FileType)
                            Case "GROESSE"
                                .SetData(i_grid, n, FormatiertGroesse(FileSize, "#"))
                                ' The cell gets the text from FormatiertGroesse, and user data
                                ' keeps the raw size as a whole number.
                                .SetUserData(i_grid, n, Format(FileSize, "#################0"))
                            Case "ANZGEHOERT"
                                .SetData(i_grid, n, Format(PlayCount, "##################"))
                                .SetUserData(i_grid, n, Format(PlayCount, "##################"))
                            Case "ZULGEHOERT"
                                ' Serial values of 25000 or less leave both cells empty; larger
                                ' ones are converted by SerialToDate and shown as a short date,
                                ' with the serial kept in user data padded to at least five
                                ' digits.
                                If LastPlay > 25000 Then
                                    .SetData(i_grid, n, Format(GB_Helper.GBFunc.SerialToDate(LastPlay), "d"))
                                    .SetUserData(i_grid, n, Format(LastPlay, "##00000"))
                                End If
                            Case "HINZUAM"
                                If AddDate > 25000 Then
                                    .SetData(i_grid, n, Format(GB_Helper.GBFunc.SerialToDate(AddDate), "d"))
                                    .SetUserData(i_grid, n, Format(AddDate, "##00000"))
                                End If

                            Case "KOMMENTAR"
                                .SetData(i_grid, n, Comment)
                            Case "KOMPONIST"
                                .SetData(i_grid, n, KompText)
                            Case "DIRIGENT"
                                .SetData(i_grid, n, Dirigent)
                            Case "ORCHESTER"
                                .SetData(i_grid, n, Orchester)
                        End Select
                    Next

                    ' This second check stops the loop right after the row that reaches 500, so no
                    ' further record is queried and discarded.
                    If .Rows.Count >= 500 Then Exit For
                End With
            Next

            Finally
            ' The reader may be open if a step failed mid-read, or Nothing if Open failed, and
            ' this Try swallows both cases so the connection is still closed.
            Try
                If oDataRea.IsClosed = False Then
                    oDataRea.Close()
                End If
            Catch ex As Exception

            End Try
            oConn.Close()
            oConn.Dispose()
            End Try
        End If

        ' The styles are created on Grid1 and kept in form fields; only the style ranges below
        ' attach them to Grid2 cells.
        CSLyricNote = Grid1.Styles.Add("LyricNote")
        With CSLyricNote
            .ComboList = "..."
            .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
        End With

        CSrechtbuendig = Grid1.Styles.Add("RB")
        With CSrechtbuendig
            .TextAlign = TextAlignEnum.RightCenter
        End With

        CSnurImage = Grid1.Styles.Add("NurImg")
        With CSnurImage
            .Display = DisplayEnum.Stack
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With

        css = Grid1.Styles.Add("KEINArtistTitle")
        With css
            .Font = New Font(Me.Font, FontStyle.Italic)
            .ForeColor = Color.Gray
        End With

        With Grid2
            ' Styles cover every data row from 1 to the last row, not only the new ones, so rows
            ' that existed before are restyled too; with only the header row there is nothing to
            ' style.
            If .Rows.Count > 1 Then
                Dim cellRng As CellRange = .GetCellRange(1, getColNoFromName("WIF", True), .Rows.Count - 1, getColNoFromName("WIF", True))
                cellRng.Style = CSnurImage

                cellRng = .GetCellRange(1, getColNoFromName("WINICON", True), .Rows.Count - 1, getColNoFromName("WINICON", True))
                cellRng.Style = CSnurImage

                cellRng = .GetCellRange(1, getColNoFromName("WERTUNG", True), .Rows.Count - 1, getColNoFromName("WERTUNG", True))
                cellRng.Style = CSnurImage

                cellRng = .GetCellRange(1, getColNoFromName("DAUER", True), .Rows.Count - 1, getColNoFromName("DAUER", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("TRACK", True), .Rows.Count - 1, getColNoFromName("TRACK", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("JAHR", True), .Rows.Count - 1, getColNoFromName("JAHR", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("LYRIC", True), .Rows.Count - 1, getColNoFromName("LYRIC", True))
                cellRng.Style = CSLyricNote

                cellRng = .GetCellRange(1, getColNoFromName("BITRATE", True), .Rows.Count - 1, getColNoFromName("BITRATE", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("BPM", True), .Rows.Count - 1, getColNoFromName("BPM", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("GROESSE", True), .Rows.Count - 1, getColNoFromName("GROESSE", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("ANZGEHOERT", True), .Rows.Count - 1, getColNoFromName("ANZGEHOERT", True))
                cellRng.Style = CSrechtbuendig

                cellRng = .GetCellRange(1, getColNoFromName("KOMMENTAR", True), .Rows.Count - 1, getColNoFromName("KOMMENTAR", True))
                cellRng.Style = CSLyricNote

            End If
        End With

        ' The count refresh runs inside the Try, before EndUpdate, so it sees the finished row
        ' set.
        TitelCountInfo()
        Finally
        ' EndUpdate and resetting the flag sit in the Finally so that redraw resumes and the flag
        ' is cleared even when the insertion throws.
        Grid2.EndUpdate()
        ignoreGridSelChange = False
        End Try

        ' The playlist is marked as changed even when no id was added.
        needSave = True

        checkCellImages(True, True)
        check_ReShuffle()

    End Sub

#End Region


End Class
