' Handles the printing and list-export controls of the CD form. The EnabledChanged handlers copy
' each print button's state onto its duplicate button and then recompute the top print button,
' which is enabled whenever any of three print buttons is. Each export handler asks for a target
' file through a save dialog that starts in the recent export folder, then calls ListeExportieren
' with that path and a flag for whether titles are included. recursiveKategorien fills ArrKateID
' and ArrKateName with each category node's name and readable path.
Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The duplicate button follows this one, and the top print button is recomputed because it
    ''' depends on this state.
    ''' </summary>
    Private Sub btn_Drucken_AufgelisteteTitel_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Drucken_AufgelisteteTitel.EnabledChanged
        btn_Drucken_AufgelisteteTitel2.Enabled = btn_Drucken_AufgelisteteTitel.Enabled
        chek_btn_DruckerTop_enable()
    End Sub

    Private Sub btn_Drucken_MarkierteTitel_EnabledChanged(sender As Object, e As System.EventArgs) Handles btn_Drucken_MarkierteTitel.EnabledChanged
        btn_Drucken_MarkierteTitel2.Enabled = btn_Drucken_MarkierteTitel.Enabled
        chek_btn_DruckerTop_enable()
    End Sub

    ''' <summary>
    ''' Each EnabledChanged handler here calls this so the top button reflects the newest change.
    ''' </summary>
    Private Sub chek_btn_DruckerTop_enable()
        btn_DruckerTop.Enabled = btn_Coverbild_Drucken.Enabled Or btn_Drucken_AufgelisteteTitel.Enabled Or btn_Drucken_MarkierteTitel.Enabled
    End Sub

    Private Sub btn_Export_CDs_ohne_Titel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Export_CDs_ohne_Titel.Click
        'Liste in Datei ausgeben, ohne Titel
        Dim sfd As New SaveFileDialog
        With sfd
            .CheckPathExists = True
            .FileName = ""
            .Filter = "Microsoft Excel 2007 (*.xlsx)|*.xlsx|Microsoft Excel 2003 (*.xls)|*.xls|" & LangTxt(1555) & " (*.txt)|*.txt"
            .OverwritePrompt = True
            .InitialDirectory = CUsettings.RecentExportListFolder
            .Title = "Liste exportieren..."
            ' The chosen file goes to ListeExportieren with False, so titles are left out; on
            ' cancel nothing is exported.
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                .InitialDirectory = GBFF.FolderNameFromFilename(.FileName)
                ListeExportieren(.FileName, False)
            End If
        End With
    End Sub

    Private Sub btn_Export_CDs_mit_Titel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Export_CDs_mit_Titel.Click
        'Liste in Datei ausgeben, mit Titel
        Dim sfd As New SaveFileDialog
        With sfd
            .CheckPathExists = True
            .FileName = ""
            .Filter = "Microsoft Excel 2007 (*.xlsx)|*.xlsx|Microsoft Excel 2003 (*.xls)|*.xls|" & LangTxt(1555) & " (*.txt)|*.txt"
            .OverwritePrompt = True
            .InitialDirectory = CUsettings.RecentExportListFolder
            .Title = "Liste exportieren..."
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                .InitialDirectory = GBFF.FolderNameFromFilename(.FileName)
                ' True makes ListeExportieren include the titles; otherwise this matches the
                ' export without titles.
                ListeExportieren(.FileName, True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Walks PN's descendants depth-first, each parent before its children; PN itself is not added.
    ''' An exception ends the walk silently.
    ''' </summary>
    Private Sub recursiveKategorien(ByVal PN As DevComponents.AdvTree.Node)
        Try
            For Each N As DevComponents.AdvTree.Node In PN.Nodes
                ArrKateID.Add(N.Name)
                ' Drops the root label plus one separator character: a 10-character path whose
                ' root label has 5 characters keeps its last 10 - 5 - 1 = 4 characters.
                Dim Str As String = Microsoft.VisualBasic.Right(N.FullPath, Len(N.FullPath) - Len(LangTxt(1471)) - 1)
                Str = Replace(Str, "<b>", "")
                Str = Replace(Str, "</b>", "")
                ' Spaces around each separator make the stored path easier to read.
                Str = Replace(Str, Me.Tree_Kategorien.PathSeparator, " " & Me.Tree_Kategorien.PathSeparator & " ")
                ArrKateName.Add(Str)
                recursiveKategorien(N)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btn_Export_SimpleList_Click(sender As System.Object, e As System.EventArgs) Handles btn_Export_SimpleList.Click
        'Einfache Liste als Text ausgeben, ohne Titel
        Dim sfd As New SaveFileDialog
        With sfd
            .CheckPathExists = True
            .FileName = ""
            ' Only text output is offered here, yet the call matches the export without titles.
            .Filter = LangTxt(1555) & " (*.txt)|*.txt"
            .OverwritePrompt = True
            .InitialDirectory = CUsettings.RecentExportListFolder
            .Title = "Liste exportieren..."
            If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                .InitialDirectory = GBFF.FolderNameFromFilename(.FileName)
                ListeExportieren(.FileName, False)
            End If
        End With
    End Sub


End Class
