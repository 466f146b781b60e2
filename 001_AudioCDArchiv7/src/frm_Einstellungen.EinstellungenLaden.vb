' Copies the stored user settings (CUsettings) and global settings into the controls of the
' settings form, translating values as it goes. Many check boxes show the inverse of a stored
' "disable"/"Nicht" flag. Some settings are changed in place during loading: wallpaper defaults
' are filled in, the wallpaper seconds and RAM threshold are clamped, and a missing folder list is
' created. Some controls also depend on the machine rather than the settings: the speaker count,
' whether rapi.dll exists, the local IP addresses from DNS, and whether the local database files
' exist. The apply button is disabled at the very end.
Imports System.IO
Imports System.Net
Imports DevComponents.DotNetBar

Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub Einstellungen_Laden()

        chk_GridOffice.Checked = CUsettings.useGridOfficeStyle

        ' On the first load the wallpaper options get fixed defaults (30 seconds, time-based
        ' random change), and the Inited flag stops them from being applied again.
        If Not CUsettings.Jukebox.Partymodus.WallPaper_Inited Then
            CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 30
            CUsettings.Jukebox.Partymodus.WallPaper_Songwechsel = False
            CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel = True
            CUsettings.Jukebox.Partymodus.WallPaper_Zufall = True
            CUsettings.Jukebox.Partymodus.WallPaper_Inited = True
        End If

        ' Keeps the wallpaper interval within 3 to 600 seconds, for example 0 becomes 3 and 900
        ' becomes 600; the default of 30 passes unchanged.
        If CUsettings.Jukebox.Partymodus.WallPaper_Sekunden < 3 Then CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 3
        If CUsettings.Jukebox.Partymodus.WallPaper_Sekunden > 600 Then CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = 600

        chk_BereicheOffenHalten.Checked = CUsettings.KeepAreaOpen

        chk_ID3v2_Unicode.Checked = CUsettings.ID3v2_Unicode

        chk_Tooltipps.Checked = Not CUsettings.ToolTipps.DisabledAll
        chk_KleineToolTipps.Checked = CUsettings.ToolTipps.KleineTooltipps

        ' "{system}" is resolved through LangString, and only English selects index 1. Every other
        ' language, stored or detected, falls back to index 0.
        If LCase(CUsettings.Language) = "{system}" Then
            If LangString = "en" Then
                cbo_Sprache.SelectedIndex = 1
            Else
                cbo_Sprache.SelectedIndex = 0
            End If
        ElseIf LCase(CUsettings.Language) = "en" Then
            cbo_Sprache.SelectedIndex = 1
        Else
            cbo_Sprache.SelectedIndex = 0
        End If

        ' Records the language index shown at load time in a form-level field.
        LangStartIndex = cbo_Sprache.SelectedIndex

        ' Keeps the style as loaded in a form-level field. The combo order does not follow the
        ' enum order (ACA2010 is 1, VS2010 is 2, Metro is 3, Blue is 4), and any unlisted style
        ' shows as index 0.
        StyleLoaded = CUsettings.VisualStyle
        Select Case CUsettings.VisualStyle
            Case enumVisualStyle.ACA2010
                cbo_VisualStyle.SelectedIndex = 1
            Case enumVisualStyle.Blue
                cbo_VisualStyle.SelectedIndex = 4
            Case enumVisualStyle.DarkCherry
                cbo_VisualStyle.SelectedIndex = 5
            Case enumVisualStyle.Silver
                cbo_VisualStyle.SelectedIndex = 6
            Case enumVisualStyle.Black
                cbo_VisualStyle.SelectedIndex = 7
            Case enumVisualStyle.VS2010
                cbo_VisualStyle.SelectedIndex = 2
            Case enumVisualStyle.Metro
                cbo_VisualStyle.SelectedIndex = 3
            Case Else
                cbo_VisualStyle.SelectedIndex = 0
        End Select


        chk_UseTrack00.Checked = CUsettings.Use00asTrack

        txt_StandardMusikOrdner.Text = CUsettings.StandardMusikpfad
        txt_StandardMusikOrdner2.Text = CUsettings.StandardMusikpfad

        chk_NoListBackground.Checked = CUsettings.noListBackground
        chk_LyricsNieScroll.Checked = CUsettings.LyricsNieScrollen

        chk_ExklusivCDLaufwerke.Checked = CUsettings.CDZugriffExclusive
        chk_PlayCompleteSound.Checked = Not CUsettings.NoCompleteSound

        chk_disable_iTunes.Checked = Not CUsettings.deaktivieren_iTunes
        chk_disable_WMP.Checked = Not CUsettings.deaktivieren_WMP

        chk_SortIndex_ErsterGelb.Checked = CUsettings.SortIndex_Gelb
        chk_SortIndex_NurErsterBuchstabe.Checked = CUsettings.SortIndex_nurErsterBuchstabe
        chk_SortIndex_Kennzeichnen.Checked = Not CUsettings.SortIndex_NICHT_Kennzeichnen
        chk_ArtistSortierindex.Checked = Not CUsettings.deaktivieren_Sortierindex

        chk_ShowWelcome.Checked = Not CUsettings.SkipWelcome

        ' If the stored length is outside the slider's range, the assignment throws; the exception
        ' is swallowed and the slider keeps its previous value.
        Try
            Slider_FadeIn.Value = CUsettings.FadeInTimeLength
        Catch ex As Exception

        End Try
        Try
            Slider_FadeOut.Value = CUsettings.FadeOutTimeLength
        Catch ex As Exception

        End Try

        ' Three or fewer speakers is treated as no surround, so all three speaker options are
        ' greyed out, none is ticked, and the explanatory label is shown.
        If nSpeakers <= 3 Then
            With chk_Speaker_Keine
                .Enabled = False
                .TextColor = Color.Gray
                .Refresh()
            End With
            With chk_Speaker_Rear
                .Enabled = False
                .TextColor = Color.Gray
                .Refresh()
            End With
            With chk_Speaker_CenterLFE
                .Enabled = False
                .TextColor = Color.Gray
                .Refresh()
            End With
            lbl_KeinSurround.Visible = True
        Else
            lbl_KeinSurround.Visible = False
            With chk_Speaker_Keine
                .Enabled = True
                .TextColor = Color.Black
                .Refresh()
            End With
            With chk_Speaker_Rear
                .Enabled = True
                .TextColor = Color.Black
                .Refresh()
            End With
            With chk_Speaker_CenterLFE
                .Enabled = True
                .TextColor = Color.Black
                .Refresh()
            End With

            ' DisableREARspeaker takes precedence; otherwise only enumSpeakers value 2 selects
            ' Center/LFE, and any other value selects the rear speakers.
            If CUsettings.DisableREARspeaker Then
                chk_Speaker_Keine.Checked = True
            ElseIf CUsettings.Speaker_2nd = CType(2, AudioDjStudio.enumSpeakers) Then
                chk_Speaker_CenterLFE.Checked = True
            Else
                chk_Speaker_Rear.Checked = True
            End If

        End If

        chk_CD_SuchMehrInfo.Checked = Not CUsettings.Archivieren.DisableMoreInfo
        chk_NeuCDOrdner.Checked = Not CUsettings.Archivieren.NichtEigenerOrdnerFuerMusikdateien

        ' An index outside the combo's item range throws and is ignored, leaving the previous
        ' selection.
        Try
            cbo_CDStandardbezeichnung.SelectedIndex = CUsettings.Archivieren.Bezeichnungstyp
        Catch ex As Exception

        End Try
        CHK_CD_CDTEXT.Checked = Not CUsettings.Archivieren.NichtCDTEXTauto
        CHK_CD_Coverbilder.Checked = Not CUsettings.Archivieren.NichtCoverbildAuto
        CHK_CD_Lyrics.Checked = Not CUsettings.Archivieren.NichtLyricsAuto
        CHK_CD_Freedb.Checked = Not CUsettings.Archivieren.NichtFreeDBauto
        ' This reads LocalDBexist before the method recomputes it further down, where the box is
        ' unticked again if the database files are missing.
        chk_CD_UseLocalDB.Checked = (Not CUsettings.Archivieren.NichtLocalDB) And LocalDBexist

        Try
            cbo_RippLength.SelectedIndex = CUsettings.Archivieren.StandardRippLaenge
        Catch ex As Exception

        End Try

        chk_CD_Eject.Checked = Not CUsettings.Archivieren.NichtAuswerfen
        chk_CD_autoNummer.Checked = CUsettings.Archivieren.Automatisch_Nummerieren

        cbo_Musik_Ordnername.Text = CUsettings.MusikOrdnername

        cbo_Musik_Dateiname.Text = CUsettings.MusikDateiname

        chk_ChKatDrag.Checked = CUsettings.CDs.ChangeKateAfterDrag
        chk_Bubble.Checked = Not CUsettings.CDs.NichtBubblen
        chk_CDS_BereicheAusblenden.Checked = CUsettings.CDs.LeereBereicheAusblenden

        chk_BIB_SofortFileExist.Checked = CUsettings.Bibliothek.SofortFileExist

        chk_iTunes_autoSuche.Checked = Not CUsettings.iTunes.NichtAutoAlternativeDatei

        cbo_Geraet_Konflikte.SelectedIndex = CUsettings.Geraete.SyncKonfiktBehandlung

        chk_AppleDevices.Checked = Not CUsettings.Geraete.disableAppleDevices
        chk_WindowsMobileDevices.Checked = Not CUsettings.Geraete.disableWindowsMobileDevices

        ' The path is built by plain concatenation, so SystemFolder must end with a separator.
        ' Without rapi.dll the option is forced off and greyed out, whatever the stored setting
        ' says.
        If Not File.Exists(Folders.SystemFolder & "rapi.dll") Then
            chk_WindowsMobileDevices.Enabled = False
            chk_WindowsMobileDevices.Checked = False
            chk_WindowsMobileDevices.TextColor = Color.Gray
            chk_WindowsMobileDevices.Refresh()
        End If

        chk_WMP_Delnotfound.Checked = CUsettings.WindowsMediaPlayer.NichtGefundeneEntfernen

        chk_JB_PlayAfterLoad.Checked = Not CUsettings.Jukebox.DontPlayAfterLoadPlaylist
        chk_JB_PlayAfterShuffle.Checked = Not CUsettings.Jukebox.DontPlayAfterShufflelist
        chk_ForceSaveShuffle.Checked = CUsettings.Jukebox.ForceSaveShuffle

        chk_Remotecontrol.Checked = CUsettings.Jukebox.AllowRemotecontrol
        ' The IP list is rebuilt on every load between BeginUpdate and EndUpdate, so the combo
        ' redraws only once.
        With cbo_localIPs
            .BeginUpdate()

            .Items.Clear()

            Try
                ' Resolves the computer name to its addresses. A DNS failure is swallowed and
                ' leaves the list empty, which disables remote control below.
                Dim IP_Liste As Array = Dns.GetHostEntry(SystemInformation.ComputerName.ToString).AddressList
                Dim IP_Adresse As Net.IPAddress
                If IP_Liste.Length > 0 Then
                    For intI As Integer = 0 To IP_Liste.Length - 1
                        IP_Adresse = IP_Liste.GetValue(intI)
                        If Not IP_Adresse.ToString = "0.0.0.0" And Not IP_Adresse.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Then
                            .Items.Add(IP_Adresse.ToString)
                        End If
                    Next

                End If
            Catch ex As Exception

            End Try

            ' Selects the stored LocalIP if it is among the found addresses; if it is not, nothing
            ' is selected. A single address is always selected and the combo is locked.
            If .Items.Count > 0 Then
                For intK As Integer = 0 To (.Items.Count - 1)
                    If .Items(intK).ToString = CUsettings.Jukebox.LocalIP Then
                        .SelectedIndex = intK
                        Exit For
                    End If
                Next
                If .Items.Count = 1 Then
                    .SelectedIndex = 0
                    .Enabled = False
                End If
            Else
                ' Without any usable address, remote control is unticked and greyed out in the
                ' form only; the stored AllowRemotecontrol value is left as it was.
                chk_Remotecontrol.Checked = False
                chk_Remotecontrol.Enabled = False
                chk_Remotecontrol.TextColor = Color.Gray
                chk_Remotecontrol.Refresh()
                cbo_localIPs.Enabled = False
            End If

            .EndUpdate()
        End With


        chk_PM_usePWD.Checked = CUsettings.Jukebox.Partymodus.UsePWD

        With lvw_PartyBildOrdner
            .BeginUpdate()

            ' Creates an empty list when none is stored, so the loop below can run and later code
            ' finds a list.
            If CUsettings.Jukebox.Partymodus.UserFolder Is Nothing Then CUsettings.Jukebox.Partymodus.UserFolder = New ArrayList
            For intI As Integer = 0 To CUsettings.Jukebox.Partymodus.UserFolder.Count - 1
                Dim lvi As New ListViewItem
                ' The folder path is kept in both Tag and Text, and every stored folder is shown
                ' ticked.
                With lvi
                    .ImageKey = "Folder"
                    .Tag = CUsettings.Jukebox.Partymodus.UserFolder.Item(intI)
                    .Text = CUsettings.Jukebox.Partymodus.UserFolder.Item(intI)
                    .Checked = True
                End With
                .Items.Add(lvi)
            Next

            .EndUpdate()
        End With
        chk_PMWallpaper_Songwechsel.Checked = CUsettings.Jukebox.Partymodus.WallPaper_Songwechsel
        chk_PMWallpaper_Zeitwechsel.Checked = CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel
        chk_PMWallpaper_Zufall.Checked = CUsettings.Jukebox.Partymodus.WallPaper_Zufall
        ' A value outside the numeric control's Minimum/Maximum throws and is ignored, even after
        ' the 3 to 600 clamp above.
        Try
            num_PMWallpaper_Sekunden.Value = CUsettings.Jukebox.Partymodus.WallPaper_Sekunden
        Catch ex As Exception

        End Try
        chk_PMWallpaper_dontMove.Checked = CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen

        ' The recommended value is formatted as a whole number without group separators, for
        ' example 1536.4 gives "1536 MByte".
        LabelX31.Text = LangTxt(2196) & " " & Format(CUsettings.RAMusage.Recommended, "########0") & " MByte"
        Slider_RAMusage.Maximum = CUsettings.RAMusage.Maximum
        ' Caps the threshold at Maximum first and then raises it to at least 512, so 512 wins if
        ' Maximum itself is below 512.
        If CUsettings.RAMusage.Threshold > CUsettings.RAMusage.Maximum Then
            CUsettings.RAMusage.Threshold = CUsettings.RAMusage.Maximum
        End If
        If CUsettings.RAMusage.Threshold < 512 Then
            CUsettings.RAMusage.Threshold = 512
        End If
        Slider_RAMusage.Minimum = 512
        Slider_RAMusage.Value = CUsettings.RAMusage.Threshold

        ' The local database counts as present only if both data files exist in the working
        ' folder.
        LocalDBexist = File.Exists(Arbeitspfad & "LocalDBv7a.data") And File.Exists(Arbeitspfad & "LocalDBv7b.data")

        If LocalDBexist Then
            chk_CD_UseLocalDB.TextColor = Color.Black
        Else
            chk_CD_UseLocalDB.TextColor = Color.Gray
            chk_CD_UseLocalDB.Checked = False
        End If
        chk_CD_UseLocalDB.Refresh()

        txt_DBOrdner.Text = GlobalSettings.Ordner_Datenbank

        chk_Updatesuche.Checked = Not GlobalSettings.DisableAutoupdateSearch

        ' Maps the stored priority code to the combo order: 3 is index 0, 1 is index 2, 2 is index
        ' 3, and any other value (including 0) is index 1.
        Select Case GlobalSettings.ProzessPrioritaet
            Case 3
                cbo_ProzessPrio.SelectedIndex = 0
            Case 1
                cbo_ProzessPrio.SelectedIndex = 2
            Case 2
                cbo_ProzessPrio.SelectedIndex = 3
            Case Else
                cbo_ProzessPrio.SelectedIndex = 1
        End Select

        ' CPUCores is a bit mask with one bit per core. For each set bit i, the item whose Tag
        ' equals 2^i as text is ticked. For example, mask 5 on four cores ticks the items tagged
        ' "1" and "4". Items are only ever ticked here, never unticked.
        For intI As Integer = 0 To CPU_Cores - 1
            If (GlobalSettings.CPUCores And CLng(2 ^ intI)) = 2 ^ intI Then
                For intJ As Integer = 0 To ItemPanel_CPUCores.Items.Count - 1
                    Dim itm As CheckBoxItem = ItemPanel_CPUCores.Items(intJ)
                    If itm.Tag = Format(2 ^ intI, "###########0") Then
                        itm.Checked = True
                    End If
                Next
            End If
        Next

        ' This comes after all the assignments above, so the apply button starts out disabled once
        ' loading is done.
        btn_Uebernehmen.Enabled = False

    End Sub

End Class
