' Sets up a form for looking up audio CDs on the internet, and runs each search through a
' background polling thread. tmr_Load_Tick fills the combos, starts the polling thread
' warten_aufSuchen and sets up the audio player's spectrum and VU displays. btn_Suchen_Click locks
' the UI, builds the keyword sKw and the word array SW, then sets SucheLaeuft and JetztSuchen. The
' polling thread sees JetztSuchen and calls SucheErsteSeite, while tmr_WatchRunning on the UI
' thread keeps moving hits into ListView1 until SucheLaeuft reads False. Closing sets
' istSchliessen to end the polling loop; if a search is running, closing sets SucheAbbrechen and
' waits through tmr_Closen.
Imports DevComponents.DotNetBar
Imports DevComponents.Editors


Partial Public Class frm_CDInet
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' One-shot load step that disables its own timer first so it never runs twice; it fills the
    ''' combos, starts the polling thread and then initialises the sound system and its displays.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        tmr_Load.Enabled = False

        ' This only ever checks the box and never unchecks it. Checking it raises
        ' chk_Volltextsuche_CheckedChanged, which shows the full-text panel and starts tmr_Focus.
        If CUsettings.CDausInet.Volltextsuche Then chk_Volltextsuche.Checked = True

        '   Genres
        Dim Genres As String() = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|")
        ' BeginUpdate/EndUpdate suppress repainting while every genre is added; each item carries
        ' the same 16 px genre icon, and ItemHeight 19 leaves room for it.
        With cbo_Genre
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 19
            For Each tmp As String In Genres
                Dim Genre As New DevComponents.Editors.ComboItem()
                With Genre
                    .Text = tmp
                    .Image = My.Resources.WMP_Genre_16
                End With
                .Items.Add(Genre)
            Next
            .EndUpdate()
        End With
        ' ClearCDInfo runs after the rating and category combos are filled, so the detail fields
        ' start empty.
        WP.Build_WertungsCombo(cbo_Bewertung, False)
        Kategorien_in_Combo_Laden()
        ClearCDInfo()



        ' The polling loop runs off the UI thread so the form stays responsive while it sleeps.
        ' IsBackground keeps it from holding the process open, and the apartment state has to be
        ' set before Start.
        Dim watch_Thread As New Threading.Thread(AddressOf warten_aufSuchen)
        With watch_Thread
            .IsBackground = True
            .SetApartmentState(Threading.ApartmentState.STA)
            .Priority = Threading.ThreadPriority.Normal
            .Start()
        End With

        ' Any return value other than 2 is treated as failure, which only beeps and writes to the
        ' console; the display and equalizer setup below runs anyway.
        Dim ErrCode As Integer = AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 500)
        If ErrCode <> 2 Then Beep() : Console.WriteLine("Fehler Player-Init (CD-Archivieren1)")
        With AudioDjStudio1
            .EnableCdMonitor(False)
            .SetAutomaticBPM(True)
            .SetSmoothingTimeLength(0, 500, 500)
            .EnableMixingFeatures = True
            ' The spectrum is drawn into pic_Spectrum's window handle. The background colour is
            ' set inside its own Try so that a failure there does not skip the band and peak
            ' settings that follow.
            With .DisplaySpectrum
                .Create(0, pic_Spectrum.Handle)
                .set_BandsWidth(0, 3)
                Try
                    .set_ColorBackground(0, Color.WhiteSmoke)
                Catch ex As Exception
                End Try
                .set_ColorBands(0, Color.Silver)
                .set_ColorPeaks(0, Color.DimGray)
                .set_HasPeaks(0, True)
                .Show(0, True)
            End With
            ' Same pattern for the VU meter in pic_VU, with separate bands per channel.
            With .DisplayVUMeter
                .Create(0, pic_VU.Handle)
                .set_BandType(0, AudioDjStudio.enumVuBandsMode.vuShowSeparateBands)
                Try
                    .set_ColorBackground(0, Color.WhiteSmoke)
                Catch ex As Exception
                End Try
                .set_ColorBands(0, Color.Silver)
                .set_ColorPeaks(0, Color.DimGray)
                .set_HasPeaks(0, True)
                .Show(0, True)
            End With
        End With


        ' Restores the current equalizer preset from EQCurrent.edj in the session temp folder.
        WP.EQUALIZER_setzen(Equalizer_Presets.Datei_Laden, SessionTemp & "EQCurrent.edj", False)

        lbl_Statusinfo.Text = LangTxt(1681)

    End Sub


    ''' <summary>
    ''' Builds a SuperTooltipInfo for obj and attaches it to SuperTooltip1. The font and size limits
    ''' are set on the shared SuperTooltip1 component, so whichever call runs last decides them for
    ''' every tooltip. obj is late-bound: its image and AlternateShortCutText are read only if the
    ''' control has them, and any exception falls back to defaults.
    ''' </summary>
    Private Sub CreateSuperTooltipp(ByVal obj As Object,
                                    ByVal Text As String,
                                    Optional ByVal Header As String = "",
                                    Optional ByVal BodyImg As Image = Nothing)


        Dim videoTooltip As New DevComponents.DotNetBar.SuperTooltipInfo()
        With videoTooltip
            Dim AlternateMenuText As String

            If CUsettings.ToolTipps.KleineTooltipps Then
                Header = ""
                .BodyImage = Nothing
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 8)
                    .MinimumTooltipSize = New Size(50, 12)

                    .MaximumWidth = 200
                End With
                ' In small mode, text longer than 75 characters is cut. For example, 100
                ' characters become the first 75 plus " ...", 79 in all.
                If Len(Text) > 75 Then Text = Strings.Left(Text, 75) & " ..."
            Else
                With SuperTooltip1
                    SetTooltipFont(SuperTooltip1, 9)
                    .MinimumTooltipSize = New Size(50, 12)
                    .MaximumWidth = 400
                End With
                ' Without an explicit image, the control's own image is used if it is narrower
                ' than 100 px, so a 24 px icon stays and a 128 px picture is replaced by
                ' MainIcon_32. A control with no image property throws on the late-bound access
                ' and also gets MainIcon_32.
                If BodyImg Is Nothing Then

                    Try
                        If obj.image IsNot Nothing Then
                            If obj.image.size.width < 100 Then
                                .BodyImage = obj.image
                            Else
                                .BodyImage = My.Resources.MainIcon_32
                            End If
                        Else
                            .BodyImage = My.Resources.MainIcon_32
                        End If
                    Catch ex As Exception
                        .BodyImage = My.Resources.MainIcon_32
                    End Try

                Else
                    Try
                        .BodyImage = BodyImg
                    Catch
                    End Try
                End If
            End If
            .BodyText = Text
            .Color = CUsettings.ToolTipps.Color
            AlternateMenuText = ""
            ' The shortcut footer is only read in large mode; a control without
            ' AlternateShortCutText leaves it empty.
            If CUsettings.ToolTipps.KleineTooltipps = False Then
                Try
                    AlternateMenuText = obj.AlternateShortCutText
                Catch ex As Exception
                End Try
            End If

            If AlternateMenuText <> "" Then
                .FooterText = "[" & WP.LocalizeShortcutText(AlternateMenuText) & "]"
            Else
                .FooterText = ""
            End If

            ' An empty header hides the header band. In small mode Header was cleared above, so
            ' the header is always hidden there.
            If Header = "" Then
                .HeaderText = ""
                .HeaderVisible = False
            Else
                .HeaderText = Header
                .HeaderVisible = True
            End If

        End With
        SuperTooltip1.SetSuperTooltip(obj, videoTooltip)
    End Sub


    ''' <summary>
    ''' Applies localized captions by LangTxt id. The two transfer buttons swap captions depending
    ''' on UebernehmenWeitersuchen.
    ''' </summary>
    Private Sub SetLangtexte()
        If CUsettings.CDausInet.UebernehmenWeitersuchen = False Then
            btn_CDuebernehmen.Text = LangTxt(765)
            btn_CDuebernehmen2.Text = LangTxt(766)
        Else
            btn_CDuebernehmen.Text = LangTxt(766)
            btn_CDuebernehmen2.Text = LangTxt(765)
        End If

        ' Both search-mode checkboxes share header text 984 and the magnifier image.
        CreateSuperTooltipp(chk_SucheArtistTitle, LangTxt(985), LangTxt(984), My.Resources.Lupe2_24)
        CreateSuperTooltipp(chk_Volltextsuche, LangTxt(986), LangTxt(984), My.Resources.Lupe2_24)

        LabelX39.Text = LangTxt(1402)
        LabelX4.Text = LangTxt(1403)
        LabelX5.Text = LangTxt(1404)
        LabelX6.Text = LangTxt(1409)
        LabelX8.Text = LangTxt(1428)
        LabelX9.Text = LangTxt(1457)
        LabelX7.Text = LangTxt(1410)
        LabelX23.Text = LangTxt(1613)
        LabelX12.Text = LangTxt(1614)
        LabelX10.Text = LangTxt(1408)

        chk_MaxiCD.Text = LangTxt(1412)
        chk_Sampler.Text = LangTxt(1413)
        chk_inBesitz.Text = LangTxt(1414)
        chk_Wunschliste.Text = LangTxt(1415)
        txt_Bezeichnung.WatermarkText = LangTxt(1416)
        txt_Artist.WatermarkText = LangTxt(1417)
        txt_Album.WatermarkText = LangTxt(1418)
        txt_Notiz.WatermarkText = LangTxt(1615)
        cbo_Kategorie.WatermarkText = LangTxt(1307)
        cbo_Bewertung.WatermarkText = LangTxt(1420)
        txt_Nummer1.WatermarkText = LangTxt(1421)
        num_Nummer2.WatermarkText = LangTxt(1422)
        cbo_Genre.WatermarkText = LangTxt(1423)
        num_Jahr.WatermarkText = LangTxt(1559)

        LabelX13.Text = LangTxt(1429)
        LabelX14.Text = LangTxt(1435)
        LabelX15.Text = LangTxt(1430)
        LabelX16.Text = LangTxt(1431)
        LabelX17.Text = LangTxt(1436)
        LabelX18.Text = LangTxt(1437)
        LabelX19.Text = LangTxt(1334)
        LabelX20.Text = LangTxt(1439)
        LabelX22.Text = LangTxt(1440)

        txt_EAN.WatermarkText = LangTxt(1441)
        txt_AufbewOrt.WatermarkText = LangTxt(1447)
        txt_Herausgeber.WatermarkText = LangTxt(1341)
        txt_Studio.WatermarkText = LangTxt(1443)

        txt_Komponist.WatermarkText = LangTxt(1448)
        txt_Dirigent.WatermarkText = LangTxt(1449)
        txt_Orchester.WatermarkText = LangTxt(1450)
        txt_Choere.WatermarkText = LangTxt(1451)
        txt_Solisten.WatermarkText = LangTxt(1452)

        LabelX27.Text = LangTxt(1432)
        LabelX28.Text = LangTxt(1434)
        LabelX29.Text = LangTxt(1433)
        LabelX30.Text = LangTxt(1405)

        txt_Kaufdatum.WatermarkText = LangTxt(1444)
        txt_Bezugsquelle.WatermarkText = LangTxt(1561)
        num_Kaufpreis.WatermarkText = LangTxt(1343)
        txt_Releasedate.WatermarkText = LangTxt(1405)

        Me.Text = LangTxt(1670)
        btn_HoerprobeSuchen.Text = LangTxt(1671)

        btn_Close.Text = LangTxt(1625)
        ' The same swap is done again with ids 1672/1673; because these assignments run last, they
        ' are the captions the buttons end up showing.
        If CUsettings.CDausInet.UebernehmenWeitersuchen = False Then
            btn_CDuebernehmen.Text = LangTxt(1672)
            btn_CDuebernehmen2.Text = LangTxt(1673)
        Else
            btn_CDuebernehmen.Text = LangTxt(1673)
            btn_CDuebernehmen2.Text = LangTxt(1672)
        End If

        chk_SucheArtistTitle.Text = LangTxt(1674)
        chk_Volltextsuche.Text = LangTxt(1675)

        LabelX1.Text = LangTxt(1403)
        LabelX2.Text = LangTxt(1404)
        txt_Artist.WatermarkText = LangTxt(1417)
        txt_Album.WatermarkText = LangTxt(1418)
        LabelX3.Text = LangTxt(1676)
        txt_Volltext.WatermarkText = LangTxt(1677)
        btn_SucheAbbrechen.Text = LangTxt(1678)
        btn_Suchen.Text = LangTxt(1679)
        LabelX11.Text = LangTxt(1680)

    End Sub

    ''' <summary>
    ''' Runs on the background thread and polls JetztSuchen every 333 ms. The flag is cleared before
    ''' the search, so a new request made during a search is picked up on the next pass.
    ''' SucheErsteSeite therefore runs on this thread, not on the UI thread.
    ''' </summary>
    Private Sub warten_aufSuchen()

        Do
            If JetztSuchen Then
                JetztSuchen = False
                SucheErsteSeite()
            End If
            ' istSchliessen is checked both before and after the sleep, so once closing starts the
            ' loop ends within one sleep interval after any running search returns.
            If istSchliessen Then Exit Do
            Threading.Thread.Sleep(333)
            If istSchliessen Then Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Moving the focus is deferred to tmr_Focus so that it happens after the panel's visibility
    ''' change has been processed.
    ''' </summary>
    Private Sub chk_SucheArtistTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SucheArtistTitle.CheckedChanged
        Panel_SucheArtistTitle.Visible = chk_SucheArtistTitle.Checked
        tmr_Focus.Enabled = True
    End Sub

    Private Sub chk_Volltextsuche_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_Volltextsuche.CheckedChanged
        Panel_SucheVolltext.Visible = chk_Volltextsuche.Checked
        tmr_Focus.Enabled = True
    End Sub

    ''' <summary>
    ''' One-shot timer that selects and focuses the search box of the active mode, then recomputes
    ''' btn_Suchen.Enabled for that mode.
    ''' </summary>
    Private Sub tmr_Focus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Focus.Tick
        tmr_Focus.Enabled = False
        If chk_SucheArtistTitle.Checked Then
            With txt_SucheArtist
                .SelectAll()
                Try : .Focus() : Catch ex As Exception
                End Try
            End With
        Else
            With txt_Volltext
                .SelectAll()
                Try : .Focus() : Catch ex As Exception
                End Try
            End With
        End If

        If chk_SucheArtistTitle.Checked Then
            ' Artist/album mode needs non-blank text in at least one box. For example, artist "  "
            ' and album "" trim to "" and disable the button.
            btn_Suchen.Enabled = (Trim(txt_SucheAlbum.Text & txt_SucheArtist.Text) <> "")
        End If
        If chk_Volltextsuche.Checked Then
            btn_Suchen.Enabled = (Trim(txt_Volltext.Text) <> "")
        End If

    End Sub

    Private Sub txt_SucheAlbum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SucheAlbum.KeyPress
        ' Enter starts a search only while the button is enabled, so blank criteria cannot start
        ' one; Handled stops the key from reaching the text box.
        If btn_Suchen.Enabled And e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            btn_Suchen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txt_SucheAlbum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_SucheAlbum.TextChanged
        If chk_SucheArtistTitle.Checked Then
            btn_Suchen.Enabled = (Trim(txt_SucheAlbum.Text & txt_SucheArtist.Text) <> "")
        End If
    End Sub

    Private Sub txt_SucheArtist_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SucheArtist.KeyPress
        If btn_Suchen.Enabled And e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            btn_Suchen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txt_SucheArtist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_SucheArtist.TextChanged
        If chk_SucheArtistTitle.Checked Then
            btn_Suchen.Enabled = (Trim(txt_SucheAlbum.Text & txt_SucheArtist.Text) <> "")
        End If
    End Sub

    Private Sub txt_Volltext_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Volltext.KeyPress
        If btn_Suchen.Enabled And e.KeyChar = Chr(Keys.Enter) Then
            e.Handled = True
            btn_Suchen_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txt_Volltext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Volltext.TextChanged
        If chk_Volltextsuche.Checked Then
            btn_Suchen.Enabled = (Trim(txt_Volltext.Text) <> "")
        End If
    End Sub

    ''' <summary>
    ''' istSchliessen is set first so the polling loop ends. During a search, the controls are
    ''' disabled, cancellation is requested through SucheAbbrechen, and tmr_Closen closes the form
    ''' once SucheLaeuft is False; otherwise the form closes at once.
    ''' </summary>
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        istSchliessen = True
        If SucheLaeuft Then
            btn_SucheAbbrechen.Enabled = False
            Panel_Uebernehmen.Enabled = False
            Panel1.Enabled = False

            ListView1.Enabled = False
            Panel_CDInfo.Enabled = False
            tmr_Closen.Enabled = True
            SucheAbbrechen = True
            Exit Sub
        End If
        Me.Close()
    End Sub


    Private Sub tmr_Closen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Closen.Tick
        ' Keeps ticking until the running search reports that it has finished.
        If SucheLaeuft = False Then
            tmr_Closen.Enabled = False
            Me.Close()
        End If
    End Sub

    '   Suchen
    Private Sub btn_Suchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Suchen.Click

        ' Any non-zero player status stops and closes player 0 before searching. Each call has its
        ' own Try so that a failed stop does not skip the close.
        If AudioDjStudio1.GetPlayerStatus(0) <> 0 Then

            Try
                AudioDjStudio1.StopSound(0)
            Catch ex As Exception
            End Try
            Try
                AudioDjStudio1.CloseSound(0)
            Catch ex As Exception
            End Try
            Panel_CDPlayer.Visible = False
        End If

        SucheLaeuft = True
        LabelX11.Text = LangTxt(1682)
        Panel_Suchfelder.Enabled = False
        btn_Suchen.Visible = False
        btn_SucheAbbrechen.Enabled = True
        btn_SucheAbbrechen.Visible = True

        chk_SucheArtistTitle.TextColor = Color.Gray
        chk_Volltextsuche.TextColor = Color.Gray
        chk_SucheArtistTitle.Refresh()
        chk_Volltextsuche.Refresh()

        lbl_Statusinfo.Text = LangTxt(1683)

        SucheAbbrechen = False
        Me.Cursor = Cursors.WaitCursor
        Panel_CDInfo.Visible = False

        '   CD-Infos auf nichts setzen
        ClearCDInfo()

        ' Lets the locked controls and the cleared CD info repaint before the list view is
        ' rebuilt.
        My.Application.DoEvents()

        btn_CDuebernehmen.Enabled = False

        With ListView1
            .BeginUpdate()
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("SP1")
            .Columns.Add("SP2")
            .View = View.Tile
            ' The tile width leaves room for the vertical scrollbar plus 4 px. For example, a 500
            ' px list with a 17 px scrollbar gets 479 px tiles.
            .TileSize = New Size(.Width - SystemInformation.VerticalScrollBarWidth - 4, 63)
            .EndUpdate()
        End With


        ' The listed ASINs and the thumbnails are reset, so each search starts with an empty list.
        Arr_ListedASINs = New System.Collections.ArrayList()
        ImageList1.Images.Clear()
        If chk_SucheArtistTitle.Checked Then
            ' Artist and album are joined by a space and trimmed. For example, artist "Queen" with
            ' an empty album gives "Queen".
            sKw = Trim(txt_SucheArtist.Text & " " & txt_SucheAlbum.Text)
        Else
            sKw = Trim(txt_Volltext.Text)
        End If

        '   Umlaute ersetzen
        sKw = Replace(sKw, "ä", "ae")
        sKw = Replace(sKw, "ö", "oe")
        sKw = Replace(sKw, "ü", "ue")
        sKw = Replace(sKw, "ß", "ss")


        Arr_Treffer = New System.Collections.ArrayList()
        LastTrefferCount = 0


        ' The word array is built from the same text without transliteration. Split on single
        ' spaces keeps empty entries, so "a  b" gives "a", "", "b".
        Dim Suchtext As String = ""
        If chk_SucheArtistTitle.Checked Then
            Suchtext = Trim(txt_SucheArtist.Text & " " & txt_SucheAlbum.Text)
        Else
            Suchtext = Trim(txt_Volltext.Text)
        End If
        SW = Split(Suchtext, " ")

        '   aufrufen
        SucheLaeuft = True

        ' The UI-side watcher is enabled before the request flag is set, so it is already running
        ' when the polling thread picks up JetztSuchen within 333 ms.
        tmr_WatchRunning.Enabled = True

        JetztSuchen = True

    End Sub

    ''' <summary>
    ''' While the search runs, each tick moves the new hits into the list view and pumps messages.
    ''' When SucheLaeuft turns False, the timer stops itself, runs one last transfer so that hits
    ''' arriving after the previous tick still appear, and then unlocks the search controls.
    ''' </summary>
    Private Sub tmr_WatchRunning_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_WatchRunning.Tick
        If SucheLaeuft = False Then
            tmr_WatchRunning.Enabled = False
            AufgelisteteTrefferinsListview()
            Panel_Suchfelder.Enabled = True
            btn_SucheAbbrechen.Visible = False
            btn_Suchen.Visible = True

            chk_SucheArtistTitle.TextColor = Color.Black
            chk_Volltextsuche.TextColor = Color.Black
            chk_SucheArtistTitle.Refresh()
            chk_Volltextsuche.Refresh()

            ' The count is shown as a plain number. For example, 12 items give LangTxt(1684) & "
            ' 12 " & LangTxt(1685).
            lbl_Statusinfo.Text = LangTxt(1684) & " " & Format(ListView1.Items.Count, "") & " " & LangTxt(1685)
            Me.Cursor = Cursors.Default
        Else
            AufgelisteteTrefferinsListview()
            My.Application.DoEvents()
        End If
    End Sub

End Class
