Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Makes archive CDs from music files: the library's files that belong to no CD yet (no row in Tracks
''' with their FileID) are grouped by album and folder; for each chosen group a CD goes into the
''' table CDS with its titles in Tracks, linked to the files, in the chosen category.
''' </summary>
Public Class frm_MP3_zu_CDs
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>One title of a group: the Musik_Dateien values as stored (escaped).</summary>
    Private Class Titel
        Public FileID, Source, Album, Artist, Title, Genre, Lyric, Komponist, Dirigent, Orchester As String
        ''' <summary>
        ''' Track, Jahr and Rating go through Val, so an empty or non-numeric value becomes 0.
        ''' </summary>
        Public Track, Jahr, Rating As Integer
        ''' <summary>
        ''' Dauer is taken as milliseconds: CDErstellen divides it by 1000 for the m:ss text of each
        ''' track.
        ''' </summary>
        Public Dauer As Double
    End Class

    ''' <summary>
    ''' Groups in order of first appearance; group i is shown in grid row i + 1, and btn_Start_Click
    ''' relies on that match to find the selected groups.
    ''' </summary>
    Private Gruppen As New List(Of List(Of Titel))
    ''' <summary>
    ''' Kept parallel to cbo_Kategorie.Items, so the combo's SelectedIndex picks the KateID to
    ''' store.
    ''' </summary>
    Private KateIDs As New List(Of String)
    ''' <summary>Number of CDs made while the dialog is open.</summary>
    Friend Erstellt As Integer

    Private Sub frm_MP3_zu_CDs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9620)
        lbl_Info.Text = LangTxt(9621)
        lbl_Kategorie.Text = LangTxt(9622)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        With Grid1
            ' Three columns (album, artist, title count), and with Fixed = 0 the data columns
            ' start at 0.
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(1418)
            .Cols(1).Caption = LangTxt(1417)
            .Cols(2).Caption = LangTxt(9623)
            .Cols(0).Width = 230 : .Cols(1).Width = 200 : .Cols(2).Width = 70
        End With
        ' Categories load first because GruppenLaden enables btn_Start only when KateIDs holds at
        ' least one entry.
        KategorienLaden()
        GruppenLaden()
        CenterToParent()
    End Sub

    Private Sub KategorienLaden()
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("SELECT KateID, KateName FROM Kategorien ORDER BY KateName", conn)
        conn.Open()
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        While rd.Read()
            ' A row whose fields cannot be read as strings is skipped.
            Try
                KateIDs.Add(rd.GetString(0))
                cbo_Kategorie.Items.Add(Restore_Sonderzeichen(rd.GetString(1)))
            Catch ex As Exception
            End Try
        End While
        rd.Close()
        conn.Close()
        conn.Dispose()
        ' With no category, SelectedIndex stays -1 and btn_Start_Click exits at once.
        If cbo_Kategorie.Items.Count > 0 Then cbo_Kategorie.SelectedIndex = 0
    End Sub

    Private Shared Function Feld(ByVal rd As OleDbDataReader, ByVal Spalte As String) As String
        Dim o As Object = rd(Spalte)
        ' Null and DBNull both read as "", so the Val calls and string tests in GruppenLaden never
        ' see Nothing.
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return CStr(o)
    End Function

    ''' <summary>The files without a CD, grouped by album and folder; every group selected.</summary>
    Friend Sub GruppenLaden()
        ' Cleared so that repeated calls, such as the one after creating CDs, rebuild the list
        ' from scratch.
        Gruppen.Clear()
        ' Maps each key to the same list object that was added to Gruppen, so adding a title
        ' through the key fills the group.
        Dim Schluessel As New Dictionary(Of String, List(Of Titel))
        Dim conn As New OleDbConnection(oConnConStr)
        ' Only titles with an album whose FileID no Tracks row uses yet; the inner FileID<>''
        ' keeps tracks without a file out of the NOT IN list. ORDER BY Album gives the group
        ' order.
        Dim cmd As New OleDbCommand("SELECT FileID, Source, Album, Artist, Title, Track, Duration, Genre, Jahr, Lyric, Rating, Komponist, Dirigent, Orchester FROM Musik_Dateien " &
                                    "WHERE Album<>'' AND FileID NOT IN (SELECT FileID FROM Tracks WHERE FileID<>'') ORDER BY Album, Track", conn)
        conn.Open()
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        While rd.Read()
            Dim t As New Titel
            t.FileID = Feld(rd, "FileID") : t.Source = Feld(rd, "Source") : t.Album = Feld(rd, "Album")
            t.Artist = Feld(rd, "Artist") : t.Title = Feld(rd, "Title") : t.Genre = Feld(rd, "Genre")
            t.Lyric = Feld(rd, "Lyric") : t.Komponist = Feld(rd, "Komponist") : t.Dirigent = Feld(rd, "Dirigent")
            t.Orchester = Feld(rd, "Orchester")
            t.Track = CInt(Val(Feld(rd, "Track"))) : t.Jahr = CInt(Val(Feld(rd, "Jahr"))) : t.Rating = CInt(Val(Feld(rd, "Rating")))
            t.Dauer = Val(Feld(rd, "Duration"))
            ' Rows without a FileID are skipped, since a CD track links to its file by FileID.
            If t.FileID = "" Then Continue While
            ' Key is lower-cased album plus folder: "Best Of" and "best of" in C:\A\ form one
            ' group, while "Best Of" in C:\B\ forms a second.
            Dim k As String = LCase(t.Album) & "¦" & LCase(GBFF.FolderNameFromFilename(Restore_Sonderzeichen(t.Source)))
            If Not Schluessel.ContainsKey(k) Then
                Schluessel(k) = New List(Of Titel)
                Gruppen.Add(Schluessel(k))
            End If
            Schluessel(k).Add(t)
        End While
        rd.Close()
        conn.Close()
        conn.Dispose()

        ' One extra row for the header row 0.
        Grid1.Rows.Count = Gruppen.Count + 1
        For i As Integer = 0 To Gruppen.Count - 1
            Grid1.SetData(i + 1, 0, Restore_Sonderzeichen(Gruppen(i)(0).Album))
            Grid1.SetData(i + 1, 1, Restore_Sonderzeichen(AlbumArtist(Gruppen(i))))
            Grid1.SetData(i + 1, 2, Gruppen(i).Count)
            ' Every group starts selected; the user deselects the ones that should not become CDs.
            Grid1.Rows(i + 1).Selected = True
        Next
        btn_Start.Enabled = Gruppen.Count > 0 And KateIDs.Count > 0
    End Sub

    ''' <summary>The artist all titles share, else "Various Artists".</summary>
    Private Function AlbumArtist(ByVal Gruppe As List(Of Titel)) As String
        For Each t As Titel In Gruppe
            If LCase(t.Artist) <> LCase(Gruppe(0).Artist) Then Return Remove_Sonderzeichen(LangTxt(9625), True, 255, False)
        Next
        Return Gruppe(0).Artist
    End Function

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If cbo_Kategorie.SelectedIndex < 0 Then Exit Sub
        Dim KateID As String = KateIDs(cbo_Kategorie.SelectedIndex)
        btn_Start.Enabled = False
        Cursor = Cursors.WaitCursor
        Dim Anzahl As Integer = 0
        ' Math.Max keeps the maximum at 1 or more when there are no groups.
        ProgressBarX1.Maximum = Math.Max(1, Gruppen.Count)
        For i As Integer = 0 To Gruppen.Count - 1
            ProgressBarX1.Value = i
            ' Unselected rows make no CD but still advance the progress bar.
            If Not Grid1.Rows(i + 1).Selected Then Continue For
            lbl_Status.Text = Grid1.GetData(i + 1, 0)
            ' Lets the status label and progress bar repaint between CDs.
            My.Application.DoEvents()
            CDErstellen(Gruppen(i), KateID)
            Anzahl += 1
        Next
        Erstellt += Anzahl
        ProgressBarX1.Value = ProgressBarX1.Maximum
        Cursor = Cursors.Default
        ' The CD list is redrawn only when it is loaded and at least one CD was made.
        If Anzahl > 0 AndAlso Loaded_CDs Then frm_CDs.CDS_Auflisten(True)
        ' Reloading drops the grouped files, because their FileIDs are now in Tracks.
        GruppenLaden()
        lbl_Status.Text = String.Format(LangTxt(9624), Anzahl)
    End Sub

    ''' <summary>One CD in CDS with its titles in Tracks; returns its CDID.</summary>
    Private Function CDErstellen(ByVal Gruppe As List(Of Titel), ByVal KateID As String) As String
        ' Sorts in place by track number, with ties broken by path ignoring case; titles without a
        ' number (0) come first.
        Gruppe.Sort(Function(a, b) If(a.Track <> b.Track, a.Track.CompareTo(b.Track), String.Compare(a.Source, b.Source, StringComparison.OrdinalIgnoreCase)))
        Dim CDID As String = "cd-" & LCase(Guid.NewGuid.ToString)
        Dim Artist As String = AlbumArtist(Gruppe)
        Dim Album As String = Gruppe(0).Album
        ' Length is the sum of Dauer; year and genre come from the first title with a non-zero
        ' year or a non-empty genre.
        Dim Laenge As Double = 0, Jahr As Integer = 0
        Dim Genre As String = ""
        For Each t As Titel In Gruppe
            Laenge += t.Dauer
            If Jahr = 0 Then Jahr = t.Jahr
            If Genre = "" Then Genre = t.Genre
        Next
        Dim Nummer As Double = 0
        ' Without automatic numbering DNo2 is 0.
        If CUsettings.Archivieren.Automatisch_Nummerieren Then Nummer = NextDNo2()

        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("", conn)
        cmd.CommandText = "INSERT INTO CDS (ID, CDID, Driveletter, DiskVolName, DiskSerial, DiskTotalSpace, istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, " &
            "KateID, CDDBID, DLabel, DArtist, DSortArtist, DAlbum, DGenre, DLength, DNo1, DNo2, DNote, TrackCount, DType, DSampler, istMaxi, Kaufdatum, Publisher, ReleaseDatum, " &
            "Jahr, Titelscancount, istVerliehen, VerliehenAn, VerliehenDatum, VerleihNotiz, ErwRueckgabe, istAusgeliehen, AusgeliehenVon, AusgeliehenDatum, AusleihNotiz, " &
            "AusLeihRueckgabe, BezugsQuelle, Kaufpreis, AufbewOrt, Wertung, LargeImgUrl, MediumImgUrl, SmallImgUrl, " &
            "ArchivedDatum, Wunschliste, imBesitz, Studio, Komponist, Dirigent, Orchester, Choere, Solisten) VALUES ("
        ' Values must follow the column list exactly. DLabel is "Album - Artist", escaped to 255
        ' characters. DSampler is 1 only when AlbumArtist returned the various-artists text rather
        ' than the first title's artist. DLength is the summed Dauer.
        Dim Werte As Object() = {CLng(Val(NeueDBID(DBTabelle.CDS))), CDID, "", "", "", 0, 0, "", "", 0, 1,
            KateID, "", Remove_Sonderzeichen(Restore_Sonderzeichen(Album) & " - " & Restore_Sonderzeichen(Artist), True, 255, False), Artist,
            Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Restore_Sonderzeichen(Artist)), True, 255, False), Album, Genre, CLng(Laenge), "", Nummer, "", Gruppe.Count, 0,
            If(Artist = Gruppe(0).Artist, 0, 1), 0, "", "", "",
            Jahr, 0, 0, "", 0, "", 0, 0, "", 0, "",
            0, "", 0, "", 0, "", "", "",
            CLng(DateToSerialNow()), 0, 1, "", "", "", "", "", ""}
        ' One placeholder a column, in the order of the column list.
        For Each w As Object In Werte
            cmd.Parameters.AddWithValue("?", w)
        Next
        ' Placeholders are counted from Werte, so their number always equals the parameters added
        ' above.
        cmd.CommandText &= String.Join(", ", Enumerable.Repeat("?", Werte.Length)) & ")"
        conn.Open()
        ' A failed CD insert is ignored; the tracks are still written with this CDID.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        cmd.CommandText = "INSERT INTO Tracks (ID, CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, FileID, Komponist, Dirigent, Orchester) " &
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        ' A single NeueDBID call; the titles get TrackID, TrackID + 1, and so on.
        Dim TrackID As Long = CLng(Val(NeueDBID(DBTabelle.Tracks)))
        For k As Integer = 0 To Gruppe.Count - 1
            Dim t As Titel = Gruppe(k)
            ' CInt rounds: a Dauer of 185600 gives 185.6, which becomes 186 seconds and the text
            ' "3:06".
            Dim Sek As Integer = CInt(t.Dauer / 1000)
            cmd.Parameters.Clear()
            ' TrackNo is the position after the sort (1, 2, …), not the tag's track number.
            ' TMMFile and FileID link each track to its file.
            For Each w As Object In New Object() {TrackID + k, CDID, k + 1, t.Artist, t.Title, "", CLng(t.Dauer), Format(Sek \ 60, "0") & ":" & Format(Sek Mod 60, "00"),
                                                 t.Source, CLng(t.Dauer), t.Lyric, t.Rating, 7000, 1, t.FileID, t.Komponist, t.Dirigent, t.Orchester}
                cmd.Parameters.AddWithValue("?", w)
            Next
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
        Next
        conn.Close()
        conn.Dispose()
        ' Runs once all tracks of the new CD are written.
        AnzahlTitelscans_Neu_Setzen(CDID, False)
        Return CDID
    End Function

End Class
