' Code for part of the CD form. It handles the copy and export actions for the selected CDs, and
' the hint labels on the three bubble bars. The iTunes and export handlers open one database
' connection and read the tracks of each selected CD. They can narrow those tracks to the title
' rows selected on the CD info tab. They fill a form-level list and open a dialog when the list
' has entries. The other handlers forward bubble-bar and menu clicks to these main handlers, copy
' each main button's Enabled state to its duplicates, and set hint labels that TextChanged then
' recolours.
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports DRAVOVIA.SqlStr
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports DRAVOVIA
Imports System.Threading.Thread
Imports DRAVOVIA.Media
Imports GB_Backup_Restore
Imports GB_Functions
Imports GB_Helper
Imports DRAVOVIA.Media.Images
Imports DRAVOVIA.Media.Audio
Imports DRAVOVIA.Audio

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "Kopieren"

    ''' <summary>
    ''' Builds Arr_Kopie_nach_iTunes_IDs from the tracks of every selected CD, in selection order
    ''' and then track order. A track is kept only if its file exists and its extension is mp3, mp4,
    ''' m4a or aac. Existing files with other extensions are counted and reported in one message.
    ''' The iTunes dialog opens only when at least one entry was collected.
    ''' </summary>
    Private Sub btn_Kopieren_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.Click
        ' VB's Or evaluates both conditions. The exit comes before the cursor changes, so nothing
        ' has to be restored on this path.
        If avail_iTunes = False Or CUsettings.deaktivieren_iTunes = True Then Exit Sub
        ' DoEvents lets the wait cursor appear before the database loop blocks the UI thread.
        Cursor = Cursors.WaitCursor : My.Application.DoEvents()


        ' The field is reset on every click so entries from an earlier run never mix in. It keeps
        ' its contents after this method returns.
        Arr_Kopie_nach_iTunes_IDs = New ArrayList() 'vorsichtshalber neu instanzieren

        Dim ID_Arr As New ArrayList 'Arraylist mit zu exportierenden CDs zusammenbasteln
        ' The item's Name is used as the CDID parameter value in both queries below.
        For Each i As ListViewItem In Lvw_CDs.SelectedItems
            ID_Arr.Add(i.Name)
        Next

        ' When this flag is set, only tracks whose FileID is in mp3comments are taken; otherwise
        ' every track with a file is.
        Dim Filter_Auswahl = False
        Dim mp3comments As New ArrayList 'Für mp3-Kommentare



        'Gewählte Titel können auch im Tab "Titelliste" selektiert werden
        If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name Then
            ' The filter applies only while the CD info tab is active and the title grid has
            ' selected rows. In every other case the whole CD is used.
            If Grid_FullTitleList.Rows.Selected.Count > 0 Then
                'NUR diese dürfen übertragen werden!
                Filter_Auswahl = True
                ' The column is found by name, so the loop keeps working if the grid's column
                ' order changes. Its user data holds the track's FileID.
                Dim idcol = getTitelColNoFromName("TITEL_7")
                ' The loop starts at 1, so row 0 of the grid is never considered.
                For i = 1 To Grid_FullTitleList.Rows.Count - 1
                    If Grid_FullTitleList.Rows(i).Selected = True Then
                        If Trim(Grid_FullTitleList.GetUserData(i, idcol)) <> "" Then 'Leere Titel dürfen NICHT in zu exportierende eingehen !!1.4.10
                            ' A FileID selected in several rows is stored only once.
                            If mp3comments.Contains(Grid_FullTitleList.GetUserData(i, idcol)) = False Then mp3comments.Add(Grid_FullTitleList.GetUserData(i, idcol))
                        End If

                    End If
                Next
            End If
        End If


        ' One connection serves every query for all selected CDs and is closed only after the
        ' loop.
        Dim Conn As New OleDbConnection(oConnConStr)
        Dim CMD As New OleDbCommand
        CMD.Connection = Conn
        Dim Reader As OleDbDataReader = Nothing
        Conn.Open()

        Dim Anzahl_MP3s = 0
        ' Arraylist mit zu exportierenden CDs zusammenbasteln

        For q = 0 To ID_Arr.Count - 1
            Dim cd_Comment = ""
            ' OleDb binds the ? placeholders by position, so the parameter name is not used for
            ' matching.
            CMD.CommandText = "SELECT DLabel FROM CDS WHERE CDID=?"
            ' The command object is reused for each query, so old parameters must be cleared
            ' before the new one is added.
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            Reader = CMD.ExecuteReader
            ' The result of Read is not checked. If the CD row is missing or DLabel is null,
            ' GetString throws, and the catch leaves cd_Comment empty.
            Reader.Read()
            Try
                cd_Comment = Trim(Restore_Sonderzeichen(Reader.GetString(0)))
            Catch ex As Exception

            End Try
            ' The reader must be closed before the same command executes again on this connection.
            Reader.Close()

            'Kommentare
            CMD.CommandText = "SELECT FileID, TMMFile FROM Tracks WHERE CDID=? AND TMMFile<>'' AND FileID<>'' ORDER BY TrackNo ASC"
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            ' The SQL already drops rows with an empty file or FileID, and TrackNo ordering keeps
            ' the entries in track order within each CD.
            Reader = CMD.ExecuteReader
            While Reader.Read
                Dim fileid = ""
                Dim musicfile = ""
                ' GetString throws on a database null. The catch then leaves the value empty, and
                ' the empty check below drops that track.
                Try
                    fileid = Reader.GetString(Reader.GetOrdinal("FileID"))
                Catch ex As Exception

                End Try
                Try
                    musicfile = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TMMFile")))
                Catch ex As Exception

                End Try
                ' With the filter off, every track passes. With it on, a track passes only when
                ' its FileID matches one of the selected title rows.
                If Filter_Auswahl = False Or mp3comments.Contains(fileid) Then
                    If fileid <> "" And musicfile <> "" Then

                        ' The extension is the text after the last dot, lower-cased; for example
                        ' "D:\Musik\Song.MP3" gives "mp3". A path with no dot yields the whole
                        ' path, which falls into Case Else.
                        Dim s_ar() As String = Split(musicfile, ".")
                        Dim datei_ext = LCase(s_ar(UBound(s_ar)))

                        ' Files missing on disk are skipped without being counted or reported.
                        If File.Exists(musicfile) Then
                            Select Case datei_ext
                                Case "mp3", "mp4", "m4a", "aac"
                                    ' The entry is the FileID, followed by the CD label when there
                                    ' is one. For example, FileID "T7" with label "Live" gives
                                    ' "T7¦Live", while an empty label leaves just "T7".
                                    Dim Kommentar = fileid 'ID3tag4 kann >=2048 Zeichen (bei mp3 und Darwin-Musikfiles!
                                    ' Read as (cd_Comment = "") = False, which is true only when
                                    ' the label is not empty.
                                    If cd_Comment = "" = False Then
                                        Kommentar &= "¦" & cd_Comment
                                    End If
                                    Arr_Kopie_nach_iTunes_IDs.Add(Kommentar)
                                Case Else
                                    ' This counts existing files in other formats; each one is
                                    ' left out of the list and included in the warning below.
                                    Anzahl_MP3s += 1
                            End Select
                        End If
                    End If
                End If
            End While
            Reader.Close()

        Next
        ' The cursor is restored before any message or dialog, so those appear with the normal
        ' pointer.
        Conn.Close() : Conn.Dispose() : Cursor = Cursors.Default

        If Anzahl_MP3s > 0 Then
            ' The format string prints the count with no group separators, for example 1234
            ' instead of 1,234. The message appears only when at least one file was left out.
            GBFunc.GBmsg("<b>" & Format(Anzahl_MP3s, "###########0") & "</b> " & GB_Helper.LangTxt(1525), GB_Helper.LangTxt(1526), MsgboxImage.Critical, GBMSGButton.OkOnly, 1, False, False, "", False, "", 0, False)
        End If


        ' No dialog opens when nothing usable was found; an empty selection also ends here
        ' silently.
        If Arr_Kopie_nach_iTunes_IDs.Count > 0 Then
            ' frm anzeigen
            Dim dlg = New frm_NachiTunes
            dlg.ShowDialog(Me)
            Try
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                dlg.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btn_Kopieren_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_WMP.Click

    End Sub

    ''' <summary>
    ''' Returns True as soon as any cell of the given row, from column 1 on, lies inside the grid's
    ''' current selection range. For example, with a selection covering rows 3 to 5 and columns 2 to
    ''' 4, row 4 fails at column 1 and matches at column 2. Row 6 checks every column and returns
    ''' False.
    ''' </summary>
    Private Function isRowSelectedFullGrid(ByVal Row As Integer) As Boolean
        Dim result As Boolean = False
        For col = 1 To Grid_FullTitleList.Cols.Count - 1

            If Grid_FullTitleList.Selection.Contains(Row, col) = True Then
                result = True : Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' Collects FileIDs the same way as the iTunes handler and writes them to
    ''' Arr_Benutzerdef_Export_IDs. It keeps only the bare FileID, with no file existence or
    ''' extension check. It has no early exit for unavailable features and opens frm_MP3Export when
    ''' at least one ID was collected.
    ''' </summary>
    Private Sub btn_Kopieren_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.Click

        Cursor = Cursors.WaitCursor : My.Application.DoEvents()

        ' The field is reset on every click so IDs from an earlier export never carry over.
        Arr_Benutzerdef_Export_IDs = New ArrayList() 'vorsichtshalber neu instanzieren

        Dim ID_Arr As New ArrayList 'Arraylist mit zu exportierenden CDs zusammenbasteln
        For Each i As ListViewItem In Lvw_CDs.SelectedItems
            ID_Arr.Add(i.Name)
        Next

        'Gewählte Titel können auch im Tab "Titelliste" selektiert werden
        Dim Filter_Auswahl = False
        Dim mp3comments As New ArrayList 'Für mp3-Kommentare


        ' Same rule as in the iTunes handler: the title filter is active only on the CD info tab
        ' and only when title rows are selected.
        If TabControl1.SelectedTab.Name = TabItem_CDInfos.Name Then
            If Grid_FullTitleList.Rows.Selected.Count > 0 Then
                'NUR diese dürfen übertragen werden!
                Filter_Auswahl = True
                Dim idcol = getTitelColNoFromName("TITEL_7")
                For i = 1 To Grid_FullTitleList.Rows.Count - 1

                    ' This test uses the selection range (Selection.ContainsRow) to decide whether
                    ' row i counts, not each row's Selected flag.
                    If Grid_FullTitleList.Selection.ContainsRow(i) = True Then
                        If Trim(Grid_FullTitleList.GetUserData(i, idcol)) <> "" Then 'Leere Titel dürfen NICHT in zu exportierende eingehen !!1.4.10
                            If mp3comments.Contains(Grid_FullTitleList.GetUserData(i, idcol)) = False Then mp3comments.Add(Grid_FullTitleList.GetUserData(i, idcol))
                        End If
                    End If
                Next
            End If
        End If


        Dim Conn As New OleDbConnection(oConnConStr)
        Dim CMD As New OleDbCommand
        CMD.Connection = Conn
        Dim Reader As OleDbDataReader = Nothing
        Conn.Open()

        Dim Anzahl_MP3s = 0
        ' Arraylist mit zu exportierenden CDs zusammenbasteln

        For q = 0 To ID_Arr.Count - 1
            Dim cd_Comment = ""
            ' The same positional parameter and close-before-reuse rules apply as in the iTunes
            ' handler.
            CMD.CommandText = "SELECT DLabel FROM CDS WHERE CDID=?"
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            Reader = CMD.ExecuteReader
            Reader.Read()
            Try
                cd_Comment = Trim(Restore_Sonderzeichen(Reader.GetString(0)))
            Catch ex As Exception

            End Try
            Reader.Close()

            'Kommentare
            CMD.CommandText = "SELECT FileID, TMMFile FROM Tracks WHERE CDID=? AND TMMFile<>'' AND FileID<>'' ORDER BY TrackNo ASC"
            CMD.Parameters.Clear()
            CMD.Parameters.AddWithValue("@CDID", ID_Arr.Item(q))
            Reader = CMD.ExecuteReader
            While Reader.Read
                Dim fileid = ""
                Dim musicfile = ""
                Try
                    ' A database null makes GetString throw, and the track is then dropped by the
                    ' empty check further down.
                    fileid = Reader.GetString(Reader.GetOrdinal("FileID"))
                Catch ex As Exception

                End Try
                Try
                    musicfile = Restore_Sonderzeichen(Reader.GetString(Reader.GetOrdinal("TMMFile")))
                Catch ex As Exception

                End Try
                If Filter_Auswahl = False Or mp3comments.Contains(fileid) Then
                    If fileid <> "" And musicfile <> "" Then
                        ' No test for the file on disk or its extension is made here, so every
                        ' listed track with a file path is taken.
                        Arr_Benutzerdef_Export_IDs.Add(fileid)
                    End If
                End If
            End While
            Reader.Close()

        Next
        Conn.Close() : Conn.Dispose() : Cursor = Cursors.Default

        If Arr_Benutzerdef_Export_IDs.Count > 0 Then
            'frm anzeigen
            Dim dlg = New frm_MP3Export
            ' The dialog is disposed explicitly below because ShowDialog does not dispose it on
            ' close.
            dlg.ShowDialog(Me)
            Try
                dlg.Dispose()
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies the main button's Enabled state to its bubble-bar duplicates and its menu entry. The
    ''' main button is therefore the single place to switch the action on or off, and the other
    ''' EnabledChanged handlers here follow the same pattern.
    ''' </summary>
    Private Sub btn_PlayInJukebox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_PlayInJukebox.EnabledChanged
        btn_Allg_PlayJukebox.Enabled = btn_PlayInJukebox.Enabled
        btn_2CDs_PlayJukebox.Enabled = btn_PlayInJukebox.Enabled
        mnu_PlayInJukebox.Enabled = btn_PlayInJukebox.Enabled
    End Sub

    Private Sub btn_Kopieren_Geraet_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Geraet.EnabledChanged
        btn_Allg_KopieGeraet.Enabled = btn_Kopieren_Geraet.Enabled
        btn_2CDs_Geraet.Enabled = btn_Kopieren_Geraet.Enabled
        mnu_Kopie_Geraet.Enabled = btn_Kopieren_Geraet.Enabled
    End Sub

    Private Sub btn_Kopieren_CD_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_CD.EnabledChanged
        btn_Allg_Brennen.Enabled = btn_Kopieren_CD.Enabled
        btn_2CDs_Brennen.Enabled = btn_Kopieren_CD.Enabled
        mnu_Kopie_CD.Enabled = btn_Kopieren_CD.Enabled
    End Sub

    Private Sub btn_Kopieren_iTunes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_iTunes.EnabledChanged
        btn_Allg_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
        btn_2CDs_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
        mnu_Kopie_iTunes.Enabled = btn_Kopieren_iTunes.Enabled
    End Sub

    Private Sub btn_Kopieren_WMP_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_WMP.EnabledChanged
        btn_Allg_WMP.Enabled = btn_Kopieren_WMP.Enabled
        btn_2CDs_WMP.Enabled = btn_Kopieren_WMP.Enabled
        mnu_Kopie_WMP.Enabled = btn_Kopieren_WMP.Enabled
    End Sub

    Private Sub btn_Kopieren_Export_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Export.EnabledChanged
        btn_Allg_Export.Enabled = btn_Kopieren_Export.Enabled
        btn_2CDs_Export.Enabled = btn_Kopieren_Export.Enabled
        mnu_Kopie_Export.Enabled = btn_Kopieren_Export.Enabled
    End Sub

    Private Sub btn_Allg_PlayJukebox_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_PlayJukebox.Click
        ' Forwarding passes Nothing for sender and e, so a target handler must not rely on either
        ' argument.
        btn_PlayInJukebox_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_PlayJukebox_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_PlayJukebox.Click
        btn_PlayInJukebox_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_PlayInJukebox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_PlayInJukebox.Click
        btn_PlayInJukebox_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Allg_KopieGeraet_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_KopieGeraet.Click
        ' With no device entries, the user is asked whether to open the device settings. Otherwise
        ' the device list of the main button pops up at the mouse position.
        If btn_Kopieren_Geraet.SubItems.Count = 0 Then
            If GBFunc.GBmsg(LangTxt(1523), LangTxt(1524), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 1, False, False, "", False, "", 45, False) = MsgBoxResult.Yes Then
                frmMain.open_Geraete()
            End If

        Else
            btn_Kopieren_Geraet.Popup(Cursor.Position)
        End If
    End Sub

    Private Sub btn_2CDs_Geraet_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_Geraet.Click
        If btn_Kopieren_Geraet.SubItems.Count = 0 Then
            If GBFunc.GBmsg(LangTxt(1523), LangTxt(1524), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 1, False, False, "", False, "", 45, False) = MsgBoxResult.Yes Then
                frmMain.open_Geraete()
            End If
        Else
            btn_Kopieren_Geraet.Popup(Cursor.Position)
        End If
    End Sub

    Private Sub mnu_Kopie_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Geraet.Click
        ' The CD context menu is closed first so it is not left open behind the device list.
        mnu_CDs.ClosePopup()
        btn_Kopieren_Geraet.Popup(Cursor.Position)
    End Sub

    Private Sub btn_Allg_Brennen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_Brennen.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_Brennen_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_Brennen.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_CD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_CD.Click
        btn_Kopieren_CD_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Allg_iTunes_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_iTunes.Click
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_iTunes_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_iTunes.Click
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_iTunes.Click
        btn_Kopieren_iTunes_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Allg_WMP_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_WMP.Click
        ' Unlike the other forwards, the WMP bubble buttons open the main button's popup directly
        ' rather than calling its Click handler.
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub btn_2CDs_WMP_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_WMP.Click
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub mnu_Kopie_WMP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_WMP.Click
        mnu_CDs.ClosePopup()
        btn_Kopieren_WMP.Popup(Cursor.Position)
    End Sub

    Private Sub btn_Allg_Export_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_Export.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_2CDs_Export_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_2CDs_Export.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

    Private Sub mnu_Kopie_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Kopie_Export.Click
        btn_Kopieren_Export_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "Outsource Datei-Buttons"
    Private Sub btn_Coverbild_Drucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Drucken.Click
        ' The three cover print buttons all end in btn_Cover_Drucken_Click; the click arguments
        ' are not passed on.
        btn_Cover_Drucken_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_Drucken2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Drucken2.Click
        btn_Cover_Drucken_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_Drucken3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Drucken3.Click
        btn_Cover_Drucken_Click(Nothing, Nothing)
    End Sub

    Private Sub btn_Coverbild_Speichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Speichern.Click
        btn_Cover_Speichern_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_Loeschen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Loeschen.Click
        btn_Cover_Loeschen_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_InetSuche_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_InetSuche.Click
        btn_Cover_InetSuche_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_AusDatei_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_AusDatei.Click
        btn_Cover_AusDatei_Click(Nothing, Nothing)
    End Sub
    Private Sub btn_Coverbild_Scannen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Scannen.Click
        btn_Cover_Scannen_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The print state is mirrored to four controls, and chek_btn_DruckerTop_enable runs only after
    ''' all of them have been updated.
    ''' </summary>
    Private Sub btn_Coverbild_Drucken_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Drucken.EnabledChanged
        btn_Cover_Drucken.Enabled = btn_Coverbild_Drucken.Enabled
        mnu_Coverbild_Drucken.Enabled = btn_Coverbild_Drucken.Enabled
        btn_Coverbild_Drucken2.Enabled = btn_Coverbild_Drucken.Enabled
        btn_Coverbild_Drucken3.Enabled = btn_Coverbild_Drucken.Enabled
        chek_btn_DruckerTop_enable()
    End Sub

    Private Sub btn_Coverbild_Speichern_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Speichern.EnabledChanged
        btn_Cover_Speichern.Enabled = btn_Coverbild_Speichern.Enabled
        mnu_Coverbild_Speichern.Enabled = btn_Coverbild_Speichern.Enabled
    End Sub

    Private Sub btn_Coverbild_Loeschen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Loeschen.EnabledChanged
        btn_Cover_Loeschen.Enabled = btn_Coverbild_Loeschen.Enabled
        mnu_Coverbild_Loeschen.Enabled = btn_Coverbild_Loeschen.Enabled
    End Sub

    Private Sub btn_Coverbild_InetSuche_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_InetSuche.EnabledChanged
        btn_Cover_InetSuche.Enabled = btn_Coverbild_InetSuche.Enabled
        mnu_Coverbild_InetSuche.Enabled = btn_Coverbild_InetSuche.Enabled
    End Sub

    Private Sub btn_Coverbild_AusDatei_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_AusDatei.EnabledChanged
        btn_Cover_AusDatei.Enabled = btn_Coverbild_AusDatei.Enabled
        mnu_Coverbild_AusDatei.Enabled = btn_Coverbild_AusDatei.Enabled
    End Sub

    Private Sub btn_Coverbild_Scannen_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Coverbild_Scannen.EnabledChanged
        btn_Cover_Scannen.Enabled = btn_Coverbild_Scannen.Enabled
        mnu_Coverbild_Scannen.Enabled = btn_Coverbild_Scannen.Enabled
    End Sub

#End Region

#Region "BubbleButtons Cover, OutsourceDatei"

    Private Sub btn_Cover_Drucken_Click(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Drucken.Click
        ' The cover-image print type is set before the preview dialog is created and shown.
        Drucken.DruckTyp = WP_Class1.PrtTpe.CoverBild_aus_CDs
        Dim dlg = New Druckvorschau
        dlg.ShowDialog(Me)
        Try
            dlg.Dispose()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub mnu_Coverbild_Drucken_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_Drucken.Click
        ' This goes through btn_Coverbild_Drucken_Click, so the menu entry reaches the cover print
        ' in two forwarding steps.
        btn_Coverbild_Drucken_Click(Nothing, Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' With no device entries, offers to open the device settings (as btn_Allg_KopieGeraet);
    ''' otherwise the button opens its own device list.
    ''' </summary>
    Private Sub btn_Kopieren_Geraet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Kopieren_Geraet.Click
        If btn_Kopieren_Geraet.SubItems.Count = 0 Then
            If GBFunc.GBmsg(LangTxt(1523), LangTxt(1524), MsgboxImage.Fragezeichen, GBMSGButton.YesNo, 1, False, False, "", False, "", 45, False) = MsgBoxResult.Yes Then
                frmMain.open_Geraete()
            End If
        End If
    End Sub

#Region "BubbleBars Hinweise"

    Private Sub BubbleBar1_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar1.BubbleEnd
        ' Clearing the text raises TextChanged, which also resets the label's background to
        ' transparent.
        Me.lbl_BBTT.Text = ""
    End Sub
    Private Sub BubbleBar2_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar2.BubbleEnd
        ' Clearing lbl_MCTT triggers its TextChanged handler, which makes the background
        ' transparent again.
        Me.lbl_MCTT.Text = ""
    End Sub
    Private Sub BubbleBar3_BubbleEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles BubbleBar3.BubbleEnd
        ' Clearing lbl_CVTT triggers its TextChanged handler, which makes the background
        ' transparent again.
        Me.lbl_CVTT.Text = ""
    End Sub

    ''' <summary>
    ''' An empty hint drops the coloured background; otherwise the label takes the colour of
    ''' frmMain's load indicator panel.
    ''' </summary>
    Private Sub lbl_BBTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_BBTT.TextChanged
        If Me.lbl_BBTT.Text = "" Then
            Me.lbl_BBTT.BackColor = Color.Transparent
        Else
            Me.lbl_BBTT.BackColor = My.Forms.frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub
    Private Sub lbl_MCTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_MCTT.TextChanged
        ' The empty-text test for lbl_MCTT relies on its BubbleEnd handler clearing the text when
        ' the bar is left.
        If Me.lbl_MCTT.Text = "" Then
            Me.lbl_MCTT.BackColor = Color.Transparent
        Else
            Me.lbl_MCTT.BackColor = My.Forms.frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub
    Private Sub lbl_CVTT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_CVTT.TextChanged
        ' The empty-text test for lbl_CVTT relies on its BubbleEnd handler clearing the text when
        ' the bar is left.
        If Me.lbl_CVTT.Text = "" Then
            Me.lbl_CVTT.BackColor = Color.Transparent
        Else
            Me.lbl_CVTT.BackColor = My.Forms.frmMain.Panel_LoadIndikator.BackColor
        End If
    End Sub

    Private Sub btn_Cover_Drucken_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Drucken.MouseEnter
        ' Cover hints come from the language table; index 1941 is also used by btn_Allg_Drucken.
        Me.lbl_CVTT.Text = LangTxt(1941)
    End Sub
    Private Sub btn_Cover_Speichern_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Speichern.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1942)
    End Sub
    Private Sub btn_Cover_Loeschen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Loeschen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1943)
    End Sub
    Private Sub btn_Cover_InetSuche_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_InetSuche.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1944)
    End Sub
    Private Sub btn_Cover_AusDatei_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_AusDatei.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1945)
    End Sub
    Private Sub btn_Cover_Scannen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cover_Scannen.MouseEnter
        Me.lbl_CVTT.Text = LangTxt(1946)
    End Sub

    ''' <summary>
    ''' The bubble buttons of the overview and the multi-CD tab show the text of the menu entry
    ''' that does the same (printing is the cover print).
    ''' </summary>
    Private Sub btn_Allg_PlayJukebox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_PlayJukebox.MouseEnter
        ' Each hint is copied from the menu entry's current text when the mouse enters, so a
        ' changed menu text appears on the next hover.
        Me.lbl_BBTT.Text = mnu_PlayInJukebox.Text
    End Sub
    Private Sub btn_Allg_KopieGeraet_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_KopieGeraet.MouseEnter
        Me.lbl_BBTT.Text = mnu_Kopie_Geraet.Text
    End Sub
    Private Sub btn_Allg_Brennen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_Brennen.MouseEnter
        Me.lbl_BBTT.Text = mnu_Kopie_CD.Text
    End Sub
    Private Sub btn_Allg_iTunes_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_iTunes.MouseEnter
        Me.lbl_BBTT.Text = mnu_Kopie_iTunes.Text
    End Sub
    Private Sub btn_Allg_WMP_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_WMP.MouseEnter
        Me.lbl_BBTT.Text = mnu_Kopie_WMP.Text
    End Sub
    Private Sub btn_Allg_Export_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_Export.MouseEnter
        Me.lbl_BBTT.Text = mnu_Kopie_Export.Text
    End Sub
    Private Sub btn_Allg_Drucken_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_Drucken.MouseEnter
        Me.lbl_BBTT.Text = LangTxt(1941)
    End Sub
    Private Sub btn_Allg_LoeschenMusik_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_LoeschenMusik.MouseEnter
        Me.lbl_BBTT.Text = mnu_MusikLoeschen.Text
    End Sub
    Private Sub btn_Allg_LoeschenCD_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Allg_LoeschenCD.MouseEnter
        Me.lbl_BBTT.Text = mnu_CDvollLoeschen.Text
    End Sub

    Private Sub btn_2CDs_PlayJukebox_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_PlayJukebox.MouseEnter
        ' The multi-CD bar writes its hints to lbl_MCTT. It reuses the same menu texts as the
        ' overview bar and has no print hint.
        Me.lbl_MCTT.Text = mnu_PlayInJukebox.Text
    End Sub
    Private Sub btn_2CDs_Geraet_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_Geraet.MouseEnter
        Me.lbl_MCTT.Text = mnu_Kopie_Geraet.Text
    End Sub
    Private Sub btn_2CDs_Brennen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_Brennen.MouseEnter
        Me.lbl_MCTT.Text = mnu_Kopie_CD.Text
    End Sub
    Private Sub btn_2CDs_iTunes_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_iTunes.MouseEnter
        Me.lbl_MCTT.Text = mnu_Kopie_iTunes.Text
    End Sub
    Private Sub btn_2CDs_WMP_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_WMP.MouseEnter
        Me.lbl_MCTT.Text = mnu_Kopie_WMP.Text
    End Sub
    Private Sub btn_2CDs_Export_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_Export.MouseEnter
        Me.lbl_MCTT.Text = mnu_Kopie_Export.Text
    End Sub
    Private Sub btn_2CDs_MusikLoeschen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_MusikLoeschen.MouseEnter
        Me.lbl_MCTT.Text = mnu_MusikLoeschen.Text
    End Sub
    Private Sub btn_2CDs_CDsLoeschen_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_2CDs_CDsLoeschen.MouseEnter
        Me.lbl_MCTT.Text = mnu_CDvollLoeschen.Text
    End Sub

#End Region


End Class
