' Handles the category tree of the CD form: creating, renaming and moving categories, and dropping
' selected CDs onto category, rating or genre nodes. Each change is written to the database
' through a short-lived OleDb connection before the tree node is added, renamed or moved. A move
' fails the same way: the tree is left untouched. Dragging uses shared form state: KMD_X/KMD_Y
' from mouse-down, the isDrag_Kate/isDrag_CD flags and Arr_Alle_Kates. Arr_Alle_Kates is filled
' when a category drag starts and read by Kate_DragStyle_Zurucksetzen to clear highlights.
' Category nodes are recognised by a "k-" name prefix; KATEROOT, KATEOHNE, WERTUNG_ and GENRE_
' nodes are special targets.
Imports System.IO
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.WP_Module1

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form


#Region "TreeControl functions"
    ''' <summary>
    ''' Creates a category with a "k-" plus lower-case GUID key and the default name from
    ''' LangTxt(1490). It goes under the single selected category, or under KATEROOT otherwise. It
    ''' then adds the node and opens its name cell for editing.
    ''' </summary>
    Private Sub btn_Kate_Neu_Click(sender As Object, e As EventArgs) Handles btn_Kate_Neu.Click
        Dim CDPräfix As String = "k-"
        Dim g As System.Guid
        g = System.Guid.NewGuid()
        Dim KateID As String = CDPräfix & LCase(g.ToString)
        Dim KateName As String = LangTxt(1490)
        Dim SelKBoxParentNode As String = "KATEROOT"

        ' Only one selected node whose name has the "k-" prefix becomes the parent. Several
        ' selected nodes, or a special node such as KATEOHNE or a WERTUNG_ node, fall back to
        ' KATEROOT.
        If Tree_Kategorien.SelectedNodes.Count = 1 Then
            Dim TagString = Tree_Kategorien.SelectedNode.Name

            If Len(TagString) > 2 Then
                If Strings.Left(TagString, 2) = "k-" Then
                    SelKBoxParentNode = TagString
                End If
            End If
        End If


        Dim Parent As DevComponents.AdvTree.Node = Tree_Kategorien.FindNodeByName("KATEROOT")
        If SelKBoxParentNode <> "KATEROOT" Then Parent = Tree_Kategorien.SelectedNode

        Dim oConn As New OleDb.OleDbConnection(oConnConStr)
        Dim oCmd As New OleDb.OleDbCommand
        oCmd.Connection = oConn
        ' OleDb binds "?" placeholders by position, so the three AddWithValue calls below must
        ' stay in the order KateID, ParentID, KateName. The numeric row ID is concatenated from
        ' DB.NeueDBID rather than bound.
        oCmd.CommandText = "INSERT INTO Kategorien (ID, KateID, ParentID, KateName, Notiz) VALUES (" & DB.NeueDBID(DBTabelle.Kategorien) & ", ?, ?, ?, '')"
        oCmd.Parameters.AddWithValue("@KateID", KateID)
        oCmd.Parameters.AddWithValue("@ParentID", Parent.Name)
        oCmd.Parameters.AddWithValue("@KateName", Remove_Sonderzeichen(KateName, True, 250, False))
        oConn.Open()

        ' If the insert fails, the method leaves before any node is created, so tree and table
        ' never disagree.
        Try
            oCmd.ExecuteNonQuery()
        Catch ex As Exception
            oConn.Close()
            oConn.Dispose()
            Exit Sub
        End Try
        oConn.Close()
        oConn.Dispose()

        ' Cell 0 holds the name and cell 1 the CD count, which starts as "(-)". The node Name is
        ' the KateID, which the edit, drag and drop handlers look up with FindNodeByName.
        Dim newNode As New DevComponents.AdvTree.Node
        With newNode
            .Cells.Add(New DevComponents.AdvTree.Cell)
            .Cells.Add(New DevComponents.AdvTree.Cell)
            .Name = KateID
            .Cells.Item(0).Text = KateName
            .Cells.Item(1).Text = "(-)"
            .Cells.Item(0).StyleNormal = KateCS1
            .Cells.Item(1).StyleNormal = KateCS2
            .Image = My.Resources.Kategorie_16
            .TagString = "KateID='" & KateID & "'"
            .ContextMenu = mnu_Kategorien
        End With
        Parent.Nodes.Add(newNode)
        Parent.Expanded = True
        Tree_Kategorien.SelectedNode = Tree_Kategorien.FindNodeByName(KateID)
        Tree_Kategorien.Focus()

        ' Lets pending selection and focus messages be handled before editing starts on the newly
        ' selected node.
        My.Application.DoEvents()

        ' Editing cell 0 is permitted by Tree_Kategorien_BeforeCellEdit because the node name
        ' starts with "k-". The new name is saved in Tree_Kategorien_AfterCellEdit.
        Tree_Kategorien.SelectedNode.BeginEdit(0)
    End Sub
    Private Sub mnu_Kate_Neu_Click(sender As Object, e As EventArgs) Handles mnu_Kate_Neu.Click
        btn_Kate_Neu_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Saves a renamed category under its KateID (the node Name) and then rebuilds the category
    ''' array. Unchanged text and cancelled edits are skipped.
    ''' </summary>
    Private Sub Tree_Kategorien_AfterCellEdit(sender As Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree_Kategorien.AfterCellEdit
        If e.Cancel = True Then Exit Sub
        If e.NewText <> Tree_Kategorien.SelectedNode.Text Then
            Console.WriteLine(Tree_Kategorien.SelectedNode.Name.ToString & " -> " & e.NewText)

            Dim oConn As New OleDb.OleDbConnection(oConnConStr)
            Dim oCmd As New OleDb.OleDbCommand
            oCmd.Connection = oConn
            oCmd.CommandText = "Update Kategorien SET KateName=? WHERE KateID=?"
            oCmd.Parameters.AddWithValue("@KateName", Remove_Sonderzeichen(e.NewText, True, 250, False))
            oCmd.Parameters.AddWithValue("@KateID", Tree_Kategorien.SelectedNode.Name)
            oConn.Open()

            Try
                oCmd.ExecuteNonQuery()
            Catch ex As Exception
                ' A failed update marks the edit as cancelled, so the new text is not accepted for
                ' the node.
                e.Cancel = True
            End Try
            oConn.Close()
            oConn.Dispose()
            KategorienArrayNeuAufbauen()
        End If
    End Sub
    Private Sub Tree_Kategorien_AfterNodeDeselect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_Kategorien.AfterNodeDeselect
        Kate_checkSelection()
    End Sub
    Private Sub Tree_Kategorien_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree_Kategorien.AfterNodeSelect
        Kate_checkSelection()
    End Sub
    ''' <summary>
    ''' Allows editing only after loading has completed and while categories are not being loaded.
    ''' The selected node must be a "k-" category, and only its name cell may be edited. Example: a
    ''' node named "KATEOHNE" fails the prefix test and is cancelled; the count cell of any node is
    ''' always cancelled.
    ''' </summary>
    Private Sub Tree_Kategorien_BeforeCellEdit(sender As Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree_Kategorien.BeforeCellEdit
        If LoadComplete = True And isKateLaden = False Then
            If Tree_Kategorien.SelectedNode Is Nothing = False Then
                If Tree_Kategorien.SelectedNode.Cells.Item(1) Is e.Cell Then
                    e.Cancel = True
                ElseIf Len(Tree_Kategorien.SelectedNode.Name) > 2 Then
                    If Strings.Left(Tree_Kategorien.SelectedNode.Name, 2) <> "k-" Then
                        e.Cancel = True
                    End If
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Keeps the count column at its fixed width and gives the name column the remaining space.
    ''' Example: width 300, count width 60, scrollbar 17, indent 16 gives 300-60-17-4-16 = 203 for
    ''' the name column.
    ''' </summary>
    Private Sub Tree_Kategorien_SizeChanged(sender As Object, e As EventArgs) Handles Tree_Kategorien.SizeChanged
        If LoadComplete = True And ActiveFormName = Me.Name Then
            If Tree_Kategorien.Columns.Count = 2 Then
                With Tree_Kategorien
                    .BeginUpdate()
                    .Columns(1).Width.Absolute = Spalte_Kate_Anzahl_Breite
                    .Columns(0).Width.Absolute = .Width - Spalte_Kate_Anzahl_Breite - SystemInformation.VerticalScrollBarWidth - 4 - .Indent
                    .EndUpdate()
                End With
            End If
        End If
    End Sub
#End Region
#Region "CDuswahl / Kategorieauswahl"
    ''' <summary>
    ''' Any failure here is swallowed, for example when no node is selected.
    ''' Tree_Kategorien_BeforeCellEdit still decides whether editing actually starts.
    ''' </summary>
    Private Sub btn_Kate_Umbenennen_Click(sender As Object, e As EventArgs) Handles btn_Kate_Umbenennen.Click
        Try
            Tree_Kategorien.Focus()
            My.Application.DoEvents()
            Tree_Kategorien.SelectedNode.BeginEdit(0)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps the context-menu entry enabled exactly when the toolbar button is.
    ''' </summary>
    Private Sub btn_Kate_Umbenennen_EnabledChanged(sender As Object, e As EventArgs) Handles btn_Kate_Umbenennen.EnabledChanged
        mnu_Kate_Umbenennen.Enabled = btn_Kate_Umbenennen.Enabled
    End Sub
    Private Sub mnu_Kate_Umbenennen_Click(sender As Object, e As EventArgs) Handles mnu_Kate_Umbenennen.Click
        btn_Kate_Umbenennen_Click(Nothing, Nothing)
    End Sub
#End Region
#Region "CDSuche"
    ''' <summary>
    ''' Stores the press position that Tree_Kategorien_NodeMouseMove measures against to decide when
    ''' a drag begins.
    ''' </summary>
    Private Sub Tree_Kategorien_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles Tree_Kategorien.NodeMouseDown
        KMD_X = e.X
        KMD_Y = e.Y
    End Sub
    ''' <summary>
    ''' A category drag starts only with the left button held, after the pointer has moved more than
    ''' the system drag size in either axis, with exactly one "k-" node selected.
    ''' </summary>
    Private Sub Tree_Kategorien_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles Tree_Kategorien.NodeMouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If (Math.Abs(e.X - KMD_X) > SystemInformation.DragSize.Width) Or (Math.Abs(e.Y - KMD_Y) > Windows.Forms.SystemInformation.DragSize.Height) Then
                If Tree_Kategorien.SelectedNodes.Count = 1 Then
                    If Len(Tree_Kategorien.SelectedNode.Name) > 2 Then
                        If Strings.Left(Tree_Kategorien.SelectedNode.Name, 2) = "k-" Then
                            Tree_Kategorien.AllowDrop = True
                            Tree_Kategorien.SelectedNode.Collapse()
                            Dim Quell_ID As String
                            Quell_ID = Tree_Kategorien.SelectedNode.Name
                            ' Arr_Alle_Kates plus KATEROOT lists every node whose highlight
                            ' Kate_DragStyle_Zurucksetzen must clear while this drag is running.
                            Arr_Alle_Kates = DB.getAllKateIDs
                            Arr_Alle_Kates.Add("KATEROOT")
                            isDrag_Kate = True
                            isDrag_CD = False
                            ' DoDragDrop blocks until the drop or cancel is finished, so
                            ' isDrag_Kate is cleared on the next line only after DragDrop has run.
                            ' The dragged data is the category key as text.
                            Tree_Kategorien.DoDragDrop(Quell_ID, DragDropEffects.All)
                            isDrag_Kate = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub Tree_Kategorien_NodeMouseUp(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles Tree_Kategorien.NodeMouseUp

    End Sub
    Private Sub Tree_Kategorien_QueryContinueDrag(sender As Object, e As QueryContinueDragEventArgs) Handles Tree_Kategorien.QueryContinueDrag
        ' On cancel or Escape, both drag flags are cleared and all highlights removed, since no
        ' DragDrop will follow.
        If e.Action = DragAction.Cancel Or e.EscapePressed Then
            isDrag_Kate = False
            isDrag_CD = False
            Kate_DragStyle_Zurucksetzen()
        End If
    End Sub
    ''' <summary>
    ''' Decides during a drag whether the node under the pointer accepts the drop, and highlights
    ''' it. The hit test uses the screen mouse position converted to tree coordinates.
    ''' </summary>
    Private Sub Tree_Kategorien_DragOver(sender As Object, e As DragEventArgs) Handles Tree_Kategorien.DragOver
        If isDrag_CD = True Or isDrag_Kate = True Then
            Dim IsValidTargetNode As Boolean
            Dim MyTreeNode As DevComponents.AdvTree.Node = Nothing
            Dim MyPoint As Point = Tree_Kategorien.PointToClient(Control.MousePosition)

            Try
                MyTreeNode = Tree_Kategorien.GetNodeAt(MyPoint)
            Catch ex As Exception

            End Try

            IsValidTargetNode = False
            If MyTreeNode Is Nothing = False Then
                ' Categories and KATEROOT accept any drag. KATEOHNE and WERTUNG_/GENRE_ nodes
                ' accept only CD drags. And binds tighter than OrElse, so the final isDrag_CD test
                ' applies to both the WERTUNG_ and GENRE_ checks.
                If (Len(MyTreeNode.Name) > 3 AndAlso Strings.Left(MyTreeNode.Name, 2) = "k-") _
                    OrElse MyTreeNode.Name = "KATEROOT" _
                    OrElse (MyTreeNode.Name = "KATEOHNE" And isDrag_CD = True) _
                    OrElse (Strings.Left(MyTreeNode.Name, 8) = "WERTUNG_" OrElse Strings.Left(MyTreeNode.Name, 6) = "GENRE_") And isDrag_CD = True Then

                    Dim Data As String = ""
                    Try
                        Data = e.Data.GetData(DataFormats.Text, True)
                    Catch ex As Exception

                    End Try

                    ' Dropping an item on itself, or on the node that is already its parent, would
                    ' change nothing, so the target is rejected.
                    If Data = "" Then
                        IsValidTargetNode = False
                        Console.WriteLine("GetData ist leer")
                    ElseIf Data = MyTreeNode.Name Or Tree_Kategorien.FindNodeByName(Data).Parent.Name = MyTreeNode.Name Then
                        IsValidTargetNode = False
                    Else
                        IsValidTargetNode = True
                    End If
                End If
            End If

            If IsValidTargetNode = True Then
                'Parent Expanden wenn Node
                If MyTreeNode.HasChildNodes And MyTreeNode.Expanded = False And MyTreeNode.Name <> e.Data.GetData(DataFormats.Text, True) Then MyTreeNode.Expand()

                'Set some style and c00l highlighting
                Kate_DragStyle_Zurucksetzen()
                e.Effect = DragDropEffects.Move
                MyTreeNode.Style = KateCSDragHighlight
            Else
                e.Effect = DragDropEffects.None
                Kate_DragStyle_Zurucksetzen()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Applies a drop. A category drag re-parents the category. A CD drag sets the rating, the
    ''' genre or the category of every selected CD, depending on the target's name. The same target
    ''' rules as DragOver are re-checked here, with "cd-" nodes also accepted.
    ''' </summary>
    Private Sub Tree_Kategorien_DragDrop(sender As Object, e As DragEventArgs) Handles Tree_Kategorien.DragDrop
        If isDrag_CD = True Or isDrag_Kate = True Then
            Dim IsValidTargetNode As Boolean
            Dim MyTreeNode As DevComponents.AdvTree.Node = Nothing
            Dim MyPoint As Point = Tree_Kategorien.PointToClient(Control.MousePosition)

            Try
                MyTreeNode = Tree_Kategorien.GetNodeAt(MyPoint)
            Catch ex As Exception

            End Try

            IsValidTargetNode = False
            If MyTreeNode Is Nothing = False Then
                If (Len(MyTreeNode.Name) > 3 AndAlso Strings.Left(MyTreeNode.Name, 2) = "k-") _
                    OrElse (Len(MyTreeNode.Name) > 3 AndAlso Strings.Left(MyTreeNode.Name, 3) = "cd-") _
                    OrElse MyTreeNode.Name = "KATEROOT" _
                    OrElse (MyTreeNode.Name = "KATEOHNE" And isDrag_CD = True) _
                    OrElse (Strings.Left(MyTreeNode.Name, 8) = "WERTUNG_" OrElse Strings.Left(MyTreeNode.Name, 6) = "GENRE_") And isDrag_CD = True Then

                    If e.Data.GetData(DataFormats.Text, True) = MyTreeNode.Name _
                        Or Tree_Kategorien.FindNodeByName(e.Data.GetData(DataFormats.Text, True)).Parent.Name = MyTreeNode.Name Then
                        IsValidTargetNode = False
                    Else
                        IsValidTargetNode = True
                    End If
                End If
            End If

            If IsValidTargetNode = True Then
                If isDrag_Kate = True Then
                    'Category is dropped on new target
                    Dim Quell_ID As String = e.Data.GetData(DataFormats.Text, True)
                    Dim Ziel_ID As String = MyTreeNode.Name


                    Dim oConn As New OleDb.OleDbConnection(oConnConStr)
                    Dim oCmd As New OleDb.OleDbCommand
                    oCmd.Connection = oConn
                    ' The database is updated first; on failure the drag state and highlights are
                    ' reset and the tree node is not moved.
                    oCmd.CommandText = "UPDATE Kategorien SET ParentID=? WHERE KateID=?"
                    oCmd.Parameters.AddWithValue("@ParentID", Ziel_ID)
                    oCmd.Parameters.AddWithValue("@KateID", Quell_ID)
                    oConn.Open()

                    Try
                        oCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        oConn.Close()
                        oConn.Dispose()
                        Kate_DragStyle_Zurucksetzen()
                        isDrag_Kate = False
                        isDrag_CD = False
                        Exit Sub
                    End Try
                    oConn.Close()
                    oConn.Dispose()

                    ' Moves the existing tree node under the target, then recomputes column widths
                    ' for the changed layout.
                    MyTreeNode.Nodes.Add(Tree_Kategorien.FindNodeByName(Quell_ID))

                    MyTreeNode.Expand()
                    Tree_Kategorien_SizeChanged(Nothing, Nothing)
                End If

                If isDrag_CD = True Then
                    Dim CDID As New ArrayList
                    Dim KateID As String = MyTreeNode.Name
                    Dim i As Integer

                    'Find SelectedCDs
                    CDID = New ArrayList
                    ' Gathers the item names of the selected CDs in the list view as CD IDs and
                    ' resets each CD's cache before updating it.
                    For i = 0 To Lvw_CDs.SelectedItems.Count - 1
                        CDID.Add(Lvw_CDs.SelectedItems.Item(i).Name)
                        'cache
                        Cache_von_CD_Zuruecksetzen(Lvw_CDs.SelectedItems.Item(i).Name, True, False, False)
                    Next

                    Dim oConn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                    Dim oCmd As New System.Data.OleDb.OleDbCommand
                    oCmd.Connection = oConn
                    oConn.Open()


                    If Strings.Left(MyTreeNode.Name, 8) = "WERTUNG_" Then 'WERTUNGEN
                        'Beim Einfügen in Wertung findet ein Rückrechnung statt
                        Dim Rating As String = Format(CInt(Val(Strings.Right(MyTreeNode.Name, Len(MyTreeNode.Name) - 8))), "##0")
                        For j = 0 To CDID.Count - 1
                            oCmd.Parameters.Clear()
                            ' A failure on one CD is ignored, and the loop continues with the
                            ' next.
                            oCmd.CommandText = "UPDATE CDS SET Wertung=" & Rating & " WHERE CDID=?"
                            oCmd.Parameters.AddWithValue("@CDID", CDID(j).ToString)
                            Try
                                oCmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        Next
                    ElseIf Strings.Left(MyTreeNode.Name, 6) = "GENRE_" Then 'GENRE_
                        Me.Cursor = Cursors.WaitCursor
                        Lvw_CDs.BeginUpdate()
                        ProgressBar_LoadCDs.Visible = True
                        ProgressBar_LoadCDs.Value = 0
                        ProgressBar_LoadCDs.Text = LangTxt(1491)
                        Bar_CDs.RecalcLayout()
                        My.Application.DoEvents()

                        ' The genre is the text after "GENRE_", trimmed and passed through
                        ' Remove_Sonderzeichen. Example: "GENRE_Jazz" gives Mid(name, 7, 4) =
                        ' "Jazz".
                        Dim Rating As String = Remove_Sonderzeichen(Trim(Mid(MyTreeNode.Name, 7, Len(MyTreeNode.Name) - 6)), True, 255, False)
                        Dim rdp As System.Data.OleDb.OleDbDataReader = Nothing
                        For j = 0 To CDID.Count - 1
                            ' Progress is the share of CDs already handled. Example: with 3 CDs it
                            ' shows 0, 33 and 67.
                            ProgressBar_LoadCDs.Value = CInt(j / CDID.Count * 100)
                            oCmd.Parameters.Clear()
                            oCmd.CommandText = "UPDATE CDS SET DGenre=? WHERE CDID=?"
                            oCmd.Parameters.AddWithValue("@DGenre", Rating)
                            oCmd.Parameters.AddWithValue("@CDID", CDID(j).ToString)
                            Try
                                oCmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try

                            Dim TMMFiles As New ArrayList
                            oCmd.Parameters.Clear()
                            ' Collects each track's FileID and file path as "id|path" strings. The
                            ' reader is closed before the per-file updates reuse the same command.
                            oCmd.CommandText = "SELECT FileID, TMMFile FROM Tracks WHERE CDID=? AND FileID<>''"
                            oCmd.Parameters.AddWithValue("@CDID", CDID(j).ToString)
                            Try
                                rdp = oCmd.ExecuteReader()
                                Do While rdp.Read()
                                    Dim id As String = rdp.GetString(rdp.GetOrdinal("FileID"))
                                    Dim file As String = rdp.GetString(rdp.GetOrdinal("TMMFile"))
                                    TMMFiles.Add(id & "|" & Restore_Sonderzeichen(file))
                                Loop
                                rdp.Close()
                            Catch ex As Exception
                                ' A read failure restores the list view, progress bar and cursor,
                                ' closes the connection and rethrows.
                                If rdp IsNot Nothing Then rdp.Close()
                                oConn.Close()
                                oConn.Dispose()
                                Lvw_CDs.EndUpdate()
                                ProgressBar_LoadCDs.Visible = False
                                Me.Cursor = Cursors.Default
                                Throw
                            End Try

                            For l = 0 To TMMFiles.Count - 1
                                ' Windows paths cannot contain "|", so splitting on it yields the
                                ' ID at index 0 and the path at index 1.
                                Dim TMMFileX() As String = Split(TMMFiles.Item(l), "|")
                                oCmd.Parameters.Clear()
                                oCmd.CommandText = "UPDATE Musik_Dateien SET Genre=? WHERE FileID=?"
                                oCmd.Parameters.AddWithValue("@Genre", Rating)
                                oCmd.Parameters.AddWithValue("@FileID", TMMFileX(0))
                                Try
                                    oCmd.ExecuteNonQuery()
                                Catch ex As Exception
                                End Try
                                ' The genre tag is written into the audio file only when it exists
                                ' on disk. The database row above is updated either way.
                                If File.Exists(TMMFileX(1)) = True Then
                                    WP.Tag_und_Analyse_Datei(TMMFileX(1), "*", "*", "*", "*", "*", "*", Restore_Sonderzeichen(Rating), "*", "*", "*", "*", "*", "*", "*", 0, 0, "", False, False, False, False, False, -1, True, True)
                                End If
                                ProgressBar_LoadCDs.Visible = True
                                Bar_CDs.RecalcLayout()
                            Next
                        Next
                        Lvw_CDs.EndUpdate()
                        ProgressBar_LoadCDs.Visible = False
                        Me.Cursor = Cursors.Default
                    Else
                        ' Every other target assigns the target node's name as the KateID of each
                        ' selected CD.
                        For i = 0 To CDID.Count - 1
                            oCmd.Parameters.Clear()
                            oCmd.CommandText = "UPDATE CDS SET KateID=? WHERE CDID=?"
                            oCmd.Parameters.AddWithValue("@KateID", KateID)
                            oCmd.Parameters.AddWithValue("@CDID", CDID(i).ToString)
                            Try
                                oCmd.ExecuteNonQuery()
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    oConn.Close()
                    oConn.Dispose()
                End If
            End If

            ' Runs after every drop, valid or not: clears highlights, then refreshes either the CD
            ' list or the category selection.
            Kate_DragStyle_Zurucksetzen()
            If isDrag_CD = True Then
                ' With ChangeKateAfterDrag set, the drop target becomes the selected node.
                ' Otherwise the current CD list is rebuilt in place.
                If CUsettings.CDs.ChangeKateAfterDrag = True Then
                    Tree_Kategorien.SelectedNode = Tree_Kategorien.FindNodeByName(MyTreeNode.Name)
                Else
                    CDS_Auflisten(False)
                    Lvw_CDs.Invalidate()
                End If
            Else
                ' Selects the moved category and re-sorts its children and its new siblings. Each
                ' sort is wrapped so that a missing parent cannot break the drop.
                Tree_Kategorien.SelectedNode = Tree_Kategorien.FindNodeByName(e.Data.GetData(DataFormats.Text, True))
                Try
                    Tree_Kategorien.SelectedNode.Nodes.Sort()
                Catch ex As Exception
                End Try
                Try
                    Tree_Kategorien.SelectedNode.Parent.Nodes.Sort()
                Catch ex As Exception
                End Try
            End If
            isDrag_Kate = False
            isDrag_CD = False

            ' Sets the Jetzt_CDs_Zaehlen flag after every handled drop.
            Jetzt_CDs_Zaehlen = True
        End If
    End Sub
    ''' <summary>
    ''' Replaces the system drag cursors: MoveCur when the current target accepts a move, NoDropCur
    ''' otherwise.
    ''' </summary>
    Private Sub Tree_Kategorien_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs) Handles Tree_Kategorien.GiveFeedback
        e.UseDefaultCursors = False

        Select Case e.Effect
            Case DragDropEffects.Move
                Cursor.Current = MoveCur
            Case Else
                Cursor.Current = NoDropCur
        End Select
    End Sub
    ''' <summary>
    ''' Clears the drag highlight from KATEOHNE, every node listed in Arr_Alle_Kates, and every
    ''' child of WERTUNG and GENRE. Arr_Alle_Kates must already be filled, or the loop finds no
    ''' category nodes.
    ''' </summary>
    Public Sub Kate_DragStyle_Zurucksetzen()
        Tree_Kategorien.FindNodeByName("KATEOHNE").Style = Nothing

        For i = 0 To Arr_Alle_Kates.Count - 1
            Tree_Kategorien.FindNodeByName(Arr_Alle_Kates(i)).Style = Nothing
        Next

        For Each c As DevComponents.AdvTree.Node In Tree_Kategorien.FindNodeByName("WERTUNG").Nodes
            c.Style = Nothing
        Next
        ' The GENRE root exists only once a CD has a genre.
        If Tree_Kategorien.FindNodeByName("GENRE") IsNot Nothing Then
            For Each c As DevComponents.AdvTree.Node In Tree_Kategorien.FindNodeByName("GENRE").Nodes
                c.Style = Nothing
            Next
        End If
    End Sub
    Private Sub RibbonBar3_LaunchDialog(sender As Object, e As EventArgs) Handles RibbonBar3.LaunchDialog
        ' Reloads the category tree from the database.
        Kategorien_Laden(False)
    End Sub
#End Region
End Class
