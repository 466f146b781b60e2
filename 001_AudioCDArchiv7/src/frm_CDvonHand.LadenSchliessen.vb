' Handles the setup and closing of the form for entering a CD by hand. On closing, the window
' bounds are written to the settings. Load sets the localized texts, adjusts the font, picks a
' visual style, and restores or centres the window. It then starts a timer, so the heavier setup
' runs in the tick handler after Load returns. The tick fills the genre, track-count, rating and
' category combos, closing the form if no category is available, then starts the audio player with
' its spectrum and VU displays, loads the current equalizer file and sets default values.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports AudioCDArchiv7.WP_Module1

Partial Public Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_CDvonHand_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Load reads these bounds back on the next open and treats a width of 0 as nothing saved
        ' yet.
        CUsettings.CDvonHand.Bounds = Me.Bounds ' speichert die Fenstergröße ab

    End Sub


    ''' <summary>
    ''' Only quick, visual setup happens here; combo filling and player start are left to
    ''' tmr_Load_Tick, which this method enables at its end.
    ''' </summary>
    Private Sub frm_CDvonHand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetLangtexte()

        If WinAelterAlsVista Then
            GB_Helper.GBFunc.ScreenFontAendern(Me, True)
        End If

        ' Both conditions are always evaluated with Or. A FontHeight of 12 or 18 triggers the
        ' resize, while 14, 15 or 16 leave the font as it is.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then
            GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        End If


        ' Maps the stored style number to a DotNetBar style. 0, and any value not listed such as
        ' 8, falls to Office2010Blue.
        Select Case CUsettings.VisualStyle
            Case 1
                StyleManager1.ManagerStyle = eStyle.Office2007VistaGlass
            Case 2
                StyleManager1.ManagerStyle = eStyle.Office2010Silver
            Case 3
                StyleManager1.ManagerStyle = eStyle.Office2007Blue
            Case 4
                StyleManager1.ManagerStyle = eStyle.Office2007Black
            Case 5
                StyleManager1.ManagerStyle = eStyle.Office2007Silver
            Case 6
                StyleManager1.ManagerStyle = eStyle.Windows7Blue
            Case 7
                StyleManager1.ManagerStyle = eStyle.VisualStudio2010Blue
            Case Else '0
                StyleManager1.ManagerStyle = eStyle.Office2010Blue
        End Select

        Me.CenterToParent()

        ' A zero width means no bounds were saved, for example on the first run, so the window
        ' stays centred. Otherwise the saved bounds replace the centring done just above.
        If CUsettings.CDvonHand.Bounds.Width = 0 Then
            Me.CenterToParent()
        Else
            Me.Bounds = CUsettings.CDvonHand.Bounds
        End If


        SetLangtexte()

        ' Called after the bounds are set, so it acts on the restored position rather than the
        ' designer's.
        WP.FormEnsureVisible(Me)

        Me.BackColor = Color.WhiteSmoke

        ' Defers the remaining setup to tmr_Load_Tick, which runs once the form's Load handling
        ' has finished.
        tmr_Load.Enabled = True

    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        Dim Genre_Array() As String
        Dim i As Integer
        Dim CI_Genre As ComboItem
        Dim CI_Trackzahl As ComboItem
        Dim temp01 As Integer


        ' The timer is switched off first so this setup runs only once per enable.
        Me.tmr_Load.Enabled = False

        'Genres laden
        Genre_Array = Split("A Capela|Acid|Acid Jazz|Acid Punk|Acoustic|Alternative|AlternRock|Ambient|Avantgarde|Ballad|Bass|Bebob|Big Band|Bluegrass|Blues|Booty Brass|Cabaret|Celtic|Chamber Music|Chanson|Chorus|Christian Rap|Classic Rock|Classical|Club|Comedy|Country|Cult|Dance|Dance Hall|Darkwave|Death Metal|Disco|Dream|Drum Solo|Duet|Easy Listening|Electronic|Ethnic|Eurodance|Euro-House|Euro-Techno|Fast Fusion|Folk|Folklore|Folk-Rock|Freestyle|Funk|Fusion|Game|Gangsta|Gospel|Gothic|Gothic Rock|Grunge|Hard Rock|Hip-Hop|House|Humour|Industrial|Instrumental|Instrumental Pop|Instrumental Rock|Jazz|Jazz+Funk|Jungle|Latin|Lo-Fi|Meditative|Metal|Musical|National Folk|Native American|New Age|New Wave|Noise|Oldies|Opera|Other|Polka|Pop|Pop/Funk|Pop-Folk|Porn Groove|Poweer Ballad|Pranks|Primus|Progressive Rock|Psychadelic|Psychedelic Rock|Punk|Punk Rock|R&B|Rap|Rave|Reggae|Retro|Revival|Rhytmic Soul|Rock|Rock & Roll|Samba|Satire|Showtunes|Ska|Slow Jam|Slow Rock|Sonata|Soul|Sound Clip|Soundtrack|Southern Rock|Space|Speech|Swing|Symphonic Rock|Symphony|Tango|Techno|Techno-Industrial|Top 40|Trailer|Trance|Tribal|Trip-Hop|Vocal", "|")


        ' BeginUpdate and EndUpdate suppress repainting while the items are added. Each genre from
        ' the "|"-separated list becomes one item with the same 16-pixel icon, and the list is
        ' cleared first.
        With cbo_Genre
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 19

            For Each tmpGen_Array As String In Genre_Array
                CI_Genre = New ComboItem

                With CI_Genre
                    .Text = tmpGen_Array
                    .Image = My.Resources.WMP_Genre_16
                End With

                .Items.Add(CI_Genre)

            Next
            .EndUpdate()
        End With


        ' anzahl der Tracks laden
        With cbo_AnzTracks.ComboBoxEx
            .BeginUpdate()
            .ItemHeight = 18
            ' Item index k holds the number k+1, so index 9 means 10 tracks. No Clear is done
            ' before this loop.
            For i = 1 To 99
                CI_Trackzahl = New ComboItem
                With CI_Trackzahl
                    ' Format with "#0" plus a space gives text such as "7 " for i = 7, which is
                    ' shown right-aligned and vertically centred.
                    .Text = Format(i, "#0") & " "
                    .TextAlignment = System.Drawing.StringAlignment.Far
                    .TextLineAlignment = System.Drawing.StringAlignment.Center

                End With
                .Items.Add(CI_Trackzahl)
            Next
            .EndUpdate()
        End With


        ' Wertungen laden
        WP.Build_WertungsCombo(cbo_Bewertung, False)

        Kategorien_in_Combo_Laden()
        ' With no category selected or none present, the form closes and Exit Sub stops the player
        ' setup and defaults below from running on a closing form.
        If cbo_Kategorie.SelectedIndex = -1 Or cbo_Kategorie.Nodes.Count = 0 Then
            Me.Close()
            Exit Sub
        End If


        '---------------------- Player am Start -------------------

        temp01 = AudioDjStudio1.InitSoundSystem(2, 0, 0, 0, 0, 500)
        ' Any return other than 2 only causes a beep and a console line; setup carries on either
        ' way.
        If temp01 <> 2 Then
            Beep()
            Console.WriteLine("Fehler Player-Init (CD-Archivieren1)")
        End If

        With AudioDjStudio1
            .EnableCdMonitor(False)
            .SetAutomaticBPM(True)
            .SetSmoothingTimeLength(0, 500, 500) 'SetSmoothingTimeLength(Player, DisplayRefreshTime, UpdateTime)

            ' Every player call in this block passes player index 0, matching the single player
            ' the displays below are attached to.
            .EnableMixingFeatures = True

            ' The spectrum and VU displays each have their own Try, so a failure in one still lets
            ' the other be created.
            Try
                'Spektrum...
                With .DisplaySpectrum
                    ' The spectrum is drawn into the picture box's window through its handle.
                    .Create(0, pic_Spectrum.Handle)
                    .set_BandsWidth(0, 3)

                    ' The background colour is set in its own Try so that, if it fails, the band
                    ' and peak colours and Show still run.
                    Try
                        .set_ColorBackground(0, Color.WhiteSmoke)
                    Catch ex As Exception
                    End Try
                    .set_ColorBands(0, Color.Silver)
                    .set_ColorPeaks(0, Color.DimGray)
                    .set_HasPeaks(0, True)

                    .Show(0, True)

                End With
            Catch ex As Exception
            End Try

            Try
                'VUMETER
                With .DisplayVUMeter
                    ' The VU meter is created the same way on its own picture box, using the box
                    ' style for its bands.
                    .Create(0, pic_VU.Handle)
                    .set_BandType(0, AudioDjStudio.enumVuBandsMode.VuBandsModeVuBox)
                    Try
                        .set_ColorBackground(0, Color.WhiteSmoke)
                    Catch ex As Exception
                    End Try
                    .set_ColorBands(0, Color.Silver)
                    .set_ColorPeaks(0, Color.DimGray)
                    .set_HasPeaks(0, True)
                    .Show(0, True)
                End With
            Catch ex As Exception
            End Try

        End With
        '---------------------- Player am Ende -------------------


        'useEQ en aanzetten met instelling gebruiker
        WP.EQUALIZER_setzen(Equalizer_Presets.Datei_Laden, SessionTemp & "EQCurrent.edj", False)

        ClearCDInfo()

        ' Index 9 selects the "10 " entry built by the track loop above, giving 10 tracks as the
        ' default.
        cbo_AnzTracks.SelectedIndex = 9
        ReflectionImage1.Image = My.Resources.Kein_Cover_110
        ' Any exception from setting focus is ignored so the remaining defaults still get applied.
        Try
            txt_Bezeichnung.Focus()
        Catch ex As Exception
        End Try

        lbl_Statusinfo.Text = "Bereit"
        ' The take-over button is enabled here, at the very end of the deferred load.
        btn_CDuebernehmen.Enabled = True
    End Sub

    ''' <summary>
    ''' All visible texts come from LangTxt by number, and the trailing comments show the German
    ''' wording.
    ''' </summary>
    Private Sub SetLangtexte()
        ' Für weiteres Suchen prüfen und Benutzer entscheiden lassen

        If CUsettings.CDvonHand.UebernehmenWeitersuchen = False Then
            ' Texts 767 and 768 swap between the two buttons depending on the
            ' UebernehmenWeitersuchen setting.
            btn_CDuebernehmen.Text = LangTxt(767)
            btn_CDuebernehmen2.Text = LangTxt(768)
        Else
            btn_CDuebernehmen.Text = LangTxt(768)
            btn_CDuebernehmen2.Text = LangTxt(767)
        End If
        LabelX39.Text = LangTxt(1402) '"Musik-CD in das Laufwerk einlegen,  AutoRun ausschalten (wichtig!) und Tracks auslesen:"
        LabelX4.Text = LangTxt(1403) '"CD übernehmen"
        LabelX5.Text = LangTxt(1404) '"Ohne Track-Infos speichern"
        LabelX6.Text = LangTxt(1409) '"Titelanzahl"
        LabelX8.Text = LangTxt(1428) '"Musikstil CD, Track oder Titel"

        LabelX9.Text = LangTxt(1457) '"Comedy"
        LabelX7.Text = LangTxt(1410) '"Optionen"

        LabelX23.Text = LangTxt(1613) '"Kategorie"
        LabelX12.Text = LangTxt(1614) '"Bewertung"

        LabelX10.Text = LangTxt(1408) '"Eigenschaften"


        chk_MaxiCD.Text = LangTxt(1412) '"Maxi-CD"
        chk_Sampler.Text = LangTxt(1413) '"Sampler  (wie Querbeet)"
        chk_inBesitz.Text = LangTxt(1414) '"im Besitz"
        chk_Wunschliste.Text = LangTxt(1415) '"auf der Wunschliste"

        txt_Bezeichnung.WatermarkText = LangTxt(1416) '"Bezeichnung (zB  Best of Beethoven, Vol 2)""
        txt_Artist.WatermarkText = LangTxt(1417) '"Artist (Interpret, Orchester etc.)"
        txt_Album.WatermarkText = LangTxt(1418) '"Album (Die komplette Sammlung, D-Dur)"
        txt_Notiz.WatermarkText = LangTxt(1615) '"Notiz (Hinweise, Bemerkungen etc.)"
        cbo_Kategorie.WatermarkText = LangTxt(1307) '"Kategorie"
        cbo_Bewertung.WatermarkText = LangTxt(1420) '"Bewertung"
        txt_Nummer1.WatermarkText = LangTxt(1421) '"Künstler-Nr"
        num_Nummer2.WatermarkText = LangTxt(1422) '"CD-Nr"
        cbo_Genre.WatermarkText = LangTxt(1423) '"Genre"
        num_Jahr.WatermarkText = LangTxt(1559) '"Jahr"

        LabelX13.Text = LangTxt(1429) '"Zusätzliche Infos"
        LabelX14.Text = LangTxt(1435) '"ISRC"
        LabelX15.Text = LangTxt(1430) '"MCN"
        LabelX16.Text = LangTxt(1431) '"Mengen"
        LabelX17.Text = LangTxt(1436) '"EAN"
        LabelX18.Text = LangTxt(1437) '"Verpackung"
        LabelX19.Text = LangTxt(1334) '"Farbe"
        LabelX20.Text = LangTxt(1439) '"Kopierschutz"
        LabelX22.Text = LangTxt(1440) '"Label"
        txt_EAN.WatermarkText = LangTxt(1441) '"EAN-Nummer (Barcode)"
        txt_AufbewOrt.WatermarkText = LangTxt(1447) '"Aufbewahrungsort"
        txt_Herausgeber.WatermarkText = LangTxt(1341) '"Herausgeber"
        txt_Studio.WatermarkText = LangTxt(1443) '"Studio"
        txt_Komponist.WatermarkText = LangTxt(1448) '"Komponist"
        txt_Dirigent.WatermarkText = LangTxt(1449) '"Dirigent"
        txt_Orchester.WatermarkText = LangTxt(1450) '"Orchester"
        txt_Choere.WatermarkText = LangTxt(1451) '"Chöre"
        txt_Solisten.WatermarkText = LangTxt(1452) '"Solisten"

        LabelX27.Text = LangTxt(1432) '"Kaufdaten"
        LabelX28.Text = LangTxt(1434) '"Kaufpreis"
        LabelX29.Text = LangTxt(1433) '"Kaufdatum"
        LabelX30.Text = LangTxt(1405) '"Release-Datum"
        txt_Kaufdatum.WatermarkText = LangTxt(1444) '"Kaufdatum"
        txt_Bezugsquelle.WatermarkText = LangTxt(1561) '"Bezugsquelle"
        num_Kaufpreis.WatermarkText = LangTxt(1343) '"Kaufpreis"
        txt_Releasedate.WatermarkText = LangTxt(1405) '"Release-Datum"



        Me.Text = LangTxt(1690) '"Vereinfachte CD-Ansicht"
        RibbonBar2.Text = LangTxt(1691) '"Track-Infos"
        RibbonBar3.Text = LangTxt(1692) '"Covergrafik"
        LabelItem1.Text = LangTxt(1693) '"Tracks pro CD"
        btn_CoverAdd.Text = LangTxt(1694) '"hinzufügen"
        btn_CoverRemove.Text = LangTxt(1695) '"entfernen"
        btn_Close.Text = LangTxt(1625) '"Beenden"

        btn_CDuebernehmen.Text = LangTxt(1696) '"CD setzen"
        btn_CDuebernehmen2.Text = LangTxt(1697) '"CD speichern"


    End Sub

    ''' <summary>
    ''' c is typed as Object, so Image and AlternateShortCutText are late-bound. A control without
    ''' them raises a runtime error, which the Try blocks catch.
    ''' </summary>
    Private Sub CreateSuperTooltipp(ByVal c As Object, ByVal Text As String)

        Dim superTooltipInfo1 As New DevComponents.DotNetBar.SuperTooltipInfo

        With superTooltipInfo1
            Try
                ' Only images narrower than 100 pixels are shown. A 16-pixel icon is used as it
                ' is, while a 128-pixel image, a missing image or an error falls back to
                ' MainIcon_32.
                If c.image IsNot Nothing Then
                    If c.image.size.width < 100 Then
                        .BodyImage = c.image
                    Else
                        .BodyImage = My.Resources.MainIcon_32
                    End If
                Else
                    .BodyImage = My.Resources.MainIcon_32
                End If
            Catch ex As Exception
                .BodyImage = My.Resources.MainIcon_32
            End Try

            .BodyText = Text

            .Color = CUsettings.ToolTipps.Color

            ' The shortcut text starts empty so a failed lookup leaves it blank, which produces an
            ' empty footer below.
            Dim TT_shortcut As String = ""
            Try
                TT_shortcut = c.AlternateShortCutText
            Catch ex As Exception
            End Try

            If TT_shortcut <> "" Then
                ' A shortcut such as one returned by AlternateShortCutText is localized and shown
                ' in brackets.
                .FooterText = "[" + WP.LocalizeShortcutText(TT_shortcut) + "]"
            Else
                .FooterText = ""
            End If

            ' The tooltip is shown without a header, leaving only the image, body text and footer.
            .HeaderText = ""
            .HeaderVisible = False

        End With

        ' The finished info is attached to c through the form's single SuperTooltip component.
        SuperTooltip1.SetSuperTooltip(c, superTooltipInfo1)

    End Sub

End Class
