Namespace My

    ''' <summary>
    ''' Windows gives every thread a message queue of its own, so My.Application.DoEvents on a worker
    ''' thread (the polling loops of cls_Threads call it twice a second) only empties that thread's
    ''' queue, which holds nothing. Mono's X11 driver instead handles the events of every window on
    ''' the calling thread; the controls then throw for the access from a foreign thread (the areas
    ''' switch CheckForIllegalCrossThreadCalls on), and the exception ends the program. As on
    ''' Windows, DoEvents on a thread that made none of the open windows does nothing.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Shadows Sub DoEvents()
            If EigeneOderKeineFenster() Then MyBase.DoEvents()
        End Sub

        Private Shared Function EigeneOderKeineFenster() As Boolean
            Dim Fenster As Boolean = False
            Try
                For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                    If Not f.InvokeRequired Then Return True
                    Fenster = True
                Next
            Catch ex As InvalidOperationException
                ' The window thread changed the list meanwhile: the windows are not this thread's.
                Return False
            End Try
            Return Not Fenster
        End Function

    End Class

End Namespace
