' Handles the ribbon buttons, timers and visual style of the main window. Each stop button
' forwards to the stop handler of its inner form, and each stop button's VisibleChanged re-lays
' out the ribbon. Modal tool dialogs are shown with this form as owner and disposed afterwards,
' with exceptions from Dispose ignored. The Loaded_* flags decide which inner forms are touched.
' Restarts work by setting RestartAsAdmin or RestartNormal first and then enabling tmr_Close, so
' the flag is already in place when Close runs on the next tick.
Imports System.Threading
Imports System.IO
Imports System.Environment
Imports AudioCDArchiv7.WP_Module1
Imports DevComponents.DotNetBar
Imports GB_Helper
Imports GB_Functions

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "DEF"

#End Region


#Region "Buttons"

    ''' <summary>
    ''' Passes the click on to the shared equalizer handler with its own sender and args. btn_EQ3
    ''' reaches the same handler with Nothing for both, so changes there should not rely on sender
    ''' or e.
    ''' </summary>
    Private Sub btn_EQ2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ2.Click
        Equalizer_Button_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Stops CD playback by calling the CD form's own stop handler with Nothing arguments, the same
    ''' as a click inside that form would.
    ''' </summary>
    Private Sub btn_Stopp_CDs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_CDs.Click
        frm_CDs.btn_Allg_Stopp_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A stop button appearing or disappearing changes what the ribbon holds, so its layout is
    ''' recalculated each time. Every stop button below repeats this pattern.
    ''' </summary>
    Private Sub btn_Stopp_CDs_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_CDs.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    ''' <summary>
    ''' One-shot: the timer turns itself off before closing, so Close is attempted once per
    ''' enabling. Going through the timer lets the handler that enabled it return before the form
    ''' starts closing.
    ''' </summary>
    Private Sub tmr_Close_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Close.Tick
        tmr_Close.Enabled = False
        Me.Close()
    End Sub

    Private Sub btn_Beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Beenden.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the flag before enabling the timer, so RestartAsAdmin is already True when Close runs
    ''' on the following tick.
    ''' </summary>
    Private Sub btn_RestartAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RestartAdmin.Click
        RestartAsAdmin = True
        tmr_Close.Enabled = True
    End Sub

    ''' <summary>
    ''' Double-clicking the debug label is the only trigger here for
    ''' GBFunc.SpeicherbedarfMinimieren, which is called with False.
    ''' </summary>
    Private Sub lbl_DebugInfo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_DebugInfo.DoubleClick
        GBFunc.SpeicherbedarfMinimieren(False)
    End Sub

    ''' <summary>
    ''' Resets the engines through WP, passing False and FirstInitForm.Keine.
    ''' </summary>
    Private Sub btn_ResetSoundEngine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ResetSoundEngine.Click
        WP.Reset_ADJ_Engines(False, FirstInitForm.Keine)
    End Sub

    Private Sub btn_Stopp_Bibliothek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_Bibliothek.Click
        frm_Bibliothek.btn_Stopp_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Stopp_iTunes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_iTunes.Click
        frm_iTunes.btn_Stopp_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Stopp_Bibliothek_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_Bibliothek.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    Private Sub btn_Stopp_Geraete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_Geraete.Click
        frm_Geraete.btn_Stopp_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Stopp_Geraete_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_Geraete.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    Private Sub btn_Stopp_WMP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_WMP.Click
        frm_WMP.btn_Stopp_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Stopp_WMP_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_WMP.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    Private Sub btn_MusikPruefen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikPruefen.Click
        ' ShowDialog blocks until the dialog closes. A form shown modally is not disposed when it
        ' closes, so Dispose is called here, and any exception from it is swallowed.
        Dim f As Form = New frm_MusikPruefen
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Stopp_iTunes_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_iTunes.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    Private Sub btn_MusikNeuOrganisation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikNeuOrganisation.Click
        ' The main window stays hidden for the whole dialog and is shown again afterwards. Only
        ' Dispose is inside the Try, so an exception from ShowDialog would leave the window
        ' hidden.
        Me.Visible = False
        Dim f As Form = New frm_MusikNeuorganisation
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' Shuts down every loaded inner form in two passes: all the Close calls run before any Dispose
    ''' call. Each call has its own Try, so one form failing does not stop the others. The
    ''' navigation buttons are then reset to Bereich.zzz_Kein.
    ''' </summary>
    Public Sub CloseAllInnerForms()
        If (Loaded_Bibliothek) Then
            Try
                frm_Bibliothek.Close()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_CDs) Then
            Try
                frm_CDs.Close()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_Geraete) Then
            Try
                frm_Geraete.Close()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_iTunes) Then
            Try
                frm_iTunes.Close()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_Jukebox) Then
            Try
                frm_Jukebox.Close()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_WMP) Then
            Try
                frm_WMP.Close()
            Catch ex As Exception
            End Try
        End If

        ' This pass reads the Loaded_* flags again after the Close calls, so a form whose closing
        ' code clears its flag is not disposed here.
        If (Loaded_Bibliothek) Then
            Try
                frm_Bibliothek.Dispose()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_CDs) Then
            Try
                frm_CDs.Dispose()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_Geraete) Then
            Try
                frm_Geraete.Dispose()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_iTunes) Then
            Try
                frm_iTunes.Dispose()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_Jukebox) Then
            Try
                frm_Jukebox.Dispose()
            Catch ex As Exception
            End Try
        End If
        If (Loaded_WMP) Then
            Try
                frm_WMP.Dispose()
            Catch ex As Exception
            End Try
        End If
        setNavButtons(Bereich.zzz_Kein)
    End Sub

    Private Sub btn_VermissteSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_VermissteSuchen.Click
        ' Once the dialog returns, a positive AnzahlWiedergefunden leads to removing duplicate
        ' source entries. The message and the normal restart follow only if that removal reports a
        ' count above zero. If nothing was found or nothing was removed, the application keeps
        ' running.
        Dim f As Form = New frm_MusikWiederfinden
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
        If (AnzahlWiedergefunden > 0) Then
            If (WP.Entferne_DoppelteSource_Eintraege() > 0) Then
                GBFunc.GBmsg(LangTxt(1287), LangTxt(1288), MsgboxImage.Information, GBMSGButton.OkOnly, 1, False, False, "", False, "", 30, False)
                RestartNormal = True
                tmr_Close.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ties the animation timer to the panel's visibility. When the panel hides, the reflection
    ''' image goes back to the MainIcon_hell_128 resource.
    ''' </summary>
    Private Sub Panel_LoadIndikator_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel_LoadIndikator.VisibleChanged
        tmr_LoadIndikator.Enabled = Panel_LoadIndikator.Visible
        If Not Panel_LoadIndikator.Visible Then ReflectionImage1.Image = My.Resources.MainIcon_hell_128
    End Sub

    Private Sub tmr_LoadIndikator_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_LoadIndikator.Tick
        ' Steps the label through texts 755, 756, 757, 758 and 759. Text 759, or any other text
        ' such as the initial one, falls to Case Else and starts again at 755, so one full cycle
        ' takes five ticks.
        Select Case LabelX3.Text
            Case LangTxt(755)
                LabelX3.Text = LangTxt(756)
            Case LangTxt(756)
                LabelX3.Text = LangTxt(757)
            Case LangTxt(757)
                LabelX3.Text = LangTxt(758)
            Case LangTxt(758)
                LabelX3.Text = LangTxt(759)
            Case Else
                LabelX3.Text = LangTxt(755)
        End Select
        ' Refresh repaints the label immediately instead of waiting for the next paint message.
        LabelX3.Refresh()
    End Sub

    Private Sub tmr_UpdateWMPDBdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_UpdateWMPDBdate.Tick
        ' One-shot. The path is built by concatenation, so LocalAppData must end with a path
        ' separator for the folder to be found.
        tmr_UpdateWMPDBdate.Enabled = False
        Dim WMPPath As String = Folders.Current_User.LocalAppData & "Microsoft\Media Player\"
        If Directory.Exists(WMPPath) Then
            ' Only the top folder is searched, and the date is taken only when exactly one
            ' database file matches. Zero or several matches leave the stored DBDate unchanged and
            ' nothing is saved.
            Dim f() As String = Directory.GetFiles(WMPPath, "CurrentDatabase_*.wmdb", SearchOption.TopDirectoryOnly)
            If (f.Length = 1) Then
                Dim d As Double
                Dim fileinfo As New FileInfo(f(0))
                ' ToOADate stores the timestamp as a Double: whole days form the integer part and
                ' the time of day the fraction. For example, noon adds .5 to the day's number.
                d = fileinfo.LastWriteTime.ToOADate
                CUsettings.WindowsMediaPlayer.DBDate = d
                WP.Save_CU_Settings("", False)
            End If
        End If
    End Sub

    Private Sub tmr_DragDropImport_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_DragDropImport.Tick
        ' One-shot. A file list from the import dialog is searched only if the dialog returns OK
        ' and FullFileList.lst exists in SessionTemp.
        tmr_DragDropImport.Enabled = False
        Dim frmDD As Form = New frm_DragDropFileImport
        If (frmDD.ShowDialog(Me) = DialogResult.OK) Then
            If (IO.File.Exists(SessionTemp & "FullFileList.lst")) Then
                Dim f As Form = New frm_MusikSuche
                f.ShowDialog(Me)
                Try
                    f.Dispose()
                Catch ex As Exception
                End Try
            End If
        End If
        Try
            frmDD.Dispose()
        Catch ex As Exception
        End Try
        Try
            ' The list file is deleted on every path, ignoring errors, so a later import never
            ' finds a list left over from this one.
            System.IO.File.Delete(SessionTemp & "FullFileList.lst")
        Catch ex As Exception
        End Try
        ' The library tree is rebuilt only when the library form is loaded, whatever the dialogs
        ' returned.
        If (Loaded_Bibliothek) Then frm_Bibliothek.BuildTree()
    End Sub

#End Region

#Region "All"

    ''' <summary>
    ''' Maps CUsettings.VisualStyle 1 to 7 onto DotNetBar styles; any other value, 0 included, falls
    ''' to Windows7Blue. Styles 1, 4 and 7 get white info text and Blue button colours, and the rest
    ''' get ControlText with OrangeWithBackground. The ribbon is 166 high except for style 2 and the
    ''' default, which use 162.
    ''' </summary>
    Public Sub SetVisualStyle()
        Select Case CUsettings.VisualStyle
            Case 1
                Me.StyleManager1.ManagerStyle = eStyle.Office2007VistaGlass
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.White
                btn_Einstellungen.ColorTable = eButtonColor.Blue
                btn_Beenden.ColorTable = eButtonColor.Blue
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 163, 185, 211)
            Case 2
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Silver
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 162
                lbl_Info1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                btn_Einstellungen.ColorTable = eButtonColor.OrangeWithBackground
                btn_Beenden.ColorTable = eButtonColor.OrangeWithBackground
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 223, 233, 245)
            Case 3
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Blue
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                btn_Einstellungen.ColorTable = eButtonColor.OrangeWithBackground
                btn_Beenden.ColorTable = eButtonColor.OrangeWithBackground
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 202, 218, 238)
            Case 4
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Black
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.White
                btn_Einstellungen.ColorTable = eButtonColor.Blue
                btn_Beenden.ColorTable = eButtonColor.Blue
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 193, 190, 199)
            Case 5
                Me.StyleManager1.ManagerStyle = eStyle.Office2007Silver
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                btn_Einstellungen.ColorTable = eButtonColor.OrangeWithBackground
                btn_Beenden.ColorTable = eButtonColor.OrangeWithBackground
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 214, 220, 232)
            Case 6
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Blue
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                btn_Einstellungen.ColorTable = eButtonColor.OrangeWithBackground
                btn_Beenden.ColorTable = eButtonColor.OrangeWithBackground
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 202, 218, 238)
            Case 7
                Me.StyleManager1.ManagerStyle = eStyle.Office2010Black
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 166
                lbl_Info1.ForeColor = Color.White
                btn_Einstellungen.ColorTable = eButtonColor.Blue
                btn_Beenden.ColorTable = eButtonColor.Blue
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 193, 190, 199)
            Case Else
                Me.StyleManager1.ManagerStyle = eStyle.Windows7Blue
                Bar1.RecalcLayout()
                RibbonControlMain.Height = 162
                lbl_Info1.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
                btn_Einstellungen.ColorTable = eButtonColor.OrangeWithBackground
                btn_Beenden.ColorTable = eButtonColor.OrangeWithBackground
                Panel_LoadIndikator.BackColor = Color.FromArgb(255, 223, 233, 245)
        End Select

        ' Only inner forms whose Loaded_* flag is set receive the new style here.
        If (Loaded_Bibliothek) Then frm_Bibliothek.set_Bibliothek_VisualStyle()
        If (Loaded_CDs) Then frm_CDs.set_CD_VisualStyle()
        If (Loaded_Geraete) Then frm_Geraete.set_Geraete_VisualStyle()
        If (Loaded_iTunes) Then frm_iTunes.set_iTunes_VisualStyle()
        If (Loaded_Jukebox) Then frm_Jukebox.set_Jukebox_VisualStyle()
        If (Loaded_WMP) Then frm_WMP.set_WMP_VisualStyle()

        ' The start button's text is cleared, leaving only the icon, and this runs after every
        ' style branch.
        With Office2007StartButton1
            .Text = ""
            .Image = My.Resources.MainIcon_16a
        End With

    End Sub

    ''' <summary>
    ''' One-shot. The CDs are listed only while the CD form is loaded and ErstesAuflistenDurch is
    ''' still False. And evaluates both operands, which has no side effects here because both are
    ''' plain flags.
    ''' </summary>
    Private Sub tmr_FrmCDs_CDSListen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_FrmCDs_CDSListen.Tick
        tmr_FrmCDs_CDSListen.Enabled = False
        If (Loaded_CDs And Not ErstesAuflistenDurch) Then
            frm_CDs.CDS_Auflisten(False)
        End If
    End Sub

#End Region

#Region "Ribbon"

    Private Sub btn_Backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Backup.Click
        ' When the CD form is loaded, its cache files are written first, so they are on disk
        ' before the backup dialog opens.
        If (Loaded_CDs) Then
            frm_CDs.SaveCacheFiles()
        End If
        Dim f As Form = New frm_Backup
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btn_Restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Restore.Click
        Dim f As Form = New frm_RestoreSelect
        ' Only an OK result sets RestartAsAdmin and starts the close timer. The dialog is disposed
        ' whatever the result.
        If (f.ShowDialog(Me) = DialogResult.OK) Then
            RestartAsAdmin = True
            tmr_Close.Enabled = True
        End If
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Stopp_Jukebox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Stopp_Jukebox.Click
        frm_Jukebox.btn_Stopp_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Stopp_Jukebox_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Stopp_Jukebox.VisibleChanged
        RibbonControlMain.RecalcLayout()
    End Sub

    Private Sub btn_Welcome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Welcome.Click
        Dim f As Form = New frm_Willkommen
        f.ShowDialog(Me)
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Backup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Backup2.Click
        ' Reuses the main backup handler, including the cache save that comes before the dialog.
        btn_Backup_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_EQ3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_EQ3.Click
        ' Reaches the same equalizer handler as btn_EQ2, but with Nothing for sender and e.
        Equalizer_Button_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Import.Click
        Dim f As Form = New frm_Import
        If (f.ShowDialog(Me) = DialogResult.OK) Then
            ' RestartNormal is checked after the dialog returns OK, so the close timer starts only
            ' if the flag is already True at that point.
            If RestartNormal Then
                tmr_Close.Enabled = True
            End If
        End If
        Try
            f.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_Updateservice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Updateservice.Click
        ' Starts the update check through GBInet, passing True.
        GBInet.LiveUpdate(True)
    End Sub

#End Region

End Class
