' Keeps two parallel in-memory lists of artist real names and sort names, loaded lazily from the
' SrtIdx table, and looks names up in either direction. New sort names derived by stripping a
' leading article are queued as INSERT statements in Arr_SorterIndexUpdate and executed only on a
' later reload of the lists. The rest of the code clears CD-list cache files, tests two colors for
' sufficient contrast, adds missing columns to several tables, and builds combined marker bitmaps
' with matching SQL filter fragments for a 6-bit color code. Two small string helpers follow. All
' shared state lives in class fields, filled on first use.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports WMPLib
Imports System.Management

Partial Public Class WP_Class1

    ''' <summary>
    ''' Maps a sort name back to its real name by finding Artist in Arr_SortNames and returning the
    ''' Arr_RealNames entry at the same index; if nothing matches, Artist comes back unchanged.
    ''' </summary>
    Public Function Artist_mit_Komma_nach_RichtigerName(ByVal Artist As String) As String
        Dim tmp_Artist_mit_Komma_nach_RichtigerName As String = ""
        ' Both lists are recreated together so that their indexes stay aligned.
        If Arr_RealNames Is Nothing Or Arr_SortNames Is Nothing Then
            Arr_RealNames = New ArrayList
            Arr_SortNames = New ArrayList
        End If
        ' The table is read only while either list is empty; later calls reuse the cached lists,
        ' so rows added to SrtIdx afterwards are not seen until the lists are cleared.
        If Arr_RealNames.Count = 0 Or Arr_SortNames.Count = 0 Then
            Arr_RealNames = New ArrayList
            Arr_SortNames = New ArrayList
            Dim oConn As New OleDbConnection(oConnConStr)
            Dim oCmd As New OleDbCommand
            oCmd.Connection = oConn
            Dim oReader As OleDbDataReader = Nothing
            oCmd.CommandText = "SELECT RealN, SrtN FROM SrtIdx"
            oConn.Open()
            oReader = oCmd.ExecuteReader()
            While oReader.Read
                ' A row with a null in either column is skipped entirely, so each real name is
                ' paired with exactly one sort name.
                If oReader.IsDBNull(oReader.GetOrdinal("RealN")) Or oReader.IsDBNull(oReader.GetOrdinal("SrtN")) Then Continue While
                ' Both values pass through Restore_Sonderzeichen before caching, so lookups
                ' compare against the restored text, not the stored text.
                Arr_RealNames.Add(Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("RealN"))))
                Arr_SortNames.Add(Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("SrtN"))))
            End While
            oReader.Close()
            ' Queued statements run after the SELECT on the same open connection, so pairs they
            ' insert are not in the lists just loaded; each statement has its own Try, so one
            ' failure does not stop the rest, and the queue is left as it is.
            If Arr_SorterIndexUpdate Is Nothing Then Arr_SorterIndexUpdate = New ArrayList
            If Arr_SorterIndexUpdate.Count > 0 Then
                For Zaehler As Integer = 0 To Arr_SorterIndexUpdate.Count - 1
                    oCmd.CommandText = Arr_SorterIndexUpdate(Zaehler)
                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                Next
            End If
            oConn.Close()
            oConn.Dispose()
        End If
        Dim Indexnummer As Integer = -1
        ' ArrayList.IndexOf uses string equality, so the match is case-sensitive: "Beatles, The"
        ' will not match "beatles, the".
        Indexnummer = Arr_SortNames.IndexOf(Artist)
        If Indexnummer > -1 Then
            tmp_Artist_mit_Komma_nach_RichtigerName = Arr_RealNames(Indexnummer)
        End If
        If tmp_Artist_mit_Komma_nach_RichtigerName = "" Then tmp_Artist_mit_Komma_nach_RichtigerName = Artist
        Return tmp_Artist_mit_Komma_nach_RichtigerName
    End Function

    ''' <summary>
    ''' Maps a real name to its sort name. When the setting deaktivieren_Sortierindex is on, Artist
    ''' is returned unchanged and the lists are never touched.
    ''' </summary>
    Public Function SortierIndex_fuer_Artist(ByVal Artist As String) As String
        Dim tmp_SortierIndex_fuer_Artist As String = ""
        If CUsettings.deaktivieren_Sortierindex = True Then
            tmp_SortierIndex_fuer_Artist = Artist
        Else
            If Arr_RealNames Is Nothing Or Arr_SortNames Is Nothing Then
                Arr_RealNames = New ArrayList
                Arr_SortNames = New ArrayList
            End If
            If Arr_RealNames.Count = 0 Or Arr_SortNames.Count = 0 Then
                Arr_RealNames = New ArrayList
                Arr_SortNames = New ArrayList
                Dim oConn As New OleDbConnection(oConnConStr)
                Dim oCmd As New OleDbCommand
                oCmd.Connection = oConn
                Dim oReader As OleDbDataReader = Nothing

                ' Unlike the reverse lookup, this function runs the queued inserts before reading,
                ' so pairs queued earlier appear in the freshly loaded lists.
                If Arr_SorterIndexUpdate Is Nothing Then Arr_SorterIndexUpdate = New ArrayList
                If Arr_SorterIndexUpdate.Count > 0 Then
                    oConn.Open()
                    For Zaehler As Integer = 0 To Arr_SorterIndexUpdate.Count - 1
                        oCmd.CommandText = Arr_SorterIndexUpdate(Zaehler)
                        Try
                            oCmd.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    Next
                    oConn.Close()
                End If

                oCmd.CommandText = "SELECT RealN, SrtN FROM SrtIdx"
                oConn.Open()
                oReader = oCmd.ExecuteReader()
                While oReader.Read


                    Dim tmp_RealN As String = ""
                    Dim tmp_SortN As String = ""
                    ' Each column is read in its own Try; a null makes GetString throw, which
                    ' leaves the value at "" so the check below drops the row.
                    Try
                        tmp_RealN = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("RealN")))
                    Catch ex As Exception
                    End Try
                    Try
                        tmp_SortN = Restore_Sonderzeichen(oReader.GetString(oReader.GetOrdinal("SrtN")))
                    Catch ex As Exception
                    End Try

                    If tmp_SortN <> "" And tmp_RealN <> "" Then ' Wenn Einträge vorhanden, tauglich
                        Arr_RealNames.Add(tmp_RealN)
                        Arr_SortNames.Add(tmp_SortN)
                    End If
                End While
                oReader.Close()
                oConn.Close()
                oConn.Dispose()
            End If
            Dim Indexnummer As Integer = -1
            ' The lookup uses real names here, the opposite direction from
            ' Artist_mit_Komma_nach_RichtigerName.
            Indexnummer = Arr_RealNames.IndexOf(Artist)

            If Indexnummer > -1 Then
                tmp_SortierIndex_fuer_Artist = Arr_SortNames(Indexnummer)
            ElseIf LCase(Left(Artist, 4)) = "the " Or LCase(Left(Artist, 4)) = "der " Or LCase(Left(Artist, 4)) = "die " Or LCase(Left(Artist, 4)) = "das " Or LCase(Left(Artist, 2)) = "a " Then
                Dim tmp_Artist As String = ""
                If LCase(Left(Artist, 2)) = "a " Then
                    tmp_Artist = Trim(Right(Artist, Len(Artist) - 2))
                Else
                    tmp_Artist = Trim(Right(Artist, Len(Artist) - 4))
                End If
                tmp_SortierIndex_fuer_Artist = tmp_Artist
                ' The derived pair is only queued, not added to the lists, so repeated calls
                ' derive it again; the Contains check keeps the queue free of identical
                ' statements.
                Dim SQLStatement As String = "INSERT INTO SrtIdx (RealN, SrtN) VALUES ('" & Remove_Sonderzeichen( _
                                              Artist, True, 255, False) & "', '" & Remove_Sonderzeichen( _
                                              tmp_Artist, True, 255, False) & "')"
                If Arr_SorterIndexUpdate.Contains(SQLStatement) = False Then
                    Arr_SorterIndexUpdate.Add(SQLStatement)
                End If
            End If
            ' Covers names with no mapping and no article, and article-only input: "The " has
            ' length 4, so Right gives "", and Artist itself is returned.
            If tmp_SortierIndex_fuer_Artist = "" Then tmp_SortierIndex_fuer_Artist = Artist
        End If
        Return tmp_SortierIndex_fuer_Artist
    End Function

    ''' <summary>
    ''' Reads cache names from the settings All.Cache1 to All.Cache8, deletes each matching .dat
    ''' file in CacheOrdner while ignoring delete errors, and, if the CD list is loaded, resets the
    ''' form's cache and sets the preload flags.
    ''' </summary>
    Public Sub Cache_CDListen_vollReset()
        Dim CD_Cache As String
        For CachePlausiCounter As Integer = 1 To 8
            CD_Cache = GetDBSettingValue("All.Cache" & Format(CachePlausiCounter, "0"))
            If CD_Cache <> "" Then
                Try
                    File.Delete(CacheOrdner & CD_Cache & ".dat")
                Catch ex As Exception

                End Try
            End If
        Next
        If Loaded_CDs = True Then
            frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
            Jetzt_PreLoadCDS_Abbrechen = False
            Jetzt_PreLoadCDs = True
        End If
    End Sub

    ''' <summary>
    ''' Both measures must strictly exceed their limits, a color difference above 500 and a
    ''' brightness difference above 125. Black against white gives 765|255 and passes; black against
    ''' pure red gives 255|76 and fails.
    ''' </summary>
    Public Function FarbDifferenzOK(ByVal Color1 As Color, ByVal Color2 As Color) As Boolean
        Dim tmp_FarbOK As Boolean = False
        Dim tmp_FarbInfos() As String = Split(ContrastDifferenz(Color1, Color2), "|")
        If CInt(Val(tmp_FarbInfos(0))) > 500 And CInt(Val(tmp_FarbInfos(1))) > 125 Then tmp_FarbOK = True
        Return tmp_FarbOK
    End Function

    ''' <summary>
    ''' Returns the two measures as "difference|brightness" for FarbDifferenzOK to split.
    ''' </summary>
    Private Function ContrastDifferenz(ByVal Color1 As Color, ByVal Color2 As Color) As String
        Dim R1 As Integer = Val(Color1.R.ToString)
        Dim G1 As Integer = Val(Color1.G.ToString)
        Dim B1 As Integer = Val(Color1.B.ToString)
        Dim R2 As Integer = Val(Color2.R.ToString)
        Dim G2 As Integer = Val(Color2.G.ToString)
        Dim B2 As Integer = Val(Color2.B.ToString)
        ' The sum of per-channel absolute differences, ranging from 0 to 765.
        Dim Differenz As Integer = (Math.Abs(R1 - R2) + Math.Abs(G1 - G2) + Math.Abs(B1 - B2))
        ' The weighted luminance uses per-thousand weights of 299, 587 and 114. The division
        ' yields a Double, which is rounded when stored in an Integer; red against black gives
        ' 255*299/1000 = 76.245, which becomes 76.
        Dim Brightness As Integer = Math.Abs(((R1 * 299) + (G1 * 587) + (B1 * 114)) / 1000 - ((R2 * 299) + (G2 * 587) + (B2 * 114)) / 1000)
        Return Format(Differenz, "####################0") & "|" & Format(Brightness, "####################0")
    End Function

    ''' <summary>
    ''' Probes each required column with a SELECT. Any exception from the probe counts as a missing
    ''' column, which is then added and filled: Farbe as Double set to 0 in three tables, and Artist
    ''' and Title as Text(255) set to '' in Player_Del. The ALTER and UPDATE calls have no Try, so
    ''' their errors reach the caller.
    ''' </summary>
    Public Sub _PruefeDatenbankSpalten()
        Dim oConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = oConn
        Dim oReader As OleDbDataReader = Nothing
        oConn.Open()
        oCmd.CommandText = "SELECT (Farbe) FROM Musik_Dateien"
        Dim InOrdnung As Boolean = False
        Try
            oReader = oCmd.ExecuteReader()
            ' Reading at most one row is enough; a probe on an empty table still succeeds.
            oReader.Read()
            oReader.Close()
            InOrdnung = True
        Catch ex As Exception
        End Try

        If InOrdnung = False Then
            oCmd.CommandText = "ALTER TABLE Musik_Dateien ADD Farbe Double"
            oCmd.ExecuteNonQuery()
            oCmd.CommandText = "UPDATE Musik_Dateien SET Farbe=0"
            oCmd.ExecuteNonQuery()
        End If

        oCmd.CommandText = "SELECT (Farbe) FROM tmp_Doppelte"
        InOrdnung = False
        Try
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            oReader.Close()
            InOrdnung = True
        Catch ex As Exception
        End Try

        If InOrdnung = False Then
            oCmd.CommandText = "ALTER TABLE tmp_Doppelte ADD Farbe Double"
            oCmd.ExecuteNonQuery()
            oCmd.CommandText = "UPDATE tmp_Doppelte SET Farbe=0"
            oCmd.ExecuteNonQuery()
        End If

        oCmd.CommandText = "SELECT (Farbe) FROM tmp_WMP"
        InOrdnung = False
        Try
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            oReader.Close()
            InOrdnung = True
        Catch ex As Exception
        End Try

        If InOrdnung = False Then
            oCmd.CommandText = "ALTER TABLE tmp_WMP ADD Farbe Double"
            oCmd.ExecuteNonQuery()
            oCmd.CommandText = "UPDATE tmp_WMP SET Farbe=0"
            oCmd.ExecuteNonQuery()
        End If

        oCmd.CommandText = "SELECT (Artist) FROM Player_Del"
        InOrdnung = False
        Try
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            oReader.Close()
            InOrdnung = True
        Catch ex As Exception
        End Try

        If InOrdnung = False Then
            oCmd.CommandText = "ALTER TABLE Player_Del ADD Artist Text(255)"
            oCmd.ExecuteNonQuery()
            oCmd.CommandText = "UPDATE Player_Del SET Artist=''"
            oCmd.ExecuteNonQuery()
        End If

        oCmd.CommandText = "SELECT (Title) FROM Player_Del"
        InOrdnung = False
        Try
            oReader = oCmd.ExecuteReader()
            oReader.Read()
            oReader.Close()
            InOrdnung = True
        Catch ex As Exception
        End Try

        If InOrdnung = False Then
            oCmd.CommandText = "ALTER TABLE Player_Del ADD Title Text(255)"
            oCmd.ExecuteNonQuery()
            oCmd.CommandText = "UPDATE Player_Del SET Title=''"
            oCmd.ExecuteNonQuery()
        End If

        oConn.Close()
        oConn.Dispose()
    End Sub

    ''' <summary>
    ''' Runs once, guarded by FarbmarkierungenErstellt. Bits 1, 2, 4, 8, 16 and 32 of a code stand
    ''' for blue, yellow, green, lila, orange and red. For each code from 1 to 63, it draws one
    ''' 16×16 icon per set bit, left to right in bit order. Code 5 (blue and green) gives a 32×16
    ''' image with blue at x=0 and green at x=16.
    ''' </summary>
    Public Sub BuildFarbMarkierungImages()
        If FarbmarkierungenErstellt = True Then Exit Sub
        ' Code 0 means no marking and has no image.
        imgFarbMarkierung(0) = Nothing
        ' FarbQuery(n) collects every code that contains bit n; for example, FarbQuery(1) ends as
        ' "Farbe=1 OR Farbe=3 OR … OR Farbe=63", with 32 terms.
        FarbQuery(1) = ""
        FarbQuery(2) = ""
        FarbQuery(3) = ""
        FarbQuery(4) = ""
        FarbQuery(5) = ""
        FarbQuery(6) = ""
        Dim Farbe_Anzahl As Integer = 0
        Dim Neues_Img As Bitmap
        Dim Icons() As Image
        Dim Graf As Graphics
        For FarbCode As Integer = 1 To 63
            Farbe_Anzahl = 0
            ' Reset for each code so that ReDim Preserve builds the icon array from scratch.
            Icons = Nothing
            If (FarbCode And 1) = (1) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_01_Blau
                Farbe_Anzahl += 1
                If FarbQuery(1) = "" Then
                    FarbQuery(1) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(1) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            If (FarbCode And 2) = (2) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_02_Gelb
                Farbe_Anzahl += 1
                If FarbQuery(2) = "" Then
                    FarbQuery(2) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(2) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            If (FarbCode And 4) = (4) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_03_Gruen
                Farbe_Anzahl += 1
                If FarbQuery(3) = "" Then
                    FarbQuery(3) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(3) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            If (FarbCode And 8) = (8) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_04_Lila
                Farbe_Anzahl += 1
                If FarbQuery(4) = "" Then
                    FarbQuery(4) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(4) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            If (FarbCode And 16) = (16) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_05_Orange
                Farbe_Anzahl += 1
                If FarbQuery(5) = "" Then
                    FarbQuery(5) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(5) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            If (FarbCode And 32) = (32) Then
                ReDim Preserve Icons(Farbe_Anzahl)
                Icons(Farbe_Anzahl) = My.Resources.Markierung_06_Rot
                Farbe_Anzahl += 1
                If FarbQuery(6) = "" Then
                    FarbQuery(6) = "Farbe=" & Format(FarbCode, "#0")
                Else
                    FarbQuery(6) += " OR Farbe=" & Format(FarbCode, "#0")
                End If
            End If
            ' The width is 16 pixels per set bit; since every code from 1 upward has at least one
            ' bit, the width is never zero.
            Neues_Img = New Bitmap(Farbe_Anzahl * 16, 16, PixelFormat.Format32bppArgb)
            Graf = Graphics.FromImage(Neues_Img)
            Graf.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            Graf.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Graf.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            For FF As Integer = 0 To Farbe_Anzahl - 1
                Graf.DrawImage(Icons(FF), (FF * 16), 0, 16, 16)
            Next
            Graf.Dispose()
            ' The bitmap is kept in imgFarbMarkierung and is not disposed here.
            imgFarbMarkierung(FarbCode) = Neues_Img
        Next
        FarbmarkierungenErstellt = True
    End Sub

    ''' <summary>
    ''' Spells out German umlauts and ß as two-letter forms and encodes spaces as %20, leaving all
    ''' other characters untouched; "Für Elise" becomes "Fuer%20Elise".
    ''' </summary>
    Private Function InetString(ByVal Text As String) As String
        Dim tmp_InetString As String = Text
        tmp_InetString = Replace(tmp_InetString, "ä", "ae")
        tmp_InetString = Replace(tmp_InetString, "ö", "oe")
        tmp_InetString = Replace(tmp_InetString, "ü", "ue")
        tmp_InetString = Replace(tmp_InetString, "Ä", "Ae")
        tmp_InetString = Replace(tmp_InetString, "Ö", "Oe")
        tmp_InetString = Replace(tmp_InetString, "Ü", "Ue")
        tmp_InetString = Replace(tmp_InetString, "ß", "ss")
        tmp_InetString = Replace(tmp_InetString, " ", "%20")
        Return tmp_InetString
    End Function

    ''' <summary>
    ''' Joins the elements with ", ", so {"a", "b"} gives "a, b". Nothing, or an empty array whose
    ''' loop never runs, gives "".
    ''' </summary>
    Private Function ArrayToSingleString(ByVal theArray() As String) As String
        If theArray Is Nothing Then Return ""
        Dim tmp_ArrayToSingleString As String = ""
        For Zaehler As Integer = LBound(theArray) To UBound(theArray)
            If Zaehler = LBound(theArray) Then
                tmp_ArrayToSingleString = theArray(Zaehler)
            Else
                tmp_ArrayToSingleString = tmp_ArrayToSingleString & ", " & theArray(Zaehler)
            End If
        Next
        Return tmp_ArrayToSingleString
    End Function

End Class
