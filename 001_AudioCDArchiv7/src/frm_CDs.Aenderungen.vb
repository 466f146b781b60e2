Imports System.IO
Imports System.Data.OleDb
Imports System.Threading

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    Private Sub btn_AlleFehlendenLyricsLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlleFehlendenLyricsLaden.Click
        ' LastLoadedLyrics holds the grid row that currently shows the hourglass icon. It starts
        ' at -1, and data rows begin at 1, so the "> 0" checks below only fire once a row has
        ' actually been marked.
        Dim LastLoadedLyrics As Integer = -1
        lbl_Info1_Status1.Text = LangTxt(1537)
        lbl_Info1_Status1.Visible = True

        ProgressBarItem1.Value = 0
        ProgressBarItem1.Visible = True

        Bar1.RecalcLayout()

        Me.Cursor = Cursors.WaitCursor
        ' DoEvents lets the status label, the progress bar and the wait cursor paint before the
        ' loop blocks the UI thread with lookups.
        My.Application.DoEvents()

        ' Row 0 is skipped because the loop starts at 1, so only data rows below it are examined.
        ' Every row whose lyrics cell is empty is looked up, not only rows of the marked CD.
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            Dim LyricsColNo As Integer = getTitelColNoFromName("TITEL_6")
            ' Line breaks are removed before trimming, so a cell that holds only blank lines and
            ' spaces counts as empty and gets refetched.
            Dim strTrimmedLyrics As String = Trim(Replace(Grid_FullTitleList.GetData(i, LyricsColNo), vbNewLine, ""))

            If strTrimmedLyrics = "" Then

                ' Progress is only updated for rows that need lyrics, so the bar jumps over rows
                ' that already have them. For example, row 50 of 101 rows gives 50 / 101 * 100,
                ' about 49.5 percent.
                ProgressBarItem1.Value = (i / Grid_FullTitleList.Rows.Count) * 100

                ' The hourglass moves along: the icon on the previously fetched row is cleared
                ' before it is set on row i, so at most one row shows it.
                If LastLoadedLyrics > 0 Then
                    Grid_FullTitleList.SetCellImage(LastLoadedLyrics, 0, Nothing)
                End If

                LastLoadedLyrics = i
                Grid_FullTitleList.SetCellImage(i, 0, My.Resources.Sanduhr_Bronze_16)
                Me.Cursor = Cursors.WaitCursor

                ' A second DoEvents makes the hourglass on this row visible before the blocking
                ' lookup call.
                My.Application.DoEvents()

                ' Lyrics are looked up from the TITEL_3 and TITEL_4 cells of the row. Any "<br/>"
                ' in the result becomes a real line break for the multi-line cell. An empty result
                ' leaves the row unchanged.
                Dim sLyrics As String = Replace(WP.getLyrics(Grid_FullTitleList.GetData(i, getTitelColNoFromName("TITEL_3")), Grid_FullTitleList.GetData(i, getTitelColNoFromName("TITEL_4"))), "<br/>", vbNewLine)

                If sLyrics <> "" Then
                    Grid_FullTitleList.SetData(i, LyricsColNo, sLyrics, True)
                    ' ignoreThisClick is True only while StartEditing runs and is reset right
                    ' after. Code elsewhere that checks it can tell this programmatic edit start
                    ' apart from a user click.
                    ignoreThisClick = True
                    Grid_FullTitleList.StartEditing(i, LyricsColNo)
                    ignoreThisClick = False

                    '18.01.2013:Automatisch Spaltenbreite anpassen
                    Grid_FullTitleList.AutoSizeCol(LyricsColNo)
                End If

            End If
        Next

        ' Removes the hourglass from the last fetched row. When no row was empty, LastLoadedLyrics
        ' is still -1 and nothing is touched.
        If LastLoadedLyrics > 0 Then
            Grid_FullTitleList.SetCellImage(LastLoadedLyrics, 0, Nothing)
        End If

        lbl_Info1_Status1.Visible = False
        ProgressBarItem1.Visible = False
        Bar1.RecalcLayout()

        GBFunc.GBmsg(LangTxt(1538), LangTxt(1539), GB_Functions.MsgboxImage.Information, GB_Functions.GBMSGButton.OkCancel, 1, False, False, "", True, "MultiLyricsSuccess", 30, False)
        ' The wait cursor stays active until the closing message call returns.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub txt_Allg_Lyric_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Allg_Lyric.TextChanged
        ' Größe des Textfeldes anpassen
        Dim iLength As Integer = txt_Allg_Lyric.Lines.Length
        ' The box grows by 15 pixels per text line, plus one spare line. For example, 4 lines give
        ' (4 + 1) * 15 = 75 pixels.
        txt_Allg_Lyric.Height = (iLength + 1) * 15
    End Sub

    Private Sub btn_Allg_Drucken_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Allg_Drucken.Click
        ' Reuses the cover print handler. Both arguments are Nothing, so that handler must not
        ' rely on sender or e.
        btn_Cover_Drucken_Click(Nothing, Nothing)
    End Sub


    Private Sub img_Allg_Album_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles img_Allg_Album.DoubleClick
        ' A double-click on the album image switches to the cover tab, just as the handler below
        ' does for the media image.
        TabControl1.SelectedTab = TabItem_Coverbild
    End Sub

    Private Sub img_Info1_MedImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles img_Info1_MedImage.DoubleClick
        TabControl1.SelectedTab = TabItem_Coverbild
    End Sub

    Private Sub Panel_Ausgeliehen_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles Panel_Ausgeliehen.ExpandedChanging
        ' The lent-out and borrowed panels exclude each other: expanding one collapses the other.
        ' Collapsing the other raises its own ExpandedChanging with NewExpandedValue False, which
        ' does nothing, so the two handlers do not bounce back and forth. Both panels may be
        ' collapsed at once.
        If e.NewExpandedValue Then
            Panel_Verliehen.Expanded = False
        End If
    End Sub

    Private Sub Panel_Verliehen_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles Panel_Verliehen.ExpandedChanging
        If e.NewExpandedValue Then
            Panel_Ausgeliehen.Expanded = False
        End If
    End Sub

    Private Sub chk_Verleih_Verliehen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_Verleih_Verliehen.CheckedChanged
        ' Changes are queued only after loading has completed and while neither a Kate nor a CD is
        ' being loaded. This keeps the checkbox values set during loading from being written back
        ' as user edits.
        If LoadComplete And isKateLaden = False And isCDLaden = False Then
            ' The lending detail fields can only be edited while the checkbox is ticked.
            txt_Verleih_An.Enabled = chk_Verleih_Verliehen.Checked
            txt_Verleih_Notiz.Enabled = chk_Verleih_Verliehen.Checked
            dtp_Verleih_Datum.Enabled = chk_Verleih_Verliehen.Checked
            dtp_Verleih_Rueckgabe.Enabled = chk_Verleih_Verliehen.Checked

            If chk_Verleih_Verliehen.Checked Then
                ' Focus and selection errors are swallowed, so a control that cannot take focus
                ' does not stop the change from being queued.
                Try
                    txt_Verleih_An.SelectAll()
                    txt_Verleih_An.Focus()
                Catch ex As Exception

                End Try
            End If

            '[istVerliehen]
            tmr_AenderungenTimeOut.Enabled = False
            ' A queue entry has the form "column=value|CDID|flag". A checked Boolean converts to
            ' -1, so multiplying by -1 gives 1 (unchecked gives 0), and "#0" writes "1" or "0".
            ' Stopping and restarting the timer restarts its interval, so a burst of changes is
            ' written only after the user pauses. Flag 0 later sends the CD to the
            ' cache-reset-only list.
            Arr_AenderungenToDo.Add("istVerliehen=" & Format(Val(chk_Verleih_Verliehen.Checked * -1), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

    Private Sub chk_Ausleih_Ausgeliehen_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk_Ausleih_Ausgeliehen.CheckedChanged
        If LoadComplete And isKateLaden = False And isCDLaden = False Then
            txt_Ausleih_Notiz.Enabled = chk_Ausleih_Ausgeliehen.Checked
            txt_Ausleih_Von.Enabled = chk_Ausleih_Ausgeliehen.Checked
            dtp_Ausleih_Datum.Enabled = chk_Ausleih_Ausgeliehen.Checked
            dtp_Ausleih_Rueckgabe.Enabled = chk_Ausleih_Ausgeliehen.Checked

            If chk_Ausleih_Ausgeliehen.Checked Then
                Try
                    txt_Ausleih_Von.SelectAll()
                    txt_Ausleih_Von.Focus()
                Catch ex As Exception

                End Try
            End If

            '[istAusgeliehen]
            tmr_AenderungenTimeOut.Enabled = False
            ' Uses the same entry format and debounce as istVerliehen. The value is 1 when
            ' borrowed, 0 otherwise, and the flag 0 means a cache reset only.
            Arr_AenderungenToDo.Add("istAusgeliehen=" & Format(Val(chk_Ausleih_Ausgeliehen.Checked * -1), "#0") & "|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' After a Yes confirmation, this handler unlinks the music files of all selected rows from the
    ''' database, deletes those files and the cover cache images that became orphaned, and then
    ''' resets the CD's cache.
    ''' </summary>
    Private Sub btn_MusikdateienLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MusikdateienLoeschen.Click
        If GBFunc.GBmsg(LangTxt(1540), LangTxt(1493), GB_Functions.MsgboxImage.Fragezeichen, GB_Functions.GBMSGButton.YesNo, 2, False, False, "", False, "", 30, False) <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        With AudioDjStudio1
            ' Playback is only stopped when player 0 has a sound. Both players are then stopped,
            ' the wait lasts CUsettings.FadeOutTimeLength milliseconds so a fade can finish, and
            ' both players are closed before any file deletion. Each step swallows its own error,
            ' so one failing player does not block the others.
            If .GetPlayerStatus(0) <> AudioDjStudio.enumPlayerStatus.SOUND_NONE Then
                Try
                    .StopSound(0)
                Catch ex As Exception

                End Try

                Try
                    .StopSound(1)
                Catch ex As Exception

                End Try

                Thread.Sleep(CUsettings.FadeOutTimeLength)

                Try
                    .CloseSound(0)
                Catch ex As Exception

                End Try

                Try
                    .CloseSound(1)
                Catch ex As Exception

                End Try
            End If
        End With

        Me.Cursor = Cursors.WaitCursor
        My.Application.DoEvents()

        Dim mySQL As ArrayList = New ArrayList
        Dim myChangedFiles As ArrayList = New ArrayList
        Dim Spalte As Integer = getTitelColNoFromName("TITEL_1")
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then
                ' The linked file name is stored as user data on the TITEL_1 cell. Rows whose user
                ' data is empty have no file and are skipped.
                Dim DelCandidatFN As String = Grid_FullTitleList.GetUserData(i, Spalte)

                If DelCandidatFN <> "" Then
                    'Diese Datei in unsere TODO-List übertragen
                    myChangedFiles.Add(DelCandidatFN)

                    'Nun aus der Datenbank löschen
                    Dim DelFID As String = DB.GetFileIDFromFilename(DelCandidatFN, False)
                    ' Apostrophes are doubled so the FileID can sit inside the quoted SQL literals
                    ' below.
                    DelFID = Replace(DelFID, "'", "''")

                    'SQL vorbereiten...
                    mySQL.Add("UPDATE Tracks SET TMMFile='', TMMFileLength=0 WHERE FileID='" & DelFID & "'")
                    ' For each file, the Tracks link is cleared and its rows are removed from
                    ' Musik_Dateien, Player_Tracks and iPod_Playlists. The statements are only
                    ' collected here and run later over one connection.
                    mySQL.Add("DELETE FROM Musik_Dateien WHERE FileID='" & DelFID & "'")
                    mySQL.Add("DELETE FROM Player_Tracks WHERE ACAFileID='" & DelFID & "'")
                    mySQL.Add("DELETE FROM iPod_Playlists WHERE ACAFileID='" & DelFID & "'")

                    Grid_FullTitleList.SetUserData(i, Spalte, "")
                    Grid_FullTitleList.SetCellImage(i, Spalte, Nothing)
                    ' Grid_Allg_Titel is addressed at row i - 1, so its rows are taken to line up
                    ' with the full title list shifted by one.
                    Grid_Allg_Titel.SetUserData(i - 1, 0, "")
                    Grid_Allg_Titel.SetCellImage(i - 1, 0, Nothing)

                End If
            End If
        Next
        'SQL zur Datenbank übertragen
        Dim oDBConnection As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oDBCommand As OleDbCommand = New OleDbCommand
        oDBCommand.Connection = oDBConnection
        oDBConnection.Open()

        ' Each statement runs on its own and errors are swallowed, so one failing statement does
        ' not stop the rest.
        For i = 0 To mySQL.Count - 1
            oDBCommand.CommandText = mySQL(i)
            Try
                oDBCommand.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        Next

        'Liste der Cover-Dateien im Cache, die gelöscht werden sollen
        Dim MyDeleteFilesList As ArrayList = New ArrayList
        Dim oDBDataReader As OleDbDataReader = Nothing
        ' This query must run after the unlinking above and before the FileID reset below. It
        ' gathers "Coverfiles\<FileID>.jpg" under CacheOrdner for every track that has a FileID
        ' but no TMMFile, not only tracks of this CD. Once FileID is cleared, these names could no
        ' longer be found.
        oDBCommand.CommandText = "SELECT FileID FROM Tracks WHERE FileID<>'' AND TMMFile=''"
        oDBDataReader = oDBCommand.ExecuteReader
        While oDBDataReader.Read
            MyDeleteFilesList.Add(CacheOrdner & "Coverfiles\" & oDBDataReader.GetString(0) & ".jpg")
        End While

        oDBDataReader.Close()

        ' Clears FileID on every track whose TMMFile is empty, so the cover names collected above
        ' no longer match any track.
        oDBCommand.CommandText = "UPDATE Tracks SET FileID='' WHERE TMMFile=''"
        Try
            oDBCommand.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        ' The connection is closed before the slow file deletions start.
        oDBConnection.Close()
        oDBConnection.Dispose()

        ' Recomputes the scan count of the marked CD now that its tracks have lost their files.
        DB.AnzahlTitelscans_Neu_Setzen(MarkierteCD.ACA_CDID, False)

        'Musikdateien löschen...
        For i = 0 To myChangedFiles.Count - 1
            Try
                ' A failed delete is swallowed. A file that still exists afterwards, for example
                ' because it is locked, goes to Arr_Pending_FileDelete for a later attempt.
                File.Delete(myChangedFiles(i))
            Catch ex As Exception

            End Try
            If File.Exists(myChangedFiles(i)) Then
                Arr_Pending_FileDelete.Add(myChangedFiles(i))
            End If
        Next
        'Covercache löschen...
        For i = 0 To MyDeleteFilesList.Count - 1
            Try
                ' Cached cover images follow the same rule: anything still present after the
                ' delete attempt is queued in Arr_Pending_FileDelete.
                File.Delete(MyDeleteFilesList(i))
            Catch ex As Exception

            End Try
            If File.Exists(MyDeleteFilesList(i)) Then
                Arr_Pending_FileDelete.Add(MyDeleteFilesList(i))
            End If
        Next

        'Die gelöschte Musik soll sich nicht wiederholen
        Cache_von_CD_Zuruecksetzen(MarkierteCD.ACA_CDID, True, True, False)

        Me.Cursor = Cursors.Default
        Jetzt_CDs_Zaehlen = True
    End Sub

    ''' <summary>
    ''' Writes the queued change entries once the timer expires. Runs of entries for the same column
    ''' and CD collapse to the last value. Each remaining entry becomes an UPDATE on CDS; composer,
    ''' conductor and orchestra changes are copied to Tracks and Musik_Dateien; then the affected
    ''' CDs are retagged or have their cache reset.
    ''' </summary>
    Private Sub tmr_AenderungenTimeOut_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr_AenderungenTimeOut.Tick
        ' The timer turns itself off, so each burst of changes is written once. Only a new queued
        ' change restarts it.
        tmr_AenderungenTimeOut.Enabled = False

        Dim Arr_Cover_aendern As ArrayList = New ArrayList
        Dim myManuelleCDNR As ArrayList = New ArrayList

        If Arr_AenderungenToDo.Count > 0 Then
            Dim Arr_Aenderungen_bereinigen As ArrayList = New ArrayList
            Dim mySQL As ArrayList = New ArrayList
            Dim Arr_Kate_aendern As ArrayList = New ArrayList

            Dim Fehlende_Tracks_aendern As Boolean = False

            For i = 0 To Arr_AenderungenToDo.Count - 1
                Arr_Aenderungen_bereinigen.Add(Arr_AenderungenToDo(i))
            Next

            ' The shared queue is replaced by a fresh list, so changes made while this batch is
            ' processed go into the next one and are not lost or processed twice.
            Arr_AenderungenToDo = New ArrayList

            If Arr_Aenderungen_bereinigen.Count > 1 Then
                'Letzte Änderung doppeln: so wird auch das erste eines letzten Paares verschiedener Änderungen geschrieben
                Arr_Aenderungen_bereinigen.Add(Arr_Aenderungen_bereinigen(Arr_Aenderungen_bereinigen.Count - 1))
                ' Worked example: entries DLabel='A'|5|0, DLabel='AB'|5|0 and DLabel='ABC'|5|0
                ' gain a copy of the last entry, giving 4. At i=1 and i=2 the column and CD match,
                ' so nothing is written. At i=3, the last index, A2 is used, so only DLabel='ABC'
                ' is written. With istVerliehen=1|5|0 followed by DLabel='X'|5|0, both are
                ' written.
                For i = 1 To Arr_Aenderungen_bereinigen.Count - 1
                    Dim A1() As String = Split(Arr_Aenderungen_bereinigen(i - 1), "|")
                    Dim A2() As String = Split(Arr_Aenderungen_bereinigen(i), "|")

                    ' Only the text before the first "=" is compared, so values that contain "="
                    ' do not affect which entries count as the same column.
                    Dim A1V() As String = Split(A1(0), "=")
                    Dim A2V() As String = Split(A2(0), "=")

                    If Not (A2V(0) = A1V(0)) Or Not (A1(1) = A2(1)) Or i = Arr_Aenderungen_bereinigen.Count - 1 Then
                        'Änderung auf andere Spalte oder anderen Datensatz, Synchronisieren...
                        'A1 Synchronisieren...
                        Dim A1Kommando As String = A1(0)
                        Dim A1CDID_aendern As String = A1(1)
                        Dim A1Manuell As String = A1(2)

                        If i = Arr_Aenderungen_bereinigen.Count - 1 Then
                            A1Kommando = A2(0)
                            A1CDID_aendern = A2(1)
                            A1Manuell = A2(2)
                        End If

                        ' Entries that are already complete UPDATE statements pass through
                        ' unchanged. Bare "column=value" entries get the CDS prefix. Both receive
                        ' the CDID condition.
                        If Microsoft.VisualBasic.Left(A1Kommando, 6) <> "UPDATE" Then
                            A1Kommando = "UPDATE CDS SET " & A1Kommando
                        End If
                        mySQL.Add(A1Kommando & " WHERE CDID='" & A1CDID_aendern & "'")

                        Arr_Kate_aendern.Add(A1Kommando & " WHERE CDID='" & A1CDID_aendern & "'")

                        ' The leading space only matches these column names where they follow "SET
                        ' " or a comma and space. Only these three columns need to be carried over
                        ' to the track tables.
                        If A1Kommando.Contains(" Komponist='") _
                            Or A1Kommando.Contains(" Dirigent='") _
                            Or A1Kommando.Contains(" Orchester='") Then
                            Fehlende_Tracks_aendern = True
                        End If

                        ' Flag 0 puts the CD in the cache-reset-only list. Any other flag puts it
                        ' in the retag list. Contains checks keep each CD in a list at most once.
                        If Val(A1Manuell) = 0 Then
                            If Not myManuelleCDNR.Contains(A1CDID_aendern) Then myManuelleCDNR.Add(A1CDID_aendern)
                        Else
                            If Not Arr_Cover_aendern.Contains(A1CDID_aendern) Then Arr_Cover_aendern.Add(A1CDID_aendern)
                        End If

                    End If
                Next
            Else
                'Es gibt nur einen Eintrag in der Liste, daher Bereinigung nicht notwendig
                Dim ChV() As String = Split(Arr_Aenderungen_bereinigen(0), "|")

                If Val(ChV(2)) = 0 Then
                    myManuelleCDNR.Add(ChV(1))
                Else
                    Arr_Cover_aendern.Add(ChV(1))
                End If

                If Microsoft.VisualBasic.Left(ChV(0), 6) <> "UPDATE" Then ChV(0) = "UPDATE CDS SET " & ChV(0)
                mySQL.Add(ChV(0) & " WHERE CDID='" & ChV(1) & "'")
                Arr_Kate_aendern.Add(ChV(0) & " WHERE CDID='" & ChV(1) & "'")
                If ChV(0).Contains(" Komponist='") Or ChV(0).Contains(" Dirigent='") Or ChV(0).Contains(" Orchester='") Then Fehlende_Tracks_aendern = True
            End If

            Dim oDBConnection As OleDbConnection = New OleDbConnection(oConnConStr)
            Dim oDBCommand As OleDbCommand = New OleDbCommand
            oDBCommand.Connection = oDBConnection
            oDBConnection.Open()

            'Wurden Kateinträge geändert, die auch die Tracks-Liste betreffen? => SQL zum Ändern der Tracks-Liste generieren...
            If Fehlende_Tracks_aendern Then
                Dim oDBDataReader As OleDbDataReader = Nothing
                For i = 0 To Arr_Kate_aendern.Count - 1
                    Dim mySQLStatement As String = Arr_Kate_aendern(i)
                    ' The text after the last "=" is the quoted CDID. For example, "...WHERE
                    ' CDID='5'" yields "'5'", so the SELECT below becomes CDID='5'.
                    Dim myVar() As String = Split(mySQLStatement, "=")
                    Dim TracksDat As ArrayList = New ArrayList

                    oDBCommand.CommandText = "SELECT FileID FROM Tracks WHERE FileID<>'' AND CDID=" & myVar(UBound(myVar))
                    oDBDataReader = oDBCommand.ExecuteReader
                    While oDBDataReader.Read()
                        TracksDat.Add(oDBDataReader.GetString(0))
                    End While
                    oDBDataReader.Close()

                    ' "UPDATE CDS SET Komponist=" is exactly 25 characters. Only statements whose
                    ' SET begins with this column are propagated.
                    If Microsoft.VisualBasic.Left(mySQLStatement, 25) = "UPDATE CDS SET Komponist=" Then
                        ' The same statement, retargeted to Tracks, keeps its CDID condition, so
                        ' all tracks of that CD get the new value.
                        mySQL.Add(Replace(mySQLStatement, "UPDATE CDS SET Komponist=", "UPDATE Tracks SET Komponist="))
                        Dim plusSQLd As String = Replace(mySQLStatement, "UPDATE CDS SET Komponist=", "UPDATE Musik_Dateien SET Komponist=")
                        Dim plusSQLd_Strpos As Integer = InStr(plusSQLd, "WHERE CDID='")
                        ' The CDID condition is cut off and replaced by a per-file FileID
                        ' condition. For example, "UPDATE Musik_Dateien SET Komponist='X' WHERE
                        ' CDID='5'" becomes "...Komponist='X' WHERE FileID='", and "F1'" is
                        ' appended for file F1.
                        plusSQLd = Microsoft.VisualBasic.Left(plusSQLd, plusSQLd_Strpos - 1) & "WHERE FileID='"
                        For a = 0 To TracksDat.Count - 1
                            mySQL.Add(plusSQLd & TracksDat(a) & "'")
                        Next
                    End If
                    ' Same propagation for conductors. "UPDATE CDS SET Dirigent=" is 24
                    ' characters.
                    If Microsoft.VisualBasic.Left(mySQLStatement, 24) = "UPDATE CDS SET Dirigent=" Then
                        mySQL.Add(Replace(mySQLStatement, "UPDATE CDS SET Dirigent=", "UPDATE Tracks SET Dirigent="))
                        Dim plusSQLd As String = Replace(mySQLStatement, "UPDATE CDS SET Dirigent=", "UPDATE Musik_Dateien SET Dirigent=")
                        Dim plusSQLd_Strpos As Integer = InStr(plusSQLd, "WHERE CDID='")
                        plusSQLd = Microsoft.VisualBasic.Left(plusSQLd, plusSQLd_Strpos - 1) & "WHERE FileID='"
                        For a = 0 To TracksDat.Count - 1
                            mySQL.Add(plusSQLd & TracksDat(a) & "'")
                        Next
                    End If
                    ' Same propagation for orchestras, again with a 25-character prefix.
                    If Microsoft.VisualBasic.Left(mySQLStatement, 25) = "UPDATE CDS SET Orchester=" Then
                        mySQL.Add(Replace(mySQLStatement, "UPDATE CDS SET Orchester=", "UPDATE Tracks SET Orchester="))
                        Dim plusSQLd As String = Replace(mySQLStatement, "UPDATE CDS SET Orchester=", "UPDATE Musik_Dateien SET Orchester=")
                        Dim plusSQLd_Strpos As Integer = InStr(plusSQLd, "WHERE CDID='")
                        plusSQLd = Microsoft.VisualBasic.Left(plusSQLd, plusSQLd_Strpos - 1) & "WHERE FileID='"
                        For a = 0 To TracksDat.Count - 1
                            mySQL.Add(plusSQLd & TracksDat(a) & "'")
                        Next
                    End If
                Next
            End If

            ' The CDS updates run before the track updates appended after them. Errors are shown
            ' in a message box and the remaining statements still run.
            For i = 0 To mySQL.Count - 1
                oDBCommand.CommandText = mySQL(i)
                Try
                    oDBCommand.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                End Try
            Next

            oDBConnection.Close()
            oDBConnection.Dispose()


            'Jetzt die PENDING-Listen verarbeiten
            Dim CoverIDErledigt_Manuel As ArrayList = New ArrayList

            If Arr_Cover_aendern.Count > 0 Then
                For i = 0 To Arr_Cover_aendern.Count - 1
                    ' CDs flagged non-zero have all their files retagged before their cache is
                    ' reset.
                    TagAllFilesOfCD(Arr_Cover_aendern(i), True)

                    Cache_von_CD_Zuruecksetzen(Arr_Cover_aendern(i), True, True, False)

                    '28.01.2013: Bei Cover-Änderungen müssen die Titellisten nicht NOCHMALS neu geschrieben werden...
                    CoverIDErledigt_Manuel.Add(Arr_Cover_aendern(i))
                Next
            End If

            ' A CD in both lists is reset only once, by the cover pass above.
            If myManuelleCDNR.Count > 0 Then
                For i = 0 To myManuelleCDNR.Count - 1
                    'Andere ManuelleCDNR nur berücksichtigen, wenn sie nicht auch eine Coveränderung erfahren.
                    'Dann startet sowieso schon ein Cache-Neulesen-Prozess
                    If Not CoverIDErledigt_Manuel.Contains(myManuelleCDNR(i)) Then
                        Cache_von_CD_Zuruecksetzen(myManuelleCDNR(i), True, True, False)
                    End If
                Next
            End If

            Console.WriteLine("Änderungen an CD gespeichert")

            Jetzt_CDs_Zaehlen = True
        End If
    End Sub

    Private Sub txt_Info1_Bezeichnung_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt_Info1_Bezeichnung.TextChanged
        Try
            ' Pipes, "¦", "<" and ">" are stripped. The pipe is the field separator of queue
            ' entries, so removing it keeps each entry splittable into its three parts. Assigning
            ' filtered text that differs raises TextChanged again, and that nested call finds
            ' nothing left to strip.
            CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text = Replace(Replace(Replace(Replace(CType(sender, DevComponents.DotNetBar.Controls.TextBoxX).Text, "|", ""), "¦", ""), "<", ""), ">", "")
        Catch ex As Exception

        End Try

        ' Uses the same loading guard as the checkboxes. Every keystroke queues an entry, and the
        ' timer handler keeps only the last label per CD.
        If LoadComplete And isKateLaden = False And isCDLaden = False Then
            tmr_AenderungenTimeOut.Enabled = False
            ' The label is stored as a quoted DLabel value with flag 0, so a change leads to a
            ' cache reset and no retagging.
            Arr_AenderungenToDo.Add("DLabel='" & Remove_Sonderzeichen(txt_Info1_Bezeichnung.Text, True, 255, False) & "'|" & MarkierteCD.ACA_CDID & "|0")
            tmr_AenderungenTimeOut.Enabled = True
        End If
    End Sub

End Class
