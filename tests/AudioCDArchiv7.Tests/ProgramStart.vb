Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports AudioCDArchiv7

''' <summary>
''' Starts 001 behind its licence check, once per test run: what MyApplication_Startup does apart
''' from the splash, the licence check (GBFunc.SignaturCheck, which a rebuilt exe always fails) and
''' the steps that only serve that check, then frmMain on a thread of its own. All of the program's
''' default form instances (frmMain, frm_CDs, ...) belong to that thread, so tests reach the window
''' through Im/Warte, which run on it.
''' This machine has no Windows shell folders in its registry; the test run gets a folder of its own
''' for them and for the archive database, and the maker's web service is the local stand-in.
''' </summary>
Public Module ProgramStart

    Public Const DienstUrl As String = "http://127.0.0.1:8731/service.asmx"

    Private UiThread As Thread
    Private ReadOnly Bereit As New ManualResetEventSlim(False)
    Private StartFehler As Exception
    Private mHaupt As frmMain
    Private ReadOnly SperreStart As New Object

    ''' <summary>The folder that stands in for this machine's shell folders and the database folder.</summary>
    Public Wurzel As String = ""
    ''' <summary>The area that was open once the start had finished (ActiveFormName).</summary>
    Public ErsterBereich As String = ""
    ''' <summary>Exceptions the window's message loop caught (the program itself ignores them).</summary>
    Public ReadOnly Fehler As New List(Of Exception)

    ''' <summary>The program's main window, started on first use; waits until the first area is open.</summary>
    Public Function Hauptfenster() As frmMain
        SyncLock SperreStart
            If UiThread Is Nothing Then
                UiThread = New Thread(AddressOf UiLauf)
                UiThread.SetApartmentState(ApartmentState.STA)
                UiThread.IsBackground = True
                UiThread.Start()
            End If
        End SyncLock
        If Not Bereit.Wait(TimeSpan.FromMinutes(3)) Then
            ' A message of the program (which would end it) or a hang: later tests fail at once.
            StartFehler = New TimeoutException("frmMain did not open its first area within 3 minutes.")
            Bereit.Set()
        End If
        If StartFehler IsNot Nothing Then Throw New InvalidOperationException("The start of 001 failed: " & StartFehler.ToString, StartFehler)
        Return mHaupt
    End Function

    Private Sub UiLauf()
        Try
            Try : Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException) : Catch ex As Exception : End Try
            AddHandler Application.ThreadException, Sub(s, e)
                                                        SyncLock Fehler
                                                            Fehler.Add(e.Exception)
                                                        End SyncLock
                                                        Console.WriteLine("001: " & e.Exception.ToString)
                                                    End Sub
            Starten()
            ' The welcome dialog that the first start shows is closed as a user would close it.
            AddHandler Application.Idle, Sub()
                                             For Each f In Application.OpenForms.OfType(Of frm_Willkommen)().ToList()
                                                 f.Close()
                                             Next
                                         End Sub
            mHaupt = Standardinstanz(Of frmMain)()
            mHaupt.Show()
            Dim Bis As Date = Now.AddMinutes(2)
            Do While WP_Module1.ActiveFormName = "" Or Teil(Of Control)(mHaupt, "Panel_LoadIndikator").Visible
                Application.DoEvents()
                Thread.Sleep(20)
                If Now > Bis Then Throw New TimeoutException("No area opened after the start.")
            Loop
            ErsterBereich = WP_Module1.ActiveFormName
            Bereit.Set()
            ' Mono fires the timers outside its ThreadException handling, so an exception of a Tick
            ' ends Application.Run. On Windows it reaches the program's UnhandledException handler,
            ' which keeps the program running (e.ExitApplication = False) except on a lack of memory
            ' (message, End): so the loop goes on here too, with the exception noted as above.
            Do
                Try
                    Application.Run(mHaupt)
                    Exit Do
                Catch ex As Exception When Not mHaupt.IsDisposed AndAlso Not TypeOf ex Is OutOfMemoryException
                    SyncLock Fehler
                        Fehler.Add(ex)
                    End SyncLock
                    Console.WriteLine("001: " & ex.ToString)
                End Try
            Loop
        Catch ex As Exception
            StartFehler = ex
            Bereit.Set()
        End Try
    End Sub

    ''' <summary>
    ''' MyApplication_Startup without the splash, the hosts file, the .NET 3.5 dialog, /deactivation,
    ''' the licence check and what serves only it; then the steps after the check.
    ''' </summary>
    Private Sub Starten()
        Dim Programm As Assembly = GetType(frmMain).Assembly
        Dim ExeOrdner As String = Path.GetDirectoryName(New Uri(Programm.CodeBase).LocalPath)

        GB_Helper.Product.GUID = "{ACA709B7-DB00-48B3-A30C-97F50679E175}"
        GB_Helper.Product.Name = "Audio-CD-Archiv v7"
        GB_Helper.RegKey = "Software\DordaVia\Audio-CD-Archiv v7"
        GB_Helper.RegCu = "Software\DordaVia\Audio-CD-Archiv v7"
        With Programm.GetName.Version
            GB_Helper.Product.Version = Format(.Major, "") & "." & Format(.Minor, "00") & "." & Format(.Revision, "#000")
        End With
        GB_Helper.CommandoZeile = New String() {}

        ProgrammEinstellungen(Path.Combine(ExeOrdner, "Audio-CD-Archiv_v7.exe.config"))

        GB_Helper.Init_Variablen()
        GB_Helper.GBSelStyle = 1
        mod_GBService.GBService = New de.dordavia.services.Service
        GB_Helper.GBReg = New GB_Registry
        GB_Helper.GBFF = New GB_Filefunctions
        GB_Helper.GBInet = New GB_Internet
        GB_Helper.GBDB = New GB_Datenbank
        GB_Helper.GBFunc = New GB_Functions
        GB_Helper.DB = New ACADatenbank
        WP_Module1.cThreads = New cls_Threads

        OrdnerDieserMaschine()

        ' lang.mdb and the schema are read beside the program (its My.Application.Info.DirectoryPath:
        ' the entry assembly's folder, else the program's), which is a shadow copy when the test
        ' runner makes one.
        ' The build makes lang.mdb beside the program in its own output folder.
        Dim ProgrammOrdner As String = Path.GetDirectoryName(If(Assembly.GetEntryAssembly(), Programm).Location)
        Dim Quellen() As String = {ExeOrdner, Path.Combine(ExeOrdner, "..", "..", "..", "..", "001_AudioCDArchiv7", "src", "bin", "Debug")}
        For Each Datei As String In {"lang.mdb", "ACADB_Schema.sql"}
            For Each Quelle As String In Quellen
                If Not File.Exists(Path.Combine(ProgrammOrdner, Datei)) AndAlso File.Exists(Path.Combine(Quelle, Datei)) Then File.Copy(Path.Combine(Quelle, Datei), Path.Combine(ProgrammOrdner, Datei))
            Next
        Next
        ProgrammDaten()

        GB_Helper.GBReg.WriteString(GB_Helper.HKey.HKCU, GB_Helper.RegCu, "", GB_Helper.Product.Name)
        GB_Helper.InitLang()

        ' ---- Here the program's own start checks its licence (GBFunc.SignaturCheck) and ends. ----

        GB_Helper.Arbeitspfad = GB_Helper.GBReg.ReadString(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "Location", "")
        ' Without an installer the program's folder is the install folder.
        If GB_Helper.Arbeitspfad = "" Then GB_Helper.Arbeitspfad = ExeOrdner & "\"
        WP_Module1.CPU_Cores = Math.Log10(Process.GetCurrentProcess.ProcessorAffinity.ToInt32 + 1) / Math.Log10(2)
        Try : Process.GetCurrentProcess.PriorityBoostEnabled = True : Catch ex As Exception : End Try
        Try : Process.GetCurrentProcess.PriorityClass = ProcessPriorityClass.Normal : Catch ex As Exception : End Try

        mod_iTunes.AGenie = New AudioGenie2
        Dim Probe As String = mod_iTunes.AGenie.AUDIOAnalyzeFile("xyz.mp3")
        Probe = mod_iTunes.AGenie.AUDIOAlbum.ToString

        WP_Module1.FilGrd_Querys = New ArrayList
        WP_Module1.ADJEngineFullReset = (GB_Helper.GBReg.ReadDWord(GB_Helper.HKey.HKLM, GB_Helper.RegKey, "EngineFullReset", 0) = 1)
        WP_Module1.MaxRowWithImagesInFlexgrid = 100
        WP_Module1.WinAelterAlsVista = Math.Round(GB_Helper.WindowsInfo.Windows_Version, 2) < 6
        WP_Module1.SysScreenFont = New Font("Segoe UI", 9, FontStyle.Regular)
        WP_Module1.SysScreenFontName = "Segoe UI"
        If Not File.Exists(GB_Helper.Arbeitspfad & "AdjMmsEng.dll") Then Throw New FileNotFoundException("The installation lacks AdjMmsEng.dll (the program would say it is damaged and end).", GB_Helper.Arbeitspfad & "AdjMmsEng.dll")
    End Sub

    ''' <summary>
    ''' The program's application settings (the web service addresses, all on this machine) come from
    ''' its .config; a test runs under the test runner's .config, so they are taken over from the
    ''' program's file. Without it the maker's service is the local stand-in.
    ''' </summary>
    Private Sub ProgrammEinstellungen(ByVal KonfigDatei As String)
        Dim Typ As Type = GetType(frmMain).Assembly.GetType("AudioCDArchiv7.My.MySettings")
        Dim Einstellungen As Object = Typ.GetProperty("Default", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
        Einstellungen("Audio_CD_Archiv_v7_de_dordavia_services_Service") = DienstUrl
        If Not File.Exists(KonfigDatei) Then Exit Sub
        For Each Einstellung As XElement In XDocument.Load(KonfigDatei).Descendants("AudioCDArchiv7.My.MySettings").Elements("setting")
            Einstellungen(CStr(Einstellung.Attribute("name"))) = CStr(Einstellung.Element("value"))
        Next
    End Sub

    ''' <summary>
    ''' The shell folders Windows keeps in the registry (HKLM/HKCU ...\Explorer\Shell Folders) are
    ''' missing here, so GB_Registry leaves them empty; the test run gets them below a folder of its own.
    ''' </summary>
    Private Sub OrdnerDieserMaschine()
        ' One folder per test run: what an earlier run left is removed first.
        Wurzel = Path.Combine(Path.GetTempPath(), "aca7-tests") & "\"
        Try : Directory.Delete(Wurzel, True) : Catch ex As Exception : End Try
        Directory.CreateDirectory(Wurzel)
        ' The session folder (SessionTemp, made by frmMain's Load) is what the program's Shutdown
        ' deletes at its end; a test run ends without it, so it goes here, or the next run would take
        ' over the user settings (last area, language ...) this run left in it.
        Dim Sitzung As String = GB_Helper.GBFF.TempPath() & GB_Helper.GBFF.ErstellDateiname(GB_Helper.Product.Name, 30, False, False, False) & "\"
        Try : Directory.Delete(Sitzung, True) : Catch ex As Exception : End Try
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub(s, e)
                                                            Try : Directory.Delete(Wurzel, True) : Catch ex As Exception : End Try
                                                            Try : Directory.Delete(Sitzung, True) : Catch ex As Exception : End Try
                                                        End Sub
        With GB_Helper.Folders
            If .Local_Machine.CommonAppData = "" Then .Local_Machine.CommonAppData = Wurzel & "ProgramData\"
            If .Local_Machine.CommonDocuments = "" Then .Local_Machine.CommonDocuments = Wurzel & "Public\"
            If .Current_User.AppData = "" Then .Current_User.AppData = Wurzel & "AppData\Roaming\"
            If .Current_User.LocalAppData = "" Then .Current_User.LocalAppData = Wurzel & "AppData\Local\"
            If .Current_User.Personal = "" Then .Current_User.Personal = Wurzel & "Documents\"
            If .Current_User.MyMusic = "" Then .Current_User.MyMusic = Wurzel & "Music\"
            If .Current_User.MyPictures = "" Then .Current_User.MyPictures = Wurzel & "Pictures\"
            If .Current_User.Desktop = "" Then .Current_User.Desktop = Wurzel & "Desktop\"
        End With
    End Sub

    ''' <summary>
    ''' The global settings of this machine: the program's defaults with the database in the test
    ''' run's folder, and a user who has switched Media Player and iTunes on and the welcome off.
    ''' frmMain's Load finds no archive there and makes it empty from the schema.
    ''' </summary>
    Private Sub ProgrammDaten()
        WP_Module1.WP.SetzeGrundeinstellungen()
        WP_Module1.GlobalSettings.Ordner_Datenbank = Wurzel & "Audio-CD-Archiv v7 Datenbank\"
        WP_Module1.WP.Save_Global_Settings()
        WP_Module1.CUsettings.deaktivieren_WMP = False
        WP_Module1.CUsettings.deaktivieren_iTunes = False
        WP_Module1.CUsettings.SkipWelcome = True
    End Sub

    ''' <summary>The program's default instance of a form (My.Forms), on the calling thread.</summary>
    Public Function Standardinstanz(Of T As Form)() As T
        Dim MyProject As Type = GetType(frmMain).Assembly.GetType("AudioCDArchiv7.My.MyProject")
        Dim Formulare As Object = MyProject.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        Return CType(Formulare.GetType.GetProperty(GetType(T).Name).GetValue(Formulare), T)
    End Function

    ''' <summary>A control or item of a form by its name (the designer's fields are Friend).</summary>
    Public Function Teil(Of T)(ByVal Besitzer As Object, ByVal Name As String) As T
        Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim p As PropertyInfo = Besitzer.GetType.GetProperty(Name, Alle)
        If p IsNot Nothing Then Return CType(p.GetValue(Besitzer), T)
        Return CType(Besitzer.GetType.GetField(Name, Alle).GetValue(Besitzer), T)
    End Function

    ''' <summary>Runs on the window's thread and waits for the result.</summary>
    Public Function Im(Of T)(ByVal Aktion As Func(Of T)) As T
        Return CType(Hauptfenster.Invoke(Aktion), T)
    End Function

    Public Sub Im(ByVal Aktion As Action)
        Hauptfenster.Invoke(Aktion)
    End Sub

    ''' <summary>Starts on the window's thread without waiting (for actions that open a modal dialog).</summary>
    Public Sub Anstossen(ByVal Aktion As Action)
        Hauptfenster.BeginInvoke(Aktion)
    End Sub

    ''' <summary>
    ''' Clicks a ribbon item of a form as a user can: once the item, the items it sits in and the
    ''' control that shows it are enabled. An area that is still loading keeps the navigation and the
    ''' ribbon panels disabled until its tmr_Load has finished. Modal: the click is started without
    ''' waiting for it (for an item that opens a modal dialog).
    ''' </summary>
    Public Sub Klicken(ByVal Besitzer As Object, ByVal Name As String, Optional ByVal Modal As Boolean = False, Optional ByVal Sekunden As Integer = 90)
        Dim Knopf As DevComponents.DotNetBar.BaseItem = Im(Function() Teil(Of DevComponents.DotNetBar.BaseItem)(Besitzer, Name))
        If Not Warte(Function() Anklickbar(Knopf), Sekunden) Then Throw New TimeoutException(Name & " stayed disabled for " & Sekunden & " s.")
        If Modal Then Anstossen(Sub() Knopf.RaiseClick()) Else Im(Sub() Knopf.RaiseClick())
    End Sub

    Private Function Anklickbar(ByVal Knopf As DevComponents.DotNetBar.BaseItem) As Boolean
        Dim Stufe As DevComponents.DotNetBar.BaseItem = Knopf
        Do While Stufe IsNot Nothing
            If Not Stufe.Enabled Then Return False
            Stufe = Stufe.Parent
        Loop
        Return Knopf.ContainerControl Is Nothing OrElse Knopf.ContainerControl.Enabled
    End Function

    ''' <summary>Checks a condition on the window's thread until it holds; False after the time.</summary>
    Public Function Warte(ByVal Bedingung As Func(Of Boolean), Optional ByVal Sekunden As Integer = 60) As Boolean
        Dim Bis As Date = Now.AddSeconds(Sekunden)
        Do
            If Im(Bedingung) Then Return True
            If Now > Bis Then Return False
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>The open form of a type (a dialog or an area), or Nothing; call it on the window's thread.</summary>
    Public Function OffenesFormular(Of T As Form)() As T
        For Each f As Form In Application.OpenForms
            If TypeOf f Is T AndAlso f.Visible Then Return CType(f, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Closes the open form of a type, if one is open (a test's Finally).</summary>
    Public Sub Schliessen(Of T As Form)()
        Im(Sub()
               Dim f = OffenesFormular(Of T)()
               If f IsNot Nothing Then f.Close()
           End Sub)
    End Sub

End Module
