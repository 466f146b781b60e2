' Reads hardware details and stores them in the arrays BiosInfo and CDDriveInfo. GetBiosInfo
' queries the WMI class Win32_BIOS, stores each returned instance from index 1 upward, and uses
' element 0 only as a flag saying whether any instance was read. GetCdRomDrivesInfo walks the
' CD-ROM device list in the registry. For each device it records the friendly name and a writer
' flag, then looks for the drive letter by matching a segment of the device path against the
' entries under System\MountedDevices. Both methods write to the user action log first when
' AllowULog is set.
Partial Public Class GB_Functions

    'In diesem Modul sind nur Funktionen gespeichert
    Public Sub GetBiosInfo()
        'Diese Funktion holt BIOS-Informationen und speichert diese in den Variablen
        If AllowULog Then WP.AddToUserActionLog("GetBIOS Infos", "")

        Dim S As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0

        ' Shrinks BiosInfo to element 0 alone, dropping records from an earlier call, and clears
        ' the success flag before the query starts.
        ReDim Preserve BiosInfo(0 To i)
        BiosInfo(i).QuerySuccess = False

        ' From here on, any failing statement is skipped silently. If the WMI connection fails,
        ' the For Each over objItems also fails, so the loop is skipped and QuerySuccess stays
        ' False. If a single property is missing, only that field keeps its default.
        On Error Resume Next
        Dim objWMIService As Object
        Dim objItems As Object
        'Next requires a reference to Microsoft WMI Scripting v1.2 Library.
        objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}")
        objItems = objWMIService.InstancesOf("Win32_BIOS")
        Dim oReturn As Object
        ' Each instance is placed at index i, starting at 1. For example, one BIOS instance leaves
        ' BiosInfo(0 To 1) with its data in element 1.
        For Each oReturn In objItems
            i = i + 1
            ReDim Preserve BiosInfo(0 To i)
            With BiosInfo(i)

                ' The text array is sized to the upper bound of the returned codes. Each numeric
                ' characteristic code is then replaced by its description, and any code outside 0
                ' to 39 becomes an empty string.
                ReDim Preserve .BiosCharacteristics(UBound(oReturn.BiosCharacteristics))
                For j = LBound(oReturn.BiosCharacteristics) To UBound(oReturn.BiosCharacteristics)
                    Select Case oReturn.BiosCharacteristics(j)
                        Case 0
                            S = "reserved"
                        Case 1
                            S = "reserved"
                        Case 2
                            S = "unknown"
                        Case 3
                            S = "BIOS characteristics not supported"
                        Case 4
                            S = "ISA supported"
                        Case 5
                            S = "MCA supported"
                        Case 6
                            S = "EISA supported"
                        Case 7
                            S = "PCI supported"
                        Case 8
                            S = "PC Card (PCMCIA) supported"
                        Case 9
                            S = "Plug and Play supported"
                        Case 10
                            S = "APM is supported"
                        Case 11
                            S = "BIOS upgradable (Flash)"
                        Case 12
                            S = "BIOS shadowing allowed"
                        Case 13
                            S = "VL-VESA supported"
                        Case 14
                            S = "ESCD support available"
                        Case 15
                            S = "Boot from CD supported"
                        Case 16
                            S = "Selectable boot supported"
                        Case 17
                            S = "BIOS ROM socketed"
                        Case 18
                            S = "Boot from PC card (PCMCIA) supported"
                        Case 19
                            S = "EDD (Enhanced Disk Drive) specification supported"
                        Case 20
                            S = "Int 13h, Japanese Floppy for NEC 9800 1.2mb (3.5, 1k b/s, 360 RPM) supported"
                        Case 21
                            S = "Int 13h, Japanese Floppy for Toshiba 1.2mb (3.5, 360 RPM) supported"
                        Case 22
                            S = "Int 13h, 5.25 / 360 KB floppy services supported"
                        Case 23
                            S = "Int 13h, 5.25 /1.2MB floppy services supported"
                        Case 24
                            S = "Int 13h 3.5 / 720 KB floppy services supported"
                        Case 25
                            S = "Int 13h, 3.5 / 2.88 MB floppy services supported"
                        Case 26
                            S = "Int 5h, print screen service supported"
                        Case 27
                            S = "Int 9h, 8042 keyboard services supported"
                        Case 28
                            S = "Int 14h, serial services supported"
                        Case 29
                            S = "Int 17h, printer services supported"
                        Case 30
                            S = "Int 10h, CGA/Mono video aervices supported"
                        Case 31
                            S = "NEC PC-98"
                        Case 32
                            S = "ACPI supported"
                        Case 33
                            S = "USB Legacy supported"
                        Case 34
                            S = "AGP supported"
                        Case 35
                            S = "I2O boot supported"
                        Case 36
                            S = "LS-120 boot supported"
                        Case 37
                            S = "ATAPI ZIP drive boot supported"
                        Case 38
                            S = "1394 boot supported"
                        Case 39
                            S = "Smart battery supported"
                        Case Else
                            S = ""
                    End Select
                    .BiosCharacteristics(j) = S
                Next j


                ' S is reset here because it still holds the last characteristic text from the
                ' loop above.
                S = ""
                ' Joins the version strings with ", ". For {"A","B"} S becomes "A, B, ", and Trim
                ' strips only the final space, leaving "A, B,".
                For j = LBound(oReturn.BIOSVersion) To UBound(oReturn.BIOSVersion)
                    S = S + oReturn.BIOSVersion(j) + ", "
                Next j
                S = Trim(S)
                .BIOSVersion = S
                .BuildNumber = oReturn.BuildNumber
                .Caption = oReturn.Caption
                .CodeSet = oReturn.CodeSet
                .CurrentLanguage = oReturn.CurrentLanguage
                .Description = oReturn.Description
                .IdentificationCode = oReturn.IdentificationCode
                .InstallableLanguages = oReturn.InstallableLanguages
                .InstallDate = oReturn.InstallDate
                .LanguageEdition = oReturn.LanguageEdition
                S = ""
                ' Built the same way as BIOSVersion, so the stored list also keeps a trailing
                ' comma.
                For j = LBound(oReturn.ListOfLanguages) To UBound(oReturn.ListOfLanguages)
                    S = S + oReturn.ListOfLanguages(j) + ", "
                Next j
                S = Trim(S)
                .ListOfLanguages = S
                .Manufacturer = oReturn.Manufacturer
                .Name = oReturn.Name
                .OtherTargetOS = oReturn.OtherTargetOS
                .PrimaryBIOS = oReturn.PrimaryBIOS
                .ReleaseDate = oReturn.ReleaseDate
                .SerialNumber = oReturn.SerialNumber
                .SMBIOSBIOSVersion = oReturn.SMBIOSBIOSVersion
                .SMBIOSMajorVersion = oReturn.SMBIOSMajorVersion
                .SMBIOSMinorVersion = oReturn.SMBIOSMinorVersion
                .SMBIOSPresent = oReturn.SMBIOSPresent
                .SoftwareElementID = oReturn.SoftwareElementID
                .SoftwareElementState = oReturn.SoftwareElementState
                .Status = oReturn.Status
                .TargetOperatingSystem = oReturn.TargetOperatingSystem
                .Version = oReturn.Version

            End With
            ' Set inside the loop, so it becomes True as soon as one instance has been processed,
            ' even if some of its fields failed.
            BiosInfo(0).QuerySuccess = True
        Next oReturn
        ' Restores normal error handling, so later code in the caller is not affected by the
        ' Resume Next above.
        On Error GoTo 0
    End Sub

    Public Sub GetCdRomDrivesInfo()
        If AllowULog Then WP.AddToUserActionLog("GetCDROM Drives", "")
        Dim CdIndex As Integer

        ' The Count value defaults to 0 when it is absent. Then CDDriveInfo is redimensioned to (0
        ' To -1), an empty array, and the loop below does not run.
        Dim cdrgit As Integer = GBReg.ReadDWord(HKey.HKLM, "System\CurrentControlSet\Services\Cdrom\Enum", "Count", 0)
        ReDim CDDriveInfo(0 To cdrgit - 1)

        For CdIndex = 0 To cdrgit - 1

            ' The value names under Enum are the decimal indexes "0", "1", ..., and each holds a
            ' device instance path. That path is kept in tmp for the letter matching below.
            Dim MountedDevice As String = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Services\Cdrom\Enum", Format(CdIndex, "#0"), "0")
            Dim tmp As String = MountedDevice
            Dim RegValue As String

            RegValue = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Enum\" & MountedDevice, "FriendlyName", "")
            CDDriveInfo(CdIndex).Friendlyname = RegValue

            RegValue = GBReg.ReadString(HKey.HKLM, "System\CurrentControlSet\Enum\" & MountedDevice, "LowerFilters", "")

            ' A device counts as a writer only when its LowerFilters value, trimmed and
            ' lowercased, is exactly "imapi". In every other case the flag is set False
            ' explicitly.
            If LCase(Trim(RegValue)) = "imapi" Then CDDriveInfo(CdIndex).IsWriter = True Else CDDriveInfo(CdIndex).IsWriter = False

            Dim i1 As Integer
            Dim i2 As Integer
            ' Cuts out the text between "cdrom" and the next backslash. For
            ' "IDE\CdRomXYZ_123\5&abc", i1 is 5 and i2 is 17, so Mid(tmp, 10, 7) gives "XYZ_123"
            ' in its original case.
            i1 = InStr(1, LCase(tmp), "cdrom")
            i2 = InStr(i1 + 1, LCase(tmp), "\")

            tmp = Mid(tmp, i1 + Len("cdrom"), i2 - i1 - Len("cdrom"))
            Dim t1 As Integer

            ' Tries each candidate drive letter in turn and stops at the first match. If nothing
            ' matches, Driveletter keeps its default value.
            For t1 = 65 To 91 'find out the drive letter
                ' MountedDevice is reused here to hold the binary mount data, read as a string,
                ' for the drive name "\DosDevices\X:". An empty result means the letter is not
                ' mapped.
                MountedDevice = GBReg.ReadBinary(HKey.HKLM, "System\MountedDevices", "\DosDevices\" & Chr(t1) & ":", "")

                If MountedDevice <> "" Then
                    i1 = InStr(1, LCase(MountedDevice), "cdrom")
                    If i1 > 0 Then
                        i2 = InStr(i1 + 1, LCase(MountedDevice), "#")
                        If i2 > 0 Then
                            ' Takes the segment between "cdrom" and the next "#" in the mount
                            ' data, the same way as before. The drive letter is accepted only when
                            ' this segment equals the one cut from the device path.
                            MountedDevice = Mid(MountedDevice, i1 + Len("cdrom"), i2 - i1 - Len("cdrom"))
                            If MountedDevice = tmp Then
                                CDDriveInfo(CdIndex).Driveletter = Chr(t1) & ":"
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
        Next CdIndex
    End Sub

End Class
