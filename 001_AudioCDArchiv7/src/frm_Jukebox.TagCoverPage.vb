' Handles the tag and cover pages of the jukebox form. The year and track editors write their
' value into the current grid row, check boxes switch single tag editors on and off, and cover
' buttons print, save, delete, scan, load or search cover pictures for the selected grid rows.
' Most handlers read the file reference from the user data of the grid's WIF column and branch on
' Grid1.Rows.Selected.Count: one selected row means the current row, more than one means a loop
' over every selected row. Printing is a handoff: btn_Cover_Drucken_Click writes a temporary cover
' path into DruckCover and sets Drucken.DruckTyp, and Drucken_Coverbild reads DruckCover to build
' the page. Images picked from disk or the scanner both pass through CoverbildEinfuegen, which
' shrinks them into a temporary file before they are applied.
Imports DRAVOVIA.JaltaDex
Imports System.IO
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports C1.C1Preview

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Events"
#Region "Form Related"

#Region "Tag_Page"
    ''' <summary>
    ''' Clearing the year editor writes an empty year into the grid. After ValueObject is set to
    ''' Nothing, the formatting branch below is skipped, so SY stays "" when it reaches SetData.
    ''' </summary>
    Private Sub num_Tag_Jahr_ButtonClearClick(sender As Object, e As CancelEventArgs) Handles num_Tag_Jahr.ButtonClearClick
        ' The handler exits unless LoadComplete is set and none of isOnClosing, isChangingRow,
        ' isFillGrid or isAfterEdit is raised, so the editor does not write back while one of
        ' those flags is active.
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim SY As String = ""
        num_Tag_Jahr.ValueObject = Nothing
        If Not num_Tag_Jahr.ValueObject Is Nothing Then
            Try
                SY = Format(num_Tag_Jahr.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        ' With exactly one selected row, the value goes straight into the JAHR cell of the current
        ' row and is committed through Aenderungen_Uebernehmen with ZuAendern.Year. Otherwise the
        ' confirmation panel is shown and the grid, the other panels and the main window's ribbon
        ' and bar are disabled, which leaves that panel as the only usable area.
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("JAHR", False), SY)
            Aenderungen_Uebernehmen(ZuAendern.Year, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Formats the year with "#####" and stores it as text in the JAHR column. For example, 1999
    ''' becomes "1999", while 0 formats to an empty string because every # placeholder drops a zero
    ''' value.
    ''' </summary>
    Private Sub num_Tag_Jahr_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Jahr.ValueChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim SY As String = ""

        If Not num_Tag_Jahr.ValueObject Is Nothing Then
            ' Any formatting exception is swallowed, and SY stays the empty string.
            Try
                SY = Format(num_Tag_Jahr.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        ' Uses the same single-row versus multi-row split as the clear handler, so one selected
        ' row is updated at once and several rows go through the confirmation panel.
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("JAHR", False), SY)
            Aenderungen_Uebernehmen(ZuAendern.Year, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the year clear handler, but on the TRACK column with ZuAendern.Track. Because
    ''' ValueObject is set to Nothing first, the written track is always "".
    ''' </summary>
    Private Sub num_Tag_Track_ButtonClearClick(sender As Object, e As CancelEventArgs) Handles num_Tag_Track.ButtonClearClick
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim Track As String = ""
        num_Tag_Track.ValueObject = Nothing
        If Not num_Tag_Track.ValueObject Is Nothing Then
            Try
                Track = Format(num_Tag_Track.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("TRACK", False), Track)
            Aenderungen_Uebernehmen(ZuAendern.Track, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the year handler, but on the TRACK column. A track of 7 is written as "7", and 0
    ''' is written as "".
    ''' </summary>
    Private Sub num_Tag_Track_ValueChanged(sender As Object, e As EventArgs) Handles num_Tag_Track.ValueChanged
        If LoadComplete = False Then Exit Sub
        If isOnClosing Then Exit Sub
        If isChangingRow Then Exit Sub
        If isFillGrid Then Exit Sub
        If isAfterEdit Then Exit Sub

        Dim Track As String = ""

        If Not num_Tag_Track.ValueObject Is Nothing Then
            Try
                Track = Format(num_Tag_Track.Value, "#####")
            Catch ex As Exception

            End Try
        End If
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim CRow As Integer = Grid1.Row
            Grid1.SetData(CRow, getColNoFromName("TRACK", False), Track)
            Aenderungen_Uebernehmen(ZuAendern.Track, Grid1, 0)
        Else
            Panel_Tag_Uebernehmen.Visible = True
            Panel_Top.Enabled = False
            Panel_Filter.Enabled = False
            Panel_Player.Enabled = False
            Grid1.Enabled = False
            frmMain.RibbonControlMain.Enabled = False
            frmMain.Bar1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each check box in this group enables or disables its matching tag editor, so only the tag
    ''' fields the user has ticked can be edited.
    ''' </summary>
    Private Sub chk_Tag_Album_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Album.CheckedChanged

        txt_Tag_Album.Enabled = chk_Tag_Album.Checked
    End Sub

    Private Sub chk_Tag_Artist_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Artist.CheckedChanged

        txt_Tag_Artist.Enabled = chk_Tag_Artist.Checked
    End Sub

    Private Sub chk_Tag_Title_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Title.CheckedChanged

        txt_Tag_Title.Enabled = chk_Tag_Title.Checked
    End Sub

    Private Sub chk_Tag_Genre_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Genre.CheckedChanged

        cbo_Tag_Genre.Enabled = chk_Tag_Genre.Checked
    End Sub

    Private Sub chk_Tag_Track_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Track.CheckedChanged

        num_Tag_Track.Enabled = chk_Tag_Track.Checked
    End Sub

    Private Sub chk_Tag_Jahr_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Jahr.CheckedChanged

        num_Tag_Jahr.Enabled = chk_Tag_Jahr.Checked
    End Sub


    Private Sub chk_Tag_Komponist_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Komponist.CheckedChanged

        txt_Tag_Komponist.Enabled = chk_Tag_Komponist.Checked
    End Sub

    Private Sub chk_Tag_Dirigent_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Dirigent.CheckedChanged

        txt_Tag_Dirigent.Enabled = chk_Tag_Dirigent.Checked
    End Sub

    Private Sub chk_Tag_Orchester_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Orchester.CheckedChanged

        txt_Tag_Orchester.Enabled = chk_Tag_Orchester.Checked
    End Sub

    Private Sub chk_Tag_Comment_CheckedChanged(sender As Object, e As EventArgs) Handles _
chk_Tag_Comment.CheckedChanged

        txt_Tag_Comment.Enabled = chk_Tag_Comment.Checked
    End Sub

#End Region 'Tag_Page

#Region "Cover_Page"

    ''' <summary>
    ''' Builds a temporary cover image from the current row's WIF entry under a fresh GUID name in
    ''' SessionTemp. Preview opens only if that file was actually created.
    ''' </summary>
    Private Sub btn_Cover_Drucken_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Drucken.Click
        Dim mygFile As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
        WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF", False))), mygFile, True, False)
        If File.Exists(mygFile) Then
            ' DruckCover and Drucken.DruckTyp must be set before the preview dialog opens, because
            ' Drucken_Coverbild reads DruckCover when it builds the page.
            DruckCover = mygFile
            Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_Bibliothek
            Dim f1 As New Druckvorschau
            f1.ShowDialog(Me)
            ' Any error from disposing the dialog is ignored.
            Try
                f1.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub 'Cover_Drucken


    ''' <summary>
    ''' Lays out the cover file named in DruckCover on the given C1PrintDocument. It clears the
    ''' document, applies the page settings from Drucken, adds a single image element and generates
    ''' the document. Zero margins, a Custom paper kind and a missing font are first replaced with
    ''' defaults (15/10/10/10 mm, A4, the screen font at 9 pt).
    ''' </summary>
    Public Function Drucken_Coverbild(PDoc As C1PrintDocument) As Boolean
        Dim r As Boolean = False
        Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the layout work blocks the UI thread.
        My.Application.DoEvents()

        If Drucken.LeftMargin.Value = 0 Then Drucken.LeftMargin = "15mm"
        If Drucken.RightMargin.Value = 0 Then Drucken.RightMargin = "10mm"
        If Drucken.TopMargin.Value = 0 Then Drucken.TopMargin = "10mm"
        If Drucken.BottomMargin.Value = 0 Then Drucken.BottomMargin = "10mm"
        If Drucken.Paperkind = PaperKind.Custom Then Drucken.Paperkind = PaperKind.A4
        If Drucken.Font Is Nothing Then Drucken.Font = New Font(SysScreenFontName, 9)

        Dim doc As C1PrintDocument = PDoc
        ' Clear must come before StartDoc so that content from an earlier run is not kept in the
        ' reused document.
        doc.Clear()
        doc.StartDoc()
        With doc.PageLayout.PageSettings
            .BottomMargin = Drucken.BottomMargin
            .TopMargin = Drucken.TopMargin
            .LeftMargin = Drucken.LeftMargin
            .RightMargin = Drucken.RightMargin
            .Landscape = Drucken.Landscape
            .PaperKind = Drucken.Paperkind
        End With
        doc.Style.Font = New Font(SysScreenFontName, 9, FontStyle.Regular)

        ' Reading the file into a MemoryStream and cloning the image means the image does not
        ' depend on an open file handle on DruckCover.
        Dim mp As Image = CType(Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(DruckCover))).Clone, Image)
        Dim imgre As New RenderImage(mp)
        With imgre
            ' Turning off horizontal and vertical splitting keeps the picture whole on one page
            ' instead of breaking it across pages.
            .SplitHorzBehavior = SplitBehaviorEnum.Never
            .SplitVertBehavior = SplitBehaviorEnum.Never
            .Style.ImageAlign.AlignHorz = ImageAlignHorzEnum.Center
            .Style.ImageAlign.AlignVert = ImageAlignVertEnum.Center
            ' The picture is placed in a fixed 120 mm square box, offset 20 mm from the left and
            ' top of the body, and centred within that box.
            .Width = "120mm"
            .Height = "120mm"
            .X = "20mm"
            .Y = "20mm"
        End With
        doc.Body.Children.Add(imgre)
        doc.EndDoc()
        ' ReportIsCreating is cleared before Generate runs.
        ReportIsCreating = False
        doc.Generate()

        Cursor = Cursors.Default
        Return (r)
    End Function 'Drucken_Coverbild

    ''' <summary>
    ''' With one selected row, saves that row's cover as a single JPG chosen in a save dialog. With
    ''' several selected rows, writes one JPG per selected row into a folder the user picks. The
    ''' last used folder is kept in CUsettings.Jukebox.CoverSaveAsFolder and saved after each
    ''' confirmed dialog.
    ''' </summary>
    Private Sub btn_Cover_Speichern_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Speichern.Click
        If Grid1.Rows.Selected.Count = 1 Then
            Dim mygFile1 As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
            WP.Erstell_150erCoverCacheBild(CStr(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF", False))), mygFile1, True, False)
            If File.Exists(mygFile1) Then
                Dim mySAFD As New SaveFileDialog()
                With mySAFD
                    .AddExtension = True
                    .DefaultExt = "jpg"
                    ' The suggested file name is "album - artist - title" passed through
                    ' GBFF.ErstellDateiname, and the ".jpg" extension is added afterwards.
                    .FileName = GBFF.ErstellDateiname(CStr(Grid1.GetData(Grid1.Row, getColNoFromName("ALBUM", False)) + " - " + Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET", False)) + " - " + Grid1.GetData(Grid1.Row, getColNoFromName("TITEL", False))), 110, False, False, False) & ".jpg"
                    .Filter = "JPG|*.jpg"
                    .OverwritePrompt = True
                    ' An empty remembered folder falls back to the user's Pictures folder, and
                    ' that fallback is stored in the settings.
                    If CUsettings.Jukebox.CoverSaveAsFolder = "" Then
                        CUsettings.Jukebox.CoverSaveAsFolder = Folders.Current_User.MyPictures
                    End If
                    .InitialDirectory = CUsettings.Jukebox.CoverSaveAsFolder
                    .Title = LangTxt(1947)
                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        CUsettings.Jukebox.CoverSaveAsFolder = GBFF.FolderNameFromFilename(.FileName)
                        WP.Save_CU_Settings("", False)

                        Try
                            ' Overwrite is allowed because the dialog has already asked about
                            ' replacing. A failed copy is reported to the user.
                            File.Copy(mygFile1, .FileName, True)
                        Catch ex As Exception
                            ' The copy error message is shown in a message box titled with the
                            ' dialog title.
                            GB_Helper.GBFunc.GBmsg(ex.Message, .Title, GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        End Try
                    End If
                End With 'mySAFD
                ' The temporary cover file is deleted whether the dialog was confirmed or
                ' cancelled. A failed delete is ignored.
                Try
                    File.Delete(mygFile1)
                Catch ex As Exception

                End Try
            End If

        Else

            ' The folder branch runs only when more than one row is selected. With no selection,
            ' the handler does nothing.
            If Grid1.Rows.Selected.Count > 1 Then
                Dim mySFBD As New FolderBrowserDialog()
                With mySFBD
                    .Description = LangTxt(1948)
                    .RootFolder = Environment.SpecialFolder.Desktop
                    .ShowNewFolderButton = True
                    If CUsettings.Jukebox.CoverSaveAsFolder = "" Then
                        CUsettings.Jukebox.CoverSaveAsFolder = Folders.Current_User.MyPictures
                    End If
                    ' Assigning SelectedPath can throw if the remembered path is unusable. The
                    ' dialog then simply opens without a preselected folder.
                    Try
                        .SelectedPath = CUsettings.Jukebox.CoverSaveAsFolder
                    Catch ex As Exception

                    End Try

                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        CUsettings.Jukebox.CoverSaveAsFolder = .SelectedPath
                        Dim cFolder As String = CStr(.SelectedPath)
                        ' A trailing backslash is ensured so that file names can be appended
                        ' directly to cFolder.
                        If Microsoft.VisualBasic.Right(cFolder, 1) <> "\" Then
                            cFolder = cFolder & "\"
                        End If
                        WP.Save_CU_Settings("", False)

                        Cursor = Cursors.WaitCursor
                        My.Application.DoEvents()
                        With Grid1
                            .BeginUpdate()
                            Dim ColA As Integer = getColNoFromName("ALBUM", False)
                            Dim ColI As Integer = getColNoFromName("INTERPRET", False)
                            Dim ColT As Integer = getColNoFromName("TITEL", False)
                            Dim ColW As Integer = getColNoFromName("WIF", False)
                            ' The loop starts at 1 and so skips row 0, the same row that
                            ' btn_Cover_InetSuche_Click treats as out of range.
                            For n As Integer = 1 To Grid1.Rows.Count - 1
                                If .Rows(n).Selected Then
                                    Dim myDateiname As String = GBFF.ErstellDateiname(CStr(.GetData(n, ColA) + " - " + .GetUserData(n, ColI) + " - " + .GetData(n, ColT)), 110, False, False, False)
                                    Dim myBild As String = cFolder & myDateiname & ".jpg"
                                    ' Avoids overwriting existing files. If "A - B - C.jpg"
                                    ' exists, the loop tries "A - B - C (1).jpg", "A - B - C
                                    ' (2).jpg" and so on, and takes the first free name. If all
                                    ' 9999 numbered names exist, myBild keeps the original name.
                                    If System.IO.File.Exists(myBild) Then
                                        For m As Integer = 1 To 9999
                                            If System.IO.File.Exists(cFolder & myDateiname & " (" & Format(m) & ")" & ".jpg") = False Then
                                                myBild = cFolder & myDateiname & " (" & Format(m) & ")" & ".jpg"
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    ' The cover is written straight to its target name, with no
                                    ' temporary copy in between.
                                    WP.Erstell_150erCoverCacheBild(CStr(.GetUserData(n, ColW)), myBild, True, False)
                                End If
                            Next
                            .EndUpdate()
                        End With 'Grid1

                        Cursor = Cursors.Default
                    End If
                End With 'mySFBD
            End If
        End If
    End Sub 'Cover_Speichern

    Private Sub btn_Cover_Loeschen_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Loeschen.Click
        ' Passes True to MarkiertCoverbilderLoeschen, while CoverbildEinfuegen calls the same
        ' method with False before inserting a new picture.
        MarkiertCoverbilderLoeschen(True)
    End Sub 'Cover_Loeschen

    ''' <summary>
    ''' Disabling BubbleBar3 saves each cover button's Enabled state in the bC_ fields and then
    ''' disables the button. Re-enabling the bar restores the saved states. This relies on the bar
    ''' switching between disabled and enabled in turn; enabling it twice in a row would restore
    ''' states saved at an earlier disable.
    ''' </summary>
    Private Sub BubbleBar3_EnabledChanged(sender As Object, e As EventArgs) Handles _
BubbleBar3.EnabledChanged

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
    ''' A failed scan leaves mBild empty, and nothing is inserted. A returned path is used only if
    ''' the file exists.
    ''' </summary>
    Private Sub btn_Cover_Scannen_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim mBild As String = ""
        Try
            mBild = GBFunc.Bild_Scannen()
        Catch ex As Exception

        End Try

        If mBild <> "" Then
            If File.Exists(mBild) Then
                CoverbildEinfuegen(mBild)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog starts in the remembered cover folder if it still exists, otherwise in the user's
    ''' Pictures folder. Only after a valid pick is the file's folder remembered and the image
    ''' inserted.
    ''' </summary>
    Private Sub btn_Cover_AusDatei_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_AusDatei.Click
        Dim OFD As New OpenFileDialog()
        With OFD
            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"
            If CUsettings.Jukebox.CoverSaveAsFolder = "" Then
                .InitialDirectory = Folders.Current_User.MyPictures
            Else
                If Directory.Exists(CUsettings.Jukebox.CoverSaveAsFolder) Then
                    .InitialDirectory = CUsettings.Jukebox.CoverSaveAsFolder
                Else
                    .InitialDirectory = Folders.Current_User.MyPictures
                End If
            End If
            .Multiselect = False
            .Title = LangTxt(1953)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If File.Exists(.FileName) Then
                    CUsettings.Jukebox.CoverSaveAsFolder = GBFF.FolderNameFromFilename(.FileName)
                    WP.Save_CU_Settings("", False)
                    CoverbildEinfuegen(.FileName)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' The target row is the current row for a single selection, or the top row of the selection
    ''' range (Selection.r1) otherwise. Row 0 and out-of-range values are ignored.
    ''' </summary>
    Private Sub btn_Cover_InetSuche_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles btn_Cover_InetSuche.Click
        Dim RC As Integer = 0
        If Grid1.Rows.Selected.Count = 1 Then
            RC = Grid1.Row
        Else
            RC = Grid1.Selection.r1
        End If
        If RC > 0 And RC < Grid1.Rows.Count Then
            ' The search term is album and artist joined by a space and trimmed. For example,
            ' "Abbey Road" and "Beatles" give "Abbey Road Beatles".
            Dim Beschlag As String = Trim(CStr(Grid1.GetData(RC, getColNoFromName("ALBUM", False)) + " " + Grid1.GetUserData(RC, getColNoFromName("INTERPRET", False))))

            ' The search dialog gets its search term through the shared CoverSuche_Suchbegriff
            ' field, so it must be set before the dialog is created. The dialog result is not used
            ' here.
            CoverSuche_Suchbegriff = Beschlag

            Dim FIS As New frm_Cover_InetSuche
            If FIS.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            End If

            Try
                FIS.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shrinks OrigBild into a temporary JPG and writes it as cover into the file of every selected
    ''' row. With a single selection it also reloads the cover picture for that row; with several
    ''' rows it reports completion in a message box. The temporary file is deleted at the end.
    ''' </summary>
    Public Sub CoverbildEinfuegen(OrigBild As String)
        MarkiertCoverbilderLoeschen(False)
        Dim myDatei As String = OrigBild
        Dim myCBild As String = SessionTemp & System.Guid.NewGuid.ToString & ".jpg"
        ' dgr starts at 92 and is passed as the fifth argument to WP.StandardBildResize_b for a
        ' 300 x 300 target. It is lowered step by step until the result is small enough.
        Dim dgr% = 92, mysize As Double
        ' Each pass deletes the previous attempt and resizes again. The loop stops once FileSize
        ' reports less than 65436. Otherwise dgr drops by 2: 92, 90, ..., 70. After the pass at
        ' 70, dgr becomes 68 and the loop ends, so the file from the last try is used even if it
        ' is still too large. At most 12 resizes are done.
        Do
            Try
                System.IO.File.Delete(myCBild)
            Catch ex As Exception

            End Try
            WP.StandardBildResize_b(myDatei, myCBild, 300, 300, dgr)
            mysize = GB_Helper.GBFF.FileSize(myCBild)
            If mysize < 65436 Then
                Exit Do
            End If
            dgr -= 2
            If dgr < 70 Then
                Exit Do
            End If
        Loop
        Dim CN_WF As Integer = getColNoFromName("WIF", False)
        Dim CN_WI As Integer = getColNoFromName("WINICON", False)
        If (Grid1.Rows.Selected.Count = 1) Then
            Dim Rw As Integer = Grid1.Row
            Dim myWiF As String = CStr(Grid1.GetUserData(Rw, CN_WF))
            ' The "*" arguments are passed identically for the single-row and multi-row cases.
            ' Only myWiF and the cover file myCBild differ per call.
            WP.Tag_und_Analyse_Datei(myWiF, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, myCBild, False, False, False, False, False, -1, True, True)
            LadeCoverPic(myWiF, CStr(Grid1.GetUserData(Rw, CN_WI)))
        Else
            With Grid1
                ' BeginUpdate and EndUpdate enclose the loop so the grid does not redraw once for
                ' each selected row.
                .BeginUpdate()
                For n As Integer = 1 To .Rows.Count - 1
                    If .Rows(n).Selected Then
                        Dim myWiF As String = CStr(Grid1.GetUserData(n, CN_WF))
                        WP.Tag_und_Analyse_Datei(myWiF, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, myCBild, False, False, False, False, False, -1, True, True)
                    End If
                Next
                .EndUpdate()
            End With
            GBFunc.GBmsg(LangTxt(1954), LangTxt(1954), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
        End If
        Try
            System.IO.File.Delete(myCBild)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Panel_Tag_Uebernehmen"

    ''' <summary>
    ''' Refresh paints the confirmation panel at once when it appears, before its Apply and Cancel
    ''' buttons are made to pulse to draw the user's attention.
    ''' </summary>
    Private Sub Panel_Tag_Uebernehmen_VisibleChanged(sender As Object, e As EventArgs) Handles _
Panel_Tag_Uebernehmen.VisibleChanged

        If Panel_Tag_Uebernehmen.Visible Then
            Panel_Tag_Uebernehmen.Refresh()
            btn_Tag_Apply.Pulse(5)
            btn_Tag_Abbrechen.Pulse(5)
        End If
    End Sub

#End Region 'Panel_Tag_Uebernehmen
#End Region 'Form Related

#End Region ' Ereignisse

End Class 'frm_Jukebox
