' Stand-in for the virtual machine detection library the program imports as COM.Tools.VMDetect: whether
' the program runs inside VMware or Microsoft Virtual PC (Hyper-V), answered from the machine's firmware
' strings as .NET can read them (/sys/class/dmi on Linux, the BIOS key of the registry on Windows).
Namespace COM.Tools.VMDetect

    Public NotInheritable Class VMDetect
        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsInsideVMWare As Boolean
            Get
                Return Firmware().IndexOf("vmware", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        Public Shared ReadOnly Property IsInsideVPC As Boolean
            Get
                Dim f As String = Firmware()
                Return f.IndexOf("Microsoft Corporation", StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                       f.IndexOf("Virtual Machine", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        ''' <summary>Maker and product names of the machine and its firmware, one per line.</summary>
        Private Shared Function Firmware() As String
            Dim parts As New List(Of String)
            For Each f As String In {"sys_vendor", "product_name", "board_vendor", "bios_vendor"}
                Try
                    Dim p As String = "/sys/class/dmi/id/" & f
                    If IO.File.Exists(p) Then parts.Add(IO.File.ReadAllText(p).Trim())
                Catch ex As Exception
                End Try
            Next
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Try
                    Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\BIOS")
                        If k IsNot Nothing Then
                            For Each v As String In {"SystemManufacturer", "SystemProductName", "BIOSVendor"}
                                parts.Add(CStr(k.GetValue(v, "")))
                            Next
                        End If
                    End Using
                Catch ex As Exception
                End Try
            End If
            Return String.Join(vbLf, parts)
        End Function
    End Class

End Namespace
