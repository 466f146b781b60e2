Imports System.IO
Imports System.Threading
Public Class DownloadFile


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setLangTexte()
        If WinAelterAlsVista = True Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ' A font height outside 14 to 16 is rescaled; for example, a height of 13 or 17 triggers
        ' SchriftGroesseAnpassen.
        If Me.FontHeight < 14 Or Me.FontHeight > 16 Then GB_Helper.GBFunc.SchriftGroesseAnpassen(Me)
        Me.CenterToParent()
        Me.BackColor = Color.WhiteSmoke

        Label1.Text = "Download:" & vbNewLine & GB_Helper.GBFF.FilenameOnly(DwnLoad.DestinationFile, False)
        tmr_Load.Enabled = True
    End Sub
    Private Sub DwnFile()
        GB_Helper.GBInet.HttpDownload(DwnLoad.SourceFile, DwnLoad.DestinationFile, "", "", False, 30000, True)
    End Sub
    Private Sub TDafter()
        Dim proc As Process = Nothing
        Try
            proc = Process.Start(DwnLoad.ToDoAfter, DwnLoad.TDAarguments)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
        ' Process.Start returns Nothing when no new process was started, and a failed start leaves
        ' proc Nothing too, so there is nothing to wait for.
        If proc Is Nothing Then Exit Sub
        ' Keeps t2 alive until the started program exits, which is what tmr_Load_Tick waits on.
        While (proc.HasExited = False)
            My.Application.DoEvents()
        End While
    End Sub
    Private Sub tmr_Load_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Load.Tick
        ' The timer is disabled first so the handler runs only once, even though DoEvents below
        ' lets other timer messages through.
        tmr_Load.Enabled = False
        GB_Runder_Progresswait1.isRunning = True
        My.Application.DoEvents()
        ' Removing any old copy first means the existence check after the download reflects only
        ' this download.
        GB_Helper.GBFF.DeleteFile(DwnLoad.DestinationFile, False, False)
        My.Application.DoEvents()


        Dim t1 As New System.Threading.Thread(AddressOf DwnFile)
        With t1
            .IsBackground = True
            .Priority = ThreadPriority.Normal
            .Start()
        End With
        While t1.IsAlive = True 'warten bis der Thread fertig ist
            My.Application.DoEvents()
        End While
        t1 = Nothing
        If IO.File.Exists(DwnLoad.DestinationFile) = False Then
            Me.Close()
            Exit Sub
        End If
        While IO.File.Exists(DwnLoad.DestinationFile) = False
            My.Application.DoEvents()
        End While
        Label1.Text = "Installieren:" & vbNewLine & GB_Helper.GBFF.FilenameOnly(DwnLoad.DestinationFile, False)
        My.Application.DoEvents()
        Dim t2 As New System.Threading.Thread(AddressOf TDafter)
        With t2
            .IsBackground = True
            .Priority = ThreadPriority.Normal
            .Start()
        End With
        While t2.IsAlive = True 'warten bis der Thread fertig ist
            My.Application.DoEvents()
        End While
        t2 = Nothing

        Me.Close()


    End Sub
    Private Sub Form_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        WP.FormEnsureVisible(Me)
    End Sub
    Private Sub setLangTexte()
        Me.Text = GB_Helper.LangTxt(2747)
        Me.btn_Abbrechen.Text = GB_Helper.LangTxt(1622)
    End Sub

End Class
