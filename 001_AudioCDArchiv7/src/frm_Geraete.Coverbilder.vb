' Handles the cover images of the grid's selected rows: printing a cover into a C1PrintDocument,
' exporting covers as JPG files, deleting them, and inserting a new one from a scanner, an image
' file or an internet search dialog. Inserting first clears the selection's existing covers
' silently through MarkiertCoverbilderLoeschen(False). It then shrinks the source into one
' temporary JPG and writes that into each selected row's file. Deleting stops any playing audio
' and removes the matching entries from the three parallel lists Bib_CoverBG, Bib_CoverIDs and
' Bib_CoverImg. The last folder used is kept in CUsettings.Geraete.CoverSaveAsFolder and saved
' with Save_CU_Settings after a confirmed dialog.
Imports System.IO
Imports AudioDjStudio

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Coverbilder..."
    ''' <summary>
    ''' Builds a one-page preview document holding only the image file named by DruckCover, laid out
    ''' with the shared WP_Module1.Drucken page settings; the return value is only ever assigned
    ''' False.
    ''' </summary>
    Public Function Drucken_Coverbild(ByVal PDoc As C1.C1Preview.C1PrintDocument) As Boolean
        Drucken_Coverbild = False
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        ' A margin of zero counts as unset and gets a default. The default is written back into
        ' the shared Drucken settings, so later print jobs see it too, not just this document.
        If WP_Module1.Drucken.LeftMargin.Value = 0 Then WP_Module1.Drucken.LeftMargin = "15mm"
        If WP_Module1.Drucken.RightMargin.Value = 0 Then WP_Module1.Drucken.RightMargin = "10mm"
        If WP_Module1.Drucken.TopMargin.Value = 0 Then WP_Module1.Drucken.TopMargin = "10mm"
        If WP_Module1.Drucken.BottomMargin.Value = 0 Then WP_Module1.Drucken.BottomMargin = "10mm"
        ' A custom paper kind falls back to A4 in the shared settings before it is copied to the
        ' page.
        If WP_Module1.Drucken.Paperkind = Printing.PaperKind.Custom Then WP_Module1.Drucken.Paperkind = Printing.PaperKind.A4
        If WP_Module1.Drucken.Font Is Nothing Then WP_Module1.Drucken.Font = New Font(WP_Module1.SysScreenFontName, 9)
        With PDoc
            ' Clearing before StartDoc drops whatever a previous call generated, so the document
            ' holds only this cover.
            .Clear()
            .StartDoc()
            Dim Page As C1.C1Preview.C1PageSettings = .PageLayout.PageSettings
            Page.BottomMargin = WP_Module1.Drucken.BottomMargin
            Page.TopMargin = WP_Module1.Drucken.TopMargin
            Page.LeftMargin = WP_Module1.Drucken.LeftMargin
            Page.RightMargin = WP_Module1.Drucken.RightMargin
            Page.Landscape = WP_Module1.Drucken.Landscape
            Page.PaperKind = WP_Module1.Drucken.Paperkind
            ' Page is only a local reference to the document's settings; releasing it leaves the
            ' assigned values in place.
            Page = Nothing

            .Style.Font = New System.Drawing.Font(WP_Module1.SysScreenFontName, 9, Drawing.FontStyle.Regular)

            ' The whole file is read into memory first, so the image is built from a memory stream
            ' rather than from a stream on the file itself.
            Dim DruckBild As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(DruckCover))).Clone()
            Dim c_DruckBild As New C1.C1Preview.RenderImage(DruckBild)
            With c_DruckBild
                ' With splitting turned off in both directions, the 120 mm square image can never
                ' be broken across pages; it is centred inside its 120 mm box.
                .SplitHorzBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .SplitVertBehavior = C1.C1Preview.SplitBehaviorEnum.Never
                .Style.ImageAlign.AlignHorz = C1.C1Preview.ImageAlignHorzEnum.Center
                .Style.ImageAlign.AlignVert = C1.C1Preview.ImageAlignVertEnum.Center
                .Width = "120mm"
                .Height = "120mm"
                .X = "20mm"
                .Y = "20mm"
            End With
            .Body.Children.Add(c_DruckBild)
            .EndDoc()
            WP_Module1.ReportIsCreating = False
            .Generate()
        End With
        Me.Cursor = Cursors.Default
    End Function

    ''' <summary>
    ''' With one selected row, the cover goes to a GUID-named temp JPG and is copied to a path the
    ''' user picks. With several rows, the user picks a folder and each row's cover is written
    ''' straight into it under a unique name.
    ''' </summary>
    Private Sub btn_Cover_Speichern_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Speichern.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim tempDatei As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString() & ".jpg"
            ' The call receives the row's WIF user data and the temp path. The dialog is shown
            ' only if the file exists afterwards; otherwise the click does nothing more.
            WP_Module1.WP.Erstell_150erCoverCacheBild(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")), tempDatei, True)
            If File.Exists(tempDatei) = True Then
                Dim SaveA As New SaveFileDialog
                With SaveA
                    .AddExtension = True
                    .DefaultExt = "jpg"
                    ' The suggested name joins ALBUM, INTERPRET and TITEL with " - ", passes the
                    ' result through ErstellDateiname and appends ".jpg". For example, "Live",
                    ' "Band" and "Intro" give "Live - Band - Intro.jpg" if ErstellDateiname leaves
                    ' them unchanged. INTERPRET is read from the user data, the other two from the
                    ' cell data.
                    .FileName = GB_Helper.GBFF.ErstellDateiname(Grid1.GetData(Grid1.Row, getColNoFromName("ALBUM")) + " - " + Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) + " - " + Grid1.GetData(Grid1.Row, getColNoFromName("TITEL"))) & ".jpg"
                    .Filter = "JPG|*.jpg"

                    .OverwritePrompt = True
                    ' An empty stored folder falls back to the user's pictures folder, and that
                    ' fallback is stored in the settings.
                    If CUsettings.Geraete.CoverSaveAsFolder = "" Then
                        CUsettings.Geraete.CoverSaveAsFolder = GB_Helper.Folders.Current_User.MyPictures
                    End If
                    .InitialDirectory = CUsettings.Geraete.CoverSaveAsFolder
                    .Title = GB_Helper.LangTxt(1947)

                    If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        ' The chosen file's folder is stored and saved before the copy, so it is
                        ' remembered even if the copy fails.
                        CUsettings.Geraete.CoverSaveAsFolder = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                        WP_Module1.WP.Save_CU_Settings()
                        Try
                            ' Overwriting is allowed here because OverwritePrompt has already made
                            ' the user confirm replacing an existing file; a failed copy only
                            ' shows the error text.
                            File.Copy(tempDatei, .FileName, True)
                        Catch ex As Exception
                            GB_Helper.GBFunc.GBmsg(ex.Message, .Title, GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        End Try
                    End If
                End With
                ' The temp file is removed whether or not the dialog was confirmed; a failure to
                ' delete it is ignored.
                Try
                    File.Delete(tempDatei)
                Catch ex As Exception

                End Try
            End If
        ElseIf Grid1.Rows.Selected.Count > 1 Then  '****************************************************************************************************
            'Mehrere Cover
            Dim FF As New FolderBrowserDialog
            With FF
                .Description = GB_Helper.LangTxt(1948)
                .RootFolder = Environment.SpecialFolder.Desktop
                .ShowNewFolderButton = True
                If CUsettings.Geraete.CoverSaveAsFolder = "" Then
                    CUsettings.Geraete.CoverSaveAsFolder = GB_Helper.Folders.Current_User.MyPictures
                End If
                .SelectedPath = CUsettings.Geraete.CoverSaveAsFolder

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim savedir As String
                    CUsettings.Geraete.CoverSaveAsFolder = .SelectedPath
                    savedir = .SelectedPath
                    ' A trailing backslash is ensured so names can be appended by plain
                    ' concatenation, e.g. "D:\Covers" becomes "D:\Covers\".
                    If Strings.Right(savedir, 1) <> "\" Then savedir = savedir & "\"
                    WP_Module1.WP.Save_CU_Settings()


                    Me.Cursor = Cursors.WaitCursor
                    Application.DoEvents()
                    With Grid1
                        .BeginUpdate()
                        Dim c_Album As Integer = getColNoFromName("ALBUM")
                        Dim c_Interpret As Integer = getColNoFromName("INTERPRET")
                        Dim c_Titel As Integer = getColNoFromName("TITEL")
                        Dim c_WIF As Integer = getColNoFromName("WIF")

                        ' The loop starts at row 1 and skips row 0, as do the other selection
                        ' loops in this file; column numbers are looked up once before it.
                        For zz As Integer = 1 To .Rows.Count - 1
                            If .Rows(zz).Selected = True Then

                                Dim FileN As String = GB_Helper.GBFF.ErstellDateiname(.GetData(zz, c_Album) + " - " + .GetUserData(zz, c_Interpret) + " - " + .GetData(zz, c_Titel))
                                Dim sFilename As String = savedir & FileN & ".jpg"
                                ' If "Name.jpg" exists, the loop tries "Name (1).jpg", "Name
                                ' (2).jpg" and so on up to 9999 and takes the first free name.
                                ' Rows that yield the same name are numbered too, because each
                                ' file is written before the next row is checked. If all 9999
                                ' names are taken, the original name is used.
                                If File.Exists(sFilename) = True Then
                                    For xx As Integer = 1 To 9999
                                        If File.Exists(savedir & FileN & " (" & Format(xx, "") & ").jpg") = False Then
                                            sFilename = savedir & FileN & " (" & Format(xx, "") & ").jpg"
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Unlike the single-row path, the cover is written directly to its
                                ' final path with no temp copy.
                                WP_Module1.WP.Erstell_150erCoverCacheBild(.GetUserData(zz, c_WIF), sFilename, True)
                            End If
                        Next
                        .EndUpdate()
                    End With
                    Me.Cursor = Cursors.Default
                End If
            End With
        End If

    End Sub

    Private Sub btn_Cover_Loeschen_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Loeschen.Click
        MarkiertCoverbilderLoeschen()
    End Sub

    ''' <summary>
    ''' Sicherheitsabfrage controls both the confirmation prompts and the refresh of the picture and
    ''' buttons afterwards. CoverbildEinfuegen passes False so old covers are cleared without
    ''' questions and without resetting the UI.
    ''' </summary>
    Private Sub MarkiertCoverbilderLoeschen(Optional ByVal Sicherheitsabfrage As Boolean = True)
        Dim c_WIF As Integer = getColNoFromName("WIF")
        Dim c_WINICON As Integer = getColNoFromName("WINICON")
        If Grid1.Rows.Selected.Count = 1 Then
            ' The result starts at Yes, so when no prompt is shown the deletion goes ahead.
            Dim ergebnis As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage = True Then
                ergebnis = GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1949), GB_Helper.LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If
            If ergebnis = MsgBoxResult.Yes Then
                Dim zeile As Integer = Grid1.Row
                ' Playback is handled only when player 0 exists and is not stopped. Players 0 and
                ' 1 are both stopped, the UI thread then sleeps for FadeOutTimeLength, and both
                ' are closed. Each call has its own Try, so a failure on one still lets the others
                ' run.
                If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.stPlayerNotExisting Then
                Else
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> enumPlayerStatus.stStopped Then
                            Try
                                AudioDjStudio1.StopSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                AudioDjStudio1.StopSound(1)
                            Catch ex As Exception
                            End Try
                            System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                            Try
                                AudioDjStudio1.CloseSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                AudioDjStudio1.CloseSound(1)
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    Application.DoEvents()
                End If

                ' The three lists are parallel: removing the same index from all of them keeps
                ' them aligned. An ID that is not found (IndexOf gives -1) leaves all three
                ' unchanged.
                Dim Index As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(zeile, c_WINICON))
                If Index > -1 Then
                    Bib_CoverBG.RemoveAt(Index)
                    Bib_CoverIDs.RemoveAt(Index)
                    Bib_CoverImg.RemoveAt(Index)
                End If

                ' The cover is removed from the file named by the row's WIF user data.
                WP_Module1.WP.LoescheCoverbildAusDatei(Grid1.GetUserData(zeile, c_WIF))
                If Sicherheitsabfrage = True Then
                    ' After deleting, the row's picture is reloaded, both image boxes show the
                    ' no-cover placeholder, and only the buttons that add a cover stay enabled.
                    ' Internet search is enabled only while a connection is reported.
                    LadeCoverPic(Grid1.GetUserData(zeile, c_WIF), Grid1.GetUserData(zeile, c_WINICON))
                    img_Info1_MedImage.Image = My.Resources.Kein_Cover_110
                    img_Tag_Cover.Image = My.Resources.Kein_Cover_110

                    btn_Cover_Drucken.Enabled = False
                    btn_Cover_Speichern.Enabled = False
                    btn_Cover_Loeschen.Enabled = False

                    btn_Cover_InetSuche.Enabled = isConnected_To_Internet
                    btn_Cover_AusDatei.Enabled = True
                    btn_Cover_Scannen.Enabled = True
                End If

            End If
        ElseIf Grid1.Rows.Selected.Count > 1 Then  '****************************************************************************************************
            ' Same flow as the single-row branch, with a different prompt text. The playback stop
            ' runs once before the loop rather than once per row.
            Dim ergebnis As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage = True Then
                ergebnis = GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1950), GB_Helper.LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If
            If ergebnis = MsgBoxResult.Yes Then
                'Mehrere Cover

                If AudioDjStudio1.GetPlayerStatus(0) = enumPlayerStatus.stPlayerNotExisting Then
                Else
                    With AudioDjStudio1
                        If .GetPlayerStatus(0) <> enumPlayerStatus.stStopped Then
                            Try
                                AudioDjStudio1.StopSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                AudioDjStudio1.StopSound(1)
                            Catch ex As Exception
                            End Try
                            System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                            Try
                                AudioDjStudio1.CloseSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                AudioDjStudio1.CloseSound(1)
                            Catch ex As Exception
                            End Try
                        End If
                    End With
                    Application.DoEvents()
                End If

                Me.Cursor = Cursors.WaitCursor
                Application.DoEvents()
                With Grid1
                    .BeginUpdate()

                    ' Each selected row gets the same list cleanup and file deletion as the
                    ' single-row case; BeginUpdate/EndUpdate keep the grid from redrawing during
                    ' the loop.
                    For zz As Integer = 1 To .Rows.Count - 1
                        If Grid1.Rows(zz).Selected = True Then
                            Dim Index As Integer = Bib_CoverIDs.IndexOf(Grid1.GetUserData(zz, c_WINICON))
                            If Index > -1 Then
                                Bib_CoverBG.RemoveAt(Index)
                                Bib_CoverIDs.RemoveAt(Index)
                                Bib_CoverImg.RemoveAt(Index)
                            End If
                            WP_Module1.WP.LoescheCoverbildAusDatei(Grid1.GetUserData(zz, c_WIF))
                        End If
                    Next

                    .EndUpdate()
                    Me.Cursor = Cursors.Default
                End With
                ' A summary message is shown only when the deletion was confirmed interactively,
                ' not on the silent call from CoverbildEinfuegen.
                If Sicherheitsabfrage = True Then
                    GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1951), GB_Helper.LangTxt(1952), , , , False, False, , True, "BibCoversDelete")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the bar is disabled, the six buttons' states are saved into the bC_ fields and the
    ''' buttons are turned off. When it is enabled again, the saved states are restored, so a button
    ''' the user could not use before stays disabled.
    ''' </summary>
    Private Sub BubbleBar3_EnabledChanged(sender As Object, e As EventArgs) Handles BubbleBar3.EnabledChanged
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

    ''' <summary>
    ''' Any scanner exception leaves the path empty. A cover is inserted only for a non-empty path
    ''' to a file that exists.
    ''' </summary>
    Private Sub btn_Cover_Scannen_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim CoverImage As String = ""
        Try
            CoverImage = GB_Helper.GBFunc.Bild_Scannen()
        Catch ex As Exception
        End Try

        If CoverImage <> "" AndAlso File.Exists(CoverImage) = True Then
            CoverbildEinfuegen(CoverImage)
        End If

    End Sub

    ''' <summary>
    ''' The start folder falls back to the pictures folder when the stored folder is empty or no
    ''' longer exists. Unlike the save dialogs, this fallback is not written back to the settings.
    ''' </summary>
    Private Sub btn_Cover_AusDatei_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_AusDatei.Click
        Dim FF As New OpenFileDialog
        With FF
            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"
            If CUsettings.Geraete.CoverSaveAsFolder = "" Then
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures
            Else
                If Directory.Exists(CUsettings.Geraete.CoverSaveAsFolder) = True Then
                    .InitialDirectory = CUsettings.Geraete.CoverSaveAsFolder
                Else
                    .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures
                End If
            End If
            .Multiselect = False
            .Title = GB_Helper.LangTxt(1953)
            ' The chosen file's folder becomes the new stored folder before the cover is inserted.
            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK AndAlso File.Exists(.FileName) = True Then
                CUsettings.Geraete.CoverSaveAsFolder = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                WP_Module1.WP.Save_CU_Settings()
                CoverbildEinfuegen(.FileName)
            End If
        End With

    End Sub


    ''' <summary>
    ''' The row used is the current row when exactly one row is selected, otherwise the first row of
    ''' the selection range. Rows outside 1 to Rows.Count - 1, including row 0, open no dialog.
    ''' </summary>
    Private Sub btn_Cover_InetSuche_Click(sender As Object, e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_InetSuche.Click
        Dim zeile As Integer = 0
        If Grid1.Rows.Selected.Count = 1 Then
            zeile = Grid1.Row
        Else
            zeile = Grid1.Selection.r1
        End If
        If zeile > 0 And zeile < Grid1.Rows.Count Then
            ' The search text is ALBUM and INTERPRET joined by one space and trimmed, e.g. "Live"
            ' and "Band" give "Live Band". It is stored in the form field before the dialog opens;
            ' the dialog result is not acted on here.
            CoverSuche_Suchbegriff = Trim(Grid1.GetData(zeile, getColNoFromName("ALBUM")) + " " + Grid1.GetUserData(zeile, getColNoFromName("INTERPRET")))
            Dim CoverSuche As New frm_Cover_InetSuche
            If CoverSuche.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            End If
            Try
                CoverSuche.Dispose()
            Catch ex As Exception
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Replaces the cover of every selected row with the given image. Old covers are cleared
    ''' silently first, then a 300×300 JPG is produced in the session temp folder, written to the
    ''' row files, and deleted at the end.
    ''' </summary>
    Public Sub CoverbildEinfuegen(ByVal OrigBild As String)
        MarkiertCoverbilderLoeschen(False)
        Dim Cover_Path As String = OrigBild
        Dim Cover_100Path As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString & ".jpg"
        Dim CoverGroesse As Double
        ' The value starts at 92 and drops by 2 after each output of 65436 bytes or more, giving
        ' at most 12 attempts (92, 90, …, 70). When the 70 attempt is still too large, the value
        ' becomes 68, the loop ends, and that last file is used anyway.
        Dim xx As Integer = 92
        Do
            Try
                ' The previous attempt's file is deleted first, so the size check sees only the
                ' output of this resize.
                File.Delete(Cover_100Path)
            Catch ex As Exception
            End Try
            WP_Module1.WP.StandardBildResize_b(Cover_Path, Cover_100Path, 300, 300, xx)
            CoverGroesse = GB_Helper.GBFF.FileSize(Cover_100Path)
            If CoverGroesse < 65436 Then
                Exit Do
            Else
                xx = xx - 2
            End If
        Loop Until xx < 70

        Dim c_WIF As Integer = getColNoFromName("WIF")
        Dim c_WINICON As Integer = getColNoFromName("WINICON")

        ' With one selected row, the cover goes into that row's WIF file and its picture is
        ' reloaded. With several rows, the same temp file is written into each selected row and a
        ' message is shown at the end instead.
        If Grid1.Rows.Selected.Count = 1 Then
            Dim Zeile As Integer = Grid1.Row
            Dim Cover_Datei As String = Grid1.GetUserData(Zeile, c_WIF)
            WP_Module1.WP.Tag_und_Analyse_Datei(Cover_Datei, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, Cover_100Path)
            LadeCoverPic(Cover_Datei, Grid1.GetUserData(Zeile, c_WINICON))
        Else
            With Grid1
                .BeginUpdate()

                For zz As Integer = 1 To .Rows.Count - 1
                    If Grid1.Rows(zz).Selected = True Then
                        Dim Cover_Datei As String = Grid1.GetUserData(zz, c_WIF)
                        WP_Module1.WP.Tag_und_Analyse_Datei(Cover_Datei, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, Cover_100Path)
                    End If
                Next
                .EndUpdate()
            End With
            GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1954), GB_Helper.LangTxt(1954))
        End If

        ' The shared temp file is deleted only after every row has received it; a failed delete is
        ' ignored.
        Try
            File.Delete(Cover_100Path)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each time the panel becomes visible, it is redrawn and both of its buttons are pulsed with
    ''' an argument of 5.
    ''' </summary>
    Private Sub Panel_Tag_Uebernehmen_VisibleChanged(sender As Object, e As System.EventArgs) Handles Panel_Tag_Uebernehmen.VisibleChanged
        If Panel_Tag_Uebernehmen.Visible = True Then
            Panel_Tag_Uebernehmen.Refresh()
            btn_Tag_Apply.Pulse(5)
            btn_Tag_Abbrechen.Pulse(5)
        End If
    End Sub

#End Region
End Class
