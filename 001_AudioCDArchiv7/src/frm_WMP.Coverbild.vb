' Handles the cover image buttons of the player form: saving, deleting, scanning, loading from
' disk, web search and inserting cover images for the rows selected in Grid1, plus cancelling the
' tag edit panel. Each handler handles one selected row and several selected rows separately,
' reading the file path from the WIF column and the cover key from the WINICON column. Scanning
' and loading from disk both end in CoverbildEinfuegen. That method first calls
' MarkiertCoverbilderLoeschen without confirmation, then writes a shrunken temporary image into
' every selected file. The last folder used for covers is kept in CUsettings and persisted through
' WP.Save_CU_Settings whenever a dialog changes it.
Imports System.Threading
Imports System.IO


Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    Private Sub btn_Cover_Speichern_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Speichern.Click

        ' Exactly one selected row goes through a save dialog; several go through a folder picker
        ' and are written without further prompts.
        If Grid1.Rows.Selected.Count = 1 Then

            ' The GUID name keeps repeated saves in the same session from colliding. If no file
            ' appears at this path after the next call, no dialog is shown at all.
            Dim CachBild As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
            WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF"))), CachBild, True, False)
            If File.Exists(CachBild) = True Then
                Dim SaveFileDlg As New SaveFileDialog
                With SaveFileDlg
                    .AddExtension = True
                    .DefaultExt = "jpg"
                    ' The suggested name is built from album, interpreter and title. The
                    ' interpreter comes from user data rather than cell text.
                    .FileName = GBFF.ErstellDateiname(CStr(Grid1.GetData(Grid1.Row, getColNoFromName("ALBUM")) + " - " + Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) + " - " + Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))), 110, False, False, False) & ".jpg"
                    .Filter = "JPG|*.jpg"
                    .OverwritePrompt = True
                    ' An empty stored folder is replaced by the user's Pictures folder and written
                    ' back into the settings, so later dialogs start there too.
                    If CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = "" Then
                        CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = Folders.Current_User.MyPictures
                    End If
                    .InitialDirectory = CUsettings.WindowsMediaPlayer.CoverSaveAsFolder
                    .Title = LangTxt(1947)
                    If .ShowDialog(Me) = DialogResult.OK Then
                        ' The folder is remembered and persisted before copying, so it is kept
                        ' even if the copy fails.
                        CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = GBFF.FolderNameFromFilename(.FileName)
                        WP.Save_CU_Settings("", False)
                        Try
                            ' Save failures are reported to the user, and the temporary file is
                            ' still removed afterwards.
                            File.Copy(CachBild, .FileName, True)
                        Catch ex As Exception
                            ' The dialog title doubles as the message caption.
                            GBFunc.GBmsg(ex.Message, .Title, GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        End Try
                    End If
                End With

                ' The temporary image is deleted whether the user saved or cancelled. Delete
                ' errors are ignored.
                Try
                    File.Delete(CachBild)
                Catch ex As Exception

                End Try
            End If

        ElseIf Grid1.Rows.Selected.Count > 1 Then
            Dim FolderBrowserDlg As New FolderBrowserDialog
            With FolderBrowserDlg
                .Description = LangTxt(1948)
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .ShowNewFolderButton = True
                If CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = "" Then
                    CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = Folders.Current_User.MyPictures
                End If
                ' Errors from applying the stored folder to the dialog are swallowed, and the
                ' dialog then opens at its default.
                Try
                    .SelectedPath = CUsettings.WindowsMediaPlayer.CoverSaveAsFolder
                Catch ex As Exception

                End Try

                If .ShowDialog(Me) = DialogResult.OK Then
                    CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = .SelectedPath
                    Dim Zielfolder As String = .SelectedPath
                    ' A trailing backslash is ensured so that file names can be appended directly.
                    If Strings.Right(Zielfolder, 1) <> "\" Then Zielfolder &= "\"
                    WP.Save_CU_Settings("", False)
                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                    ' Lets the wait cursor paint before the grid loop blocks the UI thread.
                    My.Application.DoEvents()
                    With Grid1
                        .BeginUpdate()
                        ' Column numbers are resolved once, outside the row loop.
                        Dim ColNoALBUM As Integer = getColNoFromName("ALBUM")
                        Dim ColNoINTERPRET As Integer = getColNoFromName("INTERPRET")
                        Dim ColNoTITEL As Integer = getColNoFromName("TITEL")
                        Dim ColNoWIF As Integer = getColNoFromName("WIF")

                        ' Rows start at 1, so row 0 is never processed.
                        For lngZeile As Integer = 1 To Grid1.Rows.Count - 1
                            If .Rows(lngZeile).Selected Then
                                Dim DateiName As String = GBFF.ErstellDateiname(CStr(.GetData(lngZeile, ColNoALBUM) + " - " + .GetUserData(lngZeile, ColNoINTERPRET) + " - " + .GetData(lngZeile, ColNoTITEL)), 110, False, False, False)
                                Dim DateiPath As String = Zielfolder & DateiName & ".jpg"
                                ' Existing names get a numeric suffix: if "X.jpg" and "X (1).jpg"
                                ' exist, "X (2).jpg" is used. If all 9999 suffixes are taken, the
                                ' path stays "X.jpg".
                                If File.Exists(DateiPath) Then
                                    For x As Integer = 1 To 9999
                                        If File.Exists(Zielfolder & DateiName & " (" & Format(x) & ").jpg") = False Then
                                            DateiPath = Zielfolder & DateiName & " (" & Format(x) & ").jpg"
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' The image is written straight to the target path, with no
                                ' temporary copy as in the single-row case.
                                WP.Erstell_150erCoverCacheBild(CStr(.GetUserData(lngZeile, ColNoWIF)), DateiPath, True, False)
                            End If
                        Next
                        .EndUpdate()
                    End With

                    Me.Cursor = System.Windows.Forms.Cursors.Default

                End If

            End With
        End If

    End Sub

    Private Sub btn_Cover_Loeschen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Loeschen.Click


        ' The button always asks for confirmation and refreshes the cover controls afterwards.
        MarkiertCoverbilderLoeschen(True)

    End Sub

    ''' <summary>
    ''' With Sicherheitsabfrage False, no question is asked, no UI is updated and no final message
    ''' is shown. CoverbildEinfuegen uses this to silently clear covers before inserting new ones.
    ''' </summary>
    Private Sub MarkiertCoverbilderLoeschen(ByVal Sicherheitsabfrage As Boolean)
        Dim coln_WIF As Integer = getColNoFromName("WIF")
        Dim coln_WINICON As Integer = getColNoFromName("WINICON")

        If Grid1.Rows.Selected.Count = 1 Then

            ' Defaults to Yes, so the deletion proceeds when no confirmation is requested.
            Dim MR As MsgBoxResult = MsgBoxResult.Yes

            If Sicherheitsabfrage = True Then
                MR = GBFunc.GBmsg(LangTxt(1949), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If
            If MR = MsgBoxResult.Yes Then
                ' Grid1.Row is taken as the single selected row.
                Dim Zeile As Integer = Grid1.Row
                ' Unless player 0 reports status 3, and provided it is not in status 0, players 0
                ' and 1 are stopped and then closed before the file is changed. Each call's errors
                ' are ignored individually, so one failing call does not skip the others.
                If AudioDjStudio1.GetPlayerStatus(0) <> CType(3, AudioDjStudio.enumPlayerStatus) Then
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> CType(0, AudioDjStudio.enumPlayerStatus) Then
                            Try
                                .StopSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                Call .StopSound(1)
                            Catch ex As Exception
                            End Try
                            ' The wait between stopping and closing lasts the configured fade-out
                            ' length.
                            Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                            Try
                                .CloseSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                Call .CloseSound(1)
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    My.Application.DoEvents()
                End If

                ' Looks up the row's WINICON value in the cover ID list. The three lists are
                ' removed at the same index so that they stay aligned. A missing ID (-1) leaves
                ' them untouched.
                Dim CoverIDX1 As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(Zeile, coln_WINICON))

                If (CoverIDX1 > -1) Then
                    Bib_CoverBG.RemoveAt(CoverIDX1)
                    Bib_CoverIDs.RemoveAt(CoverIDX1)
                    Bib_CoverImg.RemoveAt(CoverIDX1)
                End If

                ' The cover is removed from the audio file itself, using the path from the WIF
                ' column.
                WP.LoescheCoverbildAusDatei(CStr(Grid1.GetUserData(Zeile, coln_WIF)))

                If Sicherheitsabfrage Then
                    ' Reloads the row's cover display. It then shows the no-cover image and
                    ' enables only the buttons that add a cover; web search is enabled only when
                    ' an internet connection is reported.
                    LadeCoverPic(CStr(Grid1.GetUserData(Zeile, coln_WIF)), CStr(Grid1.GetUserData(Zeile, coln_WINICON)))
                    Me.img_Info1_MedImage.Image = My.Resources.Kein_Cover_110
                    Me.img_Tag_Cover.Image = My.Resources.Kein_Cover_110

                    Me.btn_Cover_Drucken.Enabled = False
                    Me.btn_Cover_Speichern.Enabled = False
                    Me.btn_Cover_Loeschen.Enabled = False
                    Me.btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    Me.btn_Cover_AusDatei.Enabled = True
                    Me.btn_Cover_Scannen.Enabled = True
                End If
            End If
        ElseIf Grid1.Rows.Selected.Count > 1 Then
            Dim MR As MsgBoxResult = MsgBoxResult.Yes

            If Sicherheitsabfrage = True Then
                MR = GBFunc.GBmsg(LangTxt(1950), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If

            If MR = MsgBoxResult.Yes Then
                ' Same player shutdown as the single-row branch.
                If AudioDjStudio1.GetPlayerStatus(0) <> CType(3, AudioDjStudio.enumPlayerStatus) Then
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> CType(0, AudioDjStudio.enumPlayerStatus) Then
                            Try
                                .StopSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                Call .StopSound(1)
                            Catch ex As Exception
                            End Try
                            Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                            Try
                                .CloseSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                Call .CloseSound(1)
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    My.Application.DoEvents()
                End If
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                My.Application.DoEvents()
                With Grid1
                    .BeginUpdate()
                    ' Each selected row, from row 1 on, gets the same cache removal and file
                    ' update as a single row.
                    For Zeile As Integer = 1 To .Rows.Count - 1
                        If Grid1.Rows(Zeile).Selected Then
                            Dim CoverIDX1 As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(Zeile, coln_WINICON))
                            If (CoverIDX1 > -1) Then
                                Bib_CoverBG.RemoveAt(CoverIDX1)
                                Bib_CoverIDs.RemoveAt(CoverIDX1)
                                Bib_CoverImg.RemoveAt(CoverIDX1)
                            End If
                            WP.LoescheCoverbildAusDatei(CStr(Grid1.GetUserData(Zeile, coln_WIF)))
                        End If

                    Next
                    .EndUpdate()
                End With

                Me.Cursor = System.Windows.Forms.Cursors.Default

                If Sicherheitsabfrage Then
                    ' The completion notice is shown only on the confirmed path.
                    GBFunc.GBmsg(LangTxt(1951), LangTxt(1952), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", True, "BibCoversDelete", 30, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disabling the bar saves each cover button's Enabled state and then disables the button.
    ''' Re-enabling restores the saved flags. The restore is only meaningful after a preceding
    ''' disable has filled the flags.
    ''' </summary>
    Private Sub BubbleBar3_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.EnabledChanged

        If BubbleBar3.Enabled = False Then
            bC_Druck = btn_Cover_Drucken.Enabled
            bC_Save = btn_Cover_Speichern.Enabled
            bC_Loesch = btn_Cover_Loeschen.Enabled
            bC_Inet = btn_Cover_InetSuche.Enabled
            bC_Datei = btn_Cover_AusDatei.Enabled
            bC_Scan = btn_Cover_Scannen.Enabled

            Me.btn_Cover_Drucken.Enabled = False
            Me.btn_Cover_Speichern.Enabled = False
            Me.btn_Cover_Loeschen.Enabled = False
            Me.btn_Cover_InetSuche.Enabled = False
            Me.btn_Cover_AusDatei.Enabled = False
            Me.btn_Cover_Scannen.Enabled = False
        Else
            btn_Cover_Drucken.Enabled = bC_Druck
            btn_Cover_Speichern.Enabled = bC_Save
            btn_Cover_Loeschen.Enabled = bC_Loesch
            btn_Cover_InetSuche.Enabled = bC_Inet
            btn_Cover_AusDatei.Enabled = bC_Datei
            btn_Cover_Scannen.Enabled = bC_Scan
        End If
    End Sub
    ''' <summary>
    ''' Any exception from scanning is swallowed. Both an empty result and a path without a file
    ''' mean nothing is inserted.
    ''' </summary>
    Private Sub btn_Cover_Scannen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim CoverOriginalTemp As String = ""
        Try
            CoverOriginalTemp = GBFunc.Bild_Scannen()
        Catch ex As Exception

        End Try
        If CoverOriginalTemp <> "" Then
            If File.Exists(CoverOriginalTemp) Then
                CoverbildEinfuegen(CoverOriginalTemp)
            End If
        End If
    End Sub

    Private Sub btn_Cover_AusDatei_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_AusDatei.Click

        Dim OpenFileDlg As New OpenFileDialog()
        With OpenFileDlg
            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"
            ' The dialog starts in the stored folder if it still exists, and in the Pictures
            ' folder otherwise. Unlike the save handler, this handler does not write the fallback
            ' back into the settings.
            If CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = "" Then
                .InitialDirectory = Folders.Current_User.MyPictures
            Else
                If Directory.Exists(CUsettings.WindowsMediaPlayer.CoverSaveAsFolder) = True Then
                    .InitialDirectory = CUsettings.WindowsMediaPlayer.CoverSaveAsFolder
                Else
                    .InitialDirectory = Folders.Current_User.MyPictures
                End If
            End If
            .Multiselect = False
            .Title = LangTxt(1953)

            If .ShowDialog(Me) = DialogResult.OK Then
                ' The chosen file's folder becomes the new stored cover folder before the image is
                ' inserted.
                If File.Exists(.FileName) = True Then
                    CUsettings.WindowsMediaPlayer.CoverSaveAsFolder = GBFF.FolderNameFromFilename(.FileName)
                    WP.Save_CU_Settings("", False)
                    CoverbildEinfuegen(.FileName)
                End If
            End If
        End With

    End Sub

    Private Sub btn_Cover_InetSuche_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_InetSuche.Click

        ' Exactly one selected row uses the current row. Any other selection uses the first row of
        ' the selection range, r1.
        Dim SelZeile As Integer = 0
        If Grid1.Rows.Selected.Count = 1 Then
            SelZeile = Grid1.Row
        Else
            SelZeile = Grid1.Selection.r1
        End If

        ' The row must lie within the data rows; row 0 and indexes past the end are rejected.
        If SelZeile > 0 And SelZeile < Grid1.Rows.Count Then
            ' The search term, album plus interpreter trimmed of surrounding spaces, is handed
            ' over through CoverSuche_Suchbegriff. Nothing is passed to the dialog directly.
            CoverSuche_Suchbegriff = Trim(CStr(Grid1.GetData(SelZeile, getColNoFromName("ALBUM")) + " " + Grid1.GetUserData(SelZeile, getColNoFromName("INTERPRET"))))
            Dim frm As New frm_Cover_InetSuche
            ' The dialog result is not acted on, and the form is disposed either way.
            If frm.ShowDialog(Me) = DialogResult.OK Then

            End If
            Try
                frm.Dispose()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Replaces the covers of all selected rows with OrigBild. The image is shrunk once to a
    ''' temporary JPEG, written into every selected file and deleted at the end.
    ''' </summary>
    Public Sub CoverbildEinfuegen(ByVal OrigBild As String)

        ' Existing covers and their cached entries are removed first, without asking.
        MarkiertCoverbilderLoeschen(False)

        Dim CoverOriginal As String = OrigBild

        Dim CoverOriginalTemp As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"

        'Bild verkleinern
        Dim ImgQuality As Integer = 92
        ' Each pass deletes the previous attempt and resizes again at 300 by 300. Passes run at
        ' quality 92, 90 and so on down to 70, a maximum of 12, and stop at the first file under
        ' 65436 bytes. If even quality 70 is too large, that last file is used anyway.
        Dim TempFileSize As Double
        Do
            Try
                File.Delete(CoverOriginalTemp)
            Catch ex As Exception

            End Try

            WP.StandardBildResize_b(CoverOriginal, CoverOriginalTemp, 300, 300, ImgQuality)
            TempFileSize = GBFF.FileSize(CoverOriginalTemp)
            If TempFileSize < 65436 Then
                Exit Do
            Else
                ImgQuality = ImgQuality - 2
            End If
        Loop Until ImgQuality < 70

        'Wenn ein Eintrag markiert ist
        Dim coln_WIF As Integer = getColNoFromName("WIF")
        Dim coln_WINICON As Integer = getColNoFromName("WINICON")
        ' With one selected row, the cover is written and the preview is reloaded. Otherwise every
        ' selected row is written and a message follows. The message also appears when no row is
        ' selected and nothing was written.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim Zeile As Integer = Grid1.Row
            Dim DateiName As String = CStr(Grid1.GetUserData(Zeile, coln_WIF))
            ' All text arguments are passed as "*", and the shrunken temporary image is passed as
            ' the cover argument.
            Call WP.Tag_und_Analyse_Datei(DateiName, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, CoverOriginalTemp, False, False, False, False, False, -1, True, True)
            LadeCoverPic(DateiName, CStr(Grid1.GetUserData(Zeile, coln_WINICON)))
        Else
            With Grid1
                .BeginUpdate()
                For zeile As Integer = 1 To .Rows.Count - 1
                    If .Rows(zeile).Selected Then
                        Dim DateiName As String = CStr(Grid1.GetUserData(zeile, coln_WIF))
                        ' The same temporary image is reused for every selected file, so it must
                        ' not be deleted until this loop is finished.
                        Call WP.Tag_und_Analyse_Datei(DateiName, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, CoverOriginalTemp, False, False, False, False, False, -1, True, True)
                    End If
                Next
                .EndUpdate()
            End With
            GBFunc.GBmsg(LangTxt(1954), LangTxt(1954), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
        End If

        Try
            ' Delete errors are ignored, so a leftover temporary file does not interrupt the
            ' insert.
            File.Delete(CoverOriginalTemp)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Panel_Tag_Uebernehmen_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel_Tag_Uebernehmen.VisibleChanged
        If Panel_Tag_Uebernehmen.Visible = True Then
            ' The panel is repainted before its two buttons start pulsing.
            Panel_Tag_Uebernehmen.Refresh()
            btn_Tag_Apply.Pulse(5)
            btn_Tag_Abbrechen.Pulse(5)
        End If
    End Sub

    ''' <summary>
    ''' Undoes the edits by restoring each field from its Tag. An empty Tag on the numeric fields
    ''' clears the value instead of setting 0.
    ''' </summary>
    Private Sub btn_Tag_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Abbrechen.Click
        txt_Tag_Album.Text = CStr(txt_Tag_Album.Tag)
        txt_Tag_Artist.Text = CStr(txt_Tag_Artist.Tag)
        txt_Tag_Title.Text = CStr(txt_Tag_Title.Tag)
        cbo_Tag_Genre.Text = CStr(cbo_Tag_Genre.Tag)
        txt_Tag_Komponist.Text = CStr(txt_Tag_Komponist.Tag)
        txt_Tag_Dirigent.Text = CStr(txt_Tag_Dirigent.Tag)
        txt_Tag_Orchester.Text = CStr(txt_Tag_Orchester.Tag)
        txt_Tag_Comment.Text = CStr(txt_Tag_Comment.Tag)
        If num_Tag_Track.Tag = "" Then
            num_Tag_Track.ValueObject = Nothing
        Else
            num_Tag_Track.Value = Val(num_Tag_Track.Tag)
        End If
        If num_Tag_Jahr.Tag = "" Then
            num_Tag_Jahr.ValueObject = Nothing
        Else
            num_Tag_Jahr.Value = Val(num_Tag_Jahr.Tag)
        End If

        ' All take-over checkboxes are cleared so that no field remains marked for applying.
        chk_Tag_Album.Checked = False
        chk_Tag_Artist.Checked = False
        chk_Tag_Title.Checked = False
        chk_Tag_Genre.Checked = False
        chk_Tag_Track.Checked = False
        chk_Tag_Jahr.Checked = False
        chk_Tag_Komponist.Checked = False
        chk_Tag_Dirigent.Checked = False
        chk_Tag_Orchester.Checked = False
        chk_Tag_Comment.Checked = False


        'Schliessen
        Panel_Tag_Uebernehmen.Visible = False
        ' Re-enables the form panels, the grid and the main window's ribbon and bar, which stay
        ' disabled while the tag panel is open.
        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        My.Forms.frmMain.RibbonControlMain.Enabled = True
        My.Forms.frmMain.Bar1.Enabled = True

    End Sub
End Class
