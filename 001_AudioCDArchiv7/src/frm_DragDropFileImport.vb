Imports System.IO

''' <summary>
''' Shows the music files of what was dropped onto the program (DDImport_Liste: files and folders,
''' folders with their subfolders). OK writes them to SessionTemp\FullFileList.lst, one path a line,
''' and returns OK; frmMain then opens frm_MusikSuche, which adds the listed files to the library.
''' </summary>
Public Class frm_DragDropFileImport
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Dateien As New List(Of String)

    Private Sub frm_DragDropFileImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = LangTxt(9500)
        btn_OK.Text = LangTxt(1751)
        btn_Abbrechen.Text = LangTxt(2)

        For Each Eintrag As Object In DDImport_Liste
            Dim Pfad As String = CStr(Eintrag)
            If Directory.Exists(Pfad) Then
                For Each Datei As String In frm_MusikSuche.MusikDateienSuchen(Pfad)
                    If Not Dateien.Contains(Datei) Then Dateien.Add(Datei)
                Next
            ElseIf File.Exists(Pfad) Then
                If Array.IndexOf(frm_MusikSuche.MusikEndungen, LCase(Mid(Path.GetExtension(Pfad), 2))) >= 0 AndAlso Not Dateien.Contains(Pfad) Then Dateien.Add(Pfad)
            End If
        Next

        With Grid1
            .BeginUpdate()
            .Cols.Count = 1
            .Cols.Fixed = 0
            .Cols(0).Caption = LangTxt(9516)
            .Rows.Count = Dateien.Count + 1
            For i As Integer = 0 To Dateien.Count - 1
                .SetData(i + 1, 0, Dateien(i))
            Next
            .Cols(0).Width = .ClientSize.Width - 4
            .EndUpdate()
        End With
        lbl_Info.Text = String.Format(LangTxt(9515), Dateien.Count)
        btn_OK.Enabled = Dateien.Count > 0
        CenterToParent()
    End Sub

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        Try
            GBFF.MakeDir(SessionTemp)
            File.WriteAllLines(SessionTemp & "FullFileList.lst", Dateien.ToArray, System.Text.Encoding.UTF8)
        Catch ex As Exception
            Exit Sub
        End Try
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
