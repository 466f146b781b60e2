' Manages cover images for the tracks selected in Grid1: exporting them as JPG files, deleting
' them from the audio files, inserting a new one from a file or a scanner, and opening an internet
' cover search. Each action branches on the selection: one selected row acts on Grid1.Row, while
' several selected rows are handled in a loop over every row from 1 up. Inserting always calls the
' delete routine silently first, then shrinks the image and writes it into each file. Deleting
' also drops the file's entry from three parallel Bib_Cover lists, removing the same index from
' each so they stay aligned. The remaining handlers save and restore button states and cancel the
' tag-edit panel.
#Region " Imports "

Imports AudioCDArchiv7.CGlobalVariables
Imports AudioCDArchiv7.CUSettingsV7
Imports AudioCDArchiv7.WP_Module1
Imports AudioCDArchiv7.GB_Tags
Imports GB_Helper
Imports GB_Helper.GB_Tags
Imports GB_Helper.GBFunc
Imports GB_Helper.GBFF
Imports GB_Functions
Imports GB_Functions.getGBFunc
Imports GB_Helper.GB_Bib
Imports GB_Helper.DB
Imports GB_Helper.MP3SHARP
Imports GB_Helper.MP3SHARP.MP3Tag
Imports GB_Helper.GB_AudioDJStudio
Imports GB_Helper.GB_C1FlexGrid

Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.ComponentModel
Imports Un4seen
Imports Un4seen.Bass
Imports Un4seen.BassAsio
Imports Un4seen.Bass.AddOn
Imports Un4seen.Bass.AddOn.Tags
Imports System.IO
Imports System.Linq
Imports MP3Sharp
Imports AudioDjStudio
Imports TagLib
Imports TagLib.Exceptions
Imports System.Windows.Forms.ColumnClickEventArgs
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel.ListSortDirection

#End Region

Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' With one row selected, the cover is rendered to a temp file and copied to a path the user
    ''' picks. With several rows, the user picks a folder and each cover is rendered straight into
    ''' it, so no temp file is needed.
    ''' </summary>
    Private Sub btn_Cover_Speichern_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Speichern.Click

        If Grid1.Rows.Selected.Count = 1 Then


            ' A fresh GUID name in SessionTemp keeps this temp file from colliding with any other
            ' temp image.
            Dim TMP As String = SessionTemp & Guid.NewGuid.ToString & ".jpg"
            ' The source is the file path held in the row's "WIF" user data, not the displayed
            ' cell text.
            WP.Erstell_150erCoverCacheBild(Grid1.GetUserData(Grid1.Row, getColNoFromName("WIF")), TMP, True, False)

            ' If no image was produced, for example because the file has no cover, the save dialog
            ' is never shown.
            If System.IO.File.Exists(TMP) Then
                Dim CoverBild As New SaveFileDialog
                With CoverBild
                    .AddExtension = True
                    .DefaultExt = "jpg"
                    ' Album and title come from the cell data, but the artist comes from the
                    ' cell's user data. The joined name is passed through ErstellDateiname with
                    ' the given arguments unchanged.
                    .FileName = ErstellDateiname(Grid1.GetData(Grid1.Row, getColNoFromName("ALBUM")) + " - " + Grid1.GetUserData(Grid1.Row, getColNoFromName("INTERPRET")) + " - " + Grid1.GetData(Grid1.Row, getColNoFromName("TITEL")), 110, False, False, False) & ".jpg"
                    .Filter = "JPG|*.jpg"
                    .OverwritePrompt = True

                    ' An empty remembered folder is replaced by My Pictures and stored, so later
                    ' dialogs start from a real folder.
                    If CUsettings.iTunes.CoverSaveAsFolder = "" Then CUsettings.iTunes.CoverSaveAsFolder = Folders.Current_User.MyPictures
                    .InitialDirectory = CUsettings.iTunes.CoverSaveAsFolder

                    .Title = LangTxt(1947)


                    If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Remembers the folder of the chosen file and saves the settings right
                        ' away, before the copy is attempted.
                        CUsettings.iTunes.CoverSaveAsFolder = FolderNameFromFilename(.FileName)
                        WP.Save_CU_Settings("", False)
                        Try
                            ' A failed save is reported to the user.
                            System.IO.File.Copy(TMP, .FileName, True)
                        Catch ex As Exception
                            GB_Helper.GBFunc.GBmsg(ex.Message, .Title, GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                        End Try

                    End If

                End With

                ' The temp file is removed whether or not the user saved; failures are ignored
                ' because it lies in the session temp folder.
                Try
                    System.IO.File.Delete(TMP)
                Catch ex As Exception
                End Try
            End If


        ElseIf Grid1.Rows.Selected.Count > 1 Then

            Dim OrdnerSuche As New FolderBrowserDialog
            With OrdnerSuche
                .Description = LangTxt(1948)
                .RootFolder = Environment.SpecialFolder.Desktop
                .ShowNewFolderButton = True

                If CUsettings.iTunes.CoverSaveAsFolder = "" Then CUsettings.iTunes.CoverSaveAsFolder = Folders.Current_User.MyPictures
                ' Assigning a stored path that no longer exists must not stop the dialog, so
                ' errors are swallowed and the dialog's default is kept.
                Try
                    .SelectedPath = CUsettings.iTunes.CoverSaveAsFolder
                Catch e1 As Exception
                End Try


                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CUsettings.iTunes.CoverSaveAsFolder = .SelectedPath



                    Dim DZiel As String = .SelectedPath
                    ' A trailing backslash is added so that file names can be appended directly,
                    ' e.g. "C:\Covers" becomes "C:\Covers\".
                    If Not Strings.Right(DZiel, 1) = "\" Then DZiel = DZiel & "\"

                    WP.Save_CU_Settings("", False)
                    Me.Cursor = Cursors.WaitCursor
                    ' Lets the wait cursor paint before the loop blocks the UI thread.
                    My.Application.DoEvents()


                    With Grid1
                        .BeginUpdate()

                        ' Column numbers are looked up once here rather than on every row.
                        Dim ColNoS As Integer = getColNoFromName("ALBUM")
                        Dim ColNoA As Integer = getColNoFromName("INTERPRET")
                        Dim ColNoT As Integer = getColNoFromName("TITEL")
                        Dim ColNoWI As Integer = getColNoFromName("WIF")

                        For i = 1 To Grid1.Rows.Count - 1
                            If .Rows(i).Selected Then

                                Dim FileName As String = ErstellDateiname(.GetData(i, ColNoS) + " - " + .GetUserData(i, ColNoA) + " - " + .GetData(i, ColNoT), 110, False, False, False)
                                Dim Ziel = DZiel & FileName & ".jpg"
                                ' On a name clash, numbered names are tried in turn: if "A - B -
                                ' C.jpg" exists, "A - B - C (1).jpg", then "(2)", and so on up to
                                ' 9999. If all of those are taken, Ziel keeps the unnumbered name.
                                If System.IO.File.Exists(Ziel) Then
                                    For cc = 1 To 9999
                                        If Not System.IO.File.Exists(DZiel & FileName & " (" & Strings.Format(cc, "") & ").jpg") Then
                                            Ziel = DZiel & FileName & " (" & Strings.Format(cc, "") & ").jpg"
                                            Exit For
                                        End If
                                    Next
                                End If


                                ' Unlike the single-row path, the cover is written directly to its
                                ' final name.
                                WP.Erstell_150erCoverCacheBild(.GetUserData(i, ColNoWI), Ziel, True, False)

                            End If
                        Next
                        .EndUpdate()
                    End With
                    Me.Cursor = Cursors.Default

                End If
            End With

        End If

    End Sub
    Private Sub btn_Cover_Loeschen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Loeschen.Click
        MarkiertCoverbilderLoeschen(True)


    End Sub

    ''' <summary>
    ''' When Sicherheitsabfrage is False, there is no confirmation, no UI reset and no summary
    ''' message. CoverbildEinfuegen relies on this to clear old covers silently before inserting a
    ''' new one.
    ''' </summary>
    Private Sub MarkiertCoverbilderLoeschen(Optional ByVal Sicherheitsabfrage As Boolean = True)


        Dim ColNoWI As Integer = getColNoFromName("WIF")
        Dim ColNoWIc As Integer = getColNoFromName("WINICON")


        If Grid1.Rows.Selected.Count = 1 Then

            Dim MB As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage Then
                MB = GBmsg(LangTxt(1949), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If

            If MB = MsgBoxResult.Yes Then

                Dim ZeilenNo1 As Integer = Grid1.Row

                ' Unless player 0 is paused, any sound is stopped on both players and, after
                ' waiting FadeOutTimeLength, closed, presumably so the audio file can be changed.
                ' Each call has its own Try so that one failure does not skip the rest.
                If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PAUSED Then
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


                ' The file path is mapped to a file ID to find its slot in the cover cache. The
                ' entry is removed at the same index from all three lists to keep them aligned,
                ' and nothing is removed when IDx is -1.
                Dim IDx As Integer = Bib_CoverIDs.IndexOf(DB.GetFileIDFromFilename(Grid1.GetUserData(ZeilenNo1, ColNoWI), False))
                If IDx > -1 Then
                    Bib_CoverBG.RemoveAt(IDx)
                    Bib_CoverIDs.RemoveAt(IDx)
                    Bib_CoverImg.RemoveAt(IDx)
                End If

                ' Removes the cover from the audio file itself, independent of the cache cleanup
                ' above.
                WP.LoescheCoverbildAusDatei(Grid1.GetUserData(ZeilenNo1, ColNoWI))

                ' Only an interactive delete refreshes the display. It reloads the row's picture,
                ' shows the "no cover" image and leaves only the add actions enabled, with
                ' internet search depending on the connection.
                If Sicherheitsabfrage Then
                    LadeCoverPic(Grid1.GetUserData(ZeilenNo1, ColNoWI), Grid1.GetUserData(ZeilenNo1, ColNoWIc))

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
        ElseIf Grid1.Rows.Selected.Count > 1 Then

            ' Mirrors the single-row branch, but asks with a different text and shows one summary
            ' at the end instead of resetting the cover display.
            Dim MB As MsgBoxResult = MsgBoxResult.Yes
            If Sicherheitsabfrage Then
                MB = GBmsg(LangTxt(1950), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
            End If

            If MB = MsgBoxResult.Yes Then
                If AudioDjStudio1.GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_PAUSED Then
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
                    ' Row 0 is skipped. Every selected row gets the same cache cleanup and file
                    ' deletion as in the single-row case.
                    For i = 1 To .Rows.Count - 1
                        If Grid1.Rows(i).Selected Then


                            Dim IDx As Integer = Bib_CoverIDs.IndexOf(DB.GetFileIDFromFilename(Grid1.GetUserData(i, ColNoWI), False))
                            If IDx > -1 Then
                                Bib_CoverBG.RemoveAt(IDx)
                                Bib_CoverIDs.RemoveAt(IDx)
                                Bib_CoverImg.RemoveAt(IDx)
                            End If

                            WP.LoescheCoverbildAusDatei(Grid1.GetUserData(i, ColNoWI))
                        End If
                    Next
                    .EndUpdate()
                End With

                Me.Cursor = Cursors.Default

                If Sicherheitsabfrage Then
                    GBmsg(LangTxt(1951), LangTxt(1952), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", True, "BibCoversDelete", 30, False)

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Disabling BubbleBar3 saves the six cover button states into the bC_ fields and disables
    ''' every button; re-enabling restores them. A restore without a prior disable uses whatever
    ''' values those fields already hold.
    ''' </summary>
    Private Sub BubbleBar3_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles BubbleBar3.EnabledChanged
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
    ''' Scanner errors are swallowed, so an empty or missing result simply means nothing is
    ''' inserted.
    ''' </summary>
    Private Sub btn_Cover_Scannen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim OrigBild As String = ""
        Try
            OrigBild = Bild_Scannen()
        Catch ex As Exception
        End Try
        If OrigBild <> "" AndAlso IO.File.Exists(OrigBild) Then
            CoverbildEinfuegen(OrigBild)
        End If


    End Sub

    ''' <summary>
    ''' Picks an image file and inserts it as the cover. A remembered folder that is empty or no
    ''' longer exists falls back to My Pictures.
    ''' </summary>
    Private Sub btn_Cover_AusDatei_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_AusDatei.Click

        Dim CoverBild As New OpenFileDialog
        With CoverBild
            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"

            If CUsettings.iTunes.CoverSaveAsFolder = "" Then
                .InitialDirectory = Folders.Current_User.MyPictures
            ElseIf IO.Directory.Exists(CUsettings.iTunes.CoverSaveAsFolder) Then
                .InitialDirectory = CUsettings.iTunes.CoverSaveAsFolder
            Else
                .InitialDirectory = Folders.Current_User.MyPictures
            End If

            .Multiselect = False
            .Title = LangTxt(1953)

            ' The file is checked to exist again after the dialog, and its folder is remembered
            ' and saved before inserting.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso IO.File.Exists(.FileName) Then
                CUsettings.iTunes.CoverSaveAsFolder = FolderNameFromFilename(.FileName)
                WP.Save_CU_Settings("", False)
                CoverbildEinfuegen(.FileName)

            End If

        End With

    End Sub

    Private Sub btn_Cover_InetSuche_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_InetSuche.Click
        Dim i As Integer = 0
        ' A single selection uses the cursor row; otherwise the top row of the selection range is
        ' used.
        If Grid1.Rows.Selected.Count = 1 Then
            i = Grid1.Row
        Else
            i = Grid1.Selection.r1
        End If

        ' The bounds check excludes row 0 and any row index past the end. In those cases no search
        ' dialog opens.
        If i > 0 And i < Grid1.Rows.Count Then
            ' The search term, album and artist trimmed, is handed to the search dialog through
            ' the shared CoverSuche_Suchbegriff value. The dialog's result is not used here.
            CoverSuche_Suchbegriff = Trim(Grid1.GetData(i, getColNoFromName("ALBUM")) + " " + Grid1.GetUserData(i, getColNoFromName("INTERPRET")))
            Dim FRM As New frm_Cover_InetSuche
            If FRM.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            End If
            Try
                FRM.Dispose()
            Catch ex As Exception

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Replaces the cover of every selected file with OrigBild: old covers are cleared first, then
    ''' the image is shrunk to fit a size limit and written into each file.
    ''' </summary>
    Public Sub CoverbildEinfuegen(ByVal OrigBild As String)

        MarkiertCoverbilderLoeschen(False)

        Dim TMpO As String = OrigBild
        Dim TMpC As String = SessionTemp & Guid.NewGuid.ToString & ".jpg"
        Dim MAXBYTES As Double
        ' The image is resized to 300x300, starting with i = 92 and lowering i by 2 until the
        ' result is under 65436 bytes. This tries 92, 90, and so on down to 70, at most 12
        ' attempts. If 70 is still too large, that last output is kept.
        Dim i As Integer = 92
        Do
            Try
                ' The previous attempt is deleted first, so that FileSize measures only the new
                ' output.
                IO.File.Delete(TMpC)
            Catch ex As Exception

            End Try

            WP.StandardBildResize_b(TMpO, TMpC, 300, 300, i)
            MAXBYTES = FileSize(TMpC)
            If MAXBYTES < 65436 Then Exit Do
            i = i - 2

        Loop Until i < 70

        Dim ColNoWI As Integer = getColNoFromName("WIF")
        Dim ColNoWIc As Integer = getColNoFromName("WINICON")

        If Grid1.Rows.Selected.Count = 1 Then
            Dim Zeilen_No As Integer = Grid1.Row
            Dim Del As String = Grid1.GetUserData(Zeilen_No, ColNoWI)

            ' The recompressed temp image is passed in together with "*" for every text field. The
            ' multi-row loop makes the same call for each selected file.
            WP.Tag_und_Analyse_Datei(Del, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, TMpC, False, False, False, False, False, -1, True, True)

            ' Only the single-row path reloads the shown cover picture.
            LadeCoverPic(Del, Grid1.GetUserData(Zeilen_No, ColNoWIc))

        Else
            With Grid1
                .BeginUpdate()
                For C = 1 To .Rows.Count - 1
                    If .Rows(C).Selected Then
                        Dim Del As String = Grid1.GetUserData(C, ColNoWI)
                        WP.Tag_und_Analyse_Datei(Del, "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", "*", 0, 0, TMpC, False, False, False, False, False, -1, True, True)
                    End If
                Next
                .EndUpdate()
            End With

            ' Several files get one confirmation message after the loop instead of a display
            ' refresh.
            GBmsg(LangTxt(1954), LangTxt(1954), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)

        End If

        ' The shrunken image was only needed for tagging, so it is removed; failures are ignored.
        Try
            IO.File.Delete(TMpC)
        Catch ex As Exception
        End Try


    End Sub

#Region " Infopanel bearbeiten "

    ''' <summary>
    ''' Each time the panel appears, the Apply and Cancel buttons pulse to draw attention.
    ''' </summary>
    Private Sub Panel_Tag_Uebernehmen_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Panel_Tag_Uebernehmen.VisibleChanged
        If Panel_Tag_Uebernehmen.Visible Then
            Panel_Tag_Uebernehmen.Refresh()
            btn_Tag_Apply.Pulse(5)
            btn_Tag_Abbrechen.Pulse(5)
        End If

    End Sub

    ''' <summary>
    ''' Cancelling restores every field from the value stored in its Tag, clears all apply
    ''' checkboxes, hides the panel and re-enables the controls that were locked while editing.
    ''' </summary>
    Private Sub btn_Tag_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Abbrechen.Click

        txt_Tag_Album.Text = txt_Tag_Album.Tag
        txt_Tag_Artist.Text = txt_Tag_Artist.Tag
        txt_Tag_Title.Text = txt_Tag_Title.Tag
        cbo_Tag_Genre.Text = cbo_Tag_Genre.Tag
        txt_Tag_Komponist.Text = txt_Tag_Komponist.Tag
        txt_Tag_Dirigent.Text = txt_Tag_Dirigent.Tag
        txt_Tag_Orchester.Text = txt_Tag_Orchester.Tag
        txt_Tag_Comment.Text = txt_Tag_Comment.Tag

        ' An empty Tag clears the number box instead of setting 0. Otherwise Val parses the
        ' leading number, e.g. "12abc" gives 12 and "abc" gives 0.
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

        ' Re-enables the panels, the grid, and the main form's ribbon and bar.
        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        frmMain.RibbonControlMain.Enabled = True
        frmMain.Bar1.Enabled = True

    End Sub

#End Region

End Class
