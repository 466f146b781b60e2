Imports System.Data.OleDb
Imports GB_Helper
Imports GB_Helper.GBFunc
Imports GB_Helper.GBFF
Imports GB_Helper.DB

Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Adds the CD shown in the form to the archive, then closes the form, or, in the "add and go on
    ''' searching" mode, clears the CD details for the next hit.
    ''' </summary>
    Private Sub btn_CDuebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDuebernehmen.Click
        ' The CD is written while the form still holds its values. Only afterwards does
        ' Uebernommen close the form or clear the details.
        CD_Ins_Archiv()
        Uebernommen()
    End Sub

    ''' <summary>Switches the mode (captions as in SetLangtexte), saves it and adds the CD like btn_CDuebernehmen.</summary>
    Private Sub btn_CDuebernehmen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDuebernehmen2.Click
        ' The mode is toggled before anything is written. This click therefore both switches the
        ' saved mode and adds the current CD, and Uebernommen below acts on the new mode.
        CUsettings.CDausInet.UebernehmenWeitersuchen = Not CUsettings.CDausInet.UebernehmenWeitersuchen
        If CUsettings.CDausInet.UebernehmenWeitersuchen = False Then
            ' The two captions trade places with the mode, so btn_CDuebernehmen always shows the
            ' text for the current mode.
            btn_CDuebernehmen.Text = LangTxt(765)
            btn_CDuebernehmen2.Text = LangTxt(766)
        Else
            btn_CDuebernehmen.Text = LangTxt(766)
            btn_CDuebernehmen2.Text = LangTxt(765)
        End If
        WP.Save_CU_Settings("", False)
        CD_Ins_Archiv()
        Uebernommen()
    End Sub

    ''' <summary>The hint fills the place of the CD details while no CD is shown (as Load sets them up).</summary>
    Private Sub Panel_CDInfo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_CDInfo.VisibleChanged
        Panel_Hinweis.Visible = Not Panel_CDInfo.Visible
    End Sub

    ''' <summary>
    ''' This runs after every CD_Ins_Archiv call, also when the CD INSERT reported an error and
    ''' returned early. With the mode off it closes the form through the close button's handler.
    ''' Otherwise it readies the form for the next hit.
    ''' </summary>
    Private Sub Uebernommen()
        If CUsettings.CDausInet.UebernehmenWeitersuchen = False Then
            btn_Close_Click(Nothing, Nothing)
        Else
            ClearCDInfo()
            ' Hiding Panel_CDInfo brings back Panel_Hinweis through Panel_CDInfo_VisibleChanged.
            ' The add button stays disabled until EinzelCD_Oeffnen fills in the next CD and
            ' enables it again.
            Panel_CDInfo.Visible = False
            btn_CDuebernehmen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Writes the CD (table CDS) and its tracks (table Tracks) as frm_CDvonHand does, marked as not
    ''' entered by hand, with the product's ASIN (LabelX4.Tag) and cover address (LabelX39.Tag); the
    ''' cover in the three sizes EinzelCD_Oeffnen cached (Cache\Cover\large_|medium_|small_ + the name in
    ''' ReflectionImage1.Tag) becomes the CD's cover.
    ''' </summary>
    Private Sub CD_Ins_Archiv()
        ' These look up the NAME_n columns that EinzelCD_Oeffnen creates. The NAME_1 user data
        ' holds a linked file path, and NAME_5 holds the duration.
        Dim les As Integer = getColNoFromName("NAME_1")
        Dim dauLE As Integer = getColNoFromName("NAME_5")
        Dim gesamtDauerMillis As Double = 0
        Dim strSQL As String
        Dim cdWerte As New List(Of String)

        ' Durations in the grid are "m:ss"; the milliseconds go into the cell's user data.
        For zeil As Integer = 1 To Grid1.Rows.Count - 1
            ' For example, "3:05" gives 3*60*1000 + 5*1000 = 185000 ms and a bare "45" gives 45000
            ' ms. An empty cell or text with more than one colon gives 0.
            Dim astrDauer() As String = Split(CStr(Grid1.GetData(zeil, dauLE)), ":")
            Dim mc As Double = 0
            If astrDauer.Length = 1 Then
                If astrDauer(0) <> "" Then mc = Val(AllowedChars(astrDauer(0), "0123456789")) * 1000
            ElseIf astrDauer.Length = 2 Then
                mc = Val(AllowedChars(astrDauer(0), "0123456789")) * 60 * 1000 + Val(AllowedChars(astrDauer(1), "0123456789")) * 1000
            End If
            ' The track INSERTs below read TLength and TLFormated back from this user data. The
            ' cell text is rewritten from the same value, and the sum becomes the CD's DLength.
            Grid1.SetUserData(zeil, dauLE, Format(mc, "###############0"))
            Grid1.SetData(zeil, dauLE, MilliSekunden_zu_MinutenSekundenString(mc))
            gesamtDauerMillis = gesamtDauerMillis + mc
        Next

        ' The "cd-" plus lowercase GUID key links the CD row, its track rows and the copied cover
        ' files.
        Dim CD_ID As String = "cd-" & Trim(LCase(System.Guid.NewGuid.ToString))

        If Trim(txt_Bezeichnung.Text) = "" Then txt_Bezeichnung.Text = txt_Album.Text & " - " & txt_Artist.Text
        ' Trimming spaces and dashes turns an all-empty " - " fallback into "", which then
        ' triggers the date-based label below.
        txt_Bezeichnung.Text = Trim(txt_Bezeichnung.Text).Trim(" "c, "-"c)
        If txt_Bezeichnung.Text = "" Then txt_Bezeichnung.Text = "CD - " & Format(Now, "G")

        ' Numbers, flags and the new ID are formatted straight into the text, and every user text
        ' goes through a "?". OleDb binds by position only, so adding a column means inserting its
        ' "?" and its cdWerte entry at matching places.
        strSQL = "INSERT INTO CDS (ID, CDID, Driveletter, DiskVolName, DiskSerial, DiskTotalSpace, istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, "
        strSQL = strSQL & "KateID, CDDBID, DLabel, DArtist, DSortArtist, DAlbum, DGenre, DLength, DNo1, DNo2, DNote, TrackCount, DType, DSampler, istMaxi, Kaufdatum, Publisher, ReleaseDatum, "
        strSQL = strSQL & "Jahr, Titelscancount, istVerliehen, VerliehenAn, VerliehenDatum, VerleihNotiz, ErwRueckgabe, istAusgeliehen, AusgeliehenVon, AusgeliehenDatum, AusleihNotiz, "
        strSQL = strSQL & "AusLeihRueckgabe, BezugsQuelle, Kaufpreis, AufbewOrt, Wertung, LargeImgUrl, MediumImgUrl, SmallImgUrl, "
        strSQL = strSQL & "ArchivedDatum, Wunschliste, imBesitz, Studio, Komponist, Dirigent, Orchester, Choere, Solisten) VALUES (" & NeueDBID(DBTabelle.CDS) & ", "

        ' Each "?" is paired with one cdWerte entry, in order.
        strSQL = strSQL & "?, '', '', '', 0, 0, ?, ?, 0, 0, ?, '', ?, ?, ?, ?, ?, " & Format(gesamtDauerMillis, "####################0") & ", ?, "
        cdWerte.Add(CD_ID)
        cdWerte.Add(TextMaxLaenge(AllowedChars(txt_EAN.Text, "0123456789 -"), 100))
        cdWerte.Add(Remove_Sonderzeichen(CStr(LabelX4.Tag), True, 50, False))
        ' "KATEOHNE" is stored when no category node is selected.
        Dim KateID As String = "KATEOHNE"
        If cbo_Kategorie.SelectedNode IsNot Nothing Then KateID = cbo_Kategorie.SelectedNode.Name
        cdWerte.Add(KateID)
        cdWerte.Add(Remove_Sonderzeichen(txt_Bezeichnung.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Artist.Text, True, 250, False))
        cdWerte.Add(Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(txt_Artist.Text), True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Album.Text, True, 250, False))
        cdWerte.Add(Remove_Sonderzeichen(cbo_Genre.Text, True, 250, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Nummer1.Text, True, 255, False))
        ' With automatic numbering, NextDNo2 is asked again just before the INSERT, replacing
        ' whatever the form showed. An empty number control stores 0.
        If CUsettings.Archivieren.Automatisch_Nummerieren Then num_Nummer2.Value = NextDNo2()
        If num_Nummer2.ValueObject Is Nothing Then
            strSQL = strSQL & "0, "
        Else
            strSQL = strSQL & Format(num_Nummer2.Value, "####################0") & ", "
        End If
        ' TrackCount is the grid row count minus the header row. DType is always 0, and the
        ' sampler and maxi check boxes become 1 or 0.
        strSQL = strSQL & "?, " & Format(Grid1.Rows.Count - 1, "#####0") & ", 0, " & If(chk_Sampler.Checked, "1", "0") & ", " & If(chk_MaxiCD.Checked, "1", "0") & ", ?, ?, ?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Notiz.Text, True, 65000, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Kaufdatum.Text, True, 50, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Herausgeber.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Releasedate.Text, True, 250, False))
        If num_Jahr.ValueObject Is Nothing Then
            strSQL = strSQL & "0, "
        Else
            strSQL = strSQL & Format(num_Jahr.Value, "###0") & ", "
        End If
        ' Titelscancount, then the lending fields istVerliehen through AusLeihRueckgabe.
        strSQL = strSQL & "0, 0, '', 0, '', 0, 0, '', 0, '', 0, ?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Bezugsquelle.Text, True, 255, False))
        If num_Kaufpreis.ValueObject Is Nothing Then
            strSQL = strSQL & "0, "
        Else
            ' Replace turns a culture decimal comma into a point for the SQL literal. For example,
            ' 12.5 formats as "12,50" and is stored as 12.50.
            strSQL = strSQL & Replace(Format(num_Kaufpreis.Value, "###########0.00"), ",", ".") & ", "
        End If
        ' A rating combo with no selection (-1) is clamped to 0. MediumImgUrl and SmallImgUrl are
        ' written as empty strings, and ArchivedDatum is DateToSerialNow as a whole number.
        strSQL = strSQL & "?, " & Format(Math.Max(cbo_Bewertung.SelectedIndex, 0), "#0") & ", ?, '', '', " & Format(DateToSerialNow, "########0") & ", "
        cdWerte.Add(Remove_Sonderzeichen(txt_AufbewOrt.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(CStr(LabelX39.Tag), True, 255, False))
        strSQL = strSQL & If(chk_Wunschliste.Checked, "1", "0") & ", " & If(chk_inBesitz.Checked, "1", "0") & ", ?, ?, ?, ?, ?, ?)"
        cdWerte.Add(Remove_Sonderzeichen(txt_Studio.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Komponist.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Dirigent.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Orchester.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Choere.Text, True, 255, False))
        cdWerte.Add(Remove_Sonderzeichen(txt_Solisten.Text, True, 255, False))

        ' One INSERT per track; track IDs run on from one new ID.
        Dim Titel As New List(Of KeyValuePair(Of String, List(Of String)))
        ' NeueDBID is asked only once, and the rows take consecutive IDs. A start of 500 gives
        ' 500, 501 and 502 for three tracks, and TrackNo is the grid row number.
        Dim intTrackID As Integer = CInt(Val(NeueDBID(DBTabelle.Tracks)))
        For rowTitel As Integer = 1 To Grid1.Rows.Count - 1
            Dim trackWerte As New List(Of String)
            Dim Titel_sql As String = "INSERT INTO Tracks (ID, CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, FileID, Komponist, Dirigent, Orchester) VALUES (" & Format(intTrackID + rowTitel - 1, "##############0") & ", "
            Titel_sql = Titel_sql & "?, " & Format(rowTitel, "###0") & ", ?, ?, ?, " & Format(CDbl(Val(Grid1.GetUserData(rowTitel, dauLE))), "#######################0") & ", ?, "
            trackWerte.Add(CD_ID)
            trackWerte.Add(Remove_Sonderzeichen(CStr(Grid1.GetData(rowTitel, getColNoFromName("NAME_3"))), True, 255, False))
            trackWerte.Add(Remove_Sonderzeichen(CStr(Grid1.GetData(rowTitel, getColNoFromName("NAME_4"))), True, 255, False))
            ' NAME_7 holds the track note and goes to TNote. The lyrics in NAME_6 go to Lyric
            ' further down.
            trackWerte.Add(Remove_Sonderzeichen(CStr(Grid1.GetData(rowTitel, getColNoFromName("NAME_7"))), True, 65500, False))
            trackWerte.Add(Remove_Sonderzeichen(MilliSekunden_zu_MinutenSekundenString(CDbl(Val(Grid1.GetUserData(rowTitel, dauLE)))), True, 20, False))
            Dim FileID As String = ""
            Dim Datei As String = CStr(Grid1.GetUserData(rowTitel, les))
            ' A track without a linked file gets an empty TMMFile, TMMFileLength 0 and an empty
            ' FileID.
            If Datei = "" Then
                Titel_sql = Titel_sql & "'', 0, "
            Else
                ' A track linked to a file of the library keeps the file and its own length.
                Titel_sql = Titel_sql & "?, "
                trackWerte.Add(Remove_Sonderzeichen(Datei, True, 255, False))
                FileID = GetFileIDFromFilename(Datei, False)
                ' TMMFileLength is measured from the file itself and can differ from the grid
                ' duration stored in TLength.
                AGenie.AUDIOAnalyzeFile(Datei)
                Titel_sql = Titel_sql & Format(AGenie.AUDIOGetDurationMillis(), "#################0") & ", "
            End If
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(CStr(Grid1.GetData(rowTitel, getColNoFromName("NAME_6"))), True, 64000, False))
            ' The rating text is one of LangTxt(721) to LangTxt(732); its position is stored.
            Dim strWertung As String = "0"
            ' A text that matches none of the twelve entries stores 0.
            For Wertung As Integer = 0 To 11
                If CStr(Grid1.GetData(rowTitel, getColNoFromName("NAME_8"))) = LangTxt(721 + Wertung) Then strWertung = Format(Wertung, "#0")
            Next
            ' LyTmr1 and LyTmr2 are fixed literals. Each track row repeats the CD's composer,
            ' conductor and orchestra.
            Titel_sql = Titel_sql & strWertung & ", 7000, 1, ?, ?, ?, ?)"
            trackWerte.Add(FileID)
            trackWerte.Add(Remove_Sonderzeichen(txt_Komponist.Text, True, 255, False))
            trackWerte.Add(Remove_Sonderzeichen(txt_Dirigent.Text, True, 255, False))
            trackWerte.Add(Remove_Sonderzeichen(txt_Orchester.Text, True, 255, False))
            ' Track statements are only collected here. They run after the CD row, on the same
            ' connection.
            Titel.Add(New KeyValuePair(Of String, List(Of String))(Titel_sql, trackWerte))
        Next

        ' The cached cover becomes the CD's cover (the cache keeps its copy for later searches).
        If CStr(ReflectionImage1.Tag) <> "" Then
            ' Each pair maps a cache prefix to a Cover subfolder, and the copy is named after
            ' CD_ID. Missing cache files are skipped, existing targets are overwritten, and copy
            ' errors are swallowed, so the INSERTs still run.
            For Each Groesse As String() In {New String() {"large_", "Large"}, New String() {"medium_", "Medium"}, New String() {"small_", "Small"}}
                Dim Quelle As String = GlobalSettings.Ordner_Datenbank & "Cache\Cover\" & Groesse(0) & CStr(ReflectionImage1.Tag)
                If System.IO.File.Exists(Quelle) Then
                    Try
                        MakeDir(GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse(1) & "\")
                        System.IO.File.Copy(Quelle, GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse(1) & "\" & CD_ID & ".jpg", True)
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If

        ' The CD row goes in first. If it fails, the message is shown and the method returns
        ' before any track is written. A failing track INSERT is reported, and the remaining
        ' tracks are still tried.
        Using Verbindung As New OleDbConnection(oConnConStr)
            Verbindung.Open()
            Dim cmd As New OleDbCommand(strSQL, Verbindung)
            ParameterSetzen(cmd, cdWerte)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try
            For Each Eintrag As KeyValuePair(Of String, List(Of String)) In Titel
                cmd.CommandText = Eintrag.Key
                ParameterSetzen(cmd, Eintrag.Value)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next
        End Using

        ' These steps run only after the CD INSERT succeeded. They count the CD, call
        ' AnzahlTitelscans_Neu_Setzen for the new ID, and refresh the CD list when it is loaded.
        CUsettings.Nutz.CD_Internet_Gesucht = CUsettings.Nutz.CD_Internet_Gesucht + 1
        AnzahlTitelscans_Neu_Setzen(CD_ID, False)
        If Loaded_CDs Then frm_CDs.CDS_Auflisten(True)
    End Sub

    ''' <summary>The values for the "?" placeholders, by position; Nothing becomes "".</summary>
    Private Sub ParameterSetzen(ByVal cmd As OleDbCommand, ByVal werte As List(Of String))
        ' The same command is reused for the CD and every track, so the old values must be removed
        ' before the next statement's values are added.
        cmd.Parameters.Clear()
        For Each wert As String In werte
            cmd.Parameters.AddWithValue("?", If(wert, String.Empty))
        Next
    End Sub

End Class
