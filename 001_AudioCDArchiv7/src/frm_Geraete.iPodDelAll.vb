' Lists music files from a connected mobile device and deletes the playlists and tracks of an iPod
' through iTunes. DateienListenBG starts FindFiles on a background thread. The RAPI path walks the
' device's music folder recursively, fills Arr_MobiOrdner with folders and Arr_MobiDateien with
' pipe-delimited mp3/wma records, and then calls StartTagsLesen_Mobi. The delete handler finds the
' iPod whose serial matches the button's Tag and starts iTunes by COM. It waits for the matching
' iTunes source, deletes its user playlists and then the file tracks of its music playlist, and
' finally restores the form. The flags istiPodSync, DarfKeinLoad and ITWriteprotected bracket that
' run.
Imports Microsoft.Win32
Imports system.math

Imports System.Data.SqlClient
Imports iTunesLib
imports AudioDjStudio

Imports System.Threading
Imports System.IO
imports Exit_Helper.ExitMod
imports Microsoft.VisualBasic.FileIO
imports GB_Helper

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' COM handle to iTunes, declared WithEvents so this class can handle its events; the delete
    ''' handler creates a new instance per attempt and calls Quit on it at the end.
    ''' </summary>
    Private WithEvents iTun As iTunesLib.iTunesApp



    ''' <summary>
    ''' Runs FindFiles on a background thread, so the process can exit without waiting for it; the
    ''' apartment state must be set before Start, which is the order used here.
    ''' </summary>
    Private Sub DateienListenBG()

        Dim oThread As New System.Threading.Thread(AddressOf FindFiles)

        With oThread
            .IsBackground = True
            .Priority = Threading.ThreadPriority.Normal
            .SetApartmentState(ApartmentState.STA)
            .Start()
        End With

    End Sub

    Private Sub DateienListenBG_Mobi()

        ' Only runs when avail_RAPI is set; StartTagsLesen_Mobi is called after the walk even when
        ' the top-level listing came back as Nothing.
        If avail_RAPI Then
            Dim Liste As OpenNETCF.Desktop.Communication.FileList = RAPI.EnumFiles(PlayerLib.MusicFolder & "*")
            If Liste IsNot Nothing Then
                For Each fl As OpenNETCF.Desktop.Communication.FileInformation In Liste
                    ' An error on a single entry is swallowed, so the rest of the listing is still
                    ' processed.
                    Try
                        ' Bit value 16 is the directory attribute, so any entry with that bit set
                        ' is walked as a folder, whatever its other attributes.
                        If (fl.FileAttributes And 16) = 16 Then 'Ordner

                            Dim add As String = fl.FileName
                            ' Folder paths are kept with a trailing backslash because
                            ' RecursiveOrdner appends file names and "*" directly to them; paths
                            ' here are joined by plain concatenation.
                            If Strings.Right(add, 1) <> "\" Then add += "\"
                            Arr_MobiOrdner.Add(PlayerLib.MusicFolder & add)
                            RecursiveOrdner(PlayerLib.MusicFolder & add)
                            My.Application.DoEvents()
                        Else
                            If fl.FileName.Contains(".") Then
                                ' The extension is the text after the last dot, so "Live.Set.MP3"
                                ' gives "mp3"; names without a dot never reach Split.
                                Dim t() As String = Split(fl.FileName, ".")
                                Dim Erweiterung As String = LCase(Trim(t(UBound(t))))
                                If Erweiterung = "mp3" OrElse Erweiterung = "wma" Then
                                    ' The lookup uses the lowercased full path, so ArrExistFiles
                                    ' must hold lowercased paths for known files to be skipped.
                                    If Not ArrExistFiles.Contains(LCase(PlayerLib.MusicFolder & fl.FileName)) Then
                                        ' Record layout is path|attributes|size|created|modified,
                                        ' with the dates as OLE Automation numbers; under a
                                        ' comma-decimal culture ToString gives "45000,5" and the
                                        ' Replace turns it into "45000.5", so the stored text no
                                        ' longer depends on the culture.
                                        Arr_MobiDateien.Add(PlayerLib.MusicFolder & fl.FileName & "|" & Format(fl.FileAttributes, "#####0") & "|" & fl.FileSize.ToString & "|" & Replace(fl.CreateTime.ToOADate.ToString, ",", ".") & "|" & Replace(fl.LastWriteTime.ToOADate.ToString, ",", "."))
                                    End If
                                End If

                            End If
                        End If
                    Catch : End Try
                    ' Pending window messages are processed between entries, so the form keeps
                    ' responding during a long device walk.
                    My.Application.DoEvents()
                Next
            End If

            StartTagsLesen_Mobi()


        End If


    End Sub

    ''' <summary>
    ''' Walks one device folder the same way as the top-level listing; Ordner must end with a
    ''' backslash because names and "*" are appended directly.
    ''' </summary>
    Private Sub RecursiveOrdner(ByVal Ordner As String)

        If avail_RAPI Then

            ' "\Windows\" is nine characters and "\Programme\" eleven, so these checks skip those
            ' trees and everything below them, in any letter case.
            If LCase(Strings.Left(Ordner, 9)) = LCase("\Windows\") Then Exit Sub
            If LCase(Strings.Left(Ordner, 11)) = LCase("\Programme\") Then Exit Sub


            My.Application.DoEvents()
            ' Reconnects if the link has dropped during the walk, before the enumeration that
            ' needs it.
            If RAPI.Connected = False Then RAPI.Connect(True, 10)

            Dim Liste As OpenNETCF.Desktop.Communication.FileList = Nothing
            ' A failed enumeration is treated like an empty folder, so an unreadable folder is
            ' skipped instead of ending the walk.
            Try : Liste = RAPI.EnumFiles(Ordner & "*")
            Catch ex As Exception
                Liste = Nothing
            End Try

            If Liste IsNot Nothing Then
                ' The outer Try ends only this folder's loop on an enumeration error, leaving the
                ' caller's walk to continue.
                Try
                    For Each fl As OpenNETCF.Desktop.Communication.FileInformation In Liste
                        Try
                            If (fl.FileAttributes And 16) = 16 Then 'Ordner

                                Dim add As String = Ordner & fl.FileName
                                If Strings.Right(add, 1) <> "\" Then add += "\"
                                Arr_MobiOrdner.Add(add)
                                RecursiveOrdner(add)
                                My.Application.DoEvents()
                            Else
                                If fl.FileName.Contains(".") Then
                                    Dim t() As String = Split(fl.FileName, ".")
                                    Dim Erweiterung As String = LCase(Trim(t(UBound(t))))
                                    If Erweiterung = "mp3" OrElse Erweiterung = "wma" Then
                                        If Not ArrExistFiles.Contains(LCase(Ordner & fl.FileName)) Then
                                            Arr_MobiDateien.Add(Ordner & fl.FileName & "|" & Format(fl.FileAttributes, "#####0") & "|" & fl.FileSize.ToString & "|" & Replace(fl.CreateTime.ToOADate.ToString, ",", ".") & "|" & Replace(fl.LastWriteTime.ToOADate.ToString, ",", "."))
                                        End If
                                    End If

                                End If
                            End If
                        Catch : End Try
                        My.Application.DoEvents()
                    Next
                Catch ex As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' After a yes/no confirmation, deletes the user playlists and music file tracks of the iPod
    ''' whose serial is stored in the button's Tag; the UI is locked for the run and unlocked in the
    ''' trailing block whether or not the iPod was found.
    ''' </summary>
    Private Sub btn_iPod_DelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_iPod_DelAll.Click

        If GBmsg(LangTxt(2453), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            setMainTaskbarMarquee(True)
            Dim tmpFiles As New ArrayList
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

            ' The ID3 panel's previous Enabled state is saved, so the end of the run restores it
            ' rather than forcing it on.
            Dim tmp As Boolean = ExpandablePanel_ID3Tag.Enabled
            ExpandablePanel_ID3Tag.Enabled = False

            Panel_Player.Enabled = False


            Tree1.Enabled = False

            Dim iPodDatei_VorhandenConnected As Boolean = False
            My.Application.DoEvents()
            WP.Entferne_DoppelteSource_Eintraege()

            DB.Pruefe_Alle_Player_Files(btn_iPod_DelAll.Tag)

            MakeDir(SessionTemp & "Artwork\")
            Dim Name_des_iPod As String = ""
            Dim iPod_Is_Mounted As Boolean = False

            ' Connected iPods are examined until the serial matches; each one visited is also
            ' added to SerienArray and its serial pair passed to DB.Update_iPod_Serialnumber.
            For Each iPod As SharePodLib.IPod In SharePodLib.IPod.GetAllConnectedIPods 'alle iPod durchlaufen
                Try

                    For Each pl As SharePodLib.Parsers.iTunesDB.Playlist In iPod.Playlists
                        ' The master playlist's name becomes the device name, which is later
                        ' compared with the iTunes source names.
                        If pl.IsMaster Then
                            Name_des_iPod = pl.Name
                            Exit For
                        End If
                    Next

                    If Name_des_iPod = "" Then Name_des_iPod = iPod.FileSystem.Name.ToString
                    ' Fields are joined with "¦": name, total size, free space and track count,
                    ' each followed by the separator.
                    Dim Befehl = Name_des_iPod & "¦", NameUndSeriennummer = Name_des_iPod & "¦" & FormatiertGroesse(iPod.FileSystem.TotalSize, "#") & "¦" & FormatiertGroesse(iPod.FileSystem.AvailableFreeSpace, "#") & "¦" & Format(iPod.Tracks.Count, "###########0") & "¦"

                    SerienArray.Add(NameUndSeriennummer)
                    DB.Update_iPod_Serialnumber("70¦" & iPod.DeviceInfo.SerialNumberForHashing.ToString, "70¦" & iPod.DeviceInfo.SerialNumber.ToString)
                    Dim iPod_Serial As String = "70¦" & iPod.DeviceInfo.SerialNumber.ToString

                    ' Tag holds "70¦" plus the serial, so only an iPod whose serial builds the
                    ' same string matches; on a match it becomes Me.iPod and the search stops.
                    If iPod_Serial = btn_iPod_DelAll.Tag Then
                        iPod_Is_Mounted = True
                        Me.iPod = iPod
                        Exit For
                    End If

                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    ' Only the missing-database error shows a message; other per-device errors go
                    ' to the console, and the next iPod is tried.
                    If LCase(ex.Message).Contains(LCase("iTunesDB file not found")) Then
                        GBmsg(LangTxt(2429), LangTxt(2430), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    End If
                End Try
            Next

            ' When no iPod matches, a hint sound plays and the handler goes straight to the
            ' cleanup.
            If iPod_Is_Mounted = False Then
                My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
            Else

                istiPodSync = True

                Dim iTunesMusicLib As iTunesLib.IITSource = Nothing
                Dim ipodProperty As iTunesLib.IITSource = Nothing
                Dim mainPlaylist As iTunesLib.IITPlaylist = Nothing

                ' The body normally runs once, because both the success path and the fall-through
                ' end with Exit Do; only a missing iTunes process restarts it through Continue Do,
                ' which closes and re-creates iTunes.
                Do

                    Me.TopMost = True

                    Console.WriteLine("Jetzt über iTunes hinzufügen...")

                    ' Any running iTunes is closed first; creating the COM object below then
                    ' starts a new instance.
                    Programm_Schliessen("itunes.exe")

                    ' Cleared before each attempt, so the dialog at the end reflects only the last
                    ' attempt.
                    ITWriteprotected = False

                    Dim iTun_Failed As Boolean = False
                    Try : iTun = New iTunesLib.iTunesApp
                    Catch ex As Exception
                        iTun_Failed = True
                    End Try

                    If iTun_Failed = False Then

                        My.Application.DoEvents()

                        Dim iTunProzess() As Process = Process.GetProcessesByName("iTunes")

                        ' With exactly one process found by name, that process is taken; otherwise
                        ' every process is scanned with a case-insensitive name compare, and any
                        ' process whose name cannot be read is skipped.
                        If iTunProzess.Length = 1 Then
                            iTunesProzess = iTunProzess(0)
                        Else
                            For Each p As Process In Process.GetProcesses
                                Try
                                    Dim ProzessName As String = p.ProcessName
                                    If LCase(ProzessName) = LCase("itunes") Then iTunesProzess = p : Exit For
                                Catch ex As Exception

                                End Try
                            Next
                        End If

                        If Not (iTunesProzess Is Nothing) Then
                            ' Show command 0 hides the iTunes main window (no user32 off Windows, so no window to hide).
                            Try : ShowWindow(iTunesProzess.MainWindowHandle, 0) : Catch ex As Exception : End Try
                        End If

                        If iTunesProzess Is Nothing Then Continue Do

                        SyncLock iTunesProzess
                            With iTun
                                Try : iTun.Windows(0).Visible = False : Catch ex As Exception : End Try
                                Try : iTun.Windows(1).Visible = False : Catch ex As Exception : End Try
                                Try : .BrowserWindow.Minimized = True : Catch ex As Exception : End Try
                                Try : .BrowserWindow.Visible = False : Catch ex As Exception : End Try
                                ' Polls the iTunes sources until one's name equals the iPod name;
                                ' Sources is indexed from 1, and ipodProperty keeps the first
                                ' named source seen.
                                Do Until iTunesMusicLib IsNot Nothing
                                    My.Application.DoEvents()
                                    Try : .BrowserWindow.Minimized = True : Catch ex As Exception : End Try
                                    Try : .BrowserWindow.Visible = False : Catch ex As Exception : End Try
                                    For i As Integer = 1 To iTun.Sources.Count
                                        Dim QuellName As String = ""
                                        Try : QuellName = iTun.Sources(i).Name : Catch ex As Exception : End Try
                                        If QuellName <> "" Then
                                            Console.WriteLine(QuellName)
                                            If ipodProperty Is Nothing Then ipodProperty = iTun.Sources(i)
                                            If QuellName = Name_des_iPod Then
                                                iTunesMusicLib = iTun.Sources(i)
                                                Exit For
                                            End If
                                        End If
                                    Next
                                    ' An iPod no longer connected never shows up in iTunes: the wait ends without it.
                                    If iTunesMusicLib Is Nothing AndAlso InStr("|" & GeraeteJetzt(), "|" & btn_iPod_DelAll.Tag & "|") = 0 Then Exit Do
                                Loop

                                My.Application.DoEvents()
                                Try : .BrowserWindow.Minimized = True : Catch ex As Exception : End Try
                                Try : .BrowserWindow.Visible = False : Catch ex As Exception : End Try

                            End With


                            TopMost = False
                            ' Deletion runs only when the iPod source was found; otherwise the
                            ' loop exits and nothing is deleted.
                            If (iTunesMusicLib Is Nothing) = False Then

                                Try
                                    Dim ipodPL As iTunesLib.IITPlaylist = Nothing
                                    Dim LastTrck_Deleted As Boolean = False
                                    ' Each successful delete restarts the enumeration because the
                                    ' playlist collection has changed, and a pass that deletes
                                    ' nothing ends the loop. A failed delete moves on to the next
                                    ' playlist. The "musik"/"music" playlist is remembered as
                                    ' ipodPL and never deleted, and neither are predefined
                                    ' playlists.
                                    Do
                                        LastTrck_Deleted = False
                                        For Each ippl As IITPlaylist In iTunesMusicLib.Playlists
                                            If (Trim(LCase(ippl.Name)) = "musik" Or Trim(LCase(ippl.Name)) = "music") AndAlso ipodPL Is Nothing Then ipodPL = ippl
                                            If ippl.Kind = ITPlaylistKind.ITPlaylistKindUser Then
                                                If isVordefiniertePlaylist(ippl.Name) = False Then
                                                    If Trim(LCase(ippl.Name)) = "musik" Or Trim(LCase(ippl.Name)) = "music" Then Continue For
                                                    Try : ippl.Delete() : Catch : Continue For : End Try
                                                    LastTrck_Deleted = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    Loop Until LastTrck_Deleted = False

                                    'Playlists gelöscht

                                    Dim LastTrck_Deleted2 As Boolean = False
                                    ' Tracks are removed from the music playlist one per pass, and
                                    ' non-file tracks are left in place; done triggers DoEvents on
                                    ' every sixth pass, once it exceeds 5. If no music playlist
                                    ' was found, ipodPL is Nothing, reading its Tracks throws, and
                                    ' the enclosing Catch ends the deletion.
                                    Dim done As Integer = 0
                                    Do
                                        LastTrck_Deleted2 = False
                                        For Each ippl As IITFileOrCDTrack In ipodPL.Tracks
                                            If ippl.Kind = ITTrackKind.ITTrackKindFile Then
                                                Try : ippl.Delete() : Catch : Continue For : End Try
                                                LastTrck_Deleted2 = True
                                                Exit For
                                            End If
                                        Next
                                        done += 1
                                        If done > 5 Then
                                            My.Application.DoEvents()
                                            done = 0
                                        End If
                                    Loop Until LastTrck_Deleted2 = False

                                Catch : End Try
                                Exit Do

                            End If
                        End SyncLock

                    End If

                    Exit Do
                Loop

            End If

            TopMost = False

            ' Quit is attempted on whatever iTunes instance was created, on every path.
            Try
                If (iTun Is Nothing) = False Then
                    Try : iTun.Quit() : Catch : End Try
                End If
            Catch : End Try


            ' Re-enables the controls that were disabled at the start, and the ID3 panel takes its
            ' saved state.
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
            ExpandablePanel_ID3Tag.Enabled = tmp
            Panel_Player.Enabled = True

            Tree1.Enabled = True

            Dim NodeName As String = ""
            ' The selected node's name is captured before tmr_BuildTree is enabled, so the node
            ' can be selected again by name; with no selection, the Catch leaves the name empty.
            Try : NodeName = Tree1.SelectedNode.Name : Catch : End Try

            For a As Integer = 0 To tmpFiles.Count - 1
                Try : File.Delete(tmpFiles(a)) : Catch : End Try

            Next

            ' The Artwork temp folder created at the start is deleted with its contents.
            Try : IO.Directory.Delete(SessionTemp & "Artwork\", True) : Catch : End Try

            WP.iPod_Temp_Bereinigung()
            WP.Update_PlayerSongCounts()

            My.Application.DoEvents()

            tmr_BuildTree.Enabled = True


            If NodeName <> "" Then
                Try
                    Tree1.SelectedNode = Tree1.FindNodeByName(NodeName)
                Catch ex As Exception

                End Try
            End If

            DarfKeinLoad = False

            istiPodSync = False

            setMainTaskbarMarquee(False)

            ' Shown only when ITWriteprotected became True after being cleared at the start of the
            ' last attempt; the dialog is modal and is disposed once it closes.
            If ITWriteprotected Then
                Dim NeuerDialog As New frm_iTunes_NichtManuell
                NeuerDialog.ShowDialog(Me)
                Try
                    NeuerDialog.Dispose()
                Catch ex As Exception

                End Try
            End If

            ' The completion sound plays synchronously unless it is turned off in the settings, so
            ' the handler returns only after the sound finishes.
            If CUsettings.NoCompleteSound = False Then
                My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
            End If
        End If
    End Sub

End Class
