Imports DevComponents.DotNetBar
Imports C1.C1Preview

Partial Public Class Druckvorschau
    Inherits DevComponents.DotNetBar.Office2007Form

    ' The start of the print preview and the building of its document: the window is set up in
    ' Load, tmr_Load builds the document once the window is shown, and DokumentErstellen builds
    ' it again after the paper size or the orientation changed. What is printed is chosen by the
    ' caller through Drucken.DruckTyp before the dialog opens.

    Private Sub Druckvorschau_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AllowGetChanges = False
        setLangTexte()
        CreateSupertooltipps()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)

        ' Any VisualStyle value other than 1 to 7, including 0, falls back to Windows7Blue.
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
                StyleManager1.ManagerStyle = eStyle.VisualStudio2010Blue
            Case Else
                StyleManager1.ManagerStyle = eStyle.Windows7Blue
        End Select

        ' Size and place of the last time; a width of 0 means none was saved yet.
        If CUsettings.DruckVorschau.Bounds.Width > 0 Then
            Me.Bounds = CUsettings.DruckVorschau.Bounds
        Else
            Me.CenterToParent()
        End If
        If CUsettings.DruckVorschau.Fullscreen Then Me.WindowState = FormWindowState.Maximized
        WP.FormEnsureVisible(Me)

        VP.Document = C1PrintDocument1
        btn_Querformat.Checked = Drucken.Landscape
        btn_Hochformat.Checked = Not Drucken.Landscape

        ' The order of the duplex entries is the one btn_JetztDrucken_Click reads: 0 one-sided,
        ' 1 long edge, 2 short edge.
        With cbo_Duplex
            .Items.Clear()
            If LangString = "de" Then
                .Items.Add("Einseitig") : .Items.Add("Lange Seite") : .Items.Add("Kurze Seite")
            Else
                .Items.Add("One-sided") : .Items.Add("Long edge") : .Items.Add("Short edge")
            End If
            .SelectedIndex = 0
        End With

        ' The order of the zoom entries is the one cbo_Preview_Zoom_SelectedIndexChanged reads.
        With cbo_Preview_Zoom
            .Items.Clear()
            If LangString = "de" Then
                .Items.Add("Ganze Seite") : .Items.Add("Seitenbreite")
            Else
                .Items.Add("Whole page") : .Items.Add("Page width")
            End If
            .Items.Add("25%") : .Items.Add("50%") : .Items.Add("75%") : .Items.Add("100%") : .Items.Add("150%") : .Items.Add("200%")
        End With

        ' The printers of this computer; the item Name is the key the printer cache uses.
        LvwDrucker.Items.Clear()
        For Each Druckername As String In Drawing.Printing.PrinterSettings.InstalledPrinters
            LvwDrucker.Items.Add(Druckername, Druckername, 0)
        Next

        rb_AlleSeiten.Checked = True
        cbo_VonSeite.Enabled = False
        cbo_BisSeite.Enabled = False
        btn_JetztDrucken.Enabled = (LvwDrucker.Items.Count > 0)
        RibbonBar5.Visible = False
        lbl_DokumentInfo.Text = LangTxt(1199)

        ' The document is built after the window is shown, so the wait panel can be seen.
        tmr_Load.Interval = 100
        tmr_Load.Enabled = True
    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False
        DokumentErstellen()
        cbo_Preview_Zoom.SelectedIndex = 0

        ' Choosing the printer fills the paper lists (LvwDrucker_SelectedIndexChanged); the
        ' default printer is taken, else the first one.
        AllowGetChanges = True
        If LvwDrucker.Items.Count > 0 Then
            Dim Standarddrucker As String = ""
            Try
                Standarddrucker = (New Drawing.Printing.PrinterSettings).PrinterName
            Catch ex As Exception
            End Try
            Dim itm As ListViewItem = Nothing
            If Standarddrucker <> "" AndAlso LvwDrucker.Items.ContainsKey(Standarddrucker) Then itm = LvwDrucker.Items(Standarddrucker)
            If itm Is Nothing Then itm = LvwDrucker.Items(0)
            itm.Selected = True
            itm.EnsureVisible()
        End If
        tmr_ReadSettingsFromDoc.Enabled = True
    End Sub

    Private Sub Druckvorschau_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A document still being built stops at its next check.
        If ReportIsCreating Then SProgressCancel = True
    End Sub

    Private Sub Druckvorschau_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CUsettings.DruckVorschau.Fullscreen = (Me.WindowState = FormWindowState.Maximized)
        If Me.WindowState = FormWindowState.Normal Then CUsettings.DruckVorschau.Bounds = Me.Bounds
    End Sub

    ''' <summary>
    ''' Builds the preview document for Drucken.DruckTyp with the current paper and orientation,
    ''' while the wait panel is shown, and then fills the page lists.
    ''' </summary>
    Private Sub DokumentErstellen()
        Me.Cursor = Cursors.WaitCursor
        PanelInfoDoc.Visible = True
        PanelInfoDoc.BringToFront()
        ProgressBar1.ProgressType = eProgressItemType.Marquee
        btn_GenerierenAbbrechen.Enabled = True
        PanelEx1.Enabled = False
        PanelEx2.Enabled = False
        lbl_DokumentInfo.Text = LangTxt(1199)
        SProgressCancel = False
        ReportIsCreating = True
        Drucken.Landscape = btn_Querformat.Checked
        My.Application.DoEvents()

        Try
            Select Case Drucken.DruckTyp
                Case WP_Class1.PrtTpe.CDs_Liste_mit_Cover
                    frm_CDs.Drucken_CDListe(C1PrintDocument1)
                Case WP_Class1.PrtTpe.CoverBild_aus_CDs
                    frm_CDs.Drucken_Coverbild(C1PrintDocument1)
                Case WP_Class1.PrtTpe.CoverBild_aus_iTunes
                    frm_iTunes.Drucken_Coverbild(C1PrintDocument1)
                Case WP_Class1.PrtTpe.CoverBild_aus_Geraete
                    frm_Geraete.Drucken_Coverbild(C1PrintDocument1)
                Case WP_Class1.PrtTpe.CoverBild_aus_Bibliothek
                    ' The jukebox and the Media Player area print their covers under this type too;
                    ' the area that is open holds the cover file.
                    Dim Bereich As Object
                    If ActiveFormName = "frm_Bibliothek" Then
                        Bereich = frm_Bibliothek
                    ElseIf ActiveFormName = "frm_WMP" Then
                        Bereich = frm_WMP
                    Else
                        Bereich = frm_Jukebox
                    End If
                    Bereich.Drucken_Coverbild(C1PrintDocument1)
                Case WP_Class1.PrtTpe.Liste_aus_Bibliothek
                    frm_Bibliothek.Drucken_Liste(C1PrintDocument1)
                Case WP_Class1.PrtTpe.Liste_aus_WMP
                    frm_WMP.Drucken_Liste(C1PrintDocument1)
                Case WP_Class1.PrtTpe.Liste_aus_iTunes
                    frm_iTunes.Drucken_Liste(C1PrintDocument1)
                Case WP_Class1.PrtTpe.Liste_aus_Geraete
                    frm_Geraete.Drucken_Liste(C1PrintDocument1)
                Case WP_Class1.PrtTpe.BigText
                    Drucken_BigText(C1PrintDocument1)
            End Select
        Catch ex As Exception
            lbl_DokumentInfo.Text = ex.Message
        End Try
        ReportIsCreating = False

        PanelInfoDoc.Visible = False
        PanelEx1.Enabled = True
        PanelEx2.Enabled = True
        Me.Cursor = Cursors.Default
        Seitenlisten_Fuellen()
    End Sub

    ''' <summary>
    ''' A long text (lyrics, notes) handed over in BigTextEditText, with the margins, paper and
    ''' font of Drucken; the defaults are the ones the other print functions use.
    ''' </summary>
    Private Sub Drucken_BigText(ByVal PDoc As C1PrintDocument)
        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = CType("15mm", Unit)
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = CType("10mm", Unit)
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = CType("10mm", Unit)
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = CType("10mm", Unit)
        If Drucken.Paperkind = Drawing.Printing.PaperKind.Custom Then Drucken.Paperkind = Drawing.Printing.PaperKind.A4
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 10)

        With PDoc
            .Clear()
            .StartDoc()
            With .PageLayout.PageSettings
                .BottomMargin = Drucken.BottomMargin
                .TopMargin = Drucken.TopMargin
                .LeftMargin = Drucken.LeftMargin
                .RightMargin = Drucken.RightMargin
                .Landscape = Drucken.Landscape
                .PaperKind = Drucken.Paperkind
            End With
            .Style.Font = Drucken.Font

            If BigTextEditArtistTitle <> "" Then
                Dim Kopf As New RenderText(BigTextEditArtistTitle)
                Kopf.Style.Font = New Font(Drucken.Font.FontFamily, Drucken.Font.Size + 4, FontStyle.Bold)
                .Body.Children.Add(Kopf)
                .Body.Children.Add(New RenderText(" "))
            End If
            .Body.Children.Add(New RenderText(BigTextEditText & ""))
            .EndDoc()
            .Generate()
        End With
    End Sub

    ''' <summary>
    ''' Fills the page list of the preview and the from/to lists of the print range with the pages
    ''' of the document, and shows the page count.
    ''' </summary>
    Private Sub Seitenlisten_Fuellen()
        Dim Seiten As Integer = C1PrintDocument1.Pages.Count
        AllowBuildSeiten = False
        cbo_Preview_Seite.BeginUpdate() : cbo_VonSeite.BeginUpdate() : cbo_BisSeite.BeginUpdate()
        cbo_Preview_Seite.Items.Clear() : cbo_VonSeite.Items.Clear() : cbo_BisSeite.Items.Clear()
        For p As Integer = 1 To Seiten
            cbo_Preview_Seite.Items.Add(Format(p, "##0"))
            cbo_VonSeite.Items.Add(Format(p, "##0"))
            cbo_BisSeite.Items.Add(Format(p, "##0"))
        Next
        cbo_Preview_Seite.EndUpdate() : cbo_VonSeite.EndUpdate() : cbo_BisSeite.EndUpdate()
        If Seiten > 0 Then
            cbo_VonSeite.SelectedIndex = 0
            cbo_BisSeite.SelectedIndex = Seiten - 1
            cbo_Preview_Seite.SelectedIndex = 0
            lbl_DokumentInfo.Text = LangTxt(1199) & ", " & Format(Seiten, "###,###,###,###,##0") & " " & LangTxt(1200) & "."
        End If
        ' A range can only be chosen when there is more than one page.
        rb_VonBisSeiten.Enabled = (Seiten > 1)
        If Seiten <= 1 Then rb_AlleSeiten.Checked = True
        btn_JetztDrucken.Enabled = (Seiten > 0 And LvwDrucker.Items.Count > 0)
        btn_Export.Enabled = (Seiten > 0)
        AllowBuildSeiten = True
    End Sub

    ''' <summary>
    ''' After the first page of the range changed, the last page can only be that page or a later
    ''' one: the list is filled again from there, keeping the chosen last page where it still fits.
    ''' </summary>
    Private Sub BuildVonBisSeiten()
        If Not AllowBuildSeiten Then Exit Sub
        If cbo_VonSeite.SelectedIndex < 0 Then Exit Sub
        AllowBuildSeiten = False
        Dim Von As Integer = CInt(Val(cbo_VonSeite.Items(cbo_VonSeite.SelectedIndex).ToString))
        Dim Bis As Integer = 0
        If cbo_BisSeite.SelectedIndex > -1 Then Bis = CInt(Val(cbo_BisSeite.Items(cbo_BisSeite.SelectedIndex).ToString))
        Dim Seiten As Integer = C1PrintDocument1.Pages.Count
        If Bis < Von Or Bis > Seiten Then Bis = Seiten
        cbo_BisSeite.BeginUpdate()
        cbo_BisSeite.Items.Clear()
        For p As Integer = Von To Seiten
            cbo_BisSeite.Items.Add(Format(p, "##0"))
        Next
        cbo_BisSeite.EndUpdate()
        If cbo_BisSeite.Items.Count > 0 Then cbo_BisSeite.SelectedIndex = Bis - Von
        AllowBuildSeiten = True
    End Sub

    Private Sub btn_Hochformat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hochformat.Click
        If btn_Hochformat.Checked Then Exit Sub
        btn_Hochformat.Checked = True
        btn_Querformat.Checked = False
        DokumentErstellen()
    End Sub

    Private Sub btn_Querformat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Querformat.Click
        If btn_Querformat.Checked Then Exit Sub
        btn_Querformat.Checked = True
        btn_Hochformat.Checked = False
        DokumentErstellen()
    End Sub

End Class
