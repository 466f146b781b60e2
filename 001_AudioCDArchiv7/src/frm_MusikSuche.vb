Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Adds music files to the library (table Musik_Dateien): every music file of a folder and its
''' subfolders, or, after a drag and drop, the files listed in SessionTemp\FullFileList.lst (one
''' path a line, written by frm_DragDropFileImport). Each file is read with AudioGenie2 and gets one
''' row with its tags; a file already in the library is not added twice. On request the files are
''' first copied into the music folder (naming templates of the settings) and also handed to iTunes
''' and the Windows Media Player library.
''' </summary>
Public Class frm_MusikSuche
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>The file types the library takes (lower case, without the dot).</summary>
    Friend Shared ReadOnly MusikEndungen As String() = {"mp3", "wma", "m4a", "aac", "mp4", "ogg", "flac", "wav"}

    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ' The drag-and-drop list; "" when a folder is scanned.
    Private DateiListe As String = ""

    Private Sub frm_MusikSuche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call setLangTexte()
        DateiListe = SessionTemp & "FullFileList.lst"
        If File.Exists(DateiListe) Then
            ' The dropped files are taken as they are; the folder choice is not needed.
            lbl_Info.Text = LangTxt(9511)
            txt_Ordner.Enabled = False
            btn_Ordner.Enabled = False
            chk_iTunes.Checked = DDImport_iTunes
            chk_WMP.Checked = DDImport_WMP
        Else
            DateiListe = ""
            txt_Ordner.Text = CUsettings.Bibliothek.OrdnerMusikSuche
            chk_iTunes.Checked = CUsettings.Bibliothek.Einlesen_iTunes
            chk_WMP.Checked = CUsettings.Bibliothek.Einlesen_WMP
        End If
        chk_Kopieren.Checked = Not CUsettings.Bibliothek.Einlesen_NichtKopieren
        chk_Kurz.Checked = CUsettings.Bibliothek.Einlesen_Kuerzer5Seks
        chk_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes
        chk_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
        If Not chk_iTunes.Enabled Then chk_iTunes.Checked = False
        If Not chk_WMP.Enabled Then chk_WMP.Checked = False
        CenterToParent()
    End Sub

    Private Sub setLangTexte()
        Text = LangTxt(9500)
        lbl_Info.Text = LangTxt(9501)
        lbl_Ordner.Text = LangTxt(9502)
        chk_Kopieren.Text = LangTxt(9503)
        chk_iTunes.Text = LangTxt(9504)
        chk_WMP.Text = LangTxt(9505)
        chk_Kurz.Text = LangTxt(9506)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    Private Sub btn_Ordner_Click(sender As Object, e As EventArgs) Handles btn_Ordner.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = txt_Ordner.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then txt_Ordner.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        ' While the scan runs the button cancels it; the dialog closes when the scan has stopped.
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_MusikSuche_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            e.Cancel = True
        End If
    End Sub

    Private Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        Dim Dateien As New List(Of String)
        If DateiListe <> "" Then
            For Each Zeile As String In File.ReadAllLines(DateiListe, System.Text.Encoding.UTF8)
                If Trim(Zeile) <> "" Then Dateien.Add(Trim(Zeile))
            Next
        Else
            If Not Directory.Exists(txt_Ordner.Text) Then
                lbl_Status.Text = LangTxt(9512)
                Exit Sub
            End If
            CUsettings.Bibliothek.OrdnerMusikSuche = txt_Ordner.Text
            CUsettings.Bibliothek.Einlesen_iTunes = chk_iTunes.Checked
            CUsettings.Bibliothek.Einlesen_WMP = chk_WMP.Checked
            lbl_Status.Text = LangTxt(9510)
            My.Application.DoEvents()
            Dateien = MusikDateienSuchen(txt_Ordner.Text)
        End If
        CUsettings.Bibliothek.Einlesen_NichtKopieren = Not chk_Kopieren.Checked
        CUsettings.Bibliothek.Einlesen_Kuerzer5Seks = chk_Kurz.Checked

        Laeuft = True
        Abbrechen = False
        btn_Start.Enabled = False
        Panel_Optionen.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Cursor = Cursors.WaitCursor

        Dim Neu As Integer = 0, Vorhanden As Integer = 0, Ausgelassen As Integer = 0
        ProgressBarX1.Maximum = Math.Max(1, Dateien.Count)
        For i As Integer = 0 To Dateien.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            lbl_Status.Text = GBFF.TextMaxLaenge(Dateien(i), 70)
            My.Application.DoEvents()

            Dim Datei As String = Dateien(i)
            If chk_Kurz.Checked Then
                ' Short files (jingles, system sounds) are left out before anything is copied.
                If AudioDauerMS(Datei) < 5000 Then
                    Ausgelassen += 1
                    Continue For
                End If
            End If
            If chk_Kopieren.Checked Then Datei = InMusikordnerKopieren(Datei)
            Dim istNeu As Boolean = False
            Dim FileID As String = DateiInBibliothek(Datei, 1, istNeu)
            If FileID = "" Then
                Ausgelassen += 1
            ElseIf istNeu Then
                Neu += 1
                If chk_iTunes.Checked Then ZuiTunesHinzufuegen(Datei)
                If chk_WMP.Checked Then ZuWMPHinzufuegen(Datei)
            Else
                Vorhanden += 1
            End If
        Next
        ProgressBarX1.Value = ProgressBarX1.Maximum
        CUsettings.Nutz.Musik_von_Computer_gesucht += 1
        WP.Save_CU_Settings("", False)

        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9509), Neu, Vorhanden, Ausgelassen)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

#Region "Bibliothek"

    ''' <summary>All music files (MusikEndungen) in the folder and its subfolders, sorted by path.</summary>
    Friend Shared Function MusikDateienSuchen(ByVal Ordner As String) As List(Of String)
        Dim Ergebnis As New List(Of String)
        For Each Datei As String In GBFF.FindFiles(Ordner, "*.*", True)
            If Array.IndexOf(MusikEndungen, LCase(Mid(Path.GetExtension(Datei), 2))) >= 0 Then Ergebnis.Add(Datei)
        Next
        Ergebnis.Sort(StringComparer.OrdinalIgnoreCase)
        Return Ergebnis
    End Function

    ''' <summary>The shared AudioGenie2 instance, made on first use as the rest of the program does.</summary>
    Friend Shared Function TagLeser() As AudioGenie2
        If AGenie Is Nothing Then
            AGenie = New AudioGenie2
            AGenie.DisablePopupKey(AGenieKey)
        End If
        Return AGenie
    End Function

    Friend Shared Function AudioDauerMS(ByVal Datei As String) As Integer
        Try
            TagLeser.AUDIOAnalyzeFile(Datei)
            Return TagLeser.AUDIOGetDurationMillis
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Copies the file to its place in the music folder (DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei:
    ''' standard music path, folder and file name templates) and returns the new path. A file that already
    ''' lies in the music folder, or one that cannot be copied, keeps its path.
    ''' </summary>
    Friend Shared Function InMusikordnerKopieren(ByVal Datei As String) As String
        If CUsettings.MusikOrdnername = "" Then CUsettings.MusikOrdnername = "<Artist> - <Album>"
        If CUsettings.MusikDateiname = "" Then CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then
            CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        End If
        If CUsettings.StandardMusikpfad = "" Then Return Datei
        If Strings.Right(CUsettings.StandardMusikpfad, 1) <> "\" Then CUsettings.StandardMusikpfad &= "\"
        If LCase(Datei).StartsWith(LCase(CUsettings.StandardMusikpfad)) Then Return Datei

        Dim Ziel As String = ""
        Try
            Ziel = DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(Datei)
            ' A taken name gets " (n)"; when the file under the plain name is this same file (same
            ' size), it was copied before and is used again.
            Dim Basis As String = System.Text.RegularExpressions.Regex.Replace(Ziel, " \(\d+\)(\.[^.\\]+)$", "$1")
            If Basis <> Ziel AndAlso File.Exists(Basis) AndAlso New FileInfo(Basis).Length = New FileInfo(Datei).Length Then Return Basis
            GBFF.MakeDir(GBFF.FolderNameFromFilename(Ziel))
            File.Copy(Datei, Ziel, False)
        Catch ex As Exception
            Return Datei
        End Try
        If File.Exists(Ziel) Then Return Ziel
        Return Datei
    End Function

    ''' <summary>
    ''' Takes one music file into Musik_Dateien with the tags and audio facts AudioGenie2 reads, and
    ''' returns its FileID. A file already in the library returns its FileID with istNeu False; a file
    ''' that is missing or not a music file returns "".
    ''' </summary>
    Friend Shared Function DateiInBibliothek(ByVal Datei As String, ByVal Quelle As Integer, ByRef istNeu As Boolean) As String
        istNeu = False
        If Not File.Exists(Datei) Then Return ""
        Dim Endung As String = LCase(Mid(Path.GetExtension(Datei), 2))
        If Array.IndexOf(MusikEndungen, Endung) < 0 Then Return ""

        Dim Quellpfad As String = Remove_Sonderzeichen(Datei, True, 255, False)
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("SELECT FileID FROM Musik_Dateien WHERE Source=?", conn)
        cmd.Parameters.AddWithValue("?", Quellpfad)
        conn.Open()
        Dim Vorhanden As Object = Nothing
        Try
            Vorhanden = cmd.ExecuteScalar()
        Catch ex As Exception
        End Try
        If Vorhanden IsNot Nothing AndAlso Not IsDBNull(Vorhanden) AndAlso CStr(Vorhanden) <> "" Then
            conn.Close()
            conn.Dispose()
            Return CStr(Vorhanden)
        End If

        Dim Album, Artist, Titel, Kommentar, Genre, Lyric, Komponist, Dirigent, Orchester As String
        Dim Spur, Jahr, Bitrate, DauerMS, PlayCount, Cover As Integer
        Dim BPM As Double
        Dim AG As AudioGenie2 = TagLeser()
        Try
            AG.AUDIOAnalyzeFile(Datei)
        Catch ex As Exception
            conn.Close()
            conn.Dispose()
            Return ""
        End Try
        Album = Trim(AG.AUDIOAlbum) : Artist = Trim(AG.AUDIOArtist) : Titel = Trim(AG.AUDIOTitle)
        Kommentar = Trim(AG.AUDIOComment) : Genre = Trim(AG.AUDIOGenre)
        Spur = CInt(Val(AG.AUDIOTrack)) : Jahr = CInt(Val(AG.AUDIOYear))
        Bitrate = AG.AUDIOGetBitrate : DauerMS = AG.AUDIOGetDurationMillis
        Lyric = "" : Komponist = "" : Dirigent = "" : Orchester = "" : PlayCount = 0 : Cover = 0 : BPM = 0
        If Endung = "mp3" Then
            Try
                If AG.ID3V2GetPictures > 0 Then Cover = 1
                If AG.ID3V2GetLyrics > 0 Then Lyric = AG.ID3V2GetLyric(1)
                Komponist = AG.ID3V2Composer : Dirigent = AG.ID3V2Conductor : Orchester = AG.ID3V2Orchestra
                PlayCount = CInt(AG.ID3V2PlayCounter)
                BPM = Val(AG.ID3V2BeatsPerMinute)
            Catch ex As Exception
            End Try
        End If
        ' A file without a title tag is listed under its file name.
        If Titel = "" Then Titel = Path.GetFileNameWithoutExtension(Datei)

        Dim FileID As String = "mf-" & LCase(Guid.NewGuid().ToString())
        cmd.CommandText = "INSERT INTO Musik_Dateien (ID, Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, " &
            "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) " &
            "VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        cmd.Parameters.Clear()
        Dim Werte As Object() = {CLng(Val(DB.NeueDBID(DBTabelle.Musik_Dateien))), Quellpfad, Endung, GBFF.FileSize(Datei), DauerMS, Bitrate,
            Remove_Sonderzeichen(Album, True, 255, False), Remove_Sonderzeichen(Artist, True, 255, False),
            Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Artist), True, 255, False), Remove_Sonderzeichen(Titel, True, 255, False),
            Spur, Jahr, Remove_Sonderzeichen(Kommentar, True, 65500, False), Remove_Sonderzeichen(Genre, True, 255, False),
            Remove_Sonderzeichen(Lyric, True, 65500, False),
            If(Bitrate < 10 Or DauerMS < 100, 1, 0), If(Artist = "" Or Titel = "", 1, 0), If(Album = "" Or Artist = "" Or Titel = "", 1, 0),
            PlayCount, 0, 0, Now.ToOADate, Now.ToOADate, 7000, If(Trim(Lyric) = "", 0, 1), Quelle, BPM, FileID,
            Remove_Sonderzeichen(Komponist, True, 255, False), Remove_Sonderzeichen(Dirigent, True, 255, False),
            Remove_Sonderzeichen(Orchester, True, 255, False), Cover, 0}
        For Each Wert As Object In Werte
            cmd.Parameters.AddWithValue("?", Wert)
        Next
        Dim Geschrieben As Boolean = False
        Try
            Geschrieben = cmd.ExecuteNonQuery() > 0
        Catch ex As Exception
        End Try
        conn.Close()
        conn.Dispose()
        If Not Geschrieben Then Return ""
        istNeu = True
        Return FileID
    End Function

    ''' <summary>Hands the file to the iTunes library (started on first use).</summary>
    Friend Shared Sub ZuiTunesHinzufuegen(ByVal Datei As String)
        Try
            If Not iTunesLib_Inited Then WP.init_iTunesLib()
            If ACA_iTunes_Mediathek IsNot Nothing Then ACA_iTunes_Mediathek.AddFile(Datei)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Hands the file to the Windows Media Player library.</summary>
    Friend Shared Sub ZuWMPHinzufuegen(ByVal Datei As String)
        Try
            If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayerClass
            WMPlayer.mediaCollection.add(Datei)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
