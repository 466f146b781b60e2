Imports System.IO

''' <summary>
''' Imports the music of another drive (an MP3 player or an external disk): every music file of the
''' chosen folder and its subfolders is copied into the music folder after the settings' templates,
''' added to the library and, on request, to iTunes. Returns OK when something was imported.
''' </summary>
Public Class frm_ExtPlatteImport
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Set by the close button or by FormClosing while an import runs; the loop checks it only at
    ''' the start of each pass, so the file being processed is always finished first.
    ''' </summary>
    Private Abbrechen As Boolean
    ''' <summary>
    ''' True only while btn_Start_Click runs its loop; meanwhile the close button cancels instead of
    ''' closing, and FormClosing keeps the form open.
    ''' </summary>
    Private Laeuft As Boolean
    ''' <summary>Number of titles imported while the dialog is open.</summary>
    Friend Importiert As Integer

    Private Sub frm_ExtPlatteImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9610)
        lbl_Info.Text = LangTxt(9611)
        lbl_Ordner.Text = LangTxt(9502)
        chk_iTunes.Text = LangTxt(9504)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        chk_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes
        ' iTunes is ticked in advance only when it can be used and the dialog was opened from the
        ' iTunes window.
        chk_iTunes.Checked = chk_iTunes.Enabled And TypeOf Owner Is frm_iTunes
        CenterToParent()
    End Sub

    Private Sub btn_Ordner_Click(sender As Object, e As EventArgs) Handles btn_Ordner.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = txt_Ordner.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then txt_Ordner.Text = dlg.SelectedPath
        End Using
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        If Not Directory.Exists(txt_Ordner.Text) Then
            lbl_Status.Text = LangTxt(9512)
            Exit Sub
        End If
        lbl_Status.Text = LangTxt(9510)
        ' DoEvents lets the status text appear before the folder search, which can take a while.
        My.Application.DoEvents()
        Dim Dateien As List(Of String) = frm_MusikSuche.MusikDateienSuchen(txt_Ordner.Text)

        btn_Start.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Cursor = Cursors.WaitCursor
        Dim Neu As Integer = 0, Vorhanden As Integer = 0, Ausgelassen As Integer = 0
        ' Maximum is at least 1, so an empty folder still gives a valid bar; with 40 files the
        ' loop sets 0 to 39 and the end sets 40.
        ProgressBarX1.Maximum = Math.Max(1, Dateien.Count)
        For i As Integer = 0 To Dateien.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            lbl_Status.Text = GBFF.TextMaxLaenge(Dateien(i), 70)
            ' A click on the close button handled during this call sets Abbrechen, which the next
            ' pass reads.
            My.Application.DoEvents()
            Dim Datei As String = frm_MusikSuche.InMusikordnerKopieren(Dateien(i))
            Dim istNeu As Boolean
            ' An empty result counts the file as skipped; otherwise istNeu separates new titles
            ' from ones already in the library, and only new titles are sent to iTunes.
            If frm_MusikSuche.DateiInBibliothek(Datei, 3, istNeu) = "" Then
                Ausgelassen += 1
            ElseIf istNeu Then
                Neu += 1
                If chk_iTunes.Checked Then frm_MusikSuche.ZuiTunesHinzufuegen(Datei)
            Else
                Vorhanden += 1
            End If
        Next
        ' Importiert adds up over repeated runs, so the dialog returns OK if any run brought in a
        ' new title.
        Importiert += Neu
        ProgressBarX1.Value = ProgressBarX1.Maximum
        Laeuft = False
        Cursor = Cursors.Default
        lbl_Status.Text = String.Format(LangTxt(9509), Neu, Vorhanden, Ausgelassen)
        btn_Schliessen.Text = LangTxt(9508)
        btn_Start.Enabled = True
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            DialogResult = If(Importiert > 0, DialogResult.OK, DialogResult.Cancel)
            Close()
        End If
    End Sub

    Private Sub frm_ExtPlatteImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            ' Closing is refused while importing; the loop stops at its next pass, and the user
            ' can then close.
            e.Cancel = True
        End If
    End Sub

End Class
