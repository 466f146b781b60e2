' Migrates a whole catalogue from an older Jet database into the program's working database in one
' pass, driven by a single timer tick. Source rows are read first: categories, then CDs, then
' tracks. Each row is turned into an INSERT string queued in ArrInsert, and cover thumbnails and
' disk-note documents are written into a fresh temporary folder. Parallel ArrayLists share state
' by index: old CD ids map to new "cd-" ids, category names to "k-" ids, and new CD ids to album
' names. Only after reading finishes does the code empty the target tables, replay the queued
' statements, and copy the temporary files into the database folder. It then resets caches and
' moves the wizard on, so the order of these phases must be kept.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports WMPLib
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.Management
Imports System.Data.OleDb
Imports System.Text
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.SqlClient
Imports AudioCDArchiv7.My.Resources
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Ribbon
Imports AudioGenie2
Imports TXTextControl

Partial Public Class frm_Import
  Inherits Office2007Form

  ''' <summary>
  ''' Does the entire import synchronously on the UI thread. The timer is switched off first because
  ''' the many DoEvents calls below pump messages and would otherwise let the timer fire again in
  ''' the middle of a run.
  ''' </summary>
  Private Sub tmr_Import5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Import5.Tick

    tmr_Import5.Enabled = False

    ' Called before either database is opened, so the import starts with the main form's threads
    ' stopped.
    frmMain.StoppThreads()

    ' ArrInsert collects every statement in replay order: categories, then CDs, then, for each
    ' track, its Musik_Dateien row (if the file exists) followed by its Tracks row. ArrUpdate is
    ' not filled in this method but is still replayed and counted for progress.
    ArrInsert = New ArrayList
    ArrUpdate = New ArrayList

    ' Counts tracks that had a file name recorded in the source but whose file could not be found;
    ' a non-zero value triggers the question at the end.
    Dim NichtMehrVorhandeneDateien As Double = 0
    ' Folder of the source database file; used later to decide whether a found music file lies
    ' inside that folder.
    Dim Quelle_ACADB As String = GBFF.FolderNameFromFilename(txt_ACA5DB.Text)
    ' A GUID subfolder gives every run its own empty staging area. Its subfolders mirror the
    ' layout under GlobalSettings.Ordner_Datenbank, because files are later copied by swapping
    ' this prefix for the database folder.
    ImportTempFolder = GB_Helper.SessionTemp & "Import\" & Guid.NewGuid.ToString & "\"
    GBFF.MakeDir(ImportTempFolder)
    GBFF.MakeDir(ImportTempFolder & "Disknote\")
    GBFF.MakeDir(ImportTempFolder & "Cover\")
    GBFF.MakeDir(ImportTempFolder & "Cover\Large\")
    GBFF.MakeDir(ImportTempFolder & "Cover\Medium\")
    GBFF.MakeDir(ImportTempFolder & "Cover\Small\")

    ' Status texts come from LangTxt by number, so the user sees them in the current UI language.
    Label5.Text = LangTxt(2547) 'Kategorien importieren... 
    My.Application.DoEvents()
    ' Inner forms are closed and a collection is forced before the bulk read, so no open view is
    ' still working on data that is about to be replaced.
    frmMain.CloseAllInnerForms()
    GC.WaitForPendingFinalizers()
    GC.Collect()
    GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)
    GB_Helper.GBFunc.SystemspeicherOptimierung()
    Label6.Text = LangTxt(2548)


    ' The source path is taken directly from the text box and opened with the Jet 4.0 provider and
    ' a database password.
    Dim ConnConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_ACA5DB.Text & ";Jet OLEDB:Database Password=ACA5_DB_PASSWORD_PLACEHOLDER;"
    Dim OleConnection1 As New OleDb.OleDbConnection(ConnConStr)
    Dim OleCommand1 As New OleDb.OleDbCommand
    OleCommand1.Connection = OleConnection1
    Dim OleReader1 As OleDbDataReader = Nothing
    OleConnection1.Open()


    ' The name and id lists are filled in step, so an index found in one is valid in the other.
    Dim Arr_Kategorien_Name As ArrayList = New ArrayList
    Dim Arr_Kategorien_ID As ArrayList = New ArrayList

    '**************************************************************************************************
    'Kategorien auslesen
    '**************************************************************************************************


    OleCommand1.CommandText = "SELECT Category FROM CATEGORIES WHERE RealKate=1"
    ' Only categories flagged RealKate=1 are imported. With duplicate names both entries are
    ' queued, but IndexOf later returns the first, so CDs always link to the first one.
    OleReader1 = OleCommand1.ExecuteReader()
    Do While OleReader1.Read = True
      Dim KateName As String = ""
      Dim NeueKateID As String = ""

      Try
        ' GetString throws on DBNull or on non-text values. The empty Catch leaves the name "",
        ' and the row is skipped.
        KateName = Trim(Restore_Sonderzeichen(OleReader1.GetString(0)))
      Catch ex As Exception
      End Try

      If KateName <> "" Then
        ' Example: a category "Jazz" gets an id like "k-3f2a…", is stored at the same index as
        ' "Jazz", and is queued as a child of 'KATEROOT'.
        NeueKateID = "k-" & LCase(Guid.NewGuid.ToString)
        Arr_Kategorien_Name.Add(KateName)
        Arr_Kategorien_ID.Add(NeueKateID)

        'Insert in DB
        ArrInsert.Add("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('" & NeueKateID & "', 'KATEROOT', '" & Remove_Sonderzeichen(KateName, True, 255, False) & "', '')")

      End If
    Loop
    OleReader1.Close()


    '**************************************************************************************************
    'Alte CDID auslesen und neue Erstellen
    '**************************************************************************************************

    Dim Alte_CDID As ArrayList = New ArrayList
    Dim Neue_CDID As ArrayList = New ArrayList

    ' Builds the old-to-new CD id map used by both the CD loop and the track loop. Old ids are
    ' compared as strings, so every lookup must format the id the same way.
    OleCommand1.CommandText = "SELECT CDID FROM CDS"
    OleReader1 = OleCommand1.ExecuteReader()
    Do While OleReader1.Read = True

      Dim CDID As String = ""
      Try
        ' The "###########0" pattern turns a numeric id such as 42 into "42" with no separators or
        ' decimals. If formatting fails, the id stays "" and the CD is left out of the map.
        CDID = Format(OleReader1.GetValue(0), "###########0")
      Catch ex As Exception
      End Try

      If CDID <> "" Then
        Alte_CDID.Add(CDID)
        ' The new id also serves as the file name stem for this CD's cover images and disk-note
        ' document.
        Neue_CDID.Add("cd-" & LCase(Guid.NewGuid.ToString))

      End If
    Loop
    OleReader1.Close()


    Dim Arr_PCos As ArrayList = New ArrayList
    ' Collects base folders for resolving the relative file names stored in the source. The stored
    ' music paths that still exist on this PC come first, then the source database folder and all
    ' of its subfolders. Because searches stop at the first hit, this order decides which copy of
    ' a file is used.
    OleCommand1.CommandText = "SELECT Path FROM MUSICPATHS WHERE Path<>''"
    OleReader1 = OleCommand1.ExecuteReader()
    Do While OleReader1.Read = True

      Dim MusikordnerPC As String = ""

      Try
        MusikordnerPC = Restore_Sonderzeichen(OleReader1.GetString(0))
      Catch ex As Exception
      End Try

      If MusikordnerPC <> "" Then
        ' A trailing backslash is enforced so that base folder plus relative name forms a valid
        ' path.
        If Strings.Right(MusikordnerPC, 1) <> "\" Then MusikordnerPC &= "\"
        If Directory.Exists(MusikordnerPC) = True Then
          Arr_PCos.Add(MusikordnerPC)
        End If
      End If

    Loop
    OleReader1.Close()

    Dim ACADBInstPath As String = GBFF.FolderNameFromFilename(txt_ACA5DB.Text)
    If Strings.Right(ACADBInstPath, 1) <> "\" Then ACADBInstPath &= "\"
    ' The source database folder is always searched, even when MUSICPATHS is empty or none of its
    ' paths exist.
    Arr_PCos.Add(ACADBInstPath)

    Dim myDirectories() As String = Nothing
    Try
      ' A recursive listing; any exception (for example, one unreadable subfolder) leaves
      ' myDirectories as Nothing, so no subfolder at all is added.
      myDirectories = Directory.GetDirectories(ACADBInstPath, "*.*", SearchOption.AllDirectories)
    Catch ex As Exception
    End Try

    If Not myDirectories Is Nothing Then
      If myDirectories.Length > 0 Then
        For i As Integer = 0 To UBound(myDirectories)
          Dim Temp_Ordner As String = myDirectories(i)
          If Strings.Right(Temp_Ordner, 1) <> "\" Then Temp_Ordner &= "\"
          Arr_PCos.Add(Temp_Ordner)
        Next
      End If
    End If


    ' ProgressBar5 starts at 2 after setup, rises to at most 18 during the CD loop, and is set to
    ' 50 once tracks are read.
    ProgressBar5.Value = 2
    My.Application.DoEvents()
    GC.WaitForPendingFinalizers()
    GC.Collect()
    GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)
    GB_Helper.GBFunc.SystemspeicherOptimierung()

    'Nichts anderes als eine Statusbar Einstellung
    Dim CDCount As Double = 0
    ' The count only scales progress. If it fails or is 0, the CD loop skips both the progress
    ' updates and DoEvents.
    OleCommand1.CommandText = "SELECT COUNT(CDID) FROM CDS"
    OleReader1 = OleCommand1.ExecuteReader()
    OleReader1.Read()
    Try
      CDCount = OleReader1(0)
    Catch ex As Exception
    End Try
    OleReader1.Close()

    '**************************************************************************************************
    'CD Datensätze auslesen und eins 'nach dem anderen in die Ziel DB anfügen
    '**************************************************************************************************

    Dim Arr_CDIDs As ArrayList = New ArrayList

    OleCommand1.CommandText = "SELECT * FROM CDS"
    Dim ZählerCds As Double = 0
    Dim Arr_Artist As ArrayList = New ArrayList
    Dim Arr_CDIDFürArtist As ArrayList = New ArrayList
    OleReader1 = OleCommand1.ExecuteReader()
    ' Many of the fields below (drive letter, EAN, ASIN, lending-in data, image URLs, and so on)
    ' are never read from the source, so they are written with their empty or zero defaults.
    Do While OleReader1.Read = True

      Dim CDID As String = ""
      Dim CDIDCounter As Integer = -1
      Dim Verzeichnis As String = ""
      Dim Driveletter As String = ""
      Dim DiskVolName As String = ""
      Dim DiskSerial As String = ""
      Dim DiskTotalSpace As Double = 0
      Dim istMP3Disk As Double = 0
      Dim CDEAN As String = ""
      Dim CDASIN As String = ""
      Dim istAusgewaehlt As Double = 0
      Dim istVonHand As Double = 0
      Dim KateID As String = ""
      Dim CDDBID As String = ""
      Dim DLabel As String = ""
      Dim DArtist As String = ""
      Dim DAlbum As String = ""
      Dim Genre As String = ""
      Dim DLength As Double = 0
      Dim DNumber As String = ""
      Dim DNumber2 As Double = 0
      Dim DNote As String = ""
      Dim Titelanzahl_Tmp2 As Double = 0
      Dim DType As Double = 0
      Dim DSampler As Double = 0
      Dim istMaxi As Double = 0
      Dim Kaufdatum As String = ""
      Dim Publisher As String = ""
      Dim Releasedatum As String = ""
      Dim Jahr As String = ""
      Dim Titelscancount2 As Double = 0
      Dim istVerliehen As Double = 0
      Dim VerliehenAn As String = ""
      Dim VerliehenDatum As Double = 0
      Dim VerleihNotiz As String = ""
      Dim ErwRueckgabe As Double = 0
      Dim istAusgeliehen As Double = 0
      Dim AusgeliehenVon As String = ""
      Dim AusgeliehenDatum As Double = 0
      Dim AusLeihNotiz As String = ""
      Dim AusleihRueckgabe As Double = 0
      Dim Quelle As String = ""
      Dim Kaufpreis As Double = 0
      Dim AufbewOrt As String = ""
      Dim Wertung As Double = 0
      Dim URL_LargeImage As String = ""
      Dim URL_MediumImage As String = ""
      Dim URL_SmallImage As String = ""
      Dim ArchivedDatum As Double = 0
      Dim Wunschliste As Double = 0
      Dim Imbesitz As Double = 0

      Try
        CDID = Format(OleReader1.GetValue(OleReader1.GetOrdinal("CDID")), "###########0")
      Catch ex As Exception
      End Try
      CDIDCounter = -1
      ' A CD is processed only if its formatted id is in the map; rows whose id could not be
      ' formatted are skipped here and their tracks later.
      CDIDCounter = Alte_CDID.IndexOf(CDID)

      If CDIDCounter > -1 Then

        '********************************************************
        'Basisdaten auslesen
        '********************************************************

        Verzeichnis = Neue_CDID.Item(CDIDCounter)

        Try
          ' CDID and CDIDCounter are reused for the category lookup. If reading Category fails,
          ' CDID still holds the numeric id, which normally matches no category name, so the CD
          ' falls back to "KATEOHNE".
          CDID = Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("Category")))
        Catch ex As Exception
        End Try
        CDIDCounter = -1
        CDIDCounter = Arr_Kategorien_Name.IndexOf(CDID)
        If CDIDCounter > -1 Then
          KateID = Arr_Kategorien_ID.Item(CDIDCounter)
        Else
          KateID = "KATEOHNE"
        End If

        Dim Titelanzahl_Tmp As String() = Nothing
        Try
          ' The CDDB id is taken from the space-separated QueryString: it must have at least four
          ' tokens, and the third is used only if it is exactly 8 characters. Example: "cddb query
          ' 7a0b6c09 12 150" gives "7A0B6C09"; "cddb query" gives "".
          CDDBID = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("QueryString"))), True, 30, False)
        Catch ex As Exception
        End Try
        Titelanzahl_Tmp = Split(CDDBID, " ")
        If UBound(Titelanzahl_Tmp) > 2 Then
          CDDBID = Trim(UCase(Titelanzahl_Tmp(2)))

          If Len(CDDBID) <> 8 Then
            CDDBID = ""
          End If
        Else
          CDDBID = ""

        End If

        Try
          DLabel = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("DLabel"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          DArtist = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("DArtist"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          DAlbum = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("DAlbum"))), True, 255, False)
        Catch ex As Exception
        End Try
        ' Despite its name, Arr_Artist stores the album text (unescaped again), paired by index
        ' with the new CD id, so the track loop can fill mdAlbum from its CD.
        Arr_Artist.Add(Restore_Sonderzeichen(DAlbum))
        Arr_CDIDFürArtist.Add(Verzeichnis)

        Try
          Genre = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("Genre"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          ' Scaled by 1000 before insertion, the same factor applied to track lengths that are
          ' passed to the millisecond formatter.
          DLength = OleReader1.GetValue(OleReader1.GetOrdinal("DLength"))
        Catch ex As Exception
        End Try
        Try
          DNumber = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("DNumber"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          DNote = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("DNote"))), True, 65000, False)
        Catch ex As Exception
        End Try
        Try
          Titelanzahl_Tmp2 = OleReader1.GetValue(OleReader1.GetOrdinal("TrackCount"))
        Catch ex As Exception
        End Try
        Try
          DType = OleReader1.GetValue(OleReader1.GetOrdinal("DType"))
        Catch ex As Exception
        End Try
        Try
          DSampler = OleReader1.GetValue(OleReader1.GetOrdinal("DSampler"))
        Catch ex As Exception
        End Try
        Try
          istMaxi = OleReader1.GetValue(OleReader1.GetOrdinal("istMaxi"))
        Catch ex As Exception
        End Try

        ' The purchase date is stored as a day serial number. Values of 20000 or less are treated
        ' as "no date"; larger ones are converted and written as a short date string ("d").
        Dim Kaufdatum_Tmp As Double = 0
        Try
          Kaufdatum_Tmp = OleReader1.GetValue(OleReader1.GetOrdinal("Kaufdatum"))
        Catch ex As Exception
        End Try

        If Kaufdatum_Tmp > 20000 Then
          Try
            Kaufdatum = Format(GB_Helper.GBFunc.SerialToDate(Kaufdatum_Tmp), "d")
          Catch ex As Exception
          End Try
        End If

        Try
          Publisher = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("Herausgeber"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          Titelscancount2 = OleReader1.GetValue(OleReader1.GetOrdinal("Titelscancount"))
        Catch ex As Exception
        End Try
        Try
          istVerliehen = OleReader1.GetValue(OleReader1.GetOrdinal("istVerliehen"))
        Catch ex As Exception
        End Try
        Try
          VerliehenAn = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("VerliehenAn"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          VerliehenDatum = OleReader1.GetValue(OleReader1.GetOrdinal("VerliehenDatum"))
        Catch ex As Exception
        End Try
        Try
          VerleihNotiz = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("VerleihNotiz"))), True, 32000, False)
        Catch ex As Exception
        End Try
        Try
          ErwRueckgabe = OleReader1.GetValue(OleReader1.GetOrdinal("ErwRueckgabe"))
        Catch ex As Exception
        End Try
        Try
          Quelle = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("BezugsQuelle"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          ' The price is stored in hundredths, so 1299 becomes 12.99. When inserted, the decimal
          ' comma that a German culture would produce is replaced by a dot so the SQL literal
          ' stays numeric.
          Kaufpreis = OleReader1.GetValue(OleReader1.GetOrdinal("Kaufpreis")) / 100
        Catch ex As Exception
        End Try

        Dim TitelImgDateiname As String = ""
        Try
          TitelImgDateiname = Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("Coverbild")))
        Catch ex As Exception
        End Try
        ' The cover file name is relative. It is tried against each base folder in order, and the
        ' first hit is rendered once at 300 (Large) and 150 (Medium), plus five Small variants at
        ' 110, 95, 80, 65 and 50 with suffixes _4, _3, _2, _1 and none. If the file is found
        ' nowhere, the CD simply gets no cover files.
        If TitelImgDateiname <> "" Then
          'Bilddatei Suchen in dem versch PCs
          For i As Integer = 0 To Arr_PCos.Count - 1
            If IO.File.Exists(Arr_PCos.Item(i) & TitelImgDateiname) = True Then
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Large\" & Verzeichnis & ".jpg", 300, 300, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Medium\" & Verzeichnis & ".jpg", 150, 150, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Small\" & Verzeichnis & "_4.jpg", 110, 110, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Small\" & Verzeichnis & "_3.jpg", 95, 95, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Small\" & Verzeichnis & "_2.jpg", 80, 80, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Small\" & Verzeichnis & "_1.jpg", 65, 65, 82, True)
              StandardBildResize(Arr_PCos.Item(i) & TitelImgDateiname, ImportTempFolder & "Cover\Small\" & Verzeichnis & ".jpg", 50, 50, 82, True)
              Exit For
            End If
          Next

        End If


        ' Only non-blank notes produce a document. ResetContents clears the previous CD's note
        ' first, and a failing save is swallowed, so the CD row is still queued without its .docx.
        If Trim(DNote) <> "" Then
          Try
            With TextControl1
              .ResetContents()
              .Text = DNote
              .SelectAll()
              With .Selection
                .FontName = "Segoe UI"
                .FontSize = 200
              End With
              .Save(ImportTempFolder & "Disknote\" & Verzeichnis & ".docx", StreamType.WordprocessingML)
            End With
          Catch ex As Exception
          End Try

        End If

        Arr_CDIDs.Add(Verzeichnis)

        '********************************************************
        'Insert SQL Statement zusammenstellen...
        '********************************************************

        Dim SQL_Statement As String = "INSERT INTO CDS (CDID, Driveletter, DiskVolName, DiskSerial, DiskTotalSpace, istMP3Disk, EAN, ASIN, istAusgewaehlt, istVonHand, "
        ' The column list must stay in exactly the order of the values appended below. Adding a
        ' column means adding its value at the matching position, or every later value shifts into
        ' the wrong column.
        SQL_Statement &= "KateID, CDDBID, DLabel, DArtist, DSortArtist, DAlbum, DGenre, DLength, DNo1, DNo2, DNote, TrackCount, DType, DSampler, istMaxi, Kaufdatum, Publisher, ReleaseDatum, "
        SQL_Statement &= "Jahr, Titelscancount, istVerliehen, VerliehenAn, VerliehenDatum, VerleihNotiz, ErwRueckgabe, istAusgeliehen, AusgeliehenVon, AusgeliehenDatum, AusleihNotiz, "
        SQL_Statement &= "AusLeihRueckgabe, BezugsQuelle, Kaufpreis, AufbewOrt, Wertung, LargeImgUrl, MediumImgUrl, SmallImgUrl, "
        SQL_Statement &= "ArchivedDatum, Wunschliste, imBesitz, Studio, Komponist, Dirigent, Orchester, Choere, Solisten) VALUES ("

        ' Example: a stored length of 3605 becomes 3605000 before formatting.
        DLength *= 1000
        ' A second guard ensures that a CD never references an empty category id.
        If KateID = "" Then KateID = "KATEOHNE"
        DLabel = Replace(DLabel, "—", "-")
        ' Clears leftover query text in case the CDDB field still begins with the query prefix.
        If LCase(Strings.Left(CDDBID, 8)) = "cddb que" Then CDDBID = ""
        ' "30.12.1899" is day zero of the OLE date serial in German short-date form, so it is
        ' treated as "no date".
        If Kaufdatum = "30.12.1899" Then Kaufdatum = ""
        If Releasedatum = "30.12.1899" Then Releasedatum = ""
        ' Jahr is never read from the source, so Val("") gives 0 and "###0" writes 0 into the
        ' numeric column rather than leaving an empty value in the SQL.
        Jahr = Format(Val(GB_Helper.GBFunc.AllowedChars(Jahr, "0123456789")), "###0")

        SQL_Statement &= "'" & Verzeichnis & "', '" & Driveletter & "', '" & DiskVolName & "', '" & DiskSerial & "', "
        SQL_Statement &= Format(DiskTotalSpace, "##########################0") & ", "
        SQL_Statement &= Format(istMP3Disk, "#0") & ", '" & CDEAN & "', '" & CDASIN & "', "
        SQL_Statement &= Format(istAusgewaehlt, "#0") & ", " & Format(istVonHand, "#0") & ", "
        ' The sort key is computed from the unescaped artist and then escaped again, like the
        ' other text values.
        SQL_Statement &= "'" & KateID & "', '" & CDDBID & "', '" & DLabel & "', '" & DArtist & "', '" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Restore_Sonderzeichen(DArtist)), True, 255, False) & "', "
        SQL_Statement &= "'" & DAlbum & "', '" & Genre & "', " & Format(DLength, "#########################0") & ", "
        SQL_Statement &= "'" & DNumber & "', " & Format(DNumber2, "##########################0") & ", '" & DNote & "', " & Format(Titelanzahl_Tmp2, "#################0") & ", "
        SQL_Statement &= Format(DType, "#0") & ", " & Format(DSampler, "#0") & ", " & Format(istMaxi, "#0") & ", "
        SQL_Statement &= "'" & Kaufdatum & "', '" & Publisher & "', '" & Releasedatum & "', "
        SQL_Statement &= Jahr & ", " & Format(Titelscancount2, "########0") & ", " & Format(istVerliehen, "#0") & ", '" & VerliehenAn & "', "
        SQL_Statement &= Format(VerliehenDatum, "#####0") & ", '" & VerleihNotiz & "', " & Format(ErwRueckgabe, "#####0") & ", " & Format(istAusgeliehen, "#0") & ", "
        SQL_Statement &= "'" & AusgeliehenVon & "', " & Format(AusgeliehenDatum, "#####0") & ", '" & AusLeihNotiz & "', "
        SQL_Statement &= Format(AusleihRueckgabe, "#####0") & ", '" & Quelle & "', "
        SQL_Statement &= Replace(Format(Kaufpreis, "###########0.##"), ",", ".") & ", "
        SQL_Statement &= "'" & AufbewOrt & "', " & Format(Wertung, "#0") & ", '" & URL_LargeImage & "', '" & URL_MediumImage & "', '" & URL_SmallImage & "', "
        ' The six trailing empty strings fill Studio, Komponist, Dirigent, Orchester, Choere and
        ' Solisten.
        SQL_Statement &= Format(ArchivedDatum, "#####0") & ", " & Format(Wunschliste, "#0") & ", " & Format(Imbesitz, "#0") & ", '', '', '', '', '', '')"


        'In Array armieren
        ArrInsert.Add(SQL_Statement)

        ' The progress value updates on every CD, but DoEvents runs only on every tenth:
        ' ZählerCds/10 equals ZählerCds\10 only when the count is divisible by 10 (20 gives 2 = 2;
        ' 21 gives 2.1 ≠ 2).
        ZählerCds += 1
        If CDCount > 0 Then
          ProgressBar5.Value = CInt(ZählerCds / CDCount * 18)
          If ZählerCds / 10 = CLng(ZählerCds) \ 10 Then
            My.Application.DoEvents()
          End If
        End If

      End If

    Loop 'Wiederholung wenn noch CDs in der ACADB eingetragen sind
    OleReader1.Close()


    GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)

    'AudioGenie öffnen falls nicht vorhanden
    If AGenie Is Nothing Then
      AGenie = New AudioGenie2
      AGenie.DisablePopupKey("AUDIOGENIE_POPUP_KEY_PLACEHOLDER")

      With AGenie
        Dim nResult As String = ""
        nResult = CInt(.AUDIOAnalyzeFile(""))
        nResult = .AUDIOAlbum.ToString
      End With
    End If


    '**************************************************************************************************
    'Musikdateien Einlesen
    '**************************************************************************************************

    'Nichts anderes als eine Statusbar Einstellung
    Dim TitelCount As Double = 0
    ' Like the CD count, this only scales ProgressBar6; with 0 or a failed count, track progress
    ' and DoEvents are skipped.
    OleCommand1.CommandText = "SELECT COUNT(TTitle) FROM Tracks"
    OleReader1 = OleCommand1.ExecuteReader()
    OleReader1.Read()
    Try
      TitelCount = OleReader1(0)
    Catch ex As Exception
    End Try
    OleReader1.Close()

    OleCommand1.CommandText = "SELECT * FROM Tracks"
    OleReader1 = OleCommand1.ExecuteReader()
    Dim ZählerTracks As Double = 0
    Dim Arr_Musik_Dateien_IDs As ArrayList = New ArrayList
    Dim Arr_Musik_Dateien_Pfade As ArrayList = New ArrayList
    ' Each track whose CD was imported yields one Tracks statement, plus a Musik_Dateien statement
    ' queued just before it when its file is found.
    Do While OleReader1.Read = True

      Dim Tracks_Neue_CDID As String = ""
      Dim Tracks_TitelNummer As Double = 0
      Dim Tracks_Artist As String = ""
      Dim Tracks_Titel As String = ""
      Dim mdNotiz As String = ""
      Dim Tracks_Länge As Double = 0
      Dim Tracks_DateiPfade As String = ""
      Dim Tracks_DateiLänge As Double = 0
      Dim Tracks_Rating As Double = 0
      Dim mdLyric2 As String = ""
      Dim Tracks_FileID As String = ""
      Dim mdKomp As String = ""
      Dim mdConduk As String = ""
      Dim mdOrchest As String = ""
      Dim Tracks_CDID As String = ""
      Dim Tracks_Musik_Dateien_Pfade As String = ""
      Dim mdDateiPfade As String = ""
      Dim mdDateiTyp As String = ""
      Dim mdFileSize As Double = 0
      Dim mdDauer As Double = 0
      Dim mdBitrate As Double = 0
      Dim mdAlbum As String = ""
      Dim mdArtist As String = ""
      Dim mdTitel As String = ""
      Dim mdTitelNummer As Double = 0
      Dim mdTitelJahr As Double = 0
      Dim mdLyric As String = ""
      Dim mdGenre As String = ""
      Dim mdTagAnalyzeMsgIDError As Double = 0
      Dim mdTagAnalyzeMsgImages_Error As Double = 0
      Dim mdTagAnalyzeMsgImages_Warning As Double = 0
      Dim mdPlayCount As Double = 0
      Dim mdDatei_LastPlay As Double = 0
      Dim mdDatei_Rating As Double = 0
      Dim mdDatei_DateiErstelltDatum As Double = 0
      Dim mdDatei_DateiAnalyzerDatum As Double = 0

      Tracks_CDID = Format(OleReader1.GetValue(OleReader1.GetOrdinal("CDID")), "###########0")

      Dim Such_Index As Integer = -1
      ' Tracks belonging to CDs that were not imported are skipped completely.
      Such_Index = Alte_CDID.IndexOf(Tracks_CDID)

      If Such_Index > -1 Then
        Tracks_Neue_CDID = Neue_CDID.Item(Such_Index)

        Try
          Tracks_TitelNummer = OleReader1.GetValue(OleReader1.GetOrdinal("TrackNo"))
        Catch ex As Exception
        End Try

        Try
          Tracks_Artist = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("TArtist"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          Tracks_Titel = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("TTitle"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          mdNotiz = Remove_Sonderzeichen(Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("TNote"))), True, 255, False)
        Catch ex As Exception
        End Try
        Try
          ' Length is scaled by 1000, matching MilliSekunden_zu_MinutenSekundenString, which later
          ' formats it.
          Tracks_Länge = OleReader1.GetValue(OleReader1.GetOrdinal("TLength")) * 1000.0
        Catch ex As Exception
        End Try

        Try
          Tracks_Musik_Dateien_Pfade = Restore_Sonderzeichen(OleReader1.GetString(OleReader1.GetOrdinal("TMMFile")))
        Catch ex As Exception
        End Try
        Try
          Tracks_DateiLänge = OleReader1.GetValue(OleReader1.GetOrdinal("TMMFileLength")) * 1000.0
        Catch ex As Exception
        End Try

        ' The first base folder containing the relative file wins. If that hit lies outside the
        ' source database folder (compared case-insensitively), the path is kept as found.
        ' Otherwise MusikdateiWiederherstellen is called with the CD's album and the track's
        ' artist, title and number, and its returned path replaces the found one. Example: with
        ' the source in "D:\ACA", a hit in "E:\Music\" is kept, while a hit in "D:\ACA\Music\"
        ' goes through MusikdateiWiederherstellen.
        If Tracks_Musik_Dateien_Pfade <> "" Then

          'Die Datei in allen Sicherungsverzeichnissen suchen bezw. die Pfade daraufhin überprüfen, ob sie noch existieren
          For i As Integer = 0 To Arr_PCos.Count - 1
            If IO.File.Exists(Arr_PCos.Item(i) & Tracks_Musik_Dateien_Pfade) = True Then
              Tracks_DateiPfade = Arr_PCos.Item(i) & Tracks_Musik_Dateien_Pfade

              If LCase(Strings.Left(Tracks_DateiPfade, Len(Quelle_ACADB))) <> LCase(Quelle_ACADB) Then
                Exit For
              End If

              Such_Index = -1
              Such_Index = Arr_CDIDFürArtist.IndexOf(Tracks_Neue_CDID)
              If Such_Index > -1 Then
                mdAlbum = Remove_Sonderzeichen(CStr(Arr_Artist.Item(Such_Index)), True, 255, False)
              End If

              Tracks_DateiPfade = MusikdateiWiederherstellen(Tracks_DateiPfade, Restore_Sonderzeichen(mdAlbum), Restore_Sonderzeichen(Tracks_Artist), Restore_Sonderzeichen(Tracks_Titel), CInt(Tracks_TitelNummer))

              Exit For
            End If
          Next
        End If

        ' Counts a track as missing when it had a recorded file but ended up with no path, whether
        ' no folder held it or MusikdateiWiederherstellen returned "".
        If Tracks_DateiPfade = "" And Tracks_Musik_Dateien_Pfade <> "" Then
          NichtMehrVorhandeneDateien += 1
        End If

        ' Without a file, the stored file length is dropped so the Tracks row does not claim a
        ' duration for a file that does not exist.
        If Tracks_DateiPfade = "" Then Tracks_DateiLänge = 0

        'Check if File exist
        If Tracks_DateiPfade <> "" Then

          '********************************************************************************
          'Musik_Dateien Datensatz erstellen, falls die Datei noch vorhanden ist
          '********************************************************************************

          Dim MusikID As String = "mf-" & LCase(Guid.NewGuid.ToString)
          ' The same "mf-" id is written to Musik_Dateien.FileID and Tracks.FileID; this is the
          ' only link between the two rows.
          Tracks_FileID = MusikID
          Arr_Musik_Dateien_IDs.Add(MusikID)
          Arr_Musik_Dateien_Pfade.Add(MusikID)

          mdFileSize = GBFF.FileSize(Tracks_DateiPfade)

          ' The type is the text after the last dot, in lower case. A path with no dot yields the
          ' whole path as its "extension".
          Dim Extension As String() = Split(Tracks_DateiPfade, ".")
          mdDateiTyp = Remove_Sonderzeichen(Trim(LCase(Extension(UBound(Extension)))), True, 255, False)

          Such_Index = -1
          Such_Index = Arr_CDIDFürArtist.IndexOf(Tracks_Neue_CDID)
          If Such_Index > -1 Then
            mdAlbum = Remove_Sonderzeichen(CStr(Arr_Artist.Item(Such_Index)), True, 255, False)
          End If

          mdArtist = Tracks_Artist
          mdTitel = Tracks_Titel
          mdTitelNummer = Tracks_TitelNummer
          mdDateiPfade = Remove_Sonderzeichen(Tracks_DateiPfade, True, 255, False)
          mdLyric = mdNotiz

          ' A missing artist or title sets both the error and the warning flag; a missing album
          ' alone sets only the warning.
          If Trim(Tracks_Artist) = "" Or Trim(Tracks_Titel) = "" Then mdTagAnalyzeMsgImages_Error = 1

          If Trim(Tracks_Artist) = "" Or Trim(Tracks_Titel) = "" Or Trim(mdAlbum) = "" Then mdTagAnalyzeMsgImages_Warning = 1

          Dim Jetzt As Date = Now
          ' The OLE date is cut to a whole day number before the "#####0" format in the
          ' insert.
          mdDatei_DateiErstelltDatum = Int(Jetzt.ToOADate)
          ' Both dates come from Now and are truncated the same way, so normally both columns get
          ' today's day number.
          Jetzt = Now
          mdDatei_DateiAnalyzerDatum = Int(Jetzt.ToOADate)
          Dim tmpLyric As String = ""
          ' The picture flag has three states: 2 means analysis stopped before the picture check
          ' (for example, on an exception), 1 means pictures were found, and 0 means none. It is
          ' written to the CBV column.
          Dim TitelImage As Integer = 2

          With AGenie

            Try
              ' Any exception during analysis leaves the values taken from the source row and the
              ' defaults above in place, and the file is still queued.
              .AUDIOAnalyzeFile( _
              Tracks_DateiPfade)

              Tracks_DateiLänge = .AUDIOGetDurationMillis

              mdDauer = Tracks_DateiLänge

              mdBitrate = .AUDIOGetBitrate

              mdTitelJahr = Val(GB_Helper.GBFunc.AllowedChars(.AUDIOYear, "0123456789"))

              ' A tag year outside 0 to 2100 is stored as 0.
              If mdTitelJahr < 0 Or mdTitelJahr > 2100 Then mdTitelJahr = 0

              mdGenre = Remove_Sonderzeichen(.AUDIOGenre, True, 255, False)

              ' A zero duration or zero bitrate marks the file as faulty (istFehlerhaft).
              If .AUDIOGetDurationMillis = 0 Or .AUDIOGetBitrate = 0 Then mdTagAnalyzeMsgIDError = 1

              ' When an ID3v2 tag exists, Exit Try leaves the block after reading it, so the
              ' WMA/MP4 picture check is skipped and only ID3v2 pictures decide the flag.
              If .ID3V2Exists = True Then

                tmpLyric = .ID3V2GetLyric(1)
                tmpLyric = Remove_Sonderzeichen(tmpLyric, True, 65500, False)

                mdKomp = Remove_Sonderzeichen(.ID3V2Composer, True, 255, False)
                mdConduk = Remove_Sonderzeichen(.ID3V2Conductor, True, 255, False)
                mdOrchest = Remove_Sonderzeichen(.ID3V2Orchestra, True, 255, False)

                ' Because mdPlayCount starts at 0, this stores the tag's counter whenever it is
                ' positive.
                If .ID3V2PlayCounter > mdPlayCount Then mdPlayCount = .ID3V2PlayCounter

                If .ID3V2GetPictures > 0 Then
                  TitelImage = 1
                Else
                  TitelImage = 0
                End If
                Exit Try
              End If

              If .WMAGetPictures + .MP4GetPictureCount > 0 Then
                TitelImage = 1
              Else
                TitelImage = 0
              End If

            Catch ex As Exception
            End Try
          End With

          ' The column order must match the values that follow; the constants 7000, 1, 6 and 0
          ' fill LyTmr1, LyTmr2, Quelle and BPM, and the final 0 fills Farbe.
          Dim SQL_Statement As String = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
          SQL_Statement &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
          SQL_Statement &= "'" & mdDateiPfade & "', '" & mdDateiTyp & "', " & Format(mdFileSize, "#################0") & ", "
          SQL_Statement &= Format(mdDauer, "#################0") & ", " & Format(mdBitrate, "#################0") & ", "
          SQL_Statement &= "'" & mdAlbum & "', '" & mdArtist & "', '" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(Restore_Sonderzeichen(mdArtist)), True, 255, False) & "', "
          SQL_Statement &= "'" & mdTitel & "', " & Format(mdTitelNummer, "########0") & ", " & Format(mdTitelJahr, "###0") & ", '" & mdLyric & "', '" & mdGenre & "', '" & tmpLyric & "', "
          SQL_Statement &= Format(mdTagAnalyzeMsgIDError, "#0") & ", " & Format(mdTagAnalyzeMsgImages_Error, "#0") & ", " & Format(mdTagAnalyzeMsgImages_Warning, "#0") & ", " & Format(mdPlayCount, "#################0") & ", "
          SQL_Statement &= Format(mdDatei_LastPlay, "########0") & ", " & Format(mdDatei_Rating, "#0") & ", " & Format(mdDatei_DateiErstelltDatum, "#####0") & ", " & Format(mdDatei_DateiAnalyzerDatum, "#####0") & ", "
          SQL_Statement &= "7000, 1, 6, 0, '" & MusikID & "', '" & mdKomp & "', '" & mdConduk & "', '" & mdOrchest & "', " & Format(TitelImage, "#0") & ", 0)"

          'In Array armieren
          ArrInsert.Add(SQL_Statement)

        End If
        ' Written for every imported track, even without a file; then TMMFile and FileID are empty
        ' and TMMFileLength is 0.
        Dim SQL_Statement2 As String = "INSERT INTO Tracks (CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, "
        SQL_Statement2 &= "FileID, Komponist, Dirigent, Orchester) VALUES ("
        SQL_Statement2 &= "'" & Tracks_Neue_CDID & "', " & Format(Tracks_TitelNummer, "################0") & ", '" & Tracks_Artist & "', '" & Tracks_Titel & "', '" & mdNotiz & "', " & Format(Tracks_Länge, "#################0") & ", "
        SQL_Statement2 &= "'" & MilliSekunden_zu_MinutenSekundenString(Tracks_Länge) & "', '" & Remove_Sonderzeichen(Tracks_DateiPfade, True, 255, False) & "', " & Format(Tracks_DateiLänge, "#################0") & ", '" & mdLyric2 & "', "
        SQL_Statement2 &= Format(Tracks_Rating, "#0") & ", 7000, 1, '" & Tracks_FileID & "', '" & mdKomp & "', '" & mdConduk & "', '" & mdOrchest & "')"


        'In Array armieren
        ArrInsert.Add(SQL_Statement2)

        If TitelCount > 0 Then
          ZählerTracks += 1

          ' Every fifth track, progress is set to TitelCount-scaled values from 20 to 50. Example:
          ' track 500 of 1000 gives 500/1000*30+20 = 35.
          If ZählerTracks / 5 = CLng(ZählerTracks) \ 5 Then

            ProgressBar6.Value = CInt(ZählerTracks / TitelCount * 30 + 20)
            My.Application.DoEvents()

          End If
        End If
      End If

    Loop 'Wiederholen wenn noch tracks in der ACADB

    OleReader1.Close()

    Label5.Text = LangTxt(2534)
    ProgressBar5.Value = 50
    My.Application.DoEvents()

    GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)
    GB_Helper.GBFunc.SystemspeicherOptimierung()

    My.Application.DoEvents()
    ' The database's Cache, Cover and Disknote folders are removed so that files from the old
    ' catalogue cannot remain next to the imported ones. A missing folder just raises an ignored
    ' exception.
    Try
      Directory.Delete(GlobalSettings.Ordner_Datenbank & "Cache\", True)
    Catch ex As Exception
    End Try
    Try
      Directory.Delete(GlobalSettings.Ordner_Datenbank & "Cover\", True)
    Catch ex As Exception
    End Try
    Try
      Directory.Delete(GlobalSettings.Ordner_Datenbank & "Disknote\", True)
    Catch ex As Exception
    End Try
    My.Application.DoEvents()

    ' From here on the connection variables point to the working database given by oConnConStr;
    ' the source is no longer read.
    OleConnection1.Close()
    OleConnection1.Dispose()

    ' Everything needed from the source is now held in memory and in the staging folder, which is
    ' why the target may be wiped next.
    OleConnection1 = New OleDb.OleDbConnection(oConnConStr)
    OleCommand1 = New OleDb.OleDbCommand
    OleCommand1.Connection = OleConnection1

    OleConnection1.Open()

    '*******************************************************************************
    'Work-/Main-DB Reinigen
    '*******************************************************************************

    OleCommand1.CommandText = "DELETE FROM CDS"
    ' Each DELETE has its own Try, so one missing or locked table does not stop the others.
    ' Together they replace the target's content rather than merge with it.
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM iPod_Playlists"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try
    OleCommand1.CommandText = "DELETE FROM Kategorien"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Musik_Dateien"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Musik_Suche"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Player"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Player_Del"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Player_Tracks"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Playlisten"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM tmp_Doppelte"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM tmp_Playlist"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM tmp_WMP"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    OleCommand1.CommandText = "DELETE FROM Tracks"
    Try
      OleCommand1.ExecuteNonQuery()
    Catch ex As Exception
    End Try

    ' Called after the wipe and before the staged files are copied into the database folder.
    WP.Erstelle_Notwendige_Ordner()

    ' The connection is closed while the modal optimisation dialog runs and reopened afterwards
    ' for the inserts.
    OleConnection1.Close()

    ' The text is set before the dialog is created, so this first run shows its own message.
    optionalDBOptimierungText = LangTxt(2535)
    Dim Optimierer As New frmDB_Optimierung
    Optimierer.ShowDialog(Me)
    Try
      Optimierer.Dispose()
    Catch ex As Exception
    End Try


    '*******************************************************************************
    'Work-/Main-DB Insert data
    '*******************************************************************************

    OleConnection1.Open()
    ' ZählerCds is reused as one running counter over both statement lists, so progress runs from
    ' 50 to 75 across inserts and updates together.
    ZählerCds = 0
    For i As Integer = 0 To ArrInsert.Count - 1
      ZählerCds += 1

      ' The UI refreshes every 50 inserts; updates below refresh only every 500.
      If ZählerCds / 50 = CLng(ZählerCds) \ 50 Then

        ProgressBar6.Value = CInt(ZählerCds / (ArrInsert.Count + ArrUpdate.Count) * 25 + 50)
        My.Application.DoEvents()

      End If

      OleCommand1.CommandText = ArrInsert.Item(i)
      ' A failing statement is skipped without notice. Because categories precede CDs and each
      ' Musik_Dateien row precedes its Tracks row, the queue order must be preserved.
      Try
        OleCommand1.ExecuteNonQuery()
      Catch ex As Exception
      End Try
    Next

    For i As Integer = 0 To ArrUpdate.Count - 1
      ZählerCds += 1

      If ZählerCds / 500 = CLng(ZählerCds) \ 500 Then

        ProgressBar6.Value = CInt(ZählerCds / (ArrInsert.Count + ArrUpdate.Count) * 25 + 50)
        My.Application.DoEvents()

      End If

      OleCommand1.CommandText = ArrUpdate.Item(i)
      Try
        OleCommand1.ExecuteNonQuery()
      Catch ex As Exception
      End Try
    Next
    OleConnection1.Close()
    OleConnection1.Dispose()

    '****************************************************************************************
    'DisknoteDocs einsammeln
    '****************************************************************************************

    Dim DisknoteArray As ArrayList = New ArrayList
    ' Each entry is "source|destination". The destination is built by replacing the first
    ' occurrence of the staging prefix with the database folder, for example
    ' …\Import\<guid>\Disknote\cd-x.docx → Ordner_Datenbank & "Disknote\cd-x.docx". The same list
    ' also gathers the cover files below.
    If Directory.Exists(ImportTempFolder & "Disknote\") = True Then
      Try

        Dim myFiles() As String = Directory.GetFiles(ImportTempFolder & "Disknote\", "*.docx", SearchOption.TopDirectoryOnly)
        If Not myFiles Is Nothing Then
          If myFiles.Length > 0 Then
            For i As Integer = 0 To UBound(myFiles)
              DisknoteArray.Add(myFiles(i) & "|" & Replace(myFiles(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank, 1))
            Next
          End If
        End If

      Catch ex As Exception
      End Try
    End If

    '****************************************************************************************
    'Coverbilder einsammeln
    '****************************************************************************************

    If Directory.Exists(ImportTempFolder & "Cover\Large\") = True Then
      Try

        ' Each cover size folder is collected separately, with one Try per folder, so a failure in
        ' one does not drop the others.
        Dim myFiles() As String = Directory.GetFiles(ImportTempFolder & "Cover\Large\", "*.jpg", SearchOption.TopDirectoryOnly)
        If Not myFiles Is Nothing Then
          If myFiles.Length > 0 Then
            For i As Integer = 0 To UBound(myFiles)
              DisknoteArray.Add(myFiles(i) & "|" & Replace(myFiles(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank, 1))
            Next
          End If
        End If
      Catch ex As Exception
      End Try
    End If

    If Directory.Exists(ImportTempFolder & "Cover\Medium\") = True Then
      Try

        Dim myFiles() As String = Directory.GetFiles(ImportTempFolder & "Cover\Medium\", "*.jpg", SearchOption.TopDirectoryOnly)
        If Not myFiles Is Nothing Then
          If myFiles.Length > 0 Then
            For i As Integer = 0 To UBound(myFiles)
              DisknoteArray.Add(myFiles(i) & "|" & Replace(myFiles(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank, 1))
            Next
          End If
        End If
      Catch ex As Exception
      End Try
    End If

    If Directory.Exists(ImportTempFolder & "Cover\Small\") = True Then
      Try

        Dim myFiles() As String = Directory.GetFiles(ImportTempFolder & "Cover\Small\", "*.jpg", SearchOption.TopDirectoryOnly)
        If Not myFiles Is Nothing Then
          If myFiles.Length > 0 Then
            For i As Integer = 0 To UBound(myFiles)
              DisknoteArray.Add(myFiles(i) & "|" & Replace(myFiles(i), ImportTempFolder, GlobalSettings.Ordner_Datenbank, 1))
            Next
          End If
        End If
      Catch ex As Exception
      End Try
    End If

    For i As Integer = 0 To DisknoteArray.Count - 1

      ' Splitting on "|" is unambiguous because Windows paths cannot contain that character.
      Dim Splitt() As String = Split(DisknoteArray.Item(i), "|")
      ' Progress maps the copy loop to 75–100 and is only ever raised, so it never jumps back
      ' below the insert phase.
      Dim newPG As Integer = CInt((i / DisknoteArray.Count) * 25 + 75)

      If newPG > ProgressBar6.Value Then
        ProgressBar6.Value = newPG
        My.Application.DoEvents()
      End If

      Try
        ' Existing files are overwritten; a failed copy leaves that single file missing without
        ' stopping the loop.
        File.Copy(Splitt(0), Splitt(1), True)
      Catch ex As Exception
      End Try
    Next

    ' A second optimisation run follows the inserts and file copies, with its own status text.
    optionalDBOptimierungText = LangTxt(2536)
    Dim Optimierer2 As New frmDB_Optimierung
    Optimierer2.ShowDialog(Me)
    Try
      Optimierer2.Dispose()
    Catch ex As Exception
    End Try

    ' Only when files were missing is the user asked, and only Yes opens the search dialog
    ' frm_MusikWiederfinden; No or a timeout ends the import without it.
    If NichtMehrVorhandeneDateien > 0 Then
      If GB_Helper.GBFunc.GBmsg("<b>" & Format(NichtMehrVorhandeneDateien, "#################0") & "</b> " & LangTxt(2537), LangTxt(2538), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then

        Dim MMF As frm_MusikWiederfinden = New frm_MusikWiederfinden()
        MMF.ShowDialog(Me)
        Try
          MMF.Dispose()
        Catch ex As Exception
        End Try

      End If
    End If


    ' Pending tagging and delete lists are emptied in memory and their files are deleted under the
    ' user's local AppData, since they referred to the replaced catalogue.
    Arr_Pending_Tagging_Operations = New ArrayList
    Arr_Pending_FileDelete = New ArrayList
    Try
      File.Delete(GB_Helper.Folders.Current_User.LocalAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FD.lst")
    Catch ex As Exception
    End Try
    Try
      File.Delete(GB_Helper.Folders.Current_User.LocalAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FT.lst")
    Catch ex As Exception
    End Try

    ' Every cache list is replaced by a new empty list. A new ArrayList is never synchronized, so
    ' each one is always wrapped, and other threads must use these wrapped instances.
    ListInfoIDs = New ArrayList
    ListInfo = New ArrayList
    ListInfoImages = New ArrayList

    CDDataIDs = New ArrayList
    CDData = New ArrayList

    CacheImgIDs = New ArrayList
    CacheImg150 = New ArrayList
    CacheImg300 = New ArrayList

    'Thread-Sichere ArrayLists
    If ListInfoIDs.IsSynchronized = False Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
    If ListInfo.IsSynchronized = False Then ListInfo = ArrayList.Synchronized(ListInfo)
    If ListInfoImages.IsSynchronized = False Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)

    If CDDataIDs.IsSynchronized = False Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
    If CDData.IsSynchronized = False Then CDData = ArrayList.Synchronized(CDData)

    If CacheImgIDs.IsSynchronized = False Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
    If CacheImg150.IsSynchronized = False Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
    If CacheImg300.IsSynchronized = False Then CacheImg300 = ArrayList.Synchronized(CacheImg300)

    ' The cache folder and the eight cache file settings are cleared so nothing cached from the
    ' old catalogue is reused.
    Try
      Directory.Delete(CacheOrdner, True)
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
    ' The wizard advances only after all phases have finished; an unhandled exception earlier, for
    ' example when opening a connection, stops before this point.
    Wizard1.NavigateNext()
  End Sub

End Class
