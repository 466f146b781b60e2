' Groups helpers for music-file handling: turning a folder-naming template plus album and artist
' into a target path, clearing temporary and playlist files, recounting each player's tracks in
' the database, ejecting a drive through a helper program, building a fuzzy SQL lookup for a
' track, and handing dropped files to a timer. The methods do not call one another. They share
' state only through class and module members such as WP_Module1.oConnConStr,
' Arr_Pending_FileDelete and the DDImport_ fields.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Net.Security
Imports System.Text

Imports AudioDjStudio


Partial Public Class WP_Class1

    ''' <summary>
    ''' The template is lowercased first, so placeholders match in any letter case. The inserted
    ''' album and artist text keeps its own case. Missing values become "unbekannt". The result is
    ''' always Ordner plus the cleaned template, ending in a backslash; for example, Ordner
    ''' "D:\Music" and an expanded template "\Pop" give "D:\Music\Pop\".
    ''' </summary>
    Function Erstelle_Neuen_Ordnernamen(ByVal Ordner As String, ByVal Vorlage As String, ByVal Album As String, ByVal Artist As String, Optional ByVal TrackArtist As String = "") As String


        Dim Out As String = Trim(LCase(Vorlage))
        Dim OutFolder As String
        Dim Chk_neuer_Ordnername As Boolean

        Album = Trim(Album)
        Artist = Trim(Artist)

        ' Both artists are passed through SortierIndex_fuer_Artist before the compilation checks,
        ' so those checks apply to its output rather than to the raw text.
        If Artist <> "" Then Artist = SortierIndex_fuer_Artist(Artist)
        If TrackArtist <> "" Then TrackArtist = SortierIndex_fuer_Artist(TrackArtist)

        ' Compilation markers and an empty value all become "unbekannt", so TrackArtist is
        ' non-empty from here on.
        Select Case Trim(LCase(TrackArtist))
            Case "varius"
                TrackArtist = "unbekannt"
            Case "varios"
                TrackArtist = "unbekannt"
            Case "various"
                TrackArtist = "unbekannt"
            Case "va"
                TrackArtist = "unbekannt"
            Case "v.a."
                TrackArtist = "unbekannt"
            Case ""
                TrackArtist = "unbekannt"
        End Select

        ' When the album artist is a compilation marker or empty, the track artist takes its
        ' place.
        Select Case Trim(LCase(Artist))
            Case "varius"

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

            Case "varios"

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

            Case "various"

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

            Case "va"

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

            Case "v.a."

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

            Case ""

                If TrackArtist <> "" Then
                    Artist = Trim(TrackArtist)
                Else
                    Artist = ""
                End If

        End Select

        ' Empty names become "unbekannt" so the placeholders below never expand to nothing.
        If Trim(LCase(Album)) = "" Then
            Album = "unbekannt"
        End If

        If Trim(LCase(Artist)) = "" Then
            Artist = "unbekannt"
        End If

        ' "<interpret>" is treated as another spelling of "<artist>" and is filled the same way.
        Out = Replace(Out, "<interpret>", "<artist>")
        Out = Replace(Out, "<album>", Trim(Album))

        Select Case Trim(LCase(Artist))

            Case "varius"
                Out = Replace(Out, "<artist>", "")

            Case "varios"
                Out = Replace(Out, "<artist>", "")

            Case "various"
                Out = Replace(Out, "<artist>", "")

            Case "va"
                Out = Replace(Out, "<artist>", "")

            Case "v.a."
                Out = Replace(Out, "<artist>", "")

            ' The localized placeholder from LangTxt(693) is lowercased to match the lowercased
            ' template. It is then replaced by the uppercased first letter of the artist's
            ' sort-index form.
            Case Else
                Out = Replace(Out, "<artist>", WP.SortierIndex_fuer_Artist(Trim(Artist)))
                If Len(Trim(Artist)) > 0 Then
                If InStr(Out, LCase(GB_Helper.LangTxt(693))) > 0 Or _
                            InStr(Out, LCase(GB_Helper.LangTxt(693))) > 0 Then

                    Chk_neuer_Ordnername = False


                    If Chk_neuer_Ordnername = False Then
                        Out = Replace(Out, LCase(GB_Helper.LangTxt(693)), UCase(Left(WP.SortierIndex_fuer_Artist(Artist), 1)))
                        Out = Replace(Out, LCase(GB_Helper.LangTxt(693)), UCase(Left(WP.SortierIndex_fuer_Artist(Artist), 1)))
                    End If

                End If
                Else
                    Out = Replace(Out, LCase(GB_Helper.LangTxt(693)), "")
                    Out = Replace(Out, LCase(GB_Helper.LangTxt(693)), "")
                End If
        End Select

        ' Both the German and the English first-letter placeholder get the same uppercased
        ' initial.
        Out = Replace(Out, "<artist (1. buchstabe)>", UCase(Left(WP.SortierIndex_fuer_Artist(Artist), 1)))
        Out = Replace(Out, "<artist (first letter)>", UCase(Left(WP.SortierIndex_fuer_Artist(Artist), 1)))

        Out = Trim(Out)
        Out = Replace(Out, "\\", "\")

        ' Hyphens and spaces at either end are stripped, as left by separators around empty parts;
        ' for example, "- pop -" becomes "pop".
        Do While (Left(Out, 1) = "-" Or Left(Out, 1) = " ")
            Out = Right(Out, Len(Out) - 1)
        Loop

        Do While (Right(Out, 1) = "-" Or Right(Out, 1) = " ")
            Out = Left(Out, Len(Out) - 1)
        Loop

        Out = Trim(Out)
        Out = Replace(Out, "\\", "\")
        Out = GB_Helper.GBFF.ErstellDateiname(Out, 105, False, False, True)

        ' Ordner gets a trailing backslash and Out loses any leading ones, so the join never
        ' doubles the separator.
        If Right(Ordner, 1) <> "\" Then Ordner = Ordner & "\"

        If Len(Out) > 0 Then
            Do While Left(Out, 1) = "\"
                Out = Trim(Right(Out, Len(Out) - 1))
            Loop
        End If

        OutFolder = Ordner & Out
        If Right(OutFolder, 1) <> "\" Then OutFolder = OutFolder & "\"

        ' 24 is the length of each first-letter placeholder plus its trailing backslash. A final
        ' path segment that still holds one is cut off.
        If Right(OutFolder, 24) = "<artist (1. buchstabe)>\" Then
            OutFolder = Left(OutFolder, Len(OutFolder) - 24)
        End If

        If Right(OutFolder, 24) = "<artist (first letter)>\" Then
            OutFolder = Left(OutFolder, Len(OutFolder) - 24)
        End If

        ' Restores the trailing backslash in case the cut above removed the last one.
        If Right(OutFolder, 1) <> "\" Then OutFolder = OutFolder & "\"

        Return OutFolder

    End Function

    ''' <summary>
    ''' Deletes the top-level "tmp*.tmp" files in the helper temp folder. Each delete is wrapped on
    ''' its own, so a locked file does not stop the rest. An empty match gives UBound -1, and the
    ''' loop is skipped.
    ''' </summary>
    Public Sub iPod_Temp_Bereinigung()

        Dim DirName As String
        Dim TempFiles() As String
        Dim I As Integer

        DirName = GB_Helper.Folders.TempFolder

        If Directory.Exists(DirName) = True Then

            TempFiles = Directory.GetFiles(DirName, "tmp*.tmp", SearchOption.TopDirectoryOnly)

            For I = 0 To UBound(TempFiles)
                Try
                    File.Delete(TempFiles(I))
                Catch ex As Exception
                End Try
            Next

        End If

    End Sub

    ''' <summary>
    ''' Entferne_DoppelteSource_Eintraege runs first, so the counts reflect the table after it. The
    ''' method then works in three phases on one connection and command: collect player IDs, count
    ''' Player_Tracks rows per ID, write each count back. Open is outside any Try, so a connection
    ''' failure reaches the caller.
    ''' </summary>
    Public Sub Update_PlayerSongCounts()

        Entferne_DoppelteSource_Eintraege()

        Dim VerbindungsObjekt As New OleDbConnection(WP_Module1.oConnConStr)
        Dim Befehl As New OleDbCommand
        Dim Reader As OleDbDataReader = Nothing

        Dim TempColl As ArrayList

        Befehl.Connection = VerbindungsObjekt

        TempColl = New ArrayList

        Befehl.CommandText = "SELECT PlayerID FROM Player WHERE PlayerID<>''"

        VerbindungsObjekt.Open()

        Try
            ' A failure while reading leaves whatever IDs were collected so far. Rows whose
            ' PlayerID cannot be read as a string are skipped.
            Reader = Befehl.ExecuteReader
            Do While Reader.Read()
                Try
                    TempColl.Add(Reader.GetString(0))
                Catch ex As Exception

                End Try
            Loop
            Reader.Close()
        Catch ex As Exception
        End Try

        If TempColl.Count > 0 Then

            Dim TempColl_SQL_Updates As New ArrayList
            Dim I, Z As Integer
            Dim PlayerTrackCount As Integer

            For I = 0 To TempColl.Count - 1

                Try
                    PlayerTrackCount = 0
                    Befehl.CommandText = "SELECT COUNT(ID) FROM Player_Tracks WHERE PlayerID=?"
                    Befehl.Parameters.Clear()
                    Befehl.Parameters.AddWithValue("@PlayerID", TempColl(I))

                    ' Each reader is closed before the command is reused, because the same
                    ' connection runs the next query.
                    Reader = Befehl.ExecuteReader
                    Reader.Read()

                    Try
                        ' Val yields 0 for a non-numeric value, and a read error also leaves 0. A
                        ' player whose count query fails outright gets no update at all.
                        PlayerTrackCount = Val(Reader.Item(0))
                    Catch ex As Exception

                    End Try

                    Reader.Close()

                    TempColl_SQL_Updates.Add(New Object() {PlayerTrackCount, TempColl(I)})

                Catch ex As Exception
                End Try

            Next


            ' Updates run only after all counts are gathered, so no reader is open while they
            ' execute.
            If TempColl_SQL_Updates.Count > 0 Then
                For Z = 0 To TempColl_SQL_Updates.Count - 1

                    Dim UpdateWerte As Object() = CType(TempColl_SQL_Updates.Item(Z), Object())
                    Befehl.CommandText = "UPDATE Player SET TrackCount=? WHERE PlayerID=?"
                    Befehl.Parameters.Clear()
                    Befehl.Parameters.AddWithValue("@TrackCount", UpdateWerte(0))
                    Befehl.Parameters.AddWithValue("@PlayerID", UpdateWerte(1))

                    Try
                        Befehl.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                Next
            End If

        End If

        VerbindungsObjekt.Close()
        VerbindungsObjekt.Dispose()

    End Sub


#If Not LINUX Then

    Public Sub EjectUSB(ByVal DriveLetter As String)

        If Len(DriveLetter) > 0 Then

            ' Only the first character is used; "e:\" becomes "E:".
            DriveLetter = UCase(Left(DriveLetter, 1)) & ":"


            'Auswerfen starten:
            If File.Exists(GB_Helper.SessionTemp & "RemoveDriveByLetter.exe") = False Then
                ' The helper executable is unpacked into the session temp folder only when it is
                ' not already there.
                Entpacke_AusTools("RemoveDriveByLetter.exe", GB_Helper.SessionTemp, True, False)
            End If

            If File.Exists(GB_Helper.SessionTemp & "RemoveDriveByLetter.exe") = True Then

                Try
                    SetAttr(GB_Helper.SessionTemp & "RemoveDriveByLetter.exe", vbHidden)
                Catch ex As Exception

                End Try

                Dim RunTool As New Process()

                With RunTool
                    .StartInfo.Arguments = DriveLetter
                    .StartInfo.FileName = GB_Helper.SessionTemp & "RemoveDriveByLetter.exe"
                    .StartInfo.CreateNoWindow = True
                    .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                End With

                ' The process is started without waiting. Dispose only releases the handle, so the
                ' ejection may still be running.
                RunTool.Start()
                RunTool.Dispose()

                ' The completion sound plays right after the start, not after the ejection ends.
                ' WaitToComplete blocks this thread until the sound finishes.
                If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)

            End If

        End If

    End Sub

#End If

    ''' <summary>
    ''' Makes up to 10 passes. Each pass searches three places in order: the "Wiedergabelisten"
    ''' folder, the "My Playlists" folder, then all of MyMusic recursively. Missing folders are
    ''' caught, and DoEvents keeps the UI responsive between passes.
    ''' </summary>
    Public Sub WMP_Playlistbereinigen(ByVal PlaylistnameZuLoeschen As String)

        Dim FitList() As String = Nothing
        Dim zz As Integer = 0

        Do

            My.Application.DoEvents()

            Try
                FitList = Directory.GetFiles(GB_Helper.Folders.Current_User.MyMusic & "\Wiedergabelisten", GB_Helper.GBFF.ErstellDateiname(PlaylistnameZuLoeschen, 61, False, False, False) & ".wpl", SearchOption.TopDirectoryOnly)
            Catch ex As Exception

            End Try

            If FitList Is Nothing OrElse FitList.Length = 0 Then

                'Playlist an anderem Ort suchen:

                Try
                    FitList = Directory.GetFiles(GB_Helper.Folders.Current_User.MyMusic & "\My Playlists", GB_Helper.GBFF.ErstellDateiname(PlaylistnameZuLoeschen, 61, False, False, False) & ".wpl", SearchOption.TopDirectoryOnly)
                Catch ex2 As Exception

                End Try
            End If

            If FitList Is Nothing OrElse FitList.Length = 0 Then

                'Playlist an anderem Ort suchen:

                Try
                    FitList = Directory.GetFiles(GB_Helper.Folders.Current_User.MyMusic, GB_Helper.GBFF.ErstellDateiname(PlaylistnameZuLoeschen, 61, False, False, False) & ".wpl", SearchOption.AllDirectories)
                Catch ex3 As Exception

                End Try
            End If

            ' The loop condition is always true; it ends only on a hit or once zz reaches 10.
            If Not FitList Is Nothing AndAlso FitList.Length > 0 Then Exit Do

            zz = zz + 1

            If zz > 9 Then Exit Do

        Loop While 1 = 1

        ' The file is deleted only when exactly one match exists; several matches are left
        ' untouched. The path is added to Arr_Pending_FileDelete whether or not the delete
        ' succeeded.
        If Not FitList Is Nothing AndAlso FitList.Length = 1 Then

            Try
                File.Delete(FitList(0))
            Catch ex As Exception
            End Try

            Arr_Pending_FileDelete.Add(FitList(0))
        End If

    End Sub


    ''' <summary>
    ''' Returns SQL that finds files whose artist and title contain the cleaned characters in order,
    ''' with anything in between. The highest bitrate comes first. Removing apostrophes also keeps
    ''' them out of the quoted LIKE literals.
    ''' </summary>
    Public Function AlternativeDateiSuche_Suchstring_CDZuordnung(ByVal Artist As String, ByVal Title As String) As String

        Dim ClearArtist, ClearTitle As String
        Dim I, I2, I3, I4 As Integer
        Dim WrongText_Long, WrongText_Long2, WrongText_Long3 As String
        Dim Suche As String
        Dim SearchString_Title As String

        ClearArtist = Trim(Replace(Artist, "'", ""))
        ClearTitle = Trim(Replace(Title, "'", ""))

        ClearArtist = Replace(ClearArtist, "´", "")
        ClearTitle = Replace(ClearTitle, "´", "")

        ClearArtist = Replace(ClearArtist, "`", "")
        ClearTitle = Replace(ClearTitle, "`", "")

        ClearArtist = Replace(ClearArtist, "-", " ")
        ClearTitle = Replace(ClearTitle, "-", " ")

        ' Each pass removes the first (), [] and {} group, including its contents. An opening
        ' bracket with no closing one cuts the text off from that bracket. The loop repeats while
        ' any opening bracket remains. For example, "Song (Live) [Remix" becomes "Song  [Remix"
        ' and then "Song".
        Do

            I = 0

            I = InStr(ClearArtist, "(")
            If I > 0 Then

                I2 = InStr(I, ClearArtist, ")")

                If I2 = 0 Then
                    ClearArtist = Trim(Left(ClearArtist, I - 1))
                Else

                    WrongText_Long = Mid(ClearArtist, I, I2 - I) & ")"
                    ClearArtist = Trim(Replace(ClearArtist, WrongText_Long, ""))

                End If


            End If

            I = 0

            I = InStr(ClearArtist, "[")

            If I > 0 Then

                I3 = InStr(I, ClearArtist, "]")

                If I3 = 0 Then
                    ClearArtist = Trim(Left(ClearArtist, I - 1))
                Else

                    WrongText_Long2 = Mid(ClearArtist, I, I3 - I) & "]"
                    ClearArtist = Trim(Replace(ClearArtist, WrongText_Long2, ""))

                End If

            End If

            I = 0

            I = InStr(ClearArtist, "{")

            If I > 0 Then

                I4 = InStr(I, ClearArtist, "}")

                If I4 = 0 Then
                    ClearArtist = Trim(Left(ClearArtist, I - 1))
                Else

                    WrongText_Long3 = Mid(ClearArtist, I, I4 - I) & "}"
                    ClearArtist = Trim(Replace(ClearArtist, WrongText_Long3, ""))

                End If

            End If

            I = 0
            I = InStr(ClearArtist, "(") + InStr(ClearArtist, "[") + InStr(ClearArtist, "{")

        Loop While I > 0

        Do

            I = 0

            I = InStr(ClearTitle, "(")
            If I > 0 Then

                I2 = InStr(I, ClearTitle, ")")

                If I2 = 0 Then
                    ClearTitle = Trim(Left(ClearTitle, I - 1))
                Else

                    WrongText_Long = Mid(ClearTitle, I, I2 - I) & ")"
                    ClearTitle = Trim(Replace(ClearTitle, WrongText_Long, ""))

                End If

            End If

            I = 0

            I = InStr(ClearTitle, "[")

            If I > 0 Then

                I3 = InStr(I, ClearTitle, "]")

                If I3 = 0 Then
                    ClearTitle = Trim(Left(ClearTitle, I - 1))
                Else

                    WrongText_Long2 = Mid(ClearTitle, I, I3 - I) & "]"
                    ClearTitle = Trim(Replace(ClearTitle, WrongText_Long2, ""))
                End If

            End If

            I = 0

            I = InStr(ClearTitle, "{")

            If I > 0 Then

                I4 = InStr(I, ClearTitle, "}")

                If I4 = 0 Then
                    ClearTitle = Trim(Left(ClearTitle, I - 1))
                Else

                    WrongText_Long3 = Mid(ClearTitle, I, I4 - I) & "}"
                    ClearTitle = Trim(Replace(ClearTitle, WrongText_Long3, ""))

                End If

            End If
            I = 0

            I = InStr(ClearTitle, "(") + InStr(ClearTitle, "[") + InStr(ClearTitle, "{")
        Loop While I > 0

        ClearArtist = Remove_Sonderzeichen(ClearArtist, True, 0, False)
        ClearTitle = Remove_Sonderzeichen(ClearTitle, True, 0, False)

        ' Puts "%" before every character. "a b" yields "%a% %b", then "%a% %b%", and collapsing
        ' "% %" gives "%a%b%". An empty name reduces to "%", which matches any value.
        Suche = "%" & Left(ClearArtist, 1)

        For I = 2 To Len(ClearArtist)
            Suche = Suche & "%" & Mid(ClearArtist, I, 1)
        Next

        Suche = Replace(Suche, "%%", "%")

        SearchString_Title = "%" & Left(ClearTitle, 1)

        For I = 2 To Len(ClearTitle)
            SearchString_Title = SearchString_Title & "%" & Mid(ClearTitle, I, 1)
        Next

        Suche = Suche & "%"
        SearchString_Title = SearchString_Title & "%"

        SearchString_Title = Replace(SearchString_Title, "% %", "%")
        SearchString_Title = Replace(SearchString_Title, "%%", "%")

        Suche = Replace(Suche, "% %", "%")
        Suche = Replace(Suche, "%%", "%")

        Return "SELECT Source, Duration, FileID FROM Musik_Dateien WHERE Artist LIKE '" & Suche & "' AND Title LIKE '" & SearchString_Title & "' ORDER BY BitRate DESC"

    End Function

    ''' <summary>
    ''' Only records the three copy flags and a fresh copy of the file list, replacing any earlier
    ''' list. The import itself is left to frmMain.tmr_DragDropImport once it is enabled. An empty
    ''' array adds nothing, but the timer is still enabled.
    ''' </summary>
    Public Sub DragDropImport(ByVal DateiListe() As String, Optional ByVal Kopie_iTunes As Boolean = False, Optional ByVal Kopie_WMP As Boolean = False, Optional ByVal Kopie_Geraet As Boolean = False)

        DDImport_Geraet = Kopie_Geraet
        DDImport_iTunes = Kopie_iTunes
        DDImport_WMP = Kopie_WMP
        DDImport_Liste = New ArrayList

        Dim I As Integer

        For I = 0 To UBound(DateiListe)

            DDImport_Liste.Add(DateiListe(I))

        Next

        frmMain.tmr_DragDropImport.Enabled = True

    End Sub

End Class
