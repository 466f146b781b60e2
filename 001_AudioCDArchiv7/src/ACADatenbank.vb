' Wraps the archive's OleDb database behind one class whose methods each open their own connection
' from the shared oConnConStr, run one or more positional-parameter statements, then close and
' dispose it. Text columns such as file paths, labels and lyrics hold certain characters as <#n>
' codes: Remove_Sonderzeichen produces that form before matching against stored text, and
' Restore_Sonderzeichen turns values read back into plain text. The class's own state is a
' filename-to-FileID cache held in two parallel lists, filled by GetFileIDFromFilename and used,
' through DB, by the BPM and lyric updates. Many failures end in empty Catch blocks, so callers
' receive defaults such as "" or 0 instead of exceptions. Several methods also change shared
' application state, such as MarkierteCD, the cover collections and jukebox tree nodes.
Imports System.Data.OleDb
Imports System.IO

Public Class ACADatenbank
    ''' <summary>
    ''' Lowercased, decoded Source paths; the entry at index i belongs to FIDs_FID at the same
    ''' index, so both lists must always be filled and replaced together.
    ''' </summary>
    Private FIDs_Filenames As ArrayList
    Private FIDs_FID As ArrayList

#Region "Allgemeine Funktionen"

    ''' <summary>
    ''' OleDb binds parameters by position, not by name, so each method must call AddParam in the
    ''' same order as the "?" marks appear in its SQL. Nothing becomes "" so that a string value is
    ''' always bound.
    ''' </summary>
    Private Sub AddParam(ByVal oCmd As OleDbCommand, ByVal Wert As String)
        If Wert Is Nothing Then Wert = ""
        oCmd.Parameters.AddWithValue("?", Wert)
    End Sub

    ''' <summary>
    ''' Returns MAX(ID)+1 of the chosen table as a whole-number string, for example 41 gives "42".
    ''' An unreadable maximum (such as NULL on an empty table) leaves 0 and gives "1". A failed
    ''' query falls back to a random value between 0 and 999999 plus one, and any failure outside
    ''' that, such as a failed Open, returns "0".
    ''' </summary>
    Public Function NeueDBID(ByVal Tabelle As DBTabelle) As String
        Dim ergString As String = "0"
        Try
            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn
            Dim oReader As OleDb.OleDbDataReader = Nothing


            Dim ErgValue As Double
            Dim Sql As String
            Sql = ""
            Select Case Tabelle
                Case DBTabelle.AlbumInfo
                    Sql = "AlbumInfo"
                Case DBTabelle.CDS
                    Sql = "CDS"
                Case DBTabelle.Kategorien
                    Sql = "Kategorien"
                Case DBTabelle.Musik_Dateien
                    Sql = "Musik_Dateien"
                Case DBTabelle.Musik_Suche
                    Sql = "Musik_Suche"
                Case DBTabelle.Playlisten
                    Sql = "Playlisten"
                Case DBTabelle.Settings
                    Sql = "Settings"
                Case DBTabelle.Tracks
                    Sql = "Tracks"
            End Select
            ErgValue = 0
            ' Only the table name is concatenated. An enum value not listed above leaves Sql
            ' empty, the statement fails, and the random fallback below is taken.
            oCmd.CommandText = "SELECT MAX(ID) FROM " & Sql
            conn.Open()
            Try
                oReader = oCmd.ExecuteReader()
                oReader.Read()
                Try
                    ErgValue = Val(oReader.Item(0))
                Catch ex As Exception

                End Try
            Catch ex As Exception
                Randomize()
                ErgValue = CInt(Rnd(1) * 999999)
            End Try
            If oReader IsNot Nothing Then oReader.Close()
            conn.Close()
            conn.Dispose()
            ' The format pattern writes the number without group separators or decimals, so the ID
            ' string contains digits only.
            ergString = Format(ErgValue + 1, "##############0")
        Catch ex As Exception
        End Try
        Return ergString
    End Function

    ''' <summary>
    ''' Collects every non-empty KateID from Kategorien in reader order. Empty strings are skipped,
    ''' so the list may be shorter than the table.
    ''' </summary>
    Public Function getAllKateIDs() As ArrayList
        Dim Ergebnis As New ArrayList
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT KateID FROM Kategorien"
        conn.Open()
        oReader = oCmd.ExecuteReader()
        Do While oReader.Read = True
            Dim aktID As String = oReader.GetString(0)
            If aktID <> "" Then
                Ergebnis.Add(aktID)
            End If
        Loop
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return Ergebnis
    End Function

#End Region

#Region "SELECTs"

    ''' <summary>
    ''' Reads the current Titelscancount of one CD, adds or subtracts one, and writes it back on the
    ''' same connection. A missing row or unreadable value counts as 0, so an increment then writes
    ''' 1.
    ''' </summary>
    Public Sub IncrementDecrement_TitelscanCount(ByVal ACADiskID As String, Optional ByVal Inkrement As Boolean = True)
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing

        conn.Open()
        oCmd.CommandText = "SELECT Titelscancount FROM CDS WHERE CDID=?"
        AddParam(oCmd, ACADiskID)
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Dim Anzahl As Integer = 0
        Try
            Anzahl = oReader.GetValue(0)
        Catch ex As Exception

        End Try

        If Inkrement = True Then
            Anzahl += 1
        Else
            Anzahl -= 1
        End If
        oReader.Close()
        ' The new count goes into the SQL text as an integer literal, and the CDID stays a
        ' parameter. The parameter list is cleared first so the earlier CDID binding is not sent
        ' twice.
        oCmd.CommandText = "UPDATE CDS SET Titelscancount=" & Format(Anzahl, "###########0") & " WHERE CDID=?"
        oCmd.Parameters.Clear()
        AddParam(oCmd, ACADiskID)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the CD's KateID. If there is no matching row, GetString throws, erg stays "", and
    ''' DefaultValue is returned; a stored empty KateID gives DefaultValue too.
    ''' </summary>
    Public Function KateID_von_CDID(ByVal CDID As String, Optional ByVal DefaultValue As String = "") As String
        Dim erg As String = ""
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT KateID FROM CDS WHERE CDID=?"
        AddParam(oCmd, CDID)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            erg = oReader.GetString(0)
        Catch ex As Exception

        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        If erg = "" Then erg = DefaultValue
        Return erg
    End Function

    ''' <summary>
    ''' Reverses the &lt;#n&gt; encoding: each "&lt;#digits&gt;" becomes Chr(digits). For example
    ''' "Rock &lt;#39&gt;n&lt;#39&gt; Roll" becomes "Rock 'n' Roll".
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim ergText As String = Text
        Dim originaltext As String = Text
        Dim Code As Integer
        Dim k1 As Integer
        Dim k2 As Integer

        ' The search always restarts at position 1, because Replace swaps every occurrence of the
        ' found code at once and changes the string's length.
        k1 = InStr(1, originaltext, "<#")
        Do While k1 > 0
            k1 = InStr(1, originaltext, "<#")
            If k1 > 0 Then
                k2 = InStr(k1 + 1, originaltext, ">")
                If k2 > 0 Then
                    'Sonderzeichen-Code gefunden->zurückübersetzen in Zeichen
                    Dim ZeichenSymbol As String = Mid(originaltext, k1, (k2 - k1) + 1)
                    ZeichenSymbol = Left(ZeichenSymbol, Len(ZeichenSymbol) - 1)
                    ZeichenSymbol = Right(ZeichenSymbol, Len(ZeichenSymbol) - 2)
                    Code = CInt(Val(ZeichenSymbol))
                    ' Val reads only leading digits, so a code such as "<#abc>" yields 0 and is
                    ' replaced by Chr(0).
                    originaltext = Replace(originaltext, "<#" & ZeichenSymbol & ">", Chr(Code))
                Else
                    'initialisierungszeichen "<#" gefunden, aber keine Sonderzeichen-Code-Endung ">" 
                    Exit Do
                End If
            End If
        Loop
        ergText = originaltext

        Return ergText
    End Function

    ''' <summary>
    ''' Encodes characters that would interfere with stored text or SQL as "&lt;#n&gt;", where n is
    ''' the character code; for example a comma becomes "&lt;#44&gt;" and a double quote becomes
    ''' "&lt;#34&gt;". With NurFehlerAbfangen set, only Chr(0) and the apostrophe are encoded.
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        Dim ergText As String = Text

        If NurFehlerAbfangen = False Then
            ' Walks every code from 0 to 255 and replaces that character throughout the text. The
            ' Select Case decides for each code whether it is kept or encoded.
            For i As Double = 0 To 255
                Select Case i
                    Case 171
                        '<<   (zusmmen mit Anführungszeichen = error -> Anführungszeichen muss auch umgewandelt werden)
                        If WP41Importer = True Then
                            ' Code 171 is not encoded as itself; with the WP41Importer switch on
                            ' it becomes the codes for a carriage return and a line feed, and
                            ' without it the character is left as is.
                            ergText = Replace(ergText, Chr(i), "<#13><#10>")
                        End If
                    ' Control characters 0 to 31 are included here, so tabs and line breaks are
                    ' also stored as codes, such as "<#9>".
                    Case 34, 39, 42, 91, 93, 0 To 31, 127, 129, 141, 143, 144, 157, 44
                        If InStr(ergText, Chr(i)) > 0 Then
                            ergText = Replace(ergText, Chr(i), "<#" & Format(i, "") & ">")
                        End If
                    Case Else

                End Select
            Next
        Else
            If InStr(ergText, Chr(0)) > 0 Then
                ergText = Replace(ergText, Chr(0), "<#0>")
            End If
            If InStr(ergText, Chr(39)) > 0 Then
                ergText = Replace(ergText, Chr(39), "<#39>")
            End If
        End If

        ' Spaces are normally kept. When LeerzeichenErhalten is False, each space becomes "<#32>".
        If LeerzeichenErhalten = False Then ergText = Replace(ergText, " ", "<#32>")

        ' After shortening to MaxTextLaenge with TextMaxLaengeCodes, a code cut in half at the end
        ' is removed entirely. For example "abc<#3" becomes "abc", which Restore_Sonderzeichen
        ' could otherwise not decode.
        If MaxTextLaenge > 0 Then
            ergText = TextMaxLaengeCodes(ergText, MaxTextLaenge)
            'Kontrollieren, ob aufgeteilt <#codenummer> am Ende existiert, der geschlossen werden muss
            Dim ni As Integer = InStrRev(ergText, "<#")
            If ni > 0 Then
                Dim nj As Integer = InStr(ni, ergText, ">")
                If nj = 0 Then
                    'aufgeteilten code gefunden -> zurückgenommen
                    ergText = Left(ergText, ni - 1)
                End If
            End If
        End If

        Return ergText
    End Function

    ''' <summary>
    ''' Takes CD IDs separated by "|" and fills MarkierteCD with pipe-joined EAN, ASIN and cover URL
    ''' lists and the summed Titelscancount of all of them. Everything is read over one connection
    ''' opened for the whole loop.
    ''' </summary>
    Public Sub getMehfachCDInfo(ByVal IDList As String)
        Dim AIDs As String() = Split(IDList, "|")
        Dim LargeImgUrl As String = ""
        Dim ASIN As String = ""
        Dim EAN As String = ""
        Dim Titelscancount As Double = 0
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing

        conn.Open()
        ' A CD whose query fails is skipped entirely; with a debugger attached, execution breaks
        ' there.
        For i As Integer = 0 To UBound(AIDs)
            oCmd.CommandText = "SELECT EAN, ASIN, Titelscancount, LargeImgUrl FROM CDS WHERE CDID=?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, AIDs(i))
            Try
                oReader = oCmd.ExecuteReader()
                oReader.Read()

                ' A separator is added only once the list is non-empty. So EANs "", "123", "456"
                ' give "123|456", while "123", "", "456" give "123||456".
                If EAN = "" Then
                    Try
                        EAN = oReader.GetString(oReader.GetOrdinal("EAN"))
                    Catch ex As Exception
                    End Try
                Else
                    EAN &= "|"
                    Try
                        EAN &= oReader.GetString(oReader.GetOrdinal("EAN"))
                    Catch ex As Exception
                    End Try
                End If

                If ASIN = "" Then
                    Try
                        ASIN = oReader.GetString(oReader.GetOrdinal("ASIN"))
                    Catch ex As Exception

                    End Try
                Else
                    ASIN &= "|"
                    Try
                        ASIN &= oReader.GetString(oReader.GetOrdinal("ASIN"))
                    Catch ex As Exception

                    End Try
                End If

                Try
                    ' GetValue returns the stored number. A NULL or missing value throws and adds
                    ' nothing to the sum.
                    Titelscancount += oReader.GetValue(oReader.GetOrdinal("Titelscancount"))
                Catch ex As Exception

                End Try
                If LargeImgUrl = "" Then
                    Try
                        LargeImgUrl = oReader.GetString(oReader.GetOrdinal("LargeImgUrl"))
                    Catch ex As Exception

                    End Try
                Else
                    LargeImgUrl &= "|"
                    Try
                        LargeImgUrl &= oReader.GetString(oReader.GetOrdinal("LargeImgUrl"))
                    Catch ex As Exception

                    End Try
                End If

                oReader.Close()
            Catch ex As Exception
                If Debugger.IsAttached Then Debugger.Break()
            End Try
        Next
        conn.Close()
        conn.Dispose()

        ' The results go into the shared MarkierteCD object rather than being returned, so callers
        ' read them from there after this call.
        MarkierteCD.ASIN = ASIN
        MarkierteCD.EAN = EAN
        MarkierteCD.LargeImageURL = LargeImgUrl
        MarkierteCD.TitelScanCount = Titelscancount
    End Sub

    ''' <summary>
    ''' True when at least one CDS row carries this CDDBID. If the count can't be read, False is
    ''' returned.
    ''' </summary>
    Public Function CDistBereitsArchiviert(ByVal CDDBID As String) As Boolean
        Dim Erg As Boolean = False
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT COUNT(ID) FROM CDS WHERE CDDBID=?"
        AddParam(oCmd, CDDBID)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            Erg = Val(oReader.Item(0)) > 0
        Catch ex As Exception
        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return Erg
    End Function

    ''' <summary>
    ''' Returns the CDID of the first CDS row with this CDDBID, or "" when there is no row or the
    ''' lookup fails.
    ''' </summary>
    Public Function ACACDID_von_CDDBID(ByVal CDDBID As String) As String
        Dim Erg As String = ""
        Try

            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn
            Dim oReader As OleDb.OleDbDataReader = Nothing
            oCmd.CommandText = "SELECT CDID FROM CDS WHERE CDDBID=?"
            AddParam(oCmd, CDDBID)
            conn.Open()
            Try
                oReader = oCmd.ExecuteReader()
                oReader.Read()
                Erg = oReader.GetString(0)
            Catch ex As Exception
            End Try
            oReader.Close()
            conn.Close()
            conn.Dispose()

        Catch ex As Exception
        End Try

        Return Erg
    End Function

    ''' <summary>
    ''' Stores the lyric scroll start (in ms) and the auto-scroll flag (1 or 0) for one file, in
    ''' both Tracks and Musik_Dateien. The FileID comes from the cached filename lookup.
    ''' </summary>
    Public Sub Update_Lyric_Scrollwerte(ByVal Dateiname As String, ByVal StartMS As Double, ByVal DiesesLiedScrollen As Boolean)
        Dim AutoScroll As String = "0"
        If DiesesLiedScrollen = True Then AutoScroll = "1"
        ' StartMS is rounded to a whole number in the SQL text, for example 1234.6 becomes "1235".
        Dim Sql As String = "UPDATE Tracks SET LyTmr1=" & Format(StartMS, "############0") & ", LyTmr2=" & AutoScroll & " WHERE FileID=?"
        Dim Sql2 As String = "UPDATE Musik_Dateien SET LyTmr1=" & Format(StartMS, "############0") & ", LyTmr2=" & AutoScroll & " WHERE FileID=?"


        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn

        conn.Open()
        oCmd.CommandText = Sql
        AddParam(oCmd, DB.GetFileIDFromFilename(Dateiname, False))
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        oCmd.CommandText = Sql2
        oCmd.Parameters.Clear()
        AddParam(oCmd, DB.GetFileIDFromFilename(Dateiname, False))
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Recomputes Titelscancount as the number of tracks with a non-empty TMMFile. With an empty
    ''' CDID it does this for all CDs in two phases, first collecting one UPDATE per CD and then
    ''' running them. The optional progress text covers 0 to 50 percent for the first phase and 50
    ''' to 100 for the second.
    ''' </summary>
    Public Sub AnzahlTitelscans_Neu_Setzen(Optional ByVal CDID As String = "", Optional ByVal ShowProgressText As Boolean = False)
        If CDID = "" Then
            'Alle 
            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn
            Dim oReader As OleDb.OleDbDataReader = Nothing

            conn.Open()

            Dim AnzahlAlleCDS As Integer = 0
            oCmd.CommandText = "SELECT COUNT(CDID) FROM CDS"
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            Try
                AnzahlAlleCDS = Val(oReader.Item(0))
            Catch ex As Exception
            End Try
            oReader.Close()
            Dim lastProzent As Single = 0
            Dim aryUpdates As New ArrayList
            If Not aryUpdates.IsSynchronized Then aryUpdates = ArrayList.Synchronized(aryUpdates)
            Dim aryUpdateIDs As New ArrayList
            ' The inner join groups only CDs that have at least one track with a TMMFile. CDs
            ' without such tracks produce no row, so their stored count is not changed in this
            ' branch.
            oCmd.CommandText = "SELECT CDS.CDID, COUNT(Tracks.ID) AS Anzahl FROM CDS, Tracks WHERE CDS.CDID=Tracks.CDID AND Tracks.TMMFile<>'' GROUP BY CDS.CDID"
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                Dim aktCDID As String = ""
                Dim Anz As Integer = 0
                Try
                    aktCDID = oReader.GetString(oReader.GetOrdinal("CDID"))
                Catch ex As Exception

                End Try
                Try
                    Anz = CInt(oReader.GetValue(oReader.GetOrdinal("Anzahl")))
                Catch ex As Exception

                End Try
                ' Statement texts and their CDIDs are kept in two lists with matching indexes. The
                ' second loop pairs them by index i.
                aryUpdates.Add("UPDATE CDS SET Titelscancount=" & Format(Anz, "##############0") & " WHERE CDID=?")
                aryUpdateIDs.Add(aktCDID)

                ' The label is updated only when the count is a multiple of 15, since Count / 15
                ' equals Count \ 15 only then. With 300 CDs, the 15th collected row shows 15 / 300
                ' * 50 = 2.5%.
                If AnzahlAlleCDS > 0 And ShowProgressText = True AndAlso aryUpdates.Count / 15 = aryUpdates.Count \ 15 Then
                    Dim step1Ende As Single = CSng(Math.Round(((aryUpdates.Count) / AnzahlAlleCDS) * 50, 1))
                    If step1Ende > lastProzent Then
                        lastProzent = step1Ende
                        frmMain.LabelX2.Text = LangTxt(7438) & "   <i>" & Format(step1Ende, "##0.0") & "%</i>"
                        frmMain.LabelX2.Refresh()
                    End If
                End If
            Loop
            oReader.Close()
            If Not aryUpdates.IsSynchronized Then aryUpdates = ArrayList.Synchronized(aryUpdates)

            If aryUpdates.Count > 0 Then
                For i As Integer = 0 To aryUpdates.Count - 1
                    oCmd.CommandText = aryUpdates.Item(i)
                    oCmd.Parameters.Clear()
                    AddParam(oCmd, CStr(aryUpdateIDs.Item(i)))
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    ' Second-phase progress starts at 50. With 300 updates, i = 150 shows 150 /
                    ' 300 * 50 + 50 = 75%. The value only ever rises, because it is compared with
                    ' lastProzent.
                    If i / 15 = i \ 15 And ShowProgressText = True Then
                        Dim step1Ende As Single = CSng(Math.Round(((i / aryUpdates.Count) * 50) + 50))
                        If step1Ende > lastProzent Then
                            lastProzent = step1Ende
                            frmMain.LabelX2.Text = LangTxt(7438) & "   <i>" & Format(step1Ende, "##0.0") & "%</i>"
                            frmMain.LabelX2.Refresh()
                        End If
                    End If
                Next
            End If

            conn.Close()
            conn.Dispose()
        Else

            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn
            Dim oReader As OleDb.OleDbDataReader = Nothing

            conn.Open()
            ' The single-CD branch writes the count even when it is 0, unlike the bulk branch.
            oCmd.CommandText = "SELECT COUNT(ID) FROM Tracks WHERE CDID=? AND TMMFile<>''"
            AddParam(oCmd, CDID)
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            Dim Anzahl As Integer = 0
            Try
                Anzahl = CInt(Val(oReader.Item(0)))
            Catch ex As Exception

            End Try
            oReader.Close()
            oCmd.CommandText = "UPDATE CDS SET Titelscancount=" & Format(Anzahl, "##############0") & " WHERE CDID=?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, CDID)
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
            conn.Close()
            conn.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Returns MAX(DNo2) of all CDs plus one. If no maximum can be read, 0 is used, so the result
    ''' is 1.
    ''' </summary>
    Public Function NextDNo2() As Double
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing

        oCmd.CommandText = "SELECT MAX(DNo2) FROM CDS"
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Dim ergValue As Double = 0
        Try
            ergValue = Val(oReader.Item(0))
        Catch ex As Exception

        End Try
        oReader.Close()
        ergValue += 1

        conn.Close()
        conn.Dispose()
        Return ergValue
    End Function

    ''' <summary>
    ''' Writes a new BPM for a file only when it differs from the stored value. The FileID is
    ''' resolved through the cached filename lookup, and a missing row counts as an old BPM of 0.
    ''' </summary>
    Public Sub Update_BPM_inDB(ByVal Filename As String, ByVal BPM As Single)
        Dim AlteBPM As Single

        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.Connection = conn
        conn.Open()

        oCmd.CommandText = "SELECT BPM FROM Musik_Dateien WHERE FileID=?"
        AddParam(oCmd, DB.GetFileIDFromFilename(Filename, False))
        oReader = oCmd.ExecuteReader()
        AlteBPM = 0
        oReader.Read()
        Try
            AlteBPM = oReader.GetValue(0)
        Catch ex As Exception
        End Try

        oReader.Close()
        ' The BPM is written with at most two decimals, and any comma is turned into a dot, so a
        ' decimal-comma locale still yields valid SQL; for example 120.456 becomes "120.46".
        If BPM <> AlteBPM Then
            'Schreiben nur optimieren, wenn es eine andere BPM ist

            oCmd.CommandText = "UPDATE Musik_Dateien SET BPM=" & Replace(Format(BPM, "##############0.##"), ",", ".") & " WHERE FileID=?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, DB.GetFileIDFromFilename(Filename, False))
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If

        conn.Close()
        conn.Dispose()
    End Sub

#End Region

#Region "Fotos"

    ''' <summary>
    ''' Removes cached cover images for all tracks of one CD, both as files under
    ''' CacheOrdner\Coverfiles and from the in-memory cover collections.
    ''' </summary>
    Public Sub Loeschen_150erCachbilder_von_CDID(ByVal CDID As String)
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn

        conn.Open()

        Dim aryFilesToDelete As New ArrayList
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT FileID FROM Tracks WHERE CDID=?"
        AddParam(oCmd, CDID)
        oReader = oCmd.ExecuteReader()
        Do While oReader.Read = True
            Dim FileID As String = oReader.GetString(0)
            aryFilesToDelete.Add(CacheOrdner & "Coverfiles\" & FileID & ".jpg")

            'Löschen aus der Cover Collection 
            Dim index As Integer = Bib_CoverIDs.IndexOf(FileID)
            ' Bib_CoverIDs, Bib_CoverImg and Bib_CoverBG are parallel lists. All three must lose
            ' the same index, or later IDs would point at the wrong images.
            If index > -1 Then
                Bib_CoverIDs.RemoveAt(index)
                Bib_CoverImg.RemoveAt(index)
                Bib_CoverBG.RemoveAt(index)
            End If
        Loop
        oReader.Close()
        conn.Close()
        conn.Dispose()

        ' Files are deleted only after the reader and connection are closed. Files that are
        ' missing or locked are skipped silently.
        For i As Integer = 0 To aryFilesToDelete.Count - 1
            Try
                File.Delete(CStr(aryFilesToDelete.Item(i)))
            Catch ex As Exception
            End Try
        Next
    End Sub

#End Region

#Region "Player Interaktivität"
    ''' <summary>
    ''' Removes player and iPod playlist entries whose music file is unknown or no longer on disk.
    ''' Both tables are always cleaned together for each ID to be removed.
    ''' </summary>
    Public Sub Pruefe_Alle_Player_Files(Optional ByVal PlayerID As String = "")
        Dim aryDEL As New ArrayList
        Dim Sql1 As String = "SELECT ACAFileID, Source FROM Player_Tracks, Musik_Dateien WHERE ACAFileID<>'' AND Player_Tracks.ACAFileID=Musik_Dateien.FileID"
        Dim Sql2 As String = "SELECT ACAFileID, Source FROM iPod_Playlists, Musik_Dateien WHERE ACAFileID<>'' AND iPod_Playlists.ACAFileID=Musik_Dateien.FileID"
        If PlayerID <> "" Then
            Sql1 &= " AND PlayerID=?"
            Sql2 &= " AND PlayerID=?"
        End If

        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        conn.Open()

        ' With a PlayerID given, a first pass drops entries from both tables whose ACAFileID has
        ' no Musik_Dateien row at all. These queries have no PlayerID condition, so this pass
        ' covers every player.
        If PlayerID <> "" Then
            Dim allACAID_in_Db As New ArrayList
            oCmd.CommandText = "SELECT FileID FROM Musik_Dateien WHERE FileID<>''"
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                allACAID_in_Db.Add(oReader.GetString(0))
            Loop
            oReader.Close()

            ' Membership is checked against the in-memory ID list with Contains, a linear search
            ' per entry.
            oCmd.CommandText = "SELECT ACAFileID FROM Player_Tracks WHERE ACAFileID<>''"
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                Dim aktID As String = oReader.GetString(0)
                If aktID <> "" AndAlso allACAID_in_Db.Contains(aktID) = False Then
                    'Nicht in Musikdateien gefunden -> löschen
                    aryDEL.Add(aktID)
                End If
            Loop
            oReader.Close()

            oCmd.CommandText = "SELECT ACAFileID FROM iPod_Playlists WHERE ACAFileID<>''"
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                Dim aktID As String = oReader.GetString(0)
                If aktID <> "" AndAlso allACAID_in_Db.Contains(aktID) = False Then
                    'Nicht in Musikdateien gefunden -> löschen
                    aryDEL.Add(aktID)
                End If
            Loop
            oReader.Close()

            If aryDEL.Count > 0 Then
                For i As Integer = 0 To aryDEL.Count - 1
                    oCmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    AddParam(oCmd, CStr(aryDEL(i)))
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    oCmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                    oCmd.Parameters.Clear()
                    AddParam(oCmd, CStr(aryDEL(i)))
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
                aryDEL = New ArrayList
            End If
        End If


        ' DoEvents lets the UI process messages between the long-running reader loops.
        My.Application.DoEvents()
        oCmd.CommandText = Sql1
        oCmd.Parameters.Clear()
        If PlayerID <> "" Then AddParam(oCmd, PlayerID)
        oReader = oCmd.ExecuteReader()
        Do While oReader.Read = True
            Dim FileID As String = "", Dateiname As String = ""
            Try
                FileID = oReader.GetString(0)
            Catch ex As Exception
            End Try
            If FileID = "" Then
                Console.WriteLine("STOPP!")
            End If
            Try
                Dateiname = Restore_Sonderzeichen(oReader.GetString(1))
            Catch ex As Exception
            End Try
            ' Source is stored encoded, so it is decoded before the file check. An empty path
            ' marks the entry for deletion; an ID can end up in the list more than once, which
            ' only issues repeated DELETE statements.
            If Dateiname = "" Then
                If aryDEL.Contains(FileID) = False Then
                    aryDEL.Add(FileID)
                End If
            Else
                Dim exist As Boolean = IO.File.Exists(Dateiname)
                If exist = False Then
                    aryDEL.Add(FileID)
                End If
            End If
        Loop
        oReader.Close()

        My.Application.DoEvents()
        oCmd.CommandText = Sql2
        oCmd.Parameters.Clear()
        If PlayerID <> "" Then AddParam(oCmd, PlayerID)
        oReader = oCmd.ExecuteReader()
        Do While oReader.Read = True
            Dim PLID As String = "", Dateiname As String = ""
            Try
                PLID = oReader.GetString(0)
            Catch ex As Exception
            End Try
            If PLID = "" Then
                Console.WriteLine("STOPP!")
            End If
            Try
                Dateiname = Restore_Sonderzeichen(oReader.GetString(1))
            Catch ex As Exception
            End Try
            If Dateiname = "" Then
                If aryDEL.Contains(PLID) = False Then
                    aryDEL.Add(PLID)
                End If
            Else
                Dim exist As Boolean = IO.File.Exists(Dateiname)
                If exist = False Then
                    aryDEL.Add(PLID)
                End If
            End If
        Loop
        oReader.Close()

        ' Deletion runs after both readers are closed, so no statement runs on the connection
        ' while a reader is open.
        If aryDEL.Count > 0 Then
            For i As Integer = 0 To aryDEL.Count - 1
                oCmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
                oCmd.Parameters.Clear()
                AddParam(oCmd, CStr(aryDEL(i)))
                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                oCmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
                oCmd.Parameters.Clear()
                AddParam(oCmd, CStr(aryDEL(i)))
                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Next
        End If

        conn.Close()
        conn.Dispose()
    End Sub


#End Region

#Region "iTunes"
    ''' <summary>
    ''' Builds the target path for a music file from its tags and the user's folder and file-name
    ''' templates. It also ensures the returned path does not yet exist by adding a " (n)" suffix.
    ''' </summary>
    Public Function Voller_Neuer_Ordner_Und_Dateiname_von_Datei(ByVal Original_Dateiname As String)
        Dim ergPfad As String = ""

        ' The tag reader is created lazily in the shared AGenie and reused on later calls; before
        ' first use it is called once with an empty path.
        If AGenie Is Nothing Then
            AGenie = New AudioGenie2
            AGenie.DisablePopupKey("YOUR-AUDIOGENIE-KEY")
            With AGenie
                Dim ergCode As String = ""
                ergCode = .AUDIOAnalyzeFile("")
                ergCode = .AUDIOAlbum().ToString
            End With
        End If
        With AGenie
            .AUDIOAnalyzeFile(Original_Dateiname)
            Dim newFolder As String = WP.Erstelle_Neuen_Ordnernamen(CUsettings.StandardMusikpfad, CUsettings.MusikOrdnername, .AUDIOAlbum, .AUDIOArtist, "")
            Dim Album As String = Trim(.AUDIOAlbum())
            Dim Artist As String = Trim(.AUDIOArtist)
            Dim Titel As String = Trim(.AUDIOTitle)
            Dim Spur As String = Trim(.AUDIOTrack)
            Dim Genre As String = Trim(.AUDIOGenre)
            Dim Jahr As String = Trim(.AUDIOYear)
            ' The extension is taken after the last dot and lowercased, for example
            ' "Song.Name.MP3" gives "mp3".
            Dim ar() As String = Split(Original_Dateiname, ".")
            Dim Ext As String = Trim(LCase(ar(UBound(ar))))
            Dim neuerDateiname As String = ""

            ' The template is lowercased, and the German placeholders are mapped to the English
            ' ones, so both spellings work in CUsettings.MusikDateiname.
            neuerDateiname = Trim(LCase(CUsettings.MusikDateiname))
            neuerDateiname = Replace(neuerDateiname, "<interpret>", "<artist>")
            neuerDateiname = Replace(neuerDateiname, "<spur>", "<track>")
            neuerDateiname = Replace(neuerDateiname, "<titel>", "<title>")
            neuerDateiname = Replace(neuerDateiname, "<jahr>", "<year>")

            ' Only digits are kept, and the number is padded to at least two digits: track "7"
            ' becomes "07", "3/12" becomes "0312", and an empty value becomes "00".
            Spur = Format(Val(GBFunc.AllowedChars(Spur, "0123456789")), "##00")
            Jahr = Format(Val(GBFunc.AllowedChars(Jahr, "0123456789")), "##00")

            neuerDateiname = Replace(neuerDateiname, "<track>", Spur)
            neuerDateiname = Replace(neuerDateiname, "<artist>", WP.SortierIndex_fuer_Artist(Artist))
            neuerDateiname = Replace(neuerDateiname, "<album>", Album)
            neuerDateiname = Replace(neuerDateiname, "<title>", Titel)
            neuerDateiname = Replace(neuerDateiname, "<year>", Jahr)
            neuerDateiname = GBFF.ErstellDateiname(neuerDateiname, 105, False, False, True)

            ' Folder and name are joined and split again so that folder parts produced by the
            ' template end up in newFolder, and newFolder always ends in a backslash.
            neuerDateiname = newFolder & neuerDateiname
            newFolder = GBFF.FolderNameFromFilename(neuerDateiname)
            neuerDateiname = GBFF.FilenameOnly(neuerDateiname, False)
            If Right(newFolder, 1) <> "\" Then newFolder &= "\"
            ergPfad = newFolder & neuerDateiname

            ' With "01 - Song.mp3" already present, " (1)" is tried first, giving "01 - Song
            ' (1).mp3". If all 9999 suffixes exist, no suffix is added.
            If File.Exists(ergPfad & "." & Ext) Then
                For i As Integer = 1 To 9999
                    Dim pfadprüfen As String = ergPfad & " (" & Format(i, "###0") & ")." & Ext
                    If File.Exists(pfadprüfen) = False Then
                        ergPfad &= " (" & Format(i, "###0") & ")"
                        Exit For
                    End If
                Next
            End If
            ergPfad &= "." & Ext

        End With

        Return ergPfad
    End Function


#End Region

#Region "private Hilffunktionen"
    ''' <summary>
    ''' Returns the decoded DLabel of a CD, or "" when no row matches.
    ''' </summary>
    Public Function CDLabel_von_CDID(ByVal CDID As String) As String
        Dim erg As String = ""
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT DLabel FROM CDS WHERE CDID=?"
        AddParam(oCmd, CDID)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            erg = Restore_Sonderzeichen(oReader.GetString(0))
        Catch ex As Exception

        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return erg
    End Function

    Public Function getSourceFileFromArtistTitle(ByVal Interpret As String, ByVal Titel As String) As String
        'Liefert die Datei von einem Mp3 mit höchster Bitrate
        Dim Dateiname As String = ""
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT Source FROM Musik_Dateien WHERE Artist=? AND Title=? ORDER BY Bitrate DESC"
        ' Artist and title are encoded the same way the stored values are, so the equality test
        ' matches the stored text. The first row read is the one with the highest bitrate.
        AddParam(oCmd, Remove_Sonderzeichen(Interpret))
        AddParam(oCmd, Remove_Sonderzeichen(Titel))
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            Dateiname = Restore_Sonderzeichen(oReader.GetString(0))
        Catch ex As Exception
        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return Dateiname
    End Function

    ''' <summary>
    ''' Returns the stored TrackCount of a CD, or 0 when there is no row or the value is NULL.
    ''' </summary>
    Public Function getTrackCount(ByVal CDID As String) As Integer
        Dim Anzahl As Integer = 0
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT TrackCount FROM CDS WHERE CDID=?"
        AddParam(oCmd, CDID)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            Anzahl = oReader.GetValue(0)
        Catch ex As Exception

        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return Anzahl
    End Function

    ''' <summary>
    ''' Returns genre, lyric, composer and a cover image path as one string separated by "¦". A
    ''' missing field becomes empty, so a file with only a genre gives "Rock¦¦¦".
    ''' </summary>
    Public Function getAdvancedFilInfo(ByVal ACAFileID As String) As String
        Dim ergStr As String = ""

        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT Source, Genre, Lyric, Komponist FROM Musik_Dateien WHERE FileID=?"
        AddParam(oCmd, ACAFileID)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Dim Datei As String = ""
        Dim Genre As String = ""
        Dim Text As String = ""
        Dim Komp As String = ""
        Try
            Datei = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("Source")))
        Catch ex As Exception

        End Try
        Try
            Genre = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("Genre")))
        Catch ex As Exception

        End Try
        Try
            Text = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("Lyric")))
        Catch ex As Exception

        End Try
        Try
            Komp = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("Komponist")))
        Catch ex As Exception

        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()

        ' A GUID-named file under SessionTemp is used as the cover target. If
        ' WP.Erstell_150erCoverCacheBild creates no file, the cover part of the result stays
        ' empty.
        Dim tmpFile As String = SessionTemp & Guid.NewGuid().ToString() & ".jpg"
        WP.Erstell_150erCoverCacheBild(Datei, tmpFile, True, True)
        If File.Exists(tmpFile) = False Then
            'Tatsächlich kein vorhandenes Cover
            tmpFile = ""
        End If

        ergStr = Genre & "¦" & Text & "¦" & Komp & "¦" & tmpFile

        Return ergStr
    End Function

    ''' <summary>
    ''' For each file ID, removes it from both player tables and from every Playlisten entry whose
    ''' Inhalt mentions it.
    ''' </summary>
    Public Sub vonPlaylisten_Entfernen(ByVal ArrIDs As ArrayList)
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        conn.Open()

        Dim aryDEL As ArrayList
        For i As Integer = 0 To ArrIDs.Count - 1
            oCmd.CommandText = "DELETE FROM Player_Tracks WHERE ACAFileID=?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, CStr(ArrIDs(i)))
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            oCmd.CommandText = "DELETE FROM iPod_Playlists WHERE ACAFileID=?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, CStr(ArrIDs(i)))
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            Dim mitID As String = CStr(ArrIDs(i))
            ' The four patterns match the ID as the whole content, anywhere, at the start, or at
            ' the end of the pipe-separated list.
            oCmd.CommandText = "SELECT * FROM Playlisten WHERE Inhalt=? OR Inhalt LIKE ? OR Inhalt LIKE ? OR Inhalt LIKE ?"
            oCmd.Parameters.Clear()
            AddParam(oCmd, mitID)
            AddParam(oCmd, "%" & mitID & "%")
            AddParam(oCmd, mitID & "%")
            AddParam(oCmd, "%" & mitID)
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                aryDEL = New ArrayList
                Dim PLID As String = oReader.GetString(oReader.GetOrdinal("PlayListID"))
                Dim ar() As String = Split(oReader.GetString(oReader.GetOrdinal("Inhalt")), "|")
                ' Inhalt is rebuilt without entries equal to the ID; for example "a|b|c" with ID
                ' "b" becomes "a|c".
                For d As Integer = 0 To UBound(ar)
                    If Trim(LCase(ar(d))) <> mitID Then
                        aryDEL.Add(ar(d))
                    End If
                Next
                Dim neuInh As String = ""
                For d As Integer = 0 To aryDEL.Count - 1
                    neuInh += aryDEL(d) + "|"
                Next
                ' When no entry is left, neuInh is empty and the playlist is written with empty content.
                If Len(neuInh) - 1 >= 0 Then
                    neuInh = Left(neuInh, Len(neuInh) - 1)
                End If
                ' UpdateCurrPlaylist opens its own connection, so the update runs while this
                ' method's reader is still open.
                UpdateCurrPlaylist(PLID, neuInh)
            Loop
            oReader.Close()

        Next

        conn.Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the new playlist content and, if the jukebox window is loaded, copies it into the Tag
    ''' of the tree node named "JUKEBOXPLAYLIST_" plus the playlist ID, so the tree shows the same
    ''' content as the database.
    ''' </summary>
    Private Sub UpdateCurrPlaylist(ByVal Pid As String, ByVal Inhalt As String)
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        oCmd.CommandText = "UPDATE Playlisten SET Inhalt=? WHERE PlayListID=?"
        AddParam(oCmd, Inhalt)
        AddParam(oCmd, Pid)
        conn.Open()
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        conn.Close()
        conn.Dispose()

        If Loaded_Jukebox = True Then
            Dim Jukebox_PL As DevComponents.AdvTree.Node = Nothing
            Try
                Jukebox_PL = frm_Jukebox.Tree1.FindNodeByName("JUKEBOXPLAYLIST_" & Pid)
            Catch ex As Exception

            End Try
            If Not Jukebox_PL Is Nothing Then
                Jukebox_PL.Tag = Inhalt
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves all rows from the old player ID to the new serial number in four tables. Nothing is
    ''' done when the two values are equal.
    ''' </summary>
    Public Sub Update_iPod_Serialnumber(ByVal OldHASH As String, ByVal NewSerialnumber As String)
        If OldHASH <> NewSerialnumber Then
            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn

            conn.Open()
            ' The two parameters are bound once and reused by all four statements. Their order,
            ' new value first and old value second, matches SET before WHERE in each statement.
            AddParam(oCmd, NewSerialnumber)
            AddParam(oCmd, OldHASH)
            oCmd.CommandText = "UPDATE iPod_Playlists SET PlayerID=? WHERE PlayerID=?"
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            oCmd.CommandText = "UPDATE Player_Tracks SET PlayerID=? WHERE PlayerID=?"
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            oCmd.CommandText = "UPDATE Player_Del SET PlayerID=? WHERE PlayerID=?"
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            oCmd.CommandText = "UPDATE Player SET PlayerID=? WHERE PlayerID=?"
            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            conn.Close()
            conn.Dispose()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Looks up a file's FileID from its path, case-insensitively, through the cached parallel
    ''' lists. The cache is rebuilt from Musik_Dateien when it is empty, on a miss, or when
    ''' IndexNeuErstellen is True, so each unknown path costs a full table read.
    ''' </summary>
    Public Function GetFileIDFromFilename(ByVal Filename As String, Optional ByVal IndexNeuErstellen As Boolean = False) As String
        Dim Ergebnis As String = ""
        Dim neueDB As Boolean = False
        Dim AktIndex As Integer = -1

        If IndexNeuErstellen = False Then
            ' Or evaluates both sides; the check only needs to know whether either list is
            ' Nothing.
            If FIDs_FID Is Nothing Or FIDs_Filenames Is Nothing Then
                'Initialisieren
                neueDB = True
            Else
                ' Keys are stored lowercased, so the search also lowercases the requested path.
                AktIndex = FIDs_Filenames.IndexOf(LCase(Filename))
                If AktIndex < 0 Then
                    'Nicht gefunden -> neue DB anlegen, vllt. ist der Titel mittlerweile importiert worden und ein neuer Index soll angelegt werden
                    neueDB = True
                End If
            End If
        Else
            neueDB = True
        End If

        If neueDB = False Then
            Ergebnis = FIDs_FID(AktIndex)
        Else
            ' Both lists are replaced before the reload, so their indexes stay aligned even when
            ' the reload fails partway.
            FIDs_FID = New ArrayList
            FIDs_Filenames = New ArrayList

            Dim conn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = conn
            Dim oReader As OleDb.OleDbDataReader = Nothing
            oCmd.CommandText = "SELECT Source, FileID FROM Musik_Dateien"
            conn.Open()
            oReader = oCmd.ExecuteReader()
            Do While oReader.Read = True
                Dim tmpDateiname As String = ""
                Dim tmpFileID As String = ""
                Try
                    'funz. nicht bei Filename Ü, o statt (ö, etc...
                    tmpDateiname = LCase(Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("Source"))))
                Catch ex As Exception
                End Try
                tmpFileID = oReader.GetString(oReader.GetOrdinal("FileID"))
                ' Rows with an empty decoded path or an empty FileID are left out of the cache.
                If tmpDateiname <> "" And tmpFileID <> "" Then
                    FIDs_Filenames.Add(LCase(tmpDateiname))
                    FIDs_FID.Add(tmpFileID)
                End If
            Loop
            oReader.Close()
            conn.Close()
            conn.Dispose()

            ' A path not found even after the reload returns "".
            AktIndex = FIDs_Filenames.IndexOf(LCase(Filename))
            If AktIndex >= 0 Then
                Ergebnis = CStr(FIDs_FID(AktIndex))
            Else
                'Nochmal bei Filename Ü, o statt (ö, etc... versuchen
                AktIndex = FIDs_Filenames.IndexOf(Filename)
                If AktIndex > 0 Then
                    Ergebnis = CStr(FIDs_FID(AktIndex))
                End If
            End If
        End If
        Return Ergebnis
    End Function

    ''' <summary>
    ''' Returns the decoded Source path of a FileID, or "" when no row matches.
    ''' </summary>
    Public Function getFilenameFromFileID(ByVal FileId As String) As String
        Dim Erg As String = ""
        Dim conn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = conn
        Dim oReader As OleDb.OleDbDataReader = Nothing
        oCmd.CommandText = "SELECT Source FROM Musik_Dateien WHERE FileID=?"
        AddParam(oCmd, FileId)
        conn.Open()
        oReader = oCmd.ExecuteReader()
        oReader.Read()
        Try
            Erg = Restore_Sonderzeichen(oReader.GetString(0))
        Catch ex As Exception

        End Try
        oReader.Close()
        conn.Close()
        conn.Dispose()
        Return Erg
    End Function

End Class
