' Archives a manually entered CD: the insert routine turns the duration column of Grid1 into
' milliseconds, builds one parameterised INSERT for the CDS table plus one per grid row for
' Tracks, moves any cover images from the session temp folder into the database cover folders, and
' then runs all statements on a single OleDb connection. Every value bound to a "?" is appended to
' a list in the same order as its placeholder, and ParameterSetzen binds that list by position, so
' the order of Add calls and "?" markers must stay in step. The track-count handler sizes Grid1
' and assigns the cell styles and rating choices that the insert routine later reads back.
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports GB_Helper
Imports GB_Helper.GBFunc
Imports GB_Helper.GBFF
Imports GB_Helper.DB
Imports mod_iTunes

Partial Public Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub CD_Ins_Archiv()
        Dim cmd As OleDbCommand
        Dim i As Integer
        ' Column NAME_1 keeps a track's file path in its user data; empty user data means the row
        ' has no file, which the track insert checks.
        Dim les As Integer = getColNoFromName("NAME_1")
        Dim dauLE As Integer = getColNoFromName("NAME_5")
        Dim gesamtDauerMillis As Double
        Dim CD_ID As String
        Dim dauer As Double = 0
        Dim strSQL As String
        Dim oMyData_AddTrack As OleDbConnection
        Dim astrDauer() As String
        Dim mc As Double
        Dim zeil As Integer
        Dim Titel_sql As String
        Dim rowTitel As Integer
        Dim FileID As String
        Dim Wertung As Integer
        Dim strWertung As String
        ' Values for the "?" placeholders of the CDS insert, collected strictly in placeholder
        ' order.
        Dim cdWerte As New System.Collections.Generic.List(Of String)
        Dim trackWerte As System.Collections.Generic.List(Of String)

        ' Row 0 is the header row, so track rows start at 1.
        For zeil = 1 To Grid1.Rows.Count - 1
            ' Text with one part is read as seconds, with two parts as minutes:seconds, and three
            ' or more parts leave 0. Each part goes through AllowedChars with the digit set first.
            ' Example: "3:25" gives 3*60*1000 + 25*1000 = 205000, and "90" gives 90000.
            astrDauer = Split(Grid1.GetData(zeil, dauLE), ":")
            mc = 0
            If astrDauer.Length = 1 Then
                If astrDauer(0) = "" Then
                    mc = 0
                Else
                    mc = Val(AllowedChars(astrDauer(0), "0123456789")) * 1000
                End If
            ElseIf astrDauer.Length = 2 Then
                mc = Val(AllowedChars(astrDauer(0), "0123456789")) * 60 * 1000 + Val(AllowedChars(astrDauer(1), "0123456789")) * 1000
            End If
            ' Raw milliseconds are stored as cell user data and the visible text is rewritten in
            ' minute/second form. The total duration and each track's TLength read this user data,
            ' so this loop must run before either.
            Grid1.SetUserData(zeil, dauLE, Format(mc, "###############0"))
            Grid1.SetData(zeil, dauLE, MilliSekunden_zu_MinutenSekundenString(mc))
            dauer = dauer + mc
        Next

        ' One new GUID-based ID with a "cd-" prefix serves as CDS.CDID, as the CDID of every track
        ' row and as the file name of the cover images.
        CD_ID = "cd-" & Trim(LCase(System.Guid.NewGuid.ToString))

        strSQL = "INSERT INTO CDS (ID, CDID, Driveletter, DiskVolName, DiskSerial, DiskTotalSpace, istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, "
        strSQL = strSQL & "KateID, CDDBID, DLabel, DArtist, DSortArtist, DAlbum, DGenre, DLength, DNo1, DNo2, DNote, TrackCount, DType, DSampler, istMaxi, Kaufdatum, Publisher, ReleaseDatum, "
        strSQL = strSQL & "Jahr, Titelscancount, istVerliehen, VerliehenAn, VerliehenDatum, VerleihNotiz, ErwRueckgabe, istAusgeliehen, AusgeliehenVon, AusgeliehenDatum, AusleihNotiz, "
        strSQL = strSQL & "AusLeihRueckgabe, BezugsQuelle, Kaufpreis, AufbewOrt, Wertung, LargeImgUrl, MediumImgUrl, SmallImgUrl, "
        ' ID comes from NeueDBID. The remaining values are a mix of inline literals and "?"
        ' placeholders, in the column order listed.
        strSQL = strSQL & "ArchivedDatum, Wunschliste, imBesitz, Studio, Komponist, Dirigent, Orchester, Choere, Solisten) VALUES (" & NeueDBID(DBTabelle.CDS) & ", "

        ' Total length is summed from the millisecond user data written above.
        gesamtDauerMillis = 0
        dauLE = getColNoFromName("NAME_5")
        For zeil = 1 To Grid1.Rows.Count - 1
            gesamtDauerMillis = gesamtDauerMillis + Val(Grid1.GetUserData(zeil, dauLE))
        Next

        ' An empty label defaults to "Album - Artist". If both fields are empty this gives " - ",
        ' which the trimming below reduces to "" and so triggers the timestamp fallback.
        If Trim(txt_Bezeichnung.Text) = "" Then
            txt_Bezeichnung.Text = txt_Album.Text & " - " & txt_Artist.Text
        End If

        ' Führende und endende Leerzeichen und Bindestriche entfernen:
baustelle:
        ' Strips one leading space or hyphen per jump until none is left, e.g. " - Artist" becomes
        ' "Artist".
        If Microsoft.VisualBasic.Left(txt_Bezeichnung.Text, 1) = " " Or Microsoft.VisualBasic.Left(txt_Bezeichnung.Text, 1) = "-" Then
            txt_Bezeichnung.Text = Microsoft.VisualBasic.Right(txt_Bezeichnung.Text, Len(txt_Bezeichnung.Text) - 1)
            GoTo baustelle
        End If

        ' Strips trailing spaces and hyphens the same way, e.g. "Album - " becomes "Album".
        While Microsoft.VisualBasic.Right(txt_Bezeichnung.Text, 1) = " " Or Microsoft.VisualBasic.Right(txt_Bezeichnung.Text, 1) = "-"
            txt_Bezeichnung.Text = Microsoft.VisualBasic.Left(txt_Bezeichnung.Text, Len(txt_Bezeichnung.Text) - 1)
        End While

        txt_Bezeichnung.Text = Trim(txt_Bezeichnung.Text)
        ' /Führende und endende Leerzeichen und Bindestriche entfernen

        If txt_Bezeichnung.Text = "" Then txt_Bezeichnung.Text = "CD - " & Format(Now, "G")

        ' CDID placeholder.
        strSQL = strSQL & "?, "
        cdWerte.Add(CD_ID)
        ' Driveletter, DiskVolName and DiskSerial are empty; DiskTotalSpace and istMP3Disk are 0.
        strSQL = strSQL & "'', '', '', " & CLng(0) & ", " & CLng(0) & ", "
        strSQL = strSQL & "?, "
        cdWerte.Add(TextMaxLaenge(AllowedChars(txt_EAN.Text, "0123456789 -"), 100))
        ' The ASIN placeholder is followed by istAusgewaehlt = 0 and istVonHand = 1, which marks
        ' the record as entered by hand.
        strSQL = strSQL & "?, " & CLng(0) & ", " & CLng(1) & ", "
        cdWerte.Add(Remove_Sonderzeichen(LabelX4.Tag, True, 50, False))
        ' KateID is the Name of the selected category tree node; CDDBID stays empty.
        strSQL = strSQL & "?, "
        cdWerte.Add(cbo_Kategorie.SelectedNode.Name)
        strSQL = strSQL & "'', "
        ' DLabel, then DArtist, DSortArtist and DAlbum, each cut to its length by
        ' Remove_Sonderzeichen.
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Bezeichnung.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Artist.Text, True, 250, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(txt_Artist.Text), True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Album.Text, True, 250, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(cbo_Genre.Text, True, 250, False))
        ' DLength is written inline as whole milliseconds.
        strSQL = strSQL & Format(gesamtDauerMillis, "####################0") & ", "
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Nummer1.Text, True, 255, False))
        ' With automatic numbering on, the control is overwritten before it is read, so the number
        ' from NextDNo2 is the one stored. An empty control gives DNo2 = 0.
        If CUsettings.Archivieren.Automatisch_Nummerieren Then num_Nummer2.Value = NextDNo2()
        If num_Nummer2.ValueObject Is Nothing Then
            strSQL = strSQL & "0, "
        Else
            strSQL = strSQL & Format(num_Nummer2.Value, "####################0") & ", "
        End If
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Notiz.Text, True, 65000, False))
        ' TrackCount is the row count minus the header row; DType follows as 0, then the sampler
        ' and maxi flags as 1 or 0.
        strSQL = strSQL & Format(Grid1.Rows.Count - 1, "#####0") & ", "
        strSQL = strSQL & CLng(0) & ", "
        If chk_Sampler.Checked Then
            strSQL = strSQL & CLng(1) & ", "
        Else
            strSQL = strSQL & CLng(0) & ", "
        End If
        If chk_MaxiCD.Checked Then
            strSQL = strSQL & CLng(1) & ", "
        Else
            strSQL = strSQL & CLng(0) & ", "
        End If

        ' Kaufdatum, Publisher and ReleaseDatum go in as text; Jahr is 0 when the year control is
        ' empty.
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Kaufdatum.Text, True, 50, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Herausgeber.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Releasedate.Text, True, 250, False))
        If num_Jahr.ValueObject Is Nothing Then
            strSQL = strSQL & "0, "
        Else
            strSQL = strSQL & Format(num_Jahr.Value, "###0") & ", "
        End If
        ' Titelscancount is 0, followed by ten literal defaults for the lending and borrowing
        ' columns from istVerliehen to AusLeihRueckgabe.
        strSQL = strSQL & "0, "
        strSQL = strSQL & "0, '', 0, '', 0, 0, '', 0, '', 0, "

        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Bezugsquelle.Text, True, 255, False))

        If num_Kaufpreis.ValueObject Is Nothing Then
            strSQL = strSQL & Format(0, "0") & ", "
        Else
            ' The price is formatted with two decimals and any comma becomes a dot, so a locale
            ' that prints "12,50" still gives the SQL literal 12.50.
            strSQL = strSQL & Replace(Format(num_Kaufpreis.Value, "###########0.00"), ",", ".") & ", "
        End If

        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_AufbewOrt.Text, True, 255, False))
        ' Wertung is the combo's index; with nothing selected SelectedIndex is -1 and "-1" is
        ' written.
        strSQL = strSQL & Format(cbo_Bewertung.SelectedIndex, "#0") & ", "
        ' LargeImgUrl comes from LabelX39.Tag; MediumImgUrl and SmallImgUrl stay empty.
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(LabelX39.Tag, True, 255, False))

        strSQL = strSQL & "'', "
        strSQL = strSQL & "'', "
        ' ArchivedDatum is the serial number from DateToSerialNow, formatted as an integer.
        strSQL = strSQL & Format(DateToSerialNow, "########0") & ", "
        If chk_Wunschliste.Checked Then
            strSQL = strSQL & CLng(1) & ", "
        Else
            strSQL = strSQL & CLng(0) & ", "
        End If
        If chk_inBesitz.Checked Then
            strSQL = strSQL & CLng(1) & ", "
        Else
            strSQL = strSQL & CLng(0) & ", "
        End If
        ' Studio through Solisten close the value list, and the last one closes the parenthesis.
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Studio.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Komponist.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Dirigent.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Orchester.Text, True, 255, False))
        strSQL = strSQL & "?, "
        cdWerte.Add(Remove_Sonderzeichen(txt_Choere.Text, True, 255, False))
        strSQL = strSQL & "?)"
        cdWerte.Add(Remove_Sonderzeichen(txt_Solisten.Text, True, 255, False))

        ' Track statements are only collected here, as SQL/value pairs, and they run after the CDS
        ' row has been inserted.
        Dim myNewCDDAInfos As New ArrayList

        ' Track IDs run on from the first new ID: row 1 gets intTrackID and row 3 gets intTrackID
        ' + 2.
        Dim intTrackID As Integer = CInt(Val(NeueDBID(DBTabelle.Tracks)))
        For rowTitel = 1 To Grid1.Rows.Count - 1
            ' einfach die ID um eins hochzählen
            Titel_sql = "INSERT INTO Tracks (ID, CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, FileID, Komponist, Dirigent, Orchester) VALUES (" & Format(intTrackID + rowTitel - 1, "##############0") & ", "
            trackWerte = New System.Collections.Generic.List(Of String)
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(CD_ID)
            ' TrackNo is the grid row number.
            Titel_sql = Titel_sql & Format(rowTitel, "###0") & ", "
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(Grid1.GetData(rowTitel, getColNoFromName("NAME_3")), True, 255, False))
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(Grid1.GetData(rowTitel, getColNoFromName("NAME_4")), True, 255, False))
            Titel_sql = Titel_sql & "?, "
            ' TNote comes from the NAME_7 notes column.
            trackWerte.Add(Remove_Sonderzeichen(Grid1.GetData(rowTitel, getColNoFromName("NAME_7")), True, 65500, False))
            ' TLength and TLFormated both come from the millisecond user data set in the first
            ' loop.
            Titel_sql = Titel_sql & Format(CDbl(Grid1.GetUserData(rowTitel, dauLE)), "#######################0") & ", "
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(MilliSekunden_zu_MinutenSekundenString(CDbl(Grid1.GetUserData(rowTitel, dauLE))), True, 20, False))
            FileID = ""


            ' A row without a file writes TMMFile and TMMFileLength as literals and adds no value.
            ' Otherwise the path is bound, FileID is derived from it, and the length is the
            ' duration AGenie measures after analysing the file. The value list grows only when a
            ' "?" is added.
            If Grid1.GetUserData(rowTitel, les) = "" Then
                Titel_sql = Titel_sql & "'', 0, "
            Else
                Titel_sql = Titel_sql & "?, "
                trackWerte.Add(Remove_Sonderzeichen(Grid1.GetUserData(rowTitel, les), True, 255, False))
                FileID = GetFileIDFromFilename(Grid1.GetUserData(rowTitel, les), False)

                AGenie.AUDIOAnalyzeFile(Grid1.GetUserData(rowTitel, les))
                Titel_sql = Titel_sql & Format(AGenie.AUDIOGetDurationMillis(), "#################0") & ", "
            End If

            ' Lyric comes from the NAME_6 column.
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(Grid1.GetData(rowTitel, getColNoFromName("NAME_6")), True, 64000, False))

            ' Wertung
            strWertung = "0"
            ' The rating text is matched against the twelve texts LangTxt(721) to LangTxt(732),
            ' the same list the grid combo offers. The matching index 0 to 11 is stored, and text
            ' with no match stores 0.
            For Wertung = 0 To 11
                If Grid1.GetData(rowTitel, getColNoFromName("NAME_8")) = LangTxt(721 + Wertung) Then strWertung = Format(Wertung, "#0")
            Next

            ' Rating is followed by LyTmr1 = 7000 and LyTmr2 = 1, then the FileID placeholder,
            ' which is empty for rows without a file.
            Titel_sql = Titel_sql & strWertung & ", " & "7000, 1, ?, "
            trackWerte.Add(FileID)

            ' Komponist, Dirigent and Orchester for every track are copied from the CD-level
            ' fields.
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(txt_Komponist.Text, True, 255, False))
            Titel_sql = Titel_sql & "?, "
            trackWerte.Add(Remove_Sonderzeichen(txt_Dirigent.Text, True, 255, False))
            Titel_sql = Titel_sql & "?)"
            trackWerte.Add(Remove_Sonderzeichen(txt_Orchester.Text, True, 255, False))
            myNewCDDAInfos.Add(New System.Collections.Generic.KeyValuePair(Of String, System.Collections.Generic.List(Of String))(Titel_sql, trackWerte))
        Next

        ' Cover verschieben, zuvor prüfen ob ein Cover im Tag überhaupt vorhanden ist, da dies optional ist.

        If ReflectionImage1.Tag <> "" Then
            ' Each of the three cover sizes found in the temp folder is copied to
            ' Cover\<size>\<CD_ID>.jpg, replacing any existing file. The temp file is deleted only
            ' after a successful copy; a failed delete is ignored, and a failed copy is shown but
            ' does not stop archiving.
            If System.IO.File.Exists(SessionTemp & "large_" & ReflectionImage1.Tag) Then
                Try
                    System.IO.File.Copy(SessionTemp & "large_" & ReflectionImage1.Tag, GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CD_ID & ".jpg", True)
                    Try
                        System.IO.File.Delete(SessionTemp & "large_" & ReflectionImage1.Tag)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            If System.IO.File.Exists(SessionTemp & "medium_" & ReflectionImage1.Tag) Then
                Try
                    System.IO.File.Copy(SessionTemp & "medium_" & ReflectionImage1.Tag, GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & CD_ID & ".jpg", True)
                    Try
                        System.IO.File.Delete(SessionTemp & "medium_" & ReflectionImage1.Tag)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If

            If System.IO.File.Exists(SessionTemp & "small_" & ReflectionImage1.Tag) Then
                Try
                    System.IO.File.Copy(SessionTemp & "small_" & ReflectionImage1.Tag, GlobalSettings.Ordner_Datenbank & "Cover\Small\" & CD_ID & ".jpg", True)
                    Try
                        System.IO.File.Delete(SessionTemp & "small_" & ReflectionImage1.Tag)
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If

        ' A single connection and command carry the CDS insert and every track insert.
        oMyData_AddTrack = New OleDbConnection(oConnConStr)
        cmd = New OleDbCommand()
        cmd.Connection = oMyData_AddTrack
        oMyData_AddTrack.Open()

        cmd.CommandText = strSQL
        ParameterSetzen(cmd, cdWerte)

        ' If the CDS insert fails, the connection is closed and the method returns, so no tracks
        ' are inserted, the counter is not raised and the list is not refreshed.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
            oMyData_AddTrack.Close()
            oMyData_AddTrack.Dispose()
            Exit Sub
        End Try


        ' Each track insert runs on its own. A failure is shown and the loop carries on with the
        ' next track.
        For i = 0 To myNewCDDAInfos.Count - 1
            Dim eintrag As System.Collections.Generic.KeyValuePair(Of String, System.Collections.Generic.List(Of String)) = CType(myNewCDDAInfos(i), System.Collections.Generic.KeyValuePair(Of String, System.Collections.Generic.List(Of String)))
            cmd.CommandText = eintrag.Key
            ParameterSetzen(cmd, eintrag.Value)

            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next
        oMyData_AddTrack.Close()
        oMyData_AddTrack.Dispose()

        ' The manual-entry counter rises once the CDS row exists, even if some track inserts
        ' failed.
        CUsettings.Nutz.CD_Manuell_Eingegeben = CUsettings.Nutz.CD_Manuell_Eingegeben + 1

        AnzahlTitelscans_Neu_Setzen(CD_ID, False)

        ' The CD list on frm_CDs is refreshed only when Loaded_CDs is set.
        If Loaded_CDs Then
            frm_CDs.CDS_Auflisten(True)
        End If
    End Sub

    ''' <summary>
    ''' OleDb matches "?" placeholders by position and ignores the parameter name. Parameters are
    ''' cleared first because the same command is reused for every statement, and Nothing is bound
    ''' as an empty string.
    ''' </summary>
    Private Sub ParameterSetzen(ByVal cmd As OleDbCommand, ByVal werte As System.Collections.Generic.List(Of String))
        cmd.Parameters.Clear()
        For Each wert As String In werte
            cmd.Parameters.AddWithValue("?", If(wert, String.Empty))
        Next
    End Sub


#Region "Auto-Events.vb"
    Private Sub btn_Close_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) _
                   Handles btn_Close.Click
        Me.Close()
    End Sub

    Private Sub cbo_AnzTracks_SelectedIndexChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                   Handles cbo_AnzTracks.SelectedIndexChanged
        With Grid1
            .BeginUpdate()

            ' Rows.Count is the combo index plus 2, so index 0 gives the header plus one track
            ' row. Lowering the count drops rows from the end.
            .Rows.Count = cbo_AnzTracks.SelectedIndex + 2
            .AutoSizeCols(10)

            Dim les As Integer = getColNoFromName("NAME_1")
            .Cols(les).Width = 18

            ' Ständiger Style: "Titel"
            Dim styTitel As CellStyle = Grid1.Styles.Add("Titel")
            With styTitel
                .BackColor = Color.White
                .ForeColor = Color.Black
                .TextAlign = TextAlignEnum.LeftCenter
            End With

            ' Ständiger Style: "Dauer"
            Dim styAktSzene As CellStyle = Grid1.Styles.Add("Dauer")
            With styAktSzene
                .BackColor = Color.White
                .ForeColor = Color.Black

                .TextAlign = TextAlignEnum.RightCenter
                ' Duration cells are edited through MaskedTextBox1.
                .Editor = MaskedTextBox1
            End With

            Dim stylePlay As CellStyle = Grid1.Styles.Add("Play")
            With stylePlay
                .ImageAlign = ImageAlignEnum.CenterCenter
                .BackColor = Color.White
            End With

            Dim styWertung As CellStyle = Grid1.Styles.Add("WERTUNG")
            With styWertung
                .BackColor = Color.White
                .ForeColor = Color.Black
                .Font = New Font(SysScreenFontName, 9, FontStyle.Regular)

                ' Builds the "|"-separated choice list from LangTxt(721) to LangTxt(732), the
                ' twelve texts whose positions the insert routine stores as the rating.
                Dim s As String = LangTxt(721)
                Dim n As Integer

                For n = 722 To 732
                    s = s & "|" & LangTxt(n)
                Next

                .ComboList = s
                .Display = C1.Win.C1FlexGrid.DisplayEnum.Stack
            End With

            Dim styWertungOffen As CellStyle = Grid1.Styles.Add("WerungOffen")
            With styWertungOffen
                .BackColor = Color.White
                .ForeColor = Color.Black
                .Font = New Font(SysScreenFontName, 9, FontStyle.Regular)
                Dim s As String = LangTxt(721)
                Dim n As Integer

                For n = 722 To 732
                    s = s & "|" & LangTxt(n)
                Next

                .ComboList = s
                .Display = C1.Win.C1FlexGrid.DisplayEnum.Overlay
            End With

            Dim styNotizen As CellStyle = Grid1.Styles.Add("ntz")
            With styNotizen
                .BackColor = Color.Ivory
                ' A ComboList of "..." gives the cell an ellipsis button instead of a drop-down.
                .ComboList = "..."
            End With

            Dim styLyrics As CellStyle = Grid1.Styles.Add("lyr")
            With styLyrics
                .BackColor = Color.White
                .ComboList = "..."
            End With


            ' Zeilen nummerieren und Styles zuweisen
            Dim i As Integer
            For i = 1 To Grid1.Rows.Count - 1
                ' Column 0 shows the row number, e.g. "1.", "2.".
                .SetData(i, 0, Format(i, "") & ".")

                Dim MyCellRange As CellRange
                MyCellRange = Grid1.GetCellRange(i, getColNoFromName("NAME_1"))
                MyCellRange.Style = Grid1.Styles("Play")
                MyCellRange = Grid1.GetCellRange(i, getColNoFromName("NAME_3"))
                MyCellRange.Style = Grid1.Styles("Titel")
                MyCellRange = Grid1.GetCellRange(i, getColNoFromName("NAME_4"))
                MyCellRange.Style = Grid1.Styles("Titel")

                Dim myDauerCellRange As CellRange
                myDauerCellRange = Grid1.GetCellRange(i, getColNoFromName("NAME_5"))
                myDauerCellRange.Style = Grid1.Styles("Dauer")
                Dim myWertung As CellRange
                myWertung = Grid1.GetCellRange(i, getColNoFromName("NAME_8"))
                myWertung.Style = Grid1.Styles("WERTUNG")
                ' NAME_6 - LyricLink sichtbar machen
                Dim myCellRangeLyr As CellRange
                myCellRangeLyr = Grid1.GetCellRange(i, getColNoFromName("NAME_6"))
                myCellRangeLyr.Style = Grid1.Styles("lyr")
                ' /NAME_6 - LyricLink sichtbar machen

                ' NAME_7 - Notiz sichtbar machen
                Dim myCellRange_ntz As CellRange
                myCellRange_ntz = Grid1.GetCellRange(i, getColNoFromName("NAME_7"))
                myCellRange_ntz.Style = Grid1.Styles("ntz")
                ' /NAME_7 - Notiz sichtbar machen

                If Grid1.GetData(i, getColNoFromName("NAME_8")) = "" Then
                    ' An empty rating cell gets the first choice, which the insert routine stores
                    ' as rating 0.
                    Grid1.SetData(i, getColNoFromName("NAME_8"), LangTxt(721), True)
                End If
            Next i
            .EndUpdate()
        End With
    End Sub


#End Region
End Class
