''' <summary>
''' Archives an MP3 CD (or any folder of music files): it reads the music files of the chosen
''' drive or folder with their tags (TagLib), takes the disc's artist, album, genre and year from
''' the most frequent tag values, lets the user correct them and the titles, and writes the CD
''' (marked as MP3 disc) with one track per file, each linked to its file, into the archive. Used
''' as the default instance (frm_CDs: frm_MP3CDarchivieren.Show()); Geoeffnet_MP3CDArchivieren is
''' set while it is open.
''' </summary>
Public Class frm_MP3CDarchivieren

    ''' <summary>
    ''' Column indices into Grid1; Load sets Cols.Count to 5, so a new column needs a new index here
    ''' and a higher count there.
    ''' </summary>
    Private Const colNr As Integer = 0, colArtist As Integer = 1, colTitel As Integer = 2, colDauer As Integer = 3, colDatei As Integer = 4
    ''' <summary>
    ''' Extensions are matched against the lowercased result of Path.GetExtension, so each entry
    ''' must be lowercase and start with a dot.
    ''' </summary>
    Private ReadOnly Endungen() As String = {".mp3", ".wma", ".ogg", ".flac", ".m4a", ".aac", ".mp4", ".wav", ".aif", ".aiff"}
    ''' <summary>
    ''' Dateien and Laengen are parallel lists: Laengen(i) is the length in milliseconds of
    ''' Dateien(i), and both belong to grid row i + 1.
    ''' </summary>
    Private Dateien As New List(Of String)
    Private Laengen As New List(Of Double)

    Private Sub frm_MP3CDarchivieren_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Geoeffnet_MP3CDArchivieren = True
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ' Saved bounds are used only if they are at least the minimum size, so bounds that were
        ' never saved (width 0) leave the default start position.
        If CUsettings.MP3CDarchivieren.Bounds.Width >= MinimumSize.Width And CUsettings.MP3CDarchivieren.Bounds.Height >= MinimumSize.Height Then
            StartPosition = FormStartPosition.Manual
            Bounds = CUsettings.MP3CDarchivieren.Bounds
            WP.FormEnsureVisible(Me)
        End If
        With Grid1
            .AllowEditing = True
            .Cols.Count = 5
            .Cols.Fixed = 0
            ' With one fixed row, only the header remains, so data rows start at index 1, which is
            ' why the loops use i + 1.
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols(colNr).Name = "NR" : .Cols(colNr).Caption = LangTxt(9050) : .Cols(colNr).Width = 40 : .Cols(colNr).AllowEditing = False
            .Cols(colArtist).Name = "ARTIST" : .Cols(colArtist).Caption = LangTxt(9106) : .Cols(colArtist).Width = 160
            .Cols(colTitel).Name = "TITEL" : .Cols(colTitel).Caption = LangTxt(9108) : .Cols(colTitel).Width = 200
            .Cols(colDauer).Name = "DAUER" : .Cols(colDauer).Caption = LangTxt(9112) : .Cols(colDauer).Width = 60 : .Cols(colDauer).AllowEditing = False
            .Cols(colDatei).Name = "DATEI" : .Cols(colDatei).Caption = LangTxt(9071) : .Cols(colDatei).Width = 200 : .Cols(colDatei).AllowEditing = False
        End With
        frm_CDarchivieren.KategorienInCombo(cbo_Kategorie)

        ' A data disc in a drive is offered first.
        For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
            Try
                ' Only the first ready CD-ROM drive is taken, and a drive that throws while being
                ' queried is skipped.
                If d.DriveType = IO.DriveType.CDRom AndAlso d.IsReady Then txt_Ordner.Text = d.RootDirectory.FullName : Exit For
            Catch ex As Exception
            End Try
        Next
        If txt_Ordner.Text <> "" Then Einlesen()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9070) ' MP3-CD archivieren
        lbl_Ordner.Text = LangTxt(9072) ' Laufwerk oder Ordner der MP3-CD:
        btn_Einlesen.Text = LangTxt(9073) ' Einlesen
        lbl_Artist.Text = LangTxt(9106) & ":"
        lbl_Album.Text = LangTxt(9107) & ":"
        lbl_Genre.Text = LangTxt(9110) & ":"
        lbl_Jahr.Text = LangTxt(9111) & ":"
        lbl_Kategorie.Text = LangTxt(9049) ' Kategorie:
        btn_Uebernehmen.Text = LangTxt(9053) ' Ins Archiv übernehmen
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub txt_Ordner_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Ordner.ButtonCustomClick
        Using d As New FolderBrowserDialog
            If IO.Directory.Exists(txt_Ordner.Text) Then d.SelectedPath = txt_Ordner.Text
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txt_Ordner.Text = d.SelectedPath
                Einlesen()
            End If
        End Using
    End Sub

    Private Sub btn_Einlesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Einlesen.Click
        Einlesen()
    End Sub

    ''' <summary>Reads the music files of the folder (with subfolders, in path order) and their tags.</summary>
    Private Sub Einlesen()
        ' New lists are built and the form is reset first, so a folder that does not exist leaves
        ' an empty grid and a disabled archive button.
        Dateien = New List(Of String)
        Laengen = New List(Of Double)
        Grid1.Rows.Count = 1
        btn_Uebernehmen.Enabled = False
        txt_Artist.Text = "" : txt_Album.Text = "" : txt_Genre.Text = "" : txt_Jahr.Text = ""
        If Not IO.Directory.Exists(txt_Ordner.Text) Then
            lbl_Status.Text = LangTxt(9074) ' Keine Musikdateien gefunden.
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor

        For Each f As String In IO.Directory.GetFiles(txt_Ordner.Text, "*", IO.SearchOption.AllDirectories)
            If Array.IndexOf(Endungen, LCase(IO.Path.GetExtension(f))) >= 0 Then Dateien.Add(f)
        Next
        ' Sorting by full path ignoring case sets the track order, e.g. "CD1\02.mp3" comes before
        ' "CD2\01.mp3".
        Dateien.Sort(StringComparer.OrdinalIgnoreCase)

        Dim Artists As New Dictionary(Of String, Integer), Alben As New Dictionary(Of String, Integer)
        Dim Genres As New Dictionary(Of String, Integer), Jahre As New Dictionary(Of String, Integer)
        ' All rows are created up front so that the SetData calls below address existing rows.
        Grid1.Rows.Count = Dateien.Count + 1
        For i As Integer = 0 To Dateien.Count - 1
            Dim Artist As String = "", Titel As String = "", Album As String = "", Genre As String = ""
            Dim Jahr As UInteger = 0
            Dim Laenge As Double = 0
            ' A file TagLib cannot read is still listed, with empty tags and length 0.
            Try
                Using t As TagLib.File = TagLib.File.Create(Dateien(i))
                    Artist = If(t.Tag.JoinedPerformers, "")
                    Titel = If(t.Tag.Title, "")
                    Album = If(t.Tag.Album, "")
                    Genre = If(t.Tag.FirstGenre, "")
                    Jahr = t.Tag.Year
                    If t.Properties IsNot Nothing Then Laenge = t.Properties.Duration.TotalMilliseconds
                End Using
            Catch ex As Exception
            End Try
            If Titel = "" Then Titel = IO.Path.GetFileNameWithoutExtension(Dateien(i))
            Zaehlen(Artists, Artist) : Zaehlen(Alben, Album) : Zaehlen(Genres, Genre)
            ' Year 0 means no year in the tag and is not counted.
            If Jahr > 0 Then Zaehlen(Jahre, Format(Jahr, "0"))
            Laengen.Add(Laenge)
            Grid1.SetData(i + 1, colNr, i + 1)
            Grid1.SetData(i + 1, colArtist, Artist)
            Grid1.SetData(i + 1, colTitel, Titel)
            Grid1.SetData(i + 1, colDauer, frm_CDarchivieren.ZeitText(Laenge))
            Grid1.SetData(i + 1, colDatei, IO.Path.GetFileName(Dateien(i)))
        Next

        txt_Artist.Text = Haeufigster(Artists)
        txt_Album.Text = Haeufigster(Alben)
        ' If no album tag was found, the folder name is used; trimming the separator first makes
        ' "D:\Musik\" give "Musik".
        If txt_Album.Text = "" Then txt_Album.Text = IO.Path.GetFileName(txt_Ordner.Text.TrimEnd("\"c, "/"c))
        txt_Genre.Text = Haeufigster(Genres)
        txt_Jahr.Text = Haeufigster(Jahre)
        Cursor = Cursors.Default

        If Dateien.Count = 0 Then
            lbl_Status.Text = LangTxt(9074) ' Keine Musikdateien gefunden.
        Else
            lbl_Status.Text = Format(Dateien.Count, "0") & " " & LangTxt(9075) & " (" & frm_CDarchivieren.ZeitText(Laengen.Sum) & ")" ' Musikdateien
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Counts a trimmed tag value; empty values are ignored, and keys are compared with case, so
    ''' "Rock" and "rock" count apart.
    ''' </summary>
    Private Shared Sub Zaehlen(ByVal Liste As Dictionary(Of String, Integer), ByVal Wert As String)
        Wert = Trim(Wert)
        If Wert = "" Then Exit Sub
        If Liste.ContainsKey(Wert) Then Liste(Wert) += 1 Else Liste(Wert) = 1
    End Sub

    ''' <summary>
    ''' Returns the key with the highest count, or "" for an empty dictionary. Because of the strict
    ''' "&gt;", a tie keeps the key enumerated first, e.g. {"A":3, "B":3} gives "A".
    ''' </summary>
    Private Shared Function Haeufigster(ByVal Liste As Dictionary(Of String, Integer)) As String
        Dim Bester As String = "", n As Integer = 0
        For Each kv As KeyValuePair(Of String, Integer) In Liste
            If kv.Value > n Then Bester = kv.Key : n = kv.Value
        Next
        Return Bester
    End Function

    Private Sub btn_Uebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Uebernehmen.Click
        ' Dateien is empty after a failed read, and then nothing is archived.
        If Dateien.Count = 0 Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim Titel As New List(Of frm_CDarchivieren.ArchivTitel)
        For i As Integer = 0 To Dateien.Count - 1
            Dim a As New frm_CDarchivieren.ArchivTitel
            ' An empty cell gives Nothing, which becomes "". A track without an artist takes the
            ' disc artist from txt_Artist.
            a.Artist = Trim(CStr(If(Grid1.GetData(i + 1, colArtist), "")))
            If a.Artist = "" Then a.Artist = Trim(txt_Artist.Text)
            a.Titel = Trim(CStr(If(Grid1.GetData(i + 1, colTitel), "")))
            a.Notiz = ""
            ' Lengths come from the read, not from the grid, because the duration column cannot be
            ' edited.
            a.LaengeMS = Laengen(i)
            a.Datei = Dateien(i)
            Titel.Add(a)
        Next
        ' Without a selected category, the ID "KATEOHNE" is used.
        Dim KateID As String = "KATEOHNE"
        If cbo_Kategorie.SelectedItem IsNot Nothing Then KateID = CStr(CType(cbo_Kategorie.SelectedItem, ValuePair).Value)
        Dim Laufwerk As String = txt_Ordner.Text
        Try
            ' The volume label of the folder's drive is stored as the drive name when there is
            ' one. Otherwise, or on an error, the folder path is stored.
            Dim di As New IO.DriveInfo(IO.Path.GetPathRoot(IO.Path.GetFullPath(txt_Ordner.Text)))
            If di.IsReady AndAlso di.VolumeLabel <> "" Then Laufwerk = di.VolumeLabel
        Catch ex As Exception
        End Try

        ' Val reads the leading number of the year text, e.g. "1999x" gives 1999 and an empty text
        ' gives 0.
        frm_CDarchivieren.CDInsArchiv("", True, Laufwerk, KateID, Trim(txt_Artist.Text), Trim(txt_Album.Text), Trim(txt_Genre.Text),
                                      CInt(Val(txt_Jahr.Text)), "", Titel)
        Cursor = Cursors.Default
        lbl_Status.Text = LangTxt(9055) ' Die CD wurde ins Archiv übernommen.
        ' Disabled so that the same read cannot be archived twice; only a new Einlesen enables it
        ' again.
        btn_Uebernehmen.Enabled = False
    End Sub

    Private Sub btn_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Schliessen.Click
        Close()
    End Sub

    Private Sub frm_MP3CDarchivieren_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Bounds are saved only in the normal window state, so a maximized or minimized size does
        ' not replace the stored one.
        If WindowState = FormWindowState.Normal Then CUsettings.MP3CDarchivieren.Bounds = Bounds
        Geoeffnet_MP3CDArchivieren = False
    End Sub

End Class
