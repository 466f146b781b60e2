' Runs the library window's lifecycle. Load does the quick setup (fonts, form placement, genre
' list, usage counter) and starts tmr_Load. Its tick does the heavy work: it merges the ribbon
' bars, labels the six colour markings and, on the first load only, builds the tree, sets up the
' audio speaker layout and fills the grid. FormClosing stops both players and adds the minutes the
' window was open to the usage statistics. BuildWMPpopup fills the Windows Media Player copy
' button with menu entries, and Add_WMP_Click acts on the clicked entry by its Tag.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Rendering
Imports System.Math
Imports System.Threading
Imports System.Data.OleDb
Imports AudioDjStudio
Imports C1.Win.C1FlexGrid
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports Microsoft.WindowsAPICodePack
Imports Microsoft.WindowsAPICodePack.Dialogs.Controls
Imports iTunesLib
Imports System.Drawing
Imports DevComponents.Editors


Partial Public Class frm_Bibliothek
    Inherits Form

#Region "Events"

    Private Sub frm_Bibliothek_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' err_x only keeps the last exception; each stop and close call has its own Try so that
        ' one failing call does not skip the others.
        Dim err_x As Exception
        Dim tagDiff As Double

        With AudioDjStudio1
            ' Only player 0's status is checked; if it is already stopped, player 1 is neither
            ' stopped nor closed here.
            If .GetPlayerStatus(0) <> enumPlayerStatus.aDJPlayerStatusStopped Then
                Try
                    .StopSound(0)
                Catch ex As Exception
                    err_x = ex
                End Try
                Try
                    .StopSound(1)
                Catch ex As Exception
                    err_x = ex
                End Try
                ' Blocks the UI thread for FadeOutTimeLength milliseconds so the fade-out started
                ' by StopSound can finish before the sounds are closed.
                Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try
                    .CloseSound(0)
                Catch ex As Exception
                    err_x = ex
                End Try
                Try
                    .CloseSound(1)
                Catch ex As Exception
                    err_x = ex
                End Try
            End If
        End With

        With CUsettings.Nutz.Bereich_Bilbiothek
            .Closed = Now.ToOADate
            ' OADate values count days, so the difference times 24*60 gives minutes. Example:
            ' StartOpen 0.5000 and Closed 0.5104 give 0.0104*1440 ≈ 14.98, rounded to 15.
            tagDiff = Math.Round((.Closed - .StartOpen) * 24 * 60, 0)
            ' A session under half a minute rounds to 0. The open that Load counted in Anzahl is
            ' taken back, and the totals, minimum and maximum are left unchanged.
            If tagDiff = 0 Then
                .Anzahl = .Anzahl - 1
                Exit Sub
            End If
            CUsettings.Nutz.Bereich_Bilbiothek.GesamtOffen += tagDiff
            ' A MinOffnen of 0 means no minimum is recorded yet, so the first non-zero session
            ' sets it.
            If CUsettings.Nutz.Bereich_Bilbiothek.MinOffnen = 0 Then CUsettings.Nutz.Bereich_Bilbiothek.MinOffnen = tagDiff
            If tagDiff < CUsettings.Nutz.Bereich_Bilbiothek.MinOffnen Then CUsettings.Nutz.Bereich_Bilbiothek.MinOffnen = tagDiff
            If tagDiff > CUsettings.Nutz.Bereich_Bilbiothek.MaxOffen Then CUsettings.Nutz.Bereich_Bilbiothek.MaxOffen = tagDiff
        End With

    End Sub

    Sub frm_Bibliothek_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' LoadWasRun is set below, so any later Load event returns at once, and the open counter
        ' and StartOpen are not touched again.
        If LoadWasRun Then Exit Sub

        ' Turns on the WinForms check that throws when a control is used from a thread other than
        ' the one that created it.
        CheckForIllegalCrossThreadCalls = True
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, True)
        ' Fonts whose height is outside 14 to 16 pixels are rescaled.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)

        setBiblioLangTexte()

        Me.Text = ""
        Me.MdiParent = frmMain
        ' The form stays minimized as an MDI child of frmMain until the tmr_Load tick maximizes
        ' it.
        Me.WindowState = FormWindowState.Minimized
        ' The placeholder cover is kept as a Base64 PNG string, made from a clone of the resource
        ' image.
        imgKeinCoverString = ImageToBase64String(My.Resources.Kein_Cover_110.Clone, Imaging.ImageFormat.Png)

        WP.BuildFarbMarkierungImages()

        ' The genres are split on '|', and each entry becomes a combo item's text exactly as
        ' written here.
        Dim arr_Genre() As String = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|")
        Dim ComboItem1 As DevComponents.Editors.ComboItem

        With cbo_Tag_Genre
            ' BeginUpdate/EndUpdate hold off repainting while the items are added.
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 19
            For Each Genre As String In arr_Genre
                ComboItem1 = New DevComponents.Editors.ComboItem With {
                    .Text = Genre,
                    .Image = My.Resources.WMP_Genre_16}
                .Items.Add(ComboItem1)
            Next
            .EndUpdate()
        End With

        ' Setting ValueObject to Nothing leaves the year and track inputs empty instead of showing
        ' 0.
        num_Tag_Jahr.ValueObject = Nothing
        num_Tag_Track.ValueObject = Nothing

        RibbonBar_Ansicht.Enabled = False
        LoadWasRun = True
        btn_LyricEditieren.Checked = False

        ' The WinForms timer only ticks through the message loop, so the lines below (visual style
        ' and usage counters) always run before tmr_Load_Tick.
        tmr_Load.Enabled = True ' >>>>> weiter im EVENT von tmr_Load


        set_Bibliothek_VisualStyle()

        ' Anzahl counts how often the window was opened; FormClosing uses StartOpen to work out
        ' the session length.
        With CUsettings.Nutz.Bereich_Bilbiothek
            .Anzahl += 1
            .StartOpen = Now.ToOADate
        End With

    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick

        ' The timer is switched off first so that the setup runs once per Load.
        tmr_Load.Enabled = False
        arr_RealNames = New ArrayList
        arr_SortNames = New ArrayList

        frmMain.RibbonControlMain.TitleText = LangTxt(1142)
        frmMain.RibbonControlMain.RecalcLayout()

        Me.WindowState = FormWindowState.Minimized

        GridIsEditieren = False
        ' The form's ribbon bars are merged into the main ribbon tab. The main panels stay
        ' disabled until the end of this method turns them back on.
        RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
        RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)
        frmMain.RibbonPanel1.Enabled = False
        frmMain.RibbonPanel2.Enabled = False
        frmMain.RibbonPanel3.Enabled = False
        frmMain.RibbonControlMain.RecalcLayout()

        Dim FarbName As String

        Dim AdID As Boolean

        ' Each of the six colour markings gets either its language default (LangTxt 1853 to 1858)
        ' or the user's own non-empty name. That name goes to tree node COLO1 to COLO6 and to two
        ' buttons.
        FarbName = ""
        FarbName = LangTxt(1853)
        If CUsettings.Bibliothek.FarbName1 <> "" Then FarbName = CUsettings.Bibliothek.FarbName1
        ' Any exception from finding or renaming the tree node is ignored, so the two buttons are
        ' still labelled.
        Try
            Tree1.FindNodeByName("COLO1").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_1.Text = FarbName
        btn_Markierung_01.Text = FarbName

        FarbName = LangTxt(1854)
        If CUsettings.Bibliothek.FarbName2 <> "" Then FarbName = CUsettings.Bibliothek.FarbName2
        Try
            Tree1.FindNodeByName("COLO2").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_2.Text = FarbName
        btn_Markierung_02.Text = FarbName

        FarbName = LangTxt(1855)
        If CUsettings.Bibliothek.FarbName3 <> "" Then FarbName = CUsettings.Bibliothek.FarbName3
        Try
            Tree1.FindNodeByName("COLO3").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_3.Text = FarbName
        btn_Markierung_03.Text = FarbName

        FarbName = LangTxt(1856)
        If CUsettings.Bibliothek.FarbName4 <> "" Then FarbName = CUsettings.Bibliothek.FarbName4
        Try
            Tree1.FindNodeByName("COLO4").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_4.Text = FarbName
        btn_Markierung_04.Text = FarbName

        FarbName = LangTxt(1857)
        If CUsettings.Bibliothek.FarbName5 <> "" Then FarbName = CUsettings.Bibliothek.FarbName5
        Try
            Tree1.FindNodeByName("COLO5").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_5.Text = FarbName
        btn_Markierung_05.Text = FarbName

        FarbName = LangTxt(1858)
        If CUsettings.Bibliothek.FarbName6 <> "" Then FarbName = CUsettings.Bibliothek.FarbName6
        Try
            Tree1.FindNodeByName("COLO6").Text = FarbName
        Catch ex As Exception

        End Try

        btn_Markierung_6.Text = FarbName
        btn_Markierung_06.Text = FarbName

        AdID = True

        ' The first load builds everything. Later ticks only set DoNothingOnRowColChange, so grid
        ' row and column events are ignored.
        If Loaded_Bibliothek = False Then

            Me.WindowState = FormWindowState.Minimized
            Me.Show()
            ClearGrid(0)

            BuildTree()

            ' The iTunes and WMP copy commands are enabled and shown only when the player is
            ' available and not switched off in the settings.
            btn_Kopieren_iTunes.Enabled = (avail_iTunes And CUsettings.deaktivieren_iTunes = False)
            btn_Kopieren_WMP.Enabled = (avail_WMP And CUsettings.deaktivieren_WMP = False)
            btn_Kopieren_iTunes.Visible = (avail_iTunes And CUsettings.deaktivieren_iTunes = False)
            btn_Kopieren_WMP.Visible = (avail_WMP And CUsettings.deaktivieren_WMP = False)
            mnu_Kopie_iTunes.Visible = (avail_iTunes And CUsettings.deaktivieren_iTunes = False)
            mnu_Kopie_WMP.Visible = (avail_WMP And CUsettings.deaktivieren_WMP = False)

            AdID = False

            lbl_Info1_PlayTitle.Text = ""
            lbl_Info1_PlayTitle.Tag = ""
            ' Pause sits exactly over Play, so both use the same spot.
            Me.btn_Pause.Location = Me.btn_Play.Location

            Slider_Pos.SliderTyp = 1

            ' The key handlers are attached to the inner TextBox inside the first-load branch, so
            ' they are added only once.
            AddHandler txt_BenutzerSuche.TextBox.KeyPress, AddressOf txt_BenutzerSuche_KeyPress
            AddHandler txt_BenutzerSuche.TextBox.KeyDown, AddressOf txt_BenutzerSuche_KeyDown
            AddHandler txt_BenutzerSuche.TextBox.KeyUp, AddressOf txt_BenutzerSuche_KeyUp

            Einstellungen_Biblio_Laden()

            DoNothingOnRowColChange = False

            ' Abs is used because the engine's speaker count is taken as a magnitude here.
            nSpeakers = Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
            AudioDjStudio1.SetPlayerOutputDevice(0, 0)
            AudioDjStudio1.SetPlayerOutputDevice(1, 0)
            ' The second player may not use both channels, so "both" is changed to the right
            ' channel.
            If CUsettings.Speaker_2nd = enumSpeakers.aDJSpeakerBoth Then CUsettings.Speaker_2nd = enumSpeakers.aDJSpeakerRight

            ' Layout by speaker count: 8 or more gives 7.1, 6 or 7 gives 5.1, and 4 or 5 gives
            ' quadro, set on both players; fewer gives stereo on player 0 only. Example: 6
            ' speakers give 5.1, with player 0 on both channels and player 1 on Speaker_2nd.
            If CUsettings.DisableREARspeaker = False Then
                If nSpeakers >= 8 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfig7_1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfig7_1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 6 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfig5_1)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfig5_1)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                ElseIf nSpeakers >= 4 Then
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfigQuadro)
                    AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfigQuadro)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                    AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                Else
                    AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfigStereoTopology)

                    AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)

                End If
            End If

            ' After the engines are reset, a count under 4 is read again and the same layout rules
            ' are applied, so the reset engine may end up with a wider layout.
            WP.Reset_ADJ_Engines(True, FirstInitForm.Bibliothek)
            If nSpeakers < 4 Then

                nSpeakers = Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
                AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                If CUsettings.Speaker_2nd = enumSpeakers.aDJSpeakerBoth Then CUsettings.Speaker_2nd = enumSpeakers.aDJSpeakerRight

                If CUsettings.DisableREARspeaker = False Then
                    If nSpeakers >= 8 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfig7_1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfig7_1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 6 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfig5_1)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfig5_1)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    ElseIf nSpeakers >= 4 Then
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfigQuadro)
                        AudioDjStudio1.SetOutputSpeakersConfig(1, enumSpeakersConfig.aDJSpeakerConfigQuadro)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)
                        AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)

                    Else
                        AudioDjStudio1.SetOutputSpeakersConfig(0, enumSpeakersConfig.aDJSpeakerConfigStereoTopology)

                        AudioDjStudio1.SetPlayerSpeaker(0, enumSpeakers.aDJSpeakerBoth)

                    End If
                End If
            End If

        Else
            DoNothingOnRowColChange = True
        End If

        lbl_CVTT.Text = ""

        Me.WindowState = FormWindowState.Maximized
        Me.BringToFront()

        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Bibliothek)
        Catch ex As Exception

        End Try



        tmr_WatchBibliothek.Enabled = True
        txt_Lyric.Border.Class = ""
        frmMain.Panel_LoadIndikator.Visible = False

        ' Loaded_Bibliothek is still False here on the first load. The flags are set before
        ' FillGrid so that the grid fills with row events active and row 0 selected.
        If Loaded_Bibliothek = False Then
            LoadComplete = True
            Loaded_Bibliothek = True
            DoNothingOnRowColChange = False
            Bib_SelectedRow = 0
            FillGrid()
        End If

        ' The device popup and the WMP popup are rebuilt on every tick, so they pick up newly
        ' added devices and playlists.
        BuildGeraetePopup()
        If avail_WMP And CUsettings.deaktivieren_WMP = False Then
            BuildWMPpopup()
        Else
            btn_Kopieren_WMP.Enabled = False
        End If


        checkRibbonsWidth()
        checkCellImages()


        ' Scrolling the gallery up ten times gives it a known start position before EnsureVisible
        ' brings the library button into view.
        For lcn As Integer = 0 To 9
            Try
                frmMain.GalleryContainer2.ScrollUp()
            Catch ex As Exception

            End Try
        Next

        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_Bibliothek)
        Catch ex As Exception

        End Try

        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True
        frmMain.GalleryButton_Bibliothek.Checked = True

        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True
        frmMain.RibbonControlMain.RecalcLayout()

        If StartUp_Musikhinzufuegen Then

            ' The start-up request is cleared before the search is called, so it runs only once.
            StartUp_Musikhinzufuegen = False

            btn_MusikSuchen_Click(Nothing, Nothing)


        End If

    End Sub

#End Region


#Region "Sonstige Sachen"

    Private Sub BuildWMPpopup()
        btn_Kopieren_WMP.SubItems.Clear()

        ' One WindowsMediaPlayer instance is created on first use and reused on later rebuilds.
        If WMPlayer Is Nothing Then WMPlayer = New WMPLib.WindowsMediaPlayer

        ' The first entry has an empty Tag, which Add_WMP_Click treats as "add to the current
        ' playlist".
        Dim mnuNew As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem()
        With mnuNew
            .ButtonStyle = eButtonStyle.ImageAndText
            .Tag = ""
            .Text = LangTxt(1465) 'Zur aktuellen Wiedergabe-/ Titelliste hinzufügen
            .Image = My.Resources.WMP_Playlist_16
        End With
        AddHandler mnuNew.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(mnuNew)

        Dim I As Integer = 0
        Dim PLCount As Integer = 0
        Dim pl As WMPLib.IWMPPlaylist
        Dim playListType As String = ""
        Dim mnu As DevComponents.DotNetBar.ButtonItem
        Dim imX As Integer

        With WMPlayer

            PLCount = 0
            Try
                ' If the playlists cannot be counted, PLCount stays 0 and no playlist entries are
                ' added.
                PLCount = CType(WMPlayer, WMPLib.IWMPPlayer4).playlistCollection.getAll().count
            Catch ex As Exception

            End Try


            For imX = 0 To PLCount - 1

                pl = Nothing
                Try
                    pl = CType(WMPlayer, WMPLib.IWMPPlayer4).playlistCollection.getAll().Item(imX)
                Catch ex As Exception

                End Try

                If pl Is Nothing = False Then

                    playListType = ""
                    Try
                        playListType = Trim(LCase(pl.getItemInfo("PlaylistType").ToString))
                    Catch ex As Exception

                    End Try

                    ' Only playlists whose trimmed, lower-cased type is wpl or m3u are listed; a
                    ' type that cannot be read becomes "" and is skipped.
                    If playListType = "wpl" Or playListType = "m3u" Then

                        mnu = New DevComponents.DotNetBar.ButtonItem()
                        With mnu
                            If I = 0 Then .BeginGroup = True
                            I += 1
                            .ButtonStyle = eButtonStyle.ImageAndText
                            ' The playlist name is stored in Tag and later passed to
                            ' AddTheFilesToWMP as the target.
                            .Tag = pl.name
                            .Image = My.Resources.WMP_Playlist_16
                            .Text = pl.name
                        End With
                        AddHandler mnu.Click, AddressOf Add_WMP_Click
                        btn_Kopieren_WMP.SubItems.Add(mnu)

                    End If
                End If

            Next

        End With

        Dim mnuNewPlaylist As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem()
        With mnuNewPlaylist
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            ' This sentinel Tag makes Add_WMP_Click ask for a name and create a new playlist.
            .Tag = "***NEUEPLAYLIST***"
            .Text = LangTxt(1468) 'Neue Wiedergabeliste (aus markierten Titeln)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler mnuNewPlaylist.Click, AddressOf Add_WMP_Click
        btn_Kopieren_WMP.SubItems.Add(mnuNewPlaylist)

    End Sub

    Private Sub Add_WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender's Tag decides the target: "" for the current playlist, the sentinel for a new
        ' playlist, and anything else as the name of an existing playlist.
        Dim Tag As String = CStr(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag)
        Select Case Tag
            Case ""
                AddTheFilesToWMP("")
            Case "***NEUEPLAYLIST***"
                ' The shared field is cleared before the dialog and read after OK as the new name,
                ' so a name left from an earlier dialog is not reused.
                ResultNeuePlaylist = ""

                Using F As Form = New frm_PlaylistNeuName
                If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    Tag = ResultNeuePlaylist

                    ' The playlist is created and named first, then the files are added to it by
                    ' that name, and the popup is rebuilt so the new playlist shows in the menu.
                    Dim PL As WMPLib.IWMPPlaylist = CType(WMPlayer, WMPLib.IWMPPlayer4).playlistCollection.newPlaylist(Tag)
                    PL.name = Tag

                    AddTheFilesToWMP(Tag)
                    BuildWMPpopup()

                End If
                End Using
            Case Else
                AddTheFilesToWMP(Tag)
        End Select
    End Sub

#End Region


End Class
