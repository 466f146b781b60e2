' Runs an audio preview on player 0 of AudioDjStudio1, keeps cell styles and icons in Grid1 in
' line with edited values, and handles the save and cover buttons. A click on a NAME_1 cell with a
' file path in its user data loads and plays that file. SoundLoaded then shows Panel_CDPlayer, and
' showing it enables tmr_Playing, which updates the position label. The stop button, SoundDone and
' SoundStopped hide the panel again, which stops the timer, and they restore the play icons.
' lbl_CDPlayPosition.Tag carries the duration suffix and ReflectionImage1.Tag carries the cover
' file name, both shared between handlers.
Imports System.Threading
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports iTunesLib
Imports Microsoft.VisualBasic.FileIO
Imports System.Web

Partial Public Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Matching is by exact comparison with the localized LangTxt strings, so a cell value only
    ''' counts when it equals one of those texts in the current language.
    ''' </summary>
    Private Sub Grid1_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellChanged
        If Grid1.Cols(e.Col).Name = "NAME_2" Then
            Dim NameRange As CellRange
            With Grid1
                ' BeginUpdate/EndUpdate suspend repainting, because one edit restyles every row,
                ' not just the changed one.
                .BeginUpdate()

                ' Row 0 is skipped in every row loop here, so data rows are taken to start at 1.
                For i1 As Integer = 1 To .Rows.Count - 1
                    NameRange = Grid1.GetCellRange(i1, getColNoFromName("NAME_2"))
                    Select Case .GetData(i1, getColNoFromName("NAME_2"))
                        Case LangTxt(611)       'Nichts vorhanden
                            ' Rows whose column-0 user data is "X" keep their existing style in
                            ' all three cases.
                            If Grid1.GetUserData(i1, 0) <> "X" Then NameRange.Style = CType(Grid1.Styles("NIX"), CellStyle)
                        Case LangTxt(616)   'Klar Erkenntlich
                            If Grid1.GetUserData(i1, 0) <> "X" Then NameRange.Style = CType(Grid1.Styles("VOLL"), CellStyle)
                        ' Any other value, including an empty cell, gets the TEILS style.
                        Case Else
                            If Grid1.GetUserData(i1, 0) <> "X" Then NameRange.Style = CType(Grid1.Styles("TEILS"), CellStyle)
                    End Select
                Next
                .EndUpdate()
            End With

        ElseIf Grid1.Cols(e.Col).Name = "NAME_8" Then
            ' Only the edited row is updated here, and never row 0.
            If e.Row > 0 Then
                ' Each of the eleven rating texts maps to its own image. For example, the text of
                ' LangTxt(727) gives Wertung25. Anything unmatched, including empty, gives
                ' WertungKeine.
                Select Case Grid1.GetData(e.Row, getColNoFromName("NAME_8"))
                    Case LangTxt(722)       '0.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung00)
                    Case LangTxt(723)       '0.5 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung05)
                    Case LangTxt(724)       '1.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung10)
                    Case LangTxt(725)       '1.5 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung15)
                    Case LangTxt(726)       '2.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung20)
                    Case LangTxt(727)       '2.5 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung25)
                    Case LangTxt(728)       '3.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung30)
                    Case LangTxt(729)       '3.5 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung35)
                    Case LangTxt(730)       '4.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung40)
                    Case LangTxt(731)       '4.5 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung45)
                    Case LangTxt(732)       '5.0 Sterne
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.Wertung50)
                    Case Else
                        Grid1.SetCellImage(e.Row, getColNoFromName("NAME_8"), My.Resources.WertungKeine)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on a data row in the NAME_1 column whose user data is non-empty; that user data is
    ''' the path passed to LoadSound.
    ''' </summary>
    Private Sub Grid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Click
        If Grid1.Row > 0 And Grid1.Row < Grid1.Rows.Count Then
            If Grid1.Cols(Grid1.Col).Name = "NAME_1" Then
                Me.Cursor = Cursors.WaitCursor
                ' DoEvents lets the wait cursor appear before the possibly slow load.
                My.Application.DoEvents()
                Dim zeile As Integer = Grid1.Row
                If Grid1.GetUserData(zeile, Grid1.Col) <> "" Then
                    ' Toggles on player status rather than on the clicked row. Any status other
                    ' than SOUND_NONE stops playback, so a click on another row while a file plays
                    ' only stops it, and a second click starts the new one.
                    Select Case AudioDjStudio1.GetPlayerStatus(0)
                        Case AudioDjStudio.enumPlayerStatus.SOUND_NONE
                            lbl_CDPlayPosition.Text = "0:00"
                            lbl_CDPlayTitel.Text = "<b>" + Grid1.GetData(zeile, getColNoFromName("NAME_3")) + " - " + Grid1.GetData(zeile, getColNoFromName("NAME_4")) + "</b>"
                            AudioDjStudio1.LoadSound(0, Grid1.GetUserData(zeile, Grid1.Col))
                            Grid1.SetCellImage(zeile, getColNoFromName("NAME_1"), My.Resources.Stopp7_16)
                            ' The duration is read after LoadSound and kept in the Tag, so
                            ' tmr_CDPlaying_Tick can append it to each position update.
                            lbl_CDPlayPosition.Tag = " (" + MilliSekunden_zu_MinutenSekundenString(AudioDjStudio1.GetSoundDuration(0)) + ")"
                            AudioDjStudio1.PlaySound(0)
                        Case Else
                            ' Hiding the panel also disables tmr_Playing through
                            ' Panel_CDPlayer_VisibleChanged.
                            Panel_CDPlayer.Visible = False
                            ' Stop and Close each have their own Try, so CloseSound still runs if
                            ' StopSound throws.
                            Try
                                AudioDjStudio1.StopSound(0)
                            Catch ex As Exception
                            End Try
                            Try
                                AudioDjStudio1.CloseSound(0)
                            Catch ex As Exception
                            End Try

                            ' The playing row is not tracked, so every row with a file gets the
                            ' play icon back.
                            For i1 As Integer = 1 To Grid1.Rows.Count - 1
                                If Grid1.GetUserData(i1, getColNoFromName("NAME_1")) <> "" Then
                                    Grid1.SetCellImage(i1, getColNoFromName("NAME_1"), My.Resources.Play7_16)
                                End If

                            Next

                    End Select
                End If

                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Restores the WERTUNG style that Grid1_ComboDropDown replaced with WerungOffen while the
    ''' rating list was open.
    ''' </summary>
    Private Sub Grid1_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.ComboCloseUp
        If Grid1.Cols(e.Col).Name = "NAME_8" Then
            Dim WertungRange As CellRange
            WertungRange = Grid1.GetCellRange(e.Row, getColNoFromName("NAME_8"))
            WertungRange.Style = Grid1.Styles("WERTUNG")
        End If
    End Sub
    ''' <summary>
    ''' The NAME_2 cell turns WEISS while its list is open. Grid1_CellChanged restyles it when its
    ''' value changes.
    ''' </summary>
    Private Sub Grid1_ComboDropDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.ComboDropDown
        If Grid1.Cols(e.Col).Name = "NAME_2" Then
            Dim CheckRange As CellRange
            CheckRange = Grid1.GetCellRange(e.Row, getColNoFromName("NAME_2"))
            CheckRange.Style = Grid1.Styles("WEISS")
        ElseIf Grid1.Cols(e.Col).Name = "NAME_8" Then
            Dim WertungRange As CellRange
            WertungRange = Grid1.GetCellRange(e.Row, getColNoFromName("NAME_8"))
            WertungRange.Style = Grid1.Styles("WerungOffen")
        End If
    End Sub

    ''' <summary>
    ''' AllowPlayerStart is true only while the pointer is over a NAME_1 data cell; the header row
    ''' always sets it false.
    ''' </summary>
    Private Sub Grid1_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.MouseEnterCell
        If e.Row > 0 Then
            If Grid1.Cols(e.Col).Name = "NAME_1" Then
                AllowPlayerStart = True
            Else
                AllowPlayerStart = False
            End If

            ' The tooltip appears only when the row has NAME_6 text and the pointer is on that
            ' column. The text is passed through GBFF.TextMaxLaenge with 500, line breaks become
            ' <br/>, and " ..." is always appended.
            If Grid1.GetData(e.Row, getColNoFromName("NAME_6")) <> "" Then
                If Grid1.Cols(e.Col).Name = "NAME_6" Then
                    CreateSuperTooltipp(Grid1, "<b>" + Grid1.GetData(e.Row, getColNoFromName("NAME_3")) + " - " + Grid1.GetData(e.Row, getColNoFromName("NAME_4")) + "</b><br/><br/>" + Replace(GBFF.TextMaxLaenge(CType(Grid1.GetData(e.Row, getColNoFromName("NAME_6")), String), 500), vbNewLine, "<br/>") + " ...")
                    SuperTooltip1.ShowTooltip(Grid1)
                Else
                    SuperTooltip1.HideTooltip()
                End If
            Else
                ' Detaching the tooltip stops rows without NAME_6 text from showing a previous
                ' row's text.
                SuperTooltip1.SetSuperTooltip(Grid1, Nothing)
                SuperTooltip1.HideTooltip()
            End If
        Else
            AllowPlayerStart = False
        End If
    End Sub

    ''' <summary>
    ''' Icons are reset on every row that has a file.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundDone(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundDone
        ' The panel is hidden and the sound closed for any player index; the icon reset below
        ' happens only for player 0.
        Panel_CDPlayer.Visible = False
        Try
            AudioDjStudio1.CloseSound(e.nPlayerIndex)
        Catch ex As Exception
        End Try
        If e.nPlayerIndex = 0 Then
            Panel_CDPlayer.Visible = False
            For i1 As Integer = 1 To Grid1.Rows.Count - 1
                If Grid1.GetUserData(i1, getColNoFromName("NAME_1")) <> "" Then
                    Grid1.SetCellImage(i1, getColNoFromName("NAME_1"), My.Resources.Play7_16)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only player 0 shows the panel, which in turn starts the position timer.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundLoaded(ByVal sender As Object, ByVal e As AudioDjStudio.SoundLoadedEventArgs) Handles AudioDjStudio1.SoundLoaded
        Select Case CShort(e.nPlayerIndex)
            Case 0
                Panel_CDPlayer.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Player 1 is accepted but nothing is done for it.
    ''' </summary>
    Private Sub AudioDjStudio1_SoundStopped(ByVal sender As Object, ByVal e As AudioDjStudio.PlayerEventArgs) Handles AudioDjStudio1.SoundStopped
        Select Case e.nPlayerIndex
            Case 0
                Panel_CDPlayer.Visible = False
                Try
                    AudioDjStudio1.CloseSound(e.nPlayerIndex)
                Catch ex As Exception
                End Try
                Panel_CDPlayer.Visible = False
            Case 1
        End Select
    End Sub

    ''' <summary>
    ''' Performs the same stop-and-reset steps as the stop branch of Grid1_Click.
    ''' </summary>
    Private Sub btn_Stopp_CDPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_CDPlayer.Click
        Try
            AudioDjStudio1.StopSound(0)
        Catch ex As Exception
        End Try
        Try
            AudioDjStudio1.CloseSound(0)
        Catch ex As Exception
        End Try
        Dim PlayCol As Integer = getColNoFromName("NAME_1")
        For i1 As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.GetUserData(i1, PlayCol) <> "" Then
                Grid1.SetCellImage(i1, getColNoFromName("NAME_1"), My.Resources.Play7_16)
            End If
        Next
        Panel_CDPlayer.Visible = False
    End Sub

    ''' <summary>
    ''' tmr_Playing runs exactly while the panel is visible, so every show or hide of the panel also
    ''' starts or stops the position updates.
    ''' </summary>
    Private Sub Panel_CDPlayer_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_CDPlayer.VisibleChanged
        tmr_Playing.Enabled = Panel_CDPlayer.Visible
    End Sub

    Private Sub tmr_CDPlaying_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Playing.Tick
        Try
            ' Only digits, ':', '(', ')', '/' and spaces are kept from position plus suffix.
            ' Errors, such as reading with no sound loaded, leave the label unchanged.
            lbl_CDPlayPosition.Text = GBFunc.AllowedChars(AudioDjStudio1.GetCurrentPosString(0, False, False).ToString + lbl_CDPlayPosition.Tag, "0123456789:()/ ")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns seconds into a minutes:seconds string by counting off whole minutes.
    ''' </summary>
    Private Function ZeitString(ByVal Sekunden As Double) As String

        Dim iMinutes As Double

        ' Rounding first keeps the seconds below 60. For example, 59.5 rounds to 60 and gives
        ' "1:00" rather than "0:60", and 125.4 rounds to 125 and gives "2:05".
        Dim nLeftSecs As Double = Math.Round(Sekunden, MidpointRounding.AwayFromZero)

        iMinutes = 0

        Do While nLeftSecs >= 60.0
            nLeftSecs -= 60.0
            iMinutes += 1
        Loop
        ' The "###,##0" format groups thousands in the minutes, so 60000 seconds gives "1,000:00".
        Return Format(iMinutes, "###,##0") + ":" + Format(nLeftSecs, "00")
    End Function

    ''' <summary>
    ''' Flips the persisted close-or-continue mode and swaps the texts of the two buttons, so this
    ''' button always offers the mode the main button does not. The setting is saved before
    ''' archiving.
    ''' </summary>
    Private Sub btn_CDuebernehmen2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_CDuebernehmen2.Click
        CUsettings.CDvonHand.UebernehmenWeitersuchen = Not CUsettings.CDvonHand.UebernehmenWeitersuchen
        If CUsettings.CDvonHand.UebernehmenWeitersuchen = False Then
            btn_CDuebernehmen.Text = LangTxt(767)
            btn_CDuebernehmen2.Text = LangTxt(768)
        Else
            btn_CDuebernehmen.Text = LangTxt(768)
            btn_CDuebernehmen2.Text = LangTxt(767)
        End If
        WP.Save_CU_Settings("", False)
        CD_Ins_Archiv()
        If CUsettings.CDvonHand.UebernehmenWeitersuchen = False Then
            Me.Close()
        Else
            ClearCDInfo()
            ' Selecting index 0 first makes the change to 9 a real change, so SelectedIndexChanged
            ' fires even when 9 was already selected.
            cbo_AnzTracks.SelectedIndex = 0
            cbo_AnzTracks.SelectedIndex = 9
        End If
    End Sub
    Private Sub btn_CDuebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CDuebernehmen.Click
        CD_Ins_Archiv()
        If CUsettings.CDvonHand.UebernehmenWeitersuchen = False Then
            Me.Close()
        Else
            ClearCDInfo()
            cbo_AnzTracks.SelectedIndex = 0
            cbo_AnzTracks.SelectedIndex = 9
        End If
    End Sub
    ''' <summary>
    ''' A picture file becomes the cover: its three sizes go to SessionTemp as large_/medium_/small_
    ''' plus the name in ReflectionImage1.Tag, where CD_Ins_Archiv takes them from.
    ''' </summary>
    Private Sub btn_CoverAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CoverAdd.Click
        Dim dialog As New OpenFileDialog
        With dialog
            .CheckFileExists = True
            .DefaultExt = "jpg"
            .FileName = ""
            .Filter = "*.jpg, *.bmp, *.png|*.jpg;*.png;*.bmp"
            ' The last folder a cover was taken from is reused when it still exists.
            If CUsettings.CDs.CustomCoverbildOrdner <> "" AndAlso IO.Directory.Exists(CUsettings.CDs.CustomCoverbildOrdner) Then
                .InitialDirectory = CUsettings.CDs.CustomCoverbildOrdner
            Else
                .InitialDirectory = GB_Helper.Folders.Current_User.MyPictures
            End If
            .Multiselect = False
            .Title = LangTxt(1531)
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso IO.File.Exists(.FileName) Then
                CUsettings.CDs.CustomCoverbildOrdner = GBFF.FolderNameFromFilename(.FileName)
                ' Deletes the temp files of any previous cover before the new ones are written.
                btn_CoverRemove_Click(Nothing, Nothing)
                ' The temp name always ends in .jpg, whatever the format of the source file.
                Dim Name As String = GBFF.FilenameOnly(.FileName, True) & ".jpg"
                WP.StandardBildResize_b(.FileName, SessionTemp & "large_" & Name, 300, 300, 92)
                WP.StandardBildResize_b(.FileName, SessionTemp & "medium_" & Name, 150, 150, 92)
                WP.StandardBildResize_b(.FileName, SessionTemp & "small_" & Name, 50, 50, 92)
                ' The Tag is set only if the medium image exists, so a failed resize leaves the
                ' placeholder and an empty Tag. Reading from a MemoryStream keeps the file
                ' unlocked, so btn_CoverRemove_Click can delete it later.
                If IO.File.Exists(SessionTemp & "medium_" & Name) Then
                    ReflectionImage1.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(SessionTemp & "medium_" & Name)))
                    ReflectionImage1.Tag = Name
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' An empty Tag means no cover. Failed deletes are ignored, and the placeholder image and empty
    ''' Tag are set either way.
    ''' </summary>
    Private Sub btn_CoverRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CoverRemove.Click
        If ReflectionImage1.Tag <> "" Then
            For Each Groesse As String In New String() {"large_", "medium_", "small_"}
                Try
                    IO.File.Delete(SessionTemp & Groesse & ReflectionImage1.Tag)
                Catch ex As Exception
                End Try
            Next
        End If
        ReflectionImage1.Image = My.Resources.Kein_Cover_110
        ReflectionImage1.Tag = ""
    End Sub

    Private Sub btn_Hilfe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Hilfe.Click
        WP.HilfeOeffnen()
    End Sub

    Private Sub frm_CDvonHand_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub


End Class
