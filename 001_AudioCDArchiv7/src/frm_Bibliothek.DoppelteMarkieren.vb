' Event handlers for the library form: the music search dialog, mirrored button enabled states,
' grid reload, opening the folder label's text, resizing and marking duplicates. The duplicate
' marker walks the grid's node rows, selects every child row under each node, then deselects the
' one with the highest bitrate. During that bulk change the shared ignoreGridSelChange flag holds
' off selection handling, and GridSelectionChange then runs once.
Imports Declarations
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "Sortieren der Titel-Liste"
#End Region

    Sub btn_MusikSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikSuchen.Click
        Dim frm As Form = New frm_MusikSuche
        frm.ShowDialog(Me)
        Try
            frm.Dispose()
        Catch ex As Exception

        End Try
        ' The modal search dialog has closed by now, so the tree is reloaded through the refresh
        ' button's handler.
        btn_RefreshTree_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Play_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Play.EnabledChanged
        btn_LyricEditieren.Enabled = btn_Play.Enabled
        btn_Play_Top.Enabled = btn_Play.Enabled
        ' The ribbon layout is recalculated so it reflects the new enabled states.
        RibbonBar_Play.RecalcLayout()
    End Sub

    Private Sub btn_ListeNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeNeuLaden.Click
        FillGrid()
    End Sub

    Private Sub lbl_OrdnerInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_OrdnerInfo.Click
        If lbl_OrdnerInfo.Text <> "" Then
            Try
                System.Diagnostics.Process.Start(lbl_OrdnerInfo.Text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_DoppelteMarkieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DoppelteMarkieren.Click
        Dim startzeile As Integer
        Dim maxwert As Integer
        Dim maxrow As Integer
        Dim ende As Integer
        Dim i As Integer
        Dim k As Integer

        Cursor = Cursors.WaitCursor
        My.Application.DoEvents()


        ' Suppresses per-row selection handling while many rows are selected. Reset and followed
        ' by one GridSelectionChange call.
        ignoreGridSelChange = True
        With Grid1
            .BeginUpdate()
            Dim itext As Integer = getColNoFromName("BITRATE")
            For i = 1 To .Rows.Count - 1
                If .Rows(i).IsNode Then
                    startzeile = i + 1
                    ende = startzeile
                    ' Finds the group's last child row by scanning to the next node row or the
                    ' grid end, at most 10000 rows ahead.
                    For k = startzeile To (startzeile + 9999)
                        If k = .Rows.Count Then
                            ende = k - 1
                            Exit For
                        Else
                            If .Rows(k).IsNode Then
                                ende = k - 1
                                Exit For
                            End If
                        End If
                    Next k
                    maxwert = 0
                    maxrow = 0
                    For k = startzeile To ende
                        ' Advancing i here makes the outer loop skip the child rows just handled.
                        i += 1
                        If Val(.GetData(k, itext)) > maxwert Then
                            maxwert = CInt(Val(.GetData(k, itext)))
                            maxrow = k
                        End If
                        .Rows(k).Selected = True
                    Next
                    ' Only a strictly greater value wins, so for bitrates 128, 320, 320 the first
                    ' 320 row stays unselected. If no row is above 0, maxrow stays 0 and the whole
                    ' group stays selected.
                    .Rows(maxrow).Selected = False
                End If
            Next
            .EndUpdate()
        End With
        ignoreGridSelChange = False
        GridSelectionChange()
        Cursor = Cursors.Default
    End Sub

    Private Sub frm_Bibliothek_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If Me.WindowState = FormWindowState.Maximized Then
            ' Each panel goes to one sixth of the form size, e.g. 1200x900 gives (200,150).
            Panel_LangeListeLaden.Location = New Point(CType((Me.Width / 6), Integer), CType((Me.Height / 6), Integer))
            Panel_VieleLoeschen.Location = New Point(CType((Me.Width / 6), Integer), CType((Me.Height / 6), Integer))
            Panel_AenderungenUebernehmen.Location = New Point(CType((Me.Width / 6), Integer), CType((Me.Height / 6), Integer))
            checkRibbonsWidth()
            checkCellImages()
        End If
    End Sub

    Private Sub btn_TagKorrektur_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TagKorrektur.EnabledChanged
        For Each item As DevComponents.DotNetBar.ButtonItem In btn_TagKorrektur.SubItems
            item.Enabled = btn_TagKorrektur.Enabled
        Next
    End Sub

End Class
