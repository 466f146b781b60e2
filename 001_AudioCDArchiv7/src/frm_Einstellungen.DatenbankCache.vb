' Handles the program's settings dialog: it reacts to control changes, clears the database cache,
' resets the current user's settings and picks a new database folder. Most change handlers only
' enable btn_Uebernehmen, and only once the shared LoadComplete flag is True. A few handlers also
' enable or grey out dependent controls. The cache button deletes files and reports the freed size
' through FormatiertGroesse. Moving the database runs a chain of checks on the chosen folder, then
' saves settings, sets global flags, stores the target under "MoveDB" in the registry and closes
' the form.
Option Explicit On
Option Strict On
Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Only a Yes answer acts: it sets the DelCurrentUserSettings flag, deletes the "Messageboxen"
    ''' subkey under RegCu in HKCU, and closes the dialog. Any other answer leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub btn_ResetCUsettings_Click(sender As Object, e As EventArgs) Handles btn_ResetCUsettings.Click
        If GBFunc.GBmsg(LangTxt(2197), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then


            ' The flag is set before the registry deletion and before Close, so it is already True
            ' while the form closes.
            DelCurrentUserSettings = True
            GBReg.DeleteKey(HKey.HKCU, RegCu & "\Messageboxen")

            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' Controls can raise change events while their values are being set during loading. The
    ''' LoadComplete guard means only later user changes enable the apply button. The handlers below
    ''' that hold only this check follow the same rule.
    ''' </summary>
    Private Sub chk_LyricsNieScroll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_LyricsNieScroll.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_CDS_BereicheAusblenden_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CDS_BereicheAusblenden.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_CD_autoNummer_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CD_autoNummer.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_ExklusivCDLaufwerke_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ExklusivCDLaufwerke.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when the index is set from code, so combo boxes need the
    ''' same LoadComplete guard as the check boxes.
    ''' </summary>
    Private Sub cbo_ProzessPrio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_ProzessPrio.SelectedIndexChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows a folder picker for the default music folder and writes the choice into both
    ''' music-folder text boxes.
    ''' </summary>
    Private Sub txt_StandardMusikOrdner_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_StandardMusikOrdner.ButtonCustomClick
        With New FolderBrowserDialog
            .Description = LangTxt(2198)
            .RootFolder = Environment.SpecialFolder.Desktop
            ' Assigning SelectedPath sits in a Try, so an unusable value in the text box is
            ' ignored and the dialog opens without a preselected folder.
            Try
                .SelectedPath = txt_StandardMusikOrdner.Text
            Catch ex As Exception
            End Try
            .ShowNewFolderButton = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim Temp As String = .SelectedPath
                ' Folder paths are kept with a trailing backslash, so "D:\Musik" becomes
                ' "D:\Musik\". A drive root such as "D:\" is left as it is.
                If Strings.Right(Temp, 1) <> "\" Then Temp += "\"
                txt_StandardMusikOrdner.Text = Temp
                ' Both text boxes get the same value so that the two views of the setting cannot
                ' drift apart.
                txt_StandardMusikOrdner2.Text = Temp
                ' There is no LoadComplete check here because this code only runs after the user
                ' confirms the dialog.
                btn_Uebernehmen.Enabled = True
            End If

        End With
    End Sub

    Private Sub chk_BIB_SofortFileExist_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BIB_SofortFileExist.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_iTunes_autoSuche_CheckedChanged(sender As Object, e As EventArgs) Handles chk_iTunes_autoSuche.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub cbo_Geraet_Konflikte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Geraet_Konflikte.SelectedIndexChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_UseTrack00_CheckedChanged(sender As Object, e As EventArgs) Handles chk_UseTrack00.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_WMP_Delnotfound_CheckedChanged(sender As Object, e As EventArgs) Handles chk_WMP_Delnotfound.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_NoListBackground_CheckedChanged(sender As Object, e As EventArgs) Handles chk_NoListBackground.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub cbo_VisualStyle_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_VisualStyle.SelectedIndexChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_PlayCompleteSound_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PlayCompleteSound.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The dependent controls follow the checked state: checked turns chk_iTunes_autoSuche black
    ''' and enables Panel15, unchecked turns it grey and disables the panel. This part runs outside
    ''' the LoadComplete guard, so it also fixes the initial look during loading.
    ''' </summary>
    Private Sub chk_disable_iTunes_CheckedChanged(sender As Object, e As EventArgs) Handles chk_disable_iTunes.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
        If chk_disable_iTunes.Checked = True Then
            chk_iTunes_autoSuche.TextColor = Color.Black
        Else
            chk_iTunes_autoSuche.TextColor = Color.Gray
        End If
        ' Refresh forces a repaint so the new TextColor shows at once.
        chk_iTunes_autoSuche.Refresh()
        Panel15.Enabled = chk_disable_iTunes.Checked
    End Sub

    ''' <summary>
    ''' Uses the same pattern as the iTunes handler, with chk_WMP_Delnotfound and Panel16 depending
    ''' on chk_disable_WMP.
    ''' </summary>
    Private Sub chk_disable_WMP_CheckedChanged(sender As Object, e As EventArgs) Handles chk_disable_WMP.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
        If chk_disable_WMP.Checked = True Then
            chk_WMP_Delnotfound.TextColor = Color.Black
        Else
            chk_WMP_Delnotfound.TextColor = Color.Gray
        End If
        Call chk_WMP_Delnotfound.Refresh()
        Panel16.Enabled = chk_disable_WMP.Checked
    End Sub

    ''' <summary>
    ''' The two sub-options are only usable while this box is checked. RecalcLayout followed by
    ''' Refresh redraws them with their new Enabled state and colour.
    ''' </summary>
    Private Sub chk_SortIndex_Kennzeichnen_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SortIndex_Kennzeichnen.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
        If chk_SortIndex_Kennzeichnen.Checked = True Then
            chk_SortIndex_NurErsterBuchstabe.Enabled = True
            chk_SortIndex_NurErsterBuchstabe.TextColor = Color.Black
            chk_SortIndex_ErsterGelb.Enabled = True
            chk_SortIndex_ErsterGelb.TextColor = Color.Black
        Else
            chk_SortIndex_NurErsterBuchstabe.Enabled = False
            chk_SortIndex_NurErsterBuchstabe.TextColor = Color.Gray
            chk_SortIndex_ErsterGelb.Enabled = False
            chk_SortIndex_ErsterGelb.TextColor = Color.Gray
        End If
        chk_SortIndex_NurErsterBuchstabe.RecalcLayout()
        chk_SortIndex_NurErsterBuchstabe.Refresh()
        chk_SortIndex_ErsterGelb.RecalcLayout()
        chk_SortIndex_ErsterGelb.Refresh()
    End Sub

    Private Sub chk_SortIndex_NurErsterBuchstabe_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SortIndex_NurErsterBuchstabe.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    Private Sub chk_SortIndex_ErsterGelb_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SortIndex_ErsterGelb.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Forms the top of a three-level dependency: chk_ArtistSortierindex controls
    ''' chk_SortIndex_Kennzeichnen, which controls the two sub-options. Changing Enabled does not
    ''' change Checked, so the child's handler does not run. For that reason the sub-option logic is
    ''' repeated here.
    ''' </summary>
    Private Sub chk_ArtistSortierindex_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ArtistSortierindex.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If

        chk_SortIndex_Kennzeichnen.Enabled = chk_ArtistSortierindex.Checked
        If chk_ArtistSortierindex.Checked = True Then
            chk_SortIndex_Kennzeichnen.TextColor = Color.Black
        Else
            chk_SortIndex_Kennzeichnen.TextColor = Color.Gray
        End If
        chk_SortIndex_Kennzeichnen.Refresh()
        ' The sub-options are enabled only when both levels are checked. If the top box is
        ' unchecked, they are greyed even though chk_SortIndex_Kennzeichnen may still be checked.
        If chk_SortIndex_Kennzeichnen.Checked = True And chk_ArtistSortierindex.Checked = True Then
            chk_SortIndex_NurErsterBuchstabe.Enabled = True
            chk_SortIndex_NurErsterBuchstabe.TextColor = Color.Black
            chk_SortIndex_ErsterGelb.Enabled = True
            chk_SortIndex_ErsterGelb.TextColor = Color.Black
        Else
            chk_SortIndex_NurErsterBuchstabe.Enabled = False
            chk_SortIndex_NurErsterBuchstabe.TextColor = Color.Gray
            chk_SortIndex_ErsterGelb.Enabled = False
            chk_SortIndex_ErsterGelb.TextColor = Color.Gray
        End If
        chk_SortIndex_NurErsterBuchstabe.RecalcLayout()
        chk_SortIndex_NurErsterBuchstabe.Refresh()
        chk_SortIndex_ErsterGelb.RecalcLayout()
        chk_SortIndex_ErsterGelb.Refresh()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every file below the database folder's "Cache\" subfolder and
    ''' reports how many bytes were freed.
    ''' </summary>
    Private Sub btn_CacheLoeschen_Click(sender As Object, e As EventArgs) Handles btn_CacheLoeschen.Click
        If GBFunc.GBmsg(LangTxt(2199), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor appear before the file loop starts.
            My.Application.DoEvents()
            Dim files() As String = Nothing
            Dim AnzahlBytes As Double = 0

            Try
                ' The search is recursive, so files in all subfolders are included. Folders
                ' themselves are not deleted. If the Cache folder is missing or unreadable, the
                ' exception leaves files as Nothing and nothing is deleted.
                files = System.IO.Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Cache\", "*.*", IO.SearchOption.AllDirectories)

            Catch ex As Exception
            End Try

            If files IsNot Nothing Then
                For x As Integer = 0 To UBound(files)
                    Try
                        ' The size is read before deleting, but it is only added after the Delete
                        ' succeeds. A locked or read-only file is skipped and does not count
                        ' toward the total.
                        Dim Groesse As Double = GBFF.FileSize(files(x))
                        IO.File.Delete(files(x))
                        AnzahlBytes += Groesse
                    Catch ex As Exception

                    End Try
                Next
            End If
            WP.Erstelle_Notwendige_Ordner()
            Me.Cursor = Cursors.Default
            ' The result message appears only when more than zero bytes were removed. An empty
            ' cache, or one holding only zero-length files, ends silently.
            If AnzahlBytes > 0 Then

                GBFunc.GBmsg(FormatiertGroesse(AnzahlBytes, "#") & " " & LangTxt(2200), LangTxt(2201), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the unit by strictly-greater thresholds of 1024^4, 1024^3, 1024^2 and 1024. For
    ''' example, 1572864 is above 1048576 but not above 1073741824, so it becomes 1572864/1048576 =
    ''' 1.5 and shows as "1.5 MByte". Exactly 1024 is not above 1024, so it stays in Bytes.
    ''' </summary>
    Private Function FormatiertGroesse(AnzahlBytes As Double, Optional Nachkomma As String = "#") As String
        Dim sGroesse As String = ""
        If AnzahlBytes > 1099511627776 Then
            ' Nachkomma is appended after the decimal point of the pattern. The default "#" allows
            ' at most one optional fractional digit. Digit grouping and the decimal separator
            ' follow the current culture.
            sGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " TByte"
        Else

            If AnzahlBytes > 1073741824 Then
                sGroesse = Format(AnzahlBytes / 1024 / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " GByte"

            Else
                If AnzahlBytes > 1048576 Then
                    sGroesse = Format(AnzahlBytes / 1024 / 1024, "###,###,###,###,##0." & Nachkomma) + " MByte"

                Else
                    If AnzahlBytes > 1024 Then
                        sGroesse = Format(AnzahlBytes / 1024, "###,###,###,###,##0." & Nachkomma) + " kByte"

                    Else
                        sGroesse = Format(AnzahlBytes, "###,###,###,###,##0." & Nachkomma) + " Bytes"
                    End If
                End If
            End If
        End If
        Return sGroesse
    End Function

    Private Sub chk_ShowWelcome_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ShowWelcome.CheckedChanged
        If LoadComplete = True Then
            btn_Uebernehmen.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Validates a new database folder and, if the user confirms, records it for a move. The files
    ''' are not moved here. The method only saves settings, sets flags, writes the target to the
    ''' registry and closes the form.
    ''' </summary>
    Private Sub btn_MoveDB_Click(sender As Object, e As EventArgs) Handles btn_MoveDB.Click
        GBFunc.GBmsg(LangTxt(1756), LangTxt(1757), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
        With New FolderBrowserDialog
            .Description = LangTxt(2202)
            .RootFolder = Environment.SpecialFolder.Desktop
            Try
                ' Preselects the current database folder. An invalid value is ignored, as in the
                ' music-folder picker.
                .SelectedPath = GlobalSettings.Ordner_Datenbank
            Catch ex As Exception
            End Try
            .ShowNewFolderButton = True
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If .SelectedPath = "" Then Exit Sub
                ' The comparison ignores case, surrounding spaces and a trailing backslash, so
                ' picking the current folder does nothing.
                If Trim(LCase(GlobalSettings.Ordner_Datenbank)).TrimEnd("\"c) = Trim(LCase(.SelectedPath)).TrimEnd("\"c) Then Exit Sub
                ' Temp becomes the final target path. Auswahl keeps the folder as the user picked
                ' it, with a trailing backslash but before any subfolder is added. Later checks
                ' look at one or the other.
                Dim Temp As String = .SelectedPath
                If Strings.Right(Temp, 1) <> "\" Then Temp += "\"
                Dim Auswahl As String = Temp
                ' Adds the LangTxt(770) subfolder unless the chosen path already ends with it. The
                ' comparison ignores case and covers the name plus its trailing backslash.
                If LCase(Strings.Right(Temp, Len(LangTxt(770)) + 1)) <> LCase(LangTxt(770)) & "\" Then
                    Temp = Temp & LangTxt(770) & "\"
                End If
                ' The full target path, including the added subfolder and backslash, may be at
                ' most 99 characters long.
                If Len(Temp) > 99 Then
                    GBFunc.GBmsg(LangTxt(2203), LangTxt(2204), GB_Functions.MsgboxImage.Ausrufezeichen, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    Exit Sub
                End If
                ' A chain of exclusion tests follows, each run only while gefunden is still False.
                ' One match is enough, and every match leads to the same error message.
                Dim gefunden As Boolean = False
                If gefunden = False Then
                    ' Case-insensitive prefix tests reject any target inside the program, Windows,
                    ' system or temp folders known to Folders.
                    If LCase(Strings.Left(Temp, Len(Folders.ProgrammeOrdner))) = LCase(Folders.ProgrammeOrdner) Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Left(Temp, Len(Folders.WindowsFolder))) = LCase(Folders.WindowsFolder) Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Left(Temp, Len(Folders.SystemFolder))) = LCase(Folders.SystemFolder) Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Left(Temp, Len(Folders.TempFolder))) = LCase(Folders.TempFolder) Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If Len(Temp) = 3 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    ' These three tests look at the end of Auswahl, so they reject only when the
                    ' picked folder itself has that name. A folder further down inside it is not
                    ' rejected.
                    If LCase(Strings.Right(Auswahl, Len("Boot\"))) = LCase("Boot\") Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Right(Auswahl, Len("Config.Msi\"))) = LCase("Config.Msi\") Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Right(Auswahl, Len("MSOCache\"))) = LCase("MSOCache\") Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    If LCase(Strings.Right(Temp, Len("ProgramData\"))) = LCase("ProgramData\") Then
                        gefunden = True
                    End If
                End If
                ' These tests use InStr, so the name can appear anywhere in the path. For example,
                ' "D:\Backup\Programme\Daten\" is rejected.
                If gefunden = False Then
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("Programme\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("Program Files\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    Dim ipos As Integer = -1
                    ' This needs its own test because "program files\" is not a substring of
                    ' "program files (x86)\": a space and "(" follow "files" there, not a
                    ' backslash.
                    ipos = InStr(LCase(Temp), LCase("Program Files (x86)\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then 'System Volume Information
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("System Volume Information\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then 'System Volume Information
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("System Volume Information\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("ProgramData\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If
                If gefunden = False Then
                    Dim ipos As Integer = -1
                    ipos = InStr(LCase(Temp), LCase("recycle\"))
                    If ipos > 0 Then
                        gefunden = True
                    End If
                End If

                If gefunden = True Then
                    GBFunc.GBmsg(LangTxt(2205), LangTxt(2206), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    Exit Sub
                End If
                Try
                    ' Any failure to create the folder is ignored here. The write test below then
                    ' catches a folder that does not exist or cannot be written.
                    IO.Directory.CreateDirectory(Temp)
                Catch ex As Exception

                End Try


                ' The test content combines the current time and a new GUID. Because of this, a
                ' leftover file from an earlier attempt can never match.
                Dim Schreibtest As String = Format(Now, "G") & " " & Guid.NewGuid.ToString()
                Try
                    IO.File.Delete(Temp & "Schreibtest.dat")
                Catch ex As Exception

                End Try

                Try
                    ' The file is written as UTF-16 and read back with the same encoding, so the
                    ' comparison checks exact content.
                    IO.File.WriteAllText(Temp & "Schreibtest.dat", Schreibtest, System.Text.Encoding.Unicode)
                Catch ex As Exception

                End Try
                Dim sCheckInhalt As String = ""
                If IO.File.Exists(Temp & "Schreibtest.dat") = True Then
                    sCheckInhalt = IO.File.ReadAllText(Temp & "Schreibtest.dat", System.Text.Encoding.Unicode)
                    Try
                        IO.File.Delete(Temp & "Schreibtest.dat")
                    Catch ex As Exception

                    End Try
                End If
                ' Either a failed write or a different read-back gives a mismatch. If the file was
                ' never created, sCheckInhalt stays "" and fails the test.
                If sCheckInhalt <> Schreibtest Then
                    GBFunc.GBmsg(LangTxt(2207), LangTxt(2208), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    Exit Sub
                End If

                ' A target that already holds "Audio-CD-Archiv_v7.acadb" is refused, so two
                ' databases never share one folder.
                If IO.File.Exists(Temp & "Audio-CD-Archiv_v7.acadb") = True Then


                    'Verschieben abbrechen
                    Dim _txt As String = LangTxt(2209) 'Am folgenden Pfad wurde bereits eine Datenbank gefunden: 
                    _txt += " "
                    ' The second part of the message depends on the edition. Lite and Standard get
                    ' one text, and every other edition also names the caption of
                    ' btn_ConnectOtherDB.
                    Select Case ProductSetting.EditionTyp
                        Case EdiTp.Lite, EdiTp.Standard
                            _txt += LangTxt(2210)
                        Case Else
                            _txt += LangTxt(2211) + " '" + btn_ConnectOtherDB.Text + "'"
                    End Select
                    ' The message text uses "<br/>" here and "<b>" below, so GBmsg receives markup
                    ' rather than plain text.
                    _txt += "<br/><br/>" + LangTxt(2212) + ""
                    'Die Datenbank kann nicht verschoben werden; Es sind zwei oder mehr unabhängige Datenbanken in den gleichen Ordner nicht gestattet um Konflikte zu vermeiden.
                    GBFunc.GBmsg(_txt, LangTxt(2213), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                    Exit Sub
                Else

                    If GBFunc.GBmsg(LangTxt(2214) + " <b>" + Temp + "</b> " + LangTxt(2215) + "", LangTxt(2216), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkCancel, 1, False, False, "", False, "", 30, False) = MsgBoxResult.Ok Then

                        ' All settings are written out explicitly before the flags below are set.
                        Einstellungen_Speichern()

                        'Wichtige Einstellungen sichern:
                        WP.Save_CU_Settings("", False)
                        WP.Save_Global_Settings("")

                        ' These global flags are set together just before the form closes, so the
                        ' code that runs afterwards sees them all.
                        CancelAllThreads = True
                        CuSetNichtSpeichern = True
                        GlobSetNichtSpeichern = True
                        RestartAsAdmin = True


                        ' The target folder is created again, and its path is stored as the
                        ' "MoveDB" string value under RegCu in HKCU. The target always ends with a
                        ' backslash.
                        GBFF.MakeDir(Temp)
                        GBReg.WriteString(HKey.HKCU, RegCu, "MoveDB", Temp)
                        Me.Close()
                    End If

                End If
            End If
        End With

    End Sub
End Class
