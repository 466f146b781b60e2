Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Restores a backup made by frm_Backup: the user picks one of the backup files of the backup
''' folder (or any other such file), confirms, and the database folder is replaced by the content
''' of the backup. The dialog then returns OK, and the main window restarts the program, which
''' opens the restored archive.
''' </summary>
Public Class frm_RestoreSelect

    Private Sub frm_RestoreSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        ListeFuellen(CUsettings.Backup.LastFolder)
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9180) ' Sicherung wiederherstellen
        LabelX1.Text = LangTxt(9181) ' Wählen Sie die Sicherung, die wiederhergestellt werden soll:
        col_Datei.Text = LangTxt(9186) ' Sicherung
        col_Datum.Text = LangTxt(9187) ' Datum
        col_Groesse.Text = LangTxt(9188) ' Größe
        btn_AndereDatei.Text = LangTxt(9182) ' Andere Datei...
        btn_OK.Text = LangTxt(9183) ' Wiederherstellen
        btn_Abbrechen.Text = LangTxt(9001) ' Abbrechen
    End Sub

    Private Sub ListeFuellen(ByVal Ordner As String, Optional ByVal Markieren As String = "")
        ListView1.BeginUpdate()
        ListView1.Items.Clear()
        Dim Dateien As New List(Of String)
        If Ordner <> "" AndAlso Directory.Exists(Ordner) Then Dateien.AddRange(Directory.GetFiles(Ordner, frm_Backup.DateiPraefix & "*.zip"))
        If Markieren <> "" AndAlso Not Dateien.Contains(Markieren) Then Dateien.Add(Markieren)
        ' Newest first.
        Dateien.Sort(Function(a, b) File.GetLastWriteTime(b).CompareTo(File.GetLastWriteTime(a)))
        For Each d As String In Dateien
            Dim it As New ListViewItem(Path.GetFileName(d))
            it.Name = d
            it.ToolTipText = d
            it.SubItems.Add(Format(File.GetLastWriteTime(d), "g"))
            it.SubItems.Add(Format(New FileInfo(d).Length / 1048576, "0.0") & " MB")
            ListView1.Items.Add(it)
            If d = Markieren Or (Markieren = "" And ListView1.Items.Count = 1) Then it.Selected = True
        Next
        ListView1.EndUpdate()
        btn_OK.Enabled = (ListView1.SelectedItems.Count = 1)
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        btn_OK.Enabled = (ListView1.SelectedItems.Count = 1)
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If btn_OK.Enabled Then btn_OK_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_AndereDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AndereDatei.Click
        Using d As New OpenFileDialog
            d.Filter = LangTxt(9186) & " (*.zip)|*.zip"
            d.CheckFileExists = True
            If Directory.Exists(CUsettings.Backup.LastFolder) Then d.InitialDirectory = CUsettings.Backup.LastFolder
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then ListeFuellen(Path.GetDirectoryName(d.FileName), d.FileName)
        End Using
    End Sub

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        If ListView1.SelectedItems.Count <> 1 Then Exit Sub
        Dim Datei As String = ListView1.SelectedItems(0).Name
        If Not IstSicherung(Datei) Then
            GB_Helper.GBFunc.GBmsg(LangTxt(9185), Text, GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            Exit Sub
        End If
        If GB_Helper.GBFunc.GBmsg(LangTxt(9184), Text, GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 0, False) <> MsgBoxResult.Yes Then Exit Sub

        Cursor = Cursors.WaitCursor
        Dim OK As Boolean = False
        Try
            OK = Wiederherstellen(Datei)
        Catch ex As Exception
            OK = False
        End Try
        Cursor = Cursors.Default
        If Not OK Then
            GB_Helper.GBFunc.GBmsg(LangTxt(9189), Text, GB_Functions.MsgboxImage.Critical, GB_Functions.GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    ''' <summary>True when the zip file holds the archive database (it is unpacked to find out).</summary>
    Friend Shared Function IstSicherung(ByVal Datei As String) As Boolean
        Dim Temp As String = Entpacken(Datei)
        If Temp = "" Then Return False
        Dim OK As Boolean = File.Exists(Path.Combine(Temp, frm_Backup.DBDateiname))
        Try
            Directory.Delete(Temp, True)
        Catch ex As Exception
        End Try
        Return OK
    End Function

    ''' <summary>Unpacks a zip file into a new folder of the session's temporary folder; "" on failure.</summary>
    Private Shared Function Entpacken(ByVal Datei As String) As String
        Dim Temp As String = Path.Combine(Path.GetFullPath(GB_Helper.SessionTemp), "Restore_" & Guid.NewGuid.ToString("N"))
        Try
            ZipFile.ExtractToDirectory(Datei, Temp)
            Return Temp
        Catch ex As Exception
            Try
                Directory.Delete(Temp, True)
            Catch ex2 As Exception
            End Try
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Replaces the content of the database folder by the backup. The backup is unpacked into the
    ''' session's temporary folder first, so a broken file leaves the archive as it was. The cache
    ''' and the cover and note folders are emptied before the backup's files take their place; the
    ''' program must restart afterwards.
    ''' </summary>
    Friend Shared Function Wiederherstellen(ByVal Datei As String) As Boolean
        Dim Ziel As String = Path.GetFullPath(GlobalSettings.Ordner_Datenbank)
        Dim Temp As String = Entpacken(Datei)
        If Temp = "" Then Return False
        If Not File.Exists(Path.Combine(Temp, frm_Backup.DBDateiname)) Then
            Try
                Directory.Delete(Temp, True)
            Catch ex As Exception
            End Try
            Return False
        End If

        ' Worker threads stop and the shared connection closes before the files are replaced.
        CancelAllThreads = True
        Try
            GB_Helper.oConn.Close()
        Catch ex As Exception
        End Try
        ' The CD area writes its list caches when it closes; emptied, they cannot put the old
        ' archive's lists beside the restored one.
        ListInfoIDs = New ArrayList : ListInfo = New ArrayList : ListInfoImages = New ArrayList
        CDDataIDs = New ArrayList : CDData = New ArrayList
        CacheImgIDs = New ArrayList : CacheImg150 = New ArrayList : CacheImg300 = New ArrayList

        For Each Unterordner As String In {"Cover", "Disknote", "Cache"}
            Dim u As String = Path.Combine(Ziel, Unterordner)
            If Directory.Exists(u) Then
                For Each f As String In Directory.GetFiles(u, "*", SearchOption.AllDirectories)
                    Try
                        File.Delete(f)
                    Catch ex As Exception
                    End Try
                Next
            End If
        Next
        For Each f As String In Directory.GetFiles(Temp, "*", SearchOption.AllDirectories)
            Dim z As String = Path.Combine(Ziel, f.Substring(Temp.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(z))
            File.Copy(f, z, True)
        Next
        Try
            Directory.Delete(Temp, True)
        Catch ex As Exception
        End Try
        Return True
    End Function

End Class
