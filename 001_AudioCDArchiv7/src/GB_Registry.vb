' Reads and writes registry values under the current-user and local-machine roots, and on
' construction fills the shared GB_Helper state: first the folder paths in GB_Helper.Folders, then
' the version and system data in GB_Helper.WindowsInfo. The version lookups join executable names
' onto those folder paths, so the folder pass must run first. Every read helper falls back to a
' caller default when the key or value is missing or cannot be converted. Every write and delete
' helper swallows its errors. Window bounds are saved per form, and per login name when one is
' set, under the product GUID.
Imports Microsoft.Win32

Public Class GB_Registry

#Region "*** Enums ***"

#Region "Properties"

    ''' <summary>
    ''' One entry of the Uninstall key: the subkey name, its DisplayName and its UninstallString.
    ''' InstalledProgramsList builds these only for entries where both texts are non-empty.
    ''' </summary>
    Public Structure InstalledProgramsListElement
        Dim key As String
        Dim dname As String
        Dim ustr As String
    End Structure

#End Region

#End Region

#Region "Constructor & Destructor"

    ''' <summary>
    ''' GBFF is assigned before anything else because getWinInfo reads file versions through it.
    ''' GetFolderInfos must run before getWinInfo, since the version lookups append exe names to the
    ''' Folders paths it sets.
    ''' </summary>
    Sub New()
        'Initialise GBFF
        GB_Helper.GBFF = New GB_Filefunctions
        Call GetFolderInfos()
        getWinInfo()
    End Sub

#End Region

#Region "Functions Business Layer"
    Private Sub getWinInfo()
        ' myOS is kept only for its ServicePack text, which is parsed further down.
        Dim myOS As OperatingSystem = Environment.OSVersion()
        If AllowULog = True Then WP.AddToUserActionLog("getWindowsInfos", "")

        'DirectX Version
        Dim sTemp() As String
        ' The minor part of the dotted DirectX version is used, e.g. "4.09.00.0904" gives sTemp(1)
        ' = "09", which Val turns into 9. A missing value reads as "", Split then returns a single
        ' empty element, and sTemp(1) throws. The Catch leaves the 0 set just before.
        sTemp = Strings.Split(ReadString(GB_Helper.HKey.HKLM, "Software\Microsoft\DirectX", "Version", ""), ".")
        GB_Helper.WindowsInfo.DirectX_Version = 0
        Try
            GB_Helper.WindowsInfo.DirectX_Version = Val(sTemp(1))
        Catch ex As Exception
        End Try

        'Return information for Windows Media Player
        Dim sPath As String
        ' The install directory from the registry is combined with the exe name. If the value is
        ' missing, the combined path is just "wmplayer.exe", with no folder.
        sPath = IO.Path.Combine(CType(ReadString(GB_Helper.HKey.HKLM, "Software\Microsoft\MediaPlayer", "Installation Directory", ""), String), "wmplayer.exe")
        GB_Helper.WindowsInfo.Windows_MediaPlayer_Version = GB_Helper.GBFF.FileMajorVersion(sPath)

        'Return information for Winword, Excel, Outlook, Access, Internet Explorer
        GB_Helper.WindowsInfo.Winword_Version = GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.WinWordPath & "Winword.exe")
        ' The Folders paths end in "\" or are "" because MakeQualified formed them, so plain
        ' concatenation yields a full file path or a bare file name.
        GB_Helper.WindowsInfo.Excel_Version = GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.ExcelPath & "Excel.exe")
        GB_Helper.WindowsInfo.Outlook_Version = GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.OutlookPath & "Outlook.exe")
        GB_Helper.WindowsInfo.Access_Version = GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.MsaccessPath & "MSACCESS.exe")
        GB_Helper.WindowsInfo.InternetExplorer_Version = GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.IexplorePath & "IEXPLORE.EXE")

        'Betriebssystem
        sTemp = Strings.Split(My.Computer.Info.OSVersion, ".")
        ' Only the first two dotted parts of the OS version are kept, e.g. "6.1.7601.65536"
        ' becomes "6.1", which Val turns into 6.1.
        GB_Helper.WindowsInfo.Windows_Version = Val(sTemp(0) & "." & sTemp(1))

        ' The last space-separated word of the service pack text is taken, e.g. "Service Pack 3"
        ' gives "3", which becomes 3. An empty text splits into one empty element, and Val of that
        ' is 0.
        sTemp = Strings.Split(myOS.ServicePack, " ")
        GB_Helper.WindowsInfo.Windows_ServicePack = 0
        Try
            GB_Helper.WindowsInfo.Windows_ServicePack = Val(sTemp(UBound(sTemp)))
        Catch ex As Exception
        End Try
        GB_Helper.WindowsInfo.PhysicalRAM = My.Computer.Info.TotalPhysicalMemory
        GB_Helper.WindowsInfo.SystemLanguage = My.Computer.Info.InstalledUICulture.LCID

        'Jet 40
        GB_Helper.WindowsInfo.Jet40_Version = "Nicht installiert"
        ' The not-installed text is set first and is replaced only when the DLL exists and its
        ' major version is 4. In that case the shared GB_Helper.DateiInfo is overwritten with this
        ' DLL's full file info.
        If IO.File.Exists(GB_Helper.Folders.SystemFolder & "msjint40.dll") Then
            If GB_Helper.GBFF.FileMajorVersion(GB_Helper.Folders.SystemFolder & "msjint40.dll") = 4 Then
                GB_Helper.DateiInfo = GB_Helper.GBFF.FullFileInfo(GB_Helper.Folders.SystemFolder & "msjint40.dll")
                GB_Helper.WindowsInfo.Jet40_Version = CType(GB_Helper.DateiInfo.FileVersionString, String)
            End If
        End If

        'MDAC
        GB_Helper.WindowsInfo.MDAC_Version = CType(ReadString(GB_Helper.HKey.HKLM, "Software\Microsoft\DataAccess", "FullInstallVer", ""), String)
        ' An empty or missing install version is replaced by the localised text from LangTxt(545),
        ' so the field is never left empty.
        If GB_Helper.WindowsInfo.MDAC_Version = "" Then GB_Helper.WindowsInfo.MDAC_Version = GB_Helper.LangTxt(545)
    End Sub

    ''' <summary>
    ''' Retrieves DRAVOVIA related folder
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetFolderInfos()
        ' Every path stored here goes through MakeQualified, so each one either ends in "\" or is
        ' "". Code elsewhere may append file or folder names to them directly.
        If AllowULog Then WP.AddToUserActionLog("Registrierte Ordner auslesen", "")

        Dim sMo As RegistryKey
        Dim RegInstallPath As String = "Software\Microsoft\Windows\CurrentVersion\App Paths\"

        ' OpenSubKey returns Nothing if the key cannot be opened. The ?. at its use then yields
        ' Nothing, which MakeQualified turns into "".
        sMo = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion", False)

        'Define properties
        GB_Helper.Folders.TempFolder = MakeQualified(My.Computer.FileSystem.SpecialDirectories.Temp)
        ' The Windows folder is derived as the parent of the system folder. Example:
        ' "C:\Windows\system32\" loses its trailing "\", InStrRev finds the last "\" at position
        ' 11, Left(…, 10) gives "C:\Windows", and a "\" is appended. With no "\" at all, Math.Max
        ' keeps the length at 0, and the result is "\".
        GB_Helper.Folders.SystemFolder = MakeQualified(Environment.GetFolderPath(System.Environment.SpecialFolder.System))
        'Windows folder: parent of the system folder
        Dim WinFolder = GB_Helper.Folders.SystemFolder
        If Microsoft.VisualBasic.Right(WinFolder, 1) = "\" Then WinFolder = Microsoft.VisualBasic.Left(WinFolder, Len(WinFolder) - 1)
        WinFolder = Strings.Left(WinFolder, Math.Max(0, InStrRev(WinFolder, "\") - 1))
        If Microsoft.VisualBasic.Right(WinFolder, 1) <> "\" Then WinFolder = WinFolder & "\"
        GB_Helper.Folders.WindowsFolder = WinFolder

        ' If CommonFilesDir is missing, this is "", and the shared path built from it below is
        ' only the relative folder name plus "\".
        GB_Helper.Folders.GemeinsameDateienOrdner = MakeQualified(sMo?.GetValue("CommonFilesDir"))
        GB_Helper.Folders.ProgrammeOrdner = MakeQualified(My.Computer.FileSystem.SpecialDirectories.ProgramFiles)

        'Shared folder
        GB_Helper.Folders.GBCommonPfad = MakeQualified(IO.Path.Combine(GB_Helper.Folders.GemeinsameDateienOrdner, "DordaVia Shared"))

        'Default ProgrammeOrdner
        GB_Helper.Folders.WinWordPath = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath & "Winword.exe", "Path", ""))
        ' Each App Paths entry's "Path" value gives the folder of that executable. A missing entry
        ' becomes "", and the version lookups then see only a bare exe name.
        GB_Helper.Folders.ExcelPath = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath & "Excel.exe", "Path", ""))
        GB_Helper.Folders.MsaccessPath = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath & "MSACCESS.exe", "Path", ""))
        GB_Helper.Folders.IexplorePath = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath & "IEXPLORE.exe", "Path", ""))
        GB_Helper.Folders.OutlookPath = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath & "OUTLOOK.exe", "Path", ""))

        'Licences
        RegInstallPath = "Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders"
        ' When "Common AppData" is missing, Path.Combine returns only the relative suffix. That
        ' suffix plus "\" is exactly what the check below compares against.
        GB_Helper.Folders.GBLicencesPfad = MakeQualified(IO.Path.Combine(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common AppData", ""), "DordaVia\Licenses"))
        'If GBLicencesPfad Is blank then we use C:\ProgramData. This part is applied for OTC licenses which could be the case. Should not be the case when lizenz is installed. Should only happen when program was installed from SyncIT and the entry has a
        'another drive than C: for the <Licence Key>. Then ReadStr is ''.
        If GB_Helper.Folders.GBLicencesPfad = "DordaVia\Licenses\" Then
            ' The two fixed folders are tried in order. If neither exists, the relative path stays
            ' in GBLicencesPfad.
            If IO.Directory.Exists("C:\ProgramData") Then
                GB_Helper.Folders.GBLicencesPfad = "C:\ProgramData\DordaVia\Licenses\"
            ElseIf IO.Directory.Exists("C:\Dokumente und Einstellungen\All Users\Anwendungsdaten") Then
                GB_Helper.Folders.GBLicencesPfad = "C:\Dokumente und Einstellungen\All Users\Anwendungsdaten\DordaVia\Licenses\"
            End If
        End If

        'Liveupdate
        GB_Helper.Folders.GBLiveupdatePfad = MakeQualified(ReadString(GB_Helper.HKey.HKLM, "Software\DordaVia\Productupdate", "Location", ""))

        'Ordner für alle Benutzer - HKEY_LOCAL_MACHINE
        GB_Helper.Folders.Local_Machine.CommonStartMenu = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Start Menu", ""))
        ' RegInstallPath now names the Shell Folders key, because it was reassigned before the
        ' licence lookup. This block and the current-user block below both read their value names
        ' from that same key path.
        GB_Helper.Folders.Local_Machine.CommonDesktop = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Desktop", ""))
        GB_Helper.Folders.Local_Machine.CommonAppData = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common AppData", ""))
        GB_Helper.Folders.Local_Machine.CommonPrograms = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Programs", ""))
        GB_Helper.Folders.Local_Machine.CommonDocuments = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Documents", ""))
        GB_Helper.Folders.Local_Machine.CommonAdministrativeTools = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Administrative Tools", ""))
        GB_Helper.Folders.Local_Machine.CommonStartup = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Startup", ""))
        GB_Helper.Folders.Local_Machine.CommonTemplates = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Templates", ""))
        GB_Helper.Folders.Local_Machine.CommonFavorites = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Common Favorites", ""))
        GB_Helper.Folders.Local_Machine.Personal = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "Personal", ""))
        GB_Helper.Folders.Local_Machine.CommonMusic = MakeQualified(ReadString(GB_Helper.HKey.HKLM, RegInstallPath, "CommonMusic", ""))
        ' When no CommonMusic value exists, a Music folder is derived instead. Example:
        ' CommonDocuments "C:\Users\Public\Documents\" gives "C:\Users\Public\Documents\Music\".
        ' With no documents path, the first two characters of the system folder, e.g. "C:", give
        ' "C:\Music\".
        If GB_Helper.Folders.Local_Machine.CommonMusic = "" Then
            If GB_Helper.Folders.Local_Machine.CommonDocuments <> "" Then
                GB_Helper.Folders.Local_Machine.CommonMusic = GB_Helper.Folders.Local_Machine.CommonDocuments & "Music\"
            Else
                GB_Helper.Folders.Local_Machine.CommonMusic = Strings.Left(GB_Helper.Folders.SystemFolder, 2) & "\Music\"
            End If
        End If

        'Ordner für aktuellen Benutzer - HKEY_CURRENT_USER
        GB_Helper.Folders.Current_User.AppData = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "AppData", ""))
        ' These are the current user's values under the same Shell Folders path, read from HKCU
        ' instead of HKLM.
        GB_Helper.Folders.Current_User.Cookies = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Cookies", ""))
        GB_Helper.Folders.Current_User.Desktop = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Desktop", ""))
        GB_Helper.Folders.Current_User.Favorites = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Favorites", ""))
        GB_Helper.Folders.Current_User.NetHood = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "NetHood", ""))
        GB_Helper.Folders.Current_User.Personal = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Personal", ""))
        GB_Helper.Folders.Current_User.MyPictures = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "My Pictures", ""))
        GB_Helper.Folders.Current_User.PrintHood = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "PrintHood", ""))
        GB_Helper.Folders.Current_User.Recent = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Recent", ""))
        GB_Helper.Folders.Current_User.SendTo = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "SendTo", ""))
        GB_Helper.Folders.Current_User.StartMenu = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Start Menu", ""))
        GB_Helper.Folders.Current_User.Templates = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Templates", ""))
        GB_Helper.Folders.Current_User.Programs = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Programs", ""))
        GB_Helper.Folders.Current_User.Startup = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Startup", ""))
        GB_Helper.Folders.Current_User.LocalSettings = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Local Settings", ""))
        GB_Helper.Folders.Current_User.LocalAppData = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Local AppData", ""))
        GB_Helper.Folders.Current_User.Cache = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Cache", ""))
        GB_Helper.Folders.Current_User.History = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "History", ""))
        GB_Helper.Folders.Current_User.Fonts = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Fonts", ""))
        GB_Helper.Folders.Current_User.AdministrativeTools = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "Administrative Tools", ""))
        GB_Helper.Folders.Current_User.MyMusic = MakeQualified(ReadString(GB_Helper.HKey.HKCU, RegInstallPath, "My Music", ""))

    End Sub

    ''' <summary>
    ''' The key is opened read-only. A missing key leaves sKey as Nothing, so GetValue throws and
    ''' the Catch returns strDefault.
    ''' </summary>
    Public Function ReadString(ByVal RegistryKey As GB_Helper.HKey, ByVal StrPath As String, ByVal strValue As String, Optional ByVal strDefault As String = "") As String
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-ReadString", RegistryKey.ToString & ", " & StrPath & ", " & strValue)

        'Standardrückgabewert festlegen
        ReadString = strDefault

        'Defaultwert festlegen
        'Gibt es nach Konvertieren immer noch einen Defaultwert, wird dieser zurückgegeben, es sei denn dieser ist bereits Leerer String
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                ' Any HKey value other than HKCU, including HKLM, reads from the local-machine
                ' root. The same mapping is used by every helper below.
                sKey = Registry.CurrentUser.OpenSubKey(StrPath, False)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
        End Select

        Try
            ' Non-string values pass through CStr, e.g. a DWORD 5 becomes "5". A value CStr cannot
            ' convert, such as a multi-string array, throws and falls back to strDefault.
            ReadString = CStr(sKey.GetValue(strValue))
        Catch ex As Exception
            ReadString = strDefault
        End Try
        ' A missing value makes GetValue return Nothing. VB string comparison also treats "" as
        ' equal to Nothing, so a stored empty string returns strDefault as well.
        If ReadString = Nothing Then ReadString = strDefault
    End Function

    ''' <summary>
    ''' retrieve MultiSZ entries
    ''' </summary>
    ''' <param name="RegistryKey"></param>
    ''' <param name="StrPath"></param>
    ''' <param name="strValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadStringSZ(ByVal RegistryKey As GB_Helper.HKey, ByVal StrPath As String, ByVal strValue As String) As String()
        ' Returns the REG_MULTI_SZ value as a string array. The result is Nothing when the key is
        ' missing or the value holds another type. A missing value also gives Nothing, because
        ' DirectCast of Nothing succeeds without throwing.
        Dim sKey As RegistryKey
        Dim MSZ() As String

        If AllowULog Then WP.AddToUserActionLog("Reg-ReadString", RegistryKey.ToString & ", " & StrPath & ", " & strValue)

        'Standardrückgabewert festlegen
        ReadStringSZ = Nothing

        'Defaultwert festlegen
        'Gibt es nach Konvertieren immer noch einen Defaultwert, wird dieser zurückgegeben, es sei denn dieser ist bereits Leerer String
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.OpenSubKey(StrPath, False)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
        End Select

        Try
            MSZ = DirectCast(sKey.GetValue(strValue), String())
            ReadStringSZ = MSZ
        Catch ex As Exception
            ReadStringSZ = Nothing
        End Try
    End Function

    Public Function ReadBinary(ByVal RegistryKey As GB_Helper.HKey, ByVal StrPath As String, ByVal strValue As String, Optional ByVal strDefault As Object = "") As String
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-ReadBinary", RegistryKey.ToString & ", " & StrPath & ", " & strValue)

        'Standardrückgabewert festlegen
        ReadBinary = CStr(strDefault)

        'Defaultwert festlegen
        'Gibt es nach Konvertieren immer noch einen Defaultwert, wird dieser zurückgegeben, es sei denn dieser ist bereits Leerer String
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.OpenSubKey(StrPath, False)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
        End Select

        Try
            ' The binary value is decoded as UTF-16 little-endian, two bytes per character, so 4
            ' bytes give 2 characters. A missing value makes the cast yield Nothing, GetChars then
            ' throws, and the Catch returns the default. A value of another type fails the cast in
            ' the same way.
            ReadBinary = New String(Text.Encoding.Unicode.GetChars(CType(sKey.GetValue(strValue), Byte())))
        Catch ex As Exception
            ReadBinary = CStr(strDefault)
        End Try
    End Function

    ''' <summary>
    ''' strDefault is typed Object and goes through CStr, so callers may pass a number and get its
    ''' text back.
    ''' </summary>
    Public Function ReadDWord(ByVal RegistryKey As GB_Helper.HKey, ByVal StrPath As String, ByVal strValue As String, Optional ByVal valDefault As Double = 0) As Double
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-ReadDWord", RegistryKey.ToString & ", " & StrPath & ", " & strValue)

        'Standardrückgabewert festlegen
        ReadDWord = valDefault

        'Defaultwert festlegen
        'Gibt es nach Konvertieren immer noch einen Defaultwert, wird dieser zurückgegeben, es sei denn dieser ist bereits Leerer String
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.OpenSubKey(StrPath, False)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(StrPath, False)
        End Select

        Try
            ' Val converts the stored value, so a string value holding digits also reads as a
            ' number. A missing key throws on the Nothing key, and the Catch returns valDefault.
            ReadDWord = Val(sKey.GetValue(strValue))
        Catch ex As Exception
            ReadDWord = valDefault
        End Try
        ' Nothing for a Double is 0. Any stored 0, as well as a missing value, therefore returns
        ' valDefault: with a default of 5, a stored 0 reads back as 5.
        If ReadDWord = Nothing Then ReadDWord = valDefault
    End Function

    ''' <summary>
    ''' This sub writes String values to the registry
    ''' </summary>
    ''' <param name="RegistryKey">This value determines whether the sub writes to HKCU or HKLM</param>
    ''' <param name="strPath">This parameter determines the path to the value that needs to be written</param>
    ''' <param name="strValue">This parameter contains the name of the value</param>
    ''' <param name="strData">Value to write to the reg</param>
    ''' <remarks>If there's an error during writing the values to the reg, it will not inform you about it!</remarks>
    Public Sub WriteString(ByVal RegistryKey As GB_Helper.HKey, ByVal strPath As String, ByVal strValue As String, ByVal strData As String)
        ' CreateSubKey creates every missing level of the path. The key is then reopened writable,
        ' and the value is written as REG_SZ. Any failure is swallowed, e.g. missing rights under
        ' the local-machine root, so callers cannot tell whether the write happened.
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-WriteString", RegistryKey.ToString & ", " & strPath & ", " & strValue & ", " & strData.ToString)

        Try
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.CreateSubKey(strPath)
                sKey = Registry.CurrentUser.OpenSubKey(strPath, True)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.CreateSubKey(strPath)
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
            Case Else
                sKey = Registry.LocalMachine.CreateSubKey(strPath)
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
        End Select

            sKey.SetValue(strValue, strData, RegistryValueKind.String)
        Catch ex As Exception
            'nothing needs to be done here
        End Try
    End Sub

    ''' <summary>
    ''' Writes DWord entries in Reg
    ''' </summary>
    ''' <param name="RegistryKey">Determines in which key the data will be stored</param>
    ''' <param name="strPath">path to reg entry</param>
    ''' <param name="strValue">Key to write to</param>
    ''' <param name="strData">Data</param>
    ''' <remarks></remarks>
    Public Sub WriteDWord(ByVal RegistryKey As GB_Helper.HKey, ByVal strPath As String, ByVal strValue As String, ByVal strData As Double)
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-WriteDWord", RegistryKey.ToString & ", " & strPath & ", " & strValue & ", " & strData.ToString)

        Try
        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.CreateSubKey(strPath)
                sKey = Registry.CurrentUser.OpenSubKey(strPath, True)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.CreateSubKey(strPath)
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
            Case Else
                sKey = Registry.LocalMachine.CreateSubKey(strPath)
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
        End Select

            ' For DWord kind, SetValue converts the Double to a 32-bit integer. A value outside
            ' that range makes it throw, and the Catch hides this.
            sKey.SetValue(strValue, strData, RegistryValueKind.DWord)
        Catch ex As Exception
            'do nothing on error
        End Try
    End Sub

    ''' <summary>
    ''' Stores a form's state and bounds in HKCU under the product GUID and the form name, prefixed
    ''' by the login name when one is set. ReadWindowSettings reads them back from the same path.
    ''' </summary>
    Public Sub SaveWindowSettings(ByVal Frm As Form)
        Dim sKey As String = Frm.Name
        Dim XKey As String

        'ggf. Anmeldenamen anhängen
        If GB_Helper.LoginName <> "" And GB_Helper.LoginName <> Nothing Then sKey = GB_Helper.LoginName & "\" & sKey
        XKey = "Software\DordaVia\" & GB_Helper.Product.GUID & "\" & sKey

        ' The minimized state is never written, so the last non-minimized state stays stored.
        If Frm.WindowState <> FormWindowState.Minimized Then WriteDWord(GB_Helper.HKey.HKCU, XKey, "WindowState", CType(Frm.WindowState, Double))
        ' Position is saved only in the normal state, so a maximized form keeps its last normal
        ' bounds in the registry. Size is saved only for resizable borders, because fixed forms
        ' keep their designed size.
        If Frm.WindowState = FormWindowState.Normal Then
            WriteDWord(GB_Helper.HKey.HKCU, XKey, "Left", Frm.Left)
            WriteDWord(GB_Helper.HKey.HKCU, XKey, "Top", Frm.Top)
            If Frm.FormBorderStyle = FormBorderStyle.Sizable Or Frm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                WriteDWord(GB_Helper.HKey.HKCU, XKey, "Width", Frm.Width)
                WriteDWord(GB_Helper.HKey.HKCU, XKey, "Height", Frm.Height)
            End If
        End If

        'init Value
        WriteDWord(GB_Helper.HKey.HKCU, XKey, "Init", 1)
    End Sub

    ''' <summary>
    ''' Restores what SaveWindowSettings wrote. On the first call for a form it computes centred
    ''' defaults instead, and afterwards it keeps the restored position within the primary working
    ''' area.
    ''' </summary>
    Public Sub ReadWindowSettings(ByVal Frm As Form)
        Dim sKey As String = Frm.Name
        Dim XKey As String
        Dim Left As Integer
        Dim Top As Integer
        Dim Width As Integer
        Dim Height As Integer
        Dim WinState As Integer

        'ggf. Anmeldenamen anhängen
        If GB_Helper.LoginName <> "" And GB_Helper.LoginName <> Nothing Then sKey = GB_Helper.LoginName & "\" & sKey
        XKey = "Software\DordaVia\" & GB_Helper.Product.GUID & "\" & sKey
        ' Missing values read as 0 through ReadDWord's default. The Init flag below decides
        ' whether these values are trusted at all.
        Left = ReadDWord(GB_Helper.HKey.HKCU, XKey, "Left", 0)
        Top = ReadDWord(GB_Helper.HKey.HKCU, XKey, "Top", 0)
        Width = ReadDWord(GB_Helper.HKey.HKCU, XKey, "Width", 0)
        Height = ReadDWord(GB_Helper.HKey.HKCU, XKey, "Height", 0)
        WinState = CInt(ReadDWord(GB_Helper.HKey.HKCU, XKey, "WindowState", 0))

        'Backward compatibility to older formats. Setting to minimized is no longer allowed
        If WinState = 1 Then WinState = 0

        ' Init is 0 until SaveWindowSettings has run once for this path. Example for a resizable
        ' form on a 1920×1040 working area at 0,0: the size is 1536×832, Left = (1920 − 1536) / 2
        ' = 192, and Top = (1040 − 832) / 2 = 104.
        If ReadDWord(GB_Helper.HKey.HKCU, XKey, "Init", 0) = 0 Then
            'Form is not initialized yet. Use default values for position
            If Frm.FormBorderStyle = FormBorderStyle.Sizable Or Frm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
                Width = CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.8)
                Height = CInt(Screen.PrimaryScreen.WorkingArea.Height * 0.8)
            Else
                Width = Frm.Width
                Height = Frm.Height
            End If
            Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + (Screen.PrimaryScreen.WorkingArea.Width - Width) / 2)
            Top = CInt(Screen.PrimaryScreen.WorkingArea.Top + (Screen.PrimaryScreen.WorkingArea.Height - Height) / 2)
            WinState = FormWindowState.Normal
        End If

        'Check Form positioning - is it hidden due to Win Maximize / Desktop resize
        If WinState = FormWindowState.Normal Then
            ' Clamping applies only in the normal state, and each edge is checked in turn. Example
            ' on a 1920-wide area: Left −50 becomes 0, and Left 1800 with Width 400 becomes 1920 −
            ' 400 = 1520.
            If Left < My.Computer.Screen.WorkingArea.Left Then Left = My.Computer.Screen.WorkingArea.Left
            If Left > (My.Computer.Screen.WorkingArea.Left + My.Computer.Screen.WorkingArea.Width) - Width Then
                Left = (My.Computer.Screen.WorkingArea.Left + My.Computer.Screen.WorkingArea.Width) - Width
            End If
            If Top < My.Computer.Screen.WorkingArea.Top Then Top = My.Computer.Screen.WorkingArea.Top
            If Top > (My.Computer.Screen.WorkingArea.Top + My.Computer.Screen.WorkingArea.Height) - Height Then
                Top = (My.Computer.Screen.WorkingArea.Top + My.Computer.Screen.WorkingArea.Height) - Height
            End If
        End If

        'Reset values
        Frm.Left = Left
        ' Bounds are assigned first and WindowState last. Width and Height are set only for
        ' resizable forms, which matches what SaveWindowSettings stores.
        Frm.Top = Top
        If Frm.FormBorderStyle = FormBorderStyle.Sizable Or Frm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
            Frm.Width = Width
            Frm.Height = Height
        End If
        Frm.WindowState = CType(WinState, FormWindowState)
        ' After the defaults are used on a first run, they are saved at once. This sets Init to 1,
        ' so the next call restores the stored values.
        If ReadDWord(GB_Helper.HKey.HKCU, XKey, "Init", 0) = 0 Then SaveWindowSettings(Frm)
    End Sub

    ''' <summary>
    ''' Delete entry from registry
    ''' </summary>
    ''' <param name="RegistryKey">defines key</param>
    ''' <param name="strPath">defines branch in registry</param>
    ''' <param name="strValue">value to delete</param>
    ''' <remarks></remarks>
    Public Sub DeleteValue(ByVal RegistryKey As GB_Helper.HKey, ByVal strPath As String, ByVal strValue As String)
        ' The key is opened writable. A missing key or a missing value both end in an exception,
        ' which is swallowed, so deleting something that does not exist is silent.
        Dim sKey As RegistryKey

        If AllowULog Then WP.AddToUserActionLog("Reg-DeleteValue", RegistryKey.ToString & ", " & strPath & ", " & strValue)

        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.OpenSubKey(strPath, True)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(strPath, True)
        End Select

        Try
            sKey.DeleteValue(strValue)
        Catch ex As Exception
            'Wenn Eintrag nicht gelöscht werden muss, soll das keinen Rückfehler erzeugen.
            'Das muss der Programmierer selber handeln, daher Exception ausblenden
        End Try
    End Sub

    ''' <summary>
    ''' Delete a complete registry key
    ''' </summary>
    ''' <param name="RegistryKey">defines branch</param>
    ''' <param name="strPath">specifies key to delete</param>
    ''' <remarks></remarks>
    Public Sub DeleteKey(ByVal RegistryKey As GB_Helper.HKey, ByVal strPath As String)
        Dim sKey As RegistryKey
        Dim delPath As String
        Dim delKey As String

        If AllowULog Then WP.AddToUserActionLog("Reg-DeleteKey", RegistryKey.ToString & ", " & strPath)

        ' The path is split into a parent key and the last name. Example: "Software\A\B\" loses
        ' its trailing "\", InStrRev gives 11, the parent is "Software\A" and the key to delete is
        ' "B".
        If Microsoft.VisualBasic.Right(strPath, 1) = "\" Then strPath = Microsoft.VisualBasic.Left(strPath, Len(strPath) - 1)
        Dim pos As Integer = InStrRev(strPath, "\")
        delPath = Microsoft.VisualBasic.Left(strPath, pos - 1)
        delKey = Microsoft.VisualBasic.Right(strPath, Len(strPath) - pos)

        Select Case RegistryKey
            Case GB_Helper.HKey.HKCU
                sKey = Registry.CurrentUser.OpenSubKey(delPath, True)
            Case GB_Helper.HKey.HKLM
                sKey = Registry.LocalMachine.OpenSubKey(delPath, True)
            Case Else
                sKey = Registry.LocalMachine.OpenSubKey(delPath, True)
        End Select

        Try
            ' DeleteSubKeyTree removes the key together with all its subkeys and values. A missing
            ' parent or child key ends in a swallowed exception.
            sKey.DeleteSubKeyTree(delKey)
        Catch ex As Exception
            'Wenn Eintrag nicht gelöscht werden muss, soll das keinen Rückfehler erzeugen.
            'Das muss der Programmierer selber handeln, daher Exception ausblenden
        End Try
    End Sub

#End Region

#Region "Functions Supporting"
    ''' <summary>
    ''' Normalises a folder path so it can be concatenated with names. Nothing and "" both give "",
    ''' since VB compares "" equal to Nothing.
    ''' </summary>
    Private Function MakeQualified(ByVal Value As String) As String
        Dim strTemp As String = ""

        If Value = Nothing Then
            strTemp = ""
        ElseIf Microsoft.VisualBasic.Right(Value, 1) <> "\" Then
            strTemp = Value & "\"
        Else
            strTemp = Value
        End If

        'replace any ";"s. They may appear due to programming errors.
        strTemp = strTemp.Replace(";", "")
        Return strTemp
    End Function

#End Region

    ''' <summary>
    ''' Retrieve a list of DisplayNames of all installed programs
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function InstalledProgramsList(Optional ByVal InKleinbuchstaben As Boolean = True, Optional ByVal Sorted As Boolean = False) As ArrayList
        ' Lists display names from the local-machine Uninstall key. Only subkeys with both a
        ' non-empty DisplayName and a non-empty UninstallString are counted. Names are lower-cased
        ' by default and kept in the order read, duplicates included.
        Dim rkInstalledPrograms As Microsoft.Win32.RegistryKey
        Dim rkSoftware As Microsoft.Win32.RegistryKey
        Dim strUnInstallLocation As String
        Dim strDisplayName As String
        Dim key As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\"
        Dim result As New ArrayList
        Dim Alist As New ArrayList

        Try
            result.Clear()
            'Open the Uninstall key
            rkInstalledPrograms = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(key)
            ' If the Uninstall key cannot be opened, the loop throws at once and the list stays
            ' empty. An exception on a later subkey ends the loop but keeps the names gathered so
            ' far.
            For Each strSubKeyName As String In rkInstalledPrograms.GetSubKeyNames
                rkSoftware = rkInstalledPrograms.OpenSubKey(strSubKeyName)
                strDisplayName = CStr(rkSoftware.GetValue("DisplayName", ""))
                strUnInstallLocation = CStr(rkSoftware.GetValue("UnInstallString", ""))
                If strDisplayName <> "" And strUnInstallLocation <> "" Then
                    If InKleinbuchstaben Then
                        Alist.Add(Strings.LCase(strDisplayName))
                    Else
                        Alist.Add(strDisplayName)
                    End If
                    Dim sData As New InstalledProgramsListElement
                    sData.key = strSubKeyName
                    sData.dname = strDisplayName
                    sData.ustr = strUnInstallLocation
                    result.Add(sData)
                End If
            Next

        Catch ex As Exception

        End Try
        ' Sorting happens after the Try, so a partial list is sorted too. ArrayList.Sort uses the
        ' default comparer.
        If Sorted Then Alist.Sort()
        Return Alist
    End Function

    ''' <summary>
    ''' Check if program is installed. Set NurTeilDesNamens to TRUE if only part of the name is significant
    ''' </summary>
    ''' <param name="ProgName"></param>
    ''' <param name="NurTeilDesNamens"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsProgramInstalled(ByVal ProgName As String, Optional ByVal NurTeilDesNamens As Boolean = False) As Boolean
        ' The list is taken with its defaults (lower-case, unsorted), which is why ProgName is
        ' lower-cased before matching. In the exact case, Contains needs a full equal name. In the
        ' partial case, the first name containing the text wins, e.g. "tool" matches "audio tool
        ' 2".
        Dim AList As ArrayList = InstalledProgramsList, idx As Integer
        If NurTeilDesNamens = False Then
            Return AList.Contains(Strings.LCase(ProgName))
        Else
            Dim Fnd As Boolean = False
            For idx = 0 To AList.Count - 1
                If Strings.InStr(AList(idx).ToString, Strings.LCase(ProgName), CompareMethod.Binary) > 0 Then
                    Fnd = True
                    Exit For
                End If
            Next
            Return Fnd
        End If
    End Function

End Class
