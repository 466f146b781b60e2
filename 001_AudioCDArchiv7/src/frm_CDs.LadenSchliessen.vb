' Manages opening and closing the archived-CD window. Load runs its setup only once. It makes the
' form a minimized child of the main window, starts tmr_Load, and records an open count and start
' time. FormClosing tells the CD preload to stop and halts the timers and both player channels. It
' then flushes queued changes and an unsaved note, saves the caches and turns the time the window
' was open into usage statistics in minutes. SaveCacheFiles replaces the cache files listed in
' DBSettings with new files named by fresh GUIDs and stores those names.
Imports AudioDjStudio
Imports TXTextControl

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ' =======================================================================================
    ' EVENT PROZEDUREN
    ' ---------------------------------------------------------------------------------------
    Private Sub frm_CDs_FormClosing(ByVal sender As Object, ByVal e As Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The first flag asks the CD preload to stop. SaveCacheFiles still waits for
        ' PreLoadCDsLaeuft to clear before it writes anything.
        Jetzt_PreLoadCDS_Abbrechen = True : frmCDSisClosing = True
        tmr_WatchCDs.Enabled = False
        tmr_AenderungenTimeOut.Enabled = False
        With AudioDjStudio1
            ' This is parsed as (status = closed) = False, so the block runs when player 0 is not
            ' closed. Channels 0 and 1 are both stopped and closed, though only channel 0 is
            ' checked.
            If .GetPlayerStatus(0) = enumPlayerStatus.eSoundStatusClosed = False Then                   ' spielt noch was..
                ' Each player call has its own Try, so a failure on one channel does not skip the
                ' rest of the shutdown.
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try
                ' Blocks the UI thread for the fade-out length between stopping and closing, so
                ' the fade can finish before the sounds are closed.
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                End Try
            End If
        End With
        ' Flushes queued changes at once by calling the timeout handler directly with Nothing for
        ' both arguments.
        If Arr_AenderungenToDo.Count > 0 Then
            tmr_AenderungenTimeOut_Tick(Nothing, Nothing)
        End If
        If Not TXNotiz Is Nothing Then
            ' The note is saved only when a note control exists and NeedDNoteSave marks it as
            ' changed.
            If NeedDNoteSave Then
                WP.TextControl_SaveCurrentNotiz()
            End If
        End If
        SaveCacheFiles()

        ' screentime ermitteln
        CUsettings.Nutz.Bereich_Archivierte_CDs.Closed = Now.ToOADate
        ' OADate values count days, so the difference times 24 times 60 gives minutes. Example:
        ' 45000.0125 minus 45000.0 is 0.0125 days, and 0.0125 times 1440 is 18 minutes. Sessions
        ' under about half a minute round to 0.
        Dim dauer As Double = Math.Round(((CUsettings.Nutz.Bereich_Archivierte_CDs.Closed - CUsettings.Nutz.Bereich_Archivierte_CDs.StartOpen) * 24 * 60), 0)
        ' A session that rounds to zero minutes takes back the open count that Load added, so it
        ' is not counted at all.
        If dauer = 0 Then
            CUsettings.Nutz.Bereich_Archivierte_CDs.Anzahl = CUsettings.Nutz.Bereich_Archivierte_CDs.Anzahl - 1
        Else
            ' In Minuten
            CUsettings.Nutz.Bereich_Archivierte_CDs.GesamtOffen = CUsettings.Nutz.Bereich_Archivierte_CDs.GesamtOffen + dauer
            ' A MinOffnen of 0 means no minimum has been recorded yet, so the first session that
            ' is not zero sets it.
            If CUsettings.Nutz.Bereich_Archivierte_CDs.MinOffnen = 0 Then
                CUsettings.Nutz.Bereich_Archivierte_CDs.MinOffnen = dauer
            End If
            If dauer < CUsettings.Nutz.Bereich_Archivierte_CDs.MinOffnen Then
                CUsettings.Nutz.Bereich_Archivierte_CDs.MinOffnen = dauer
            End If

            If dauer > CUsettings.Nutz.Bereich_Archivierte_CDs.MaxOffen Then
                CUsettings.Nutz.Bereich_Archivierte_CDs.MaxOffen = dauer
            End If
        End If

        ' Cleared so that the next opening runs the first listing again.
        ErstesAuflistenDurch = False
    End Sub

    ' ---------------------------------------------------------------------------------------
    Sub SaveCacheFiles()

        ' Delete alte Cache-Files
        If DBSettings.CacheFile1 <> "" Then
            ' Removes the file from the previous save. Any error is ignored so the rest of the
            ' save goes on.
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile1 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile2 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile2 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile3 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile3 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile4 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile4 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile5 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile5 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile6 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile6 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile7 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile7 & ".dat")
            Catch ex As Exception
            End Try
        End If
        If DBSettings.CacheFile8 <> "" Then
            Try
                System.IO.File.Delete(CacheOrdner & DBSettings.CacheFile8 & ".dat")
            Catch ex As Exception
            End Try
        End If

        ' Speichere Caches in Files
        Dim fn1, fn2, fn3, fn4, fn5, fn6, fn7, fn8 As String
        ' Each save uses new lowercase GUID names, so the new files never reuse the names of the
        ' files just deleted.
        fn1 = LCase(Guid.NewGuid.ToString)
        fn2 = LCase(Guid.NewGuid.ToString)
        fn3 = LCase(Guid.NewGuid.ToString)
        fn4 = LCase(Guid.NewGuid.ToString)
        fn5 = LCase(Guid.NewGuid.ToString)
        fn6 = LCase(Guid.NewGuid.ToString)
        fn7 = LCase(Guid.NewGuid.ToString)
        fn8 = LCase(Guid.NewGuid.ToString)


        ' Busy-waits while processing window messages until the preload ends, so the lists are not
        ' saved while they are still being filled.
        While PreLoadCDsLaeuft : My.Application.DoEvents() : End While

        ' Each group of parallel lists is written only if it is not empty and all its lists have
        ' the same length. Otherwise no file is written for that group.
        If ListInfoIDs.Count > 0 AndAlso ListInfoIDs.Count = ListInfo.Count And ListInfo.Count = ListInfoImages.Count Then
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn1 & ".dat", ListInfoIDs)
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn2 & ".dat", ListInfo)
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn3 & ".dat", ListInfoImages)
        End If

        If CDDataIDs.Count > 0 AndAlso CDDataIDs.Count = CDData.Count Then
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn4 & ".dat", CDDataIDs)
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn5 & ".dat", CDData)
        End If
        If CacheImgIDs.Count > 0 AndAlso CacheImgIDs.Count = CacheImg150.Count And CacheImg150.Count = CacheImg300.Count Then
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn6 & ".dat", CacheImgIDs)
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn7 & ".dat", CacheImg150)
            GB_Helper.GBFF.SaveArrayList(CacheOrdner & fn8 & ".dat", CacheImg300)
        End If
        ' All eight names are recorded whether or not their group was written, so a name stored
        ' here may point to no file.
        DBSettings.CacheFile1 = fn1 : DBSettings.CacheFile2 = fn2 : DBSettings.CacheFile3 = fn3
        DBSettings.CacheFile4 = fn4 : DBSettings.CacheFile5 = fn5 : DBSettings.CacheFile6 = fn6
        DBSettings.CacheFile7 = fn7 : DBSettings.CacheFile8 = fn8
        ' Persists the names so that the next save can find and delete these files.
        WP.Save_DBsettings()

        ' Marks each file hidden and system. SetAttr fails for groups that were skipped, and that
        ' error is swallowed.
        Try : SetAttr(CacheOrdner & fn1 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn2 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn3 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn4 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn5 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn6 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn7 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
        Try : SetAttr(CacheOrdner & fn8 & ".dat", FileAttribute.Hidden Or FileAttribute.System) : Catch ex As Exception : End Try
    End Sub

    ' ---------------------------------------------------------------------------------------
    Public Sub frm_CDs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stops the setup from running twice, since this Public handler can also be called
        ' directly.
        If LoadWasRun Then Exit Sub

        ' A stored minimum duration of 0 is replaced with 999999 before use.
        If CUsettings.PerformanceIndex.CacheCDDuration_Min = 0 Then
            CUsettings.PerformanceIndex.CacheCDDuration_Min = 999999
        End If
        If CUsettings.PerformanceIndex.DrawCDitemDuration_Min = 0 Then
            CUsettings.PerformanceIndex.DrawCDitemDuration_Min = 999999
        End If

        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, True)
        If FontHeight < 14 Or FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        ' Places the text control far off-screen with a fixed size of 1280×1024, so it stays out
        ' of view.
        TextControl1.Bounds = New Rectangle(10000, 5000, 1280, 1024)
        lbl_CDListInfo.Text = ""

        ' With this on, touching a control from a worker thread throws an exception instead of
        ' going unnoticed.
        CheckForIllegalCrossThreadCalls = True
        setCDLangTexte()

        ' ---------------------------------------------------------------------------------------

        Text = ""
        MdiParent = frmMain
        ' The form starts as a minimized MDI child; tmr_Load goes on with the setup afterwards.
        WindowState = FormWindowState.Minimized

        ' The change queue is created here; FormClosing checks its Count and flushes it.
        Arr_AenderungenToDo = New ArrayList

        set_CD_VisualStyle()
        tmr_Load.Enabled = True
        LoadWasRun = True



        ' screentime ermitteln
        CUsettings.Nutz.Bereich_Archivierte_CDs.Anzahl = CUsettings.Nutz.Bereich_Archivierte_CDs.Anzahl + 1
        CUsettings.Nutz.Bereich_Archivierte_CDs.StartOpen = Now.ToOADate
    End Sub


End Class
