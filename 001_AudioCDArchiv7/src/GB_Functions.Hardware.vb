' Collects hardware details into three shared arrays: processors and display settings come from
' WMI queries, and logical drives come from DriveInfo plus the Scripting FileSystemObject. Each
' array keeps slot 0 as a header whose QuerySuccess flag reports whether the query produced
' entries, and real records start at index 1. Each method rebuilds its array from scratch, so
' callers should read the array only after the matching Get call returns. The WMI methods run
' under On Error Resume Next, so a failing property leaves its field unset while the other fields
' are still filled.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.IO

Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports TagLib
Imports System.Management
Imports System.ComponentModel
Imports Microsoft.Win32

Partial Public Class GB_Functions

#Region "Hardware"
#Region "CPU"
    Public Sub GetCpuInfo()
        '------------------------------------------------
        If AllowULog Then WP.AddToUserActionLog("GetCPU Info", "")
        Dim objWMIService As WbemScripting.SWbemObject
        Dim colDisplayInfo As WbemScripting.SWbemObjectSet
        Dim I As Integer
        '------------------------------------------------
        I = 0
        ' ReDim Preserve to index 0 shrinks the array to its header element, which drops any
        ' processors from an earlier call. The flag is then reset so that a query returning
        ' nothing reports False.
        ReDim Preserve CPUinfo(I)
        CPUinfo(I).QuerySuccess = False
        ' From here on, any failing statement is skipped. For example, a property WMI leaves empty
        ' makes its conversion fail, and that field keeps its default value.
        On Error Resume Next
        colDisplayInfo = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor")
        For Each objWMIService In colDisplayInfo
            I += 1
            ReDim Preserve CPUinfo(I)
            With CPUinfo(I)
                ' Architecture codes other than 0, 1, 2, 3 and 6 leave the Architecture text unset
                ' for that entry.
                Select Case objWMIService.Architecture
                    Case 0
                        .Architecture = "x86"
                    Case 1
                        .Architecture = "MIPS"
                    Case 2
                        .Architecture = "Alpha"
                    Case 3
                        .Architecture = "PowerPC"
                    Case 6
                        .Architecture = "ia64"
                End Select
                .Availability = CInt(objWMIService.Availability)
                .AddressWidth = objWMIService.AddressWidth
                .CpuStatus = CInt(objWMIService.CpuStatus)
                .CurrentClockSpeed = CDbl(objWMIService.CurrentClockSpeed)
                ' The raw value is divided by 10, so a reported 33 is stored as 3.3.
                .CurrentVoltage = CSng(objWMIService.CurrentVoltage / 10)
                .CreationClassName = Trim(objWMIService.CreationClassName)
                .DataWidth = objWMIService.DataWidth
                .Description = Trim(CStr(objWMIService.Description))
                .DeviceID = CStr(objWMIService.DeviceID)
                .ExtClock = CDbl(objWMIService.ExtClock)
                .Family = Trim(CPUFam(CInt(objWMIService.Family)))
                .MaxClockSpeed = CDbl(objWMIService.MaxClockSpeed)
                .L2CacheSize = CDbl(objWMIService.L2CacheSize)
                .L2CacheSpeed = CDbl(objWMIService.L2CacheSpeed)
                .LoadPercentage = CInt(objWMIService.LoadPercentage)
                .Manufacturer = Trim(CStr(objWMIService.Manufacturer))
                .Name = Trim(CStr(objWMIService.Name))
                .PowerManagementSupported = CBool(objWMIService.PowerManagementSupported)
                .ProcessorId = CStr(objWMIService.ProcessorId)
                .Role = CStr(objWMIService.Role)
                .SocketDesignation = CStr(objWMIService.SocketDesignation)
                .SystemCreationClassName = CStr(objWMIService.SystemCreationClassName)
                .SystemName = CStr(objWMIService.SystemName)
                .UniqueId = CStr(objWMIService.UniqueId)
                .Version = CStr(objWMIService.Version)
                .VoltageCaps = CDbl(objWMIService.VoltageCaps)
            End With
            ' The flag is set inside the loop, so it becomes True as soon as at least one
            ' processor has been enumerated.
            CPUinfo(0).QuerySuccess = True
        Next
        ' Restores normal error handling so that errors after this point are no longer ignored.
        On Error GoTo 0
    End Sub
#End Region
#Region "Display"
    Public Sub GetDisplayInfo()
        '------------------------------------------------
        If AllowULog Then WP.AddToUserActionLog("GetDisplay Info", "")
        Dim objWMIService As WbemScripting.SWbemObject
        Dim colDisplayInfo As WbemScripting.SWbemObjectSet
        Dim I As Integer
        '------------------------------------------------
        I = 0
        ' Same header handling as the CPU query: the array is shrunk to slot 0 and its flag is
        ' cleared before querying.
        ReDim Preserve DisplayInfo(I)
        DisplayInfo(I).QuerySuccess = False
        On Error Resume Next
        colDisplayInfo = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_DisplayConfiguration")
        ' Each display configuration returned by WMI gets its own slot, starting at index 1.
        For Each objWMIService In colDisplayInfo
            I += 1
            ReDim Preserve DisplayInfo(I)
            With DisplayInfo(I)
                .BitsPerPel = CDbl(objWMIService.BitsPerPel)
                .Caption = CStr(objWMIService.Caption)
                .Description = CStr(objWMIService.Description)
                .DeviceName = CStr(objWMIService.DeviceName)
                .DisplayFlags = CDbl(objWMIService.DisplayFlags)
                .DisplayFrequency = CDbl(objWMIService.DisplayFrequency)
                .DitherType = CDbl(objWMIService.DitherType)
                .DriverVersion = CStr(objWMIService.DriverVersion)
                .ICMIntent = CDbl(objWMIService.ICMIntent)
                .ICMMethod = CDbl(objWMIService.ICMMethod)
                .LogPixels = CDbl(objWMIService.LogPixels)
                .PelsHeight = CDbl(objWMIService.PelsHeight)
                .PelsWidth = CDbl(objWMIService.PelsWidth)
                .SettingID = CStr(objWMIService.SettingID)
                .SpecificationVersion = CDbl(objWMIService.SpecificationVersion)
            End With
            ' The flag becomes True only after at least one display configuration was enumerated.
            DisplayInfo(0).QuerySuccess = True
        Next
        On Error GoTo 0
    End Sub
#End Region
#Region "LogicalDrives"
    Public Sub GetLogicalDrivesInfo()
        Dim drv As IO.DriveInfo = Nothing
        Dim Drives As IO.DriveInfo() = IO.DriveInfo.GetDrives()

        Dim I As Integer = 0
        ' A plain ReDim clears all previous drive entries, including the header, before the drives
        ' are listed again.
        ReDim LogicalDrivesInfo(I)
        LogicalDrivesInfo(I).QuerySuccess = False

        For Each drv In Drives
            I += 1
            ReDim Preserve LogicalDrivesInfo(I)
            With LogicalDrivesInfo(I)
                ' Each property sits in its own Try because a drive that is not ready, such as an
                ' empty disc drive, throws on free space, format, size and label. A failure leaves
                ' only that field at its default.
                Try
                    .FreeSpace = drv.AvailableFreeSpace
                Catch ex As Exception
                End Try
                Try
                    .FileSystem = drv.DriveFormat
                Catch ex As Exception
                End Try
                Try
                    .DriveType = CInt(drv.DriveType)
                Catch ex As Exception
                End Try

                ' DriveType is read without a Try because it is available even when the drive is
                ' not ready.
                Select Case drv.DriveType
                    Case IO.DriveType.Unknown
                        .DriveTypeText = "Unknown"
                    Case IO.DriveType.NoRootDirectory
                        .DriveTypeText = "No Root Directory"
                    Case IO.DriveType.Removable
                        .DriveTypeText = "Removable Disk"
                    Case IO.DriveType.Fixed
                        .DriveTypeText = "Local Disk"
                    Case IO.DriveType.Network
                        .DriveTypeText = "Network Drive"
                    Case IO.DriveType.CDRom
                        .DriveTypeText = "Compact Disc"
                    Case IO.DriveType.Ram
                        .DriveTypeText = "RAM Disk"
                End Select
                Try
                    .Name = drv.Name
                Catch ex As Exception
                End Try
                Try
                    .Size = drv.TotalSize
                Catch ex As Exception
                End Try
                Try
                    .VolumeName = drv.VolumeLabel
                Catch ex As Exception
                End Try
                ' Drives that are not ready get an empty serial number and never reach the COM
                ' lookup.
                If drv.IsReady = False Then
                    LogicalDrivesInfo(I).VolumeSerialNumber = ""
                Else
                    Dim objFso, objDrive
                    Try
                        objFso = CreateObject("Scripting.FileSystemObject")
                        ' GetDriveName reduces a root such as "C:\" to "C:", which is the form
                        ' GetDrive accepts.
                        objDrive = objFso.GetDrive(objFso.GetDriveName(drv.Name))

                        With objDrive
                            If (.IsReady = True) Then
                                ' The serial number can come back negative, so its absolute value
                                ' is formatted. For example, -255 becomes 255 and is stored as
                                ' "FF". If this fails, the Catch leaves the serial field
                                ' unchanged.
                                LogicalDrivesInfo(I).VolumeSerialNumber = Hex(Math.Abs(.SerialNumber))
                            Else
                                LogicalDrivesInfo(I).VolumeSerialNumber = ""
                            End If
                        End With
                    Catch ex As Exception
                    End Try
                    ' Releases both COM references before the next drive is processed.
                    objDrive = Nothing
                    objFso = Nothing
                End If
            End With
        Next
        ' The flag is set once, after the loop, so it is True even when GetDrives returned no
        ' drives.
        LogicalDrivesInfo(0).QuerySuccess = True
    End Sub
#End Region
#End Region
End Class
