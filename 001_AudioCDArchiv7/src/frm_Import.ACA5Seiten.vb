' Lets the import wizard take its source database either directly as an AudioCDArchiv.DiskDB file
' or from an .acabackup zip archive, and checks that database before the import starts. Both paths
' end by putting a database path into txt_ACA5DB. The direct path uses the chosen file as it is.
' The backup path extracts the database and the other archive files into a new temporary folder
' and points at the extracted copy. When the import page is shown, that path is opened through Jet
' OLE DB and the Major column of the Version table must read 5; only then is tmr_Import5 enabled,
' and any other value sends the wizard back a page.
Partial Public Class frm_Import
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub WizardPage5_5direkt_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage5_5direkt.AfterPageDisplayed
        WizardPage5_5direkt.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
    End Sub

    Private Sub txt_ACA5DB_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ACA5DB.ButtonCustomClick
        Dim dlg_Open As New OpenFileDialog

        With dlg_Open
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "DiskDB"
            .FileName = "AudioCDArchiv.DiskDB"
            .Filter = LangTxt(2539) & "|AudioCDArchiv.DiskDB"
            ' The dialog opens in the folder of the path already in the text box, so a second pick
            ' starts where the last one was.
            .InitialDirectory = GBFF.FolderNameFromFilename(txt_ACA5DB.Text)
            .Multiselect = False
            .Title = LangTxt(2540)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' The file name must be exactly AudioCDArchiv.DiskDB, ignoring case, and the file
                ' must exist. Any other pick leaves both the text box and the Next button state
                ' unchanged.
                If LCase(GBFF.FilenameOnly(.FileName, False)) = LCase("AudioCDArchiv.DiskDB") AndAlso IO.File.Exists(.FileName) Then
                    txt_ACA5DB.Text = .FileName
                    ' Next is switched back to its Default state only after a valid file has been
                    ' stored in txt_ACA5DB, which the import page reads later.
                    WizardPage5_5direkt.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Default


                End If

            End If


        End With
    End Sub

    Private Sub txt_ACA5Backup_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_ACA5Backup.ButtonCustomClick
        Dim dlg_Open As New OpenFileDialog

        With dlg_Open
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = "acabackup"
            .FileName = ""
            .Filter = LangTxt(2541) & "|*.acabackup"
            .InitialDirectory = GBFF.FolderNameFromFilename(txt_ACA5Backup.Text)
            .Multiselect = False
            .Title = LangTxt(2542)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If IO.File.Exists(.FileName) Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Lets the wait cursor appear before the extraction blocks the UI thread.
                    My.Application.DoEvents()

                    ' A new GUID folder under SessionTemp\Import is used for each restore, so a
                    ' repeated restore never mixes its files with an earlier extraction.
                    Dim strTempFolderUnzip As String = SessionTemp & "Import\" & Guid.NewGuid.ToString & "\"
                    GBFF.MakeDir(strTempFolderUnzip)

                    ' *** Unzip Archive ***
                    Xceed.Zip.Licenser.LicenseKey = "YOUR-XCEED-LICENSE-KEY"
                    Dim myZip As New Xceed.Zip.ZipArchive(New Xceed.FileSystem.DiskFile(.FileName))

                    ' Use the DefaultPassword Property to indicate a password 
                    ' for all encrypted Files.
                    With myZip
                        .DefaultDecryptionPassword = "YOUR-BACKUP-PASSWORD"

                        ' Extract the Zip content.
                        Try
                            ' If this copy throws, the exception is swallowed and the database
                            ' file is simply absent, which the checks below treat as an unusable
                            ' backup.
                            .GetFile("%METADB%AudioCDArchiv.DiskDB").CopyTo(New Xceed.FileSystem.DiskFolder(strTempFolderUnzip), True) 'Crash bei einer unverschlüsselten zip file!
                        Catch exMetadb As Exception
                        End Try


                        If IO.File.Exists(strTempFolderUnzip & "%METADB%AudioCDArchiv.DiskDB") Then
                            ' The count includes every entry in the archive, the database entry
                            ' among them, and serves as the 100 % mark of the progress bar.
                            Dim double_All As Double = .GetFiles(True, {"*.*"}).Length
                            If double_All > 0 Then

                                'alle anderen Dateien entpacken: vorher wize sperren
                                With WizardPage6_5backup
                                    ' The text box is disabled during extraction so that no second
                                    ' restore can start, and it is enabled again after the loop.
                                    txt_ACA5Backup.Enabled = False
                                    ProgressBar_Restore5Backupfiles.Value = 0
                                    ProgressBar_Restore5Backupfiles.Visible = True

                                    .BackButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                                    .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                                    .CancelButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                                    .HelpButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                                End With

                                ' Speichert alle anderen Dateien, jedoch nicht die Files die mit %METADB% beginnen!
                                My.Application.DoEvents()
                                Dim double_Count As Double = 0
                                For Each itm As Xceed.FileSystem.AbstractFile In .GetFiles(True, {"*.*"})
                                    ' The value is taken before the current file is copied. With
                                    ' 30 of 120 entries done, it shows 25. Skipped %METADB%
                                    ' entries are not counted, so the bar may stop short of 100.
                                    ProgressBar_Restore5Backupfiles.Value = CInt(double_Count / double_All * 100)

                                    If Strings.Left(itm.Name, 8) <> "%METADB%" Then  'Datenbank wurde schon oben gesichert und kopiert!
                                        Try
                                            ' Both folders are made absolute and given a trailing
                                            ' separator, so the StartsWith test compares whole
                                            ' folder names and not just a prefix of a name.
                                            Dim strBaseFolder As String = IO.Path.GetFullPath(strTempFolderUnzip)
                                            If Not strBaseFolder.EndsWith(IO.Path.DirectorySeparatorChar) Then strBaseFolder &= IO.Path.DirectorySeparatorChar
                                            ' The target folder is the entry's folder inside the
                                            ' archive with the %MUSICPATH% token removed, placed
                                            ' under the temporary folder.
                                            Dim strTargetFolder As String = IO.Path.GetFullPath(strTempFolderUnzip & Replace(GBFF.FolderNameFromFilename(itm.FullName), "%MUSICPATH%", ""))
                                            If Not strTargetFolder.EndsWith(IO.Path.DirectorySeparatorChar) Then strTargetFolder &= IO.Path.DirectorySeparatorChar
                                            ' An entry is copied only when its resolved target
                                            ' lies inside the temporary folder. Others are skipped
                                            ' silently without stopping the loop.
                                            If strTargetFolder.StartsWith(strBaseFolder, StringComparison.OrdinalIgnoreCase) Then
                                                itm.CopyTo(New Xceed.FileSystem.DiskFolder(strTargetFolder), True)
                                            End If
                                        Catch ExCopy As Exception
                                            ' Without the database file the check below reports the backup as unusable.
                                            IO.File.Delete(strTempFolderUnzip & "%METADB%AudioCDArchiv.DiskDB")
                                            Exit For
                                        End Try

                                        double_Count += 1
                                        ' This is true only when the count is a multiple of ten.
                                        ' For 20, 20/10 = 2 and 20\10 = 2; for 25, 2.5 differs
                                        ' from 2. The UI is therefore pumped after every tenth
                                        ' copied file.
                                        If double_Count / 10 = (CLng(double_Count) \ 10) Then
                                            My.Application.DoEvents()
                                        End If
                                    End If
                                Next

                                'Jetzt Wizard on
                                With WizardPage6_5backup
                                    ' These settings reverse the ones made before the loop. They
                                    ' also run after a failed copy has left the loop early.
                                    txt_ACA5Backup.Enabled = True
                                    ProgressBar_Restore5Backupfiles.Value = 0
                                    ProgressBar_Restore5Backupfiles.Visible = False

                                    .BackButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Default
                                    .NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                                    .CancelButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Default
                                    .HelpButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Default
                                End With


                            End If
                        End If
                    End With


                    ' **** Ab hier Restore-Process ****
                    If IO.File.Exists(strTempFolderUnzip & "%METADB%AudioCDArchiv.DiskDB") Then
                        ' Both text boxes are filled only when the database survived extraction
                        ' and copying, so the import page always opens the extracted copy.
                        txt_ACA5Backup.Text = .FileName
                        txt_ACA5DB.Text = strTempFolderUnzip & "%METADB%AudioCDArchiv.DiskDB"
                        WizardPage6_5backup.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.Default
                    Else
                        ' Next is set back to the same state the page sets when it is first shown,
                        ' and the user is told the backup cannot be used.
                        WizardPage6_5backup.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True
                        Me.Cursor = Cursors.Default

                        GBFunc.GBmsg(LangTxt(2543), LangTxt(2544), MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)

                    End If
                    ' The cursor is reset on both the success and the failure path.
                    Me.Cursor = Cursors.Default

                End If

            End If
        End With
    End Sub


    Private Sub WizardPage6_5backup_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage6_5backup.AfterPageDisplayed
        WizardPage6_5backup.NextButtonEnabled = DevComponents.DotNetBar.eWizardButtonState.True

    End Sub

    Private Sub WizardPage7_5import_AfterPageDisplayed(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles WizardPage7_5import.AfterPageDisplayed
        ' The path comes from txt_ACA5DB, which either the direct pick or the backup restore has
        ' filled.
        Dim strConn_DB As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txt_ACA5DB.Text & ";Jet OLEDB:Database Password=YOUR-DB-PASSWORD;"

        Dim dbConnAccess As New OleDb.OleDbConnection(strConn_DB)
        Dim cmdAccess As New OleDb.OleDbCommand

        cmdAccess.Connection = dbConnAccess

        Dim rdAccess As OleDb.OleDbDataReader = Nothing
        dbConnAccess.Open()
        cmdAccess.CommandText = "SELECT Major FROM Version"

        rdAccess = cmdAccess.ExecuteReader

        ' If there is no row or the value is not numeric, GetValue or CInt throws inside the Try
        ' below and intDBVersion stays 0.
        rdAccess.Read()
        Dim intDBVersion As Integer = 0
        Try
            intDBVersion = CInt(rdAccess.GetValue(0))
        Catch ex As Exception

        End Try
        rdAccess.Close()
        cmdAccess.Dispose()
        dbConnAccess.Dispose()


        ' Only version 5 databases are accepted. A value of 0 from a failed read takes the same
        ' path back to the previous page.
        If intDBVersion <> 5 Then
            GBFunc.GBmsg(LangTxt(2545), LangTxt(2546), MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            Wizard1.NavigateBack()
            Exit Sub
        End If


        With WizardPage7_5import
            .BackButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .NextButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
            .CancelButtonVisible = DevComponents.DotNetBar.eWizardButtonState.True
        End With
        ' Enabling the timer lets its Tick handler carry on after this page handler has returned.
        tmr_Import5.Enabled = True

    End Sub


End Class
