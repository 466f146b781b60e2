Imports System.IO
Imports System.Data.OleDb
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB

''' <summary>
''' Imports titles from a connected iPod: it lists the iPod's titles whose artist and title are not in
''' the library; the chosen ones are copied off the iPod (IPodFileExporter), placed in the music folder
''' after the settings' templates, added to the library and, on request, to iTunes.
''' </summary>
Public Class frm_iPodImport
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The devices are kept in the same order as the cbo_iPod items, so the combo's SelectedIndex
    ''' is also the index into this list.
    ''' </summary>
    Private iPods As New List(Of IPod)
    ''' <summary>
    ''' Grid row i + 1 shows Titel(i), because row 0 is the caption row.
    ''' </summary>
    Private Titel As New List(Of Track)
    ''' <summary>
    ''' Set by the close button or by closing the form. It is checked before each title, so a cancel
    ''' takes effect between titles, not during a copy.
    ''' </summary>
    Private Abbrechen As Boolean
    Private Laeuft As Boolean
    ''' <summary>Number of titles imported while the dialog is open.</summary>
    Friend Importiert As Integer

    Private Sub frm_iPodImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9600)
        lbl_Info.Text = LangTxt(9601)
        chk_iTunes.Text = LangTxt(9504)
        btn_Start.Text = LangTxt(9507)
        btn_Schliessen.Text = LangTxt(9508)
        chk_iTunes.Enabled = avail_iTunes And Not CUsettings.deaktivieren_iTunes
        ' The iTunes option starts checked only when the owner is frm_iTunes and iTunes is
        ' available and not deactivated.
        chk_iTunes.Checked = chk_iTunes.Enabled And TypeOf Owner Is frm_iTunes
        With Grid1
            .Cols.Count = 3
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(1417)
            .Cols(1).Caption = LangTxt(1501)
            .Cols(2).Caption = LangTxt(1418)
            .Cols(0).Width = 160 : .Cols(1).Width = 200 : .Cols(2).Width = 160
        End With
        ' If the device enumeration throws, iPods stays empty, which leads to the status message
        ' and the disabled start button below.
        Try
            iPods = IPod.GetAllConnectedIPods()
        Catch ex As Exception
        End Try
        For Each p As IPod In iPods
            cbo_iPod.Items.Add(p.FileSystem.Name)
        Next
        If cbo_iPod.Items.Count > 0 Then
            cbo_iPod.SelectedIndex = 0
        Else
            lbl_Status.Text = LangTxt(9565)
            btn_Start.Enabled = False
        End If
        CenterToParent()
    End Sub

    Private Sub cbo_iPod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_iPod.SelectedIndexChanged
        TitelListen()
    End Sub

    ''' <summary>The titles of the chosen iPod that the library does not have yet, all selected.</summary>
    Private Sub TitelListen()
        Titel.Clear()
        If cbo_iPod.SelectedIndex < 0 Then Exit Sub
        Dim conn As New OleDbConnection(oConnConStr)
        ' One command is reused for every track. Its parameters are cleared and added again each
        ' time, Artist first and then Title, because OleDb binds the ? marks by position.
        Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM Musik_Dateien WHERE Artist=? AND Title=?", conn)
        conn.Open()
        For Each t As Track In iPods(cbo_iPod.SelectedIndex).Tracks
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(Trim(t.Artist), True, 255, False))
            cmd.Parameters.AddWithValue("?", Remove_Sonderzeichen(Trim(t.Title), True, 255, False))
            Dim Anzahl As Integer = 0
            Try
                ' A failing query leaves Anzahl at 0, so that track is listed as missing.
                Anzahl = CInt(Val(cmd.ExecuteScalar()))
            Catch ex As Exception
            End Try
            If Anzahl = 0 Then Titel.Add(t)
        Next
        conn.Close()
        conn.Dispose()
        ' One extra row for the caption. For example, 3 new titles give 4 grid rows.
        Grid1.Rows.Count = Titel.Count + 1
        For i As Integer = 0 To Titel.Count - 1
            Grid1.SetData(i + 1, 0, Titel(i).Artist)
            Grid1.SetData(i + 1, 1, Titel(i).Title)
            Grid1.SetData(i + 1, 2, Titel(i).Album)
            ' Every row starts selected, so Start imports all titles unless the user deselects
            ' some.
            Grid1.Rows(i + 1).Selected = True
        Next
        btn_Start.Enabled = Titel.Count > 0
    End Sub

    Friend Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click
        Dim Gewaehlt As New List(Of Track)
        For i As Integer = 1 To Grid1.Rows.Count - 1
            If Grid1.Rows(i).Selected Then Gewaehlt.Add(Titel(i - 1))
        Next
        If Gewaehlt.Count = 0 Then Exit Sub
        btn_Start.Enabled = False
        cbo_iPod.Enabled = False
        btn_Schliessen.Text = LangTxt(2)
        Laeuft = True
        Abbrechen = False
        Cursor = Cursors.WaitCursor
        ProgressBarX1.Maximum = Gewaehlt.Count

        Dim TempOrdner As String = SessionTemp & "iPodImport\"
        GBFF.MakeDir(TempOrdner)
        Dim Export As New SharePodLib.Export.IPodFileExporter(iPods(cbo_iPod.SelectedIndex))
        For i As Integer = 0 To Gewaehlt.Count - 1
            If Abbrechen Then Exit For
            ProgressBarX1.Value = i
            lbl_Status.Text = Gewaehlt(i).Artist & " - " & Gewaehlt(i).Title
            ' The loop runs on the UI thread. DoEvents lets a click on the close button set
            ' Abbrechen.
            My.Application.DoEvents()
            ' One track per PerformCopy keeps progress and cancelling per title.
            Export.SetTracksToCopy(New List(Of Track) From {Gewaehlt(i)})
            ' Each copy is named "[Artist] - [Title]" in the temp folder, and an existing file of
            ' that name is overwritten.
            Dim Ergebnis As SharePodLib.Export.IPodFileExporterResult = Export.PerformCopy(TempOrdner, "[Artist] - [Title]", Nothing, SharePodLib.Export.IPodFileExporter.FilenameCollisionBehavior.Overwrite)
            For Each Kopie As String In Ergebnis.TracksCopied.Values
                Dim Datei As String = frm_MusikSuche.InMusikordnerKopieren(Kopie)
                Dim istNeu As Boolean
                ' A title is counted, and optionally sent to iTunes, only when DateiInBibliothek
                ' returns a non-empty result and reports the file as new.
                If frm_MusikSuche.DateiInBibliothek(Datei, 3, istNeu) <> "" AndAlso istNeu Then
                    Importiert += 1
                    If chk_iTunes.Checked Then frm_MusikSuche.ZuiTunesHinzufuegen(Datei)
                End If
                ' The copy off the iPod is removed once the file has its place in the music folder.
                If Datei <> Kopie Then
                    Try
                        File.Delete(Kopie)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Next
        ' The bar is shown full even after a cancel.
        ProgressBarX1.Value = ProgressBarX1.Maximum
        Laeuft = False
        Cursor = Cursors.Default
        ' Importiert adds up over every run while the dialog stays open.
        lbl_Status.Text = String.Format(LangTxt(9603), Importiert)
        btn_Schliessen.Text = LangTxt(9508)
        cbo_iPod.Enabled = True
        ' Listing again drops the titles just added, because the library now contains their artist
        ' and title.
        TitelListen()
    End Sub

    Private Sub btn_Schliessen_Click(sender As Object, e As EventArgs) Handles btn_Schliessen.Click
        If Laeuft Then
            Abbrechen = True
        Else
            ' OK tells the caller that at least one title was imported.
            DialogResult = If(Importiert > 0, DialogResult.OK, DialogResult.Cancel)
            Close()
        End If
    End Sub

    Private Sub frm_iPodImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Laeuft Then
            Abbrechen = True
            ' The form stays open while importing. The loop stops after the current title, and the
            ' user must close the dialog again.
            e.Cancel = True
        End If
    End Sub

End Class
