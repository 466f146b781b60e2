' Manages the data-disc (MP3) part of the burn form: a folder tree and a file list built over the
' shared Arr_BrennListe. Each entry there holds eight "¦"-separated fields: the source path in
' field 2, the folder name in field 3, the duration in milliseconds in field 6 and the shown file
' name in field 7. Selecting a folder fills the file list with the entries whose field 3 equals
' the folder's text, and renames and removals write back to Arr_BrennListe by matching those same
' texts. Folder and file buttons follow the selection counts, and editing is switched on only by
' the rename buttons. tmr_DataKonverter converts one non-MP3 entry per round through
' AudioSoundRecorder1 and moves the wizard on when none is left.
Imports System.IO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree.Display
Imports AudioSoundRecorder
Imports System.Threading
Imports GB_Helper

Partial Public Class frm_Brennen
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Variablen"

#End Region

    Private Sub Tree_MP3_Ordner_AfterCellEdit(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree_MP3_Ordner.AfterCellEdit
        Dim x As Integer
        ' e.NewText is replaced so the node shows the cleaned name, while SelectedNode.Text below
        ' still holds the old one for matching.
        e.NewText = GBFF.ErstellDateiname(CType(e.NewText, String), 110, False, False, False)

        For x = 0 To Arr_BrennListe.Count - 1
            Dim tempArr() As String = Split(CType(Arr_BrennListe.Item(x), String), "¦")
            ' Every entry of the renamed folder (its field 3 is the node's old text) is rebuilt
            ' with the cleaned new text as field 3. The other seven fields are copied unchanged.
            If tempArr(3) = CType(Tree_MP3_Ordner.SelectedNode, DevComponents.AdvTree.Node).Text Then
                Arr_BrennListe.Item(x) = CType(tempArr(0) & "¦" & tempArr(1) & "¦" & tempArr(2) & "¦" & GBFF.ErstellDateiname(CType(e.NewText, String), 110, False, False, False) & "¦" & tempArr(4) & "¦" & tempArr(5) & "¦" & tempArr(6) & "¦" & tempArr(7), String)
            End If
        Next x

        ' After a folder edit, editing stays off until btn_Folder_Rename_Click switches it on
        ' again, so this handler is the only place it is switched off.
        Me.Tree_MP3_Ordner.CellEdit = False
    End Sub

    ''' <summary>
    ''' The file buttons are only switched off here, never on; while exactly one folder stays
    ''' selected, they keep whatever state the file-list handlers gave them.
    ''' </summary>
    Private Sub Tree_MP3_Ordner_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_MP3_Ordner.AfterNodeDeselect
        If CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 Then
            Me.btn_Folder_Remove.Enabled = True
            Me.btn_Folder_Rename.Enabled = True
        Else
            Me.btn_Folder_Remove.Enabled = False
            Me.btn_Folder_Rename.Enabled = False
            Me.btn_Datei_Remove.Enabled = False
            Me.btn_Datei_Rename.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the file list from scratch for the one selected folder. Columns and nodes are
    ''' cleared between BeginUpdate and EndUpdate, so the list is repainted once after the fill.
    ''' </summary>
    Private Sub Tree_MP3_Ordner_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_MP3_Ordner.AfterNodeSelect
        If CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 Then
            Me.btn_Folder_Remove.Enabled = True
            Me.btn_Folder_Rename.Enabled = True

            With Me.Tree_MP3_Dateien
                .BeginUpdate()

                CType(.Columns, System.Collections.CollectionBase).Clear()
                CType(.Nodes, System.Collections.CollectionBase).Clear()

                Dim col1 As New DevComponents.AdvTree.ColumnHeader
                Dim col2 As New DevComponents.AdvTree.ColumnHeader
                With col1
                    .Text = LangTxt(1501)
                    .Width.AutoSize = True
                End With
                With col2
                    .Text = LangTxt(1502)
                    .Width.AutoSize = True
                End With
                .Columns.Add(col1)
                .Columns.Add(col2)

                ' The two styles are shared by every node of this fill; setting them as both the
                ' normal and the selected style keeps names left-aligned and durations
                ' right-aligned while a row is selected.
                Dim eleStyLi As New ElementStyle()
                Dim eleStyRe As New ElementStyle()
                With eleStyLi
                    .TextAlignment = eStyleTextAlignment.Near
                End With
                With eleStyRe
                    .TextAlignment = eStyleTextAlignment.Far
                End With

                For k As Integer = 0 To Arr_BrennListe.Count - 1
                    Dim varArray() As String = Split(CType(Arr_BrennListe.Item(k), String), "¦")

                    ' Folder membership is only the text match of field 3, so two folders with the
                    ' same text would show the same files.
                    If varArray(3) = CType(Tree_MP3_Ordner.SelectedNode, DevComponents.AdvTree.Node).Text Then
                        Dim anode As New DevComponents.AdvTree.Node()

                        With anode
                            .Cells.Add(New DevComponents.AdvTree.Cell())
                            .Cells.Add(New DevComponents.AdvTree.Cell())

                            ' The fallback file name goes only into the local array and is not
                            ' written back to Arr_BrennListe; the handlers that match on the shown
                            ' text apply the same fallback.
                            If varArray(7) = "" Then varArray(7) = GBFF.FilenameOnly(varArray(2), False)

                            .Cells(0).Text = varArray(7)
                            ' Val yields 0 for a non-numeric field 6, so such a track shows the
                            ' zero duration.
                            .Cells(1).Text = MilliSekunden_zu_MinutenSekundenString(Val(varArray(6)))

                            .Cells(0).StyleNormal = eleStyLi
                            .Cells(1).StyleNormal = eleStyRe

                            .Cells(0).StyleSelected = eleStyLi
                            .Cells(1).StyleSelected = eleStyRe

                            ' The type is the last dot-separated part of the source path, so
                            ' "Live.Part.FLAC" gives "flac". Anything not listed below, mp3
                            ' included, gets the MP3 icon.
                            Dim tempArr() As String = Split(varArray(2), ".")
                            Dim tempDatTyp As String = Trim(LCase(tempArr(UBound(tempArr))))

                            Select Case tempDatTyp
                                Case "wma"
                                    .Image = My.Resources.Windows_Media_Player_16
                                Case "aac", "mp4", "m4a"
                                    .Image = My.Resources.iTunes_16
                                Case "ogg", "flac"
                                    .Image = My.Resources.Ogg_16
                                Case Else
                                    .Image = My.Resources.MP3_Datei_16
                            End Select

                        End With

                        Tree_MP3_Dateien.Nodes.Add(anode)
                    End If
                Next

                .Nodes.Sort()

                .EndUpdate()
            End With
        Else

            Me.btn_Folder_Remove.Enabled = False
            Me.btn_Folder_Rename.Enabled = False
            Me.btn_Datei_Remove.Enabled = False
            Me.btn_Datei_Rename.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' The extension to keep is taken from the node's old text, because the edited text has not yet
    ''' been written to the node.
    ''' </summary>
    Private Sub Tree_MP3_Dateien_AfterCellEdit(ByVal sender As Object, ByVal e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree_MP3_Dateien.AfterCellEdit
        Dim tempArr() As String = Split(Tree_MP3_Dateien.SelectedNode.Text, ".")
        Dim tempENDU As String = "." & Trim(LCase(tempArr(UBound(tempArr))))
        Dim tempFilename As String = GBFF.ErstellDateiname(CType(e.NewText, String), 110, False, False, False)

        ' Ensures the cleaned name ends in the old extension. With the old text "Song.MP3",
        ' tempENDU is ".mp3": a cleaned "Live" (4 characters, not shorter) whose last four
        ' characters "live" differ becomes "Live.mp3". A cleaned "x" is shorter and becomes
        ' "x.mp3", and "Live.MP3" is kept because its lowercased end matches.
        If Len(tempFilename) < Len(tempENDU) Then
            tempFilename += tempENDU
        Else
            If LCase(Trim(Microsoft.VisualBasic.Right(tempFilename, Len(tempENDU)))) <> tempENDU Then
                tempFilename += tempENDU
            End If
        End If
        If tempFilename <> e.NewText Then
            e.NewText = tempFilename
        End If

        'Ausgewählten Eintrag aktualisieren
        For i As Integer = 0 To Arr_BrennListe.Count - 1
            Dim varArray() As String = Split(CType(Arr_BrennListe.Item(i), String), "¦")

            ' The match uses SelectedNode.Text, so it only hits while that text still equals the
            ' stored field 7, or the file name from the path the tree shows for an empty one.
            If varArray(7) = "" Then varArray(7) = GBFF.FilenameOnly(varArray(2), False)
            ' Every entry in the selected folder whose name equals the old text is renamed, so two
            ' same-named files in one folder both take the new name.
            If CType(Tree_MP3_Ordner.SelectedNode, DevComponents.AdvTree.Node).Text = varArray(3) And varArray(7) = Tree_MP3_Dateien.SelectedNode.Text Then
                varArray(7) = tempFilename
                Arr_BrennListe.Item(i) = CType(varArray(0) & "¦" & varArray(1) & "¦" & varArray(2) & "¦" & varArray(3) & "¦" & varArray(4) & "¦" & varArray(5) & "¦" & varArray(6) & "¦" & varArray(7), String)
            End If
        Next

        ' Sorting is left to tmr_SortDateien_Tick, which runs after this handler has returned.
        Me.tmr_SortDateien.Enabled = True
    End Sub

    ''' <summary>
    ''' No selection disables both file buttons, one enables both, and several leave only removal
    ''' on, because renaming edits a single node.
    ''' </summary>
    Private Sub Tree_MP3_Dateien_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_MP3_Dateien.AfterNodeDeselect
        Select Case CType(Tree_MP3_Dateien.SelectedNodes, System.Collections.CollectionBase).Count
            Case 0
                Me.btn_Datei_Remove.Enabled = False
                Me.btn_Datei_Rename.Enabled = False
            Case 1
                Me.btn_Datei_Remove.Enabled = True
                Me.btn_Datei_Rename.Enabled = True
            Case Else
                Me.btn_Datei_Remove.Enabled = True
                Me.btn_Datei_Rename.Enabled = False
        End Select
    End Sub

    Private Sub Tree_MP3_Dateien_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_MP3_Dateien.AfterNodeSelect
        Select Case CType(Tree_MP3_Dateien.SelectedNodes, System.Collections.CollectionBase).Count
            Case 0
                Me.btn_Datei_Remove.Enabled = False
                Me.btn_Datei_Rename.Enabled = False
            Case 1
                Me.btn_Datei_Remove.Enabled = True
                Me.btn_Datei_Rename.Enabled = True
            Case Else
                Me.btn_Datei_Remove.Enabled = True
                Me.btn_Datei_Rename.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Focus goes to the tree and pending messages are processed before editing is enabled and
    ''' started on the selected node. A failing Focus call is ignored.
    ''' </summary>
    Private Sub btn_Folder_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Folder_Rename.Click
        If CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 Then
            Try
                Me.Tree_MP3_Ordner.Focus()
            Catch ex As Exception
            End Try

            My.Application.DoEvents()

            Me.Tree_MP3_Ordner.CellEdit = True
            Me.Tree_MP3_Ordner.SelectedNode.BeginEdit()
        End If
    End Sub

    ''' <summary>
    ''' Removes a folder as the set of entries whose field 3 equals its text. The node itself is not
    ''' removed from the tree here.
    ''' </summary>
    Private Sub btn_Folder_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Folder_Remove.Click
        ' AndAlso shows the confirmation dialog only when exactly one folder is selected, and the
        ' removal runs only on the Yes answer.
        If CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 AndAlso GBFunc.GBmsg(LangTxt(2092), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            Dim tmpArr As New ArrayList
            For i As Integer = 0 To Arr_BrennListe.Count - 1
                Dim cTemp() As String = Split(CType(Arr_BrennListe.Item(i), String), "¦")
                If cTemp(3) <> Tree_MP3_Ordner.SelectedNode.Text Then
                    tmpArr.Add(Arr_BrennListe.Item(i))
                End If
            Next
            ' The rebuild also drops every entry of other folders whose source file no longer
            ' exists, and the total size label is recalculated from the files kept.
            Arr_BrennListe = New ArrayList
            Dim sGroesse As Double = 0

            For j As Integer = 0 To tmpArr.Count - 1
                Dim cTemp() As String = Split(CType(tmpArr.Item(j), String), "¦")
                If File.Exists(cTemp(2)) Then
                    Arr_BrennListe.Add(tmpArr.Item(j))

                    sGroesse += GBFF.FileSize(cTemp(2))
                End If
            Next

            Me.lbl_GesGroesse.Text = FormatSpeicherplatz(sGroesse, "#")

            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btn_Datei_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Datei_Remove.Click
        ' And and AndAlso share one precedence level and bind left to right, so the dialog appears
        ' only when at least one file and exactly one folder are selected.
        If CType(Tree_MP3_Dateien.SelectedNodes, System.Collections.CollectionBase).Count > 0 And CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 AndAlso GBFunc.GBmsg(LangTxt(2093), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            Me.Cursor = Cursors.WaitCursor
            My.Application.DoEvents()

            ' Every entry, in all folders, is rewritten: an empty field 7 is filled with the file
            ' name from the path, and field 3 is cleaned with the same arguments as a folder
            ' rename. This lets the text comparison below match what the trees show.
            For i As Integer = 0 To Arr_BrennListe.Count - 1
                Dim cTemp() As String = Split(CType(Arr_BrennListe.Item(i), String), "¦")

                If cTemp(7) = "" Then cTemp(7) = GBFF.FilenameOnly(cTemp(2), False)
                Arr_BrennListe.Item(i) = CType(cTemp(0) & "¦" & cTemp(1) & "¦" & cTemp(2) & "¦" & GBFF.ErstellDateiname(cTemp(3), 110, False, False, False) & "¦" & cTemp(4) & "¦" & cTemp(5) & "¦" & cTemp(6) & "¦" & cTemp(7), String)
            Next

            ' Files are identified only by their shown text, so removal works on names rather than
            ' on entry numbers.
            Dim tmNames As New ArrayList
            For Each anode As Node In Tree_MP3_Dateien.Nodes
                If anode.IsSelected Then
                    tmNames.Add(anode.Text)
                End If
            Next

            Dim tmpArr As New ArrayList
            For i As Integer = 0 To Arr_BrennListe.Count - 1
                Dim cTemp() As String = Split(CType(Arr_BrennListe.Item(i), String), "¦")
                ' The empty Then branch drops entries that are in the selected folder and carry a
                ' selected name. All others are kept, including same-named files in other folders.
                If cTemp(3) = Tree_MP3_Ordner.SelectedNode.Text And tmNames.Contains(cTemp(7)) Then
                Else
                    tmpArr.Add(Arr_BrennListe.Item(i))
                End If
            Next

            ' Nodes are found again by text and removed from the list. A failing search or removal
            ' is ignored, and the next name is tried.
            For i As Integer = 0 To tmNames.Count - 1
                Dim delANode As Node = Nothing

                Try
                    delANode = Tree_MP3_Dateien.FindNodeByText(CType(tmNames.Item(i), String))
                Catch ex As Exception

                End Try

                If Not delANode Is Nothing Then
                    Try
                        Tree_MP3_Dateien.Nodes.Remove(delANode)
                    Catch ex As Exception

                    End Try
                End If
            Next

            ' This count is taken before the loop below drops entries whose source file is
            ' missing, so it can be larger than the final list.
            Old_MP3_TrackCount = tmpArr.Count
            Arr_BrennListe = New ArrayList
            Dim sGroesse As Double = 0

            For j As Integer = 0 To tmpArr.Count - 1
                Dim cTemp() As String = Split(CType(tmpArr.Item(j), String), "¦")
                If File.Exists(cTemp(2)) Then
                    Arr_BrennListe.Add(tmpArr.Item(j))

                    sGroesse += GBFF.FileSize(cTemp(2))
                End If
            Next

            Me.lbl_GesGroesse.Text = FormatSpeicherplatz(sGroesse, "#")

            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Renaming needs exactly one folder and one file selected. BeginEdit(0) opens the name cell,
    ''' not the duration cell.
    ''' </summary>
    Private Sub btn_Datei_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Datei_Rename.Click
        If CType(Tree_MP3_Ordner.SelectedNodes, System.Collections.CollectionBase).Count = 1 And CType(Tree_MP3_Dateien.SelectedNodes, System.Collections.CollectionBase).Count = 1 Then
            Try
                Me.Tree_MP3_Dateien.Focus()
            Catch ex As Exception
            End Try

            My.Application.DoEvents()

            Me.Tree_MP3_Dateien.CellEdit = True
            Me.Tree_MP3_Dateien.SelectedNode.BeginEdit(0)
        End If
    End Sub

    ''' <summary>
    ''' The timer disables itself first, so each start from a file rename causes a single sort.
    ''' </summary>
    Private Sub tmr_SortDateien_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_SortDateien.Tick
        Me.tmr_SortDateien.Enabled = False
        Me.Tree_MP3_Dateien.Nodes.Sort()
    End Sub

    ''' <summary>
    ''' Runs the conversion as a state machine over openPercent, exportPercent, istOeffnen and
    ''' istExport. A tick either starts the next track or advances the export of the current one.
    ''' </summary>
    Private Sub tmr_DataKonverter_Tick(sender As Object, e As EventArgs) Handles tmr_DataKonverter.Tick
        Dim neueTrackGefunden As Boolean = False
        Dim keinFortschrittGeaendert As Boolean = False

        ' Stall check: while a file is still opening with both percentages at 0, a time earlier
        ' than openStartTime or more than 19 units after it lets this tick start the next track.
        If openPercent = 0 And exportPercent = 0 And istOeffnen = True And istExport = False Then
            If GBFunc.TimeToSerialNow() < openStartTime Or GBFunc.TimeToSerialNow() - openStartTime > 19 Then
                keinFortschrittGeaendert = True
            End If
        End If

        ' And binds tighter than Or, so this branch runs when both stages report at least 100 and
        ' neither flag is set, or when the stall check fired.
        If openPercent >= 100 And exportPercent >= 100 And istOeffnen = False And istExport = False Or keinFortschrittGeaendert = True Then
            neueTrackGefunden = False
            ' Only the first entry whose path does not end in "mp3" is handled, and Exit For ends
            ' the search. Its path is then rewritten to the .mp3 target, so later ticks skip it
            ' and reach the next one.
            For i As Integer = 0 To Arr_BrennListe.Count - 1
                Dim cTemp() As String = Split(CType(Arr_BrennListe.Item(i), String), "¦")

                Dim sFilename As String = cTemp(2)
                Dim tTemp() As String = Split(sFilename, ".")
                Dim cDatTyp As String = Trim(LCase(tTemp(UBound(tTemp))))
                Select Case cDatTyp
                    Case "mp3"
                        Continue For
                    Case Else
                        ' Field 7 is assumed to end in the same extension as the source path. For
                        ' example, with "flac" and "Track.flac", Left keeps "Track." and the
                        ' result is "Track.mp3". An empty field 7 is the file name from the path.
                        If cTemp(7) = "" Then cTemp(7) = GBFF.FilenameOnly(sFilename, False)
                        cTemp(7) = Microsoft.VisualBasic.Left(cTemp(7), Len(cTemp(7)) - Len(cDatTyp)) & "mp3"
                End Select

                ' sTemp is the folder prefix for the converted files. If the name is already
                ' taken, random GUID names are tried until one does not exist.
                ExportFilename = sTemp & cTemp(7)
                If File.Exists(ExportFilename) Then
                    Do Until File.Exists(ExportFilename) = False
                        ExportFilename = sTemp & LCase(Guid.NewGuid.ToString) & ".mp3"
                    Loop
                End If

                Arr_BrennListe.Item(i) = CType(cTemp(0) & "¦" & cTemp(1) & "¦" & ExportFilename & "¦" & cTemp(3) & "¦" & cTemp(4) & "¦" & cTemp(5) & "¦" & cTemp(6) & "¦" & cTemp(7), String)
                currExportFileID = cTemp(1)

                neueTrackGefunden = True

                ' Overall progress is the entry's position in the list, so entry 2 of 8 gives 25.
                Me.ProgressBarX3.Value = CInt(i / Arr_BrennListe.Count * 100)

                ' Resets the state to opening, so the Else branch takes over on later ticks until
                ' the stages report completion.
                openPercent = 0
                exportPercent = 0

                istOeffnen = True
                istExport = False

                ' The previous sound is freed and the source is loaded with StartFromFile.
                ' openStartTime is set after the call, so the stall check counts from the start of
                ' the load.
                Me.AudioSoundRecorder1.RecordedSound.FreeMemory()
                Me.AudioSoundRecorder1.SetRecordingMode(CType(0, AudioSoundRecorder.enumRecordingModes))

                Dim lErrCode As AudioSoundRecorder.enumErrorCodes = Me.AudioSoundRecorder1.StartFromFile("", sFilename)

                openStartTime = GBFunc.TimeToSerialNow()

                ' A failed start is only written to the console, and the state stays in the
                ' opening phase set above.
                If lErrCode <> 0 Then
                    Console.WriteLine("STOPP!")
                End If

                Exit For
            Next

            ' No non-MP3 path is left, so the timer stops and the wizard goes to its next page.
            If Not neueTrackGefunden Then
                Me.tmr_DataKonverter.Enabled = False
                Me.Wizard1.NavigateNext()
                Exit Sub
            End If
        Else
            ' The track bar shows the mean of both stages, so opening at 100 and export at 40 give
            ' 70.
            Me.ProgressBarX4.Value = CInt((openPercent + exportPercent) / 2)

            ' The export starts once opening is no longer flagged, openPercent is 100 and the
            ' export has not begun; setting istExport first prevents a second request on later
            ' ticks.
            If istOeffnen = False And istExport = False Then
                If openPercent = 100 And exportPercent = 0 Then
                    istExport = True
                    Try
                        ' Any file already at the target path is deleted before the export writes
                        ' there, and a failed deletion is ignored.
                        File.Delete(ExportFilename)
                    Catch ex As Exception
                    End Try
                    Console.WriteLine(Me.AudioSoundRecorder1.RecordedSound.GetDuration())

                    ' A nonzero result from the request marks the export as finished, so the next
                    ' tick meets the start condition and moves to the next track.
                    If Me.AudioSoundRecorder1.RecordedSound.RequestExportToFile(44100, 2, 16, 0, -1, ExportFilename) <> 0 Then
                        exportPercent = 100
                        istExport = False
                    End If
                End If
            End If
        End If
    End Sub

    ' Music files dropped from the file manager onto the data disc's folder tree or file list are
    ' taken into the compilation, as the audio track list takes its drops: the drop only notes
    ' them, tmr_AfterMP3FileDrag adds them once the drop is over, and tmr_WatchDataTracklist then
    ' rebuilds the trees. They go to the folder they were dropped on (the folder tree) or the
    ' selected folder (the file list), else to a folder named after their album as in the areas.
    Private MP3DropDateien As New ArrayList
    ''' <summary>
    ''' An empty value means no target folder, so each file's album tag names its folder.
    ''' </summary>
    Private MP3DropOrdner As String = ""

    ''' <summary>
    ''' Shared by both trees: only file-manager drops get the Copy effect. For other data the Effect
    ''' is left as the event supplied it.
    ''' </summary>
    Private Sub Tree_MP3_Ordner_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree_MP3_Ordner.DragOver, Tree_MP3_Dateien.DragOver
        isDragMP3Datei = e.Data.GetDataPresent(DataFormats.FileDrop)
        If isDragMP3Datei Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Tree_MP3_Ordner_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree_MP3_Ordner.DragDrop
        ' The drop position arrives in screen coordinates and is converted to the tree's client
        ' coordinates. A drop that misses every node passes "", so album tags decide.
        Dim p As Point = Tree_MP3_Ordner.PointToClient(New Point(e.X, e.Y))
        Dim n As Node = Tree_MP3_Ordner.GetNodeAt(p.X, p.Y)
        MP3DateienAufnehmen(e, If(n Is Nothing, "", n.Text))
    End Sub

    Private Sub Tree_MP3_Dateien_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Tree_MP3_Dateien.DragDrop
        MP3DateienAufnehmen(e, If(Tree_MP3_Ordner.SelectedNode Is Nothing, "", Tree_MP3_Ordner.SelectedNode.Text))
    End Sub

    ''' <summary>
    ''' Only records the dropped paths and the target folder and starts the one-shot timer. The
    ''' files are read in tmr_AfterMP3FileDrag_Tick, after this handler returns.
    ''' </summary>
    Private Sub MP3DateienAufnehmen(ByVal e As System.Windows.Forms.DragEventArgs, ByVal Ordner As String)
        isDragMP3Datei = False
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
        MP3DropDateien = New ArrayList(CType(e.Data.GetData(DataFormats.FileDrop), String()))
        MP3DropOrdner = Ordner
        tmr_AfterMP3FileDrag.Enabled = True
    End Sub

    ''' <summary>
    ''' The timer disables itself first, so each drop is processed once.
    ''' </summary>
    Private Sub tmr_AfterMP3FileDrag_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr_AfterMP3FileDrag.Tick
        tmr_AfterMP3FileDrag.Enabled = False

        Dim Dateien As New List(Of String)
        For Each Pfad As String In MP3DropDateien
            ' Folders are searched recursively through frm_MusikSuche. Single files are kept only
            ' if their extension, without the dot and lowercased, is in MusikEndungen; for example
            ' "Song.FLAC" is checked as "flac".
            If Directory.Exists(Pfad) Then
                Dateien.AddRange(frm_MusikSuche.MusikDateienSuchen(Pfad))
            ElseIf File.Exists(Pfad) AndAlso Array.IndexOf(frm_MusikSuche.MusikEndungen, LCase(Mid(Path.GetExtension(Pfad), 2))) >= 0 Then
                Dateien.Add(Pfad)
            End If
        Next
        ' The list is emptied, so paths from this drop are not processed again.
        MP3DropDateien = New ArrayList

        ' The shared AudioGenie2 instance is created on first use and reused afterwards.
        If mod_iTunes.AGenie Is Nothing Then mod_iTunes.AGenie = New AudioGenie2
        For Each WIF As String In Dateien
            Dim Album, Interpret, Titel, Dauer As String
            With mod_iTunes.AGenie
                .AUDIOAnalyzeFile(WIF)
                Album = Trim(.AUDIOAlbum)
                Interpret = Trim(.AUDIOArtist)
                Titel = Trim(.AUDIOTitle)
                ' The duration in milliseconds becomes a plain digit string with at least one
                ' digit, so a zero duration gives "0".
                Dauer = Format(.AUDIOGetDurationMillis, "#################0")
            End With
            ' The folder name comes from the drop target first, then from the album tag, then from
            ' "unbekannt". It is cleaned with a limit of 61, where renames use 110.
            If MP3DropOrdner <> "" Then Album = MP3DropOrdner
            If Album = "" Then Album = "unbekannt"
            Album = GBFF.ErstellDateiname(Album, 61, False, False, False)
            ' Field 0 is the new list length, padded to nine digits, so 41 existing entries give
            ' "000000042". Field 1 stays empty, and field 7 starts as the file name from the path.
            Arr_BrennListe.Add(Format(Arr_BrennListe.Count + 1, "000000000") & "¦" & "" & "¦" & WIF & "¦" & Album & "¦" & Interpret & "¦" & Titel & "¦" & Dauer & "¦" & GBFF.FilenameOnly(WIF, False))
        Next
    End Sub
End Class
