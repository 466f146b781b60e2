Namespace My

    ''' <summary>
    ''' Windows gives every thread a message queue of its own, so My.Application.DoEvents on a worker
    ''' thread (the polling loops of cls_Threads call it twice a second) only empties that thread's
    ''' queue, which holds nothing. Mono's X11 driver instead handles the events of every window on
    ''' the calling thread; the controls then throw for the access from a foreign thread (the areas
    ''' switch CheckForIllegalCrossThreadCalls on), and the exception ends the program. As on
    ''' Windows, DoEvents on any thread but the one that runs the program's windows does nothing.
    ''' </summary>
    Partial Friend Class MyApplication

        ''' <summary>The thread that runs the program's windows: the one that made its first window.</summary>
        Private Shared Fensterthread As System.Threading.Thread

        Public Shadows Sub DoEvents()
            If Fensterthread Is Nothing Then Fensterthread = ThreadDesErstenFensters()
            If System.Threading.Thread.CurrentThread Is Fensterthread Then MyBase.DoEvents()
        End Sub

        ''' <summary>
        ''' This thread if it made the first open window, else Nothing. A window counts once it is made
        ''' (Created): before, its InvokeRequired is False on every thread.
        ''' </summary>
        Private Shared Function ThreadDesErstenFensters() As System.Threading.Thread
            Try
                For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms
                    If f.Created Then Return If(f.InvokeRequired, Nothing, System.Threading.Thread.CurrentThread)
                Next
            Catch ex As InvalidOperationException
                ' The window thread changed the list meanwhile: the windows are not this thread's.
            End Try
            Return Nothing
        End Function

    End Class

End Namespace
