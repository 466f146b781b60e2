' Handles global keyboard shortcuts for the main ribbon window and fills its controls with
' language-dependent texts. frmMain_KeyUp first checks one hidden Ctrl+Shift shortcut that writes
' a performance report and opens it. It then sends media and volume keys to whichever content
' window ActiveFormName names, by calling that window's own button handlers or timers, so the keys
' act like clicks on the on-screen controls. setMainLangTexte sets tooltips and captions from
' LangTxt indices, and it has to run again whenever the language changes for the ribbon to follow.
Imports System.IO
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.Text
Imports System.Drawing.Drawing2D

Imports System.Management

Imports System.Web

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Runs when a key is released on the main form. Everything after the performance shortcut sits
    ''' in a Try whose Catch is empty, so a missing tab, a failing player call or an uncreated form
    ''' makes the key do nothing instead of raising an error.
    ''' </summary>
    Public Sub frmMain_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Writes every released key code to the console, so the names that Keys reports for media
        ' keys can be checked while testing.
        Console.WriteLine(e.KeyCode.ToString)

        ' The shortcut is Ctrl+Shift plus the numeric keypad asterisk. And evaluates all three
        ' operands, which costs nothing here. This block does not end the handler, so the Select
        ' below still runs, but Multiply matches none of its cases.
        If e.KeyCode = Keys.Multiply And e.Shift = True And e.Control = True Then
            ' Removes the previous report first so a stale copy is not opened if nothing new is
            ' written. The error is ignored, so a locked or missing file does not stop the next
            ' step.
            Try
                System.IO.File.Delete(SessionTemp & "ACA7Performance.txt")
            Catch ex As Exception

            End Try
            ' Writes the text from WP.getLeistungIndex as UTF-16 (Encoding.Unicode) into the
            ' session temp folder. Its own Try keeps a write failure from blocking the open step.
            Try
                System.IO.File.WriteAllText(SessionTemp & "ACA7Performance.txt", WP.getLeistungIndex, System.Text.Encoding.Unicode)
            Catch ex As Exception

            End Try

            ' Opens the report only if a file exists at that path. If the delete and the write
            ' both failed, an older report still on disk would be the one opened.
            If System.IO.File.Exists(SessionTemp & "ACA7Performance.txt") = True Then
                Try
                    ' Process.Start on a .txt path opens it with the program the shell has
                    ' associated with that extension. A missing association is ignored.
                    System.Diagnostics.Process.Start(SessionTemp & "ACA7Performance.txt")
                Catch ex As Exception

                End Try

            End If

        End If

        Try


            ' ActiveFormName is compared with each window's Name in turn. Reading My.Forms.frm_X
            ' creates that default form instance if it does not exist yet, so the cases checked
            ' before a match may create their forms.
            Select Case ActiveFormName
                Case My.Forms.frm_CDs.Name
                    With My.Forms.frm_CDs
                        ' Media keys act on the CD window only when exactly one CD is selected.
                        ' With none or several selected, the key is ignored and Handled stays
                        ' False.
                        If .Lvw_CDs.SelectedItems.Count = 1 Then

                            ' On the CD window the meaning depends on the open tab. Only the CD
                            ' info tab controls playback.
                            If .TabControl1.SelectedTab.Name = .TabItem_CDInfos.Name Then


                                Select Case e.KeyCode
                                    Case Keys.MediaNextTrack
                                        ' Each action runs only if its button is enabled, so the
                                        ' key can do nothing the user could not also do by
                                        ' clicking. Nothing is passed as sender and args, so the
                                        ' called handlers must not read them.
                                        If .btn_Info1_Next.Enabled = True Then .btn_Info1_Next_Click(Nothing, Nothing)
                                    Case Keys.MediaPreviousTrack
                                        If .btn_Info1_Prev.Enabled = True Then .btn_Info1_Prev_Click(Nothing, Nothing)
                                    ' One toggle key: Play wins if it is both enabled and visible.
                                    ' Otherwise Pause is tried under the same two conditions. If
                                    ' neither holds, for example during loading, the key is
                                    ' ignored.
                                    Case Keys.MediaPlayPause
                                        ' Unlike the other windows, the CD window starts playback
                                        ' by calling the Play click handler directly instead of
                                        ' through a timer.
                                        If .btn_Info1_Play.Enabled = True And .btn_Info1_Play.Visible = True Then
                                            .btn_Info1_Play_Click(Nothing, Nothing)
                                        Else
                                            If .btn_Info1_Pause.Visible = True And .btn_Info1_Pause.Enabled = True Then .btn_Info1_Pause_Click(Nothing, Nothing)
                                        End If
                                    Case Keys.MediaStop
                                        If .btn_Info1_Stopp.Enabled = True Then .btn_Info1_Stopp_Click(Nothing, Nothing)
                                    ' Volume moves in steps of 5 and is clamped to 0..100. For
                                    ' example, 98 + 5 = 103 is stored as 100.
                                    Case Keys.VolumeUp
                                        ' Starts from the slider value, so the key and the slider
                                        ' always agree with each other even if the player volume
                                        ' was changed elsewhere.
                                        Dim Wert As Integer = .Slider_Volume.Value
                                        Dim W As Integer = Wert + 5
                                        If W < 0 Then W = 0
                                        If W > 100 Then W = 100
                                        ' The slider is updated first. Then the CD window's player
                                        ' on channel 1 gets the new volume, and the value is
                                        ' stored in the CD settings so it is restored later.
                                        .Slider_Volume.Value = W
                                        .AudioDjStudio1.SetPlayerVolume(1, W)
                                        CUsettings.CDs.PlayerVolume = W
                                    ' Same step the other way. For example, 3 - 5 = -2 is clamped
                                    ' to 0, so repeated presses stop at silence.
                                    Case Keys.VolumeDown
                                        Dim Wert As Integer = .Slider_Volume.Value
                                        Dim W As Integer = Wert - 5
                                        If W < 0 Then W = 0
                                        If W > 100 Then W = 100
                                        .Slider_Volume.Value = W
                                        .AudioDjStudio1.SetPlayerVolume(1, W)
                                        CUsettings.CDs.PlayerVolume = W
                                End Select


                            ' On the general tab the media keys are matched but have no action, so
                            ' they are swallowed here without Handled being set.
                            ElseIf .TabControl1.SelectedTab.Name = .TabItem_Allgemein.Name Then

                                Select Case e.KeyCode
                                    Case Keys.MediaNextTrack

                                    Case Keys.MediaPreviousTrack

                                    Case Keys.MediaPlayPause

                                    Case Keys.MediaStop

                                End Select


                            Else

                                ' On any other tab the key is marked handled. This happens only
                                ' for the CD window and only with one CD selected.
                                e.Handled = True
                            End If
                        End If

                    End With
                ' The library window handles keys without checking tabs or selection. Here and in
                ' the four windows below, the player is addressed on channel 0, unlike channel 1
                ' on the CD window.
                Case My.Forms.frm_Bibliothek.Name
                    With My.Forms.frm_Bibliothek

                        ' Writes the key code a second time, so library key presses show up twice
                        ' in the console.
                        Console.WriteLine(e.KeyCode.ToString)

                        Select Case e.KeyCode
                            Case Keys.MediaNextTrack
                                If .btn_Next.Enabled = True Then .btn_Next_Click(Nothing, Nothing)
                            Case Keys.MediaPreviousTrack
                                If .btn_Prev.Enabled = True Then .btn_Prev_Click(Nothing, Nothing)
                            Case Keys.MediaPlayPause
                                If .btn_Play.Enabled = True And .btn_Play.Visible = True Then
                                    ' Play does not call the click handler. It enables the
                                    ' window's tmr_PlayStart timer, so playback starts on a later
                                    ' timer tick after this key event has finished.
                                    .tmr_PlayStart.Enabled = True
                                Else
                                    ' Pause is still called directly, so only starting is
                                    ' deferred.
                                    If .btn_Pause.Visible = True And .btn_Pause.Enabled = True Then .btn_Pause_Click(Nothing, Nothing)
                                End If
                            Case Keys.MediaStop
                                If .btn_Stopp.Enabled = True Then .btn_Stopp_Click(Nothing, Nothing)
                            ' Same 5-step clamp as above. The value is saved under the library
                            ' settings, so each window keeps its own volume.
                            Case Keys.VolumeUp
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert + 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Bibliothek.PlayerVolume = W
                            Case Keys.VolumeDown
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert - 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Bibliothek.PlayerVolume = W

                        End Select

                    End With
                ' The jukebox window follows the same pattern as the library: guarded button
                ' calls, a deferred start through tmr_PlayStart, and channel 0 for volume.
                Case My.Forms.frm_Jukebox.Name
                    With My.Forms.frm_Jukebox

                        Select Case e.KeyCode
                            Case Keys.MediaNextTrack
                                If .btn_Next.Enabled = True Then .btn_Next_Click(Nothing, Nothing)
                            Case Keys.MediaPreviousTrack
                                If .btn_Prev.Enabled = True Then .btn_Prev_Click(Nothing, Nothing)
                            Case Keys.MediaPlayPause
                                If .btn_Play.Enabled = True And .btn_Play.Visible = True Then
                                    ' Starting through the timer keeps the key handler short.
                                    ' Pressing twice before the tick fires only sets Enabled to
                                    ' True again.
                                    .tmr_PlayStart.Enabled = True
                                Else
                                    If .btn_Pause.Visible = True And .btn_Pause.Enabled = True Then .btn_Pause_Click(Nothing, Nothing)
                                End If
                            Case Keys.MediaStop
                                If .btn_Stopp.Enabled = True Then .btn_Stopp_Click(Nothing, Nothing)
                            ' The clamped result goes to the slider, to player channel 0 and to
                            ' the jukebox volume setting, in that order.
                            Case Keys.VolumeUp
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert + 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Jukebox.PlayerVolume = W
                            Case Keys.VolumeDown
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert - 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Jukebox.PlayerVolume = W
                        End Select

                    End With
                ' The media player window works like the library window. Its volume is stored
                ' under the WindowsMediaPlayer settings.
                Case My.Forms.frm_WMP.Name
                    With My.Forms.frm_WMP

                        Select Case e.KeyCode
                            Case Keys.MediaNextTrack
                                If .btn_Next.Enabled = True Then .btn_Next_Click(Nothing, Nothing)
                            Case Keys.MediaPreviousTrack
                                If .btn_Prev.Enabled = True Then .btn_Prev_Click(Nothing, Nothing)
                            Case Keys.MediaPlayPause
                                If .btn_Play.Enabled = True And .btn_Play.Visible = True Then
                                    .tmr_PlayStart.Enabled = True
                                Else
                                    If .btn_Pause.Visible = True And .btn_Pause.Enabled = True Then .btn_Pause_Click(Nothing, Nothing)
                                End If
                            Case Keys.MediaStop
                                If .btn_Stopp.Enabled = True Then .btn_Stopp_Click(Nothing, Nothing)
                            ' Example: a slider at 50 becomes 55, and the same 55 goes to the
                            ' player and to the setting.
                            Case Keys.VolumeUp
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert + 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.WindowsMediaPlayer.PlayerVolume = W
                            Case Keys.VolumeDown
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert - 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.WindowsMediaPlayer.PlayerVolume = W
                        End Select

                    End With
                ' The iTunes window works the same way, and its volume is kept in its own settings
                ' entry.
                Case My.Forms.frm_iTunes.Name
                    With My.Forms.frm_iTunes

                        Select Case e.KeyCode
                            Case Keys.MediaNextTrack
                                If .btn_Next.Enabled = True Then .btn_Next_Click(Nothing, Nothing)
                            Case Keys.MediaPreviousTrack
                                If .btn_Prev.Enabled = True Then .btn_Prev_Click(Nothing, Nothing)
                            Case Keys.MediaPlayPause
                                If .btn_Play.Enabled = True And .btn_Play.Visible = True Then
                                    .tmr_PlayStart.Enabled = True
                                Else
                                    If .btn_Pause.Visible = True And .btn_Pause.Enabled = True Then .btn_Pause_Click(Nothing, Nothing)
                                End If
                            Case Keys.MediaStop
                                If .btn_Stopp.Enabled = True Then .btn_Stopp_Click(Nothing, Nothing)
                            ' Clamping guards both ends even though only one of them can be
                            ' reached in each branch, so the code stays the same across all
                            ' windows.
                            Case Keys.VolumeUp
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert + 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.iTunes.PlayerVolume = W
                            Case Keys.VolumeDown
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert - 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.iTunes.PlayerVolume = W
                        End Select

                    End With
                ' The devices window is the last one matched. If ActiveFormName matches none of
                ' these names, for example when no content window is active, the keys do nothing.
                Case My.Forms.frm_Geraete.Name
                    With My.Forms.frm_Geraete

                        Select Case e.KeyCode
                            Case Keys.MediaNextTrack
                                If .btn_Next.Enabled = True Then .btn_Next_Click(Nothing, Nothing)
                            Case Keys.MediaPreviousTrack
                                If .btn_Prev.Enabled = True Then .btn_Prev_Click(Nothing, Nothing)
                            Case Keys.MediaPlayPause
                                If .btn_Play.Enabled = True And .btn_Play.Visible = True Then
                                    .tmr_PlayStart.Enabled = True
                                Else
                                    If .btn_Pause.Visible = True And .btn_Pause.Enabled = True Then .btn_Pause_Click(Nothing, Nothing)
                                End If
                            Case Keys.MediaStop
                                If .btn_Stopp.Enabled = True Then .btn_Stopp_Click(Nothing, Nothing)
                            ' Volume settings for the devices window are stored under Geraete,
                            ' separate from the other windows.
                            Case Keys.VolumeUp
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert + 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Geraete.PlayerVolume = W
                            Case Keys.VolumeDown
                                Dim Wert As Integer = .Slider_Volume.Value
                                Dim W As Integer = Wert - 5
                                If W < 0 Then W = 0
                                If W > 100 Then W = 100
                                .Slider_Volume.Value = W
                                .AudioDjStudio1.SetPlayerVolume(0, W)
                                CUsettings.Geraete.PlayerVolume = W
                        End Select

                    End With


            End Select

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Sets all language-dependent tooltips and captions on the main ribbon from LangTxt indices.
    ''' Calling it again after a language change replaces every text it sets, so a new ribbon
    ''' control needs a line here as well.
    ''' </summary>
    Public Sub setMainLangTexte()

        ' The three ribbon size buttons share text 933 as one of their two strings and differ only
        ' in the other. They pass Nothing, so no image is shown.
        CreateSuperTooltipp(btn_BigRibbonNav, LangTxt(934), LangTxt(933), Nothing)
        CreateSuperTooltipp(btn_SmallRibbonNav, LangTxt(935), LangTxt(933), Nothing)
        CreateSuperTooltipp(btn_KeineRibbonNav, LangTxt(936), LangTxt(933), Nothing)

        ' The gallery buttons and the menu buttons below use identical text pairs and preview
        ' images, so both ways of choosing an area show the same tooltip.
        CreateSuperTooltipp(GalleryButton_Bibliothek, LangTxt(924), LangTxt(923), My.Resources.Screen_Bereich_Bibliothek_160)
        CreateSuperTooltipp(GalleryButton_CDs, LangTxt(922), LangTxt(921), My.Resources.Screen_Bereich_CDs_160)
        CreateSuperTooltipp(GalleryButton_Geraete, LangTxt(932), LangTxt(931), My.Resources.Screen_Bereich_Geraete_160)
        CreateSuperTooltipp(GalleryButton_iTunes, LangTxt(930), LangTxt(929), My.Resources.Screen_Bereich_iTunes_160)
        CreateSuperTooltipp(GalleryButton_Jukebox, LangTxt(926), LangTxt(925), My.Resources.Screen_Bereich_Jukebox_160)
        CreateSuperTooltipp(GalleryButton_WMP, LangTxt(928), LangTxt(927), My.Resources.Screen_Bereich_WMP_160)

        CreateSuperTooltipp(MenuButton_Bibliothek, LangTxt(924), LangTxt(923), My.Resources.Screen_Bereich_Bibliothek_160)
        CreateSuperTooltipp(MenuButton_CDs, LangTxt(922), LangTxt(921), My.Resources.Screen_Bereich_CDs_160)
        CreateSuperTooltipp(MenuButton_Geraete, LangTxt(932), LangTxt(931), My.Resources.Screen_Bereich_Geraete_160)
        CreateSuperTooltipp(MenuButton_iTunes, LangTxt(930), LangTxt(929), My.Resources.Screen_Bereich_iTunes_160)
        CreateSuperTooltipp(MenuButton_Jukebox, LangTxt(926), LangTxt(925), My.Resources.Screen_Bereich_Jukebox_160)
        CreateSuperTooltipp(MenuButton_WMP, LangTxt(928), LangTxt(927), My.Resources.Screen_Bereich_WMP_160)

        ' All three equalizer buttons get the same tooltip. btn_EQ2 gets a tooltip here but no
        ' caption further down.
        CreateSuperTooltipp(btn_EQ1, LangTxt(790), LangTxt(866), My.Resources.Screen_Equalizer_160)
        CreateSuperTooltipp(btn_EQ2, LangTxt(790), LangTxt(866), My.Resources.Screen_Equalizer_160)
        CreateSuperTooltipp(btn_EQ3, LangTxt(790), LangTxt(866), My.Resources.Screen_Equalizer_160)

        CreateSuperTooltipp(btn_Hilfe1, LangTxt(937), LangTxt(938), My.Resources.Hilfe_24)

        ' The maintenance actions share text 939 and differ in the other string. The backup and
        ' restore buttons share 869 and the same image.
        CreateSuperTooltipp(btn_MusikPruefen, LangTxt(940), LangTxt(939), Nothing)
        CreateSuperTooltipp(btn_MusikNeuOrganisation, LangTxt(941), LangTxt(939), Nothing)
        CreateSuperTooltipp(btn_VermissteSuchen, LangTxt(942), LangTxt(939), Nothing)
        CreateSuperTooltipp(btn_Backup, LangTxt(943), LangTxt(869), My.Resources.Screen_Datensicherung_160)
        CreateSuperTooltipp(btn_Backup2, LangTxt(943), LangTxt(869), My.Resources.Screen_Datensicherung_160)
        CreateSuperTooltipp(btn_Restore, LangTxt(944), LangTxt(869), My.Resources.Screen_Datensicherung_160)

        CreateSuperTooltipp(btn_Import, LangTxt(945), LangTxt(870), My.Resources.Screen_AudioCD60_160)
        ' Settings appears twice on the ribbon, so both buttons get the same texts and image.
        CreateSuperTooltipp(btn_Einstellungen, LangTxt(946), LangTxt(867), My.Resources.Screen_Einstellungen_160)
        CreateSuperTooltipp(btn_Einstellungen2, LangTxt(946), LangTxt(867), My.Resources.Screen_Einstellungen_160)
        CreateSuperTooltipp(btn_Updateservice, LangTxt(947), LangTxt(868), My.Resources.Screen_Updateservice_160)
        CreateSuperTooltipp(btn_Beenden, LangTxt(872), LangTxt(871), Nothing)

        CreateSuperTooltipp(btn_MainRibbonExpandChange, LangTxt(2404), LangTxt(2403), Nothing)
        CreateSuperTooltipp(btn_Sprache, LangTxt(2406), LangTxt(2405), Nothing)

        ' The offline label gets a tooltip like a button, with a network image.
        CreateSuperTooltipp(lbl_Kein_Internet, LangTxt(7026), LangTxt(7028), My.Resources.TCPIP4)


        ' Each area has its own stop button with its own index, so each one can be translated
        ' separately.
        btn_Stopp_CDs.Text = LangTxt(1220) 'MEDIAN also STOPP
        btn_Stopp_Bibliothek.Text = LangTxt(1221) 'MEDIAN also STOPP
        btn_Stopp_iTunes.Text = LangTxt(1222) 'MEDIAN also STOPP
        btn_Stopp_Geraete.Text = LangTxt(1223) 'MEDIAN also STOPP
        btn_Stopp_WMP.Text = LangTxt(1224) 'MEDIAN also STOPP
        btn_Stopp_Jukebox.Text = LangTxt(1225) 'MEDIAN also STOPP

        ' Captions start here. The trailing notes give the meaning of each index.
        RibbonTabItem1.Text = LangTxt(1226) 'START
        RibbonTabItem2.Text = LangTxt(1227) 'SOFTWARE
        RibbonTabItem3.Text = LangTxt(1228) 'Tools

        ' Captions for the gallery buttons. The matching menu buttons use other indices (1256 to
        ' 1261), so the two sets can be worded differently.
        GalleryButton_CDs.Text = LangTxt(1229) 'Audio CDs
        GalleryButton_Bibliothek.Text = LangTxt(1230) 'Bibliothek
        GalleryButton_Jukebox.Text = LangTxt(1231) 'Jukebox
        GalleryButton_WMP.Text = LangTxt(1232) 'Windows Media Player
        GalleryButton_iTunes.Text = LangTxt(1233) 'Apple iTunes
        GalleryButton_Geraete.Text = LangTxt(1234) 'Geräte
        RibbonBar_Navigation.Text = LangTxt(1235) 'Navigation

        RibbonBar1.Text = LangTxt(1236) 'Start
        btn_MusikPruefen.Text = LangTxt(1237) 'Musikdatenbanken prüfen
        RibbonBar2.Text = LangTxt(1238) 'Software / Programmaktionen
        btn_MusikNeuOrganisation.Text = LangTxt(1239) 'Musik Neuorganisation
        RibbonBar3.Text = LangTxt(1240) 'Software / Programmaktionen
        btn_VermissteSuchen.Text = LangTxt(1241) 'Vermisste Musik suchen
        RibbonBar4.Text = LangTxt(1242) 'Sicherung
        btn_Backup.Text = LangTxt(1243) 'Backup
        ' Both backup buttons share index 1243, just as they share their tooltip.
        btn_Backup2.Text = LangTxt(1243) 'Backup
        btn_Restore.Text = LangTxt(1244) 'Restore

        RibbonBar5.Text = LangTxt(1245) 'Import
        btn_Import.Text = LangTxt(1246) '    Import
        btn_Hilfe1.Text = LangTxt(1247) 'Hilfe 
        ' LabelX1 is always set to an empty string, whatever the language.
        LabelX1.Text = "" 'LEER

        RibbonBar_Equalizer.Text = LangTxt(1249) 'Equalizer 
        ' btn_EQ1 and btn_EQ3 get caption 1250. btn_EQ2 keeps whatever caption it already had.
        btn_EQ1.Text = LangTxt(1250) 'Equalizer 
        btn_EQ3.Text = LangTxt(1250) 'Equalizer 
        btn_Welcome.Text = LangTxt(1251) 'Welcome
        btn_RestartAdmin.Text = LangTxt(1252) 'Restart as Admin
        btn_Updateservice.Text = LangTxt(1253) 'Updateservice
        btn_Einstellungen.Text = LangTxt(1254) ' Einstellungen
        btn_Beenden.Text = LangTxt(1255) 'Beenden

        MenuButton_CDs.Text = LangTxt(1256) 'Audio CDs
        MenuButton_Bibliothek.Text = LangTxt(1257) 'Bibliothek
        MenuButton_Jukebox.Text = LangTxt(1258) 'Jukebox
        MenuButton_WMP.Text = LangTxt(1259) 'Windows Media Player
        MenuButton_iTunes.Text = LangTxt(1260) 'Apple iTunes
        MenuButton_Geraete.Text = LangTxt(1261) 'Geräte

        lbl_Kein_Internet.Text = LangTxt(2955) 'Keine Internet-Verbindung
        btn_About.Text = LangTxt(2988) 'Über Audio-CD-Archiv 7

        ' The PDF help button is shown for every language except English. The check compares
        ' LangString exactly with "en", so any other value shows the button.
        btn_PDFHilfe.Visible = LangString <> "en"

        ' The iTunes sync label is set here too, so it shows the current language even before its
        ' state is checked.
        lbl_iTunesSyncs.Text = LangTxt(7392) 'Keine Verbindung zu iTunes - Library / Sync-Player
        ' The video help menu and its five entries each get their own index, one after another.
        btn_Videos.Text = LangTxt(7394) '  Video - Anleitungsvideos
        btn_Video1.Text = LangTxt(7395) ' Video 1
        btn_Video2.Text = LangTxt(7396) ' Video 2
        btn_Video3.Text = LangTxt(7397) ' Video 3
        btn_Video4.Text = LangTxt(7398) ' Video 4
        btn_Video5.Text = LangTxt(7399) ' Video 5

    End Sub


End Class
