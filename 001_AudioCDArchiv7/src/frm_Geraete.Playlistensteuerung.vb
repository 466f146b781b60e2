' Handles three things on the device form: multi-row tag editing in Grid1, playlist management in
' Tree1, and some layout and enable-state upkeep. Tag editing writes only the checked fields into
' the selected grid rows and then passes the result to Aenderungen_Uebernehmen. Cancelling
' restores each field from the value kept in its control's Tag. Playlist nodes carry their
' identity in Name as "PLAYLIST◊playerID◊name", and every rename, delete or insert runs a
' parameterised OleDb statement against iPod_Playlists before updating the tree and calling
' Playlisten_in_Popups for that player. Creating a playlist starts its in-place edit through
' tmr_BeginEdit, which waits for the Ladenabwarten flag to clear.
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.GB_Common
Imports AudioCDArchiv7.GBXML_Helper
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports System.Xml.XPath
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "StandardTagging"

    ''' <summary>
    ''' Each control's Tag acts as the saved original value, so cancelling copies Tag back into
    ''' Text. All field checkboxes are cleared, the apply panel is hidden, and the surrounding
    ''' panels, grid, ribbon and bar are enabled again.
    ''' </summary>
    Private Sub btn_Tag_Abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Abbrechen.Click
        txt_Tag_Album.Text = txt_Tag_Album.Tag
        txt_Tag_Artist.Text = txt_Tag_Artist.Tag
        txt_Tag_Title.Text = txt_Tag_Title.Tag
        cbo_Tag_Genre.Text = cbo_Tag_Genre.Tag
        txt_Tag_Komponist.Text = txt_Tag_Komponist.Tag
        txt_Tag_Dirigent.Text = txt_Tag_Dirigent.Tag
        txt_Tag_Orchester.Text = txt_Tag_Orchester.Tag
        txt_Tag_Comment.Text = txt_Tag_Comment.Tag

        ' An empty Tag means there was no number, so ValueObject is set to Nothing to leave the
        ' input blank instead of showing 0. Otherwise Val converts the text, e.g. "1987" gives
        ' 1987.
        If num_Tag_Track.Tag = "" Then
            num_Tag_Track.ValueObject = Nothing
        Else
            num_Tag_Track.Value = Val(num_Tag_Track.Tag)
        End If

        If num_Tag_Jahr.Tag = "" Then
            num_Tag_Jahr.ValueObject = Nothing
        Else
            num_Tag_Jahr.Value = Val(num_Tag_Jahr.Tag)
        End If

        chk_Tag_Album.Checked = False
        chk_Tag_Artist.Checked = False
        chk_Tag_Title.Checked = False
        chk_Tag_Genre.Checked = False
        chk_Tag_Track.Checked = False
        chk_Tag_Jahr.Checked = False
        chk_Tag_Komponist.Checked = False
        chk_Tag_Dirigent.Checked = False
        chk_Tag_Orchester.Checked = False
        chk_Tag_Comment.Checked = False
        Panel_Tag_Uebernehmen.Visible = False
        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        frmMain.RibbonControlMain.Enabled = True
        frmMain.Bar1.Enabled = True
    End Sub

    ''' <summary>
    ''' The buttons are hidden and the panels disabled so the tag panel cannot be changed while rows
    ''' are written. DoEvents lets the progress bar paint before the loop runs.
    ''' </summary>
    Private Sub btn_Tag_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tag_Apply.Click
        btn_Tag_Abbrechen.Visible = False
        btn_Tag_Apply.Visible = False
        ProgressBar1.Text = LangTxt(1955)
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        Panel_MehrfachTag.Enabled = False
        Panel3.Enabled = False
        ProgressBar1.RecalcLayout()
        My.Application.DoEvents()
        Grid1.BeginUpdate()
        ' Column indices are looked up by name once here rather than on every row.
        Dim ALBUMcol As Integer = getColNoFromName("ALBUM")
        Dim INTERPRETcol As Integer = getColNoFromName("INTERPRET")
        Dim KOMMENTARcol As Integer = getColNoFromName("KOMMENTAR")
        Dim GENREcol As Integer = getColNoFromName("GENRE")
        Dim TITELcol As Integer = getColNoFromName("TITEL")
        Dim TRACKcol As Integer = getColNoFromName("TRACK")
        Dim JAHRcol As Integer = getColNoFromName("JAHR")
        Dim KOMPONISTcol As Integer = getColNoFromName("KOMPONIST")
        Dim DIRIGENTcol As Integer = getColNoFromName("DIRIGENT")
        Dim ORCHESTERcol As Integer = getColNoFromName("ORCHESTER")

        With Grid1
            ' The loop starts at row 1 because row 0 is the header row. Only selected rows are
            ' changed, and only the checked fields are written, so unchecked fields keep each
            ' row's own value.
            For i As Integer = 1 To .Rows.Count - 1
                If .Rows(i).Selected Then
                    If chk_Tag_Album.Checked Then
                        .SetData(i, ALBUMcol, txt_Tag_Album.Text)
                    End If

                    If chk_Tag_Artist.Checked Then
                        .SetData(i, INTERPRETcol, txt_Tag_Artist.Text)
                        ' For the artist, the cell's UserData is set as well as its displayed
                        ' data, so both hold the new text.
                        .SetUserData(i, INTERPRETcol, txt_Tag_Artist.Text)
                    End If

                    If chk_Tag_Title.Checked Then
                        .SetData(i, TITELcol, txt_Tag_Title.Text)
                    End If

                    If chk_Tag_Genre.Checked Then
                        .SetData(i, GENREcol, cbo_Tag_Genre.Text)
                    End If

                    If chk_Tag_Komponist.Checked Then
                        .SetData(i, KOMPONISTcol, txt_Tag_Komponist.Text)
                    End If

                    If chk_Tag_Dirigent.Checked Then
                        .SetData(i, DIRIGENTcol, txt_Tag_Dirigent.Text)
                    End If

                    If chk_Tag_Orchester.Checked Then
                        .SetData(i, ORCHESTERcol, txt_Tag_Orchester.Text)
                    End If

                    If chk_Tag_Comment.Checked Then
                        .SetData(i, KOMMENTARcol, txt_Tag_Comment.Text)
                    End If

                    If chk_Tag_Track.Checked Then
                        ' A blank numeric input clears the cell with "". Otherwise "##0" writes
                        ' the number without leading zeros, e.g. 7 becomes "7".
                        If num_Tag_Track.ValueObject Is Nothing Then
                            .SetData(i, TRACKcol, "")
                        Else
                            .SetData(i, TRACKcol, Format(num_Tag_Track.Value, "##0"))
                        End If
                    End If

                    If chk_Tag_Jahr.Checked Then
                        If num_Tag_Jahr.ValueObject Is Nothing Then
                            .SetData(i, JAHRcol, "")
                        Else
                            .SetData(i, JAHRcol, Format(num_Tag_Jahr.Value, "###0"))
                        End If
                    End If
                End If
            Next
        End With
        ' The edited rows are handed on with ZuAendern.Album and 0.
        Aenderungen_Uebernehmen(ZuAendern.Album, 0)
    End Sub

#End Region

#Region "Playlistensteuerung"

    ''' <summary>
    ''' In-place editing is allowed only when exactly one node is selected and its Name starts with
    ''' the 9-character prefix "PLAYLIST◊". Player nodes and multiple selections are cancelled.
    ''' </summary>
    Private Sub Tree1_BeforeCellEdit(sender As System.Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree1.BeforeCellEdit
        If Tree1.SelectedNodes.Count = 1 Then
            If Strings.Left(Tree1.SelectedNode.Name, 9) <> "PLAYLIST◊" Then
                e.Cancel = True
            End If
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the text actually changed. Name splits on ◊ into prefix, player ID at index 1
    ''' and stored name at index 2.
    ''' </summary>
    Private Sub Tree1_AfterCellEdit(sender As System.Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles Tree1.AfterCellEdit
        If Tree1.SelectedNodes.Count = 1 Then
            If Tree1.SelectedNode.Text <> e.NewText Then
                Dim NodeNameSplitted() As String = Split(Tree1.SelectedNode.Name, "◊")

                'Playlist auch im Playersystem umbenennen
                Dim iSQLCmd As String = "UPDATE iPod_Playlists SET PLName=? WHERE PLName=? AND PlayerID=?"

                Dim Conn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                Dim NewCmd As New System.Data.OleDb.OleDbCommand()
                With NewCmd
                    .Connection = Conn
                    .CommandText = iSQLCmd
                    ' OleDb binds "?" placeholders by position, so these parameters must be added
                    ' in the order of the SQL: new name, old name, player ID. The new name goes
                    ' through Remove_Sonderzeichen with 255, and the old name is rebuilt from the
                    ' node's current Text with 0.
                    .Parameters.AddWithValue("@PLNameNeu", Remove_Sonderzeichen(e.NewText, True, 255, False))
                    .Parameters.AddWithValue("@PLNameAlt", Remove_Sonderzeichen(Tree1.SelectedNode.Text, True, 0, False))
                    .Parameters.AddWithValue("@PlayerID", NodeNameSplitted(1))
                End With
                Conn.Open()
                ' A failing UPDATE is swallowed, and the tree node is still renamed below.
                Try
                    NewCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Conn.Close()
                Conn.Dispose()


                ' Name is rebuilt with the new name so that a later delete, which reads index 2,
                ' targets the renamed rows.
                Tree1.SelectedNode.Name = String.Concat(
                    NodeNameSplitted(0), "◊",
                    NodeNameSplitted(1), "◊",
                    Remove_Sonderzeichen(e.NewText, True, 255, False))

                ' Rebuilds the playlist popups for this player so they show the new name.
                Playlisten_in_Popups(NodeNameSplitted(1))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focusing the tree first lets BeginEdit start, and any focus error is ignored. BeforeCellEdit
    ''' applies the same playlist-only check again.
    ''' </summary>
    Private Sub btn_PlaylistRename_Click(sender As System.Object, e As System.EventArgs) Handles btn_PlaylistRename.Click
        Try
            Tree1.Focus()
        Catch ex As Exception
        End Try
        If Tree1.SelectedNodes.Count = 1 Then
            If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
                Tree1.SelectedNode.BeginEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a Yes in the confirmation box, every row with this playlist name and player ID is
    ''' deleted. The node is then removed, and its parent becomes the selection so SelectedNode
    ''' still points at a live node.
    ''' </summary>
    Private Sub btn_PlaylistLoeschen_Click(sender As System.Object, e As System.EventArgs) Handles btn_PlaylistLoeschen.Click
        If Tree1.SelectedNodes.Count = 1 Then
            If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
                Dim antw As Microsoft.VisualBasic.MsgBoxResult = GBFunc.GBmsg(LangTxt(2447) & " <b>" & Tree1.SelectedNode.Text & "</b> " & LangTxt(2448),
                          LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
                If antw = MsgBoxResult.Yes Then
                    Dim NodeNameSplitted() As String = Split(Tree1.SelectedNode.Name, "◊")

                    Dim iSQLCmd As String = "DELETE FROM iPod_Playlists WHERE PLName=? AND PlayerID=?"

                    Dim Conn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                    Dim NewCmd As New System.Data.OleDb.OleDbCommand()
                    With NewCmd
                        .Connection = Conn
                        .CommandText = iSQLCmd
                        ' The stored name at index 2 is used rather than the display Text, and the
                        ' parameters follow the "?" order: name, then player ID.
                        .Parameters.AddWithValue("@PLName", NodeNameSplitted(2))
                        .Parameters.AddWithValue("@PlayerID", NodeNameSplitted(1))
                    End With
                    Conn.Open()
                    Try
                        NewCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                    Conn.Close()
                    Conn.Dispose()

                    Dim myNode As Node = Tree1.SelectedNode.Parent
                    myNode.Nodes.Remove(Tree1.SelectedNode)
                    Tree1.SelectedNode = myNode
                    Playlisten_in_Popups(NodeNameSplitted(1))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The new playlist takes the default text LangTxt(2415). If a playlist is selected it is
    ''' created beside it; if a player is selected it is created under it. Any other node does
    ''' nothing.
    ''' </summary>
    Private Sub btn_PlaylistNeu_Click(sender As System.Object, e As System.EventArgs) Handles btn_PlaylistNeu.Click
        Dim Line$ = LangTxt(2415)
        If Tree1.SelectedNodes.Count = 1 Then
            Dim myParent As Node = Nothing
            If Strings.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
                myParent = Tree1.SelectedNode.Parent
            ElseIf Strings.Left(Tree1.SelectedNode.Name, 7) = "PLAYER◊" Then
                myParent = Tree1.SelectedNode
            End If
            If myParent IsNot Nothing Then
                ' For both node kinds, index 1 of the split Name is read as the player ID.
                Dim NodeNameSplitted() As String = Split(Tree1.SelectedNode.Name, "◊")

                ' Inserts one row with empty FileID and ACAFileID, so the playlist exists in the
                ' table before it holds any tracks.
                Dim iSQLCmd As String = "INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES " & _
                                        "(?, ?, '', '')"

                Dim Conn As New System.Data.OleDb.OleDbConnection(oConnConStr)
                Dim NewCmd As New System.Data.OleDb.OleDbCommand()
                With NewCmd
                    .Connection = Conn
                    .CommandText = iSQLCmd
                    .Parameters.AddWithValue("@PlayerID", NodeNameSplitted(1))
                    .Parameters.AddWithValue("@PLName", Remove_Sonderzeichen(Line$, True, 255, False))
                End With
                Conn.Open()
                Try
                    NewCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                Conn.Close()
                Conn.Dispose()

                Playlisten_in_Popups(NodeNameSplitted(1))

                Dim myNode As New Node()
                With myNode
                    .Image = My.Resources.WMP_Playlist_16
                    .Text = Line$
                    ' The node Name follows the same "PLAYLIST◊playerID◊name" format the rename
                    ' and delete handlers split. TagString is copied from the parent.
                    .Name = "PLAYLIST◊" & NodeNameSplitted(1) & "◊" & Remove_Sonderzeichen(Line$, True, 0, False)
                    .TagString = myParent.TagString
                End With
                myParent.Nodes.Add(myNode)
                Tree1.SelectedNode = myNode
                Tree1.Focus()
                ' Editing is not started directly. The timer keeps polling, and Ladenabwarten is
                ' set True so it waits until the flag is cleared.
                tmr_BeginEdit.Enabled = True
                Ladenabwarten = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On the first tick where Ladenabwarten is False, the timer turns itself off and starts
    ''' editing the selected node, which is normally the playlist just added.
    ''' </summary>
    Private Sub tmr_BeginEdit_Tick(sender As System.Object, e As System.EventArgs) Handles tmr_BeginEdit.Tick
        If Ladenabwarten = False Then
            tmr_BeginEdit.Enabled = False
            Tree1.Focus()
            Tree1.SelectedNode.BeginEdit()
        End If
    End Sub

#End Region

#Region "Bildschirmsteuerung"

    ''' <summary>
    ''' Only when the form is maximized are the three overlay panels placed at one sixth of its
    ''' width and height. For example, 1200×900 gives (200, 150), and non-integer results such as
    ''' 1000/6 are rounded when converted for the Point.
    ''' </summary>
    Private Sub frm_Geraete_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Panel_LangeListeLaden.Location = New Point(Me.Width / 6, Me.Height / 6)
            Panel_VieleLoeschen.Location = New Point(Me.Width / 6, Me.Height / 6)
            Panel_AenderungenUebernehmen.Location = New Point(Me.Width / 6, Me.Height / 6)
            checkRibbonsWidth()
            checkCellImages()
        End If
    End Sub

#End Region

#Region "ButtonVisibility"

    ''' <summary>
    ''' Each sub-item follows the parent button's Enabled state, so disabling btn_TagKorrektur also
    ''' disables every entry in its menu.
    ''' </summary>
    Private Sub btn_TagKorrektur_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btn_TagKorrektur.EnabledChanged
        For Each myBut As ButtonItem In btn_TagKorrektur.SubItems
            myBut.Enabled = btn_TagKorrektur.Enabled
        Next
    End Sub

#End Region

End Class
