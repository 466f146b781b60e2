' After a cell in Grid_FullTitleList is edited, the edit is saved to the database and the grid's
' scroll position and selection are restored. The AfterEdit handler first stores the top row and
' the edited row in cTPR and eRw. For artist, title, lyric and comment columns it passes the row's
' file and metadata to WP.Tag_und_Analyse_Datei and builds UPDATE statements for Tracks and, when
' a file exists, Musik_Dateien. For the length column it normalises the text, runs its own updates
' and recomputes the CD's total length. It then drops the CD's cached entries, syncs the row and
' arms tmr_ReselectRow, whose tick reapplies cTPR and eRw.
Imports System.IO
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

    Private Sub tmr_ReselectRow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_ReselectRow.Tick
        ' The timer is switched off first so each arming from AfterEdit restores the view once.
        ' Any exception, such as eRw lying outside the current rows, is swallowed.
        tmr_ReselectRow.Enabled = False

        Dim x As Integer

        Try
            With Me.Grid_FullTitleList
                If .IsAccessible = True Then
                    .BeginUpdate()
                    .TopRow = cTPR

                    ' The loop starts at 1 to skip the header row. It clears every other selected
                    ' row so that only the edited row eRw stays selected.
                    For x = 1 To .Rows.Count - 1
                        If .Rows(x).Selected = True And x <> eRw Then .Rows(x).Selected = False
                    Next

                    .Rows(eRw).Selected = True

                    .EndUpdate()
                End If
            End With

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Grid_FullTitleList_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid_FullTitleList.AfterEdit
        ' Row 0 is the header, and rows at or past Rows.Count do not exist, so edits there save
        ' nothing.
        If e.Row <= 0 Then Exit Sub
        If e.Row >= Grid_FullTitleList.Rows.Count Then Exit Sub

        ' cTPR is set to 0 before TopRow is read, so if that read throws, the timer scrolls the
        ' grid to the top.
        cTPR = 0
        eRw = e.Row

        Try
            cTPR = Grid_FullTitleList.TopRow
        Catch ex As Exception

        End Try

        Dim Col As String = Grid_FullTitleList.Cols(e.Col).Name
        Dim Row As Integer = e.Row

        Dim SuchDatei As Boolean = False
        Dim Output As String = ""
        Dim Output_Datei As String = ""

        ' The row's file path is kept as user data on the TITEL_1 column. A path whose file no
        ' longer exists is blanked, so the code below takes the no-file branches.
        Dim O_Datei As String = Grid_FullTitleList.GetUserData(Row, getTitelColNoFromName("TITEL_1"))
        If O_Datei <> "" Then
            If Not System.IO.File.Exists(O_Datei) Then
                O_Datei = ""
            End If
        End If

        Dim O_Album As String = Me.txt_Info1_Album.Text
        Dim O_Artist As String = Me.txt_Info1_Artist.Text
        Dim O_Title As String = Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_3"))
        Dim O_Songname As String = Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_4"))
        Dim O_Lyric As String = Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_6"))
        Dim O_Comment As String = Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_7"))
        Dim O_Genre As String = Me.cbo_Info1_Genre.Text
        ' Val turns a missing or non-numeric rating into 0, and "#0" rounds it to a whole number,
        ' e.g. "3.6" becomes "4".
        Dim O_RatingX As String = _
                            Format(Val(Grid_FullTitleList.GetUserData(Row, getTitelColNoFromName("TITEL_2"))), "#0")

        ' "*" marks an unknown year. It is passed that way to the tag call, and later becomes "0"
        ' for SQL.
        Dim O_Jahr As String = "*"
        If Me.num_Info2_Jahr.ValueObject IsNot Nothing Then
            Try
                O_Jahr = Format(Me.num_Info2_Jahr.Value, "0000")
            Catch ex As Exception
            End Try
        End If

        Dim O_Cover As String = ""

        ' A cover path is passed only if a large JPEG named after the CD's ID exists in the
        ' database folder's Cover\Large directory.
        If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg") Then
            O_Cover = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & MarkierteCD.ACA_CDID & ".jpg"
        End If

        Dim NewFilename As String = ""

        If (Col = "TITEL_3" Or Col = "TITEL_4" Or Col = "TITEL_6" Or Col = "TITEL_7") And O_Datei <> "" Then
            Dim uTAG As Boolean = False
            ' uTAG is True only when the artist or title column changed, not for lyric or comment
            ' edits.
            uTAG = Col = "TITEL_3" Or Col = "TITEL_4"

            ' The grid row index is passed as the track number, and Rows.Count - 1 (the header
            ' excluded) as the track count. The result is split on "¦", and its first field is
            ' taken as the new filename.
            Dim tmp() As String = Split(WP.Tag_und_Analyse_Datei(O_Datei, O_Album, O_Artist, O_Title, O_Songname, Format(Row, "########0"), Format(Grid_FullTitleList.Rows.Count - 1, "########0"), O_Genre, O_Jahr, O_Comment, O_Lyric, "*", "*", "*", "*", 0, 0, O_Cover, uTAG, False, False, False, False, -1, True, True), "¦")
            NewFilename = tmp(0)

            ' The new path replaces the stored one, so the next edit on this row finds the file
            ' under its current name.
            Grid_FullTitleList.SetUserData(Row, getTitelColNoFromName("TITEL_1"), NewFilename)
        End If

        Dim SqlSTR As String = ""

        Select Case Col
            Case "TITEL_3", "TITEL_4", "TITEL_6", "TITEL_7"
                SuchDatei = True

                ' "*" is not a valid numeric literal in the Jahr assignment below, so an unknown
                ' year is written as 0.
                If O_Jahr = "*" Then O_Jahr = "0"

                If O_Datei <> "" Then
                    ' Both Tracks updates identify the track by CDID and TrackNo = grid row index,
                    ' so row 3 updates TrackNo 3. This version also stores the new filename in
                    ' TMMFile.
                    SqlSTR = "UPDATE Tracks SET TArtist='" & Remove_Sonderzeichen(O_Title, True, 255, False) & "'" & _
                                                             ", TTitle='" & Remove_Sonderzeichen(O_Songname, True, 255, False) & "'" & _
                                                             ", TNote='" & Remove_Sonderzeichen(O_Comment, True, 65500, False) & "'" & _
                                                             ", Lyric='" & Remove_Sonderzeichen(O_Lyric, True, 65000, False) & "'" & _
                                                             ", Rating=" & O_RatingX & _
                                                             ", TMMFile='" & Remove_Sonderzeichen(NewFilename, True, 255, False) & "'" & _
                                             " WHERE CDID='" & MarkierteCD.ACA_CDID & "'" & _
                                               " AND TrackNo=" & Format(Row, "")

                    Output = SqlSTR

                    Dim JetztZeit As String = GB_Helper.GBFunc.JetztOADate()
                    Dim WichtigeInfosFehlen As String = "0"
                    ' WichtigeInfosFehlen is set to 1 when artist (TITEL_3) or title (TITEL_4) is
                    ' blank. InfosFehlen is also set to 1 when the album text box is blank.
                    If Trim(Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_3"))) = "" Or Trim(Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_4"))) = "" Then WichtigeInfosFehlen = "1"

                    Dim InfosFehlen As String = "0"
                    If Trim(Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_3"))) = "" Or _
                                                               Trim(Grid_FullTitleList.GetData(Row, getTitelColNoFromName("TITEL_4"))) = "" Or _
                                                               Trim(Me.txt_Info1_Album.Text) = "" Then InfosFehlen = "1"

                    ' The WHERE clause looks up the FileID from O_Datei, the path before the tag
                    ' call, while Source is set to the new filename.
                    SqlSTR = "UPDATE Musik_Dateien SET Source='" & Remove_Sonderzeichen(NewFilename, True, 255, False) & "'" & _
                                                      ", Album='" & Remove_Sonderzeichen(O_Album, True, 255, False) & "'" & _
                                                      ", Artist='" & Remove_Sonderzeichen(O_Title, True, 255, False) & "'" & _
                                                      ", SortArtist='" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(O_Title), True, 255, False) & "'" & _
                                                      ", Title='" & Remove_Sonderzeichen(O_Songname, True, 255, False) & "'" & _
                                                      ", Track=" & Format(Row, "########0") & _
                                                      ", Jahr=" & O_Jahr & _
                                                      ", Comment='" & Remove_Sonderzeichen(O_Comment, True, 65000, False) & "'" & _
                                                      ", Genre='" & Remove_Sonderzeichen(O_Genre, True, 255, False) & "'" & _
                                                      ", Lyric='" & Remove_Sonderzeichen(O_Lyric, True, 65000, False) & "'" & _
                                                      ", WichtigeInfosFehlen=" & WichtigeInfosFehlen & _
                                                      ", InfosFehlen=" & InfosFehlen & _
                                                      ", Rating=" & O_RatingX & _
                                                      ", RefreshDate=" & JetztZeit & _
                             " WHERE FileID='" & GB_Helper.DB.GetFileIDFromFilename(O_Datei, False) & "'"

                    Output_Datei = SqlSTR

                Else

                    ' With no existing file, only Tracks is updated and TMMFile is left unchanged.
                    ' Output_Datei stays empty, so the execution block below runs just this
                    ' statement.
                    SqlSTR = "UPDATE Tracks SET TArtist='" & Remove_Sonderzeichen(O_Title, True, 255, False) & "'" & _
                                                             ", TTitle='" & Remove_Sonderzeichen(O_Songname, True, 255, False) & "'" & _
                                                             ", TNote='" & Remove_Sonderzeichen(O_Comment, True, 65500, False) & "'" & _
                                                             ", Lyric='" & Remove_Sonderzeichen(O_Lyric, True, 65000, False) & "'" & _
                                                             ", Rating=" & O_RatingX & _
                                             " WHERE CDID='" & MarkierteCD.ACA_CDID & "'" & _
                                               " AND TrackNo=" & Format(Row, "")

                    Output = SqlSTR

                End If

            Case "TITEL_5"
                SuchDatei = True

                ' Only digits and colons are kept. ReDim Preserve forces exactly two parts: "3:45"
                ' gives 225 seconds; "225" gives S(1) = Nothing, so Val returns 0 and the result
                ' is 13500 seconds; "1:2:3" drops "3" and gives 62 seconds.
                Dim s1 As String = GB_Helper.GBFunc.AllowedChars(Grid_FullTitleList.GetData(e.Row, e.Col), "0123456789:")
                Dim S() As String = Split(s1, ":")

                ReDim Preserve S(1)
                Dim L As Integer = CInt(Val(S(0)) * 60 + Val(S(1)))

                s1 = GB_Helper.GBFunc.SekundenZuMinutenSekunden(L)

                ' The cell is overwritten with the normalised minutes:seconds text produced from
                ' L.
                Grid_FullTitleList.SetData(e.Row, e.Col, s1, True)

                ' TLength is stored in milliseconds, so 225 seconds is written as 225000.
                SqlSTR = "UPDATE Tracks SET TLength=" & Format(L * 1000, "##############0") & _
                                          ", TLFormated='" & Remove_Sonderzeichen(s1, True, 0, False) & "'" & _
                          " WHERE CDID='" & MarkierteCD.ACA_CDID & "'" & _
                            " AND TrackNo=" & Format(Row, "")

                Output = SqlSTR

                ' This branch runs its statements on its own connection and clears Output and
                ' Output_Datei afterwards. The shared execution block below then runs nothing,
                ' though SuchDatei still triggers the cache reset.
                Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
                Dim oCmd As OleDbCommand = New OleDbCommand
                oCmd.Connection = oConn
                Dim oRead As OleDbDataReader = Nothing

                Try
                oConn.Open()
                oCmd.CommandText = Output

                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                Output = ""

                ' The sum is read after the track update, so the CD total already includes the new
                ' length.
                oCmd.CommandText = "SELECT SUM(TLength) FROM Tracks WHERE CDID='" & MarkierteCD.ACA_CDID & "'"
                oRead = oCmd.ExecuteReader()

                Dim CDL As Double = 0
                oRead.Read()
                CDL = Val(oRead(0))
                oRead.Close()

                ' DLength is written in the same millisecond units as the summed TLength values.
                SqlSTR = "UPDATE CDS SET DLength=" & Format(CDL, "##############0") & " WHERE CDID='" & MarkierteCD.ACA_CDID & "'"
                Output_Datei = SqlSTR

                oCmd.CommandText = Output_Datei

                Try
                    oCmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try

                Output_Datei = ""

                Finally
                    ' The Finally block closes the reader and connection even when Open or
                    ' ExecuteReader throws.
                    If oRead IsNot Nothing Then oRead.Close()
                    oConn.Close()
                    oConn.Dispose()
                End Try

        End Select

        If SuchDatei Then
            ' Each statement runs in its own Try, so a failed Tracks update does not stop the
            ' Musik_Dateien update.
            If Output <> "" Or Output_Datei <> "" Then
                Dim sConn As OleDbConnection = New OleDbConnection(oConnConStr)
                Dim sCmd As OleDbCommand = New OleDbCommand
                sCmd.Connection = sConn

                sConn.Open()

                If Output <> "" Then
                    sCmd.CommandText = Output
                    Try
                        sCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                End If
                If Output_Datei <> "" Then
                    sCmd.CommandText = Output_Datei
                    Try
                        sCmd.ExecuteNonQuery()
                    Catch ex As Exception
                    End Try
                End If

                sConn.Close()
                sConn.Dispose()
            End If

            ' The CD's list info, CD data and images are dropped from the caches. The list item is
            ' redrawn unless ignoreThisClick is set.
            Cache_von_CD_Zuruecksetzen(MarkierteCD.ACA_CDID, True, Not ignoreThisClick, False)
        End If

        ' SyncRow_To_Other runs for every edited column, including ones the Select Case does not
        ' handle.
        SyncRow_To_Other(e.Row)

        ' The timer is armed last, so restoring the selection happens only after all saving and
        ' grid updates are done.
        Me.tmr_ReselectRow.Enabled = True
    End Sub

    ''' <summary>
    ''' The caches are three groups of parallel lists that share one index per CD: ListInfoIDs with
    ''' ListInfo and ListInfoImages; CDDataIDs with CDData; CacheImgIDs with CacheImg150 and
    ''' CacheImg300. FullClear replaces them all. Otherwise the CD's list-info entry is always
    ''' removed, and its data and image entries only when ResetCDData is True.
    ''' </summary>
    Public Sub Cache_von_CD_Zuruecksetzen(ByVal CDID As String, Optional ByVal ResetCDData As Boolean = False, Optional ByVal RedrawListItem As Boolean = False, Optional ByVal FullClear As Boolean = False)
        If FullClear Then
            ListInfoIDs = New ArrayList
            ListInfo = New ArrayList
            ListInfoImages = New ArrayList
            CDDataIDs = New ArrayList
            CDData = New ArrayList
            CacheImgIDs = New ArrayList
            CacheImg150 = New ArrayList
            CacheImg300 = New ArrayList

            ' The new lists are wrapped with ArrayList.Synchronized, matching the wrapping the
            ' other path receives at the end.
            If Not ListInfoIDs.IsSynchronized Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
            If Not ListInfo.IsSynchronized Then ListInfo = ArrayList.Synchronized(ListInfo)
            If Not ListInfoImages.IsSynchronized Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
            If Not CDDataIDs.IsSynchronized Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
            If Not CDData.IsSynchronized Then CDData = ArrayList.Synchronized(CDData)
            If Not CacheImgIDs.IsSynchronized Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
            If Not CacheImg150.IsSynchronized Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
            If Not CacheImg300.IsSynchronized Then CacheImg300 = ArrayList.Synchronized(CacheImg300)
        Else
            ' When the CD being reset is the single selected item, the remembered previously
            ' opened CD ID is cleared.
            If Lvw_CDs.SelectedItems.Count = 1 AndAlso Lvw_CDs.SelectedItems(0).Name = CDID Then
                Zuvor_geoeffnete_CDID = ""
            End If

            Dim Idx As Integer = -1
            Idx = ListInfoIDs.IndexOf(CDID)
            ' One index is removed from all three list-info lists, keeping them aligned. If CDID
            ' is not cached, IndexOf returns -1 and nothing is removed.
            If Idx > -1 And Idx < ListInfoIDs.Count Then
                Try
                    ListInfoIDs.RemoveAt(Idx)
                    ListInfo.RemoveAt(Idx)
                    ListInfoImages.RemoveAt(Idx)
                Catch ex As Exception
                End Try
            End If

            If ResetCDData Then
                Idx = -1
                Idx = CDDataIDs.IndexOf(CDID)
                If Idx > -1 And Idx < CDDataIDs.Count Then
                    Try
                        CDDataIDs.RemoveAt(Idx)
                        CDData.RemoveAt(Idx)
                    Catch ex As Exception
                    End Try
                End If

                Idx = -1
                Idx = CacheImgIDs.IndexOf(CDID)
                ' The image index is bounds-checked against CacheImg150's count before the entry
                ' is removed from all three image lists.
                If Idx > -1 And Idx < CacheImg150.Count Then
                    Try
                        CacheImgIDs.RemoveAt(Idx)
                        CacheImg150.RemoveAt(Idx)
                        CacheImg300.RemoveAt(Idx)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If

        If RedrawListItem And CDID <> "" Then
            Try
                ' The item is looked up by its key CDID. A missing item throws, and the error is
                ' swallowed by the surrounding Try.
                Lvw_CDs.RedrawItems(Lvw_CDs.Items(CDID).Index, Lvw_CDs.Items(CDID).Index, False)
                If Lvw_CDs.SelectedItems.Count = 1 Then
                    Zuvor_geoeffnete_CDID = ""
                    If Lvw_CDs.SelectedItems(0).Name = CDID Then
                        ' When the reset CD is the one selected, the selection-change timer
                        ' handler is called directly so its display is rebuilt from the emptied
                        ' cache.
                        tmr_CDSelChange_Tick(Nothing, Nothing)
                    End If
                End If
            Catch ex As Exception
            End Try
        End If

        ' The wrapping is repeated at the end so every list is a synchronized wrapper, whichever
        ' path ran and whatever list was assigned before.
        If Not ListInfoIDs.IsSynchronized Then ListInfoIDs = ArrayList.Synchronized(ListInfoIDs)
        If Not ListInfo.IsSynchronized Then ListInfo = ArrayList.Synchronized(ListInfo)
        If Not ListInfoImages.IsSynchronized Then ListInfoImages = ArrayList.Synchronized(ListInfoImages)
        If Not CDDataIDs.IsSynchronized Then CDDataIDs = ArrayList.Synchronized(CDDataIDs)
        If Not CDData.IsSynchronized Then CDData = ArrayList.Synchronized(CDData)
        If Not CacheImgIDs.IsSynchronized Then CacheImgIDs = ArrayList.Synchronized(CacheImgIDs)
        If Not CacheImg150.IsSynchronized Then CacheImg150 = ArrayList.Synchronized(CacheImg150)
        If Not CacheImg300.IsSynchronized Then CacheImg300 = ArrayList.Synchronized(CacheImg300)
    End Sub

End Class
