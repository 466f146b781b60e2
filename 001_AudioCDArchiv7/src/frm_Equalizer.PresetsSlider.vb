' Keeps the equalizer window's 31 sliders and 18 preset menu items in step with the audio players'
' equalizer bands. Reading goes from player to screen: UpdateEqualizerSliders takes the band gains
' from currPlayingDJ and maps each onto a 0 to 100 slider scale centred on 50, and it runs after a
' preset is chosen and after the load dialog returns OK. Writing goes the other way: each slider's
' ValueChanged passes that slider's fixed frequency to EQ_ManuUpdate, which sets the gain in every
' loaded player and stores the result in the settings. Choosing a preset and moving a slider both
' clear every preset check mark first. A read that finds no bands raises EqualizerForm_Schliessen,
' and the exit timer acts on it.
Imports System.IO
Imports VB = Microsoft.VisualBasic

Imports DevComponents.DotNetBar
Imports WMP11_VolumeSlider_Vertikal

Partial Public Class frm_Equalizer
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Redraws the sliders from the bands of the current player. Each band's frequency decides
    ''' which sliders it fills. Tag is used as a per-pass flag: "0" means the slider has not been
    ''' set yet in this pass, "1" means it has. Sliders that no band reaches keep whatever value
    ''' they had before, except TB28 to TB30, which fall back to a neighbour.
    ''' </summary>
    Private Sub UpdateEqualizerSliders()
        Dim Hz As Single = 0
        Dim CurValL As Single = 0.0F
        Dim CurValR As Single = 0
        Dim NewGain As Single = 0

        Dim I As Integer

        ' Every tag must be reset before the band loop, or sliders set in an earlier call would be
        ' skipped. The names built here ("TB00" to "TB30") are the same sliders that are
        ' referenced directly below.
        For I = 0 To 30
            CType(Panel_EQ.Controls("TB" & VB.Format(I, "00")), frmSlider).Tag = "0"
        Next

        Dim BandCount As Integer = 0
        ' With no current player, BandCount stays 0, so the method ends by requesting that the
        ' window close.
        If Not currPlayingDJ Is Nothing Then
            BandCount = currPlayingDJ.EqualizerBandGetCount(currPlayingDJPlayerIndex)

            For I = 0 To BandCount - 1
                Hz = currPlayingDJ.EqualizerBandGetFrequency(currPlayingDJPlayerIndex, I)
                currPlayingDJ.EqualizerBandGetParams(currPlayingDJPlayerIndex, Hz, CurValL, CurValR)
                ' Maps a gain in dB onto the slider scale. The gain is first cut toward zero to a
                ' whole number. For example, with a maxDB of 12, a right-channel gain of 6.48
                ' becomes 6, and 6 / 12 * 50 + 50 gives 75. A gain of -6.48 becomes -6 and gives
                ' 25. Only the right-channel value is used.
                Dim TBValue As Single = CSng(CShort(Fix(CurValR)) / maxDB * 50 + 50)

                ' These checks are not ElseIf, so one band fills every slider that is still
                ' untagged and whose threshold is at or below its frequency. A slider therefore
                ' takes the first band, in band order, that reaches its threshold. For example,
                ' with bands at 31, 62 and 125 Hz, the 31 Hz band fills TB02, TB01 and TB00. The
                ' 62 Hz band fills TB04 and TB03 but not TB05, because 62 is below 63. The 125 Hz
                ' band fills TB08 down to TB05.
                If TB30.Tag = "0" And Hz >= 20000 Then TB30.Value = TBValue : TB30.Tag = "1"
                If TB29.Tag = "0" And Hz >= 14700 Then TB29.Value = TBValue : TB29.Tag = "1"
                If TB28.Tag = "0" And Hz >= 12500 Then TB28.Value = TBValue : TB28.Tag = "1"
                If TB27.Tag = "0" And Hz >= 10000 Then TB27.Value = TBValue : TB27.Tag = "1"
                If TB26.Tag = "0" And Hz >= 8000 Then TB26.Value = TBValue : TB26.Tag = "1"
                If TB25.Tag = "0" And Hz >= 6300 Then TB25.Value = TBValue : TB25.Tag = "1"
                If TB24.Tag = "0" And Hz >= 5000 Then TB24.Value = TBValue : TB24.Tag = "1"
                If TB23.Tag = "0" And Hz >= 4000 Then TB23.Value = TBValue : TB23.Tag = "1"
                If TB22.Tag = "0" And Hz >= 3150 Then TB22.Value = TBValue : TB22.Tag = "1"
                If TB21.Tag = "0" And Hz >= 2500 Then TB21.Value = TBValue : TB21.Tag = "1"
                If TB20.Tag = "0" And Hz >= 2000 Then TB20.Value = TBValue : TB20.Tag = "1"
                If TB19.Tag = "0" And Hz >= 1600 Then TB19.Value = TBValue : TB19.Tag = "1"
                If TB18.Tag = "0" And Hz >= 1250 Then TB18.Value = TBValue : TB18.Tag = "1"
                If TB17.Tag = "0" And Hz >= 1000 Then TB17.Value = TBValue : TB17.Tag = "1"
                If TB16.Tag = "0" And Hz >= 800 Then TB16.Value = TBValue : TB16.Tag = "1"
                If TB15.Tag = "0" And Hz >= 630 Then TB15.Value = TBValue : TB15.Tag = "1"
                If TB14.Tag = "0" And Hz >= 500 Then TB14.Value = TBValue : TB14.Tag = "1"
                If TB13.Tag = "0" And Hz >= 400 Then TB13.Value = TBValue : TB13.Tag = "1"
                If TB12.Tag = "0" And Hz >= 315 Then TB12.Value = TBValue : TB12.Tag = "1"
                If TB11.Tag = "0" And Hz >= 250 Then TB11.Value = TBValue : TB11.Tag = "1"
                If TB10.Tag = "0" And Hz >= 200 Then TB10.Value = TBValue : TB10.Tag = "1"
                If TB09.Tag = "0" And Hz >= 160 Then TB09.Value = TBValue : TB09.Tag = "1"
                If TB08.Tag = "0" And Hz >= 125 Then TB08.Value = TBValue : TB08.Tag = "1"
                If TB07.Tag = "0" And Hz >= 100 Then TB07.Value = TBValue : TB07.Tag = "1"
                If TB06.Tag = "0" And Hz >= 80 Then TB06.Value = TBValue : TB06.Tag = "1"
                If TB05.Tag = "0" And Hz >= 63 Then TB05.Value = TBValue : TB05.Tag = "1"
                If TB04.Tag = "0" And Hz >= 50 Then TB04.Value = TBValue : TB04.Tag = "1"
                If TB03.Tag = "0" And Hz >= 40 Then TB03.Value = TBValue : TB03.Tag = "1"
                If TB02.Tag = "0" And Hz >= 31 Then TB02.Value = TBValue : TB02.Tag = "1"
                If TB01.Tag = "0" And Hz >= 25 Then TB01.Value = TBValue : TB01.Tag = "1"
                If TB00.Tag = "0" And Hz >= 20 Then TB00.Value = TBValue : TB00.Tag = "1"
            Next

            ' The three highest sliders copy their lower neighbour when no band reached them. They
            ' are done in rising order so that TB29 can copy a TB28 value that was itself just
            ' filled in.
            If TB28.Tag = "0" Then
                TB28.Value = TB27.Value
                TB28.Tag = "1"
            End If
            If TB29.Tag = "0" Then
                TB29.Value = TB28.Value
                TB29.Tag = "1"
            End If
            If TB30.Tag = "0" Then
                TB30.Value = TB29.Value
                TB30.Tag = "1"
            End If

        End If

        ' This request is picked up later by tmr_WatchExit. The method itself does not close the
        ' window.
        If BandCount <= 0 Then
            EqualizerForm_Schliessen = True
        End If
    End Sub

    ''' <summary>
    ''' Applies a preset and then redraws the sliders. All 18 preset items are unchecked first, so
    ''' the click handler that calls this can check its own item afterwards. Calling them in the
    ''' other order would clear the new check mark.
    ''' </summary>
    Private Sub setzeEQ(ByVal Setting As Equalizer_Presets)
        Dim btn As ButtonItem = Nothing

        For A As Integer = 0 To 17
            btn = Nothing
            Try
                ' A failed lookup or cast is swallowed and leaves btn as Nothing, so a missing
                ' item is skipped instead of stopping the loop.
                btn = CType(btn_PresetsLaden.SubItems("EQ" & VB.Format(A, "00")), ButtonItem)
            Catch ex As Exception

            End Try
            If Not btn Is Nothing Then btn.Checked = False
        Next

        ' The sliders are read back from the player after this call, so they show the band gains
        ' that are actually in effect.
        WP.EQUALIZER_setzen(Setting, "", True)
        UpdateEqualizerSliders()
    End Sub

    ''' <summary>
    ''' Each preset handler follows the same pattern: it applies one fixed preset and then marks its
    ''' own menu item. The item is checked only after setzeEQ has unchecked all of them.
    ''' </summary>
    Private Sub EQ00_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ00.Click
        setzeEQ(Equalizer_Presets.Classical)
        EQ00.Checked = True

    End Sub

    Private Sub EQ01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ01.Click
        setzeEQ(Equalizer_Presets.Club)
        EQ01.Checked = True
    End Sub

    Private Sub EQ02_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ02.Click
        setzeEQ(Equalizer_Presets.Dance)
        EQ02.Checked = True
    End Sub

    Private Sub EQ03_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ03.Click
        setzeEQ(Equalizer_Presets.Full_Bass)
        EQ03.Checked = True
    End Sub

    Private Sub EQ04_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ04.Click
        setzeEQ(Equalizer_Presets.Full_Bass_Treble)
        EQ04.Checked = True
    End Sub

    Private Sub EQ05_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ05.Click
        setzeEQ(Equalizer_Presets.Full_Treble)
        EQ05.Checked = True
    End Sub

    Private Sub EQ06_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ06.Click
        setzeEQ(Equalizer_Presets.Laptopspeakers)
        EQ06.Checked = True
    End Sub

    Private Sub EQ07_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ07.Click
        setzeEQ(Equalizer_Presets.Large_Hall)
        EQ07.Checked = True
    End Sub

    Private Sub EQ08_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ08.Click
        setzeEQ(Equalizer_Presets.Live)
        EQ08.Checked = True
    End Sub

    Private Sub EQ09_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ09.Click
        setzeEQ(Equalizer_Presets.Party)
        EQ09.Checked = True
    End Sub

    Private Sub EQ10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ10.Click
        setzeEQ(Equalizer_Presets.Pop)
        EQ10.Checked = True
    End Sub

    Private Sub EQ11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ11.Click
        setzeEQ(Equalizer_Presets.Reggae)
        EQ11.Checked = True
    End Sub

    Private Sub EQ12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ12.Click
        setzeEQ(Equalizer_Presets.Rock)
        EQ12.Checked = True
    End Sub

    Private Sub EQ13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ13.Click
        setzeEQ(Equalizer_Presets.Ska)
        EQ13.Checked = True
    End Sub

    Private Sub EQ14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ14.Click
        setzeEQ(Equalizer_Presets.Soft)
        EQ14.Checked = True
    End Sub

    Private Sub EQ15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ15.Click
        setzeEQ(Equalizer_Presets.Soft_Rock)
        EQ15.Checked = True
    End Sub

    Private Sub EQ16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EQ16.Click
        setzeEQ(Equalizer_Presets.Techno)
        EQ16.Checked = True
    End Sub

    Private Sub EQ17_Click(sender As Object, e As EventArgs) Handles EQ17.Click
        setzeEQ(Equalizer_Presets.AUS)
        EQ17.Checked = True
    End Sub

#Region "EqualizerKnopf Manuell geklickt"
    ''' <summary>
    ''' Handles one slider move. It clears all preset check marks, because a manual change no longer
    ''' matches a preset. It then applies the new gain at frequency Hz to player indices 0 and 1 of
    ''' every loaded player, and saves the equalizer state once into the settings.
    ''' </summary>
    Private Sub EQ_ManuUpdate(ByVal Hz As Single, ByVal NewValue As Single)

        For A As Integer = 0 To 17
            Dim btn As ButtonItem = Nothing
            Try
                btn = CType(btn_PresetsLaden.SubItems("EQ" & VB.Format(A, "00")), ButtonItem)
            Catch ex As Exception

            End Try
            If Not btn Is Nothing Then btn.Checked = False
        Next

        Dim Saved As Boolean = False
        ' The eight slots cover nine players, because slot 0 and slot 1 both belong to the CD
        ' archiving window. Each slot is used only while its owning window's open or loaded flag
        ' is set; otherwise DJ stays Nothing and the slot is skipped.
        For iPlayer As Integer = 0 To 7
            Dim DJ As AudioDjStudio.AudioDjStudio = Nothing
            Select Case iPlayer
                Case 0 : If Geoeffnet_CDArchivieren Then DJ = frm_CDarchivieren.AudioDjStudio1
                Case 1 : If Geoeffnet_CDArchivieren Then DJ = frm_CDarchivieren.AudioDjStudio2
                Case 2 : If Loaded_Bibliothek Then DJ = frm_Bibliothek.AudioDjStudio1
                Case 3 : If Loaded_CDs Then DJ = frm_CDs.AudioDjStudio1
                Case 4 : If Loaded_Geraete Then DJ = frm_Geraete.AudioDjStudio1
                Case 5 : If Loaded_iTunes Then DJ = frm_iTunes.AudioDjStudio1
                Case 6 : If Loaded_Jukebox Then DJ = frm_Jukebox.AudioDjStudio1
                Case 7 : If Loaded_WMP Then DJ = frm_WMP.AudioDjStudio1
            End Select

            If Not DJ Is Nothing Then
                For I As Integer = 0 To 1
                    With DJ
                        ' Inverse of the mapping in UpdateEqualizerSliders, but without cutting to
                        ' whole dB. For example, with a maxDB of 12, a slider value of 77 gives
                        ' (27 / 50) * 12 = 6.48 dB. Read back, that gain shows as 75, because the
                        ' reading side truncates it to 6.
                        Dim Result As AudioDjStudio.enumErrorCodes = .EqualizerBandSetGain(I, Hz, CSng(((NewValue - 50) / 50) * maxDB))

                        ' If the player has no band at this frequency, a band is added at Hz and
                        ' the gain is set again. The outcome of the second attempt is written to
                        ' the console.
                        If Result = AudioDjStudio.enumErrorCodes.Error_EQ_BandNotAvailable Then
                            Console.Write(VB.Format(Hz, "") & " nicht gefunden, hinzufügen: ")
                            .EqualizerBandAdd(I, Hz, 2, 0)

                            Result = .EqualizerBandSetGain(I, Hz, CSng(((NewValue - 50) / 50) * maxDB))
                            Console.WriteLine(Result.ToString)
                        End If

                        ' Saved makes the save happen only once per call: on player index 0 of the
                        ' first player that is available, right after its gain was set. The
                        ' players handled later receive the same gain but are not saved again.
                        If Saved = False Then
                            Saved = True
                            .EqualizerSaveToFile(I, GB_Helper.SessionTemp & "EQCurrent.edj")

                            ' The file saved just above is read back as ASCII text into the
                            ' settings, and then the settings are written out. This relies on the
                            ' save finishing before the read starts.
                            CUsettings.Equalizer.CurrentEQcontent = File.ReadAllText(GB_Helper.SessionTemp & "EQCurrent.edj", System.Text.Encoding.ASCII)
                            WP.Save_CU_Settings("", False)
                        End If
                    End With
                Next
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Each slider passes a fixed frequency that matches its threshold in UpdateEqualizerSliders. A
    ''' frequency changed here must also be changed there, or the slider would be read from a
    ''' different band than the one it writes to.
    ''' </summary>
    Private Sub TB00_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB00.ValueChanged
        EQ_ManuUpdate(20, NewValue)
    End Sub
    Private Sub TB01_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB01.ValueChanged
        EQ_ManuUpdate(25, NewValue)
    End Sub
    Private Sub TB02_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB02.ValueChanged
        EQ_ManuUpdate(31, NewValue)
    End Sub
    Private Sub TB03_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB03.ValueChanged
        EQ_ManuUpdate(40, NewValue)
    End Sub
    Private Sub TB04_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB04.ValueChanged
        EQ_ManuUpdate(50, NewValue)
    End Sub
    Private Sub TB05_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB05.ValueChanged
        EQ_ManuUpdate(63, NewValue)
    End Sub
    Private Sub TB06_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB06.ValueChanged
        EQ_ManuUpdate(80, NewValue)
    End Sub
    Private Sub TB07_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB07.ValueChanged
        EQ_ManuUpdate(100, NewValue)
    End Sub
    Private Sub TB08_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB08.ValueChanged
        EQ_ManuUpdate(125, NewValue)
    End Sub
    Private Sub TB09_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB09.ValueChanged
        EQ_ManuUpdate(160, NewValue)
    End Sub
    Private Sub TB10_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB10.ValueChanged
        EQ_ManuUpdate(200, NewValue)
    End Sub
    Private Sub TB11_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB11.ValueChanged
        EQ_ManuUpdate(250, NewValue)
    End Sub
    Private Sub TB12_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB12.ValueChanged
        EQ_ManuUpdate(315, NewValue)
    End Sub
    Private Sub TB13_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB13.ValueChanged
        EQ_ManuUpdate(400, NewValue)
    End Sub
    Private Sub TB14_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB14.ValueChanged
        EQ_ManuUpdate(500, NewValue)
    End Sub
    Private Sub TB15_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB15.ValueChanged
        EQ_ManuUpdate(630, NewValue)
    End Sub
    Private Sub TB16_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB16.ValueChanged
        EQ_ManuUpdate(800, NewValue)
    End Sub
    Private Sub TB17_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB17.ValueChanged
        EQ_ManuUpdate(1000, NewValue)
    End Sub
    Private Sub TB18_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB18.ValueChanged
        EQ_ManuUpdate(1250, NewValue)
    End Sub
    Private Sub TB19_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB19.ValueChanged
        EQ_ManuUpdate(1600, NewValue)
    End Sub
    Private Sub TB20_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB20.ValueChanged
        EQ_ManuUpdate(2000, NewValue)
    End Sub
    Private Sub TB21_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB21.ValueChanged
        EQ_ManuUpdate(2500, NewValue)
    End Sub
    Private Sub TB22_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB22.ValueChanged
        EQ_ManuUpdate(3150, NewValue)
    End Sub
    Private Sub TB23_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB23.ValueChanged
        EQ_ManuUpdate(4000, NewValue)
    End Sub
    Private Sub TB24_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB24.ValueChanged
        EQ_ManuUpdate(5000, NewValue)
    End Sub
    Private Sub TB25_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB25.ValueChanged
        EQ_ManuUpdate(6300, NewValue)
    End Sub
    Private Sub TB26_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB26.ValueChanged
        EQ_ManuUpdate(8000, NewValue)
    End Sub
    Private Sub TB27_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB27.ValueChanged
        EQ_ManuUpdate(10000, NewValue)
    End Sub
    Private Sub TB28_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB28.ValueChanged
        EQ_ManuUpdate(12500, NewValue)
    End Sub
    Private Sub TB29_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB29.ValueChanged
        EQ_ManuUpdate(14700, NewValue)
    End Sub
    Private Sub TB30_ValueChanged(ByVal NewValue As Single, ByVal MouseButton As System.Windows.Forms.MouseEventArgs) Handles TB30.ValueChanged
        EQ_ManuUpdate(20000, NewValue)
    End Sub
    ''' <summary>
    ''' Places Panel_EQ inside the ribbon container item when that item loads its control.
    ''' </summary>
    Private Sub ControlContainerItem1_ContainerLoadControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControlContainerItem1.ContainerLoadControl
        ControlContainerItem1.Control = Panel_EQ
        With Panel_EQ
            .Size = New Size(602, 132)
            .Visible = True
        End With
        RibbonBar2.Width = 10000
        ' The layout is recalculated only after the panel and the bar width are set, so the ribbon
        ' is measured with the hosted panel in place.
        RibbonControl1.RecalcLayout()
    End Sub

    Private Sub btn_EQ_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ_Save.Click
        Dim frmSave As Form = New frm_EQ_Save
        frmSave.ShowDialog(Me)

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here. Any
        ' error during disposal is ignored.
        Try : frmSave.Dispose() : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_EQ_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ_Load.Click
        Dim frmLoad As Form = New frm_EQ_Load
        ' The sliders are refreshed only when the dialog returns OK. On cancel they keep their
        ' current values.
        If frmLoad.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            UpdateEqualizerSliders()
        End If

        Try : frmLoad.Dispose() : Catch ex As Exception : End Try
    End Sub

    Private Sub frm_Equalizer_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        ' Moves made before LoadComplete, such as the initial positioning, do not overwrite the
        ' stored location.
        If LoadComplete Then
            CUsettings.Equalizer.FormLocation = Me.Location
            WP.FormEnsureVisible(Me)
        End If
    End Sub

    Private Sub btn_Hilfe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hilfe.Click
        ' Passes the help topic key for this window.
        WP.HilfeOeffnen("Equalizer")
    End Sub

    ' Closes the window once the party mode or UpdateEqualizerSliders (no player with bands) asks
    ' for it; the request is taken back so the next opening stays open.
    Private Sub tmr_WatchExit_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_WatchExit.Tick
        If EqualizerForm_Schliessen Then
            EqualizerForm_Schliessen = False
            ' The timer is stopped before Close so that no further tick can run while the window
            ' is closing.
            tmr_WatchExit.Enabled = False
            Me.Close()
        End If
    End Sub

End Class
