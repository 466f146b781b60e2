''' <summary>
''' Optimises the archive database and closes by itself: it compacts the database file
''' (GBDB.DBcompress), counts the title scans of every CD again and stores the time in
''' DBSettings.LastOptimize. A caller may put a line of its own into optionalDBOptimierungText
''' (the import does, between its steps); it is shown above the progress bar and cleared
''' afterwards. The dialog returns OK when the file was compacted.
''' </summary>
Public Class frmDB_Optimierung

    Private Sub frmDB_Optimierung_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        CenterToParent()
        ' The work starts once the window is on screen.
        tmr_Start.Enabled = True
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9140) ' Datenbank optimieren
        LabelX1.Text = LangTxt(9141) ' Die Datenbank wird optimiert. Bitte warten...
        If optionalDBOptimierungText <> "" Then LabelX1.Text = optionalDBOptimierungText & vbCrLf & LabelX1.Text
    End Sub

    Private Sub tmr_Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Start.Tick
        tmr_Start.Enabled = False
        Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        Dim OK As Boolean = Optimieren()

        optionalDBOptimierungText = ""
        Cursor = Cursors.Default
        If OK Then DialogResult = Windows.Forms.DialogResult.OK Else DialogResult = Windows.Forms.DialogResult.Abort
        Close()
    End Sub

    ''' <summary>
    ''' The work of the dialog, without any window: True when the database file was compacted.
    ''' </summary>
    Friend Shared Function Optimieren() As Boolean
        Dim Datei As String = GB_Helper.AppConnDefault.DBFilename
        If Datei = "" Then Datei = GlobalSettings.Ordner_Datenbank & "Audio-CD-Archiv_v7.acadb"
        Dim Pwd As String = GB_Helper.AppConnDefault.Password
        If Pwd Is Nothing Then Pwd = ""

        Dim OK As Boolean = False
        Try
            OK = GB_Helper.GBDB.DBcompress(Datei, Pwd)
        Catch ex As Exception
        End Try

        Try
            GB_Helper.DB.AnzahlTitelscans_Neu_Setzen("", False)
        Catch ex As Exception
        End Try

        If OK Then
            DBSettings.LastOptimize = DateToSerialNow()
            Try
                WP.Save_DBsettings()
            Catch ex As Exception
            End Try
        End If
        Return OK
    End Function

End Class
