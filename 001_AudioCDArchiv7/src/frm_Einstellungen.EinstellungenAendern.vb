' Builds the settings dialog's behaviour around the designer-made controls. setLangTexte fills
' every caption and tooltip from the language table by index. The index buttons on the left switch
' the tab page. Change handlers mark pending changes by enabling the Apply button, but only once
' LoadComplete is True. The Apply button's Enabled state then drives the OK button, the Enter key
' and the text of the cancel button. A few options enable or grey out the options that depend on
' them. Some buttons set a restart flag and close the form, open another dialog, or act on the
' registry at once.
Imports System.Management
Imports System.Security.Principal
Imports System.Linq

Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Langue"
    ''' <summary>
    ''' Sets every visible text in the dialog from LangTxt by index, so it must run before the form
    ''' is shown in a new language. Each CreateSuperTooltipp call passes the control, two language
    ''' texts and an optional image. The second text index is shared by all controls of one settings
    ''' group (987, 995, 1003, 1007 and so on), while the first is specific to the control.
    ''' </summary>
    Private Sub setLangTexte()

        lbl_KeinAdminHinweis1.Text = LangTxt(899)
        chk_Updatesuche.Text = LangTxt(900)
        LabelX19.Text = LangTxt(902)
        LabelX20.Text = LangTxt(903)

        ' Nothing as the image argument gives a tooltip without a picture, as for the welcome,
        ' background and lyrics options.
        CreateSuperTooltipp(cbo_Sprache, LangTxt(988), LangTxt(987), My.Resources.FLG_GERM)
        CreateSuperTooltipp(chk_ShowWelcome, LangTxt(989), LangTxt(987), Nothing)
        CreateSuperTooltipp(chk_PlayCompleteSound, LangTxt(990), LangTxt(987), My.Resources.Lautsprecher4_24)
        CreateSuperTooltipp(chk_NoListBackground, LangTxt(991), LangTxt(987), Nothing)
        CreateSuperTooltipp(chk_LyricsNieScroll, LangTxt(992), LangTxt(987), Nothing)
        CreateSuperTooltipp(Slider_FadeIn, LangTxt(993), LangTxt(987), My.Resources.Lautsprecher4_24)
        CreateSuperTooltipp(Slider_FadeOut, LangTxt(994), LangTxt(987), My.Resources.Lautsprecher4_24)
        CreateSuperTooltipp(cbo_VisualStyle, LangTxt(996), LangTxt(995), My.Resources.Windowsfahne_32)
        CreateSuperTooltipp(chk_Tooltipps, LangTxt(997), LangTxt(995), Nothing)
        CreateSuperTooltipp(chk_KleineToolTipps, LangTxt(998), LangTxt(995), Nothing)

        CreateSuperTooltipp(chk_ArtistSortierindex, LangTxt(999), LangTxt(995), My.Resources.WMP_Interpret_32)
        CreateSuperTooltipp(chk_SortIndex_Kennzeichnen, LangTxt(1000), LangTxt(995), My.Resources.WMP_Interpret_32)
        CreateSuperTooltipp(chk_SortIndex_NurErsterBuchstabe, LangTxt(1001), LangTxt(995), My.Resources.WMP_Interpret_32)
        CreateSuperTooltipp(chk_SortIndex_ErsterGelb, LangTxt(1002), LangTxt(995), My.Resources.WMP_Interpret_32)

        CreateSuperTooltipp(txt_StandardMusikOrdner, LangTxt(1004), LangTxt(1003), My.Resources.Festplatte_Win_32)
        ' The second music folder field gets the same specific text as the first. Its group text
        ' is 1044, the one the database tooltips below use.
        CreateSuperTooltipp(txt_StandardMusikOrdner2, LangTxt(1004), LangTxt(1044), My.Resources.Festplatte_Win_32)
        CreateSuperTooltipp(cbo_Musik_Ordnername, LangTxt(1005), LangTxt(1003), My.Resources.Folder_open_24)
        CreateSuperTooltipp(cbo_Musik_Dateiname, LangTxt(1006), LangTxt(1003), My.Resources.MP3_Datei_24)


        ' The CD archiving group all shares index 1007. Each option carries its own icon except
        ' cover pictures and lyrics.
        CreateSuperTooltipp(CHK_CD_CDTEXT, LangTxt(1008), LangTxt(1007), My.Resources.Achtung_48)
        CreateSuperTooltipp(CHK_CD_Freedb, LangTxt(1009), LangTxt(1007), My.Resources.FreeDB_Logo_68x16)
        CreateSuperTooltipp(CHK_CD_Coverbilder, LangTxt(1010), LangTxt(1007), Nothing)
        CreateSuperTooltipp(CHK_CD_Lyrics, LangTxt(1011), LangTxt(1007), Nothing)
        CreateSuperTooltipp(chk_CD_UseLocalDB, LangTxt(1012), LangTxt(1007), My.Resources.DB_32)
        CreateSuperTooltipp(chk_CD_Eject, LangTxt(1013), LangTxt(1007), My.Resources.Eject2_24)
        CreateSuperTooltipp(chk_CD_autoNummer, LangTxt(1014), LangTxt(1007), My.Resources.No1_24)
        CreateSuperTooltipp(cbo_RippLength, LangTxt(1015), LangTxt(1007), My.Resources.RippLaenge_24)

        CreateSuperTooltipp(chk_Bubble, LangTxt(1017), LangTxt(1016), My.Resources.Musik_CDs_24)
        CreateSuperTooltipp(chk_ChKatDrag, LangTxt(1018), LangTxt(1016), My.Resources.Musik_CDs_24)
        CreateSuperTooltipp(chk_CDS_BereicheAusblenden, LangTxt(1019), LangTxt(1016), My.Resources.Musik_CDs_24)


        CreateSuperTooltipp(chk_BIB_SofortFileExist, LangTxt(1021), LangTxt(1020), My.Resources.Broken_MusicFiles_48)

        CreateSuperTooltipp(chk_disable_iTunes, LangTxt(1023), LangTxt(1022), My.Resources.iTunes_48)
        CreateSuperTooltipp(chk_iTunes_autoSuche, LangTxt(1024), LangTxt(1022), My.Resources.Broken_MusicFiles_48)

        CreateSuperTooltipp(chk_disable_WMP, LangTxt(1026), LangTxt(1025), My.Resources.Windows_Media_Player_48)
        CreateSuperTooltipp(chk_WMP_Delnotfound, LangTxt(1027), LangTxt(1025), My.Resources.Broken_MusicFiles_48)

        CreateSuperTooltipp(cbo_Geraet_Konflikte, LangTxt(1029), LangTxt(1028), My.Resources.iPhone_als_Icon_48)
        CreateSuperTooltipp(chk_AppleDevices, LangTxt(1030), LangTxt(1028), My.Resources.iPhone_als_Icon_48)
        CreateSuperTooltipp(chk_WindowsMobileDevices, LangTxt(1031), LangTxt(1028), My.Resources.Windowsfahne_48)

        CreateSuperTooltipp(chk_JB_PlayAfterLoad, LangTxt(1033), LangTxt(1032), My.Resources.Play7_Normal_29)
        CreateSuperTooltipp(chk_JB_PlayAfterShuffle, LangTxt(1034), LangTxt(1032), My.Resources.Play7_Normal_29)
        CreateSuperTooltipp(chk_ForceSaveShuffle, LangTxt(1035), LangTxt(1032), My.Resources.Disk_Schwarz_24)

        CreateSuperTooltipp(lvw_PartyBildOrdner, LangTxt(1037), LangTxt(1036), My.Resources.Partymode_24)
        CreateSuperTooltipp(btn_PartyfolderAdd, LangTxt(1038), LangTxt(1036), My.Resources.Folder_open_24)

        CreateSuperTooltipp(chk_PMWallpaper_Songwechsel, LangTxt(1039), LangTxt(1036), My.Resources.Partymode_24)
        CreateSuperTooltipp(chk_PMWallpaper_Zeitwechsel, LangTxt(1040), LangTxt(1036), My.Resources.StoppUhr_24)
        CreateSuperTooltipp(chk_PMWallpaper_Zufall, LangTxt(1041), LangTxt(1036), My.Resources.Partymode_24)
        CreateSuperTooltipp(chk_PMWallpaper_dontMove, LangTxt(1042), LangTxt(1036), My.Resources.Partymode_24)
        CreateSuperTooltipp(chk_PM_usePWD, LangTxt(1043), LangTxt(1036), My.Resources.Schloss1_32)

        CreateSuperTooltipp(txt_DBOrdner, LangTxt(1045), LangTxt(1044), My.Resources.DB_32)
        CreateSuperTooltipp(btn_MoveDB, LangTxt(1046), LangTxt(1044), My.Resources.DB_32)
        CreateSuperTooltipp(btn_ConnectOtherDB, LangTxt(1047), LangTxt(1044), My.Resources.Netzwerk_32)
        CreateSuperTooltipp(btn_DBOpt, LangTxt(1048), LangTxt(1044), My.Resources.DB_32)

        ' The advanced group (1049) covers the update search, process priority, CPU cores, memory
        ' slider and the three maintenance buttons.
        CreateSuperTooltipp(chk_Updatesuche, LangTxt(1050), LangTxt(1049), My.Resources.UpdateService_48)
        CreateSuperTooltipp(cbo_ProzessPrio, LangTxt(1051), LangTxt(1049), My.Resources.CPU_32)
        CreateSuperTooltipp(ItemPanel_CPUCores, LangTxt(1052), LangTxt(1049), My.Resources.CPU_32)
        CreateSuperTooltipp(Slider_RAMusage, LangTxt(1053), LangTxt(1049), My.Resources.RAM_32)

        CreateSuperTooltipp(btn_LizAendern, LangTxt(1054), LangTxt(1049), Nothing)
        CreateSuperTooltipp(btn_ResetCUsettings, LangTxt(1055), LangTxt(1049), Nothing)
        CreateSuperTooltipp(btn_CacheLoeschen, LangTxt(1056), LangTxt(1049), Nothing)


        ' The remote control tooltip takes both of its texts from a separate index range.
        CreateSuperTooltipp(chk_Remotecontrol, LangTxt(2963), LangTxt(2964), My.Resources.WLAN_Remote_48)

        ' The window title and the heading label share one index.
        Me.Text = LangTxt(2110)
        LabelX1.Text = LangTxt(2110)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(1625)
        btn_Uebernehmen.Text = LangTxt(1846)

        'Index panel items:
        btn_Allgemein.Text = LangTxt(2111)
        ' Each index button and the heading of its page usually share one index. Where they differ
        ' (2114/2115, 2119/2120, 2122/2123), the heading has a text of its own.
        LabelX2.Text = LangTxt(2111)
        btn_Darstellung.Text = LangTxt(2112)
        LabelX3.Text = LangTxt(2112)
        btn_Dateinamen.Text = LangTxt(2113)
        LabelX18.Text = LangTxt(2113)
        btn_CDarchivieren.Text = LangTxt(2114)
        LabelX4.Text = LangTxt(2115)
        btn_EigeneCDs.Text = LangTxt(2116)
        LabelX13.Text = LangTxt(2116)
        btn_Bibliothek.Text = LangTxt(2117)
        LabelX5.Text = LangTxt(2117)
        btn_iTunes.Text = LangTxt(2118)
        LabelX15.Text = LangTxt(2118)
        btn_WMP.Text = LangTxt(2119)
        LabelX21.Text = LangTxt(2120)
        btn_Geraete.Text = LangTxt(2121)
        LabelX7.Text = LangTxt(2121)
        btn_Jukebox.Text = LangTxt(2122)
        LabelX6.Text = LangTxt(2123)
        LabelX25.Text = LangTxt(2124)
        btn_Datenbank.Text = LangTxt(2125)
        LabelX8.Text = LangTxt(2125)
        btn_Erweitert.Text = LangTxt(2126)
        LabelX9.Text = LangTxt(2126)

        ' The speaker page takes its button, heading and three option texts from their own
        ' consecutive range, 7375 to 7378.
        btn_Lautsprecher.Text = LangTxt(7375)
        LabelX40.Text = LangTxt(7375)
        chk_Speaker_Keine.Text = LangTxt(7376)
        chk_Speaker_Rear.Text = LangTxt(7377)
        chk_Speaker_CenterLFE.Text = LangTxt(7378)


        'Allgemein:
        LabelX36.Text = LangTxt(2127)
        chk_ShowWelcome.Text = LangTxt(2128)
        chk_PlayCompleteSound.Text = LangTxt(2129)
        chk_NoListBackground.Text = LangTxt(2130)
        chk_LyricsNieScroll.Text = LangTxt(2131)

        LabelX34.Text = LangTxt(2132)
        LabelX32.Text = LangTxt(2133)
        LabelX33.Text = LangTxt(2134)
        LabelX22.Text = LangTxt(2135)
        chk_Tooltipps.Text = LangTxt(2136)
        chk_KleineToolTipps.Text = LangTxt(2137)

        chk_ArtistSortierindex.Text = LangTxt(2138)
        LabelX23.Text = LangTxt(2139)
        chk_SortIndex_Kennzeichnen.Text = LangTxt(2140)
        chk_SortIndex_NurErsterBuchstabe.Text = LangTxt(2141)

        'CD-Archivieren
        CHK_CD_CDTEXT.Text = LangTxt(2142)
        CHK_CD_Freedb.Text = LangTxt(2143)
        CHK_CD_Coverbilder.Text = LangTxt(2144)
        CHK_CD_Lyrics.Text = LangTxt(2145)
        chk_CD_UseLocalDB.Text = LangTxt(2146)
        chk_CD_Eject.Text = LangTxt(2147)
        chk_CD_autoNummer.Text = LangTxt(2148)

        ' LabelX14 uses index 2150, and the database page's LabelX28 below shows the same text.
        LabelX12.Text = LangTxt(2149)
        LabelX14.Text = LangTxt(2150)

        'Darstellung
        LabelX10.Text = LangTxt(2151)
        LabelX11.Text = LangTxt(2152)
        LabelX17.Text = LangTxt(2153)
        chk_UseTrack00.Text = LangTxt(2154)
        CheckBoxX1.Text = LangTxt(2155)

        chk_Bubble.Text = LangTxt(2156)
        chk_ChKatDrag.Text = LangTxt(2157)
        chk_CDS_BereicheAusblenden.Text = LangTxt(2158)

        'Bibliothek
        chk_BIB_SofortFileExist.Text = LangTxt(2159)

        'iTunes
        chk_disable_iTunes.Text = LangTxt(2160)
        chk_iTunes_autoSuche.Text = LangTxt(2161)

        'WMP
        chk_disable_WMP.Text = LangTxt(2162)
        chk_WMP_Delnotfound.Text = LangTxt(2163)

        'Geraete
        LabelX16.Text = LangTxt(2164)
        chk_AppleDevices.Text = LangTxt(2165)
        chk_WindowsMobileDevices.Text = LangTxt(2166)

        'Jukebox:
        LabelX35.Text = LangTxt(2167)
        chk_JB_PlayAfterLoad.Text = LangTxt(2168)
        chk_JB_PlayAfterShuffle.Text = LangTxt(2169)
        chk_ForceSaveShuffle.Text = LangTxt(2170)

        'Partymode
        LabelX26.Text = LangTxt(2171)
        btn_PartyfolderAdd.Text = LangTxt(2172)
        chk_PMWallpaper_Songwechsel.Text = LangTxt(2173)
        chk_PMWallpaper_Zeitwechsel.Text = LangTxt(2174)
        LabelX27.Text = LangTxt(2175)
        chk_PMWallpaper_Zufall.Text = LangTxt(2176)
        chk_PMWallpaper_dontMove.Text = LangTxt(2177)
        chk_PM_usePWD.Text = LangTxt(2178)

        'Datenbank
        LabelX28.Text = LangTxt(2150)
        LabelX24.Text = LangTxt(2179)
        btn_ConnectOtherDB.Text = LangTxt(2180)
        btn_MoveDB.Text = LangTxt(2181)
        btn_DBOpt.Text = LangTxt(2182)

        'Erweitert
        LabelX29.Text = LangTxt(2183)
        LabelX30.Text = LangTxt(2184)
        btn_LizAendern.Text = LangTxt(2185)
        btn_ResetCUsettings.Text = LangTxt(2186)
        btn_CacheLoeschen.Text = LangTxt(2187)
        chk_Remotecontrol.Text = LangTxt(2960)
        LabelX37.Text = LangTxt(2961)
        ' The last captions of the advanced page come from indices outside the 2110–2187 range
        ' used above.
        chk_ID3v2_Unicode.Text = LangTxt(695)
        chk_GridOffice.Text = LangTxt(694)
        chk_CD_SuchMehrInfo.Text = LangTxt(7345)
        LabelX39.Text = LangTxt(7346)
        LabelX41.Text = LangTxt(1766)
        LabelX42.Text = LangTxt(1767)
        chk_BereicheOffenHalten.Text = LangTxt(1765)

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for the core check boxes it is attached to, and every
    ''' item in ItemPanel_CPUCores must be a CheckBoxItem or the implicit cast fails. It keeps at
    ''' least one core selected by locking the last checked box. Example with four cores: unchecking
    ''' down to one checked box disables that box, so it cannot be cleared. Checking any second box
    ''' raises the count to 2 and re-enables all four.
    ''' </summary>
    Private Sub CPUCheckBox_CheckStateChanged(sender As Object, e As EventArgs)
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True

        ' Counts the checked boxes over all items on each change, rather than tracking the count
        ' incrementally.
        Dim checkedCPUCores As Integer = 0
        For cc As Integer = 0 To ItemPanel_CPUCores.Items.Count - 1
            Dim checkbox As DevComponents.DotNetBar.CheckBoxItem = ItemPanel_CPUCores.Items.Item(cc)
            If checkbox.Checked = True Then checkedCPUCores = checkedCPUCores + 1
        Next

        ' Only checked boxes are disabled here, so with zero checked none is locked and all stay
        ' as they were.
        If checkedCPUCores < 2 Then
            For cc As Integer = 0 To ItemPanel_CPUCores.Items.Count - 1
                Dim checkbox As DevComponents.DotNetBar.CheckBoxItem = ItemPanel_CPUCores.Items.Item(cc)
                If checkbox.Checked = True Then checkbox.Enabled = False
            Next
        Else
            ' Two or more checked: every box is enabled again, which also releases a box locked
            ' earlier.
            For cc As Integer = 0 To ItemPanel_CPUCores.Items.Count - 1
                Dim checkbox As DevComponents.DotNetBar.CheckBoxItem = ItemPanel_CPUCores.Items.Item(cc)
                checkbox.Enabled = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each index button shows its tab page when it becomes checked; the uncheck event of the
    ''' button left behind does nothing.
    ''' </summary>
    Private Sub btn_EigeneCDs_CheckedChanged(sender As Object, e As EventArgs) Handles btn_EigeneCDs.CheckedChanged
        If btn_EigeneCDs.Checked = True Then TabControl1.SelectedTab = TabItem_EigeneCDs
    End Sub
    Private Sub btn_Allgemein_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Allgemein.CheckedChanged
        If btn_Allgemein.Checked = True Then TabControl1.SelectedTab = TabItem_Allgemein
    End Sub
    Private Sub btn_Darstellung_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Darstellung.CheckedChanged
        If btn_Darstellung.Checked = True Then TabControl1.SelectedTab = TabItem_Darstellung
    End Sub
    Private Sub btn_Lautsprecher_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Lautsprecher.CheckedChanged
        If btn_Lautsprecher.Checked = True Then TabControl1.SelectedTab = TabItem_Lautsprecher
    End Sub
    Private Sub btn_Dateinamen_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Dateinamen.CheckedChanged
        If btn_Dateinamen.Checked = True Then TabControl1.SelectedTab = TabItem_Dateinamen
    End Sub
    Private Sub btn_CDarchivieren_CheckedChanged(sender As Object, e As EventArgs) Handles btn_CDarchivieren.CheckedChanged
        If btn_CDarchivieren.Checked = True Then TabControl1.SelectedTab = TabItem_CD
    End Sub
    Private Sub btn_Bibliothek_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Bibliothek.CheckedChanged
        If btn_Bibliothek.Checked = True Then TabControl1.SelectedTab = TabItem_Bibliothek
    End Sub
    Private Sub btn_WMP_CheckedChanged(sender As Object, e As EventArgs) Handles btn_WMP.CheckedChanged
        If btn_WMP.Checked = True Then TabControl1.SelectedTab = TabItem_WMP
    End Sub
    Private Sub btn_iTunes_CheckedChanged(sender As Object, e As EventArgs) Handles btn_iTunes.CheckedChanged
        If btn_iTunes.Checked = True Then TabControl1.SelectedTab = TabItem_iTunes
    End Sub
    ''' <summary>
    ''' Unlike the other index buttons, this one switches pages only after loading. While the tab
    ''' changes, LoadComplete is False, so any handler that checks it during the switch does not
    ''' mark the settings as changed. It is then set back to True.
    ''' </summary>
    Private Sub btn_Jukebox_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Jukebox.CheckedChanged
        If LoadComplete = True Then
            If btn_Jukebox.Checked = True Then
                LoadComplete = False
                TabControl1.SelectedTab = TabItem_Jukebox
                LoadComplete = True
            End If
        End If

    End Sub
    Private Sub btn_Geraete_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Geraete.CheckedChanged
        If btn_Geraete.Checked = True Then TabControl1.SelectedTab = TabItem_Geraete
    End Sub
    Private Sub btn_Datenbank_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Datenbank.CheckedChanged
        If btn_Datenbank.Checked = True Then TabControl1.SelectedTab = TabItem_DB
    End Sub
    Private Sub btn_Erweitert_CheckedChanged(sender As Object, e As EventArgs) Handles btn_Erweitert.CheckedChanged
        If btn_Erweitert.Checked = True Then TabControl1.SelectedTab = TabItem_Erweitert
    End Sub
    ''' <summary>
    ''' Closes without saving, whatever is pending; the caller sees Cancel.
    ''' </summary>
    Private Sub btn_Abbrechen_Click(sender As Object, e As EventArgs) Handles btn_Abbrechen.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves through Einstellungen_Speichern and leaves the dialog open for further changes.
    ''' </summary>
    Private Sub btn_Uebernehmen_Click(sender As Object, e As EventArgs) Handles btn_Uebernehmen.Click
        Einstellungen_Speichern()
    End Sub
    ''' <summary>
    ''' The Apply button's Enabled state serves as the "changes pending" flag. OK follows it, and
    ''' while it is on, Enter triggers OK. The cancel button switches between two captions, 1622
    ''' with pending changes and 1625 without.
    ''' </summary>
    Private Sub btn_Uebernehmen_EnabledChanged(sender As Object, e As EventArgs) Handles btn_Uebernehmen.EnabledChanged
        btn_OK.Enabled = btn_Uebernehmen.Enabled
        If btn_OK.Enabled = True Then
            Me.AcceptButton = btn_OK
        End If

        If btn_Uebernehmen.Enabled = True Then
            btn_Abbrechen.Text = LangTxt(1622)
        Else
            btn_Abbrechen.Text = LangTxt(1625)
        End If
    End Sub

    ''' <summary>
    ''' Saves only when changes are pending, and then reports OK. Without pending changes it closes
    ''' with Cancel, so the caller sees that nothing was saved.
    ''' </summary>
    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        If btn_Uebernehmen.Enabled = True Then
            Einstellungen_Speichern()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
#End Region

#Region "Einstellungen ändern"


    ''' <summary>
    ''' Every change handler in this region follows one rule: it enables Apply only if LoadComplete
    ''' is True. Values set while the form is filled, with LoadComplete still False, therefore do
    ''' not count as changes.
    ''' </summary>
    Private Sub CHK_CD_CDTEXT_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_CD_CDTEXT.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' The dependent options are enabled or disabled regardless of LoadComplete, so their state
    ''' also matches the stored Freedb value when the form is filled. Their checked values are kept
    ''' while they are disabled, and their EnabledChanged handlers grey their texts.
    ''' </summary>
    Private Sub CHK_CD_Freedb_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_CD_Freedb.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
        If CHK_CD_Freedb.Checked = True Then
            CHK_CD_Coverbilder.Enabled = True
            CHK_CD_Lyrics.Enabled = True
            chk_CD_SuchMehrInfo.Enabled = True
        Else
            CHK_CD_Coverbilder.Enabled = False
            CHK_CD_Lyrics.Enabled = False
            chk_CD_SuchMehrInfo.Enabled = False
        End If


    End Sub

    Private Sub CHK_CD_Coverbilder_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_CD_Coverbilder.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the text colour explicitly, black when enabled and gray when disabled, and repaints at
    ''' once so the greyed state shows immediately.
    ''' </summary>
    Private Sub CHK_CD_Coverbilder_EnabledChanged(sender As Object, e As EventArgs) Handles CHK_CD_Coverbilder.EnabledChanged
        If CHK_CD_Coverbilder.Enabled = True Then
            CHK_CD_Coverbilder.TextColor = Color.Black
        Else
            CHK_CD_Coverbilder.TextColor = Color.Gray
        End If
        CHK_CD_Coverbilder.Refresh()
    End Sub

    Private Sub CHK_CD_Lyrics_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_CD_Lyrics.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' Same greying as for the cover option, for the lyrics option.
    ''' </summary>
    Private Sub CHK_CD_Lyrics_EnabledChanged(sender As Object, e As EventArgs) Handles CHK_CD_Lyrics.EnabledChanged
        If CHK_CD_Lyrics.Enabled = True Then
            CHK_CD_Lyrics.TextColor = Color.Black
        Else
            CHK_CD_Lyrics.TextColor = Color.Gray
        End If
        CHK_CD_Lyrics.Refresh()
    End Sub

    ''' <summary>
    ''' Without a local database the option cannot stay on. Setting Checked to False raises this
    ''' handler once more. That second pass sets it to False again, which changes nothing and raises
    ''' no further event, and Apply is not enabled in either pass.
    ''' </summary>
    Private Sub chk_CD_UseLocalDB_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CD_UseLocalDB.CheckedChanged
        If LocalDBexist Then
            If LoadComplete = True Then btn_Uebernehmen.Enabled = True
        Else
            chk_CD_UseLocalDB.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Both the list selection and typed text count as changes, so a pattern edited by hand also
    ''' enables Apply.
    ''' </summary>
    Private Sub cbo_Musik_Ordnername_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Musik_Ordnername.SelectedIndexChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub cbo_Musik_Ordnername_TextChanged(sender As Object, e As EventArgs) Handles cbo_Musik_Ordnername.TextChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub cbo_Musik_Dateiname_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Musik_Dateiname.SelectedIndexChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' Typed text in the file name pattern counts too, as for the folder name pattern.
    ''' </summary>
    Private Sub cbo_Musik_Dateiname_TextChanged(sender As Object, e As EventArgs) Handles cbo_Musik_Dateiname.TextChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub cbo_RippLength_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_RippLength.SelectedIndexChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' The optimisation dialog is shown modally with this form as owner. A form shown with
    ''' ShowDialog is not disposed when it closes, so it is disposed here, and any error while
    ''' disposing is ignored.
    ''' </summary>
    Private Sub btn_DBOpt_Click(sender As Object, e As EventArgs) Handles btn_DBOpt.Click
        Dim f As Form = New frmDB_Optimierung
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_Hilfe_Click(sender As Object, e As EventArgs) Handles btn_Hilfe.Click
        WP.HilfeOeffnen("Einstellungen")
    End Sub

    ''' <summary>
    ''' "Enter or change licence code": the program ends and starts again as administrator with
    ''' /EnterKey (MyApplication_Shutdown), where the licence code is entered and checked.
    ''' </summary>
    Private Sub btn_LizAendern_Click(sender As Object, e As EventArgs) Handles btn_LizAendern.Click
        ' Only the flag is set before closing. Unlike the database switch below, nothing is saved
        ' here first.
        RestartAdminLiz = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Points the program to a database that already exists in another (e.g. shared) folder: the
    ''' global settings name that folder and the program starts again with it. Unlike moving, no
    ''' file is copied; a folder without a database is not taken.
    ''' </summary>
    Private Sub btn_ConnectOtherDB_Click(sender As Object, e As EventArgs) Handles btn_ConnectOtherDB.Click
        ' The current database folder is preselected. If that fails, the dialog simply opens at
        ' the desktop root.
        With New FolderBrowserDialog
            .Description = btn_ConnectOtherDB.Text
            .RootFolder = Environment.SpecialFolder.Desktop
            Try
                .SelectedPath = GlobalSettings.Ordner_Datenbank
            Catch ex As Exception
            End Try
            .ShowNewFolderButton = False
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Dim Temp As String = .SelectedPath
                If Temp = "" Then Exit Sub
                ' A trailing backslash is added so the comparison and the file path below work.
                ' For example, D:\Daten becomes D:\Daten\, and the check looks for
                ' D:\Daten\Audio-CD-Archiv_v7.acadb. The comparison ignores case and outer spaces,
                ' so it matches the stored folder only if that value also ends with a backslash.
                If Strings.Right(Temp, 1) <> "\" Then Temp += "\"
                If Trim(LCase(GlobalSettings.Ordner_Datenbank)) = Trim(LCase(Temp)) Then Exit Sub
                If Not IO.File.Exists(Temp & "Audio-CD-Archiv_v7.acadb") Then Exit Sub

                ' Order matters: the dialog's own settings are saved first, then the new folder
                ' goes into the global settings and is written, and only then is the restart flag
                ' set before closing.
                Einstellungen_Speichern()
                GlobalSettings.Ordner_Datenbank = Temp
                WP.Save_Global_Settings("")
                RestartNormal = True
                Me.Close()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds a folder of the user's own pictures to the party mode's wallpaper folders, as the
    ''' stored ones are listed; OK keeps the checked ones.
    ''' </summary>
    Private Sub btn_PartyfolderAdd_Click(sender As Object, e As EventArgs) Handles btn_PartyfolderAdd.Click
        With New FolderBrowserDialog
            .Description = btn_PartyfolderAdd.Text
            .RootFolder = Environment.SpecialFolder.Desktop
            .ShowNewFolderButton = False
            ' An empty selection or Cancel leaves the list unchanged.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso .SelectedPath <> "" Then
                Dim Temp As String = .SelectedPath
                If Strings.Right(Temp, 1) <> "\" Then Temp += "\"
                ' Duplicates are found through the Tag, compared case-insensitively after the
                ' trailing backslash is added, so C:\Bilder matches an existing c:\bilder\ and
                ' nothing is added.
                For Each vorhanden As ListViewItem In lvw_PartyBildOrdner.Items
                    If LCase(CStr(vorhanden.Tag)) = LCase(Temp) Then Exit Sub
                Next
                Dim lvi As New ListViewItem
                With lvi
                    .ImageKey = "Folder"
                    .Tag = Temp
                    .Text = Temp
                    .Checked = True
                End With
                ' Apply is enabled without checking LoadComplete, since this only runs on a user
                ' click.
                lvw_PartyBildOrdner.Items.Add(lvi)
                btn_Uebernehmen.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows again the warnings and messages the user chose not to see again: their answers are
    ''' the values under RegCu\Messageboxen (CustomMessagebox, GBmsg), as the reset of all settings
    ''' removes them.
    ''' </summary>
    Private Sub btn_RestMSGs_Click(sender As Object, e As EventArgs) Handles btn_RestMSGs.Click
        ' Deletes the whole Messageboxen subkey under the current user at once, without going
        ' through Apply, so Cancel does not undo it.
        GBReg.DeleteKey(HKey.HKCU, RegCu & "\Messageboxen")
    End Sub

    Private Sub txt_StandardMusikOrdner2_ButtonCustomClick(sender As Object, e As EventArgs) Handles txt_StandardMusikOrdner2.ButtonCustomClick
        ' Passes its own sender and arguments to the first folder field's handler, so both fields
        ' share one folder choice routine.
        txt_StandardMusikOrdner_ButtonCustomClick(sender, e)
    End Sub

    Private Sub chk_Updatesuche_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Updatesuche.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_CD_Eject_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CD_Eject.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_ChKatDrag_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ChKatDrag.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_Bubble_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Bubble.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_AppleDevices_CheckedChanged(sender As Object, e As EventArgs) Handles chk_AppleDevices.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_WindowsMobileDevices_CheckedChanged(sender As Object, e As EventArgs) Handles chk_WindowsMobileDevices.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_BereicheOffenHalten_CheckedChanged(sender As Object, e As EventArgs) Handles chk_BereicheOffenHalten.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_ForceSaveShuffle_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ForceSaveShuffle.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_GridOffice_CheckedChanged(sender As Object, e As EventArgs) Handles chk_GridOffice.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_ID3v2_Unicode_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ID3v2_Unicode.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_JB_PlayAfterLoad_CheckedChanged(sender As Object, e As EventArgs) Handles chk_JB_PlayAfterLoad.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_JB_PlayAfterShuffle_CheckedChanged(sender As Object, e As EventArgs) Handles chk_JB_PlayAfterShuffle.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_KleineToolTipps_CheckedChanged(sender As Object, e As EventArgs) Handles chk_KleineToolTipps.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_NeuCDOrdner_CheckedChanged(sender As Object, e As EventArgs) Handles chk_NeuCDOrdner.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_CD_SuchMehrInfo_CheckedChanged(sender As Object, e As EventArgs) Handles chk_CD_SuchMehrInfo.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_PMWallpaper_Songwechsel_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PMWallpaper_Songwechsel.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_PMWallpaper_Zufall_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PMWallpaper_Zufall.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_PMWallpaper_dontMove_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PMWallpaper_dontMove.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_PM_usePWD_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PM_usePWD.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_Remotecontrol_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Remotecontrol.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' The three speaker options each mark a change; the picture handlers at the end check them
    ''' too.
    ''' </summary>
    Private Sub chk_Speaker_Keine_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Speaker_Keine.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_Speaker_Rear_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Speaker_Rear.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub chk_Speaker_CenterLFE_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Speaker_CenterLFE.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' Only a list selection counts here; text typed into this box alone does not enable Apply,
    ''' unlike the music name boxes.
    ''' </summary>
    Private Sub cbo_CDStandardbezeichnung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_CDStandardbezeichnung.SelectedIndexChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub cbo_Sprache_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_Sprache.SelectedIndexChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub num_PMWallpaper_Sekunden_ValueChanged(sender As Object, e As EventArgs) Handles num_PMWallpaper_Sekunden.ValueChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' Small tooltips are a kind of tooltip, so they are offered only while tooltips are shown
    ''' (as the options that depend on Freedb, also while the form loads).
    ''' </summary>
    Private Sub chk_Tooltipps_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Tooltipps.CheckedChanged
        ' Enabling and greying run even while loading, so the small-tooltip option starts in the
        ' state that matches the stored tooltip setting.
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
        chk_KleineToolTipps.Enabled = chk_Tooltipps.Checked
        chk_KleineToolTipps.TextColor = If(chk_Tooltipps.Checked, Color.Black, Color.Gray)
        chk_KleineToolTipps.Refresh()
    End Sub

    ''' <summary>
    ''' The seconds are the interval of the timed wallpaper change, so they can be set only while
    ''' that change is switched on.
    ''' </summary>
    Private Sub chk_PMWallpaper_Zeitwechsel_CheckedChanged(sender As Object, e As EventArgs) Handles chk_PMWallpaper_Zeitwechsel.CheckedChanged
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
        ' The seconds field is only enabled or disabled here, with no colour change and no
        ' repaint, unlike the check boxes above.
        num_PMWallpaper_Sekunden.Enabled = chk_PMWallpaper_Zeitwechsel.Checked
    End Sub

    ''' <summary>
    ''' Greys the extra-information option when Freedb is switched off, as for the cover and lyrics
    ''' options.
    ''' </summary>
    Private Sub chk_CD_SuchMehrInfo_EnabledChanged(sender As Object, e As EventArgs) Handles chk_CD_SuchMehrInfo.EnabledChanged
        If chk_CD_SuchMehrInfo.Enabled = True Then
            chk_CD_SuchMehrInfo.TextColor = Color.Black
        Else
            chk_CD_SuchMehrInfo.TextColor = Color.Gray
        End If
        chk_CD_SuchMehrInfo.Refresh()
    End Sub

    ''' <summary>
    ''' The sliders show their value beside them (fading in milliseconds, memory in MByte as the
    ''' recommendation above it).
    ''' </summary>
    Private Sub Slider_FadeIn_ValueChanged(sender As Object, e As EventArgs) Handles Slider_FadeIn.ValueChanged
        ' The format string prints the whole number with at least one digit and no thousands
        ' separator. For example, 1500 gives "1500 ms" and 0 gives "0 ms". The text is updated
        ' before the LoadComplete check, so the loaded value is shown too.
        Slider_FadeIn.Text = Format(Slider_FadeIn.Value, "########0") & " ms"
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub Slider_FadeOut_ValueChanged(sender As Object, e As EventArgs) Handles Slider_FadeOut.ValueChanged
        Slider_FadeOut.Text = Format(Slider_FadeOut.Value, "########0") & " ms"
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    Private Sub Slider_RAMusage_ValueChanged(sender As Object, e As EventArgs) Handles Slider_RAMusage.ValueChanged
        ' Same format with the unit MByte; for example, 512 shows as "512 MByte".
        Slider_RAMusage.Text = Format(Slider_RAMusage.Value, "########0") & " MByte"
        If LoadComplete = True Then btn_Uebernehmen.Enabled = True
    End Sub

    ' The speaker pictures choose the option beside them.
    Private Sub PictureBox16_Click(sender As Object, e As EventArgs) Handles PictureBox16.Click
        ' A click on a disabled option's picture does nothing. Checking an option that is already
        ' checked raises no CheckedChanged, so it marks no change.
        If chk_Speaker_Keine.Enabled Then chk_Speaker_Keine.Checked = True
    End Sub

    Private Sub PictureBox17_Click(sender As Object, e As EventArgs) Handles PictureBox17.Click
        If chk_Speaker_Rear.Enabled Then chk_Speaker_Rear.Checked = True
    End Sub

    Private Sub PictureBox18_Click(sender As Object, e As EventArgs) Handles PictureBox18.Click
        If chk_Speaker_CenterLFE.Enabled Then chk_Speaker_CenterLFE.Checked = True
    End Sub
#End Region
End Class
