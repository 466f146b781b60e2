' Manages the cover image of the currently marked CD: printing it into a C1 print document,
' exporting it as JPG, PNG or BMP, deleting it with its size variants and cached copies, and
' opening dialogs that look for a replacement on the internet or on disk. Every handler finds the
' large cover at GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg",
' so MarkierteCD must be set before any of them runs. The save and open dialogs remember their
' last folder, and the save dialog its filter, in CUsettings.CDs, which WP.Save_CU_Settings
' persists. Deletion releases the image before touching the files: it may stop the audio players,
' disposes the displayed pictures and removes the CD from the in-memory caches first.
#Region " Imports "

Imports System.IO
Imports C1.C1Preview
Imports DevComponents.DotNetBar
Imports AD_Functions.FileHandling
Imports GB_Windows_Api
Imports AudioDjStudio
Imports GB_Functions
Imports GB_Helper
#End Region

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region " Deklarationen "

#End Region

#Region " Drucken "

    ''' <summary>
    ''' Fills PDoc with a single image block holding the large cover, 120 x 120 mm at X and Y of 20
    ''' mm, then generates the document. If the large cover file does not exist, nothing is done and
    ''' PDoc is left as it was. Page settings come from the shared Drucken object, whose unset
    ''' values are first replaced by defaults.
    ''' </summary>
    Public Function Drucken_Coverbild(ByVal PDoc As C1PrintDocument) As Boolean

        Dim _result As Boolean = False

        If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg") Then

            ' The wait cursor is set and DoEvents called so the cursor change is painted before
            ' the document is built and generated.
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            ' A value of zero counts as unset, so only such margins get a default and user
            ' settings stay: with LeftMargin 0 and RightMargin 12 mm, the page gets 15 mm left and
            ' 12 mm right.
            If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = CType("15mm", Unit)
            If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = CType("10mm", Unit)
            If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = CType("10mm", Unit)
            If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = CType("10mm", Unit)
            ' Custom paper kind is treated as unset and becomes A4; a missing font becomes the
            ' screen font at size 9.
            If Drucken.Paperkind = Printing.PaperKind.Custom Then Drucken.Paperkind = Printing.PaperKind.A4
            If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 9)


            'Textvorlagendokument erzeugen
            With PDoc
                ' Clear drops the previous content, and StartDoc opens the document; EndDoc and
                ' then Generate must follow in that order once the content is added.
                .Clear()
                .StartDoc()

                'set margins
                With .PageLayout.PageSettings
                    .BottomMargin = Drucken.BottomMargin
                    .TopMargin = Drucken.TopMargin
                    .LeftMargin = Drucken.LeftMargin
                    .RightMargin = Drucken.RightMargin
                    .Landscape = Drucken.Landscape
                    .PaperKind = Drucken.Paperkind
                End With

                'default font
                .Style.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)

                'Bild einlesen
                Dim img As Image = CType(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg"))).Clone(), Image)
                ' The image above is decoded from an in-memory copy of the file's bytes and then
                ' cloned, so the image object is not tied to the JPG on disk.
                Dim render29 As RenderImage = New RenderImage(img)

                With render29
                    ' Both split behaviours are Never, so the image is kept whole on one page
                    ' instead of being broken across pages.
                    .SplitHorzBehavior = SplitBehaviorEnum.Never
                    .SplitVertBehavior = SplitBehaviorEnum.Never
                    ' The picture is centred inside its 120 mm square box.
                    .Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
                    .Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
                    .Width = CType("120mm", Unit)
                    .Height = CType("120mm", Unit)
                    .X = CType("20mm", Unit)
                    .Y = CType("20mm", Unit)
                End With


                ' The image block is the only content added to the body.
                .Body.Children.Add(render29)

                .EndDoc()

                ' The shared ReportIsCreating flag is reset to False before the document is
                ' generated.
                ReportIsCreating = False

                'Generate report
                .Generate(RefreshModeEnum.Full)


            End With

            ' The cursor is restored only in this branch, because the wait cursor is set only when
            ' the cover exists.
            Me.Cursor = Cursors.Default

        End If

        Return _result


    End Function

#End Region

#Region " Speichern "

    ''' <summary>
    ''' Exports the marked CD's large cover to a file chosen in a save dialog. The format follows
    ''' the dialog's filter index: JPG is a plain file copy, while PNG and BMP decode the JPG and
    ''' re-encode it. The only failure report is the message shown when the target file does not
    ''' exist afterwards.
    ''' </summary>
    Private Sub btn_Cover_Speichern_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Speichern.Click


        Dim newfile As String
        Dim savedialog As New SaveFileDialog

        With savedialog

            .AddExtension = True
            ' Suggests "Artist - Album", with each part passed through GBFF.ErstellDateiname with
            ' the arguments shown.
            .FileName = Trim(GBFF.ErstellDateiname(txt_Info1_Artist.Text, 61, False, False, False) & " - " & GBFF.ErstellDateiname(txt_Info1_Album.Text, 61, False, False, False))

            ' The order of the filter entries defines the indexes 1 JPG, 2 PNG and 3 BMP that the
            ' Select Case below relies on.
            .Filter = "JPG|*.jpg|PNG|*.png|BMP|*.bmp"
            'set last used filter
            If CUsettings.CDs.CoverSaveAsFilter = 0 Then CUsettings.CDs.CoverSaveAsFilter = 1 'Jpeg
            ' FilterIndex is 1-based, so a stored 0 (no filter saved yet) is mapped to 1, JPG.
            .FilterIndex = CUsettings.CDs.CoverSaveAsFilter

            ' Falls back to My Pictures when no folder was remembered or the remembered folder no
            ' longer exists.
            If CUsettings.CDs.CoverSaveAsOrdner = "" Then
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures

            ElseIf Not Directory.Exists(CUsettings.CDs.CoverSaveAsOrdner) Then
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures

            Else
                .InitialDirectory = CUsettings.CDs.CoverSaveAsOrdner

            End If 'No.1

            ' The user confirms overwriting in the dialog, which is why the existing target file
            ' is deleted without another question below.
            .OverwritePrompt = True
            .Title = GB_Helper.LangTxt(1527)


            ' Cancelling or an empty name ends the handler without saving settings or writing a
            ' file.
            If (.ShowDialog(Me) = Windows.Forms.DialogResult.OK) AndAlso .FileName <> "" Then

                'Einstellungen sichern
                CUsettings.CDs.CoverSaveAsOrdner = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                ' Folder and filter are stored and saved before the export, so the next dialog
                ' opens there even if the export fails.
                CUsettings.CDs.CoverSaveAsFilter = .FilterIndex
                WP.Save_CU_Settings("", False)

                Console.WriteLine(.FilterIndex)

                newfile = .FileName

                ' The format is chosen by the filter index, not by the extension the user typed.
                Select Case .FilterIndex

                    Case 1  'JPEG
                        'Dateiendung prüfen
                        If Len(newfile) < 4 Then
                            newfile = newfile & ".jpg"
                        End If
                        ' The extension test ignores case: with the JPG filter "cover.JPG" stays
                        ' as it is, while "cover.png" becomes "cover.png.jpg". The length check
                        ' above only appends the extension to names shorter than four characters.
                        If LCase(Strings.Right(newfile, 4)) <> ".jpg" Then
                            newfile = newfile & ".jpg"
                        End If
                        'Kopieren
                        Try
                            ' The read-only flag is cleared so the delete can succeed; errors,
                            ' such as a missing target file, are ignored.
                            SetAttr(newfile, vbNormal)
                        Catch ex As Exception
                        End Try
                        Try
                            ' The old file is removed first; Copy is also called with overwrite
                            ' set to True.
                            File.Delete(newfile)
                        Catch ex As Exception
                        End Try
                        Try
                            ' The source is already a JPG, so the file is copied byte for byte
                            ' without re-encoding.
                            File.Copy(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg", newfile, True)
                        Catch ex As Exception
                        End Try

                    Case 2 'PNG
                        'Dateiendung prüfen
                        If Len(newfile) < 4 Then
                            newfile = newfile & ".png"
                        End If
                        If LCase(Strings.Right(newfile, 4)) <> ".png" Then
                            newfile = newfile & ".png"
                        End If
                        'Kopieren
                        Try
                            SetAttr(newfile, vbNormal)
                        Catch ex As Exception
                        End Try
                        Try
                            File.Delete(newfile)
                        Catch ex As Exception
                        End Try

                        ' The cover is decoded from an in-memory copy of its bytes and written as
                        ' PNG; FileMode.Create creates or truncates the target.
                        Dim img As Image = CType(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg"))).Clone(), Image)
                        Using fs As New IO.FileStream(newfile, IO.FileMode.Create)
                            img.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
                        End Using
                        ' The image is disposed after the Using block has closed the file stream.
                        img.Dispose()

                    Case 3 'BMP

                        'Dateiendung prüfen
                        If Len(newfile) < 4 Then
                            newfile = newfile & ".bmp"
                        End If
                        If LCase(Strings.Right(newfile, 4)) <> ".bmp" Then
                            newfile = newfile & ".bmp"
                        End If
                        'Kopieren
                        Try
                            SetAttr(newfile, vbNormal)
                        Catch ex As Exception
                        End Try
                        Try
                            File.Delete(newfile)
                        Catch ex As Exception
                        End Try

                        ' Same steps as PNG, but the image is encoded as BMP.
                        Dim img As Image = CType(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg"))).Clone(), Image)
                        Using fs As New IO.FileStream(newfile, IO.FileMode.Create)
                            img.Save(fs, System.Drawing.Imaging.ImageFormat.Bmp)
                        End Using
                        img.Dispose()

                End Select

                ' Copy errors above are swallowed, so the existence of the target file is the only
                ' check for success.
                If Not (File.Exists(newfile)) Then
                    GBmsg(GB_Helper.LangTxt(1528), LangTxt(1529), MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End If 'No.2

            End If

        End With

    End Sub

    ''' <summary>
    ''' Forwards the menu click to btn_Coverbild_Speichern_Click with no sender or event arguments.
    ''' </summary>
    Private Sub mnu_Coverbild_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_Speichern.Click
        btn_Coverbild_Speichern_Click(Nothing, Nothing)
    End Sub

#End Region

#Region " Löschen "

    ''' <summary>
    ''' After a Yes to the confirmation, removes the marked CD's cover everywhere shown here: the
    ''' files in Large, Medium and Small, including the Small variants _1 to _4, its entries in the
    ''' in-memory caches, custom cover files referenced by grid rows, and the 150 cache images in
    ''' the database. At the end the buttons are reset so that only adding a new cover is offered.
    ''' </summary>
    Private Sub btn_Cover_Loeschen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Loeschen.Click

        If GBmsg(GB_Helper.LangTxt(1530), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then

            ' ignoreLoadArrayCache stays True for the whole deletion and is cleared near the end,
            ' together with CancelPreLoadCDs.
            ignoreLoadArrayCache = True

            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            ' Willst du wirklich das Coverbild löschen/entfernen?|Coverbild löschen

            'Player stoppen, um Image freistellen zu können
            With AudioDjStudio1

                'Wenn Player1 einen Track geladen hat
                If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then

                    ' Both players 0 and 1 are stopped and closed only when player 0 has something
                    ' loaded; errors from either player are ignored.
                    Try
                        .StopSound(0)
                    Catch ex As Exception
                    End Try
                    Try
                        .StopSound(1)
                    Catch ex As Exception
                    End Try

                    'Delay
                    System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)

                    'Player schließen, um auf File zuzugreifen
                    Try
                        ' The preceding wait of CUsettings.FadeOutTimeLength milliseconds comes
                        ' before the sounds are closed, and closing them gives access to the
                        ' files.
                        .CloseSound(0)
                    Catch ex As Exception
                    End Try
                    Try
                        .CloseSound(1)
                    Catch ex As Exception
                    End Try

                End If  'No.1

            End With


            'Image freistellen/löschen
            img_Allg_Album.Image.Dispose()
            ' All three picture boxes have their images disposed and then get the Kein_Cover_110
            ' resource, so none of them still shows the old cover.
            img_Info1_MedImage.Image.Dispose()
            img_Cover_BigCover.Image.Dispose()

            'alle Cover trennen um Abbildungen zu löschen
            img_Allg_Album.Image = My.Resources.Kein_Cover_110
            img_Info1_MedImage.Image = My.Resources.Kein_Cover_110
            img_Cover_BigCover.Image = My.Resources.Kein_Cover_110


            'Cachebild der Liste löschen --> im RAM
            CancelPreLoadCDs = True
            ' solange nur die Info neu Einlesen, bis das erledigt ist - um nicht in Konflikt mit den zu löschenden Bildern zu gelangen
            Dim _CDindex As Integer
            ' Each cache is a set of parallel lists that share one index. The ID list gives the
            ' position, and the same position is removed from every companion list so they stay
            ' aligned. For example, if the CD ID is at index 4 of ListInfoIDs, entry 4 is removed
            ' from ListInfoIDs, ListInfo and ListInfoImages. IndexOf returns -1 when the CD is not
            ' cached, and then nothing is removed.
            _CDindex = ListInfoIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 And _CDindex < ListInfoIDs.Count Then
                Try
                    ListInfoIDs.RemoveAt(_CDindex)
                    ListInfo.RemoveAt(_CDindex)
                    ListInfoImages.RemoveAt(_CDindex)
                Catch ex As Exception
                End Try
            End If

            _CDindex = -1
            _CDindex = CDDataIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 And _CDindex < CDDataIDs.Count Then
                Try
                    CDDataIDs.RemoveAt(_CDindex)
                    CDData.RemoveAt(_CDindex)
                Catch ex As Exception
                End Try
            End If

            _CDindex = -1
            _CDindex = CacheImgIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 And _CDindex < CacheImgIDs.Count Then
                Try
                    CacheImgIDs.RemoveAt(_CDindex)
                    CacheImg150.RemoveAt(_CDindex)
                    CacheImg300.RemoveAt(_CDindex)
                Catch ex As Exception
                End Try
            End If
            ' CancelPreLoadCDs is set again between the steps so preloading stays cancelled
            ' throughout the deletion.
            CancelPreLoadCDs = True

            'ReadOnly-Flag entfernen

            'Großbild
            Try
                ' Read-only flags are cleared on all seven possible cover files before any delete.
                ' Each call has its own Try, so a missing file does not skip the rest.
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg", vbNormal)
            Catch ex As Exception
            End Try

            'Mittleres Bild
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & MarkierteCD.ACA_CDID & ".jpg", vbNormal)
            Catch ex As Exception
            End Try

            'Kleines Bild
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & ".jpg", vbNormal)
            Catch ex As Exception
            End Try
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_1.jpg", vbNormal)
            Catch ex As Exception
            End Try
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_2.jpg", vbNormal)
            Catch ex As Exception
            End Try
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_3.jpg", vbNormal)
            Catch ex As Exception
            End Try
            Try
                SetAttr(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_4.jpg", vbNormal)
            Catch ex As Exception
            End Try
            CancelPreLoadCDs = True

            'Coverbilder löschen

            'Großbild
            Try
                ' Each delete also has its own Try, so one failing file does not stop the others.
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg")
            Catch ex As Exception
            End Try

            'Mittleres Bild
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & MarkierteCD.ACA_CDID & ".jpg")
            Catch ex As Exception
            End Try

            'Kleines Bild
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & ".jpg")
            Catch ex As Exception
            End Try
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_1.jpg")
            Catch ex As Exception
            End Try
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_2.jpg")
            Catch ex As Exception
            End Try
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_3.jpg")
            Catch ex As Exception
            End Try
            Try
                File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & MarkierteCD.ACA_CDID & "_4.jpg")
            Catch ex As Exception
            End Try

            ' DoEvents handles pending messages while CancelPreLoadCDs is True both before and
            ' after it.
            CancelPreLoadCDs = True
            My.Application.DoEvents()
            CancelPreLoadCDs = True

            'Cache-File und Design-Liste löschen
            _CDindex = -1
            ' The three caches are searched again after the files are gone and DoEvents has run.
            ' This time the removal has no Try, and only the lower bound is checked.
            _CDindex = ListInfoIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 Then
                ListInfoIDs.RemoveAt(_CDindex)
                ListInfo.RemoveAt(_CDindex)
                ListInfoImages.RemoveAt(_CDindex)
            End If

            'Cache-File und Design-Liste löschen
            _CDindex = -1
            _CDindex = CDDataIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 Then
                CDDataIDs.RemoveAt(_CDindex)
                CDData.RemoveAt(_CDindex)
            End If

            'Cache-File und Design-Liste löschen
            _CDindex = -1
            _CDindex = CacheImgIDs.IndexOf(MarkierteCD.ACA_CDID)
            If _CDindex > -1 Then
                CacheImgIDs.RemoveAt(_CDindex)
                CacheImg150.RemoveAt(_CDindex)
                CacheImg300.RemoveAt(_CDindex)
            End If


            ' Row 0 is skipped. Each later row's user data in the TITEL_1 column may hold a path
            ' to a custom cover file.
            Dim CIndex = getTitelColNoFromName("TITEL_1")

            For row As Integer = 1 To Grid_FullTitleList.Rows.Count - 1

                Dim CustomCoverbildDatei = CStr(Grid_FullTitleList.GetUserData(row, CIndex))

                ' Only non-empty paths whose file still exists are passed to
                ' WP.LoescheCoverbildAusDatei.
                If CustomCoverbildDatei <> "" Then

                    If File.Exists(CustomCoverbildDatei) Then

                        Me.Cursor = Cursors.WaitCursor
                        My.Application.DoEvents()

                        WP.LoescheCoverbildAusDatei(CustomCoverbildDatei)
                    End If 'No.2

                End If 'No.1

            Next 'loop

            ' The 150 cache images stored for this CD ID in the database are removed.
            GB_Helper.DB.Loeschen_150erCachbilder_von_CDID(MarkierteCD.ACA_CDID)

            ' Preloading and array-cache loading are allowed again only after all files and caches
            ' have been handled.
            CancelPreLoadCDs = False
            ignoreLoadArrayCache = False

            Cache_von_CD_Zuruecksetzen(MarkierteCD.ACA_CDID, True, True, False)

            ''Anzeige aktualisieren:
            btn_Coverbild_AusDatei.Enabled = True
            ' Without a cover, print, delete and save are disabled. Loading from a file and
            ' scanning are enabled, and internet search follows isConnected_To_Internet.
            btn_Coverbild_Drucken.Enabled = False
            btn_Coverbild_InetSuche.Enabled = isConnected_To_Internet
            btn_Coverbild_Loeschen.Enabled = False
            btn_Coverbild_Scannen.Enabled = True
            btn_Coverbild_Speichern.Enabled = False

            Me.Cursor = Cursors.Default

        End If  'No.1

    End Sub

    Private Sub mnu_Coverbild_Loeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_Loeschen.Click
        ' Forwards the menu click to btn_Coverbild_Loeschen_Click with no sender or event
        ' arguments.
        btn_Coverbild_Loeschen_Click(Nothing, Nothing)
    End Sub

#End Region

#Region " Coverbild aus dem Internet suchen "

    ''' <summary>
    ''' Stores "Artist Album", trimmed, in the shared CoverSuche_Suchbegriff before the search
    ''' dialog opens.
    ''' </summary>
    Private Sub btn_Cover_InetSuche_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_InetSuche.Click

        'Variablen speichern
        CoverSuche_Suchbegriff = Trim(txt_Info1_Artist.Text & " " & txt_Info1_Album.Text)

        Dim MyForm As Form = New frm_Cover_InetSuche
        ' The dialog result is not acted on here; after the form is disposed, CleanUpFilesFolder
        ' runs whether the user pressed OK or cancelled.
        If MyForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

        End If 'No.1

        Try : MyForm.Dispose() : Catch ex As Exception : End Try

        CleanUpFilesFolder()


    End Sub

    ''' <summary>
    ''' Forwards the menu click to btn_Coverbild_InetSuche_Click with no sender or event arguments.
    ''' </summary>
    Private Sub mnu_Coverbild_InetSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_InetSuche.Click
        btn_Coverbild_InetSuche_Click(Nothing, Nothing)
    End Sub

#End Region

#Region " Cover Bild aus Datei suchen "

    ''' <summary>
    ''' Lets the user pick one existing JPG, PNG or BMP file, remembers its folder and passes the
    ''' path to CustomCoverBild, which replaces the cover.
    ''' </summary>
    Private Sub btn_Cover_AusDatei_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_AusDatei.Click


        Dim dialog As New OpenFileDialog

        With dialog

            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            ' A single filter entry lists all three extensions, so every supported image type
            ' shows at once.
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"

            ' Uses the remembered folder only when it is set and still exists; otherwise the
            ' dialog starts in My Pictures.
            If CUsettings.CDs.CustomCoverbildOrdner = "" Then
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures

            ElseIf Directory.Exists(CUsettings.CDs.CustomCoverbildOrdner) Then
                .InitialDirectory = CUsettings.CDs.CustomCoverbildOrdner

            Else
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures

            End If  'No.1
            .Multiselect = False
            .Title = LangTxt(1531)

            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'Cover laden
                If File.Exists(.FileName) Then

                    'Ordner für den nächsten Ladedialog merken
                    CUsettings.CDs.CustomCoverbildOrdner = GB_Helper.GBFF.FolderNameFromFilename(.FileName)
                    ' The folder is saved before CustomCoverBild runs, so it is remembered even if
                    ' replacing the cover fails.
                    WP.Save_CU_Settings("", False)

                    'Coverbild ersetzen
                    CustomCoverBild(.FileName)

                End If  'No.1

            End If

        End With

    End Sub

#End Region

End Class
