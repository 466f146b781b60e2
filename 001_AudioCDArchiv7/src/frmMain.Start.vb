Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports GB_Helper
Imports GB_Functions

Partial Public Class frmMain
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Start"

    ''' <summary>
    ''' The start after MyApplication_Startup: session folder, global settings, the archive database
    ''' (made empty from ACADB_Schema.sql beside the exe when the database folder holds none yet), the
    ''' user's settings, then the window itself. tmr_Load closes the splash and opens the first area.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The per-run folder is built from the product name under the temp path. The closing code
        ' deletes it together with everything written there during the session.
        SessionTemp = GBFF.TempPath() & GBFF.ErstellDateiname(Product.Name, 30, False, False, False) & "\"
        GBFF.MakeDir(SessionTemp)

        ' Without a global settings file the defaults apply (first run), for the user settings too.
        GlobalSettings = WP.Load_Global_Settings()
        If GlobalSettings.Ordner_Datenbank = "" Then WP.SetzeGrundeinstellungen()
        WP.GlobalSetInGrenzen()
        ' The cache folder depends on the database folder, so it can only be set after the global
        ' settings and their defaults are in place.
        CacheOrdner = GlobalSettings.Ordner_Datenbank & "Cache\"
        WPUser.Loginname = GlobalSettings.AutoLogin.DefaultLoginName
        WPUser.WinAdmin = GBFunc.WindowsAdministratorRights
        ' The needed folders are created before the database is opened.
        WP.Erstelle_Notwendige_Ordner()

        ' The database file always has this fixed name in the database folder. frmDB_Optimierung
        ' falls back to the same path.
        AppConnDefault.DBFilename = GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb"
        AppConnDefault.ConnServerTyp = ConSrv.Access
        ' When there is no database yet, its folder is created, an empty database is made and
        ' connected, and then the schema script builds the tables.
        If Not GBDB.DatabaseExistDefault Then
            GBFF.MakeDir(GlobalSettings.Ordner_Datenbank)
            GBDB.CreateDatabaseDefault()
            GBDB.ConnectDBDefault()
            ' The script is read, CRs are removed, and it is split into lines. Lines that start
            ' with "--" at the very first column are dropped, and the rest are joined again and
            ' split at every ";". Each non-blank trimmed piece is executed. For example, "-- x",
            ' "CREATE TABLE A (a INT);" and "CREATE TABLE B (b INT);" give two statements; the
            ' empty piece after the last ";" is skipped. A ";" inside quoted text also splits.
            For Each Befehl As String In Split(String.Join(vbLf, Array.FindAll(Split(Replace(GBFF.GetFileContent(My.Application.Info.DirectoryPath & "\ACADB_Schema.sql"), vbCr, ""), vbLf), Function(z) Not z.StartsWith("--"))), ";")
                If Trim(Befehl) <> "" Then GBDB.Execute(Trim(Befehl))
            Next
        Else
            GBDB.ConnectDBDefault()
        End If
        ' The column check runs for a new database and an existing one alike, and always before
        ' the database settings and artist IDs are read.
        WP._PruefeDatenbankSpalten()
        WP.NetzwerkCheck_ZugriffComputer()
        WP.Read_DBsettings()
        WP.BuildArtistIDs()

        ' The user settings are loaded only after the database is ready. LangString and the text
        ' cache are emptied before any text is set.
        CUsettings = WP.Load_CU_Settings()
        LangString = ""
        ClearLangTexte()

        ' The closing code trims these lists, and the areas add to them.
        With CUsettings.PerformanceIndex
            ' Each list missing from the loaded settings becomes an empty one. Lists that were
            ' loaded keep their entries.
            If .StartMainDurData Is Nothing Then .StartMainDurData = New ArrayList
            If .StartCDsDurData Is Nothing Then .StartCDsDurData = New ArrayList
            If .DrawCDitemData Is Nothing Then .DrawCDitemData = New ArrayList
            If .CacheCDData Is Nothing Then .CacheCDData = New ArrayList
            If .Biblio_EineZeileData Is Nothing Then .Biblio_EineZeileData = New ArrayList
            If .Bildresize_Data Is Nothing Then .Bildresize_Data = New ArrayList
            If .CBExtrakt_Data Is Nothing Then .CBExtrakt_Data = New ArrayList
            If .EinzelCDoeffnenDB_Data Is Nothing Then .EinzelCDoeffnenDB_Data = New ArrayList
            If .EinzelCDoeffnenCache_Data Is Nothing Then .EinzelCDoeffnenCache_Data = New ArrayList
            ' tmr_Load_Tick subtracts this start mark to get StartMainDuration.
            .Begin_MainShow = WP.TimeDouble
        End With

        If WinAelterAlsVista Then ScreenFontAendern(Me, True)
        ' A font height outside 14..16 is adjusted.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then SchriftGroesseAnpassen(Me)
        setMainLangTexte()
        SetzeSprachButtons()
        SetVisualStyle()
        BubbleBar1.AnimationEnabled = Not CUsettings.CDs.NichtBubblen

        ' Saved bounds are used only when both their width and height are positive. The maximized
        ' state is applied after the bounds, so the window returns to the saved size when
        ' restored.
        If CUsettings.FMain.Bounds.Width > 0 And CUsettings.FMain.Bounds.Height > 0 Then Me.Bounds = CUsettings.FMain.Bounds
        If CUsettings.FMain.FrmMax Then Me.WindowState = FormWindowState.Maximized
        RibbonControlMain.Expanded = Not CUsettings.FMain.RibbonCollapsed
        ' Hidden navigation wins over small, and big is the default.
        If CUsettings.FMain.HideRibbonNav Then
            btn_KeineRibbonNav.Checked = True
        ElseIf CUsettings.FMain.SmallRibbonNav Then
            btn_SmallRibbonNav.Checked = True
        Else
            btn_BigRibbonNav.Checked = True
        End If
        ' This is set only after Expanded has been assigned above, so the ExpandedChanged raised
        ' during loading does not write RibbonCollapsed back.
        LoadComplete = True

        ' Media Player and iTunes count as available when their objects can be made.
        Try : Dim wmp As New WMPLib.WindowsMediaPlayer : avail_WMP = True : Catch ex As Exception : avail_WMP = False : End Try
        Try : Dim itu As New iTunesLib.iTunesAppClass : avail_iTunes = True : Catch ex As Exception : avail_iTunes = False : End Try
        ZeigeWMPundiTunesButtons()
        ' Restart-as-administrator is offered only to a user without administrator rights.
        ItemContainer_RestartAdmin.Visible = Not WPUser.WinAdmin
        lbl_VersionInfo.Text = "Version " & Product.Version
        Dim Videos() As ButtonItem = {btn_Video1, btn_Video2, btn_Video3, btn_Video4, btn_Video5}
        ' Video button i+1 is enabled only when its link ID resolves to a non-empty address.
        For i As Integer = 0 To 4
            Videos(i).Enabled = GBInet.LinkDurchLinkID("Lernvideo" & (i + 1)) <> ""
        Next

        ' Handlers are attached unless the machine-wide value is exactly 1. The closing code
        ' applies the same test before removing them, so attaching and detaching match.
        If GBReg.ReadDWord(HKey.HKLM, RegKey, "IgnoreSystemEvents", 0) <> 1 Then
            Try : AddHandler SystemEvents.DisplaySettingsChanged, AddressOf DisplaySettingsChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.DisplaySettingsChanging, AddressOf DisplaySettingsChanging : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.EventsThreadShutdown, AddressOf EventsThreadShutdown : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.InstalledFontsChanged, AddressOf InstalledFontsChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.PaletteChanged, AddressOf PaletteChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.PowerModeChanged, AddressOf PowerModeChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.SessionEnded, AddressOf SessionEnded : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.SessionEnding, AddressOf SessionEnding : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.SessionSwitch, AddressOf SessionSwitch : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.TimeChanged, AddressOf TimeChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.TimerElapsed, AddressOf TimerElapsed : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.UserPreferenceChanged, AddressOf UserPreferenceChanged : Catch ex As Exception : End Try
            Try : AddHandler SystemEvents.UserPreferenceChanging, AddressOf UserPreferenceChanging : Catch ex As Exception : End Try
        End If

        ' The lists the closing code saved when their work was still pending.
        Dim PendingPfad As String = Folders.Current_User.LocalAppData & "DordaVia\" & GBFF.ErstellDateiname(Product.Name, 60, False, False, False) & "\"
        ' Each list is deleted right after loading, so it exists again only if the closing code
        ' saves it because its work is still pending.
        Arr_Pending_FileDelete = GBFF.LoadArrayList(PendingPfad & "Pending_FD.lst")
        Arr_Pending_Tagging_Operations = GBFF.LoadArrayList(PendingPfad & "Pending_FT.lst")
        Arr_PlayCountUpdater = GBFF.LoadArrayList(PendingPfad & "Pending_PC.lst")
        GBFF.DeleteFile(PendingPfad & "Pending_FD.lst") : GBFF.DeleteFile(PendingPfad & "Pending_FT.lst") : GBFF.DeleteFile(PendingPfad & "Pending_PC.lst")

        isConnected_To_Internet = GBInet.QuickCheck_Connected_to_Internet()
        ' The start order is: idle watching, the remote-control listener, the waiting workers, a
        ' one-off background check, and then the timers. tmr_Load is enabled last and does the
        ' rest once the window shows.
        checkUserIDLE.Start(300)
        init_TCPIPStream()
        StartThreads()
        ' As a background thread, it does not keep the process alive on exit.
        Dim UngEintraege As New Thread(AddressOf cThreads.CheckUngEintraege)
        UngEintraege.IsBackground = True
        UngEintraege.Start()

        tmr_WatchAll.Enabled = True
        tmr_UpdateService.Enabled = True
        tmr_Load.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs once the main window shows: taskbar buttons, the splash goes, the area asked for on the
    ''' command line (or the last one used) opens, then the welcome and, when due, the registration.
    ''' </summary>
    Private Sub tmr_Load_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' The timer is one-shot.
        tmr_Load.Enabled = False
        Try : Init_Win7_Taskbar() : Catch ex As Exception : End Try
        Try : Logo.Close() : Catch ex As Exception : End Try

        ' Each known argument sets its startup flag before its area opens, so the area can read
        ' the flag. Unknown arguments are ignored, and several arguments open several areas in
        ' turn.
        If CommandoZeile IsNot Nothing Then
            For Each Arg As String In CommandoZeile
                Select Case Arg
                    Case "/cdarchivieren" : StartUp_CDarchivieren = True : open_CDs()
                    Case "/musikhinzu" : StartUp_Musikhinzufuegen = True : open_Bibliothek()
                    Case "/meinetop50" : StartUp_PlayTop50 = True : open_Jukebox()
                    Case "/meinecds" : open_CDs()
                    Case "/meinebibliothek" : open_Bibliothek()
                    Case "/meinejukebox" : open_Jukebox()
                    Case "/meinwmp" : open_WMP()
                    Case "/meinitunes" : open_iTunes()
                    Case "/meinegeraete" : open_Geraete()
                End Select
            Next
        End If
        ' If no argument opened an area, the last used area opens. Any other stored value,
        ' including the CD area, falls through to open_CDs below.
        If ActiveFormName = "" Then
            Select Case CType(CUsettings.FMain.zuletztBereich, Bereich)
                Case Bereich.Bibliothek : open_Bibliothek()
                Case Bereich.Jukebox : open_Jukebox()
                Case Bereich.WMP : open_WMP()
                Case Bereich.iTunes : open_iTunes()
                Case Bereich.Geraete : open_Geraete()
            End Select
        End If
        If ActiveFormName = "" Then open_CDs()

        ' The start duration is the difference from the start mark, and it is stored only when
        ' positive. Format rounds it to a whole number, so 1234.6 is stored as "1235".
        If Not CUsettings.PerformanceIndex.DisablePerformanceCounter Then
            CUsettings.PerformanceIndex.StartMainDuration = WP.TimeDouble - CUsettings.PerformanceIndex.Begin_MainShow
            If CUsettings.PerformanceIndex.StartMainDuration > 0 Then CUsettings.PerformanceIndex.StartMainDurData.Add(Format(CUsettings.PerformanceIndex.StartMainDuration, "#################0"))
        End If

        ' The registration dialog is scheduled only when all four conditions hold: the product
        ' flag is set, nothing has been sent, the user has not declined, and the reminder date,
        ' compared as an OLE date, has been reached.
        If Product.IstEvvorio And Not CUsettings.Registrierung.IstGesendet And Not CUsettings.Registrierung.NichtSenden And CUsettings.Registrierung.ErneutErinnernAm <= Now.ToOADate Then tmr_ZeigeRegistrieung.Enabled = True
        If Not CUsettings.SkipWelcome Then btn_Welcome_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The worker threads that wait for work (CD counts, CD preloading, play counts, cache cleanup).
    ''' A thread that still runs is kept, so a restart starts only the ones that have ended.
    ''' </summary>
    Public Sub StartThreads()
        ' The flag is cleared first, so threads started after a stop do not see the old cancel
        ' request.
        CancelAllThreads = False
        Thread_CDsZaehlen = StarteThread(Thread_CDsZaehlen, AddressOf cThreads.warten_auf_CDZaehlen)
        Thread_PreLoadCDs = StarteThread(Thread_PreLoadCDs, AddressOf cThreads.warten_auf_PreLoadCDs)
        Thread_SetzePlayCount = StarteThread(Thread_SetzePlayCount, AddressOf cThreads.warten_auf_WMPiTunesSetPlayCount)
        Thread_CacheBereinigen = StarteThread(Thread_CacheBereinigen, AddressOf cThreads.warten_auf_CacheBereinigen)
    End Sub

    ''' <summary>
    ''' Returns T unchanged when it is still alive. For Nothing or an ended thread, it returns a new
    ''' background thread that has already been started.
    ''' </summary>
    Private Function StarteThread(ByVal T As Thread, ByVal Start As ThreadStart) As Thread
        If T IsNot Nothing AndAlso T.IsAlive Then Return T
        T = New Thread(Start)
        T.IsBackground = True
        T.Start()
        Return T
    End Function

#End Region

#Region "Timer"

    ''' <summary>
    ''' Shows what the worker threads report and does the work they ask the window for (MainToDoCode).
    ''' </summary>
    Private Sub tmr_WatchAll_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_WatchAll.Tick
        ' The code is read and reset before anything is done, so a code set while case 4's modal
        ' dialog is open is handled on a later tick. Only one code is handled per tick; if two
        ' codes are written between ticks, only the last survives. Codes 2 and 3 are dropped when
        ' their area is not active.
        Dim ToDo As Integer = MainToDoCode
        MainToDoCode = 0
        Select Case ToDo
            Case 1 : WP.init_iTunesLib()
            Case 2 : If Loaded_iTunes And ActiveFormName = frm_iTunes.Name Then frm_iTunes.btn_RefreshTree_Click(Nothing, Nothing)
            Case 3 : If Loaded_WMP And ActiveFormName = frm_WMP.Name Then frm_WMP.FillGrid()
            Case 4
                ' The timer is paused while the modal dialog is open and re-enabled afterwards,
                ' unless closing has started.
                tmr_WatchAll.Enabled = False
                Dim f As Form = New frm_DBEintraegeTrimmen
                f.ShowDialog(Me)
                Try : f.Dispose() : Catch ex As Exception : End Try
                tmr_WatchAll.Enabled = Not isOnClosing
        End Select

        ControlContainer_BGactivity.Visible = cnt_BGaktivitaeten > 0
        lbl_Kein_Internet.Visible = Not isConnected_To_Internet
        lbl_iTunesSyncs.Visible = istiPodSync
        ' The label is hidden only when both the CPU and the database info are switched off.
        lbl_DebugInfo.Visible = Not (CUsettings.HideCPULoad And CUsettings.HideDBAccessInfo)
        If lbl_DebugInfo.Visible Then
            Dim Info As String = ""
            ' With both parts shown, the text reads "CPU 12% DB: 3". With only the database part,
            ' Trim removes the leading space, giving "DB: 3". The text is assigned only when it
            ' changed.
            If Not CUsettings.HideCPULoad Then Info = "CPU " & Format(GBFunc.CPUusage, "0") & "%"
            If Not CUsettings.HideDBAccessInfo Then Info = Trim(Info & " DB: " & DBzugriff.ToString)
            If lbl_DebugInfo.Text <> Info Then lbl_DebugInfo.Text = Info
        End If
    End Sub

    ''' <summary>
    ''' One update check half a minute after the start: the update service, the minimum revision the
    ''' maker's service asks for (answered in mod_GBService), and a silent update search.
    ''' </summary>
    Private Sub tmr_UpdateService_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_UpdateService.Tick
        ' The timer is one-shot. Exceptions from the minimum-revision request are ignored.
        tmr_UpdateService.Enabled = False
        GBFunc.CheckUpdateServiceIsInstalled()
        Try : GBService.mindRev_ACA7Async() : Catch ex As Exception : End Try
        If Not GlobalSettings.DisableAutoupdateSearch Then GBInet.LiveUpdate(False)
    End Sub

    ''' <summary>
    ''' The timer is one-shot and shows the registration dialog modally.
    ''' </summary>
    Private Sub tmr_ZeigeRegistrieung_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_ZeigeRegistrieung.Tick
        tmr_ZeigeRegistrieung.Enabled = False
        Dim f As Form = New frm_Registrierung
        f.ShowDialog(Me)
        Try : f.Dispose() : Catch ex As Exception : End Try
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Modal dialogs are disposed after closing, and errors from Dispose are ignored.
    ''' </summary>
    Private Sub btn_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_About.Click
        Dim f As Form = New frmAbout
        f.ShowDialog(Me)
        Try : f.Dispose() : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_Deutsch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Deutsch.Click
        SpracheWechseln("de")
    End Sub

    Private Sub btn_Englisch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Englisch.Click
        SpracheWechseln("en")
    End Sub

    ''' <summary>
    ''' What the settings dialog does on a change of language: store it, reload the texts and give
    ''' them to the main window and every loaded area.
    ''' </summary>
    Private Sub SpracheWechseln(ByVal Sprache As String)
        ' The language is stored both in the user settings and as StartupLanguage under the
        ' current user's registry key.
        CUsettings.Language = Sprache
        GBReg.WriteString(HKey.HKCU, RegCu, "StartupLanguage", Sprache)
        ' After the cache is cleared, the main window and then each loaded area set their texts
        ' again. Areas that are not loaded are skipped.
        LangString = ""
        ClearLangTexte()
        setMainLangTexte()
        If Loaded_Bibliothek Then frm_Bibliothek.setBiblioLangTexte()
        If Loaded_CDs Then frm_CDs.setCDLangTexte()
        If Loaded_Geraete Then frm_Geraete.setGeraeteLangtexte()
        If Loaded_iTunes Then frm_iTunes.setiTunesLangTexte()
        If Loaded_Jukebox Then frm_Jukebox.setJukeboxLangtexte()
        If Loaded_WMP Then frm_WMP.setWMPLangtexte()
        SetzeSprachButtons()
        WP.Save_CU_Settings("", False)
    End Sub

    ''' <summary>
    ''' Any language other than "de" shows the English flag and check.
    ''' </summary>
    Private Sub SetzeSprachButtons()
        btn_Sprache.Image = If(LangString = "de", My.Resources.flag_germany_16, My.Resources.flag_usa_16)
        btn_Deutsch.Checked = LangString = "de"
        btn_Englisch.Checked = LangString <> "de"
    End Sub

    ''' <summary>
    ''' The WMP and iTunes buttons show when the player is available and not disabled. The bubble
    ''' and menu buttons follow the gallery button, and both bars are laid out again.
    ''' </summary>
    Private Sub ZeigeWMPundiTunesButtons()
        GalleryButton_WMP.Visible = avail_WMP And Not CUsettings.deaktivieren_WMP
        BubbleButton_WMP.Visible = GalleryButton_WMP.Visible
        MenuButton_WMP.Visible = GalleryButton_WMP.Visible
        GalleryButton_iTunes.Visible = avail_iTunes And Not CUsettings.deaktivieren_iTunes
        BubbleButton_iTunes.Visible = GalleryButton_iTunes.Visible
        MenuButton_iTunes.Visible = GalleryButton_iTunes.Visible
        RibbonBar_Navigation.RecalcLayout()
        BubbleBar1.RecalcLayout()
    End Sub

    ''' <summary>
    ''' F1: the help viewer (ZENTALIO) with the program's help.
    ''' </summary>
    Private Sub btn_Hilfe1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Hilfe1.Click
        WP.HilfeOeffnen()
    End Sub

    Private Sub btn_MainRibbonExpandChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MainRibbonExpandChange.Click
        RibbonControlMain.Expanded = Not RibbonControlMain.Expanded
    End Sub

    ''' <summary>
    ''' The arrow image always follows the state. The setting is stored, and the CD ribbons' width
    ''' is checked, only once loading is complete.
    ''' </summary>
    Private Sub RibbonControlMain_ExpandedChanged(ByVal sender As Object, ByVal e As ExpandedChangeEventArgs) Handles RibbonControlMain.ExpandedChanged
        btn_MainRibbonExpandChange.Image = If(RibbonControlMain.Expanded, My.Resources.Dreieck_Gelb_Hoch_16x12, My.Resources.Dreieck_Gelb_Runter_16x12)
        If LoadComplete Then
            CUsettings.FMain.RibbonCollapsed = Not RibbonControlMain.Expanded
            If Loaded_CDs AndAlso ActiveFormName = frm_CDs.Name Then frm_CDs.checkRibbonsWidth()
        End If
    End Sub

    ''' <summary>
    ''' The German manuals in the program folder (de\), as the backup list names them.
    ''' </summary>
    Private Sub PDFOeffnen(ByVal Datei As String)
        ' The counter rises even when opening the file fails. Process.Start opens the PDF with the
        ' program registered for it.
        CUsettings.Nutz.PDFGeoeffnet += 1
        Try : Process.Start(Arbeitspfad & "de\" & Datei) : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_PDF1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF1.Click
        PDFOeffnen("1.Teil - Vorwort und Installation v7.pdf")
    End Sub

    Private Sub btn_PDF2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF2.Click
        PDFOeffnen("2.Teil - Import v7.pdf")
    End Sub

    Private Sub btn_PDF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF3.Click
        PDFOeffnen("3.Teil - Speicherort der Datenbank und Mehrplatzlizenz v7.pdf")
    End Sub

    Private Sub btn_PDF4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF4.Click
        PDFOeffnen("4.Teil - Musik-CD archivieren v7.pdf")
    End Sub

    Private Sub btn_PDF5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF5.Click
        PDFOeffnen("5.Teil - Eigene Bibliothek v7.pdf")
    End Sub

    Private Sub btn_PDF6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PDF6.Click
        PDFOeffnen("Handbuch Audio-CD-Archiv v7.pdf")
    End Sub

    ''' <summary>
    ''' The tutorial videos are pages behind link IDs ("Lernvideo1" to "Lernvideo5"); a video
    ''' without an address stays disabled (see Load).
    ''' </summary>
    Private Sub VideoOeffnen(ByVal Nummer As Integer)
        ' Without an address nothing happens, and the counter stays unchanged.
        Dim Adresse As String = GBInet.LinkDurchLinkID("Lernvideo" & Nummer)
        If Adresse = "" Then Exit Sub
        CUsettings.Nutz.VideoGeoeffnet += 1
        Try : Process.Start(Adresse) : Catch ex As Exception : End Try
    End Sub

    Private Sub btn_Video1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Video1.Click
        VideoOeffnen(1)
    End Sub

    Private Sub btn_Video2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Video2.Click
        VideoOeffnen(2)
    End Sub

    Private Sub btn_Video3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Video3.Click
        VideoOeffnen(3)
    End Sub

    Private Sub btn_Video4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Video4.Click
        VideoOeffnen(4)
    End Sub

    Private Sub btn_Video5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Video5.Click
        VideoOeffnen(5)
    End Sub

    ''' <summary>
    ''' The CPU/database label opens the performance figures (double click trims the memory).
    ''' </summary>
    Private Sub lbl_DebugInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_DebugInfo.Click
        Dim f As Form = New frm_LeistungsIndexAuswerten
        f.ShowDialog(Me)
        Try : f.Dispose() : Catch ex As Exception : End Try
    End Sub

#End Region

End Class
