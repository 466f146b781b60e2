' Mirrors an iPod or iPhone database, read through SharePodLib, into the OleDb archive database.
' Each audio or audiobook track is matched to an existing Musik_Dateien row or imported, and the
' links are stored in Player_Tracks and iPod_Playlists. Sync_iPod_zuDBInfos drives this only for a
' player that is not yet in the Player table: it collects every INSERT in memory and runs them
' only if the cancel button was not disabled during the scan. LoadPlaylist later reads the stored
' playlist names back into the tree, and iPod_SyncFile_von_iPod copies one track off the device
' through SessionTemp and refreshes its size, duration and bitrate. The methods share form state:
' the cancel button's Enabled flag, iPod_Datei_wurde_Importiert, iPod_ACA_CopyFinished and the
' lazily created AGenie.
Imports System.IO
Imports System.Data.OleDb

Imports System.Management
Imports System.Windows.Forms
Imports System.Text
Imports System

Imports WMPLib

Imports DevComponents.DotNetBar

Imports AudioCDArchiv7.mod_Win7_Taskbar
Imports SharePodLib
Imports SharePodLib.Export
Imports System.Collections.Generic

Imports DevComponents.AdvTree


Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds Node's children from the distinct playlist names stored for PlayerID, with one
    ''' child per non-empty name in sorted order. Each child inherits the parent's TagString, and
    ''' its Name joins "PLAYLIST", the player ID and the escaped name with ◊ so other handlers can
    ''' split it. The method ends by refreshing the popups for the same player.
    ''' </summary>
    Private Sub LoadPlaylist(ByVal Node As DevComponents.AdvTree.Node, ByVal PlayerID As String)
        Node.Nodes.Clear()
        Dim PLauflist As New ArrayList 'speichert alle Playlistnamen, für alle playlisten wird ein eigenes Child angelegt
        Dim PLaufConn As New OleDbConnection(oConnConStr)
        Dim PLaufCmd As New OleDbCommand
        PLaufCmd.Connection = PLaufConn
        Dim PLaufReader As OleDbDataReader = Nothing

        Dim PLauflStr As String 'Playlist-Name
        'Load Playlist-Items in Treeview
        PLaufCmd.CommandText = "SELECT DISTINCT(PLName) FROM iPod_Playlists WHERE PlayerID=?"
        ' A Nothing PlayerID is sent as an empty string, so only rows stored with an empty
        ' PlayerID would match.
        PLaufCmd.Parameters.AddWithValue("@PlayerID", If(PlayerID, ""))
        PLaufConn.Open()
        PLaufReader = PLaufCmd.ExecuteReader()
        While PLaufReader.Read
            ' The sync stores names through Remove_Sonderzeichen, so they are restored here for
            ' display. Empty results are dropped so no blank node appears.
            PLauflStr = (Restore_Sonderzeichen(PLaufReader.GetString(0)))
            If Not PLauflStr = "" Then
                PLauflist.Add(PLauflStr)
            End If
        End While

        PLaufReader.Close()
        PLaufConn.Close()
        PLaufConn.Dispose()

        ' ArrayList.Sort uses the default string comparer, so the children appear in ascending
        ' name order.
        PLauflist.Sort()
        For pz As Integer = 0 To PLauflist.Count - 1
            Dim ThisNode As New DevComponents.AdvTree.Node
            With ThisNode
                .Image = My.Resources.WMP_Playlist_16
                .Text = PLauflist(pz)
                .Name = "PLAYLIST◊" & PlayerID & "◊" & Remove_Sonderzeichen(PLauflist(pz), True, 0, False)
                .TagString = Node.TagString
            End With
            Node.Nodes.Add(ThisNode)
        Next

        Playlisten_in_Popups(PlayerID)
    End Sub


#Region "iPod sync > DB-Info"

    ''' <summary>
    ''' Runs the full import only when COUNT finds no Player row for the escaped ID; a known player
    ''' just gets the UI reset at the end. The progress bar is split into three parts: 0–70 for
    ''' tracks, 70–90 for playlists and 90–100 for the database writes.
    ''' </summary>
    Private Sub Sync_iPod_zuDBInfos(ByVal iPod As IPod, ByVal PlayerID As String, ByVal PlayerTyp As String, ByVal GeraetName As String)
        ' DarfKeinLoad and the taskbar marquee stay set for the whole run and are reset at the end
        ' of the method.
        DarfKeinLoad = True
        setMainTaskbarMarquee(True)

        ' The cancel button doubles as the cancel flag. Every loop below stops once its Enabled is
        ' False, which can only change while DoEvents lets the UI run.
        btn_iPodImportAbbrechen.Visible = True
        btn_iPodImportAbbrechen.Enabled = True

        ReflectionImage4.Image = My.Resources.iPhone_als_Icon_48


        Dim Cmd As OleDbCommand
        Dim PlayerIDSuccess As Integer


        ' All SQL below writes and compares this escaped ID. The raw PlayerID is only used for
        ' SessionIgnorePlayerID.
        Dim sSafePlayerID As String = Remove_Sonderzeichen(PlayerID, True, 0, False)

        Me.Cursor = Cursors.AppStarting
        Dim conn As New OleDbConnection(oConnConStr)
        Cmd = New OleDbCommand
        Cmd.Connection = conn
        Dim reader As OleDbDataReader = Nothing

        conn.Open()
        Cmd.CommandText = "SELECT COUNT(PlayerID) FROM Player WHERE PlayerID='" & sSafePlayerID & "'"

        reader = Cmd.ExecuteReader()
        reader.Read()



        PlayerIDSuccess = 0

        ' If the count cannot be read, PlayerIDSuccess stays 0 and the player is treated as new.
        Try
            PlayerIDSuccess = Val(reader.Item(0))
        Catch ex As Exception
        End Try
        reader.Close()


        If PlayerIDSuccess = 0 Then

            'reset the ProgressBar on the Panel_PlayerErfassen

            ProgressBarX1.Value = 0
            ProgressBarX1.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee


            'Zentriert die Überschreib-Meldung VOR der Visualisierung
            With Panel_AenderungenUebernehmen
                ' Places the panel at one sixth of the form size; for example, a 1200×900 form
                ' gives (200,150).
                Dim nP As New Point(Me.Width / 6, Me.Height / 6)
                .Location = nP
            End With

            Panel_PlayerErfassen.Visible = True
            iPodiPhoneFirstInitRead = True

            My.Application.DoEvents()
            ' The Player row is only built here and is executed after the scan, so a cancelled run
            ' writes no Player row. PlayerTyp is inserted unquoted, and TrackCount counts all
            ' tracks, including non-audio ones.
            Dim PlayerSQL As String = "INSERT INTO Player (PlayerID, PlayerName, LastSync, PlayerTyp, TrackCount, NoFolder, NoFileDelete, MusicFolder) VALUES ('" & sSafePlayerID & "', "

            PlayerSQL &= "'" & Remove_Sonderzeichen(GeraetName, True, 255, False) & "', "

            PlayerSQL &= "0, "
            PlayerSQL &= PlayerTyp & ", "
            PlayerSQL &= Format(iPod.Tracks.Count, "#################0") & ", "
            PlayerSQL &= "0, "
            PlayerSQL &= "0, "
            PlayerSQL &= "'')"

            ' tPLauflist buffers every INSERT. trackAssignlist and fileIDlist are parallel lists:
            ' index i pairs an iPod track Id (as text) with the FileID it was matched to.
            Dim tPLauflist As New ArrayList
            Dim Count As Integer = 0
            Dim trackAssignlist As New ArrayList
            Dim fileIDlist As New ArrayList

            Dim maxIUP As Integer = iPod.Tracks.Count
            Dim curIUP As Integer = 0

            ProgressBarX1.Value = 0
            ProgressBarX1.ProgressType = DevComponents.DotNetBar.eProgressItemType.Standard
            For Each Song As Parsers.iTunesDB.Track In iPod.Tracks


                curIUP += 1
                ' Value is an Integer, so the result is rounded; 50 of 200 tracks gives 17.5,
                ' which becomes 18.
                ProgressBarX1.Value = (curIUP / maxIUP) * 70


                ' Only audio and audiobook tracks produce rows; other media types just advance the
                ' progress bar.
                If Song.MediaType = Parsers.iTunesDB.MediaType.Audio Or Song.MediaType = Parsers.iTunesDB.MediaType.Audiobook Then
                    Count += 1
                    ' Count/5 equals Count\5 only for multiples of 5, so the UI is pumped on every
                    ' fifth audio track.
                    If Count / 5 = Count \ 5 Then
                        My.Application.DoEvents()
                    End If
                    ' May copy the track into the archive when no stored file matches, so this
                    ' call can take long.
                    Dim UsedACAFileID As String = FindePassendeID_oder_Import(Song, iPod, GeraetName)
                    If Not UsedACAFileID = "" Then
                        ' A FileID already linked to an earlier track is skipped. The second track
                        ' then has no Player_Tracks row and is also missing from trackAssignlist,
                        ' so it is left out of playlists.
                        If Not fileIDlist.Contains(UsedACAFileID) Then
                            trackAssignlist.Add(Song.Id.ToString)
                            fileIDlist.Add(UsedACAFileID)
                            tPLauflist.Add("INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES ('" & sSafePlayerID & "', '" & Format(Song.Id, "#################0") & "', '" & UsedACAFileID & "')")
                        End If
                    End If

                    ' Checked again right after the slow matching call, so a cancel takes effect
                    ' before the next track.
                    If Not btn_iPodImportAbbrechen.Enabled Then
                        Exit For
                    End If
                End If

                If Not btn_iPodImportAbbrechen.Enabled Then
                    Exit For
                End If
            Next
            If btn_iPodImportAbbrechen.Enabled Then 'also nicht abgebrochen..
                'hier die iPod_Playlists anlegen und mit Inhalten befüllen


                curIUP = 0
                maxIUP = iPod.Playlists.Count
                For Each Playlist As Parsers.iTunesDB.Playlist In iPod.Playlists
                    curIUP += 1
                    ProgressBarX1.Value = (curIUP / maxIUP) * 20 + 70

                    ' Master, podcast, smart and predefined playlists are excluded. Each kept
                    ' playlist first gets a header row with an empty FileID, so even an empty
                    ' playlist appears in LoadPlaylist.
                    If Not Playlist.IsMaster And Not Playlist.IsPodcastPlaylist And Not Playlist.IsSmartPlaylist And Not isVordefiniertePlaylist(Playlist.Name) Then 'Playlist soll erfasst werden
                        tPLauflist.Add("INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES ('" & sSafePlayerID & "', '" & Remove_Sonderzeichen(Playlist.Name, True, 255, False) & "', '', '')")

                        For Each Song As Parsers.iTunesDB.Track In Playlist.Tracks

                            ' Tracks that were skipped or deduplicated above return -1 here and
                            ' are left out of the playlist.
                            Dim Index As Integer = trackAssignlist.IndexOf(Song.Id.ToString)
                            If Index > -1 Then
                                Dim ACAFileID As String = fileIDlist(Index)
                                tPLauflist.Add("INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES ('" & sSafePlayerID & "', '" & Remove_Sonderzeichen(Playlist.Name, True, 255, False) & "', '" & Format(Song.Id, "#################0") & "', '" & ACAFileID & "')")
                            End If
                            If Not btn_iPodImportAbbrechen.Enabled Then
                                Exit For
                            End If

                        Next
                    End If
                    ' The inner Exit For only leaves the track loop; this check also leaves the
                    ' playlist loop.
                    If Not btn_iPodImportAbbrechen.Enabled Then
                        Exit For
                    End If
                Next
                'Player hinzufügen
            End If
            ' Nothing is written unless the run finished uncancelled. A cancelled run only adds
            ' PlayerID to SessionIgnorePlayerID.
            If btn_iPodImportAbbrechen.Enabled Then        'also nicht abgebrochen..
                btn_iPodImportAbbrechen.Visible = False


                Cmd.CommandText = PlayerSQL
                ' A failing statement is skipped silently, and the remaining statements still run.
                Try
                    Cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                For TPL As Integer = 0 To tPLauflist.Count - 1
                    ' For example, statement 250 of 1000 gives 2.5 + 90 = 92.5, which is stored as
                    ' 92.
                    ProgressBarX1.Value = ((TPL / tPLauflist.Count) * 10) + 90
                    Cmd.CommandText = tPLauflist(TPL)
                    Try
                        Cmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    ' Holds only when TPL is a multiple of 50, including 0.
                    If TPL \ 50 = TPL / 50 Then
                        'Nur alle 50 busy melden, sonst bremst das zu viel (lieber schnell als busy)..
                        My.Application.DoEvents()
                    End If
                Next

                If Not CUsettings.NoCompleteSound Then
                    My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
                End If
            Else
                'irgend etwas wurde nicht komplett synchronisiert, also nicht berücksichtigen
                SessionIgnorePlayerID.Add(PlayerID)
            End If
        End If

        conn.Close()
        conn.Dispose()

        btn_iPodImportAbbrechen.Visible = False
        Panel_PlayerErfassen.Visible = False

        DarfKeinLoad = False

        setMainTaskbarMarquee(False)
    End Sub

    ''' <summary>
    ''' Trims and lowercases the name, then compares it with fixed built-in playlist names; any
    ''' other name, including an empty one, returns False.
    ''' </summary>
    Public Function isVordefiniertePlaylist(ByVal PLName As String) As Boolean
        Dim retVal As Boolean = False

        Select Case Trim(LCase(PLName))
            Case "filme", "fernsehsendungen", "podcasts", "hörbücher", "genius", "programme", "radio", "itunes dj", "klingeltöne", "bücher", "books"
                'Filme, Fernsehsendungen, Podcasts, Hörbücher, Genius, Programme, Radio, iTunes DJ, Klingeltöne, Bücher
                retVal = True
        End Select

        isVordefiniertePlaylist = retVal
    End Function

    ''' <summary>
    ''' Sucht iPod-Titel oder importiert es nach Rückfrage
    ''' </summary>
    ''' <param name="Song">iPod Track</param>
    ''' <returns>FileID des Fremdtitels in der ACA-DB</returns>
    ''' <remarks>Setzt iPod_Datei_wurde_Importiert auf True, wenn der Titel importiert wurde</remarks>
    Private Function FindePassendeID_oder_Import(ByVal Song As Parsers.iTunesDB.Track, ByVal iPod As IPod, ByVal GeraetName As String, Optional ByVal NICHTimportieren As Boolean = False) As String
        ' Reset on every call, so after return the flag tells whether this call imported the
        ' track.
        iPod_Datei_wurde_Importiert = False 'iPod_Datei_wurde_Importiert immer auf False, um zu erkennen, dass jedes importiert und gescannt wurde

        Dim aktID As String = ""

        If Song Is Nothing Then Return ""
        Dim Conn As New OleDbConnection(oConnConStr)
        Dim Cmd As New OleDbCommand
        Cmd.Connection = Conn
        Dim reader As OleDbDataReader = Nothing

        Conn.Open()


        ' The file type is the lowercased text after the last dot of the track's path.
        Dim FileSplit() As String = Split(Song.FilePath, ".")
        Dim aFileType As String = LCase(FileSplit(UBound(FileSplit)))

        'aktuellen Titel per Artist, Titel, BitRate, FileType suchen
        Cmd.CommandText = "SELECT Source, FileID, Duration FROM Musik_Dateien WHERE Artist='" & Remove_Sonderzeichen(Song.Artist, True, 0, False) & "' AND Title='" & Remove_Sonderzeichen(Song.Title, True, 0, False) & "' AND BitRate>=" & Format((Song.Bitrate - 1), "") & " AND FileType=?"
        Cmd.Parameters.AddWithValue("@FileType", aFileType)

        reader = Cmd.ExecuteReader()
        While reader.Read

            Dim aSource As String = ""
            Dim aFileID As String = ""
            Dim aDuration As Double = 0

            Try
                aSource = Restore_Sonderzeichen(reader.GetString(reader.GetOrdinal("Source")))
            Catch ex As Exception
            End Try

            Try
                aFileID = reader.GetString(reader.GetOrdinal("FileID"))
            Catch ex As Exception
            End Try

            Try
                aDuration = reader.GetValue(reader.GetOrdinal("Duration"))
            Catch ex As Exception
            End Try


            ' A row is accepted only with a non-empty FileID, a positive duration within 1100 ms
            ' of the track and an existing Source file. The first such row wins; for example,
            ' 215000 against 214200 is accepted.
            If Not aFileID = "" And aDuration > 0 AndAlso Math.Abs(Song.Length.MilliSeconds - aDuration) < 1100 Then
                'Titel vorhanden
                'Überprüfen, ob die Datei existiert (Differenz der Dauer < 1,1 sek)
                If aSource <> "" AndAlso File.Exists(aSource) Then
                    aktID = aFileID
                    Exit While
                End If
            End If
        End While
        reader.Close()

        ' Imports only when no row matched and NICHTimportieren is False. An empty result from the
        ' copy leaves the flag False and returns "".
        If aktID = "" And Not NICHTimportieren Then
            'aktID wurde nicht gesucht bzw. ist immer noch leer, also importieren
            aktID = Kopie_iPod_nach_ACA(Song, iPod, GeraetName)
            If Not aktID = "" Then
                iPod_Datei_wurde_Importiert = True
            End If
        End If

        Conn.Close()
        Conn.Dispose()

        Return aktID
    End Function


#Region "iPhone-Sync-help"
    '''''''''''''''''''''''''''''''''''''''''''''''''
    'iPhone Sync Hilfsfunktion

    Private WithEvents iPFE As IPodFileExporter


    ''' <summary>
    ''' Exports the track into SessionTemp, naming it from CUsettings.MusikDateiname with &lt; and
    ''' &gt; turned into [ and ] and renaming on collisions. It then copies the file over ZielDatei
    ''' and updates the row for ACAFileID.
    ''' </summary>
    Private Sub iPod_SyncFile_von_iPod(ByVal iPod As IPod, ByVal Song As Parsers.iTunesDB.Track, ByVal ZielDatei As String, ByVal ACAFileID As String)
        'kopiert eine Datei auf den Pc und sucht die Datei auf der Ziel-ACA-DB und updated ggf. die Dateigröße
        iPFE = New IPodFileExporter(iPod)
        Dim sCopyToPath As String = ""

        With iPFE
            Dim lst As New List(Of Parsers.iTunesDB.Track)
            lst.Add(Song)
            .SetTracksToCopy(lst)

            ' Reset before the copy; the wait loop below depends on it becoming True once the
            ' export has ended.
            iPod_ACA_CopyFinished = False

            Dim result As IPodFileExporterResult = .PerformCopy(SessionTemp, Replace(Replace(CUsettings.MusikDateiname, "<", "["), ">", "]"), Nothing, IPodFileExporter.FilenameCollisionBehavior.Rename)

            ' Only one track is queued, so this keeps its copied path; if nothing was copied,
            ' sCopyToPath stays empty.
            For Each CopiedPath As String In result.TracksCopied.Values
                sCopyToPath = CopiedPath
            Next

            ' Pumps messages until the exported file appears or the finished flag is set, and
            ' returns early if the export finished without a file.
            While Not File.Exists(sCopyToPath) And Not iPod_ACA_CopyFinished
                My.Application.DoEvents()
                If iPod_ACA_CopyFinished And Not File.Exists(sCopyToPath) Then
                    Exit Sub
                End If
            End While

        End With

        ' Continues only when the export finished, the file exists, and it is not already the
        ' target path (compared without regard to case).
        If iPod_ACA_CopyFinished And File.Exists(sCopyToPath) AndAlso Not LCase(sCopyToPath) = LCase(ZielDatei) Then

            Try
                File.Copy(sCopyToPath, ZielDatei, True)
            Catch ex As Exception
                'Kopie fehlgeschlagen: Zieldatei und temporäre Datei behalten, DB nicht ändern
                Exit Sub
            End Try

            ' The temporary file is removed only after a successful copy; a failed delete is
            ' ignored.
            Try
                'kopierte Datei wieder löschen
                File.Delete(sCopyToPath)
            Catch ex As Exception
            End Try

            ' Created once and kept in the field, so later calls reuse the same analyser.
            If AGenie Is Nothing Then
                AGenie = New AudioGenie2
                AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")
                With AGenie
                    'Variablen versorgen und so die Verzögerung flashen lassen
                    Dim faStr As String = ""
                    faStr = .AUDIOAnalyzeFile("")
                    faStr = .AUDIOAlbum.ToString
                End With
            End If

            Dim Bitrate As Integer = 0
            Dim Duration As Integer = 0
            Dim Lyrics As String = ""
            Dim Cover As String = "0"

            ' The mp3 check below uses the extension of the exported temp file, not of ZielDatei.
            Dim FileSplit() As String = Split(sCopyToPath, ".")

            Try
                ' Resets the target's attributes before it is analysed; a failure here is ignored.
                SetAttr(ZielDatei, FileAttribute.Normal)
            Catch ex As Exception
            End Try

            With AGenie
                .AUDIOAnalyzeFile(ZielDatei)

                Bitrate = .AUDIOGetBitrate()
                Duration = .AUDIOGetDurationMillis()

                If LCase(FileSplit(UBound(FileSplit))) = "mp3" Then
                    If .ID3V2GetPictures > 0 Then
                        Cover = "1"
                    End If
                    Try
                        Lyrics = .ID3V2GetLyric(1)
                    Catch ex As Exception
                    End Try
                End If

            End With


            ' Size comes from GBFF.FileSize, while duration and bitrate are read again from the
            ' analysed target. A failed update is swallowed and leaves the row unchanged.
            Dim tSQL As String = "UPDATE Musik_Dateien SET FileSize=" & Format(GBFF.FileSize(ZielDatei), "#################0") & ", " & _
                "Duration=" & Format(AGenie.AUDIOGetDurationMillis(), "#################0") & ", " & _
                "BitRate=" & Format(AGenie.AUDIOGetBitrate(), "########0") & " " & _
                "WHERE FileID=?"
            Dim Conn As New OleDbConnection(oConnConStr)
            Dim Cmd As New OleDbCommand
            Cmd.Connection = Conn
            Cmd.CommandText = tSQL
            Cmd.Parameters.AddWithValue("@FileID", If(ACAFileID, ""))
            Conn.Open()
            Try
                Cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Conn.Close()
            Conn.Dispose()

        End If
    End Sub
#End Region

#End Region


End Class
