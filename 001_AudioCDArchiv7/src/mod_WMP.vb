' Holds a shared Windows Media Player object and turns its library events into a resync request
' for the application's own data. Six handlers share one rule: if a media, playlist or collection
' change happens while "frm_WMP" is not loaded or not the active form, they zero
' CUsettings.WindowsMediaPlayer.DBDate and set Muss_SyncWMPACA. The remaining handlers just write
' a console line and change no state.
Imports WMPLib

Module mod_WMP


    ''' <summary>
    ''' Events reach the handlers below only while a player instance is assigned here; while it is
    ''' Nothing, none of them runs.
    ''' </summary>
    Public WithEvents WMPlayer As WindowsMediaPlayer
    ''' <summary>
    ''' Set to True by the change handlers, but never reset in this module, so the code that reads
    ''' it has to clear it after syncing.
    ''' </summary>
    Public Muss_SyncWMPACA As Boolean


    Private Sub WMPlayer_CurrentItemChange(ByVal pdispMedia As Object) Handles WMPlayer.CurrentItemChange
        Console.WriteLine("STOPP!")
    End Sub
    Private Sub WMPlayer_CurrentMediaItemAvailable(ByVal bstrItemName As String) Handles WMPlayer.CurrentMediaItemAvailable
        Console.WriteLine("STOPP!")
    End Sub
    Private Sub WMPlayer_CurrentPlaylistChange(ByVal change As WMPLib.WMPPlaylistChangeEventType) Handles WMPlayer.CurrentPlaylistChange
        ' For example, if the WMP form is loaded but another form is active, the change still
        ' counts; only a loaded and active "frm_WMP" suppresses it.
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            ' Zeroing the stored date goes together with raising the flag, in the same way in
            ' every change handler.
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub

    Private Sub WMPlayer_FolderScanStateChange(ByVal wmpfss As WMPLib.WMPFolderScanState) Handles WMPlayer.FolderScanStateChange
        Console.WriteLine("STOPP!")
    End Sub
    Private Sub WMPlayer_MediaChange(ByVal Item As Object) Handles WMPlayer.MediaChange
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub
    Private Sub WMPlayer_MediaCollectionAttributeStringAdded(ByVal bstrAttribName As String, ByVal bstrAttribVal As String) Handles WMPlayer.MediaCollectionAttributeStringAdded
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub
    ''' <summary>
    ''' Unlike the Added and Removed handlers, a changed attribute string does not trigger a resync.
    ''' </summary>
    Private Sub WMPlayer_MediaCollectionAttributeStringChanged(ByVal bstrAttribName As String, ByVal bstrOldAttribVal As String, ByVal bstrNewAttribVal As String) Handles WMPlayer.MediaCollectionAttributeStringChanged
        Console.WriteLine("STOPP!")
    End Sub
    Private Sub WMPlayer_MediaCollectionAttributeStringRemoved(ByVal bstrAttribName As String, ByVal bstrAttribVal As String) Handles WMPlayer.MediaCollectionAttributeStringRemoved
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub
    Private Sub WMPlayer_MediaCollectionChange() Handles WMPlayer.MediaCollectionChange
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub
    Private Sub WMPlayer_ModeChange(ByVal ModeName As String, ByVal NewValue As Boolean) Handles WMPlayer.ModeChange
        Console.WriteLine("STOPP!")
    End Sub

    Private Sub WMPlayer_PlaylistCollectionChange() Handles WMPlayer.PlaylistCollectionChange
        If Loaded_WMP = False Or ActiveFormName <> "frm_WMP" Then
            CUsettings.WindowsMediaPlayer.DBDate = 0
            Muss_SyncWMPACA = True
        End If
    End Sub
    Private Sub WMPlayer_ScriptCommand(ByVal scType As String, ByVal Param As String) Handles WMPlayer.ScriptCommand
        Console.WriteLine("STOPP!")
    End Sub
    ''' <summary>
    ''' Like the other console-only handlers, this leaves both the date and the flag untouched.
    ''' </summary>
    Private Sub WMPlayer_StringCollectionChange(ByVal pdispStringCollection As Object, ByVal change As WMPLib.WMPStringCollectionChangeEventType, ByVal lCollectionIndex As Integer) Handles WMPlayer.StringCollectionChange
        Console.WriteLine("STOPP!")
    End Sub


End Module
