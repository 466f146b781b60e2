Namespace My
	Partial Friend Class MyApplication
		''' <summary>
		''' Startup handler that fills the shared globals before any form opens: first product
		''' identity and registry paths, then the WC string table, the command line, the helper
		''' objects, and finally the language setup. The order matters because the /resetsettings
		''' loop uses GBReg, which is only created further down, and the registry write after that
		''' loop uses RegCu, which is built at the top.
		''' </summary>
		Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
			Dim i As Integer
			Dim arg As String = ""
			Dim args As String = ""

			'App-Info
			Product.GUID = "{571f2924-3db3-4fa4-b80f-c63bcb103db1}"
			Product.Name = "ZENTALIO"
			
			RegKey = "Software\DordaVia\ZENTALIO"
			' The per-user settings key is built from the product GUID, so /resetsettings deletes
			' exactly this key and leaves RegKey untouched.
			RegCu = "Software\DordaVia\" & Product.GUID
			Product.Version = Format(My.Application.Info.Version.Major, "") & "." + Format(My.Application.Info.Version.Minor, "#00") + "." & Format(My.Application.Info.Version.Revision, "#000")

			'Prüfe, ob das Programm schon läuft
			'-----------
			My.Application.DoEvents
			' PrevPrcs ends up holding another running process with the same name, or Nothing if
			' there is none; if there are several, the last one enumerated wins. Startup itself
			' only records it and takes no further action.
			PrevPrcs = Nothing
			For Each p As Process In Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)
				' Comparing Ids excludes this very process, which GetProcessesByName returns as
				' well.
				If p.Id <> Process.GetCurrentProcess.Id Then PrevPrcs = p
			Next

            'Nachrichten im Klartext
            '----------------------
            WC(0) = "Der eingegebene Lizenzcode wurde akzeptiert."
            ' Chr(252) inserts the ü without placing a non-ASCII character in the source text.
            WC(1) = "Der eingegebene Lizenzcode ist ung" & Chr(252) & "ltig!"

            'Weitere Werte
            '-------------
            WC(2) = "(DordaVia)#"
            WC(3) = "Signatur"
            WC(4) = "Software\Microsoft\Windows\CurrentVersion\Explorer"
            WC(5) = "R2345N7M9ABWEXKH"
            WC(6) = "Location"
            WC(7) = "Ownerexe"
            WC(8) = ".FF1"
            WC(9) = ".FF2"
            WC(10) = "*.ff3"

            'Fehlermeldungen
            '---------------
            WC(11) = "Ung" & Chr(252) & "ltiger Lizenzcode!"
            WC(12) = "Der von Ihnen verwendete Lizenzcode ist ung" & Chr(252) & "ltig."

            'Pwd für die Funktion URLEncode (private Methode)
            WC(13) = "URLEncode"

            'Update-Webservice
            '****************************************
            WC(14) = "<UPDATE_SERVICE_PASSWORD>"

            'WebLizenzierung: Signaturen für die Lizenzaktualisierung
            '********************************************************
            WC(15) = "<LICENSE_UPDATE_SIGNATURE>"

            'Bestellung per E-Mail
            '*********************
            WC(16) = "order@dordavia.example"
            WC(17) = "mailuser"
            WC(18) = "<ORDER_MAIL_PASSWORD>"


            With My.Application
                ' SaveMySettingsOnExit set to False below means changes to My.Settings are not
                ' written automatically when the program ends.
                .EnableVisualStyles = True
                .SaveMySettingsOnExit = False
                ' AfterAllFormsClose keeps the application alive until every open form is closed,
                ' not only the startup form.
                .ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose

                'CommandLineArgs in CommandoZeile
                'CommandoZeile als Array
                '----------------------------------------
                args = ""
                ' Each argument is trimmed and joined with "|", so CommandoZeile becomes an array
                ' of the trimmed arguments; an argument that itself contains "|" is split into
                ' several entries.
                For Each arg In .CommandLineArgs
                    If args = "" Then
                        args = Trim(arg.ToString)
                    Else
                        args = args & "|" & Trim(arg.ToString)
                    End If
                Next
                ' With no arguments, args stays "", and Split of an empty string returns a
                ' one-element array holding "" rather than an empty array.
                CommandoZeile = Split(args, "|", , CompareMethod.Binary)
            End With

            'Variablen aktualisieren
            '~~~~~~~~~~~~~~~~~~~~~~~
            Init_Variablen()

            'Selektionsfarbe
            '~~~~~~~~~~~~~~~
            GBSelStyle = 1 'standardmässig eingestellt: blau (1)

            '*** Funktionsobjekte initialisieren
            '************************************
            GBReg = New GB_Registry()
            ' These helper objects are shared globals; the exception handler below also uses GBFF
            ' for disk space and for writing the log, so it depends on Startup having reached this
            ' point.
            GBFF = New GB_Filefunctions()
            GBInet = New GB_Internet()
            GBDB = New GB_Datenbank()
            GBFunc = New GB_Functions()

            'Kommandozeile: /resetsettings
            '-----------------------------
            For i = 0 To My.Application.CommandLineArgs.Count - 1
                ' The raw CommandLineArgs are scanned again, trimmed and lower-cased, so
                ' "/ResetSettings" also matches; the joined CommandoZeile is not used here.
                Select Case LCase(Trim(My.Application.CommandLineArgs(i)))
                    ' The key is deleted before the WriteString that follows the loop, so after a
                    ' reset the key is recreated holding only the product name as its default
                    ' value.
                    Case "/resetsettings"
                        'alle Programmeinstellungen auf Standard zurücksetzen
                        GBReg.DeleteKey(HKey.HKCU, RegCu)
                End Select
            Next

            'Starte Oberfläche
            '=================
            GBReg.WriteString(HKey.HKCU, RegCu, "", Product.Name)

            'Initalisiere die Spracherkennung
            '--------------------------------
            InitLang()


        End Sub

        ''' <summary>
        ''' Handles any exception not caught elsewhere: it builds a plain-text report in OutFn,
        ''' writes it to ERROR_LOG_&lt;product name&gt;.log in the temp folder, and then shows the
        ''' Fehlerbericht dialog. Setting ExitApplication to False keeps the application running
        ''' after the dialog closes. Because the file name is fixed, each report goes to the same
        ''' path.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            'Fehlerbericht
            '=============
            e.ExitApplication = False

            'Name Error-Logfile
            ErFn = Folders.TempFolder & "ERROR_LOG_" & Product.Name & ".log"

            'Inhalt
            OutFn = "------------------------------------------------" & vbNewLine
            OutFn = OutFn & "*** Beginn des Fehlerberichts ***" & vbNewLine
            OutFn = OutFn & "Datum:" & vbTab & Format(Now, "dd.MM.yyyy") & vbNewLine
            OutFn = OutFn & "Uhrzeit:" & vbTab & Format(Now, "HH:mm:ss") & vbNewLine
            OutFn = OutFn & vbNewLine
            OutFn = OutFn & "+++++" & vbTab & "+++++" & vbNewLine
            OutFn = OutFn & "Produktinformation:" & vbNewLine
            OutFn = OutFn & "Produkt:" & vbTab & Product.Name & vbNewLine
            OutFn = OutFn & "ProduktID:" & vbTab & Product.ProductID & vbNewLine
            OutFn = OutFn & "Publisher:" & vbTab & Product.Publisher & vbNewLine
            OutFn = OutFn & "Version:" & vbTab & Product.Version & vbNewLine
            OutFn = OutFn & vbNewLine
            OutFn = OutFn & "+++++" & vbTab & "+++++" & vbNewLine
            OutFn = OutFn & "Systemkonfiguration:" & vbNewLine
            ' Bytes are divided by 1024 twice to give MByte; for example, 4294967296 bytes are
            ' shown as 4,096.
            OutFn = OutFn & "Gesamt RAM Speicher:" & vbTab & Format(WindowsInfo.PhysicalRAM / 1024 / 1024, "###,##0") & " MByte" & vbNewLine
            OutFn = OutFn & "Freier RAM Speicher:" & vbTab & Format(My.Computer.Info.AvailablePhysicalMemory / 1024 / 1024, "###,##0") & " MByte" & vbNewLine
            Select Case WindowsInfo.Windows_Version
                ' Windows_Version is matched as a number: 5.0, 5.1 and 6.0 get a name, and any
                ' other value is printed as it is.
                Case 5.0
                    OutFn = OutFn & "Windows:" & vbTab & "Windows 2000" & vbNewLine
                Case 5.1
                    OutFn = OutFn & "Windows:" & vbTab & "Windows XP" & vbNewLine
                Case 6.0
                    OutFn = OutFn & "Windows:" & vbTab & "Windows Vista" & vbNewLine
                Case Else
                    OutFn = OutFn & "Windows:" & vbTab & Format(WindowsInfo.Windows_Version) & vbNewLine
            End Select
            OutFn = OutFn & "Volle Windows Bezeichnung:" & vbTab & My.Computer.Info.OSFullName & vbNewLine
            OutFn = OutFn & "Service Pack:" & vbTab & Format(WindowsInfo.Windows_ServicePack) & vbNewLine
            Select Case WindowsInfo.SystemLanguage
                'Deutsch
                Case 1031
                    ' SystemLanguage is a Windows locale ID: 1031, 1033 and 1036 are named, and
                    ' any other ID is printed as the raw number.
                    OutFn = OutFn & "Sprache:" & vbTab & "Deutsch" & vbNewLine
                    'Englisch
                Case 1033
                    OutFn = OutFn & "Sprache:" & vbTab & "Englisch" & vbNewLine
                    'Französisch
                Case 1036
                    OutFn = OutFn & "Sprache:" & vbTab & "Französisch" & vbNewLine
                Case Else
                    OutFn = OutFn & "Sprache:" & vbTab & Format(WindowsInfo.SystemLanguage) & vbNewLine
            End Select
            OutFn = OutFn & "System-Ordner:" & vbTab & Folders.SystemFolder & vbNewLine
            ' Left(..., 2) takes the drive part of the folder path; for example, "C:" from
            ' "C:\Windows\System32".
            OutFn = OutFn & "Frei auf " & Left(Folders.SystemFolder, 2) & vbTab & Format(GBFF.DiskFreespace(Folders.SystemFolder) / 1024 / 1024, "###,###,###,###,###,##0") & " MByte" & vbNewLine
            OutFn = OutFn & "Temp-Ordner:" & vbTab & Folders.TempFolder & vbNewLine
            OutFn = OutFn & "Frei auf " & Left(Folders.TempFolder, 2) & vbTab & Format(GBFF.DiskFreespace(Folders.TempFolder) / 1024 / 1024, "###,###,###,###,###,##0") & " MByte" & vbNewLine
            OutFn = OutFn & "DirectX Version:" & vbTab & Format(WindowsInfo.DirectX_Version) & vbNewLine
            OutFn = OutFn & "Internet Explorer Version:" & vbTab & Format(WindowsInfo.InternetExplorer_Version) & vbNewLine
            OutFn = OutFn & "Media Player Version:" & vbTab & Format(WindowsInfo.Windows_MediaPlayer_Version) & vbNewLine
            OutFn = OutFn & "JET 4.0 Version:" & vbTab & Format(WindowsInfo.Jet40_Version) & vbNewLine
            OutFn = OutFn & "MDAC Version:" & vbTab & Format(WindowsInfo.MDAC_Version) & vbNewLine
            OutFn = OutFn & "Microsoft Office Word Version:" & vbTab & Format(WindowsInfo.Winword_Version) & vbNewLine
            OutFn = OutFn & "Microsoft Office Excel Version:" & vbTab & Format(WindowsInfo.Excel_Version) & vbNewLine
            OutFn = OutFn & "Microsoft Office Outlook Version:" & vbTab & Format(WindowsInfo.Outlook_Version) & vbNewLine
            OutFn = OutFn & vbNewLine
            OutFn = OutFn & "+++++" & vbTab & "+++++" & vbNewLine
            OutFn = OutFn & "Fehler:" & vbNewLine
            ' These values come from the VB Err object, which is separate from e.Exception; the
            ' exception actually passed to the handler is reported in the block below.
            OutFn = OutFn & "Fehlernummer:" & vbTab & Format(Err.Number) & vbNewLine
            OutFn = OutFn & "Fehlerbeschreibung:" & vbTab & Err.Description & vbNewLine
            OutFn = OutFn & "Vermutliche Quelle:" & vbTab & Err.Source & vbNewLine
            OutFn = OutFn & "Sender: " & vbTab & Format(sender.ToString) & vbNewLine

            'Übergebene Exception des weiteren auswerten
            With e.Exception
                ' Each line break in the full exception text is followed by a tab, so the stack
                ' trace lines stay indented under the "Ausnahme:" label.
                OutFn = OutFn & "Ausnahme:" & vbTab & Replace(Format(.ToString), vbNewLine, vbNewLine & vbTab) & vbNewLine
                OutFn = OutFn & "Meldung:" & vbTab & Format(.Message.ToString) & vbNewLine
                OutFn = OutFn & "Quelle:" & vbTab & Format(.Source.ToString) & vbNewLine
                OutFn = OutFn & "Ziel Metadaten:" & vbTab & Format(.TargetSite.MetadataToken.ToString) & vbNewLine
                OutFn = OutFn & "Handle Methode:" & vbTab & Format(.TargetSite.MethodHandle.ToString) & vbNewLine
            End With

            OutFn = OutFn & "*** Ende des Fehlerberichts ***" & vbNewLine
            OutFn = OutFn & "------------------------------------------------" & vbNewLine
            ' The log is written before the dialog opens, so the file is already on disk while
            ' Fehlerbericht is shown.
            GBFF.CreateFile(ErFn, OutFn, False)

            'Fensteranzeige im Modalmodus
            '----------------------------
            Fehlerbericht.ShowDialog()
        End Sub

    End Class
End Namespace
