' Runs background worker loops and jobs for a CD archive that share state with the UI through
' module-level variables. Each public warten_auf_ loop polls its trigger flags every 500 ms until
' CancelAllThreads is set, and calls its private job only when the job is not already running. The
' jobs push play counts to Windows Media Player and iTunes, pre-build cached CD list entries with
' Base64 covers, count CDs per category, and delete old cache files and empty folders. Results go
' back to the UI through shared lists, counters, MainStatusInfo and MainToDoCode codes. Further
' routines build an encrypted hardware fingerprint into cpacst, check stored licence values to set
' cpacto, send cpacst to the web service, and count invalid database entries.
Imports System.Data
Imports System.Data.OleDb
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.Collections
Imports System.IO
Imports System.Threading
Imports Microsoft.VisualBasic

Public Class cls_Threads
#Region "PlayCount"

    ''' <summary>
    ''' Re-entry guard for updateWMPiTunesPlaycount. It is set at the start of an update and cleared
    ''' as its last step, so the poll loop never starts a second update while one, including its
    ''' iTunes save, is still running.
    ''' </summary>
    Private isRunningSetzePlaycount As Boolean
    ''' <summary>
    ''' Poll loop for its own thread. Each pass handles at most one queued play-count entry, so a
    ''' backlog of 10 entries needs at least about 5 seconds. RunningThreadCount goes up on entry
    ''' and down on exit, so shutdown code can tell when every loop of this kind has left.
    ''' </summary>
    Public Sub warten_auf_WMPiTunesSetPlayCount()
        Interlocked.Increment(RunningThreadCount)

        Do Until CancelAllThreads
            ' The queue is created on first use so the Count check below never runs against
            ' Nothing.
            If Arr_PlayCountUpdater Is Nothing Then
                Arr_PlayCountUpdater = New System.Collections.ArrayList
            End If
            If isRunningSetzePlaycount = False And Arr_PlayCountUpdater.Count > 0 Then
                updateWMPiTunesPlaycount()
            End If
            System.Threading.Thread.Sleep(500)
            ' Pumps pending Windows messages on this thread before the next poll.
            My.Application.DoEvents()
        Loop
        Interlocked.Decrement(RunningThreadCount)
    End Sub

    ''' <summary>
    ''' Takes the oldest "path|count" entry from the queue. It writes the count to the matching
    ''' Windows Media Player library item and to the matching in-memory iTunes song, both matched by
    ''' file path without regard to case. If anything is flagged afterwards, it saves the iTunes
    ''' data.
    ''' </summary>
    Private Sub updateWMPiTunesPlaycount()
        isRunningSetzePlaycount = True
        ' cnt_BGaktivitaeten counts running background jobs. It is raised here and lowered once
        ' both lookups finish, before the iTunes save.
        cnt_BGaktivitaeten += 1
        Dim qtzCode As String = ""
        Dim neuerWert As Integer

        neuerWert = 0
        If Arr_PlayCountUpdater.Count > 0 Then
            'MusikDateien|10
            Dim zArr() As String = Split(Arr_PlayCountUpdater.Item(0), "|")
            Try
                ' The entry leaves the queue before it is processed. If a cancel interrupts a
                ' search, the same entry is appended again at the end of the queue, so the change
                ' is kept for a later run.
                Arr_PlayCountUpdater.RemoveAt(0)
            Catch ex As Exception
                Console.WriteLine("STOPP!") ' Breakpoint
            End Try
            qtzCode = zArr(0)
            ' Val reads only the leading number, so a non-numeric count becomes 0.
            neuerWert = Val(zArr(1))
            If avail_WMP And Not CUsettings.deaktivieren_WMP Then
                ' The player COM object is created on first use and kept in the shared WMPlayer
                ' variable for later calls.
                If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayerClass
                With WMPlayer
                    ' Linear scan of the whole media collection. The loop stops at the first item
                    ' whose sourceURL matches.
                    For k = 0 To .mediaCollection.getAll.count - 1
                        Dim wmp1 As WMPLib.IWMPMedia = Nothing
                        ' Checked for every item so a large library does not delay shutdown. The
                        ' count is re-queued as a plain integer with no separators.
                        If CancelAllThreads Then
                            Arr_PlayCountUpdater.Add(qtzCode & "|" & Format(neuerWert, "###################0"))
                            Exit For
                        End If
                        Try
                            wmp1 = .mediaCollection.getAll.Item(k)
                        Catch ex As Exception
                            ' Ignorieren
                        End Try
                        If wmp1 IsNot Nothing Then
                            If LCase(wmp1.sourceURL) = LCase(qtzCode) Then
                                Try
                                    ' A failed attribute write is ignored. MainToDoCode is still
                                    ' set to 3 after a path match, which tells the main side that
                                    ' a player item was matched.
                                    wmp1.setItemInfo("UserPlayCount", Format(neuerWert, "###########0"))
                                Catch ex As Exception
                                End Try
                                MainToDoCode = 3
                                Exit For
                            End If
                        End If
                    Next k
                End With
            End If
            If Not CancelAllThreads Then
                If avail_iTunes And Not CUsettings.deaktivieren_iTunes Then
                    ' Requests iTunes library loading from the main side with MainToDoCode = 1,
                    ' then waits and pumps messages until iTunesLib_Inited turns True. This wait
                    ' has no timeout.
                    If Not iTunesLib_Inited Then
                        MainToDoCode = 1 'iTunes MediaLib initialisieren
                        Do While iTunesLib_Inited = False
                            My.Application.DoEvents()
                        Loop
                    End If
                    ' Walks the in-memory song array and stops at the first file name that matches
                    ' the path, ignoring case.
                    For l = 0 To UBound(iTunesData.Song)
                        If CancelAllThreads Then
                            Arr_PlayCountUpdater.Add(qtzCode & "|" & Format(neuerWert, "###################0"))
                            Exit For
                        End If
                        With iTunesData.Song(l)
                            If LCase(.Filename) = LCase(qtzCode) Then
                                ' Only the in-memory song changes here. The song's NeedUpdate and
                                ' iTunesData.NeedUpdate mark it for the save at the end of this
                                ' method.
                                .PlayedCount = neuerWert
                                MainToDoCode = 2
                                .NeedUpdate = True
                                iTunesData.NeedUpdate = True
                                Exit For
                            End If
                        End With
                    Next l
                End If

            End If
        End If
        cnt_BGaktivitaeten -= 1
        ' The save runs whenever iTunesData.NeedUpdate is True, including flags set outside this
        ' method.
        If iTunesData.NeedUpdate Then
            WP.iTunesDB_aktualisieren_und_speichern()
        End If
        ' Cleared last so the poll loop cannot start another update while the save is still in
        ' progress.
        isRunningSetzePlaycount = False
    End Sub
#End Region

#Region "PreCache CDs"
    ''' <summary>
    ''' Poll loop for the CD list cache. A request (Jetzt_PreLoadCDs) that arrives during a run
    ''' first sets CancelPreLoadCDs, which stops the running pass. The request stays pending, and
    ''' after PreLoad_CDs resets its flags in its Finally block, the next poll starts a fresh run.
    ''' </summary>
    Public Sub warten_auf_PreLoadCDs()
        Interlocked.Increment(RunningThreadCount)
        Do Until CancelAllThreads
            If Jetzt_PreLoadCDs = True And PreLoadCDsLaeuft = True Then
                CancelPreLoadCDs = True
            End If
            If Jetzt_PreLoadCDs = True And PreLoadCDsLaeuft = False And CancelPreLoadCDs = False Then
                ' Trigger and abort request are cleared before the run starts, so a request made
                ' during the run leads to another pass.
                Jetzt_PreLoadCDS_Abbrechen = False
                Jetzt_PreLoadCDs = False
                Call PreLoad_CDs()
                ' The finish time is stored as an OLE Automation date number.
                Zuletzt_preLoaded = Now.ToOADate
            End If
            Thread.Sleep(500)
            If CancelAllThreads = True Then Exit Do
        Loop
        Interlocked.Decrement(RunningThreadCount)
    End Sub


    ''' <summary>
    ''' Fills three parallel shared lists for CDs not yet cached: ListInfoIDs holds the CD id,
    ''' ListInfoImages the Base64 cover at the current cover size, and ListInfo a "¦"-separated text
    ''' record. Index i in each list belongs to the same CD, so all three are always added to
    ''' together. CDs already in ListInfoIDs are skipped, so repeated runs only add CDs that are
    ''' new.
    ''' </summary>
    Private Sub PreLoad_CDs()
        ' Stays True until the Finally block. The poll loop reads it to decide between starting a
        ' run and cancelling the current one.
        PreLoadCDsLaeuft = True
        cnt_BGaktivitaeten += 1
        System.Console.WriteLine("PreLoad gestartet")
        Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = oConn
        Dim dbR As OleDbDataReader = Nothing

        Try
        oConn.Open()

        ' In the non-classical view, collects the CDID of every CD that is not yet in ListInfoIDs.
        Dim ListOhneKategorie = New ArrayList
        If CUsettings.CDs.Ansicht.Classical = False Then
            cmd.CommandText = "SELECT CDID FROM CDS WHERE CDID<>''"
            dbR = cmd.ExecuteReader
            Do While dbR.Read
                Dim mCDID As String = dbR.GetString(0)
                Dim idx As Integer = -2
                Try
                    idx = ListInfoIDs.IndexOf(mCDID)
                Catch ex As Exception
                    ' A lookup that throws ends this scan early instead of aborting the whole
                    ' preload.
                    Exit Do
                End Try
                If idx < 0 Then ListOhneKategorie.Add(mCDID)
            Loop
            dbR.Close()
        End If


        ' LastID is the most recent uncached CD that started an entry. Entries are only written
        ' when the next CD id appears, so LastID is used after the loop to write the final CD.
        Dim LastID As String = ""
        Dim ThisImageFormat As System.Drawing.Imaging.ImageFormat = Drawing.Imaging.ImageFormat.Jpeg
        ' Placeholder images in Base64, built once per run for each cover size. They are used when
        ' no cover file can be found or made: size 1 uses 65 px, 2 uses 80, 3 uses 95, 4 uses 110,
        ' and any other size uses 50.
        Dim Kein_Cover_65 As String = ImageToBase64String(My.Resources.Kein_Cover_65, Drawing.Imaging.ImageFormat.Png)
        Dim Kein_Cover_80 As String = ImageToBase64String(My.Resources.Kein_Cover_80, Drawing.Imaging.ImageFormat.Png)
        Dim Kein_Cover_95 As String = ImageToBase64String(My.Resources.Kein_Cover_95, Drawing.Imaging.ImageFormat.Png)
        Dim Kein_Cover_110 As String = ImageToBase64String(My.Resources.Kein_Cover_110, Drawing.Imaging.ImageFormat.Png)
        Dim Kein_Cover_50 As String = ImageToBase64String(My.Resources.Kein_Cover_50, Drawing.Imaging.ImageFormat.Png)

        ' Wraps the shared lists in synchronized wrappers, so each single call from this thread
        ' and from readers on other threads is serialized.
        If Not ListInfoImages.IsSynchronized Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
        If Not ListInfoIDs.IsSynchronized Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
        If Not ListInfo.IsSynchronized Then ListInfo = ArrayList.Synchronized(ListInfo)
        ' One joined query returns every CD with its first tracks, sorted by CD id and then track
        ' number, so all rows of one CD arrive together.
        Dim Sql As String = "SELECT CDS.CDID, CDS.DLabel, CDS.DArtist, CDS.DGenre, CDS.DNo1, CDS.DNo2, CDS.TrackCount, CDS.Wertung, Tracks.TrackNo, Tracks.TArtist, Tracks.TTitle, Tracks.TLFormated "
        Sql = Sql & "FROM CDS, Tracks "
        ' Only tracks numbered below CoverSize + 5 are fetched. For example, CoverSize 2 gives
        ' TrackNo < 7, which means at most tracks 1 to 6 for each CD.
        Sql = Sql & "WHERE Tracks.CDID=CDS.CDID AND Tracks.TrackNo<" & Format(CUsettings.CDs.Ansicht.CoverSize + 5, "")
        Sql = Sql & " ORDER BY CDS.CDID ASC, Tracks.TrackNo ASC"
        cmd.CommandText = Sql
        dbR = cmd.ExecuteReader

        Dim ccCDCount As Integer = 0
        ' True while rows of a newly started, uncached CD are read. Rows of CDs that are already
        ' cached leave it False, so their tracks are skipped.
        Dim isFirstTrack As Boolean = False
        ' Holds the id from the previous row. A different id on the current row means the previous
        ' CD is complete.
        Dim vCDID As String = "" ' Aktueller ID-Wert
        Dim vDLabel As String = ""
        Dim vDArtist As String = ""
        Dim vDGenre As String = ""
        Dim vDNo1 As String = ""
        Dim vDNo2 As String = ""
        Dim vTrackNr As String = ""
        Dim vTChoose As String = ""
        Dim vWertung As String = ""
        Dim abgebrochen As Boolean = False
        Do While dbR.Read

            Dim nwID As String = dbR.GetString(dbR.GetOrdinal("CDID"))
            ' On an id change, the previous CD is written out first if it is set and not yet
            ' cached. Then the new CD's header fields are read from this same row.
            If nwID <> vCDID Then
                If Not (vCDID = "") And ListInfoIDs.IndexOf(vCDID) < 0 Then
                    Dim ImageToLoad As String = ""
                    Dim cos As Integer = 0
                    ' Chooses the small cover file and its pixel size for the current cover size.
                    ' Sizes 1 to 4 add a suffix such as "_2.jpg"; any other size uses the plain
                    ' "<id>.jpg".
                    Select Case CUsettings.CDs.Ansicht.CoverSize
                        Case 1
                            ImageToLoad = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_1.jpg"
                            cos = 65
                        Case 2
                            ImageToLoad = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_2.jpg"
                            cos = 80
                        Case 3
                            ImageToLoad = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_3.jpg"
                            cos = 95
                        Case 4
                            ImageToLoad = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_4.jpg"
                            cos = 110
                        Case Else
                            ImageToLoad = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & ".jpg"
                            cos = 50
                    End Select
                    ' If the sized cover file is missing, it is made by scaling the Medium cover,
                    ' or the Large one if there is no Medium cover. If neither exists, the
                    ' placeholder is used below.
                    If Not System.IO.File.Exists(ImageToLoad) Then
                        ' Irgend ein anderes vorhandnees Cover nutzen
                        Dim orgCover As String = ""
                        If System.IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & vCDID & ".jpg") Then
                            orgCover = GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & vCDID & ".jpg"
                        ElseIf System.IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & vCDID & ".jpg") Then
                            orgCover = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & vCDID & ".jpg"
                        End If
                        If orgCover <> "" Then
                            Call StandardBildResize(orgCover, ImageToLoad, cos, cos)
                        End If
                    End If
                    Dim targetCover As String = ""
                    If System.IO.File.Exists(ImageToLoad) Then
                        ThisImageFormat = Drawing.Imaging.ImageFormat.Jpeg
                        ' FileShare.Delete still lets other code delete the file during the read.
                        ' The image is re-encoded to JPEG Base64 inside both Using blocks, so the
                        ' stream stays open while the image is in use.
                        Using chImageStream As New System.IO.FileStream(ImageToLoad, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Delete)
                            Using chImage As Image = Image.FromStream(chImageStream)
                                targetCover = ImageToBase64String(chImage, Drawing.Imaging.ImageFormat.Jpeg)
                            End Using
                        End Using
                    Else
                        ThisImageFormat = Drawing.Imaging.ImageFormat.Png
                        ' No cover file, so the PNG placeholder for the same size mapping is used.
                        Select Case CUsettings.CDs.Ansicht.CoverSize
                            Case 1
                                targetCover = Kein_Cover_65
                            Case 2
                                targetCover = Kein_Cover_80
                            Case 3
                                targetCover = Kein_Cover_95
                            Case 4
                                targetCover = Kein_Cover_110
                            Case Else
                                targetCover = Kein_Cover_50
                        End Select
                    End If

                    If Not ListInfoImages.IsSynchronized Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
                    If Not ListInfoIDs.IsSynchronized Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
                    If Not ListInfo.IsSynchronized Then ListInfo = ArrayList.Synchronized(ListInfo)

                    ' The three adds keep the lists index-aligned. ListInfo holds label, artist,
                    ' genre, DNo1, DNo2, track count, rating and the track lines, with the track
                    ' lines joined by CRLF.
                    ListInfoImages.Add(targetCover)
                    ListInfoIDs.Add(vCDID)
                    ListInfo.Add(vDLabel & "¦" & vDArtist & "¦" & vDGenre & "¦" & vDNo1 & "¦" & vDNo2 & "¦" & vTrackNr & "¦" & vWertung & "¦" & vTChoose)
                    ' Cache time per CD is measured from Begin_CacheCD, which was set when this
                    ' CD's first row was read. Only positive durations update min, max and the
                    ' history.
                    If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                        CUsettings.PerformanceIndex.CacheCDDuration = WP.TimeDouble() - CUsettings.PerformanceIndex.Begin_CacheCD
                        If CUsettings.PerformanceIndex.CacheCDDuration > 0 Then
                            If CUsettings.PerformanceIndex.CacheCDDuration > CUsettings.PerformanceIndex.CacheCDDuration_Max Then CUsettings.PerformanceIndex.CacheCDDuration_Max = CUsettings.PerformanceIndex.CacheCDDuration
                            ' A minimum of 0 or less counts as not yet set, so the first positive
                            ' duration becomes the minimum.
                            If CUsettings.PerformanceIndex.CacheCDDuration_Min <= 0 Or CUsettings.PerformanceIndex.CacheCDDuration < CUsettings.PerformanceIndex.CacheCDDuration_Min Then
                                CUsettings.PerformanceIndex.CacheCDDuration_Min = CUsettings.PerformanceIndex.CacheCDDuration
                            End If
                            If CUsettings.PerformanceIndex.CacheCDData Is Nothing Then CUsettings.PerformanceIndex.CacheCDData = New ArrayList
                            If Not CUsettings.PerformanceIndex.CacheCDData.IsSynchronized Then CUsettings.PerformanceIndex.CacheCDData = ArrayList.Synchronized(CUsettings.PerformanceIndex.CacheCDData)
                            ' Keeps the history to at most 1,000,000 entries by dropping the
                            ' oldest ones before adding a new one.
                            Do
                                If CUsettings.PerformanceIndex.CacheCDData.Count > 999999 Then
                                    CUsettings.PerformanceIndex.CacheCDData.RemoveAt(0)
                                Else
                                    Exit Do
                                End If
                            Loop
                            CUsettings.PerformanceIndex.CacheCDData.Add(Format(CUsettings.PerformanceIndex.CacheCDDuration, "#################0"))
                        End If
                    End If
                End If
                ' Only a CD that is not yet cached starts a new entry. For a cached CD,
                ' isFirstTrack becomes False and its remaining rows are ignored.
                Dim vLAB = ListInfoIDs.IndexOf(nwID)
                If vLAB < 0 Then
                    LastID = nwID
                    isFirstTrack = True
                    ccCDCount += 1
                    If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                        CUsettings.PerformanceIndex.Begin_CacheCD = WP.TimeDouble()
                    End If
                    ' Header fields are cleared first, so no value from the previous CD can carry
                    ' over into this one.
                    vDLabel = ""
                    vDArtist = ""
                    vDGenre = ""
                    vDNo1 = ""
                    vDNo2 = ""
                    vWertung = ""
                    vTrackNr = ""
                    vTChoose = ""

                    vDLabel = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("DLabel")))
                    ' The status line shows the running count of newly cached CDs after the text
                    ' from language entry 2704, for example "... 1,234".
                    MainStatusInfo = GB_Helper.LangTxt(2704) & " " & Format(ccCDCount, "###,###,##0")
                    vTrackNr = Format(dbR.GetValue(dbR.GetOrdinal("TrackCount")), "###########0")
                    vDArtist = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("DArtist")))
                    vDGenre = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("DGenre")))
                    vDNo1 = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("DNo1")))
                    vDNo2 = Format(dbR.GetValue(dbR.GetOrdinal("DNo2")), "###########0")
                    vWertung = Format(dbR.GetValue(dbR.GetOrdinal("Wertung")), "##0")

                    Dim MaxTracks = CUsettings.CDs.Ansicht.CoverSize + 5
                    If MaxTracks > CInt(vTrackNr) Then MaxTracks = CInt(vTrackNr)
                    Dim nwTrackNo As Integer = dbR.GetValue(dbR.GetOrdinal("TrackNo"))
                    Dim nwArtist As String = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("TArtist")))
                    ' A track artist equal to the CD artist is left out; any other artist is
                    ' written as a prefix. For example, track 3 by a guest artist becomes "3.
                    ' Guest - Song  (4:05)".
                    If nwArtist = vDArtist Then
                        nwArtist = ""
                    Else
                        nwArtist = nwArtist & " - "
                    End If
                    vTChoose = Format(nwTrackNo, "") & ". " & nwArtist & Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("TTitle"))) & "  (" & dbR.GetString(dbR.GetOrdinal("TLFormated")) & ")"

                Else
                    isFirstTrack = False
                End If
            ElseIf isFirstTrack Then
                ' Each further row of the same uncached CD adds one more track line after a CRLF.
                Dim newTNo As Integer = dbR.GetValue(dbR.GetOrdinal("TrackNo"))
                Dim newTArtist As String = Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("TArtist")))
                If newTArtist = vDArtist Then
                    newTArtist = ""
                Else
                    newTArtist = newTArtist & " - "
                End If
                vTChoose &= vbCrLf & Format(newTNo, "") & ". " & newTArtist & Restore_Sonderzeichen_CCD(dbR.GetString(dbR.GetOrdinal("TTitle"))) & "  (" & dbR.GetString(dbR.GetOrdinal("TLFormated")) & ")"
            End If
            ' Stores this row's id for the change test on the next row.
            vCDID = nwID
            ' Checked after every row. The run stops on a global cancel, a restart request, an
            ' explicit abort, or when the CD form is no longer the active form. abgebrochen then
            ' stops the final CD from being written, since its track list may be incomplete.
            If CancelAllThreads Or CancelPreLoadCDs Or Jetzt_PreLoadCDS_Abbrechen Or ActiveFormName <> "frm_CDs" Then
                abgebrochen = True
                Exit Do
            End If
        Loop
        dbR.Close()

        '----------------------------------------------
        ' Letztes Element hinzufügen
        Dim vLABLast = ListInfoIDs.IndexOf(LastID)
        ' Writes the last new CD, which the loop never reaches because no later id follows it. It
        ' is skipped after an abort, or if LastID was already written during the loop. The
        ' v-fields still hold this CD's data, because rows of cached CDs never overwrite them.
        If vLABLast < 0 And LastID <> "" And Not abgebrochen Then
            vCDID = LastID
            Dim ImagesrcPath As String = ""
            Dim checkCoverSize As Integer = 0
            Select Case CUsettings.CDs.Ansicht.CoverSize
                Case 1
                    ImagesrcPath = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_1.jpg"
                    checkCoverSize = 65
                Case 2
                    ImagesrcPath = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_2.jpg"
                    checkCoverSize = 80
                Case 3
                    ImagesrcPath = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_3.jpg"
                    checkCoverSize = 95
                Case 4
                    ImagesrcPath = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & "_4.jpg"
                    checkCoverSize = 110
                Case Else
                    ImagesrcPath = GlobalSettings.Ordner_Datenbank & "Cover\Small\" & vCDID & ".jpg"
                    checkCoverSize = 50
            End Select
            ' Same cover search and on-demand scaling as inside the loop.
            If Not System.IO.File.Exists(ImagesrcPath) Then
                Dim orgCover2 As String = ""
                If System.IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & vCDID & ".jpg") Then
                    orgCover2 = GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & vCDID & ".jpg"
                ElseIf System.IO.File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & vCDID & ".jpg") Then
                    orgCover2 = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & vCDID & ".jpg"
                End If
                If orgCover2 <> "" Then
                    Call StandardBildResize(orgCover2, ImagesrcPath, checkCoverSize, checkCoverSize)
                End If
            End If
            Dim ThisCover As String = ""
            ' Reads the cover as JPEG Base64, or uses the size-matched placeholder when no file
            ' exists.
            If System.IO.File.Exists(ImagesrcPath) Then


                ThisImageFormat = Drawing.Imaging.ImageFormat.Jpeg
                Using chImageStream As New System.IO.FileStream(ImagesrcPath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Delete)
                    Using chImage As Image = Image.FromStream(chImageStream)
                        ThisCover = ImageToBase64String(chImage, Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                End Using
            Else
                ThisImageFormat = Drawing.Imaging.ImageFormat.Png
                Select Case CUsettings.CDs.Ansicht.CoverSize
                    Case 1
                        ThisCover = Kein_Cover_65
                    Case 2
                        ThisCover = Kein_Cover_80
                    Case 3
                        ThisCover = Kein_Cover_95
                    Case 4
                        ThisCover = Kein_Cover_110
                    Case Else
                        ThisCover = Kein_Cover_50
                End Select
            End If
            If Not ListInfoImages.IsSynchronized Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            If Not ListInfoIDs.IsSynchronized Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            If Not ListInfo.IsSynchronized Then ListInfo = ArrayList.Synchronized(ListInfo)
            ' Same index-aligned add to the three lists, and the same performance bookkeeping, as
            ' for the CDs written inside the loop.
            ListInfoImages.Add(ThisCover)
            ListInfoIDs.Add(vCDID)
            ListInfo.Add(vDLabel & "¦" & vDArtist & "¦" & vDGenre & "¦" & vDNo1 & "¦" & vDNo2 & "¦" & vTrackNr & "¦" & vWertung & "¦" & vTChoose)
            If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
                CUsettings.PerformanceIndex.CacheCDDuration = WP.TimeDouble() - CUsettings.PerformanceIndex.Begin_CacheCD
                If CUsettings.PerformanceIndex.CacheCDDuration > 0 Then
                    If CUsettings.PerformanceIndex.CacheCDDuration > CUsettings.PerformanceIndex.CacheCDDuration_Max Then CUsettings.PerformanceIndex.CacheCDDuration_Max = CUsettings.PerformanceIndex.CacheCDDuration
                    If CUsettings.PerformanceIndex.CacheCDDuration_Min <= 0 Or CUsettings.PerformanceIndex.CacheCDDuration < CUsettings.PerformanceIndex.CacheCDDuration_Min Then
                        CUsettings.PerformanceIndex.CacheCDDuration_Min = CUsettings.PerformanceIndex.CacheCDDuration
                    End If
                    If CUsettings.PerformanceIndex.CacheCDData Is Nothing Then CUsettings.PerformanceIndex.CacheCDData = New ArrayList
                    If Not CUsettings.PerformanceIndex.CacheCDData.IsSynchronized Then CUsettings.PerformanceIndex.CacheCDData = ArrayList.Synchronized(CUsettings.PerformanceIndex.CacheCDData)
                    Do
                        If CUsettings.PerformanceIndex.CacheCDData.Count > 999999 Then
                            CUsettings.PerformanceIndex.CacheCDData.RemoveAt(0)
                        Else
                            Exit Do
                        End If
                    Loop
                    CUsettings.PerformanceIndex.CacheCDData.Add(Format(CUsettings.PerformanceIndex.CacheCDDuration, "#################0"))
                End If
            End If
        End If
        Catch ex As Exception
            ' Any exception ends the run and only its message goes to the console. Entries added
            ' before the error stay in the lists.
            Console.WriteLine(ex.Message)
        Finally
            ' Finally closes the connection and resets every run flag, so the poll loop can start
            ' the next requested run even after an error.
            oConn.Close()
            oConn.Dispose()
            MainStatusInfo = ""
            cnt_BGaktivitaeten -= 1
            System.Console.WriteLine("PreLoad beendet")
            CancelPreLoadCDs = False
            Jetzt_PreLoadCDS_Abbrechen = False
            PreLoadCDsLaeuft = False
        End Try
    End Sub
    ''' <summary>
    ''' Scales Source to fit within PixelX by PixelY, keeping the aspect ratio and never enlarging
    ''' it, and saves the result as a JPEG with quality JPGQualitaet (default 87) to Destination.
    ''' Load, draw and save errors are all swallowed, so a missing Destination afterwards is the
    ''' only visible sign of failure.
    ''' </summary>
    Private Sub StandardBildResize(ByVal Source As String, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 87)

        If System.IO.File.Exists(Source) Then
            Dim sPictureFile = New PictureBox()
            Dim PictureLoaded As Boolean = False
            Try
                ' The file is read fully into memory first, so the Image does not keep the source
                ' file locked.
                sPictureFile.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Source)))
                PictureLoaded = True
            Catch ex As Exception
            End Try
            If PictureLoaded Then

                Dim AspectX As Integer = sPictureFile.Image.PhysicalDimension.Width
                Dim AspectY As Integer = sPictureFile.Image.PhysicalDimension.Height
                Dim AspectDPI As Integer = sPictureFile.Image.HorizontalResolution
                Dim AspectUpdate As Single = 1
                ' The scale factor is the larger of width/PixelX and height/PixelY. For example,
                ' 400×300 into 80×80 gives 5 and 3.75, so the factor is 5 and the result is 80×60.
                ' A factor below 1 is raised to 1, so smaller images keep their size.
                If AspectX = AspectY Then
                    AspectUpdate = AspectX / PixelX
                Else
                    Dim AU As Single = AspectX / PixelX
                    Dim AV As Single = AspectY / PixelY
                    If AU > AV Then AspectUpdate = AU Else AspectUpdate = AV
                End If
                If AspectUpdate < 1 Then AspectUpdate = 1
                Dim NewSizeY = CInt(AspectY / AspectUpdate)
                Dim NewSizeX = CInt(AspectX / AspectUpdate)
                ' Clamps both sides to at least one pixel, so extreme aspect ratios still produce
                ' a valid bitmap.
                If NewSizeY < 1 Then NewSizeY = 1
                If NewSizeX < 1 Then NewSizeX = 1
                ' New destination bitmap
                Dim formGrafik As New Bitmap(NewSizeX, NewSizeY)
                Dim gpGrafik As System.Drawing.Graphics = Graphics.FromImage(formGrafik)
                ' High-quality bicubic scaling and compositing for the downscaled cover.
                gpGrafik.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                gpGrafik.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

                gpGrafik.DrawRectangle(Pens.White, -5, -5, formGrafik.Width + 10, formGrafik.Height + 10)
                Try
                    gpGrafik.DrawImage(sPictureFile.Image, 0, 0, NewSizeX, NewSizeY)
                Catch ex As Exception
                End Try
                gpGrafik.Dispose()


                ' Into JPEG-Format pressen
                Dim jpegEncoder As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
                Dim aEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression

                Dim jpegParams As New System.Drawing.Imaging.EncoderParameters(1)
                ' Sets the JPEG quality as a Long value, which the Quality encoder parameter
                ' expects.
                Dim jpegParam As System.Drawing.Imaging.EncoderParameter = New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, CLng(JPGQualitaet))
                jpegParams.Param(0) = jpegParam


                ' Save at once (the jpg is 3 Times smaler :o)
                Try
                    ' FileMode.Create overwrites an existing Destination file.
                    Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
                        formGrafik.Save(fs, jpegEncoder, jpegParams)
                    End Using
                Catch ex As Exception
                End Try

                Try
                    formGrafik.Dispose()
                Catch ex As Exception

                End Try
            End If
            Try
                sPictureFile.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns the first installed GDI+ encoder whose MIME type exactly equals mimeType, or Nothing
    ''' if there is none.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo()
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Saves the image in the given format to memory and returns the bytes as Base64 text. On any
    ''' error it returns "", and callers store that result as it is.
    ''' </summary>
    Private Function ImageToBase64String(image As Image, format As Imaging.ImageFormat) As String
        Dim base64String As String = ""

        Try
            ' Convert Image to byte[]
            Dim imageStream = New System.IO.MemoryStream
            image.Save(imageStream, format)
            ' Convert byte[] to Base64 String
            base64String = Convert.ToBase64String(imageStream.ToArray())
            imageStream.Close()
            imageStream.Dispose()
            imageStream = Nothing
        Catch ex As Exception
        End Try

        Return base64String
    End Function

    ''' <summary>
    ''' Decodes Base64 text back into an Image. Text that is not valid Base64 makes
    ''' Convert.FromBase64String throw.
    ''' </summary>
    Private Function ImageFromBase64String(base64 As String) As Image
        Dim imageStream = New System.IO.MemoryStream(Convert.FromBase64String(base64))
        Dim img = Image.FromStream(imageStream)

        imageStream.Close()
        Return img
    End Function
    ''' <summary>
    ''' Builds the same CRLF-joined track list as PreLoad_CDs, but for a single CD and with its own
    ''' query. zDBr is replaced by a new reader and closed before returning. The command's
    ''' parameters are cleared before and after, so cmd can be reused by the caller.
    ''' </summary>
    Private Function getTrackInfos(ByVal DID As String, ByVal DArtist As String, ByVal cmd As OleDbCommand, ByVal zDBr As OleDbDataReader) As String
        Dim retText As String = ""
        Dim nwArtist As String
        ' OleDb binds "?" placeholders by position; "@CDID" is only a label. The track number
        ' limit matches the one in the preload query.
        cmd.CommandText = "SELECT TrackNo, TArtist, TTitle, TLFormated FROM Tracks WHERE CDID=? AND TrackNo<" & Format(CUsettings.CDs.Ansicht.CoverSize + 5, "") & " ORDER BY TrackNo ASC"
        cmd.Parameters.Clear()
        ' A DID of Nothing is passed as "".
        cmd.Parameters.AddWithValue("@CDID", If(DID, ""))
        zDBr = cmd.ExecuteReader
        Do While zDBr.Read
            nwArtist = Restore_Sonderzeichen(zDBr.GetString(zDBr.GetOrdinal("TArtist")))
            If nwArtist = DArtist Then
                nwArtist = ""
            Else
                nwArtist = nwArtist & " - "
            End If
            If retText = "" Then
                retText = Format(zDBr.GetValue(zDBr.GetOrdinal("TrackNo")), "") & ". " & nwArtist & Restore_Sonderzeichen(zDBr.GetString(zDBr.GetOrdinal("TTitle"))) & "  (" & zDBr.GetString(zDBr.GetOrdinal("TLFormated")) & ")"
            Else
                retText = retText & vbCrLf & Format(zDBr.GetValue(zDBr.GetOrdinal("TrackNo")), "") & ". " & nwArtist & Restore_Sonderzeichen(zDBr.GetString(zDBr.GetOrdinal("TTitle"))) & "  (" & zDBr.GetString(zDBr.GetOrdinal("TLFormated")) & ")"
            End If
        Loop
        zDBr.Close()
        cmd.Parameters.Clear()
        Return retText
    End Function
    ''' <summary>
    ''' Replaces escape sequences "&lt;#n&gt;" with the character whose code is n; for example,
    ''' "Rock&lt;#38&gt;Roll" becomes "Rock&amp;Roll". Each pass finds the first "&lt;#" and the
    ''' next "&gt;", then replaces every copy of that exact sequence. It stops when no "&lt;#"
    ''' remains or none is followed by "&gt;".
    ''' </summary>
    Public Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim New_Text As String = Text
        Dim Org As String = Text
        Dim z As String
        Dim n As Integer
        Dim e As Integer
        e = InStr(1, Org, "<#")
        Do While e > 0
            e = InStr(1, Org, "<#")
            If e > 0 Then
                n = InStr(e + 1, Org, ">")
                If n <= 0 Then Exit Do
                z = Mid(Org, e, n - e + 1)
                z = Left(z, Len(z) - 1) : z = Right(z, Len(z) - 2)
                ' Val reads the leading digits of the code between "<#" and ">".
                n = Val(z)
                Org = Replace(Org, "<#" & z & ">", Chr(n), 1, -1, CompareMethod.Binary)
            End If
        Loop
        New_Text = Org
        Return New_Text
    End Function
    ''' <summary>
    ''' Same escape restoring as Restore_Sonderzeichen. The CD preload calls this one.
    ''' </summary>
    Public Function Restore_Sonderzeichen_CCD(ByVal Text As String) As String
        Dim New_Text As String = Text
        Dim Org As String = Text
        Dim z As String
        Dim n As Integer
        Dim e As Integer
        e = InStr(1, Org, "<#")
        Do While e > 0
            e = InStr(1, Org, "<#")
            If e > 0 Then
                n = InStr(e + 1, Org, ">")
                If n <= 0 Then Exit Do
                z = Mid(Org, e, n - e + 1)
                z = Left(z, Len(z) - 1) : z = Right(z, Len(z) - 2)
                n = Val(z)
                Org = Replace(Org, "<#" & z & ">", Chr(n), 1, -1, CompareMethod.Binary)
            End If
        Loop
        New_Text = Org
        Return New_Text
    End Function
#End Region

#Region "CDs Zählen"
    ''' <summary>
    ''' Poll loop for the CD counts. A request that arrives while a count is running stays pending
    ''' and is handled on a later poll, after CDsZaehlen_Laeuft is cleared.
    ''' </summary>
    Public Sub warten_auf_CDZaehlen()
        Interlocked.Increment(RunningThreadCount)
        Do Until CancelAllThreads

            If Jetzt_CDs_Zaehlen = True And CDsZaehlen_Laeuft = False Then
                Jetzt_CDs_Zaehlen = False
                Call CDsZaehlen()
                ' The finish time is stored as an OLE Automation date number.
                Zuletzt_gezaehlt = Now.ToOADate
            End If
            Thread.Sleep(500)
            My.Application.DoEvents()
            If CancelAllThreads = True Then Exit Do
        Loop
        Interlocked.Decrement(RunningThreadCount)

    End Sub
    ''' <summary>
    ''' Rebuilds ZaehlerErgebnisse_CDs_Array as "key|count" lines in this order: the total
    ''' (KATEALLE); CDs with an empty KateID or 'KATEOHNE' (KATEOHNE); one line per category id;
    ''' and, once CDs are loaded, one line per ZaehlerCDs_ToDo entry.
    ''' ZaehlerErgebnisse_CDs_verfuegbar stays False while the list is rebuilt.
    ''' </summary>
    Private Sub CDsZaehlen()
        CDsZaehlen_Laeuft = True
        cnt_BGaktivitaeten += 1
        ZaehlerErgebnisse_CDs_verfuegbar = False
        ' A new list object replaces the old one instead of clearing it.
        ZaehlerErgebnisse_CDs_Array = New ArrayList
        Dim KateArr = GB_Helper.DB.getAllKateIDs


        Dim oConn As OleDb.OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = oConn
        Dim dbR As OleDbDataReader = Nothing

        oConn.Open()
        Dim Zähler As Integer = 0
        '--- Die CDs zählen ----------------
        cmd.CommandText = "SELECT COUNT(ID) FROM CDS"
        dbR = cmd.ExecuteReader
        Zähler = 0
        dbR.Read()
        Try
            ' A failed read of the COUNT value leaves the count at 0.
            Zähler = Val(dbR.Item(0))
        Catch ex As Exception
        End Try

        dbR.Close()
        ZaehlerErgebnisse_CDs_Array.Add("KATEALLE|" & Format(Zähler, "###########0"))

        cmd.CommandText = "SELECT COUNT(ID) FROM CDS WHERE KateID='' OR KateID='KATEOHNE'"
        dbR = cmd.ExecuteReader
        Zähler = 0
        dbR.Read()
        Try
            Zähler = Val(dbR.Item(0))
        Catch ex As Exception
        End Try

        dbR.Close()
        ZaehlerErgebnisse_CDs_Array.Add("KATEOHNE|" & Format(Zähler, "###########0"))

        For l = 0 To KateArr.Count - 1
            ' The category id is passed as a positional parameter.
            cmd.CommandText = "SELECT COUNT(ID) FROM CDS WHERE KateID=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@KateID", KateArr.Item(l).ToString)
            dbR = cmd.ExecuteReader
            Zähler = 0
            dbR.Read()
            Try
                Zähler = Val(dbR.Item(0))
            Catch ex As Exception
            End Try
            dbR.Close()
            ZaehlerErgebnisse_CDs_Array.Add(KateArr.Item(l).ToString & "|" & Format(Zähler, "###########0"))
        Next
        cmd.Parameters.Clear()

        Dim haderror = False
        If Loaded_CDs Then
            Try
                For l = 0 To ZaehlerCDs_ToDo.Count - 1
                    Dim zArr() As String = Split(ZaehlerCDs_ToDo.Item(l).ToString, "|")
                    Zähler = 0
                    cmd.CommandText = "SELECT COUNT(ID) FROM CDS WHERE " & zArr(1)
                    dbR = cmd.ExecuteReader
                    Zähler = 0
                    dbR.Read()
                    Try
                        Zähler = Val(dbR.Item(0))
                    Catch ex As Exception
                    End Try
                    dbR.Close()
                    ZaehlerErgebnisse_CDs_Array.Add(zArr(0) & "|" & Format(Zähler, "###########0"))
                Next
            Catch ex As Exception
                ' Any error here stops the remaining custom counts and marks the results as not
                ' available.
                haderror = True
            End Try
        End If

        oConn.Close()
        oConn.Dispose()
        cnt_BGaktivitaeten -= 1
        ZaehlerErgebnisse_CDs_verfuegbar = Not haderror
        CDsZaehlen_Laeuft = False
        ' After an error the trigger is set again, so the poll loop retries about 500 ms later.
        If haderror = True Then
            Jetzt_CDs_Zaehlen = True
        End If
    End Sub
#End Region

#Region "checkAktivierung"
    ''' <summary>
    ''' After a 3 s delay, builds the hardware fingerprint, encrypts it into cpacst, and checks
    ''' stored licence values. If the check passes, it sets cpacto and writes the licence data to
    ''' the registry; otherwise it updates the PDoc counter. cpacru is set when the method finishes.
    ''' </summary>
    Public Sub checkAktivierung()
        Threading.Thread.Sleep(3000)
        Dim Data As ArrayList = New ArrayList
        Dim imu As Integer = 0
        Dim Macadr1 As Boolean = False
        Dim Macadr2 As Boolean = False
        Dim Macadr3 As Boolean = False
        Dim Macadr4 As Boolean = False
        Dim Macadr5 As Boolean = False
        Dim ram1 As Boolean = False
        Dim Proz1 As Boolean = False
        Dim Proz2 As Boolean = False
        Dim Proz3 As Boolean = False
        Dim Proz4 As Boolean = False
        Dim Proz5 As Boolean = False
        Dim MB1 As Boolean = False
        Dim MB2 As Boolean = False
        Dim MB3 As Boolean = False
        Dim GC1 As Boolean = False
        Dim GC2 As Boolean = False
        Dim GC3 As Boolean = False
        Dim GC4 As Boolean = False
        ' Takes up to five Ethernet or Wi-Fi adapters whose names do not contain "Bluetooth",
        ' tagged N1 to N5 in enumeration order, each with its MAC address text.
        For Each Nwi As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
            Select Case Nwi.NetworkInterfaceType
                Case System.Net.NetworkInformation.NetworkInterfaceType.Ethernet, System.Net.NetworkInformation.NetworkInterfaceType.Ethernet3Megabit, System.Net.NetworkInformation.NetworkInterfaceType.FastEthernetFx, System.Net.NetworkInformation.NetworkInterfaceType.FastEthernetT, System.Net.NetworkInformation.NetworkInterfaceType.GigabitEthernet, System.Net.NetworkInformation.NetworkInterfaceType.Wireless80211
                    If InStr(LCase(Nwi.Name), LCase("Bluetooth")) = 0 Then
                        imu += 1
                        Try
                            Data.Add("N" & Format(imu, "0") & ":" & Nwi.GetPhysicalAddress.ToString)
                        Catch ex As Exception
                        End Try
                        If imu >= 5 Then Exit For
                    End If
            End Select
        Next
        ' Fills the remaining adapter slots with a fixed dummy, so there are always five N
        ' entries.
        Do Until imu >= 5
            imu += 1
            Try
                Data.Add("N" & Format(imu, "0") & ":ZZZZZZZZZZZZ")
            Catch ex As Exception
            End Try
        Loop
        Data.Sort()

        Try
            ' Total physical memory in MiB, rounded. For example, 8589934592 bytes gives
            ' "R1:8192".
            Data.Add("R1:" & Format(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024, "#################0"))
        Catch ex As Exception
        End Try

        ' WMI queries for processor, baseboard and video controller. Every non-null property of
        ' interest becomes a tagged entry: P1 to P5, M1 to M3 and G1 to G4.
        Dim mosWin As System.Management.ManagementObjectSearcher = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_Processor")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "Manufacturer"
                                Try
                                    Data.Add("P1:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "SocketDesignation"
                                Try
                                    Data.Add("P2:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "Name"
                                Dim tmpwort As String = moPd.Value.ToString
                                ' Collapses runs of spaces in the processor name to a single
                                ' space.
                                Do While InStr(tmpwort, "  ") > 0
                                    tmpwort = Replace(tmpwort, "  ", " ")
                                Loop
                                Try
                                    Data.Add("P4:" & tmpwort)
                                Catch ex As Exception
                                End Try
                            Case "ProcessorId"
                                Try
                                    Data.Add("P5:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "NumberOfCores"
                                Try
                                    Data.Add("P3:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If
        mosWin = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_BaseBoard")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "Manufacturer"
                                Try
                                    ' Baseboard values are stored in upper case.
                                    Data.Add("M1:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                            Case "Product"
                                Try
                                    Data.Add("M2:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                            Case "SerialNumber"
                                Try
                                    Data.Add("M3:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If
        mosWin = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_VideoController")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "AdapterRAM"
                                Try
                                    ' AdapterRAM in bytes, converted to MiB and rounded.
                                    Data.Add("G3:" & Format(CDbl(moPd.Value) / 1024 / 1024, "#################0"))
                                Catch ex As Exception
                                End Try
                            Case "Caption"
                                Try
                                    Data.Add("G2:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "DriverVersion"
                                Try
                                    Data.Add("G4:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "VideoProcessor"
                                Try
                                    Data.Add("G1:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If

        ' Records which tags have appeared, so default entries are added only for tags that are
        ' missing.
        For imu = 0 To Data.Count - 1
            Dim Eintrag As String = Left(Data.Item(imu), 2)
            Select Case Eintrag
                Case "R1"
                    ram1 = True
                Case "N1"
                    Macadr1 = True
                Case "N2"
                    Macadr2 = True
                Case "N3"
                    Macadr3 = True
                Case "N4"
                    Macadr4 = True
                Case "N5"
                    Macadr5 = True
                Case "P1"
                    Proz1 = True
                Case "P2"
                    Proz2 = True
                Case "P3"
                    Proz3 = True
                Case "P4"
                    Proz4 = True
                Case "P5"
                    Proz5 = True
                Case "M1"
                    MB1 = True
                Case "M2"
                    MB2 = True
                Case "M3"
                    MB3 = True
                Case "G1"
                    GC1 = True
                Case "G2"
                    GC2 = True
                Case "G3"
                    GC3 = True
                Case "G4"
                    GC4 = True
            End Select
        Next
        If ram1 = False Then Data.Add("R1:0")
        If Macadr1 = False Then Data.Add("N1:000000000000")
        If Macadr2 = False Then Data.Add("N2:000000000000")
        If Macadr3 = False Then Data.Add("N3:000000000000")
        If Macadr4 = False Then Data.Add("N4:000000000000")
        If Macadr5 = False Then Data.Add("N5:000000000000")
        If Proz1 = False Then Data.Add("P1:unbekannt")
        If Proz2 = False Then Data.Add("P2:unbekannt")
        If Proz3 = False Then Data.Add("P3:0")
        If Proz4 = False Then Data.Add("P3:unbekannt")
        If Proz5 = False Then Data.Add("P4:unbekannt")
        If MB1 = False Then Data.Add("M1:unbekannt")
        If MB2 = False Then Data.Add("M2:unbekannt")
        If MB3 = False Then Data.Add("M3:unbekannt")

        If GC1 = False Then Data.Add("G1:unbekannt")
        If GC2 = False Then Data.Add("G2:unbekannt")
        If GC3 = False Then Data.Add("G3:0")
        If GC4 = False Then Data.Add("G4:unbekannt")

        ' Sorting orders the entries by tag (G, M, N, P, R), so the fixed indices below select the
        ' groups. When each tag occurs once, that means 0–3 G, 4–6 M, 7–11 N, 12–16 P and 17 R.
        Data.Sort()

        ' Entries inside a group are joined with "|", and the groups are separated by "¦".
        Dim tstdummy1 As String = Data.Item(0) & "|" & Data.Item(1) & "|" & Data.Item(2) & "|" & Data.Item(3) & "¦"
        tstdummy1 += Data.Item(4) & "|" & Data.Item(5) & "|" & Data.Item(6) & "¦"
        tstdummy1 += Data.Item(7) & "|" & Data.Item(8) & "|" & Data.Item(9) & "|" & Data.Item(10) & "|" & Data.Item(11) & "¦"
        tstdummy1 += Data.Item(12) & "|" & Data.Item(13) & "|" & Data.Item(14) & "|" & Data.Item(15) & "|" & Data.Item(16) & "¦"
        tstdummy1 += Data.Item(17)

        ' The encrypted fingerprint is kept in cpacst, which AktivierungBestaetigen sends to the
        ' service.
        tstdummy1 = GB_Helper.GBFF.EncryptString128Bit(tstdummy1, "YOUR_ENCRYPTION_KEY", True)
        cpacst = tstdummy1

        Dim zpc As Double = 0
        Dim ipc As Double = 0
        Dim spc As Double = 0
        Dim mpc As Double = 0
        Randomize()
        zpc = Rnd() * 2000
        zpc = Math.Round(zpc, 0) + 500
        ipc = Rnd() * 2000
        ipc = Math.Round(ipc, 0) + 500
        spc = Rnd() * 2000
        spc = Math.Round(spc, 0) + 500
        Randomize()
        mpc = Rnd() * 8
        mpc = Math.Round(mpc, 0) + 9991 - zpc - ipc - spc
        zpc = 0
        ipc = 0
        spc = 0
        mpc = 0

        Try
            ' Reads four numbers: the digits of the decrypted licence file, the digits of the
            ' decrypted tool file, and two registry DWORDs. Any value that cannot be read stays 0.
            zpc = Val(GB_Helper.GBFunc.AllowedChars(GB_Helper.GBFF.DecryptString128Bit(File.ReadAllText(GB_Helper.Folders.GBLicencesPfad & GB_Helper.Product.GUID & ".lic", System.Text.Encoding.Unicode), "YOUR_ENCRYPTION_KEY", True), "0123456789"))
        Catch ex As Exception
        End Try
        Try
            ipc = Val(GB_Helper.GBFunc.AllowedChars(GB_Helper.GBFF.DecryptString128Bit(File.ReadAllText(GB_Helper.Arbeitspfad & "Toolsaca5.cto", System.Text.Encoding.Unicode), "YOUR_ENCRYPTION_KEY", True), "0123456789"))
        Catch ex As Exception
        End Try
        Try
            spc = GB_Helper.GBReg.ReadDWord(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & GB_Helper.Product.GUID, "Authorization", 0)
        Catch ex As Exception
        End Try
        Try
            mpc = GB_Helper.GBReg.ReadDWord(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "Prefix", 0)
        Catch ex As Exception
        End Try
        ' The check passes when the four values add up to more than 9990 and less than 10000. In
        ' that case the encrypted licence code and the fingerprint are written under the product's
        ' uninstall key.
        If zpc + ipc + spc + mpc > 9990 And zpc + ipc + spc + mpc < 10000 Then
            cpacto = True
            GB_Helper.GBReg.WriteString(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & GB_Helper.Product.GUID, GB_Helper.Product.GUID & "1", GB_Helper.GBFF.EncryptString128Bit(GB_Helper.ProductSetting.LizCode, "YOUR_ENCRYPTION_KEY", True))
            GB_Helper.GBReg.WriteString(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & GB_Helper.Product.GUID, GB_Helper.Product.GUID & "2", cpacst)
        Else
            ' Otherwise, the PDoc counter kept in two registry places is set to one more than the
            ' larger stored value, and a negative value is treated as 9, which gives 10. Both
            ' places are written when they differ or when the new value is below 11.
            Dim pVert As Double = 0
            Dim pVert2 As Double = 0
            Dim pVert3 As Double = 0
            pVert = GB_Helper.GBReg.ReadDWord(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & GB_Helper.Product.GUID, "PDoc", 0)
            pVert2 = GB_Helper.GBReg.ReadDWord(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "PDoc", 0)
            pVert3 = pVert
            If pVert2 > pVert3 Then pVert3 = pVert2
            If pVert3 < 0 Then pVert3 = 9
            pVert3 = pVert3 + 1
            If (pVert = pVert2) = False Or pVert3 < 11 Then
                GB_Helper.GBReg.WriteDWord(GB_Helper.HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & GB_Helper.Product.GUID, "PDoc", pVert3)
                GB_Helper.GBReg.WriteDWord(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "PDoc", pVert3)
            End If
        End If

        cpacru = True
    End Sub

    ''' <summary>
    ''' Builds the same encrypted fingerprint into cpacst as checkAktivierung, but without the
    ''' delay, the licence checks or the registry writes.
    ''' </summary>
    Public Sub getcpacstonly()
        Dim Data As ArrayList = New ArrayList
        Dim imu As Integer = 0
        Dim Macadr1 As Boolean = False
        Dim Macadr2 As Boolean = False
        Dim Macadr3 As Boolean = False
        Dim Macadr4 As Boolean = False
        Dim Macadr5 As Boolean = False
        Dim ram1 As Boolean = False
        Dim Proz1 As Boolean = False
        Dim Proz2 As Boolean = False
        Dim Proz3 As Boolean = False
        Dim Proz4 As Boolean = False
        Dim Proz5 As Boolean = False
        Dim MB1 As Boolean = False
        Dim MB2 As Boolean = False
        Dim MB3 As Boolean = False
        Dim GC1 As Boolean = False
        Dim GC2 As Boolean = False
        Dim GC3 As Boolean = False
        Dim GC4 As Boolean = False
        For Each Nwi As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
            Select Case Nwi.NetworkInterfaceType
                Case System.Net.NetworkInformation.NetworkInterfaceType.Ethernet, System.Net.NetworkInformation.NetworkInterfaceType.Ethernet3Megabit, System.Net.NetworkInformation.NetworkInterfaceType.FastEthernetFx, System.Net.NetworkInformation.NetworkInterfaceType.FastEthernetT, System.Net.NetworkInformation.NetworkInterfaceType.GigabitEthernet, System.Net.NetworkInformation.NetworkInterfaceType.Wireless80211
                    If InStr(LCase(Nwi.Name), LCase("Bluetooth")) = 0 Then
                        imu += 1
                        Try
                            Data.Add("N" & Format(imu, "0") & ":" & Nwi.GetPhysicalAddress.ToString)
                        Catch ex As Exception
                        End Try
                        If imu >= 5 Then Exit For
                    End If
            End Select
        Next
        Do Until imu >= 5
            imu += 1
            Try
                Data.Add("N" & Format(imu, "0") & ":ZZZZZZZZZZZZ")
            Catch ex As Exception
            End Try
        Loop
        Data.Sort()

        Try
            Data.Add("R1:" & Format(My.Computer.Info.TotalPhysicalMemory / 1024 / 1024, "#################0"))
        Catch ex As Exception
        End Try

        Dim mosWin As System.Management.ManagementObjectSearcher = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_Processor")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "Manufacturer"
                                Try
                                    Data.Add("P1:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "SocketDesignation"
                                Try
                                    Data.Add("P2:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "Name"
                                Dim tmpwort As String = moPd.Value.ToString
                                Do While InStr(tmpwort, "  ") > 0
                                    tmpwort = Replace(tmpwort, "  ", " ")
                                Loop
                                Try
                                    Data.Add("P4:" & tmpwort)
                                Catch ex As Exception
                                End Try
                            Case "ProcessorId"
                                Try
                                    Data.Add("P5:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "NumberOfCores"
                                Try
                                    Data.Add("P3:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If
        mosWin = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_BaseBoard")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "Manufacturer"
                                Try
                                    Data.Add("M1:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                            Case "Product"
                                Try
                                    Data.Add("M2:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                            Case "SerialNumber"
                                Try
                                    Data.Add("M3:" & UCase(moPd.Value.ToString))
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If
        mosWin = Nothing
        Try
            mosWin = New System.Management.ManagementObjectSearcher("Select * from Win32_VideoController")
        Catch ex As Exception
        End Try
        If mosWin IsNot Nothing Then
            For Each moMainboard As System.Management.ManagementObject In mosWin.Get
                For Each moPd As System.Management.PropertyData In moMainboard.Properties
                    If moPd.Value IsNot Nothing Then
                        Select Case moPd.Name.ToString
                            Case "AdapterRAM"
                                Try
                                    Data.Add("G3:" & Format(CDbl(moPd.Value) / 1024 / 1024, "#################0"))
                                Catch ex As Exception
                                End Try
                            Case "Caption"
                                Try
                                    Data.Add("G2:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "DriverVersion"
                                Try
                                    Data.Add("G4:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                            Case "VideoProcessor"
                                Try
                                    Data.Add("G1:" & moPd.Value.ToString)
                                Catch ex As Exception
                                End Try
                        End Select
                    End If
                Next
            Next
        End If

        For imu = 0 To Data.Count - 1
            Dim Eintrag As String = Left(Data.Item(imu), 2)
            Select Case Eintrag
                Case "R1"
                    ram1 = True
                Case "N1"
                    Macadr1 = True
                Case "N2"
                    Macadr2 = True
                Case "N3"
                    Macadr3 = True
                Case "N4"
                    Macadr4 = True
                Case "N5"
                    Macadr5 = True
                Case "P1"
                    Proz1 = True
                Case "P2"
                    Proz2 = True
                Case "P3"
                    Proz3 = True
                Case "P4"
                    Proz4 = True
                Case "P5"
                    Proz5 = True
                Case "M1"
                    MB1 = True
                Case "M2"
                    MB2 = True
                Case "M3"
                    MB3 = True
                Case "G1"
                    GC1 = True
                Case "G2"
                    GC2 = True
                Case "G3"
                    GC3 = True
                Case "G4"
                    GC4 = True
            End Select
        Next
        If ram1 = False Then Data.Add("R1:0")
        If Macadr1 = False Then Data.Add("N1:000000000000")
        If Macadr2 = False Then Data.Add("N2:000000000000")
        If Macadr3 = False Then Data.Add("N3:000000000000")
        If Macadr4 = False Then Data.Add("N4:000000000000")
        If Macadr5 = False Then Data.Add("N5:000000000000")
        If Proz1 = False Then Data.Add("P1:unbekannt")
        If Proz2 = False Then Data.Add("P2:unbekannt")
        If Proz3 = False Then Data.Add("P3:0")
        If Proz4 = False Then Data.Add("P3:unbekannt")
        If Proz5 = False Then Data.Add("P4:unbekannt")
        If MB1 = False Then Data.Add("M1:unbekannt")
        If MB2 = False Then Data.Add("M2:unbekannt")
        If MB3 = False Then Data.Add("M3:unbekannt")

        If GC1 = False Then Data.Add("G1:unbekannt")
        If GC2 = False Then Data.Add("G2:unbekannt")
        If GC3 = False Then Data.Add("G3:0")
        If GC4 = False Then Data.Add("G4:unbekannt")

        Data.Sort()

        Dim tstdummy1 As String = Data.Item(0) & "|" & Data.Item(1) & "|" & Data.Item(2) & "|" & Data.Item(3) & "¦"
        tstdummy1 += Data.Item(4) & "|" & Data.Item(5) & "|" & Data.Item(6) & "¦"
        tstdummy1 += Data.Item(7) & "|" & Data.Item(8) & "|" & Data.Item(9) & "|" & Data.Item(10) & "|" & Data.Item(11) & "¦"
        tstdummy1 += Data.Item(12) & "|" & Data.Item(13) & "|" & Data.Item(14) & "|" & Data.Item(15) & "|" & Data.Item(16) & "¦"
        tstdummy1 += Data.Item(17)

        tstdummy1 = GB_Helper.GBFF.EncryptString128Bit(tstdummy1, "YOUR_ENCRYPTION_KEY", True)
        cpacst = tstdummy1
    End Sub

    ''' <summary>
    ''' After 3 s, sends the product name, the encrypted licence code, the network licence setting
    ''' and cpacst to GBService.PDaktiver, and stores the integer result in cpacbc. If getIP returns
    ''' "" or fails, nothing is sent and cpacbc is left unchanged. The three flags at the end are
    ''' set in both cases.
    ''' </summary>
    Public Sub AktivierungBestaetigen()
        Threading.Thread.Sleep(3000)
        Dim NWErg As String = ""
        Try
            NWErg = GBService.getIP
        Catch ex As Exception
        End Try
        If NWErg <> "" Then
            Try
                ' Allows the service call up to 30000 ms.
                GBService.Timeout = 30000
            Catch ex As Exception
            End Try

            Dim Ergebnis As Integer = 0
            Try
                Ergebnis = GBService.PDaktiver(GB_Helper.Product.Name, GB_Helper.GBFF.EncryptString128Bit(GB_Helper.ProductSetting.LizCode, "YOUR_ENCRYPTION_KEY", True), GB_Helper.ProductSetting.NetworkLizenz, cpacst)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            cpacbc = Ergebnis
        End If
        cpacbl = False
        cpacbf = True
        cpacba = False
    End Sub
#End Region
#Region "CheckeckUngEinträge"
    ''' <summary>
    ''' After a 10 s delay, deletes CDs that have zero length and zero tracks. It then counts rows
    ''' in CDS, Tracks and Musik_Dateien with leading or trailing spaces in text fields, and music
    ''' files whose artist ends in an escaped character followed by an article. If the total is
    ''' above 0, it sets MainToDoCode to 4.
    ''' </summary>
    Public Sub CheckUngEintraege()
        Threading.Thread.Sleep(10000)
        Console.WriteLine("Start ungültige Einträge")
        ' LIKE ' %' finds a leading space and '% ' finds a trailing one.
        Dim SqlC As String = "SELECT COUNT(ID) FROM CDS WHERE " & _
                             "(DArtist LIKE ' %' OR DArtist LIKE '% ') OR " & _
                             "(DAlbum LIKE ' %' OR DAlbum LIKE '% ') OR " & _
                             "(DGenre LIKE ' %' OR DGenre LIKE '% ')"
        Dim SqlT As String = "SELECT COUNT(ID) FROM Tracks WHERE " & _
                            "(TArtist LIKE ' %' OR TArtist LIKE '% ') OR " & _
                            "(TTitle LIKE ' %' OR TTitle LIKE '% ') OR " & _
                            "(Komponist LIKE ' %' OR Komponist LIKE '% ') OR " & _
                            "(Dirigent LIKE ' %' OR Dirigent LIKE '% ') OR " & _
                            "(Orchester LIKE ' %' OR Orchester LIKE '% ')"
        Dim SqlM As String = "SELECT COUNT(ID) FROM Musik_Dateien WHERE " & _
                            "(Album LIKE ' %' OR Album LIKE '% ') OR " & _
                            "(Artist LIKE ' %' OR Artist LIKE '% ') OR " & _
                            "(Title LIKE ' %' OR Title LIKE '% ') OR " & _
                            "(Genre LIKE ' %' OR Genre LIKE '% ') OR " & _
                            "(Komponist LIKE ' %' OR Komponist LIKE '% ') OR " & _
                            "(Dirigent LIKE ' %' OR Dirigent LIKE '% ') OR " & _
                            "(Orchester LIKE ' %' OR Orchester LIKE '% ')"
        ' The artist is stored with escape sequences, so the patterns match the escape text itself
        ' followed by The, Der, Die or Das, with or without a space.
        Dim SqlMThe As String = "SELECT COUNT(ID) FROM Musik_Dateien WHERE " & _
                    "(Artist LIKE '%<#44>The' OR Artist LIKE '%<#44> The') OR " & _
                    "(Artist LIKE '%<#44>Der' OR Artist LIKE '%<#44> Der') OR " & _
                    "(Artist LIKE '%<#44>Die' OR Artist LIKE '%<#44> Die') OR " & _
                    "(Artist LIKE '%<#44>Das' OR Artist LIKE '%<#44> Das')"
        Dim gesAnz As Double = 0
        Dim oConn As OleDb.OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = oConn
        Dim dbR As OleDbDataReader = Nothing

        oConn.Open()
        cmd.CommandText = "DELETE FROM CDS WHERE DLength=0 AND TrackCount=0"
        Try
            ' Every step has its own Try, so one failing statement does not stop the others. A
            ' query that fails to run adds nothing to the total.
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        cmd.CommandText = SqlC
        Try
            dbR = cmd.ExecuteReader
        Catch ex As Exception
        End Try
        Try
            dbR.Read()
        Catch ex As Exception
        End Try
        Try
            ' The counts are added together; only whether the total is above 0 is used.
            gesAnz += Val(dbR.Item(0))
        Catch ex As Exception
        End Try
        Try
            dbR.Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = SqlT
        Try
            dbR = cmd.ExecuteReader
        Catch ex As Exception
        End Try
        Try
            dbR.Read()
        Catch ex As Exception
        End Try
        Try
            gesAnz += Val(dbR.Item(0))
        Catch ex As Exception
        End Try
        Try
            dbR.Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = SqlM
        Try
            dbR = cmd.ExecuteReader
        Catch ex As Exception
        End Try
        Try
            dbR.Read()
        Catch ex As Exception
        End Try
        Try
            gesAnz += Val(dbR.Item(0))
        Catch ex As Exception
        End Try
        Try
            dbR.Close()
        Catch ex As Exception
        End Try

        cmd.CommandText = SqlMThe
        Try
            dbR = cmd.ExecuteReader
        Catch ex As Exception
        End Try
        Try
            dbR.Read()
        Catch ex As Exception
        End Try
        Try
            gesAnz += Val(dbR.Item(0))
        Catch ex As Exception
        End Try
        Try
            dbR.Close()
        Catch ex As Exception
        End Try

        Try
            oConn.Close()
        Catch ex As Exception
        End Try
        Try
            oConn.Dispose()
        Catch ex As Exception
        End Try
        If gesAnz > 0 Then
            MainToDoCode = 4
        End If
        Console.WriteLine("Ende ungültige Einträge")
    End Sub
#End Region

#Region "CacheBereinigen"

    ''' <summary>
    ''' Poll loop for cache cleanup. Each request runs CacheBereinigen once.
    ''' </summary>
    Public Sub warten_auf_CacheBereinigen()
        Interlocked.Increment(RunningThreadCount)
        Do Until CancelAllThreads

            If JetztCacheBereinigen = True And CacheBereinigunglaeuft = False Then
                JetztCacheBereinigen = False
                Call CacheBereinigen()
            End If
            Thread.Sleep(500)
            My.Application.DoEvents()
            If CancelAllThreads = True Then Exit Do
        Loop
        Interlocked.Decrement(RunningThreadCount)

    End Sub

    ''' <summary>
    ''' Set for the whole cleanup run, so the poll loop does not start an overlapping one.
    ''' </summary>
    Private CacheBereinigunglaeuft As Boolean
    ''' <summary>
    ''' Returns the whole-day OLE Automation serial of a date, and the default 31 Dec 1950 stands
    ''' for today. Two dates 7 days apart give serials that differ by 7.
    ''' </summary>
    Private Function Date2Serial(Optional ByVal Datum As DateTime = #12/31/1950#) As Double
        If Datum = #12/31/1950# Then Datum = Now()
        Dim Result As Double = Int(Datum.Date.ToOADate())
        Return Result
    End Function
    ''' <summary>
    ''' Runs three cleanups in order. It deletes cache files not written for 7 days, except those in
    ''' lyrics and samples folders. It deletes "*.mp3~" files in the folders of music files listed
    ''' in the database. It removes empty subfolders of the standard music folder.
    ''' </summary>
    Private Sub CacheBereinigen()
        CacheBereinigunglaeuft = True
        Dim maxTage As Integer = 7
        LastCachCleanRun = Now().ToOADate

        If CacheOrdner <> "" Then
            If Directory.Exists(CacheOrdner) Then
                Dim CacheDateien() As String = Nothing
                Try
                    CacheDateien = Directory.GetFiles(CacheOrdner, "*.*", IO.SearchOption.AllDirectories)
                Catch ex As Exception
                End Try
                If CacheDateien IsNot Nothing Then
                    If CacheDateien.Length > 0 Then
                        ' d is today's serial and x is the number of whole days since the last
                        ' write. A file written 8 days ago gives x = 8 and is deleted; one written
                        ' 6 days ago is kept.
                        Dim d As Double = Date2Serial(Now.Date)
                        For i = 0 To UBound(CacheDateien)
                            ' Paths that contain \lyrics\ or \samples\ are skipped, ignoring case.
                            If LCase(CacheDateien(i)).Contains("\lyrics\") = False And LCase(CacheDateien(i)).Contains("\samples\") = False Then
                                Dim fInfo As FileInfo = Nothing
                                Try
                                    fInfo = New FileInfo(CacheDateien(i))
                                Catch ex As Exception
                                    ' Ignorieren
                                End Try
                                If fInfo IsNot Nothing Then
                                    Dim cDateTime As DateTime = Now()
                                    Try
                                        ' If LastWriteTime cannot be read, the current time is
                                        ' used, so x is 0 and the file is kept.
                                        cDateTime = fInfo.LastWriteTime
                                    Catch ex As Exception
                                    End Try
                                    Dim x = d - Date2Serial(cDateTime.Date)
                                    If CInt(x) >= maxTage Then ' 7 Tage nicht berührt
                                        Try
                                            ' Resets the file attributes to normal, so a read-only
                                            ' file does not block the delete.
                                            SetAttr(CacheDateien(i), vbNormal)
                                        Catch ex As Exception
                                        End Try
                                        Try
                                            System.IO.File.Delete(CacheDateien(i))
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            End If
                        Next i
                    End If
                End If
            End If
        End If
        Dim qDir As New ArrayList
        Dim LoescheDateien As New ArrayList
        Dim Dir1() As String = Nothing
        Dim q As Integer

        Dim oConn As OleDb.OleDbConnection = New OleDbConnection(oConnConStr)
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = oConn
        Dim dbR As OleDbDataReader = Nothing
        ' Collects the distinct, existing folders of all music files listed in the database.
        cmd.CommandText = "SELECT Source FROM Musik_Dateien"
        oConn.Open()
        dbR = cmd.ExecuteReader
        Do While dbR.Read()
            Dim zOrder As String = ""
            Try
                ' Source paths are stored escaped, so they are restored before the folder is taken
                ' from them.
                zOrder = GB_Helper.GBFF.FolderNameFromFilename(Restore_Sonderzeichen(dbR.GetString(dbR.GetOrdinal("Source"))))
            Catch ex As Exception
            End Try
            If zOrder <> "" Then

                If Not qDir.Contains(zOrder) Then
                    If Directory.Exists(zOrder) Then qDir.Add(zOrder)
                End If
            End If
        Loop
        dbR.Close()
        oConn.Close()
        oConn.Dispose()


        If qDir.Count > 0 Then
            For ig = 0 To qDir.Count - 1
                Dir1 = Nothing
                Try
                    ' Only the folder itself is searched for "*.mp3~" files, not its subfolders.
                    Dir1 = IO.Directory.GetFiles(qDir.Item(ig), "*.mp3~", IO.SearchOption.TopDirectoryOnly)
                Catch ex As Exception
                End Try
                If Dir1 IsNot Nothing AndAlso Dir1.Length > 0 Then
                    For q = 0 To UBound(Dir1)
                        LoescheDateien.Add(Dir1(q))
                    Next q
                End If
            Next
        End If

        If LoescheDateien.Count > 0 Then
            For ij = 0 To LoescheDateien.Count - 1
                Try
                    System.IO.File.Delete(LoescheDateien.Item(ij))
                Catch ex As Exception
                End Try
            Next
        End If

        ' Standard Musikordner auf leere Ordner überprüfen und entfernen
        Dim SubOrdner() As String = Nothing
        Try
            ' Lists all subfolders at any depth under StandardMusikpfad. If that fails, SubOrdner
            ' stays Nothing and this step is skipped.
            SubOrdner = IO.Directory.GetDirectories(CUsettings.StandardMusikpfad, "*.*", IO.SearchOption.AllDirectories)
        Catch ex As Exception
        End Try
        If SubOrdner IsNot Nothing AndAlso SubOrdner.Length > 0 Then
            Dim i As Integer = 0
            Dim GelöschteUnterordner As ArrayList
            ' Four passes (i = 0 to 3), because removing an empty folder can leave its parent
            ' empty. For A\B\C where only C is empty, pass 1 deletes C, pass 2 deletes B and pass
            ' 3 deletes A.
            Do While i <= 3
                GelöschteUnterordner = New ArrayList
                For j = 0 To UBound(SubOrdner)
                    If System.IO.Directory.Exists(SubOrdner(j)) Then
                        Dim zaehlereintraege As Integer = 0
                        Try
                            ' Subfolders are counted first, and files only when there are none. A
                            ' folder counts as empty only when it has neither.
                            zaehlereintraege += IO.Directory.GetDirectories(SubOrdner(j), "*.*", IO.SearchOption.TopDirectoryOnly).Length
                        Catch ex As Exception
                        End Try
                        If zaehlereintraege = 0 Then
                            Try
                                zaehlereintraege += IO.Directory.GetFiles(SubOrdner(j), "*.*", IO.SearchOption.TopDirectoryOnly).Length
                            Catch ex As Exception
                            End Try

                            If zaehlereintraege = 0 Then
                                If Not GelöschteUnterordner.Contains(SubOrdner(j)) Then
                                    GelöschteUnterordner.Add(SubOrdner(j))
                                End If
                            End If

                        End If

                    End If
                Next
                If GelöschteUnterordner.Count > 0 Then
                    For k = 0 To GelöschteUnterordner.Count - 1
                        Try
                            ' A non-recursive delete, so a folder that has gained contents in the
                            ' meantime is not removed. Errors are ignored.
                            System.IO.Directory.Delete(GelöschteUnterordner.Item(k), False)
                        Catch ex As Exception
                        End Try
                    Next
                End If

                i += 1
            Loop
        End If

        ' Set again at the end, so it records when the run finished.
        LastCachCleanRun = Now().ToOADate
        CacheBereinigunglaeuft = False
        Console.WriteLine("Cache und leere Ordner bereinigt")
    End Sub
#End Region

End Class
