' Keeps the library tree and the track grid in step. Expanding or collapsing a node adds its name
' to, or removes it from, the saved list of expanded nodes, and the settings are written at once.
' When an expanded node's only child has a placeholder name, the matching Build_TreeNode_ routine
' builds that branch. Selecting a single node either toggles a category header and moves the
' selection to a child, or refills the grid. Shared flags stop the handlers from running during
' loading, closing, row changes, grid filling, tree building or another expand/collapse. ClearGrid
' resets the grid to 22 named columns under one header row of localized captions.
Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "TreeNode"

    Private Sub Tree1_AfterCollapse(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterCollapse

        ' The handler runs only when the form is fully loaded and no other operation is active. It
        ' sets isExpandingCollapsing while it works so that any expand or collapse raised inside
        ' it is ignored.
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False And isExpandingCollapsing = False Then

            isExpandingCollapsing = True

            ' Errors from removing the name are swallowed so the settings are still saved.
            Try
                CUsettings.Bibliothek.TreeExpandedNodes.Remove(e.Node.Name)
            Catch ex As Exception
                'doNothing
            End Try

            ' Settings are saved on every collapse, so the stored set of expanded nodes is always
            ' current.
            WP.Save_CU_Settings("", False)

            isExpandingCollapsing = False

        End If

    End Sub

    Private Sub Tree1_AfterExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterExpand

        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False And isTreeLaden = False And isExpandingCollapsing = False Then

            isExpandingCollapsing = True

            ' Errors from adding the name are swallowed, as in the collapse handler.
            Try
                CUsettings.Bibliothek.TreeExpandedNodes.Add(e.Node.Name)
            Catch ex As Exception
                'doNothing
            End Try

            WP.Save_CU_Settings("", False)

            ' A node with exactly one child is checked for a placeholder name, which marks a
            ' branch that has not been built yet. Any other child name, or any other child count,
            ' leads to no build.
            If e.Node.Nodes.Count = 1 Then

                Select Case e.Node.Nodes(0).Name

                    Case "LOAD_HINZU"
                        Build_TreeNode_Hinzugefuegtam()

                    Case "LOAD_ARTIST"
                        Build_TreeNode_Artist()

                    Case "LOAD_ALBUM"
                        Build_TreeNode_Album()

                    Case "LOAD_TITLE"
                        Build_TreeNode_Titel()

                    Case "LOAD_GENRE"
                        Build_TreeNode_Genre()

                    Case "LOAD_JAHR"
                        Build_TreeNode_Jahr()

                    Case "LOAD_COMPOSER"
                        Build_TreeNode_Composer()

                    Case "LOAD_CONDUCTOR"
                        Build_TreeNode_Conductor()

                    Case "LOAD_ORCHESTRA"
                        Build_TreeNode_Orchestra()

                    Case "LOAD_FILTER"
                        Build_TreeNode_WeitereFilter()

                End Select

            End If

            isExpandingCollapsing = False

        End If

    End Sub

    Private Sub Tree1_AfterNodeDeselect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeDeselect

        ' Refilling happens only while one node is still selected, for example after a
        ' multi-selection shrinks to a single node. The grid is then shown from its first row.
        If isFillGrid = False Then
            If Tree1.SelectedNodes.Count = 1 Then
                Bib_SelectedRow = 0
                FillGrid()
            End If
        End If

    End Sub

    Private Sub Tree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles Tree1.AfterNodeSelect

        If isFillGrid = False Then
            Try

                If Tree1.SelectedNode Is Nothing = False Then

                    If Tree1.SelectedNodes.Count = 1 Then

                        ' Resets the grid position and clears the user search box before the grid
                        ' is loaded for the new node.
                        Bib_SelectedRow = 0
                        txt_BenutzerSuche.Text = ""

                        Select Case Tree1.SelectedNode.Name

                            ' These header nodes never fill the grid. A click toggles their
                            ' expansion, and expanding can trigger lazy building in AfterExpand.
                            Case "HINZUGEFUEGT", "KOMPONIST", "DIRIGENT", "ORCHESTER", "FILTER"

                                Tree1.SelectedNode.Expanded = Not (Tree1.SelectedNode.Expanded)

                                If Tree1.SelectedNode Is Nothing = False Then

                                    If Tree1.SelectedNode.Expanded = True Then
                                        If Tree1.SelectedNode.Nodes.Count > 0 Then
                                            ' Moving the selection to the first child raises
                                            ' AfterNodeSelect again for that child, which normally
                                            ' reaches Case Else and fills the grid.
                                            Tree1.SelectedNode = Tree1.SelectedNode.Nodes(0)
                                        End If
                                    End If

                                End If


                            Case "ARTIST", "ALBUM", "TITLE"

                                Tree1.SelectedNode.Expanded = Not (Tree1.SelectedNode.Expanded)

                                If Tree1.SelectedNode Is Nothing = False Then

                                    If Tree1.SelectedNode.Expanded = True Then
                                        If Tree1.SelectedNode.Nodes.Count > 0 Then
                                            ' For these headers the second child is chosen
                                            ' whenever one exists. With five children index 1 is
                                            ' selected, and with a single child index 0 is
                                            ' selected.
                                            If Tree1.SelectedNode.Nodes.Count > 1 Then
                                                Tree1.SelectedNode = Tree1.SelectedNode.Nodes(1)
                                            Else
                                                Tree1.SelectedNode = Tree1.SelectedNode.Nodes(0)
                                            End If
                                        End If
                                    End If

                                End If

                            ' Only a node that is not a header fills the grid, and its name is
                            ' then stored as LastKate.
                            Case Else

                                FillGrid()
                                CUsettings.Bibliothek.LastKate = e.Node.Name

                        End Select

                    End If

                End If

            Catch ex As Exception
                'do Nothing
            End Try
        End If

    End Sub

#End Region

#Region "Functions/Subs"

    ''' <summary>
    ''' Builds RowsCount data rows below one fixed header row. For example, RowsCount 10 gives 11
    ''' rows in total.
    ''' </summary>
    Private Sub ClearGrid(ByVal RowsCount As Integer)

        btn_LyricEditieren.Checked = False
        lbl_OrdnerInfo.Text = ""

        ' Hides the info panel and shows the grid, so the grid takes its place.
        Panel_BibliothekInfo.Visible = False

        Grid1.Visible = True

        With Grid1

            With .Cols
                ' Sets 22 columns with none fixed, each between 18 and 800 pixels wide.
                .Count = 22
                .Fixed = 0
                .MinSize = 18
                .MaxSize = 800
            End With

            With .Rows
                .Fixed = 1
                .Count = RowsCount + 1
            End With

            ' Clearing with ClearFlags.All happens before the names and captions are written, so
            ' old content does not survive but the new header does.
            .Clear(C1.Win.C1FlexGrid.ClearFlags.All)

            ' Each column gets a fixed name so other code can address columns by name and not
            ' depend on their position.
            .Cols(0).Name = "WIF"
            .Cols(1).Name = "WINICON"
            .Cols(2).Name = "WERTUNG"
            .Cols(3).Name = "ALBUM"
            .Cols(4).Name = "INTERPRET"
            .Cols(5).Name = "TITEL"
            .Cols(6).Name = "DAUER"
            .Cols(7).Name = "TRACK"
            .Cols(8).Name = "GENRE"
            .Cols(9).Name = "JAHR"
            .Cols(10).Name = "LYRIC"
            .Cols(11).Name = "BITRATE"
            .Cols(12).Name = "BPM"
            .Cols(13).Name = "TYP"
            .Cols(14).Name = "GROESSE"
            .Cols(15).Name = "ANZGEHOERT"
            .Cols(16).Name = "ZULGEHOERT"
            .Cols(17).Name = "HINZUAM"
            .Cols(18).Name = "KOMMENTAR"
            .Cols(19).Name = "KOMPONIST"
            .Cols(20).Name = "DIRIGENT"
            .Cols(21).Name = "ORCHESTER"

            ' Header captions go in row 0. The first two columns have empty captions, and the
            ' others are looked up with LangTxt.
            .SetData(0, 0, "")
            .SetData(0, 1, "")
            .SetData(0, 2, LangTxt(1420))
            .SetData(0, 3, LangTxt(1418))
            .SetData(0, 4, LangTxt(1417))
            .SetData(0, 5, LangTxt(1501))
            .SetData(0, 6, LangTxt(1502))
            .SetData(0, 7, LangTxt(1575))
            .SetData(0, 8, LangTxt(1423))
            .SetData(0, 9, LangTxt(1559))
            .SetData(0, 10, LangTxt(1503))
            .SetData(0, 11, LangTxt(1910))
            .SetData(0, 12, LangTxt(1911))
            .SetData(0, 13, LangTxt(1912))
            .SetData(0, 14, LangTxt(1913))
            .SetData(0, 15, LangTxt(1914))
            .SetData(0, 16, LangTxt(1915))
            .SetData(0, 17, LangTxt(1916))
            .SetData(0, 18, LangTxt(1797))
            .SetData(0, 19, LangTxt(1336))
            .SetData(0, 20, LangTxt(1335))
            .SetData(0, 21, LangTxt(1334))

        End With

        ' The two info labels are emptied along with the grid.
        lbl_Info1.Text = ""
        lbl_Info2.Text = ""

    End Sub

#End Region

End Class 'frm_Bibliothek
