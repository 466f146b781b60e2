' Stand-in for the NuMediaSoft NMSDVDNet engine and its recorder (DVDEngine, IDevice, IDiscInfo).
' There is one recorder, always present. The disc in it is the folder
' <local app data>/AudioCDArchiv7-devices/Burner/Disc (or under $AUDIOCDARCHIV7_DEVICES); disc.xml beside
' it holds the medium (a blank CD-RW at first; edit media="eDVDPlusRW" etc. for another), its status and
' its used blocks. Ejecting a written disc moves it to Burner/Discs/<date-time> and loads a blank one of
' the same kind. Erasing empties the disc. Callbacks come from a worker thread, as from the engine.
Imports System.Globalization
Imports System.Xml.Linq

Namespace NuMediaSoft.NMSDVDNet

    Public Class DVDEngine
        Private ReadOnly mRecorder As New Recorder

        ''' <summary>Recorded only; the stand-in has no licence limits.</summary>
        Public Property LicenseCode As String = ""

        Public Function Initialize(ByVal useAspi As Boolean) As Boolean
            Try
                Disc.Load()
                Return True
            Catch ex As Exception
                Trace.WriteLine("NMSDVDNet: recorder folder not usable: " & ex.Message)
                Return False
            End Try
        End Function

        Public Function GetDeviceCount() As Integer
            Return 1
        End Function

        Public Function GetDevice(ByVal index As Integer) As IDevice
            If index <> 0 Then Throw New ArgumentOutOfRangeException("index")
            Return mRecorder
        End Function

        Public Function CreateAudioCDImage() As IAudioCDImage
            Return New AudioCDImage
        End Function

        Public Function CreateDataImage() As IDataImage
            Return New DataImage
        End Function
    End Class

    ''' <summary>The disc in the recorder: its medium, status and used blocks, kept in disc.xml.</summary>
    Friend NotInheritable Class Disc
        Friend Shared ReadOnly Lock As New Object
        Friend Shared Media As IDiscInfo.eMediaType = IDiscInfo.eMediaType.eCDRW
        Friend Shared Status As IDiscInfo.eDiscStatus = IDiscInfo.eDiscStatus.eDisc_EMPTY
        Friend Shared UsedBlocks As Integer
        ''' <summary>True while a write or an erase runs.</summary>
        Friend Shared Busy As Boolean

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property RootFolder As String
            Get
                Dim r As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
                If String.IsNullOrEmpty(r) Then r = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "AudioCDArchiv7-devices")
                Return IO.Path.Combine(r, "Burner")
            End Get
        End Property

        Friend Shared ReadOnly Property Folder As String
            Get
                Return IO.Path.Combine(RootFolder, "Disc")
            End Get
        End Property

        Private Shared ReadOnly Property StateFile As String
            Get
                Return IO.Path.Combine(RootFolder, "disc.xml")
            End Get
        End Property

        Friend Shared ReadOnly Property IsCD As Boolean
            Get
                Return Media = IDiscInfo.eMediaType.eCDRW
            End Get
        End Property

        ''' <summary>Capacity in blocks: 80 minutes on a CD, 4.7 GB (8.5 GB dual layer) on a DVD.</summary>
        Friend Shared ReadOnly Property CapacityBlocks As Integer
            Get
                Select Case Media
                    Case IDiscInfo.eMediaType.eCDRW : Return 360000
                    Case IDiscInfo.eMediaType.eDVDPlusRWdualLayer : Return 4173824
                    Case IDiscInfo.eMediaType.eNoMedia : Return 0
                    Case Else : Return 2295104
                End Select
            End Get
        End Property

        Friend Shared Sub Load()
            SyncLock Lock
                IO.Directory.CreateDirectory(Folder)
                If Not IO.File.Exists(StateFile) Then
                    Save()
                    Return
                End If
                Dim x As XElement = XDocument.Load(StateFile).Root
                [Enum].TryParse(CStr(x.Attribute("media")), True, Media)
                [Enum].TryParse(CStr(x.Attribute("status")), True, Status)
                Integer.TryParse(CStr(x.Attribute("usedBlocks")), NumberStyles.Integer, CultureInfo.InvariantCulture, UsedBlocks)
            End SyncLock
        End Sub

        Friend Shared Sub Save()
            SyncLock Lock
                IO.Directory.CreateDirectory(RootFolder)
                Call New XDocument(New XElement("disc", New XAttribute("media", Media.ToString()), New XAttribute("status", Status.ToString()),
                                                 New XAttribute("usedBlocks", UsedBlocks))).Save(StateFile)
            End SyncLock
        End Sub

        Friend Shared Sub EraseAll()
            SyncLock Lock
                If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
                IO.Directory.CreateDirectory(Folder)
                Status = IDiscInfo.eDiscStatus.eDisc_EMPTY
                UsedBlocks = 0
                Save()
            End SyncLock
        End Sub

        ''' <summary>A written disc is taken out (kept under Discs/) and a blank one of the same kind goes in.</summary>
        Friend Shared Sub EjectAndLoadBlank()
            SyncLock Lock
                If Status = IDiscInfo.eDiscStatus.eDisc_EMPTY Then Return
                Dim shelf As String = IO.Path.Combine(RootFolder, "Discs", Date.Now.ToString("yyyy-MM-dd_HH-mm-ss", CultureInfo.InvariantCulture))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(shelf))
                If IO.Directory.Exists(shelf) Then shelf &= "_" & Guid.NewGuid.ToString("N").Substring(0, 6)
                IO.Directory.Move(Folder, shelf)
                IO.Directory.CreateDirectory(Folder)
                Status = IDiscInfo.eDiscStatus.eDisc_EMPTY
                UsedBlocks = 0
                Save()
            End SyncLock
        End Sub

        ''' <summary>Calls a callback of the program's; its failure must not end the worker thread.</summary>
        Friend Shared Sub Fire(ByVal callback As [Delegate], ByVal sender As Object, ByVal e As EventArgs)
            If callback Is Nothing Then Return
            Try
                callback.DynamicInvoke(sender, e)
            Catch ex As Exception
                Trace.WriteLine("NMSDVDNet: callback failed: " & ex.ToString())
            End Try
        End Sub
    End Class

    Friend NotInheritable Class DiscInfo
        Implements IDiscInfo

        Private ReadOnly mMedia As IDiscInfo.eMediaType
        Private ReadOnly mStatus As IDiscInfo.eDiscStatus

        Friend Sub New()
            SyncLock Disc.Lock
                mMedia = Disc.Media
                mStatus = Disc.Status
            End SyncLock
        End Sub

        Public Function GetMediaType() As IDiscInfo.eMediaType Implements IDiscInfo.GetMediaType
            Return mMedia
        End Function

        Public Function GetDiscStatus() As IDiscInfo.eDiscStatus Implements IDiscInfo.GetDiscStatus
            Return mStatus
        End Function

        ''' <summary>Open for writing unless the disc was closed.</summary>
        Public Function IsOpen() As Boolean Implements IDiscInfo.IsOpen
            Return mMedia <> IDiscInfo.eMediaType.eNoMedia AndAlso mStatus <> IDiscInfo.eDiscStatus.eDisc_COMPLETE
        End Function

        Public Function IsErasable() As Boolean Implements IDiscInfo.IsErasable
            Return mMedia <> IDiscInfo.eMediaType.eNoMedia
        End Function
    End Class

    Friend NotInheritable Class DeviceError
        Implements IDeviceError

        Private ReadOnly mMessage As String

        Friend Sub New(ByVal message As String)
            mMessage = message
        End Sub

        Public Function GetDeviceErrorCode() As Integer Implements IDeviceError.GetDeviceErrorCode
            Return 1
        End Function

        Public Function GetErrorContextMsg() As String Implements IDeviceError.GetErrorContextMsg
            Return mMessage
        End Function

        Public Function GetSenseErrorMsg() As String Implements IDeviceError.GetSenseErrorMsg
            Return ""
        End Function

        Public Function GetSenseString() As String Implements IDeviceError.GetSenseString
            Return ""
        End Function
    End Class

    ''' <summary>The one recorder. Speeds are in kB/s as the engine counts them.</summary>
    Friend NotInheritable Class Recorder
        Implements IDevice

        Private Shared ReadOnly CDSpeeds As Integer() = {8467, 7056, 4234, 2822, 1411, 706}
        Private Shared ReadOnly DVDSpeeds As Integer() = {22160, 11080, 5540, 2770}

        Public Property OnEraseStatusEvent As OnEraseStatusEventHandler Implements IDevice.OnEraseStatusEvent
        Public Property OnEraseErrorEvent As OnEraseErrorEventHandler Implements IDevice.OnEraseErrorEvent

        Private ReadOnly Property Speeds As Integer()
            Get
                Return If(Disc.IsCD, CDSpeeds, DVDSpeeds)
            End Get
        End Property

        Public Function IsWriter() As Boolean Implements IDevice.IsWriter
            Return True
        End Function

        Public Function GetDeviceString() As String Implements IDevice.GetDeviceString
            Return "Disc recorder (folder " & Disc.RootFolder & ")"
        End Function

        ''' <summary>Reads disc.xml again, so a medium changed there is seen.</summary>
        Public Function Refresh(ByVal waitForDisc As Boolean) As Boolean Implements IDevice.Refresh
            SyncLock Disc.Lock
                If Disc.Busy Then Return True
                Try
                    Disc.Load()
                Catch ex As Exception
                    Return False
                End Try
            End SyncLock
            Return True
        End Function

        Public Function IsFeatureSupported(ByVal feature As IDevice.eFeatures) As Boolean Implements IDevice.IsFeatureSupported
            Return True
        End Function

        Public Function GetDiscInfo() As IDiscInfo Implements IDevice.GetDiscInfo
            Return New DiscInfo
        End Function

        Public Function GetWriteSpeedCount() As Integer Implements IDevice.GetWriteSpeedCount
            Return Speeds.Length
        End Function

        Public Function GetWriteSpeedValue(ByVal index As Integer) As Integer Implements IDevice.GetWriteSpeedValue
            Return Speeds(index)
        End Function

        Public Function GetMaxWriteSpeed() As Integer Implements IDevice.GetMaxWriteSpeed
            Return Speeds(0)
        End Function

        Public Function GetCurrentReadSpeed() As Integer Implements IDevice.GetCurrentReadSpeed
            Return Speeds(0)
        End Function

        ''' <summary>The "x" speed: 176.4 kB/s is 1x for a CD, 1385 kB/s for a DVD.</summary>
        Public Function CalculateDisplaySpeed(ByVal speed As UInteger) As Double Implements IDevice.CalculateDisplaySpeed
            Return Math.Round(speed / If(Disc.IsCD, 176.4, 1385.0), 1)
        End Function

        Public Function GetFreeSpaceBlocks(ByVal refresh As Boolean) As Integer Implements IDevice.GetFreeSpaceBlocks
            SyncLock Disc.Lock
                If Disc.Status = IDiscInfo.eDiscStatus.eDisc_COMPLETE Then Return 0
                Return Math.Max(0, Disc.CapacityBlocks - Disc.UsedBlocks)
            End SyncLock
        End Function

        Public Function GetUsedSpaceBlocks(ByVal refresh As Boolean) As Integer Implements IDevice.GetUsedSpaceBlocks
            SyncLock Disc.Lock
                Return Disc.UsedBlocks
            End SyncLock
        End Function

        Public Function EraseDisc(ByVal quick As Boolean, ByVal speed As Integer) As Boolean Implements IDevice.EraseDisc
            SyncLock Disc.Lock
                If Disc.Busy OrElse Disc.Media = IDiscInfo.eMediaType.eNoMedia Then Return False
                Disc.Busy = True
            End SyncLock
            Dim statusCb As OnEraseStatusEventHandler = OnEraseStatusEvent
            Dim errorCb As OnEraseErrorEventHandler = OnEraseErrorEvent
            Dim worker As New Threading.Thread(
                Sub()
                    Disc.Fire(statusCb, Me, New OnEraseStatusEventArgs(OnEraseStatusEventArgs.eEraseStatusCode.Erasing))
                    Try
                        Disc.EraseAll()
                    Catch ex As Exception
                        Disc.Fire(statusCb, Me, New OnEraseStatusEventArgs(OnEraseStatusEventArgs.eEraseStatusCode.ErrorInProgress))
                        Disc.Fire(errorCb, Me, New OnEraseErrorEventArgs(New DeviceError("Erase failed: " & ex.Message)))
                        SyncLock Disc.Lock
                            Disc.Busy = False
                        End SyncLock
                        Return
                    End Try
                    SyncLock Disc.Lock
                        Disc.Busy = False
                    End SyncLock
                    Disc.Fire(statusCb, Me, New OnEraseStatusEventArgs(OnEraseStatusEventArgs.eEraseStatusCode.Completed))
                End Sub)
            worker.IsBackground = True
            worker.Start()
            Return True
        End Function

        Public Sub Eject(ByVal closeTray As Boolean) Implements IDevice.Eject
            SyncLock Disc.Lock
                If Disc.Busy Then Return
                Try
                    Disc.EjectAndLoadBlank()
                Catch ex As Exception
                    Trace.WriteLine("NMSDVDNet: eject failed: " & ex.Message)
                End Try
            End SyncLock
        End Sub
    End Class

End Namespace
