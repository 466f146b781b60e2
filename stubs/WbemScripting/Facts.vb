' Stand-in for the WMI provider behind WbemScripting: the instances of the WMI classes the program asks
' for (Win32_Processor, _BIOS, _BaseBoard, _DisplayConfiguration, _LogicalDisk, _OperatingSystem,
' _NetworkAdapter, _PnPEntity), filled with this machine's facts as .NET reads them: the runtime, the
' drives, the network interfaces, the screen, and on Linux /proc and /sys. What cannot be read is left
' out. On Windows under the .NET Framework the real WMI answers (System.Management).
Imports System.Globalization
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Namespace WbemScripting

    Friend NotInheritable Class Facts
        Private Sub New()
        End Sub

        Friend Shared Function Instances(ByVal wmiClass As String) As List(Of Dictionary(Of String, Object))
            Dim cls As String = If(wmiClass, "").Trim()
            If Not Regex.IsMatch(cls, "^[A-Za-z_][A-Za-z0-9_]*$") Then Throw New COMException("Invalid class: " & cls)
            If Type.GetType("Mono.Runtime") Is Nothing AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then Return FromWmi(cls)
            Dim result As New List(Of Dictionary(Of String, Object))
            Try
                Select Case cls.ToLowerInvariant()
                    Case "win32_processor" : result.AddRange(Processors())
                    Case "win32_bios" : result.Add(Bios())
                    Case "win32_baseboard" : result.Add(BaseBoard())
                    Case "win32_displayconfiguration" : result.AddRange(Displays())
                    Case "win32_logicaldisk" : result.AddRange(LogicalDisks())
                    Case "win32_operatingsystem" : result.Add(OperatingSystem())
                    Case "win32_networkadapter" : result.AddRange(NetworkAdapters())
                    Case "win32_pnpentity" : result.AddRange(PnPEntities())
                    ' Only these eight classes are answered here. Any other name throws a
                    ' COMException, even a class that real WMI defines and would return instances
                    ' for.
                    Case Else : Throw New COMException("Invalid class: " & cls)
                End Select
            Catch ex As COMException
                Throw
            Catch ex As Exception
                Trace.WriteLine("WbemScripting: " & cls & " not fully read: " & ex.Message)
            End Try
            Return result
        End Function

        Private Shared Function FromWmi(ByVal cls As String) As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Using searcher As New Management.ManagementObjectSearcher("SELECT * FROM " & cls)
                For Each mo As Management.ManagementBaseObject In searcher.Get()
                    Dim d As Dictionary(Of String, Object) = NewInstance(cls)
                    For Each p As Management.PropertyData In mo.Properties
                        d(p.Name) = p.Value
                    Next
                    result.Add(d)
                Next
            End Using
            Return result
        End Function

#Region "Helpers"

        Private Shared Function NewInstance(ByVal cls As String) As Dictionary(Of String, Object)
            Return New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                {"CreationClassName", cls}, {"SystemCreationClassName", "Win32_ComputerSystem"},
                {"CSCreationClassName", "Win32_ComputerSystem"}, {"SystemName", Environment.MachineName}, {"CSName", Environment.MachineName}}
        End Function

        ''' <summary>A text file's trimmed content, or Nothing if it cannot be read.</summary>
        Private Shared Function ReadText(ByVal path As String) As String
            Try
                If IO.File.Exists(path) Then Return IO.File.ReadAllText(path).Trim()
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' A real WMI object carries every property of its class and gives null where nothing is
        ''' known. An instance built here simply lacks the key, so indexing it for that property
        ''' throws KeyNotFoundException here but gives Nothing from FromWmi's results.
        ''' </summary>
        Private Shared Sub Put(ByVal d As Dictionary(Of String, Object), ByVal name As String, ByVal value As Object)
            If value Is Nothing Then Return
            If TypeOf value Is String AndAlso CStr(value) = "" Then Return
            d(name) = value
        End Sub

        ''' <summary>A date as WMI writes it: yyyymmddHHMMSS.mmmmmm+UUU (offset in minutes).</summary>
        Private Shared Function CimDate(ByVal d As Date) As String
            Dim offset As Integer = CInt(TimeZone.CurrentTimeZone.GetUtcOffset(d).TotalMinutes)
            Return d.ToString("yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture) & If(offset < 0, "-", "+") & Math.Abs(offset).ToString("000", CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ParseLong(ByVal s As String) As Object
            Dim v As Long
            If s IsNot Nothing AndAlso Long.TryParse(s.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, v) Then Return v
            Return Nothing
        End Function

        ''' <summary>Key/value lines such as those of /proc/meminfo or /etc/os-release.</summary>
        Private Shared Function KeyValues(ByVal text As String, ByVal separator As Char) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If text Is Nothing Then Return d
            For Each line As String In text.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Dim cut As Integer = line.IndexOf(separator)
                If cut > 0 Then d(line.Substring(0, cut).Trim()) = line.Substring(cut + 1).Trim().Trim(""""c)
            Next
            Return d
        End Function

        ''' <summary>Kilobytes from a /proc/meminfo value such as "16318004 kB".</summary>
        Private Shared Function MemKB(ByVal info As Dictionary(Of String, String), ByVal key As String) As Long
            Dim v As String = Nothing
            If Not info.TryGetValue(key, v) Then Return 0
            Dim n As Long
            Long.TryParse(v.Split(" "c)(0), NumberStyles.Integer, CultureInfo.InvariantCulture, n)
            Return n
        End Function

#End Region

        Private Shared Function Processors() As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Dim blocks As New List(Of Dictionary(Of String, String))
            Dim cpuinfo As String = ReadText("/proc/cpuinfo")
            If cpuinfo IsNot Nothing Then
                For Each b As String In Regex.Split(cpuinfo.Replace(vbCr, ""), "\n\s*\n")
                    Dim kv As Dictionary(Of String, String) = KeyValues(b, ":"c)
                    If kv.ContainsKey("processor") Then blocks.Add(kv)
                Next
            End If
            ' One instance per physical processor (socket), as WMI has it.
            Dim sockets As New List(Of String)
            For Each b As Dictionary(Of String, String) In blocks
                Dim id As String = If(b.ContainsKey("physical id"), b("physical id"), "0")
                If Not sockets.Contains(id) Then sockets.Add(id)
            Next
            If sockets.Count = 0 Then sockets.Add("0")
            Dim arch As Integer
            ' These are WMI's codes (0 x86, 5 ARM, 12 ARM64, 9 x64). Every other architecture,
            ' 64-bit PowerPC for example, is also reported as 9, where WMI has codes of its own
            ' for such kinds.
            Select Case RuntimeInformation.OSArchitecture
                Case Architecture.X86 : arch = 0
                Case Architecture.Arm : arch = 5
                Case Architecture.Arm64 : arch = 12
                Case Else : arch = 9
            End Select
            Dim width As Integer = If(Environment.Is64BitOperatingSystem, 64, 32)
            ' CpuLoad samples /proc/stat twice, 200 ms apart, so each Win32_Processor query blocks
            ' for about a fifth of a second. Every socket also gets the same machine-wide figure,
            ' whereas WMI reports the load of each processor.
            Dim load As Object = CpuLoad()
            For n As Integer = 0 To sockets.Count - 1
                Dim socket As String = sockets(n)
                Dim mine As List(Of Dictionary(Of String, String)) = blocks.Where(Function(b) If(b.ContainsKey("physical id"), b("physical id"), "0") = socket).ToList()
                Dim first As Dictionary(Of String, String) = If(mine.Count > 0, mine(0), New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase))
                Dim d As Dictionary(Of String, Object) = NewInstance("Win32_Processor")
                Dim value As String = Nothing
                Put(d, "DeviceID", "CPU" & n)
                Put(d, "Architecture", arch)
                Put(d, "AddressWidth", width)
                Put(d, "DataWidth", width)
                Put(d, "Role", "CPU")
                Put(d, "Status", "OK")
                Put(d, "CpuStatus", 1)
                Put(d, "Availability", 3)
                Put(d, "LoadPercentage", load)
                Dim name As String = If(first.TryGetValue("model name", value), value, If(first.TryGetValue("Model", value), value, Nothing))
                Put(d, "Name", name)
                Put(d, "Manufacturer", If(first.TryGetValue("vendor_id", value), value, Nothing))
                If first.ContainsKey("cpu family") AndAlso first.ContainsKey("model") Then
                    ' On x64 the caption always says Intel64, whatever the vendor, while WMI
                    ' writes AMD64 for AMD processors. With cpu family 23, model 113 and stepping
                    ' 0 this gives "Intel64 Family 23 Model 113 Stepping 0".
                    Dim caption As String = String.Format("{0} Family {1} Model {2}", If(arch = 9, "Intel64", "x86"), first("cpu family"), first("model"))
                    If first.ContainsKey("stepping") Then caption &= " Stepping " & first("stepping")
                    Put(d, "Caption", caption)
                    Put(d, "Description", caption)
                Else
                    Put(d, "Caption", name)
                    Put(d, "Description", name)
                End If
                ' Clock speeds and the L2 size are read from cpu0 only and copied into every
                ' socket's instance. The sysfs kHz values override cpuinfo's MHz, so 3600000 in
                ' cpuinfo_max_freq gives MaxClockSpeed 3600.
                Dim maxKHz As Object = ParseLong(ReadText("/sys/devices/system/cpu/cpu0/cpufreq/cpuinfo_max_freq"))
                Dim curKHz As Object = ParseLong(ReadText("/sys/devices/system/cpu/cpu0/cpufreq/scaling_cur_freq"))
                Dim mhz As Double
                If first.TryGetValue("cpu MHz", value) AndAlso Double.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, mhz) Then
                    Put(d, "CurrentClockSpeed", CInt(mhz))
                    Put(d, "MaxClockSpeed", CInt(mhz))
                End If
                If curKHz IsNot Nothing Then Put(d, "CurrentClockSpeed", CInt(CLng(curKHz) \ 1000))
                If maxKHz IsNot Nothing Then Put(d, "MaxClockSpeed", CInt(CLng(maxKHz) \ 1000))
                Dim l2 As String = ReadText("/sys/devices/system/cpu/cpu0/cache/index2/size")
                If l2 IsNot Nothing Then Put(d, "L2CacheSize", ParseLong(l2.TrimEnd("K"c, "k"c)))
                result.Add(d)
            Next
            Return result
        End Function

        ''' <summary>Per cent of processor time in use over a fifth of a second (/proc/stat).</summary>
        Private Shared Function CpuLoad() As Object
            Dim sample As Func(Of Long()) =
                Function()
                    Dim line As String = ReadText("/proc/stat")
                    If line Is Nothing Then Return Nothing
                    Dim parts As String() = line.Split({ControlChars.Lf}, StringSplitOptions.None)(0).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    Dim values As Long() = parts.Skip(1).Select(Function(p) Long.Parse(p, CultureInfo.InvariantCulture)).ToArray()
                    Return {values.Sum(), values(3) + If(values.Length > 4, values(4), 0)}
                End Function
            Try
                Dim a As Long() = sample()
                If a Is Nothing Then Return Nothing
                Threading.Thread.Sleep(200)
                Dim b As Long() = sample()
                Dim total As Long = b(0) - a(0)
                If total <= 0 Then Return Nothing
                Return CInt(Math.Round(100.0 * (total - (b(1) - a(1))) / total))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Private Shared Function Bios() As Dictionary(Of String, Object)
            Dim dmi As String = "/sys/class/dmi/id/"
            Dim d As Dictionary(Of String, Object) = NewInstance("Win32_BIOS")
            Dim vendor As String = ReadText(dmi & "bios_vendor")
            Dim version As String = ReadText(dmi & "bios_version")
            Put(d, "Manufacturer", vendor)
            Put(d, "SMBIOSBIOSVersion", version)
            Put(d, "BIOSVersion", If(version Is Nothing, Nothing, New String() {version}))
            Put(d, "Version", version)
            Put(d, "Name", version)
            Put(d, "Caption", version)
            Put(d, "Description", version)
            Put(d, "SoftwareElementID", version)
            Put(d, "SerialNumber", ReadText(dmi & "product_serial"))
            Put(d, "SMBIOSPresent", IO.Directory.Exists(dmi))
            Dim released As Date
            If Date.TryParseExact(ReadText(dmi & "bios_date"), "MM/dd/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, released) Then
                Put(d, "ReleaseDate", released.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & "000000.000000+000")
            End If
            If vendor IsNot Nothing OrElse version IsNot Nothing Then
                Put(d, "PrimaryBIOS", True)
                Put(d, "Status", "OK")
            End If
            Return d
        End Function

        Private Shared Function BaseBoard() As Dictionary(Of String, Object)
            Dim dmi As String = "/sys/class/dmi/id/"
            Dim d As Dictionary(Of String, Object) = NewInstance("Win32_BaseBoard")
            Put(d, "Manufacturer", ReadText(dmi & "board_vendor"))
            Put(d, "Product", ReadText(dmi & "board_name"))
            Put(d, "Version", ReadText(dmi & "board_version"))
            Put(d, "SerialNumber", ReadText(dmi & "board_serial"))
            Put(d, "Tag", "Base Board")
            Put(d, "Name", "Base Board")
            Put(d, "Caption", "Base Board")
            Put(d, "Description", "Base Board")
            If d.ContainsKey("Manufacturer") OrElse d.ContainsKey("Product") Then
                Put(d, "HostingBoard", True)
                Put(d, "PoweredOn", True)
                Put(d, "Status", "OK")
            End If
            Return d
        End Function

        Private Shared Function Displays() As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Dim screen As Windows.Forms.Screen = Nothing
            Try
                screen = Windows.Forms.Screen.PrimaryScreen
            Catch ex As Exception
            End Try
            If screen Is Nothing Then Return result
            Dim d As Dictionary(Of String, Object) = NewInstance("Win32_DisplayConfiguration")
            Put(d, "DeviceName", screen.DeviceName)
            Put(d, "Caption", screen.DeviceName)
            Put(d, "Description", screen.DeviceName)
            Put(d, "SettingID", screen.DeviceName)
            Put(d, "PelsWidth", screen.Bounds.Width)
            Put(d, "PelsHeight", screen.Bounds.Height)
            Put(d, "BitsPerPel", screen.BitsPerPixel)
            Try
                Using bmp As New Drawing.Bitmap(1, 1), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                    Put(d, "LogPixels", CInt(g.DpiX))
                End Using
            Catch ex As Exception
            End Try
            result.Add(d)
            Return result
        End Function

        Private Shared Function LogicalDisks() As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            For Each drive As IO.DriveInfo In IO.DriveInfo.GetDrives()
                Dim driveType As Integer
                Dim media As Object = Nothing
                Dim description As String
                Select Case drive.DriveType
                    Case IO.DriveType.Removable : driveType = 2 : description = "Removable Disk"
                    Case IO.DriveType.Fixed : driveType = 3 : description = "Local Fixed Disk" : media = 12
                    Case IO.DriveType.Network : driveType = 4 : description = "Network Connection"
                    Case IO.DriveType.CDRom : driveType = 5 : description = "CD-ROM Disc" : media = 11
                    Case IO.DriveType.Ram : driveType = 6 : description = "RAM Disk"
                    Case Else : Continue For
                End Select
                Dim d As Dictionary(Of String, Object) = NewInstance("Win32_LogicalDisk")
                ' On Linux each mount point becomes an instance whose DeviceID is its path, such
                ' as /home, where WMI's logical disks are drive letters. Only a Windows name such
                ' as C:\ trims to the WMI form C:.
                Dim name As String = drive.Name.TrimEnd("\"c)
                If name = "" Then name = drive.Name
                Put(d, "DeviceID", name)
                Put(d, "Name", name)
                Put(d, "Caption", name)
                Put(d, "DriveType", driveType)
                Put(d, "MediaType", media)
                Put(d, "Description", description)
                Try
                    If drive.IsReady Then
                        Put(d, "FileSystem", drive.DriveFormat)
                        Put(d, "Size", drive.TotalSize)
                        Put(d, "FreeSpace", drive.TotalFreeSpace)
                        Put(d, "VolumeName", drive.VolumeLabel)
                        Put(d, "Access", 0)
                        Put(d, "Status", "OK")
                    End If
                Catch ex As Exception
                End Try
                result.Add(d)
            Next
            Return result
        End Function

        Private Shared Function OperatingSystem() As Dictionary(Of String, Object)
            Dim d As Dictionary(Of String, Object) = NewInstance("Win32_OperatingSystem")
            Dim osRelease As Dictionary(Of String, String) = KeyValues(ReadText("/etc/os-release"), "="c)
            Dim value As String = Nothing
            Dim caption As String = If(osRelease.TryGetValue("PRETTY_NAME", value), value, Environment.OSVersion.VersionString)
            Put(d, "Caption", caption)
            Put(d, "Name", caption & "|" & Environment.SystemDirectory)
            Put(d, "Manufacturer", If(osRelease.TryGetValue("NAME", value), value, Nothing))
            Put(d, "Version", Environment.OSVersion.Version.ToString())
            Put(d, "BuildNumber", Environment.OSVersion.Version.Build.ToString(CultureInfo.InvariantCulture))
            ' 36 and 18 are WMI's codes for Linux and Windows NT. Every platform that .NET reports
            ' as Unix, macOS included, gets 36, though WMI has a separate code for macOS.
            Put(d, "OSType", If(Environment.OSVersion.Platform = PlatformID.Unix, 36, 18))
            Put(d, "Status", "OK")
            Put(d, "Primary", True)
            Put(d, "Distributed", False)
            Put(d, "Debug", False)
            Put(d, "RegisteredUser", Environment.UserName)
            Put(d, "SystemDirectory", Environment.SystemDirectory)
            Put(d, "SystemDrive", If(Environment.SystemDirectory = "", Nothing, IO.Path.GetPathRoot(Environment.SystemDirectory)))
            Put(d, "OSLanguage", CultureInfo.InstalledUICulture.LCID)
            Put(d, "Locale", CultureInfo.CurrentCulture.LCID.ToString("X4", CultureInfo.InvariantCulture))
            Put(d, "CodeSet", Text.Encoding.Default.CodePage.ToString(CultureInfo.InvariantCulture))
            Put(d, "CurrentTimeZone", CInt(TimeZone.CurrentTimeZone.GetUtcOffset(Date.Now).TotalMinutes))
            Put(d, "LocalDateTime", CimDate(Date.Now))
            Try
                Put(d, "NumberOfProcesses", Process.GetProcesses().Length)
            Catch ex As Exception
            End Try
            Dim uptime As String = ReadText("/proc/uptime")
            Dim seconds As Double
            If uptime IsNot Nothing AndAlso Double.TryParse(uptime.Split(" "c)(0), NumberStyles.Float, CultureInfo.InvariantCulture, seconds) Then
                Put(d, "LastBootUpTime", CimDate(Date.Now.AddSeconds(-seconds)))
            End If
            Dim mem As Dictionary(Of String, String) = KeyValues(ReadText("/proc/meminfo"), ":"c)
            If mem.Count > 0 Then
                Dim total As Long = MemKB(mem, "MemTotal"), free As Long = MemKB(mem, "MemAvailable")
                If free = 0 Then free = MemKB(mem, "MemFree")
                Dim swap As Long = MemKB(mem, "SwapTotal"), swapFree As Long = MemKB(mem, "SwapFree")
                Put(d, "TotalVisibleMemorySize", total)
                Put(d, "FreePhysicalMemory", free)
                Put(d, "TotalSwapSpaceSize", swap)
                Put(d, "SizeStoredInPagingFiles", swap)
                Put(d, "FreeSpaceInPagingFiles", swapFree)
                Put(d, "TotalVirtualMemorySize", total + swap)
                Put(d, "FreeVirtualMemory", free + swapFree)
            End If
            Return d
        End Function

        Private Shared Function NetworkAdapters() As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            Dim index As Integer = 0
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim d As Dictionary(Of String, Object) = NewInstance("Win32_NetworkAdapter")
                Put(d, "DeviceID", index.ToString(CultureInfo.InvariantCulture))
                Put(d, "Index", index)
                Put(d, "Name", nic.Description)
                Put(d, "Caption", nic.Description)
                Put(d, "Description", nic.Description)
                Put(d, "ProductName", nic.Description)
                Put(d, "NetConnectionID", nic.Name)
                Put(d, "Installed", True)
                Try
                    Dim mac As Byte() = nic.GetPhysicalAddress().GetAddressBytes()
                    If mac.Length > 0 Then Put(d, "MACAddress", String.Join(":", mac.Select(Function(b) b.ToString("X2", CultureInfo.InvariantCulture))))
                Catch ex As Exception
                End Try
                Select Case nic.NetworkInterfaceType
                    Case NetworkInterfaceType.Ethernet, NetworkInterfaceType.GigabitEthernet, NetworkInterfaceType.FastEthernetT
                        Put(d, "AdapterType", "Ethernet 802.3") : Put(d, "AdapterTypeID", 0)
                    Case NetworkInterfaceType.Wireless80211
                        Put(d, "AdapterType", "Wireless") : Put(d, "AdapterTypeID", 9)
                End Select
                Try
                    Put(d, "Speed", nic.Speed)
                    Put(d, "MaxSpeed", nic.Speed)
                Catch ex As Exception
                End Try
                ' Only two states are ever produced: 2 and 3 when the interface is up, 7 and 8
                ' otherwise. WMI's other values for NetConnectionStatus and Availability, such as
                ' connecting or disabled, never appear here.
                Put(d, "NetConnectionStatus", If(nic.OperationalStatus = OperationalStatus.Up, 2, 7))
                Put(d, "Availability", If(nic.OperationalStatus = OperationalStatus.Up, 3, 8))
                Try
                    Dim ips As String() = nic.GetIPProperties().UnicastAddresses.Select(Function(a) a.Address.ToString()).ToArray()
                    If ips.Length > 0 Then Put(d, "NetworkAddresses", ips)
                Catch ex As Exception
                End Try
                result.Add(d)
                index += 1
            Next
            Return result
        End Function

        ''' <summary>The PCI and USB devices the kernel lists, named from the pci.ids list where there is one.</summary>
        Private Shared Function PnPEntities() As List(Of Dictionary(Of String, Object))
            ' Only PCI and USB devices found in sysfs appear, whereas WMI lists every Plug and
            ' Play device on the machine.
            Dim result As New List(Of Dictionary(Of String, Object))
            Dim names As Dictionary(Of String, String) = PciNames()
            If IO.Directory.Exists("/sys/bus/pci/devices") Then
                For Each dev As String In IO.Directory.GetDirectories("/sys/bus/pci/devices")
                    Dim ven As String = If(ReadText(IO.Path.Combine(dev, "vendor")), "").Replace("0x", "").ToUpperInvariant()
                    Dim did As String = If(ReadText(IO.Path.Combine(dev, "device")), "").Replace("0x", "").ToUpperInvariant()
                    If ven = "" Then Continue For
                    ' The instance part is the sysfs directory name, such as 0000:00:02.0, and the
                    ' hardware part carries no SUBSYS or REV fields. IDs built here therefore
                    ' never match the PNPDeviceID that Windows reports for the same device.
                    Dim id As String = String.Format("PCI\VEN_{0}&DEV_{1}\{2}", ven, did, IO.Path.GetFileName(dev).ToUpperInvariant())
                    Dim d As Dictionary(Of String, Object) = NewInstance("Win32_PnPEntity")
                    Dim vendorName As String = Nothing, deviceName As String = Nothing
                    names.TryGetValue(ven, vendorName)
                    names.TryGetValue(ven & ":" & did, deviceName)
                    Dim name As String = If(deviceName, "PCI device " & ven & ":" & did)
                    Put(d, "DeviceID", id)
                    Put(d, "PNPDeviceID", id)
                    Put(d, "Name", name)
                    Put(d, "Caption", name)
                    Put(d, "Description", name)
                    Put(d, "Manufacturer", vendorName)
                    Put(d, "Service", DriverOf(dev))
                    Put(d, "Status", "OK")
                    Put(d, "ConfigManagerErrorCode", 0)
                    result.Add(d)
                Next
            End If
            If IO.Directory.Exists("/sys/bus/usb/devices") Then
                For Each dev As String In IO.Directory.GetDirectories("/sys/bus/usb/devices")
                    Dim ven As String = ReadText(IO.Path.Combine(dev, "idVendor"))
                    Dim pid As String = ReadText(IO.Path.Combine(dev, "idProduct"))
                    If ven Is Nothing OrElse pid Is Nothing Then Continue For
                    Dim id As String = String.Format("USB\VID_{0}&PID_{1}\{2}", ven.ToUpperInvariant(), pid.ToUpperInvariant(), IO.Path.GetFileName(dev).ToUpperInvariant())
                    Dim d As Dictionary(Of String, Object) = NewInstance("Win32_PnPEntity")
                    Dim name As String = If(ReadText(IO.Path.Combine(dev, "product")), "USB device " & ven & ":" & pid)
                    Put(d, "DeviceID", id)
                    Put(d, "PNPDeviceID", id)
                    Put(d, "Name", name)
                    Put(d, "Caption", name)
                    Put(d, "Description", name)
                    Put(d, "Manufacturer", ReadText(IO.Path.Combine(dev, "manufacturer")))
                    Put(d, "Service", DriverOf(dev))
                    Put(d, "Status", "OK")
                    Put(d, "ConfigManagerErrorCode", 0)
                    result.Add(d)
                Next
            End If
            Return result
        End Function

        Private Shared Function DriverOf(ByVal dev As String) As String
            Try
                Dim link As String = IO.Path.Combine(dev, "driver")
                If Not IO.Directory.Exists(link) Then Return Nothing
                Return IO.Path.GetFileName(New IO.DirectoryInfo(link).FullName.TrimEnd("/"c))
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>Vendor ("8086") and device ("8086:1234") names from the system's pci.ids, if present.</summary>
        Private Shared Function PciNames() As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each f As String In {"/usr/share/misc/pci.ids", "/usr/share/hwdata/pci.ids", "/usr/share/pci.ids"}
                If Not IO.File.Exists(f) Then Continue For
                Try
                    Dim vendor As String = Nothing
                    For Each line As String In IO.File.ReadLines(f)
                        If line.Length < 6 OrElse line.StartsWith("#") Then Continue For
                        If line.StartsWith("C ") Then Exit For
                        If line(0) <> ControlChars.Tab Then
                            vendor = line.Substring(0, 4)
                            d(vendor) = line.Substring(4).Trim()
                        ElseIf line.Length > 6 AndAlso line(1) <> ControlChars.Tab AndAlso vendor IsNot Nothing Then
                            d(vendor & ":" & line.Substring(1, 4)) = line.Substring(5).Trim()
                        End If
                    Next
                Catch ex As Exception
                End Try
                Exit For
            Next
            Return d
        End Function
    End Class

End Namespace
