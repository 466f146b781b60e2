' Replaces the selected CD's cover image, writes tags to the CD's audio files, and rates titles in
' the full-title grid from a popup menu. CustomCoverBild makes three resized copies of an image
' and stores them under the CDID in the Large, Medium and Small cover folders. It then drops the
' CD from the in-memory caches and calls TagAllFilesOfCD. TagAllFilesOfCD reads the CD and track
' rows, queues one tagging entry per track file and runs the queue. The rating popup keeps its
' grid row in the label Tag, and each rating item passes that row to TitelBewerten.
Imports DevComponents.DotNetBar
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb.OleDbCommand
Imports System.Data.OleDb.OleDbDataReader
Imports System.DBNull

Partial Public Class frm_CDs
    Inherits System.Windows.Forms.Form

#Region "CoverBild"


    ''' <summary>
    ''' The order of steps matters: the database cache images go first, then the files are written
    ''' and the caches cleared, and tagging comes last because TagAllFilesOfCD only embeds a cover
    ''' if the Large file already exists.
    ''' </summary>
    Public Sub CustomCoverBild(ByVal OrigBild As String)
        'Neuen CoverBild_1 festlegen
        Cursor = Cursors.WaitCursor
        ' Lets the wait cursor appear before the long resize and tagging work blocks the UI
        ' thread.
        My.Application.DoEvents()

        '###########################################################################################################
        'Alte Bilder aus Datenbank löschen
        GB_Helper.DB.Loeschen_150erCachbilder_von_CDID(WP_Module1.MarkierteCD.ACA_CDID)

        '###########################################################################################################
        'Cover in Ordner speichern
        'Originaldatei Resamplen
        Dim OrigBildP As String = OrigBild
        Dim ii As Integer

        ' The GUID gives each call a unique temp base name, so leftover files from earlier runs
        ' can't clash; the suffixes _300, _150 and _50 are added to it.
        Dim TempCoverFile As String = GB_Helper.SessionTemp & Guid.NewGuid.ToString

        Dim FS As Double
        ' Starting JPEG quality for the large version, lowered by 2 on each pass until the file is
        ' small enough.
        Dim QL As Integer = 92

        ' Re-encodes the 300x300 version at falling quality until it fits. At most 12 passes are
        ' made (92, 90, … 70); if the file is still too large at 70, the loop ends with QL at 68
        ' and the quality-70 file is kept.
        Do
            Try
                ' Removes the previous pass's output so the resize writes a fresh file; errors are
                ' ignored.
                File.Delete(TempCoverFile & "_300.jpg")
            Catch ex As Exception

            End Try
            WP_Module1.WP.StandardBildResize_b(OrigBildP, TempCoverFile & "_300.jpg", 300, 300, QL)
            'jetzt sehen wir mal nach der Dateigröße....
            FS = GB_Helper.GBFF.FileSize(TempCoverFile & "_300.jpg")

            ' 64*1024-100 = 65436 bytes; a file below this size ends the loop at the current
            ' quality.
            If FS < 64 * 1024 - 100 Then Exit Do

            QL += -2
        Loop While QL >= 70

        Cursor = Cursors.WaitCursor
        'Jetzt brauchen wir nur noch die beiden kleinen Versionen machen, dann sind wir fertig.

        WP_Module1.WP.StandardBildResize_b(OrigBildP, TempCoverFile & "_150.jpg", 150, 150, 92)
        ' The medium and small versions are made once at quality 92 with no size check. The small
        ' one is square, with Spalte_Kate_Anzahl_Breite as both width and height.
        WP_Module1.WP.StandardBildResize_b(OrigBildP, TempCoverFile & "_50.jpg", Spalte_Kate_Anzahl_Breite, Spalte_Kate_Anzahl_Breite, 92)

        Try
            ' The target is <CDID>.jpg in Cover\Large, the exact path TagAllFilesOfCD checks for
            ' its cover; copy errors are ignored.
            File.Copy(TempCoverFile & "_300.jpg", GlobalSettings.Ordner_Datenbank & "Cover\Large\" & WP_Module1.MarkierteCD.ACA_CDID & ".jpg")
        Catch ex As Exception
        End Try

        Try
            File.Copy(TempCoverFile & "_150.jpg", GlobalSettings.Ordner_Datenbank & "Cover\Medium\" & WP_Module1.MarkierteCD.ACA_CDID & ".jpg")
        Catch ex As Exception
        End Try

        Try
            File.Copy(TempCoverFile & "_50.jpg", GlobalSettings.Ordner_Datenbank & "Cover\Small\" & WP_Module1.MarkierteCD.ACA_CDID & ".jpg")
        Catch ex As Exception
        End Try

        Try
            ' The temp files are deleted whether or not the copies above succeeded.
            File.Delete(TempCoverFile & "_300.jpg")
        Catch ex As Exception

        End Try
        Try
            File.Delete(TempCoverFile & "_150.jpg")
        Catch ex As Exception

        End Try
        Try
            File.Delete(TempCoverFile & "_50.jpg")
        Catch ex As Exception

        End Try


        '###########################################################################################################
        Cursor = Cursors.WaitCursor
        'Eintrag im Cache löschen, wird dann neu angelegt.
        ii = WP_Module1.ListInfoIDs.IndexOf(WP_Module1.MarkierteCD.ACA_CDID)
        ' ListInfoIDs, ListInfo and ListInfoImages are parallel lists, so the same index is
        ' removed from each to keep them aligned; IndexOf gives -1 when the CD is not cached,
        ' which skips the removal.
        If ii > -1 And ii < WP_Module1.ListInfoIDs.Count Then
            Try
                WP_Module1.ListInfoIDs.RemoveAt(ii)
                WP_Module1.ListInfo.RemoveAt(ii)
                WP_Module1.ListInfoImages.RemoveAt(ii)
            Catch ex As Exception
                'Oh shit...
            End Try
        End If

        ' ii is reset before the next lookup; IndexOf then sets it again.
        ii = -1
        ii = WP_Module1.CDDataIDs.IndexOf(WP_Module1.MarkierteCD.ACA_CDID)
        ' CDDataIDs and CDData are parallel in the same way and lose the same index together.
        If ii > -1 And ii < WP_Module1.CDDataIDs.Count Then
            Try
                WP_Module1.CDDataIDs.RemoveAt(ii)
                WP_Module1.CDData.RemoveAt(ii)
            Catch ex As Exception
                'Oh shit...
            End Try
        End If

        ii = -1
        ii = WP_Module1.CacheImgIDs.IndexOf(WP_Module1.MarkierteCD.ACA_CDID)
        ' CacheImgIDs, CacheImg150 and CacheImg300 share one index per CD, so all three lose the
        ' entry together.
        If ii > -1 And ii < WP_Module1.CacheImgIDs.Count Then
            Try
                WP_Module1.CacheImgIDs.RemoveAt(ii)
                WP_Module1.CacheImg150.RemoveAt(ii)
                WP_Module1.CacheImg300.RemoveAt(ii)
            Catch ex As Exception
                'Oh shit...
            End Try
        End If

        '---------------------------------------------------------------------------------------------------
        Call Cache_von_CD_Zuruecksetzen(WP_Module1.MarkierteCD.ACA_CDID, True, True, False)


        ' Tagging runs only after the copies because the Large cover file is what gets embedded
        ' into the songs.
        Cursor = Cursors.WaitCursor

        '###########################################################################################################
        'Cover in Songs übertragen
        TagAllFilesOfCD(WP_Module1.MarkierteCD.ACA_CDID)


        ' Once a cover exists, the buttons that get a new one are disabled, and print, delete and
        ' save, which act on the existing one, are enabled.
        btn_Coverbild_AusDatei.Enabled = False
        btn_Coverbild_Drucken.Enabled = True
        btn_Coverbild_InetSuche.Enabled = False
        btn_Coverbild_Loeschen.Enabled = True
        btn_Coverbild_Scannen.Enabled = False
        btn_Coverbild_Speichern.Enabled = True

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reuses the button handler with Nothing for sender and e, so that handler must not depend on
    ''' either argument.
    ''' </summary>
    Private Sub mnu_Coverbild_AusDatei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_AusDatei.Click
        btn_Coverbild_AusDatei_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Bild_Scannen gives the path of the scanned image. An exception, an empty path or a missing
    ''' file all end the handler without changing the cover.
    ''' </summary>
    Private Sub btn_Cover_Scannen_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btn_Cover_Scannen.Click
        Dim neueDatei As String = ""

        Try
            neueDatei = GB_Helper.GBFunc.Bild_Scannen()
        Catch ex As Exception

        End Try
        If neueDatei = "" Then Exit Sub
        If Not File.Exists(neueDatei) Then Exit Sub

        CustomCoverBild(neueDatei)
    End Sub

    ''' <summary>
    ''' Forwards to btn_Coverbild_Scannen_Click with Nothing arguments, as the file menu item does.
    ''' </summary>
    Private Sub mnu_Coverbild_Scannen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Coverbild_Scannen.Click
        btn_Coverbild_Scannen_Click(Nothing, Nothing)
    End Sub

#End Region

#Region "Tagging"
    'Markiere alle CDs
    Private Sub btn_SelAllCDs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelAllCDs.Click
        Dim lvi As ListViewItem

        ' BeginUpdate/EndUpdate hold back redrawing while every item is selected, so the list
        ' repaints once instead of per item.
        With Lvw_CDs
            .BeginUpdate()

            For Each lvi In Lvw_CDs.Items
                lvi.Selected = True
            Next

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Builds one tagging entry per track of CDID that has a media file and then runs the pending
    ''' queue. If DateienUmbenennen is True, each entry also carries the rename flag.
    ''' </summary>
    Private Sub TagAllFilesOfCD(ByVal CDID As String, Optional ByVal DateienUmbenennen As Boolean = False)

        Dim Cover As String = ""
        ' Cover stays empty when no Large cover file exists for the CD, so the entries then carry
        ' no image path.
        If File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg") Then Cover = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg"

        ' A single command is used for both queries, so the one CDID parameter added below also
        ' serves the Tracks query.
        Dim tConn As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand
        oCmd.Connection = tConn
        Dim MyReader2 As OleDbDataReader = Nothing
        Dim CDA, CDT, CDG, CDY, CDJ, CDL, CDStu, CDKomp, CDDir As String
        tConn.Open()

        oCmd.CommandText = "SELECT DArtist, DAlbum, DGenre, Publisher, Jahr, Studio, Komponist, Dirigent, Orchester FROM CDS WHERE CDID=?"
        ' OleDb binds parameters by position to the ? marks; the name @CDID is not used for
        ' matching.
        oCmd.Parameters.AddWithValue("@CDID", CDID)
        MyReader2 = oCmd.ExecuteReader()
        CDT = ""
        CDA = ""
        CDG = ""
        CDY = ""
        CDJ = ""
        CDL = ""
        CDStu = ""
        CDKomp = ""
        CDDir = ""

        ' The result of Read is not checked; if no CDS row exists, every getter below throws and
        ' all CD fields stay empty strings.
        MyReader2.Read()
        Try
            ' Each column is read in its own Try, so a null or unreadable value leaves only that
            ' field empty. Note that CDT gets the artist and CDA the album.
            CDT = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("DArtist")))
        Catch ex As Exception

        End Try
        Try
            CDA = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("DAlbum")))
        Catch ex As Exception

        End Try
        Try
            CDG = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("DGenre")))
        Catch ex As Exception

        End Try
        Try
            ' CDY holds the publisher and CDL, further down, the orchestra; the queue string below
            ' depends on this mapping.
            CDY = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Publisher")))
        Catch ex As Exception

        End Try
        Try
            ' The year is formatted as a plain integer, e.g. 1999 gives "1999".
            CDJ = Format(MyReader2.GetValue(MyReader2.GetOrdinal("Jahr")), "###0")
        Catch ex As Exception

        End Try
        Try
            CDStu = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Studio")))
        Catch ex As Exception

        End Try
        Try
            CDKomp = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Komponist")))
        Catch ex As Exception

        End Try
        Try
            CDDir = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Dirigent")))
        Catch ex As Exception

        End Try
        Try
            CDL = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Orchester")))
        Catch ex As Exception

        End Try
        MyReader2.Close()

        Dim TrackNo, TArtist, TTitle, TNote, TMMFile, LyricP As String
        Dim BatchUmbenennen As String

        ' Reuses the CDID parameter. Rows whose TMMFile is empty or null fail the comparison, so
        ' only tracks that have a media file are tagged.
        oCmd.CommandText = "SELECT TrackNo, TArtist, TTitle, TNote, TMMFile, Lyric FROM Tracks WHERE CDID=? AND TMMFile<>''"
        MyReader2 = oCmd.ExecuteReader()
        While MyReader2.Read()
            ' Resets the values for each row so a failed read cannot carry over the previous
            ' track's value; the track number defaults to "0".
            TrackNo = "0"
            TArtist = ""
            TTitle = ""
            TNote = ""
            TMMFile = ""
            LyricP = ""

            Try
                ' Formats the track number as a whole number, e.g. 7 gives "7".
                TrackNo = Format(MyReader2.GetValue(MyReader2.GetOrdinal("TrackNo")), "##############0")
            Catch ex As Exception
            End Try
            Try
                TArtist = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("TArtist")))
            Catch ex As Exception
            End Try
            Try
                TTitle = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("TTitle")))
            Catch ex As Exception
            End Try
            Try
                TNote = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("TNote")))
            Catch ex As Exception
            End Try
            Try
                TMMFile = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("TMMFile")))
            Catch ex As Exception
            End Try
            Try
                LyricP = Restore_Sonderzeichen(MyReader2.GetString(MyReader2.GetOrdinal("Lyric")))
            Catch ex As Exception
            End Try

            BatchUmbenennen = "0"
            ' "-1" and "0" follow VB's numeric True/False.
            If DateienUmbenennen Then BatchUmbenennen = "-1" 'Ja oder 0 für Nein

            ' Queues 21 fields joined by the broken-bar character: file, album, CD artist, track
            ' artist, title, track number, "*", genre, year, note, lyric, composer, conductor,
            ' orchestra, publisher, "0", "0", cover path, rename flag, "0", "-1". The field
            ' positions must match what the tag executor expects.
            WP_Module1.Arr_Pending_Tagging_Operations.Add(TMMFile & "¦" & CDA & "¦" & CDT & "¦" & TArtist & "¦" & TTitle & "¦" & TrackNo & "¦" & "*" & "¦" & CDG & "¦" & CDJ & "¦" & TNote & "¦" & LyricP & "¦" & CDKomp & "¦" & CDDir & "¦" & CDL & "¦" & CDY & "¦" & "0" & "¦" & "0" & "¦" & Cover & "¦" & BatchUmbenennen & "¦" & "0" & "¦" & "-1")
        End While
        MyReader2.Close()

        ' The connection is closed before the queue is run, so tagging does not hold the database
        ' connection open.
        tConn.Close()
        tConn.Dispose()

        ' Runs the pending tag operations, which now include the entries added above.
        WP.Exec_Pending_Tag_Operations()
    End Sub

#End Region

#Region "CDs Wertung im FullText"

    ''' <summary>
    ''' Setting -1 makes the next open fail the range check unless a valid row has been set again.
    ''' </summary>
    Private Sub mnu_TitelWert_PopupClose(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TitelWert.PopupClose
        WertungsRow = -1
    End Sub

    Private Sub mnu_TitelWert_PopupOpen(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.PopupOpenEventArgs) Handles mnu_TitelWert.PopupOpen
        ' The popup is cancelled unless the row lies between 1 and Rows.Count.
        If WertungsRow < 1 Or WertungsRow > Grid_FullTitleList.Rows.Count Then
            e.Cancel = True
        Else
            ' The current rating is stored as user data on the TITEL_2 column. Val turns it into a
            ' number, e.g. "7" checks mnu_TTW_7; text that is not numeric or lies outside 1–11
            ' checks item 0.
            Select Case Val(Grid_FullTitleList.GetUserData(WertungsRow, getTitelColNoFromName("TITEL_2")))
                Case 1
                    mnu_TTW_1.Checked = True
                Case 2
                    mnu_TTW_2.Checked = True
                Case 3
                    mnu_TTW_3.Checked = True
                Case 4
                    mnu_TTW_4.Checked = True
                Case 5
                    mnu_TTW_5.Checked = True
                Case 6
                    mnu_TTW_6.Checked = True
                Case 7
                    mnu_TTW_7.Checked = True
                Case 8
                    mnu_TTW_8.Checked = True
                Case 9
                    mnu_TTW_9.Checked = True
                Case 10
                    mnu_TTW_10.Checked = True
                Case 11
                    mnu_TTW_11.Checked = True
                Case Else
                    mnu_TTW_0.Checked = True
            End Select

            With lbl_PopupTitelInfo
                ' The row is kept as text in the label Tag, because the click handlers read it
                ' after PopupClose has already reset WertungsRow to -1.
                .Tag = Format(WertungsRow, "#############0")
                ' Shows TITEL_3 and, on a new line in bold, TITEL_4, using DotNetBar's HTML-like
                ' text markup.
                .Text = Grid_FullTitleList.GetData(WertungsRow, getTitelColNoFromName("TITEL_3")) + "<br/><b>" + Grid_FullTitleList.GetData(WertungsRow, getTitelColNoFromName("TITEL_4")) + "</b>"
                .Refresh()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Each single-value item turns the Tag back into a row number with Val and CInt and rates only
    ''' that row.
    ''' </summary>
    Private Sub mnu_TTW_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 0)
    End Sub

    Private Sub mnu_TTW_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 1)
    End Sub

    Private Sub mnu_TTW_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 2)
    End Sub

    Private Sub mnu_TTW_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 3)
    End Sub

    Private Sub mnu_TTW_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 4)
    End Sub

    Private Sub mnu_TTW_5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 5)
    End Sub

    Private Sub mnu_TTW_6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 6)
    End Sub

    Private Sub mnu_TTW_7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 7)
    End Sub

    Private Sub mnu_TTW_8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 8)
    End Sub

    Private Sub mnu_TTW_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 9)
    End Sub

    Private Sub mnu_TTW_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 10)
    End Sub

    Private Sub mnu_TTW_11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11.Click
        TitelBewerten(CInt(Val(lbl_PopupTitelInfo.Tag)), 11)
    End Sub

    ''' <summary>
    ''' The "a" variants ignore the popup row and apply the value to every selected row, starting at
    ''' index 1 so that row 0 is skipped.
    ''' </summary>
    Private Sub mnu_TTW_0a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_0a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 0)
        Next
    End Sub

    Private Sub mnu_TTW_1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_1a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 1)
        Next
    End Sub

    Private Sub mnu_TTW_2a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_2a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 2)
        Next
    End Sub

    Private Sub mnu_TTW_3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_3a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 3)
        Next
    End Sub

    Private Sub mnu_TTW_4a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_4a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 4)
        Next
    End Sub

    Private Sub mnu_TTW_5a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_5a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 5)
        Next
    End Sub

    Private Sub mnu_TTW_6a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_6a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 6)
        Next
    End Sub

    Private Sub mnu_TTW_7a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_7a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 7)
        Next
    End Sub

    Private Sub mnu_TTW_8a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_8a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 8)
        Next
    End Sub

    Private Sub mnu_TTW_9a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_9a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 9)
        Next
    End Sub

    Private Sub mnu_TTW_10a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_10a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 10)
        Next
    End Sub

    Private Sub mnu_TTW_11a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_TTW_11a.Click
        Dim i As Integer
        For i = 1 To Grid_FullTitleList.Rows.Count - 1
            If Grid_FullTitleList.Rows(i).Selected Then TitelBewerten(i, 11)
        Next
    End Sub

#End Region

#Region "Windows Form Designer generated code "

#End Region
End Class
