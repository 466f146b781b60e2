' Holds the program-wide shared state for the application: helper objects, the default connection
' settings, plain data records for system, folder, product and disc details, and the enumerations
' they use. It also owns a language-text cache built from lang.mdb. The order of calls matters.
' Init_Variablen fills the style colours and the CPUFam name table. InitLang opens the language
' database, sizes the cache to the highest text ID, then calls ClearLangTexte. ClearLangTexte
' settles on "de" or "en" and has AlleTextCachen load that column into the cache. After that,
' LangTxt serves texts by ID from the cache alone, without touching the database.
Imports System.Data.OleDb
Imports System.IO
Public Module GB_Helper
#Region " Structures "
    ''' <summary>
    ''' Module-level helper objects shared by the whole program. The language routines here call
    ''' GBReg, GBDB and GBFunc, so those must be assigned before InitLang or ClearLangTexte reach
    ''' the calls that use them.
    ''' </summary>
    Public GBReg As GB_Registry
    Public GBFF As GB_Filefunctions
    Public GBInet As GB_Internet
    Public GBDB As GB_Datenbank
    Public GBFunc As GB_Functions
    Public DB As ACADatenbank
    Public ProductSetting As PrdSet
    ''' <summary>
    ''' Connection parameters for a database: file name, server, server kind (from ConSrv) and
    ''' credentials. It is a value type, so copying an ApCn copies every field.
    ''' </summary>
    Public Structure ApCn
        Public DBFilename, ConnServer As String
        Public ConnServerTyp As ConSrv
        Public Username, Password As String
    End Structure
    ''' <summary>
    ''' Default connection settings held as one shared ApCn value. Code that assigns a copy of it
    ''' and changes the copy leaves this default untouched.
    ''' </summary>
    Public AppConnDefault As ApCn
    Public Folders As Fldrs
    Public Product As Prd
    Public WindowsInfo As WSI
    Public DateiInfo As FVInf
    Public ThisDriveInfo As DrvIfo
    ''' <summary>
    ''' Arrays of info records, one element per item found. They stay Nothing until filled
    ''' elsewhere, so code should check for Nothing or their bounds before indexing. Most element
    ''' types carry a QuerySuccess flag that tells whether that element's data was obtained.
    ''' </summary>
    Public BiosInfo() As BisIfo
    Public CDDriveInfo() As cdif
    Public CPUinfo() As ProcessorIfo
    Public DisplayInfo() As DispIfo
    Public LogicalDrivesInfo() As LogDIfo
    Public MainboardInfo() As MothBoaIfo
    Public NetworkInfo() As NetwAda
    Public OperatingSystemInfo() As OsIfo
    Public PnPDevicesInfo() As PPDev

    ''' <summary>
    ''' One record of BIOS details. BiosCharacteristics is an array that stays Nothing until
    ''' assigned. Its dates default to Date.MinValue when not set.
    ''' </summary>
    Public Structure BisIfo
        Public QuerySuccess As Boolean
        Public BiosCharacteristics() As String
        Public BIOSVersion As String
        Public BuildNumber As String
        Public Caption As String
        Public CodeSet As String
        Public CurrentLanguage As String
        Public Description As String
        Public IdentificationCode As String
        Public InstallableLanguages As Integer
        Public InstallDate As Date
        Public LanguageEdition As String
        Public ListOfLanguages As String
        Public Manufacturer As String
        Public Name As String
        Public OtherTargetOS As String
        Public PrimaryBIOS As Boolean
        Public ReleaseDate As Date
        Public SerialNumber As String
        Public SMBIOSBIOSVersion As String
        Public SMBIOSMajorVersion As Integer
        Public SMBIOSMinorVersion As Integer
        Public SMBIOSPresent As Boolean
        Public SoftwareElementID As String
        Public SoftwareElementState As Integer
        Public Status As String
        Public TargetOperatingSystem As Integer
        Public Version As String
    End Structure
    ''' <summary>
    ''' Per-user folder paths, kept as strings. Fldrs.Current_User embeds this structure, so every
    ''' Fldrs value carries its own copy.
    ''' </summary>
    Public Structure CurUsr
        Public AppData As String
        Public Cookies As String
        Public Desktop As String
        Public Favorites As String
        Public NetHood As String
        Public Personal As String
        Public MyPictures As String
        Public PrintHood As String
        Public Recent As String
        Public SendTo As String
        Public StartMenu As String
        Public Templates As String
        Public Programs As String
        Public Startup As String
        Public LocalSettings As String
        Public LocalAppData As String
        Public Cache As String
        Public History As String
        Public Fonts As String
        Public AdministrativeTools As String
        Public MyMusic As String
    End Structure
    ''' <summary>
    ''' Display settings record; its numeric fields are stored as Double even where the values are
    ''' whole counts.
    ''' </summary>
    Public Structure DispIfo
        Public QuerySuccess As Boolean
        Public BitsPerPel As Double
        Public Caption As String
        Public Description As String
        Public DeviceName As String
        Public DisplayFlags As Double
        Public DisplayFrequency As Double
        Public DitherType As Double
        Public DriverVersion As String
        Public ICMIntent As Double
        Public ICMMethod As Double
        Public LogPixels As Double
        Public PelsHeight As Double
        Public PelsWidth As Double
        Public SettingID As String
        Public SpecificationVersion As Double
    End Structure
    ''' <summary>
    ''' Details for a single drive; DriveType is kept as a number alongside its text form in
    ''' DriveTypeText.
    ''' </summary>
    Public Structure DrvIfo
        Public AvailableSpace As Double
        Public DriveType As Integer
        Public DriveTypeText As String
        Public FileSystem As String
        Public IsReady As Boolean
        Public TotalSpace As Double
        Public Volumelabel As String
    End Structure
    ''' <summary>
    ''' File version data with the version split into major, minor and revision integers, plus the
    ''' full version string and descriptive text fields.
    ''' </summary>
    Public Structure FVInf
        Public VersionMajor As Integer
        Public VersionMinor As Integer
        Public VersionRevision As Integer
        Public FileVersionString As String
        Public Company As String
        Public Comments As String
        Public Description As String
        Public FileName As String
        Public InternalName As String
        Public Language As String
        Public Trademarks As String
        Public OriginalFilename As String
        Public ProductName As String
    End Structure
    ''' <summary>
    ''' Result record for a disc lookup. QuerySuccess tells whether the rest is filled. The
    ''' D-prefixed fields are single values. The T-prefixed fields are arrays that stay Nothing
    ''' until the filling code sizes them.
    ''' </summary>
    Public Structure FdbQ
        Public QuerySuccess As Boolean
        Public QueryString As String
        Public Revision As Double
        Public DiskLength As Double
        Public Tracks As Double
        Public FrameOffSets As String
        Public Programmname As String
        Public ProgrammVersion As String
        Public PlayOrder As String
        Public DAlbum As String
        Public DArtist As String
        Public DYear As Double
        Public DGenre As String
        Public DNote As String
        Public TArtist() As String
        Public TTitle() As String
        Public TLength() As String
        Public TNote() As String
    End Structure
    ''' <summary>
    ''' Folder set for the program. It nests CurUsr and LoclMasch as value-type members, so setting
    ''' Folders.Current_User.Desktop changes the shared Folders value directly.
    ''' </summary>
    Public Structure Fldrs
        Public GBLicencesPfad As String
        Public GBCommonPfad As String
        Public GBLiveupdatePfad As String
        Public Current_User As CurUsr
        Public Local_Machine As LoclMasch
        Public ProgrammeOrdner As String
        Public GemeinsameDateienOrdner As String
        Public WinWordPath As String
        Public ExcelPath As String
        Public MsaccessPath As String
        Public IexplorePath As String
        Public OutlookPath As String
        Public WindowsFolder As String
        Public SystemFolder As String
        Public TempFolder As String
    End Structure
    ''' <summary>
    ''' Machine-wide folder paths, embedded in Fldrs as Local_Machine.
    ''' </summary>
    Public Structure LoclMasch
        Public CommonStartMenu As String
        Public CommonDesktop As String
        Public CommonAppData As String
        Public CommonPrograms As String
        Public CommonDocuments As String
        Public CommonAdministrativeTools As String
        Public CommonStartup As String
        Public CommonTemplates As String
        Public CommonFavorites As String
        Public Personal As String
        Public CommonMusic As String
    End Structure
    ''' <summary>
    ''' Logical drive record. Several codes are stored twice, as a number and as text
    ''' (DriveType/DriveTypeText, MediaType/MediaTypeText,
    ''' ConfigManagerErrorCode/ConfigManagerErrorCodeText).
    ''' </summary>
    Public Structure LogDIfo
        Public QuerySuccess As Boolean
        Public Access As Integer
        Public Availability As Integer
        Public BlockSize As Double
        Public Caption As String
        Public Compressed As Boolean
        Public ConfigManagerErrorCode As Double
        Public ConfigManagerErrorCodeText As String
        Public ConfigManagerUserConfig As Boolean
        Public CreationClassName As String
        Public Description As String
        Public DeviceID As String
        Public DriveType As Double
        Public DriveTypeText As String
        Public ErrorCleared As Boolean
        Public ErrorDescription As String
        Public ErrorMethodology As String
        Public FileSystem As String
        Public FreeSpace As Double
        Public InstallDate As Date
        Public LastErrorCode As Double
        Public MaximumComponentLength As Double
        Public MediaType As Double
        Public MediaTypeText As String
        Public Name As String
        Public NumberOfBlocks As Double
        Public PNPDeviceID As String
        Public PowerManagementSupported As Boolean
        Public ProviderName As String
        Public Purpose As String
        Public QuotasDisabled As Boolean
        Public QuotasIncomplete As Boolean
        Public QuotasRebuilding As Boolean
        Public Size As Double
        Public Status As String
        Public StatusInfo As Integer
        Public SupportsDiskQuotas As Boolean
        Public SupportsFileBasedCompression As Boolean
        Public SystemCreationClassName As String
        Public SystemName As String
        Public VolumeDirty As Boolean
        Public VolumeName As String
        Public VolumeSerialNumber As String
    End Structure
    Public Structure MothBoaIfo
        Public QuerySuccess As Boolean
        Public Caption As String
        Public ConfigOptions() As String
        Public CreationClassName As String
        Public Depth As Double
        Public Description As String
        Public Height As Double
        Public HostingBoard As Boolean
        Public HotSwappable As Boolean
        Public InstallDate As Date
        Public Manufacturer As String
        Public Model As String
        Public Name As String
        Public OtherIdentifyingInfo As String
        Public PartNumber As String
        Public PoweredOn As Boolean
        Public Product As String
        Public Removable As Boolean
        Public Replaceable As Boolean
        Public RequirementsDescription As String
        Public RequiresDaughterBoard As Boolean
        Public SerialNumber As String
        Public SKU As String
        Public SlotLayout As String
        Public SpecialRequirements As Boolean
        Public Status As String
        Public Tag As String
        Public Version As String
        Public Weight As Double
        Public Width As Double
    End Structure
    Public Structure NetwAda
        Public QuerySuccess As Boolean
        Public AdapterType As String
        Public AdapterTypeID As Integer
        Public AutoSense As Boolean
        Public Availability As Integer
        Public Caption As String
        Public ConfigManagerErrorCode As Double
        Public ConfigManagerUserConfig As Boolean
        Public CreationClassName As String
        Public Description As String
        Public DeviceID As String
        Public ErrorCleared As Boolean
        Public ErrorDescription As String
        Public Index As Double
        Public InstallDate As Date
        Public Installed As Boolean
        Public InterfaceIndex As Double
        Public LastErrorCode As Double
        Public MACAddress As String
        Public Manufacturer As String
        Public MaxNumberControlled As Double
        Public MaxSpeed As Double
        Public Name As String
        Public NetConnectionID As String
        Public NetConnectionStatus As Integer
        Public NetworkAddresses As String
        Public PermanentAddress As String
        Public PNPDeviceID As String
        Public PowerManagementCapabilities As Integer
        Public PowerManagementSupported As Boolean
        Public ProductName As String
        Public ServiceName As String
        Public Speed As Double
        Public Status As String
        Public StatusInfo As Integer
        Public SystemCreationClassName As String
        Public SystemName As String
        Public TimeOfLastReset As Date
    End Structure
    Public Structure OsIfo
        Public QuerySuccess As Boolean
        Public BootDevice As String
        Public BuildNumber As String
        Public BuildType As String
        Public Caption As String
        Public CodeSet As String
        Public CountryCode As String
        Public CreationClassName As String
        Public CSCreationClassName As String
        Public CSDVersion As String
        Public CSName As String
        Public CurrentTimeZone As Integer
        Public Debug As Boolean
        Public Description As String
        Public Distributed As Boolean
        Public EncryptionLevel As Double
        Public ForegroundApplicationBoost As Integer
        Public FreePhysicalMemory As Double
        Public FreeSpaceInPagingFiles As Double
        Public FreeVirtualMemory As Double
        Public InstallDate As Date
        Public LargeSystemCache As Double
        Public LastBootUpTime As Date
        Public LocalDateTime As Date
        Public Locale As String
        Public Manufacturer As String
        Public MaxNumberOfProcesses As Double
        Public MaxProcessMemorySize As Double
        Public Name As String
        Public NumberOfLicensedUsers As Double
        Public NumberOfProcesses As Double
        Public NumberOfUsers As Double
        Public Organization As String
        Public OSLanguage As Double
        Public OSProductSuite As Double
        Public OSType As Integer
        Public OtherTypeDescription As String
        Public PAEEnabled As Boolean
        Public PlusProductID As String
        Public PlusVersionNumber As String
        Public Primary As Boolean
        Public ProductType As Double
        Public QuantumLength As Integer
        Public QuantumType As Integer
        Public RegisteredUser As String
        Public SerialNumber As String
        Public ServicePackMajorVersion As Integer
        Public ServicePackMinorVersion As Integer
        Public SizeStoredInPagingFiles As Double
        Public Status As String
        Public SuiteMask As Double
        Public SystemDevice As String
        Public SYSTEMDIRECTORY As String
        Public SystemDrive As String
        Public TotalSwapSpaceSize As Double
        Public TotalVirtualMemorySize As Double
        Public TotalVisibleMemorySize As Double
        Public Version As String
        Public WINDOWSDIRECTORY As String
    End Structure
    Public Structure PPDev
        Public QuerySuccess As Boolean
        Public Availability As Integer
        Public Caption As String
        Public ClassGuid As String
        Public ConfigManagerErrorCode As Double
        Public ConfigManagerUserConfig As Boolean
        Public CreationClassName As String
        Public Description As String
        Public DeviceID As String
        Public ErrorCleared As Boolean
        Public ErrorDescription As String
        Public InstallDate As Date
        Public LastErrorCode As Double
        Public Manufacturer As String
        Public Name As String
        Public PNPDeviceID As String
        Public PowerManagementSupported As Boolean
        Public Service As String
        Public Status As String
        Public StatusInfo As Integer
        Public SystemCreationClassName As String
        Public SystemName As String
    End Structure
    ''' <summary>
    ''' Product identity and install data, from name and version to the registry path in RegPfad and
    ''' the IstEvvorio flag.
    ''' </summary>
    Public Structure Prd
        Public GUID As String
        Public Name As String
        Public Version As String
        Public SupportLink As String
        Public InstallLocation As String
        Public InstallSource As String
        Public UninstallLink As String
        Public ProductID As String
        Public Publisher As String
        Public RegCompany As String
        Public RegOwner As String
        Public RegPfad As String
        Public IstEvvorio As Boolean
    End Structure
    ''' <summary>
    ''' Licence and usage counters. The limits and current counts mix Integer and Double.
    ''' NetworkType and EditionTyp take their values from the NetTyp and EdiTp enumerations below.
    ''' </summary>
    Public Structure PrdSet
        Public LizCode As String
        Public RegUser As String
        Public RegCompany As String
        Public MaxUseDays As Integer
        Public MaxCalendarDays As Integer
        Public ExipreDate As Double
        Public MaxStartupCounts As Double
        Public CurrentUseDays As Integer
        Public CurrentStartups As Double
        Public CurrentCalendarDay As Double
        Public UseDaysList As String
        Public SummeUseDays As Double
        Public CreationDate As String
        Public DaysinUse As Double
        Public NetworkType As NetTyp
        Public EditionTyp As EdiTp
        Public NetworkLizenz As Integer
    End Structure
    ''' <summary>
    ''' Processor record. Family is a string here, and CPUFam offers a name table indexed by numeric
    ''' family code that can supply such text.
    ''' </summary>
    Public Structure ProcessorIfo
        Public QuerySuccess As Boolean
        Public AddressWidth As Integer
        Public Architecture As String
        Public Availability As Integer
        Public CpuStatus As Integer
        Public CreationClassName As String
        Public CurrentClockSpeed As Double
        Public CurrentVoltage As Single
        Public DataWidth As Integer
        Public Description As String
        Public DeviceID As String
        Public ExtClock As Double
        Public Family As String
        Public L2CacheSize As Double
        Public L2CacheSpeed As Double
        Public LoadPercentage As Integer
        Public Manufacturer As String
        Public MaxClockSpeed As Double
        Public Name As String
        Public PowerManagementSupported As Boolean
        Public ProcessorId As String
        Public Role As String
        Public SocketDesignation As String
        Public SystemCreationClassName As String
        Public SystemName As String
        Public UniqueId As String
        Public Version As String
        Public VoltageCaps As Double
    End Structure
    ''' <summary>
    ''' Version numbers and system figures collected in one record. Windows_Version is a Single, so
    ''' it can hold a fractional version number, while the other versions are Integers.
    ''' </summary>
    Public Structure WSI
        Public Windows_Version As Single
        Public Windows_ServicePack As Integer
        Public DirectX_Version As Integer
        Public Windows_MediaPlayer_Version As Integer
        Public Winword_Version As Integer
        Public Excel_Version As Integer
        Public Outlook_Version As Integer
        Public Access_Version As Integer
        Public InternetExplorer_Version As Integer
        Public PhysicalRAM As Double
        Public SystemLanguage As Double
        Public InternetIP As String
        Public Jet40_Version As String
        Public MDAC_Version As String
    End Structure
    ''' <summary>
    ''' An optical drive entry with its letter, index, display name and two capability flags.
    ''' </summary>
    Public Structure cdif
        Public Driveletter As String
        Public DriveIndex As Integer
        Public Friendlyname As String
        Public IsWriter As Boolean
        Public IsDVD As Boolean
    End Structure
#End Region
#Region " Enumerationen "
    ''' <summary>
    ''' Server kinds for ApCn.ConnServerTyp. Values are set explicitly and are not contiguous (12
    ''' and 13 come after 5), so reordering members does not change any stored number.
    ''' </summary>
    Public Enum ConSrv
        SQL = 1
        SQL2005 = 2
        Access = 3
        Oracle = 4
        Access2007 = 5
        OracleXE = 13
        MSRemote = 12
    End Enum

    ''' <summary>
    ''' Registry root selector passed to GBReg.ReadString, as in ClearLangTexte, which reads from
    ''' HKCU.
    ''' </summary>
    Public Enum HKey
        HKLM = 1
        HKCU = 2
    End Enum
    ''' <summary>
    ''' Values for PrdSet.NetworkType, fixed at 1 to 3.
    ''' </summary>
    Public Enum NetTyp
        AufComputerBeziehen = 1
        AufBenutzerBeziehen = 2
        NichtBeruecksichtigen = 3
    End Enum
    ''' <summary>
    ''' Edition levels for PrdSet.EditionTyp, numbered 1 (Lite) to 5 (Ultimate) in rising order, so
    ''' editions can be compared numerically.
    ''' </summary>
    Public Enum EdiTp
        Lite = 1
        Standard = 2
        Professional = 3
        Enterprise = 4
        Ultimate = 5
    End Enum
    ''' <summary>
    ''' Field type codes 1 to 11; the colons only place several members on one line and have no
    ''' effect on the values.
    ''' </summary>
    Public Enum FeldDatenType
        adAutowert = 1 : adDateTime = 2 : adDouble = 3 : adOLEObject = 4 : adDecimal = 5 : adInteger = 6
        adText5 = 7 : adText50 = 8 : adText250 = 9 : adText1000 = 10 : adText4000 = 11
    End Enum
#End Region
#Region " GB_Helper - Init_Varibalem() "
    ''' <summary>
    ''' WC(45) gives 46 text slots, 0 to 45. ClearLangTexte fills slots 0, 1, 11 and 12 only when
    ''' the language is not "de"; the other slots stay Nothing unless set elsewhere.
    ''' </summary>
    Public WC(45) As String, GBSelStyle As Integer, Arbeitspfad, RegKey, RegCu, LoginName As String, OutFn, ErFn As String, CommandoZeile() As String, GBMsgResult As MsgBoxResult, GBMsgTextReturn As String
    ''' <summary>
    ''' GBVisualStyle is Nothing until Init_Variablen sizes it; oConn and oDBr are shared OleDb
    ''' objects available to the whole program.
    ''' </summary>
    Public GBVisualStyle() As colList, oConn As OleDbConnection, oDBr As OleDbDataReader
    Public FreedbInfo As FdbQ
    ''' <summary>
    ''' Private state for the language cache. CacheLanguageText is indexed by text ID. Sprache names
    ''' the database column to read, "de" or "en" after ClearLangTexte. LangConStr and LangConn are
    ''' created by InitLang. oldLangString remembers the last language loaded, so the cache is not
    ''' rebuilt needlessly.
    ''' </summary>
    Private CacheLanguageText() As String, Sprache As String, LangDBr As OleDbDataReader, LangConStr, oldLangString As String, LangConn As OleDbConnection 'Objekte des Typs Array
    ''' <summary>
    ''' CPUFam(500) has indexes 0 to 500, so the numeric code can be used directly as the index.
    ''' Only the codes assigned in Init_Variablen have names; all others are Nothing.
    ''' </summary>
    Public SessionTemp As String, CPUFam(500) As String, ZeigeSperrHinweis, CSUcounted, RenewT As Boolean
    Public LangPack As String
    ''' <summary>
    ''' Colour set for one visual style; GBVisualStyle holds one colList per style.
    ''' </summary>
    Public Structure colList
        Public MenuGradientFrom, MenuGradientTo, MenuItemHighlightBorderColor, MenuItemHighlightBackcolor, MenuTextBackColor, DarkGradientFrom, DarkGradientTo, BackColor, ForeColor, BorderColor As Color
    End Structure
    ''' <summary>
    ''' Fills the shared colour styles and the CPUFam name table. Call it before any code indexes
    ''' GBVisualStyle, which is Nothing until this runs.
    ''' </summary>
    Public Sub Init_Variablen()
        ' ReDim with upper bound 2 creates three entries, 0 to 2, each starting with every colour
        ' at its default Color value.
        ReDim GBVisualStyle(2)
        With GBVisualStyle(0)
            .MenuGradientFrom = Color.FromArgb(255, 158, 190, 245)
            .MenuGradientTo = Color.FromArgb(255, 195, 218, 249)
            .MenuItemHighlightBorderColor = Color.FromArgb(255, 0, 0, 128)
            .MenuItemHighlightBackcolor = Color.FromArgb(255, 255, 225, 172)
            .MenuTextBackColor = Color.FromArgb(255, 246, 246, 246)
            .DarkGradientFrom = Color.FromArgb(255, 3, 56, 147)
            .DarkGradientTo = Color.FromArgb(255, 89, 135, 214)
            .BackColor = Color.FromArgb(255, 196, 218, 250)
            .ForeColor = Color.FromArgb(255, 0, 45, 150)
            .BorderColor = Color.FromArgb(255, 0, 45, 150)
        End With
        With GBVisualStyle(1)
            .MenuGradientFrom = Color.FromArgb(255, 215, 215, 229)
            .MenuGradientTo = Color.FromArgb(255, 243, 243, 247)
            .MenuItemHighlightBorderColor = Color.FromArgb(255, 75, 75, 111)
            .MenuItemHighlightBackcolor = Color.FromArgb(255, 255, 223, 169)
            .MenuTextBackColor = Color.FromArgb(255, 253, 250, 255)
            .DarkGradientFrom = Color.FromArgb(255, 112, 111, 145)
            .DarkGradientTo = Color.FromArgb(255, 168, 167, 191)
            .BackColor = Color.FromArgb(255, 243, 243, 247)
            .ForeColor = Color.FromArgb(255, 124, 124, 148)
            .BorderColor = Color.FromArgb(255, 124, 124, 148)
        End With

        ' Style 2 sets no members, so all its colours keep the default Color value.
        With GBVisualStyle(2)

        End With

        ' Index is the numeric family code and the value its display name with three leading
        ' spaces. Index 0 and every code between the assigned ones (for example 20 to 23) stay
        ' Nothing, so a lookup there returns Nothing rather than text.
        CPUFam(1) = "   Other"
        CPUFam(2) = "   Unknown"
        CPUFam(3) = "   8086" : CPUFam(4) = "   80286" : CPUFam(5) = "   80386"
        CPUFam(6) = "   80486" : CPUFam(7) = "   8087" : CPUFam(8) = "   80287"
        CPUFam(9) = "   80387" : CPUFam(10) = "   80487"
        CPUFam(11) = "   Pentium® brand" : CPUFam(12) = "   Pentium® Pro" : CPUFam(13) = "   Pentium® II"
        CPUFam(14) = "   Pentium® processor with MMX technology" : CPUFam(15) = "   Celeron™" : CPUFam(16) = "   Pentium® II Xeon"
        CPUFam(17) = "   Pentium® III" : CPUFam(18) = "   M1 Family" : CPUFam(19) = "   M2 Family"
        CPUFam(24) = "   K5 Family" : CPUFam(25) = "   K6 Family" : CPUFam(26) = "   K6-2"
        CPUFam(27) = "   K6-3" : CPUFam(28) = "   AMD Athlon™ Processor Family" : CPUFam(29) = "   AMD® Duron™ Processor"
        CPUFam(30) = "   AMD2900 Family" : CPUFam(31) = "   K6-2+"
        CPUFam(32) = "   Power PC Family" : CPUFam(33) = "   Power PC 601" : CPUFam(34) = "   Power PC 603"
        CPUFam(35) = "   Power PC 603+" : CPUFam(36) = "   Power PC 604" : CPUFam(37) = "   Power PC 620"
        CPUFam(38) = "   Power PC X704" : CPUFam(39) = "   Power PC 750"
        CPUFam(48) = "   Alpha Family" : CPUFam(49) = "   Alpha 21064" : CPUFam(50) = "   Alpha 21066"
        CPUFam(51) = "   Alpha 21164" : CPUFam(52) = "   Alpha 21164PC" : CPUFam(53) = "   Alpha 21164a"
        CPUFam(54) = "   Alpha 21264" : CPUFam(55) = "   Alpha 21364"
        CPUFam(64) = "   MIPS Family" : CPUFam(65) = "   MIPS R4000" : CPUFam(66) = "   MIPS R4200"
        CPUFam(67) = "   MIPS R4400" : CPUFam(68) = "   MIPS R4600" : CPUFam(69) = "   MIPS R10000"
        CPUFam(80) = "   SPARC Family" : CPUFam(81) = "   SuperSPARC" : CPUFam(82) = "   microSPARC II"
        CPUFam(83) = "   microSPARC IIep" : CPUFam(84) = "   UltraSPARC" : CPUFam(85) = "   UltraSPARC II"
        CPUFam(86) = "   UltraSPARC IIi" : CPUFam(87) = "   UltraSPARC III" : CPUFam(88) = "   UltraSPARC IIIi"
        CPUFam(96) = "   68040" : CPUFam(97) = "   68xxx Family" : CPUFam(98) = "   68000"
        CPUFam(99) = "   68010" : CPUFam(100) = "   68020" : CPUFam(101) = "   68030"
        CPUFam(112) = "   Hobbit Family" : CPUFam(120) = "   Crusoe™ TM5000 Family" : CPUFam(121) = "   Crusoe™ TM3000 Family"
        CPUFam(128) = "   Weitek" : CPUFam(130) = "   Itanium™ Processor"
        CPUFam(144) = "   PA-RISC Family" : CPUFam(145) = "   PA-RISC 8500" : CPUFam(146) = "   PA-RISC 8000"
        CPUFam(147) = "   PA-RISC 7300LC" : CPUFam(148) = "   PA-RISC 7200" : CPUFam(149) = "   PA-RISC 7100LC"
        CPUFam(150) = "   PA-RISC 7100" : CPUFam(160) = "   V30 Family" : CPUFam(176) = "   Pentium® III Xeon™"
        CPUFam(177) = "   Pentium® III Processor with Intel® SpeedStep™ Technology" : CPUFam(178) = "   Pentium® 4" : CPUFam(179) = "   Intel® Xeon™"
        CPUFam(180) = "   AS400 Family" : CPUFam(181) = "   Intel® Xeon™ processor MP" : CPUFam(182) = "   AMD AthlonXP™ Family"
        CPUFam(183) = "   AMD AthlonMP™ Family" : CPUFam(184) = "   Intel® Itanium® 2" : CPUFam(185) = "   AMD Opteron™ Family"
        CPUFam(190) = "   K7" : CPUFam(200) = "   IBM390 Family" : CPUFam(201) = "   G4"
        CPUFam(202) = "   G5" : CPUFam(250) = "   i860" : CPUFam(251) = "   i960"
        CPUFam(260) = "   SH-3" : CPUFam(261) = "   SH-4" : CPUFam(280) = "   ARM"
        CPUFam(281) = "   StrongARM" : CPUFam(300) = "   6x86" : CPUFam(301) = "   MediaGX"
        CPUFam(302) = "   MII" : CPUFam(320) = "   WinChip" : CPUFam(350) = "   DSP"
        CPUFam(500) = "   Video Processor"
    End Sub
#End Region
#Region " GB_Langpack "
    ''' <summary>
    ''' Prepares the language cache. It builds the connection to lang.mdb, reads the highest text ID
    ''' and sizes CacheLanguageText to match, then calls ClearLangTexte to load the texts. Any
    ''' failure opening or reading the database shows a message and ends the program, so callers
    ''' never continue with an unsized cache from here.
    ''' </summary>
    Public Sub InitLang()
        'Globale Variable initialisieren
        Dim LanguageTextCount As Double, LangCmd As OleDbCommand
        ' The database file is taken from the folder of the running executable, so lang.mdb must
        ' sit next to it. The Jet OLEDB 4.0 provider must be available.
        LangConStr = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & My.Application.Info.DirectoryPath & "\lang.mdb; Jet OLEDB:Database Password=YOUR_LANG_DB_PASSWORD;"
        'Datenquelle für Sprachdatenbank (Lang.mdb)
        LangConn = New OleDbConnection(LangConStr) 'Datenverbindungsobjekt initialisieren
        ' MAX(ID) gives the largest text ID, which becomes the upper bound of the cache so every
        ' ID can be used directly as an index.
        LangCmd = New OleDbCommand("SELECT MAX(ID) FROM LangTxt", LangConn) 'Befehlsobjekt initialisieren
        Try 'FehlerBehandlung 1
            LangConn.Open() 'Datenbankverbindung öffnen

            LangDBr = LangCmd.ExecuteReader 'Datenleseobjekt erstellen
            ' MAX returns a single row, so the loop runs once and LanguageTextCount ends with that
            ' value.
            While LangDBr.Read()
                'Alle zutreffenden Datensätze abarbeiten
                LanguageTextCount = Val(LangDBr.GetValue(0)) 'Anzahl der Sprachfeldeinträge ermitteln
            End While 'Alle Datensätze abgearbeitet
            ' Example: if MAX(ID) is 850, the cache gets indexes 0 to 850, 851 slots, which is
            ' what AlleTextCachen needs to store every row under its own ID.
            ReDim CacheLanguageText(LanguageTextCount) 'Variable redimensionieren
            Try 'FehlerBehandlung 2
                ' The connection is closed here so AlleTextCachen can open it again; a close
                ' failure is ignored and AlleTextCachen then reads on the still-open connection.
                LangConn.Close() 'Datenbankverbindung schließen
                'Programm geht normal weiter
            Catch ex2 As Exception 'FehlerBehandlung 2
                'Fehler wird ignoriert, weil bei zu häufiger Ausführung öffnen/schließen zum Fehler führt
            End Try 'FehlerBehandlung 2
        Catch ex As Exception 'FehlerBehandlung 1
            ' The failure is sorted by its message text: a message naming the Jet provider gets
            ' the driver-update dialog, one containing "Assembly" gets the framework dialog, and
            ' any other gets a plain error box. Each branch then calls End, which ends the
            ' program.
            If InStr(LCase(ex.Message), LCase("Microsoft.Jet.OLEDB.4.0")) > 0 Then
                Logo.Hide()
                Dim rst As MsgBoxResult = GBFunc.GBmsg("<" & ex.Message & ">" & vbNewLine & vbNewLine &
"Deutsch/German:" & vbNewLine &
"Es wird ein Update für den Datenbanktreiber Microsoft JET 4.0 benötigt." & vbNewLine &
"Probleme bei bestimmten Regions- und Sprachoptionen in Windows XP/Server 2003 führt dazu, das die Oberfläche nicht initialisiert werden kann. Laden und installieren Sie das weiter unten genannte Update und starten Sie das Programm erneut." & vbNewLine & vbNewLine &
"Jet 4.0 Update: Probleme bei bestimmten Regions- und Sprachoptionen in Windows XP (KB913296)" & vbNewLine &
"Dieses Update behebt Probleme, die auftreten, wenn der in der Systemsteuerung unter Regions- und Sprachoptionen eingestellte Systemsprachen-LCID auf eine Sprache eingestellt ist, die von Jet 4.0 nicht unterstützt wird." & vbNewLine &
"Download: http://www.microsoft.com/downloads/details.aspx?displaylang=de&FamilyID=62ef886e-c051-4e24-9115-0ec6f8e4ac42" & vbNewLine & vbNewLine &
"English:" & vbNewLine &
"Issues with certain Regional and Language Options on Windows XP/Server 2003 does not support full access. Download and install the following Windows-Update and try again." & vbNewLine &
"Jet 4.0 Update: Issues with certain Regional and Language Options on Windows XP (KB913296)" & vbNewLine &
"This update provides a fix for issues arising when the system language LCID (Locale ID) as set under Control Panel – Regional and Language Options is set to a language not supported by Jet 4.0." & vbNewLine &
"Download: http://www.microsoft.com/downloads/details.aspx?displaylang=en&FamilyID=62ef886e-c051-4e24-9115-0ec6f8e4ac42",
"Datenbanktreiber Microsoft JET 4.0 benötigt", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, True)
                End
            ElseIf InStr(LCase(ex.Message), LCase("Assembly")) > 0 Then
                Logo.Hide()
                Dim rst As MsgBoxResult = GBFunc.GBmsg("Das Microsoft .NET Framework 2.0 ist auf Ihrem Computer nicht installiert oder beschädigt. Laden Sie sich das Microsoft .NET Framework 2.0 erneut herunter und starten Sie das Setup, um eine Reparatur des .NET Framework 2.0 durchzuführen." & vbNewLine & vbNewLine &
"Sie erhalten das .NET Framework 2.0 im Internet: http://www.microsoft.com/downloads/details.aspx?displaylang=de&FamilyID=0856EACB-4362-4B0D-8EDD-AAB15C5E04F5" & vbNewLine & vbNewLine &
ex.Message, ".NET Framework 2.0 nicht installiert oder beschädigt", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, True)
                End
            Else
                ' Unlike the two branches above, this one leaves Logo visible and passes False as
                ' the last GBmsg argument.
                Dim rst As MsgBoxResult = GBFunc.GBmsg("Error: " & Format(Err.Number, "") & vbNewLine & vbNewLine & ex.Message, "Error", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                End
            End If
            Err.Clear()
            ReDim CacheLanguageText(0)
        End Try 'FehlerBehandlung 1

        ClearLangTexte()
    End Sub
    ''' <summary>
    ''' Settles the display language, resets the cache and reloads it from the database. It does
    ''' nothing unless LangString is empty or differs from oldLangString, so calling it again with
    ''' an unchanged language is cheap.
    ''' </summary>
    Public Sub ClearLangTexte()
        ' Or evaluates both sides, which is harmless here since both are plain string comparisons.
        If LangString = "" Or Not LangString = oldLangString Then
            LangString = ""

            Dim I As Integer, GWerte As String 'Laufvariable
            ' Only when no language is set is the StartupLanguage value read from HKCU under
            ' RegCu. Only "en" or "de" are taken over; any other value leaves the setting empty.
            If CUsettings.Language = "" Then
                GWerte = GBReg.ReadString(HKey.HKCU, RegCu, "StartupLanguage", "")
                If GWerte = "en" Then
                    CUsettings.Language = "en" : Sprache = "en"
                ElseIf GWerte = "de" Then
                    CUsettings.Language = "de" : Sprache = "de"
                End If

            End If

            ' An empty setting becomes "{system}", so CUsettings.Language is never left empty
            ' after this line.
            If CUsettings.Language = "" Then CUsettings.Language = "{system}"

            Sprache = CUsettings.Language
            ' For "{system}", the first two letters of the current culture name decide the
            ' language. Example: "en-US" gives "en", "de-AT" gives "de", "fr-FR" gives "de", and
            ' an empty culture name also falls to "de".
            If Sprache = "" Or LCase(Sprache) = "{system}" Then
                If System.Globalization.CultureInfo.CurrentCulture.Name IsNot Nothing Then
                    Dim SysLang As String = LCase(Left(System.Globalization.CultureInfo.CurrentCulture.Name, 2))
                    Select Case SysLang
                        Case "de", "en"
                            Sprache = SysLang
                        Case Else
                            'Gibt es für den definierten System-Code keine Übersetzung, wird Deutsch als Standardsprache vorgegeben..
                            Sprache = "de"
                    End Select
                Else
                    'Wird keine Systemsprache ermittelt, wird Deutsch als Standardsprache vorgegeben..
                    Sprache = "de"
                End If

            End If
            ' Final guard so Sprache is only ever "de" or "en". AlleTextCachen uses Sprache as a
            ' column name, so this also keeps the query to those two columns. Example: a stored
            ' setting "fr" is turned into "de" here.
            Select Case Sprache
                Case "de"
                    'Deutsch-Standardsichern
                Case "en"
                Case Else
                    'Deutsch-Standardsichern
                    Sprache = "de"
            End Select
            ' LangString is set before the texts are cached, while oldLangString is updated only
            ' after AlleTextCachen returns.
            LangString = Sprache
            'Alle Variablen mit Leerstrings beschicken
            For I = LBound(CacheLanguageText) To UBound(CacheLanguageText) Step 1
                CacheLanguageText(I) = "" 'Alle Felder initialisieren
            Next I 'Laufvariable weiterschalten

            ' WC slots 0, 1, 11 and 12 receive English licence messages only when the language is
            ' not "de"; for "de" they are left as they are.
            Select Case Sprache
                Case "de"


                Case Else
                    WC(0) = "The License Code is valid."
                    WC(1) = "The License Code is NOT valid!"
                    WC(11) = "Invalid License Code!"
                    WC(12) = "This License Code is invalid."
            End Select

            ' AlleTextCachen needs Sprache and the sized cache from the steps above, and LangConn
            ' from InitLang.
            Call AlleTextCachen()
            oldLangString = LangString
        End If
    End Sub
    ''' <summary>
    ''' Reads every ID with its text in the current language column and stores the adjusted text in
    ''' CacheLanguageText at that ID. Each text passes through up to four steps in order:
    ''' special-character restore, font-size scaling, symbol substitution, and the "***"
    ''' placeholder. Any ID must not exceed the bound set by InitLang, or the assignment fails.
    ''' </summary>
    Private Sub AlleTextCachen()
        ' The column name is taken from Sprache and concatenated into the SQL, which works because
        ' ClearLangTexte limits Sprache to "de" or "en".
        Dim LangCmd As OleDbCommand = New OleDbCommand("SELECT ID," & Sprache & " FROM LangTxt", LangConn)
        ' If Open fails, the error is shown and the texts stay empty. A connection InitLang could
        ' not close is still open and is read as it is.
        Try
            LangConn.Open() 'Datenbankverbindung Öffnen
        Catch ex As Exception
            If LangConn.State <> ConnectionState.Open Then
                Dim rst As MsgBoxResult = GBFunc.GBmsg("Error: " & ex.Message, "Error", GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                Exit Sub
            End If
        End Try

        LangDBr = LangCmd.ExecuteReader
        While LangDBr.Read

            ' ID is read as Int32 and kept as a Double, which VB converts back when it is used as
            ' an array index.
            Dim ID As Double = LangDBr.GetInt32(0), TheText As String = "", ex As Exception
            Try
                ' GetString throws on a NULL field; the empty Catch then leaves TheText as "", so
                ' NULL and empty texts are treated the same.
                TheText = LangDBr.GetString(1) 'in Langdbr wird so die getdata funktion umgangen, bei einem NULL Wert
            Catch ex
            End Try

            ' GBDB.Restore_Sonderzeichen is applied only to non-empty text.
            If TheText <> "" Then TheText = GBDB.Restore_Sonderzeichen(TheText)
            ' Scaling runs only for a factor above 0 that is not 1. The two Replace calls
            ' normalise "Size='" and "SIZE='" to lowercase, because Split matches
            ' case-sensitively.
            If FntFakt > 0 And Not FntFakt = 1 Then
                If LCase(TheText).Contains("size='") Then
                    TheText = Replace(TheText, "Size='", "size='")
                    TheText = Replace(TheText, "SIZE='", "size='")
                    ' Example with FntFakt 1.25 and "<font size='10'>Hi": the split gives "<font "
                    ' and "10'>Hi". The first quote is at 3, and "10" times 1.25 is 12.5.
                    ' Formatted with a comma locale this is "12,5", which is turned back into
                    ' "12.5". The rest from the quote, "'>Hi", is appended, so the text rebuilds
                    ' as "<font size='12.5'>Hi".
                    Dim SizeText() As String = Split(TheText, "size='"), T As Integer, e As Integer
                    For T = 1 To UBound(SizeText)
                        e = InStr(1, SizeText(T), "'")
                        SizeText(T) = Replace(Format(Math.Round(Val(Replace(Left(SizeText(T), e - 1), ",", ".")) * FntFakt, 2), "###0.##"), ",", ".") & Right(SizeText(T), Len(SizeText(T)) - e + 1)
                    Next
                    TheText = SizeText(0)
                    For T = 1 To UBound(SizeText)
                        TheText = TheText & "size='" & SizeText(T)
                    Next
                End If
            End If
            ' On systems flagged WinAelterAlsVista, the four symbols are swapped for the
            ' characters shown.
            If WinAelterAlsVista Then
                TheText = Replace(TheText, "◄", "<")
                TheText = Replace(TheText, "►", ">")
                TheText = Replace(TheText, "★", "●")
                TheText = Replace(TheText, "☆", "◦")
            End If
            ' Empty texts become "***" so a missing translation is visible on screen. IDs 694 to
            ' 720 are the exception and may stay empty, so for example ID 700 keeps "" while ID 10
            ' shows "***".
            If (ID < 694 Or ID > 720) And TheText = "" Then TheText = "***"
            CacheLanguageText(ID) = TheText

        End While
        Try
            ' A failed close is ignored; the texts are already cached by this point.
            LangConn.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the text in the Sprache column of the row LangDBr is currently on. It applies the
    ''' same special-character restore and font-size scaling as AlleTextCachen, but no symbol swap
    ''' or "***" placeholder. Any error is swallowed, and the text as far as it was processed is
    ''' returned, which is "" when the read itself fails.
    ''' </summary>
    Private Function ReadRow(ByVal No As Integer) As String
        Dim ReadRowText As String = "", SizeText() As String, T As Integer, q As Integer 'Variable zum Text aus der Datenbank lesen (kann aufgerufen werden)
        Try 'FehlerBehandlung 1 lesen info ...

            ' GetOrdinal finds the column by the language name, so this only works on a reader
            ' whose query includes the "de" or "en" column named by Sprache.
            ReadRowText = LangDBr.GetString(LangDBr.GetOrdinal(Sprache))
            If Trim(ReadRowText) <> "" Then ReadRowText = GBDB.Restore_Sonderzeichen(ReadRowText)
            If FntFakt > 0 And Not FntFakt = 1 Then
                If LCase(ReadRowText).Contains("size='") Then
                    ReadRowText = Replace(ReadRowText, "Size='", "size='")
                    ReadRowText = Replace(ReadRowText, "SIZE='", "size='")
                    SizeText = Split(ReadRowText, "size='")
                    For T = 1 To UBound(SizeText)
                        q = InStr(1, SizeText(T), "'")
                        SizeText(T) = Replace(Format(Math.Round(Val(Replace(Left(SizeText(T), q - 1), ",", ".")) * FntFakt, 2), "###0.##"), ",", ".") & Right(SizeText(T), Len(SizeText(T)) - q + 1)
                    Next
                    ReadRowText = SizeText(0)
                    For T = 1 To UBound(SizeText)
                        ReadRowText = ReadRowText & "size='" & SizeText(T)
                    Next
                End If
            End If
        Catch ex As Exception 'FehlerBehandlung 1
            'Ziel ist eine Umwandlung vorzunehmen, um mit einem StringFeld in der Datenbank zu arbeiten, wo der Inhalt noch nicht umgewandelt ist
            'Keine Fehlermeldung usw ...
        End Try 'FehlerBehandlung 1
        Return ReadRowText
    End Function
    ''' <summary>
    ''' Returns the cached text for an ID without touching the database. Unknown or empty entries
    ''' give "", and a placeholder entry gives "***". ID must not be negative.
    ''' </summary>
    Public Function LangTxt(ByVal ID As Integer) As String
        'Globale Variable initialisieren
        Dim txt As String = ""
        ' An ID above the current bound grows the cache with ReDim Preserve, keeping the texts
        ' already stored. A cache still Nothing gets ID+1 empty slots. Example: with bound 850,
        ' LangTxt(900) grows the cache to 0..900 and returns "".
        If CacheLanguageText Is Nothing OrElse ID > UBound(CacheLanguageText) Then ReDim Preserve CacheLanguageText(ID)
        ' Comparing Nothing with "" is True in VB, so slots that were never filled also yield "".
        If Not CacheLanguageText(ID) = "" Then txt = CacheLanguageText(ID)
        Return txt
    End Function
#End Region

End Module
