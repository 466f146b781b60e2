' Imports a disc archive from a separate source database into the program's own database,
' replacing everything the program held before. A single timer tick reads categories, discs, music
' files and tracks from the source through OleDb and turns each row into an SQL statement in the
' shared ArrInsert and ArrUpdate lists. At the same time it extracts cover images and disc note
' documents into a temporary folder. Only after all reads are done does it empty the target tables
' and run the queued statements, inserts first and updates second. It then copies the extracted
' files into the database folder, resets in-memory caches and pending lists, and moves the wizard
' on.
Imports GADB_toolbox.GADB
Imports CT = GADB_toolbox.GADB.ClassTools
Imports NMSD_Datenverwaltung


Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub tmr_Import6_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Import6.Tick
        ' The timer is switched off first so the whole import runs exactly once per start, even
        ' though DoEvents calls below let further timer messages be handled.
        tmr_Import6.Enabled = False
        frmMain.StoppThreads()
        ' ArrInsert and ArrUpdate are shared fields. Every read loop below appends to them, and
        ' nothing is written to the target database until both lists are complete and the old data
        ' has been deleted.
        ArrInsert = New ArrayList
        ArrUpdate = New ArrayList

        ' Counts music files whose stored path no longer exists on disk. A non-zero value triggers
        ' the question at the end about searching for those files.
        Dim tSumFound As Double = 0

        'Import durchführen
        ImportTempFolder = SessionTemp & "Import\" & Guid.NewGuid.ToString & "\"
        GBFF.MakeDir(ImportTempFolder)
        GBFF.MakeDir(ImportTempFolder & "Disknote\")
        GBFF.MakeDir(ImportTempFolder & "Cover\")
        GBFF.MakeDir(ImportTempFolder & "Cover\Large\")
        GBFF.MakeDir(ImportTempFolder & "Cover\Medium\")
        GBFF.MakeDir(ImportTempFolder & "Cover\Small\")

        Label6.Text = "Import vorbereiten..."
        My.Application.DoEvents()
        ' Open forms are closed and memory is released before the large in-memory statement lists
        ' are built.
        frmMain.CloseAllInnerForms()
        System.GC.WaitForPendingFinalizers()
        System.GC.Collect()
        GBFunc.SpeicherbedarfMinimieren(False)
        GBFunc.SystemspeicherOptimierung()

        Label6.Text = LangTxt(2533)


        ' The source is opened through the Jet OLE DB provider with the path from txt_ACA6DB and
        ' the password in ACA6PWD.
        Dim ACA6ConnConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_ACA6DB.Text & ";Jet OLEDB:Database Password=" & ACA6PWD & ";"
        Dim ACA6Conn As New OleDb.OleDbConnection(ACA6ConnConStr)
        Dim ACA6Com As New OleDb.OleDbCommand
        ACA6Com.Connection = ACA6Conn
        Dim ACA6Dread As OleDb.OleDbDataReader = Nothing

        ACA6Com.CommandText = "SELECT * FROM Kategorien"
        ACA6Conn.Open()

        ACA6Dread = ACA6Com.ExecuteReader
        ' Each column is read in its own Try. A missing column or a DBNull makes GetString or the
        ' conversion throw, and the variable then keeps its default of "" or 0, so one bad field
        ' never drops the row.
        While ACA6Dread.Read
            Dim KateID As String = "", KateName As String = "", KateNotiz As String = ""
            Try
                ' Each text value goes through Restore_Sonderzeichen and then
                ' Remove_Sonderzeichen, with a different numeric argument per field.
                KateID = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6Dread.GetString(ACA6Dread.GetOrdinal("KateID"))), True, 60)
            Catch ex As Exception
            End Try
            Try
                KateName = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6Dread.GetString(ACA6Dread.GetOrdinal("KateName"))), True, 250)
            Catch ex As Exception
            End Try
            Try
                KateNotiz = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6Dread.GetString(ACA6Dread.GetOrdinal("Notiz"))), True, 65500)
            Catch ex As Exception
            End Try
            ' Only rows with both an ID and a name are queued. Every category is inserted with
            ' ParentID 'KATEROOT', so the imported categories all sit directly under the root.
            If Trim(KateID) <> "" And Trim(KateName) <> "" Then
                ArrInsert.Add("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('" & KateID & "', 'KATEROOT', '" & KateName & "', '" & KateNotiz & "')")
            End If
        End While
        ACA6Dread.Close()


        ' The number of CD rows is not known in advance, so the bar shows marquee mode at position
        ' 2 while the CDS table is read.
        ProgressBar6.Value = 2 : ProgressBar6.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee

        ACA6Com.CommandText = "SELECT * FROM CDS"

        'Ordner mit Datenbankdateien erstellen
        Dim ArrDBFiles As New ArrayList

        ' CDcount is reused as the row counter in this loop and in the two later loops, and is
        ' reset before each of them.
        Dim CDcount As Double = 0
        Dim ACA6DReader As OleDb.OleDbDataReader = ACA6Com.ExecuteReader
        While ACA6DReader.Read
            Dim CDID As String = "", Driveletter As String = "", DiskVolName As String = ""
            Dim DiskSerial As String = "", DiskTotalSpace As Double = 0
            Dim istMP3Disk As Double = 0, EAN As String = "", ASIN As String = "", istAusgewaehlt As Double = 0, istVonHand As Double = 0
            Dim KateID As String = "", CDDBID As String = "", DLabel As String = "", DArtist As String = "", DAlbum As String = "", DGenre As String = "", DLength As Double = 0
            Dim DNo1 As String = "", DNo2 As Double = 0, DNote As String = "", TrackCount As Double = 0
            Dim DType As Double = 0, DSampler As Double = 0, istMaxi As Double = 0, Kaufdatum As String = "", Publisher As String = "", ReleaseDatum As String = ""
            Dim Jahr As String = "", Titelscancount As Double = 0, istVerliehen As Double = 0, VerliehenAn As String = "", VerliehenDatum As Double = 0, VerleihNotiz As String = "", ErwRueckgabe As Double = 0
            Dim istAusgeliehen As Double = 0, AusgeliehenVon As String = "", AusgeliehenDatum As Double = 0, AusleihNotiz As String = "", AusLeihRueckgabe As Double = 0
            Dim BezugsQuelle As String = "", Kaufpreis As Double = 0, AufbewOrt As String = "", Wertung As Double = 0
            Dim LargeImgUrl As String = "", MediumImgUrl As String = "", SmallImgUrl As String = ""
            Dim ArchivedDatum As Double = 0, Wunschliste As Double = 0, imBesitz As Double = 0

            Try
                CDID = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("CDID"))), True, 60)
            Catch ex As Exception
            End Try
            Try
                Driveletter = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Driveletter"))), True, 1)
            Catch ex As Exception
            End Try
            Try
                DiskVolName = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DiskVolName"))), True, 25)
            Catch ex As Exception
            End Try
            Try
                DiskSerial = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DiskSerial"))), True, 25)
            Catch ex As Exception
            End Try
            Try
                ' Numeric columns are read with GetValue and converted implicitly to Double. A
                ' DBNull value throws, and the field then stays 0.
                DiskTotalSpace = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("DiskTotalSpace"))
            Catch ex As Exception
            End Try
            Try
                istMP3Disk = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istMP3Disk"))
            Catch ex As Exception
            End Try
            Try
                EAN = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("EAN"))), True, 100)
            Catch ex As Exception
            End Try
            Try
                ASIN = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("ASIN"))), True, 50)
            Catch ex As Exception
            End Try
            Try
                istAusgewaehlt = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istAusgewaehlt"))
            Catch ex As Exception
            End Try
            Try
                istVonHand = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istVonHand"))
            Catch ex As Exception
            End Try
            Try
                KateID = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("KateID"))), True, 60)
            Catch ex As Exception
            End Try
            Try
                CDDBID = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("CDDBID"))), True, 20)
            Catch ex As Exception
            End Try
            Try
                DLabel = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DLabel"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                DArtist = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DArtist"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                DAlbum = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DAlbum"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                DGenre = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DGenre"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                DLength = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("DLength"))
            Catch ex As Exception
            End Try
            Try
                DNo1 = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DNo1"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                DNo2 = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("DNo2"))
            Catch ex As Exception
            End Try
            Try
                DNote = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("DNote"))), True, 65000)
            Catch ex As Exception
            End Try
            Try
                TrackCount = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("TrackCount"))
            Catch ex As Exception
            End Try
            Try
                DType = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("DType"))
            Catch ex As Exception
            End Try
            Try
                DSampler = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("DSampler"))
            Catch ex As Exception
            End Try
            Try
                istMaxi = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istMaxi"))
            Catch ex As Exception
            End Try
            Try
                Kaufdatum = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Kaufdatum"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                Publisher = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Publisher"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                ReleaseDatum = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("ReleaseDatum"))), True, 30)
            Catch ex As Exception
            End Try
            Try
                Jahr = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Jahr"))), True, 10)
            Catch ex As Exception
            End Try
            Try
                Titelscancount = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Titelscancount"))
            Catch ex As Exception
            End Try
            Try
                istVerliehen = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istVerliehen"))
            Catch ex As Exception
            End Try
            Try
                VerliehenAn = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("VerliehenAn"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                VerliehenDatum = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("VerliehenDatum"))
            Catch ex As Exception
            End Try
            Try
                VerleihNotiz = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("VerleihNotiz"))), True, 32000)
            Catch ex As Exception
            End Try
            Try
                ErwRueckgabe = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("ErwRueckgabe"))
            Catch ex As Exception
            End Try
            Try
                istAusgeliehen = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istAusgeliehen"))
            Catch ex As Exception
            End Try
            Try
                AusgeliehenVon = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("AusgeliehenVon"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                AusgeliehenDatum = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("AusgeliehenDatum"))
            Catch ex As Exception
            End Try
            Try
                AusleihNotiz = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("AusleihNotiz"))), True, 32000)
            Catch ex As Exception
            End Try
            Try
                AusLeihRueckgabe = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("AusLeihRueckgabe"))
            Catch ex As Exception
            End Try
            Try
                BezugsQuelle = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("BezugsQuelle"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                Kaufpreis = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Kaufpreis"))
            Catch ex As Exception
            End Try
            Try
                AufbewOrt = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("AufbewOrt"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                Wertung = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Wertung"))
            Catch ex As Exception
            End Try
            Try
                LargeImgUrl = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("LargeImgUrl"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                MediumImgUrl = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("MediumImgUrl"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                SmallImgUrl = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("SmallImgUrl"))), True, 255)
            Catch ex As Exception
            End Try
            Dim Doc1Text As String = ""
            Try
                Doc1Text = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Doc1Text"))), True, 32000)
            Catch ex As Exception
            End Try
            Try
                ArchivedDatum = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("ArchivedDatum"))
            Catch ex As Exception
            End Try
            Try
                Wunschliste = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Wunschliste"))
            Catch ex As Exception
            End Try
            Try
                imBesitz = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("imBesitz"))
            Catch ex As Exception
            End Try

            ' The ID is lowercased and trimmed before use. Rows with an empty ID are skipped
            ' entirely, and ArrDBFiles keeps the same lowercase form for the cover file names and
            ' the later WHERE clauses.
            CDID = Trim(LCase(CDID))
            If CDID <> "" Then
                ArrDBFiles.Add(CDID)

                Dim sqlQuery As String = "INSERT INTO CDS (CDID, Driveletter, DiskVolName, DiskSerial, DiskTotalSpace, istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, "
                sqlQuery &= "KateID, CDDBID, DLabel, DArtist, DSortArtist, DAlbum, DGenre, DLength, DNo1, DNo2, DNote, TrackCount, DType, DSampler, istMaxi, Kaufdatum, Publisher, ReleaseDatum, "
                sqlQuery &= "Jahr, Titelscancount, istVerliehen, VerliehenAn, VerliehenDatum, VerleihNotiz, ErwRueckgabe, istAusgeliehen, AusgeliehenVon, AusgeliehenDatum, AusleihNotiz, "
                sqlQuery &= "AusLeihRueckgabe, BezugsQuelle, Kaufpreis, AufbewOrt, Wertung, LargeImgUrl, MediumImgUrl, SmallImgUrl, "
                sqlQuery &= "ArchivedDatum, Wunschliste, imBesitz, Studio, Komponist, Dirigent, Orchester, Choere, Solisten) VALUES ("

                ' The length is scaled by 1000, the same factor applied to the file and track
                ' lengths below. For example, 245 becomes 245000.
                DLength *= 1000
                ' Discs without a category are assigned 'KATEOHNE'.
                If KateID = "" Then KateID = "KATEOHNE"
                DLabel = Replace(DLabel, "—", "-") 'Mozart-Box 'Deine Lust, mein Frust— für mich soll's rote rosen regnen'
                ' A CDDB ID whose first eight characters are "cddb que" (in any case) is stored as
                ' empty.
                If LCase(Strings.Left(CDDBID, 8)) = "cddb que" Then CDDBID = ""
                ' 30.12.1899 is day zero of the OLE Automation date system, so this string is
                ' treated as "no date" and stored empty.
                If Kaufdatum = "30.12.1899" Then Kaufdatum = ""
                If ReleaseDatum = "30.12.1899" Then ReleaseDatum = ""
                ' Only the digits are kept before Val and Format. "ca. 1987" becomes "1987", and
                ' an empty or digit-free value becomes "0", so the unquoted Jahr column always
                ' receives a number.
                Jahr = Format(Val(GBFunc.AllowedChars(Jahr, "0123456789")), "###0")

                sqlQuery &= "'" & CDID & "', '" & Driveletter & "', '" & DiskVolName & "', '" & DiskSerial & "', "
                sqlQuery &= Format(DiskTotalSpace, "##########################0") & ", "
                sqlQuery &= Format(istMP3Disk, "#0") & ", '" & EAN & "', '" & ASIN & "', "
                sqlQuery &= Format(istAusgewaehlt, "#0") & ", " & Format(istVonHand, "#0") & ", "
                ' DSortArtist is computed by SortierIndex_fuer_Artist from the restored artist
                ' text and then passed through Remove_Sonderzeichen again, like the stored fields.
                sqlQuery &= "'" & KateID & "', '" & CDDBID & "', '" & DLabel & "', '" & DArtist & "', '" & Remove_Sonderzeichen(WP_Module1.WP.SortierIndex_fuer_Artist(Restore_Sonderzeichen(DArtist)), True, 255) & "', "
                sqlQuery &= "'" & DAlbum & "', '" & DGenre & "', " & Format(DLength, "#########################0") & ", "
                sqlQuery &= "'" & DNo1 & "', " & Format(DNo2, "##########################0") & ", '" & DNote & "', " & Format(TrackCount, "#################0") & ", "
                sqlQuery &= Format(DType, "#0") & ", " & Format(DSampler, "#0") & ", " & Format(istMaxi, "#0") & ", "
                sqlQuery &= "'" & Kaufdatum & "', '" & Publisher & "', '" & ReleaseDatum & "', "
                sqlQuery &= Jahr & ", " & Format(Titelscancount, "########0") & ", " & Format(istVerliehen, "#0") & ", '" & VerliehenAn & "', "
                sqlQuery &= Format(VerliehenDatum, "#####0") & ", '" & VerleihNotiz & "', " & Format(ErwRueckgabe, "#####0") & ", " & Format(istAusgeliehen, "#0") & ", "
                sqlQuery &= "'" & AusgeliehenVon & "', " & Format(AusgeliehenDatum, "#####0") & ", '" & AusleihNotiz & "', "
                sqlQuery &= Format(AusLeihRueckgabe, "#####0") & ", '" & BezugsQuelle & "', "
                ' Format uses the current culture's decimal separator. A price of 12.5 formatted
                ' on a German system gives "12,5", and the comma is turned into a dot so the SQL
                ' literal parses as a number.
                sqlQuery &= Replace(Format(Kaufpreis, "###########0.##"), ",", ".") & ", "
                sqlQuery &= "'" & AufbewOrt & "', " & Format(Wertung, "#0") & ", '" & LargeImgUrl & "', '" & MediumImgUrl & "', '" & SmallImgUrl & "', "
                ' Studio, Komponist, Dirigent, Orchester, Choere and Solisten have no counterpart
                ' in the source and are inserted as empty strings.
                sqlQuery &= Format(ArchivedDatum, "#####0") & ", " & Format(Wunschliste, "#0") & ", " & Format(imBesitz, "#0") & ", '', '', '', '', '', '')"

                ArrInsert.Add(sqlQuery)

            End If

            CDcount += 1
            ' The division and the integer division are equal only for multiples of 25. At 50 both
            ' give 2, but at 51 they give 2.04 and 2, so DoEvents runs once every 25 rows.
            If CDcount / 25 = CDcount \ 25 Then
                My.Application.DoEvents()
            End If
        End While
        ACA6DReader.Close()
        GBFunc.SpeicherbedarfMinimieren(False)
        ProgressBar6.ProgressType = DevComponents.DotNetBar.eProgressItemType.Standard


        For i As Integer = 0 To ArrDBFiles.Count - 1
            ' This loop fills progress from 2 to 20. With 100 discs, i = 50 gives 0.5 * 18 + 2 =
            ' 11.
            ProgressBar6.Value = CInt((i / ArrDBFiles.Count) * 18 + 2)
            ' The Cover300 column of the matching CDS row is asked to be written to the Large
            ' folder. The File.Exists check afterwards decides whether resized copies are made, so
            ' discs without a cover simply produce no files.
            GBDB.ExtractFile_nonDefault(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", "CDS", "Cover300", "CDID='" & ArrDBFiles(i) & "'", ACA6Conn, 1000000)
            If IO.File.Exists(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg") Then
                ' All six smaller versions are made from the large image: 150 pixels in Medium,
                ' then 110, 95, 80 and 65 in Small with suffixes _4 to _1, and 50 pixels without a
                ' suffix.
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Medium\" & ArrDBFiles(i) & ".jpg", 150, 150, 82, False)
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Small\" & ArrDBFiles(i) & "_4.jpg", 110, 110, 82, False)
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Small\" & ArrDBFiles(i) & "_3.jpg", 95, 95, 82, False)
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Small\" & ArrDBFiles(i) & "_2.jpg", 80, 80, 82, False)
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Small\" & ArrDBFiles(i) & "_1.jpg", 65, 65, 82, False)
                StandardBildResize(ImportTempFolder & "Cover\Large\" & ArrDBFiles(i) & ".jpg", ImportTempFolder & "Cover\Small\" & ArrDBFiles(i) & ".jpg", 50, 50, 82, False)
            End If
            ' The disc note document is extracted from the Doc1 column in the same way and is
            ' processed only if the file actually appears.
            GBDB.ExtractFile_nonDefault(ImportTempFolder & "Disknote\" & ArrDBFiles(i) & ".doc", "CDS", "Doc1", "CDID='" & ArrDBFiles(i) & "'", ACA6Conn, 1000000)
            If IO.File.Exists(ImportTempFolder & "Disknote\" & ArrDBFiles(i) & ".doc") Then
                Dim docText As String
                With TextControl1
                    Try
                        ' The Word document is loaded into TextControl1 and saved again as .docx
                        ' next to it. Only the .docx files are copied into the database folder
                        ' later.
                        .Load(ImportTempFolder & "Disknote\" & ArrDBFiles(i) & ".doc", TXTextControl.StreamType.MSWord)
                        .Save(ImportTempFolder & "Disknote\" & ArrDBFiles(i) & ".docx", TXTextControl.StreamType.WordprocessingML)
                        docText = Trim(.Text)
                        ' All line breaks become spaces and runs of spaces are collapsed until
                        ' none remain. For example, "Side A\r\n  Side B" ends as "Side A Side B".
                        docText = Replace(docText, vbNewLine, " ")
                        docText = Replace(docText, vbCr, " ")
                        docText = Replace(docText, vbLf, " ")
                        Do While docText.Contains("  ")
                            docText = Replace(docText, "  ", " ")
                        Loop
                        docText = Trim(docText)
                        ' The queued UPDATE replaces the DNote imported with the CD row. This
                        ' works only because ArrUpdate runs after ArrInsert, so the row already
                        ' exists.
                        ArrUpdate.Add("UPDATE CDS SET DNote='" & Remove_Sonderzeichen(docText, True, 65000) & "' WHERE CDID='" & ArrDBFiles(i) & "'")
                        ' The .doc is deleted only after conversion succeeded. If any step throws,
                        ' the .doc stays, no UPDATE is queued, and no .docx is copied.
                        IO.File.Delete(ImportTempFolder & "Disknote\" & ArrDBFiles(i) & ".doc")
                    Catch ex As Exception
                    End Try
                End With
            End If
            My.Application.DoEvents()
        Next

        GBFunc.SpeicherbedarfMinimieren(False)

        'MusikWiederfinden durchführen
        If mod_iTunes.AGenie Is Nothing Then
            mod_iTunes.AGenie = New AudioGenie2()
            mod_iTunes.AGenie.DisablePopupKey("YOUR-AUDIOGENIE-POPUP-KEY")
            Dim RetVal As String = ""
            RetVal = CStr(mod_iTunes.AGenie.AUDIOAnalyzeFile(""))
            RetVal = mod_iTunes.AGenie.AUDIOAlbum.ToString
        End If
        Try
            ' The source connection has not been closed since the category read, so this Open
            ' usually throws and the empty Catch keeps the connection that is already open.
            ACA6Conn.Open()
        Catch ex As Exception
        End Try

        ' This count of rows with a non-empty Source is the denominator for the 20 to 40 progress
        ' range. If it cannot be read it stays 0 and the bar is not moved in the next loop.
        Dim ACA6CountDC As Double = 0
        ACA6Com.CommandText = "SELECT COUNT(Source) FROM Musik_Dateien WHERE Source<>''"
        ACA6DReader = ACA6Com.ExecuteReader
        ACA6DReader.Read()
        Try
            ACA6CountDC = ACA6DReader(0)
        Catch ex As Exception
        End Try
        ACA6DReader.Close()

        ACA6Com.CommandText = "SELECT * FROM Musik_Dateien"
        ACA6DReader = ACA6Com.ExecuteReader

        Dim ArrAddResults As New ArrayList
        Dim ArrToUpdate As New ArrayList

        CDcount = 0
        While ACA6DReader.Read
            Dim Source As String = "", FileType As String = "", FileSize As Double = 0, Duration As Double = 0, Encoding As Double = 0
            Dim FAlbum As String = "", FArtist As String = "", FTitle As String = "", Track As Double = 0, Jahr As Double = 0, FComment As String = "", Genre As String = "", istFehlerhaft As Double = 0, WichtigeInfosFehlen As Double = 0, InfosFehlen As Double = 0
            Dim PlayCount As Double = 0, LastPlay As Double = 0, Rating As Double = 0, FAddDate As Double = 0, RefreshDate As Double = 0
            Dim tmpCDID As String = ""

            Try
                Source = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Source"))), True, 255)
            Catch ex As Exception
            End Try

            ' Rows without a Source path are skipped, but they still count toward the progress
            ' counter below.
            If Source <> "" Then
                ' A new ID in the form "mf-" plus a lowercase GUID is stored as the file's FileID.
                ' It is the key that later links track rows to this file.
                tmpCDID = "mf-" & LCase(Guid.NewGuid.ToString)
                Try
                    FileType = Trim(LCase(Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("FileType"))), True, 10)))
                Catch ex As Exception
                End Try
                Try
                    FileSize = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("FileSize"))
                Catch ex As Exception
                End Try
                Try
                    ' The source duration is scaled by 1000, like the CD length. If the file is
                    ' found on disk, the analyzer's value replaces it further down.
                    Duration = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Duration")) * 1000.0
                Catch ex As Exception
                End Try
                Try
                    Encoding = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Encoding"))
                Catch ex As Exception
                End Try
                Try
                    FAlbum = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Album"))), True, 255)
                Catch ex As Exception
                End Try
                Try
                    FArtist = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Artist"))), True, 255)
                Catch ex As Exception
                End Try
                Try
                    FTitle = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Title"))), True, 255)
                Catch ex As Exception
                End Try
                Try
                    Track = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Track"))
                Catch ex As Exception
                End Try
                Try
                    Jahr = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Jahr"))
                Catch ex As Exception
                End Try
                Try
                    FComment = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Comment"))), True, 65500)
                Catch ex As Exception
                End Try
                Try
                    Genre = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("Genre"))), True, 255)
                Catch ex As Exception
                End Try
                Try
                    istFehlerhaft = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("istFehlerhaft"))
                Catch ex As Exception
                End Try
                Try
                    WichtigeInfosFehlen = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("WichtigeInfosFehlen"))
                Catch ex As Exception
                End Try
                Try
                    InfosFehlen = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("InfosFehlen"))
                Catch ex As Exception
                End Try
                Try
                    PlayCount = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("PlayCount"))
                Catch ex As Exception
                End Try
                Try
                    LastPlay = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("LastPlay"))
                Catch ex As Exception
                End Try
                Try
                    Rating = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Rating"))
                Catch ex As Exception
                End Try
                Try
                    FAddDate = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("AddDate"))
                Catch ex As Exception
                End Try
                Try
                    RefreshDate = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("RefreshDate"))
                Catch ex As Exception
                End Try

                ' Years below 0 or above 2100 are stored as 0.
                If Jahr < 0 Then Jahr = 0
                If Jahr > 2100 Then Jahr = 0 'stimmt sowieso nicht

                ' The source scale 0 to 5 is mapped to odd values: 0 gives 1, 3 gives 7, and 5
                ' gives 11. Any other value, including fractions, gives 0. The same mapping is
                ' applied to tracks later.
                Select Case Rating
                    Case 0 : Rating = 1
                    Case 1 : Rating = 3
                    Case 2 : Rating = 5
                    Case 3 : Rating = 7
                    Case 4 : Rating = 9
                    Case 5 : Rating = 11
                    Case Else : Rating = 0
                End Select

                '***ID3 Daten überprüfen... 
                Dim DateiLyric As String = "", DateiComposer As String = "", DateiConductor As String = "", DateiOrchestra As String = ""
                Dim ID3ImageCount As Double = 2 '0=KeineBilder, 1=MitBildern, 2=Unsicher
                ' When the file exists, the size, duration and bitrate from the file replace the
                ' stored values, and the tag reader supplies lyric, composer, conductor and
                ' orchestra. A file that is missing only raises tSumFound.
                If IO.File.Exists(Restore_Sonderzeichen(Source)) Then
                    FileSize = GBFF.FileSize(Restore_Sonderzeichen(Source))
                    With mod_iTunes.AGenie
                        Try
                            .AUDIOAnalyzeFile(Restore_Sonderzeichen(Source))
                            Duration = .AUDIOGetDurationMillis
                            Encoding = .AUDIOGetBitrate
                            If .ID3V2Exists Then
                                DateiLyric = Remove_Sonderzeichen(.ID3V2GetLyric(1), True, 65500)
                                DateiComposer = Remove_Sonderzeichen(.ID3V2Composer, True, 255)
                                DateiConductor = Remove_Sonderzeichen(.ID3V2Conductor, True, 255)
                                DateiOrchestra = Remove_Sonderzeichen(.ID3V2Orchestra, True, 255)
                                ' The play count keeps whichever is higher: the database value or
                                ' the ID3v2 play counter.
                                If PlayCount < .ID3V2PlayCounter Then PlayCount = .ID3V2PlayCounter
                                If .ID3V2GetPictures > 0 Then
                                    ID3ImageCount = 1
                                Else
                                    ID3ImageCount = 0
                                End If
                            Else
                                ' Files without ID3v2 are checked for WMA or MP4 pictures instead.
                                ' ID3ImageCount stays 2 only when the file is missing or analysis
                                ' throws before it is set.
                                If (.WMAGetPictures + .MP4GetPictureCount) > 0 Then
                                    ID3ImageCount = 1
                                Else
                                    ID3ImageCount = 0
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End With
                Else
                    tSumFound += 1
                End If
                ' ArrAddResults and ArrToUpdate are parallel lists. Index n in both belongs to the
                ' same file, keyed by the restored path, and the record holds FileID, duration,
                ' rating, lyric, composer, conductor and orchestra separated by "¦".
                ArrAddResults.Add(Restore_Sonderzeichen(Source))
                ArrToUpdate.Add(tmpCDID & "¦" & Format(Duration, "#################0") & "¦" & Format(Rating, "#0") & "¦" & DateiLyric & "¦" & DateiComposer & "¦" & DateiConductor & "¦" & DateiOrchestra)

                Dim curQuery As String = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                curQuery &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                curQuery &= "'" & Source & "', '" & FileType & "', "
                curQuery &= Format(FileSize, "#################0") & ", " & Format(Duration, "#################0") & ", "
                curQuery &= Format(Encoding, "#################0") & ", '" & FAlbum & "', '" & FArtist & "', '" & Remove_Sonderzeichen(WP_Module1.WP.SortierIndex_fuer_Artist(Restore_Sonderzeichen(FArtist)), True, 255) & "', "
                curQuery &= "'" & FTitle & "', " & Format(Track, "########0") & ", " & Format(Jahr, "###0") & ", '" & FComment & "', '" & Genre & "', '" & DateiLyric & "', "
                curQuery &= Format(istFehlerhaft, "#0") & ", " & Format(WichtigeInfosFehlen, "#0") & ", " & Format(InfosFehlen, "#0") & ", " & Format(PlayCount, "#################0") & ", "
                curQuery &= Format(LastPlay, "########0") & ", " & Format(Rating, "#0") & ", " & Format(FAddDate, "#####0") & ", " & Format(RefreshDate, "#####0") & ", "
                ' LyTmr1, LyTmr2, Quelle and BPM receive the fixed values 7000, 1, 6 and 0. CBV
                ' receives the picture state computed above, and Farbe receives 0.
                curQuery &= "7000, 1, 6, 0, '" & tmpCDID & "', '" & DateiComposer & "', '" & DateiConductor & "', '" & DateiOrchestra & "', " & Format(ID3ImageCount, "#0") & ", 0)"

                ArrInsert.Add(curQuery)

            End If

            CDcount += 1
            ' Progress moves only while processed rows are fewer than the counted total. With 200
            ' files, row 100 gives 100 / 200 * 20 + 20 = 30, and DoEvents runs every fifth row.
            If ACA6CountDC > CDcount Then
                ProgressBar6.Value = CInt((CDcount / ACA6CountDC) * 20 + 20)
                If CDcount / 5 = CDcount \ 5 Then
                    My.Application.DoEvents()
                End If
            End If

        End While
        ACA6DReader.Close()

        GBFunc.SpeicherbedarfMinimieren(False)
        My.Application.DoEvents()

        ' The number of tracks sets the 40 to 50 progress range of the next loop.
        Dim ACA6CountDT As Double = 0
        ACA6Com.CommandText = "SELECT COUNT(TTitle) FROM Tracks"
        ACA6DReader = ACA6Com.ExecuteReader
        ACA6DReader.Read()
        Try
            ACA6CountDT = ACA6DReader(0)
        Catch ex As Exception
        End Try
        ACA6DReader.Close()

        ACA6Com.CommandText = "SELECT * FROM Tracks"
        ACA6DReader = ACA6Com.ExecuteReader

        CDcount = 0
        While ACA6DReader.Read
            Dim CDID As String = "", TrackNo As Double = 0, TArtist As String = "", TTitle As String = "", TNote As String = "", TLength As Double = 0, TMMFile As String = "", TMMFileLength As Double = 0, Wertung As Double = 0

            Try
                CDID = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("CDID"))), True, 60)
            Catch ex As Exception
            End Try
            Try
                TrackNo = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("TrackNo"))
            Catch ex As Exception
            End Try
            Try
                TArtist = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("TArtist"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                TTitle = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("TTitle"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                TNote = Remove_Sonderzeichen(Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("TNote"))), True, 255)
            Catch ex As Exception
            End Try
            Try
                TLength = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("TLength")) * 1000.0
            Catch ex As Exception
            End Try
            Try
                ' TMMFile is only restored here, not sanitized, because it must match the restored
                ' paths stored in ArrAddResults. Remove_Sonderzeichen is applied after the lookup.
                TMMFile = Restore_Sonderzeichen(ACA6DReader.GetString(ACA6DReader.GetOrdinal("TMMFile")))
            Catch ex As Exception
            End Try
            Try
                TMMFileLength = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("TMMFileLength")) * 1000.0
            Catch ex As Exception
            End Try
            Try
                Wertung = ACA6DReader.GetValue(ACA6DReader.GetOrdinal("Wertung"))
            Catch ex As Exception
            End Try
            Select Case Wertung
                Case 0 : Wertung = 1
                Case 1 : Wertung = 3
                Case 2 : Wertung = 5
                Case 3 : Wertung = 7
                Case 4 : Wertung = 9
                Case 5 : Wertung = 11
                Case Else : Wertung = 0
            End Select

            Dim tmpFileID As String = "", dateiLyric As String = "", dateiComposer As String = "", dateiConductor As String = "", dateiOrchestra As String = ""
            If TMMFile <> "" Then
                ' ArrayList.IndexOf compares whole strings exactly and case-sensitively and
                ' returns the first match. A track whose path differs even in case gets no FileID
                ' and no tag data.
                Dim tmpIndexVal As Integer = ArrAddResults.IndexOf(TMMFile)
                If tmpIndexVal > -1 Then
                    Dim tmpResponse() As String = Split(ArrToUpdate(tmpIndexVal), "¦")
                    tmpFileID = tmpResponse(0)
                    ' The track takes its file length from the imported file record. Commas are
                    ' changed to dots because Val only reads a dot as the decimal separator.
                    TMMFileLength = Val(Replace(tmpResponse(1), ",", "."))
                    ' The file's mapped rating wins over the track's own rating whenever the two
                    ' differ.
                    If Val(tmpResponse(2)) <> Wertung Then Wertung = Val(tmpResponse(2))
                    dateiLyric = tmpResponse(3)
                    dateiComposer = tmpResponse(4)
                    dateiConductor = tmpResponse(5)
                    dateiOrchestra = tmpResponse(6)

                End If
            End If

            TMMFile = Remove_Sonderzeichen(TMMFile, True, 255)
            'Track für Musik_Dateien importieren
            Dim curQuery As String = "INSERT INTO Tracks (CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, "
            curQuery &= "FileID, Komponist, Dirigent, Orchester) VALUES ("
            curQuery &= "'" & CDID & "', " & Format(TrackNo, "################0") & ", '" & TArtist & "', "
            curQuery &= "'" & TTitle & "', '" & TNote & "', " & Format(TLength, "#################0") & ", "
            curQuery &= "'" & MilliSekunden_zu_MinutenSekundenString(TLength) & "', '" & TMMFile & "', " & Format(TMMFileLength, "#################0") & ", "
            curQuery &= "'" & dateiLyric & "', " & Format(Wertung, "#0") & ", 7000, 1, "
            curQuery &= "'" & tmpFileID & "', '" & dateiComposer & "', '" & dateiConductor & "', '" & dateiOrchestra & "')"

            ArrInsert.Add(curQuery)

            ' Track progress moves every 25 rows within 40 to 50. With 1000 tracks, row 500 gives
            ' 500 / 1000 * 10 + 40 = 45.
            If ACA6CountDT > 0 Then
                CDcount += 1
                If CDcount / 25 = CDcount \ 25 Then
                    ProgressBar6.Value = CInt((CDcount / ACA6CountDT) * 10 + 40)
                    My.Application.DoEvents()
                End If
            End If

        End While
        ACA6DReader.Close()

        Label6.Text = LangTxt(2534)
        My.Application.DoEvents()

        GBFunc.SpeicherbedarfMinimieren(False)
        GBFunc.SystemspeicherOptimierung()

        My.Application.DoEvents()
        ' The database folder's Cache, Cover and Disknote folders are removed before the target
        ' tables are emptied, so files left from the previous collection cannot mix with the
        ' imported ones.
        Try
            IO.Directory.Delete(GlobalSettings.Ordner_Datenbank & "Cache\", True)
        Catch ex As Exception
        End Try
        Try
            IO.Directory.Delete(GlobalSettings.Ordner_Datenbank & "Cover\", True)
        Catch ex As Exception
        End Try
        Try
            IO.Directory.Delete(GlobalSettings.Ordner_Datenbank & "Disknote\", True)
        Catch ex As Exception
        End Try
        My.Application.DoEvents()

        ACA6Conn.Close()
        ACA6Conn.Dispose()

        ' From here on, the same variables point at the program's own database through
        ' WP_Module1.oConnConStr. The source connection was disposed just above.
        ACA6Conn = New OleDb.OleDbConnection(WP_Module1.oConnConStr)
        ACA6Com = New OleDb.OleDbCommand
        ACA6Com.Connection = ACA6Conn
        ACA6Conn.Open()

        'Löschbefehle
        ACA6Com.CommandText = "DELETE FROM CDS" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM iPod_Playlists" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Kategorien" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Musik_Dateien" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Musik_Suche" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Player" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Player_Del" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Player_Tracks" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Playlisten" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM tmp_Doppelte" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM tmp_Playlist" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM tmp_WMP" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try
        ACA6Com.CommandText = "DELETE FROM Tracks" : Try : ACA6Com.ExecuteNonQuery() : Catch : End Try

        ' Runs after the folder deletions above and before the extracted files are copied into the
        ' database folder.
        WP_Module1.WP.Erstelle_Notwendige_Ordner()

        ' The connection is closed while the optimization dialog runs and is opened again before
        ' the queued statements execute.
        ACA6Conn.Close()


        optionalDBOptimierungText = LangTxt(2535)
        Dim tmpfrmDBO As New frmDB_Optimierung
        tmpfrmDBO.ShowDialog(Me)
        Try
            tmpfrmDBO.Dispose()
        Catch ex As Exception
        End Try

        ACA6Conn.Open()
        CDcount = 0
        ' Inserts run in the order they were queued: categories, discs, music files, then tracks.
        ' A failing statement is skipped silently. Progress covers 50 to 75 over inserts and
        ' updates together, so 5000 of 10200 statements gives about 62.
        For i As Integer = 0 To ArrInsert.Count - 1
            CDcount += 1
            If CDcount / 500 = CDcount \ 500 Then
                ProgressBar6.Value = CInt((CDcount / (ArrInsert.Count + ArrUpdate.Count)) * 25 + 50)
                My.Application.DoEvents()
            End If
            ACA6Com.CommandText = ArrInsert(i)
            Try
                ACA6Com.ExecuteNonQuery()
            Catch
            End Try
        Next
        ' The DNote updates run last because they target CDS rows that only exist after the
        ' inserts.
        For i As Integer = 0 To ArrUpdate.Count - 1
            CDcount += 1
            If CDcount / 500 = CDcount \ 500 Then
                ProgressBar6.Value = CInt((CDcount / (ArrInsert.Count + ArrUpdate.Count)) * 25 + 50)
                My.Application.DoEvents()
            End If
            ACA6Com.CommandText = ArrUpdate(i)
            Try
                ACA6Com.ExecuteNonQuery()
            Catch
            End Try
        Next
        ACA6Conn.Close()
        ACA6Conn.Dispose()

        Dim ArrToCopy As New ArrayList
        If IO.Directory.Exists(ImportTempFolder & "Disknote\") Then
            Try
                Dim Files() As String = IO.Directory.GetFiles(ImportTempFolder & "Disknote\", "*.docx", IO.SearchOption.TopDirectoryOnly)
                If Not Files Is Nothing AndAlso Files.Length > 0 Then
                    For i As Integer = 0 To UBound(Files)
                        ' Each entry is "source|target". The target is built by replacing the
                        ' temporary folder prefix with the database folder, so Disknote and each
                        ' Cover subfolder keep their relative place.
                        ArrToCopy.Add(Files(i) & "|" & Replace(Files(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank))
                    Next
                End If
            Catch ex As Exception
            End Try
        End If
        If IO.Directory.Exists(ImportTempFolder & "Cover\Large\") Then
            Try
                Dim Files() As String = IO.Directory.GetFiles(ImportTempFolder & "Cover\Large\", "*.jpg", IO.SearchOption.TopDirectoryOnly)
                If Not Files Is Nothing AndAlso Files.Length > 0 Then
                    For i As Integer = 0 To UBound(Files)
                        ArrToCopy.Add(Files(i) & "|" & Replace(Files(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank))
                    Next
                End If
            Catch ex As Exception
            End Try
        End If
        If IO.Directory.Exists(ImportTempFolder & "Cover\Medium\") Then
            Try
                Dim Files() As String = IO.Directory.GetFiles(ImportTempFolder & "Cover\Medium\", "*.jpg", IO.SearchOption.TopDirectoryOnly)
                If Not Files Is Nothing AndAlso Files.Length > 0 Then
                    For i As Integer = 0 To UBound(Files)
                        ArrToCopy.Add(Files(i) & "|" & Replace(Files(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank))
                    Next
                End If
            Catch ex As Exception
            End Try
        End If
        If IO.Directory.Exists(ImportTempFolder & "Cover\Small\") Then
            Try
                Dim Files() As String = IO.Directory.GetFiles(ImportTempFolder & "Cover\Small\", "*.jpg", IO.SearchOption.TopDirectoryOnly)
                If Not Files Is Nothing AndAlso Files.Length > 0 Then
                    For i As Integer = 0 To UBound(Files)
                        ArrToCopy.Add(Files(i) & "|" & Replace(Files(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank))
                    Next
                End If
            Catch ex As Exception
            End Try
        End If

        For i As Integer = 0 To ArrToCopy.Count - 1

            Dim curItem() As String = Split(ArrToCopy(i), "|")
            ' The copy phase fills 75 to 100. The bar and DoEvents are updated only when the
            ' rounded value rises, which avoids a redraw for every file.
            Dim newPerc As Integer = CInt((i / ArrToCopy.Count) * 25 + 75)
            If newPerc > ProgressBar6.Value Then
                ProgressBar6.Value = newPerc
                My.Application.DoEvents()
            End If

            Try
                ' Existing files are overwritten, and a failed copy is skipped without stopping
                ' the rest.
                IO.File.Copy(curItem(0), curItem(1), True)
            Catch ex As Exception
            End Try

        Next

        optionalDBOptimierungText = LangTxt(2536)
        Dim tmpfrmDBO_2 As New frmDB_Optimierung
        tmpfrmDBO_2.ShowDialog(Me)
        Try
            tmpfrmDBO_2.Dispose()
        Catch ex As Exception
        End Try

        ' The user is asked about the missing files only if at least one Source path was not
        ' found. The search form opens only on a Yes answer.
        If tSumFound > 0 Then
            If GBFunc.GBmsg("<b>" & Format(tSumFound, "#################0") & "</b> " & LangTxt(2537), LangTxt(2538), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, , False, False, "", False, "", 30) = MsgBoxResult.Yes Then
                Dim tmpMWF As New frm_MusikWiederfinden
                tmpMWF.ShowDialog(Me)
                Try
                    tmpMWF.Dispose()
                Catch ex As Exception
                End Try
            End If
        End If

        ' Pending tagging and file-delete operations are discarded, both in memory and in their
        ' list files under the local application data folder. They referred to the collection that
        ' was just replaced.
        Arr_Pending_Tagging_Operations = New ArrayList
        Arr_Pending_FileDelete = New ArrayList
        Try : IO.File.Delete(Folders.Current_User.LocalAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FD.lst") : Catch : End Try
        Try : IO.File.Delete(Folders.Current_User.LocalAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FT.lst") : Catch : End Try

        ' All list and image caches are replaced with empty lists. A new ArrayList is never
        ' synchronized, so each of the following checks wraps its list in a thread-safe wrapper.
        ListInfoIDs = New ArrayList()
        ListInfo = New ArrayList()
        ListInfoImages = New ArrayList()
        CDDataIDs = New ArrayList()
        CDData = New ArrayList()

        CacheImgIDs = New ArrayList()
        CacheImg150 = New ArrayList()
        CacheImg300 = New ArrayList()

        If ListInfoIDs.IsSynchronized = False Then
            ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
        End If
        If ListInfo.IsSynchronized = False Then
            ListInfo = ArrayList.Synchronized(ListInfo)
        End If
        If ListInfoImages.IsSynchronized = False Then
            ListInfoImages = ArrayList.Synchronized(ListInfoImages)
        End If
        If CDDataIDs.IsSynchronized = False Then
            CDDataIDs = ArrayList.Synchronized(CDDataIDs)
        End If
        If CDData.IsSynchronized = False Then
            CDData = ArrayList.Synchronized(CDData)
        End If

        If CacheImgIDs.IsSynchronized = False Then
            CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
        End If
        If CacheImg150.IsSynchronized = False Then
            CacheImg150 = ArrayList.Synchronized(CacheImg150)
        End If
        If CacheImg300.IsSynchronized = False Then
            CacheImg300 = ArrayList.Synchronized(CacheImg300)
        End If

        ' The cache folder on disk and the eight stored cache file names are cleared to match the
        ' emptied in-memory caches.
        Try
            IO.Directory.Delete(CacheOrdner, True)
        Catch ex As Exception
        End Try

        DBSettings.CacheFile1 = ""
        DBSettings.CacheFile2 = ""
        DBSettings.CacheFile3 = ""
        DBSettings.CacheFile4 = ""
        DBSettings.CacheFile5 = ""
        DBSettings.CacheFile6 = ""
        DBSettings.CacheFile7 = ""
        DBSettings.CacheFile8 = ""
        ' The wizard advances to its next page only after every step above has run.
        Wizard1.NavigateNext()

    End Sub

End Class
