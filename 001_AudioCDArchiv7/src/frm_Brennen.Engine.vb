' Connects the disc engine's events to the burn wizard's status label and progress bar, prepares
' and tears down the wizard, and checks the loaded disc before an audio write. Load restores the
' window position and style, creates the temp Writer folder, removes pages 2 to 5 from the wizard
' and starts tmr_Load. tmr_Load then builds the engine, the data image and the audio CD image,
' attaches the handlers, loads the recorder list and restores the saved choices. Engine handlers
' that may run off the UI thread call themselves again through Invoke before touching controls.
' Finish saves the wizard choices, and FormClosing saves the position and deletes the temp folder.
Imports System.IO
Imports System.ComponentModel
Imports System.Management
Imports NuMediaSoft.NMSDVDNet
Imports DevComponents.DotNetBar

Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "eventhandlers"

    ''' <summary>
    ''' Invoke is synchronous, so a worker-thread call returns to the engine only after the user has
    ''' answered the box. By then ignoreWarning holds its final value.
    ''' </summary>
    Private Sub OnTrackFileWarningHandler(ByVal eventSender As Object, ByVal eventArgs As OnTrackFileWarningEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnTrackFileWarningEventHandler(AddressOf OnTrackFileWarningHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            ' ignoreWarning is set before the box is shown and cleared when Cancel is pressed, so
            ' the engine continues past the file warning only when OK is pressed.
            eventArgs.ignoreWarning = True
            Dim errorMsg As String
            errorMsg = "File Warning(" & CInt(eventArgs.error.GetFileErrorCode) & "):" & eventArgs.error.GetFileName & vbCrLf & _
                eventArgs.error.GetErrorMsg
            If MsgBox(errorMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name()) = MsgBoxResult.Cancel Then
                eventArgs.ignoreWarning = False
            End If
            ' The status text is set whichever button was pressed.
            Me.lbl_Status.Text = "File Warning!"
        End If
    End Sub

    Private Sub OnFileVerifyStartHandler(ByVal eventSender As Object, ByVal eventArgs As DataImage_OnFileVerifyStartEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnFileVerifyStartEventHandler(AddressOf OnFileVerifyStartHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            lbl_Status.Text = "Auto-Verify... " & eventArgs.fileCount & " new files."
        End If
    End Sub

    Private Sub OnFileVerifyHandler(ByVal eventSender As Object, ByVal eventArgs As DataImage_OnFileVerifyEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnFileVerifyEventHandler(AddressOf OnFileVerifyHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Dim discPath As String = eventArgs.dataItem.GetImagePath
            Dim sourcePath As String = eventArgs.dataItem.GetSourceFilePath
            Dim value As Int16
            ' The two folder statuses have empty cases, and any status not listed also falls
            ' through, so none of these shows a box. ReadError2 is reported for the disc copy and
            ' ReadError1 for the source file.
            Select Case eventArgs.fvStatus
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.InvalidDestinationFolder
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.InvalidSourceFolder
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.SizeNotEqual
                    MsgBox("Verify Error - Size of Source and Destination file did not match: " & vbCrLf & discPath & " (disc)" & vbCrLf & sourcePath & " (source)")
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.DataNotEqual
                    MsgBox("Verify Error - Source and Destination file did not match: " & vbCrLf & discPath & " (disc)" & vbCrLf & sourcePath & " (source)")
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.ReadError2
                    MsgBox("Verify Error - Could not read Destination file from disc: " & vbCrLf & discPath & " (disc)" & vbCrLf & sourcePath & " (source)")
                Case DataImage_OnFileVerifyEventArgs.eFileVerifyStatusCode.ReadError1
                    MsgBox("Verify Error - Could not read Source file from disc: " & vbCrLf & discPath & " (disc)" & vbCrLf & sourcePath & " (source)")
            End Select
            lbl_Status.Text = "Auto-Verify... " & discPath
            ' "/" divides as floating point, and CShort rounds half to even. With fileIndex 3 and
            ' fileCount 12 the value is 25; with 1 of 8 the value is 12.5, which becomes 12.
            value = CShort(eventArgs.fileIndex / eventArgs.fileCount * 100)
            ProgressBar1.Value = value
            ' "##0" always prints at least one digit, so zero shows as "0%".
            ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"
        End If
    End Sub

    Private Sub OnFileVerifyCompleteHandler(ByVal eventSender As Object, ByVal eventArgs As DataImage_OnFileVerifyCompleteEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnFileVerifyCompleteEventHandler(AddressOf OnFileVerifyCompleteHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Me.lbl_Status.Text = "Auto-Verify...Complete (" & eventArgs.matchedFiles & " of " & eventArgs.fileCount & " MATCHED)"
        End If
    End Sub

    ''' <summary>
    ''' Only added folders update the status. DoEvents lets the label repaint while the layout is
    ''' still being filled.
    ''' </summary>
    Private Sub OnItemAddedHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_DataItemEventArgs)
        Dim itm As IDataItem
        itm = eventArgs.dataItem
        If eventArgs.dataItem.IsFolder Then
            Me.lbl_Status.Text = GB_Helper.LangTxt(2079) & " " & itm.GetImagePath
            Application.DoEvents()
        End If
    End Sub

    Private Sub OnItemEnumHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_DataItemEventArgs)
        If eventArgs.dataItem.IsFolder() Then
        End If
    End Sub

    Private Sub OnItemImagePathChangedHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_DataItemEventArgs)
    End Sub

    Private Sub OnItemRemovedHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_DataItemEventArgs)
    End Sub

    Private Sub OnItemRenamedHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_DataItemEventArgs)
    End Sub

    ''' <summary>
    ''' Decides whether a file imported from the disc's previous session is replaced by the new
    ''' source path. OK sets replace to True; closing or cancelling the box leaves it False.
    ''' </summary>
    Private Sub OnItemReplaceFileHandler(ByVal eventSender As Object, ByVal eventArgs As FileLayout_ItemReplaceFileEventArgs)
        Dim response As Integer
        response = MsgBox("Imported file from the last session on this disc: " & vbCrLf & eventArgs.dataItem.GetImagePath & vbCrLf & "Would you like to replace it with: " & vbCrLf & eventArgs.newSourcePath & " ?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Replace imported file...")
        If response = MsgBoxResult.Ok Then
            eventArgs.replace = True
        Else
            eventArgs.replace = False
        End If
    End Sub

    ''' <summary>
    ''' A reset of the file layout triggers a new image size calculation.
    ''' </summary>
    Private Sub OnLayoutResetHandler(ByVal eventSender As Object, ByVal eventArgs As ImageIDEventArgs)
        Me.RecalcImageSize()
    End Sub

    Private Sub OnEraseErrorHandler(ByVal eventSender As Object, ByVal eventArgs As OnEraseErrorEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnEraseErrorEventHandler(AddressOf OnEraseErrorHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Dim errorMsg As String

            ' Combines the device error code and its context, then the sense string and sense
            ' message on a second line.
            errorMsg = "Device Error: (" & CInt(eventArgs.error.GetDeviceErrorCode) & ")   " & eventArgs.error.GetErrorContextMsg & vbCrLf & "(" & eventArgs.error.GetSenseString & ") " & eventArgs.error.GetSenseErrorMsg

            MsgBox(errorMsg, MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' While Erasing, the wizard is disabled and a marquee bar runs. On Completed, the wizard is
    ''' enabled again and the burn timer for each checked output starts, so both timers start when
    ''' Audio CD and MP3 are both checked. ErrorInProgress does nothing here; the text is shown by
    ''' OnEraseErrorHandler.
    ''' </summary>
    Private Sub OnEraseStatusHandler(ByVal eventSender As Object, ByVal eventArgs As OnEraseStatusEventArgs)
        If Me.InvokeRequired Then
            Dim d As New OnEraseStatusEventHandler(AddressOf OnEraseStatusHandler)
            Me.Invoke(d, New Object() {eventSender, eventArgs})
        Else
            Select Case eventArgs.status
                Case OnEraseStatusEventArgs.eEraseStatusCode.Completed
                    LoeschenLaeuft = False
                    Wizard1.Enabled = True
                    If chk_AudioCD.Checked Then
                        tmr_BrennenStarten.Enabled = True
                    End If
                    If chk_MP3.Checked Then
                        tmr_DataBrennen.Enabled = True
                    End If
                    lbl_Status.Text = ""
                    ' Switches the bar back from marquee to standard at zero, ready for the write
                    ' progress that follows.
                    ProgressBar1.ProgressType = DevComponents.DotNetBar.eProgressItemType.Standard
                    ProgressBar1.Value = 0

                Case OnEraseStatusEventArgs.eEraseStatusCode.Erasing
                    LoeschenLaeuft = True
                    Wizard1.Enabled = False

                    lbl_Status.Text = GB_Helper.LangTxt(2080)
                    ProgressBar1.ProgressType = eProgressItemType.Marquee
                    btn_NochnVersuchBrennen.Visible = False

                Case OnEraseStatusEventArgs.eEraseStatusCode.ErrorInProgress

            End Select
        End If
    End Sub

#End Region

#Region "OnFormClosing"

    ''' <summary>
    ''' Clears the flag that Load set, so the rest of the program sees the wizard as closed. Any
    ''' exception from Dispose is swallowed.
    ''' </summary>
    Private Sub frm_Brennen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        BrennenGeoeffnet = False
        Try
            Me.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frm_Brennen_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The position is saved only in Normal state, so the coordinates of a minimized or
        ' maximized window never replace the stored one.
        If Me.WindowState = FormWindowState.Normal Then
            CUsettings.BrennWizard.Position = Me.Location
            WP.Save_CU_Settings("", False)
        End If

        Dim files() As String = Nothing
        Dim z As Integer
        ' Each file is handled in its own Try, so one locked file does not stop the rest. If
        ' GetFiles fails, files stays Nothing and the loop is skipped, but the recursive
        ' Directory.Delete below is still attempted.
        If Directory.Exists(sTemp) Then
            Try
                files = Directory.GetFiles(sTemp, "*.*", SearchOption.AllDirectories)
            Catch ex As Exception
            End Try

            If files IsNot Nothing Then
                For z = 0 To UBound(files)
                    Try
                        ' Setting the attributes to normal clears read-only, which would otherwise
                        ' make File.Delete fail.
                        SetAttr(files(z), vbNormal)
                    Catch ex As Exception
                    End Try
                    Try
                        File.Delete(files(z))
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        Try
            Directory.Delete(sTemp, True)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private Sub frm_Brennen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setLangTexte()

        BrennenGeoeffnet = True
        ' Values 1 to 7 pick a style, and any other value, including 0, gives Office2010Black.
        Select Case CUsettings.VisualStyle
            Case 1
                Me.StyleManager1.ManagerStyle = eStyle.Office2007VistaGlass
            Case 2
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Silver
            Case 3
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Blue
            Case 4
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Black
            Case 5
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Silver
            Case 6
                Me.StyleManager1.ManagerStyle = eStyle.Windows7Blue
            Case 7
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Blue
            Case Else
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Black
        End Select

        If WinAelterAlsVista = True Then
            GBFunc.ScreenFontAendern(Me, True)
        End If

        ' Scaling is applied only when the font height is outside 14 to 16.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
            GBFunc.SchriftGroesseAnpassen(Me)
        End If

        Arr_BrennListe = New ArrayList

        ' A stored position of (0,0) counts as never saved, so the form is centred on its parent.
        If (CUsettings.BrennWizard.Position.X = 0 And CUsettings.BrennWizard.Position.Y = 0) Then
            Me.CenterToParent()
        Else
            Me.Location = CUsettings.BrennWizard.Position
        End If

        ' This folder is created for each session and removed again in FormClosing.
        sTemp = SessionTemp & "Writer\"
        GBFF.MakeDir(sTemp)

        Panel1.Enabled = False
        Wizard1.ButtonFocusCuesEnabled = False
        Wizard1.ButtonStyle = eWizardStyle.Office2007
        Wizard1.PageChangeWaitCursor = True
        Wizard1.FormAcceptButton = eWizardFormAcceptButton.None
        Wizard1.FormCancelButton = eWizardFormCancelButton.None

        ' The page references are kept in fields before pages 2 to 5 are removed from the wizard,
        ' so those pages can be added back later.
        WizP2 = WizardPage2
        WizP3 = WizardPage3
        WizP4 = WizardPage4
        WizP5 = WizardPage5
        WizP6 = WizardPage6
        WizP7 = WizardPage7
        WizP8 = WizardPage8
        WizP9 = WizardPage9

        Wizard1.WizardPages.Remove(WizP2)
        Wizard1.WizardPages.Remove(WizP3)
        Wizard1.WizardPages.Remove(WizP4)
        Wizard1.WizardPages.Remove(WizP5)


        ' Page 1's buttons are forced on while loading; tmr_Load sets them back to Auto once the
        ' engine is ready.
        With WizardPage1
            .BackButtonVisible = eWizardButtonState.True
            .NextButtonEnabled = eWizardButtonState.True
            .CancelButtonEnabled = eWizardButtonState.True
            .HelpButtonEnabled = eWizardButtonState.True
        End With

        ' Removing the control box leaves the wizard buttons to close the form. DoEvents paints
        ' the form first, and tmr_Load runs the slow engine setup after Load has returned.
        Me.ControlBox = False
        My.Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        tmr_Load.Enabled = True

    End Sub

    ''' <summary>
    ''' Cancel closes without saving the wizard choices, but FormClosing still saves the window
    ''' position.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.Close()
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        CUsettings.BrennWizard.CreateAudioCD = chk_AudioCD.Checked
        ' UseNonMP3 is stored as the inverse of the convert-to-MP3 checkbox, and tmr_Load inverts
        ' it again when restoring.
        CUsettings.BrennWizard.UseNonMP3 = Not chk_MP3Wandeln.Checked
        CUsettings.BrennWizard.DiskLabel = Trim(txt_DiskBezeichnung.Text)
        CUsettings.BrennWizard.CloseDisk = chk_CloseDisk.Checked
        CUsettings.BrennWizard.AlwaysEraseRWDisk = chk_EraseRW.Checked

        WP.Save_CU_Settings("", False)
        Me.Close()
    End Sub

    Private Sub WizardPage1_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage1.AfterPageDisplayed
        tmr_WatchAudioTrackList.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' The timer turns itself off first, so the setup runs once per enable.
        tmr_Load.Enabled = False
        DVDengine = New DVDEngine
        DVDengine.LicenseCode = "YOUR_LICENSE_CODE"

        ' If the engine fails to initialize, a message is shown and the form closes before any
        ' image is created.
        If (DVDengine.Initialize(False) = False) Then
            GBFunc.GBmsg(LangTxt(2081), LangTxt(2082), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            Me.Close()
            Exit Sub
        End If

        ' The file layout is reset before the volume settings are applied: ISO plus UDF, ISO level
        ' 2, and the source files' dates.
        DataImage = DVDengine.CreateDataImage()
        FileLayout = DataImage.GetFileLayout()
        FileLayout.ResetLayout()

        DataImage.VolumeType = IDataImage.eVolumeType.ISOUDF
        DataImage.ISOLevel = IDataImage.eISOLevel.Level2
        DataImage.UseFileDates = True

        ' Create an Audio CD Image object
        AudioImage = DVDengine.CreateAudioCDImage()
        AudioImage.ClearTracks()
        ' Handlers are attached only after the engine and both images exist.
        AssignDelegateHandlers()

        BrennerListeLaden()

        ' noDrive is checked only after BrennerListeLaden has run, and the form closes when it is
        ' set.
        If noDrive = True Then
            Me.Close()
            Exit Sub
        End If

        ' The result of InitRecorder is written only to the console; nothing else depends on it
        ' here.
        Console.WriteLine("Initrecorder: " & AudioSoundRecorder1.InitRecorder(0, -1).ToString)

        SetzeEncoder(False)

        chk_MP3.TextColor = Color.Black
        chk_AudioCD.TextColor = Color.Black

        chk_AudioCD.Checked = CUsettings.BrennWizard.CreateAudioCD
        chk_MP3Wandeln.Checked = Not CUsettings.BrennWizard.UseNonMP3
        ' An empty or all-blank label becomes "MP3Disk" and is stored back into the settings as
        ' well as the text box.
        If Trim(CUsettings.BrennWizard.DiskLabel) = "" Then
            CUsettings.BrennWizard.DiskLabel = "MP3Disk"
        End If
        txt_DiskBezeichnung.Text = CUsettings.BrennWizard.DiskLabel
        chk_CloseDisk.Checked = CUsettings.BrennWizard.CloseDisk
        chk_EraseRW.Checked = CUsettings.BrennWizard.AlwaysEraseRWDisk

        tmr_WatchAudioTrackList.Enabled = True
        Panel1.Enabled = True
        WizardPage1.NextButtonEnabled = eWizardButtonState.Auto
        WizardPage1.CancelButtonEnabled = eWizardButtonState.Auto
        WizardPage1.HelpButtonEnabled = eWizardButtonState.Auto
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each enable of tmr_Close moves the wizard forward by exactly one page.
    ''' </summary>
    Private Sub tmr_Close_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Close.Tick
        tmr_Close.Enabled = False
        Wizard1.NavigateNext()
    End Sub

    Private Sub RecalcImageSize()
        Dim iz As ULong
        iz = DataImage.GetImageSizeBytes

    End Sub

    ''' <summary>
    ''' Each limit is a strict greater-than, so exactly 1024 bytes stays in Bytes, while 1536
    ''' becomes 1536/1024 = 1.5, shown as "1.5 kByte". Nachkomma sets the optional decimals: the
    ''' default "#" gives at most one. The separators follow the current culture.
    ''' </summary>
    Function FormatSpeicherplatz(ByVal AnzahlBytes As Double, Optional ByVal Nachkomma As String = "#") As String
        Dim tmp As String = ""
        If AnzahlBytes > 1099511627776 Then
            tmp = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " TByte"
        ElseIf AnzahlBytes > 1073741824 Then
            tmp = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " GByte"
        ElseIf AnzahlBytes > 1048576 Then
            tmp = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) & " MByte"
        ElseIf AnzahlBytes > 1024 Then
            tmp = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) & " kByte"
        Else
            tmp = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) & " Bytes"
        End If
        FormatSpeicherplatz = tmp
    End Function

    ''' <summary>
    ''' Builds the text by write error code. Device errors add the sense message and string, the two
    ''' file error kinds quote the file name, and every other code gets a generic line with the
    ''' numeric code.
    ''' </summary>
    Private Function GetWriteErrorMsg(ByRef objError As IWriteError, ByRef lImageID As Integer) As String
        Dim msg As String
        Dim errorMsg As String
        Select Case objError.GetWriteErrorCode()
            Case IWriteError.eWriteErrorCode.DeviceError
                Dim derr As IDeviceError
                derr = objError.GetDeviceError()
                errorMsg = "Device Error: (" & CInt(derr.GetDeviceErrorCode) & ")   " & derr.GetErrorContextMsg & vbCrLf & derr.GetSenseErrorMsg & " - " & derr.GetSenseString
                msg = errorMsg
            Case IWriteError.eWriteErrorCode.OutputFileError
                Dim ferr As IFileError
                ferr = objError.GetFileError()
                errorMsg = "Output File Error: (" & CInt(ferr.GetFileErrorCode) & ")   " & ferr.GetErrorMsg & vbCrLf & "'" & ferr.GetFileName & "'"
                msg = errorMsg
            Case IWriteError.eWriteErrorCode.SourceFileError
                Dim ferr As IFileError
                ferr = objError.GetFileError()
                errorMsg = "Source File Error: (" & CInt(ferr.GetFileErrorCode) & ")   " & ferr.GetErrorMsg & vbCrLf & "'" & ferr.GetFileName & "'"
                msg = errorMsg
            Case IWriteError.eWriteErrorCode.systemError
                errorMsg = "System Error: (" & objError.GetSystemErrorCode & ")   " & objError.GetErrorMsg
                msg = errorMsg
            Case Else
                errorMsg = "Write Error: (" & CInt(objError.GetWriteErrorCode) & ")   " & objError.GetErrorMsg
                msg = errorMsg
        End Select
        GetWriteErrorMsg = msg
    End Function

    Private Sub UpdateImage()
        Dim dwImageSize As New MSF
        Dim dwFreeSpace As New MSF

        ' The device is refreshed first, so the free space comes from the disc that is loaded now.
        Device.Refresh(False)

        dwImageSize.Set(AudioImage.GetImageSizeBlocks)
        dwFreeSpace.Set(Device.GetFreeSpaceBlocks(False))
    End Sub

    ''' <summary>
    ''' Returns True only when a disc is present, open and empty, and has at least as many free
    ''' blocks as the audio image needs. A non-empty disc that istDiskLoeschbar accepts starts
    ''' tmr_LoschenFragen instead. False is still returned, so the erase path runs before any write.
    ''' </summary>
    Private Function CheckWriteDisc() As Boolean
        Dim dwImageSize As New MSF
        Dim dwFreeSpace As New MSF
        Dim discInfo As IDiscInfo
        Dim errorMsg As String

        Device.Refresh(False)

        discInfo = Device.GetDiscInfo
        If (discInfo.GetMediaType = IDiscInfo.eMediaType.eMedia_NO_DISC) Or (Not (discInfo.IsOpen)) Or (discInfo.GetDiscStatus <> IDiscInfo.eDiscStatus.eDisc_EMPTY) Then
            If (discInfo.GetDiscStatus <> IDiscInfo.eDiscStatus.eDisc_EMPTY) And istDiskLoeschbar() Then
                tmr_LoschenFragen.Enabled = True
                Return False
            Else
                GBFunc.GBmsg(LangTxt(2083), LangTxt(2084), GB_Functions.MsgboxImage.Critical,
                             GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                Return False
            End If
        End If
        dwFreeSpace.Set(Device.GetFreeSpaceBlocks(False))
        dwImageSize.Set(AudioImage.GetImageSizeBlocks)

        ' The comparison uses block counts, and the message shows both values as MSF at 75 frames
        ' per second: 20,000 blocks is 266 s plus 50 frames, that is 4 min 26 s 50 frames.
        If dwFreeSpace.GetLBA < dwImageSize.GetLBA Then
            errorMsg = "Free Space on the loaded disc is " & dwFreeSpace.GetMSFString & vbCrLf & _
                       "This audio image requires " & dwImageSize.GetMSFString & " of Free Space!"
            MsgBox(errorMsg, MsgBoxStyle.Information, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name())
            Return False
        End If

        Return True
    End Function

End Class
