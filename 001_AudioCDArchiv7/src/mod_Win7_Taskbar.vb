' Gives the main window's taskbar entry six thumbnail toolbar buttons, a jump list of tasks that
' relaunch the program's own executable with a command-line switch, and a progress display.
' Init_Win7_Taskbar creates the buttons on its first call and only refreshes them later, but
' rebuilds the jump list on every call. Clicks reach the WithEvents handlers at the bottom, which
' forward to frmMain's open_ methods. Both progress methods use WinTaskbarManager, which only
' Init_Win7_Taskbar assigns; until then setTaskbariconProgressValue returns early and
' setMainTaskbarMarquee swallows the resulting exception.
Imports Microsoft.WindowsAPICodePack.Taskbar
Imports Microsoft.WindowsAPICodePack.Shell

Module mod_Win7_Taskbar
    ''' <summary>
    ''' Shared by all methods here and assigned only in Init_Win7_Taskbar after both platform checks
    ''' pass, so it stays Nothing on systems that fail them.
    ''' </summary>
    Private WinTaskbarManager As TaskbarManager

    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach each Click handler to whatever button is
    ''' assigned to the field, including the one created on the first Init_Win7_Taskbar call.
    ''' </summary>
    Public WithEvents TaskbarButton7_ArchivierteCDs As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton
    Public WithEvents TaskbarButton7_Bibliothek As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton
    Public WithEvents TaskbarButton7_Jukebox As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton
    Public WithEvents TaskbarButton7_WMP As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton
    Public WithEvents TaskbarButton7_iTunes As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton
    Public WithEvents TaskbarButton7_Geraete As Microsoft.WindowsAPICodePack.Taskbar.ThumbnailToolbarButton

    ''' <summary>
    ''' Set once Init_Win7_Taskbar has added the buttons to frmMain. Once True, later calls reuse the
    ''' existing buttons and only refresh their Enabled state and tooltips, so changed WMP or iTunes
    ''' settings apply on the next call.
    ''' </summary>
    Private SessionTBinited As Boolean

    ''' <summary>
    ''' Needs frmMain to already have a window handle, because the buttons and the jump list are
    ''' bound to frmMain.Handle. Calling it again refreshes button state and rebuilds the task list
    ''' from the current settings.
    ''' </summary>
    Public Sub Init_Win7_Taskbar()
        ' Returning here leaves WinTaskbarManager as Nothing, which makes the later progress calls
        ' do nothing or fail quietly.
        If (GB_Helper.WindowsInfo.Windows_Version < 6.09) Then Exit Sub
        If Not TaskbarManager.IsPlatformSupported Then Exit Sub

        WinTaskbarManager = TaskbarManager.Instance

        Dim CopyThumbbuttonEnabled As Boolean = False

        ' Built only on the first pass. The fixed German tooltip passed to the constructor is
        ' overwritten a few lines down by the localized text from LangTxt, on every call.
        If Not SessionTBinited Then TaskbarButton7_ArchivierteCDs = New ThumbnailToolbarButton(My.Resources.ArchivierteCDs, "Archivierte Musik-CD's")

        With TaskbarButton7_ArchivierteCDs
            .Enabled = True
            .IsInteractive = True
            .Visible = True
            ' With DismissOnClick False, clicking a button leaves the thumbnail preview open.
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1150)
        End With

        If Not SessionTBinited Then TaskbarButton7_Bibliothek = New ThumbnailToolbarButton(My.Resources.Bibliothek, "Eigene Bibliothek")

        With TaskbarButton7_Bibliothek
            .Enabled = True
            .IsInteractive = True
            .Visible = True
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1151)
        End With

        If Not SessionTBinited Then TaskbarButton7_Jukebox = New ThumbnailToolbarButton(My.Resources.Jukebox, "Jukebox")

        With TaskbarButton7_Jukebox
            .Enabled = True
            .IsInteractive = True
            .Visible = True
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1152)
        End With

        If Not SessionTBinited Then TaskbarButton7_WMP = New ThumbnailToolbarButton(My.Resources.Windows_Media_Player12, "Windows Media Player Bibliothek")

        With TaskbarButton7_WMP
            ' Recomputed on every call. For example, avail_WMP True with deaktivieren_WMP True
            ' gives False, so the button stays visible but cannot be clicked.
            .Enabled = (avail_WMP And Not CUsettings.deaktivieren_WMP)
            .IsInteractive = True
            .Visible = True
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1153)
        End With

        If Not SessionTBinited Then TaskbarButton7_iTunes = New ThumbnailToolbarButton(My.Resources.iTunes, "iTunes Mediathek")

        With TaskbarButton7_iTunes
            ' Same rule as the WMP button, using the iTunes availability flag and the iTunes
            ' setting.
            .Enabled = (avail_iTunes And Not CUsettings.deaktivieren_iTunes)
            .IsInteractive = True
            .Visible = True
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1154)
        End With

        If Not SessionTBinited Then TaskbarButton7_Geraete = New ThumbnailToolbarButton(My.Resources.iPhone, "Geräte und Player")

        With TaskbarButton7_Geraete
            .Enabled = True
            .IsInteractive = True
            .Visible = True
            .DismissOnClick = False
            .Tooltip = GB_Helper.LangTxt(1155)
        End With

        With WinTaskbarManager
            ' Set on every call. The jump list calls below pass this id, so it must be set before
            ' them.
            .ApplicationId = My.Application.Info.AssemblyName

            If Not SessionTBinited Then
                ' The array order is the left-to-right order on the thumbnail toolbar. Setting the
                ' flag right after adding means a jump list failure later in this method cannot
                ' lead to the buttons being added twice.
                .ThumbnailToolbars.AddButtons(frmMain.Handle, New ThumbnailToolbarButton() {TaskbarButton7_ArchivierteCDs, TaskbarButton7_Bibliothek, TaskbarButton7_Jukebox, TaskbarButton7_WMP, TaskbarButton7_iTunes, TaskbarButton7_Geraete})
                SessionTBinited = True
            End If
        End With

        ' Ties the ApplicationId to the main window before the jump list is created. The same call
        ' is made again after creation.
        JumpList.CreateJumpListForIndividualWindow(WinTaskbarManager.ApplicationId, frmMain.Handle)

        ' Inspect the application's current JumpList  
        Dim myJumpList As JumpList = Nothing

        Try
            ' Get the default instance of the JumpList for the application   
            myJumpList = JumpList.CreateJumpList()
        Catch ex As Exception
            ' Without a jump list the rest is skipped; the buttons already added are kept and the
            ' next call only refreshes them.
            Exit Sub
        End Try

        JumpList.CreateJumpListForIndividualWindow(WinTaskbarManager.ApplicationId, frmMain.Handle)
        ' Clear the new JumpList.   
        Try
            ' A failure to clear is ignored, and the tasks are still added afterwards.
            myJumpList.ClearAllUserTasks()
        Catch ex As Exception
        End Try

        Try
            ' This leading separator is the last guarded step. If it fails, the method ends
            ' without adding any links.
            myJumpList.AddUserTasks(New JumpListSeparator())
        Catch ex As Exception
            Exit Sub
        End Try

        ' Every link launches this same executable path. The links differ only in Arguments, Title
        ' and icon index. For example, the first link starts the program with "/cdarchivieren".
        Dim Ziel As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & ".exe"

        Dim myJumpListLink As JumpListLink

        ' The title given to the constructor is replaced by the Title from the initializer. Icons
        ' come from Acashell.dll in GB_Helper.Arbeitspfad, and the indexes run from 0 to 8 in the
        ' order the links are built.
        myJumpListLink = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Eine CD archivieren...") With {.Arguments = "/cdarchivieren",
                                                                                                                          .Title = GB_Helper.LangTxt(2707),
                                                                                                                          .Path = Ziel,
                                                                                                                          .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 0)
                                                                                                                          }
        ' From here on AddUserTasks runs outside any Try, so an exception reaches the caller.
        myJumpList.AddUserTasks(myJumpListLink)

        Dim myJumpListLink1 As JumpListLink

        myJumpListLink1 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Musik hinzufügen...") With {.Arguments = "/musikhinzu",
                                                                                                                 .Title = GB_Helper.LangTxt(2708),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 1)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink1)

        ' The separators split the tasks into groups: archiving and adding music, then top 50,
        ' then the links that open views.
        myJumpList.AddUserTasks(New JumpListSeparator())

        Dim myJumpListLink2 As JumpListLink

        myJumpListLink2 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Musik hinzufügen...") With {.Arguments = "/meinetop50",
                                                                                                                 .Title = GB_Helper.LangTxt(2709),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 2)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink2)

        myJumpList.AddUserTasks(New JumpListSeparator())

        Dim myJumpListLink6 As JumpListLink

        ' Text ids 1150 to 1155 are the same ones used for the button tooltips, so each view task
        ' and its thumbnail button share their wording.
        myJumpListLink6 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinecds",
                                                                                                                 .Title = GB_Helper.LangTxt(1150),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 3)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink6)

        Dim myJumpListLink4 As JumpListLink

        myJumpListLink4 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinebibliothek",
                                                                                                                 .Title = GB_Helper.LangTxt(1151),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 4)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink4)

        Dim myJumpListLink5 As JumpListLink

        myJumpListLink5 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinejukebox",
                                                                                                                 .Title = GB_Helper.LangTxt(1152),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 5)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink5)

        ' Uses the same condition as the WMP button's Enabled state, so the task is left out
        ' exactly when the button is disabled. Icon index 6 then goes unused, and iTunes still
        ' uses index 7.
        If (avail_WMP And Not CUsettings.deaktivieren_WMP) Then
            Dim myJumpListLink7 As JumpListLink

            myJumpListLink7 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinwmp",
                                                                                                                     .Title = GB_Helper.LangTxt(1153),
                                                                                                                     .Path = Ziel,
                                                                                                                     .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 6)
                                                                                                                     }
            myJumpList.AddUserTasks(myJumpListLink7)
        End If

        ' Same rule for iTunes. The Geraete link after it always uses index 8, whichever optional
        ' links were left out.
        If (avail_iTunes And Not CUsettings.deaktivieren_iTunes) Then
            Dim myJumpListLink8 As JumpListLink

            myJumpListLink8 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinitunes",
                                                                                                                     .Title = GB_Helper.LangTxt(1154),
                                                                                                                     .Path = Ziel,
                                                                                                                     .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 7)
                                                                                                                     }
            myJumpList.AddUserTasks(myJumpListLink8)
        End If

        Dim myJumpListLink9 As JumpListLink

        myJumpListLink9 = New Microsoft.WindowsAPICodePack.Taskbar.JumpListLink(Ziel, "Archivierte CDs") With {.Arguments = "/meinegeraete",
                                                                                                                 .Title = GB_Helper.LangTxt(1155),
                                                                                                                 .Path = Ziel,
                                                                                                                 .IconReference = New IconReference(GB_Helper.Arbeitspfad & "Acashell.dll", 8)
                                                                                                                 }
        myJumpList.AddUserTasks(myJumpListLink9)

        ' Display the JumpList   
        Try
            ' The trailing separator and Refresh, which hands the built list to the shell, share
            ' one Try. If either fails, the error is swallowed and the method still goes on to set
            ' the flag.
            myJumpList.AddUserTasks(New JumpListSeparator())
            myJumpList.Refresh()

        Catch ex As Exception
        End Try

        SessionTBinited = True

    End Sub


    ''' <summary>
    ''' Puts a normal progress bar on WinHandle, then sets the main window's entry to a marquee or
    ''' clears it. For example, newValue 30 with maxValue 120 on another window shows a quarter-full
    ''' bar there. If WinHandle is frmMain.Handle, the second state call wins, so with
    ''' MainIconMarquee False the bar just set is cleared again.
    ''' </summary>
    Public Sub setTaskbariconProgressValue(newValue As Integer, maxValue As Integer, WinHandle As IntPtr, MainIconMarquee As Boolean)
        If (GB_Helper.WindowsInfo.Windows_Version < 6.09) Then Exit Sub
        If Not TaskbarManager.IsPlatformSupported Then Exit Sub

        ' Nothing means Init_Win7_Taskbar has not run yet or returned before assigning the
        ' manager.
        If WinTaskbarManager Is Nothing Then Exit Sub

        WinTaskbarManager.SetProgressState(TaskbarProgressBarState.Normal, WinHandle)
        WinTaskbarManager.SetProgressValue(newValue, maxValue, WinHandle)

        If MainIconMarquee Then
            WinTaskbarManager.SetProgressState(TaskbarProgressBarState.Indeterminate, frmMain.Handle)
        Else
            WinTaskbarManager.SetProgressState(TaskbarProgressBarState.[NoProgress], frmMain.Handle)

        End If

    End Sub

    ''' <summary>
    ''' Unlike the method above, this one has no version or Nothing check. If WinTaskbarManager is
    ''' still Nothing, the call throws a NullReferenceException, which the empty Catch swallows, so
    ''' nothing happens.
    ''' </summary>
    Public Sub setMainTaskbarMarquee(StatusON As Boolean)
        Try

            ' The Exit Sub stops the NoProgress line from immediately undoing the marquee.
            If StatusON Then
                WinTaskbarManager.SetProgressState(TaskbarProgressBarState.Indeterminate, frmMain.Handle)
                Exit Sub
            End If

            WinTaskbarManager.SetProgressState(TaskbarProgressBarState.[NoProgress], frmMain.Handle)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each click handler only forwards to the matching frmMain method, with no check of its own. A
    ''' disabled WMP or iTunes button does not raise Click, so its handler does not run.
    ''' </summary>
    Private Sub TaskbarButton7_ArchivierteCDs_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_ArchivierteCDs.Click
        frmMain.open_CDs()
    End Sub

    Private Sub TaskbarButton7_Bibliothek_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_Bibliothek.Click
        frmMain.open_Bibliothek()
    End Sub

    Private Sub TaskbarButton7_Jukebox_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_Jukebox.Click
        frmMain.open_Jukebox()
    End Sub

    Private Sub TaskbarButton7_WMP_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_WMP.Click
        frmMain.open_WMP()
    End Sub

    Private Sub TaskbarButton7_iTunes_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_iTunes.Click
        frmMain.open_iTunes()
    End Sub

    Private Sub TaskbarButton7_Geraete_Click(sender As Object, e As ThumbnailButtonClickedEventArgs) Handles TaskbarButton7_Geraete.Click
        frmMain.open_Geraete()
    End Sub

End Module
