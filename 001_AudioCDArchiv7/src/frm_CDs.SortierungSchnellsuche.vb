' Handles category deletion, remembers which top-level category nodes are collapsed, builds the
' ORDER BY clause for the CD list, runs the quick search and drives a periodic watch timer for
' this CD form. The sort and search handlers write to CUsettings.CDs or ist_Schnellsuche and then
' call CDS_Auflisten(False) to reload the list. Category deletion collects the selected node and
' all its descendants in Arr_RecKateNodes, deletes each ID from the Kategorien table over one open
' connection, and removes each deleted node from the tree. The timer tick takes count results
' flagged by ZaehlerErgebnisse_CDs_verfuegbar and writes them into the tree cells. While the
' next/prev buttons are held, it also moves the playback position in steps of 5000.
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree


Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form


#Region "Variablen, Eigenschaften"

#End Region


#Region "Kategorien löschen"

    ''' <summary>
    ''' Deletes the selected category and its whole subtree, but only after the GBmsg question is
    ''' answered with Yes. The node's Name is used as the KateID value.
    ''' </summary>
    Private Sub btn_Kate_Loeschen_Click(sender As System.Object, e As System.EventArgs) _
 Handles btn_Kate_Loeschen.Click


        If GBFunc.GBmsg(LangTxt(1492), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then

            ' The list is rebuilt on every deletion, with the selected node first and then its
            ' descendants depth-first. For example, A with children B (which has child C) and D
            ' gives A, B, C, D.
            Arr_RecKateNodes = New ArrayList
            Arr_RecKateNodes.Add(Tree_Kategorien.SelectedNode.Name)
            BuildRecursiveTreeNodes(Tree_Kategorien.SelectedNode)


            ' One connection and one command serve every DELETE in the loop. They are closed and
            ' disposed only after the loop.
            Dim AccessConn As New OleDbConnection(oConnConStr)
            Dim AccessCmd As New OleDbCommand
            AccessCmd.Connection = AccessConn
            AccessConn.Open()
            Dim DeleteFehler As String = ""
            ' Repainting is suspended until EndUpdate, so removing many nodes redraws the tree
            ' once.
            Tree_Kategorien.BeginUpdate()
            For n As Integer = 0 To Arr_RecKateNodes.Count - 1
                '# Kategorie ID von Tree entfernen
                AccessCmd.CommandText = "DELETE FROM Kategorien WHERE KateID=?"
                ' The command is reused, so the previous parameter has to be cleared first. OleDb
                ' binds "?" by position, and "@KateID" is only a label.
                AccessCmd.Parameters.Clear()
                AccessCmd.Parameters.AddWithValue("@KateID", CStr(Arr_RecKateNodes.Item(n)))
                Try
                    ' A failed DELETE is reported after the loop, its node stays in the tree and
                    ' the loop carries on with the next ID.
                    AccessCmd.ExecuteNonQuery()
                Catch ex As Exception
                    ' Only the last failure message survives. Earlier messages are overwritten, so
                    ' the user sees one error at most.
                    DeleteFehler = ex.Message
                    Continue For
                End Try
                ' A node is removed through its parent's Nodes collection. For a top-level node,
                ' Parent is Nothing, so the database row is deleted but the node stays in the
                ' tree.
                Dim NodeKate As Node = Nothing
                Try
                    NodeKate = Tree_Kategorien.FindNodeByName(Arr_RecKateNodes.Item(n)).Parent
                Catch ex As Exception
                End Try
                If Not NodeKate Is Nothing Then
                    Try
                        ' The node is looked up by name a second time. A lookup failure here is
                        ' swallowed, and the row stays deleted.
                        NodeKate.Nodes.Remove(Tree_Kategorien.FindNodeByName(Arr_RecKateNodes.Item(n)))
                    Catch ex As Exception
                    End Try
                End If
            Next


            Tree_Kategorien.EndUpdate()
            AccessConn.Close()
            AccessConn.Dispose()
            ' The error is shown after the connection is released, so the dialog does not hold it
            ' open.
            If DeleteFehler <> "" Then MsgBox(DeleteFehler, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the context menu entry enabled exactly when the toolbar button is.
    ''' </summary>
    Private Sub btn_Kate_Loeschen_EnabledChanged(sender As System.Object, e As System.EventArgs) _
        Handles btn_Kate_Loeschen.EnabledChanged
        mnu_Kate_Loeschen.Enabled = btn_Kate_Loeschen.Enabled
    End Sub

    ''' <summary>
    ''' The menu reuses the button handler, which ignores sender and e, so passing Nothing is
    ''' harmless.
    ''' </summary>
    Private Sub mnu_Kate_Loeschen_Click(sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles mnu_Kate_Loeschen.Click
        btn_Kate_Loeschen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Walks the subtree pre-order and appends each child's Name. The node passed in is not added
    ''' here; the caller adds it beforehand.
    ''' </summary>
    Private Sub BuildRecursiveTreeNodes(NN As Node)
        For Each thisChileNode As Node In NN.Nodes
            Arr_RecKateNodes.Add(thisChileNode.Name)
            BuildRecursiveTreeNodes(thisChileNode)
        Next
    End Sub

#End Region

#Region "Kategorien Expand & Collapse"

    ''' <summary>
    ''' Only the top-level nodes of Tree_Kategorien are checked, so collapsed nodes deeper down are
    ''' not recorded. The list is replaced, not merged, and then saved at once.
    ''' </summary>
    Private Sub SpeicherExpandCollapsed()
        CUsettings.CDs.CollapsedKates = New ArrayList

        For Each thisNode As Node In Tree_Kategorien.Nodes
            If thisNode.Expanded = False Then
                CUsettings.CDs.CollapsedKates.Add(thisNode.Name)
            End If
        Next

        WP.Save_CU_Settings("", False)
    End Sub

    Private Sub Tree_Kategorien_AfterCollapse(sender As System.Object, e As AdvTreeNodeEventArgs) _
            Handles Tree_Kategorien.AfterCollapse
        ' The LoadComplete and isKateLaden guards keep expand/collapse done while the categories
        ' are being built from overwriting the saved state.
        If LoadComplete And isKateLaden = False Then SpeicherExpandCollapsed()
    End Sub

    Private Sub Tree_Kategorien_AfterExpand(sender As System.Object, e As AdvTreeNodeEventArgs) _
            Handles Tree_Kategorien.AfterExpand
        If LoadComplete And isKateLaden = False Then SpeicherExpandCollapsed()
    End Sub

    Private Sub Panel_Kategorien_ExpandedChanging(sender As System.Object, e As ExpandedChangeEventArgs) _
        Handles Panel_Kategorien.ExpandedChanging
        ' The 200×100 minimum applies only while expanding. Collapsing resets it to 0×0 so the
        ' panel can shrink.
        If e.NewExpandedValue = True Then
            Panel_Kategorien.MinimumSize = New System.Drawing.Size(200, 100)
        Else
            Panel_Kategorien.MinimumSize = New System.Drawing.Size(0, 0)
        End If
    End Sub

    Private Sub Panel_Kategorien_SizeChanged(sender As System.Object, e As System.EventArgs) _
        Handles Panel_Kategorien.SizeChanged
        ' The width is stored only while the panel is expanded, so the collapsed width never
        ' replaces the user's chosen width.
        If LoadComplete And ActiveFormName = Me.Name Then
            If Panel_Kategorien.Expanded Then CUsettings.CDs.KateWidth = Panel_Kategorien.Width
        End If
    End Sub

#End Region


#Region "Sortierungen"

    ''' <summary>
    ''' The first checked button in this chain wins, and with none of them checked the list falls
    ''' back to ArchivedDatum. For example, Genre checked with DESC gives "ORDER BY DGenre DESC".
    ''' The column text comes only from these fixed literals.
    ''' </summary>
    Private Function get_SortOrder() As String
        get_SortOrder = "ORDER BY "

        If btn_Sort_Bezeichnung.Checked Then
            get_SortOrder = get_SortOrder + "DLabel"
        ElseIf btn_Sort_Album.Checked Then
            get_SortOrder = get_SortOrder + "DAlbum"
        ElseIf btn_Sort_Interpret.Checked Then
            get_SortOrder = get_SortOrder + "DSortArtist"
        ElseIf btn_Sort_Genre.Checked Then
            get_SortOrder = get_SortOrder + "DGenre"
        ElseIf btn_Sort_Orchester.Checked Then
            get_SortOrder = get_SortOrder + "Orchester"
        ElseIf btn_Sort_Dirigent.Checked Then
            get_SortOrder = get_SortOrder + "Dirigent"
        ElseIf btn_Sort_Komponist.Checked Then
            get_SortOrder = get_SortOrder + "Komponist"
        ElseIf btn_Sort_CDNo1.Checked Then
            get_SortOrder = get_SortOrder + "DNo1"
        ElseIf btn_Sort_CDNo2.Checked Then
            get_SortOrder = get_SortOrder + "DNo2"
        ElseIf btn_Sort_Wertung.Checked Then
            get_SortOrder = get_SortOrder + "Wertung"
        ElseIf btn_Sort_AufBewOrt.Checked Then
            get_SortOrder = get_SortOrder + "AufbewOrt"
        ElseIf btn_Sort_Herausgeber.Checked Then
            get_SortOrder = get_SortOrder + "Publisher"
        ElseIf btn_Sort_Studio.Checked Then
            get_SortOrder = get_SortOrder + "Studio"
        ElseIf btn_Sort_Kaufpreis.Checked Then
            get_SortOrder = get_SortOrder + "Kaufpreis"
        ElseIf btn_Sort_EAN.Checked Then
            get_SortOrder = get_SortOrder + "EAN"
        ElseIf btn_Sort_AnzSongs.Checked Then
            get_SortOrder = get_SortOrder + "TrackCount"
        ElseIf btn_Sort_Dauer.Checked Then
            get_SortOrder = get_SortOrder + "DLength"
        Else
            get_SortOrder = get_SortOrder + "ArchivedDatum"
        End If

        ' Any state other than btn_SortDESC checked yields ASC, including neither direction button
        ' being checked.
        If btn_SortDESC.Checked Then
            get_SortOrder = get_SortOrder + " DESC"
        Else
            get_SortOrder = get_SortOrder + " ASC"
        End If

    End Function

    Private Sub btn_SortASC_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles btn_SortASC.CheckedChanged
        ' Only the newly checked button swaps the icon. The unchecking event of the other button
        ' changes nothing.
        If btn_SortASC.Checked Then btn_Sort.Image = My.Resources.Dreieck_Runter_16
    End Sub

    Private Sub btn_SortDESC_CheckedChanged(sender As System.Object, e As System.EventArgs) _
        Handles btn_SortDESC.CheckedChanged
        If btn_SortDESC.Checked Then btn_Sort.Image = My.Resources.Dreieck_Hoch_16
    End Sub

    Private Sub btn_SortASC_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_SortASC.Click
        ' The direction is stored in the settings before the reload, so CDS_Auflisten and later
        ' sessions see the same value.
        CUsettings.CDs.SortDESC = False
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_SortDESC_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_SortDESC.Click
        CUsettings.CDs.SortDESC = True
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Bezeichnung_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Bezeichnung.Click
        ' The SortCol indices follow the branch order of get_SortOrder, from 0 for DLabel up to 17
        ' for the ArchivedDatum fallback.
        CUsettings.CDs.SortCol = 0
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Album_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Album.Click
        CUsettings.CDs.SortCol = 1
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Interpret_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Interpret.Click
        CUsettings.CDs.SortCol = 2
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Genre_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_Genre.Click
        CUsettings.CDs.SortCol = 3
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Orchester_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_Orchester.Click
        CUsettings.CDs.SortCol = 4
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Dirigent_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_Dirigent.Click
        CUsettings.CDs.SortCol = 5
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Komponist_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_Komponist.Click
        CUsettings.CDs.SortCol = 6
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_CDNo1_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_CDNo1.Click
        CUsettings.CDs.SortCol = 7
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_CDNo2_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_CDNo2.Click
        CUsettings.CDs.SortCol = 8
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Wertung_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Sort_Wertung.Click
        CUsettings.CDs.SortCol = 9
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_AufBewOrt_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_AufBewOrt.Click
        CUsettings.CDs.SortCol = 10
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Herausgeber_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Herausgeber.Click
        CUsettings.CDs.SortCol = 11
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Studio_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Studio.Click
        CUsettings.CDs.SortCol = 12
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Kaufpreis_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Kaufpreis.Click
        CUsettings.CDs.SortCol = 13
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_EAN_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_EAN.Click
        CUsettings.CDs.SortCol = 14
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_AnzSongs_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_AnzSongs.Click
        CUsettings.CDs.SortCol = 15
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_Dauer_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_Dauer.Click
        CUsettings.CDs.SortCol = 16
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Sort_ArchDatum_Click(sender As System.Object, e As System.EventArgs) _
        Handles btn_Sort_ArchDatum.Click
        ' 17 matches the Else branch of get_SortOrder, which is the sort used when no column
        ' button is checked.
        CUsettings.CDs.SortCol = 17
        CDS_Auflisten(False)
    End Sub

#End Region

#Region "Schnellsuche"

    ''' <summary>
    ''' The text and the flag are cleared before the reload, so CDS_Auflisten runs without the
    ''' search term.
    ''' </summary>
    Private Sub Schnellsuche_Zuruecksetzen()
        txt_Schnellsuche.Text = ""
        ist_Schnellsuche = False
        CDS_Auflisten(False)
    End Sub

    Private Sub btn_Schnellsuche_Click(sender As System.Object, e As System.EventArgs) _
            Handles btn_Schnellsuche.Click
        ' The button is toggled by hand, and the ribbon's visibility follows its new state.
        ' SelectAll and Focus are wrapped so that a failure while the box is not ready is ignored.
        btn_Schnellsuche.Checked = Not (btn_Schnellsuche.Checked)
        RibbonBar_Schnellsuche.Visible = btn_Schnellsuche.Checked

        If btn_Schnellsuche.Checked Then
            Try
                txt_Schnellsuche.SelectAll()
            Catch ex As Exception
            End Try
            Try
                txt_Schnellsuche.Focus()
            Catch ex As Exception
            End Try
        Else
            ' Hiding the search bar also drops an active search and reloads the unfiltered list.
            Schnellsuche_Zuruecksetzen()
        End If
    End Sub

    Private Sub txt_Schnellsuche_ButtonCustom2Click(sender As System.Object, e As System.EventArgs) _
            Handles txt_Schnellsuche.ButtonCustom2Click
        ' Here CDS_Auflisten runs before ist_Schnellsuche is set to True. The Enter key path sets
        ' the flag first and then reloads.
        CDS_Auflisten(False)
        ist_Schnellsuche = True
    End Sub

    Private Sub txt_Schnellsuche_ButtonCustomClick(sender As System.Object, e As System.EventArgs) _
            Handles txt_Schnellsuche.ButtonCustomClick
        Schnellsuche_Zuruecksetzen()
    End Sub

    Private Sub txt_Schnellsuche_KeyPress(ByVal sender As Object,
                ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                Handles txt_Schnellsuche.KeyPress
        ' Chr(13) is Enter. The key is marked handled even when the search bar is off, so Enter
        ' never reaches the text box.
        If e.KeyChar = Chr(13) Then
            If btn_Schnellsuche.Checked Then
                ist_Schnellsuche = True
                CDS_Auflisten(False)
            End If
            e.Handled = True
        End If
    End Sub

#End Region


    Private Sub tmr_WatchCDs_Tick(sender As System.Object, e As System.EventArgs) _
            Handles tmr_WatchCDs.Tick
        ' The tick does nothing unless this form is the active one.
        If ActiveFormName <> Me.Name Then Exit Sub

        'Starteinstellen
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING Then
            ' When player channel 0 is playing, exactly one of the two watch timers is started,
            ' depending on isPlayingAllgemein.
            If isPlayingAllgemein Then
                tmr_WatchPlayAllg.Enabled = True
            Else
                tmr_WatchPlayInfo1.Enabled = True
            End If
        End If


        ' One-shot flag: it is cleared on the first tick that sees it, and then the panel is
        ' enabled.
        If EnableSchnellzugriff Then
            EnableSchnellzugriff = False
            Panel_Schnellzugriff.Enabled = True
        End If


        ' The flag is a handshake. It is cleared at once, and the timer is stopped while the
        ' results are applied so no further tick runs in between. The timer restarts at the end.
        If ZaehlerErgebnisse_CDs_verfuegbar = True Then
            ZaehlerErgebnisse_CDs_verfuegbar = False
            Dim splInhalt() As String
            tmr_WatchCDs.Enabled = False
            If ZaehlerErgebnisse_CDs_Array.Count > 0 Then
                Dim aktNode As Node
                Dim showText As String
                For i = 0 To ZaehlerErgebnisse_CDs_Array.Count - 1
                    aktNode = Nothing
                    splInhalt = Nothing
                    Try
                        ' Each entry is expected as "nodeName|count". Entries that do not split
                        ' into exactly two parts are skipped, and Val turns a non-numeric count
                        ' into 0.
                        splInhalt = Split(ZaehlerErgebnisse_CDs_Array.Item(i), "|")
                    Catch ex As Exception
                    End Try
                    If Not splInhalt Is Nothing Then
                        If splInhalt.Length = 2 Then
                            Dim anzahl As Integer = Val(splInhalt(1))

                            Try
                                aktNode = Tree_Kategorien.FindNodeByName(splInhalt(0))
                            Catch ex As Exception
                            End Try
                            If Not aktNode Is Nothing Then
                                showText = ""
                                ' A zero count shows a grey right-aligned "(-)". The node is
                                ' hidden only when LeereBereicheAusblenden is on and its parent is
                                ' FILTER, WERTUNG, JAHR or GENRE; in every other case it is made
                                ' visible again.
                                If anzahl = 0 Then
                                    showText = "<div align='right'><font color='Silver'>(-)</font></div>"
                                    If CUsettings.CDs.LeereBereicheAusblenden Then
                                        If aktNode.Level >= 1 Then
                                            If aktNode.Parent.Name = "FILTER" Or aktNode.Parent.Name = "WERTUNG" Or aktNode.Parent.Name = "JAHR" Or aktNode.Parent.Name = "GENRE" Then
                                                aktNode.Visible = False
                                            Else
                                                aktNode.Visible = True
                                            End If
                                        Else
                                            aktNode.Visible = True
                                        End If
                                    Else
                                        aktNode.Visible = True
                                    End If
                                Else
                                    ' The format adds no digit grouping, so a count of 1234 shows
                                    ' as "(1234)".
                                    showText = "(" + Format(anzahl, "###########0") + ")"
                                    aktNode.Visible = True
                                End If
                                Try
                                    ' The count goes into the node's second cell. A node without
                                    ' that cell is skipped silently.
                                    aktNode.Cells.Item(1).Text = showText
                                Catch ex As Exception
                                End Try
                            End If
                        End If
                    End If
                Next
            End If
            tmr_WatchCDs.Enabled = True
        End If

        'Damit der MouseDOwn Seek funktioniert, auch hier noch einmal:
        If AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING And _
                isPlayingAllgemein = False Then
            ' The position and duration of channel 0 are read once and used by both the forward
            ' and the backward branch.
            Dim act As Integer = AudioDjStudio1.GetCurrentPos(0)
            Dim dur As Integer = AudioDjStudio1.GetSoundDuration(0)
            If NextMouseIsDown Then
                If NextMouseIsDownStart <> 0 Then
                    ' The time of day is taken as the OLE date minus its rounded value, in
                    ' milliseconds (at 06:00, 0.25 × 86,400,000 = 21,600,000; negative after noon).
                    ' NextMouseIsDownStart must be stored on the same scale. Once the button has
                    ' been held for more than 1000 ms, each tick jumps 5000 forward.
                    If (Now.ToOADate - Math.Round(Now.ToOADate, 0)) * 24 * 60 * 60 * 1000 - NextMouseIsDownStart > 1000 Then
                        ' A forward jump happens only if more than 5000 remain. For example, with
                        ' dur 200000 and act 197000 the difference is 3000, so there is no seek.
                        If dur - act > 5000 Then
                            PreventUpdatePlaycount = True
                            AudioDjStudio1.SeekSound(0, act + 5000)
                            btn_Info1_Next.Cursor = CusrorNext
                            UserHasSeeked = True
                        End If
                    End If
                End If
            End If
            ' A backward jump needs act above 5000, so the position never goes below 0.
            If PrevMouseIsDown Then
                If PrevMouseIsDownStart <> 0 Then
                    If (Now.ToOADate - Math.Round(Now.ToOADate, 0)) * 24 * 60 * 60 * 1000 - PrevMouseIsDownStart > 1000 Then
                        If act > 5000 Then
                            PreventUpdatePlaycount = True
                            AudioDjStudio1.SeekSound(0, act - 5000)
                            btn_Info1_Prev.Cursor = CusrorPrev
                            UserHasSeeked = True
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub Panel_Schnellzugriff_SizeChanged(sender As System.Object, e As System.EventArgs) _
            Handles Panel_Schnellzugriff.SizeChanged
        ' The guard keeps layout changes during loading, or while another form is active, from
        ' resizing the buttons.
        If LoadComplete = False Or ActiveFormName <> Me.Name Then Exit Sub

        Dim i As Integer
        ' The height is the panel height divided by 28, minus 1, then clamped to 12–22. For
        ' example, 560 gives 20−1=19; 300 gives CInt(10.71)=11, minus 1 is 10, raised to 12; 700
        ' gives 24, cut to 22.
        i = CInt(Panel_Schnellzugriff.Height / 28) - 1

        Panel_Schnellzugriff.SuspendLayout()

        If i < 12 Then i = 12
        If i > 22 Then i = 22

        Dim this_Btn As ButtonX
        ' The loop variable is typed ButtonX, so every control on the panel is expected to be a
        ' ButtonX.
        For Each this_Btn In Panel_Schnellzugriff.Controls
            this_Btn.Height = i
        Next


        Panel_Schnellzugriff.ResumeLayout()

    End Sub

    Private Sub Panel_CDs_SizeChanged(sender As System.Object, e As System.EventArgs) _
        Handles Panel_CDs.SizeChanged
        ' The width is saved only after loading and while this form is active, so resizes during
        ' setup are not stored.
        If LoadComplete And ActiveFormName = Me.Name Then
            CUsettings.CDs.CDListeWidth = Panel_CDs.Width
        End If
    End Sub

End Class
