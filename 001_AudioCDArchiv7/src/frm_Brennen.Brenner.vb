' Builds and runs the CD burning wizard: it picks a writer drive and write speed, shows and
' renumbers the audio track list, swaps between the Audio CD and MP3 page sets, burns an audio CD
' image and erases rewritable discs. Device is assigned only when the drive combo changes
' selection, so drive selection has to happen before speeds are loaded, a burn starts or a disc is
' erased. Arr_BrennListe holds one "¦"-separated string per track with fixed field positions; the
' tree view, the burn loop and the sort all depend on that layout. Burning is driven by timers:
' tmr_BrennenStarten starts the write, and Timer1 then polls the disc until its used blocks match
' AudioImageSize.
Imports System.IO
Imports DevComponents.DotNetBar
Imports System.Data.OleDb

Imports TagLib
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Math

Imports WMPLib

Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Reflection
Imports System.Drawing
Imports Microsoft.Win32


Imports DevComponents.DotNetBar.Rendering
Imports System.Drawing.Imaging
Imports NuMediaSoft.NMSDVDNet


Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Fills the drive combo with writer drives only and auto-selects the first, which raises
    ''' cbo_Brenner_SelectedIndexChanged and so assigns Device.
    ''' </summary>
    Private Sub BrennerListeLaden()
        cbo_Brenner.Items.Clear()
        Dim i As Short
        Dim c As IDevice
        For i = 0 To DVDengine.GetDeviceCount() - 1
            c = DVDengine.GetDevice(i)
            If c.IsWriter() Then
                ' The value is the engine's device index, not the combo position, because
                ' non-writers are skipped; with a reader at index 0 and a writer at index 1, combo
                ' item 0 carries value 1.
                cbo_Brenner.Items.Add(New ValuePair(c.GetDeviceString(), i))
            End If
        Next
        If cbo_Brenner.Items.Count > 0 Then
            cbo_Brenner.SelectedIndex = 0
        Else
            ' With no writer the combo stays empty and nothing is selected, so Device is not
            ' assigned here and noDrive is set instead.
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(2943), GB_Helper.LangTxt(2085), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            noDrive = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads the speed combo for the current Device, keeping the raw device speed as the item
    ''' value and a formatted multiplier as its text.
    ''' </summary>
    Private Sub LoadSpeeds()
        cbo_WriteSpeed.Items.Clear()
        Device.Refresh(False)
        Dim speedD As Double
        Dim anzSpeeds As Short = CShort(Device.GetWriteSpeedCount())
        If anzSpeeds = 0 Then
            ' A drive that reports no speeds gets a single "MAX" entry with value 0, which the
            ' burn later passes straight to WriteSpeed.
            cbo_WriteSpeed.Items.Add(New ValuePair("MAX", 0))
        Else
            Dim s As Short
            Dim speedV As Integer
            For s = 0 To anzSpeeds - 1
                speedV = CInt(Device.GetWriteSpeedValue(s))
                speedD = Device.CalculateDisplaySpeed(CUInt(speedV))
                ' The raw speedV goes to the drive at burn time; speedD only feeds the text, so a
                ' display value of 24 shows as "24.0x".
                cbo_WriteSpeed.Items.Add(New ValuePair((String.Format("{0:#.0}x", speedD)), speedV))
            Next
        End If
        If cbo_WriteSpeed.Items.Count > 0 Then
            cbo_WriteSpeed.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Switches Device to the chosen writer and rebuilds every setting that depends on the drive.
    ''' </summary>
    Private Sub cbo_Brenner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_Brenner.SelectedIndexChanged
        Dim vp As ValuePair
        vp = cbo_Brenner.Items(cbo_Brenner.SelectedIndex)
        Device = DVDengine.GetDevice(CShort(vp.Value))
        ' The erase callbacks are attached to each newly selected device, so an erase started
        ' later reports through these handlers.
        Device.OnEraseStatusEvent = AddressOf OnEraseStatusHandler
        Device.OnEraseErrorEvent = AddressOf OnEraseErrorHandler
        LoadSpeeds()
        ' The checkbox mirrors drive support; its checked state is read into BufferProtect when
        ' the burn starts.
        If Device.IsFeatureSupported(IDevice.eFeatures.eBufferUnderrunFree) Then
            chkUseBufferProtect.Enabled = True
            chkUseBufferProtect.CheckState = CheckState.Checked
        Else
            chkUseBufferProtect.Enabled = False
            chkUseBufferProtect.CheckState = CheckState.Unchecked
        End If
    End Sub

    Private Sub WizardPage2_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage2.AfterPageDisplayed
        ' Resetting the last-seen count makes the first tick rebuild the tree when the list has
        ' entries; an empty list is rebuilt only if the list itself was Nothing.
        Old_Audio_TrackCount = 0
        tmr_WatchAudioTrackList.Enabled = True
    End Sub

    Private Sub WizardPage2_AfterPageHidden(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage2.AfterPageHidden
        tmr_WatchAudioTrackList.Enabled = False
    End Sub


    Private Sub WizardPage3_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage3.AfterPageDisplayed
        With WizardPage3
            ' The settings panel is re-parented onto this page each time it is shown and placed at
            ' a fixed position.
            .Controls.Add(Panel_WriterSettings)
            Panel_WriterSettings.Location = New Point(53, 32)
            Panel_WriterSettings.Visible = True
        End With
    End Sub

    Private Sub WizardPage4_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage4.AfterPageDisplayed
        With WizardPage4
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .CancelButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
        End With
        My.Application.DoEvents()
        ' Sorting on the nine-digit position prefix written by Build_AudioTrackliste keeps the
        ' processing order equal to the displayed order.
        Arr_BrennListe.Sort()

        openPercent = 100
        exportPercent = 100
        tmr_AudioKonverter.Enabled = True
    End Sub

    Private Sub WizardPage5_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage5.AfterPageDisplayed
        With WizardPage5
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .CancelButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True

            .Controls.Add(Panel_StatusInfo)
        End With
        ' Hiding the control box removes the close button while the burn runs.
        Me.ControlBox = False
        Panel_StatusInfo.Location = New Point(56, 32)
        btn_NochnVersuchBrennen.Visible = False
        ' The burn is started from a timer rather than inline, so this page is shown before the
        ' long-running setup begins.
        tmr_BrennenStarten.Enabled = True
    End Sub

    Private Sub tmr_BrennenStarten_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_BrennenStarten.Tick
        ' One-shot timer: it disables itself at once so the burn cannot start twice.
        tmr_BrennenStarten.Enabled = False
        btn_NochnVersuchBrennen.Visible = False

        '== CreateAudioCdImage_WithDLLimage
        Dim eigenschaften() As String

        Dim imageF As IAudioCDImage

        imageF = AudioImage
        imageF.ClearTracks()


        Dim anzBrennTracks As Integer = 0

        For i As Integer = 0 To Arr_BrennListe.Count - 1
            eigenschaften = Split(Arr_BrennListe.Item(i), "¦")
            ' Field 2 is the audio file path; missing files are skipped, and track numbers stay
            ' consecutive, so with entries A, missing B, C the image gets A as track 1 and C as
            ' track 2.
            If System.IO.File.Exists(eigenschaften(2)) Then
                anzBrennTracks += 1
                Console.WriteLine(imageF.InsertTrack(eigenschaften(2), anzBrennTracks))
            End If
        Next
        imageF = Nothing

        Call UpdateImage()

        ' When the disc check fails, the retry button is shown and no write starts.
        If CheckWriteDisc() = False Then
            btn_NochnVersuchBrennen.Visible = True
            Exit Sub
        End If

        Dim ms As MSF
        ms = New MSF()

        For j As Integer = 1 To AudioImage.GetTrackCount()
            ms.Set(AudioImage.GetTrackSizeBlocks(j))
        Next


        With AudioImage
            .ImageID = 1
            ' The selected speed item's value is either a raw device speed or 0 for the "MAX"
            ' entry.
            .WriteSpeed = cbo_WriteSpeed.Items(cbo_WriteSpeed.SelectedIndex).Value
            .CacheMode = False
            .TestMode = False
            .BufferProtect = chkUseBufferProtect.CheckState = CheckState.Checked
            ' The CD-Text flag is ORed into the write mode together with the fixed &HC0 bits.
            .AudioWriteMode = (&HC0 Or IAudioCDImage.eAudioWriteMode.eCDText)
            .CloseDisc = True
            .OnTrackFileStatusEvent = AddressOf OnTrackFileStatusHandler
            .OnWriteStatusEvent = AddressOf OnWriteStatusHandler_AudioCD
            .OnAVStatusEvent = AddressOf OnAVStatusEventHandler
        End With

        Device.Refresh(False)
        My.Application.DoEvents()
        Device.Refresh(True)
        My.Application.DoEvents()
        Device.Refresh(False)

        My.Application.DoEvents()

        ' The image size in blocks is kept so Timer1_Tick can recognise a finished disc.
        AudioImageSize = CInt(AudioImage.GetImageSizeBlocks)

        ' If the write cannot start, the method returns before Timer1 is armed, and the retry
        ' button stays hidden.
        If AudioImage.WriteDisc(Device) = False Then
            MsgBox("Disc Write could not be started.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Exit Sub
        End If

        ' The first completion check runs 45 seconds after the start; Timer1_Tick shortens later
        ' checks to 15 seconds.
        Timer1.Interval = 45000

        Timer1.Enabled = True

        lbl_Status.Text = GB_Helper.LangTxt(2086)
        ' A marquee is used because this code tracks no percentage, only done or not done.
        ProgressBar1.ProgressType = eProgressItemType.Marquee
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Disabling during the tick stops checks from overlapping; the 15-second interval applies
        ' to every check after the first.
        Timer1.Enabled = False
        Timer1.Interval = 15000

        Device.Refresh(False)

        ' The drive's current read speed is only written to the console.
        Dim writeSpeed As Integer = CInt(Device.GetCurrentReadSpeed())
        Console.WriteLine(writeSpeed.ToString)

        Dim usedBlocks As Integer = CInt(Device.GetUsedSpaceBlocks(False))

        Console.WriteLine(AudioImageSize.ToString & " / " & usedBlocks.ToString & " / " & Math.Abs(usedBlocks - AudioImageSize).ToString)

        ' Done when the disc reports used blocks within 4 of the image size; for an image of
        ' 150000 blocks, 149997 used gives a difference of 3 and ends the burn, while 0 used is
        ' never treated as done.
        If usedBlocks > 0 And System.Math.Abs(usedBlocks - AudioImageSize) < 5 Then
            lbl_Status.Text = GB_Helper.LangTxt(2087)
            ProgressBar1.ProgressType = eProgressItemType.Standard
            ProgressBar1.Value = 100

            My.Application.DoEvents()

            ' The disc is ejected first, then tmr_Close is started.
            Device.Eject(False)
            tmr_Close.Enabled = True
        Else

            ' Not finished yet, so the timer is re-armed; this method sets no upper bound on the
            ' number of checks.
            Timer1.Enabled = True
        End If
    End Sub



    Private Sub WizardPage10_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage10.AfterPageDisplayed
        With WizardPage10
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
        End With
        My.Application.DoEvents()
        ' WaitToComplete blocks the UI thread until the completion sound finishes.
        If CUsettings.NoCompleteSound = False Then My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
    End Sub

    ''' <summary>
    ''' Checks that a rewritable disc matching a drive feature is loaded, telling the user why not
    ''' if it isn't, then starts an erase at the drive's maximum write speed.
    ''' </summary>
    Private Sub Disk_Loeschen()
        Dim mt As IDiscInfo.eMediaType
        ' The erase handlers are attached again here, so progress reports reach this form even if
        ' the device was not set through the combo.
        Device.OnEraseStatusEvent = AddressOf OnEraseStatusHandler
        Device.OnEraseErrorEvent = AddressOf OnEraseErrorHandler
        Device.Refresh(False)
        Dim di As IDiscInfo = Device.GetDiscInfo()
        mt = di.GetMediaType()
        If mt = IDiscInfo.eMediaType.eNoMedia Then
            MsgBox("No Media Loaded.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Exit Sub
        Else
            If di.IsErasable() = False Then
                MsgBox("The current media is not re-writable.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
                Exit Sub
            End If
            Dim capable As Boolean = False
            ' The drive feature and the media type must both match; a CD-RW in a drive without the
            ' CD-RW feature falls through to the unsupported message.
            If (Device.IsFeatureSupported(IDevice.eFeatures.eCDRW) And mt = IDiscInfo.eMediaType.eCDRW) Then
                capable = True
            ElseIf (Device.IsFeatureSupported(IDevice.eFeatures.eDVDMinusRW) And mt = IDiscInfo.eMediaType.eDVDMinusRW) Then
                capable = True
            ElseIf (Device.IsFeatureSupported(IDevice.eFeatures.eDVDPlusRW) And mt = IDiscInfo.eMediaType.eDVDPlusRW) Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDMinusRWrestricted) And mt = IDiscInfo.eMediaType.eDVDMinusRWrestricted Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDPlusRWdualLayer) And mt = IDiscInfo.eMediaType.eDVDPlusRWdualLayer Then
                capable = True
            Else
                MsgBox("Selected drive does not support re-writable discs of this format.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
                Exit Sub
            End If
        End If
        ' A False return only means the erase could not be started; progress and errors arrive
        ' later through the handlers attached above.
        If Device.EraseDisc(True, Device.GetMaxWriteSpeed) = False Then
            MsgBox("Could not start Erase operation!!!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Applies the same media and feature checks as Disk_Loeschen but silently, returning True only
    ''' when an erase could start; both lists of media types must be kept in step.
    ''' </summary>
    Private Function istDiskLoeschbar() As Boolean
        Device.Refresh(False)
        Dim mt As IDiscInfo.eMediaType
        Dim di As IDiscInfo = Device.GetDiscInfo()
        mt = di.GetMediaType()
        If mt = IDiscInfo.eMediaType.eNoMedia Then
            Return False
        Else
            If di.IsErasable() = False Then
                Return False
            End If
            Dim capable As Boolean = False
            If Device.IsFeatureSupported(IDevice.eFeatures.eCDRW) And mt = IDiscInfo.eMediaType.eCDRW Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDMinusRW) And mt = IDiscInfo.eMediaType.eDVDMinusRW Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDPlusRW) And mt = IDiscInfo.eMediaType.eDVDPlusRW Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDMinusRWrestricted) And mt = IDiscInfo.eMediaType.eDVDMinusRWrestricted Then
                capable = True
            ElseIf Device.IsFeatureSupported(IDevice.eFeatures.eDVDPlusRWdualLayer) And mt = IDiscInfo.eMediaType.eDVDPlusRWdualLayer Then
                capable = True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub tmr_LoschenFragen_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_LoschenFragen.Tick
        ' One-shot timer, disabled before the dialog is shown so it cannot fire again while the
        ' dialog is open.
        tmr_LoschenFragen.Enabled = False

        ' In Audio CD mode the user is asked before erasing; in the other mode the disc is erased
        ' without asking.
        If chk_AudioCD.Checked = True Then

            Dim erg As MsgBoxResult = GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(2088), GB_Helper.LangTxt(2089), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 0, False)
            If erg = MsgBoxResult.Yes Then
                Disk_Loeschen()
            End If
        Else
            Disk_Loeschen()
        End If
    End Sub





    ''' <summary>
    ''' Checking MP3 replaces the wizard pages after the first with WizP6–WizP9; unchecking changes
    ''' nothing.
    ''' </summary>
    Private Sub chk_MP3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_MP3.CheckedChanged

        ' While WizP2 is Nothing the page objects are not yet captured, so nothing is swapped.
        If WizP2 Is Nothing Then
        Else
            If chk_MP3.Checked = True Then
                ' All eight pages are removed first so neither set can appear twice; each Try
                ' ignores a page that is not currently in the collection.
                Try : Wizard1.WizardPages.Remove(WizP2) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP3) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP4) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP5) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP6) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP7) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP8) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP9) : Catch ex As Exception : End Try
                ' Inserting at index 1 to 4 puts the MP3 pages directly after the first wizard
                ' page.
                Wizard1.WizardPages.Insert(1, WizP6)
                Wizard1.WizardPages.Insert(2, WizP7)
                Wizard1.WizardPages.Insert(3, WizP8)
                Wizard1.WizardPages.Insert(4, WizP9)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors chk_MP3_CheckedChanged, rebuilding the page list with the Audio CD pages WizP2–WizP5
    ''' instead.
    ''' </summary>
    Private Sub chk_AudioCD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_AudioCD.CheckedChanged

        If WizP2 Is Nothing Then
        Else
            If chk_AudioCD.Checked = True Then
                Try : Wizard1.WizardPages.Remove(WizP2) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP3) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP4) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP5) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP6) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP7) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP8) : Catch ex As Exception : End Try
                Try : Wizard1.WizardPages.Remove(WizP9) : Catch ex As Exception : End Try
                Wizard1.WizardPages.Insert(1, WizP2)
                Wizard1.WizardPages.Insert(2, WizP3)
                Wizard1.WizardPages.Insert(3, WizP4)
                Wizard1.WizardPages.Insert(4, WizP5)
            End If
        End If
    End Sub

    Private Sub frm_Brennen_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub


    Private Sub tmr_WatchAudioTrackList_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_WatchAudioTrackList.Tick
        ' A missing list is created empty, and the count is set to -1 so that the empty list still
        ' differs from it and is drawn once.
        If Arr_BrennListe Is Nothing Then
            Arr_BrennListe = New System.Collections.ArrayList
            Old_Audio_TrackCount = -1
        End If

        ' Only a change in the number of entries triggers a rebuild; a reorder or a replaced entry
        ' that keeps the count is not detected here.
        If Not Old_Audio_TrackCount = Arr_BrennListe.Count Then
            ' The timer is paused during the rebuild so that no tick runs against a half-built
            ' tree.
            tmr_WatchAudioTrackList.Enabled = False
            Build_AudioTrackliste()
            Old_Audio_TrackCount = Arr_BrennListe.Count
            tmr_WatchAudioTrackList.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Redraws the track tree from Arr_BrennListe, renumbers every entry's sort prefix, totals the
    ''' play time and enables or disables the Audio CD option against a 74-minute limit.
    ''' </summary>
    Private Sub Build_AudioTrackliste()

        ' Entries begin with a zero-padded position, so a plain string sort orders them by
        ' position.
        Arr_BrennListe.Sort()

        ' The rebuilt tree has no selection, so move and remove stay off until a node is selected
        ' again.
        btn_Audio_MoveDown.Enabled = False
        btn_Audio_MoveUp.Enabled = False
        btn_Audio_RemoveTrack.Enabled = False

        With Tree_Audio_Tracks
            .BeginUpdate()
            .Columns.Clear()
            .Nodes.Clear()

            Dim col0 As New DevComponents.AdvTree.ColumnHeader
            With col0
                .Text = GB_Helper.LangTxt(1575) ' "Nr."
                .Width.AutoSize = True
            End With
            Dim col1 As New DevComponents.AdvTree.ColumnHeader
            With col1
                .Text = GB_Helper.LangTxt(1501) ' "Titel"
                .Width.AutoSize = True
            End With
            Dim col2 As New DevComponents.AdvTree.ColumnHeader
            With col2
                .Text = GB_Helper.LangTxt(1502) ' "Spieldauer"
                .Width.AutoSize = True
            End With

            .Columns.Add(col0)
            .Columns.Add(col1)
            .Columns.Add(col2)


            Dim cS0 As New ElementStyle
            With cS0
                .TextAlignment = eStyleTextAlignment.Far
            End With

            Dim cS1 As New ElementStyle
            With cS1
                .TextAlignment = eStyleTextAlignment.Near
            End With

            Dim cS2 As New ElementStyle
            With cS2
                .TextAlignment = eStyleTextAlignment.Far
            End With

            Dim eigenschaften() As String
            Dim SpieldauerMS As Double = 0

            For i As Integer = 0 To Arr_BrennListe.Count - 1
                ' Field layout: 0 position prefix, 1 node name, 2 file path, 3 to 5 title parts, 6
                ' duration in milliseconds, 7 carried along unchanged; each entry needs all eight
                ' fields.
                eigenschaften = Split(Arr_BrennListe.Item(i), "¦")

                Dim dgr As New DevComponents.AdvTree.Node
                With dgr
                    .Cells.Add(New DevComponents.AdvTree.Cell)
                    .Cells.Add(New DevComponents.AdvTree.Cell)
                    .Cells.Add(New DevComponents.AdvTree.Cell)

                    .Cells(0).Text = Format((i + 1), "") & "."

                    Dim tStr As String = eigenschaften(3) & " - " & eigenschaften(4) & " - " & eigenschaften(5)

                    ' Leading and trailing spaces and dashes left by empty parts are stripped:
                    ' with parts 3 and 5 empty, " - Song - " becomes "Song". An empty middle part
                    ' keeps its inner " -  - ".
                    Do Until Not (Strings.Left(tStr, 1) = " " Or Strings.Left(tStr, 1) = "-")
                        tStr = Strings.Right(tStr, Len(tStr) - 1)
                    Loop

                    Do Until Not (Strings.Right(tStr, 1) = " " Or Strings.Right(tStr, 1) = "-")
                        tStr = Strings.Left(tStr, Len(tStr) - 1)
                    Loop

                    .Cells(1).Text = tStr

                    ' Val yields 0 for a non-numeric duration, so such a track adds nothing to the
                    ' total.
                    Dim MS As Double = Val(eigenschaften(6))
                    .Cells(2).Text = Me.MilliSekunden_zu_MinutenSekundenString(MS)
                    SpieldauerMS += MS


                    .Name = eigenschaften(1)

                    ' The entry is rewritten with its new position as a nine-digit prefix, so
                    ' index 7 becomes "000000007"; the next sort then keeps this order.
                    Arr_BrennListe(i) = Format((i), "000000000") & "¦" & eigenschaften(1) & _
                    "¦" & eigenschaften(2) & _
                    "¦" & eigenschaften(3) & _
                    "¦" & eigenschaften(4) & _
                    "¦" & eigenschaften(5) & _
                    "¦" & eigenschaften(6) & _
                    "¦" & eigenschaften(7)

                    ' The tag holds fields 1 to 7 without the position prefix.
                    .Tag = eigenschaften(1) & "¦" & eigenschaften(2) & _
                    "¦" & eigenschaften(3) & _
                    "¦" & eigenschaften(4) & _
                    "¦" & eigenschaften(5) & _
                    "¦" & eigenschaften(6) & _
                    "¦" & eigenschaften(7)


                    .Cells(0).StyleNormal = cS0
                    .Cells(1).StyleNormal = cS1
                    .Cells(2).StyleNormal = cS2
                    .Cells(0).StyleSelected = cS0
                    .Cells(1).StyleSelected = cS1
                    .Cells(2).StyleSelected = cS2
                End With
                .Nodes.Add(dgr)
            Next

            lbl_Audio_Spielzeit.Text = GB_Helper.LangTxt(2090) & " " & Me.MilliSekunden_zu_MinutenSekundenString(SpieldauerMS)

            Dim OriginalColor As Color
            ' 4440000 ms is 74 minutes; a longer list disables the Audio CD option.
            If SpieldauerMS > 4440000 Then
                ' Next stays enabled so the user can continue on the MP3 path.
                WizardPage2.NextButtonEnabled = eWizardButtonState.True

                lbl_Audio_Spielzeit.BackColor = System.Drawing.Color.Tomato
                lbl_Audio_Spielzeit.ForeColor = Color.Black

                chk_AudioCD.TextColor = Color.Gray
                chk_AudioCD.Enabled = False
                chk_AudioCD.Refresh()

                ' Switching to MP3 raises chk_MP3_CheckedChanged, which swaps in the MP3 pages.
                If chk_AudioCD.Checked = True Then chk_MP3.Checked = True
            Else
                WizardPage2.NextButtonEnabled = eWizardButtonState.Auto
                lbl_Audio_Spielzeit.BackColor = System.Drawing.Color.LimeGreen
                ' OriginalColor is never assigned, so this resets the label to its default
                ' background.
                lbl_Audio_Spielzeit.BackColor = OriginalColor
                lbl_Audio_Spielzeit.ForeColor = System.Drawing.Color.Black

                chk_AudioCD.TextColor = Color.Black
                chk_AudioCD.Enabled = True
                chk_AudioCD.Refresh()
            End If

            ' The div and b tags are DotNetBar text markup, which centres the line and bolds the
            ' total.
            LabelX6.Text = "<div align='center'>" & GB_Helper.LangTxt(2091) & " <b>" & Me.MilliSekunden_zu_MinutenSekundenString(SpieldauerMS) & "</b></div>"
            .EndUpdate()
        End With



    End Sub

    ''' <summary>
    ''' Converts milliseconds to an "m:ss" string; minutes are not folded into hours, so 4440000 ms
    ''' gives "74:00".
    ''' </summary>
    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim Min As Integer
        Dim Sek As Integer
        Dim Res As String = ""

        ' CInt rounds to the nearest second, so 59600 ms becomes 60 seconds and is shown as
        ' "1:00", and 185400 ms becomes 185 seconds.
        Sek = CInt(MS / 1000.0)

        ' Whole minutes are split off, and the remaining seconds are kept: 185 seconds gives 3
        ' minutes and 5 seconds, shown as "3:05".
        Min = CInt(Int(Sek / 60))
        Sek = Sek - (Min * 60)

        Do Until Sek < 60
            Sek = Sek - 60
            Min = Min + 1
        Loop
        If Sek < 0 Then Sek = 0

        ' The minutes take as many digits as they need with at least one, and the seconds are
        ' always two digits.
        Res = Format(Min, "###########0") & ":" & Format(Sek, "00")
        Return Res
    End Function


End Class
