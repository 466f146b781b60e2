Partial Public Module GB_Helper
    ''' <summary>
    ''' Like every structure here, this is a value type, and assigning it copies all fields. Changes
    ''' made to a copy never reach AppConnDefault. ConnServerTyp starts at 0, which is no ConSrv
    ''' member.
    ''' </summary>
    Public Structure ApCn
        ''' <summary>
        ''' Strings in this structure hold Nothing until assigned. Calling a String method such as
        ''' Trim or Length on an unset field throws a NullReferenceException.
        ''' </summary>
        Public DBFilename As String
        Public ConnServer As String
        ''' <summary>
        ''' Under Option Strict On, assigning an Integer here needs an explicit conversion. CType
        ''' accepts any value in the enum's underlying range, even one that names no member, so
        ''' Enum.IsDefined is the way to tell whether a member is named.
        ''' </summary>
        Public ConnServerTyp As ConSrv
        Public Username As String
        ''' <summary>
        ''' Copies of ApCn share the same string reference. Strings are immutable, so replacing
        ''' Password in one copy leaves the other copy's value unchanged.
        ''' </summary>
        Public Password As String
    End Structure
    ''' <summary>
    ''' Inside a Structure, Dim declares a public field, the same as Public. A new element of
    ''' CPUinfo has QuerySuccess False, all numbers 0 and all strings Nothing.
    ''' </summary>
    Public Structure ProcessorIfo
        Dim QuerySuccess As Boolean

        ''' <summary>
        ''' Under Option Strict On, putting a Double into an Integer field like this one needs CInt.
        ''' CInt rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Dim AddressWidth As Integer
        Dim Architecture As String
        Dim Availability As Integer
        Dim CpuStatus As Integer
        Dim CreationClassName As String
        Dim CurrentClockSpeed As Double
        ''' <summary>
        ''' Single keeps about seven significant digits. For example, 1.1 is stored as
        ''' 1.10000002384, so after widening to Double it is not equal to the literal 1.1.
        ''' </summary>
        Dim CurrentVoltage As Single
        Dim DataWidth As Integer
        Dim Description As String
        Dim DeviceID As String
        Dim ExtClock As Double
        Dim Family As String
        Dim L2CacheSize As Double
        Dim L2CacheSpeed As Double
        Dim LoadPercentage As Integer
        Dim Manufacturer As String
        Dim MaxClockSpeed As Double
        Dim Name As String
        Dim PowerManagementSupported As Boolean
        Dim ProcessorId As String
        Dim Role As String
        Dim SocketDesignation As String
        Dim SystemCreationClassName As String
        Dim SystemName As String
        Dim UniqueId As String
        Dim Version As String
        Dim VoltageCaps As Double
    End Structure

    ''' <summary>
    ''' Unlike the other hardware structures, this one has no QuerySuccess field.
    ''' </summary>
    Public Structure cdif
        Dim Driveletter As String
        ''' <summary>
        ''' The default 0 is indistinguishable from a filled index of 0, so this field alone cannot
        ''' show whether an element was ever set.
        ''' </summary>
        Dim DriveIndex As Integer
        Dim Friendlyname As String
        ''' <summary>
        ''' IsWriter and IsDVD are independent Booleans. Nothing here ties them together, so any of
        ''' the four combinations can be stored.
        ''' </summary>
        Dim IsWriter As Boolean
        Dim IsDVD As Boolean
    End Structure

    Public Structure DispIfo
        ''' <summary>
        ''' QuerySuccess defaults to False. Because of that, a record that was declared but never
        ''' filled looks the same here as one whose query failed.
        ''' </summary>
        Dim QuerySuccess As Boolean

        Dim BitsPerPel As Double
        Dim Caption As String
        Dim Description As String
        Dim DeviceName As String
        Dim DisplayFlags As Double
        Dim DisplayFrequency As Double
        Dim DitherType As Double
        Dim DriverVersion As String
        Dim ICMIntent As Double
        Dim ICMMethod As Double
        Dim LogPixels As Double
        ''' <summary>
        ''' These fields are Double, so they can hold fractional values. Nothing in the structure
        ''' limits them to whole, positive pixel counts.
        ''' </summary>
        Dim PelsHeight As Double
        Dim PelsWidth As Double
        Dim SettingID As String
        Dim SpecificationVersion As Double
    End Structure

    Public Structure LogDIfo
        Dim QuerySuccess As Boolean

        Dim Access As Integer
        Dim Availability As Integer
        Dim BlockSize As Double
        Dim Caption As String
        Dim Compressed As Boolean
        Dim ConfigManagerErrorCode As Double
        ''' <summary>
        ''' The code and its text are separate fields, and nothing keeps them in step. A change to
        ''' ConfigManagerErrorCode leaves this text as it was unless it is set too.
        ''' </summary>
        Dim ConfigManagerErrorCodeText As String
        Dim ConfigManagerUserConfig As Boolean
        Dim CreationClassName As String
        Dim Description As String
        Dim DeviceID As String
        Dim DriveType As Double
        ''' <summary>
        ''' DriveType and DriveTypeText are stored independently. Updating only one leaves the pair
        ''' contradicting each other.
        ''' </summary>
        Dim DriveTypeText As String
        Dim ErrorCleared As Boolean
        Dim ErrorDescription As String
        Dim ErrorMethodology As String
        Dim FileSystem As String
        ''' <summary>
        ''' FreeSpace / Size gives a fraction, for example 50 / 200 = 0.25. On an unfilled record
        ''' both are 0, and Double division gives NaN instead of throwing.
        ''' </summary>
        Dim FreeSpace As Double
        ''' <summary>
        ''' A Date field that is never assigned holds Date.MinValue (1 January 0001), not Nothing.
        ''' The same holds for every InstallDate and for the other Date fields below.
        ''' </summary>
        Dim InstallDate As Date
        Dim LastErrorCode As Double
        Dim MaximumComponentLength As Double
        Dim MediaType As Double
        ''' <summary>
        ''' MediaType and MediaTypeText pair up the same way as DriveType and its text. Neither
        ''' field is derived from the other.
        ''' </summary>
        Dim MediaTypeText As String
        Dim Name As String
        Dim NumberOfBlocks As Double
        Dim PNPDeviceID As String
        Dim PowerManagementSupported As Boolean
        Dim ProviderName As String
        Dim Purpose As String
        Dim QuotasDisabled As Boolean
        Dim QuotasIncomplete As Boolean
        Dim QuotasRebuilding As Boolean
        Dim Size As Double
        Dim Status As String
        Dim StatusInfo As Integer
        Dim SupportsDiskQuotas As Boolean
        Dim SupportsFileBasedCompression As Boolean
        Dim SystemCreationClassName As String
        Dim SystemName As String
        Dim VolumeDirty As Boolean
        Dim VolumeName As String
        Dim VolumeSerialNumber As String
    End Structure

    Public Structure MothBoaIfo
        Dim QuerySuccess As Boolean

        Dim Caption As String
        ''' <summary>
        ''' This array reference is Nothing until assigned. Copying the structure copies only the
        ''' reference, so both copies share one array.
        ''' </summary>
        Dim ConfigOptions() As String
        ''' <summary>
        ''' Unlike ConfigOptions, this is a plain String. Copying the structure therefore never
        ''' leaves two records depending on one shared mutable object through this field.
        ''' </summary>
        Dim CreationClassName As String
        Dim Depth As Double
        Dim Description As String
        Dim Height As Double
        Dim HostingBoard As Boolean
        Dim HotSwappable As Boolean
        Dim InstallDate As Date
        Dim Manufacturer As String
        Dim Model As String
        Dim Name As String
        Dim OtherIdentifyingInfo As String
        Dim PartNumber As String
        Dim PoweredOn As Boolean
        Dim Product As String
        Dim Removable As Boolean
        Dim Replaceable As Boolean
        Dim RequirementsDescription As String
        Dim RequiresDaughterBoard As Boolean
        Dim SerialNumber As String
        Dim SKU As String
        Dim SlotLayout As String
        Dim SpecialRequirements As Boolean
        Dim Status As String
        Dim Tag As String
        Dim Version As String
        Dim Weight As Double
        Dim Width As Double
    End Structure

    ''' <summary>
    ''' For Each over NetworkInfo yields copies, so assignments to the loop variable are lost. Write
    ''' through NetworkInfo(i) instead.
    ''' </summary>
    Public Structure NetwAda
        Dim QuerySuccess As Boolean

        Dim AdapterType As String
        Dim AdapterTypeID As Integer
        Dim AutoSense As Boolean
        Dim Availability As Integer
        Dim Caption As String
        Dim ConfigManagerErrorCode As Double
        Dim ConfigManagerUserConfig As Boolean
        Dim CreationClassName As String
        Dim Description As String
        Dim DeviceID As String
        Dim ErrorCleared As Boolean
        Dim ErrorDescription As String
        ''' <summary>
        ''' Index and InterfaceIndex are Double. Using either as an array subscript or in Select
        ''' Case against Integers needs CInt under Option Strict On.
        ''' </summary>
        Dim Index As Double
        Dim InstallDate As Date
        Dim Installed As Boolean
        Dim InterfaceIndex As Double
        Dim LastErrorCode As Double
        ''' <summary>
        ''' MAC addresses are stored as free text. No format is checked when the field is assigned.
        ''' </summary>
        Dim MACAddress As String
        Dim Manufacturer As String
        Dim MaxNumberControlled As Double
        Dim MaxSpeed As Double
        Dim Name As String
        Dim NetConnectionID As String
        Dim NetConnectionStatus As Integer
        Dim NetworkAddresses As String
        Dim PermanentAddress As String
        Dim PNPDeviceID As String
        Dim PowerManagementCapabilities As Integer
        Dim PowerManagementSupported As Boolean
        Dim ProductName As String
        Dim ServiceName As String
        Dim Speed As Double
        Dim Status As String
        Dim StatusInfo As Integer
        Dim SystemCreationClassName As String
        Dim SystemName As String
        ''' <summary>
        ''' TimeOfLastReset.Year reads 1 on an unset record. That gives a cheap test for whether the
        ''' field was filled.
        ''' </summary>
        Dim TimeOfLastReset As Date
    End Structure

    ''' <summary>
    ''' Counters and sizes are Double. Whole numbers stay exact only up to 2^53, which is
    ''' 9,007,199,254,740,992.
    ''' </summary>
    Public Structure OsIfo
        ''' <summary>
        ''' Because QuerySuccess defaults to False, every other field in an unfilled OsIfo holds its
        ''' type default. That means 0, Nothing, False or Date.MinValue.
        ''' </summary>
        Dim QuerySuccess As Boolean

        Dim BootDevice As String
        Dim BuildNumber As String
        Dim BuildType As String
        Dim Caption As String
        Dim CodeSet As String
        Dim CountryCode As String
        Dim CreationClassName As String
        Dim CSCreationClassName As String
        Dim CSDVersion As String
        Dim CSName As String
        Dim CurrentTimeZone As Integer
        Dim Debug As Boolean
        Dim Description As String
        Dim Distributed As Boolean
        Dim EncryptionLevel As Double
        Dim ForegroundApplicationBoost As Integer
        Dim FreePhysicalMemory As Double
        Dim FreeSpaceInPagingFiles As Double
        Dim FreeVirtualMemory As Double
        Dim InstallDate As Date
        Dim LargeSystemCache As Double
        Dim LastBootUpTime As Date
        ''' <summary>
        ''' LocalDateTime minus LastBootUpTime yields a TimeSpan. If only LocalDateTime was filled,
        ''' the result spans about two thousand years rather than raising an error.
        ''' </summary>
        Dim LocalDateTime As Date
        Dim Locale As String
        Dim Manufacturer As String
        Dim MaxNumberOfProcesses As Double
        Dim MaxProcessMemorySize As Double
        Dim Name As String
        Dim NumberOfLicensedUsers As Double
        Dim NumberOfProcesses As Double
        Dim NumberOfUsers As Double
        Dim Organization As String
        Dim OSLanguage As Double
        Dim OSProductSuite As Double
        Dim OSType As Integer
        Dim OtherTypeDescription As String
        Dim PAEEnabled As Boolean
        Dim PlusProductID As String
        Dim PlusVersionNumber As String
        Dim Primary As Boolean
        Dim ProductType As Double
        Dim QuantumLength As Integer
        Dim QuantumType As Integer
        Dim RegisteredUser As String
        Dim SerialNumber As String
        Dim ServicePackMajorVersion As Integer
        Dim ServicePackMinorVersion As Integer
        Dim SizeStoredInPagingFiles As Double
        Dim Status As String
        Dim SuiteMask As Double
        Dim SystemDevice As String
        ''' <summary>
        ''' Visual Basic identifiers ignore case, so SystemDirectory and SYSTEMDIRECTORY name this
        ''' same field. A second field differing only in case cannot be declared here.
        ''' </summary>
        Dim SYSTEMDIRECTORY As String
        Dim SystemDrive As String
        Dim TotalSwapSpaceSize As Double
        Dim TotalVirtualMemorySize As Double
        Dim TotalVisibleMemorySize As Double
        Dim Version As String
        Dim WINDOWSDIRECTORY As String
    End Structure

    Public Structure PPDev
        Dim QuerySuccess As Boolean

        Dim Availability As Integer
        Dim Caption As String
        ''' <summary>
        ''' ClassGuid is a String rather than a Guid, so nothing validates its format on assignment.
        ''' Guid.TryParse can check it before it is converted.
        ''' </summary>
        Dim ClassGuid As String
        Dim ConfigManagerErrorCode As Double
        Dim ConfigManagerUserConfig As Boolean
        Dim CreationClassName As String
        Dim Description As String
        Dim DeviceID As String
        Dim ErrorCleared As Boolean
        Dim ErrorDescription As String
        Dim InstallDate As Date
        Dim LastErrorCode As Double
        Dim Manufacturer As String
        Dim Name As String
        Dim PNPDeviceID As String
        Dim PowerManagementSupported As Boolean
        Dim Service As String
        Dim Status As String
        Dim StatusInfo As Integer
        Dim SystemCreationClassName As String
        Dim SystemName As String
    End Structure

    ''' <summary>
    ''' QuerySuccess starts False here too. It is the only field that tells a filled BisIfo from a
    ''' default one.
    ''' </summary>
    Public Structure BisIfo
        Dim QuerySuccess As Boolean

        ''' <summary>
        ''' This is Nothing until assigned, like the other array fields. Copies of the structure
        ''' share the same array.
        ''' </summary>
        Dim BiosCharacteristics() As String
        Dim BIOSVersion As String
        Dim BuildNumber As String
        Dim Caption As String
        Dim CodeSet As String
        Dim CurrentLanguage As String
        Dim Description As String
        Dim IdentificationCode As String
        Dim InstallableLanguages As Integer
        Dim InstallDate As Date
        Dim LanguageEdition As String
        Dim ListOfLanguages As String
        Dim Manufacturer As String
        Dim Name As String
        Dim OtherTargetOS As String
        Dim PrimaryBIOS As Boolean
        Dim ReleaseDate As Date
        Dim SerialNumber As String
        Dim SMBIOSBIOSVersion As String
        ''' <summary>
        ''' The version is split into two Integers, so compare Major first and only then Minor. For
        ''' example, 2.7 ranks below 3.0 because 2 &lt; 3, though 7 &gt; 0.
        ''' </summary>
        Dim SMBIOSMajorVersion As Integer
        Dim SMBIOSMinorVersion As Integer
        Dim SMBIOSPresent As Boolean
        Dim SoftwareElementID As String
        Dim SoftwareElementState As Integer
        Dim Status As String
        Dim TargetOperatingSystem As Integer
        Dim Version As String
    End Structure

    ''' <summary>
    ''' There is no QuerySuccess field here. An unset version reads 0, so 0 cannot be told apart
    ''' from a value that was never filled.
    ''' </summary>
    Public Structure WSI
        ''' <summary>
        ''' Single stores 6.1 as 6.09999990463. In Visual Basic, Windows_Version = 6.1 widens it to
        ''' Double and compares against the Double 6.1, so the test is False.
        ''' </summary>
        Dim Windows_Version As Single
        Dim Windows_ServicePack As Integer
        Dim DirectX_Version As Integer
        Dim Windows_MediaPlayer_Version As Integer
        ''' <summary>
        ''' An Integer version defaults to 0. That 0 reads the same as a filled version 0, as noted
        ''' for the whole structure.
        ''' </summary>
        Dim Winword_Version As Integer
        Dim Excel_Version As Integer
        Dim Outlook_Version As Integer
        Dim Access_Version As Integer
        Dim InternetExplorer_Version As Integer

        Dim PhysicalRAM As Double
        Dim SystemLanguage As Double
        Dim InternetIP As String
        ''' <summary>
        ''' These two versions are Strings, so comparing them orders text rather than numbers. For
        ''' example, "2.10" sorts before "2.8".
        ''' </summary>
        Dim Jet40_Version As String
        Dim MDAC_Version As String
    End Structure

    ''' <summary>
    ''' Current_User and Local_Machine are nested structures and are copied along with Fldrs.
    ''' Folders.Current_User.AppData can be assigned directly, because Folders is a field, not a
    ''' property.
    ''' </summary>
    Public Structure Fldrs
        ''' <summary>
        ''' These paths hold Nothing until assigned. IO.Path.Combine throws ArgumentNullException
        ''' when given a Nothing part.
        ''' </summary>
        Public GBLicencesPfad As String
        Public GBCommonPfad As String
        Public GBLiveupdatePfad As String

        Public Current_User As CurUsr
        ''' <summary>
        ''' Assigning through a property that returns Fldrs fails at compile time, because a
        ''' returned structure is a value and cannot be the target of an assignment. Only a field or
        ''' a variable allows Local_Machine.CommonDesktop = path.
        ''' </summary>
        Public Local_Machine As LoclMasch

        Public ProgrammeOrdner As String
        Public GemeinsameDateienOrdner As String
        Public WinWordPath As String
        Public ExcelPath As String
        Public MsaccessPath As String
        Public IexplorePath As String
        Public OutlookPath As String
        Public SystemFolder As String
        Public TempFolder As String
    End Structure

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
        ''' <summary>
        ''' LoclMasch.Personal and CurUsr.Personal share a name but are separate fields. Reach them
        ''' through Local_Machine or Current_User to be explicit.
        ''' </summary>
        Public Personal As String
        Public CommonMusic As String
    End Structure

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

    Public Structure FVInf
        ''' <summary>
        ''' Compare the three parts in order: major, then minor, then revision. For example, 1.10.0
        ''' beats 1.9.5 as numbers, though "1.10.0" sorts below "1.9.5" as text in
        ''' FileVersionString.
        ''' </summary>
        Public VersionMajor As Integer
        Public VersionMinor As Integer
        Public VersionRevision As Integer
        ''' <summary>
        ''' FileVersionString is not derived from the three numbers above, and nothing keeps it
        ''' consistent with them.
        ''' </summary>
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
    ''' IsReady defaults to False, and the space values default to 0 until the record is filled.
    ''' </summary>
    Public Structure DrvIfo
        ''' <summary>
        ''' If TotalSpace is 0, AvailableSpace / TotalSpace gives NaN when AvailableSpace is also 0,
        ''' or Infinity when it is positive. Neither case throws.
        ''' </summary>
        Public AvailableSpace As Double
        Public DriveType As Integer
        Public DriveTypeText As String
        Public FileSystem As String
        Public IsReady As Boolean
        Public TotalSpace As Double
        Public Volumelabel As String
    End Structure

    Public Structure Prd
        Dim GUID As String
        Dim Name As String
        Dim Version As String
        Dim SupportLink As String
        Dim InstallLocation As String
        Dim InstallSource As String
        Dim UninstallLink As String
        Dim ProductID As String
        Dim Publisher As String
        Dim RegCompany As String
        Dim RegOwner As String
        Dim RegPfad As String
        ''' <summary>
        ''' IstEvvorio defaults to False. A Prd that was never filled therefore reads as not
        ''' matching.
        ''' </summary>
        Dim IstEvvorio As Boolean
    End Structure

    ''' <summary>
    ''' NetworkType and EditionTyp start at 0, which lies outside both enums, until they are
    ''' assigned.
    ''' </summary>
    Public Structure PrdSet
        Public LizCode As String
        Public RegUser As String
        Public RegCompany As String
        Public MaxUseDays As Integer
        Public MaxCalendarDays As Integer
        ''' <summary>
        ''' ExipreDate and MaxStartupCounts are Double while MaxUseDays is Integer. Mixed
        ''' comparisons widen the Integer to Double without loss.
        ''' </summary>
        Public ExipreDate As Double
        Public MaxStartupCounts As Double
        Public CurrentUseDays As Integer
        Public CurrentStartups As Double
        Public CurrentCalendarDay As Double
        Public UseDaysList As String
        Public SummeUseDays As Double
        ''' <summary>
        ''' CreationDate is text, so Date.Parse on it follows the current culture. For example,
        ''' "03/04/2020" yields March or April depending on the culture settings.
        ''' </summary>
        Public CreationDate As String
        Public DaysinUse As Double
        Public NetworkType As NetTyp
        Public EditionTyp As EdiTp
        Public NetworkLizenz As Integer
    End Structure

    ''' <summary>
    ''' TArtist, TTitle, TLength and TNote are separate arrays. Nothing here keeps their lengths
    ''' equal, and each one is Nothing until allocated.
    ''' </summary>
    Public Structure FdbQ
        Public QuerySuccess As Boolean
        Public QueryString As String
        Public Revision As Double
        Public DiskLength As Double
        ''' <summary>
        ''' Tracks is Double, so sizing the track arrays needs CInt. ReDim TTitle(CInt(Tracks) - 1)
        ''' with Tracks = 12 gives indices 0 to 11, because Visual Basic upper bounds are inclusive.
        ''' </summary>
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
        ''' <summary>
        ''' Indexing TTitle before it is allocated throws NullReferenceException, and UBound on it
        ''' throws as well. Each of the four arrays needs its own ReDim.
        ''' </summary>
        Public TTitle() As String
        Public TLength() As String
        Public TNote() As String
    End Structure

    ''' <summary>
    ''' Every colour defaults to Color.Empty. Init_Variablen sets the fields by name, so their order
    ''' here does not matter.
    ''' </summary>
    Public Structure colList
        ''' <summary>
        ''' Color.Empty has alpha 0, so drawing with it shows nothing. It is also not =
        ''' Color.Transparent, so test for an unset colour with IsEmpty.
        ''' </summary>
        Public MenuGradientFrom As System.Drawing.Color
        Public MenuGradientTo As System.Drawing.Color
        Public MenuItemHighlightBorderColor As System.Drawing.Color
        Public MenuItemHighlightBackcolor As System.Drawing.Color
        Public MenuTextBackColor As System.Drawing.Color
        Public DarkGradientFrom As System.Drawing.Color
        Public DarkGradientTo As System.Drawing.Color
        Public BackColor As System.Drawing.Color
        Public ForeColor As System.Drawing.Color
        ''' <summary>
        ''' Color equality also compares the name and known-colour state. Color.FromArgb(255, 0, 0)
        ''' is therefore not = Color.Red, even though their ToArgb values match.
        ''' </summary>
        Public BorderColor As System.Drawing.Color
    End Structure
End Module
