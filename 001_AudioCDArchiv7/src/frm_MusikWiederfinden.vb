Imports System.Data.OleDb

''' <summary>
''' Finds music files of the library that are no longer where the library expects them (moved or
''' on another drive): the user names a folder, every missing file is looked for there (and in
''' its subfolders) by its file name, and a match becomes the new path of the library entry and of
''' the archive tracks linked to it. AnzahlWiedergefunden holds the number found; the main window
''' reads it after the dialog.
''' </summary>
Public Class frm_MusikWiederfinden

    Private Sub frm_MusikWiederfinden_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLangTexte()
        If WinAelterAlsVista Then GB_Helper.GBFunc.ScreenFontAendern(Me, False)
        AnzahlWiedergefunden = 0
        txt_Ordner.Text = CUsettings.StandardMusikpfad
        CenterToParent()
    End Sub

    Private Sub SetLangTexte()
        Text = LangTxt(9160) ' Vermisste Musikdateien suchen
        LabelX1.Text = LangTxt(9161) ' Ordner, in dem die nicht mehr gefundenen Musikdateien jetzt liegen:
        btn_Suchen.Text = LangTxt(9162) ' Suchen
        btn_Schliessen.Text = LangTxt(9002) ' Schließen
    End Sub

    Private Sub txt_Ordner_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Ordner.ButtonCustomClick
        Using d As New FolderBrowserDialog
            If IO.Directory.Exists(txt_Ordner.Text) Then d.SelectedPath = txt_Ordner.Text
            If d.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txt_Ordner.Text = d.SelectedPath
        End Using
    End Sub

    Private Sub btn_Suchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Suchen.Click
        If Not IO.Directory.Exists(txt_Ordner.Text) Then Exit Sub
        btn_Suchen.Enabled = False
        btn_Schliessen.Enabled = False
        Cursor = Cursors.WaitCursor

        frm_MusikPruefen.FehlendeSuchen()
        Dim Vermisst As Integer = ArrFileNotFoundInfo.Count
        Dim Gefunden As Integer = Wiederfinden(txt_Ordner.Text, ArrFileNotFoundInfo, ProgressBarX1)
        AnzahlWiedergefunden += Gefunden

        lbl_Ergebnis.Text = LangTxt(9163) & " " & Format(Vermisst, "#########0") & vbCrLf & LangTxt(9164) & " " & Format(Gefunden, "#########0")
        Cursor = Cursors.Default
        btn_Suchen.Enabled = True
        btn_Schliessen.Enabled = True
    End Sub

    ''' <summary>
    ''' Looks for the files of the "path|FileID" list below Ordner by file name (a file of the same
    ''' size is preferred) and stores each one found as the new path. Returns the number found.
    ''' </summary>
    Friend Shared Function Wiederfinden(ByVal Ordner As String, ByVal Vermisste As ArrayList, Optional ByVal Fortschritt As ProgressBar = Nothing) As Integer
        If Vermisste.Count = 0 Then Return 0
        Dim Index As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        For Each f As String In IO.Directory.GetFiles(Ordner, "*", IO.SearchOption.AllDirectories)
            Dim n As String = NurDateiname(f)
            If Not Index.ContainsKey(n) Then Index(n) = New List(Of String)
            Index(n).Add(f)
        Next

        Dim Gefunden As Integer = 0
        If Fortschritt IsNot Nothing Then Fortschritt.Maximum = Vermisste.Count
        Using conn As New OleDbConnection(oConnConStr)
            conn.Open()
            For i As Integer = 0 To Vermisste.Count - 1
                If Fortschritt IsNot Nothing Then Fortschritt.Value = i
                Dim t() As String = Split(CStr(Vermisste(i)), "|")
                If UBound(t) < 1 OrElse t(1) = "" Then Continue For
                Dim Kandidaten As List(Of String) = Nothing
                If Not Index.TryGetValue(NurDateiname(t(0)), Kandidaten) Then Continue For

                Dim Neu As String = Kandidaten(0)
                Dim Groesse As Double = 0
                Using cmd As New OleDbCommand("SELECT FileSize FROM Musik_Dateien WHERE FileID=?", conn)
                    cmd.Parameters.AddWithValue("?", t(1))
                    Try
                        Groesse = Val(CStr(cmd.ExecuteScalar()))
                    Catch ex As Exception
                    End Try
                End Using
                For Each k As String In Kandidaten
                    If Groesse > 0 AndAlso New IO.FileInfo(k).Length = Groesse Then Neu = k : Exit For
                Next

                Dim NeuDB As String = Remove_Sonderzeichen(Neu, True, 255, False)
                For Each Befehl As String In {"UPDATE Musik_Dateien SET Source=?, CBV=0 WHERE FileID=?", "UPDATE Tracks SET TMMFile=? WHERE FileID=?"}
                    Using cmd As New OleDbCommand(Befehl, conn)
                        cmd.Parameters.AddWithValue("?", NeuDB)
                        cmd.Parameters.AddWithValue("?", t(1))
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    End Using
                Next
                Gefunden += 1
                If i Mod 20 = 0 Then My.Application.DoEvents()
            Next
        End Using
        If Fortschritt IsNot Nothing Then Fortschritt.Value = Fortschritt.Maximum
        If Gefunden > 0 Then
            ' The file-name index follows the new paths.
            GB_Helper.DB.GetFileIDFromFilename("", True)
            Jetzt_CDs_Zaehlen = True
        End If
        Return Gefunden
    End Function

    ''' <summary>The file name of a path written with "\" or "/".</summary>
    Private Shared Function NurDateiname(ByVal Pfad As String) As String
        Dim p As Integer = Math.Max(InStrRev(Pfad, "\"), InStrRev(Pfad, "/"))
        Return Mid(Pfad, p + 1)
    End Function

End Class
