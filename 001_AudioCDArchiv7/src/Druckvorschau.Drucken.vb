' Runs the printing side of the print-preview dialog. Choosing a printer fills the paper-size and
' paper-source lists from a per-printer cache in CUsettings.DruckVorschau.Printers, and
' CachePrinter reads the driver only when the printer's name is not yet cached. Changing the paper
' format updates the shared Drucken.Paperkind and calls DokumentErstellen, while the zoom and page
' controls steer the VP preview pane. Printing and exporting both turn the page selection (all
' pages, or the from/to combos) into an OutputRange. The printer and paper-format handlers do
' nothing while AllowGetChanges is False.
Imports DevComponents.DotNetBar

Partial Public Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub btn_JetztDrucken_Click(sender As System.Object, e As System.EventArgs) Handles btn_JetztDrucken.Click
        NachCompleteSchliessen = True
        ' Setting AllowGetChanges to False makes the printer-list and paper-format handlers return
        ' at once, so control changes made from here on do not re-read drivers or rebuild the
        ' document.
        AllowGetChanges = False
        Me.Cursor = Cursors.WaitCursor
        Me.ControlBox = False
        PanelEx1.Enabled = False
        PanelEx2.Enabled = False
        VP.Enabled = False
        lbl_DokumentInfo.Text = LangTxt(1203)
        ' Lets the disabled controls and the new status text repaint before the print call below
        ' blocks the UI thread.
        My.Application.DoEvents()

        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Jetzt drucken")

        Dim m_prs As New Drawing.Printing.PrinterSettings
        With m_prs
            .PrinterName = LvwDrucker.SelectedItems(0).Text

            .Copies = Convert.ToInt16(Num_Copies.Value)
            ' Combo index 1 maps to vertical duplex and 2 to horizontal; 0, no selection (-1) or
            ' any other value prints one-sided.
            Select Case cbo_Duplex.SelectedIndex
                Case 1
                    .Duplex = Drawing.Printing.Duplex.Vertical
                Case 2
                    .Duplex = Drawing.Printing.Duplex.Horizontal
                Case Else
                    .Duplex = Drawing.Printing.Duplex.Simplex
            End Select

            If rb_AlleSeiten.Checked Then
                .FromPage = 1
                .ToPage = C1PrintDocument1.Pages.Count
            Else
                ' The combo items are page-number text; Val parses the leading number, so an item
                ' "3" gives FromPage 3.
                .FromPage = CInt(Val(cbo_VonSeite.Items(cbo_VonSeite.SelectedIndex).ToString))
                .ToPage = CInt(Val(cbo_BisSeite.Items(cbo_BisSeite.SelectedIndex).ToString))
            End If
            ' Minimum and maximum are pinned to the chosen range, so with pages 2 to 5 selected
            ' the printer settings allow nothing outside 2–5.
            .MinimumPage = .FromPage
            .MaximumPage = .ToPage


            Dim UseIndex As Integer
            Dim Vorhanden As Boolean
            ' Looks up the cached entry by the list item's Name; if no entry matches, UseIndex
            ' keeps its default of 0 and the first cached printer supplies the paper sizes and
            ' sources.
            For a = LBound(CUsettings.DruckVorschau.Printers) To UBound(CUsettings.DruckVorschau.Printers)
                If CUsettings.DruckVorschau.Printers(a).Name = LvwDrucker.SelectedItems(0).Name Then
                    Vorhanden = True
                    UseIndex = a
                    Exit For
                End If
            Next

            With .DefaultPageSettings
                .Color = True
                .Landscape = btn_Querformat.Checked

                ' Picks the cached PaperSize whose PaperName equals the combo text; with no combo
                ' selection or no match, the driver's default paper size stays in place.
                For b = 0 To UBound(CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes)
                    If cbo_Papierformat.SelectedIndex <> -1 AndAlso CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(b).PaperName = cbo_Papierformat.Items(cbo_Papierformat.SelectedIndex).ToString Then
                        .PaperSize = CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(b)
                        Exit For
                    End If
                Next

                For b = 0 To UBound(CUsettings.DruckVorschau.Printers(UseIndex).PaperSources)
                    ' A paper source is always forced here: an empty selection falls back to the
                    ' first list entry before names are compared.
                    If cbo_Papierquelle.SelectedIndex = -1 Then cbo_Papierquelle.SelectedIndex = 0
                    If CUsettings.DruckVorschau.Printers(UseIndex).PaperSources(b).SourceName = cbo_Papierquelle.Items(cbo_Papierquelle.SelectedIndex).ToString Then
                        .PaperSource = CUsettings.DruckVorschau.Printers(UseIndex).PaperSources(b)
                        Exit For
                    End If
                Next

            End With

        End With

        ' The same From/To pages become the C1 output range, so "all pages" prints 1 to
        ' Pages.Count.
        Dim oRng As New C1.C1Preview.OutputRange(m_prs.FromPage, m_prs.ToPage)

        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Im Report speichern")
        lbl_DokumentInfo.Text = LangTxt(1204)
        My.Application.DoEvents()

        ' The print-usage counter is raised before printing, so it also counts a print call that
        ' fails.
        CUsettings.Nutz.Drucken = CUsettings.Nutz.Drucken + 1
        C1PrintDocument1.Print(m_prs, oRng, False)
        ' The dialog closes straight after the print call.
        Me.Close()

    End Sub




    Private Sub btn_Abbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btn_Abbrechen.Click
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Abbrechen geklickt")
        Me.Close()
    End Sub


    ''' <summary>
    ''' Reads duplex support, paper sizes and paper sources from the driver of Druckername and
    ''' stores them in cache slot Index. The caller must have sized Printers so that Index exists.
    ''' </summary>
    Private Sub CachePrinter(Druckername As String, Index As Integer)
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Druckertreiber auslesen: " & Druckername)
        Dim Prs As New Drawing.Printing.PrinterSettings

        With Prs
            ' Shows the progress ribbon while the driver is queried, which can take noticeable
            ' time per printer.
            RibbonBar5.Visible = True
            GB_Runder_Progresswait1.isRunning = True
            RibbonBar5.BringToFront()
            My.Application.DoEvents()
            RibbonBar7.BringToFront()
            ' Assigning PrinterName makes the following property reads return that printer's
            ' capabilities.
            .PrinterName = Druckername

            If .CanDuplex Then
                cbo_Duplex.Enabled = True
                CUsettings.DruckVorschau.Printers(Index).CanDuplex = True
            Else
                ' For a printer without duplex, the combo is reset to its first entry and locked,
                ' so printing falls back to simplex.
                cbo_Duplex.SelectedIndex = 0
                cbo_Duplex.Enabled = False
                CUsettings.DruckVorschau.Printers(Index).CanDuplex = False
            End If

            ' Each array is sized to the driver's count minus one, so a printer reporting 5 sizes
            ' gets indices 0–4.
            ReDim CUsettings.DruckVorschau.Printers(Index).PaperSizes(.PaperSizes.Count - 1)
            For a = 0 To .PaperSizes.Count - 1
                Dim ps As Drawing.Printing.PaperSize = .PaperSizes(a)
                CUsettings.DruckVorschau.Printers(Index).PaperSizes(a) = ps
                lbl_DokumentInfo.Text = LangTxt(1205) & "  " & ps.PaperName.ToString
                Label5.Text = ps.PaperName.ToString
                ' Pumps messages for each entry so the name shown in the labels updates while a
                ' long list is copied.
                My.Application.DoEvents()
            Next

            ReDim CUsettings.DruckVorschau.Printers(Index).PaperSources(.PaperSources.Count - 1)
            For a = 0 To .PaperSources.Count - 1
                Dim ps As Drawing.Printing.PaperSource = .PaperSources(a)
                CUsettings.DruckVorschau.Printers(Index).PaperSources(a) = ps
                lbl_DokumentInfo.Text = LangTxt(1206) & "  " & ps.SourceName
                Label5.Text = ps.SourceName
                My.Application.DoEvents()
            Next

            ' The name is stored only after both lists are filled; the lookups elsewhere compare
            ' against this field.
            CUsettings.DruckVorschau.Printers(Index).Name = Druckername
        End With
        GB_Runder_Progresswait1.isRunning = False
        RibbonBar5.Visible = False
    End Sub

    Private Sub LvwDrucker_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LvwDrucker.SelectedIndexChanged
        ' Only a single selection is handled; clearing the selection (count 0) leaves the paper
        ' lists unchanged.
        If LvwDrucker.SelectedItems.Count <> 1 Then Exit Sub
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Anderen Drucker ausgewählt")
        Dim Vorhanden As Boolean
        Dim UseIndex As Integer = -1
        Dim FoundIndex As Integer = 0


        If LvwDrucker.SelectedItems.Count = 1 And AllowGetChanges = True Then
            Me.Cursor = Cursors.WaitCursor
            lbl_DokumentInfo.Text = LangTxt(1205)
            PanelEx1.Enabled = False
            RibbonBar7.Enabled = False
            cbo_Papierformat.BeginUpdate()
            cbo_Papierformat.Items.Clear()
            cbo_Papierquelle.BeginUpdate()
            cbo_Papierquelle.Items.Clear()

            ' With no cache yet, a one-slot array is created and slot 0 is filled by CachePrinter
            ' below.
            If CUsettings.DruckVorschau.Printers Is Nothing = True Then
                ReDim CUsettings.DruckVorschau.Printers(0)
                UseIndex = 0
                Vorhanden = False
            Else


                For a = LBound(CUsettings.DruckVorschau.Printers) To UBound(CUsettings.DruckVorschau.Printers)
                    If CUsettings.DruckVorschau.Printers(a).Name = LvwDrucker.SelectedItems(0).Name Then
                        Vorhanden = True
                        UseIndex = a
                        Exit For
                    End If
                Next
            End If


            If Vorhanden = False Then
                ' UseIndex is still -1 only when the cache existed but had no matching name; the
                ' array then grows by one and the new last slot is used. Example: 3 cached
                ' printers give a new slot at index 3.
                If UseIndex = -1 Then
                    ReDim Preserve CUsettings.DruckVorschau.Printers(UBound(CUsettings.DruckVorschau.Printers) + 1)
                    UseIndex = UBound(CUsettings.DruckVorschau.Printers)
                End If
                CachePrinter(LvwDrucker.SelectedItems(0).Text, UseIndex)
            End If

            ' The combos are filled from the cache in array order, so combo index b matches cache
            ' index b for the same printer.
            With CUsettings.DruckVorschau.Printers(UseIndex)
                For a = LBound(.PaperSizes) To UBound(.PaperSizes)
                    cbo_Papierformat.Items.Add(.PaperSizes(a).PaperName)
                Next

                For a = LBound(.PaperSources) To UBound(.PaperSources)
                    cbo_Papierquelle.Items.Add(.PaperSources(a).SourceName)
                Next
            End With


            For a = 0 To UBound(CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes)
                ' Preselects the size whose Kind matches the current Drucken.Paperkind. Because
                ' the kinds are equal, the paper-format handler fired by this selection finds
                ' nothing to change and does not rebuild the document.
                If CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(a).Kind = Drucken.Paperkind Then
                    cbo_Papierformat.SelectedIndex = cbo_Papierformat.Items.IndexOf(CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(a).PaperName)
                    Exit For
                End If
            Next

            ' There is no early exit, so when several sources report AutomaticFeed, the last one
            ' wins.
            For a = 0 To UBound(CUsettings.DruckVorschau.Printers(UseIndex).PaperSources)
                If CUsettings.DruckVorschau.Printers(UseIndex).PaperSources(a).Kind = Drawing.Printing.PaperSourceKind.AutomaticFeed Then
                    cbo_Papierquelle.SelectedIndex = cbo_Papierquelle.Items.IndexOf(CUsettings.DruckVorschau.Printers(UseIndex).PaperSources(a).SourceName)
                End If
            Next
            PanelEx1.Enabled = True
            RibbonBar7.Enabled = True
            ' EndUpdate is paired with the BeginUpdate calls above, so the combos redraw once with
            ' their new items.
            cbo_Papierformat.EndUpdate()
            cbo_Papierquelle.EndUpdate()
            Me.Cursor = Cursors.Default
            If C1PrintDocument1.Pages.Count > 0 Then
                ' The page count is shown with digit grouping, e.g. 1234 pages appear as "1,234"
                ' on an English culture.
                lbl_DokumentInfo.Text = LangTxt(1199) & ", " & Format(C1PrintDocument1.Pages.Count, "###,###,###,###,##0") & " " & LangTxt(1200) & "."
            Else
                lbl_DokumentInfo.Text = LangTxt(1199)
            End If

            If cbo_Papierquelle.SelectedIndex = -1 Then
                ' Falls back to the first paper source; with an empty list, setting index 0
                ' throws, and the exception is ignored so the source stays unselected.
                Try
                    cbo_Papierquelle.SelectedIndex = 0
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    Private Sub cbo_Papierformat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_Papierformat.SelectedIndexChanged
        ' Runs only when AllowGetChanges is True, so it is skipped during printing.
        If AllowGetChanges = True Then
            If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Papierformat gewechselt")
            Dim Vorhanden As Boolean = False
            Dim UseIndex As Integer = -1
            Dim FoundIndex As Integer = 0

            For a = LBound(CUsettings.DruckVorschau.Printers) To UBound(CUsettings.DruckVorschau.Printers)
                If CUsettings.DruckVorschau.Printers(a).Name = LvwDrucker.SelectedItems(0).Name Then
                    Vorhanden = True
                    UseIndex = a
                    Exit For
                End If
            Next

            For b = 0 To UBound(CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes)
                ' Acts only on a size whose name matches the selection and whose Kind differs from
                ' the current Drucken.Paperkind, so choosing the kind already in use never calls
                ' DokumentErstellen.
                If CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(b).PaperName = cbo_Papierformat.Items(cbo_Papierformat.SelectedIndex).ToString AndAlso CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(b).Kind <> Drucken.Paperkind Then
                    Drucken.Paperkind = CUsettings.DruckVorschau.Printers(UseIndex).PaperSizes(b).Kind
                    DokumentErstellen()
                    Exit For
                End If
            Next

        End If
    End Sub

    Private Sub cbo_VonSeite_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_VonSeite.SelectedIndexChanged
        ' Each change of the start page calls BuildVonBisSeiten.
        BuildVonBisSeiten()
    End Sub

    Private Sub cbo_Preview_Zoom_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_Preview_Zoom.SelectedIndexChanged
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Vorschau zoomen")
        ' Index 0 fits the whole page, 1 fits the page width, and 2–7 set a custom factor from
        ' 0.25 to 2 (2 is 200 %). Errors from the preview pane are ignored.
        Select Case cbo_Preview_Zoom.SelectedIndex
            Case 0
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.WholePage
                Catch ex As Exception
                End Try
            Case 1
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.PageWidth
                Catch ex As Exception
                End Try
            Case 2
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 0.25
                Catch ex As Exception
                End Try

            Case 3
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 0.5
                Catch ex As Exception
                End Try
            Case 4
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 0.75
                Catch ex As Exception
                End Try

            Case 5
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 1
                Catch ex As Exception
                End Try
            Case 6
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 1.5
                Catch ex As Exception
                End Try

            Case 7
                Try
                    VP.PreviewPane.ZoomMode = C1.Win.C1Preview.ZoomModeEnum.Custom
                    VP.PreviewPane.ZoomFactor = 2
                Catch ex As Exception
                End Try
        End Select
    End Sub

    Private Sub cbo_Preview_Seite_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbo_Preview_Seite.SelectedIndexChanged
        Try
            ' The combo index is zero-based and is used directly as the preview start page, so the
            ' third entry shows page index 2.
            VP.PreviewPane.StartPageIdx = cbo_Preview_Seite.SelectedIndex
        Catch ex As Exception
        End Try

        ' The back and forward buttons are disabled at the first and last entries, so the ±1 steps
        ' in their click handlers cannot leave the list range.
        If cbo_Preview_Seite.SelectedIndex = 0 Then
            btn_Zurueck.Enabled = False
        Else
            btn_Zurueck.Enabled = True
        End If

        If cbo_Preview_Seite.SelectedIndex = cbo_Preview_Seite.Items.Count - 1 Then
            btn_Vor.Enabled = False
        Else
            btn_Vor.Enabled = True
        End If

    End Sub

    Private Sub btn_Zurueck_Click(sender As System.Object, e As System.EventArgs) Handles btn_Zurueck.Click
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Seite zurück")
        ' Changing SelectedIndex fires the page handler, which moves the preview and updates both
        ' buttons.
        cbo_Preview_Seite.SelectedIndex = cbo_Preview_Seite.SelectedIndex - 1
    End Sub

    Private Sub btn_Vor_Click(sender As System.Object, e As System.EventArgs) Handles btn_Vor.Click
        If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Seite vor")
        cbo_Preview_Seite.SelectedIndex = cbo_Preview_Seite.SelectedIndex + 1
    End Sub

    Private Sub btn_Export_Click(sender As System.Object, e As System.EventArgs) Handles btn_Export.Click
        Dim oRng As New C1.C1Preview.OutputRange
        If rb_AlleSeiten.Checked Then
            ' "All pages" exports the full document; otherwise the from/to combo texts are parsed
            ' with Val, as in printing.
            oRng = C1.C1Preview.OutputRange.All
        Else
            oRng = New C1.C1Preview.OutputRange(CInt(Val(cbo_VonSeite.Items(cbo_VonSeite.SelectedIndex).ToString)), CInt(Val(cbo_BisSeite.Items(cbo_BisSeite.SelectedIndex).ToString)))
        End If

        With SaveFileDialog1

            .AddExtension = True
            .CheckPathExists = True
            .CreatePrompt = False
            .FileName = ""
            ' For the frm_CDs form the list has three formats and no .doc entry, so the same
            ' stored FilterIndex can mean a different format there.
            If ActiveFormName = "frm_CDs" Then
                .Filter = "Adobe PDF (*.pdf)|*.pdf|Microsoft Word 2007 (*.docx)|*.docx|Rich Text (*.rtf)|*.rtf"
            Else
                .Filter = "Adobe PDF (*.pdf)|*.pdf|Microsoft Word 2007 (*.docx)|*.docx|Microsoft Word 97-2003 (*.doc)|*.doc|Rich Text (*.rtf)|*.rtf"
            End If

            ' FilterIndex is one-based; a stored 0 (never exported) is changed to 1, which selects
            ' PDF.
            If CUsettings.DruckVorschau.ExportFilterindex = 0 Then CUsettings.DruckVorschau.ExportFilterindex = 1
            Try
                .FilterIndex = CUsettings.DruckVorschau.ExportFilterindex
            Catch ex As Exception

            End Try
            Try
                .InitialDirectory = CUsettings.DruckVorschau.ExportPfad
            Catch ex As Exception

            End Try
            .OverwritePrompt = True
            .ShowHelp = False
            .Title = LangTxt(1207)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If AllowULog Then WP.AddToUserActionLog("Druckvorschau", "Vorschau speichern unter: " & .FileName)
                Dim res As MsgBoxResult

                ' The chosen format is saved for the next export; the stored export path is only
                ' read here, not updated.
                CUsettings.DruckVorschau.ExportFilterindex = .FilterIndex

                ExportDokument(.FileName)

                ' res still holds its default, which is not Ok, so the completion message appears
                ' after each export.
                If res <> MsgBoxResult.Ok Then res = GBFunc.GBmsg(LangTxt(1208), LangTxt(1209), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", True, "PreviewExportFinished", 20, False)

            End If

        End With
    End Sub

End Class
