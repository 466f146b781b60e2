' Drives the opening and closing of the devices window. Load does quick setup: it caches images,
' fills the genre list, disables the action buttons and leaves the window minimized, then starts
' tmr_Load. The timer tick does the heavier work: merging the ribbon, configuring speakers for
' both audio players, setting up the grid, and finally maximizing the window. Loaded_Geraete and
' LoadWasRun decide which steps run again. Load and FormClosing share the usage counters in
' CUsettings.Nutz.Bereich_Geraete: Load stamps StartOpen and adds to Anzahl, and closing turns the
' elapsed time into minutes.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Media
Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Net.Sockets

Imports WMPLib
Imports System.Drawing.Imaging
Imports AudioDjStudio
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.Xml.Serialization

Imports DRAVOVIA
Imports GB_Helper
Imports GB_Helper.GBFunc
Imports GB_Helper.Folders

Imports System.Data.SqlServerCe

Imports Microsoft.Win32
Imports OpenNETCF.Desktop.Communication


#End Region

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form


    Private Sub frm_Geraete_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing Loaded_Geraete means the next tmr_Load tick on a form takes the first-run
        ' branch again: handlers, speaker setup and Einstellungen_Geraete_Laden.
        ActiveFormName = ""
        Loaded_Geraete = False
    End Sub


    Private Sub frm_Geraete_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim x2 As Double

        With AudioDjStudio1
            ' Only player 0's status is checked. If it is stopped, neither player is stopped or
            ' closed here.
            If .GetPlayerStatus(0) <> enumPlayerStatus.psPlayerStopped Then

                ' Each stop and close call has its own empty Try, so a failure on one player does
                ' not skip the calls that follow.
                Try

                    .StopSound(0)
                Catch ex As Exception

                End Try

                Try

                    .StopSound(1)
                Catch ex As Exception

                End Try

                ' Blocks the UI thread for the configured fade-out length after stopping, before
                ' the sounds are closed.
                Thread.Sleep(CUsettings.FadeOutTimeLength)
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

        CUsettings.Nutz.Bereich_Geraete.Closed = Now.ToOADate
        ' StartOpen and Closed are OLE Automation dates in days, so multiplying by 24*60 gives
        ' minutes. For example, 0.0104167 days becomes 15 minutes.
        x2 = (((CUsettings.Nutz.Bereich_Geraete.Closed - CUsettings.Nutz.Bereich_Geraete.StartOpen) * 24) * 60)
        ' Math.Round uses banker's rounding by default. A visit of 29 seconds (0.48 min) becomes
        ' 0, and exactly 0.5 min also becomes 0.
        x2 = Math.Round(x2, 0)
        If x2 = 0 Then
            ' A visit rounding to 0 minutes takes back the +1 added to Anzahl in Load, so very
            ' short visits are not counted and add nothing to the total, minimum or maximum.
            CUsettings.Nutz.Bereich_Geraete.Anzahl = CUsettings.Nutz.Bereich_Geraete.Anzahl - 1
        Else
            CUsettings.Nutz.Bereich_Geraete.GesamtOffen += x2
            ' A MinOffnen of 0 means no minimum has been recorded yet, so the first counted visit
            ' sets it directly.
            If CUsettings.Nutz.Bereich_Geraete.MinOffnen = 0 Then CUsettings.Nutz.Bereich_Geraete.MinOffnen = x2
            If x2 < CUsettings.Nutz.Bereich_Geraete.MinOffnen Then CUsettings.Nutz.Bereich_Geraete.MinOffnen = x2
            If x2 > CUsettings.Nutz.Bereich_Geraete.MaxOffen Then CUsettings.Nutz.Bereich_Geraete.MaxOffen = x2
        End If

    End Sub

    Public Sub frm_Geraete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' LoadWasRun is set further down, after the genre list is filled. Any later Load on the
        ' same instance returns here without touching controls or counters.
        If LoadWasRun Then Exit Sub

        SessionIgnorePlayerID = New ArrayList
        If WinAelterAlsVista Then ScreenFontAendern(Me, True) ' Schriftart anpassen

        Dim x As Integer = Me.FontHeight
        ' Fonts whose height falls outside 14 to 16 pixels are rescaled. For example, a height of
        ' 13 or 17 triggers SchriftGroesseAnpassen.
        If x < 14 Or x > 16 Then SchriftGroesseAnpassen(Me)

        ' RAPI is created only when rapi.dll is in the system folder. Otherwise it stays Nothing,
        ' so code using it must check avail_RAPI first.
        avail_RAPI = System.IO.File.Exists(SystemFolder & "rapi.dll")
        If avail_RAPI Then
            RAPI = New OpenNETCF.Desktop.Communication.RAPI()
        Else
            RAPI = Nothing
        End If

        ' With this set, WinForms throws when a control is touched from a thread other than the UI
        ' thread, so background work has to marshal back to the UI thread.
        Control.CheckForIllegalCrossThreadCalls = True

        setGeraeteLangtexte()
        Me.Text = ""
        Me.MdiParent = frmMain

        ' The form stays minimized during setup. tmr_Load_Tick maximizes it at the end.
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

        imgKeinCoverString = ImageToBase64String(My.Resources.Kein_Cover_110.Clone(), System.Drawing.Imaging.ImageFormat.Png)
        ' Index 0 holds the no-rating image. Indices 1 to 11 follow the rating resources in
        ' ascending order, and btn_BewertPopup2 starts on index 0.
        imgW(0) = My.Resources.WertungKeine
        imgW(1) = My.Resources.Wertung00
        imgW(2) = My.Resources.Wertung05
        imgW(3) = My.Resources.Wertung10
        imgW(4) = My.Resources.Wertung15
        imgW(5) = My.Resources.Wertung20
        imgW(6) = My.Resources.Wertung25
        imgW(7) = My.Resources.Wertung30
        imgW(8) = My.Resources.Wertung35
        imgW(9) = My.Resources.Wertung40
        imgW(10) = My.Resources.Wertung45
        imgW(11) = My.Resources.Wertung50

        ExpandablePanel_ID3Tag.Enabled = False
        ExpandablePanel_ID3Tag.Expanded = False
        WP.BuildFarbMarkierungImages()

        Dim x1 As String = "A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal"
        ' Split on "|" gives one combo item per genre name, each with the same icon. BeginUpdate
        ' and EndUpdate keep the combo from repainting after every added item.
        Dim x8 = Split(x1, "|")
        With cbo_Tag_Genre
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 19
            Dim Zeile As String
            Dim item1 As DevComponents.Editors.ComboItem
            For Each Zeile In x8
                item1 = New DevComponents.Editors.ComboItem
                With item1
                    .Text = Zeile
                    .Image = My.Resources.WMP_Genre_16
                End With
                .Items.Add(item1)
            Next
            .EndUpdate()
        End With

        ' Setting the value to Nothing leaves the year and track fields empty instead of showing
        ' 0.
        num_Tag_Jahr.ValueObject = Nothing
        num_Tag_Track.ValueObject = Nothing

        LoadWasRun = True

        btn_LyricEditieren.Checked = False
        Panel_GeraeteListen.Visible = False
        Panel_GeraeteListen.Dock = DockStyle.None
        Tree1.Visible = True
        Tree1.Dock = DockStyle.Fill

        ' The action buttons start disabled and the ribbon view group is turned off.
        btn_BewertPopup.Enabled = False
        btn_LyricNeuLaden.Enabled = False
        btn_RemoveMusikDateien.Enabled = False
        btn_TagKorrektur.Enabled = False
        btn_KonvertDateien.Enabled = False
        btn_BewertPopup2.Image = imgW(0)
        btn_BewertPopup2.Enabled = False

        btn_Kopieren_CD.Enabled = False
        btn_Kopieren_Export.Enabled = False
        btn_Kopieren_Geraet.Enabled = False
        btn_Kopieren_iTunes.Enabled = False
        btn_Kopieren_WMP.Enabled = False

        btn_Kopieren_iTunes.Visible = avail_iTunes And (CUsettings.deaktivieren_iTunes = False)
        btn_Kopieren_WMP.Visible = avail_WMP And (CUsettings.deaktivieren_WMP = False)

        btn_Dateisuchen.Enabled = False
        btn_ResetPlaycount.Enabled = False
        btn_Play_Top.Enabled = False
        btn_Synchronisieren.Enabled = False

        RibbonBar_Ansicht.Enabled = False
        set_Geraete_VisualStyle()

        ' The rest of the initialisation is deferred to tmr_Load_Tick, so Load can return before
        ' the ribbon, audio and grid setup run.
        tmr_Load.Enabled = True
        txt_BenutzerSuche.Visible = False


        ' Starts one usage session. FormClosing reads StartOpen back and may undo this increment.
        CUsettings.Nutz.Bereich_Geraete.Anzahl = CUsettings.Nutz.Bereich_Geraete.Anzahl + 1
        CUsettings.Nutz.Bereich_Geraete.StartOpen = Now.ToOADate

    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Dim X As String = ""

        ' The timer is switched off first so the tick body runs only once per Enable.
        tmr_Load.Enabled = False

        Arr_RealNames = New ArrayList
        Arr_SortNames = New ArrayList

        frmMain.RibbonControlMain.TitleText = LangTxt(1146)
        frmMain.RibbonControlMain.RecalcLayout()
        txt_BenutzerSuche.Visible = False

        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

        X = ""

        X = LangTxt(1853)
        ' Each color marker shows the user's name for it when one is set, otherwise the default
        ' language text. The same caption goes to both buttons of each pair.
        If CUsettings.Bibliothek.FarbName1 <> "" Then X = CUsettings.Bibliothek.FarbName1
        btn_Markierung_1.Text = X
        btn_Markierung_01.Text = X

        X = LangTxt(1854)
        If CUsettings.Bibliothek.FarbName2 <> "" Then X = CUsettings.Bibliothek.FarbName2
        btn_Markierung_2.Text = X
        btn_Markierung_02.Text = X

        X = LangTxt(1855)
        If CUsettings.Bibliothek.FarbName3 <> "" Then X = CUsettings.Bibliothek.FarbName3
        btn_Markierung_3.Text = X
        btn_Markierung_03.Text = X

        X = LangTxt(1856)
        If CUsettings.Bibliothek.FarbName4 <> "" Then X = CUsettings.Bibliothek.FarbName4
        btn_Markierung_4.Text = X
        btn_Markierung_04.Text = X

        X = LangTxt(1857)
        If CUsettings.Bibliothek.FarbName5 <> "" Then X = CUsettings.Bibliothek.FarbName5
        btn_Markierung_5.Text = X
        btn_Markierung_05.Text = X

        X = LangTxt(1858)
        If CUsettings.Bibliothek.FarbName6 <> "" Then X = CUsettings.Bibliothek.FarbName6
        btn_Markierung_6.Text = X
        btn_Markierung_06.Text = X

        ' When DarfKeinLoad is set, grid, ribbon merge and speaker setup are skipped, but the
        ' window state, timers and navigation below still run.
        If Not DarfKeinLoad Then

            ClearGrid(0)

            GridIsEditieren = False

            RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
            RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)

            ' The main ribbon panels stay disabled while loading. They are switched back on at the
            ' end of this method.
            frmMain.RibbonPanel1.Enabled = False
            frmMain.RibbonPanel2.Enabled = False
            frmMain.RibbonPanel3.Enabled = False
            frmMain.RibbonControlMain.RecalcLayout()


            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Me.Show()

            ' First Run: Daten in Tree anlegen, Headerraster anlegen etc.

            Dim X2 = True
            If Not Loaded_Geraete Then
                btn_Kopieren_iTunes.Visible = avail_iTunes And (CUsettings.deaktivieren_iTunes = False)
                btn_Kopieren_WMP.Visible = avail_WMP And (CUsettings.deaktivieren_WMP = False)

                mnu_Kopie_iTunes.Visible = avail_iTunes And (CUsettings.deaktivieren_iTunes = False)
                mnu_Kopie_WMP.Visible = avail_WMP And (CUsettings.deaktivieren_WMP = False)

                ' SPinited keeps the SharePodLib licence call to once per process.
                If SPinited = False Then
                    SharePodLib.SharePodLib.SetLicence("Erika Beispiel", "YOUR_SHAREPODLIB_LICENCE_KEY")
                    SPinited = True
                End If

                Tree1.Nodes.Clear()

                ClearGrid(0)

                X2 = True

                lbl_Info1_PlayTitle.Text = ""
                lbl_Info1_PlayTitle.Tag = ""

                btn_Pause.Location = btn_Play.Location

                Slider_Pos.SliderTyp = TypeSlider.Pos

                ' The search-box key handlers are attached only on the first-run path. A tick with
                ' Loaded_Geraete already True does not attach them a second time.
                AddHandler txt_BenutzerSuche.TextBox.KeyPress, AddressOf txt_BenutzerSuche_KeyPress
                AddHandler txt_BenutzerSuche.TextBox.KeyDown, AddressOf txt_BenutzerSuche_KeyDown
                AddHandler txt_BenutzerSuche.TextBox.KeyUp, AddressOf txt_BenutzerSuche_KeyUp

                Einstellungen_Geraete_Laden()

                DoNothingOnRowColChange = False

                ' The speaker count is taken as an absolute value. The ladder below then picks a
                ' configuration: 8 or more gives 3, 6 or 7 gives 2, 4 or 5 gives 1, fewer gives 0.
                ' For example, with 6 speakers both players get config 2, player 0 plays Front and
                ' player 1 plays Speaker_2nd.
                nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
                AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                ' A Speaker_2nd of 0 means unset and falls back to FrontRear.
                If CUsettings.Speaker_2nd = 0 Then CUsettings.Speaker_2nd = enumSpeakers.FrontRear
                If Not CUsettings.DisableREARspeaker Then

                    If nSpeakers >= 8 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, 3)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, 3)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 6 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, 2)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, 2)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 4 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, 1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, 1)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Else
                        AudioDjStudio1.SetOutputSpeakersConfig(0, 0)
                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                    End If
                End If

                WP.Reset_ADJ_Engines(True, FirstInitForm.Greaete)

                ' After the engine reset, a count below 4 is read and applied again with the same
                ' ladder, so a different count reported after the reset takes effect.
                If nSpeakers < 4 Then

                    nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))

                    AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                    AudioDjStudio1.SetPlayerOutputDevice(1, 0)

                    If CUsettings.Speaker_2nd = 0 Then CUsettings.Speaker_2nd = enumSpeakers.FrontRear
                    If Not CUsettings.DisableREARspeaker Then

                        If nSpeakers >= 8 Then
                            AudioDjStudio1.SetOutputSpeakersConfig(0, 3)
                            AudioDjStudio1.SetOutputSpeakersConfig(1, 3)
                            AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                            AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                        ElseIf nSpeakers >= 6 Then
                            AudioDjStudio1.SetOutputSpeakersConfig(0, 2)
                            AudioDjStudio1.SetOutputSpeakersConfig(1, 2)
                            AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                            AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                        ElseIf nSpeakers >= 4 Then
                            AudioDjStudio1.SetOutputSpeakersConfig(0, 1)
                            AudioDjStudio1.SetOutputSpeakersConfig(1, 1)
                            AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                            AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        Else
                            AudioDjStudio1.SetOutputSpeakersConfig(0, 0)
                            AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.Front)
                        End If
                    End If

                End If

            Else
                ' On a repeat tick, row and column change handlers are muted while
                ' MoveColsUserSetting reorders the columns. The flag is cleared again further
                ' down.
                DoNothingOnRowColChange = True
            End If

            MoveColsUserSetting()

            If X2 Then tmr_StartLoad.Enabled = True
        End If

        ActiveFormName = Me.Name

        lbl_CVTT.Text = ""

        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.BringToFront()

        ' From here on the window is in its shown state. Loaded_Geraete makes the next tick skip
        ' the first-run block.
        LoadComplete = True

        frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Geraete)

        tmr_WatchGeraete.Enabled = True

        txt_Lyric.Border.Class = ""

        frmMain.Panel_LoadIndikator.Visible = False

        Loaded_Geraete = True

        DoNothingOnRowColChange = False
        ' The selected-row tracker restarts at row 0 after every load.
        Bib_SelectedRow = 0

        txt_BenutzerSuche.Visible = False

        ' The WMP popup is built only when WMP is available and not disabled in the settings.
        ' Otherwise its copy button is disabled.
        If avail_WMP And (CUsettings.deaktivieren_WMP = False) Then BuildWMPpopup() Else btn_Kopieren_WMP.Enabled = False

        ' Up to ten scroll-ups bring the gallery back to its start before scrolling to the devices
        ' button. Each call is wrapped in its own Try, so a gallery error does not stop the rest
        ' of the load.
        For i As Integer = 0 To 9
            Try

                frmMain.GalleryContainer2.ScrollUp()
            Catch ex As Exception

            End Try
        Next

        Try

            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Geraete)

        Catch ex As Exception

        End Try


        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True
        frmMain.GalleryButton_Geraete.Checked = True

        tmr_WatchGeraete.Enabled = True

        ' Ribbon widths are checked before the main panels are re-enabled and the layout is
        ' recalculated.
        checkRibbonsWidth()


        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True
        frmMain.RibbonControlMain.RecalcLayout()


    End Sub


End Class
