' Event handlers on the player form that refresh the grid and keep related controls in step.
' FillGrid rebuilds the list after the extended-sort dialog confirms or on demand. Other handlers
' copy a button's Enabled state to related items, open the folder shown in a label, and move
' overlay panels when the window is maximized.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports TagLib
Imports TagLib.Id3v2
Imports System.Text.Encoding
Imports WMPLib
Imports Microsoft.WindowsAPICodePack.Shell
Imports Microsoft.WindowsAPICodePack.Shell.PropertySystem
Imports C1.Win.C1FlexGrid
Imports AudioSoundEditor
Imports AudioDjStudio
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Imaging
Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

    Private Sub btn_SortErweitert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SortErweitert.Click
        Dim frm As Form = New frm_SortErweitert
        ' The grid is refilled only on OK, so cancelling keeps the current list.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            FillGrid()
        End If
        ' Dispose runs whatever the result, and any exception it raises is ignored.
        Try
            frm.Dispose()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub btn_Play_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Play.EnabledChanged
        btn_LyricEditieren.Enabled = btn_Play.Enabled
        btn_Play_Top.Enabled = btn_Play.Enabled
        Me.RibbonBar_Play.RecalcLayout()
    End Sub


    Private Sub btn_ListeNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeNeuLaden.Click

        FillGrid()

    End Sub
    Private Sub lbl_OrdnerInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo.Click
        If lbl_OrdnerInfo.Text <> "" Then
            Try
                ' The label text is handed to the shell unchanged, and any failure is ignored.
                System.Diagnostics.Process.Start(lbl_OrdnerInfo.Text)
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub frm_Bibliothek_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Panels move only when the form is maximized; other resizes leave them in place.
        If Me.WindowState = FormWindowState.Maximized Then

            ' The Double from Width / 6 is converted to Integer, so a 1200 px form puts x at 200.
            Panel_LangeListeLaden.Location = New Point(Me.Width / 6, Me.Height / 6)
            Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
            Panel_AenderungenUebernehmen.Location = New Point(Me.Width / 6, Me.Height / 6)
            checkRibbonsWidth()
            checkCellImages()

        End If
    End Sub


    Private Sub btn_TagKorrektur_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TagKorrektur.EnabledChanged
        For Each it As DevComponents.DotNetBar.ButtonItem In btn_TagKorrektur.SubItems
            it.Enabled = btn_TagKorrektur.Enabled
        Next
    End Sub

End Class
