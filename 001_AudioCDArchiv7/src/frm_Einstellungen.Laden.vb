' Prepares the settings dialog in two stages. The Load handler applies language texts, font
' scaling and the saved visual style. It also lays out the tab area, locks the dialog buttons and
' starts tmr_Load. The timer's single tick fills the choice lists and the CPU and party-picture
' lists, then calls Einstellungen_Laden. After that it adjusts controls for users without
' administrator rights, enables the cancel button and sets LoadComplete.
Imports System.IO
Partial Public Class frm_Einstellungen
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frm_Einstellungen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        setLangTexte()

        If WinAelterAlsVista Then GBFunc.ScreenFontAendern(Me, True) ' 150% 
        ' Fonts whose height lies from 14 to 16 are left alone; any other height, e.g. 12 or 18,
        ' triggers the size adjustment.
        If FontHeight < 14 Or FontHeight > 16 Then GBFunc.SchriftGroesseAnpassen(Me)

        ' Style numbers 1 to 7 map to fixed styles, with 3 as the standard; 0, a negative number
        ' or anything above 7 falls through to Office2010Black.
        Select Case CUsettings.VisualStyle
            Case 1 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
            Case 2 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
            Case 3 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue 'Standard
            Case 4 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
            Case 5 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
            Case 6 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
            Case 7 : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
            Case Else : StyleManager1.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
        End Select

        Me.CenterToParent()
        Me.BackColor = Color.WhiteSmoke

        ' The tab strip is hidden and the tab control is sized to ItemPanel1, so pages are
        ' switched through the panel buttons such as btn_Allgemein rather than through tabs.
        TabControl1.Height = ItemPanel1.Height
        TabControl1.TabsVisible = False
        ' Removing the control box and disabling all three dialog buttons leaves the user no way
        ' to close the form until the timer tick re-enables the cancel button.
        Me.ControlBox = False

        btn_OK.Enabled = False
        btn_Abbrechen.Enabled = False
        btn_Uebernehmen.Enabled = False

        btn_Allgemein.Checked = TRUE

        setLangTexte()

        ' Starting the timer lets Load return first, so the lengthy list filling runs on a later
        ' message-loop tick.
        tmr_Load.Enabled = TRUE

    End Sub

    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick

        ' Turned off at once so the tick body runs only one time.
        tmr_Load.Enabled = FALSE

        With cbo_CDStandardbezeichnung
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(LangTxt(7336))
            .Items.Add(LangTxt(7337))
            .Items.Add(LangTxt(7338))
            .EndUpdate()
        End With

        With cbo_Sprache
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 21
            Dim gr As New DevComponents.Editors.ComboItem : With gr : .TextLineAlignment = StringAlignment.Center : .Image = My.Resources.flag_germany_16 : .Text = "Deutsch (German)" : End With : .Items.Add(gr)
            Dim us As New DevComponents.Editors.ComboItem : With us : .TextLineAlignment = StringAlignment.Center : .Image = My.Resources.flag_usa_16 : .Text = "English (Englisch)" : End With : .Items.Add(us)
            .EndUpdate()
        End With

        With cbo_Musik_Ordnername
            .BeginUpdate()
            With .Items
                .Clear()
                ' Empty texts in the range are skipped, so the list can hold fewer than the seven
                ' possible entries; the same holds for the twenty file-name texts 700 to 719
                ' below.
                For lngR As Integer = 687 To 693
                    If LangTxt(lngR) <> "" Then .Add(LangTxt(lngR))
                Next
            End With
            .EndUpdate()
        End With

        With cbo_Musik_Dateiname
            .BeginUpdate()
            With .Items
                .Clear()
                For lngR As Integer = 700 To 719
                    If LangTxt(lngR) <> "" Then .Add(LangTxt(lngR))
                Next
            End With
            .EndUpdate()
        End With

        With cbo_RippLength
            .BeginUpdate()
            With .Items
                .Clear()
                ' Texts are added in descending order, 616 down to 611, so item index 0 holds text
                ' 616 and index 5 holds text 611.
                .Add(LangTxt(616))
                .Add(LangTxt(615))
                .Add(LangTxt(614))
                .Add(LangTxt(613))
                .Add(LangTxt(612))
                .Add(LangTxt(611))
            End With
            .EndUpdate()
        End With

        With ItemPanel_CPUCores
            Dim CPUItem As DevComponents.DotNetBar.CheckBoxItem
            .BeginUpdate()
            .Items.Clear()
            ' Adds one checkbox per core. The Tag holds that core's single-bit value as text, e.g.
            ' the third core (xi = 2) gets "4" and the fifth gets "16". All boxes start unchecked
            ' and report changes to CPUCheckBox_CheckStateChanged.
            For xi As Integer = 0 To CPU_Cores - 1
                CPUItem = New DevComponents.DotNetBar.CheckBoxItem
                With CPUItem
                    .TextColor = Color.Black
                    .Text = LangTxt(906) + " " + Format(xi + 1)
                    .Tag = (Format(2 ^ xi, "###########0"))
                    .Checked = FALSE
                End With
                AddHandler CPUItem.CheckedChanged, AddressOf CPUCheckBox_CheckStateChanged
                .Items.Add(CPUItem)
            Next
            .EndUpdate()
        End With

        With cbo_ProzessPrio
            .BeginUpdate()
            With .Items
                .Clear() : .Add(LangTxt(907)) : .Add(LangTxt(908)) : .Add(LangTxt(909)) : .Add(LangTxt(910))
            End With
            ' Index 1 is preselected before Einstellungen_Laden runs further down.
            .SelectedIndex = 1
            .EndUpdate()
        End With

        With cbo_Geraet_Konflikte
            .Items.Clear()
            .Items.Add(LangTxt(750)) : .Items.Add(LangTxt(751)) : .Items.Add(LangTxt(752))
            .SelectedIndex = 0
        End With

        With cbo_VisualStyle
            .BeginUpdate()
            .Items.Clear()
            .ItemHeight = 18
            Dim win7 As New DevComponents.Editors.ComboItem : With win7 : .Image = My.Resources.Win_Start_16 : .Text = LangTxt(2188) : End With : .Items.Add(win7)
            Dim win7b As New DevComponents.Editors.ComboItem : With win7b : .Image = My.Resources.Win_Start_16 : .Text = LangTxt(2189) : End With : .Items.Add(win7b)
            Dim owk03 As New DevComponents.Editors.ComboItem : With owk03 : .Image = My.Resources.Office_16 : .Text = LangTxt(2222) : End With : .Items.Add(owk03)
            Dim owk03b As New DevComponents.Editors.ComboItem : With owk03b : .Image = My.Resources.Office_16 : .Text = LangTxt(2223) : End With : .Items.Add(owk03b)
            Dim owk07w As New DevComponents.Editors.ComboItem : With owk07w : .Image = My.Resources.Office_16 : .Text = LangTxt(2190) : End With : .Items.Add(owk07w)
            Dim owk07s As New DevComponents.Editors.ComboItem : With owk07s : .Image = My.Resources.Office_16 : .Text = LangTxt(2191) : End With : .Items.Add(owk07s)
            Dim owk10b As New DevComponents.Editors.ComboItem : With owk10b : .Image = My.Resources.Office_16 : .Text = LangTxt(2192) : End With : .Items.Add(owk10b)
            Dim owk10g As New DevComponents.Editors.ComboItem : With owk10g : .Image = My.Resources.Office_16 : .Text = LangTxt(2193) : End With : .Items.Add(owk10g)
            .EndUpdate()
        End With

        With lvw_PartyBildOrdner
            .BeginUpdate()
            .Items.Clear()
            ' The single column is narrowed by the scrollbar width plus 4 pixels so it fits inside
            ' the list when a vertical scrollbar appears.
            .Columns(0).Width = .Width - SystemInformation.VerticalScrollBarWidth - 4

            ' Each picture source is offered only when its folder exists. Its check mark is the
            ' inverse of the stored disable flag, and Tag and Name hold a fixed key for the entry.
            If System.IO.Directory.Exists(Arbeitspfad + "Partymode\") Then
                Dim _ACAMAIN As New System.Windows.Forms.ListViewItem : With _ACAMAIN : .ImageKey = "MainIcon" : .Tag = "ACAMAIN" : .Name = "ACAMAIN" : .Text = LangTxt(2194) : .Checked = (Not CUsettings.Jukebox.Partymodus.disableACAWallpaper) : End With : .Items.Add(_ACAMAIN) ' "Im Partymodus immer das ACA Titelbild aus dem ACA_Arbeitspfad anzeigen"
            End If
            If System.IO.Directory.Exists(Folders.WindowsFolder + "Web\Wallpaper\") Then
                Dim _Windows As New System.Windows.Forms.ListViewItem : With _Windows : .ImageKey = "Windowsfahne" : .Tag = "WINBACK" : .Name = "WINBACK" : .Text = LangTxt(2195) : .Checked = (Not CUsettings.Jukebox.Partymodus.disableWindowsWallpaper) : End With : .Items.Add(_Windows) ' Das übliche Windows Wallpaper im Windowsordner \Web\Wallpaper anzeigen
            End If

            .EndUpdate()

        End With

        ' Called only after every list above is filled, so it sees the complete item sets.
        Einstellungen_Laden()

        ' Without administrator rights, the update check, process priority, CPU core choice, cache
        ' deletion and database folder controls are disabled and the hint labels are shown. With
        ' rights, only the hint labels and the database controls are set.
        If GBFunc.WindowsAdministratorRights() = FALSE Then ' Keine Admin-Rechte

            lbl_KeinAdminHinweis1.Visible = TRUE
            lbl_KeinAdminHinweis2.Visible = TRUE

            chk_Updatesuche.Enabled = FALSE ' Updatesuche ist als Nicht-Admin deaktiviert
            chk_Updatesuche.Text = LangTxt(901)
            LabelX19.Text = LangTxt(904)
            LabelX20.Text = LangTxt(905)

            cbo_ProzessPrio.Enabled = False
            ItemPanel_CPUCores.Enabled = False
            btn_CacheLoeschen.Enabled = False


            Panel17.Enabled = False
            txt_DBOrdner.Enabled = False
            btn_MoveDB.Enabled = False
            btn_ConnectOtherDB.Enabled = False

        Else

            lbl_KeinAdminHinweis1.Visible = FALSE
            lbl_KeinAdminHinweis2.Visible = FALSE

            Panel17.Enabled = TRUE
            txt_DBOrdner.Enabled = TRUE
            btn_MoveDB.Enabled = TRUE
            btn_ConnectOtherDB.Enabled = TRUE

        End If

        ' These buttons are usable only when avail_iTunes or avail_WMP respectively is true.
        btn_iTunes.Enabled = avail_iTunes
        btn_WMP.Enabled = avail_WMP

        ' Only the cancel button is enabled here; apply stays off and OK is left as Load set it.
        ' The cancel button also becomes the form's Escape action.
        btn_Uebernehmen.Enabled = FALSE
        btn_Abbrechen.Enabled = TRUE

        Me.CancelButton = btn_Abbrechen : Me.BringToFront()

        ' Set last, after all lists are filled and Einstellungen_Laden has run.
        LoadComplete = TRUE

    End Sub

End Class
