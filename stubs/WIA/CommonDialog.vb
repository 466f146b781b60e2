' Stand-in for Windows Image Acquisition (WIA): the common dialog that acquires an image from a scanner
' (ProgId WIA.CommonDialog) and the image file it returns. No scanner is attached to this machine, so
' ShowAcquireImage fails as WIA does when no device of the asked type is there.
Imports System.Runtime.InteropServices

Namespace WIA

    Public Enum WiaDeviceType
        ScannerDeviceType = 1
    End Enum

    Public Enum WiaImageIntent
        ColorIntent = 1
    End Enum

    Public Enum WiaImageBias
        MaximizeQuality = 131072
    End Enum

    Public Class ImageFile
        Private ReadOnly mData As Byte()

        Friend Sub New(ByVal data As Byte(), ByVal extension As String)
            mData = data
            FileExtension = extension
        End Sub

        Public ReadOnly Property FileExtension As String

        Public Sub SaveFile(ByVal Filename As String)
            If IO.File.Exists(Filename) Then Throw New COMException("The file exists.", &H800700B7)
            IO.File.WriteAllBytes(Filename, mData)
        End Sub
    End Class

    Public Class CommonDialog
        Private Const WIA_S_NO_DEVICE_AVAILABLE As Integer = &H80210015

        Public Function ShowAcquireImage(Optional ByVal DeviceType As WiaDeviceType = WiaDeviceType.ScannerDeviceType,
                                         Optional ByVal Intent As WiaImageIntent = WiaImageIntent.ColorIntent,
                                         Optional ByVal Bias As WiaImageBias = WiaImageBias.MaximizeQuality,
                                         Optional ByVal FormatID As String = "{00000000-0000-0000-0000-000000000000}",
                                         Optional ByVal AlwaysSelectDevice As Boolean = False,
                                         Optional ByVal UseCommonUI As Boolean = True,
                                         Optional ByVal CancelError As Boolean = False) As ImageFile
            Throw New COMException("No WIA device of the selected type is available.", WIA_S_NO_DEVICE_AVAILABLE)
        End Function
    End Class

    <ProgId("WIA.CommonDialog")>
    Public Class CommonDialogClass
        Inherits CommonDialog
    End Class

End Namespace
