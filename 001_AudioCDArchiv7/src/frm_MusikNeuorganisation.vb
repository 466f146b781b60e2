Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Moves every music file of the library to its place in the music folder after the folder and file
''' name templates (DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei) and writes the new path into
''' Musik_Dateien.Source and Tracks.TMMFile. The folders left behind are queued for the empty-folder
''' cleanup (Arr_CheckEmtyFolder).
''' </summary>
Public Class frm_MusikNeuorganisation
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Set by the close button or FormClosing during a run, and checked at the start of each file.
    ''' </summary>
    Private Abbrechen As Boolean
    ''' <summary>
    ''' While true, closing is refused and becomes a cancel instead.
    ''' </summary>
    Private Laeuft As Boolean
    ''' <summary>Number of files moved in the last run.</summary>
    Friend Verschoben As Integer

    Private Sub frm_MusikNeuorganisation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9630)
        lbl_Info.Text = LangTxt(9631)
        lbl_Musikpfad.Text = LangTxt(9583)
        lbl_Ordnername.Text = LangTxt(9633)
        lbl_Dateiname.Text = LangTxt(9634)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        ' With no music path set, it defaults to the database folder plus the localized folder
        ' name.
        If CUsettings.StandardMusikpfad = "" And GlobalSettings.Ordner_Datenbank <> "" Then
            CUsettings.StandardMusikpfad = GlobalSettings.Ordner_Datenbank & LangTxt(720) & "\"
        End If
        txt_Musikpfad.Text = CUsettings.StandardMusikpfad
        ' Empty templates show the same defaults that InMusikordnerKopieren uses.
        txt_Ordnername.Text = If(CUsettings.MusikOrdnername = "", "<Artist> - <Album>", CUsettings.MusikOrdnername)
        txt_Dateiname.Text = If(CUsettings.MusikDateiname = "", "<Track> - <Artist> - <Title>", CUsettings.MusikDateiname)
        CenterToParent()
    End Sub

    Private Sub btn_Musikpfad_Click(sender As Object, e As EventArgs) Handles btn_Musikpfad.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = txt_Musikpfad.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then txt_Musikpfad.Text = dlg.SelectedPath
        End Using
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        ' An empty folder template is allowed, but an empty path or file-name template stops the
        ' run.
        If Trim(txt_Musikpfad.Text) = "" Or Trim(txt_Dateiname.Text) = "" Then Exit Sub
        CUsettings.StandardMusikpfad = Trim(txt_Musikpfad.Text)
        ' The trailing backslash is ensured before the settings are saved.
        If Strings.Right(CUsettings.StandardMusikpfad, 1) <> "\" Then CUsettings.StandardMusikpfad &= "\"
        CUsettings.MusikOrdnername = Trim(txt_Ordnername.Text)
        CUsettings.MusikDateiname = Trim(txt_Dateiname.Text)
        WP.Save_CU_Settings("", False)

        ' Every path is read first. A row whose FileID or Source cannot be read as text is
        ' skipped.
        Dim Dateien As New List(Of String())
        Dim conn As New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand("SELECT FileID, Source FROM Musik_Dateien", conn)
        conn.Open()
        Dim rd As OleDbDataReader = cmd.ExecuteReader()
        While rd.Read()
            Try
                Dateien.Add(New String() {rd.GetString(0), Restore_Sonderzeichen(rd.GetString(1))})
            Catch ex As Exception
            End Try
        End While
        ' Only the reader closes; the connection stays open for the UPDATEs in the loop.
        rd.Close()

        btn_Start.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Verschoben = 0
        Dim AmPlatz As Integer = 0, Fehlt As Integer = 0
        Cursor = Cursors.WaitCursor
        ProgressBarX1.Maximum = Math.Max(1, Dateien.Count)
        For i As Integer = 0 To Dateien.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            Dim FileID As String = Dateien(i)(0), Datei As String = Dateien(i)(1)
            lbl_Status.Text = GBFF.TextMaxLaenge(Datei, 70)
            My.Application.DoEvents()
            ' Missing files are only counted and keep their database rows.
            If Not File.Exists(Datei) Then
                Fehlt += 1
                Continue For
            End If
            Dim Ziel As String = ""
            Try
                Ziel = DB.Voller_Neuer_Ordner_Und_Dateiname_von_Datei(Datei)
            Catch ex As Exception
                ' A file whose target cannot be worked out is skipped and counted in no total.
                Continue For
            End Try
            ' The file already at its place comes back with " (n)" because its own name is taken.
            Dim Basis As String = System.Text.RegularExpressions.Regex.Replace(Ziel, " \(\d+\)(\.[^.\\]+)$", "$1")
            ' An empty target also counts as already in place.
            If Ziel = "" OrElse String.Equals(Ziel, Datei, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Basis, Datei, StringComparison.OrdinalIgnoreCase) Then
                AmPlatz += 1
                Continue For
            End If
            Try
                ' If the folder cannot be made or the move fails (target taken, file locked), the
                ' file and its rows stay unchanged.
                GBFF.MakeDir(GBFF.FolderNameFromFilename(Ziel))
                File.Move(Datei, Ziel)
            Catch ex As Exception
                Continue For
            End Try
            ' The new path is stored in escaped form, as Source is elsewhere.
            Dim Quelle As String = Remove_Sonderzeichen(Ziel, True, 255, False)
            cmd.CommandText = "UPDATE Musik_Dateien SET Source=?, RefreshDate=? WHERE FileID=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", Quelle)
            ' RefreshDate is stored as an OLE Automation date.
            cmd.Parameters.AddWithValue("?", Now.ToOADate)
            cmd.Parameters.AddWithValue("?", FileID)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Archive tracks linked to the file get the same new path.
            cmd.CommandText = "UPDATE Tracks SET TMMFile=? WHERE FileID=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", Quelle)
            cmd.Parameters.AddWithValue("?", FileID)
            Try
                cmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            Dim AlterOrdner As String = GBFF.FolderNameFromFilename(Datei)
            ' Each old folder is queued only once.
            If Not Arr_CheckEmtyFolder.Contains(AlterOrdner) Then Arr_CheckEmtyFolder.Add(AlterOrdner)
            Verschoben += 1
        Next
        ' Also reached after a cancel, so the connection is always closed.
        conn.Close()
        conn.Dispose()
        ProgressBarX1.Value = ProgressBarX1.Maximum
        Laeuft = False
        Cursor = Cursors.Default
        ' The counts are moved, already in place and missing; failed files appear in none of them.
        lbl_Status.Text = String.Format(LangTxt(9635), Verschoben, AmPlatz, Fehlt)
        btn_Schliessen.Text = LangTxt(9508)
    End Sub

    ''' <summary>
    ''' During a run the button only requests a cancel; the loop ends at the next file.
    ''' </summary>
    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            Close()
        End If
    End Sub

    Private Sub frm_MusikNeuorganisation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            ' Keeps the form open until the loop has stopped.
            e.Cancel = True
        End If
    End Sub

End Class
