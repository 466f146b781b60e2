' Opening and closing the iTunes view. Load does the one-time form setup, guarded by LoadWasRun,
' and arms tmr_Load. The timer tick then does the heavy work: it merges the ribbon bars into the
' main form, configures the audio engine's speakers, compares the library XML timestamp, loads the
' playlists, restores the last playlist and builds the device and WMP popups. FormClosing stops
' playback and turns the StartOpen timestamp set in Load into usage statistics. FormClosed resets
' the main window's iTunes buttons and may reopen another loaded area, steered by the shared
' Loaded_* flags.
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports GB_Helper
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Threading
Imports AudioDjStudio
Imports iTunesLib
Imports WMPLib
Imports DevComponents.Editors
Imports System.Drawing.Drawing2D
Imports SQLDMO


Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

#Region "Felder"

#End Region

#Region "FormEvents"

    ''' <summary>
    ''' Runs after FormClosing. Clearing Loaded_iTunes and ActiveFormName makes the main form treat
    ''' the iTunes area as closed before the default icons are restored.
    ''' </summary>
    Private Sub frm_iTunes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Loaded_iTunes = False
        ActiveFormName = ""

        With frmMain
            .BubbleButton_iTunes.TagString = ""

            .BubbleButton_iTunes.Image = My.Resources.iTunes_32
            .BubbleButton_iTunes.ImageLarge = My.Resources.iTunes_48

            .BubbleButton_iTunes.TagString = ""

            .GalleryButton_iTunes.Image = My.Resources.iTunes_24

            ' The bubble bar lays itself out again so the swapped images take effect.
            .BubbleBar1.RecalcLayout()

            ' Reopens at most one other area, the first loaded one in the fixed order CDs,
            ' Bibliothek, Geraete, Jukebox, WMP. When the flag is set, a caller can close this
            ' form without switching to another area.
            If BeiFrmiTunesClose_KeinAnderenOeffnen = False Then
                If Loaded_CDs = True Then
                    .open_CDs()

                ElseIf Loaded_Bibliothek = True Then
                    .open_Bibliothek()

                ElseIf Loaded_Geraete = True Then
                    .open_Geraete()

                ElseIf Loaded_Jukebox = True Then
                    .open_Jukebox()

                ElseIf Loaded_WMP = True Then
                    .open_WMP()
                End If
            End If
            ' The flag is one-shot: it is reset so the next close falls back to reopening another
            ' area.
            BeiFrmiTunesClose_KeinAnderenOeffnen = False
        End With


    End Sub

    ''' <summary>
    ''' Both players (0 and 1) are stopped only when player 0 reports a sound. Each call is wrapped
    ''' on its own, so one failing call does not skip the rest. The thread sleeps for the configured
    ''' fade-out length in milliseconds before the sounds are closed.
    ''' </summary>
    Private Sub frm_iTunes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        With AudioDjStudio1
            If .GetPlayerStatus(0) <> enumPlayerStatus.adjPS_NoSound Then
                Try : .StopSound(0) : Catch : End Try
                Try : .StopSound(1) : Catch : End Try
                System.Threading.Thread.Sleep(CUsettings.FadeOutTimeLength)
                Try : .CloseSound(0) : Catch : End Try
                Try : .CloseSound(1) : Catch : End Try
            End If
        End With

        ' Closed and StartOpen are OLE Automation dates counted in days, so the difference times
        ' 24*60 gives minutes. Example: 0.01 days gives 14.4, which rounds to 14 minutes.
        CUsettings.Nutz.Bereich_iTunes.Closed = Now.ToOADate    'Variant

        Dim mins As Double
        mins = Math.Round((CUsettings.Nutz.Bereich_iTunes.Closed - CUsettings.Nutz.Bereich_iTunes.StartOpen) * 24 * 60, 0)

        ' A session that rounds to 0 minutes (roughly half a minute or less) is taken back out of
        ' the open count that Load incremented, so very short visits are not counted.
        If mins = 0 Then
            CUsettings.Nutz.Bereich_iTunes.Anzahl = CUsettings.Nutz.Bereich_iTunes.Anzahl - 1
        Else
            CUsettings.Nutz.Bereich_iTunes.GesamtOffen = CUsettings.Nutz.Bereich_iTunes.GesamtOffen + mins
            ' A MinOffnen of 0 means no minimum has been recorded yet, so the first non-zero
            ' session seeds it. After that, the following check can only lower it.
            If CUsettings.Nutz.Bereich_iTunes.MinOffnen = 0 Then
                CUsettings.Nutz.Bereich_iTunes.MinOffnen = mins
            End If
            If mins < CUsettings.Nutz.Bereich_iTunes.MinOffnen Then
                CUsettings.Nutz.Bereich_iTunes.MinOffnen = mins
            End If
            If mins > CUsettings.Nutz.Bereich_iTunes.MaxOffen Then
                CUsettings.Nutz.Bereich_iTunes.MaxOffen = mins
            End If
        End If

    End Sub

    ''' <summary>
    ''' Public, so it can be called from outside as well. The LoadWasRun guard makes every call
    ''' after the first a no-op. The heavy work is deferred to tmr_Load so the form exists before
    ''' that work runs.
    ''' </summary>
    Public Sub frm_iTunes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'config sollte gelesen sein !

        If LoadWasRun = False Then
            If WinAelterAlsVista = True Then GBFunc.ScreenFontAendern(Me, True)
            ' Any font height outside the range 14 to 16 triggers a size adjustment of the form.
            If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GBFunc.SchriftGroesseAnpassen(Me)

            Call setiTunesLangTexte()

            Me.Text = ""
            Me.MdiParent = frmMain
            Me.WindowState = FormWindowState.Minimized


            ' imgW maps a rating index to its image: index 0 is "no rating", then 1 to 11 step
            ' through Wertung00 to Wertung50. Example: index 3 is Wertung10.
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
            ' The no-cover image is cloned and kept as Base64 PNG text, so it can be used wherever
            ' cover art is handled as a string.
            imgKeinCoverString = ImageToBase64String(DirectCast(My.Resources.Kein_Cover_110.Clone(), Image), System.Drawing.Imaging.ImageFormat.Png)

            Me.lbl_Groesse.Text = ""
            Me.lbl_OrdnerInfo.Text = ""

            Me.btn_LyricEditieren.Checked = False

            Me.set_iTunes_VisualStyle()

            'Genres
            Dim xGeneres() As String = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|")
            ' BeginUpdate/EndUpdate suppress redrawing while the genre list is filled. Each entry
            ' gets the same genre icon.
            With cbo_Tag_Genre
                .BeginUpdate()
                .Items.Clear()
                .ItemHeight = 19
                For Each mString As String In xGeneres
                    Dim mCombo As ComboItem = New ComboItem

                    With mCombo
                        .Text = mString
                        .Image = My.Resources.WMP_Genre_16
                    End With

                    cbo_Tag_Genre.Items.Add(mCombo)
                Next
                .EndUpdate()
            End With

            ' Setting ValueObject to Nothing leaves the year and track inputs empty instead of
            ' showing a number.
            num_Tag_Jahr.ValueObject = Nothing
            num_Tag_Track.ValueObject = Nothing


            ' The timer continues loading after Load returns. Setting LoadWasRun here keeps a
            ' repeated Load from re-arming it.
            Me.tmr_Load.Enabled = True
            Me.LoadWasRun = True
            Me.lbl_Info2.Text = ""
            Me.lbl_Info2.Visible = True

            ' The open counter rises on each first load; FormClosing undoes this for zero-minute
            ' sessions. StartOpen is the base for the duration computed there.
            CUsettings.Nutz.Bereich_iTunes.Anzahl = CUsettings.Nutz.Bereich_iTunes.Anzahl + 1
            CUsettings.Nutz.Bereich_iTunes.StartOpen = Now.ToOADate    'Variant

        End If

    End Sub

    ''' <summary>
    ''' The timer disables itself first so the tick runs once each time it is armed.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Me.tmr_Load.Enabled = False

        Arr_RealNames = New ArrayList
        Arr_SortNames = New ArrayList


        frmMain.RibbonControlMain.TitleText = LangTxt(1145)
        frmMain.RibbonControlMain.RecalcLayout()

        Me.GridIsEditieren = False

        Me.WindowState = FormWindowState.Minimized


        ' The form's ribbon bars are merged into the main ribbon tab named RibbonTabItem1. The
        ' main panels stay disabled until the end of this tick.
        Me.RibbonBarMergeContainer1.MergeIntoRibbonTabItemName = "RibbonTabItem1"
        Me.RibbonBarMergeContainer1.MergeRibbonBars(frmMain.RibbonControlMain)

        frmMain.RibbonPanel1.Enabled = False
        frmMain.RibbonPanel2.Enabled = False
        frmMain.RibbonPanel3.Enabled = False

        frmMain.RibbonControlMain.RecalcLayout()


        ' This block runs only while the area is not yet marked as loaded. Loaded_iTunes is set
        ' further down.
        If Loaded_iTunes = False Then
            Me.WindowState = FormWindowState.Minimized
            Me.Show()

            Me.lbl_Info1_PlayTitle.Text = ""
            Me.lbl_Info1_PlayTitle.Tag = ""
            ' The pause button is placed exactly over the play button so both occupy the same
            ' spot.
            Me.btn_Pause.Location = Me.btn_Play.Location
            Me.Slider_Pos.SliderTyp = 1

            With Me.mnu_Kopie_WMP
                .Visible = avail_WMP And CUsettings.deaktivieren_WMP = False
            End With

            ClearGrid(0)
            Call Einstellungen_iTunes_Laden()

            ' Speaker setup happens only when iTunes is available and not deactivated in the
            ' settings.
            If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
                If iTunesLib_Inited = False Then WP.init_iTunesLib(False)

                ' Abs makes the channel count non-negative before the threshold checks below.
                nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))

                Me.AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                Me.AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                ' Player 1 must not share front-left with player 0, so a stored FL is moved to FR.
                If CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.adjSPKR_FL Then CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.adjSPKR_FR
                ' Channel count picks the layout: 8 or more gives 7.1, 6 or more gives 5.1, 4 or
                ' more gives quad, with player 1 routed to Speaker_2nd. Example: 6 channels
                ' selects 5.1. Below 4, only player 0 is configured, as stereo.
                If CUsettings.DisableREARspeaker = False Then
                    If nSpeakers >= 8 Then
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_7Point1)
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_7Point1)
                        Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                        Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    ElseIf nSpeakers >= 6 Then
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_5Point1)
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_5Point1)
                        Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                        Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    ElseIf nSpeakers >= 4 Then
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_Quad)
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_Quad)
                        Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                        Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                    Else
                        Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_StereoSpeakers)
                        Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                    End If
                End If

                ' The engines are reset after the speaker configuration has been applied.
                WP.Reset_ADJ_Engines(True, FirstInitForm.iTunes)

                ' The same speaker selection as above is repeated here. When 4 or more channels
                ' were found at first, this repeat is skipped.
                If nSpeakers < 4 Then    'erneut Speaker prüfen (bei treibern mit mehr Kanälen erfolgt erkennung erst beim erneuten original Aufruf)
                    nSpeakers = Math.Abs(AudioDjStudio1.GetOutputSpeakersCount(0))
                    Me.AudioDjStudio1.SetPlayerOutputDevice(0, 0)
                    Me.AudioDjStudio1.SetPlayerOutputDevice(1, 0)
                    If CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.adjSPKR_FL Then CUsettings.Speaker_2nd = AudioDjStudio.enumSpeakers.adjSPKR_FR
                    If CUsettings.DisableREARspeaker = False Then
                        If nSpeakers >= 8 Then
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_7Point1)
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_7Point1)
                            Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                            Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        ElseIf nSpeakers >= 6 Then
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_5Point1)
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_5Point1)
                            Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                            Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        ElseIf nSpeakers >= 4 Then
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_Quad)
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(1, AudioDjStudio.enumSpeakersConfig.adjSSC_Quad)
                            Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                            Me.AudioDjStudio1.SetPlayerSpeaker(1, CUsettings.Speaker_2nd)
                        Else
                            Me.AudioDjStudio1.SetOutputSpeakersConfig(0, AudioDjStudio.enumSpeakersConfig.adjSSC_StereoSpeakers)
                            Me.AudioDjStudio1.SetPlayerSpeaker(0, AudioDjStudio.enumSpeakers.adjSPKR_FL)
                        End If
                    End If
                End If
            End If

            ' Repeated outside the audio branch because the library object is needed here even
            ' when speaker setup was skipped.
            If iTunesLib_Inited = False Then WP.init_iTunesLib(False)
            Dim Xlibxmlpath As String = ACA_iTunes.LibraryXMLPath
            Dim xfileinfo As New System.IO.FileInfo(Xlibxmlpath)

            ' 0.0025 days is 3.6 minutes. If the library XML was written within that window of the
            ' stored date, the session counts as synced; otherwise the new date is stored and
            ' SessionSynced is left unchanged.
            If (Math.Abs(xfileinfo.LastWriteTime.ToOADate - CUsettings.iTunes.iTunesLibDBdate)) < 0.0025 Then
                SessionSynced = True
            Else
                CUsettings.iTunes.iTunesLibDBdate = xfileinfo.LastWriteTime.ToOADate
            End If
        End If

        ' Playlists are loaded on every tick, not only on the first open.
        Load_iTunes_Playlists(False)

        Me.lbl_CVTT.Text = ""
        Me.WindowState = FormWindowState.Maximized
        Me.BringToFront()
        LoadComplete = True
        Loaded_iTunes = True
        frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_iTunes)
        Me.txt_Lyric.Border.Class = ""
        frmMain.Panel_LoadIndikator.Visible = False
        ' Lets pending UI messages run so the form is drawn before the selection is restored.
        My.Application.DoEvents()


        ' Reselects the last used playlist by node name. Lookup errors are ignored, and a missing
        ' node leaves the selection unchanged.
        If CUsettings.iTunes.LastPlaylist <> "" Then
            Dim lNode As DevComponents.AdvTree.Node = Nothing
            Try
                lNode = Tree1.FindNodeByName(CUsettings.iTunes.LastPlaylist)
            Catch ex As Exception
            End Try
            If lNode IsNot Nothing Then
                Tree1.SelectedNode = lNode
            End If
        End If


        ' Falls back to the first top-level node when nothing is selected but the tree has nodes.
        If Tree1.Nodes.Count > 0 Then
            If Tree1.SelectedNodes.Count = 0 Then
                Tree1.SelectedNode = Tree1.Nodes(0)
            End If
        End If

        BuildGeraetePopup()

        ' Without Windows Media Player, or with it deactivated, the copy button is disabled
        ' instead of getting a popup.
        If avail_WMP And CUsettings.deaktivieren_WMP = False Then
            BuildWMPpopup()
        Else
            Me.btn_Kopieren_WMP.Enabled = False
        End If

        checkRibbonsWidth()  'sicherstellen das ribbon auf ganzer Breite sind

        ' Scrolls the gallery up ten steps and then brings the iTunes button into view. Gallery
        ' errors are ignored.
        For i As Integer = 0 To 9
            Try
                frmMain.GalleryContainer2.ScrollUp()
            Catch ex As Exception
            End Try
        Next

        Try
            frmMain.GalleryContainer2.EnsureVisible(frmMain.GalleryButton_iTunes)
        Catch ex As Exception
        End Try


        frmMain.RibbonBar_Navigation.Enabled = True
        frmMain.BubbleBar1.Enabled = True

        frmMain.GalleryButton_iTunes.Checked = True

        ' The watch timer starts only after loading has finished.
        tmr_Watch_iTunes.Enabled = True


        ' Re-enables the panels disabled at the start of this tick.
        frmMain.RibbonPanel1.Enabled = True
        frmMain.RibbonPanel2.Enabled = True
        frmMain.RibbonPanel3.Enabled = True

        frmMain.RibbonControlMain.RecalcLayout()

    End Sub

    ''' <summary>
    ''' Rebuilds the copy-to-WMP submenu: a fixed entry with an empty Tag, one entry per WMP
    ''' playlist of type wpl or m3u tagged with its name, and a "new playlist" entry tagged
    ''' ***NEUEPLAYLIST***. All entries share Add_WMP_Click, and the player object is created on
    ''' first use.
    ''' </summary>
    Private Sub BuildWMPpopup()
        Me.btn_Kopieren_WMP.SubItems.Clear()
        If WMPlayer Is Nothing Then WMPlayer = New WindowsMediaPlayer

        Dim wmpbtn As ButtonItem

        Dim btn_new As New ButtonItem()
        With btn_new
            .ButtonStyle = eButtonStyle.ImageAndText
            .Tag = ""
            .Text = LangTxt(1465)
            .Image = My.Resources.WMP_Playlist_16
        End With
        AddHandler btn_new.Click, AddressOf Add_WMP_Click
        Me.btn_Kopieren_WMP.SubItems.Add(btn_new)


        Dim anz As Integer = 0
        With WMPlayer
            Dim wplist As WMPLib.IWMPPlaylist
            Dim playlistNum As Integer = 0
            ' If reading the count fails, it stays 0 and the loop is skipped.
            Try : playlistNum = CType(WMPlayer, WMPLib.IWMPPlayer4).playlistCollection.getAll().count : Catch : End Try
            For i As Integer = 0 To playlistNum - 1
                wplist = Nothing
                Try : wplist = CType(WMPlayer, WMPLib.IWMPPlayer4).playlistCollection.getAll().Item(i) : Catch : End Try

                If Not wplist Is Nothing Then
                    Dim Xlisttype As String = ""
                    Try : Xlisttype = Trim(LCase(wplist.getItemInfo("PlaylistType").ToString)) : Catch : End Try

                    ' BeginGroup on the first matching playlist draws a separator after the fixed
                    ' entry. The counter makes sure only that first one sets it.
                    If Xlisttype = "wpl" Or Xlisttype = "m3u" Then
                        wmpbtn = New ButtonItem()
                        With wmpbtn
                            If anz = 0 Then .BeginGroup = True
                            anz += 1
                            .ButtonStyle = eButtonStyle.ImageAndText
                            .Tag = wplist.name
                            .Image = My.Resources.WMP_Playlist_16
                            .Text = wplist.name
                        End With
                        AddHandler wmpbtn.Click, AddressOf Add_WMP_Click
                        Me.btn_Kopieren_WMP.SubItems.Add(wmpbtn)
                    End If
                End If
            Next
        End With


        btn_new = New ButtonItem()
        With btn_new
            .BeginGroup = True
            .ButtonStyle = eButtonStyle.ImageAndText
            .Tag = "***NEUEPLAYLIST***"
            .Text = LangTxt(1468)
            .Image = My.Resources.WMP_Playlist_Neu_16
        End With
        AddHandler btn_new.Click, AddressOf Add_WMP_Click
        Me.btn_Kopieren_WMP.SubItems.Add(btn_new)

    End Sub

#End Region

#Region "Funktionen"



#End Region

End Class
