' Handlers on the CD form that edit the track list of the selected CD directly in the Tracks and
' CDS tables, and handlers that gather CD IDs for printing. Each track edit opens its own OleDb
' connection from oConnConStr. It finds database rows by CDID plus the track number, artist and
' title read from Grid_FullTitleList. Afterwards it calls Cache_von_CD_Zuruecksetzen, clears
' Zuvor_geoeffnete_CDID and enables tmr_CDSelChange. Inserting a track first renumbers every row
' through the renumber handler, then shifts the later rows down, then inserts an empty track.
Imports DevComponents.DotNetBar.Controls
Imports WMPLib
Imports GB_Helper
Imports GB_Helper.GBFunc
Imports GB_Helper.GBSystem

Partial Public Class frm_CDs
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Replaces all parameters with one positional "?" parameter per value, in order. OleDb binds by
  ''' position, so callers must pass values in the order the placeholders appear in the SQL. A
  ''' Nothing value is bound as an empty string.
  ''' </summary>
  Private Sub SetzeSqlParameter(oCmd As OleDb.OleDbCommand, ParamArray Werte() As String)
    oCmd.Parameters.Clear()
    For Each Wert As String In Werte
      oCmd.Parameters.AddWithValue("?", If(Wert, ""))
    Next
  End Sub

  Private Sub btn_ErneutFreedb_Click(sender As System.Object, e As System.EventArgs) Handles btn_ErneutFreedb.Click
    Dim dialog = New frm_FreedbErneut
    If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

      ' CD-Eintrag vom Cache nehmen
      Cache_von_CD_Zuruecksetzen(Lvw_CDs.SelectedItems(0).Name, True, True, False)
      ' Same reset sequence as after every track edit in this file, so the selected CD is handled
      ' afresh by the selection timer.
      Zuvor_geoeffnete_CDID = ""
      tmr_CDSelChange.Enabled = True


    End If
    ' Any exception from Dispose is ignored.
    Try
      dialog.Dispose()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub btn_TrackRemove_Click(sender As System.Object, e As System.EventArgs) Handles btn_TrackRemove.Click
    ' Nothing is changed unless the user answers Yes.
    If GBmsg(LangTxt(1549), LangTxt(1550), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) = MsgBoxResult.Yes Then

      Me.Cursor = Cursors.WaitCursor
      My.Application.DoEvents()

      Dim TCol As Integer, TACol As Integer, TTCol As Integer
      TCol = getTitelColNoFromName("TITEL_0") ' Nummer
      TACol = getTitelColNoFromName("TITEL_3")
      TTCol = getTitelColNoFromName("TITEL_4") ' Titel

      With Grid_FullTitleList
        .BeginUpdate()

        Dim SQL As New ArrayList
        Dim SQLWerte As New ArrayList
        Dim pCDID As String = Lvw_CDs.SelectedItems(0).Name

        Dim iR As Integer, TNr As String, TArt As String, TTit As String
        ' Row 0 holds no track, because renumbering gives row iR the number iR, so data rows start
        ' at 1.
        For iR = 1 To .Rows.Count - 1
          If .Rows(iR).Selected Then
            ' Keeps only digits and drops leading zeros, so "07." becomes "7" and an empty cell
            ' becomes "0". Being digits only, it is concatenated into the SQL, while artist and
            ' title go in as parameters.
            TNr = Format(Val(AllowedChars(CStr(.GetData(iR, TCol)), "0123456789")), "########0")
            ' Artist and title pass through the same Remove_Sonderzeichen call in every handler
            ' here, so the WHERE values are built the same way in each handler.
            TArt = Remove_Sonderzeichen(CStr(.GetData(iR, TACol)), True, 0, False)
            TTit = Remove_Sonderzeichen(CStr(.GetData(iR, TTCol)), True, 0, False)
            ' Statements are only collected here and run after the connection is open. Each keeps
            ' its parameter array at the same index in SQLWerte.
            SQL.Add("DELETE FROM Tracks WHERE CDID=? AND TrackNo=" & TNr & " AND TArtist=? AND TTitle=?")
            SQLWerte.Add(New String() {pCDID, TArt, TTit})
          End If
        Next

        ' Verbindung aufbauen
        Dim oConn = New OleDb.OleDbConnection(oConnConStr) ' neue Connection
        Dim oCmd = New OleDb.OleDbCommand
        oCmd.Connection = oConn
        ' Verbindung öffnen
        oConn.Open()

        oCmd.CommandText = "SELECT COUNT(*) FROM Tracks WHERE CDID=?"
        SetzeSqlParameter(oCmd, pCDID)
        Dim objReader As OleDb.OleDbDataReader = oCmd.ExecuteReader()
        objReader.Read()
        ' The count is read before any delete, and TrackCount is derived by subtracting the rows
        ' each delete removed. For example, 12 tracks with 3 selected gives 9.
        Dim iNr As Integer = CInt(objReader(0))
        objReader.Close()

        For iR = 0 To SQL.Count - 1
          oCmd.CommandText = CStr(SQL(iR))
          SetzeSqlParameter(oCmd, CType(SQLWerte(iR), String()))
          Try
            ' ExecuteNonQuery returns the number of rows removed. A statement that matches several
            ' rows subtracts all of them, and a failing statement subtracts nothing.
            iNr -= oCmd.ExecuteNonQuery()
          Catch ex As Exception
          End Try
        Next

        oCmd.CommandText = "UPDATE CDS SET TrackCount=" & Format(iNr, "########0") & " WHERE CDID=?"
        SetzeSqlParameter(oCmd, pCDID)
        Try
          oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        oConn.Close()
        oConn.Dispose()

        ' CD-Eintrag vom Cache nehmen
        Cache_von_CD_Zuruecksetzen(pCDID, True, True, False)
        Zuvor_geoeffnete_CDID = ""
        tmr_CDSelChange.Enabled = True

        ' The grid itself is not edited here; the deleted rows disappear only when the CD is read
        ' again.
        .EndUpdate()
      End With

      Me.Cursor = Cursors.Default
    End If
  End Sub

  ''' <summary>
  ''' Gives every grid row the track number equal to its row index, and updates the matching
  ''' database row by its old number. For example, rows showing 1, 2, 5 become 1, 2, 3, and the
  ''' third update matches TrackNo=5. A failed update is skipped, but the grid number still changes.
  ''' </summary>
  Private Sub btn_TracksNeuNummern_Click(sender As System.Object, e As System.EventArgs) Handles btn_TracksNeuNummern.Click
    Me.Cursor = Cursors.WaitCursor
    My.Application.DoEvents()

    Dim SQL As New ArrayList

    ' Verbindung aufbauen
    Dim oConn = New OleDb.OleDbConnection(oConnConStr) ' neue Connection
    Dim oCmd = New OleDb.OleDbCommand
    oCmd.Connection = oConn
    Dim objReader As OleDb.OleDbDataReader = Nothing
    ' Verbindung öffnen
    oConn.Open()

    Dim pCDID As String = Lvw_CDs.SelectedItems(0).Name

    With Grid_FullTitleList
      .BeginUpdate()

      Dim TCol As Integer = getTitelColNoFromName("TITEL_0")
      Dim TACol As Integer = getTitelColNoFromName("TITEL_3")
      Dim TTCol As Integer = getTitelColNoFromName("TITEL_4")

      Dim iR As Integer, TNr As String, TArt As String, TTit As String
      For iR = 1 To .Rows.Count - 1
        TNr = Format(Val(AllowedChars(CStr(.GetData(iR, TCol)), "0123456789")), "########0")
        TArt = Remove_Sonderzeichen(CStr(.GetData(iR, TACol)), True, 0, False)
        TTit = Remove_Sonderzeichen(CStr(.GetData(iR, TTCol)), True, 0, False)

        oCmd.CommandText = "UPDATE Tracks SET TrackNo=" & Format(iR, "########0") & " WHERE CDID=? AND TrackNo=" & TNr & " AND TArtist=? AND TTitle=?"
        SetzeSqlParameter(oCmd, pCDID, TArt, TTit)
        Try
          oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        ' The grid shows the number with a trailing dot, for example "3.". AllowedChars strips the
        ' dot again when the cell is read back.
        .SetData(iR, TCol, Format(iR, "########0") & ".")

      Next

      .EndUpdate()
    End With

    oConn.Close()
    oConn.Dispose()

    ' CD-Eintrag vom Cache nehmen
    Cache_von_CD_Zuruecksetzen(pCDID, True, True, False)
    Zuvor_geoeffnete_CDID = ""
    tmr_CDSelChange.Enabled = True

    Me.Cursor = Cursors.Default
  End Sub

  ''' <summary>
  ''' StartR is the grid row where the new track goes. Renumbering first makes each track number
  ''' equal its row index, which the shift below relies on.
  ''' </summary>
  Private Sub TrackEinfuegen(StartR As Integer)
    btn_TracksNeuNummern_Click(Nothing, Nothing)

    Me.Cursor = Cursors.WaitCursor
    My.Application.DoEvents()

    Dim SQL As New ArrayList

    ' Verbindung aufbauen
    Dim oConn = New OleDb.OleDbConnection(oConnConStr) ' neue Connection
    Dim oCmd = New OleDb.OleDbCommand
    oCmd.Connection = oConn
    Dim objReader As OleDb.OleDbDataReader = Nothing
    ' Verbindung öffnen
    oConn.Open()

    Dim pCDID As String = Lvw_CDs.SelectedItems(0).Name

    With Grid_FullTitleList
      .BeginUpdate()

      Dim TCol As Integer = getTitelColNoFromName("TITEL_0")
      Dim TACol As Integer = getTitelColNoFromName("TITEL_3")
      Dim TTCol As Integer = getTitelColNoFromName("TITEL_4")

      Dim iR As Integer, TNr As String, TArt As String, TTit As String
      ' Walks from the last row up to StartR and moves each track one number higher. For example,
      ' with tracks in rows 1 to 4 and StartR=2, the tracks become 5, 4 and 3, which frees number
      ' 2.
      For iR = .Rows.Count - 1 To StartR Step -1
        TNr = Format(Val(AllowedChars(CStr(.GetData(iR, TCol)), "0123456789")), "########0")
        TArt = Remove_Sonderzeichen(CStr(.GetData(iR, TACol)), True, 0, False)
        TTit = Remove_Sonderzeichen(CStr(.GetData(iR, TTCol)), True, 0, False)

        oCmd.CommandText = "UPDATE Tracks SET TrackNo=" & Format(iR + 1, "########0") & " WHERE CDID=? AND TrackNo=" & TNr & " AND TArtist=? AND TTitle=?"
        SetzeSqlParameter(oCmd, pCDID, TArt, TTit)
        Try
          oCmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        .SetData(iR, TCol, Format(iR + 1, "########0") & ".")

      Next

      .EndUpdate()
    End With

    Dim Sql2 As String = "INSERT INTO Tracks (CDID, TrackNo, TArtist, TTitle, TNote, TLength, TLFormated, TMMFile, TMMFileLength, Lyric, Rating, LyTmr1, LyTmr2, FileID, Komponist, Dirigent, Orchester) VALUES ("
    Sql2 &= "?, "
    ' The new track gets StartR as TrackNo, empty text fields, length 0 shown as '0:00', and the
    ' fixed values 7000 and 1 for LyTmr1 and LyTmr2.
    Sql2 &= Format(StartR, "###0") & ", '', '', '', 0, '0:00', '', 0, '', 0, 7000, 1, '', '', '', '')"
    oCmd.CommandText = Sql2
    SetzeSqlParameter(oCmd, pCDID)
    Try
      oCmd.ExecuteNonQuery()
    Catch ex As Exception
    End Try
    ' Rows.Count includes row 0, so it equals the track count after the insert. For example, 4
    ' tracks give 5 rows, and 5 is stored.
    oCmd.CommandText = "UPDATE CDS SET TrackCount=" & Format(Grid_FullTitleList.Rows.Count, "########0") & " WHERE CDID=?"
    SetzeSqlParameter(oCmd, pCDID)
    Try
      oCmd.ExecuteNonQuery()
    Catch ex As Exception
    End Try


    oConn.Close()
    oConn.Dispose()

    ' CD-Eintrag vom Cache nehmen
    Cache_von_CD_Zuruecksetzen(pCDID, True, True, False)
    Zuvor_geoeffnete_CDID = ""
    tmr_CDSelChange.Enabled = True

    Me.Cursor = Cursors.Default
  End Sub

  Private Sub btn_TrackAddAbove_Click(sender As System.Object, e As System.EventArgs) Handles btn_TrackAddAbove.Click
    ' Grid_FullTitleList.Row is the current row. Inserting at it puts the new track above;
    ' inserting at Row + 1 puts it below.
    TrackEinfuegen(Grid_FullTitleList.Row)
  End Sub

  Private Sub btn_TrackAddBelow_Click(sender As System.Object, e As System.EventArgs) Handles btn_TrackAddBelow.Click
    TrackEinfuegen(Grid_FullTitleList.Row + 1)
  End Sub

  Private Sub btn_ExtraktCDCover_Click(sender As System.Object, e As System.EventArgs) Handles btn_ExtraktCDCover.Click
    Dim dialog = New frm_ExtraktCover
    If dialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

      ' The preload is stopped, and Cache_von_CD_Zuruecksetzen is called with an empty ID and its
      ' last flag True. The CD lists are fully reset before preloading is switched on again.
      Jetzt_PreLoadCDS_Abbrechen = True
      Cache_von_CD_Zuruecksetzen("", True, True, True)
      WP.Cache_CDListen_vollReset()
      Jetzt_PreLoadCDs = True

      Kate_checkSelection()
    End If
    Try
      dialog.Dispose()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub btn_Drucken_AufgelisteteTitel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Drucken_AufgelisteteTitel.Click
    Arr_DruckenCDListe = New ArrayList
    Dim SelCount As Integer = 0
    Dim tooMuch = False
    ' Counts every listed CD, selected or not, and stops at the 1001st, so the list holds at most
    ' the first 1000. Answering No cancels; Yes prints those 1000.
    For iR As Integer = 0 To Lvw_CDs.Items.Count - 1
      SelCount += 1
      If SelCount > 1000 Then
        tooMuch = True
        Exit For
      End If
      Arr_DruckenCDListe.Add(Lvw_CDs.Items(iR).Name)
    Next

    If tooMuch Then
      If GBmsg(LangTxt(1551), LangTxt(1552), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False) = MsgBoxResult.No Then Exit Sub
    End If

    ' Druckvorschau is opened modally with DruckTyp set to the CD list with covers.
    Drucken.DruckTyp = WP_Class1.PrtTpe.CDs_Liste_mit_Cover
    Dim dialog = New Druckvorschau
    dialog.ShowDialog(Me)
    Try
      dialog.Dispose()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub btn_Drucken_MarkierteTitel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Drucken_MarkierteTitel.Click
    Arr_DruckenCDListe = New ArrayList
    Dim SelCount As Integer = 0
    Dim tooMuch = False
    For iR As Integer = 0 To Lvw_CDs.Items.Count - 1
      ' Only selected items count toward the limit of 1000.
      If Lvw_CDs.Items(iR).Selected Then

        SelCount += 1
        If SelCount > 1000 Then
          tooMuch = True
          Exit For
        End If
        Arr_DruckenCDListe.Add(Lvw_CDs.Items(iR).Name)

      End If
    Next

    If tooMuch Then
      If GBmsg(LangTxt(1551), LangTxt(1552), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 1, False, False, "", False, "", 30, False) = MsgBoxResult.No Then Exit Sub
    End If

    Drucken.DruckTyp = WP_Class1.PrtTpe.CDs_Liste_mit_Cover
    Dim dialog = New Druckvorschau
    dialog.ShowDialog(Me)
    Try
      dialog.Dispose()
    Catch ex As Exception
    End Try
  End Sub

  Private Sub btn_Drucken_AufgelisteteTitel2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Drucken_AufgelisteteTitel2.Click
    ' The second button reuses the first button's handler, so both behave the same.
    btn_Drucken_AufgelisteteTitel_Click(Nothing, Nothing)
  End Sub

  Private Sub btn_Drucken_MarkierteTitel2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Drucken_MarkierteTitel2.Click
    btn_Drucken_MarkierteTitel_Click(Nothing, Nothing)
  End Sub

End Class
