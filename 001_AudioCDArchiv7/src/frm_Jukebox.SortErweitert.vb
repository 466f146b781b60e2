' Handles the jukebox form's ribbon and label events: it opens the extended-sort dialog and
' refills the grid only on OK, reloads the grid on demand, opens the folder shown in a label, and
' copies the enabled state of the play and tag-correction buttons onto their dependent buttons.
Imports AudioDjStudio
Imports WMPLib

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Ribbonbar"

    Private Sub btn_SortErweitert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SortErweitert.Click
        Dim sort As Form = New frm_SortErweitert
        ' A cancelled dialog leaves the grid unchanged.
        If sort.ShowDialog(Me) = DialogResult.OK Then
            FillGrid()
        End If
        Try
            ' A form shown with ShowDialog is not disposed on close, so it is disposed here; any
            ' error is ignored.
            sort.Dispose()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btn_Play_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Play.EnabledChanged
        btn_LyricEditieren.Enabled = btn_Play.Enabled
        btn_Play_Top.Enabled = btn_Play.Enabled
        ' Recalculates the ribbon bar's layout after the enabled states change.
        RibbonBar_Play.RecalcLayout()

    End Sub

#End Region

    Private Sub btn_ListeNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeNeuLaden.Click
        FillGrid()
    End Sub
    Private Sub lbl_OrdnerInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo2.Click
        ' Empty text skips the launch; Process.Start hands the path to the shell, and any failure
        ' is swallowed.
        If Not lbl_OrdnerInfo2.Text = "" Then
            Try
                System.Diagnostics.Process.Start(lbl_OrdnerInfo2.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub btn_TagKorrektur_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TagKorrektur.EnabledChanged
        Dim btn As DevComponents.DotNetBar.ButtonItem
        ' Each subitem is typed as ButtonItem, so every subitem must be one.
        For Each btn In btn_TagKorrektur.SubItems
            btn.Enabled = btn_TagKorrektur.Enabled
        Next
    End Sub
End Class
