' Handles completion of the asynchronous mindRev_ACA7 call. A numeric result above 600 becomes the
' required revision and is saved if it changed. If the stored requirement exceeds the running
' revision, the program closes the connection, shows a message, starts a live update and ends.
Imports System.Web.Services.Protocols
Public Module mod_GBService
    Public WithEvents GBService As AudioCDArchiv7.de.dordavia.services.Service
    Public mindRevChecked As Boolean
    Public mindRev As Int32
    Private Sub GBService_mindRev_ACA7Completed(sender As Object, e As de.dordavia.services.mindRev_ACA7CompletedEventArgs) Handles GBService.mindRev_ACA7Completed
        If e.Cancelled = False Then
            Dim rev As Int32 = 0
            Try
                rev = CInt(Val(e.Result))
            Catch ex As Exception
            End Try
            ' Results of 600 or less, including unparseable text, are ignored, and the earlier
            ' CUsettings.mRev still drives the check below.
            If rev > 600 Then
                If rev <> CUsettings.mRev Then
                    CUsettings.mRev = rev
                    WP.Save_CU_Settings("", False)
                End If
                mindRevChecked = True
                mindRev = rev
            End If
            If CUsettings.mRev > My.Application.Info.Version.Revision Then
                Try : oConn.Close() : Catch ex As Exception : End Try
                GBFunc.GBmsg(LangTxt(7402), LangTxt(7403), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
                GBInet.LiveUpdate(True)
                End
            End If
        End If
    End Sub
End Module
