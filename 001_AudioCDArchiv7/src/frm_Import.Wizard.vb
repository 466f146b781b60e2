' Drives a multi-page import wizard that takes an older archive database, either opened directly
' or extracted from a zip backup, and checks that it can be read before the import starts.
' Checking one of the four source boxes rebuilds the wizard's page list. Each choice keeps the
' welcome page and adds a selection page, an import page and the shared finish page. Every path
' leaves the database location in txt_ACA6DB, which the import page opens with OleDb to check the
' stored product version. Temporary extractions live under SessionTemp & "Import\" and are deleted
' when the form closes.
Imports System.ComponentModel
Imports System.IO

Imports System.Text
Imports System.Web
Imports System.Data.OleDb
Imports AudioCDArchiv7.GB_Helper
Imports DevComponents.DotNetBar

Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Scales the image in Source to fit inside PixelX by PixelY, keeping the aspect ratio, and
    ''' writes it to Destination as a JPEG at quality JPGQualitaet. A missing source, an unreadable
    ''' image or a failed save all end silently with no output and no exception.
    ''' </summary>
    Private Sub StandardBildResize(ByVal Source As String, ByVal Destination As String, ByVal PixelX As Integer, ByVal PixelY As Integer, Optional ByVal JPGQualitaet As Integer = 87, Optional ByVal AuchVergroessern As Boolean = False)
        If System.IO.File.Exists(Source) Then
            Dim Bild_ As New PictureBox
            Dim BildGeladen As Boolean = False
            Try
                ' The file is read fully into memory before decoding, so the Image is not tied to
                ' an open handle on Source.
                Bild_.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Source)))
                BildGeladen = True
            Catch ex As Exception
            End Try

            If BildGeladen Then
                Dim neuBreite As Integer
                Dim neuHoehe As Integer
                Dim oldWidth As Integer = Bild_.Image.PhysicalDimension.Width
                Dim oldHeight As Integer = Bild_.Image.PhysicalDimension.Height
                Dim oldRes As Integer = Bild_.Image.HorizontalResolution

                Dim BestFaktor As Single = 1

                ' Dividing by the larger of the two ratios makes both sides fit the box. Example:
                ' 1000x500 into 300x300 gives ratios 3.33 and 1.67, so 3.33 is used and the result
                ' is 300x150. Square sources take the same maximum in one step.
                If oldWidth = oldHeight Then
                    BestFaktor = CSng(Math.Max(oldWidth / PixelX, oldHeight / PixelY))
                Else
                    Dim HorizFaktor As Single = CSng(oldWidth / PixelX)
                    Dim VertFaktor As Single = CSng(oldHeight / PixelY)

                    If HorizFaktor > VertFaktor Then 'da den größeren Faktor nehmen, damit er in die Messwerte reinpasst
                        BestFaktor = HorizFaktor
                    Else
                        BestFaktor = VertFaktor
                    End If

                End If

                ' Unless enlarging is allowed, a factor below 1 is clamped so small images keep
                ' their size. Example: 200x100 into 300x300 gives 0.67, clamped to 1, so the
                ' output stays 200x100.
                If AuchVergroessern = False And BestFaktor < 1 Then BestFaktor = 1

                neuBreite = CInt(oldWidth / BestFaktor)
                neuHoehe = CInt(oldHeight / BestFaktor)

                ' Very thin images can round to zero pixels on one side, and new Bitmap rejects a
                ' zero size, so each side is held at 1 or more.
                If neuBreite < 1 Then neuBreite = 1
                If neuHoehe < 1 Then neuHoehe = 1

                Dim imgCanvas As New Bitmap(neuBreite, neuHoehe)
                Dim g As Graphics = Graphics.FromImage(imgCanvas)

                g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
                g.DrawRectangle(Pens.White, -5, -5, imgCanvas.Width + 10, imgCanvas.Height + 10)
                Try
                    g.DrawImage(Bild_.Image, 0, 0, neuBreite, neuHoehe)
                Catch ex As Exception
                End Try

                g.Dispose()

                ' GetEncoderInfo returns Nothing when no JPEG encoder is registered. The save
                ' below then fails inside its Try, and no file is written.
                Dim jpgInfo As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")
                Dim myEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Compression
                ' The single parameter sets JPEG quality. The value is passed as an Integer, as in
                ' the default of 87.
                Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters(1)
                Dim myEncoderParameter As New System.Drawing.Imaging.EncoderParameter(System.Drawing.Imaging.Encoder.Quality, JPGQualitaet)
                myEncoderParameters.Param(0) = myEncoderParameter

                Try
                    ' FileMode.Create overwrites an existing Destination. If the save fails
                    ' partway, a partial file may be left there.
                    Using fs As New IO.FileStream(Destination, IO.FileMode.Create)
                        imgCanvas.Save(fs, jpgInfo, myEncoderParameters)
                    End Using
                Catch ex As Exception
                End Try

                Try
                    imgCanvas.Dispose()
                Catch ex As Exception
                End Try
            End If

            Try
                Bild_.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Does a linear search of the installed GDI+ encoders and returns the first whose MIME type
    ''' matches exactly. It returns Nothing if none matches.
    ''' </summary>
    Private Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo()

        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then Return encoders(j)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Recursively removes everything extracted from backups during this session, including every
    ''' GUID subfolder. Any error, such as the folder not existing or a file still being locked, is
    ''' ignored so that closing is never blocked.
    ''' </summary>
    Private Sub frm_Import_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Directory.Delete(SessionTemp & "Import\", True)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frm_Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setLangTexte()

        ' Font height is corrected only outside the 14 to 16 range, so forms already at the
        ' expected size are left alone.
        If WinAelterAlsVista Then GBFunc.ScreenFontAendern(Me, False)
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
            GBFunc.SchriftGroesseAnpassen(Me)
        End If

        ' Maps the stored style number 1 to 7 onto a skin. Any other value, including 0, falls
        ' back to Windows7Blue.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = eStyle.Office2010Blue
            Case 7
                StyleManager1.ManagerStyle = eStyle.Office2010Black
            Case Else
                StyleManager1.ManagerStyle = eStyle.Windows7Blue
        End Select

        Me.CenterToParent()

        Wizard1.ButtonFocusCuesEnabled = False
        Wizard1.ButtonStyle = eWizardStyle.Office2007
        Wizard1.PageChangeWaitCursor = True
        Wizard1.FormAcceptButton = eWizardFormAcceptButton.Finish
        Wizard1.FormCancelButton = eWizardFormCancelButton.Cancel

        ' The designer pages are kept in the WZP fields so they can be taken out of
        ' Wizard1.WizardPages and added back later. Page references stay valid while the pages are
        ' detached.
        WZP2 = WizardPage2_6direkt
        WZP3 = WizardPage3_6backup
        WZP4 = WizardPage4_6import
        WZP5 = WizardPage5_5direkt
        WZP6 = WizardPage6_5backup
        WZP7 = WizardPage7_5import
        WZP8 = WizardPage8_fertig

        Label6.Text = ""
        Label5.Text = ""

        Try
            ' Places TextControl1 at 2000,2000 with a 2000x2000 size. The timer tick repeats this
            ' once the welcome page is showing.
            TextControl1.Bounds = New Rectangle(2000, 2000, 2000, 2000)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only Finish sets RestartNormal. Cancel just closes with DialogResult.Cancel.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        RestartNormal = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returning to the welcome page resets the wizard. All seven optional pages are detached, so
    ''' only the welcome page is left. Remove is wrapped page by page because pages that are not
    ''' attached at that moment throw, and that is expected here.
    ''' </summary>
    Private Sub WizardPage1_willkommen_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage1_willkommen.AfterPageDisplayed
        With Wizard1.WizardPages
            Try
                .Remove(WZP2)
            Catch ex As Exception
            End Try
            Try
                .Remove(WZP3)
            Catch ex As Exception

            End Try
            Try
                .Remove(WZP4)
            Catch ex As Exception

            End Try
            Try
                .Remove(WZP5)
            Catch ex As Exception

            End Try
            Try
                .Remove(WZP6)
            Catch ex As Exception

            End Try
            Try
                .Remove(WZP7)
            Catch ex As Exception

            End Try
            Try
                .Remove(WZP8)
            Catch ex As Exception

            End Try
        End With

        ' Clearing the boxes does not rebuild the page list, because each CheckedChanged handler
        ' acts only when its box becomes checked. Next stays disabled until a box is checked
        ' again.
        chk_5backup.Checked = False
        chk_5direkt.Checked = False
        chk_6backup.Checked = False
        chk_6direkt.Checked = False

        With WizardPage1_willkommen
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.False
        End With


        ' The registry lookup is deferred to tmr_Load so it runs after the page has been shown.
        ' Tick turns the timer off first, so it fires only once for each time the page is
        ' displayed.
        tmr_Load.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False

        Try
            TextControl1.Bounds = New Rectangle(2000, 2000, 2000, 2000)
        Catch ex As Exception
        End Try

        ' An empty default means a missing key or value skips auto-detection. The folder value is
        ' joined straight onto the file name, so it must end with a path separator.
        Dim DBFolder As String = GBReg.ReadString(HKey.HKLM, "Software\DordaVia\Audio-CD-Archiv 6.0", "Databasefolder", "")

        If DBFolder <> "" Then
            If File.Exists(DBFolder & "Audio-CD-Archiv6.acadb") = True Then
                ' Checking the box here fires chk_6direkt_CheckedChanged, which builds the direct
                ' path of pages 2, 4 and 8 and enables Next. The textbox is then already filled
                ' for page 2.
                chk_6direkt.Checked = True
                txt_ACA6DB.Text = DBFolder & "Audio-CD-Archiv6.acadb"
                WizardPage1_willkommen.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Each of the four source handlers follows one pattern. It detaches all seven optional pages
    ''' and ignores pages that are not present. It then attaches three pages, and the order of those
    ''' Add calls is the order in which Next walks the pages. This one builds the direct path, with
    ''' selection page 2, import page 4 and finish page 8.
    ''' </summary>
    Private Sub chk_6direkt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_6direkt.CheckedChanged
        If chk_6direkt.Checked = True Then
            With Wizard1.WizardPages
                Try
                    .Remove(WZP2)
                Catch ex As Exception
                End Try
                Try
                    .Remove(WZP3)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP4)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP5)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP6)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP7)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP8)
                Catch ex As Exception

                End Try

                ' Lets pending UI messages run after the removals and before the new pages are
                ' attached.
                My.Application.DoEvents()

                .Add(WZP2)
                .Add(WZP4)
                .Add(WZP8)

            End With

            With WizardPage1_willkommen
                .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
                .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
            End With

        End If
    End Sub
    ''' <summary>
    ''' Backup path: page 3 extracts the database from a zip, then it shares import page 4 and
    ''' finish page 8 with the direct path.
    ''' </summary>
    Private Sub chk_6backup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_6backup.CheckedChanged
        If chk_6backup.Checked = True Then
            With Wizard1.WizardPages
                Try
                    .Remove(WZP2)
                Catch ex As Exception
                End Try
                Try
                    .Remove(WZP3)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP4)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP5)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP6)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP7)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP8)
                Catch ex As Exception

                End Try

                My.Application.DoEvents()

                .Add(WZP3)
                .Add(WZP4)
                .Add(WZP8)

            End With

            With WizardPage1_willkommen
                .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
                .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
            End With

        End If
    End Sub
    ''' <summary>
    ''' Builds the other source's direct path: selection page 5, import page 7, finish page 8.
    ''' </summary>
    Private Sub chk_5direkt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_5direkt.CheckedChanged
        If chk_5direkt.Checked = True Then
            With Wizard1.WizardPages
                Try
                    .Remove(WZP2)
                Catch ex As Exception
                End Try
                Try
                    .Remove(WZP3)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP4)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP5)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP6)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP7)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP8)
                Catch ex As Exception

                End Try

                My.Application.DoEvents()

                .Add(WZP5)
                .Add(WZP7)
                .Add(WZP8)

            End With

            With WizardPage1_willkommen
                .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
                .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
            End With


        End If
    End Sub

    ''' <summary>
    ''' Builds the other source's backup path: page 6 for the backup, then import page 7 and finish
    ''' page 8.
    ''' </summary>
    Private Sub chk_5backup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_5backup.CheckedChanged
        If chk_5backup.Checked = True Then
            With Wizard1.WizardPages
                Try
                    .Remove(WZP2)
                Catch ex As Exception
                End Try
                Try
                    .Remove(WZP3)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP4)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP5)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP6)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP7)
                Catch ex As Exception

                End Try
                Try
                    .Remove(WZP8)
                Catch ex As Exception

                End Try

                My.Application.DoEvents()

                .Add(WZP6)
                .Add(WZP7)
                .Add(WZP8)

            End With

            With WizardPage1_willkommen
                .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
                .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
            End With


        End If
    End Sub

    ''' <summary>
    ''' All three navigation buttons are hidden, so the only way out of the last page is its Finish
    ''' button or closing the form. Finish sets RestartNormal.
    ''' </summary>
    Private Sub WizardPage8_fertig_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage8_fertig.AfterPageDisplayed
        With WizardPage8_fertig
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
        End With

        If CUsettings.NoCompleteSound = False Then
            ' WaitToComplete blocks the UI thread until the sound ends.
            My.Computer.Audio.Play(My.Resources.sound_complete, AudioPlayMode.WaitToComplete)
        End If

    End Sub

    Private Sub txt_ACA6DB_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ACA6DB.ButtonCustomClick
        Dim odb As New OpenFileDialog
        With odb
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "acadb"
            .FileName = "Audio-CD-Archiv6.acadb"
            ' The filter pattern is the exact database file name, so the dialog lists only that
            ' file.
            .Filter = LangTxt(2525) & "|" & "Audio-CD-Archiv6.acadb"
            .InitialDirectory = GBFF.FolderNameFromFilename(txt_ACA6DB.Text)
            .Multiselect = False
            .Title = LangTxt(2526)

            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' The chosen name is compared case-insensitively with the expected name. Any other
                ' file leaves the textbox and Next on page 2 unchanged.
                If LCase(GBFF.FilenameOnly(.FileName, False)) = LCase("Audio-CD-Archiv6.acadb") Then
                    If File.Exists(.FileName) Then
                        txt_ACA6DB.Text = .FileName
                        WizardPage2_6direkt.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Extracts the database from the chosen zip into a new temporary folder and points txt_ACA6DB
    ''' at the extracted copy. The import page then reads it exactly as on the direct path.
    ''' </summary>
    Private Sub txt_ACA6Backup_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_ACA6Backup.ButtonCustomClick
        Dim odb As New OpenFileDialog
        With odb
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "zip"
            .FileName = ""
            .Filter = LangTxt(2527) & "|*.zip"
            .InitialDirectory = GBFF.FolderNameFromFilename(txt_ACA6Backup.Text)
            .Multiselect = False
            .Title = LangTxt(2530)


            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                If File.Exists(.FileName) Then
                    Me.Cursor = Cursors.WaitCursor
                    My.Application.DoEvents()

                    ' A new GUID subfolder for each selection keeps repeated extractions apart.
                    ' All of them are removed together in FormClosing.
                    Dim tempfolder As String = SessionTemp & "Import\" & System.Guid.NewGuid().ToString & "\"
                    GBFF.MakeDir(tempfolder)

                    ' The Xceed library requires its license key to be set before a ZipArchive is
                    ' used.
                    Xceed.Zip.Licenser.LicenseKey = "<XCEED_ZIP_LICENSE_KEY>"

                    Dim archive As New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(.FileName))

                    With archive
                        Try
                            ' GetFile throws when the zip has no entry with that name. The
                            ' exception is swallowed, and the File.Exists check below decides the
                            ' outcome.
                            .GetFile("Audio-CD-Archiv6.acadb").CopyTo(New Xceed.FileSystem.DiskFolder(tempfolder), True)
                        Catch ex As Exception
                        End Try
                    End With

                    If File.Exists(tempfolder & "Audio-CD-Archiv6.acadb") Then
                        txt_ACA6Backup.Text = .FileName
                        txt_ACA6DB.Text = tempfolder & "Audio-CD-Archiv6.acadb"
                        WizardPage3_6backup.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                    Else
                        WizardPage3_6backup.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.False
                        Me.Cursor = Cursors.Default
                        GBFunc.GBmsg(LangTxt(2528), LangTxt(2529), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    End If

                    Me.Cursor = Cursors.Default
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks that the selected database opens and reports a product version of 6.0.610 or later.
    ''' On success it locks the navigation buttons and starts tmr_Import6. On failure it shows an
    ''' error and navigates back to the selection page.
    ''' </summary>
    Private Sub WizardPage4_6import_AfterPageDisplayed(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage4_6import.AfterPageDisplayed
        Dim cmd As OleDbCommand
        Dim isOK As Boolean = False

        ' The loop tries at most two passwords. The first one is set here, and the second is used
        ' only if the first attempt fails.
        ACA6PWD = "<ACA6_DB_PASSWORD>"

        Do
            Dim accessco As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_ACA6DB.Text & ";Jet OLEDB:Database Password=" & ACA6PWD & ";")
            cmd = New OleDbCommand()
            cmd.Connection = accessco
            Dim dr As OleDbDataReader = Nothing
            Try
                Dim ACAVersion As String = ""

                cmd.CommandText = "SELECT sVal FROM Settings WHERE Entry='Setting.ProductVersion'"
                accessco.Open()
                dr = cmd.ExecuteReader()
                ' The result of Read is not checked. If the Settings row is missing or sVal is not
                ' a string, GetString throws, the Catch leaves isOK False, and the next password
                ' is tried.
                dr.Read()
                ACAVersion = dr.GetString(0)

                dr.Close()
                accessco.Close()
                accessco.Dispose()

                If ACAVersion <> "" Then
                    ' The version must have exactly three dot-separated parts. Example: "6.0.610"
                    ' splits into 6, 0 and 610 and passes, while "6.0.5", "6.1.700" and "6.0"
                    ' fail. Val turns non-numeric parts into 0.
                    Dim Vs() As String = Split(ACAVersion, ".")
                    If UBound(Vs) = 2 Then
                        If Val(Vs(0)) = 6 And Val(Vs(1)) = 0 And Val(Vs(2)) >= 610 Then
                            isOK = True
                        End If
                    End If
                End If

            Catch ex As Exception
            Finally
                If dr IsNot Nothing Then dr.Close()
                accessco.Dispose()
            End Try

            ' Trace: the first attempt succeeds and exits, or it fails and switches to the second
            ' password. After the switch this condition can no longer be true, so the second
            ' attempt exits whatever its result.
            If isOK = False And ACA6PWD = "<ACA6_DB_PASSWORD>" Then
                ACA6PWD = "<ACA5_DB_PASSWORD>"
            Else
                Exit Do
            End If
        Loop

        If isOK = False Then
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(2531), GB_Helper.LangTxt(2532), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            ' NavigateBack returns to the selection page, where the user can choose a different
            ' file. Exit Sub keeps the import timer from starting.
            Wizard1.NavigateBack()
            Exit Sub
        End If

        ' All three buttons are hidden so the user can't leave the page while tmr_Import6 runs.
        With WizardPage4_6import
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.False
        End With

        tmr_Import6.Enabled = True
    End Sub

End Class
