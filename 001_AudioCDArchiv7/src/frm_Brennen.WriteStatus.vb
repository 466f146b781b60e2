' Routes status, error and track-file callbacks from the two burning images to this form's status
' label, progress bar and message boxes. AssignDelegateHandlers attaches the handler methods to
' DataImage and AudioImage, so nothing reaches the form until it has run. The engine may call
' these handlers from another thread, so each one that touches the form re-invokes itself on the
' UI thread first. The data and audio write-status handlers differ only at completion: the data
' path ejects the disc and starts tmr_Close. On abort, both close the form.
Imports System
Imports System.Threading
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Xml.XPath
Imports System.Drawing.Drawing2D
Imports System.Data.DataTable
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Management
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports Microsoft.WindowsAPICodePack


Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Rendering

Imports TagLib
Imports Microsoft.WindowsAPICodePack.Dialogs

Imports Xceed.Compression
Imports Xceed.Zip
Imports Xceed.FileSystem
Imports Microsoft.Win32.Registry



Imports WMPLib
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports NuMediaSoft.NMSDVDNet

Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Assigns handlers to each desired event.
    ''' </summary>
    Private Sub AssignDelegateHandlers()

        ' These are plain assignments, not AddHandler, so each replaces whatever delegate the
        ' property held before. The same handler methods serve both images, so the error,
        ' track-file and warning output looks the same for data and audio burns.
        DataImage.OnWriteStatusEvent = New OnWriteStatusEventHandler(AddressOf OnWriteStatusHandler)
        DataImage.OnWriteErrorEvent = New OnWriteErrorEventHandler(AddressOf OnWriteErrorHandler)
        DataImage.OnTrackFileStatusEvent = New OnTrackFileStatusEventHandler(AddressOf OnTrackFileStatusHandler)
        DataImage.OnTrackFileWarningEvent = New OnTrackFileWarningEventHandler(AddressOf OnTrackFileWarningHandler)
        DataImage.OnFileVerifyStartEvent = New OnFileVerifyStartEventHandler(AddressOf OnFileVerifyStartHandler)
        DataImage.OnFileVerifyEvent = New OnFileVerifyEventHandler(AddressOf OnFileVerifyHandler)
        DataImage.OnFileVerifyCompleteEvent = New OnFileVerifyCompleteEventHandler(AddressOf OnFileVerifyCompleteHandler)


        ' The file-layout callbacks of DataImage are wired here as well; AudioImage gets none of
        ' them.
        DataImage.FileLayout_OnItemAddedEvent = New FileLayout_OnItemAddedEventHandler(AddressOf OnItemAddedHandler)
        DataImage.FileLayout_OnItemEnumEvent = New FileLayout_OnItemEnumEventHandler(AddressOf OnItemEnumHandler)
        DataImage.FileLayout_OnItemImagePathChangedEvent = New FileLayout_OnItemImagePathChangedEventHandler(AddressOf OnItemImagePathChangedHandler)
        DataImage.FileLayout_OnItemRemovedEvent = New FileLayout_OnItemRemovedEventHandler(AddressOf OnItemRemovedHandler)
        DataImage.FileLayout_OnItemRenamedEvent = New FileLayout_OnItemRenamedEventHandler(AddressOf OnItemRenamedHandler)
        DataImage.FileLayout_OnItemReplaceFileEnumEvent = New FileLayout_OnItemReplaceFileEventHandler(AddressOf OnItemReplaceFileHandler)
        DataImage.FileLayout_OnLayoutResetEvent = New FileLayout_OnLayoutResetEventHandler(AddressOf OnLayoutResetHandler)

        DataImage.FileLayout_OnItemAddedEvent = New FileLayout_OnItemAddedEventHandler(AddressOf OnItemAddedHandler)
        DataImage.FileLayout_OnLayoutResetEvent = New FileLayout_OnLayoutResetEventHandler(AddressOf OnLayoutResetHandler)

        'für den AudioCD-Brenner
        AudioImage.OnTrackFileStatusEvent = New OnTrackFileStatusEventHandler(AddressOf OnTrackFileStatusHandler)
        ' AudioImage gets its own write-status handler because its CompletionEvent branch only
        ' updates the label, with no eject and no close timer.
        AudioImage.OnWriteStatusEvent = New OnWriteStatusEventHandler(AddressOf OnWriteStatusHandler_AudioCD)
        AudioImage.OnWriteErrorEvent = New OnWriteErrorEventHandler(AddressOf OnWriteErrorHandler)
        AudioImage.OnTrackFileWarningEvent = New OnTrackFileWarningEventHandler(AddressOf OnTrackFileWarningHandler)
        AudioImage.OnAVStatusEvent = New OnAVStatusEventHandler(AddressOf OnAVStatusEventHandler)
    End Sub
    ''' <summary>
    ''' Only writes a fixed line to the console and touches no control, so unlike the other handlers
    ''' it does not switch to the UI thread.
    ''' </summary>
    Public Sub OnAVStatusEventHandler(ByVal sender As Object, ByVal e As OnAVStatusEventArgs)
        System.Console.WriteLine("STOPP!")
    End Sub

    Private Sub OnWriteStatusHandler_AudioCD(ByVal eventSender As Object, ByVal eventArgs As OnWriteStatusEventArgs)

        ' Invoke runs this same method again on the UI thread with the same arguments, so the Else
        ' branch only executes there. Invoke waits until that call returns, so the calling thread
        ' stays blocked meanwhile, for example while the message box in the CreatingImage case is
        ' open.
        If InvokeRequired Then
            Me.Invoke(New OnWriteStatusEventHandler(AddressOf OnWriteStatusHandler_AudioCD), New Object() {eventSender, eventArgs})
        Else

            ' Status codes without a Case leave the label and the progress bar unchanged.
            Select Case eventArgs.status.GetWriteStatusCode()

                Case IWriteStatus.eWriteStatusCode.IdleEvent

                    lbl_Status.Text = LangTxt(2071)

                Case IWriteStatus.eWriteStatusCode.InputCurrentImage

                    ' The percentage from the engine goes straight into the bar. The "##0" format
                    ' keeps at least one digit, so 0 shows as "0%" and 42 as "42%".
                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"

                Case IWriteStatus.eWriteStatusCode.InputImageTracks

                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"

                Case IWriteStatus.eWriteStatusCode.InputWritable

                    lbl_Status.Text = LangTxt(2072)

                Case IWriteStatus.eWriteStatusCode.InputWriting

                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"


                Case IWriteStatus.eWriteStatusCode.ConvertingImage

                    lbl_Status.Text = LangTxt(2073)

                Case IWriteStatus.eWriteStatusCode.ErasingDisc
                    lbl_Status.Text = LangTxt(2074)


                    ' InputIdle means the writing is finished (or aborted).
                Case IWriteStatus.eWriteStatusCode.InputIdle
                    ' The label text is the same for a finished burn and an aborted one; only the
                    ' later CompletionEvent or AbortedEvent tells them apart.
                    lbl_Status.Text = LangTxt(2075)

                Case IWriteStatus.eWriteStatusCode.CompletionEvent

                    lbl_Status.Text = LangTxt(2076)


                Case IWriteStatus.eWriteStatusCode.CreatingImage
                    lbl_Status.Text = LangTxt(2077)
                    ' The modal box is shown from inside the event call, so the callback does not
                    ' return until the user dismisses it.
                    MsgBox(LangTxt(2077), MsgBoxStyle.Information, Assembly.GetExecutingAssembly.GetName.Name)


                Case IWriteStatus.eWriteStatusCode.AbortedEvent

                    lbl_Status.Text = LangTxt(2078)
                    ' Closing the form ends the dialog from inside the status callback. Any later
                    ' event would therefore arrive at a closed form.
                    Me.Close()


            End Select
        End If
    End Sub


    ''' <summary>
    ''' With no body, this returns the enumeration's default (zero) value. The handlers read the
    ''' code from eventArgs.status and do not call this member.
    ''' </summary>
    Public Overridable Function GetWriteStatusCode() As IWriteStatus.eWriteStatusCode
    End Function

    ''' <summary>
    ''' When the writing process occurs, all write status events fire.
    ''' </summary>
    ''' <param name="eventSender">The dvdimage object.</param>
    ''' <param name="eventArgs">The parameter object that contains information about the write status event.</param>
    ''' <remarks></remarks>
    Private Sub OnWriteStatusHandler(ByVal eventSender As Object, ByVal eventArgs As OnWriteStatusEventArgs)

        If InvokeRequired Then
            Me.Invoke(New OnWriteStatusEventHandler(AddressOf OnWriteStatusHandler), New Object() {eventSender, eventArgs})
        Else

            ' Same mapping as the audio handler, except that CompletionEvent also ejects the disc
            ' and starts tmr_Close.
            Select Case eventArgs.status.GetWriteStatusCode()

                Case IWriteStatus.eWriteStatusCode.IdleEvent

                    lbl_Status.Text = LangTxt(2071)

                Case IWriteStatus.eWriteStatusCode.InputCurrentImage

                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"

                Case IWriteStatus.eWriteStatusCode.InputImageTracks

                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"

                Case IWriteStatus.eWriteStatusCode.InputWritable
                    lbl_Status.Text = LangTxt(2072)

                Case IWriteStatus.eWriteStatusCode.InputWriting

                    ProgressBar1.Value = eventArgs.status.GetImageProgress()
                    ProgressBar1.Text = Format(ProgressBar1.Value, "##0") & "%"


                Case IWriteStatus.eWriteStatusCode.ConvertingImage

                    lbl_Status.Text = LangTxt(2073)

                Case IWriteStatus.eWriteStatusCode.ErasingDisc
                    lbl_Status.Text = LangTxt(2074)

                    ' InputIdle means the writing is finished (or aborted).
                Case IWriteStatus.eWriteStatusCode.InputIdle
                    lbl_Status.Text = LangTxt(2075)

                Case IWriteStatus.eWriteStatusCode.CompletionEvent
                    lbl_Status.Text = LangTxt(2076)
                    If DataImage.VerifyData Then
                    End If

                    ' The disc is ejected before the timer starts. Closing is left to tmr_Close
                    ' instead of calling Close here as the AbortedEvent branch does.
                    Device.Eject(False)
                    tmr_Close.Enabled = True


                Case IWriteStatus.eWriteStatusCode.CreatingImage
                    lbl_Status.Text = LangTxt(2077)
                    MsgBox(LangTxt(2077), MsgBoxStyle.Information, Assembly.GetExecutingAssembly.GetName.Name)


                Case IWriteStatus.eWriteStatusCode.AbortedEvent
                    lbl_Status.Text = LangTxt(2078)
                    Me.Close()


            End Select
        End If
    End Sub


    ''' <summary>
    ''' Shows the message for the write error in a message box.
    ''' </summary>
    ''' <param name="eventSender">The dvdimage object.</param>
    ''' <param name="eventArgs">The parameter object that contains information about the write error event.</param>
    ''' <remarks></remarks>
    Private Sub OnWriteErrorHandler(ByVal eventSender As Object, ByVal eventArgs As OnWriteErrorEventArgs)
        ' Holds the text built from the error code and the image ID for the message box.
        Dim m_text As String
        If Me.InvokeRequired = True Then
            ' Waits on the UI thread like the status handlers, so the engine's thread is held
            ' until the critical message box is closed.
            Me.Invoke(New OnWriteErrorEventHandler(AddressOf OnWriteErrorHandler), New Object() {eventSender, eventArgs})
        Else

            ' The message comes from the error value and the image ID, so the user sees which
            ' image the error belongs to.
            m_text = GetWriteErrorMsg(eventArgs.error, eventArgs.imageID)
            MsgBox(m_text, MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' When the file track status changes, the file name is written to the status label.
    ''' </summary>
    ''' <param name="eventSender">The dvdimage object.</param>
    ''' <param name="eventArgs">The paramenter object that contains information about the track file status event.</param>
    ''' <remarks></remarks>
    Private Sub OnTrackFileStatusHandler(ByVal eventSender As Object, ByVal eventArgs As OnTrackFileStatusEventArgs)
        ' Runs for both images, so the label shows the current file for data and audio burns
        ' alike.
        If InvokeRequired Then
            Me.Invoke(New OnTrackFileStatusEventHandler(AddressOf OnTrackFileStatusHandler), New Object() {eventSender, eventArgs})
        Else

            ' Only the file name, not its folder, reaches the label. Each "&" is doubled so the
            ' label shows it literally rather than as a mnemonic prefix, e.g. "Rock & Roll.wav"
            ' displays unchanged.
            lbl_Status.Text = Replace(GBFF.FilenameOnly(eventArgs.status.GetFileName, True), "&", "&&")
        End If
    End Sub

End Class
