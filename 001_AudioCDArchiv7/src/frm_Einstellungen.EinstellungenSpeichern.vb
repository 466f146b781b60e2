' Copies every option on the settings dialog into the per-user settings object, and for
' administrators into the global settings, then pushes the new values into whichever views are
' already open. Change flags are taken by comparing each control with the stored value before that
' value is overwritten; they later decide which views are closed and reopened, reloaded, refilled,
' restyled or re-labelled. Background threads are stopped at the start and restarted near the end,
' and the dialog's own controls stay disabled while this runs. The process priority and CPU
' affinity are applied from the global settings object whether or not this user could save them.
Imports System.Resources
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports c1.Win.C1FlexGrid

Imports System.Management


Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Saves and applies the dialog. The order of steps matters: change flags must be read before
    ''' the matching CUsettings fields are written, the user file is saved before the admin-only
    ''' global save, and the open views are reloaded only after both saves. Almost every control
    ''' read sits in its own empty Try/Catch, so a failing read leaves that one setting unchanged
    ''' and the rest still save.
    ''' </summary>
    Private Sub Einstellungen_Speichern()
        frmMain.tmr_Messenger.Enabled = False
        Dim kSmoothingTimeChanged As Boolean = False

        ' The buttons, item panel and tabs are disabled and a wait cursor is shown so the dialog
        ' cannot be used a second time while the save runs; DoEvents lets that state paint before
        ' the long work starts.
        Panel_Buttons.Enabled = False
        ItemPanel1.Enabled = False
        TabControl1.Enabled = False
        Dim dontSaveShares As Boolean = False
        Me.Cursor = Cursors.WaitCursor

        Application.DoEvents()

        Dim DelegateSender As Boolean = False

        ' Threads are stopped for the whole apply and restarted only by StartThreads near the end
        ' of this method.
        frmMain.StoppThreads()

        Dim SortIndexChanged As Boolean = False
        Dim reloadListPanels As Boolean = False
        Dim ShowRestartMessage As Boolean = False
        Dim GridOfficeChanged As Boolean = False

        Try
            ' GridOfficeChanged is read here, before useGridOfficeStyle is overwritten further
            ' down; once that field is written, the comparison would always be equal.
            If CUsettings.useGridOfficeStyle <> chk_GridOffice.Checked Then
                GridOfficeChanged = True
            End If
        Catch : End Try

        'testen ob die Sprache geändert wurde und dann neu aufbauen 

        Try
            ' LangStartIndex holds the language index as it was when last saved. A difference
            ' means a restart notice is shown at the end and the trees are rebuilt.
            If Me.cbo_Sprache.SelectedIndex <> LangStartIndex Then
                ShowRestartMessage = True
            End If
        Catch : End Try

        Try
            ' List panels need new texts when either the language or the small-tooltip option
            ' changes. Both values are compared before KleineTooltipps is written further down.
            If (Me.cbo_Sprache.SelectedIndex <> LangStartIndex) Or (Me.chk_KleineToolTipps.Checked <> CUsettings.ToolTipps.KleineTooltipps) Then
                reloadListPanels = True
            End If
        Catch : End Try

        Try
            CUsettings.KeepAreaOpen = Me.chk_BereicheOffenHalten.Checked
        Catch : End Try

        Try
            CUsettings.ID3v2_Unicode = Me.chk_ID3v2_Unicode.Checked
        Catch : End Try

        Try
            CUsettings.useGridOfficeStyle = chk_GridOffice.Checked
        Catch : End Try
      
        Try
            CUsettings.RAMusage.Threshold = Me.Slider_RAMusage.Value
        Catch : End Try

        ' itemIndex stays 0 if the combo cannot be read, which falls to Case Else and stores style
        ' 0.
        Dim itemIndex As Integer = 0
        Try
            itemIndex = Me.cbo_VisualStyle.SelectedIndex
        Catch : End Try
        ' Combo positions do not match the stored style numbers. For example, position 2 stores 6,
        ' which the StyleManager switch at the end turns into Office2010Blue. Positions 0 and -1
        ' both store 0, which becomes Windows7Blue.
        Select Case itemIndex
            Case 1
                CUsettings.VisualStyle = 1
            Case 2
                CUsettings.VisualStyle = 6
            Case 3
                CUsettings.VisualStyle = 7
            Case 4
                CUsettings.VisualStyle = 2
            Case 5
                CUsettings.VisualStyle = 3
            Case 6
                CUsettings.VisualStyle = 4
            Case 7
                CUsettings.VisualStyle = 5
            Case Else
                CUsettings.VisualStyle = 0

        End Select

        Try
            CUsettings.Use00asTrack = Me.chk_UseTrack00.Checked
        Catch : End Try
        Try
            CUsettings.StandardMusikpfad = Me.txt_StandardMusikOrdner.Text
        Catch : End Try

        Try
            CUsettings.LyricsNieScrollen = Me.chk_LyricsNieScroll.Checked
        Catch : End Try

        Try
            CUsettings.CDZugriffExclusive = Me.chk_ExklusivCDLaufwerke.Checked
        Catch : End Try

        Try
            CUsettings.noListBackground = Me.chk_NoListBackground.Checked
        Catch : End Try

        Try
            CUsettings.NoCompleteSound = Not Me.chk_PlayCompleteSound.Checked
        Catch : End Try

        Try
            CUsettings.SkipWelcome = Not Me.chk_ShowWelcome.Checked
        Catch : End Try

        ' Index 0 means German and every other index means English. The choice goes into the user
        ' settings and is also written under HKCU as StartupLanguage.
        If Me.cbo_Sprache.SelectedIndex <> LangStartIndex Then
            Dim itemIDx As Integer = 0
            Try
                itemIDx = Me.cbo_Sprache.SelectedIndex
            Catch : End Try
            If itemIDx = 0 Then
                CUsettings.Language = "de"
                GB_Helper.GBReg.WriteString(HKey.HKCU, RegCu, "StartupLanguage", "de")
            Else
                CUsettings.Language = "en"
                GB_Helper.GBReg.WriteString(HKey.HKCU, RegCu, "StartupLanguage", "en")
            End If

        End If

        Try
            ' Each "deaktivieren" field stores the opposite of its checkbox. Equality therefore
            ' means the value is about to flip. Example: iTunes is stored as enabled (False) and
            ' the box is unchecked (False); they are equal, so DelegateSender is set and the views
            ' are closed and reopened later.
            If CUsettings.deaktivieren_iTunes = Me.chk_disable_iTunes.Checked Or CUsettings.deaktivieren_WMP = Me.chk_disable_WMP.Checked Then
                DelegateSender = True
            End If
        Catch : End Try
        Try
            CUsettings.deaktivieren_iTunes = Not Me.chk_disable_iTunes.Checked
        Catch : End Try
        Try
            CUsettings.deaktivieren_WMP = Not Me.chk_disable_WMP.Checked
        Catch : End Try

        Try
            ' Each SortIndex check compares the stored value with the value about to be stored.
            ' Any difference sets SortIndexChanged, which later refills grids in the open views.
            ' The writes follow only after all four checks.
            If CUsettings.SortIndex_NICHT_Kennzeichnen <> Not Me.chk_SortIndex_Kennzeichnen.Checked Then
                SortIndexChanged = True
            End If
        Catch : End Try

        Try
            If CUsettings.SortIndex_nurErsterBuchstabe <> Me.chk_SortIndex_NurErsterBuchstabe.Checked Then
                SortIndexChanged = True
            End If
        Catch : End Try

        Try
            If CUsettings.SortIndex_Gelb <> Me.chk_SortIndex_ErsterGelb.Checked Then
                SortIndexChanged = True
            End If
        Catch : End Try

        Try
            If CUsettings.deaktivieren_Sortierindex <> Not Me.chk_ArtistSortierindex.Checked Then
                SortIndexChanged = True
            End If
        Catch : End Try

        Try
            CUsettings.deaktivieren_Sortierindex = Not Me.chk_ArtistSortierindex.Checked
        Catch : End Try

        Try
            CUsettings.SortIndex_NICHT_Kennzeichnen = Not Me.chk_SortIndex_Kennzeichnen.Checked
        Catch : End Try

        Try
            CUsettings.SortIndex_nurErsterBuchstabe = Me.chk_SortIndex_NurErsterBuchstabe.Checked
        Catch : End Try

        Try
            CUsettings.SortIndex_Gelb = Me.chk_SortIndex_ErsterGelb.Checked
        Catch : End Try

        Try
            ' The fade change is read before the two lengths are written. Only when it is set do
            ' the open players get new smoothing times later.
            If CUsettings.FadeInTimeLength <> Me.Slider_FadeIn.Value Or CUsettings.FadeOutTimeLength <> Me.Slider_FadeOut.Value Then
                kSmoothingTimeChanged = True
            End If
        Catch : End Try

        Try
            CUsettings.FadeInTimeLength = Me.Slider_FadeIn.Value
        Catch : End Try

        Try
            CUsettings.FadeOutTimeLength = Me.Slider_FadeOut.Value
        Catch : End Try

        ' When "no speaker" is chosen, only DisableREARspeaker is set and Speaker_2nd keeps its
        ' earlier value. Otherwise the second output is Center/LFE or Rear.
        If Me.chk_Speaker_Keine.Checked Then
            Try
                CUsettings.DisableREARspeaker = True
            Catch : End Try
        Else
            CUsettings.DisableREARspeaker = False
            If Me.chk_Speaker_CenterLFE.Checked Then
                Try
                    CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.Center_LFE
                Catch : End Try
            Else
                Try
                    CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.Rear
                Catch : End Try
            End If
        End If

        ' The Archivieren fields named "Nicht..." or "Disable..." store the inverse of their
        ' checkboxes, so a ticked box saves False.
        Try
            CUsettings.Archivieren.DisableMoreInfo = Not Me.chk_CD_SuchMehrInfo.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.NichtEigenerOrdnerFuerMusikdateien = Not Me.chk_NeuCDOrdner.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.Bezeichnungstyp = Me.cbo_CDStandardbezeichnung.SelectedIndex
        Catch : End Try
        Try
            CUsettings.Archivieren.NichtCDTEXTauto = Not Me.CHK_CD_CDTEXT.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.NichtCoverbildAuto = Not Me.CHK_CD_Coverbilder.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.NichtLyricsAuto = Not Me.CHK_CD_Lyrics.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.NichtFreeDBauto = Not Me.CHK_CD_Freedb.Checked
        Catch : End Try
        Try
            ' Not binds tighter than And. NichtLocalDB is True only when the box is unchecked and
            ' LocalDBexist is True; without a local database it is always False.
            CUsettings.Archivieren.NichtLocalDB = Not Me.chk_CD_UseLocalDB.Checked And LocalDBexist
        Catch : End Try

        Try
            CUsettings.Archivieren.StandardRippLaenge = Me.cbo_RippLength.SelectedIndex
        Catch : End Try


        Try
            CUsettings.Archivieren.NichtAuswerfen = Not Me.chk_CD_Eject.Checked
        Catch : End Try
        Try
            CUsettings.Archivieren.Automatisch_Nummerieren = Me.chk_CD_autoNummer.Checked
        Catch : End Try

        Try
            CUsettings.MusikOrdnername = Me.cbo_Musik_Ordnername.Text
        Catch : End Try
        Try
            CUsettings.MusikDateiname = Me.cbo_Musik_Dateiname.Text
        Catch : End Try

        Try
            CUsettings.CDs.ChangeKateAfterDrag = Me.chk_ChKatDrag.Checked
        Catch : End Try
        Try
            CUsettings.CDs.NichtBubblen = Not Me.chk_Bubble.Checked
        Catch : End Try

        Try
            CUsettings.CDs.LeereBereicheAusblenden = chk_CDS_BereicheAusblenden.Checked
        Catch : End Try

        Try
            CUsettings.Bibliothek.SofortFileExist = chk_BIB_SofortFileExist.Checked
        Catch : End Try

        'Jukebox Fernsteuerung neu aktiviert?
        If CUsettings.Jukebox.AllowRemotecontrol = False And chk_Remotecontrol.Checked = True Then
            dontSaveShares = True
        End If

        Try
            CUsettings.Jukebox.SofortFileExist = chk_BIB_SofortFileExist.Checked
        Catch : End Try

        Try
            ' If no IP is selected, SelectedItem is Nothing and the exception is swallowed, so
            ' LocalIP keeps its previous value.
            CUsettings.Jukebox.LocalIP = cbo_localIPs.SelectedItem.ToString
        Catch : End Try

        Try
            CUsettings.Jukebox.AllowRemotecontrol = chk_Remotecontrol.Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = Me.num_PMWallpaper_Sekunden.Value
        Catch : End Try
        Try
            CUsettings.Jukebox.Partymodus.WallPaper_Songwechsel = chk_PMWallpaper_Songwechsel.Checked
        Catch : End Try
        Try
            CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel = chk_PMWallpaper_Zeitwechsel.Checked
        Catch : End Try
        Try
            CUsettings.Jukebox.Partymodus.WallPaper_Zufall = chk_PMWallpaper_Zufall.Checked
        Catch : End Try
        Try
            CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = Me.chk_PMWallpaper_dontMove.Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.Partymodus.WallPaper_Inited = True
        Catch : End Try

        Try
            ' The two built-in wallpaper sources are looked up by item key. If no item has that
            ' key, the lookup yields Nothing, the exception is caught, and the flag stays
            ' unchanged.
            CUsettings.Jukebox.Partymodus.disableACAWallpaper = Not lvw_PartyBildOrdner.Items("ACAMAIN").Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.Partymodus.disableWindowsWallpaper = Not lvw_PartyBildOrdner.Items("WINBACK").Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.Partymodus.UsePWD = chk_PM_usePWD.Checked
        Catch : End Try
        Try
            ' The user folder list is rebuilt from scratch on each save, so folders that are
            ' unchecked or removed from the list are dropped.
            CUsettings.Jukebox.Partymodus.UserFolder = New ArrayList
        Catch
        End Try

        Try
            For index As Integer = 0 To Me.lvw_PartyBildOrdner.Items.Count - 1
                ' Items keyed ACAMAIN and WINBACK are skipped because they are stored as the two
                ' disable flags above. Every other checked item adds its Tag once; Contains
                ' filters out duplicate tags.
                Select Case Me.lvw_PartyBildOrdner.Items(index).Name
                    Case "ACAMAIN"
                    Case "WINBACK"
                    Case Else
                        If Me.lvw_PartyBildOrdner.Items(index).Checked Then
                            If CUsettings.Jukebox.Partymodus.UserFolder.Contains(Me.lvw_PartyBildOrdner.Items(index).Tag) = False Then CUsettings.Jukebox.Partymodus.UserFolder.Add(Me.lvw_PartyBildOrdner.Items(index).Tag)
                        End If

                End Select
            Next
        Catch : End Try

        Try
            CUsettings.iTunes.NichtAutoAlternativeDatei = Not chk_iTunes_autoSuche.Checked
        Catch : End Try

        Try
            CUsettings.Geraete.SyncKonfiktBehandlung = Me.cbo_Geraet_Konflikte.SelectedIndex
        Catch : End Try
        Try
            CUsettings.Geraete.disableAppleDevices = Not Me.chk_AppleDevices.Checked
        Catch : End Try
        Try
            CUsettings.Geraete.disableWindowsMobileDevices = Not Me.chk_WindowsMobileDevices.Checked
        Catch : End Try

        Try
            CUsettings.WindowsMediaPlayer.NichtGefundeneEntfernen = Me.chk_WMP_Delnotfound.Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.DontPlayAfterLoadPlaylist = Not Me.chk_JB_PlayAfterLoad.Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.DontPlayAfterShufflelist = Not Me.chk_JB_PlayAfterShuffle.Checked
        Catch : End Try

        Try
            CUsettings.Jukebox.ForceSaveShuffle = Me.chk_ForceSaveShuffle.Checked
        Catch : End Try

        Try
            CUsettings.ToolTipps.DisabledAll = Not Me.chk_Tooltipps.Checked
        Catch : End Try

        Try
            CUsettings.ToolTipps.KleineTooltipps = Me.chk_KleineToolTipps.Checked
        Catch : End Try


        ' The per-user settings are written here, before the admin-only block, so users without
        ' administrator rights still keep their changes.
        WP.Save_CU_Settings("", False)


        ' Global settings are changed and saved only with administrator rights. Without them, the
        ' affinity and priority applied further down come from whatever GlobalSettings already
        ' holds.
        If GBFunc.WindowsAdministratorRights Then


            Try
                GlobalSettings.DisableAutoupdateSearch = Not chk_Updatesuche.Checked
            Catch : End Try

            Try
                ' The combo position is mapped to a stored number that the priority switch below
                ' reads. Position 0 gives 3 (RealTime), 2 gives 1 (Normal), 3 gives 2
                ' (BelowNormal), and 1 or an unreadable index gives 0 (High).
                Select Case Me.cbo_ProzessPrio.SelectedIndex
                    Case 0
                        GlobalSettings.ProzessPrioritaet = 3
                    Case 2
                        GlobalSettings.ProzessPrioritaet = 1
                    Case 3
                        GlobalSettings.ProzessPrioritaet = 2
                    Case Else
                        GlobalSettings.ProzessPrioritaet = 0
                End Select
            Catch : End Try

            Try
                ' CPUCores is rebuilt as the sum of the Tag values of the checked core boxes; Val
                ' turns a non-numeric tag into 0. The sum is later used as the affinity mask. If
                ' the tags are 1, 2, 4 and 8, ticking the first and third boxes gives 5.
                GlobalSettings.CPUCores = 0

                Dim myI As Integer = 0

                For myI = 0 To ItemPanel_CPUCores.Items.Count - 1

                    If CType(ItemPanel_CPUCores.Items(myI), DevComponents.DotNetBar.CheckBoxItem).Checked Then

                        Try

                            GlobalSettings.CPUCores += Val(CType(ItemPanel_CPUCores.Items(myI), DevComponents.DotNetBar.CheckBoxItem).Tag)

                        Catch : End Try

                    End If

                Next
            Catch : End Try

            WP.Save_Global_Settings("")

        End If

        'Wenn iTunes oder WMP umgeschaltet wird: Views schließen
        If DelegateSender = True Then
            ' sersopen records which view was active (1 to 6) so that the same view can be
            ' reopened after all views are closed. If no name matches, it stays 0 and no view is
            ' reopened.
            Dim sersopen As Integer = 0
            Select Case ActiveFormName
                Case frm_Bibliothek.Name
                    sersopen = 1
                Case frm_CDs.Name
                    sersopen = 2
                Case frm_Geraete.Name
                    sersopen = 3
                Case frm_iTunes.Name
                    sersopen = 4
                Case frm_Jukebox.Name
                    sersopen = 5
                Case frm_WMP.Name
                    sersopen = 6
            End Select


            ' Each loaded view is closed and disposed, and its bubble button tag is reset to "0".
            ' Dispose errors are swallowed.
            If Loaded_Bibliothek Then
                frm_Bibliothek.Close()
                frmMain.BubbleButton_Bibliothek.TagString = "0"
                Try
                    frm_Bibliothek.Dispose()
                Catch
                End Try
            End If
            If Loaded_CDs Then
                frm_CDs.Close()
                frmMain.BubbleButton_CDs.TagString = "0"
                Try
                    frm_CDs.Dispose()
                Catch
                End Try
            End If
            If Loaded_Geraete Then
                frm_Geraete.Close()
                frmMain.BubbleButton_Geraete.TagString = "0"
                Try
                    frm_Geraete.Dispose()
                Catch
                End Try
            End If

            If Loaded_iTunes Then
                frm_iTunes.Close()
                frmMain.BubbleButton_iTunes.TagString = "0"
                Try
                    frm_iTunes.Dispose()
                Catch
                End Try
            End If
            If Loaded_Jukebox Then
                frm_Jukebox.Close()
                frmMain.BubbleButton_Jukebox.TagString = "0"
                Try
                    frm_Jukebox.Dispose()
                Catch
                End Try
            End If
            If Loaded_WMP Then
                frm_WMP.Close()
                frmMain.BubbleButton_WMP.TagString = "0"
                Try
                    frm_WMP.Dispose()
                Catch
                End Try
            End If

            Application.DoEvents()

            With frmMain

                ' The iTunes and WMP buttons are enabled and shown only when the player is
                ' available and not disabled. Both bars are laid out again so that hidden buttons
                ' leave no gap.
                .GalleryButton_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                .GalleryButton_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes

                .BubbleButton_WMP.Enabled = avail_WMP And Not CUsettings.deaktivieren_WMP
                .BubbleButton_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes

                .GalleryButton_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                .GalleryButton_iTunes.Visible = avail_iTunes And Not CUsettings.deaktivieren_iTunes

                .BubbleButton_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
                .BubbleButton_iTunes.Visible = avail_iTunes And Not CUsettings.deaktivieren_iTunes

                .GalleryContainer2.Refresh()
                .RibbonBar_Navigation.RecalcLayout()
                .RibbonBar_Navigation.Refresh()

                .BubbleBar1.RecalcLayout()
                .BubbleBar1.Refresh()
            End With
            Application.DoEvents()
            ' The previously active view is reopened. If it was iTunes or WMP and that source is
            ' now disabled, the CD view opens instead.
            Select Case sersopen
                Case 1
                    frmMain.open_Bibliothek()
                Case 2
                    frmMain.open_CDs()
                Case 3
                    frmMain.open_Geraete()
                Case 4
                    If CUsettings.deaktivieren_iTunes = False Then
                        frmMain.open_iTunes()

                    Else
                        frmMain.open_CDs()
                    End If
                Case 5
                    frmMain.open_Jukebox()
                Case 6
                    If CUsettings.deaktivieren_WMP = False Then
                        frmMain.open_WMP()
                    Else
                        frmMain.open_CDs()
                    End If

            End Select
        End If

        ' The affinity mask comes straight from CPUCores. If setting it fails, the exception is
        ' swallowed and the process keeps its current affinity.
        Try
            Dim currproc As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()
            currproc.ProcessorAffinity = New IntPtr(GlobalSettings.CPUCores)
        Catch ex3 As Exception
        End Try
        Try
            ' The stored number maps as 1 to Normal, 2 to BelowNormal and 3 to RealTime; 0 and any
            ' other value give High.
            Select Case GlobalSettings.ProzessPrioritaet
                Case 1
                    System.Diagnostics.Process.GetCurrentProcess.PriorityClass = System.Diagnostics.ProcessPriorityClass.Normal
                Case 2
                    System.Diagnostics.Process.GetCurrentProcess.PriorityClass = System.Diagnostics.ProcessPriorityClass.BelowNormal
                Case 3
                    System.Diagnostics.Process.GetCurrentProcess.PriorityClass = System.Diagnostics.ProcessPriorityClass.RealTime
                Case Else
                    System.Diagnostics.Process.GetCurrentProcess.PriorityClass = System.Diagnostics.ProcessPriorityClass.High
            End Select

        Catch ex2 As Exception
        End Try

        'Den Rest neu laden...
        If StyleLoaded <> CUsettings.VisualStyle Then
            StyleLoaded = CUsettings.VisualStyle
            frmMain.SetVisualStyle()

            For Each itm As DevComponents.DotNetBar.TabItem In Me.TabControl1.Tabs
                With CType(itm.AttachedControl, DevComponents.DotNetBar.TabControlPanel)
                    .Style.BackColor1.Color = Color.White
                    .Style.BackColor2.Color = Color.White
                End With
            Next
        End If


        ' Bubble animation follows the stored inverse flag, so NichtBubblen True turns animation
        ' off.
        frmMain.BubbleBar1.AnimationEnabled = Not CUsettings.CDs.NichtBubblen

        If Loaded_CDs Then
            With frm_CDs
                Dim myHeight As Integer = 32
                If CUsettings.CDs.NichtBubblen = False Then myHeight = 48

                ' The lyrics edit panel is hidden when lyrics must never scroll. The second number
                ' field is locked while automatic numbering is on.
                .Panel_LyricEdit.Visible = Not CUsettings.LyricsNieScrollen

                .num_Info1_Nummer2.Enabled = Not CUsettings.Archivieren.Automatisch_Nummerieren

                If GridOfficeChanged Then
                    frm_CDs.set_CD_VisualStyle()
                End If
            End With

            ' The CD view reloads its own settings. Smoothing times are set on both player
            ' channels, 0 and 1, only when a fade length changed, and each call is guarded
            ' separately.
            frm_CDs.EinstellungenCDs_Laden()
            If kSmoothingTimeChanged Then
                With frm_CDs.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If
        End If

        If Loaded_Bibliothek Then
            If GridOfficeChanged Then
                frm_Bibliothek.set_Bibliothek_VisualStyle()
            End If

            frm_Bibliothek.Einstellungen_Biblio_Laden()

            ' The library grid is refilled only when it is visible and a sort-index option
            ' changed.
            If frm_Bibliothek.Grid1.Visible = True And SortIndexChanged = True Then frm_Bibliothek.FillGrid()

            If kSmoothingTimeChanged Then
                With frm_Bibliothek.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If
        End If

        If Loaded_Geraete Then
            If GridOfficeChanged Then
                frm_Geraete.set_Geraete_VisualStyle()
            End If

            frm_Geraete.Einstellungen_Geraete_Laden()

            ' The device, iTunes and WMP views refill only when exactly one tree node is selected
            ' and a sort-index option changed.
            If frm_Geraete.Tree1.SelectedNodes.Count = 1 And SortIndexChanged = True Then frm_Geraete.FillGrid("", "")

            If kSmoothingTimeChanged Then
                With frm_Geraete.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If
        End If

        If Loaded_iTunes Then
            If GridOfficeChanged Then
                frm_iTunes.set_iTunes_VisualStyle()
            End If

            frm_iTunes.Einstellungen_iTunes_Laden()


            If frm_iTunes.Tree1.SelectedNodes.Count = 1 And SortIndexChanged = True Then frm_iTunes.Load_iTunes_Lib()


            ' Enabling tmr_Close lets the iTunes view close itself when iTunes is unavailable or
            ' has just been disabled.
            If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then frm_iTunes.tmr_Close.Enabled = True

            If kSmoothingTimeChanged Then
                With frm_iTunes.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If
        End If

        If Loaded_Jukebox Then
            If GridOfficeChanged Then
                frm_Jukebox.set_Jukebox_VisualStyle()
            End If


            frm_Jukebox.Einstellungen_Jukebox_Laden()

            If kSmoothingTimeChanged Then
                With frm_Jukebox.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If

        End If

        If Loaded_WMP Then
            If GridOfficeChanged Then
                frm_WMP.set_WMP_VisualStyle()
            End If

            If kSmoothingTimeChanged Then
                With frm_WMP.AudioDjStudio1
                    Try
                        .SetSmoothingTimeLength(CType(0, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                    Try
                        .SetSmoothingTimeLength(CType(1, Short), CUsettings.FadeInTimeLength, CUsettings.FadeOutTimeLength)
                    Catch : End Try
                End With
            End If

            frm_WMP.Einstellungen_WMP_Laden()

            If frm_WMP.Tree1.SelectedNodes.Count = 1 And SortIndexChanged = True Then frm_WMP.FillGrid()
            ' The WMP view closes itself through its timer under the same rule as iTunes.
            If avail_WMP = False Or CUsettings.deaktivieren_WMP = True Then frm_WMP.tmr_Close.Enabled = True

        End If

        ' LangString is cleared before the texts are reloaded. All language texts are then set
        ' again for the main form and for each loaded view.
        If reloadListPanels = True Then
            LangString = ""
            ClearLangTexte()
            setLangTexte()
            frmMain.setMainLangTexte()
            If Loaded_Bibliothek Then
                frm_Bibliothek.setBiblioLangTexte()
            End If
            If Loaded_CDs Then
                frm_CDs.setCDLangTexte()
            End If
            If Loaded_Geraete Then
                frm_Geraete.setGeraeteLangtexte()
            End If
            If Loaded_iTunes Then
                frm_iTunes.setiTunesLangTexte()
            End If
            If Loaded_Jukebox Then
                frm_Jukebox.setJukeboxLangtexte()
            End If
            If Loaded_WMP Then
                frm_WMP.setWMPLangtexte()
            End If
            With frmMain
                ' The flag image and the menu check marks follow LangString as it stands after the
                ' reload. Any value other than "de" shows the English state.
                If LangString = "de" Then
                    .btn_Sprache.Image = My.Resources.flag_germany_16
                    .btn_Deutsch.Checked = True
                    .btn_Englisch.Checked = False
                Else
                    .btn_Sprache.Image = My.Resources.flag_usa_16
                    .btn_Deutsch.Checked = False
                    .btn_Englisch.Checked = True
                End If

            End With

        End If

        ' The dialog's StyleManager is set from the stored style number using the mapping that
        ' matches the combo mapping above.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case 7
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
            Case Else
                StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue

        End Select

        Init_Win7_Taskbar()

        ' Threads are restarted after every view has taken on the new settings.
        frmMain.StartThreads()

        ' Both flags are raised so that the CD count and preload run again with the new settings.
        Jetzt_CDs_Zaehlen = True
        Jetzt_PreLoadCDs = True

        btn_Uebernehmen.Enabled = False
        Panel_Buttons.Enabled = True
        ItemPanel1.Enabled = True
        TabControl1.Enabled = True
        Me.Cursor = Cursors.Default

        ' LangStartIndex is updated here, so a later Apply without another language change will
        ' not repeat the rebuild and the notice.
        LangStartIndex = Me.cbo_Sprache.SelectedIndex
        If ShowRestartMessage = True Then

            If Loaded_Bibliothek Then frm_Bibliothek.BuildTree()

            ' The selected category name is saved before the tree is rebuilt and restored
            ' afterwards by name. If nothing was selected, reading the name throws, the name stays
            ' empty and no reselection happens.
            If Loaded_CDs Then
                Dim saveNodeNAme As String = ""

                Try
                    saveNodeNAme = frm_CDs.Tree_Kategorien.SelectedNode.Name
                Catch : End Try

                frm_CDs.Kategorien_Laden(False)

                If saveNodeNAme <> "" Then
                    Try
                        frm_CDs.Tree_Kategorien.SelectedNode =
                       frm_CDs.Tree_Kategorien.FindNodeByName(saveNodeNAme)
                    Catch : End Try

                End If
            End If
            If Loaded_Jukebox Then
                Dim saveNodeNAme As String = ""

                Try
                    saveNodeNAme = frm_Jukebox.Tree1.SelectedNode.Name
                Catch : End Try

                frm_Jukebox.BuildTree()

                If saveNodeNAme <> "" Then
                    Try
                        frm_Jukebox.Tree1.SelectedNode =
                       frm_Jukebox.Tree1.FindNodeByName(saveNodeNAme)
                    Catch : End Try
                End If
            End If
            If Loaded_WMP Then frm_WMP.btn_RefreshTree_Click(Nothing, Nothing)
            If Loaded_iTunes Then frm_iTunes.btn_RefreshTree_Click(Nothing, Nothing)
            If Loaded_Geraete Then frm_Geraete.btn_RefreshTree_Click(Nothing, Nothing)

            ' A notice tells the user about the language change once the trees have been rebuilt.
            GBFunc.GBmsg(LangTxt(1148), LangTxt(1149), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)

        End If

        ' The TCP/IP stream is started only when remote control was switched on during this save;
        ' any failure is ignored.
        If dontSaveShares = True Then
            Try
                frmMain.init_TCPIPStream()
            Catch : End Try
        End If
        ' After a save, the cancel button gets a new text, LangTxt(1625).
        btn_Abbrechen.Text = LangTxt(1625)
    End Sub
End Class
