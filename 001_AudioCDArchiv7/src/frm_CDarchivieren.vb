Imports System.Data.OleDb

''' <summary>
''' Archives the audio CD in the drive (drive CDArch_DriveIndex): it reads the track list from the
''' drive, works out the disc's freedb ID, looks the disc up online (WP.Freedb_AlleInfosHolen,
''' unless CUsettings.Archivieren.NichtFreeDBauto or offline; the button does it on demand), lets
''' the user pick one of the entries found and correct artist, album, genre, year, category and
''' the titles, plays a track on request, and writes the CD and its tracks into the archive. It is
''' used as the default instance (frm_CDs: frm_CDarchivieren.Show()); Geoeffnet_CDArchivieren is
''' set while it is open, and the equalizer and WP.EQUALIZER_setzen reach its players
''' AudioDjStudio1/AudioDjStudio2 then. After a CD is archived the window waits for the next one.
''' </summary>
Public Class frm_CDarchivieren

    ''' <summary>One track as it goes into the archive.</summary>
    Friend Structure ArchivTitel
        Public Artist As String
        Public Titel As String
        Public Notiz As String
        Public LaengeMS As Double
        Public Datei As String
    End Structure

    Private Const colNr As Integer = 0, colArtist As Integer = 1, colTitel As Integer = 2, colDauer As Integer = 3

    Private TrackLaengen As New List(Of Integer)
    Private CDDBID As String = ""
    Private DiskNotiz As String = ""
    Private TitelNotizen As New List(Of String)
    Private FreedbFertig As Boolean
    Private FreedbThread As Threading.Thread

    Private Sub frm_CDarchivieren_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Geoeffnet_CDArchivieren = True
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        If CUsettings.Archivieren.Bounds.Width >= MinimumSize.Width And CUsettings.Archivieren.Bounds.Height >= MinimumSize.Height Then
            StartPosition = FormStartPosition.Manual
            Bounds = CUsettings.Archivieren.Bounds
            WP.FormEnsureVisible(Me)
        End If

        With Grid1
            .AllowEditing = True
            .Cols.Count = 4
            .Cols.Fixed = 0
            .Rows.Count = 1
            .Rows.Fixed = 1
            .Cols(colNr).Name = "NR" : .Cols(colNr).Caption = LangTxt(9050) : .Cols(colNr).Width = 40 : .Cols(colNr).AllowEditing = False
            .Cols(colArtist).Name = "ARTIST" : .Cols(colArtist).Caption = LangTxt(9106) : .Cols(colArtist).Width = 200
            .Cols(colTitel).Name = "TITEL" : .Cols(colTitel).Caption = LangTxt(9108) : .Cols(colTitel).Width = 260
            .Cols(colDauer).Name = "DAUER" : .Cols(colDauer).Caption = LangTxt(9112) : .Cols(colDauer).Width = 60 : .Cols(colDauer).AllowEditing = False
        End With

        KategorienInCombo(cbo_Kategorie)

        AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0)
        AudioDjStudio2.InitSoundSystem(2, 0, 0, 0, 0)
        AudioDjStudio1.SetPlayerVolume(0, 100)
        ' CdPlayerStatusChanged tells when a disc comes or goes.
        AudioDjStudio1.EnableCdMonitor(True)

        CDEinlesen()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9040) ' Audio-CD archivieren
        lbl_Treffer.Text = LangTxt(9044) ' Gefundene Einträge:
        btn_Freedb.Text = LangTxt(9045) ' Im Internet suchen
        lbl_Artist.Text = LangTxt(9106) & ":"
        lbl_Album.Text = LangTxt(9107) & ":"
        lbl_Genre.Text = LangTxt(9110) & ":"
        lbl_Jahr.Text = LangTxt(9111) & ":"
        lbl_Kategorie.Text = LangTxt(9049) ' Kategorie:
        btn_Einlesen.Text = LangTxt(9042) ' CD einlesen
        btn_Abspielen.Text = LangTxt(9057) ' Anhören
        btn_Stopp.Text = LangTxt(9058) ' Stopp
        btn_Uebernehmen.Text = LangTxt(9053) ' Ins Archiv übernehmen
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

#Region " CD lesen "

    ''' <summary>
    ''' Reads the disc in the drive: its tracks and their lengths, the freedb ID, and fills the
    ''' form with neutral names until an entry is chosen.
    ''' </summary>
    Private Sub CDEinlesen()
        AbspielenStoppen()
        TrackLaengen = New List(Of Integer)
        TitelNotizen = New List(Of String)
        CDDBID = ""
        DiskNotiz = ""
        cbo_Treffer.Items.Clear()
        Grid1.Rows.Count = 1
        btn_Uebernehmen.Enabled = False
        btn_Freedb.Enabled = False
        txt_Artist.Text = "" : txt_Album.Text = "" : txt_Genre.Text = "" : txt_Jahr.Text = ""

        Dim Anzahl As Integer = 0
        If AudioDjStudio1.GetCdStatus(CDArch_DriveIndex) = AudioDjStudio.enumCdStatus.READY Then
            Try
                Anzahl = AudioDjStudio1.GetCdTracksCount(CShort(CDArch_DriveIndex))
            Catch ex As Exception
                Anzahl = 0
            End Try
        End If
        If Anzahl <= 0 Then
            lbl_Status.Text = LangTxt(9041) ' Keine Audio-CD im Laufwerk ...
            Exit Sub
        End If

        For t As Integer = 1 To Anzahl
            TrackLaengen.Add(CInt(AudioDjStudio1.GetCdTrackDuration(CShort(CDArch_DriveIndex), CShort(t))))
            TitelNotizen.Add("")
        Next
        CurrentCDTracks = Anzahl
        CDDBID = FreedbDiscID(TrackLaengen)

        txt_Artist.Text = LangTxt(9059) ' Unbekannter Interpret
        txt_Album.Text = LangTxt(9060) ' Unbekanntes Album
        Grid1.Rows.Count = Anzahl + 1
        For t As Integer = 1 To Anzahl
            Grid1.SetData(t, colNr, t)
            Grid1.SetData(t, colArtist, "")
            Grid1.SetData(t, colTitel, LangTxt(9108) & " " & Format(t, "00"))
            Grid1.SetData(t, colDauer, ZeitText(TrackLaengen(t - 1)))
        Next

        lbl_Status.Text = Format(Anzahl, "0") & " " & LangTxt(9046) & " (" & ZeitText(TrackLaengen.Sum) & "), freedb-ID " & CDDBID ' Titel auf der CD
        If GB_Helper.DB.CDistBereitsArchiviert(CDDBID) Then lbl_Status.Text &= " – " & LangTxt(9047) ' bereits im Archiv
        btn_Uebernehmen.Enabled = True
        btn_Freedb.Enabled = True

        If Not CUsettings.Archivieren.NichtFreeDBauto And isConnected_To_Internet Then FreedbSuchen()
    End Sub

    ''' <summary>
    ''' The freedb disc ID from the track lengths: the track start offsets (in frames of 1/75 s,
    ''' the first after the 2-second lead-in) give the digit sums and the playing time it is made
    ''' of, as eight lower-case hex digits.
    ''' </summary>
    Friend Shared Function FreedbDiscID(ByVal LaengenMS As List(Of Integer)) As String
        If LaengenMS.Count = 0 Then Return ""
        Dim Offset As Long = 150
        Dim Summe As Long = 0
        Dim ErsterOffset As Long = Offset
        For Each ms As Integer In LaengenMS
            Dim Sekunden As Long = Offset \ 75
            Do While Sekunden > 0
                Summe += Sekunden Mod 10
                Sekunden \= 10
            Loop
            Offset += CLng(Math.Round(ms * 75.0 / 1000.0))
        Next
        Dim Spielzeit As Long = Offset \ 75 - ErsterOffset \ 75
        Dim ID As Long = ((Summe Mod 255) << 24) Or (Spielzeit << 8) Or LaengenMS.Count
        Return LCase(Hex(ID).PadLeft(8, "0"c))
    End Function

    Friend Shared Function ZeitText(ByVal MS As Double) As String
        Dim s As Long = CLng(Math.Round(MS / 1000))
        Return Format(s \ 60, "0") & ":" & Format(s Mod 60, "00")
    End Function

    Private Sub AudioDjStudio1_CdPlayerStatusChanged(ByVal sender As Object, ByVal e As AudioDjStudio.CdPlayerStatusChangedEventArgs) Handles AudioDjStudio1.CdPlayerStatusChanged
        ' A short delay lets the drive settle before the disc is read.
        tmr_Einlesen.Enabled = False
        tmr_Einlesen.Enabled = True
    End Sub

    Private Sub tmr_Einlesen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Einlesen.Tick
        tmr_Einlesen.Enabled = False
        CDEinlesen()
    End Sub

    Private Sub btn_Einlesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Einlesen.Click
        CDEinlesen()
    End Sub

#End Region

#Region " freedb "

    Private Sub btn_Freedb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Freedb.Click
        FreedbSuchen()
    End Sub

    ''' <summary>Looks the disc up in freedb on a worker thread; tmr_Freedb collects the result.</summary>
    Private Sub FreedbSuchen()
        If CDDBID = "" Then Exit Sub
        If FreedbThread IsNot Nothing AndAlso FreedbThread.IsAlive Then Exit Sub
        lbl_Status.Text = LangTxt(9043) ' Die CD wird im Internet gesucht ...
        btn_Freedb.Enabled = False
        FreedbFertig = False
        Dim ID As String = CDDBID
        FreedbThread = New Threading.Thread(Sub()
                                                Try
                                                    WP.Freedb_AlleInfosHolen(ID)
                                                Catch ex As Exception
                                                End Try
                                                FreedbFertig = True
                                            End Sub)
        FreedbThread.IsBackground = True
        FreedbThread.Start()
        tmr_Freedb.Enabled = True
    End Sub

    Private Sub tmr_Freedb_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Freedb.Tick
        If Not FreedbFertig Then Exit Sub
        tmr_Freedb.Enabled = False
        btn_Freedb.Enabled = (CDDBID <> "")
        cbo_Treffer.Items.Clear()
        ' Each entry is "path of the saved entry|Artist / Album".
        For Each Eintrag As String In AlternateCDs
            Dim p As Integer = InStr(Eintrag, "|")
            If p > 1 Then cbo_Treffer.Items.Add(New ValuePair(Mid(Eintrag, p + 1), Strings.Left(Eintrag, p - 1)))
        Next
        If cbo_Treffer.Items.Count > 0 Then
            lbl_Status.Text = Format(cbo_Treffer.Items.Count, "0") & " " & LangTxt(9048) ' Einträge gefunden
            cbo_Treffer.SelectedIndex = 0
        Else
            lbl_Status.Text = LangTxt(9056) ' Keine Einträge gefunden.
        End If
    End Sub

    Private Sub cbo_Treffer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Treffer.SelectedIndexChanged
        If cbo_Treffer.SelectedItem Is Nothing Then Exit Sub
        Try
            WP.Freedb_LoadXML_InFreedbInfoStruct(CStr(CType(cbo_Treffer.SelectedItem, ValuePair).Value))
            FreedbEintragAnzeigen(GB_Helper.FreedbInfo)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Puts a freedb entry into the form; the lengths stay those read from the disc.</summary>
    Private Sub FreedbEintragAnzeigen(ByVal q As GB_Helper.FdbQ)
        txt_Artist.Text = q.DArtist
        txt_Album.Text = q.DAlbum
        txt_Genre.Text = q.DGenre
        txt_Jahr.Text = If(q.DYear > 0, Format(q.DYear, "0"), "")
        DiskNotiz = If(q.DNote, "")
        For t As Integer = 1 To Grid1.Rows.Count - 1
            If q.TTitle Is Nothing OrElse t - 1 > UBound(q.TTitle) Then Exit For
            Dim a As String = If(q.TArtist(t - 1), "")
            ' A track by the disc's artist shows an empty artist cell.
            Grid1.SetData(t, colArtist, If(a = q.DArtist, "", a))
            Grid1.SetData(t, colTitel, If(q.TTitle(t - 1), ""))
            If q.TNote IsNot Nothing AndAlso t - 1 <= UBound(q.TNote) Then TitelNotizen(t - 1) = If(q.TNote(t - 1), "")
        Next
    End Sub

#End Region

#Region " Anhören "

    Private Sub btn_Abspielen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Abspielen.Click
        Dim t As Integer = Grid1.Row
        If t < 1 Or t > TrackLaengen.Count Then t = 1
        If TrackLaengen.Count = 0 Then Exit Sub
        AbspielenStoppen()
        Try
            If AudioDjStudio1.LoadTrackFromCd(CShort(0), CShort(CDArch_DriveIndex), CShort(t)) = AudioDjStudio.enumErrorCodes.ERR_NOERROR Then
                AudioDjStudio1.PlaySound(0)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Stopp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp.Click
        AbspielenStoppen()
    End Sub

    Private Sub AbspielenStoppen()
        Try
            If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                AudioDjStudio1.StopSound(0)
                AudioDjStudio1.CloseSound(0)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Ins Archiv "

    Private Sub btn_Uebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Uebernehmen.Click
        If TrackLaengen.Count = 0 Then Exit Sub
        If GB_Helper.DB.CDistBereitsArchiviert(CDDBID) Then
            If GB_Helper.GBFunc.GBmsg(LangTxt(9054), Text, GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 0, False) <> MsgBoxResult.Yes Then Exit Sub
        End If
        AbspielenStoppen()
        Cursor = Cursors.WaitCursor

        Dim Titel As New List(Of ArchivTitel)
        For t As Integer = 1 To Grid1.Rows.Count - 1
            Dim a As New ArchivTitel
            a.Artist = Trim(CStr(If(Grid1.GetData(t, colArtist), "")))
            If a.Artist = "" Then a.Artist = Trim(txt_Artist.Text)
            a.Titel = Trim(CStr(If(Grid1.GetData(t, colTitel), "")))
            a.Notiz = TitelNotizen(t - 1)
            a.LaengeMS = TrackLaengen(t - 1)
            a.Datei = ""
            Titel.Add(a)
        Next
        Dim KateID As String = "KATEOHNE"
        If cbo_Kategorie.SelectedItem IsNot Nothing Then KateID = CStr(CType(cbo_Kategorie.SelectedItem, ValuePair).Value)

        CDInsArchiv(CDDBID, False, "", KateID, Trim(txt_Artist.Text), Trim(txt_Album.Text), Trim(txt_Genre.Text),
                    CInt(Val(txt_Jahr.Text)), DiskNotiz, Titel)

        Cursor = Cursors.Default
        ' Ready for the next disc.
        CDEinlesen()
        lbl_Status.Text = LangTxt(9055) & " " & lbl_Status.Text ' Die CD wurde ins Archiv übernommen.
    End Sub

    ''' <summary>
    ''' Fills a category box with "no category" (KATEOHNE) and the categories of the archive; the
    ''' entries carry the KateID.
    ''' </summary>
    Friend Shared Sub KategorienInCombo(ByVal cbo As ComboBox)
        cbo.Items.Clear()
        cbo.Items.Add(New ValuePair(LangTxt(1473), "KATEOHNE")) ' <OHNE KATEGORIE>
        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            Using cmd As New OleDbCommand("SELECT KateID, KateName FROM Kategorien ORDER BY KateName", conn)
                Using r As OleDbDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Try
                            cbo.Items.Add(New ValuePair(Restore_Sonderzeichen(r.GetString(1)), r.GetString(0)))
                        Catch ex As Exception
                        End Try
                    End While
                End Using
            End Using
        End Using
        cbo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes a CD and its tracks into the archive (tables CDS and Tracks) and returns its CDID.
    ''' Texts are stored the way the program stores them (Remove_Sonderzeichen); all values go in as
    ''' parameters. A track with a file is linked to its library entry (FileID) and counts as a
    ''' title scan. The CD number is the next free one when numbering is automatic.
    ''' </summary>
    Friend Shared Function CDInsArchiv(ByVal CDDBID As String, ByVal istMP3 As Boolean, ByVal DiskVolName As String, ByVal KateID As String,
                                       ByVal Artist As String, ByVal Album As String, ByVal Genre As String, ByVal Jahr As Integer,
                                       ByVal Notiz As String, ByVal Titel As List(Of ArchivTitel)) As String
        Dim CD_ID As String = "cd-" & Trim(LCase(System.Guid.NewGuid.ToString))
        Dim Gesamt As Double = 0
        Dim Sampler As Boolean = False
        For Each t As ArchivTitel In Titel
            Gesamt += t.LaengeMS
            If t.Artist <> "" AndAlso LCase(t.Artist) <> LCase(Artist) Then Sampler = True
        Next
        Dim Bezeichnung As String = Trim(Album & " - " & Artist).Trim("-"c, " "c)
        If Bezeichnung = "" Then Bezeichnung = "CD - " & Format(Now, "G")
        Dim Nummer As Double = 0
        If CUsettings.Archivieren.Automatisch_Nummerieren Then Nummer = GB_Helper.DB.NextDNo2()

        Dim Werte As New List(Of KeyValuePair(Of String, Object))
        Dim Setze = Sub(Spalte As String, Wert As Object) Werte.Add(New KeyValuePair(Of String, Object)(Spalte, Wert))
        Setze("ID", CLng(Val(GB_Helper.DB.NeueDBID(DBTabelle.CDS))))
        Setze("CDID", CD_ID)
        Setze("Driveletter", "") : Setze("DiskVolName", Remove_Sonderzeichen(DiskVolName, True, 255, False)) : Setze("DiskSerial", "")
        Setze("DiskTotalSpace", 0) : Setze("istMP3Disk", If(istMP3, 1, 0))
        Setze("EAN", "") : Setze("ASIN", "") : Setze("istAusgewaehlt", 0) : Setze("istVonHand", 0)
        Setze("KateID", KateID) : Setze("CDDBID", CDDBID)
        Setze("DLabel", Remove_Sonderzeichen(Bezeichnung, True, 255, False))
        Setze("DArtist", Remove_Sonderzeichen(Artist, True, 250, False))
        Setze("DSortArtist", Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Artist), True, 255, False))
        Setze("DAlbum", Remove_Sonderzeichen(Album, True, 250, False))
        Setze("DGenre", Remove_Sonderzeichen(Genre, True, 250, False))
        Setze("DLength", CLng(Gesamt)) : Setze("DNo1", "") : Setze("DNo2", CLng(Nummer))
        Setze("DNote", Remove_Sonderzeichen(Notiz, True, 65000, False))
        Setze("TrackCount", Titel.Count) : Setze("DType", 0) : Setze("DSampler", If(Sampler, 1, 0)) : Setze("istMaxi", 0)
        Setze("Kaufdatum", "") : Setze("Publisher", "") : Setze("ReleaseDatum", "") : Setze("Jahr", Jahr)
        Setze("Titelscancount", 0)
        Setze("istVerliehen", 0) : Setze("VerliehenAn", "") : Setze("VerliehenDatum", 0) : Setze("VerleihNotiz", "") : Setze("ErwRueckgabe", 0)
        Setze("istAusgeliehen", 0) : Setze("AusgeliehenVon", "") : Setze("AusgeliehenDatum", 0) : Setze("AusleihNotiz", "") : Setze("AusLeihRueckgabe", 0)
        Setze("BezugsQuelle", "") : Setze("Kaufpreis", 0) : Setze("AufbewOrt", "") : Setze("Wertung", 0)
        Setze("LargeImgUrl", "") : Setze("MediumImgUrl", "") : Setze("SmallImgUrl", "")
        Setze("ArchivedDatum", CLng(DateToSerialNow())) : Setze("Wunschliste", 0) : Setze("imBesitz", 1)
        Setze("Studio", "") : Setze("Komponist", "") : Setze("Dirigent", "") : Setze("Orchester", "") : Setze("Choere", "") : Setze("Solisten", "")

        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            Using cmd As New OleDbCommand(EinfuegeSQL("CDS", Werte), conn)
                For Each w As KeyValuePair(Of String, Object) In Werte
                    cmd.Parameters.AddWithValue("?", w.Value)
                Next
                cmd.ExecuteNonQuery()
            End Using

            Dim TrackID As Long = CLng(Val(GB_Helper.DB.NeueDBID(DBTabelle.Tracks)))
            For i As Integer = 0 To Titel.Count - 1
                Dim t As ArchivTitel = Titel(i)
                Dim FileID As String = ""
                Dim DateiLaenge As Double = 0
                If t.Datei <> "" Then
                    FileID = GB_Helper.DB.GetFileIDFromFilename(t.Datei, False)
                    DateiLaenge = t.LaengeMS
                End If
                Werte = New List(Of KeyValuePair(Of String, Object))
                Setze("ID", TrackID + i) : Setze("CDID", CD_ID) : Setze("TrackNo", i + 1)
                Setze("TArtist", Remove_Sonderzeichen(t.Artist, True, 255, False))
                Setze("TTitle", Remove_Sonderzeichen(t.Titel, True, 255, False))
                Setze("TNote", Remove_Sonderzeichen(If(t.Notiz, ""), True, 65500, False))
                Setze("TLength", CLng(t.LaengeMS))
                Setze("TLFormated", ZeitText(t.LaengeMS))
                Setze("TMMFile", Remove_Sonderzeichen(If(t.Datei, ""), True, 255, False))
                Setze("TMMFileLength", CLng(DateiLaenge))
                Setze("Lyric", "") : Setze("Rating", 0) : Setze("LyTmr1", 7000) : Setze("LyTmr2", 1)
                Setze("FileID", FileID) : Setze("Komponist", "") : Setze("Dirigent", "") : Setze("Orchester", "")
                Using cmd As New OleDbCommand(EinfuegeSQL("Tracks", Werte), conn)
                    For Each w As KeyValuePair(Of String, Object) In Werte
                        cmd.Parameters.AddWithValue("?", w.Value)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using

        GB_Helper.DB.AnzahlTitelscans_Neu_Setzen(CD_ID, False)
        Jetzt_CDs_Zaehlen = True
        If Loaded_CDs Then
            Try
                frm_CDs.CDS_Auflisten(True)
            Catch ex As Exception
            End Try
        End If
        Return CD_ID
    End Function

    Private Shared Function EinfuegeSQL(ByVal Tabelle As String, ByVal Werte As List(Of KeyValuePair(Of String, Object))) As String
        Dim Spalten As New List(Of String), Marken As New List(Of String)
        For Each w As KeyValuePair(Of String, Object) In Werte
            Spalten.Add(w.Key)
            Marken.Add("?")
        Next
        Return "INSERT INTO " & Tabelle & " (" & String.Join(", ", Spalten) & ") VALUES (" & String.Join(", ", Marken) & ")"
    End Function

#End Region

    Private Sub btn_Schliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Schliessen.Click
        Close()
    End Sub

    Private Sub frm_CDarchivieren_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        tmr_Freedb.Enabled = False
        tmr_Einlesen.Enabled = False
        AbspielenStoppen()
        Try
            AudioDjStudio1.EnableCdMonitor(False)
        Catch ex As Exception
        End Try
        If WindowState = FormWindowState.Normal Then CUsettings.Archivieren.Bounds = Bounds
        Geoeffnet_CDArchivieren = False
    End Sub

End Class
