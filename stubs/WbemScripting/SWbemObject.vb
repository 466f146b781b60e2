' Stand-in for WMI's scripting object SWbemObject (WbemScripting): one instance of a WMI class. The program
' reads WMI properties on variables typed SWbemObject, so every property name it reads is declared here
' (as Object, like WMI's variants); a property the machine's facts do not give stays Nothing.
Imports System.Reflection

Namespace WbemScripting

    ''' <summary>
    ''' Holds one WMI instance as plain properties, filled by reflection from a name-to-value
    ''' dictionary whose keys match the declared names without regard to case. Every instance
    ''' carries the same full set of properties whatever its WMI class. Reading a property that its
    ''' class lacks therefore gives Nothing here, while the real late-bound object raises an error.
    ''' Values keep whatever type the dictionary gave them.
    ''' </summary>
    Public Class SWbemObject

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            For Each kv As KeyValuePair(Of String, Object) In values
                Dim p As PropertyInfo = GetType(SWbemObject).GetProperty(kv.Key, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                ' A key with no declared property is skipped silently, so a fact can be read only
                ' if its name appears in the list below.
                If p IsNot Nothing Then p.SetValue(Me, kv.Value, Nothing)
            Next
        End Sub

        Public Property Access As Object
        Public Property AdapterType As Object
        Public Property AdapterTypeID As Object
        Public Property AddressWidth As Object
        Public Property Architecture As Object
        Public Property AutoSense As Object
        Public Property Availability As Object
        Public Property BiosCharacteristics As Object
        Public Property BIOSVersion As Object
        Public Property BitsPerPel As Object
        Public Property BlockSize As Object
        Public Property BootDevice As Object
        Public Property BuildNumber As Object
        Public Property BuildType As Object
        Public Property Caption As Object
        Public Property ClassGuid As Object
        Public Property CodeSet As Object
        Public Property Compressed As Object
        Public Property ConfigManagerErrorCode As Object
        Public Property ConfigManagerUserConfig As Object
        Public Property ConfigOptions As Object
        Public Property CountryCode As Object
        Public Property CpuStatus As Object
        Public Property CreationClassName As Object
        Public Property CSCreationClassName As Object
        Public Property CSDVersion As Object
        Public Property CSName As Object
        Public Property CurrentClockSpeed As Object
        Public Property CurrentLanguage As Object
        Public Property CurrentTimeZone As Object
        Public Property CurrentVoltage As Object
        Public Property DataWidth As Object
        Public Property Debug As Object
        Public Property Depth As Object
        Public Property Description As Object
        Public Property DeviceID As Object
        Public Property DeviceName As Object
        Public Property DisplayFlags As Object
        Public Property DisplayFrequency As Object
        Public Property Distributed As Object
        Public Property DitherType As Object
        Public Property DriverVersion As Object
        Public Property DriveType As Object
        Public Property EncryptionLevel As Object
        Public Property ErrorCleared As Object
        Public Property ErrorDescription As Object
        Public Property ErrorMethodology As Object
        Public Property ExtClock As Object
        Public Property Family As Object
        Public Property FileSystem As Object
        Public Property ForegroundApplicationBoost As Object
        Public Property FreePhysicalMemory As Object
        Public Property FreeSpace As Object
        Public Property FreeSpaceInPagingFiles As Object
        Public Property FreeVirtualMemory As Object
        Public Property Height As Object
        Public Property HostingBoard As Object
        Public Property HotSwappable As Object
        Public Property ICMIntent As Object
        Public Property ICMMethod As Object
        Public Property IdentificationCode As Object
        Public Property Index As Object
        Public Property InstallableLanguages As Object
        Public Property InstallDate As Object
        Public Property Installed As Object
        Public Property InterfaceIndex As Object
        Public Property L2CacheSize As Object
        Public Property L2CacheSpeed As Object
        Public Property LanguageEdition As Object
        Public Property LargeSystemCache As Object
        Public Property LastBootUpTime As Object
        Public Property LastErrorCode As Object
        Public Property ListOfLanguages As Object
        Public Property LoadPercentage As Object
        Public Property LocalDateTime As Object
        Public Property Locale As Object
        Public Property LogPixels As Object
        Public Property MACAddress As Object
        Public Property Manufacturer As Object
        Public Property MaxClockSpeed As Object
        Public Property MaximumComponentLength As Object
        Public Property MaxNumberControlled As Object
        Public Property MaxNumberOfProcesses As Object
        Public Property MaxProcessMemorySize As Object
        Public Property MaxSpeed As Object
        Public Property MediaType As Object
        Public Property Model As Object
        Public Property Name As Object
        Public Property NetConnectionID As Object
        Public Property NetConnectionStatus As Object
        Public Property NetworkAddresses As Object
        Public Property NumberOfBlocks As Object
        Public Property NumberOfLicensedUsers As Object
        Public Property NumberOfProcesses As Object
        Public Property NumberOfUsers As Object
        Public Property Organization As Object
        Public Property OSLanguage As Object
        Public Property OSProductSuite As Object
        Public Property OSType As Object
        Public Property OtherIdentifyingInfo As Object
        Public Property OtherTargetOS As Object
        Public Property OtherTypeDescription As Object
        Public Property PAEEnabled As Object
        Public Property PartNumber As Object
        Public Property PelsHeight As Object
        Public Property PelsWidth As Object
        Public Property PermanentAddress As Object
        Public Property PlusProductID As Object
        Public Property PlusVersionNumber As Object
        Public Property PNPDeviceID As Object
        Public Property PoweredOn As Object
        Public Property PowerManagementCapabilities As Object
        Public Property PowerManagementSupported As Object
        Public Property Primary As Object
        Public Property PrimaryBIOS As Object
        Public Property ProcessorId As Object
        Public Property Product As Object
        Public Property ProductName As Object
        Public Property ProductType As Object
        Public Property ProviderName As Object
        Public Property Purpose As Object
        Public Property QuantumLength As Object
        Public Property QuantumType As Object
        Public Property QuotasDisabled As Object
        Public Property QuotasIncomplete As Object
        Public Property QuotasRebuilding As Object
        Public Property RegisteredUser As Object
        Public Property ReleaseDate As Object
        Public Property Removable As Object
        Public Property Replaceable As Object
        Public Property RequirementsDescription As Object
        Public Property RequiresDaughterBoard As Object
        Public Property Role As Object
        Public Property SerialNumber As Object
        Public Property Service As Object
        Public Property ServiceName As Object
        Public Property ServicePackMajorVersion As Object
        Public Property ServicePackMinorVersion As Object
        Public Property SettingID As Object
        Public Property Size As Object
        Public Property SizeStoredInPagingFiles As Object
        Public Property SKU As Object
        Public Property SlotLayout As Object
        Public Property SMBIOSBIOSVersion As Object
        Public Property SMBIOSMajorVersion As Object
        Public Property SMBIOSMinorVersion As Object
        Public Property SMBIOSPresent As Object
        Public Property SocketDesignation As Object
        Public Property SoftwareElementID As Object
        Public Property SoftwareElementState As Object
        Public Property SpecialRequirements As Object
        Public Property SpecificationVersion As Object
        Public Property Speed As Object
        Public Property Status As Object
        Public Property StatusInfo As Object
        Public Property SuiteMask As Object
        Public Property SupportsDiskQuotas As Object
        Public Property SupportsFileBasedCompression As Object
        Public Property SystemCreationClassName As Object
        Public Property SystemDevice As Object
        Public Property SYSTEMDIRECTORY As Object
        Public Property SystemDrive As Object
        Public Property SystemName As Object
        Public Property Tag As Object
        Public Property TargetOperatingSystem As Object
        Public Property TimeOfLastReset As Object
        Public Property TotalSwapSpaceSize As Object
        Public Property TotalVirtualMemorySize As Object
        Public Property TotalVisibleMemorySize As Object
        Public Property UniqueId As Object
        Public Property Version As Object
        Public Property VoltageCaps As Object
        Public Property VolumeDirty As Object
        Public Property VolumeName As Object
        Public Property VolumeSerialNumber As Object
        Public Property Weight As Object
        Public Property Width As Object
        Public Property WINDOWSDIRECTORY As Object

    End Class

End Namespace
