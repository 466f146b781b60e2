' Manages the jukebox form's lifecycle. Load does the light one-time setup: fonts, language texts,
' the genre and random-type lists, and usage counters. It then starts tmr_Load, whose tick merges
' the ribbon bars into the main form and, on a first load, builds the tree, configures speakers
' and fills the grids. Closing stops and closes both players, offers to save, and records how long
' the form was open in minutes. The flags LoadWasRun, Loaded_Jukebox and JukeboxIsReady decide
' which steps run again, and isGrid2selected records which grid has focus.
Imports System.Math
Imports DevComponents.DotNetBar
Imports AudioDjStudio

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resetting Loaded_Jukebox here makes the next tmr_Load tick take its first-load branch again,
    ''' which means BuildTree, speaker setup, ClearGrid and FillGrid.
    ''' </summary>
    Private Sub frm_Jukebox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ActiveFormName = "" : Loaded_Jukebox = False
    End Sub


    Private Sub frm_Jukebox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Holds the session length in whole minutes, computed from StartOpen, which Load stamps.
        Dim laenge As Double

        With AudioDjStudio1
            ' Both players are stopped when either player reports a status other than 0. Each call
            ' has its own Try so a failure on one player does not skip the other.
            If (.GetPlayerStatus(0) <> 0) Or (.GetPlayerStatus(1) <> 0) Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                End Try


                ' This only runs when a player was active; the sleep blocks the UI thread for
                ' FadeOutTimeLength milliseconds between stopping and closing the players.
                Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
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

        ' The save prompt comes before the statistics are updated, so the time the user spends
        ' answering it counts toward the session length.
        If needSave = True Then
            SpeichernFragen()
        End If

        CUsettings.Nutz.Bereich_Jukebox.Closed = Now.ToOADate
        ' An OADate difference is in days, so multiplying by 24 * 60 gives minutes. For example,
        ' StartOpen 0.5000 and Closed 0.5104 give 0.0104 days, which is about 14.98 minutes and
        ' rounds to 15.
        laenge = Round((CUsettings.Nutz.Bereich_Jukebox.Closed - CUsettings.Nutz.Bereich_Jukebox.StartOpen) * 24 * 60, 0)
        ' A session that rounds to 0 minutes (half a minute or less) takes back the Anzahl
        ' increment made in Load, so it neither counts as an opening nor adds time.
        If laenge = 0 Then
            CUsettings.Nutz.Bereich_Jukebox.Anzahl -= 1

        Else
            CUsettings.Nutz.Bereich_Jukebox.GesamtOffen += laenge
            ' A MinOffnen of 0 means no minimum is recorded yet; without seeding it here, the
            ' smaller-than test below could never replace the 0.
            If CUsettings.Nutz.Bereich_Jukebox.MinOffnen = 0 Then CUsettings.Nutz.Bereich_Jukebox.MinOffnen = laenge
            If laenge < CUsettings.Nutz.Bereich_Jukebox.MinOffnen Then CUsettings.Nutz.Bereich_Jukebox.MinOffnen = laenge
            If laenge > CUsettings.Nutz.Bereich_Jukebox.MaxOffen Then CUsettings.Nutz.Bereich_Jukebox.MaxOffen = laenge
        End If

    End Sub

    ''' <summary>
    ''' Everything inside the LoadWasRun block happens once per form instance; only the
    ''' btn_Partymodus disable runs on every Load.
    ''' </summary>
    Public Sub frm_Jukebox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Genre() As String
        Dim it As DevComponents.Editors.ComboItem
        Dim i As Integer

        If LoadWasRun = False Then

            If WinAelterAlsVista Then GBFunc.ScreenFontAendern(Me, True)
            ' Font sizing is adjusted only when FontHeight falls outside the range 14 to 16.
            If (Me.FontHeight < 14) Or (Me.FontHeight > 16) Then GBFunc.SchriftGroesseAnpassen(Me)

            JukeboxIsReady = False

            ' With this set to True, accessing a control from a thread other than the one that
            ' created it raises an exception instead of passing silently.
            Control.CheckForIllegalCrossThreadCalls = True
            btn_SavePlaylist.Enabled = False : txt_PLName.Text = ""
            ItemContainer9.Enabled = False

            setJukeboxLangtexte()

            Me.Text = ""
            Me.MdiParent = frmMain
            ' The form stays minimized while setup runs; tmr_Load_Tick maximizes it only after the
            ' ribbons and grids are ready.
            Me.WindowState = FormWindowState.Minimized

            ' The no-cover image is kept as a Base64 PNG string in imgKeinCoverString rather than
            ' as an Image object.
            imgKeinCoverString = ImageToBase64String(My.Resources.Kein_Cover_110.Clone, System.Drawing.Imaging.ImageFormat.Png)

            ' The genre names are split on "|" and added in the order written, each as a ComboItem
            ' carrying the same genre icon.
            Genre = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|")
            With cbo_Tag_Genre
                .BeginUpdate() : .Items.Clear() : .ItemHeight = 19
                For Each g As String In Genre
                    it = New DevComponents.Editors.ComboItem
                    With it
                        .Text = g
                        .Image = My.Resources.WMP_Genre_16
                    End With
                    .Items.Add(it)
                Next : .EndUpdate()
            End With
            With cbo_Zufalltyp.ComboBoxEx
                .BeginUpdate() : .Items.Clear() : .ItemHeight = 19

                With .Items
                    ' Language ids 2672 to 2684 inclusive give 13 entries, and the combo order
                    ' follows the id order.
                    For i = 2672 To 2684
                        .Add(LangTxt(i))
                    Next
                End With : .EndUpdate()
            End With

            ' Setting ValueObject to Nothing leaves year and track blank instead of showing 0.
            num_Tag_Jahr.ValueObject = Nothing : num_Tag_Track.ValueObject = Nothing
            btn_LyricEditieren.Checked = False

            set_Jukebox_VisualStyle()

            ' The heavy initialisation is deferred to tmr_Load so that Load returns first.
            tmr_Load.Enabled = True

            LoadWasRun = True
            ' These two values are the counterpart to FormClosing, which reads StartOpen to
            ' compute the session length and may decrement Anzahl again.
            CUsettings.Nutz.Bereich_Jukebox.Anzahl += 1
            CUsettings.Nutz.Bereich_Jukebox.StartOpen = Now.ToOADate
        End If

        btn_Partymodus.Enabled = False

    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Dim swLoad As Boolean

        ' The timer disables itself first, so each enabling yields exactly one run of this setup.
        tmr_Load.Enabled = False
        JukeboxIsReady = False

        ' Both name lists are replaced with new, empty ArrayLists on every tick.
        Arr_RealNames = New ArrayList : Arr_SortNames = New ArrayList

        frmMain.RibbonControlMain.TitleText = LangTxt(1143)
        frmMain.RibbonControlMain.RecalcLayout()

        Me.WindowState = FormWindowState.Minimized

        ' The form's ribbon bars go into the main ribbon tab "RibbonTabItem1". Panels 1 to 3 stay
        ' disabled while loading and are re-enabled near the end of this method.
        RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
        RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)

        frmMain.RibbonPanel1.Enabled = False
        frmMain.RibbonPanel2.Enabled = False
        frmMain.RibbonPanel3.Enabled = False

        frmMain.RibbonControlMain.RecalcLayout()


        swLoad = True

        If Loaded_Jukebox = False Then

            Me.WindowState = FormWindowState.Minimized : Me.Show()

            BuildTree()

            ' The iTunes and WMP copy buttons are shown and enabled only when the program is
            ' available and not deactivated in the settings.
            btn_Kopieren_iTunes.Enabled = avail_iTunes And CUsettings.deaktivieren_iTunes = False
            btn_Kopieren_WMP.Enabled = avail_WMP And CUsettings.deaktivieren_WMP = False
            btn_Kopieren_iTunes.Visible = avail_iTunes And CUsettings.deaktivieren_iTunes = False
            btn_Kopieren_WMP.Visible = avail_WMP And CUsettings.deaktivieren_WMP = False

            swLoad = False
            lbl_Info1_PlayTitle.Text = ""

            lbl_Info1_PlayTitle.Tag = ""

            ' Pause is placed exactly over Play so the two buttons share one spot.
            btn_Pause.Location = btn_Play.Location
            Slider_Pos.SliderTyp = 1

            AddHandler txt_BenutzerSuche.TextBox.KeyDown, AddressOf txt_BenutzerSuche_KeyDown

            Einstellungen_Jukebox_Laden()

            DoNothingOnRowColChange = False

            nSpeakers = Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
            AudioDjStudio1.SetPlayerOutputDevice(0, 0) : AudioDjStudio1.SetPlayerOutputDevice(1, 0)
            ' Player 0 always uses front left, so a second-player speaker equal to front left is
            ' moved to front right to keep the two players apart.
            If CUsettings.Speaker_2nd = enumSpeakers.enumSpeakers_FRONT_LEFT Then CUsettings.Speaker_2nd = enumSpeakers.enumSpeakers_FRONT_RIGHT
            ' The layout depends on the speaker count: 8 or more selects the 7.1 layout, 6 or 7
            ' the 5.1 layout, and 4 or 5 front stereo, all set on both players. Below 4, only
            ' player 0 is set, to mono. For example, 6 speakers select STEREO_BACKSPEAKERS. The
            ' whole block is skipped when DisableREARspeaker is True.
            If CUsettings.DisableREARspeaker = False Then
                If nSpeakers >= 8 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_SURROUND_BACKSPEAKERS) '7.1
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_SURROUND_BACKSPEAKERS) '7.1
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                ElseIf nSpeakers >= 6 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_BACKSPEAKERS) '5.1
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_BACKSPEAKERS) '5.1
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                ElseIf nSpeakers >= 4 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_FRONTSPEAKERS)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_FRONTSPEAKERS)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                Else
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_MONO)
                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                End If
            End If

            ' After the engines are reset, a count below 4 is read again and the same speaker
            ' setup is repeated, so a larger count reported after the reset still takes effect.
            WP.Reset_ADJ_Engines(True, WP_Module1.FirstInitForm.JukeBox)

            If nSpeakers < 4 Then
                nSpeakers = Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
                AudioDjStudio1.SetPlayerOutputDevice(0, 0) : AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                If CUsettings.Speaker_2nd = enumSpeakers.enumSpeakers_FRONT_LEFT Then CUsettings.Speaker_2nd = enumSpeakers.enumSpeakers_FRONT_RIGHT
                If CUsettings.DisableREARspeaker = False Then
                    If nSpeakers >= 8 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_SURROUND_BACKSPEAKERS) '7.1
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_SURROUND_BACKSPEAKERS) '7.1
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    ElseIf nSpeakers >= 6 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_BACKSPEAKERS) '5.1
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_BACKSPEAKERS) '5.1
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    ElseIf nSpeakers >= 4 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_STEREO_FRONTSPEAKERS)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.enumSpeakersConfig_STEREO_FRONTSPEAKERS)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Else
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.enumSpeakersConfig_MONO)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.enumSpeakers_FRONT_LEFT)
                    End If
                End If
            End If
        Else
            ' On a repeat tick this flag is True only until it is cleared a few lines below, after
            ' the window state change.
            DoNothingOnRowColChange = True
        End If

        lbl_CVTT.Text = ""

        Me.WindowState = FormWindowState.Maximized : Me.BringToFront()

        'Sicherstellen das der JukeboxButton sichtbar ist.
        frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Jukebox)

        tmr_WatchJukebox.Enabled = True
        txt_Lyric.Border.Class = ""
        DoNothingOnRowColChange = False

        ' The library selection is reset to row 0 on every tick.
        Bib_SelectedRow = 0

        frmMain.Panel_LoadIndikator.Visible = False

        If Loaded_Jukebox = False Then
            ClearGrid(0) : ClearGrid2(0)

            checkPLnameTextbox()
            LoadComplete = True


            ' Loaded_Jukebox is set before FillGrid, so a later tick skips this first-load block
            ' even if filling the grid is still running or fails.
            Loaded_Jukebox = True
            'Grid FILLEN
            FillGrid()
        End If


        ' The device popup is rebuilt on every tick. The WMP popup is built only when WMP is
        ' usable; otherwise the WMP copy button is disabled.
        BuildGeraetePopup()
        If avail_WMP And CUsettings.deaktivieren_WMP = False Then
            BuildWMPpopup()
        Else

            btn_Kopieren_WMP.Enabled = False
        End If

        GBFunc.SpeicherbedarfMinimieren(False)
        ' The grid that does not have focus is drawn in DimGray, matching the GotFocus handlers
        ' below.
        If isGrid2selected = True Then
            Grid1.ForeColor = Color.DimGray
            Grid2.ForeColor = Color.Black
        Else
            Grid1.ForeColor = Color.Black
            Grid2.ForeColor = Color.DimGray
        End If

        checkRibbonsWidth()
        checkCellImages(True, True)


        ' The gallery is scrolled up ten times and then scrolled to the jukebox button. Any
        ' failure in these calls is ignored, so it cannot stop the load.
        For i As Integer = 0 To 9
            Try
                frmMain.GalleryContainer2.ScrollUp()
            Catch ex As Exception
            End Try
        Next

        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Jukebox)
        Catch ex As Exception

        End Try

        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True

        frmMain.GalleryButton_Jukebox.Checked = True

        tmr_WatchJukebox.Enabled = True

        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True

        frmMain.RibbonControlMain.RecalcLayout()

        Gr1MouseIsDownStart = 0
        Gr1MouseIsDownPlaying = False
        Gr1MouseIsDown = False

        ' JukeboxIsReady becomes True only here, after every step above; it was False for the
        ' whole tick.
        JukeboxIsReady = True

        ' This is a one-shot startup request: the flag is cleared before the Top 50 click handler
        ' is called with no sender or event arguments.
        If StartUp_PlayTop50 Then
            StartUp_PlayTop50 = False : PlayTop50Sofort = True : btn_Top50_Click(Nothing, Nothing)

        End If

    End Sub

    Private Sub Grid1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.GotFocus
        isGrid2selected = False
        Grid1.ForeColor = Color.Black
        Grid2.ForeColor = Color.DimGray
        ' Grid1 runs GridSelectionChange only when ignoreGridSelChange is False, while Grid2's
        ' focus handler always calls it.
        If ignoreGridSelChange = False Then GridSelectionChange()
    End Sub
    Private Sub Grid2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.DoubleClick
        ' Playback starts only when exactly one row is selected, and it is started indirectly:
        ' tmr_PlayStart does the work on its tick.
        If Grid2.Rows.Selected.Count = 1 Then

            tmr_PlayStart.Enabled = True
        End If
    End Sub


    Private Sub Grid2_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Grid2.DragOver

    End Sub

    Private Sub Grid2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid2.GotFocus
        isGrid2selected = True
        Grid1.ForeColor = Color.DimGray
        Grid2.ForeColor = Color.Black
        GridSelectionChange()
    End Sub
End Class
