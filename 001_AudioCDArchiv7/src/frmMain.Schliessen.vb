' Shuts the main window down in two phases. FormClosing either refuses to close while the
' archiving window is open, or locks the UI, stops threads, writes the non-empty pending lists to
' files, stores window state, detaches system event handlers, may show the order dialog and then
' deletes the session temp folder. FormClosed then caps the performance sample lists, saves the
' user settings, briefly waits for running threads and removes the session temp folder again. Both
' handlers work on module-level state such as isOnClosing, the pending arrays and SessionTemp.
Imports System.IO
Imports Microsoft.Win32
Imports WPDep = AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.GB_Helper.GBFF
Imports AudioCDArchiv7.GB_Helper.Folders

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' Each performance list is trimmed from the front (index 0), so the newest entries
        ' survive. A list with 1105 entries loses its first five. The seven lists here keep at
        ' most 1100 entries, and the two start-duration lists below keep at most 110.
        While CUsettings.PerformanceIndex.Biblio_EineZeileData.Count > 1100

            CUsettings.PerformanceIndex.Biblio_EineZeileData.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.Bildresize_Data.Count > 1100

            CUsettings.PerformanceIndex.Bildresize_Data.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.CacheCDData.Count > 1100

            CUsettings.PerformanceIndex.CacheCDData.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.CBExtrakt_Data.Count > 1100

            CUsettings.PerformanceIndex.CBExtrakt_Data.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.DrawCDitemData.Count > 1100

            CUsettings.PerformanceIndex.DrawCDitemData.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.Count > 1100

            CUsettings.PerformanceIndex.EinzelCDoeffnenCache_Data.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.Count > 1100

            CUsettings.PerformanceIndex.EinzelCDoeffnenDB_Data.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.StartCDsDurData.Count > 110

            CUsettings.PerformanceIndex.StartCDsDurData.RemoveAt(0)

        End While

        While CUsettings.PerformanceIndex.StartMainDurData.Count > 110

            CUsettings.PerformanceIndex.StartMainDurData.RemoveAt(0)

        End While

        ' Settings are saved only after all trimming, so the stored lists are already capped.
        WPDep.Save_CU_Settings("", True)

        ' DoEvents keeps the message loop running while threads finish. The loop ends when
        ' RunningThreadCount reaches zero or once the TimeToSerialNow difference exceeds 2, so the
        ' wait is bounded.
        Dim Start As Double = GBFunc.TimeToSerialNow()

        While WP_Module1.RunningThreadCount > 0

            My.Application.DoEvents()

            If GBFunc.TimeToSerialNow() - Start > 2 Then Exit While

        End While

        ' SessionTemp may already have been deleted at the end of FormClosing. This is a second
        ' attempt.
        DeleteDir(SessionTemp, False)

    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' While the archiving window is open, the close is cancelled with a beep and none of the
        ' cleanup below runs.
        If Geoeffnet_CDArchivieren = True Then

            Beep()

            e.Cancel = True

        Else

            ' The controls are disabled and isOnClosing is set before StoppThreads is called. The
            ' user then cannot start new actions during shutdown.
            Me.ControlBox = False

            Me.tmr_WatchAll.Enabled = False

            WP_Module1.isOnClosing = True

            Me.StoppThreads()

            Me.Bar1.Enabled = False

            Me.BubbleBar1.Enabled = False

            Me.RibbonControlMain.Enabled = False

            Me.checkUserIDLE.Stop()

            WP_Module1.User_is_IDLE = False

            Me.Cursor = Cursors.WaitCursor

            ' Lets the disabled controls and the wait cursor paint before the slower cleanup that
            ' follows.
            My.Application.DoEvents()

            If mod_iTunes.iTunesLib_Inited = True Then

                WPDep.Release_iTunesLib()

            End If

            WPDep.iPod_Temp_Bereinigung()

            ' The pending lists below are checked only after this call has run.
            WPDep.Exec_Pending_Tag_Operations()

            ' Each non-empty list goes to its own file (Pending_FD.lst, Pending_FT.lst,
            ' Pending_PC.lst) in a folder under LocalAppData built from the product name via
            ' ErstellDateiname. MakeDir runs first so the folder exists. Empty lists write
            ' nothing.
            If Arr_Pending_FileDelete.Count > 0 Then

                MakeDir(Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\")

                Dim Path As String = Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FD.lst"

                SaveArrayList(Path, Arr_Pending_FileDelete)

            End If

            If Arr_Pending_Tagging_Operations.Count > 0 Then

                MakeDir(Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\")

                Dim Path As String = Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_FT.lst"

                SaveArrayList(Path, Arr_Pending_Tagging_Operations)

            End If

            If Arr_PlayCountUpdater.Count > 0 Then

                MakeDir(Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\")

                Dim Path As String = Current_User.LocalAppData & "DordaVia\" & ErstellDateiname(Product.Name, 60, False, False, False) & "\Pending_PC.lst"

                SaveArrayList(Path, Arr_PlayCountUpdater)

            End If

            ' Bounds are stored only in the Normal state. When the window is maximized only the
            ' flag is set, so the previously saved normal bounds are kept. A minimized window
            ' changes neither value.
            If Me.WindowState = FormWindowState.Maximized Then

                CUsettings.FMain.FrmMax = True

            ElseIf Me.WindowState = FormWindowState.Normal Then

                CUsettings.FMain.Bounds = Me.Bounds

                CUsettings.FMain.FrmMax = False

            End If

            ' The collapsed flag is stored as the inverse of Expanded.
            CUsettings.FMain.RibbonCollapsed = Not Me.RibbonControlMain.Expanded

            Try

            Catch ex As Exception

            End Try

            ' Handlers are detached only when the HKLM value IgnoreSystemEvents is not 1, with a
            ' missing value read as 0. Each RemoveHandler has its own Try, so one failure does not
            ' skip the rest.
            If GBReg.ReadDWord(HKey.HKLM, RegKey, "IgnoreSystemEvents", 0) <> 1 Then

                Try

                    RemoveHandler SystemEvents.DisplaySettingsChanged, AddressOf DisplaySettingsChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.DisplaySettingsChanging, AddressOf DisplaySettingsChanging

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.EventsThreadShutdown, AddressOf EventsThreadShutdown

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.InstalledFontsChanged, AddressOf InstalledFontsChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.PaletteChanged, AddressOf PaletteChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.PowerModeChanged, AddressOf PowerModeChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.SessionEnded, AddressOf SessionEnded

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.SessionEnding, AddressOf SessionEnding

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.SessionSwitch, AddressOf SessionSwitch

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.TimeChanged, AddressOf TimeChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.TimerElapsed, AddressOf TimerElapsed

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.UserPreferenceChanged, AddressOf UserPreferenceChanged

                Catch ex As Exception

                End Try

                Try

                    RemoveHandler SystemEvents.UserPreferenceChanging, AddressOf UserPreferenceChanging

                Catch ex As Exception

                End Try

            End If

            ' A leftover database file with the .new suffix is removed. A failed delete is
            ' ignored.
            If File.Exists(GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb.new") Then

                Try

                    File.Delete(GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb.new")

                Catch ex As Exception

                End Try

            End If

            ' The order dialog appears only when no admin restart, normal restart or settings
            ' deletion is pending, ShowOrderWiz is set and an internet connection is reported.
            If RestartAsAdmin = False And RestartNormal = False And DelCurrentUserSettings = False Then

                If ShowOrderWiz = True And GBInet.isInternetConnected() = True Then

                    Dim frm As New frm_Bestellform2

                    ' The main form is hidden before the dialog, so only the order form is
                    ' visible.
                    Me.Hide()

                    Dim pb As New PictureBox

                    pb.Image = My.Resources.First_Splash_Logo_256x128

                    ' Start.htm refers to Logo.jpg by relative path, so the image must be written
                    ' into the same SessionTemp folder as the page.
                    Using fs As New IO.FileStream(SessionTemp & "Logo.jpg", IO.FileMode.Create)
                        pb.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using

                    File.WriteAllText(SessionTemp & "Start.htm", "<html><head><title>" & LangTxt(1262) & "</title></head><body><p align='center'><img border='0' src='Logo.jpg' width='256' height='128'></p><p align='center'><font face='Segoe UI' style='font-size: 12pt'>" & LangTxt(1263) & "</font></p></body></html>")

                    frm.ShowDialog()

                    Try

                        frm.Dispose()

                    Catch ex As Exception

                    End Try

                End If

            End If

            ' The empty-string check prevents Directory.Delete from being called with an empty
            ' path. The recursive delete ignores errors, and FormClosed tries again through
            ' DeleteDir.
            If SessionTemp <> "" Then

                Try

                    Directory.Delete(SessionTemp, True)

                Catch ex As Exception
                End Try

            End If

        End If

    End Sub

End Class
