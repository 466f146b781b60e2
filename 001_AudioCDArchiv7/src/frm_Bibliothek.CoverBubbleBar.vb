' Manages cover art for the audio files selected in Grid1: saving covers to disk, deleting them,
' and inserting new ones from a scanner, an image file or an online search. Also restores the
' tag-edit panel when editing is cancelled. Each handler picks a path from the selection count:
' exactly one selected row uses Grid1.Row, while more than one walks every row from 1 upward and
' checks Selected. Inserting a cover first calls MarkiertCoverbilderLoeschen without a prompt,
' then writes one shrunken temp JPEG into each selected file. The lists Bib_CoverBG, Bib_CoverIDs
' and Bib_CoverImg stay aligned because every removal takes the same index out of all three.
Imports AudioCDArchiv7.WP_Module1
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "BubbleBar: Buttons - Cover"

    ''' <summary>
    ''' With exactly one selected row, the cover is first extracted to a temp file and then copied
    ''' to a file the user picks. With several rows, the user picks a folder and each cover is
    ''' written straight into it. With no selected row nothing happens.
    ''' </summary>
    Private Sub btn_Cover_Speichern_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Speichern.Click

        If Grid1.Rows.Selected.Count = 1 Then '= Einzelnes Cover gewählt

            ' A GUID name in the session temp folder keeps repeated saves from colliding. The file
            ' is deleted afterwards whether or not the user saved.
            Dim OrigCoverPfad As String = GB_Helper.SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
            ' If no image file comes out of this call, the File.Exists check below ends the
            ' handler without showing a dialog.
            WP.Erstell_150erCoverCacheBild(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")), OrigCoverPfad, True, False)

            If System.IO.File.Exists(OrigCoverPfad) Then

                Dim dlg As New System.Windows.Forms.SaveFileDialog
                With dlg
                    .AddExtension = True
                    .DefaultExt = "jpg"
                    ' The suggested name is album - artist - title. ALBUM and TITEL are read with
                    ' GetData, but INTERPRET comes from the cell's user data rather than its
                    ' displayed text.
                    .FileName = GB_Helper.GBFF.ErstellDateiname(Grid1.GetData(Grid1.Row, getColNoFromName("ALBUM")) + " - " + Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) + " - " + Grid1.GetData(Grid1.Row, getColNoFromName("TITEL")), 110, False, False, False) & ".jpg"
                    .Filter = "JPG|*.jpg"
                    .OverwritePrompt = True
                    ' An empty remembered folder falls back to the user's Pictures folder, and
                    ' that fallback is written into the settings.
                    If CUsettings.Bibliothek.CoverSaveAsFolder = "" Then CUsettings.Bibliothek.CoverSaveAsFolder = GB_Helper.Folders.Current_User.MyPictures
                    .InitialDirectory = CUsettings.Bibliothek.CoverSaveAsFolder
                    .Title = GB_Helper.LangTxt(1947)
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' The chosen folder is remembered and the settings saved before copying,
                        ' so the folder is kept even if the copy fails.
                        CUsettings.Bibliothek.CoverSaveAsFolder = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                        WP.Save_CU_Settings("", False)
                        Try
                            ' Overwrite is allowed here because OverwritePrompt has already asked
                            ' the user.
                            System.IO.File.Copy(OrigCoverPfad, .FileName, True)
                        Catch ex As Exception
                            ' A copy failure is only reported, reusing the dialog title; the temp
                            ' file is still removed below.
                            GB_Helper.GBFunc.GBmsg(ex.Message, .Title, GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)

                        End Try
                    End If
                End With

                ' Errors while removing the temp file are ignored.
                Try
                    System.IO.File.Delete(OrigCoverPfad)
                Catch ex As Exception

                End Try

            End If

        ElseIf Grid1.Rows.Selected.Count > 1 Then '= CD übernehmen, deshalb Einzelcover speichern

            Dim dlg As New FolderBrowserDialog
            With dlg
                .Description = GB_Helper.LangTxt(1948)
                .RootFolder = System.Environment.SpecialFolder.Desktop
                .ShowNewFolderButton = True
                If CUsettings.Bibliothek.CoverSaveAsFolder = "" Then CUsettings.Bibliothek.CoverSaveAsFolder = GB_Helper.Folders.Current_User.MyPictures
                ' If the stored folder cannot be assigned, the exception is swallowed and the
                ' dialog keeps its default path.
                Try
                    .SelectedPath = CUsettings.Bibliothek.CoverSaveAsFolder
                Catch ex As Exception

                End Try

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    CUsettings.Bibliothek.CoverSaveAsFolder = .SelectedPath
                    Dim Zielpfad As String = .SelectedPath
                    ' A trailing backslash is ensured so that plain concatenation with the file
                    ' name forms a valid path.
                    If Microsoft.VisualBasic.Right(Zielpfad, 1) <> "\" Then Zielpfad &= "\"
                    WP.Save_CU_Settings("", False)

                    Me.Cursor = Cursors.WaitCursor
                    ' DoEvents lets the wait cursor appear before the loop blocks the UI.
                    My.Application.DoEvents()

                    With Grid1

                        .BeginUpdate()

                        Dim Col_Album, Col_Interpret, Col_Titel, Col_WIF As Integer
                        Col_Album = getColNoFromName("ALBUM")
                        Col_Interpret = getColNoFromName("INTERPRET")
                        Col_Titel = getColNoFromName("TITEL")
                        Col_WIF = getColNoFromName("WIF")
                        ' The loop starts at row 1, skipping row 0, and handles every selected
                        ' row.
                        For i As Integer = 1 To Grid1.Rows.Count - 1
                            If .Rows(i).Selected Then
                                Dim Zielnam As String = GB_Helper.GBFF.ErstellDateiname(.GetData(i, Col_Album) + " - " + .GetUserData(i, Col_Interpret) + " - " + .GetData(i, Col_Titel), 110, False, False, False)
                                Dim Filename As String = Zielpfad & Zielnam & ".jpg"
                                ' Example: if "X.jpg" exists, "X (1).jpg", "X (2).jpg" and so on
                                ' are tried, and the first free name is used. If all 9999 are
                                ' taken, the original name is kept.
                                If System.IO.File.Exists(Filename) Then
                                    For i_FN As Integer = 1 To 9999
                                        If Not System.IO.File.Exists(Zielpfad & Zielnam & " (" & Format(i_FN) & ").jpg") Then
                                            Filename = Zielpfad & Zielnam & " (" & Format(i_FN) & ").jpg"
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Unlike the single-row path, the image is written directly to its
                                ' target with no temp copy.
                                WP.Erstell_150erCoverCacheBild(.GetUserData(i, Col_WIF), Filename, True, False)
                            End If
                        Next

                        .EndUpdate()

                    End With

                    ' Only the cursor is reset; no completion message follows.
                    Me.Cursor = Cursors.Default

                End If
            End With


        End If

    End Sub

    'Löschen
    Private Sub btn_Cover_Loeschen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Loeschen.Click
        ' The button path always asks for confirmation and refreshes the cover UI.
        MarkiertCoverbilderLoeschen(True)
    End Sub
    ''' <summary>
    ''' Removes the cover from each selected file and from the in-memory cover lists. With
    ''' Sicherheitsabfrage False, as called from CoverbildEinfuegen, there is no prompt, no UI reset
    ''' and no summary message.
    ''' </summary>
    Private Sub MarkiertCoverbilderLoeschen(Optional ByVal Sicherheitsabfrage As Boolean = True)

        Dim Col_Fil As Integer = getColNoFromName("WIF")
        Dim Col_ImgInd As Integer = getColNoFromName("WINICON")

        If Grid1.Rows.Selected.Count = 1 Then

            ' Defaults to Yes so the unprompted call goes straight to deletion.
            Dim Result_msg As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage Then
                Result_msg = _
                        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1949), GB_Helper.LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If

            If Result_msg = MsgBoxResult.Yes Then

                ' The row is captured before the DoEvents call below, which lets other events run.
                Dim tmpSelectedRowIdx As Integer = Grid1.Row

                ' The players are stopped and closed only when player 0 is not currently playing.
                ' During playback the file is processed without touching playback.
                If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                            Try
                                .StopSound(0)
                            Catch ex As Exception

                            End Try
                            Try
                                .StopSound(1)
                            Catch ex As Exception

                            End Try
                            ' Blocks the UI thread for FadeOutTimeLength milliseconds between
                            ' stopping and closing both players.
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
                    My.Application.DoEvents()
                End If

                ' The row's WINICON user data is looked up in Bib_CoverIDs, and that index is
                ' removed from all three lists. If it is not found (-1), the lists stay unchanged,
                ' but the cover is still removed from the file.
                Dim ListIndex As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(tmpSelectedRowIdx, Col_ImgInd))
                If ListIndex > -1 Then 'cover löschen
                    Bib_CoverBG.RemoveAt(ListIndex)
                    Bib_CoverIDs.RemoveAt(ListIndex)
                    Bib_CoverImg.RemoveAt(ListIndex)
                End If
                ' Removes the embedded image from the audio file itself, not just from the cache.
                WP.LoescheCoverbildAusDatei(Grid1.GetUserData(tmpSelectedRowIdx, Col_Fil))

                If Sicherheitsabfrage Then
                    ' On the interactive path, the grid picture and both previews switch to the
                    ' no-cover image. The buttons then leave only the options for adding a cover,
                    ' with Internet search depending on connectivity.
                    LadeCoverPic(Grid1.GetUserData(tmpSelectedRowIdx, Col_Fil), Grid1.GetUserData(tmpSelectedRowIdx, Col_ImgInd))
                    img_Info1_MedImage.Image = My.Resources.Kein_Cover_110
                    Me.img_Tag_Cover.Image = My.Resources.Kein_Cover_110

                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = False
                    btn_Cover_Loeschen.Enabled = False
                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True
                End If
            End If

        ElseIf Grid1.Rows.Selected.Count > 1 Then

            ' The multi-row branch repeats the single-row steps, including the player shutdown,
            ' for every selected row.
            Dim Result_msg As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage Then
                Result_msg = _
                        GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1950), GB_Helper.LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If

            If Result_msg = MsgBoxResult.Yes Then

                If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                            Try
                                .StopSound(0)
                            Catch ex As Exception

                            End Try
                            Try
                                .StopSound(1)
                            Catch ex As Exception

                            End Try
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
                    My.Application.DoEvents()
                End If

                Me.Cursor = Cursors.WaitCursor
                My.Application.DoEvents()

                With Grid1
                    .BeginUpdate()

                    ' Row 0 is skipped, as in the save handler; each selected row gets the same
                    ' list removal and file deletion.
                    For i As Integer = 1 To .Rows.Count - 1
                        If Grid1.Rows(i).Selected Then
                            Dim ListIndex As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(i, Col_ImgInd))
                            If ListIndex > -1 Then 'cover löschen
                                Bib_CoverBG.RemoveAt(ListIndex)
                                Bib_CoverIDs.RemoveAt(ListIndex)
                                Bib_CoverImg.RemoveAt(ListIndex)
                            End If
                            WP.LoescheCoverbildAusDatei(Grid1.GetUserData(i, Col_Fil))
                        End If
                    Next
                    .EndUpdate()
                End With

                Me.Cursor = Cursors.Default

                ' The summary message appears only when the user was asked first.
                If Sicherheitsabfrage Then
                    GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1951), GB_Helper.LangTxt(1952), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", True, "BibCoversDelete", 30, False)
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Enabled states of the cover buttons are saved into the bC_ fields when the bar is disabled,
    ''' and put back when it is enabled again. Any state set on those buttons while the bar is
    ''' disabled is overwritten on re-enable by the values saved at the last disable.
    ''' </summary>
    Private Sub BubbleBar3_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.EnabledChanged

        If BubbleBar3.Enabled = False Then

            bC_Druck = btn_Cover_Drucken.Enabled
            bC_Save = btn_Cover_Speichern.Enabled
            bC_Loesch = btn_Cover_Loeschen.Enabled
            bC_Inet = btn_Cover_InetSuche.Enabled
            bC_Datei = btn_Cover_AusDatei.Enabled
            bC_Scan = btn_Cover_Scannen.Enabled

            btn_Cover_Drucken.Enabled = False
            btn_Cover_Speichern.Enabled = False
            btn_Cover_Loeschen.Enabled = False
            btn_Cover_InetSuche.Enabled = False
            btn_Cover_AusDatei.Enabled = False
            btn_Cover_Scannen.Enabled = False
        Else

            btn_Cover_Drucken.Enabled = bC_Druck
            btn_Cover_Speichern.Enabled = bC_Save
            btn_Cover_Loeschen.Enabled = bC_Loesch
            btn_Cover_InetSuche.Enabled = bC_Inet
            btn_Cover_AusDatei.Enabled = bC_Datei
            btn_Cover_Scannen.Enabled = bC_Scan
        End If

    End Sub

    'Scannnen
    Private Sub btn_Cover_Scannen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim origCover As String = ""
        Try
            ' Scanner exceptions are swallowed. An empty path or a missing file means nothing is
            ' inserted.
            origCover = GB_Helper.GBFunc.Bild_Scannen()
        Catch ex As Exception

        End Try
        If origCover <> "" Then

            If System.IO.File.Exists(origCover) Then

                ' The scanned image becomes the cover of every selected row.
                Me.CoverbildEinfuegen(origCover)

            End If

        End If

    End Sub

    'Aus Datei
    Private Sub btn_Cover_AusDatei_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_AusDatei.Click

        Dim dlg As New System.Windows.Forms.OpenFileDialog
        With dlg

            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"
            ' The initial folder is the remembered one if it still exists, otherwise Pictures.
            ' Unlike the save handler, this fallback is not stored.
            If CUsettings.Bibliothek.CoverSaveAsFolder = "" Then
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures
            ElseIf System.IO.Directory.Exists(CUsettings.Bibliothek.CoverSaveAsFolder) Then
                .InitialDirectory = CUsettings.Bibliothek.CoverSaveAsFolder
            Else
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures
            End If
            .Multiselect = False
            .Title = GB_Helper.LangTxt(1953)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If System.IO.File.Exists(.FileName) Then
                    ' The folder of the chosen file becomes the new remembered cover folder and is
                    ' saved before insertion.
                    CUsettings.Bibliothek.CoverSaveAsFolder = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                    WP.Save_CU_Settings("", False)
                    Me.CoverbildEinfuegen(.FileName)
                End If
            End If

        End With

    End Sub

    'Inet-Suche
    Private Sub btn_Cover_InetSuche_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_InetSuche.Click

        ' A single selection uses the current row; otherwise r1, the first row of the selection
        ' range, is used.
        Dim Zeile_Ind As Integer = 0
        If Grid1.Rows.Selected.Count = 1 Then
            Zeile_Ind = Grid1.Row
        Else
            Zeile_Ind = Me.Grid1.Selection.r1
        End If

        ' Row 0 and indexes past the last row are rejected, so no search dialog opens.
        If Zeile_Ind > 0 And Zeile_Ind < Grid1.Rows.Count Then

            ' The search term is album plus artist, trimmed, with the artist again taken from user
            ' data. It is stored in the form field before the dialog opens.
            CoverSuche_Suchbegriff = Trim(Grid1.GetData(Zeile_Ind, getColNoFromName("ALBUM")) + " " + Grid1.GetUserData(Zeile_Ind, getColNoFromName("INTERPRET")))

            Dim Dialog_Cover_InetSuche As New frm_Cover_InetSuche
            ' The dialog result is not used; the dialog is disposed either way, with errors
            ' ignored.
            If Dialog_Cover_InetSuche.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            End If
            Try
                Dialog_Cover_InetSuche.Dispose()
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Replaces the cover of all selected rows with OrigBild. Existing covers are cleared silently
    ''' first, then one reduced temp JPEG is written into each file and removed at the end.
    ''' </summary>
    Public Sub CoverbildEinfuegen(ByVal OrigBild As String)

        'Lösche vorhandenes Cover
        MarkiertCoverbilderLoeschen(False)

        'Einfügen (und gleichzeitig alle bereits aufgenommen Titel informieren)
        Dim tmpCoverResize As String = OrigBild
        ' One temp file receives each resize attempt and is shared by all target files.
        Dim NewCover As String = GB_Helper.SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
        Dim NewCover_Size As Double
        Dim image_qualtity As Integer = 92

        ' Example: quality starts at 92. After each 300x300 resize, a file of 65436 bytes or more
        ' lowers the quality by 2 (92, 90, … 70). After the pass at 70 the quality becomes 68 and
        ' the loop stops, so there are at most 12 passes and the last result is kept even if still
        ' too large.
        Do 'Bild verkleinern bis < 65436 Bytes
            Try
                ' The previous attempt is removed before resizing again; an error, such as the
                ' file not existing yet on the first pass, is ignored.
                System.IO.File.Delete(NewCover)
            Catch ex As Exception

            End Try
            ' Each pass resizes the original image, not the previous attempt, because
            ' tmpCoverResize never changes.
            Call WP.StandardBildResize_b(tmpCoverResize, NewCover, 300, 300, image_qualtity)
            NewCover_Size = GB_Helper.GBFF.FileSize(NewCover)
            If NewCover_Size < 65436 Then Exit Do
            image_qualtity += -2 'Bildqualität reduzieren
        Loop Until image_qualtity < 70


        Dim Col_Fil, Col_ImgInd As Integer
        Col_Fil = getColNoFromName("WIF")
        Col_ImgInd = getColNoFromName("WINICON")
        ' With one selected row only that file is written and its grid picture reloaded. Otherwise
        ' every selected row is written and a message follows; with no selected row the loop
        ' writes nothing, but the message still appears.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim Mark_Rows As Integer = Grid1.Row
            Dim Filename As String = Grid1.GetUserData(Mark_Rows, Col_Fil)
            'Übernehmen
            Call WP.Tag_und_Analyse_Datei(Filename, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, NewCover, False, False, False, False, False, -1, True, True)
            'Coverbild im Grid anpassen
            LadeCoverPic(Filename, Grid1.GetUserData(Mark_Rows, Col_ImgInd))
        Else
            'Alle Titel durchlaufen und Cover zuordnen
            With Grid1
                .BeginUpdate()
                Dim Filename As String
                For i As Integer = 1 To .Rows.Count - 1
                    If .Rows(i).Selected Then
                        Filename = Grid1.GetUserData(i, Col_Fil)
                        'Übernehmen
                        Call WP.Tag_und_Analyse_Datei(Filename, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, NewCover, False, False, False, False, False, -1, True, True)
                    End If
                Next
                .EndUpdate()
            End With
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1954), GB_Helper.LangTxt(1954), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
        End If

        ' The temp cover is deleted only after every target file has been written.
        Try
            System.IO.File.Delete(NewCover)
        Catch ex As Exception

        End Try

    End Sub


#End Region


    ''' <summary>
    ''' Refreshing first paints the panel before both buttons pulse 5 times.
    ''' </summary>
    Private Sub Panel_Tag_Uebernehmen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_Tag_Uebernehmen.VisibleChanged

        If Me.Panel_Tag_Uebernehmen.Visible Then
            Panel_Tag_Uebernehmen.Refresh()
            btn_Tag_Apply.Pulse(5)
            btn_Tag_Abbrechen.Pulse(5)
        End If

    End Sub

    ''' <summary>
    ''' Each field's Tag holds the value it showed before editing; cancelling copies it back and
    ''' clears every apply checkbox. The panel is then hidden and the form panels, grid and main
    ''' window are enabled again.
    ''' </summary>
    Private Sub btn_Tag_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Abbrechen.Click

        'Anzeigen
        txt_Tag_Album.Text = txt_Tag_Album.Tag
        txt_Tag_Artist.Text = txt_Tag_Artist.Tag
        txt_Tag_Title.Text = txt_Tag_Title.Tag
        cbo_Tag_Genre.Text = cbo_Tag_Genre.Tag
        txt_Tag_Komponist.Text = txt_Tag_Komponist.Tag
        txt_Tag_Dirigent.Text = txt_Tag_Dirigent.Tag
        txt_Tag_Orchester.Text = txt_Tag_Orchester.Tag
        txt_Tag_Comment.Text = txt_Tag_Comment.Tag
        ' An empty Tag clears the number box. Otherwise Val converts it, e.g. "07" gives 7 and
        ' text without leading digits gives 0.
        If num_Tag_Track.Tag = "" Then num_Tag_Track.ValueObject = Nothing Else num_Tag_Track.Value = Val(num_Tag_Track.Tag)
        If num_Tag_Jahr.Tag = "" Then num_Tag_Jahr.ValueObject = Nothing Else num_Tag_Jahr.Value = Val(num_Tag_Jahr.Tag)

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
        Panel_Tag_Uebernehmen.Visible = False
        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True

        ' The ribbon and bar of the main window are enabled here as well.
        My.Forms.frmMain.RibbonControlMain.Enabled = True
        My.Forms.frmMain.Bar1.Enabled = True
    End Sub

End Class
