' Keeps the music archive's OleDb database consistent and manages the iTunes COM connection. The
' database routines each open their own connection from oConnConStr, read everything they need
' into lists, close the reader, and then run the queued statements one by one, ignoring any single
' failure. init_iTunesLib creates the iTunes application object, finds the library playlist,
' quiets the window and reads the iTunes data. Release_iTunesLib saves pending iTunes changes,
' quits iTunes and stores the library file date in the user settings. BuildArtistIDs fills three
' parallel lists that the two artist lookup functions then index by position, so it has to run
' before them.
Imports GB_Helper.GBFunc
Imports GB_Helper.DB
Imports GB_Functions
Imports System.IO
Imports System.Text
Imports System.data
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports Microsoft.Web.Services3.Attachments
Imports System.Web
Imports iTunesLib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Management
Imports Vestris.VmDetectLibrary

Partial Public Class WP_Class1

#Region "Doppelte oder fehlende Dateipfade"

    ''' <summary>
    ''' Marks every Musik_Dateien row whose file is no longer on disk by setting CBV=2. The reader
    ''' is closed before any UPDATE runs, because an OleDb connection cannot execute another command
    ''' while a reader is open on it.
    ''' </summary>
    Public Sub Pruefe_Dateien_Exist()

        'prüfen ob Dateien existieren und sonst als parameterdaten eintragen
        Dim oArrPaths As New ArrayList
        Dim oArrIDs As New ArrayList

        Dim OleDbConn_ As New OleDbConnection(oConnConStr)
        Dim OleDbCmd_ As New OleDbCommand
        OleDbCmd_.Connection = OleDbConn_
        Dim DBRead As OleDbDataReader = Nothing

        OleDbConn_.Open()
        OleDbCmd_.CommandText = "SELECT Source, FileID FROM Musik_Dateien"
        DBRead = OleDbCmd_.ExecuteReader()
        While DBRead.Read = True

            ' Only the Source value goes through Restore_Sonderzeichen before the disk check. The
            ' FileID is kept exactly as read so that it matches in the WHERE clause; the two lists
            ' stay parallel by index.
            oArrPaths.Add(Restore_Sonderzeichen(DBRead.GetString(0)))
            oArrIDs.Add(DBRead.GetString(1))

        End While
        DBRead.Close()

        Dim arrQuerys As New ArrayList
        For i As Integer = 0 To oArrPaths.Count - 1
            ' File.Exists also returns False for paths that cannot be accessed or are malformed,
            ' so those rows are flagged the same way as deleted files.
            If Not System.IO.File.Exists(oArrPaths.Item(i)) Then

                ' Doubling the quote keeps an ID such as O'B inside the literal as 'O''B'.
                arrQuerys.Add("UPDATE Musik_Dateien SET CBV=2" & " WHERE FileID='" & Replace(CStr(oArrIDs.Item(i)), "'", "''") & "'")

            End If
        Next

        If arrQuerys.Count > 0 Then
            For i As Integer = 0 To arrQuerys.Count - 1
                OleDbCmd_.CommandText = arrQuerys(i)
                ' Each UPDATE runs on its own, so one failed row does not stop the remaining ones.
                Try
                    OleDbCmd_.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next
        End If

        OleDbConn_.Close()
        OleDbConn_.Dispose()

    End Sub

#End Region

#Region "iTunes"

    Public Sub init_iTunesLib(Optional ignoreUserSetting As Boolean = False)

        ' Runs when iTunes is available and not disabled by the user. With ignoreUserSetting it
        ' also runs whenever the library is not yet initialised, even if avail_iTunes or the user
        ' setting would block it.
        If (avail_iTunes AndAlso Not CUsettings.deaktivieren_iTunes) OrElse (ignoreUserSetting AndAlso Not iTunesLib_Inited) Then

            Dim ITmediaGefunden As Boolean = False
            Try
                ' The Do loop makes exactly one pass; Exit Do only gives the search a single exit
                ' point inside the outer Try.
                Do

                    ACA_iTunes = New iTunesLib.iTunesAppClass
                    Try

                        ' If the main window cannot be found, ACA_iTunes_mWin keeps its earlier
                        ' value; the later Minimized call is guarded for that case.
                        ACA_iTunes_mWin = CType(ACA_iTunes, iTunesLib.IiTunes).Windows.ItemByName("iTunes")
                    Catch ex As Exception
                    End Try


                    iTunesVisible(False)

                    ' Sources are searched until one of library kind contains a playlist of
                    ' library kind. The inner Exit For leaves only the playlist loop, so the check
                    ' at the end of each source is what ends the outer loop.
                    For Each ITsource As iTunesLib.IITSource In CType(ACA_iTunes, iTunesLib.IiTunes).Sources

                        If ITsource.Kind = iTunesLib.ITSourceKind.ITSourceKindLibrary Then
                            ACA_iTunes_Source = ITsource
                            'Eigentliche Mediathek finden

                            For Each ITTrack As iTunesLib.IITPlaylist In CType(ITsource, iTunesLib.IITSource).Playlists
                                If ITTrack.Kind = iTunesLib.ITPlaylistKind.ITPlaylistKindLibrary Then
                                    ACA_iTunes_Mediathek = ITTrack
                                    ITmediaGefunden = True
                                    Exit For
                                End If
                            Next

                        End If
                        If ITmediaGefunden = True Then Exit For
                    Next

                    ' iTunesLib_Inited turns True only when a library playlist was found, once
                    ' Read_iTunesDB has read it (cls_Threads waits for it to count plays in
                    ' iTunesData.Song). Otherwise the setup below and Read_iTunesDB are skipped.
                    Exit Do
                Loop

            Catch ex As Exception
                ' Any COM failure while creating or searching disables iTunes for the rest of the
                ' session, not just for this call.
                iTunesLib_Inited = False
                avail_iTunes = False

            End Try

            If ITmediaGefunden Then


                ' Each window and visual setting has its own Try, so a property that iTunes
                ' rejects does not skip the ones after it.
                Try
                    CType(ACA_iTunes, IiTunes).ForceToForegroundOnDialog = True
                Catch ex As Exception
                End Try

                Try
                    CType(ACA_iTunes, IiTunes).VisualsEnabled = False
                Catch ex As Exception
                End Try

                Try
                    CType(ACA_iTunes, IiTunes).FullScreenVisuals = False
                Catch ex As Exception
                End Try

                Try
                    ACA_iTunes_mWin.Minimized = True
                Catch ex As Exception
                End Try


                Read_iTunesDB()
                ' Read_iTunesDB marks iTunes unavailable when it fails.
                iTunesLib_Inited = avail_iTunes


            End If

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless init_iTunesLib succeeded. Any exception silently ends the sequence. For
    ''' example, if Quit throws, the flag is already False but the library date is never saved.
    ''' </summary>
    Public Sub Release_iTunesLib()

        If iTunesLib_Inited Then

            Try
                If iTunesData.NeedUpdate Then
                    iTunesDB_aktualisieren_und_speichern()
                End If

                ' The library XML path has to be read while iTunes is still running, before Quit
                ' is called.
                Dim iTunesDBpath As String = CType(ACA_iTunes, IiTunes).LibraryXMLPath

                ' The flag is cleared before Quit, so later calls no longer treat the COM object
                ' as usable even if Quit fails.
                iTunesLib_Inited = False
                CType(ACA_iTunes, IiTunes).Quit()

                Dim oFinDB As New IO.FileInfo(iTunesDBpath)
                ' ToOADate stores the date as a Double count of days, so noon on 1 January 1900
                ' becomes 2.5.
                CUsettings.iTunes.iTunesLibDBdate = oFinDB.LastWriteTime.ToOADate

                WP.Save_CU_Settings("", False)


            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Finds the window by class and title "iTunes" and passes only a show or hide flag to
    ''' SetWindowPos.
    ''' </summary>
    Public Sub iTunesVisible(Visible As Boolean)

        Dim iTunesHandle As Integer

        ' FindWindow returns 0 when no such window exists. SetWindowPos then fails on the invalid
        ' handle and nothing changes. Without user32 (not Windows) there is no window to move.
        Try : iTunesHandle = FindWindow("iTunes", "iTunes") : Catch ex As Exception : Exit Sub : End Try
        If Visible Then
            SetWindowPos(iTunesHandle, 0, 0, 0, 0, 0, &H40) '// &H40 is SWP_SHOWWINDOW
        Else
            SetWindowPos(iTunesHandle, 0, 0, 0, 0, 0, &H80) '// &H80 is SWP_HIDEWINDOW
        End If

    End Sub

    ''' <summary>
    ''' Hides the iTunes window and then sends Escape. SendKeys delivers the key to whatever window
    ''' currently has focus, which is not necessarily iTunes, and it throws when the application has
    ''' no message loop.
    ''' </summary>
    Public Sub iTunesMeldungSchliessen()

        Dim iTunesHandle As Integer

        Try : iTunesHandle = FindWindow("iTunes", "iTunes") : Catch ex As Exception : Exit Sub : End Try
        SetWindowPos(iTunesHandle, 0, 0, 0, 0, 0, &H80)

        Try
            SendKeys.Send("{ESC}")
        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "Datenbank pflegen"

    ''' <summary>
    ''' Repairs the archive in one pass. It collapses duplicate sort-index names, merges
    ''' Musik_Dateien rows that share a Source, removes duplicate player and playlist rows,
    ''' collapses doubled backslashes in stored paths, and resets unknown CD categories. It returns
    ''' 0 on every path; the corruption branch's Return Nothing is also 0 for an Integer.
    ''' </summary>
    Public Function Entferne_DoppelteSource_Eintraege() As Integer

        Dim ReadAnzahl As Integer = 0

        Dim ReadWieder As Boolean = False
' Each pass builds a new connection; the Finally block disposes the previous one before the GoTo
' jumps back here.
repeatdeldupl:

        ReadWieder = False

        ' Counts passes: the jump back only happens while the count is below 4, so the method runs
        ' at most four passes.
        ReadAnzahl += 1

        Dim oArrFiles_DATA = New ArrayList

        Dim OleDbConn_ As New OleDbConnection(oConnConStr)
        Dim OleDbCmd_ As New OleDbCommand
        OleDbCmd_.Connection = OleDbConn_
        Dim DBRead As OleDbDataReader = Nothing

        OleDbConn_.Open()
        Try

        'suche doppelte SrtIdx Einträge
        Dim sSrtArr As New ArrayList
        OleDbCmd_.CommandText = "SELECT RealN, COUNT(RealN) FROM SrtIdx GROUP BY RealN HAVING(COUNT(RealN)>1)"
        DBRead = OleDbCmd_.ExecuteReader()
        Dim realname As String
        While DBRead.Read = True
            realname = ""
            Try
                realname = Trim(DBRead.GetString(0))
            Catch ex As Exception
            End Try

            ' This parses as (realname = "") = False, meaning the name is not empty; empty and
            ' NULL names are skipped.
            If realname = "" = False Then
                If Not sSrtArr.Contains(realname) Then
                    sSrtArr.Add(realname)
                End If

            End If

        End While
        DBRead.Close()

        If sSrtArr.Count > 0 Then

            'löschen 
            Dim sqlDel As New ArrayList
            Dim sqlIns As New ArrayList
            For i As Integer = 0 To sSrtArr.Count - 1
                ' Only the first SrtN row returned is kept for each duplicated name, and the order
                ' Jet returns rows in is not fixed. If that SrtN is empty or NULL, no INSERT is
                ' queued, so the name disappears from SrtIdx entirely.
                OleDbCmd_.CommandText = "SELECT SrtN FROM SrtIdx WHERE RealN='" & Replace(CStr(sSrtArr.Item(i)), "'", "''") & "'"
                DBRead = OleDbCmd_.ExecuteReader()
                DBRead.Read()
                Dim sortiername As String = ""
                Try
                    sortiername = Trim(DBRead.GetString(0))
                Catch ex As Exception
                End Try
                DBRead.Close()
                If sortiername = "" = False Then
                    sqlIns.Add("INSERT INTO SrtIdx (RealN, SrtN) VALUES ('" & Replace(CStr(sSrtArr.Item(i)), "'", "''") & "', '" & Replace(sortiername, "'", "''") & "')")
                End If
                sqlDel.Add("DELETE FROM SrtIdx WHERE RealN='" & Replace(CStr(sSrtArr.Item(i)), "'", "''") & "'")
            Next

            ' All DELETEs run before the INSERTs. Otherwise deleting by RealN would also remove
            ' the single row that was just re-inserted.
            For i As Integer = 0 To sqlDel.Count - 1
                OleDbCmd_.CommandText = sqlDel(i)
                Try
                    OleDbCmd_.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

            For i As Integer = 0 To sqlIns.Count - 1
                OleDbCmd_.CommandText = sqlIns(i)
                Try
                    OleDbCmd_.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

        End If


        oArrFiles_DATA = New ArrayList
        OleDbCmd_.CommandText = "SELECT Source, COUNT(Source) FROM Musik_Dateien GROUP BY Source HAVING(COUNT(Source)>1)"
        Dim isCorrupted As Boolean = False
        Try
            DBRead = OleDbCmd_.ExecuteReader()
        Catch ex As Exception
            ' Only errors whose Source names the JET Database engine are treated as a corrupt
            ' file; anything else is rethrown to the caller after the Finally block closes the
            ' connection.
            If ex.Source.Contains(" JET Database") Then
                isCorrupted = True
            Else
                Throw
            End If
        End Try

        If isCorrupted Then
            Try
                OleDbConn_.Close()
            Catch ex As Exception
            End Try

            GBmsg(GB_Helper.LangTxt(7347), GB_Helper.LangTxt(7348), MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            ' The method cannot repair a corrupt file itself, so it flags a restart for repair and
            ' lets the main form's close timer shut the application down.
            RestartRepair = True
            frmMain.tmr_Close.Enabled = True
            Return Nothing
        End If

        Do While DBRead.Read = True
            Dim tst As String = Restore_Sonderzeichen(DBRead.GetString(0).ToString)
            ' Only the path before "|" is used later; Windows file paths cannot contain "|", so
            ' the split is unambiguous.
            oArrFiles_DATA.Add(tst & "|" & GetFileIDFromFilename(tst, False))
        Loop
        DBRead.Close()

        If oArrFiles_DATA.Count > 0 Then

            For I As Integer = 0 To oArrFiles_DATA.Count - 1
                Dim ArrT() As String = Split(oArrFiles_DATA(I), "|")
                Dim oArrID As New ArrayList
                ' The path is matched in the encoded form produced by Remove_Sonderzeichen, not by
                ' quote doubling like the other literals.
                OleDbCmd_.CommandText = "SELECT FileID FROM Musik_Dateien WHERE Source='" & Remove_Sonderzeichen(ArrT(0), True, 0, False) & "'"
                DBRead = OleDbCmd_.ExecuteReader()
                Do While DBRead.Read = True
                    Dim tst As String = DBRead.GetString(0)

                    'nach id suchen und zu einem Eintrag machen
                    If tst = "" = False Then
                        oArrID.Add(tst)
                    End If

                Loop
                DBRead.Close()
                ' The first ID read survives. For example, with IDs A, B and C, rows B and C are
                ' deleted and every Tracks row pointing to B or C is moved to A.
                If oArrID.Count > 1 Then
                    'doppelte löschen und referenzen auf erste umschreiben
                    For i2 As Integer = 1 To oArrID.Count - 1

                        'löschen 
                        OleDbCmd_.CommandText = "DELETE FROM Musik_Dateien WHERE FileID='" & Replace(CStr(oArrID(i2)), "'", "''") & "'"
                        Try
                            OleDbCmd_.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try

                        'referenzen auf erste umschreiben
                        OleDbCmd_.CommandText = "UPDATE Tracks SET FileID='" & Replace(CStr(oArrID(0)), "'", "''") & "' WHERE FileID='" & Replace(CStr(oArrID(i2)), "'", "''") & "'"
                        Try
                            OleDbCmd_.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try


                    Next

                End If


            Next

            ' Set whenever any duplicate Source group was found, even if no row was actually
            ' removed, so another pass runs until the pass limit is reached.
            ReadWieder = True

        End If

        oArrFiles_DATA = New ArrayList

        Dim sNewPlayerID As New ArrayList
        ' Jet's & operator builds one key of the form PlayerID|ACAFileID, so GROUP BY finds pairs
        ' that occur more than once.
        OleDbCmd_.CommandText = "SELECT PlayerID&'|'&ACAFileID FROM Player_Tracks GROUP BY PlayerID&'|'&ACAFileID HAVING(COUNT(PlayerID&'|'&ACAFileID)>1)"
        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            Dim A As String = Restore_Sonderzeichen(DBRead.GetString(0).ToString)
            oArrFiles_DATA.Add(A)
        Loop
        DBRead.Close()


        If oArrFiles_DATA.Count > 0 Then

            Console.WriteLine("Player_Tracks doppelt vorhanden!")

            For I As Integer = 0 To oArrFiles_DATA.Count - 1
                Dim ArrT() As String = Split(oArrFiles_DATA(I), "|")

                Dim Z As Integer = 0

                ' Rows are ordered by FileID descending and only the first one is kept. Three
                ' identical rows, for example, queue two DELETEs by their numeric ID, which is why
                ' the ID is not quoted.
                OleDbCmd_.CommandText = "SELECT ID FROM Player_Tracks WHERE PlayerID='" & Replace(ArrT(0), "'", "''") & "' AND ACAFileID='" & Replace(ArrT(1), "'", "''") & "' ORDER BY FileID DESC"
                DBRead = OleDbCmd_.ExecuteReader()
                Do While DBRead.Read = True
                    ' Format with an empty pattern just turns the ID value into its plain string
                    ' form for the DELETE text.
                    Dim ID As String = Format(DBRead.GetValue(0), "")


                    If Z > 0 Then
                        sNewPlayerID.Add("DELETE FROM Player_Tracks WHERE ID=" & ID)
                    End If

                    Z += 1
                Loop
                DBRead.Close()

            Next

        End If

        oArrFiles_DATA = New ArrayList

        OleDbCmd_.CommandText = "SELECT PlayerID&'|'&ACAFileID&'|'&PLName FROM iPod_Playlists GROUP BY PlayerID&'|'&ACAFileID&'|'&PLName HAVING(COUNT(PlayerID&'|'&ACAFileID&'|'&PLName)>1)"
        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            Dim A As String = Restore_Sonderzeichen(DBRead.GetString(0).ToString)
            oArrFiles_DATA.Add(A)
        Loop
        DBRead.Close()


        If oArrFiles_DATA.Count > 0 Then

            For I As Integer = 0 To oArrFiles_DATA.Count - 1
                Dim ArrT() As String = Split(oArrFiles_DATA(I), "|")

                Dim Z As Integer = 0

                ' OleDb ignores parameter names and binds by position, so the single ? receives
                ' PLName. The Clear after each loop stops parameters from piling up across
                ' iterations.
                OleDbCmd_.CommandText = "SELECT ID FROM iPod_Playlists WHERE PlayerID='" & Replace(ArrT(0), "'", "''") & "' AND ACAFileID='" & Replace(ArrT(1), "'", "''") & "' AND PLName=? ORDER BY FileID DESC"
                OleDbCmd_.Parameters.AddWithValue("@PLName", Remove_Sonderzeichen(ArrT(2), True, 0, False))
                DBRead = OleDbCmd_.ExecuteReader()
                Do While DBRead.Read = True
                    Dim ID As String = Format(DBRead.GetValue(0), "")


                    If Z > 0 Then
                        sNewPlayerID.Add("DELETE FROM iPod_Playlists WHERE ID=" & ID)
                    End If

                    Z += 1
                Loop
                DBRead.Close()
                OleDbCmd_.Parameters.Clear()

            Next

        End If

        ' The DELETEs for both Player_Tracks and iPod_Playlists run here, after all readers have
        ' been closed.
        If sNewPlayerID.Count > 0 Then
            For E As Integer = 0 To sNewPlayerID.Count - 1
                OleDbCmd_.CommandText = sNewPlayerID(E)
                Try
                    OleDbCmd_.ExecuteNonQuery()
                Catch ex As Exception

                End Try
            Next

        End If

        Dim oArrFiles_DATAT = New ArrayList

        ' Jet does not treat backslash as an escape, so '%\\%' matches two backslashes in a row.
        ' The NOT LIKE '\\%' condition excludes paths that start with two backslashes.
        OleDbCmd_.CommandText = "SELECT Source, FileID FROM Musik_Dateien WHERE Source LIKE '%\\%' AND Source NOT LIKE '\\%'"

        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            Dim FileSource As String = Restore_Sonderzeichen(DBRead.GetString(0))
            Dim FileID As String = DBRead.GetString(1)
            ' The first two characters are kept and the doubled backslashes after them are
            ' collapsed. For example, C:\\Musik\\a.mp3 becomes C: plus \Musik\a.mp3, giving
            ' C:\Musik\a.mp3.
            FileSource = Remove_Sonderzeichen(Left(FileSource, 2) & Replace(Right(FileSource, Len(FileSource) - 2), "\\", "\"), True, 255, False)

            oArrFiles_DATAT.Add("UPDATE Musik_Dateien SET Source='" & FileSource & "' WHERE FileID='" & Replace(FileID, "'", "''") & "'")
        Loop
        DBRead.Close()

        ' Same normalisation for Tracks.TMMFile. The UPDATE is keyed by FileID, so it rewrites
        ' every track row that shares that FileID.
        OleDbCmd_.CommandText = "SELECT TMMFile, FileID FROM Tracks WHERE TMMFile LIKE '%\\%' AND TMMFile NOT LIKE '\\%'"

        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            Dim FileSource As String = Restore_Sonderzeichen(DBRead.GetString(0))
            Dim FileID As String = DBRead.GetString(1)
            FileSource = Remove_Sonderzeichen(Left(FileSource, 2) & Replace(Right(FileSource, Len(FileSource) - 2), "\\", "\"), True, 255, False)

            oArrFiles_DATAT.Add("UPDATE Tracks SET TMMFile='" & FileSource & "' WHERE FileID='" & Replace(FileID, "'", "''") & "'")
        Loop
        DBRead.Close()


        'prüfen ob alle KateIDs gültig sind, sonst auf KATEOHNE bringen
        Dim KatArr As New ArrayList
        OleDbCmd_.CommandText = "SELECT DISTINCT(KateID) FROM Kategorien WHERE KateID<>''"
        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            realname = ""
            Try
                realname = DBRead.GetString(0)
            Catch ex As Exception
            End Try

            If realname = "" = False Then
                If Not KatArr.Contains(realname) Then
                    KatArr.Add(realname)
                End If
            End If
        Loop
        DBRead.Close()
        Dim CDkatArr As New ArrayList
        OleDbCmd_.CommandText = "SELECT DISTINCT(KateID) FROM CDS WHERE KateID<>'' AND KateID<>'KATEOHNE'"
        DBRead = OleDbCmd_.ExecuteReader()
        Do While DBRead.Read = True
            realname = ""
            Try
                realname = DBRead.GetString(0)
            Catch ex As Exception
            End Try

            If realname = "" = False Then
                If Not CDkatArr.Contains(realname) Then
                    CDkatArr.Add(realname)
                End If
            End If
        Loop
        DBRead.Close()
        ' ArrayList.IndexOf compares strings case-sensitively, so a CD category ID that differs
        ' from Kategorien only in letter case counts as missing and is set to KATEOHNE.
        For I As Integer = 0 To CDkatArr.Count - 1
            Dim LocID As Integer = KatArr.IndexOf(CDkatArr(I))
            If LocID = -1 Then 'kategorie nicht vorhanden
                oArrFiles_DATAT.Add("UPDATE CDS SET KateID='KATEOHNE' WHERE KateID='" & Replace(CStr(CDkatArr(I)), "'", "''") & "'")
            End If
        Next

        ' The queued path fixes and category resets all run together here, after their readers are
        ' closed.
        If oArrFiles_DATAT.Count > 0 Then

            For I As Integer = 0 To oArrFiles_DATAT.Count - 1

                OleDbCmd_.CommandText = oArrFiles_DATAT(I)
                Try
                    OleDbCmd_.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Next

        End If

        Finally
            ' Runs on every exit, including the corruption Return and a rethrown exception.
            OleDbConn_.Close()
            OleDbConn_.Dispose()
        End Try


        If ReadWieder And ReadAnzahl < 4 Then GoTo repeatdeldupl

        Return 0

    End Function

    ''' <summary>
    ''' Rebuilds the three parallel lists from scratch on each call, so position i in each list
    ''' describes the same Sondernamen row.
    ''' </summary>
    Public Sub BuildArtistIDs()

        Artist1IDs_Array = New ArrayList
        Artist1namen_Array = New ArrayList
        Artist1RichtigerName_Array = New ArrayList

        Dim OleDbConn_ As New OleDbConnection(oConnConStr)
        Dim OleDbCmd_ As New OleDbCommand
        OleDbCmd_.Connection = OleDbConn_
        Dim DBRead As OleDbDataReader = Nothing
        OleDbCmd_.CommandText = "SELECT SName, KID FROM Sondernamen"
        OleDbConn_.Open()
        DBRead = OleDbCmd_.ExecuteReader()
        While DBRead.Read = True
            Dim Name As String = Restore_Sonderzeichen(DBRead.GetString(DBRead.GetOrdinal("SName")))
            Dim ID As String = DBRead.GetString(DBRead.GetOrdinal("KID"))

            ' The lookup key is trimmed and lowercased, while the next list keeps the name exactly
            ' as restored for display.
            Artist1namen_Array.Add(Trim(LCase(Name)))
            Artist1RichtigerName_Array.Add(Name)
            Artist1IDs_Array.Add(ID)


        End While
        DBRead.Close()
        OleDbConn_.Close()
        OleDbConn_.Dispose()

    End Sub

    ''' <summary>
    ''' Looks up names regardless of case and surrounding spaces; for example, " ABBA " is searched
    ''' as "abba". If a name appears twice, the first match wins, and a name that is not found is
    ''' returned unchanged.
    ''' </summary>
    Public Function Artistname_Durch_ID_Ersetzen(ByVal Artistname As String) As String

        Dim tmp As String = ""

        Dim index As Integer = Artist1namen_Array.IndexOf(Trim(LCase(Artistname)))

        If index > -1 Then
            'ID ersetzen
            tmp = Artist1IDs_Array.Item(index)
        Else
            tmp = Artistname
        End If

        Return tmp

    End Function

    Public Function Artistname_von_ID(ByVal ArtistID As String) As String

        Dim tmp As String = ""

        ' The ID is uppercased before the search, so it only matches KID values stored in
        ' uppercase. When nothing matches, the ID itself is returned. Both lookups rely on
        ' BuildArtistIDs having filled the lists.
        Dim index As Integer = Artist1IDs_Array.IndexOf(UCase(ArtistID))

        If index > -1 Then
            tmp = CStr(Artist1RichtigerName_Array.Item(index))
        Else
            tmp = ArtistID
        End If

        Return tmp

    End Function

#End Region

End Class
