Imports SharePodLib
Imports System.IO
Imports VB = Microsoft.VisualBasic


Partial Public Class frm_Geraete
    Inherits Form


    ''' <summary>
    ''' Synchronizes one player, whose PlayerID has the form "70¦" followed by the device serial
    ''' number. It finds the matching connected iPod and builds one record list of the tracks the
    ''' database assigns to that player and another of what iTunes shows on the device. It then
    ''' settles date conflicts, imports or deletes according to the user's conflict setting, aligns
    ''' device playlists and adds the database files through iTunes. Every exit, including the early
    ''' GoTo jumps, passes through the jump_Sync2 block, which quits iTunes and re-enables the form.
    ''' </summary>
    Private Sub Synchronisieren_iPod(ByVal PlayerID As String)

        Call setMainTaskbarMarquee(True)

        Dim iPodLokfiles As New ArrayList

        ' DarfKeinLoad stays True for the whole sync and is set back to False only in the shared
        ' cleanup block near the end.
        DarfKeinLoad = True

        ProgressBar_Sync_iPod.Value = 0
        ProgressBar_Sync_iPod.ProgressType = DevComponents.DotNetBar.eProgressItemType.Marquee
        Panel_iPodSync.Visible = True
        RibbonBar_Extras.Enabled = False
        RibbonBar_Player.Enabled = False
        RibbonBar3.Enabled = False
        RibbonBar3.Enabled = False
        RibbonBar_TitelKopieNach.Enabled = False
        RibbonBar_Bearbeiten.Enabled = False
        RibbonBar7.Enabled = False
        RibbonBar_Play.Enabled = False
        Grid1.Enabled = False
        ' The ID3 panel's earlier state is saved so cleanup can restore it exactly, while every
        ' other control disabled here is simply re-enabled there.
        Dim ID3Tag_Enabled As Boolean = ExpandablePanel_ID3Tag.Enabled
        ExpandablePanel_ID3Tag.Enabled = False
        Panel_Player.Enabled = False
        Tree1.Enabled = False


        Dim AddedSomething As Boolean = False
        Dim NotManuell As Boolean = False


        ' Everything runs on the UI thread, so DoEvents calls like this one let the progress panel
        ' repaint before and during long blocking steps.
        Application.DoEvents()



        ' These two database steps run before the device lookup, so they happen even when no
        ' matching device is found.
        WP_Module1.WP.Entferne_DoppelteSource_Eintraege()

        DB.Pruefe_Alle_Player_Files(PlayerID)


        ' The Artwork temp folder is created here and removed again in the cleanup block, on every
        ' exit path.
        GBFF.MakeDir(SessionTemp & "Artwork\")

        Dim iPodName As String = ""

        Dim FoundiPod As Boolean = False


        Try
            ' Each connected device is examined in turn. The master playlist's name, or failing
            ' that the file system name, later serves as the name of the iTunes source to wait
            ' for.
            For Each AkiPod In IPod.GetAllConnectedIPods
                For Each j In AkiPod.Playlists
                    If j.IsMaster = True Then
                        iPodName = j.Name
                        Exit For
                    End If
                Next
                ' Fallback used when no master playlist supplied a name.
                If iPodName = "" Then iPodName = AkiPod.FileSystem.Name.ToString
                Dim PlString As String
                PlString = iPodName & "¦" & FormatiertGroesse(AkiPod.FileSystem.TotalSize, "#") & "¦" & FormatiertGroesse(AkiPod.FileSystem.AvailableFreeSpace, "#") & "¦" & Format(AkiPod.Tracks.Count, "###########0") & "¦"

                ' Both serial number forms are passed to the database with the same "70¦" prefix
                ' that player IDs use.
                DB.Update_iPod_Serialnumber("70¦" & AkiPod.DeviceInfo.SerialNumberForHashing.ToString, "70¦" & AkiPod.DeviceInfo.SerialNumber.ToString)

                Dim t As String = "70¦" & AkiPod.DeviceInfo.SerialNumber.ToString

                ' Only the device whose "70¦" plus serial number equals PlayerID is used. It is
                ' stored in the shared iPod field and the scan stops.
                If t = PlayerID Then
                    FoundiPod = True
                    iPod = AkiPod


                    Try

                        ' Usage counters are kept separately for the listed iPhone families and
                        ' for all other devices. A failure here is swallowed so it cannot stop the
                        ' sync.
                        Select Case iPod.DeviceInfo.Family
                            Case IPodFamily.iPhone1G, IPodFamily.iPhone3G, IPodFamily.iPhone3GS, IPodFamily.iPhone4
                                CUsettings.Nutz.Sync_iPhone += 1
                            Case Else
                                CUsettings.Nutz.Sync_iPod += 1
                        End Select

                    Catch ex As Exception

                    End Try


                    Exit For
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ' The comparison ignores case. Only this specific library message is shown to the
            ' user; any other enumeration failure just leaves FoundiPod False.
            If LCase(ex.Message).Contains(LCase("iTunesDB file not found")) = True Then
                GBFunc.GBmsg(LangTxt(2429), LangTxt(2430), GB_Functions.MsgboxImage.Information)
            End If
        End Try


        ' Without a matching device, control jumps straight to cleanup, so Player_Del, the
        ' LastSync field and the device itself stay untouched.
        If FoundiPod = False Then

            My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)

            GoTo jump_Sync2
        End If

        istiPodSync = True

        ' Records in these lists are "¦"-separated strings read by position. For iPodFiles the
        ' fields are 0 FileID, 1 Album, 2 Artist, 3 Duration, 4 AddDate, 5 RefreshDate, 6
        ' LastPlay, 7 FileSize, 8 PlayCount, 9 Rating, 10 Title, 11 Track, 12 source path and 13
        ' playlist names joined with "ǂ".
        Dim iPodFiles As New ArrayList
        ' iTunesFiles uses the same positions filled from iTunes. Field 0 is the iTunes track
        ' database ID, 3 is in seconds, 5 holds the modification date or 0, 12 is empty and 13
        ' holds playlist names.
        Dim iTunesFiles As New ArrayList
        ' iPodDelMusik collects "Artist¦Title" pairs of tracks to remove from the device's music
        ' playlist, gathered from Player_Del and from the comparison passes.
        Dim iPodDelMusik As New ArrayList
        Dim iPodRenames As New ArrayList
        Dim PCNewFiles As New ArrayList
        Dim iPodImport As New ArrayList


        Console.WriteLine(PlayerID)

        ProgressBar_Sync_iPod.Text = "Dateiliste erstellen..."
        ProgressBar_Sync_iPod.TextVisible = True
        Application.DoEvents()


        Dim oConn As New OleDb.OleDbConnection(WP_Module1.oConnConStr)
        Dim oCmd As New OleDb.OleDbCommand
        oCmd.Connection = oConn
        Dim oRead As OleDb.OleDbDataReader = Nothing

        oConn.Open()


        ' Both joined tables have a FileID column, which is why FileID is read below with its
        ' table prefix.
        oCmd.CommandText = "SELECT * FROM Player_Tracks, Musik_Dateien WHERE Player_Tracks.ACAFileID=Musik_Dateien.FileID AND Player_Tracks.PlayerID=?"
        oCmd.Parameters.Clear()
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        oRead = oCmd.ExecuteReader

        Do While oRead.Read
            Dim FileID As String = ""
            Dim Album As String = ""
            Dim Artist As String = ""
            Dim Duration As Double = 0
            Dim AddDate As Double = 0
            Dim RefreshDate As Double = 0
            Dim LastPlay As Double = 0
            Dim fSize As Double = 0
            Dim PlayCount As Double = 0
            Dim Rating As Double = 0
            Dim Title As String = ""
            Dim Track As Double = 0
            Dim Source As String = ""
            Dim PLNamen As String = ""

            ' Each column is read in its own Try, so a NULL or missing value leaves only that
            ' field at its default ("" or 0) and the row is still kept.
            Try
                FileID = oRead.GetString(oRead.GetOrdinal("Musik_Dateien.FileID"))
            Catch ex As Exception

            End Try


            Try
                Album = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Album")))
            Catch ex As Exception

            End Try

            Try
                Artist = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Artist")))
            Catch ex As Exception

            End Try

            Try
                Title = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Title")))
            Catch ex As Exception

            End Try


            Try
                PLNamen = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PLname")))
            Catch ex As Exception

            End Try

            Try
                Source = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Source")))
            Catch ex As Exception

            End Try

            Try
                Duration = oRead.GetValue(oRead.GetOrdinal("Duration"))
            Catch ex As Exception

            End Try

            Try
                AddDate = oRead.GetValue(oRead.GetOrdinal("AddDate"))
            Catch ex As Exception

            End Try
            Try
                RefreshDate = oRead.GetValue(oRead.GetOrdinal("RefreshDate"))
            Catch ex As Exception

            End Try
            Try
                LastPlay = oRead.GetValue(oRead.GetOrdinal("LastPlay"))
            Catch ex As Exception

            End Try
            Try
                fSize = oRead.GetValue(oRead.GetOrdinal("FileSize"))
            Catch ex As Exception

            End Try

            Try
                PlayCount = oRead.GetValue(oRead.GetOrdinal("PlayCount"))
            Catch ex As Exception

            End Try
            Try
                Rating = oRead.GetValue(oRead.GetOrdinal("Rating"))
            Catch ex As Exception

            End Try
            Try
                Track = oRead.GetValue(oRead.GetOrdinal("Track"))
            Catch ex As Exception

            End Try

            ' Numbers are formatted with the current culture, then any comma is turned into a dot.
            ' This matters because Val, which reads them back later, accepts only a dot as decimal
            ' separator; for example "215400,5" becomes "215400.5".
            iPodFiles.Add(FileID & "¦" & Album & "¦" & Artist & "¦" & Replace(Format(Duration, "#################0.##################"), ",", ".") & "¦" &
            Replace(Format(AddDate, "#################0.##################"), ",", ".") & "¦" & Replace(Format(RefreshDate, "#################0.##################"), ",", ".") & "¦" &
            Replace(Format(LastPlay, "#################0.##################"), ",", ".") & "¦" & Replace(Format(fSize, "#################0.##################"), ",", ".") & "¦" & Replace(Format(PlayCount, "#################0.##################"), ",", ".") & "¦" &
            Replace(Format(Rating, "#################0.##################"), ",", ".") & "¦" & Title & "¦" & Replace(Format(Track, "#################0.##################"), ",", ".") & "¦" & Source & "¦" & PLNamen)
        Loop
        oRead.Close()
        'Musik Playlist dem iPod_Playlist-Feld hinzufügen
        If iPodFiles.Count > 0 Then
            ' For each record, the player's playlist names for that FileID are joined with "ǂ" and
            ' appended directly to the end of the record. With PLNamen empty and playlists Rock
            ' and Auto, field 13 becomes "RockǂAuto".
            For i As Integer = 0 To iPodFiles.Count - 1
                Dim th As String() = Split(iPodFiles(i), "¦")
                oCmd.CommandText = "SELECT PLName FROM iPod_Playlists WHERE PlayerID=? AND ACAFileID=?"
                oCmd.Parameters.Clear()
                oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
                oCmd.Parameters.AddWithValue("@ACAFileID", th(0))
                Dim tstring As String = ""
                oRead = oCmd.ExecuteReader
                Do While oRead.Read
                    Dim xSTring As String = ""
                    Try
                        xSTring = Restore_Sonderzeichen(oRead.GetString(0))
                    Catch ex As Exception

                    End Try
                    If xSTring <> "" Then
                        If tstring = "" Then
                            tstring = xSTring
                        Else
                            tstring &= "ǂ" & xSTring
                        End If
                    End If
                Loop
                oRead.Close()

                If tstring <> "" Then iPodFiles(i) += tstring

            Next
        End If

        ' Deletions queued for this player are read as Artist¦Title pairs. They are then removed
        ' from Player_Del right away, before the device is touched, so they are used up even if
        ' the sync stops later.
        oCmd.CommandText = "SELECT * FROM Player_Del WHERE PlayerID=?"
        oCmd.Parameters.Clear()
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        oRead = oCmd.ExecuteReader
        Do While oRead.Read
            Dim Artist As String = ""
            Dim Title As String = ""


            Try
                Artist = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Artist")))
            Catch ex As Exception

            End Try

            Try
                Title = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Title")))
            Catch ex As Exception

            End Try
            iPodDelMusik.Add(Artist & "¦" & Title)
        Loop
        oRead.Close()
        oCmd.CommandText = "DELETE FROM Player_Del WHERE PlayerID=?"
        oCmd.Parameters.Clear()
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        ' The connection is closed before iTunes starts and is reopened separately for each later
        ' database step.
        oConn.Close()


        ' Library registration happens once per process, guarded by the shared SPinited flag.
        If SPinited = False Then
            SharePodLib.SharePodLib.SetLicence("Max Mustermann", "YOUR_SHAREPOD_LICENCE_KEY")
            SPinited = True
        End If

        Dim TopSource As iTunesLib.IITSource = Nothing
        Dim RootSource As iTunesLib.IITSource = Nothing
        Dim RootSourceMusik As iTunesLib.IITPlaylist = Nothing

        ' In the normal case this loop body runs once and ends at the Exit Do below. It leaves
        ' early if the COM object cannot be created, and it repeats only through Continue Do when
        ' no iTunes process can be found.
        Do

            ' TopMost keeps this form in front while iTunes starts and is reset once the device
            ' source has been found.
            TopMost = True
            Console.WriteLine("Jetzt über iTunes hinzufügen...")


            GBFunc.Programm_Schliessen("itunes.exe")


            ' ITWriteprotected is cleared for each attempt and read only at the end, where it
            ' decides whether the frm_iTunes_NichtManuell dialog appears.
            ITWriteprotected = False

            Dim Err As Boolean = False
            Try
                iTun = New iTunesLib.iTunesAppClass
            Catch ex As Exception
                Err = True
            End Try

            ' When iTunes cannot be created, the loop ends and only the LastSync update and
            ' cleanup run.
            If Err = True Then

                Exit Do
            End If

            Application.DoEvents()


            Dim myProcesses() As Process

            ' GetProcessesByName is tried first. If it returns zero or several processes, every
            ' process is scanned and the first one named "itunes", in any letter case, is taken.
            myProcesses = Process.GetProcessesByName("iTunes")

            If myProcesses.Length = 1 Then
                iTunesProzess = myProcesses(0)
            Else
                For Each thisproc In System.Diagnostics.Process.GetProcesses
                    Try
                        Dim pname As String = thisproc.ProcessName
                        If LCase(pname) = LCase("itunes") Then
                            iTunesProzess = thisproc
                            Exit For
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If

            If Not iTunesProzess Is Nothing Then
                ' No user32 off Windows, so no window to hide.
                Try : ShowWindow(iTunesProzess.MainWindowHandle, 0) : Catch ex As Exception : End Try
            End If

            ' Without a process, the attempt restarts from the top, which closes iTunes again and
            ' creates a new COM object.
            If iTunesProzess Is Nothing Then
                Continue Do
            End If


            ' Each window call has its own Try because the window may not exist or may refuse the
            ' change.
            With iTun
                Try
                    iTun.Windows.Item(0).Visible = False
                Catch ex As Exception

                End Try
                Try
                    iTun.Windows.Item(1).Visible = False
                Catch ex As Exception

                End Try

                Try
                    .BrowserWindow.Minimized = True
                Catch ex As Exception

                End Try
                Try
                    .BrowserWindow.Visible = False
                Catch ex As Exception

                End Try

                ' The loop waits until iTunes lists a source whose name equals iPodName, hiding
                ' the browser window again on each pass.
                Do Until RootSource Is Nothing = False

                    Application.DoEvents()
                    Try
                        .BrowserWindow.Minimized = True
                    Catch ex As Exception

                    End Try
                    Try
                        .BrowserWindow.Visible = False
                    Catch ex As Exception

                    End Try
                    ' The iTunes Sources collection is 1-based. Sources whose name cannot be read
                    ' or is empty are skipped.
                    For l = 1 To iTun.Sources.Count

                        Dim SName As String = ""
                        Try
                            SName = iTun.Sources.Item(l).Name
                        Catch ex As Exception

                        End Try
                        If SName = "" Then Continue For
                        Console.WriteLine(SName)
                        If TopSource Is Nothing Then
                            TopSource = iTun.Sources.Item(l)
                        End If

                        If SName = iPodName Then
                            RootSource = iTun.Sources.Item(l)
                            Exit For
                        End If
                    Next
                    ' An iPod no longer connected never shows up in iTunes: the wait ends without it.
                    If RootSource Is Nothing AndAlso InStr("|" & GeraeteJetzt(), "|" & PlayerID & "|") = 0 Then Exit Do
                Loop
                Application.DoEvents()

                Try
                    .BrowserWindow.Minimized = True
                Catch ex As Exception

                End Try
                Try
                    .BrowserWindow.Visible = False
                Catch ex As Exception

                End Try

            End With


            TopMost = False

            ' If the wait ended without a source, all device work below is skipped, and only the
            ' LastSync update and cleanup run.
            If Not RootSource Is Nothing Then

                Dim iTemp As New ArrayList

                ' Only playlists named "musik" or "music" (trimmed, any case) produce full track
                ' records. Every other user playlist only records which tracks it holds.
                For Each j As iTunesLib.IITPlaylist In RootSource.Playlists
                    If Trim(LCase(j.Name)) = "musik" Or Trim(LCase(j.Name)) = "music" Then

                        For Each Title As iTunesLib.IITFileOrCDTrack In j.Tracks
                            With Title
                                ' ModDate drops to 0 when DateAdded is later than
                                ' ModificationDate. Both date branches of the first comparison
                                ' pass require field 5 to be above 0, so such a track never
                                ' triggers a date conflict.
                                Dim ModDate As Double = .ModificationDate.ToOADate

                                If .DateAdded.ToOADate > ModDate Then
                                    ModDate = 0
                                End If

                                iTunesFiles.Add(.TrackDatabaseID.ToString & "¦" & .Album & "¦" & .Artist & "¦" &
                                Replace(Format(.Duration, "#################0.##################"), ",", ".") & "¦" & Replace(Format(.DateAdded.ToOADate, "#################0.##################"), ",", ".") & "¦" & Replace(Format(ModDate, "#################0.##################"), ",", ".") & "¦" &
                                Replace(Format(.PlayedDate.ToOADate, "#################0.##################"), ",", ".") & "¦" & Replace(Format(.Size, "#################0.##################"), ",", ".") & "¦" & Replace(Format(.PlayedCount, "#################0.##################"), ",", ".") & "¦" &
                                Replace(Format(.Rating, "#################0.##################"), ",", ".") & "¦" & .Name & "¦" & Replace(Format(.TrackNumber, "#################0.##################"), ",", ".") & "¦¦" & .Playlist.Name)

                            End With
                        Next


                        Continue For
                    End If

                    'Dateien auf iTunes einlesen das nicht in Musik/Music abgelegt sind.
                    If j.Kind = iTunesLib.ITPlaylistKind.ITPlaylistKindUser And Not Trim(LCase(j.Name)) = "musik" And Not Trim(LCase(j.Name)) = "music" Then
                        For Each Title As iTunesLib.IITFileOrCDTrack In j.Tracks
                            With Title
                                iTemp.Add(.TrackDatabaseID.ToString & "¦" & .Playlist.Name)
                            End With
                        Next
                    End If
                Next
                ' Each ID¦playlist pair is appended with "ǂ" to every iTunesFiles record with the
                ' same track database ID. A track also in Rock therefore ends field 13 with its
                ' own playlist name followed by "ǂRock".
                If iTemp.Count > 0 Then
                    For n = 0 To iTemp.Count - 1
                        Dim th As String() = Split(iTemp.Item(n), "¦")
                        For o = 0 To iTunesFiles.Count - 1
                            Dim g() As String = Split(iTunesFiles.Item(o), "¦")
                            If g(0) = th(0) Then
                                iTunesFiles(o) += "ǂ" & th(1)
                            End If
                        Next
                    Next
                End If


                ' The AudioGenie2 object is created once and kept in the shared AGenie field. It
                ' reads the duration of files copied back from the device.
                If AGenie Is Nothing Then
                    AGenie = New AudioGenie2
                    AGenie.DisablePopupKey("YOUR_AUDIOGENIE_KEY")

                    Dim AudioAlbum As String = ""

                    With AGenie
                        AudioAlbum = .AUDIOAnalyzeFile("")
                        AudioAlbum = .AUDIOAlbum.ToString

                    End With

                End If


                ProgressBar_Sync_iPod.Text = "Vergleichen..."
                Application.DoEvents()

                ' The first pass pairs records with the same artist (field 2), the same title
                ' (field 10) and durations within 3 seconds, comparing database milliseconds with
                ' iTunes seconds. For example, 215400 ms becomes 215.4, which differs from an
                ' iTunes 214 by 1.4, so they match. The inner scan stops only at a match whose
                ' dates differ beyond the threshold.
                If iPodFiles.Count > 0 And iTunesFiles.Count > 0 Then
                    For i = 0 To iPodFiles.Count - 1
                        Dim th As String() = Split(iPodFiles.Item(i), "¦")
                        For j = 0 To iTunesFiles.Count - 1
                            Dim ig As String() = Split(iTunesFiles.Item(j), "¦")
                            If th(2) = ig(2) And th(10) = ig(10) And Math.Abs((Val(th(3)) / 1000) - Val(ig(3))) < 3 Then
                                Console.WriteLine(Val(th(5)) - Val(ig(5)))
                                ' When the database refresh date is ahead of the iTunes date by
                                ' more than 0.000347 in field 5's units, the device copy is queued
                                ' for deletion. The database record stays unmarked, so the add
                                ' phase puts the PC file back afterwards.
                                If Val(th(5)) - Val(ig(5)) > 0.0003472222222222222 And Val(ig(5)) > 0 Then
                                    iPodDelMusik.Add(ig(2) & "¦" & ig(10))
                                    Exit For
                                ElseIf Val(ig(5)) - Val(th(5)) > 0.0003472222222222222 And Val(ig(5)) > 0 Then
                                    'Datei auf dem iPod ist neuer als auf dem PC (ReFreshDatum) vergleichen


                                    ProgressBar_Sync_iPod.Text = ig(10)
                                    Application.DoEvents()
                                    ' When the device copy is newer, it is imported to a temp file
                                    ' with the source's extension and copied over the source path
                                    ' in field 12. A source ending ".MP3" yields the extension
                                    ' "mp3".
                                    Dim PodPfa As String() = Split(th(12), ".")
                                    Dim PodPfadEndung As String = Trim(LCase(PodPfa(UBound(PodPfa))))
                                    Dim tempFile As String = Import_von_iPod(ig(0), PodPfadEndung)
                                    If tempFile <> "" Then
                                        ' Ok becomes True only when the copy throws, so the record
                                        ' below is built only after a successful overwrite.
                                        Dim Ok As Boolean = False
                                        Try
                                            File.Copy(tempFile, th(12), True)
                                        Catch ex As Exception
                                            Ok = True
                                        End Try
                                        If Ok = False Then
                                            Dim sDauer As Double = 0
                                            Dim FileSize As Double = 0
                                            Try
                                                ' The size comes from the overwritten file and falls
                                                ' back to the iTunes size in field 7 when reading
                                                ' fails or gives 0.
                                                FileSize = GBFF.FileSize(th(12))
                                            Catch ex As Exception

                                            End Try
                                            If FileSize = 0 Then
                                                FileSize = Val(ig(7))
                                            End If

                                            With AGenie
                                                .AUDIOAnalyzeFile(th(12))
                                                Try
                                                    sDauer = .AUDIOGetDurationMillis
                                                Catch ex As Exception

                                                End Try

                                            End With

                                            ' The duration comes from AudioGenie in milliseconds
                                            ' and falls back to iTunes seconds times 1000, so 214
                                            ' becomes 214000.
                                            If sDauer = 0 Then
                                                sDauer = Val(ig(3)) * 1000
                                            End If
                                            Dim Rating As Integer = 0
                                            If Val(ig(9)) > 0 Then Rating = (Val(ig(9)) / 10) + 1
                                            PCNewFiles.Add(th(0) & "¦" & ig(1) & "¦" & ig(2) & "¦" & Format(sDauer, "##################0") & "¦" & "¦" & ig(5) & "¦" _
                                                               & ig(6) & "¦" & Format(FileSize, "##########################0") & "¦" & ig(8) & "¦" _
                                                               & Format(Rating, "#0") & "¦" & ig(10) & "¦" & ig(11) & "¦" & th(12) & "¦")
                                            ' "*" takes the record out of all later matching and
                                            ' keeps the add phase from sending this file to the
                                            ' device again.
                                            iPodFiles.Item(i) = "*"
                                        End If
                                    Else
                                        ' If nothing could be imported, the device copy is queued
                                        ' for deletion instead.
                                        iPodDelMusik.Add(ig(2) & "¦" & ig(10))
                                    End If
                                    ProgressBar_Sync_iPod.Text = "Vergleichen..."
                                    Application.DoEvents()
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If


                ProgressBar_Sync_iPod.Text = "Vergleichen..."
                Application.DoEvents()

                ' The second pass looks at iTunes tracks that match no unmarked database record,
                ' using the same artist, title and 3-second rule. AufGeraetLoeschen queues them
                ' for deletion, BeiSyncIgnorieren leaves them alone and VonGeraetImportieren
                ' imports them.
                Select Case CUsettings.Geraete.SyncKonfiktBehandlung
                    Case WP_Module1.GeraeteSync.AufGeraetLoeschen

                        For i = 0 To iTunesFiles.Count - 1
                            Dim th As String() = Split(iTunesFiles.Item(i), "¦")
                            Dim Mpassnd As Boolean = False
                            For j = 0 To iPodFiles.Count - 1
                                If iPodFiles.Item(j) <> "*" Then
                                    Dim gh As String() = Split(iPodFiles.Item(j), "¦")

                                    If gh(2) = th(2) And gh(10) = th(10) And Math.Abs((Val(gh(3)) / 1000) - Val(th(3))) < 3 Then
                                        'passt

                                        Mpassnd = True
                                        Exit For
                                    End If
                                End If
                            Next
                            If Mpassnd = False Then
                                iPodDelMusik.Add(th(2) & "¦" & th(10))
                            End If
                        Next

                    ' No action for this setting; unmatched device tracks stay on the device and
                    ' out of the database.
                    Case WP_Module1.GeraeteSync.BeiSyncIgnorieren
                    Case WP_Module1.GeraeteSync.VonGeraetImportieren
                        For i = 0 To iTunesFiles.Count - 1
                            Dim th As String() = Split(iTunesFiles.Item(i), "¦")
                            Dim mPassend As Boolean = False
                            For j = 0 To iPodFiles.Count - 1
                                If iPodFiles.Item(j) <> "*" Then
                                    Dim tempip As String() = Split(iPodFiles(j), "¦")
                                    If tempip(2) = th(2) And tempip(10) = th(10) And Math.Abs((Val(tempip(3)) / 1000) - Val(th(3))) < 3 Then
                                        'passt

                                        mPassend = True
                                        Exit For
                                    End If
                                End If
                            Next

                            If mPassend = False Then
                                ProgressBar_Sync_iPod.Text = th(10)
                                Application.DoEvents()

                                ' ImportedData is a shared string cleared before the import call
                                ' and read after it. The cleaned target path is put in front of
                                ' it, and the resulting "¦" record is later read with field 26 as
                                ' FileID and field 32 as playlist names.
                                ImportedData = ""
                                Dim NewFile As String = Import_von_iPod(th(0), "", th(2), th(10), Val(th(3)))
                                If NewFile <> "" Then
                                    Dim GO_Ordner As String = DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(NewFile)
                                    ImportedData = Remove_Sonderzeichen(GO_Ordner, True, 250) & ImportedData

                                    Dim mt As String() = Split(ImportedData, "¦")
                                    Dim NeueFileID As String = mt(26)

                                    ' The device name and the music playlist names are removed
                                    ' from the text in their "nameǂ" form, so "iPodǂMusikǂRock"
                                    ' becomes "Rock".
                                    ImportedData = Replace(ImportedData, iPodName & "ǂ", "")
                                    ImportedData = Replace(ImportedData, "Musikǂ", "")
                                    ImportedData = Replace(ImportedData, "Musicǂ", "")

                                    ' Trailing names without "ǂ" are cut off as well, so
                                    ' "RockǂMusik" becomes "Rockǂ". The empty piece this leaves is
                                    ' skipped when playlist rows are built.
                                    If VB.Right(ImportedData, Len(iPodName)) = iPodName Then ImportedData = VB.Left(ImportedData, Len(ImportedData) - Len(iPodName))
                                    If VB.Right(ImportedData, Len("Musik")) = "Musik" Then ImportedData = VB.Left(ImportedData, Len(ImportedData) - Len("Musik"))
                                    If VB.Right(ImportedData, Len("Music")) = "Music" Then ImportedData = VB.Left(ImportedData, Len(ImportedData) - Len("Music"))

                                    iPodImport.Add(ImportedData)

                                    ' The folder is created, the file is copied to the database's
                                    ' target path and the temp file is deleted. Each failure is
                                    ' ignored on its own, so the database record stays queued even
                                    ' if the copy failed.
                                    Try
                                        Directory.CreateDirectory(GBFF.FolderNameFromFilename(GO_Ordner))
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        File.Copy(NewFile, GO_Ordner, True)
                                    Catch ex As Exception

                                    End Try
                                    Try
                                        File.Delete(NewFile)
                                    Catch ex As Exception

                                    End Try
                                Else
                                    Console.WriteLine("Import fehlgeschlagen!!!")
                                End If

                                ProgressBar_Sync_iPod.Text = "Vergleichen..."
                                Application.DoEvents()

                            End If

                        Next
                End Select


                ' Each imported record with exactly 33 fields yields one iPod_PlayLists row per
                ' playlist name, one Musik_Dateien row and one Player_Tracks row. Records with any
                ' other field count are skipped.
                If iPodImport.Count > 0 Then
                    Dim SQLcmd As New ArrayList

                    ProgressBar_Sync_iPod.Text = "Datenbanken synchronisieren..."
                    Application.DoEvents()

                    For n = 0 To iPodImport.Count - 1
                        Dim ex As String() = Split(iPodImport(n), "¦")

                        If ex.Length = 33 Then
                            If ex(32) <> "" Then
                                'PlayListen hinzufügen
                                Dim PLname As String() = Split(ex(32), "ǂ")
                                For m = 0 To UBound(PLname)
                                    If PLname(m) <> "" Then
                                        SQLcmd.Add(New Object() {"INSERT INTO iPod_PlayLists (PlayerID, PLName, FileID, ACAFileID) VALUES (?, ?, '', ?)", New Object() {PlayerID, PLname(m), ex(26)}})
                                    End If
                                Next
                            End If

                            Dim sSQL As String = "INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, "
                            sSQL &= "istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ("
                            ' Numeric fields are placed into the SQL text exactly as written in
                            ' the record. Text fields go in as parameters, in the same order as
                            ' their "?" marks.
                            sSQL &= "?, ?, " & ex(2) & ", " & ex(3) & ", " & ex(4) & ", ?, ?, ?, ?, " & ex(9) & ", " & ex(10) & ", ?, ?, ?, "
                            sSQL &= ex(14) & ", " & ex(15) & ", " & ex(16) & ", " & ex(17) & ", " & ex(18) & ", " & ex(19) & ", " & ex(20) & ", " & ex(21) & ", " & ex(22) & ", " & ex(23) & ", " & ex(24) & ", " & ex(25) & ", ?, ?, ?, ?, " & ex(30) & ", " & ex(31) & ")"

                            SQLcmd.Add(New Object() {sSQL, New Object() {ex(0), ex(1), ex(5), ex(6), ex(7), ex(8), ex(11), ex(12), ex(13), ex(26), ex(27), ex(28), ex(29)}})

                            SQLcmd.Add(New Object() {"INSERT INTO Player_Tracks (PlayerID, FileID, ACAFileID) VALUES (?, '', ?)", New Object() {PlayerID, ex(26)}})

                        End If

                    Next

                    ' OleDb parameters are positional, so the generated names @p0, @p1 and so on
                    ' only have to follow the order of the "?" marks. A failing command is skipped
                    ' and the remaining ones still run.
                    If SQLcmd.Count > 0 Then
                        oConn.Open()
                        oCmd.Parameters.Clear()
                        For n = 0 To SQLcmd.Count - 1
                            Dim cmdTeile As Object() = SQLcmd(n)
                            oCmd.CommandText = cmdTeile(0)
                            oCmd.Parameters.Clear()
                            Dim cmdWerte As Object() = cmdTeile(1)
                            For p = 0 To cmdWerte.Length - 1
                                oCmd.Parameters.AddWithValue("@p" & p.ToString, cmdWerte(p))
                            Next
                            Try
                                oCmd.ExecuteNonQuery()
                            Catch ex As Exception

                            End Try
                        Next
                        oConn.Close()
                    End If


                End If

                ' For each Artist¦Title pair, the music playlist's tracks are scanned from the
                ' start. After a successful Delete the scan restarts at Nochmal because the
                ' collection has changed, so every track with that name and artist is removed.
                If iPodDelMusik.Count > 0 Then
                    ProgressBar_Sync_iPod.Text = "Gerät synchronisieren..."
                    Application.DoEvents()

                    For Each j As iTunesLib.IITPlaylist In RootSource.Playlists
                        If Trim(LCase(j.Name)) = "musik" Or Trim(LCase(j.Name)) = "music" Then

                            For n = 0 To iPodDelMusik.Count - 1
                                Dim th As String() = Split(iPodDelMusik.Item(n), "¦")
                                Dim Weiter As Boolean = False

Nochmal:
                                Weiter = False
                                For Each Title As iTunesLib.IITTrack In j.Tracks
                                    With Title
                                        Console.WriteLine(Format(.ModificationDate, "G"))
                                        ' Only exact artist and title are compared here, without
                                        ' the duration check used in the comparison passes.
                                        If .Name = th(1) And .Artist = th(0) Then

                                            Try
                                                .Delete()
                                                Weiter = True
                                            Catch ex As Exception

                                            End Try

                                            ' Leaving the For Each through Nochmal2 means a Delete
                                            ' that throws leaves Weiter False, and the next pair
                                            ' is taken without rescanning.
                                            GoTo Nochmal2

                                        End If

                                    End With
                                Next
Nochmal2:
                                Application.DoEvents()
                                If Weiter = True Then GoTo Nochmal
                            Next
                        End If

                    Next
                End If

                ' Playlist alignment and adding run only when the database assigns at least one
                ' track to this player, even if every record is already marked "*".
                If iPodFiles.Count > 0 Then
                    Dim iPodPlaylisten As New ArrayList

                    oConn.Open()
                    oCmd.CommandText = "SELECT DISTINCT PLName FROM iPod_Playlists WHERE PlayerID=?"
                    oCmd.Parameters.Clear()
                    oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
                    oRead = oCmd.ExecuteReader
                    Do While oRead.Read
                        Dim xstrings As String = ""
                        Try
                            xstrings = Restore_Sonderzeichen(oRead.GetString(0))
                        Catch ex As Exception

                        End Try
                        If xstrings <> "" Then iPodPlaylisten.Add(xstrings)

                    Loop
                    oRead.Close()
                    oConn.Close()

                    ' User playlists on the device whose name is missing from the player's
                    ' database playlist names are deleted. ArrayList.IndexOf compares names
                    ' exactly, including case.
                    Dim iPl_Del As New ArrayList
                    For Each j As iTunesLib.IITPlaylist In RootSource.Playlists
                        ' RootSourceMusik is chosen by the exact names "Musik" or "Music", unlike
                        ' the trimmed, case-insensitive checks above. If neither exists it stays
                        ' Nothing, AddFile then throws, and the NotManuell path is taken.
                        If j.Name = "Musik" Or j.Name = "Music" Then
                            RootSourceMusik = j

                        End If
                        If j.Kind = iTunesLib.ITPlaylistKind.ITPlaylistKindUser Then
                            Dim TT As Integer = iPodPlaylisten.IndexOf(j.Name)
                            If TT = -1 Then
                                iPl_Del.Add(j.Name)
                            End If
                        End If
                    Next

                    If iPl_Del.Count > 0 Then
                        For n = 0 To iPl_Del.Count - 1
                            Try
                                RootSource.Playlists.ItemByName(iPl_Del.Item(n)).Delete()
                            Catch ex As Exception

                            End Try

                        Next
                    End If

                    ' Missing playlists are created in the device source. An ItemByName call that
                    ' throws and one that returns Nothing both count as missing.
                    If iPodPlaylisten.Count > 0 Then
                        For n = 0 To iPodPlaylisten.Count - 1
                            Dim tPL As iTunesLib.IITPlaylist = Nothing
                            Try
                                tPL = RootSource.Playlists.ItemByName(iPodPlaylisten(n))
                            Catch ex As Exception

                            End Try
                            If tPL Is Nothing Then
                                Try
                                    iTun.CreatePlaylistInSource(iPodPlaylisten(n), RootSource)
                                Catch ex As Exception

                                End Try

                            End If
                        Next
                    End If


                    ' In the add phase, each unmarked record whose source file exists is added to
                    ' the music playlist. The records are walked in up to four passes.
                    Dim TryNochmal As Boolean = False
                    Dim ExitTry As Integer = 0

                    ProgressBar_Sync_iPod.ProgressType = DevComponents.DotNetBar.eProgressItemType.Standard
                    ProgressBar_Sync_iPod.Value = 0
                    Do
                        TryNochmal = False
                        For n = 0 To iPodFiles.Count - 1
                            ' Progress is the share of records visited, so record 5 of 20 shows
                            ' 25.
                            ProgressBar_Sync_iPod.Value = (n / iPodFiles.Count) * 100
                            If iPodFiles(n) <> "*" Then
                                Dim aSplit As String() = Split(iPodFiles(n), "¦")

                                If File.Exists(aSplit(12)) = True Then

                                    ProgressBar_Sync_iPod.Text = aSplit(10)
                                    Application.DoEvents()
                                    Dim newT As iTunesLib.IITOperationStatus = Nothing
                                    Try
                                        ' An exception from AddFile sets NotManuell and jumps
                                        ' straight to cleanup. That skips the LastSync update and
                                        ' makes the frm_iTunes_NichtManuell dialog appear at the
                                        ' end.
                                        newT = RootSourceMusik.AddFile(aSplit(12))
                                    Catch ex As Exception
                                        NotManuell = True
                                        GoTo jump_Sync2

                                    End Try

                                    If Not newT Is Nothing Then
                                        ' AddFile returns an operation status, and messages are
                                        ' pumped until iTunes reports it is no longer in progress.
                                        While newT.InProgress
                                            Application.DoEvents()
                                        End While
                                    End If

                                    newT = Nothing
                                    ' TryNochmal is set for every added file and cleared when that
                                    ' file's track is found. At the end of a pass it therefore
                                    ' reflects the last file processed.
                                    TryNochmal = True

                                    Dim AddedTrack As iTunesLib.IITTrack = Nothing

                                    For Each trk As iTunesLib.IITTrack In RootSourceMusik.Tracks
                                        ' The new track is recognized by artist, title and a
                                        ' duration within 2 seconds of the database value
                                        ' converted from milliseconds.
                                        If trk.Artist = aSplit(2) And trk.Name = aSplit(10) And Math.Abs(trk.Duration - Val(aSplit(3)) / 1000) < 2 Then
                                            AddedTrack = trk
                                            iPodFiles(n) = "*"
                                            TryNochmal = False
                                            Exit For
                                        End If
                                    Next

                                    If Not AddedTrack Is Nothing Then
                                        With AddedTrack
                                            If Val(aSplit(9)) > 0 Then
                                                ' The database rating is mapped to the iTunes scale,
                                                ' so 7 becomes (7-1)*10 = 60. Ratings of 0 or less
                                                ' leave the iTunes rating unchanged.
                                                .Rating = (Val(aSplit(9)) - 1) * 10
                                            End If
                                        End With

                                        ' Field 13 lists the track's playlists separated by "ǂ".
                                        ' The track is added to each existing playlist that has no
                                        ' track of the same name yet.
                                        If aSplit(13) <> "" Then
                                            Dim sPl As String() = Split(aSplit(13), "ǂ")
                                            For pl = 0 To UBound(sPl)
                                                If sPl(pl) <> "" Then
                                                    Dim oPL As iTunesLib.IITPlaylist = Nothing
                                                    Try
                                                        oPL = RootSource.Playlists.ItemByName(sPl(pl))
                                                    Catch ex As Exception

                                                    End Try
                                                    If Not oPL Is Nothing Then
                                                        Dim oTrack As iTunesLib.IITTrack = Nothing
                                                        Try
                                                            oTrack = oPL.Tracks.ItemByName(AddedTrack.Name)
                                                        Catch ex As Exception

                                                        End Try
                                                        If oTrack Is Nothing Then

                                                            oPL.addTrack(AddedTrack)
                                                        End If

                                                    End If
                                                End If
                                            Next
                                        End If

                                        AddedTrack = Nothing
                                    End If
                                End If
                            End If
                        Next
                        ' After a pass whose last added file was not found, another pass runs over
                        ' the still unmarked records. ExitTry counts these repeats, and the fourth
                        ' failing pass ends the loop.
                        If TryNochmal = True Then
                            ExitTry += 1
                            If ExitTry > 3 Then
                                Console.WriteLine("Fehler beim hinzufügen, mehr als 3 Versuche")
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Loop While 1 = 1


                End If


            End If

            Exit Do
        Loop

        oConn.Open()
        ' The sync time is written into the SQL text as an OLE Automation date with a dot as
        ' decimal separator. The early jumps to jump_Sync2 bypass this update.
        oCmd.CommandText = "UPDATE Player SET LastSync=" & Replace(Format(Now.ToOADate, ""), ",", ".") & " WHERE PlayerID=?"
        oCmd.Parameters.Clear()
        oCmd.Parameters.AddWithValue("@PlayerID", PlayerID)
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        oConn.Close()
        oConn.Dispose()
        ProgressBar_Sync_iPod.Value = 100


        ProgressBar_Sync_iPod.Text = "Gerät synchronisieren..."
        Application.DoEvents()
        Try
            ' The iPodImport temp folder is removed only on this path; the jumps to jump_Sync2
            ' skip it.
            Directory.Delete(SessionTemp & "iPodImport\", True)
        Catch ex As Exception

        End Try

        ProgressBar_Sync_iPod.Text = ""
        ProgressBar_Sync_iPod.TextVisible = False

        Dim i2 As Integer
jump_Sync2:

        Try
            ' Cleanup starts here for every path: if an iTunes COM object was created, iTunes is
            ' asked to quit.
            If Not iTun Is Nothing Then
                Try
                    iTun.Quit()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        End Try


        ProgressBar_Sync_iPod.Value = 0
        Panel_iPodSync.Visible = False
        RibbonBar_Extras.Enabled = True
        RibbonBar_Player.Enabled = True
        RibbonBar3.Enabled = True
        RibbonBar3.Enabled = True
        RibbonBar_TitelKopieNach.Enabled = True
        RibbonBar_Bearbeiten.Enabled = True
        RibbonBar7.Enabled = True
        RibbonBar_Play.Enabled = True
        Grid1.Enabled = True
        ExpandablePanel_ID3Tag.Enabled = ID3Tag_Enabled
        Panel_Player.Enabled = True
        Tree1.Enabled = True

        ' The selected node's name is remembered so the same node can be selected again by name
        ' once the tree is enabled and its rebuild timer is started.
        Dim SelectedTreeNode As String = ""
        Try
            SelectedTreeNode = Tree1.SelectedNode.Name
        Catch ex As Exception

        End Try

        For i2 = 0 To iPodLokfiles.Count - 1
            Try
                File.Delete(iPodLokfiles(i2))
            Catch ex As Exception

            End Try

        Next

        Try
            Directory.Delete(SessionTemp & "Artwork\", True)
        Catch ex As Exception

        End Try


        WP_Module1.WP.iPod_Temp_Bereinigung()
        WP_Module1.WP.Update_PlayerSongCounts()

        Application.DoEvents()
        tmr_BuildTree.Enabled = True

        If SelectedTreeNode <> "" Then
            Try
                Tree1.SelectedNode = Tree1.FindNodeByName(SelectedTreeNode)
            Catch ex As Exception

            End Try
        End If

        DarfKeinLoad = False

        istiPodSync = False



        Call setMainTaskbarMarquee(False)

        ' A single dialog covers both the write-protected case and a failed AddFile.
        If ITWriteprotected = True Or NotManuell = True Then
            Dim t As New frm_iTunes_NichtManuell
            t.ShowDialog(Me)
            Try
                t.Dispose()
            Catch ex As Exception

            End Try

        End If

        ' The completion sound plays unless the user turned it off, including after an early exit
        ' past a found device.
        If CUsettings.NoCompleteSound = False Then
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If


    End Sub


End Class
