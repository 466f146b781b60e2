' Switches the main ribbon window between six content areas, each hosted in its own child form
' whose ribbon bars merge into RibbonControlMain. Every open_ method first checks the area's
' bubble-button TagString, then shows a load indicator and disables navigation. It then calls
' OffeneBereicheSchliessen to hide or tear down whatever area is loaded, runs the target form's
' Load routine only if its Loaded_ flag is false, starts that form's tmr_Load, and finally styles
' and maximizes the form. The Loaded_ flags and the bubble TagStrings form the shared state that
' decides whether an area is reloaded. Bubble-bar, gallery and ribbon-menu buttons all funnel into
' the same open_ methods. The settings button shows a modal dialog and arms tmr_Close when a
' restart or reset flag is set afterwards.
Imports Microsoft.Win32
Imports WPTools
Imports WPTools.WP_Module1
Imports WPTools.WP_Settings
Imports WPTools.WP_FileHandling
Imports WPTools.WP_FileZipManagement
Imports WPTools.WP_SpecialFolders
Imports WPTools.WP_Devices
Imports WPTools.WP_Graphic
Imports WPTools.WP_AdminUAC
Imports GB_Helper.GBFunc
Imports System.Management

Imports AudioDjStudio
Imports System.Windows.Forms
Imports DevComponents
Imports DevComponents.DotNetBar.Controls
Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Hides or removes every loaded area before another is shown. For each area whose Loaded_ flag
    ''' is true, the form is always minimized and its ribbon bars unmerged. Only when KeepAreaOpen
    ''' is false is the area also stopped, closed and disposed, with Loaded_ cleared and TagString
    ''' reset to "0". With KeepAreaOpen true the form stays alive and Loaded_ stays true, so the
    ''' next open_ call for it skips its Load routine and only restarts tmr_Load.
    ''' </summary>
    Private Sub OffeneBereicheSchliessen()
        Try
            ' Lets pending messages, such as the load indicator the caller has just made visible,
            ' be processed before the teardown starts. Any exception is discarded.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
        End Try
        ' True means every loaded area is fully disposed. False means areas are only minimized and
        ' unmerged.
        Dim CloseApp As Boolean = Not CUsettings.KeepAreaOpen

        If Loaded_CDs = True Then
            frm_CDs.WindowState = System.Windows.Forms.FormWindowState.Minimized
            ' The ribbon bars come off the main ribbon even when the form is kept. Only the next
            ' area's bars remain merged after the switch.
            frm_CDs.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                ' Playback is stopped through the area's own stop handler, with Nothing as sender
                ' and args, and only when its stop button is showing. The button is then hidden so
                ' it no longer shows for the closed area.
                If btn_Stopp_CDs.Visible = True Then
                    btn_Stopp_CDs_Click(Nothing, Nothing)
                    btn_Stopp_CDs.Visible = False
                End If
                ' Processes messages queued by stopping before the form is closed.
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                ' Close and Dispose sit in separate Try blocks. A failure in one still lets the
                ' other run, and the remaining areas are still handled.
                Try
                    frm_CDs.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_CDs.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                ' The open_ methods skip their work when TagString is "1". Resetting it to "0"
                ' together with Loaded_ makes the next open do a full load. Within this method,
                ' TagString is only ever set to "0".
                BubbleButton_CDs.TagString = "0"
                Loaded_CDs = False
            End If
        End If
        ' The library area uses the same hide-then-optionally-dispose sequence as the CDs area.
        If Loaded_Bibliothek = True Then
            frm_Bibliothek.WindowState = System.Windows.Forms.FormWindowState.Minimized
            frm_Bibliothek.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                If btn_Stopp_Bibliothek.Visible = True Then
                    btn_Stopp_Bibliothek_Click(Nothing, Nothing)
                    btn_Stopp_Bibliothek.Visible = False
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                Try
                    frm_Bibliothek.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_Bibliothek.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                BubbleButton_Bibliothek.TagString = "0"
                Loaded_Bibliothek = False
            End If
        End If
        ' The jukebox area uses the same sequence, including stopping playback through its stop
        ' handler.
        If Loaded_Jukebox = True Then
            frm_Jukebox.WindowState = System.Windows.Forms.FormWindowState.Minimized
            frm_Jukebox.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                If btn_Stopp_Jukebox.Visible = True Then
                    btn_Stopp_Jukebox_Click(Nothing, Nothing)
                    btn_Stopp_Jukebox.Visible = False
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                Try
                    frm_Jukebox.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_Jukebox.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                BubbleButton_Jukebox.TagString = "0"
                Loaded_Jukebox = False
            End If
        End If

        ' The iTunes area uses the same sequence. Whether it was ever loaded depends only on
        ' Loaded_iTunes, not on availability.
        If Loaded_iTunes = True Then
            frm_iTunes.WindowState = System.Windows.Forms.FormWindowState.Minimized
            frm_iTunes.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                If btn_Stopp_iTunes.Visible = True Then
                    btn_Stopp_iTunes_Click(Nothing, Nothing)
                    btn_Stopp_iTunes.Visible = False
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                Try
                    frm_iTunes.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_iTunes.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                BubbleButton_iTunes.TagString = "0"
                Loaded_iTunes = False
            End If
        End If
        ' The devices area uses the same sequence.
        If Loaded_Geraete = True Then
            frm_Geraete.WindowState = System.Windows.Forms.FormWindowState.Minimized
            frm_Geraete.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                If btn_Stopp_Geraete.Visible = True Then
                    btn_Stopp_Geraete_Click(Nothing, Nothing)
                    btn_Stopp_Geraete.Visible = False
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                Try
                    frm_Geraete.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_Geraete.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                BubbleButton_Geraete.TagString = "0"
                Loaded_Geraete = False
            End If
        End If
        ' The WMP area uses the same sequence. It is the last area handled before the ribbon is
        ' refreshed.
        If Loaded_WMP = True Then
            frm_WMP.WindowState = System.Windows.Forms.FormWindowState.Minimized
            frm_WMP.RibbonBarMergeContainer1.RemoveMergedRibbonBars(RibbonControlMain)
            If CloseApp = True Then
                If btn_Stopp_WMP.Visible = True Then
                    btn_Stopp_WMP_Click(Nothing, Nothing)
                    btn_Stopp_WMP.Visible = False
                End If
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                Try
                    frm_WMP.Close()
                Catch ex As Exception
                End Try
                Try
                    frm_WMP.Dispose()
                Catch ex As Exception
                End Try
                Try
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                End Try
                BubbleButton_WMP.TagString = "0"
                Loaded_WMP = False
            End If
        End If
        ' After all unmerging is done, the main ribbon is recalculated and repainted once so that
        ' bars removed above leave no gaps.
        RibbonControlMain.RecalcLayout()
        RibbonControlMain.Refresh()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the CDs area. Nothing happens if the bubble TagString is "1". Otherwise the steps run
    ''' in order: indicator and disabled navigation, then closing the previous area, then loading
    ''' this form, then navigation buttons, then styling and maximizing. Example: with KeepAreaOpen
    ''' true and Loaded_CDs true while TagString is "0", OffeneBereicheSchliessen minimizes frm_CDs,
    ''' the Load routine is skipped, and the same form is maximized again.
    ''' </summary>
    Public Sub open_CDs()
        If BubbleButton_CDs.TagString = "1" Then
        Else
            LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
            ' Navigation and the bubble bar are disabled here, and this method does not re-enable
            ' them.
            RibbonBar_Navigation.Enabled = False
            BubbleBar1.Enabled = False
            ' All six gallery buttons are unchecked, including the one for the target area. None
            ' is checked again in this method.
            GalleryButton_Bibliothek.Checked = False
            GalleryButton_CDs.Checked = False
            GalleryButton_Geraete.Checked = False
            GalleryButton_iTunes.Checked = False
            GalleryButton_Jukebox.Checked = False
            GalleryButton_WMP.Checked = False
            ' Held true for the whole switch and cleared only after the form is shown. Only the
            ' CDs path sets this flag and starts tmr_FrmCDs_CDSListen afterwards.
            PreventCDSlisten = True
            ReflectionImage1.Image = My.Resources.Musik_CDs_128
            Panel_LoadIndikator.Visible = True
            LabelX2.Text = LangTxt(1279)
            LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

            ' Runs after the indicator is visible and before the ribbon panels are disabled. If
            ' frm_CDs is loaded, it is minimized or disposed here like any other area.
            OffeneBereicheSchliessen()
            RibbonPanel1.Enabled = False
            RibbonPanel2.Enabled = False
            RibbonPanel3.Enabled = False
            ' The start time of showing the CDs area is recorded only while the performance
            ' counter is enabled.
            If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                CUsettings.PerformanceIndex.Begin_CDsShow = WP.TimeDouble
            End If
            ' Any exception while loading is swallowed in this path only, so the remaining steps
            ' still run. The same block in the other open_ methods has no Try.
            Try
                With frm_CDs
                    ActiveFormName = .Name
                    ' The Load routine is called directly, with Nothing arguments, only when the
                    ' form is not already loaded. tmr_Load is enabled on every open, including for
                    ' a kept-alive form.
                    If Loaded_CDs = False Then
                        .frm_CDs_Load(Nothing, Nothing)
                    End If
                    .tmr_Load.Enabled = True
                End With
            Catch ex As Exception
            End Try
            ' Called after the form is loaded and before it is styled and shown.
            setNavButtons(Bereich.CDs)
            SpeicherbedarfMinimieren(True)
            Try
                ' The visual style is set before BringToFront and Maximize, so the form appears
                ' already styled.
                With frm_CDs
                    .set_CD_VisualStyle()
                    .BringToFront()
                    .WindowState = System.Windows.Forms.FormWindowState.Maximized
                End With
            Catch ex As Exception

            End Try
            ' Lets the maximized form paint before the listen flag is cleared and its timer is
            ' started.
            System.Windows.Forms.Application.DoEvents()
            PreventCDSlisten = False
            tmr_FrmCDs_CDSListen.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Shows the library area with the same step order as open_CDs. It has no Try around loading
    ''' and no listen flag or timer afterwards.
    ''' </summary>
    Public Sub open_Bibliothek()
        If BubbleButton_Bibliothek.TagString = "1" Then
        Else
            LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
            RibbonBar_Navigation.Enabled = False
            BubbleBar1.Enabled = False
            GalleryButton_Bibliothek.Checked = False
            GalleryButton_CDs.Checked = False
            GalleryButton_Geraete.Checked = False
            GalleryButton_iTunes.Checked = False
            GalleryButton_Jukebox.Checked = False
            GalleryButton_WMP.Checked = False
            ReflectionImage1.Image = My.Resources.Musik_Dateien_128
            Panel_LoadIndikator.Visible = True
            LabelX2.Text = LangTxt(1280)
            LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

            OffeneBereicheSchliessen()
            RibbonPanel1.Enabled = False
            RibbonPanel2.Enabled = False
            RibbonPanel3.Enabled = False
            With frm_Bibliothek
                ActiveFormName = frm_Bibliothek.Name
                ' Full load only when the form was disposed or never loaded. Otherwise only
                ' tmr_Load is restarted.
                If Loaded_Bibliothek = False Then
                    frm_Bibliothek.frm_Bibliothek_Load(Nothing, Nothing)
                End If
                frm_Bibliothek.tmr_Load.Enabled = True
            End With
            setNavButtons(Bereich.Bibliothek)
            SpeicherbedarfMinimieren(True)
            With frm_Bibliothek
                .set_Bibliothek_VisualStyle()
                .BringToFront()
                .WindowState = System.Windows.Forms.FormWindowState.Maximized
            End With
        End If
    End Sub
    ''' <summary>
    ''' Shows the jukebox area with the same step order and the same skip when TagString is "1".
    ''' </summary>
    Public Sub open_Jukebox()
        If BubbleButton_Jukebox.TagString = "1" Then
        Else
            LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
            RibbonBar_Navigation.Enabled = False
            BubbleBar1.Enabled = False
            GalleryButton_Bibliothek.Checked = False
            GalleryButton_CDs.Checked = False
            GalleryButton_Geraete.Checked = False
            GalleryButton_iTunes.Checked = False
            GalleryButton_Jukebox.Checked = False
            GalleryButton_WMP.Checked = False
            ReflectionImage1.Image = My.Resources.Jukebox_128
            Panel_LoadIndikator.Visible = True
            LabelX2.Text = LangTxt(1281)
            LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

            OffeneBereicheSchliessen()
            RibbonPanel1.Enabled = False
            RibbonPanel2.Enabled = False
            RibbonPanel3.Enabled = False
            With frm_Jukebox
                ActiveFormName = frm_Jukebox.Name
                ' The Load routine is skipped when the jukebox form was kept alive by
                ' KeepAreaOpen.
                If Loaded_Jukebox = False Then
                    frm_Jukebox.frm_Jukebox_Load(Nothing, Nothing)
                End If
                frm_Jukebox.tmr_Load.Enabled = True
            End With
            setNavButtons(Bereich.Jukebox)
            SpeicherbedarfMinimieren(True)
            With frm_Jukebox
                .set_Jukebox_VisualStyle()
                .BringToFront()
                .WindowState = System.Windows.Forms.FormWindowState.Maximized
            End With
        End If
    End Sub
    ''' <summary>
    ''' Acts only when WMP is available and not deactivated in the settings. Otherwise the call does
    ''' nothing at all: no indicator and no change to the current area. Both operands of And are
    ''' always evaluated.
    ''' </summary>
    Public Sub open_WMP()
        If avail_WMP = True And CUsettings.deaktivieren_WMP = False Then
            If BubbleButton_WMP.TagString = "1" Then
            Else
                LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
                RibbonBar_Navigation.Enabled = False
                BubbleBar1.Enabled = False
                GalleryButton_Bibliothek.Checked = False
                GalleryButton_CDs.Checked = False
                GalleryButton_Geraete.Checked = False
                GalleryButton_iTunes.Checked = False
                GalleryButton_Jukebox.Checked = False
                GalleryButton_WMP.Checked = False
                ReflectionImage1.Image = My.Resources.Windows_Media_Player12_128
                Panel_LoadIndikator.Visible = True
                LabelX2.Text = LangTxt(1282)
                LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

                OffeneBereicheSchliessen()
                RibbonPanel1.Enabled = False
                RibbonPanel2.Enabled = False
                RibbonPanel3.Enabled = False
                With frm_WMP
                    ActiveFormName = frm_WMP.Name
                    ' Loads the WMP form only if it is not already loaded, then restarts its load
                    ' timer.
                    If Loaded_WMP = False Then
                        frm_WMP.frm_WMP_Load(Nothing, Nothing)
                    End If
                    frm_WMP.tmr_Load.Enabled = True
                End With
                setNavButtons(Bereich.WMP)
                SpeicherbedarfMinimieren(True)
                With frm_WMP
                    .set_WMP_VisualStyle()
                    .BringToFront()
                    .WindowState = System.Windows.Forms.FormWindowState.Maximized
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only when iTunes is available and not deactivated in the settings. Otherwise the
    ''' current area stays as it is.
    ''' </summary>
    Public Sub open_iTunes()
        If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
            If BubbleButton_iTunes.TagString = "1" Then
            Else
                LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
                RibbonBar_Navigation.Enabled = False
                BubbleBar1.Enabled = False
                GalleryButton_Bibliothek.Checked = False
                GalleryButton_CDs.Checked = False
                GalleryButton_Geraete.Checked = False
                GalleryButton_iTunes.Checked = False
                GalleryButton_Jukebox.Checked = False
                GalleryButton_WMP.Checked = False
                ReflectionImage1.Image = My.Resources.iTunes_128
                Panel_LoadIndikator.Visible = True
                LabelX2.Text = LangTxt(1283)
                LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

                OffeneBereicheSchliessen()
                RibbonPanel1.Enabled = False
                RibbonPanel2.Enabled = False
                RibbonPanel3.Enabled = False
                With frm_iTunes
                    ActiveFormName = frm_iTunes.Name
                    ' Loads the iTunes form only if it is not already loaded. tmr_Load is enabled
                    ' in either case.
                    If Loaded_iTunes = False Then
                        frm_iTunes.frm_iTunes_Load(Nothing, Nothing)
                    End If
                    frm_iTunes.tmr_Load.Enabled = True
                End With
                setNavButtons(Bereich.iTunes)
                SpeicherbedarfMinimieren(True)
                With frm_iTunes
                    .set_iTunes_VisualStyle()
                    .BringToFront()
                    .WindowState = System.Windows.Forms.FormWindowState.Maximized
                End With
            End If
        End If

    End Sub
    ''' <summary>
    ''' Shows the devices area with the same step order as the other unconditional areas.
    ''' </summary>
    Public Sub open_Geraete()
        If BubbleButton_Geraete.TagString = "1" Then
        Else
            LabelX1.Text = LangTxt(1248) 'Bitte warten;Please wait
            RibbonBar_Navigation.Enabled = False
            BubbleBar1.Enabled = False
            GalleryButton_Bibliothek.Checked = False
            GalleryButton_CDs.Checked = False
            GalleryButton_Geraete.Checked = False
            GalleryButton_iTunes.Checked = False
            GalleryButton_Jukebox.Checked = False
            GalleryButton_WMP.Checked = False
            ReflectionImage1.Image = My.Resources.iPod_128
            Panel_LoadIndikator.Visible = True
            LabelX2.Text = LangTxt(1284)
            LabelX3.Text = LangTxt(755) 'bitte warten...;Please wait...

            OffeneBereicheSchliessen()
            RibbonPanel1.Enabled = False
            RibbonPanel2.Enabled = False
            RibbonPanel3.Enabled = False
            With frm_Geraete
                ActiveFormName = frm_Geraete.Name
                ' The Load routine runs only when Loaded_Geraete is false.
                If Loaded_Geraete = False Then
                    frm_Geraete.frm_Geraete_Load(Nothing, Nothing)
                End If
                frm_Geraete.tmr_Load.Enabled = True
            End With
            setNavButtons(Bereich.Geraete)
            SpeicherbedarfMinimieren(True)
            With frm_Geraete
                .set_Geraete_VisualStyle()
                .BringToFront()
                .WindowState = System.Windows.Forms.FormWindowState.Maximized
            End With
        End If
    End Sub
#Region "Klick-Handles BubbleBar"
    ''' <summary>
    ''' Each bubble-bar handler only forwards to its open_ method. The TagString check and all other
    ''' switching logic live there.
    ''' </summary>
    Private Sub BubbleButton_CDs_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_CDs.Click
        open_CDs()
    End Sub

    Private Sub BubbleButton_Bibliothek_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_Bibliothek.Click
        open_Bibliothek()
    End Sub

    Private Sub BubbleButton_Jukebox_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_Jukebox.Click
        open_Jukebox()
    End Sub

    Private Sub BubbleButton_WindowsMediaPlayer_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_WMP.Click
        open_WMP()
    End Sub
    Private Sub BubbleButton_iTunes_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_iTunes.Click
        open_iTunes()
    End Sub
    Private Sub BubbleButton_Geraete_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles BubbleButton_Geraete.Click
        open_Geraete()
    End Sub

#End Region

#Region "Klick-Handles Gallery"
    ''' <summary>
    ''' Gallery clicks use the same open_ methods. Those methods uncheck every gallery button,
    ''' including the one just clicked.
    ''' </summary>
    Private Sub GalleryButton_CDs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_CDs.Click
        open_CDs()
    End Sub
    Private Sub GalleryButton_Bibliothek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_Bibliothek.Click
        open_Bibliothek()
    End Sub
    Private Sub GalleryButton_Jukebox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_Jukebox.Click
        open_Jukebox()
    End Sub
    Private Sub GalleryButton_WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_WMP.Click
        open_WMP()
    End Sub
    Private Sub GalleryButton_iTunes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_iTunes.Click
        open_iTunes()
    End Sub
    Private Sub GalleryButton_Geraete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GalleryButton_Geraete.Click
        open_Geraete()
    End Sub
#End Region

#Region "Klick-Handles RibbonBar"
    ''' <summary>
    ''' Ribbon menu buttons are a third entry point into the same open_ methods.
    ''' </summary>
    Private Sub MenuButton_CDs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_CDs.Click
        open_CDs()
    End Sub
    Private Sub MenuButton_Bibliothek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_Bibliothek.Click
        open_Bibliothek()
    End Sub
    Private Sub MenuButton_Jukebox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_Jukebox.Click
        open_Jukebox()
    End Sub
    Private Sub MenuButton_WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_WMP.Click
        open_WMP()
    End Sub
    Private Sub MenuButton_iTunes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_iTunes.Click
        open_iTunes()
    End Sub
    Private Sub MenuButton_Geraete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuButton_Geraete.Click
        open_Geraete()
    End Sub
#End Region

    ''' <summary>
    ''' Shows the settings dialog modally, owned by this form, and disposes it once it returns. If
    ''' any of the four flags is true afterwards, tmr_Close is enabled instead of acting inside this
    ''' click handler. Or evaluates all four flags.
    ''' </summary>
    Private Sub btn_Einstellungen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Einstellungen.Click
        Dim frm_Einstellungen As System.Windows.Forms.Form = New frm_Einstellungen
        frm_Einstellungen.ShowDialog(Me)
        Try
            ' A failure while disposing is ignored so the flag check below still runs.
            frm_Einstellungen.Dispose()
        Catch ex As Exception

        End Try
        If DelCurrentUserSettings = True Or RestartAdminLiz = True Or RestartAsAdmin = True Or RestartNormal = True Then
            tmr_Close.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The second settings button reuses the first handler, passing on its own sender and args.
    ''' </summary>
    Private Sub btn_Einstellungen2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Einstellungen2.Click
        btn_Einstellungen_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Runs on every move of the main form and passes this form to WP.FormEnsureVisible.
    ''' </summary>
    Private Sub Form_LocationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub

    ''' <summary>
    ''' Show is non-modal, so the main window stays usable. BringToFront raises the equalizer form
    ''' if it was already showing behind other windows.
    ''' </summary>
    Public Sub Equalizer_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_EQ1.Click
        ''EQ-einschalten
        frm_Equalizer.Show()
        frm_Equalizer.BringToFront()
    End Sub
End Class
