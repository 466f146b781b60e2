' Stand-in for the Windows API Code Pack's taskbar and shell parts (Microsoft.WindowsAPICodePack.Taskbar,
' Microsoft.WindowsAPICodePack.Shell.IconReference): the Windows 7 taskbar's progress display, thumbnail
' toolbar buttons and jump list. There is no such taskbar on this machine, so IsPlatformSupported is
' False; the objects still keep what they are given (progress state and value per window, buttons, tasks).
Namespace Microsoft.WindowsAPICodePack.Shell

    ''' <summary>An icon in a file (such as a DLL) by its index.</summary>
    Public Structure IconReference
        Public Sub New(ByVal moduleName As String, ByVal resourceId As Integer)
            Me.ModuleName = moduleName
            Me.ResourceId = resourceId
        End Sub

        Public ReadOnly Property ModuleName As String
        Public ReadOnly Property ResourceId As Integer
    End Structure

End Namespace

Namespace Microsoft.WindowsAPICodePack.Taskbar

    Public Enum TaskbarProgressBarState
        NoProgress = 0
        Indeterminate = 1
        Normal = 2
        [Error] = 4
        Paused = 8
    End Enum

    Public Class TaskbarManager
        Private Shared ReadOnly mInstance As New TaskbarManager
        Private ReadOnly mStates As New Dictionary(Of IntPtr, TaskbarProgressBarState)
        Private ReadOnly mValues As New Dictionary(Of IntPtr, Integer())

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Instance As TaskbarManager
            Get
                Return mInstance
            End Get
        End Property

        ''' <summary>False: this machine has no Windows 7 taskbar.</summary>
        Public Shared ReadOnly Property IsPlatformSupported As Boolean
            Get
                ' The real manager reports True on Windows 7 and later; here it is fixed at False
                ' on every system.
                Return False
            End Get
        End Property

        Public Property ApplicationId As String = ""

        Public ReadOnly Property ThumbnailToolbars As New ThumbnailToolbarManager

        Public Sub SetProgressState(ByVal state As TaskbarProgressBarState, ByVal windowHandle As IntPtr)
            SyncLock mStates
                ' The state is only recorded per window; unlike the real manager, nothing is shown
                ' on a taskbar button.
                mStates(windowHandle) = state
            End SyncLock
        End Sub

        Public Sub SetProgressValue(ByVal currentValue As Integer, ByVal maximumValue As Integer, ByVal windowHandle As IntPtr)
            SyncLock mStates
                mValues(windowHandle) = {currentValue, maximumValue}
            End SyncLock
        End Sub
    End Class

    Public Class ThumbnailToolbarManager
        Private ReadOnly mButtons As New Dictionary(Of IntPtr, List(Of ThumbnailToolbarButton))

        Friend Sub New()
        End Sub

        Public Sub AddButtons(ByVal windowHandle As IntPtr, ByVal ParamArray buttons As ThumbnailToolbarButton())
            If buttons Is Nothing OrElse buttons.Length = 0 OrElse buttons.Length > 7 Then Throw New ArgumentException("One to seven buttons.")
            SyncLock mButtons
                If mButtons.ContainsKey(windowHandle) Then Throw New InvalidOperationException("The window already has its thumbnail buttons.")
                mButtons(windowHandle) = New List(Of ThumbnailToolbarButton)(buttons)
            End SyncLock
        End Sub
    End Class

    Public Class ThumbnailButtonClickedEventArgs
        Inherits EventArgs

        Friend Sub New(ByVal windowHandle As IntPtr, ByVal button As ThumbnailToolbarButton)
            Me.WindowHandle = windowHandle
            ThumbnailButton = button
        End Sub

        Public ReadOnly Property WindowHandle As IntPtr
        Public ReadOnly Property ThumbnailButton As ThumbnailToolbarButton
    End Class

    Public Class ThumbnailToolbarButton
        ''' <summary>Never raised here: no taskbar shows the button.</summary>
        Public Event Click As EventHandler(Of ThumbnailButtonClickedEventArgs)

        Public Sub New(ByVal icon As Drawing.Icon, ByVal tooltip As String)
            Me.Icon = icon
            Me.Tooltip = tooltip
        End Sub

        Public Property Icon As Drawing.Icon
        Public Property Tooltip As String
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property IsInteractive As Boolean = True
        Public Property DismissOnClick As Boolean
    End Class

    Public Interface IJumpListTask
    End Interface

    Public Class JumpListSeparator
        Implements IJumpListTask
    End Class

    Public Class JumpListLink
        Implements IJumpListTask

        Public Sub New(ByVal pathValue As String, ByVal titleValue As String)
            Path = pathValue
            Title = titleValue
        End Sub

        Public Property Path As String
        Public Property Title As String
        Public Property Arguments As String = ""
        Public Property IconReference As Shell.IconReference
    End Class

    ''' <summary>The application's jump list: the tasks are kept; Refresh has no shell to hand them to.</summary>
    Public Class JumpList
        Private Shared ReadOnly mLists As New Dictionary(Of String, JumpList)
        Private ReadOnly mTasks As New List(Of IJumpListTask)

        Private Sub New()
        End Sub

        Public Shared Function CreateJumpList() As JumpList
            ' The real CreateJumpList returns a new list on each call; here callers with the same
            ' key get the same instance, so tasks added earlier remain until ClearAllUserTasks.
            Return ListFor("")
        End Function

        Public Shared Function CreateJumpListForIndividualWindow(ByVal appId As String, ByVal windowHandle As IntPtr) As JumpList
            Return ListFor(If(appId, "") & "|" & windowHandle.ToString())
        End Function

        Private Shared Function ListFor(ByVal key As String) As JumpList
            SyncLock mLists
                Dim l As JumpList = Nothing
                If Not mLists.TryGetValue(key, l) Then
                    l = New JumpList
                    mLists(key) = l
                End If
                Return l
            End SyncLock
        End Function

        Public Sub AddUserTasks(ByVal ParamArray tasks As IJumpListTask())
            SyncLock mTasks
                mTasks.AddRange(tasks)
            End SyncLock
        End Sub

        Public Sub ClearAllUserTasks()
            SyncLock mTasks
                mTasks.Clear()
            End SyncLock
        End Sub

        ''' <summary>
        ''' This is empty here, while the real Refresh commits the tasks to the shell's jump list.
        ''' </summary>
        Public Sub Refresh()
        End Sub
    End Class

End Namespace
