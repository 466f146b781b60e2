' Exports the print preview's C1PrintDocument to a file whose format is picked from the target
' file's extension, and holds the preview form's page-range, help, cancel and language-text
' handlers. ExportDokument writes first to a GUID-named file in the session temp folder, then
' copies it, or for images each page file, to the chosen destination and deletes the temp copy. A
' .doc target goes through an intermediate .docx that TextControl1 loads and saves again. The
' range radio buttons enable the page combos that ExportDokument reads.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.IO
Imports C1.C1Preview
Imports TXTextControl
Imports System.Math

Partial Public Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Filename is the user's destination path. When the page range option is active, both page
    ''' combos need a selection, because SelectedIndex -1 would throw on the Items lookup. The outer
    ''' Try has no Catch, so export errors reach the caller after Finally restores the form.
    ''' </summary>
    Private Sub ExportDokument(ByVal Filename As String)
        Dim ExportProvider As Export.ExportProvider
        Dim ExportPfad As String
        Dim ExportFileName As String
        Dim OutputRange As New C1.C1Preview.OutputRange
        If rb_AlleSeiten.Checked = True Then
            OutputRange = C1.C1Preview.OutputRange.All
        Else
            ' Val reads the leading number of each item's text, so "3" gives page 3.
            OutputRange = New C1.C1Preview.OutputRange(CInt(Val(Me.cbo_VonSeite.Items(cbo_VonSeite.SelectedIndex).ToString)), CInt(Val(Me.cbo_BisSeite.Items(Me.cbo_BisSeite.SelectedIndex).ToString)))
        End If
        ' SessionTemp and the GUID are joined with no separator added; the GUID keeps repeated
        ' exports from overwriting each other's temp files.
        Dim TempPdfFilename As String = GB_Helper.SessionTemp
        Dim ID As Guid = Guid.NewGuid
        ExportFileName = TempPdfFilename & ID.ToString
        ' The progress form is shown before Try so that Finally can always hide and dispose it.
        Dim DoneForm As SimpleProgress = New SimpleProgress
        DoneForm.Show(Me)
        Try
        VP.Hide()
        PanelEx1.Enabled = False
        PanelEx2.Enabled = False
        My.Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()
        CUsettings.DruckVorschau.ExportPfad = GB_Helper.GBFF.FolderNameFromFilename(Filename)
        Dim ExportTyp As String = ""
        ' The extension is the text after the last dot, in lower case; a name without a dot yields
        ' the whole name and so falls to the PDF case.
        Dim FExiction() As String = Split(Filename, ".")
        ExportTyp = LCase(FExiction(UBound(FExiction)))

        Select Case ExportTyp
            Case "xls"
                ExportProvider = C1.C1Preview.Export.ExportProviders.XlsExportProvider
                ExportFileName &= ".xls"
            Case "xlsx"
                ExportProvider = C1.C1Preview.Export.ExportProviders.XlsxExportProvider
                ExportFileName &= ".xlsx"
            Case "docx"
                ExportProvider = C1.C1Preview.Export.ExportProviders.DocxExportProvider
                ExportFileName &= ".docx"
            ' Legacy .doc is exported as .docx here and converted through TextControl1 further
            ' down.
            Case "doc"
                ExportProvider = C1.C1Preview.Export.ExportProviders.DocxExportProvider
                ExportFileName &= ".docx"
            Case "rtf"
                ExportProvider = C1.C1Preview.Export.ExportProviders.RtfExportProvider
                ExportFileName &= ".rtf"
            Case "htm"
                ExportProvider = C1.C1Preview.Export.ExportProviders.HtmlExportProvider
                ExportFileName &= ".htm"
            Case "jpg"
                ExportProvider = C1.C1Preview.Export.ExportProviders.JpegExportProvider
                ExportFileName &= ".jpg"
            Case "png"
                ExportProvider = C1.C1Preview.Export.ExportProviders.PngExportProvider
                ExportFileName &= ".png"
            ' Any other extension exports as PDF, and ".pdf" is appended when missing, e.g.
            ' "Liste.txt" becomes "Liste.txt.pdf".
            Case Else
                ExportProvider = C1.C1Preview.Export.ExportProviders.PdfExportProvider
                If LCase(Strings.Right(Filename, 4)) <> ".pdf" Then
                    Filename &= ".pdf"
                End If
                ExportFileName &= ".pdf"
        End Select

        If Not SprogCancel Is Nothing Then
            Try
                SprogCancel.Visible = False
            Catch ex As Exception

            End Try
        End If

        My.Application.DoEvents()
        If ExportTyp = "doc" Then
            C1PrintDocument1.Export(ExportFileName, ExportProvider, OutputRange, False)
            With TextControl1
                ' The control is made visible at a fixed size but placed beyond the form's right
                ' edge for the load.
                .Size = New Size(1600, 1200)
                .Left = Me.Width + 20
                .Visible = True
                My.Application.DoEvents()
                .Load(ExportFileName, TXTextControl.StreamType.WordprocessingML)
                Try
                    ' The intermediate .docx is removed right after loading; a failed delete is
                    ' ignored.
                    System.IO.File.Delete(ExportFileName)
                Catch ex As Exception

                End Try

                ' Cuts ".docx" (5 characters) and appends ".doc", e.g. "…\abc.docx" becomes
                ' "…\abc.doc", which Finally later deletes.
                ExportFileName = Strings.Left(ExportFileName, Len(ExportFileName) - 5) & ".doc"

                Dim SaveSettings As New TXTextControl.SaveSettings
                SaveSettings.DocumentTitle = ""
                SaveSettings.ImageCompressionQuality = 100
                SaveSettings.ImageMaxResolution = 200
                SaveSettings.PageSize = .PageSize
                SaveSettings.PageMargins = .PageMargins


                ' Every embedded image is reset to 100% scale and stored as data with the same
                ' quality and resolution limits as SaveSettings.
                For Each Img As TXTextControl.Image In .Images
                    With Img
                        .HorizontalScaling = 100
                        .VerticalScaling = 100
                        .Moveable = True
                        .Sizeable = True
                        .ExportCompressionQuality = 100
                        .ExportFilterIndex = 4
                        .ExportMaxResolution = 200
                        .SaveMode = TXTextControl.ImageSaveMode.SaveAsData
                    End With
                Next

                .Save(ExportFileName, TXTextControl.StreamType.MSWord, SaveSettings)
                ' Contents are cleared so the next .doc export starts with an empty control.
                .ResetContents()
                .Visible = False
            End With


        Else
            C1PrintDocument1.Export(ExportFileName, ExportProvider, OutputRange, False)
        End If


        ' Image exports are collected as one file per page, matched by the "_page*" pattern in the
        ' session temp folder.
        If LCase(Strings.Right(Filename, 4)) = ".jpg" Or LCase(Strings.Right(Filename, 4)) = ".png" Then
            Dim FTyp As String = LCase(Strings.Right(Filename, 4))
            ' Example: temp "C:\T\abc.png" gives "C:\T\abc_page*.png", and the folder part is
            ' stripped at the last backslash, leaving "abc_page*.png".
            Dim QFilename As String = Strings.Left(ExportFileName, Len(ExportFileName) - 4) & "_page*" & FTyp
            Dim P As Integer = InStrRev(QFilename, "\")
            QFilename = Strings.Right(QFilename, Len(QFilename) - P)
            Dim suchErgebnis() As String = GB_Helper.GBFF.FindFiles(GB_Helper.SessionTemp, QFilename, False)
            Dim DstFilename As String = Strings.Left(Filename, Len(Filename) - 4)
            Dim PWord As String = ""
            ' Each match keeps the text from its last underscore, with "_page" turned into " Seite
            ' "; e.g. "abc_page2.png" with destination "D:\Cover.png" becomes "D:\Cover Seite
            ' 2.png".
            For i As Integer = LBound(suchErgebnis) To UBound(suchErgebnis)
                P = InStrRev(suchErgebnis(i), "_")
                PWord = Replace(Strings.Right(suchErgebnis(i), Len(suchErgebnis(i)) - P + 1), "_page", " Seite ")
                Try
                    ' A failed copy of one page is ignored, and its temp file is still deleted.
                    File.Copy(suchErgebnis(i), DstFilename & PWord, True)
                Catch ex As Exception

                End Try

                GB_Helper.GBFF.DeleteFile(suchErgebnis(i), False, False)

            Next


        Else
            Try
                ' Overwrites an existing destination; on failure the progress form is hidden
                ' before the error message, and the temp file is still deleted.
                File.Copy(ExportFileName, Filename, True)
            Catch ex As Exception
                DoneForm.Hide()
                GB_Helper.GBFunc.GBmsg(GB_Helper.LangTxt(1210) & " " & ex.Message, GB_Helper.LangTxt(1211), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 20, False)
            End Try


            GB_Helper.GBFF.DeleteFile(ExportFileName, False, False)
        End If

        Finally
        ' Runs on success and on error, so the cursor, preview and panels are always restored.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        DoneForm.Hide()
        Try
            DoneForm.Dispose()
        Catch ex As Exception

        End Try

        VP.Show()
        PanelEx1.Enabled = True
        PanelEx2.Enabled = True
        Try
            ' Removes any temp file still left under the current ExportFileName.
            If File.Exists(ExportFileName) Then File.Delete(ExportFileName)
        Catch ex As Exception

        End Try
        End Try

    End Sub


    ''' <summary>
    ''' Stops itself when isRunOnce is set. It returns early and stays enabled while the paper size
    ''' cannot be read, so the next tick tries again. When the paper combo is still empty, it runs
    ''' the printer selection handler and tries again on a later tick. Otherwise it disables itself.
    ''' </summary>
    Private Sub tmr_ReadSettingsFromDoc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_ReadSettingsFromDoc.Tick
        If AllowULog = True Then WP.AddToUserActionLog("Druckvorschau", "Dokumenteigenschaften auslesen")

        If isRunOnce = True Then
            tmr_ReadSettingsFromDoc.Enabled = False
            Exit Sub
        End If


        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim b As Boolean = False
        Dim PaperName As String = ""
        Dim isDone As Boolean = False
        Try
            PaperName = VP.PreviewPane.PageSettings.PaperSize.PaperName
        Catch ex As Exception
            Exit Sub
        End Try

        If cbo_Papierformat.Items.Count = 0 Then
            LvwDrucker_SelectedIndexChanged(sender, e)
            Exit Sub
        End If

        tmr_ReadSettingsFromDoc.Enabled = False


    End Sub

    Private Sub btn_Hilfe1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hilfe1.Click
        WP.HilfeOeffnen("Druckvorschau")
    End Sub


    Private Sub rb_AlleSeiten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_AlleSeiten.CheckedChanged
        Me.cbo_VonSeite.Enabled = False
        Me.cbo_BisSeite.Enabled = False
    End Sub

    ''' <summary>
    ''' Selects the full range, first to last item, with AllowBuildSeiten off while both indices
    ''' change. Both combos need items, or index 0 throws.
    ''' </summary>
    Private Sub rb_VonBisSeiten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_VonBisSeiten.CheckedChanged
        Me.cbo_VonSeite.Enabled = True
        Me.cbo_BisSeite.Enabled = True
        AllowBuildSeiten = False
        Me.cbo_VonSeite.SelectedIndex = 0
        Me.cbo_BisSeite.SelectedIndex = Me.cbo_BisSeite.Items.Count - 1
        AllowBuildSeiten = True
    End Sub

    ''' <summary>
    ''' Disabling the button lets the cancel flag be set only once per run.
    ''' </summary>
    Private Sub btn_GenerierenAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GenerierenAbbrechen.Click
        btn_GenerierenAbbrechen.Enabled = False
        SProgressCancel = True
    End Sub

    ''' <summary>
    ''' Pulls the form back on screen after every move.
    ''' </summary>
    Private Sub Druckvorschau_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub

    ''' <summary>
    ''' Sets every caption from the language table by numeric text id; the trailing comments give
    ''' the German texts.
    ''' </summary>
    Private Sub setLangTexte()
        Me.Text = GB_Helper.LangTxt(1165)
        Me.RibbonBar3.Text = GB_Helper.LangTxt(1166) ' "Dateiname und Exporting"
        Me.RibbonBar5.Text = GB_Helper.LangTxt(1167) ' "Seite einrichten"
        Me.RibbonBar7.Text = GB_Helper.LangTxt(1168) ' "Wiederholende Kopfinformation"
        Me.RibbonBar4.Text = GB_Helper.LangTxt(1169) ' "Export"
        Me.RibbonBar1.Text = GB_Helper.LangTxt(1170) ' "Seitenausrichtung"
        Me.RibbonBar6.Text = GB_Helper.LangTxt(1171) ' "Drucker und Papierformat"
        Me.RibbonBar8.Text = GB_Helper.LangTxt(1172) ' "Drucken-Bereich"
        Me.RibbonBar2.Text = GB_Helper.LangTxt(1173) ' "Aktionen"
        Label4.Text = GB_Helper.LangTxt(1174) ' "Dokument-Name"
        Label6.Text = GB_Helper.LangTxt(1175) ' "Speicherort"
        Label1.Text = GB_Helper.LangTxt(1176) ' "Papiergrösse"
        Label3.Text = GB_Helper.LangTxt(1177) ' "Schacht"
        Label7.Text = GB_Helper.LangTxt(1212) ' "Dokumenttyp"
        Me.btn_Hochformat.Text = GB_Helper.LangTxt(1179) '"Hochformat"
        Me.btn_Querformat.Text = GB_Helper.LangTxt(1180) ' "Querformat"
        Me.LabelItem1.Text = "  " & GB_Helper.LangTxt(1181) '"Seitenumfang:"
        Me.rb_AlleSeiten.Text = GB_Helper.LangTxt(1182) ' "Alle Seiten"
        Me.rb_VonBisSeiten.Text = GB_Helper.LangTxt(1183) ' "Von/Bis Seiten"
        Me.Label2.Text = GB_Helper.LangTxt(1184) ' "Seitenbereich-Auswahl:"
        Me.btn_Export.Text = GB_Helper.LangTxt(1185) ' "Dokument exportieren"
        Me.btn_Abbrechen.Text = GB_Helper.LangTxt(2) '"Abbrechen"
        Me.btn_JetztDrucken.Text = GB_Helper.LangTxt(1186) '"Jetzt Drucken"
        Me.btn_Hilfe1.Text = GB_Helper.LangTxt(1187) '"Hilfe"
    End Sub

End Class
