' This partial form handles the lyric, list-reload and track-removal buttons of the device view.
' The three remove buttons and the delete button all run DateienVonPlayerEntfernen. That routine
' gathers the ACA ids, artists and titles of the selected Grid1 rows. It writes records into
' Player_Del, removes the rows from Player_Tracks and iPod_Playlists over one OleDb connection,
' and then rewrites the player node text in Tree1 from the Player table. SetPlayerCommand rebuilds
' the shared parameterised command for each statement, and handlers that reload the grid save and
' restore Grid1.TopRow so the scroll position survives.
#Region "Imports"
Imports AudioCDArchiv7.GB_Functions
Imports AudioCDArchiv7.GB_Helper
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.Text
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
#End Region

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Variablen"

#End Region

#Region "Spekto"

    ''' <summary>
    ''' With exactly one selected row the lyric is fetched and committed directly; with several rows
    ''' the work is handed to frm_MultiLyricsSuche through the Arr_MultiLyricsSuche list.
    ''' </summary>
    Private Sub btn_LyricNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_LyricNeuLaden.Click
        Cursor = Cursors.WaitCursor
        If Grid1.Rows.Selected.Count = 1 Then
            Dim ix As Integer = Grid1.Row
            ' The artist comes from the user data of the INTERPRET column, not its displayed text,
            ' and "<br/>" tags become CRLF so the cell shows line breaks.
            Dim strLyric As String = Replace(WP.getLyrics(Grid1.GetUserData(ix, getColNoFromName("INTERPRET")), Grid1.GetData(ix, getColNoFromName("TITEL"))), "<br/>", vbCrLf)
            Grid1.SetData(ix, getColNoFromName("LYRIC"), strLyric)
            Aenderungen_Uebernehmen(ZuAendern.Lyric, 0)
        Else
            ' ACAID holds the INTERPRET column number, not an id value.
            Dim ACAID As Integer = getColNoFromName("INTERPRET")
            Dim Lyric_Column As Integer
            Dim TitelColNo As Integer = getColNoFromName("TITEL")
            Lyric_Column = getColNoFromName("LYRIC")
            ' Each entry has the form row¦lyric column¦artist¦title, e.g. row 5 with lyric column
            ' 12 gives "5¦12¦artist¦title"; the loop skips row 0.
            Arr_MultiLyricsSuche = New ArrayList()
            Dim lvl1 As Integer
            For lvl1 = 1 To Grid1.Rows.Count - 1
                If Grid1.Rows(lvl1).Selected Then
                    Arr_MultiLyricsSuche.Add(Format(lvl1, "##################0") + "¦" + Format(Lyric_Column, "###0") + "¦" + Grid1.GetUserData(lvl1, ACAID) + "¦" + Grid1.GetData(lvl1, TitelColNo))
                End If
            Next
            ' The dialog is modal, so Dispose runs only after it closes; any error from Dispose is
            ' ignored.
            frm_MultiLyricsSuche.ShowDialog(Me)
            Try
                frm_MultiLyricsSuche.Dispose()
            Catch ex As Exception

            End Try
        End If
        Cursor = Cursors.Default
    End Sub


    Private Sub btn_ListeNeuLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ListeNeuLaden.Click
        ' The top row is remembered because FillGrid reloads the grid; any exception while
        ' restoring it is ignored.
        Dim iTopRow As Integer = Grid1.TopRow
        FillGrid("", "")
        Try
            Grid1.TopRow = iTopRow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_RemoveMusikDateien_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien.Click
        ' Both popups are closed before the confirmation question appears.
        btn_RemoveMusikDateien.ClosePopup()
        mnu_Titelliste.ClosePopup()
        Dim iTopRow As Integer = Grid1.TopRow

        ' True asks the user first and affects only the player selected in Tree1; in this mode the
        ' routine reloads the grid itself.
        DateienVonPlayerEntfernen(True)
        Try
            Grid1.TopRow = iTopRow
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_RemoveMusikDateien2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien2.Click
        ' The handler ignores its arguments, so passing Nothing is enough.
        btn_RemoveMusikDateien_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_RemoveMusikDateien3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveMusikDateien3.Click
        btn_RemoveMusikDateien_Click(Nothing, Nothing)
    End Sub

    'Musikdateien löschen
    Private Sub btn_MusikdateienLoeschen3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen3.Click
        ' On Yes the selected files are first recorded for deletion on every player (False skips
        ' the question and the grid reload), then MusikDateienEntfernen runs, and the grid is
        ' reloaded once here.
        If GBFunc.GBmsg(LangTxt(2444), LangTxt(1493), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then
            DateienVonPlayerEntfernen(False)
            MusikDateienEntfernen(True)
            Dim iTopRow As Integer = Grid1.TopRow
            FillGrid("", "")
            Try
                Grid1.TopRow = iTopRow
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clearing the parameters lets one command object serve every statement. OleDb binds "?" by
    ''' position, so Werte must follow placeholder order. A Nothing value binds as an empty string.
    ''' </summary>
    Private Sub SetPlayerCommand(ByVal oCommand As OleDbCommand, ByVal strSQL As String, ByVal ParamArray Werte() As Object)
        oCommand.Parameters.Clear()
        oCommand.CommandText = strSQL
        For Each Wert As Object In Werte
            oCommand.Parameters.AddWithValue("?", If(Wert, CObj("")))
        Next
    End Sub

    Private Sub DateienVonPlayerEntfernen(ByVal Abfrage As Boolean)

        ' Without a prompt Result stays Yes, so the removal runs unconditionally.
        Dim Result As MsgBoxResult = MsgBoxResult.Yes
        If Abfrage Then
            Result = GBFunc.GBmsg(LangTxt(2445), LangTxt(1550), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False)
        End If
        If Result = MsgBoxResult.Yes Then

            ' The three lists are filled in step, so index i refers to the same grid row in each.
            Arr_DelACAId = New ArrayList
            Dim Arr_DelFilenames As ArrayList = New ArrayList
            Dim Arr_DelTitels As ArrayList = New ArrayList

            Dim IconCol As Integer = getColNoFromName("WINICON")
            Dim InterpretCol As Integer = getColNoFromName("INTERPRET")
            Dim TitelCol As Integer = getColNoFromName("TITEL")
            ' Nothing happens if any column is missing (-1) or the grid holds only row 0.
            If IconCol > -1 And InterpretCol > -1 And TitelCol > -1 And Grid1.Rows.Count > 1 Then
                Dim REbene1 As Integer
                For REbene1 = 1 To Grid1.Rows.Count - 1
                    If Grid1.Rows(REbene1).Selected Then
                        Arr_DelACAId.Add(Grid1.GetUserData(REbene1, IconCol).ToString)
                        Arr_DelFilenames.Add(Remove_Sonderzeichen(Grid1.GetUserData(REbene1, InterpretCol), True, 255, False))
                        Arr_DelTitels.Add(Remove_Sonderzeichen(Grid1.GetData(REbene1, TitelCol), True, 255, False))
                    End If
                Next

                Dim oNode As Node
                oNode = Tree1.SelectedNode
                ' A selected playlist node is replaced by its parent, so the node name always
                ' yields a player id.
                If Microsoft.VisualBasic.Left(Tree1.SelectedNode.Name, 9) = "PLAYLIST◊" Then
                    oNode = oNode.Parent
                End If

                ' The part after the first "◊" is the player id, e.g. "X◊abc" gives "abc". A name
                ' without "◊" makes index 1 out of range.
                Dim oNameA() As String = Split(oNode.Name, "◊")
                Dim oPl As String = oNameA(1)

                Dim oConnection = New OleDbConnection(oConnConStr)
                Dim oCommand As New OleDbCommand

                oCommand.Connection = oConnection
                Dim oRead As OleDbDataReader = Nothing
                Try
                oConnection.Open()

                Dim i As Integer
                Dim u As Integer
                ' Prompted mode affects only oPl. Otherwise every player with a non-empty id gets
                ' a Player_Del record, and the track is then removed from all players.
                If Abfrage Then

                    For i = 0 To Arr_DelACAId.Count - 1
                        Dim fid As String = ""
                        SetPlayerCommand(oCommand, "SELECT FileID FROM Player_Tracks WHERE ACAFileID=? AND PlayerID=?", Arr_DelACAId.Item(i), oPl)
                        oRead = oCommand.ExecuteReader()
                        ' If no row matches, Read returns False, GetString throws and fid stays
                        ' "", so Player_Del still gets a record with an empty FileID.
                        oRead.Read()

                        Try
                            fid = oRead.GetString(0)
                        Catch ex As Exception

                        End Try

                        oRead.Close()

                        ' FileID must be read before this delete removes its row. Each statement
                        ' has its own Try, so a failure skips only that statement.
                        SetPlayerCommand(oCommand, "DELETE FROM Player_Tracks WHERE ACAFileID=? AND PlayerID=?", Arr_DelACAId.Item(i), oPl)
                        Try
                            oCommand.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try

                        SetPlayerCommand(oCommand, "DELETE FROM iPod_Playlists WHERE ACAFileID=? AND PlayerID=?", Arr_DelACAId.Item(i), oPl)
                        Try
                            oCommand.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try


                        SetPlayerCommand(oCommand, "INSERT INTO Player_Del (PlayerID, FileID, ACAFileID, Artist, Title) VALUES (?, ?, ?, ?, ?)", oPl, fid, Arr_DelACAId.Item(i), Arr_DelFilenames.Item(i), Arr_DelTitels.Item(i))
                        Try
                            oCommand.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try


                    Next

                Else
                    ' All player ids are read and the reader is closed before the same connection
                    ' runs the per-track commands.
                    oCommand.CommandText = "SELECT PlayerID FROM Player WHERE PlayerID<>''"
                    oRead = oCommand.ExecuteReader()
                    Dim Arr_Player As New ArrayList
                    Do While oRead.Read = True
                        Arr_Player.Add(oRead.GetString(0))
                    Loop
                    oRead.Close()
                    For i = 0 To Arr_DelACAId.Count - 1
                        For u = 0 To Arr_Player.Count - 1
                            Dim fid As String = ""
                            SetPlayerCommand(oCommand, "SELECT FileID FROM Player_Tracks WHERE ACAFileID=? AND PlayerID=?", Arr_DelACAId.Item(i), Arr_Player.Item(u))
                            oRead = oCommand.ExecuteReader()
                            oRead.Read()

                            Try
                                fid = oRead.GetString(0)
                            Catch ex As Exception

                            End Try

                            oRead.Close()
                            SetPlayerCommand(oCommand, "INSERT INTO Player_Del (PlayerID, FileID, ACAFileID, Artist, Title) VALUES (?, ?, ?, ?, ?)", Arr_Player.Item(u), fid, Arr_DelACAId.Item(i), Arr_DelFilenames.Item(i), Arr_DelTitels.Item(i))
                            Try
                                oCommand.ExecuteNonQuery()
                            Catch ex As Exception

                            End Try
                        Next

                        ' After every player has its record, deleting without a PlayerID filter
                        ' removes the track from all players at once.
                        SetPlayerCommand(oCommand, "DELETE FROM Player_Tracks WHERE ACAFileID=?", Arr_DelACAId.Item(i))
                        Try
                            oCommand.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try

                        SetPlayerCommand(oCommand, "DELETE FROM iPod_Playlists WHERE ACAFileID=?", Arr_DelACAId.Item(i))
                        Try
                            oCommand.ExecuteNonQuery()
                        Catch ex As Exception

                        End Try
                    Next
                End If

                WP.Update_PlayerSongCounts()

                oRead = Nothing

                ' The row of the Tree1 player is read in both modes to rebuild its node text.
                SetPlayerCommand(oCommand, "SELECT * FROM Player WHERE PlayerID=?", oPl)
                oRead = oCommand.ExecuteReader()
                oRead.Read()

                Dim Playername As String = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("PlayerName")))
                Dim LastSync As Double = oRead.GetValue(oRead.GetOrdinal("LastSync"))
                ' LastSync is an OLE Automation date stored as a double.
                Dim LastSyncDT As DateTime = DateTime.FromOADate(LastSync)
                Dim TrackCount As Double = oRead.GetValue(oRead.GetOrdinal("TrackCount"))


                With oNode
                    ' The node text uses the tree's markup: the name in bold, the track count,
                    ' then a line break.
                    .Text = "<b>" & Playername & "</b>, " & Format(TrackCount, "##############0") & " " & LangTxt(1496) & "<br/>"
                    ' Values of 20000 or less count as never synchronised, e.g. 0 shows
                    ' LangTxt(2428) in italics. Larger values are shown as a short date.
                    If LastSync > 20000 Then
                        .Text += LangTxt(2446) & " " & Format(LastSyncDT, "d")
                    Else
                        .Text += "<i>" & LangTxt(2428) & "</i>"
                    End If
                End With

                Finally
                    ' Cleanup runs even when a statement outside the inner Try blocks, such as the
                    ' Player read, throws; the exception still propagates afterwards.
                    If oRead IsNot Nothing Then oRead.Close()
                    oConnection.Close()
                    oConnection.Dispose()
                End Try

                ' Only prompted mode reloads here, because the delete handler reloads the grid
                ' after MusikDateienEntfernen.
                If Abfrage Then
                    FillGrid("", "")
                End If

            End If

        End If
    End Sub

#End Region

#Region "Designer"
#End Region

End Class
