Imports AudioCDArchiv7.WP
Imports C1.Win.C1FlexGrid
Imports GB_Helper.Imaging
Imports GB_Helper.DB

Imports DevComponents.AdvTree
Imports System.Data.OleDb
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Net.Mail
Imports GB_Helper.GBFunc
Imports System.IO
Imports C1.C1Excel
Imports GB_Helper.GBFF
Imports GB_Helper.MP3_Tagging
Imports System.Runtime.InteropServices
Imports GB_Helper
Imports NMSD_FS
Imports System.Web.UI.WebControls
Imports Microsoft.Win32
Imports NMSD_yCDL
Imports WMPLib
Imports Xceed.Compression
Imports Xceed.Zip
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "Globale Variblen..."
#End Region

    Public Sub Aenderungen_Uebernehmen(ByVal Aendern As ZuAendern, ByVal Grid As C1FlexGrid, Optional ByVal NurDieseZeile As Integer = 0)
        ' When isExCh is True the method returns before touching the grid, the cursor or any flag.
        If isExCh = True Then Exit Sub
        ' This is paired with the EndUpdate near the end of the method. The multi-row branch below
        ' opens and closes its own nested BeginUpdate/EndUpdate pair.
        Grid.BeginUpdate()
        Me.Cursor = Cursors.WaitCursor
        ' istAenderungenDurchfuehren stays True until the changes are written and the UI is
        ' restored. Enabling btn_TagUebernehmenAbbrechen lets the loop below be stopped. The loop
        ' polls whether this button has been disabled.
        istAenderungenDurchfuehren = True
        btn_TagUebernehmenAbbrechen.Enabled = True

        Dim sqlList As ArrayList
        Dim grid_row As ArrayList

        Dim z As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim ll As Integer
        Dim mm As Integer
        Dim nn As Integer
        Dim oo As Integer
        Dim pp As Integer
        Dim qq As Integer
        Dim rr As Integer
        Dim ss As Integer
        Dim Col_Komponist As Integer
        Dim Col_Dirigent As Integer
        Dim Col_Orchester As Integer

        Dim isSource As Boolean

        Dim i As Integer

        Dim sr() As String

        Dim z_UpdateGrid As Integer
        Dim chk_UpdateGrid As Integer
        Dim max_UpdateGrid As Integer

        Dim a1 As String
        Dim a2() As String
        Dim neuVal As String

        ' isSource is True only when the passed grid is Grid2, so every column number below is
        ' looked up in Grid2's columns; otherwise Grid1's. A column that is not found gives -1.
        isSource = (Grid.Name = Grid2.Name)
        kk = getColNoFromName("WIF", isSource)
        jj = getColNoFromName("WINICON", isSource)
        ii = getColNoFromName("ALBUM", isSource)
        ll = getColNoFromName("INTERPRET", isSource)
        mm = getColNoFromName("KOMMENTAR", isSource)
        nn = getColNoFromName("GENRE", isSource)
        oo = getColNoFromName("LYRIC", isSource)
        pp = getColNoFromName("WERTUNG", isSource)
        qq = getColNoFromName("TITEL", isSource)
        rr = getColNoFromName("TRACK", isSource)
        ss = getColNoFromName("JAHR", isSource)
        Col_Komponist = getColNoFromName("KOMPONIST", isSource)
        Col_Dirigent = getColNoFromName("DIRIGENT", isSource)
        Col_Orchester = getColNoFromName("ORCHESTER", isSource)

        grid_row = New ArrayList

        ' One explicit row (NurDieseZeile > 0) takes priority over the grid's current row.
        ' Otherwise exactly one selected row uses Grid.Row, and several selected rows are
        ' collected in the Else branch.
        If Grid.Rows.Selected.Count = 1 Or NurDieseZeile > 0 Then

            z = Grid.Row
            If NurDieseZeile > 0 Then
                z = NurDieseZeile
            End If

            ' Each row becomes one "¦"-joined record with 15 fields: 0 row number, 1 WIF, 2
            ' WINICON, 3 album, 4 interpret, 5 kommentar, 6 genre, 7 lyric, 8 wertung, 9 titel, 10
            ' track, 11 jahr, 12 komponist, 13 dirigent, 14 orchester. WIF, WINICON, INTERPRET and
            ' WERTUNG come from user data, the others from cell data.
            grid_row.Add(Format(z, "###########0") + "¦" _
                         + Grid.GetUserData(z, kk) + "¦" _
                         + Grid.GetUserData(z, jj) + "¦" _
                         + Grid.GetData(z, ii) + "¦" _
                         + Grid.GetUserData(z, ll) + "¦" _
                         + Grid.GetData(z, mm) + "¦" _
                         + Grid.GetData(z, nn) + "¦" _
                         + Grid.GetData(z, oo) + "¦" _
                         + Format(Val(Grid.GetUserData(z, pp)), "#0") + "¦" _
                         + Grid.GetData(z, qq) + "¦" _
                         + Grid.GetData(z, rr) + "¦" _
                         + Grid.GetData(z, ss) + "¦" _
                         + Grid.GetData(z, Col_Komponist) + "¦" _
                         + Grid.GetData(z, Col_Dirigent) + "¦" _
                         + Grid.GetData(z, Col_Orchester))

            ' Alphabet Inhaber_Index eintragen...
            a1 = WP.SortierIndex_fuer_Artist(Grid.GetUserData(z, ll))
            ' If the artist differs from its sort index, the first comma-separated part of the
            ' index is wrapped in <b> tags in the displayed cell. For an index "X, Y", each "X" in
            ' the artist becomes "<b>X</b>". Only the cell data changes; the user data that feeds
            ' the record keeps the plain artist.
            If Grid.GetUserData(z, ll) <> a1 Then
                a2 = Split(a1, ",")
                Dim Beeder As String = Trim(a2(0))

                neuVal = Replace(Grid.GetUserData(z, ll), Beeder, "<b>" & Beeder & "</b>")
                Grid.SetData(z, ll, neuVal)
            End If
        Else
            If Grid.Rows.Selected.Count > 1 Then
                Grid.BeginUpdate()
                ' Row 0 is the header, so scanning starts at row 1. Records are added in grid
                ' order, not in the order the rows were selected.
                For z = 1 To Grid.Rows.Count - 1
                    If Grid.Rows(z).Selected Then
                        grid_row.Add(Format(z, "###########0") + "¦" _
                                     + Grid.GetUserData(z, kk) + "¦" _
                                    + Grid.GetUserData(z, jj) + "¦" _
                                    + Grid.GetData(z, ii) + "¦" _
                                    + Grid.GetUserData(z, ll) + "¦" _
                                    + Grid.GetData(z, mm) + "¦" _
                                    + Grid.GetData(z, nn) + "¦" _
                                    + Grid.GetData(z, oo) + "¦" _
                                    + Format(Val(Grid.GetUserData(z, pp)), "#0") + "¦" _
                                    + Grid.GetData(z, qq) + "¦" _
                                    + Grid.GetData(z, rr) + "¦" _
                                    + Grid.GetData(z, ss) + "¦" _
                                    + Grid.GetData(z, Col_Komponist) + "¦" _
                                    + Grid.GetData(z, Col_Dirigent) + "¦" _
                                    + Grid.GetData(z, Col_Orchester))

                        ' Alphabet Inhaber_Index eintragen...
                        a1 = WP.SortierIndex_fuer_Artist(Grid.GetUserData(z, ll))
                        If Grid.GetUserData(z, ll) <> a1 Then
                            a2 = Split(a1, ",")
                            Dim Beeder As String = Trim(a2(0))

                            neuVal = Replace(Grid.GetUserData(z, ll), Beeder, "<b>" & Beeder & "</b>")
                            Grid.SetData(z, ll, neuVal)
                        End If

                    End If
                Next
                Grid.EndUpdate()
            End If
        End If

        ' -- SQL...
        sqlList = New ArrayList

        ' --- Werte aendern + SQL erzeugen..
        Panel_AenderungenUebernehmen.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))

        ' The progress panel is only shown for 20 or more records. With fewer, only the progress
        ' bars are updated.
        If grid_row.Count > 19 Then
            Me.ProgressBar3.Text = ""
            Me.ProgressBar3.Value = 0
            Panel_AenderungenUebernehmen.Visible = True

            My.Application.DoEvents()
        End If

        For i = 0 To grid_row.Count - 1

            ' Building the records takes 0–90 % of the progress range. For example, i = 3 of 10
            ' records gives 27. The value only ever rises, so the bars are not redrawn for
            ' repeats.
            max_UpdateGrid = ((i / grid_row.Count) * 90)
            If max_UpdateGrid > Me.ProgressBar3.Value Then
                Me.ProgressBar3.Value = max_UpdateGrid
                Me.ProgressBar3.Text = Format(max_UpdateGrid, "##0") & "%..." : Me.ProgressBar3.Refresh()

                Me.ProgressBar3.RecalcLayout()

                Me.ProgressBar1.Value = max_UpdateGrid
                Me.ProgressBar1.Text = Format(max_UpdateGrid, "##0") & "%..." : Me.ProgressBar1.Refresh()
                Me.ProgressBar1.RecalcLayout()

            End If

            ' The record is split back by "¦". A "¦" inside any value would shift every field
            ' index used below.
            sr = Split(grid_row(i), "¦")
            SyncRow_To_Other(Val(sr(0)))

            WP.Wertung_nach_iTunesUebernehmen(sr(1), Val(sr(8)))

            ' The record's values go to WP.Tag_und_Analyse_Datei. Its result is split by "¦", and
            ' field 0 is taken as the new WIF value. If that field is empty, the old WIF value
            ' from sr(1) is kept.
            Dim tdata As String = WP.Tag_und_Analyse_Datei(sr(1), sr(3), "*", sr(4), sr(9), sr(10), "*", sr(6), sr(11), sr(5), sr(7), sr(12), sr(13), sr(14), "*", 0, 0, "", True, False, True, False, True, CInt(Val(sr(8))), True, True)
            Dim tDatas() As String = Split(tdata, "¦")
            Dim RowNo As Integer = Val(sr(0))

            If tDatas(0) = "" Then
                tDatas(0) = sr(1)
            End If

            Grid.SetUserData(RowNo, kk, tDatas(0))

            ' Only for a single record from Grid2: the first of the "|"-separated parts of
            ' btn_Play.Tag is replaced with the new WIF value. The tag is only changed when it has
            ' at least three parts, and the result is mirrored into Tag_PlayBt.
            If grid_row.Count = 1 And isSource Then

                Dim buttonValues() As String = Split(btn_Play.Tag, "|")
                If UBound(buttonValues) >= 2 Then
                buttonValues(0) = tDatas(0)
                btn_Play.Tag = (buttonValues(0) & "|" & buttonValues(1) & "|" & buttonValues(2))
                Tag_PlayBt = btn_Play.Tag
                End If
            End If

            ' The SQL is only generated when both the new WIF value and the WINICON value (used as
            ' FileID) are non-blank. Otherwise the row is tagged but not written to the database.
            If Trim(tDatas(0)) = "" = False And Trim(sr(2)) = "" = False Then

                ' Every text value passes through Remove_Sonderzeichen, which encodes apostrophes
                ' and control characters as <#n> tokens and caps the length at 255 or 65500. Only
                ' the FileID key gets its apostrophes doubled instead.
                sqlList.Add("UPDATE Tracks SET TrackNo=" & Format(Val(sr(10)), "########0") &
                            ", TArtist='" & Remove_Sonderzeichen(sr(4), True, 255, False) & "'" &
                            ", TTitle='" & Remove_Sonderzeichen(sr(9), True, 255, False) & "'" &
                            ", TNote='" & Remove_Sonderzeichen(sr(5), True, 65500, False) & "'" &
                            ", TMMFile='" & Remove_Sonderzeichen(tDatas(0), True, 255, False) & "'" &
                            ", Lyric='" & Remove_Sonderzeichen(sr(7), True, 65500, False) & "'" &
                            ", Rating=" & Format(Val(sr(8)), "##0") &
                            ", Komponist='" & Remove_Sonderzeichen(sr(12), True, 255, False) & "'" &
                            ", Dirigent='" & Remove_Sonderzeichen(sr(13), True, 255, False) & "'" &
                            ", Orchester='" & Remove_Sonderzeichen(sr(14), True, 255, False) & "'" &
                            " WHERE FileID='" & Replace(sr(2), "'", "''") & "'")

                ' Symbol WichtigeInfosFehlen

                Dim InfosFehlen As String = "0"
                ' InfosFehlen is set when artist, title or album is blank; WichtigeInfosFehlen
                ' only when artist or title is blank. So a row missing only its album gets the
                ' Info icon, a row missing its artist gets the Achtung icon, and a complete row
                ' gets no icon.
                If Trim(sr(4)) = "" Or Trim(sr(9)) = "" Or Trim(sr(3)) = "" Then
                    InfosFehlen = "1"
                End If

                Dim WichtigeInfosFehlen As String = "0"
                If Trim(sr(4)) = "" Or Trim(sr(9)) = "" Then
                    WichtigeInfosFehlen = "1"
                End If

                Select Case WichtigeInfosFehlen = "0" And InfosFehlen = "0"
                    Case True
                        Grid.SetCellImage(RowNo, kk, Nothing)
                    Case Else

                        Select Case WichtigeInfosFehlen
                            Case "1" : Grid.SetCellImage(RowNo, kk, My.Resources.Achtung_16)
                            Case Else : Grid.SetCellImage(RowNo, kk, My.Resources.Info_16)
                        End Select

                End Select

                ' This second UPDATE keeps the Musik_Dateien row for the same FileID in step with
                ' Tracks. It also recomputes SortArtist from the plain artist and stamps
                ' RefreshDate with JetztOADate().
                sqlList.Add("UPDATE Musik_Dateien SET Source='" & Remove_Sonderzeichen(tDatas(0), True, 255, False) & "'" &
                            ", Album='" & Remove_Sonderzeichen(sr(3), True, 255, False) & "'" &
                            ", Artist='" & Remove_Sonderzeichen(sr(4), True, 255, False) & "'" &
                            ", SortArtist='" & Remove_Sonderzeichen(WP.SortierIndex_fuer_Artist(sr(4)), True, 255, False) & "'" &
                            ", Title='" & Remove_Sonderzeichen(sr(9), True, 255, False) & "'" &
                            ", Track=" & Format(Val(sr(10)), "#########0") &
                            ", Jahr=" & Format(Val(sr(11)), "#########0") &
                            ", Comment='" & Remove_Sonderzeichen(sr(5), True, 65500, False) & "'" &
                            ", Genre='" & Remove_Sonderzeichen(sr(6), True, 255, False) & "'" &
                            ", Lyric='" & Remove_Sonderzeichen(sr(7), True, 65500, False) & "'" &
                            ", WichtigeInfosFehlen=" & WichtigeInfosFehlen &
                            ", InfosFehlen=" & InfosFehlen &
                            ", Rating=" & Format(Val(sr(8)), "##0") &
                            ", RefreshDate=" & JetztOADate() &
                            ", Komponist='" & Remove_Sonderzeichen(sr(12), True, 255, False) & "'" &
                            ", Dirigent='" & Remove_Sonderzeichen(sr(13), True, 255, False) & "'" &
                            ", Orchester='" & Remove_Sonderzeichen(sr(14), True, 255, False) & "'" &
                            " WHERE FileID='" & Replace(sr(2), "'", "''") & "'")

            End If

            Me.Cursor = Cursors.AppStarting

            ' i / 5 equals i \ 5 only when i is a multiple of 5, so events are pumped on records
            ' 0, 5, 10 and so on. That is where a cancel click can get through.
            If i / 5 = (i \ 5) Then
                My.Application.DoEvents()
            End If

            ' Once the cancel button has been disabled, no further records are processed. The
            ' statements collected so far are still executed below.
            If btn_TagUebernehmenAbbrechen.Enabled = False Then
                Exit For
            End If
        Next


        ' All statements share one connection. Each runs in its own Try, so one failing statement
        ' does not stop the rest. FehlerText keeps only the last error message, which is shown
        ' once at the end.
        If sqlList.Count > 0 Then
            Dim SQL_Conn As New OleDb.OleDbConnection(oConnConStr)
            Dim SQL_Comm As New OleDb.OleDbCommand
            SQL_Comm.Connection = SQL_Conn
            Dim FehlerText As String = ""

            Try
            SQL_Conn.Open()
            For z_UpdateGrid = 0 To sqlList.Count - 1

                ' The database phase fills the remaining 90–100 %. For example, statement 1 of 2
                ' gives 95.
                chk_UpdateGrid = ((z_UpdateGrid / sqlList.Count) * 10) + 90
                If chk_UpdateGrid > Me.ProgressBar3.Value Then
                    Me.ProgressBar3.Value = chk_UpdateGrid
                    Me.ProgressBar3.Text = Format(chk_UpdateGrid, "##0") & "%..." : Me.ProgressBar3.Refresh()
                    Me.ProgressBar3.RecalcLayout()

                    Me.ProgressBar1.Value = chk_UpdateGrid
                    Me.ProgressBar1.Text = Format(chk_UpdateGrid, "##0") & "%..." : Me.ProgressBar1.Refresh()
                    Me.ProgressBar1.RecalcLayout()

                End If

                SQL_Comm.CommandText = sqlList(z_UpdateGrid)
                Try
                    SQL_Comm.ExecuteNonQuery()
                Catch ex As Exception
                    FehlerText = ex.Message
                End Try
            Next
            Catch ex As Exception
                ' This outer catch covers a failure to open the connection. In that case no
                ' statement runs, but the close and dispose calls below still run.
                FehlerText = ex.Message
            End Try
            SQL_Conn.Close()
            SQL_Comm.Dispose()
            SQL_Conn.Dispose()
            If FehlerText <> "" Then MsgBox(FehlerText, MsgBoxStyle.Exclamation)
        End If


        ' When the CD list has been loaded, its selection is cleared and its CD cache is reset, so
        ' it reflects the changed data.
        If Loaded_CDs = True Then
            frm_CDs.Lvw_CDs.SelectedItems.Clear()
            frm_CDs.Cache_von_CD_Zuruecksetzen("", True, False, True)
        End If

        Panel_AenderungenUebernehmen.Visible = False

        btn_Tag_Abbrechen.Visible = True
        btn_Tag_Apply.Visible = True

        Me.ProgressBar3.Value = 0
        Me.ProgressBar3.Text = ""

        '20120120
        If Panel_MehrfachTag.Visible = True Or
            Panel_Filter.Enabled = False Or
            txt_Tag_Album.Enabled = False Then
            ' This runs when the multi-tag panel is visible or the filter panel or album textbox
            ' is disabled. It clears all tag checkboxes and re-enables the panels, the grid, the
            ' ribbon and the bar, ending the tag-editing state.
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
            Grid.Enabled = True
            frmMain.RibbonControlMain.Enabled = True
            frmMain.Bar1.Enabled = True ' 20120503

            Panel_MehrfachTag.Enabled = True
            Panel3.Enabled = True
        End If
        '20120120 Ende

        istAenderungenDurchfuehren = False
        Grid.EndUpdate()
        Me.Cursor = Cursors.Default

        ' A cancelled run reloads the grid with FillGrid before GridSync.
        If btn_TagUebernehmenAbbrechen.Enabled = False Then FillGrid()
        GridSync(isSource)

        ' -- Aenderungen im Coverpic sichtbar machen -- 20140315
        If (AudioDjStudio1.GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING _
            Or AudioDjStudio1.GetPlayerStatus(1) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING) Then

            ' If both players are playing, player 1's file is used for the cover.
            Dim player As Integer = 0
            If (AudioDjStudio1.GetPlayerStatus(1) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING) Then
                player = 1
            End If

            Dim PlayerSource As String = AudioDjStudio1.GetLoadedSoundFile(player)

            ' For a loaded file with "~" and a 12-character name, the path is replaced by
            ' FileInfo.FullName before looking up its FileID. This is the same handling
            ' btn_Next_Click uses.
            If PlayerSource.Contains("~") Then
                Dim t001 As String = GBFF.FilenameOnly(PlayerSource, False)

                If Len(t001) = 12 Then
                    Dim aFInfo As FileInfo
                    aFInfo = New FileInfo(PlayerSource)
                    Try
                        PlayerSource = aFInfo.FullName
                    Catch ex As Exception
                    End Try
                End If
            End If

            Dim playerFileID As String = DB.GetFileIDFromFilename(PlayerSource, False)

            ' The cover is only reloaded when both the path and its FileID are non-empty.
            If PlayerSource <> "" And playerFileID <> "" Then
                LadeCoverPic(PlayerSource, playerFileID)
            End If

        ElseIf (Grid2.Rows.Selected.Count = 1) Then

            ' When nothing is playing, the cover follows the single selected Grid2 row. It uses
            ' that row's WIF and WINICON user data, via kk and jj.
            If Grid2.Row > 0 Then
                LadeCoverPic(Grid2.GetUserData(Grid2.Row, kk), Grid2.GetUserData(Grid2.Row, jj))
            End If
        End If
        ' --- 20140315 Ende

    End Sub
End Class
