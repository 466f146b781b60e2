' Builds an export list from the CDs currently shown in Lvw_CDs, saves it as an Excel or
' tab-separated text file, then opens it. ListeExportieren first shapes frmMain.GridPrinter into a
' header row with 39 CD columns, or 48 when mitTitel adds 9 track columns. It then queries the
' database once per listed CD ID and appends one grid row per CD, or one row per track when tracks
' are included. Category names come from ArrKateID and ArrKateName, which recursiveKategorien
' fills from the category tree before the loop starts. A SimpleProgress window shows progress, and
' SProgressCancel, checked after each CD, ends the run early without saving. The finished grid is
' written in the format chosen by the file name's extension and opened with its associated
' program.
Imports System.Data.OleDb
Imports DevComponents.AdvTree
Imports AudioCDArchiv7.WP_Module1
Imports C1.Win.C1FlexGrid


Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dateiname chooses the output format by its extension, and mitTitel adds track columns and
    ''' track rows. The grid in frmMain.GridPrinter is reused: it is cut back to its header row and
    ''' cleared on each call, so content from an earlier export is lost.
    ''' </summary>
    Private Sub ListeExportieren(ByVal Dateiname As String, ByVal mitTitel As Boolean)

        ' The wait cursor is set and DoEvents runs so that the cursor change is painted before the
        ' long blocking work starts.
        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        ' Es werden aus der aktuellen DB alle zur Zeit in der ListView vorhandenen ListViewItems direkt aus der DB abgefragt und in das Grid übertragen:

        ' Die aktuell vorhandene Anzahl von Items im lvw_Cds abfragen bzw. Array aller geladenen IDs erstellen:
        Dim ArCDIDs As New ArrayList
        ' IDs are taken from each ListView item's Name in display order. The export therefore
        ' follows the list's current contents and order, and the running number in column 0
        ' matches that order.
        Dim Cat As Integer = 0
        For Cat = 0 To Lvw_CDs.Items.Count - 1
            ArCDIDs.Add(Lvw_CDs.Items(Cat).Name)
        Next


        ' Star strings are indexed by a rating value. Index 0 gives an empty cell, 1 gives a dash,
        ' and each further step adds half a star: rating 5 gives "★★" and 11 gives five full
        ' stars. Ratings must lie in 0 to 11 to index this array.
        Dim ArStar() As String = {"", "―", "☆", "★", "★☆", "★★", "★★☆", "★★★", "★★★☆", "★★★★", "★★★★☆", "★★★★★"}

        Dim rStyle As CellStyle
        Dim rStyleL As CellStyle
        Dim rStyleR As CellStyle
        ' Three named cell styles are added to the grid: TL is left-aligned, TR right-aligned and
        ' TC centered. All three have no word wrap and are typed as String, so numbers and dates
        ' are stored as preformatted text.
        rStyleL = frmMain.GridPrinter.Styles.Add("TL") ' "Text" links bündig
        With rStyleL
            .TextAlign = TextAlignEnum.LeftTop
            .WordWrap = False
            .DataType = GetType(String)
        End With
        rStyleR = frmMain.GridPrinter.Styles.Add("TR") ' "Text" rechts bündig
        With rStyleR
            .TextAlign = TextAlignEnum.RightTop
            .WordWrap = False
            .DataType = GetType(String)
        End With
        rStyle = frmMain.GridPrinter.Styles.Add("TC") ' "Text" zentriert bündig
        With rStyle
            .TextAlign = TextAlignEnum.CenterTop
            .WordWrap = False
            .DataType = GetType(String)
        End With


        With frmMain.GridPrinter

            ' suspend layout until we're done setting up
            .BeginUpdate()

            ' Only the header row remains, as the single fixed row. Data rows are appended one by
            ' one in the loop by raising Rows.Count.
            With .Rows
                .Fixed = 1
                .Count = 1
            End With


            ' There are no fixed columns. Columns 0 to 38 hold CD fields; with mitTitel, columns
            ' 39 to 47 hold track fields, giving 48 columns instead of 39.
            With .Cols
                .Fixed = 0
                If mitTitel Then
                    .Count = 48
                Else
                    .Count = 39
                End If

            End With

            ' Clearing after the resize wipes content left from a previous export before the
            ' headers are written.
            .Clear(ClearFlags.All)


            ' Header captions come from GB_Helper.LangTxt by text number. Each column index here
            ' must match the SetData calls in the loop below.
            .SetData(0, 0, GB_Helper.LangTxt(1499))   ' Nr.
            .SetData(0, 1, GB_Helper.LangTxt(1330))   ' Label
            .SetData(0, 2, GB_Helper.LangTxt(1500))   ' Wertung
            .SetData(0, 3, GB_Helper.LangTxt(1307))   ' Kategorie
            .SetData(0, 4, GB_Helper.LangTxt(1418))   ' Album
            .SetData(0, 5, GB_Helper.LangTxt(1417))   ' Artist
            .SetData(0, 6, GB_Helper.LangTxt(1556))   ' TitelAnzahl
            .SetData(0, 7, GB_Helper.LangTxt(1502))   ' Gesamtdauer
            .SetData(0, 8, GB_Helper.LangTxt(1423))   ' Genre
            .SetData(0, 9, GB_Helper.LangTxt(1557))   ' Number1
            .SetData(0, 10, GB_Helper.LangTxt(1558))  ' Number2
            .SetData(0, 11, GB_Helper.LangTxt(1554))  ' Aufbew.Ort
            .SetData(0, 12, GB_Helper.LangTxt(1441))  ' EAN
            .SetData(0, 13, GB_Helper.LangTxt(1341))  ' Publisher
            .SetData(0, 14, GB_Helper.LangTxt(1443))  ' Studio
            .SetData(0, 15, GB_Helper.LangTxt(1559))  ' Jahr
            .SetData(0, 16, GB_Helper.LangTxt(1560))  ' ReleaseDate
            .SetData(0, 17, GB_Helper.LangTxt(1444))  ' Kaufdatum
            .SetData(0, 18, GB_Helper.LangTxt(1561))  ' Bezugsquelle
            .SetData(0, 19, GB_Helper.LangTxt(1445))  ' Kaufpreis

            .SetData(0, 20, GB_Helper.LangTxt(1448))  ' Komponist
            .SetData(0, 21, GB_Helper.LangTxt(1449))  ' Dirigent
            .SetData(0, 22, GB_Helper.LangTxt(1450))  ' Orchester
            .SetData(0, 23, GB_Helper.LangTxt(1451))  ' Choere
            .SetData(0, 24, GB_Helper.LangTxt(1452))  ' Solisten

            .SetData(0, 25, GB_Helper.LangTxt(1562))  ' Titelscancount
            .SetData(0, 26, GB_Helper.LangTxt(1563))  ' Im Besitz
            .SetData(0, 27, GB_Helper.LangTxt(1564))  ' Ausgeliehen
            .SetData(0, 28, GB_Helper.LangTxt(1565))  ' Digital
            .SetData(0, 29, GB_Helper.LangTxt(1566))  ' Maxi
            .SetData(0, 30, GB_Helper.LangTxt(1567))  ' ist Verliehen
            .SetData(0, 31, GB_Helper.LangTxt(1568))  ' verliehen an
            .SetData(0, 32, GB_Helper.LangTxt(1569))  ' verliehen am
            .SetData(0, 33, GB_Helper.LangTxt(1570))  ' erw. Rückgabe
            .SetData(0, 34, GB_Helper.LangTxt(1571))  ' ist ausgeliehen
            .SetData(0, 35, GB_Helper.LangTxt(1572))  ' AusgeliehenVon
            .SetData(0, 36, GB_Helper.LangTxt(1573))  ' ausgeliehen am
            .SetData(0, 37, GB_Helper.LangTxt(1574))  ' erw. Rückgabe
            .SetData(0, 38, GB_Helper.LangTxt(1615))  ' Anmerkung

            ' Track header captions are only written when the track columns exist.
            If mitTitel Then
                .SetData(0, 39, GB_Helper.LangTxt(1575))  ' Titel ID(=Nr.)
                .SetData(0, 40, GB_Helper.LangTxt(1418))  ' Album
                .SetData(0, 41, GB_Helper.LangTxt(1417))  ' Artist
                .SetData(0, 42, GB_Helper.LangTxt(1501))  ' Titel
                .SetData(0, 43, GB_Helper.LangTxt(1502))  ' Gesamtdauer
                .SetData(0, 44, GB_Helper.LangTxt(1500))  ' Wertung Titel
                .SetData(0, 45, GB_Helper.LangTxt(1336))  ' Komponist
                .SetData(0, 46, GB_Helper.LangTxt(1335))  ' Dirigent
                .SetData(0, 47, GB_Helper.LangTxt(1334))  ' Orchester
            End If

            ' set some column style properties
            Dim c As Integer
            ' Alignment is right for numeric and duration columns, centered for the check-mark and
            ' date columns, and left for all others. Columns 39 and 43 only exist when mitTitel is
            ' set, because the loop stops at Cols.Count - 1.
            For c = 0 To .Cols.Count - 1
                Select Case c
                    Case 0, 6, 7, 10, 15, 19, 25, 39, 43  ' alles rechtsbündig; Zahlen und Zeitwerte
                        .Cols(c).Style = rStyleR
                    Case 26 To 30, 32 To 34, 36, 37 ' Wahrheitswerte, Datum
                        .Cols(c).Style = rStyle
                    Case Else
                        .Cols(c).Style = rStyleL

                End Select
            Next

        End With
        ' OK fertig mit dem Grid

        ' neue Connection öffnen
        Dim conncopy As New OleDbConnection(oConnConStr)
        ' Befehl generieren
        Dim command As New OleDbCommand()
        ' One connection and one command are reused for every CD. The connection is closed both on
        ' the normal path and on the cancel path.
        command.Connection = conncopy
        'Readerwerte löschen
        Dim reader As OleDbDataReader = Nothing
        ' Connection öffnen
        conncopy.Open()
        '------------------------------------------------------------------------------------------
        ' Kategorien einlesen und Array's füllen:
        ' -----------------------------------------------------------
        'neu von 7.5.0.513: ---------------------------------------------
        Dim tmpNode As Node = Tree_Kategorien.FindNodeByName("KATEROOT")
        ' The category ID and name lists are recreated empty and then filled by
        ' recursiveKategorien from the KATEROOT node. The KateStr lookup in the loop relies on
        ' both lists holding matching entries at the same index.
        ArrKateID = New ArrayList
        ArrKateName = New ArrayList
        ' The separator is set before the recursion so that it is in effect while the category
        ' lists are filled.
        Tree_Kategorien.PathSeparator = "►"
        'Anzahl verwendeter Kategorien überprüfen
        recursiveKategorien(tmpNode)

        ' The cancel flag is cleared before the progress window opens, so a cancel left over from
        ' an earlier run cannot end this one at once.
        SProgressCancel = False
        ' The progress window is owned by this form and is closed at the cec label on every exit
        ' path.
        Dim Simplex As Form = New SimpleProgress : Simplex.Show(Me)
        SProgBar.Value = 0

        SprogCancel.Enabled = True : SprogCancel.Visible = True

        ' k holds the index of the last appended grid row, across both CD rows and track rows.
        Dim sqlStr As String = "" : Dim k As Integer = 0
        ' One query runs per listed CD ID.
        For ix As Integer = 0 To ArCDIDs.Count - 1
            ' Progress is the share of CDs already started. For example, ix 25 of 50 IDs sets the
            ' bar to 50.
            If SProgBar IsNot Nothing Then SProgBar.Value = CInt((ix / ArCDIDs.Count) * 100)

            If mitTitel Then
                ' Left join: each row carries the CD fields plus one track, in track order. A CD
                ' with no tracks returns one row with empty track fields.
                sqlStr = "SELECT * FROM CDS LEFT JOIN Tracks ON CDS.CDID=Tracks.CDID WHERE CDS.CDID=? ORDER BY Tracks.TrackNo ASC"
            Else
                ' Without tracks, only the CD row itself is read.
                sqlStr = "SELECT * FROM CDS WHERE CDID=?"
            End If
            'ab hier: In der DB abfragen
            ' Command Connection ist neu via Command.Connection
            command.CommandText = sqlStr
            ' Parameters are cleared so that only one value is bound per query. OleDb binds by
            ' position to the single ? placeholder, so the parameter name plays no part in
            ' matching.
            command.Parameters.Clear()
            command.Parameters.AddWithValue("@CDID", CStr(ArCDIDs.Item(ix)))

            reader = command.ExecuteReader


            ' Datensätze durchlaufen
            reader.Read()

            ' The first result row holds the CD fields; with the join every row repeats them, so
            ' they are read only once here. If no row exists, every read below throws and is
            ' caught, and the CD still gets a grid row holding its running number and default
            ' values.
            Dim CDID As String = ""
            Dim TrackNo As String = ""
            Dim Titelzahl As Double = 0
            Dim DohneNr As String = ""    ' Dbezeichnung 'CD-Nr.ohne Nr.'
            Dim dno2 As Double = 0.0       ' Nummer2 
            Dim ReleaseDate As String = ""    ' Datum des Erscheinens / Releases 
            Dim Publisher As String = ""      ' Verlag, Publisher 
            Dim Studio As String = ""      'Studioaufnahme 

            Dim Lange As Double = 0    ' Lange MilliSekunden als Numeric Value... 
            Dim Genre As String = ""
            Dim Album As String = ""
            Dim Artist As String = ""
            Dim Kaufdatum As String = ""
            Dim EAN As String = ""
            Dim rating As Double = 0.0 : Dim Wunschliste As Double = 0.0 : Dim imBesitz As Double = 0.0
            Dim istMaxi As Double = 0.0 : Dim TitelscanCount As Double = 0.0 : Dim SCcount As Double = 0.0 : Dim istVerliehen As Double = 0.0
            Dim VerliehenAn As String = "" : Dim VerliehenDatum As Double = 0.0 : Dim ErwRueckgabe As Double = 0.0
            Dim istAusgeliehen As Double = 0.0 : Dim AusgeliehenVon As String = "" : Dim AusgeliehenDatum As Double = 0.0
            Dim AusLeihRueckgabe As Double = 0.0 : Dim Bezugsquelle As String = "" : Dim Kaufpreis As Double = 0.0
            Dim AufbewOrt As String = "" : Dim Jahr As Double = 0.0
            Dim Komponist As String = ""
            Dim Dirigent As String = ""
            Dim Orchester As String = ""
            Dim Chöre As String = ""
            Dim Solisten As String = "" : Dim DNote As String = ""

            Dim KateID As String = ""
            Dim KateStr As String = ""

            CDID = ArCDIDs(ix)
            ' Each field read is wrapped on its own. A missing column, a DBNull or a type mismatch
            ' only leaves that variable at its default ("" or 0) and does not stop the export.
            Try : EAN = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("EAN"))) : Catch ex As Exception : End Try
            Try : KateID = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("KateID"))) : Catch ex As Exception : End Try
            ' If KateID is not in ArrKateID, IndexOf returns -1, the Item call throws, and KateStr
            ' stays empty.
            Try : KateStr = ArrKateName.Item(ArrKateID.IndexOf(KateID)) : Catch ex As Exception : End Try
            Try : DohneNr = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DLabel"))) : Catch ex As Exception : End Try
            Try : Artist = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DArtist"))) : Catch ex As Exception : End Try
            Try : Album = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DAlbum"))) : Catch ex As Exception : End Try ' CDTitel
            Try : Genre = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DGenre"))) : Catch ex As Exception : End Try
            ' GetValue returns an Object that is converted implicitly to Double. A DBNull here
            ' throws, so the value stays 0.
            Try : Lange = reader.GetValue(reader.GetOrdinal("DLength")) : Catch ex As Exception : End Try ' Lange ist als Double definiert!! (wegen IF )
            Try : TrackNo = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DNo1"))) : Catch ex As Exception : End Try
            Try : dno2 = reader.GetValue(reader.GetOrdinal("DNo2")) : Catch ex As Exception : End Try
            Try : Titelzahl = reader.GetValue(reader.GetOrdinal("TrackCount")) : Catch ex As Exception : End Try
            Try : SCcount = reader.GetValue(reader.GetOrdinal("DSampler")) : Catch ex As Exception : End Try
            Try : istMaxi = reader.GetValue(reader.GetOrdinal("istMaxi")) : Catch ex As Exception : End Try
            Try : Kaufdatum = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Kaufdatum"))) : Catch ex As Exception : End Try
            Try : Publisher = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Publisher"))) : Catch ex As Exception : End Try
            Try : ReleaseDate = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("ReleaseDatum"))) : Catch ex As Exception : End Try
            Try : Jahr = reader.GetValue(reader.GetOrdinal("Jahr")) : Catch ex As Exception : End Try
            Try : TitelscanCount = reader.GetValue(reader.GetOrdinal("Titelscancount")) : Catch ex As Exception : End Try

            Try : istVerliehen = reader.GetValue(reader.GetOrdinal("istVerliehen")) : Catch ex As Exception : End Try
            Try : VerliehenAn = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("VerliehenAn"))) : Catch ex As Exception : End Try
            Try : VerliehenDatum = reader.GetValue(reader.GetOrdinal("VerliehenDatum")) : Catch ex As Exception : End Try
            Try : ErwRueckgabe = reader.GetValue(reader.GetOrdinal("ErwRueckgabe")) : Catch ex As Exception : End Try
            Try : istAusgeliehen = reader.GetValue(reader.GetOrdinal("istAusgeliehen")) : Catch ex As Exception : End Try
            Try : AusgeliehenVon = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("AusgeliehenVon"))) : Catch ex As Exception : End Try
            Try : AusgeliehenDatum = reader.GetValue(reader.GetOrdinal("AusgeliehenDatum")) : Catch ex As Exception : End Try
            Try : AusLeihRueckgabe = reader.GetValue(reader.GetOrdinal("AusLeihRueckgabe")) : Catch ex As Exception : End Try

            Try : Bezugsquelle = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("BezugsQuelle"))) : Catch ex As Exception : End Try
            Try : Kaufpreis = reader.GetValue(reader.GetOrdinal("Kaufpreis")) : Catch ex As Exception : End Try
            Try : AufbewOrt = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("AufbewOrt"))) : Catch ex As Exception : End Try
            Try : rating = reader.GetValue(reader.GetOrdinal("Wertung")) : Catch ex As Exception : End Try
            Try : Wunschliste = reader.GetValue(reader.GetOrdinal("Wunschliste")) : Catch ex As Exception : End Try
            Try : imBesitz = reader.GetValue(reader.GetOrdinal("imBesitz")) : Catch ex As Exception : End Try
            Try : Studio = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Studio"))) : Catch ex As Exception : End Try
            Try : Komponist = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Komponist"))) : Catch ex As Exception : End Try
            Try : Dirigent = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Dirigent"))) : Catch ex As Exception : End Try
            Try : Orchester = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Orchester"))) : Catch ex As Exception : End Try
            Try : Chöre = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Choere"))) : Catch ex As Exception : End Try
            Try : Solisten = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Solisten"))) : Catch ex As Exception : End Try
            Try : DNote = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("DNote"))) : Catch ex As Exception : End Try

            With frmMain.GridPrinter
                ' A new row is appended for this CD and k points at it. Track rows later reuse k
                ' the same way.
                .Rows.Count += 1 : k = .Rows.Count - 1

                'Überprüfen, ob CD schon ein Datum sowie TitelScancount(=Scantitelzahl) enthält
                Dim strTitelcount As String = "" : Dim strMaxi As String = ""
                Dim strVerliehen As String = "" : Dim strImBesitz As String = ""
                Dim strWunschliste As String = ""
                Dim strAusgeliehen As String = ""
                Dim strVerliehenAm As String = "" : Dim strErwRückgabeVerl As String = ""
                Dim strAusgeliehenAm As String = "" : Dim strErwRückgabeAusgel As String = ""

                ' Nonzero flag values become a check mark; a zero leaves the cell empty.
                If SCcount <> 0 Then strTitelcount = "√"
                If istMaxi <> 0 Then strMaxi = "√"
                If istVerliehen <> 0 Then strVerliehen = "√"
                If istAusgeliehen <> 0 Then strAusgeliehen = "√"
                If Wunschliste <> 0 Then strWunschliste = "√"
                If imBesitz <> 0 Then strImBesitz = "√"

                ' Dates are stored as serial numbers. Each is formatted as a short date only when
                ' the value exceeds 20000 and the matching lent or borrowed flag is set; otherwise
                ' the cell stays empty.
                If VerliehenDatum > 20000 And istVerliehen <> 0 Then strVerliehenAm = Format(GB_Helper.GBFunc.SerialToDate(VerliehenDatum), "d")
                If ErwRueckgabe > 20000 And istVerliehen <> 0 Then strErwRückgabeVerl = Format(GB_Helper.GBFunc.SerialToDate(ErwRueckgabe), "d")
                If AusgeliehenDatum > 20000 And istAusgeliehen <> 0 Then strAusgeliehenAm = Format(GB_Helper.GBFunc.SerialToDate(AusgeliehenDatum), "d")
                If AusLeihRueckgabe > 20000 And istAusgeliehen <> 0 Then strErwRückgabeAusgel = Format(GB_Helper.GBFunc.SerialToDate(AusLeihRueckgabe), "d")

                ' The running number comes from the list position; for example, ix 0 gives "1.".
                .SetData(k, 0, Format(CInt(ix + 1), "#################0") & ".")
                .SetData(k, 1, DohneNr)
                ' rating indexes ArStar; for example, 4 gives "★☆".
                .SetData(k, 2, ArStar(CInt(rating)))
                .SetData(k, 3, KateStr)
                .SetData(k, 4, Album)
                .SetData(k, 5, Artist)
                .SetData(k, 6, Format(Titelzahl, "#################0"))
                .SetData(k, 7, MilliSekunden_zu_MinutenSekundenString(Lange))
                .SetData(k, 8, Genre)
                .SetData(k, 9, TrackNo)
                ' A format made only of # placeholders turns zero into an empty string, so unset
                ' numbers such as DNo2 and Jahr leave blank cells. Column 6 ends its format in 0
                ' and so still shows "0".
                .SetData(k, 10, Format(dno2, "##################"))
                .SetData(k, 11, AufbewOrt)
                .SetData(k, 12, EAN)
                .SetData(k, 13, Publisher)
                .SetData(k, 14, Studio)
                .SetData(k, 15, Format(Jahr, "#########"))
                .SetData(k, 16, ReleaseDate)
                .SetData(k, 17, Kaufdatum)
                .SetData(k, 18, Bezugsquelle)
                ' Price and scan count are only written when nonzero. The price format groups
                ' thousands and keeps two decimals: 1234.5 gives 1,234.50, using the current
                ' culture's separators.
                If Kaufpreis <> 0 Then .SetData(k, 19, Format(Kaufpreis, "###,###,##0.00"))
                .SetData(k, 20, Komponist)
                .SetData(k, 21, Dirigent)
                .SetData(k, 22, Orchester)
                .SetData(k, 23, Chöre)
                .SetData(k, 24, Solisten)
                If TitelscanCount <> 0 Then .SetData(k, 25, Format(TitelscanCount, "########0"))
                .SetData(k, 26, strWunschliste)
                .SetData(k, 27, strImBesitz)
                .SetData(k, 28, strTitelcount)
                .SetData(k, 29, strMaxi)

                .SetData(k, 30, strVerliehen)
                ' The lent-to and borrowed-from names are only shown while the matching flag is
                ' set.
                If istVerliehen <> 0 Then .SetData(k, 31, VerliehenAn)
                .SetData(k, 32, strVerliehenAm)  ' Datum des Verleihens, oben formatiert...
                .SetData(k, 33, strErwRückgabeVerl)  ' erwartete Rückgabe; oben formatiert
                .SetData(k, 34, strAusgeliehen)
                If istAusgeliehen <> 0 Then .SetData(k, 35, AusgeliehenVon)
                .SetData(k, 36, strAusgeliehenAm)  ' Datum des Ausleihens, oben formatiert...
                .SetData(k, 37, strErwRückgabeAusgel)  ' erwartete Rückgabe; oben formatiert
                .SetData(k, 38, DNote)


            End With

            'Jetzt noch auslesen, ob ein Track gewünscht ist und ggf. auslesen
            Dim tTrackNo As Double = 0.0
            Dim tArtist As String = ""
            Dim tTrackTitel As String = ""
            Dim tLF As String = ""
            Dim rating2 As Double = 0.0
            Dim KomponistT As String = ""
            Dim DirigentT As String = ""
            Dim OrchesterT As String = ""

            ' With tracks, the first result row's track fields go into the CD's own grid row, so
            ' the first track shares that row. For a CD without tracks, the left join leaves these
            ' fields null, the reads fall back to defaults, and column 39 shows "0.".
            If mitTitel Then
                Try : tTrackNo = reader.GetValue(reader.GetOrdinal("TrackNo")) : Catch ex As Exception : End Try
                Try : tArtist = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TArtist"))) : Catch ex As Exception : End Try
                Try : tTrackTitel = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TTitle"))) : Catch ex As Exception : End Try
                Try : tLF = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TLFormated"))) : Catch ex As Exception : End Try
                Try : rating2 = reader.GetValue(reader.GetOrdinal("Rating")) : Catch ex As Exception : End Try
                Try : KomponistT = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Komponist"))) : Catch ex As Exception : End Try
                Try : DirigentT = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Dirigent"))) : Catch ex As Exception : End Try
                Try : OrchesterT = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Orchester"))) : Catch ex As Exception : End Try

                With frmMain.GridPrinter
                    ' The track number is shown as, for example, "3.", and the CD's Album is
                    ' repeated in column 40 so that each track row names its album.
                    .SetData(k, 39, Format(tTrackNo, "########0") & ".")
                    .SetData(k, 40, Album)  ' CDTitel
                    .SetData(k, 41, tArtist)
                    .SetData(k, 42, tTrackTitel)
                    .SetData(k, 43, tLF)
                    .SetData(k, 44, ArStar(CInt(rating2)))
                    .SetData(k, 45, KomponistT)
                    .SetData(k, 46, DirigentT)
                    .SetData(k, 47, OrchesterT)
                End With
            End If

            If mitTitel = True Then
                ' Each further result row is one more track. A new grid row is appended in which
                ' only columns 39 to 47 are filled, and the CD columns stay empty.
                Do While reader.Read
                    frmMain.GridPrinter.Rows.Count += 1 : k = frmMain.GridPrinter.Rows.Count - 1
                    Dim tTrackNo2 As Double = 0.0
                    Dim tArtist2 As String = ""
                    Dim tTitel2 As String = ""
                    Dim tLF2 As String = ""
                    Dim rating25 As Double = 0.0
                    Dim KomponistT2 As String = ""
                    Dim DirigentT2 As String = ""
                    Dim OrchesterT2 As String = ""

                    Try : tTrackNo2 = reader.GetValue(reader.GetOrdinal("TrackNo")) : Catch ex As Exception : End Try
                    Try : tArtist2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TArtist"))) : Catch ex As Exception : End Try
                    Try : tTitel2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TTitle"))) : Catch ex As Exception : End Try
                    Try : tLF2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("TLFormated"))) : Catch ex As Exception : End Try
                    Try : rating25 = reader.GetValue(reader.GetOrdinal("Rating")) : Catch ex As Exception : End Try
                    Try : KomponistT2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Komponist"))) : Catch ex As Exception : End Try
                    Try : DirigentT2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Dirigent"))) : Catch ex As Exception : End Try
                    Try : OrchesterT2 = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Orchester"))) : Catch ex As Exception : End Try

                    With frmMain.GridPrinter
                        .SetData(k, 39, Format(tTrackNo2, "########0") & ".")
                        .SetData(k, 40, Album)  ' CDTitel
                        .SetData(k, 41, tArtist2)
                        .SetData(k, 42, tTitel2)
                        .SetData(k, 43, tLF2)
                        .SetData(k, 44, ArStar(CInt(rating25)))
                        .SetData(k, 45, KomponistT2)
                        .SetData(k, 46, DirigentT2)
                        .SetData(k, 47, OrchesterT2)
                    End With

                Loop
            End If

            ' The reader is closed before the shared command runs its next ExecuteReader, because
            ' an OleDb connection serves one open reader at a time.
            reader.Close()

            ' SProgressCancel can only change while DoEvents lets the UI run. When it is set, the
            ' connection is released, grid updates resume, and the jump to cec skips sizing,
            ' saving and opening the file.
            If SProgressCancel Then
                conncopy.Close() : conncopy.Dispose() : frmMain.GridPrinter.EndUpdate() : GoTo cec
            End If
            ' Events are pumped for ix 0, 1 and every multiple of 10. ix / 10 equals ix \ 10 only
            ' when there is no remainder: 20 gives 2 against 2, while 15 gives 1.5 against 1.
            If ix / 10 = ix \ 10 Or ix = 0 Or ix = 1 Then
                Try
                    My.Application.DoEvents()
                Catch ex As Exception
                End Try
            End If

        Next

        ' The normal end of the loop releases the connection before the grid is finalized.
        conncopy.Close()
        conncopy.Dispose()

        ' Setting the final progress value and disabling cancel are each guarded, so a failure
        ' here cannot stop the save.
        Try : SProgBar.Value = 100 : Catch ex As Exception
        End Try
        Try : SprogCancel.Enabled = False : Catch ex As Exception
        End Try

        ' Columns are sized to their content while updates are still suspended, and EndUpdate then
        ' redraws the grid once.
        frmMain.GridPrinter.AutoSizeCols()
        ' resume layout
        frmMain.GridPrinter.EndUpdate()

        ' Listenausgabe:
        ' ----------------

        ' Check Zeilenzahl vor dem Speichern:
        If Microsoft.VisualBasic.Right(LCase(Dateiname), 4) = ".xls" Then
            ' For a .xls target with more than 64999 rows, the user is asked what to do. Yes
            ' appends "x", so liste.xls becomes liste.xlsx and takes the Open XML branch below;
            ' any other answer jumps to cec without saving.
            If frmMain.GridPrinter.Rows.Count > 64999 Then
                Select Case GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1576), GB_Helper.LangTxt(1577), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False)
                    Case MsgBoxResult.Yes
                        Dateiname = Dateiname & "x"
                    Case Else
                        GoTo cec
                End Select
            End If
        End If
        ' Any existing file is deleted first. If the save below then fails, File.Exists is false
        ' and no stale file gets opened.
        Try : System.IO.File.Delete(Dateiname) : Catch ex As Exception
        End Try
        ' In XLS GRID in eine Datei Speichern
        If Microsoft.VisualBasic.Right(LCase(Dateiname), 4) = ".xls" Then
            Try
                ' The file is saved with the header row and with cell text as displayed, so the
                ' preformatted strings appear as shown in the grid.
                frmMain.GridPrinter.SaveExcel(Dateiname, "Audio-CD-Archiv v7", _
                    FileFlags.IncludeFixedCells Or FileFlags.AsDisplayed)
            Catch ex As Exception
            End Try
        ElseIf Microsoft.VisualBasic.Right(LCase(Dateiname), 4) = ".txt" Then
            ' The text export writes one line per grid row, header row included. Cells are
            ' separated by tabs, lines end with CR LF, and the file is written as UTF-16 through
            ' Encoding.Unicode.
            Dim cellStr As String = ""
            With frmMain.GridPrinter
                For r As Integer = 0 To .Rows.Count - 1
                    cellStr += .GetData(r, 0)
                    For c As Integer = 1 To .Cols.Count - 1
                        cellStr += vbTab + .GetData(r, c)
                    Next
                    cellStr += vbCrLf
                Next r
            End With
            Try
                System.IO.File.WriteAllText(Dateiname, cellStr, System.Text.Encoding.Unicode)
            Catch ex As Exception
            End Try
        Else
            ' Datei als .xlsx speichern
            If Microsoft.VisualBasic.Right(LCase(Dateiname), 5) <> ".xlsx" Then
                ' Any other extension gets .xlsx appended, so liste.csv becomes liste.csv.xlsx and
                ' the name matches the Open XML format written.
                Dateiname = Dateiname & ".xlsx"
            End If
            Try
                frmMain.GridPrinter.SaveExcel(Dateiname, "Audio-CD-Archiv v7", _
                FileFlags.OpenXml Or FileFlags.AsDisplayed Or FileFlags.IncludeFixedCells)
            Catch ex As Exception
            End Try
        End If

        ' Datei in der XLS( oder TXT oder was immer) starten:
        If System.IO.File.Exists(Dateiname) Then
            Try
                ' The file is opened with the program associated with its extension.
                System.Diagnostics.Process.Start(Dateiname)
            Catch ex As Exception
            End Try
        End If
' Shared exit for normal completion, cancel and a declined .xlsx switch. It closes the progress
' window, clears the cancel flag for the next run and restores the cursor.
cec:

        Simplex.Close()
        Try : Simplex.Dispose() : Catch ex As Exception
        End Try
        SProgressCancel = False
        Me.Cursor = Cursors.Default
    End Sub

End Class
