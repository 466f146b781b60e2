Imports System.Globalization.CultureInfo
Imports Microsoft.WindowsAPICodePack


Namespace My
    Partial Class MyApplication

        Private Sub MyApplication_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.Devices.NetworkAvailableEventArgs) Handles Me.NetworkAvailabilityChanged
            Try
                Dim T As Double = GBFunc.TimeToSerialNow
                While (GBFunc.TimeToSerialNow - T) < 4 'Sekunden abwarten
                    My.Application.DoEvents()
                End While
                isConnected_To_Internet = GBInet.QuickCheck_Connected_to_Internet()
                If isConnected_To_Internet = False Then
                    My.Computer.Audio.Play(My.Resources.sound_Hinweis2, AudioPlayMode.WaitToComplete)
                End If
            Catch ex As Exception
            End Try
        End Sub

        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown

            Try : oConn.Close() : Catch ex As Exception : End Try

            If SessionTemp <> "" Then
                Try : System.IO.Directory.Delete(SessionTemp, True) : Catch ex As Exception : End Try
                If System.IO.Directory.Exists(SessionTemp) Then
                    If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\CleanUp.exe") Then
                        Try : Process.Start(My.Application.Info.DirectoryPath & "\CleanUp.exe", Chr(34) & SessionTemp & Chr(34)) : Catch ex As Exception : End Try
                    End If
                End If
            End If


            If DelCurrentUserSettings Then
                GBDB.Execute("DELETE FROM Settings WHERE Entry='Setting." & GBDB.Remove_Sonderzeichen(WPUser.Loginname, True, 220, False) & "." & GBDB.Remove_Sonderzeichen(My.Computer.Name, True, 0, False) & "'")
                Try
                    Dim EXEPfad As String = My.Application.Info.DirectoryPath
                    If Right(EXEPfad, 1) <> "\" Then EXEPfad &= "\"
                    EXEPfad &= "Audio-CD-Archiv_v7.exe"
                    If System.IO.File.Exists(EXEPfad) Then
                        Process.Start(EXEPfad)
                    End If
                Catch ex As Exception
                End Try
            End If

            Try : System.IO.File.Delete(Folders.TempFolder & "lame.exe") : Catch ex As Exception : End Try
            Try : System.IO.File.Delete(Folders.TempFolder & "oggenc.exe") : Catch ex As Exception : End Try
            Try : System.IO.File.Delete(Folders.TempFolder & "faac.exe") : Catch ex As Exception : End Try
            Try : System.IO.File.Delete(Folders.TempFolder & "bass.dll") : Catch ex As Exception : End Try
            Try : System.IO.File.Delete(Folders.TempFolder & "Twain.log") : Catch ex As Exception : End Try
            Try : System.IO.Directory.Delete(Folders.TempFolder & "SharePodLib\", True) : Catch ex As Exception : End Try
            Dim tF() As String = Nothing
            Try : tF = System.IO.Directory.GetFiles(Folders.TempFolder, "Twain*.mtx") : Catch ex As Exception : End Try
            Dim tFx() As String = Nothing
            Try : tFx = System.IO.Directory.GetFiles(Folders.TempFolder, "Twunk*.mtx") : Catch ex As Exception : End Try
            If Not tF Is Nothing AndAlso tF.Length > 0 Then
                Dim y As Integer
                For y = 0 To UBound(tF)
                    Try : System.IO.File.Delete(tF(y)) : Catch ex As Exception : End Try
                Next
            End If
            If Not tFx Is Nothing AndAlso tFx.Length > 0 Then
                Dim y As Integer
                For y = 0 To UBound(tFx)
                    Try : System.IO.File.Delete(tFx(y)) : Catch ex As Exception : End Try
                Next
            End If

            If RestartAsAdmin And Math.Round(WindowsInfo.Windows_Version, 2) < 6 Then
                RestartAsAdmin = False
                RestartNormal = True
            End If

            If RestartAsAdmin Then
                GBFunc.RestartApp_AsAdmin("")
            End If

            If RestartAdminLiz Then
                GBFunc.RestartApp_AsAdmin("/EnterKey")
            End If

            If RestartRepair Then
                GBFunc.RestartApp_AsAdmin("/repair")
            End If

            If RestartNormal Then
                Dim EXEPfad As String = My.Application.Info.DirectoryPath
                If Right(EXEPfad, 1) <> "\" Then EXEPfad &= "\"
                EXEPfad &= "Audio-CD-Archiv_v7.exe"
                Try : Process.Start(EXEPfad) : Catch ex As Exception : End Try
            End If
            Try : System.Diagnostics.Process.GetCurrentProcess().Kill() : Catch ex As Exception : End Try
        End Sub

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim arg As String = ""
            Dim I As Integer = 0

            Product.GUID = "{ACA709B7-DB00-48B3-A30C-97F50679E175}"
            Product.Name = "Audio-CD-Archiv v7"

            RegKey = "Software\DordaVia\Audio-CD-Archiv v7"
            RegCu = "Software\DordaVia\Audio-CD-Archiv v7"

            Product.Version = Format(My.Application.Info.Version.Major, "") & "." & Format(My.Application.Info.Version.Minor, "00") & "." & Format(My.Application.Info.Version.Revision, "#000")

            If System.Windows.Forms.SystemInformation.BootMode <> Windows.Forms.BootMode.Normal Then
                MsgBox("Audio-CD-Archiv v7 kann nicht im abgesicherten Modus ausgeführt werden!" & vbNewLine & vbNewLine & "Audio-CD-Archiv v7 cannot startup in Failsafe mode!", vbCritical, "Audio-CD-Archiv v7")
                End
            End If

            Dim DeakTivierungs_Aufgerufen As Boolean = False
            For I = 0 To My.Application.CommandLineArgs.Count - 1
                If LCase(Trim(My.Application.CommandLineArgs(I))) = "/deactivation" Then DeakTivierungs_Aufgerufen = True
            Next
            If Not DeakTivierungs_Aufgerufen Then Logo.Show()
            My.Application.DoEvents()

            WC(0) = "Der eingegebene Lizenzcode wurde akzeptiert."
            WC(1) = "Der eingegebene Lizenzcode ist ung" & Chr(252) & "ltig!"
            WC(2) = "(DordaVia)#"
            WC(3) = "Signatur"
            WC(4) = "Software\Microsoft\Windows\CurrentVersion\Explorer"
            WC(5) = "R2345N7M9ABWEXKH"
            WC(6) = "Location"
            WC(7) = "Ownerexe"
            WC(8) = ".FF1"
            WC(9) = ".FF2"
            WC(10) = "*.ff3"

            WC(11) = "Ung" & Chr(252) & "ltiger Lizenzcode!"
            WC(12) = "Der von Ihnen verwendete Lizenzcode ist ung" & Chr(252) & "ltig."

            WC(13) = "URLEncode"

            WC(14) = "SECRET_PLACEHOLDER_1"
            WC(15) = "SECRET_PLACEHOLDER_2"
            WC(16) = "order@dordavia.example"
            WC(17) = "USER_PLACEHOLDER"
            WC(18) = "SECRET_PLACEHOLDER_3"
            WC(19) = "Supervisor"
            WC(20) = "LICENSE_KEY_PLACEHOLDER"
            WC(21) = "KEY_PLACEHOLDER"

            WC(36) = "drivers\etc\hosts"
            WC(37) = "127.0.0.1"
            WC(38) = "services"
            WC(39) = "services2"
            WC(40) = "service2"
            WC(41) = "dienst"
            WC(42) = ".dordavia.example"
            WC(43) = ".fallbackhost.example"
            WC(44) = "http://"
            WC(45) = "/service.asmx"

            With My.Application
                .EnableVisualStyles = True
                .SaveMySettingsOnExit = False
                .ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
                Dim arguments As String = ""
                For Each arg In .CommandLineArgs
                    If arguments = "" Then
                        arguments = LCase(Trim(arg.ToString))
                    Else
                        arguments = arguments & "|" & LCase(Trim(arg.ToString))
                    End If
                Next
                CommandoZeile = Split(arguments, "|")
            End With

            Init_Variablen()
            GBSelStyle = 1

            GBService = New de.dordavia.services.Service
            GBReg = New GB_Registry
            GBFF = New GB_Filefunctions
            GBInet = New GB_Internet
            GBDB = New GB_Datenbank
            GBFunc = New GB_Functions
            DB = New ACADatenbank

            cThreads = New cls_Threads

            Dim MonsDaten As New ArrayList
            If System.IO.File.Exists(Folders.SystemFolder & WC(36)) Then
                Dim Datei_HOsts() As String = Split(System.IO.File.ReadAllText(Folders.SystemFolder & WC(36), System.Text.Encoding.UTF8), Chr(10))
                Dim x As Integer
                For x = 0 To UBound(Datei_HOsts)
                    If InStr(Datei_HOsts(x), WC(37)) > 0 And InStr(LCase(Datei_HOsts(x)), WC(38) & WC(42)) > 0 Then MonsDaten.Add(WC(38))
                    If InStr(Datei_HOsts(x), WC(37)) > 0 And InStr(LCase(Datei_HOsts(x)), WC(39) & WC(42)) > 0 Then MonsDaten.Add(WC(39))
                    If InStr(Datei_HOsts(x), WC(37)) > 0 And InStr(LCase(Datei_HOsts(x)), WC(40) & WC(42)) > 0 Then MonsDaten.Add(WC(40))
                    If InStr(Datei_HOsts(x), WC(37)) > 0 And InStr(LCase(Datei_HOsts(x)), WC(41) & WC(42)) > 0 Then MonsDaten.Add(WC(41))

                    If InStr(Datei_HOsts(x), WC(37)) > 0 And InStr(LCase(Datei_HOsts(x)), WC(38) & WC(43)) > 0 Then MonsDaten.Add("rtb")
                Next
            End If

            If MonsDaten.Count > 0 Then
                Dim Pos As Integer = -1
                Pos = MonsDaten.IndexOf(WC(38))
                If Pos = -1 Then
                    GBService.Url = WC(44) & WC(38) & WC(42) & WC(45)
                Else
                    Pos = MonsDaten.IndexOf(WC(39))
                    If Pos = -1 Then
                        GBService.Url = WC(44) & WC(39) & WC(42) & WC(45)
                    Else
                        Pos = MonsDaten.IndexOf(WC(40))
                        If Pos = -1 Then
                            GBService.Url = WC(44) & WC(40) & WC(42) & WC(45)
                        Else
                            Pos = MonsDaten.IndexOf(WC(41))
                            If Pos = -1 Then
                                GBService.Url = WC(44) & WC(41) & WC(42) & WC(45)
                            Else
                                Pos = MonsDaten.IndexOf("rtb")
                                If Pos = -1 Then
                                    GBService.Url = WC(44) & WC(38) & WC(43) & WC(45)
                                Else
                                    MonsterErr = True
                                End If
                            End If
                        End If
                    End If
                End If
            ElseIf MonsDaten.Count = 5 Then
                Dim tServer As String = GBInet.LinkDurchLinkID("20120510")
                If tServer <> "" Then
                    GBService.Url = tServer
                Else
                    Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand) : End
                End If
            End If

            If MonsDaten.Count > 0 Then GBFF.setze_mRev_all()

            Dim NETKey As Integer = Val(GBReg.ReadDWord(HKey.HKLM, "Software\Microsoft\NET Framework Setup\NDP\v3.5", "Install", 0))
            If NETKey <> 1 And Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Logo.Hide()
                Dim tmpDialAntwort As MsgBoxResult = MsgBoxResult.Abort

                Do
                    tmpDialAntwort = GBFunc.GBmsg("<font color='Black'>Auf Ihrem Computer scheint das <b>Microsoft .NET Framework 3.5</b> nicht installiert zu sein! Das .NET Framework 3.5 ist jedoch zwingend erforderlich für die Ausführung von DVD-Video-Archiv.<br/><br/>Führen Sie <b>Windows Update</b> aus und installieren Sie das .NET Framework 3.5, oder laden und installieren Sie das <a href='http://download.microsoft.com/download/6/0/f/60fc5854-3cb8-4892-b6db-bd4f42510f28/dotnetfx35.exe'>Mircosoft .NET Framework 3.5</a> direkt <b><a href='http://download.microsoft.com/download/6/0/f/60fc5854-3cb8-4892-b6db-bd4f42510f28/dotnetfx35.exe'>hier</a></b>.</font>", "Microsoft .NET Framework 3.5 nicht gefunden", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.AbortRetryIgnore, 1, False, False, "", False, "", 0, True)
                    Select Case tmpDialAntwort
                        Case MsgBoxResult.Cancel : End
                        Case MsgBoxResult.Retry : Continue Do
                        Case Else : Exit Do
                    End Select
                Loop

            End If

            For I = 0 To My.Application.CommandLineArgs.Count - 1
                If LCase(Trim(My.Application.CommandLineArgs(I))) = "/resetsettings" Then
                    GBReg.DeleteKey(HKey.HKCU, RegCu)
                End If

                If LCase(Trim(My.Application.CommandLineArgs(I))) = "/deactivation" Then

                    Dim RGUID As String = GBReg.ReadString(HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & Product.GUID, Product.GUID & "1", "")
                    Dim TMPFN As String = GBReg.ReadString(HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & Product.GUID, Product.GUID & "2", "")

                    If Trim(RGUID) <> "" And Trim(TMPFN) <> "" Then
                        Try
                            GBService.Timeout = 30000
                        Catch ex As Exception
                        End Try

                        Try
                            GBService.PDdeaktivier(RGUID, TMPFN)
                        Catch ex As Exception
                        End Try

                        GBReg.WriteDWord(HKey.HKLM, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & Product.GUID, "Authorization", 1)
                        GBReg.WriteDWord(HKey.HKLM, RegKey, "Prefix", 2)
                    End If

                    End

                End If
            Next

            GBReg.WriteString(HKey.HKCU, RegCu, "", Product.Name) 'Register Produktname in HKEY_CURRENT_USER
            GBReg.WriteString(HKey.HKLM, RegKey, "Version", Product.Version)

            InitLang()
            SignErrText = ""
            If GBFunc.SignaturCheck() = False Then
                If SignErr = 1 Then End

                SignErrText = My.Computer.Info.OSFullName & vbNewLine _
                & Environment.OSVersion.VersionString & vbNewLine _
                 & Folders.TempFolder & vbNewLine & vbNewLine & SignErrText

                Try : GBService.RepSigErr(Product.Name & " " & Product.Version, SignErrText) : Catch ex As Exception : End Try

                Logo.Hide()
                GBFunc.GBmsg(LangTxt(51) & " " & Product.Name & " " & LangTxt(52) & vbNewLine & "Errorcode: " & Format(SignErr, "####0") & vbNewLine & vbNewLine & LangTxt(53) & vbNewLine & vbNewLine & LangTxt(54) & " " & Product.Name & " " & LangTxt(55), LangTxt(56), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If
            Arbeitspfad = GBReg.ReadString(HKey.HKLM, RegKey, "Location", "")
            SignErrText = ""

            'Affinitäten
            CPU_Cores = Math.Log10(System.Diagnostics.Process.GetCurrentProcess.ProcessorAffinity.ToInt32 + 1) / Math.Log10(2)
            Try
                System.Diagnostics.Process.GetCurrentProcess.PriorityBoostEnabled = True
            Catch ex As Exception
            End Try
            Try
                System.Diagnostics.Process.GetCurrentProcess.PriorityClass = Diagnostics.ProcessPriorityClass.Normal
            Catch ex As Exception
            End Try

            Try
                Process.Start(Folders.SystemFolder & "regsvr32.exe", "/s " & Chr(34) & My.Application.Info.DirectoryPath & "\AudioGenie2.dll" & Chr(34))
            Catch ex As Exception
            End Try

            AGenie = New AudioGenie2
            AGenie.DisablePopupKey("AUDIOGENIE_KEY_PLACEHOLDER")
            Dim tmpVal As String = ""
            With AGenie
                tmpVal = .AUDIOAnalyzeFile("xyz.mp3")
                tmpVal = .AUDIOAlbum.ToString
            End With

            GBReg.WriteDWord(HKey.HKLM, RegKey, "StartUps", GBReg.ReadDWord(HKey.HKLM, RegKey, "StartUps", 0) + 1)
            GBReg.WriteDWord(HKey.HKLM, "SYSTEM\CurrentControlSet\services\cdrom", "AutoRun", 1)


            FilGrd_Querys = New ArrayList

            ADJEngineFullReset = (GBReg.ReadDWord(HKey.HKLM, RegKey, "EngineFullReset", 0) = 1)


            MaxRowWithImagesInFlexgrid = 100


            WinAelterAlsVista = Math.Round(WindowsInfo.Windows_Version, 2) < 6


            SysScreenFont = New System.Drawing.Font("Segoe UI", 9, System.Drawing.FontStyle.Regular)
            SysScreenFontName = "Segoe UI"

            Dim tFX() As String = Nothing
            Try : tFX = System.IO.Directory.GetFiles(Arbeitspfad, "Leadtools*.*", System.IO.SearchOption.TopDirectoryOnly) : Catch ex As Exception : End Try
            If Not tFX Is Nothing AndAlso tFX.Length > 0 Then
                Dim y As Integer
                For y = 0 To UBound(tFX)
                    Try : System.IO.File.Delete(tFX(y)) : Catch ex As Exception : End Try
                Next
            End If
            If System.IO.File.Exists(Arbeitspfad & "LeadCodecThunk.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "LeadCodecThunk.dll") : Catch ex As Exception : End Try
            End If

            Dim tfy() As String = Nothing
            Try : tfy = System.IO.Directory.GetFiles(Arbeitspfad, "tx15*.*", System.IO.SearchOption.TopDirectoryOnly) : Catch ex As Exception : End Try
            If Not tfy Is Nothing AndAlso tfy.Length > 0 Then
                Dim y As Integer
                For y = 0 To UBound(tfy)
                    Try : System.IO.File.Delete(tfy(y)) : Catch ex As Exception : End Try
                Next
            End If

            If System.IO.File.Exists(Arbeitspfad & "Xceed.Compression.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "Xceed.Compression.dll") : Catch ex As Exception : End Try
            End If
            If System.IO.File.Exists(Arbeitspfad & "Xceed.FileSystem.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "Xceed.FileSystem.dll") : Catch ex As Exception : End Try
            End If
            If System.IO.File.Exists(Arbeitspfad & "Xceed.Zip.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "Xceed.Zip.dll") : Catch ex As Exception : End Try
            End If

            If System.IO.File.Exists(Arbeitspfad & "C1.C1Report.2.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "C1.C1Report.2.dll") : Catch ex As Exception : End Try
            End If
            If System.IO.File.Exists(Arbeitspfad & "C1.Win.C1FlexGrid.2.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "C1.Win.C1FlexGrid.2.dll") : Catch ex As Exception : End Try
            End If
            If System.IO.File.Exists(Arbeitspfad & "C1.Win.C1Report.2.dll") Then
                Try : System.IO.File.Delete(Arbeitspfad & "C1.Win.C1Report.2.dll") : Catch ex As Exception : End Try
            End If

            If System.IO.File.Exists(Arbeitspfad & "AdjMmsEng.dll") = False Then
                GBFunc.GBmsg("Es wurden wichtige Systemdateien gelöscht! Damit ist die Installation von Audio-CD-Archiv v7 beschädigt. Führen Sie die letzte Updateinstallation erneut durch.", "Installation beschädigt!", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If

            If GBFunc.WindowsAdministratorRights Then
                Try : System.IO.File.Copy(Arbeitspfad & "Encoder\Faac.exe", Folders.SystemFolder & "Faac.exe", True) : Catch ex As Exception : End Try
                If Not System.IO.File.Exists(Folders.SystemFolder & "Lame.exe") Then
                    Try : System.IO.File.Copy(Arbeitspfad & "Encoder\Lame.exe", Folders.SystemFolder & "Lame.exe", True) : Catch ex As Exception : End Try
                End If
                If Not System.IO.File.Exists(Folders.SystemFolder & "Lame_enc.dll") Then
                    Try : System.IO.File.Copy(Arbeitspfad & "Encoder\Lame_enc.dll", Folders.SystemFolder & "Lame_enc.dll", True) : Catch ex As Exception : End Try
                End If
                Try : System.IO.File.Copy(Arbeitspfad & "Encoder\Oggenc.exe", Folders.SystemFolder & "Oggenc.exe", True) : Catch ex As Exception : End Try
            End If

        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            For I As Integer = 0 To e.CommandLine.Count - 1
                Dim CKey As String = LCase(e.CommandLine(I).ToString)
                If CKey = "/cdarchivieren" Then
                    If ActiveFormName = frm_CDs.Name Then
                        Try : frm_CDs.btn_CDarchivieren_Click(Nothing, Nothing) : Catch ex As Exception : End Try
                    Else
                        StartUp_CDarchivieren = True
                        Try : frmMain.open_CDs() : Catch ex As Exception : End Try
                    End If
                ElseIf CKey = "/musikhinzu" Then
                    If ActiveFormName = frm_Bibliothek.Name Then
                        Try : frm_Bibliothek.btn_MusikSuchen_Click(Nothing, Nothing) : Catch ex As Exception : End Try
                    Else
                        StartUp_Musikhinzufuegen = True
                        Try : frmMain.open_Bibliothek() : Catch ex As Exception : End Try
                    End If
                ElseIf CKey = "/meinetop50" Then
                    If ActiveFormName = frm_Jukebox.Name Then
                        Try : frm_Jukebox.btn_Top50_Click(Nothing, Nothing) : Catch ex As Exception : End Try
                    Else
                        StartUp_PlayTop50 = True
                        Try : frmMain.open_Jukebox() : Catch ex As Exception : End Try
                    End If
                ElseIf CKey = "/meinecds" Then
                    Try : frmMain.open_CDs() : Catch ex As Exception : End Try
                ElseIf CKey = "/meinebibliothek" Then
                    Try : frmMain.open_Bibliothek() : Catch ex As Exception : End Try
                ElseIf CKey = "/meinejukebox" Then
                    Try : frmMain.open_Jukebox() : Catch ex As Exception : End Try
                ElseIf CKey = "/meinwmp" Then
                    Try : frmMain.open_WMP() : Catch ex As Exception : End Try
                ElseIf CKey = "/meinitunes" Then
                    Try : frmMain.open_iTunes() : Catch ex As Exception : End Try
                ElseIf CKey = "/meinegeraete" Then
                    Try : frmMain.open_Geraete() : Catch ex As Exception : End Try
                End If
            Next
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

            Dim iFreeMem As Double = Math.Round(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024, 0)
            If iFreeMem <= 64 Then
                GBFunc.GBmsg(LangTxt(7349) & " <b>" & Format(iFreeMem, "##0") & " MByte</b>", LangTxt(7350), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If


            e.ExitApplication = False

            If SessionTemp <> "" Then ScreenS = GBFunc.Screenshot(SessionTemp, 75)

            If AllowULog Then WP.AddToUserActionLog("", "")
            If AllowULog Then WP.AddToUserActionLog("+++++++++++ ERROR-Handler - Beginn +++++++++++++", "")
            If AllowULog Then WP.AddToUserActionLog(e.Exception.ToString, "")
            If AllowULog Then WP.AddToUserActionLog("+++++++++++++++++++++++++++++++++++++++++++", "")
            If AllowULog Then WP.AddToUserActionLog("", "")

            ErFn = Folders.TempFolder & "ERROR_LOG_" & Product.Name & ".log"
            OutFn = "------------------------------------------------" & vbNewLine
            OutFn &= "*** Beginn des Fehlerberichts ***" & vbNewLine
            OutFn &= "Datum:" & vbTab & Format(Now, "dd.MM.yyyy") & vbNewLine
            OutFn &= "Uhrzeit:" & vbTab & Format(Now, "HH:mm:ss") & vbNewLine
            OutFn &= vbNewLine
            OutFn &= "+++++" & vbTab & "+++++" & vbNewLine
            OutFn &= "Produktinformation:" & vbNewLine
            OutFn &= "Produkt:" & vbTab & Product.Name & vbNewLine
            OutFn &= "ProduktID:" & vbTab & Product.ProductID & vbNewLine
            OutFn &= "Publisher:" & vbTab & Product.Publisher & vbNewLine

            Dim tmpAusgabe As String = ""
            Select Case ProductSetting.EditionTyp
                Case EdiTp.Lite : tmpAusgabe = "Lite Edition"
                Case EdiTp.Standard : tmpAusgabe = "Standard Edition"
                Case EdiTp.Professional : tmpAusgabe = "Professional Edition"
                Case EdiTp.Enterprise : tmpAusgabe = "Enterprise Edition"
                Case EdiTp.Ultimate : tmpAusgabe = "Ultimate Edition"
            End Select

            OutFn &= "Version:" & vbTab & Product.Version & " (" & tmpAusgabe & ")" & vbNewLine
            OutFn &= vbNewLine
            OutFn &= "+++++" & vbTab & "+++++" & vbNewLine
            OutFn &= "Systemkonfiguration:" & vbNewLine
            OutFn &= "Gesamt RAM Speicher:" & vbTab & Format(WindowsInfo.PhysicalRAM / 1024 / 1024, "###,##0") & " MByte" & vbNewLine
            OutFn &= "Freier RAM Speicher:" & vbTab & Format(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024, "###,##0") & " MByte" & vbNewLine

            Dim Betriebssystem As String = ""
            If GBFunc.is64BitSystem Then Betriebssystem = " - 64 Bit Betriebssystem" Else Betriebssystem = " - 32 Bit Betriebssystem"

            Select Case WindowsInfo.Windows_Version
                Case 5
                    OutFn &= "Windows:" & vbTab & "Windows 2000" & Betriebssystem & vbNewLine
                Case 5.1
                    OutFn &= "Windows:" & vbTab & "Windows XP" & Betriebssystem & vbNewLine
                Case 6
                    OutFn &= "Windows:" & vbTab & "Windows Vista" & Betriebssystem & vbNewLine
                Case Else
                    OutFn &= "Windows:" & vbTab & Environment.OSVersion.VersionString & vbNewLine
            End Select

            OutFn &= "Volle Windows Bezeichnung:" & vbTab & My.Computer.Info.OSFullName & Betriebssystem & vbNewLine
            OutFn &= "Service Pack:" & vbTab & Format(WindowsInfo.Windows_ServicePack, "") & vbNewLine
            Select Case WindowsInfo.SystemLanguage
                Case 1031 : OutFn &= "Sprache:" & vbTab & "Deutsch" & vbNewLine
                Case 1033 : OutFn &= "Sprache:" & vbTab & "Englisch" & vbNewLine
                Case 1036 : OutFn &= "Sprache:" & vbTab & "Französisch" & vbNewLine
                Case Else : OutFn &= "Sprache:" & vbTab & Format(WindowsInfo.SystemLanguage, "") & vbNewLine
            End Select

            OutFn &= "System-Ordner:" & vbTab & Folders.SystemFolder & vbNewLine
            OutFn &= "Frei auf " & Left(Folders.SystemFolder, 2) & vbTab & Format(GBFF.DiskFreespace(Folders.SystemFolder) / 1024 / 1024, "###,###,###,###,###,##0") & " MByte" & vbNewLine
            OutFn &= "Temp-Ordner:" & vbTab & Folders.TempFolder & vbNewLine
            OutFn &= "Frei auf " & Left(Folders.TempFolder, 2) & vbTab & Format(GBFF.DiskFreespace(Folders.TempFolder) / 1024 / 1024, "###,###,###,###,###,##0") & " MByte" & vbNewLine & vbNewLine
            OutFn &= "DirectX Version:" & vbTab & Format(WindowsInfo.DirectX_Version, "") & vbNewLine
            OutFn &= "Internet Explorer Version:" & vbTab & Format(WindowsInfo.InternetExplorer_Version, "") & vbNewLine
            OutFn &= "Media Player Version:" & vbTab & Format(WindowsInfo.Windows_MediaPlayer_Version, "") & vbNewLine
            OutFn &= "iTunes Version:" & vbTab & iTunesVersion & vbNewLine
            OutFn &= "JET 4.0 Version:" & vbTab & Format(WindowsInfo.Jet40_Version, "") & vbNewLine
            OutFn &= "MDAC Version:" & vbTab & Format(WindowsInfo.MDAC_Version, "") & vbNewLine & vbNewLine
            OutFn &= "Microsoft Office Word Version:" & vbTab & Format(WindowsInfo.Winword_Version, "") & vbNewLine
            OutFn &= "Microsoft Office Excel Version:" & vbTab & Format(WindowsInfo.Excel_Version, "") & vbNewLine
            OutFn &= "Microsoft Office Outlook Version:" & vbTab & Format(WindowsInfo.Outlook_Version, "") & vbNewLine


            Dim i As Integer = 0

            OutFn &= vbNewLine
            OutFn &= "+++++" & vbTab & "+++++" & vbNewLine
            OutFn &= "Drucker:" & vbTab & Format(Drawing.Printing.PrinterSettings.InstalledPrinters.Count, "") & vbNewLine
            Dim pd As New Drawing.Printing.PrinterSettings
            For i = 0 To Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
                pd.PrinterName = Drawing.Printing.PrinterSettings.InstalledPrinters(i).ToString
                If pd.IsDefaultPrinter Then
                    OutFn &= Drawing.Printing.PrinterSettings.InstalledPrinters(i).ToString & vbTab & "(Standarddrucker)" & vbNewLine
                Else
                    OutFn &= Drawing.Printing.PrinterSettings.InstalledPrinters(i).ToString & vbTab & "" & vbNewLine
                End If
            Next


            OutFn &= vbNewLine
            OutFn &= "+++++" & vbTab & "+++++" & vbNewLine
            OutFn &= "Fehler:" & vbNewLine
            OutFn &= "Fehlernummer:" & vbTab & Format(Err.Number, "") & vbNewLine
            OutFn &= "Fehlerbeschreibung:" & vbTab & Err.Description & vbNewLine
            OutFn &= "Vermutliche Quelle:" & vbTab & Err.Source & vbNewLine
            OutFn &= "Sender: " & vbTab & Format(sender.ToString, "") & vbNewLine

            Dim ExCep As System.Exception = e.Exception
            Ausnahme = ExCep.ToString
            OutFn &= "Ausnahme:" & vbTab & Replace(Format(ExCep.ToString, ""), vbNewLine, vbNewLine & vbTab) & vbNewLine
            OutFn &= "Meldung:" & vbTab & Format(ExCep.Message.ToString, "") & vbNewLine
            OutFn &= "Quelle:" & vbTab & Format(ExCep.Source.ToString, "") & vbNewLine
            OutFn &= "Ziel Metadaten:" & vbTab & Format(ExCep.TargetSite.MetadataToken.ToString, "") & vbNewLine
            OutFn &= "Handle Methode:" & vbTab & Format(ExCep.TargetSite.MethodHandle.ToString, "") & vbNewLine
            ExCep = Nothing

            OutFn &= "*** Ende des Fehlerberichts ***" & vbNewLine
            OutFn &= "------------------------------------------------" & vbNewLine

            OutFn = OutFn & vbNewLine & "Leistungsindex:" & vbNewLine & WP.getLeistungIndex & vbNewLine

            'Exceptions, die nicht gemeldet werden sollen!

            Dim Ignor As Boolean = False

            If InStr(LCase(e.Exception.ToString), LCase("ExecuteReader erfordert eine geöffnete und verfügbare Verbindung")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("C1.Win.C1FlexGrid.RowCollection.get_Item(Int32 index)")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Interner Fehler des .Net Framework-Datenproviders 12")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Der Vorgang wurde durch den Benutzer abgebrochen")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("C1FlexGridBase.get_Cols")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("C1FlexGridBase.get_Rows")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Ungültiger Versuch, zu Read, da der Datenleser bereits geschlossen wurde")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Es wurde versucht, im geschützten Speicher zu lesen oder zu schreiben. Dies ist häufig ein Hinweis darauf, dass anderer Speicher beschädigt ist")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Attempted to read or write protected memory. This is often an indication that other memory is corrupt")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Die Auflistung wurde geändert. Der Enumerationsvorgang kann möglicherweise nicht ausgeführt werden")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Collection was modified; enumeration operation may not execute")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("services.dordavia.example")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("GB_Functions.Screenshot")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("203.0.113.10")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("The connection was closed unexpectedly")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("System.Collections.Hashtable.SyncHashtable.Add")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("0x80010001 (RPC_E_CALL_REJECTED)")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("COMException (0xC00D0FBA)")) > 0 Then Ignor = True


            If InStr(LCase(e.Exception.ToString), LCase("Nicht genügend Arbeitsspeicher")) > 0 Or InStr(LCase(e.Exception.ToString), LCase("System.OutOfMemoryException")) Or InStr(LCase(e.Exception.ToString), LCase("Fehler beim Erstellen des Formulars")) Or InStr(LCase(e.Exception.ToString), LCase("E_OUTOFMEMORY(0x8007000E)")) Then
                Ignor = True
                GBFunc.GBmsg(LangTxt(1158), LangTxt(1159), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If

            If InStr(LCase(e.Exception.ToString), LCase("WMPLib.IWMPPlaylistCollection.getAll")) > 0 Then
                Ignor = True
                CUsettings.deaktivieren_WMP = True
            End If
            If InStr(LCase(e.Exception.ToString), LCase("HRESULT: 0x80070005 (E_ACCESSDENIED)")) > 0 Then
                Ignor = True
                CUsettings.deaktivieren_WMP = True
            End If

            If InStr(LCase(e.Exception.ToString), LCase("System.Web.Services.Protocols.SoapHttpClientProtocol.InvokeAsync")) > 0 Then Ignor = True
            If InStr(LCase(e.Exception.ToString), LCase("Init_Win7_Taskbar")) > 0 Then Ignor = True

            If InStr(LCase(e.Exception.ToString), LCase("System.Net.Sockets.Socket.EndReceive(IAsyncResult asyncResult)")) > 0 Then Ignor = True

            If InStr(LCase(e.Exception.ToString), LCase("WP_Class1.NetzwerkCheck_ZugriffComputer")) > 0 Then
                Ignor = True
                GBFunc.GBmsg(LangTxt(7412), LangTxt(7413), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If

            If InStr(LCase(e.Exception.ToString), LCase("Nicht genügend Speicher verfügbar, um das Programm weiter auszuführen")) > 0 Then
                Ignor = True
                GBFunc.GBmsg(LangTxt(7349) & " <b>" & Format(iFreeMem, "##0") & " MByte</b>", LangTxt(7350), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If

            If InStr(LCase(e.Exception.ToString), LCase("Datenbank '' konnte nicht geöffnet werden")) > 0 Or InStr(LCase(e.Exception.ToString), LCase("OleDbException: '' konnte nicht verwendet werden")) > 0 Then
                Ignor = True
                GBFunc.GBmsg(LangTxt(7405), LangTxt(7406), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            End If

            If InStr(LCase(e.Exception.ToString), LCase("Das Microsoft Jet-Datenbankmodul hat den Vorgang angehalten, da Sie und ein weiterer Benutzer gleichzeitig versuchen, dieselben Daten zu verändern")) > 0 Or (InStr(LCase(e.Exception.ToString), LCase("Nicht erkennbares Datenbankformat")) > 0 And InStr(LCase(e.Exception.ToString), LCase("WP_Class1._PruefeDatenbankSpalten")) > 0) Then
                Ignor = True
                GBFunc.GBmsg(LangTxt(7341), LangTxt(7342), GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)

                Try : oConn.Close() : Catch ex As Exception : End Try
                Try : System.IO.File.Delete(GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb") : Catch ex As Exception : End Try
                End
            End If

            If IgnoriereFehlermeldungen Then Ignor = True
            If Trim(Replace(OutFn, vbNewLine, "")) = "" Or InStr(LCase(OutFn), LCase("Assembly")) > 0 Then Ignor = True

            If Err.Number = 9 And InStr(LCase(OutFn), "gb_helper.langtxt") > 0 Then
                Ignor = True
            End If

            If Ignor = False Then

                Try : System.IO.File.Delete(ErFn) : Catch ex As Exception : End Try
                Try : System.IO.File.Delete(ErFn & ".zip") : Catch ex As Exception : End Try
                GBFF.CreateFile(ErFn, OutFn, False)
                Dim FE As Form = New frm_Fehlerbericht_v2
                Try : FE.ShowDialog() : Catch ex As Exception : End Try
                Try : FE.Dispose() : Catch ex As Exception : End Try

            End If

            If AllowULog Then WP.AddToUserActionLog("", "")
            If AllowULog Then WP.AddToUserActionLog("+++++++++++ ERROR-Handler - Ende +++++++++++++", "")
            If AllowULog Then WP.AddToUserActionLog("", "")

        End Sub

    End Class
End Namespace
