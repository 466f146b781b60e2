' Stand-in for the NuMediaSoft NMSDVDNet burning engine: its interfaces, enums, callback delegates and
' event argument classes, with only the members frm_Brennen uses (callbacks are delegate-typed
' properties, as in the engine), plus ValuePair, the small text/value pair of the engine's sample code
' that frm_Brennen fills its combo boxes with.
Namespace NuMediaSoft.NMSDVDNet

    Public Delegate Sub OnWriteStatusEventHandler(ByVal sender As Object, ByVal e As OnWriteStatusEventArgs)
    Public Delegate Sub OnWriteErrorEventHandler(ByVal sender As Object, ByVal e As OnWriteErrorEventArgs)
    Public Delegate Sub OnTrackFileStatusEventHandler(ByVal sender As Object, ByVal e As OnTrackFileStatusEventArgs)
    Public Delegate Sub OnTrackFileWarningEventHandler(ByVal sender As Object, ByVal e As OnTrackFileWarningEventArgs)
    Public Delegate Sub OnAVStatusEventHandler(ByVal sender As Object, ByVal e As OnAVStatusEventArgs)
    Public Delegate Sub OnEraseStatusEventHandler(ByVal sender As Object, ByVal e As OnEraseStatusEventArgs)
    Public Delegate Sub OnEraseErrorEventHandler(ByVal sender As Object, ByVal e As OnEraseErrorEventArgs)
    Public Delegate Sub OnFileVerifyStartEventHandler(ByVal sender As Object, ByVal e As DataImage_OnFileVerifyStartEventArgs)
    Public Delegate Sub OnFileVerifyEventHandler(ByVal sender As Object, ByVal e As DataImage_OnFileVerifyEventArgs)
    Public Delegate Sub OnFileVerifyCompleteEventHandler(ByVal sender As Object, ByVal e As DataImage_OnFileVerifyCompleteEventArgs)
    Public Delegate Sub FileLayout_OnLayoutResetEventHandler(ByVal sender As Object, ByVal e As ImageIDEventArgs)
    Public Delegate Sub FileLayout_OnItemAddedEventHandler(ByVal sender As Object, ByVal e As FileLayout_DataItemEventArgs)
    Public Delegate Sub FileLayout_OnItemEnumEventHandler(ByVal sender As Object, ByVal e As FileLayout_DataItemEventArgs)
    Public Delegate Sub FileLayout_OnItemImagePathChangedEventHandler(ByVal sender As Object, ByVal e As FileLayout_DataItemEventArgs)
    Public Delegate Sub FileLayout_OnItemRemovedEventHandler(ByVal sender As Object, ByVal e As FileLayout_DataItemEventArgs)
    Public Delegate Sub FileLayout_OnItemRenamedEventHandler(ByVal sender As Object, ByVal e As FileLayout_DataItemEventArgs)
    Public Delegate Sub FileLayout_OnItemReplaceFileEventHandler(ByVal sender As Object, ByVal e As FileLayout_ItemReplaceFileEventArgs)

    Public Interface IDevice
        Enum eFeatures
            eCDRW = 1
            eDVDMinusRW = 2
            eDVDPlusRW = 3
            eDVDMinusRWrestricted = 4
            eDVDPlusRWdualLayer = 5
            eBufferUnderrunFree = 6
        End Enum

        Property OnEraseStatusEvent As OnEraseStatusEventHandler
        Property OnEraseErrorEvent As OnEraseErrorEventHandler
        Function IsWriter() As Boolean
        Function GetDeviceString() As String
        Function Refresh(ByVal waitForDisc As Boolean) As Boolean
        Function IsFeatureSupported(ByVal feature As eFeatures) As Boolean
        Function GetDiscInfo() As IDiscInfo
        Function GetWriteSpeedCount() As Integer
        Function GetWriteSpeedValue(ByVal index As Integer) As Integer
        Function GetMaxWriteSpeed() As Integer
        Function GetCurrentReadSpeed() As Integer
        Function CalculateDisplaySpeed(ByVal speed As UInteger) As Double
        Function GetFreeSpaceBlocks(ByVal refresh As Boolean) As Integer
        Function GetUsedSpaceBlocks(ByVal refresh As Boolean) As Integer
        Function EraseDisc(ByVal quick As Boolean, ByVal speed As Integer) As Boolean
        Sub Eject(ByVal closeTray As Boolean)
    End Interface

    Public Interface IDiscInfo
        Enum eMediaType
            eNoMedia = 0
            eMedia_NO_DISC = 0
            eCDRW = 10
            eDVDMinusRW = 20
            eDVDMinusRWrestricted = 21
            eDVDPlusRW = 30
            eDVDPlusRWdualLayer = 31
        End Enum

        Enum eDiscStatus
            eDisc_EMPTY = 0
            eDisc_INCOMPLETE = 1
            eDisc_COMPLETE = 2
        End Enum

        Function GetMediaType() As eMediaType
        Function GetDiscStatus() As eDiscStatus
        Function IsOpen() As Boolean
        Function IsErasable() As Boolean
    End Interface

    Public Interface IWriteStatus
        Enum eWriteStatusCode
            IdleEvent = 0
            InputIdle = 1
            InputWritable = 2
            InputCurrentImage = 3
            InputImageTracks = 4
            InputWriting = 5
            ConvertingImage = 6
            CreatingImage = 7
            ErasingDisc = 8
            CompletionEvent = 9
            AbortedEvent = 10
        End Enum

        Function GetWriteStatusCode() As eWriteStatusCode
        ''' <summary>0 to 100.</summary>
        Function GetImageProgress() As Integer
    End Interface

    Public Interface IDeviceError
        Function GetDeviceErrorCode() As Integer
        Function GetErrorContextMsg() As String
        Function GetSenseErrorMsg() As String
        Function GetSenseString() As String
    End Interface

    Public Interface IFileError
        Function GetFileErrorCode() As Integer
        Function GetErrorMsg() As String
        Function GetFileName() As String
    End Interface

    Public Interface IWriteError
        Enum eWriteErrorCode
            systemError = 1
            DeviceError = 2
            SourceFileError = 3
            OutputFileError = 4
        End Enum

        Function GetWriteErrorCode() As eWriteErrorCode
        Function GetErrorMsg() As String
        Function GetSystemErrorCode() As Integer
        Function GetDeviceError() As IDeviceError
        Function GetFileError() As IFileError
    End Interface

    ''' <summary>The file the engine is reading for the current track.</summary>
    Public Interface IFileStatus
        Function GetFileName() As String
    End Interface

    Public Interface IDataItem
        Function GetImagePath() As String
        Function GetSourceFilePath() As String
        Function IsFolder() As Boolean
    End Interface

    Public Class OnWriteStatusEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal status As IWriteStatus)
            Me.status = status
        End Sub
        Public ReadOnly Property status As IWriteStatus
    End Class

    Public Class OnWriteErrorEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal [error] As IWriteError, ByVal imageID As Integer)
            Me.[error] = [error]
            Me.imageID = imageID
        End Sub
        Public ReadOnly Property [error] As IWriteError
        Public ReadOnly Property imageID As Integer
    End Class

    Public Class OnTrackFileStatusEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal status As IFileStatus)
            Me.status = status
        End Sub
        Public ReadOnly Property status As IFileStatus
    End Class

    Public Class OnTrackFileWarningEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal [error] As IFileError)
            Me.[error] = [error]
        End Sub
        Public ReadOnly Property [error] As IFileError
        ''' <summary>Set True to go on with the file despite the warning.</summary>
        Public Property ignoreWarning As Boolean
    End Class

    Public Class OnAVStatusEventArgs
        Inherits EventArgs
    End Class

    Public Class OnEraseStatusEventArgs
        Inherits EventArgs
        Public Enum eEraseStatusCode
            Erasing = 0
            Completed = 1
            ErrorInProgress = 2
        End Enum

        Friend Sub New(ByVal status As eEraseStatusCode)
            Me.status = status
        End Sub
        Public ReadOnly Property status As eEraseStatusCode
    End Class

    Public Class OnEraseErrorEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal [error] As IDeviceError)
            Me.[error] = [error]
        End Sub
        Public ReadOnly Property [error] As IDeviceError
    End Class

    Public Class ImageIDEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal imageID As Integer)
            Me.imageID = imageID
        End Sub
        Public ReadOnly Property imageID As Integer
    End Class

    Public Class FileLayout_DataItemEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal item As IDataItem)
            dataItem = item
        End Sub
        Public ReadOnly Property dataItem As IDataItem
    End Class

    Public Class FileLayout_ItemReplaceFileEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal item As IDataItem, ByVal newSourcePath As String)
            dataItem = item
            Me.newSourcePath = newSourcePath
        End Sub
        Public ReadOnly Property dataItem As IDataItem
        Public ReadOnly Property newSourcePath As String
        Public Property replace As Boolean
    End Class

    Public Class DataImage_OnFileVerifyStartEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal fileCount As Integer)
            Me.fileCount = fileCount
        End Sub
        Public ReadOnly Property fileCount As Integer
    End Class

    Public Class DataImage_OnFileVerifyEventArgs
        Inherits EventArgs
        Public Enum eFileVerifyStatusCode
            Success = 0
            InvalidSourceFolder = 1
            InvalidDestinationFolder = 2
            SizeNotEqual = 3
            DataNotEqual = 4
            ReadError1 = 5
            ReadError2 = 6
        End Enum

        Friend Sub New(ByVal item As IDataItem, ByVal status As eFileVerifyStatusCode, ByVal fileIndex As Integer, ByVal fileCount As Integer)
            dataItem = item
            fvStatus = status
            Me.fileIndex = fileIndex
            Me.fileCount = fileCount
        End Sub
        Public ReadOnly Property dataItem As IDataItem
        Public ReadOnly Property fvStatus As eFileVerifyStatusCode
        Public ReadOnly Property fileIndex As Integer
        Public ReadOnly Property fileCount As Integer
    End Class

    Public Class DataImage_OnFileVerifyCompleteEventArgs
        Inherits EventArgs
        Friend Sub New(ByVal fileCount As Integer, ByVal matchedFiles As Integer)
            Me.fileCount = fileCount
            Me.matchedFiles = matchedFiles
        End Sub
        Public ReadOnly Property fileCount As Integer
        Public ReadOnly Property matchedFiles As Integer
    End Class

    ''' <summary>A disc position or size: a number of 2352-byte blocks, 75 to the second.</summary>
    Public Structure MSF
        Private mBlocks As Long

        Public Sub [Set](ByVal blocks As Long)
            mBlocks = blocks
        End Sub

        Public Function GetLBA() As Long
            Return mBlocks
        End Function

        ''' <summary>Minutes:seconds:frames, e.g. 4500 blocks give "01:00:00".</summary>
        Public Function GetMSFString() As String
            Return String.Format("{0:00}:{1:00}:{2:00}", mBlocks \ 4500, (mBlocks \ 75) Mod 60, mBlocks Mod 75)
        End Function
    End Structure

    ''' <summary>A text shown in a list with the value it stands for (the engine samples' helper).</summary>
    Public Class ValuePair
        Public Sub New(ByVal text As String, ByVal value As Object)
            Me.Text = text
            Me.Value = value
        End Sub

        Public ReadOnly Property Text As String
        Public ReadOnly Property Value As Object

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Namespace
