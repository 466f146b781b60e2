' Sets up and tears down the equalizer window. On load it applies the language texts, visual
' style, size and saved position, lays out 31 sliders (TB00–TB30) and their labels at a fixed
' spacing, loads equalizer values from a file in the session temp folder and then refreshes the
' sliders. The shared flag EqualizerForm_IsOpen is set True on load and False on close, so other
' code can check whether the window exists. LoadComplete and the exit-watch timer are switched on
' only at the end of loading, after the controls have been positioned and filled. Closing disposes
' the form and ignores any error from that.
Partial Public Class frm_Equalizer
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_Equalizer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The flag is cleared before Dispose, so it reads False even if Dispose throws; the empty
        ' Catch swallows any such exception.
        EqualizerForm_IsOpen = False
        Try
            Me.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub frm_Equalizer_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Texts are set first, so the font and size adjustments below measure the final captions.
        setLangTexte()

        EqualizerForm_IsOpen = True
        ' Increments a usage counter in the user settings each time the window opens.
        CUsettings.Nutz.OpenEQ = CUsettings.Nutz.OpenEQ + 1
        Me.Size = New Size(625, 190)

        If WinAelterAlsVista = True Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)

        'Schrift anpassen
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)

        ' Maps the numeric VisualStyle setting to a DotNetBar style. Values 1 to 7 select specific
        ' styles, and any other value, including 0 or an out-of-range number, falls back to
        ' Office2010Blue.
        Select Case CUsettings.VisualStyle
            Case 1
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
            Case 4
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case 7
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue
            Case Else
                Me.StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
        End Select
        RibbonControl1.Dock = DockStyle.Fill
        RibbonControl1.Refresh()
        ' A saved location of (0,0) is treated as "no position stored", so the form is centered on
        ' its parent. A window that was really saved at the top-left corner is also centered. VB's
        ' And evaluates both sides, which is harmless here.
        If CUsettings.Equalizer.FormLocation.X = 0 And CUsettings.Equalizer.FormLocation.Y = 0 Then
            Me.CenterToParent()
        Else
            Me.Location = CUsettings.Equalizer.FormLocation
            ' A restored position may lie off-screen, for example after a monitor change, so it
            ' goes through FormEnsureVisible.
            WP.FormEnsureVisible(Me)
        End If

        ' Each slider is placed a fixed distance to the right of the one before it, starting from
        ' TB00's designer position. If TB00.Left is 10, TB01 ends at 29 and TB30 at 10 + 30 × 19 =
        ' 580. The order matters because each line reads the Left value set by the line before it.
        Dim EQControlDistance As Integer = 19
        Me.TB01.Left = Me.TB00.Left + EQControlDistance
        Me.TB02.Left = Me.TB01.Left + EQControlDistance
        Me.TB03.Left = Me.TB02.Left + EQControlDistance
        Me.TB04.Left = Me.TB03.Left + EQControlDistance
        Me.TB05.Left = Me.TB04.Left + EQControlDistance
        Me.TB06.Left = Me.TB05.Left + EQControlDistance
        Me.TB07.Left = Me.TB06.Left + EQControlDistance
        Me.TB08.Left = Me.TB07.Left + EQControlDistance
        Me.TB09.Left = Me.TB08.Left + EQControlDistance
        Me.TB10.Left = Me.TB09.Left + EQControlDistance
        Me.TB11.Left = Me.TB10.Left + EQControlDistance
        Me.TB12.Left = Me.TB11.Left + EQControlDistance
        Me.TB13.Left = Me.TB12.Left + EQControlDistance
        Me.TB14.Left = Me.TB13.Left + EQControlDistance
        Me.TB15.Left = Me.TB14.Left + EQControlDistance
        Me.TB16.Left = Me.TB15.Left + EQControlDistance
        Me.TB17.Left = Me.TB16.Left + EQControlDistance
        Me.TB18.Left = Me.TB17.Left + EQControlDistance
        Me.TB19.Left = Me.TB18.Left + EQControlDistance
        Me.TB20.Left = Me.TB19.Left + EQControlDistance
        Me.TB21.Left = Me.TB20.Left + EQControlDistance
        Me.TB22.Left = Me.TB21.Left + EQControlDistance
        Me.TB23.Left = Me.TB22.Left + EQControlDistance
        Me.TB24.Left = Me.TB23.Left + EQControlDistance
        Me.TB25.Left = Me.TB24.Left + EQControlDistance
        Me.TB26.Left = Me.TB25.Left + EQControlDistance
        Me.TB27.Left = Me.TB26.Left + EQControlDistance
        Me.TB28.Left = Me.TB27.Left + EQControlDistance
        Me.TB29.Left = Me.TB28.Left + EQControlDistance
        Me.TB30.Left = Me.TB29.Left + EQControlDistance

        ' The labels use the same chained spacing from LB00, so each label stays aligned with its
        ' slider as long as LB00 and TB00 start in line.
        Me.LB01.Left = Me.LB00.Left + EQControlDistance
        Me.LB02.Left = Me.LB01.Left + EQControlDistance
        Me.LB03.Left = Me.LB02.Left + EQControlDistance
        Me.LB04.Left = Me.LB03.Left + EQControlDistance
        Me.LB05.Left = Me.LB04.Left + EQControlDistance
        Me.LB06.Left = Me.LB05.Left + EQControlDistance
        Me.LB07.Left = Me.LB06.Left + EQControlDistance
        Me.LB08.Left = Me.LB07.Left + EQControlDistance
        Me.LB09.Left = Me.LB08.Left + EQControlDistance
        Me.LB10.Left = Me.LB09.Left + EQControlDistance
        Me.LB11.Left = Me.LB10.Left + EQControlDistance
        Me.LB12.Left = Me.LB11.Left + EQControlDistance
        Me.LB13.Left = Me.LB12.Left + EQControlDistance
        Me.LB14.Left = Me.LB13.Left + EQControlDistance
        Me.LB15.Left = Me.LB14.Left + EQControlDistance
        Me.LB16.Left = Me.LB15.Left + EQControlDistance
        Me.LB17.Left = Me.LB16.Left + EQControlDistance
        Me.LB18.Left = Me.LB17.Left + EQControlDistance
        Me.LB19.Left = Me.LB18.Left + EQControlDistance
        Me.LB20.Left = Me.LB19.Left + EQControlDistance
        Me.LB21.Left = Me.LB20.Left + EQControlDistance
        Me.LB22.Left = Me.LB21.Left + EQControlDistance
        Me.LB23.Left = Me.LB22.Left + EQControlDistance
        Me.LB24.Left = Me.LB23.Left + EQControlDistance
        Me.LB25.Left = Me.LB24.Left + EQControlDistance
        Me.LB26.Left = Me.LB25.Left + EQControlDistance
        Me.LB27.Left = Me.LB26.Left + EQControlDistance
        Me.LB28.Left = Me.LB27.Left + EQControlDistance
        Me.LB29.Left = Me.LB28.Left + EQControlDistance
        Me.LB30.Left = Me.LB29.Left + EQControlDistance

        TB00.SliderTyp = 1
        TB01.SliderTyp = 1
        TB02.SliderTyp = 1
        TB03.SliderTyp = 1
        TB04.SliderTyp = 1
        TB05.SliderTyp = 1
        TB06.SliderTyp = 1
        TB07.SliderTyp = 1
        TB08.SliderTyp = 1
        TB09.SliderTyp = 1
        TB10.SliderTyp = 1
        TB11.SliderTyp = 1
        TB12.SliderTyp = 1
        TB13.SliderTyp = 1
        TB14.SliderTyp = 1
        TB15.SliderTyp = 1
        TB16.SliderTyp = 1
        TB17.SliderTyp = 1
        TB18.SliderTyp = 1
        TB19.SliderTyp = 1
        TB20.SliderTyp = 1
        TB21.SliderTyp = 1
        TB22.SliderTyp = 1
        TB23.SliderTyp = 1
        TB24.SliderTyp = 1
        TB25.SliderTyp = 1
        TB26.SliderTyp = 1
        TB27.SliderTyp = 1
        TB28.SliderTyp = 1
        TB29.SliderTyp = 1
        TB30.SliderTyp = 1

        Dim EQ_Not_supports As Boolean = False
        'Prüfung, ob das aktuelle Betriebssystem überhaupt Equalizer unterstützt
        Try
            EQ_Not_supports = currPlayingDJ.EqualizerBandGetCount(currPlayingDJPlayerIndex) = 0
        Catch ex As Exception

        End Try
        ' Loads the equalizer values from EQCurrent.edj in the session temp folder through the
        ' file-load preset.
        WP.EQUALIZER_setzen(Equalizer_Presets.Datei_Laden, GB_Helper.SessionTemp & "EQCurrent.edj", False)
        ' Runs after the load call, so the sliders reflect the values just applied from the file.
        UpdateEqualizerSliders()
        Me.BringToFront()
        tmr_WatchExit.Enabled = True
        ' Set only after all setup is done, so code checking LoadComplete never sees a
        ' half-initialized form.
        LoadComplete = True
        ' TopMost is set last, after BringToFront, which keeps the window above the others once
        ' loading is finished.
        Me.TopMost() = True

    End Sub

End Class
