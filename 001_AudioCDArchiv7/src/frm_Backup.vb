Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Backs up the archive: the database folder (database file, covers, CD notes and, if chosen,
''' the cache) goes into one zip file "ACA7_Backup_yyyy-MM-dd_HH-mm-ss.zip" in the chosen folder.
''' The folder and the cache choice are kept in CUsettings.Backup. frm_RestoreSelect reads these
''' files back.
''' </summary>
Public Class frm_Backup

    Friend Const DateiPraefix As String = "ACA7_Backup_"
    Friend Const DBDateiname As String = "Audio-CD-Archiv_v7.acadb"

    Private Sub frm_Backup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        txt_Ordner.Text = CUsettings.Backup.LastFolder
        If txt_Ordner.Text = "" Then txt_Ordner.Text = GB_Helper.Folders.Current_User.Personal
        chk_CacheSichern.Checked = CUsettings.Backup.CacheSichern
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9170) ' Datensicherung
        LabelX1.Text = LangTxt(9171) ' Sicherungsordner:
        chk_CacheSichern.Text = LangTxt(9172) ' Cache mitsichern
        btn_Sichern.Text = LangTxt(9173) ' Sicherung erstellen
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub txt_Ordner_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Ordner.ButtonCustomClick
        Using d As New FolderBrowserDialog
            If Directory.Exists(txt_Ordner.Text) Then d.SelectedPath = txt_Ordner.Text
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txt_Ordner.Text = d.SelectedPath
        End Using
    End Sub

    Private Sub btn_Sichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sichern.Click
        If Trim(txt_Ordner.Text) = "" Then Exit Sub
        CUsettings.Backup.LastFolder = txt_Ordner.Text
        CUsettings.Backup.CacheSichern = chk_CacheSichern.Checked
        WP.Save_CU_Settings("", False)

        btn_Sichern.Enabled = False
        btn_Schliessen.Enabled = False
        Cursor = Cursors.WaitCursor
        lbl_Ergebnis.Text = ""
        My.Application.DoEvents()

        Dim Datei As String = ""
        Try
            Datei = BackupErstellen(txt_Ordner.Text, chk_CacheSichern.Checked, ProgressBarX1)
        Catch ex As Exception
            Datei = ""
        End Try
        If Datei <> "" Then
            lbl_Ergebnis.Text = LangTxt(9174) & vbCrLf & Datei ' Die Sicherung wurde erstellt:
        Else
            lbl_Ergebnis.Text = LangTxt(9175) ' Die Sicherung konnte nicht erstellt werden.
        End If

        Cursor = Cursors.Default
        btn_Sichern.Enabled = True
        btn_Schliessen.Enabled = True
    End Sub

    ''' <summary>
    ''' Packs the database folder into a new backup file in Zielordner and returns its path. The
    ''' files are copied into the session's temporary folder first (so the backup is one consistent
    ''' snapshot) and packed from there. The cache folder is left out unless CacheSichern; backup
    ''' and lock files are always left out.
    ''' </summary>
    Friend Shared Function BackupErstellen(ByVal Zielordner As String, ByVal CacheSichern As Boolean, Optional ByVal Fortschritt As ProgressBar = Nothing) As String
        Dim Quelle As String = GlobalSettings.Ordner_Datenbank
        If Not File.Exists(Quelle & DBDateiname) Then Return ""
        Directory.CreateDirectory(Zielordner)
        Dim Ziel As String = Path.Combine(Zielordner, DateiPraefix & Format(Now, "yyyy-MM-dd_HH-mm-ss") & ".zip")

        ' The database is written only through its own connections; the shared one is closed so
        ' the file is complete on disk.
        Try
            GB_Helper.oConn.Close()
        Catch ex As Exception
        End Try

        Dim QuellOrdner As String = Path.GetFullPath(Quelle).TrimEnd(Path.DirectorySeparatorChar)
        Dim CacheVoll As String = ""
        If CacheOrdner <> "" Then CacheVoll = Path.GetFullPath(CacheOrdner).TrimEnd(Path.DirectorySeparatorChar)
        Dim Dateien As New List(Of String)
        For Each f As String In Directory.GetFiles(QuellOrdner, "*", SearchOption.AllDirectories)
            If Not CacheSichern AndAlso CacheVoll <> "" AndAlso f.StartsWith(CacheVoll & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then Continue For
            Dim n As String = LCase(Path.GetFileName(f))
            If n.EndsWith(".bak") OrElse n.EndsWith(".new") OrElse n.StartsWith("~$") OrElse n.Contains(".docx~") OrElse n.Contains(".jpg~") Then Continue For
            Dateien.Add(f)
        Next

        Dim Temp As String = Path.Combine(Path.GetFullPath(GB_Helper.SessionTemp), "Backup_" & Guid.NewGuid.ToString("N"))
        Try
            If Fortschritt IsNot Nothing Then Fortschritt.Maximum = Math.Max(1, Dateien.Count)
            For i As Integer = 0 To Dateien.Count - 1
                Dim Relativ As String = Dateien(i).Substring(QuellOrdner.Length + 1)
                Dim z As String = Path.Combine(Temp, Relativ)
                Directory.CreateDirectory(Path.GetDirectoryName(z))
                Try
                    File.Copy(Dateien(i), z, True)
                Catch ex As IOException
                    ' A file in use (a cover being written) is left out; the database file is not.
                    If LCase(Relativ) = LCase(DBDateiname) Then Throw
                End Try
                If Fortschritt IsNot Nothing AndAlso i Mod 20 = 0 Then
                    Fortschritt.Value = i
                    My.Application.DoEvents()
                End If
            Next
            ZipFile.CreateFromDirectory(Temp, Ziel, CompressionLevel.Optimal, False)
        Finally
            Try
                Directory.Delete(Temp, True)
            Catch ex As Exception
            End Try
        End Try
        If Fortschritt IsNot Nothing Then Fortschritt.Value = Fortschritt.Maximum
        Return Ziel
    End Function

End Class
