' Fills the iTunes grid of the form with the songs that belong to the single node selected in the
' tree: the whole library, songs without a playlist, songs whose file is missing, or one named
' playlist. The method counts the matching songs first, sizes the grid with ClearGrid, then hands
' each song's track database ID and target row to SongInsGrid. On the first load of a session it
' runs Sync_ACAiTunes before filling. The isFillGrid flag blocks re-entry while filling and is
' cleared only near the end. While loading, most of the form's controls are disabled and a
' progress panel is shown.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports System.Threading
Imports VB = Microsoft.VisualBasic
Imports Microsoft.WindowsAPICodePack.Shell
Imports AudioCDArchiv7.GB_StatistikFenster

Imports AudioSoundEditor
Imports AudioSoundRecorder
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.VisualStyles


Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Exits at once if a grid fill or tree load is already running, because both set these flags
    ''' and a nested call would clear the grid mid-fill.
    ''' </summary>
    Public Sub Load_iTunes_Lib()
        If isFillGrid = True Or isTreeLaden = True Then
            Exit Sub
        End If
        If Tree1.SelectedNodes.Count <> 1 Then
            Exit Sub
        End If

        ' Reset before filling, so rows written by the load itself are not counted as changes to
        ' save.
        SaveLibChanges = False


        isFillGrid = True
        ' Empties the grid first. If iTunes is unavailable or disabled, the grid stays empty and
        ' only the status and button code after the If runs.
        ClearGrid(0)
        If avail_iTunes = True And CUsettings.deaktivieren_iTunes = False Then
            'iTunes Lib ins Grid einfügen
            btn_RemoveFromPlaylist.Enabled = False

            ' ALLE, OHNE and NOTFOUND are built-in views rather than real playlists, so deleting
            ' or renaming them is not offered.
            If Tree1.SelectedNode.Name = "ALLE" Or Tree1.SelectedNode.Name = "OHNE" Or Tree1.SelectedNode.Name = "NOTFOUND" Then
                btn_Playlist_Loeschen.Enabled = False
                btn_Playlist_Umbenennen.Enabled = False
            Else
                btn_Playlist_Loeschen.Enabled = True
                btn_Playlist_Umbenennen.Enabled = True
            End If


            ' An enabled Play button is taken as the sign that playback is active, and it is
            ' stopped before the grid is rebuilt.
            If btn_Play.Enabled = True Then
                btn_Stopp_Click(Nothing, Nothing)
            End If
            Me.Panel_Top.Enabled = False
            Me.Panel_Filter.Enabled = False
            Me.Panel_Player.Enabled = False

            Me.Grid1.Enabled = False
            Me.RibbonBar_Equalizer.Enabled = False

            Me.RibbonBar_Ansicht.Enabled = False
            Me.RibbonBar3.Enabled = False

            Me.RibbonBar_Titel.Enabled = False
            Me.RibbonBar_Playlisten.Enabled = False
            Me.RibbonBar_Extras.Enabled = False

            Me.RibbonBarMergeContainer1.Enabled = False

            'ID3-Tag Bereich auch deaktivieren
            Me.ExpandablePanel_ID3Tag.Expanded = False
            Me.ExpandablePanel_ID3Tag.Enabled = False

            Dim alleISRC As New ArrayList
            Me.Grid1.Visible = True
            Me.Panel_iTunesFehler.Visible = False


            'Grösse ermitteln
            Dim maxSong As Integer = 0
            ' The row count is worked out before filling so that ClearGrid can create exactly that
            ' many data rows. It uses the same test as the matching fill loop further down.
            If Tree1.SelectedNode.Name = "ALLE" Then
                maxSong = iTunesData.Song.Length
            ElseIf Tree1.SelectedNode.Name = "OHNE" Then
                Dim i As Integer
                For i = 0 To UBound(iTunesData.Song)
                    If iTunesData.Song(i).Playists = "" Then
                        maxSong = maxSong + 1
                    End If
                Next
            ElseIf Tree1.SelectedNode.Name = "NOTFOUND" Then
                Dim i As Integer
                For i = 0 To UBound(iTunesData.Song)
                    If File.Exists(iTunesData.Song(i).Filename) = False Then
                        maxSong = maxSong + 1
                    End If
                Next
            Else
                ' For a user playlist, the node name is matched against the playlist names and the
                ' first match wins. If none matches, maxSong stays 0 and the grid gets no data
                ' rows.
                Dim i As Integer
                For i = 0 To UBound(iTunesData.Playlist)
                    If iTunesData.Playlist(i).Name = Tree1.SelectedNode.Name Then
                        maxSong = iTunesData.Playlist(i).TracksUndPlayorder.Count
                        Exit For
                    End If
                Next
            End If


            ' The library is checked against the stored data only once per session. After that,
            ' SessionSynced makes later node changes skip straight to filling.
            If SessionSynced = False Then
                Me.LabelX13.Text = LangTxt(2568)
                Me.ProgressBar2.Value = 0
                Me.LabelX12.Text = LangTxt(2566) ' schnell vergleichen wird durchgeführt
                Me.LabelX12.Refresh()
                Me.btn_ListeLadenAbbrechen.Visible = True
                Me.Panel_LangeListeLaden.Visible = True
                Me.Cursor = Cursors.AppStarting
                My.Application.DoEvents()

                'Prüfen ob iTunes Lib sich verändert hat
                Sync_ACAiTunes()


                Me.btn_ListeLadenAbbrechen.Visible = True
                Me.btn_ListeLadenAbbrechen.Enabled = True
                SessionSynced = True
            End If


            Me.ProgressBar2.Value = 0
            Me.LabelX13.Text = LangTxt(2569)
            ' Shows how many songs will be loaded, in bold, before the slow fill starts.
            Me.LabelX12.Text = LangTxt(1918) & " <b>" & Format(maxSong, "##############0") & "</b> " & LangTxt(1919)
            Me.btn_ListeLadenAbbrechen.Visible = True
            Me.btn_ListeLadenAbbrechen.Enabled = True
            Me.Panel_LangeListeLaden.Visible = True
            Me.Cursor = Cursors.AppStarting
            My.Application.DoEvents()

            ' Sizes the grid to maxSong data rows plus the header row, which is why the fill loops
            ' below write to rows starting at 1.
            ClearGrid(maxSong)

            ' BeginUpdate and Normal draw mode stop repainting and owner drawing during the fill.
            ' Both are undone after sorting at the end of this block.
            With Me.Grid1
                .BeginUpdate()
                .DoubleBuffer = True
                .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal
                CSLyricNote = Grid1.Styles.Add("LyricNote")
                With CSLyricNote
                    .ComboList = "..."
                    .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

                End With

                CSrechtbuendig = Grid1.Styles.Add("RB")
                With CSrechtbuendig
                    .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                End With
                CSnurImage = Grid1.Styles.Add("NurImg")
                With CSnurImage
                    .Display = C1.Win.C1FlexGrid.DisplayEnum.ImageOnly
                    .ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                End With

                ' Column styles are applied to whole columns from row 1 to the last row, and only
                ' when data rows exist, since a range starting at row 1 would be invalid
                ' otherwise. Columns 0 to 2 show images only, columns 10 and 18 get the "..."
                ' button style, and the listed numeric columns are right-aligned.
                If .Rows.Count > 1 Then
                    Dim CR1 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 0, .Rows.Count - 1, 0)
                    CR1.Style = Me.CSnurImage
                    Dim CR2 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 1, .Rows.Count - 1, 1)
                    CR2.Style = Me.CSnurImage
                    Dim CR18 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 2, .Rows.Count - 1, 2)
                    CR18.Style = Me.CSnurImage
                    Dim CR18rb As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 6, .Rows.Count - 1, 6)
                    CR18rb.Style = Me.CSrechtbuendig
                    Dim CR19rb As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 7, .Rows.Count - 1, 7)
                    CR19rb.Style = Me.CSrechtbuendig
                    Dim CR3rb As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 9, .Rows.Count - 1, 9)
                    CR3rb.Style = Me.CSrechtbuendig
                    Dim CR4rb As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 10, .Rows.Count - 1, 10)
                    CR4rb.Style = Me.CSLyricNote
                    Dim CR4rbR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 11, .Rows.Count - 1, 11)
                    CR4rbR.Style = Me.CSrechtbuendig
                    Dim CR5rbR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 12, .Rows.Count - 1, 12)
                    CR5rbR.Style = Me.CSrechtbuendig

                    Dim CRPrbR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 14, .Rows.Count - 1, 14)
                    CRPrbR.Style = Me.CSrechtbuendig
                    Dim CRBrbR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 15, .Rows.Count - 1, 15)
                    CRBrbR.Style = Me.CSrechtbuendig

                    Dim CR9rb As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 18, .Rows.Count - 1, 18)
                    CR9rb.Style = Me.CSLyricNote

                End If
                ' Reset before the inserts. Its value is shown as the formatted total size once
                ' the list is loaded.
                currSize = 0

                ' The OLE DB connection is assigned to SIGcmd and kept open for all the
                ' SongInsGrid calls, then closed once after the loops.
                SIGzConn = New OleDbConnection(oConnConStr)
                SIGcmd.Connection = SIGzConn

                SIGzConn.Open()

                ' The selected node is saved at once as the last viewed playlist.
                CUsettings.iTunes.LastPlaylist = Tree1.SelectedNode.Name

                WP.Save_CU_Settings("", False)

                Me.ProgressBar2.Value = 0

                If Tree1.SelectedNode.Name = "ALLE" Then

                    For i As Integer = 0 To UBound(iTunesData.Song)

                        ' i / 250 is floating-point division and i \ 250 is integer division, so
                        ' they are equal only when i is a multiple of 250. For example, 500/250 =
                        ' 2 = 500\250, but 501/250 = 2.004 and 501\250 = 2. The progress bar is
                        ' therefore redrawn every 250 songs. With 10,000 songs and a maximum of
                        ' 100, i = 2500 sets the bar to 25.
                        If i / 250 = i \ 250 Then
                            Dim prgrs As Integer = CInt(i / iTunesData.Song.Length * Me.ProgressBar2.Maximum)
                            Me.ProgressBar2.Value = prgrs
                            Me.ProgressBar2.Refresh()
                        End If
                        ' Row i + 1, because row 0 is the header.
                        SongInsGrid(i + 1, iTunesData.Song(i).TrackDatabaseID)
                    Next
                ElseIf Tree1.SelectedNode.Name = "OHNE" Then
                    ' iz counts only the matching songs, so the filtered songs fill rows 1, 2, 3 …
                    ' in order with no gaps.
                    Dim iz As Integer = 0
                    For i As Integer = 0 To UBound(iTunesData.Song)

                        If i / 250 = i \ 250 Then
                            Dim prgrs As Integer = CInt(i / iTunesData.Song.Length * Me.ProgressBar2.Maximum)
                            Me.ProgressBar2.Value = prgrs
                            Me.ProgressBar2.Refresh()
                        End If

                        If iTunesData.Song(i).Playists = "" Then
                            iz = iz + 1

                            SongInsGrid(iz, iTunesData.Song(i).TrackDatabaseID)
                        End If
                    Next
                ElseIf Tree1.SelectedNode.Name = "NOTFOUND" Then
                    Dim iz As Integer = 0
                    For i As Integer = 0 To UBound(iTunesData.Song)

                        If i / 250 = i \ 250 Then
                            Dim prgrs As Integer = CInt(i / iTunesData.Song.Length * Me.ProgressBar2.Maximum)
                            Me.ProgressBar2.Value = prgrs
                            Me.ProgressBar2.Refresh()
                        End If


                        ' Each file is checked on disk again here. The count made earlier ran the
                        ' same check.
                        If File.Exists(iTunesData.Song(i).Filename) = False Then
                            iz = iz + 1
                            SongInsGrid(iz, iTunesData.Song(i).TrackDatabaseID)
                        End If
                    Next
                Else
                    Dim input As String = ""
                    For i As Integer = 0 To UBound(iTunesData.Playlist)
                        If iTunesData.Playlist(i).Name = Tree1.SelectedNode.Name Then
                            With iTunesData.Playlist(i)
                                For y As Integer = 0 To .TracksUndPlayorder.Count - 1
                                    ' Each playlist entry is a "|"-separated string whose first
                                    ' field is the track database ID passed to SongInsGrid. The
                                    ' rows follow the playlist's stored order, y + 1.
                                    Dim teile() As String = Split(CStr(.TracksUndPlayorder(y)), "|")
                                    SongInsGrid(y + 1, CInt(teile(0)))
                                Next
                            End With
                            Exit For
                        End If
                    Next
                End If
                SIGzConn.Close()

                ' Column order is restored from user settings before sorting, because the saved
                ' sort column is looked up by name rather than by position.
                MoveColsUserSetting()

                Dim i_Sort As Integer = getColNoFromName(CUsettings.iTunes.SortCol)

                ' A result of -1 means the saved sort column was not found, and the list is left
                ' in load order. Otherwise, GridBefSort and GridAftrSort bracket the sort in both
                ' directions.
                If i_Sort > -1 Then
                    If CUsettings.iTunes.SortDESC = True Then
                        GridBefSort(i_Sort)
                        .Sort(C1.Win.C1FlexGrid.SortFlags.Descending, i_Sort)
                        GridAftrSort(i_Sort, C1.Win.C1FlexGrid.SortFlags.Descending)
                    Else
                        GridBefSort(i_Sort)
                        .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, i_Sort)
                        GridAftrSort(i_Sort, C1.Win.C1FlexGrid.SortFlags.Ascending)
                    End If
                End If

                .EndUpdate()
                ' Owner drawing is switched back on only after all rows are filled and sorted.
                .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
            End With


        End If

        ' Row count minus the header row gives the number of songs shown.
        Me.lbl_Info1.Text = Format(Me.Grid1.Rows.Count - 1, "#################0") & " " & LangTxt(1501)

        Me.lbl_Groesse.Text = FormatiertGroesse(currSize, "#")
        Me.ProgressBar2.Value = 0
        Me.Panel_LangeListeLaden.Visible = False
        Me.btn_ListeLadenAbbrechen.Enabled = True

        ' The controls are re-enabled here, outside the iTunes check, so the form is usable again
        ' even when nothing was loaded.
        Me.Panel_Top.Enabled = True
        Me.Panel_Filter.Enabled = True
        Me.Panel_Player.Enabled = True

        Me.Grid1.Enabled = True
        Me.RibbonBar_Equalizer.Enabled = True

        Me.RibbonBar_Ansicht.Enabled = True
        Me.RibbonBar3.Enabled = True

        Me.RibbonBar_Titel.Enabled = True
        Me.RibbonBar_Playlisten.Enabled = True
        Me.RibbonBar_Extras.Enabled = True

        Me.RibbonBarMergeContainer1.Enabled = True

        Me.Panel_LangeListeLaden.Visible = False
        Me.btn_ListeLadenAbbrechen.Enabled = True

        Me.ProgressBar2.Value = 0
        Me.ProgressBar2.Text = ""

        ' Clearing the header row's selection can throw, for example on an empty grid, and the
        ' error is ignored.
        Try
            Me.Grid1.Rows(0).Selected = False
        Catch ex As Exception

        End Try
        Me.btn_BewertPopup.Enabled = False
        Me.btn_LyricNeuLaden.Enabled = False
        Me.btn_MusikdateienLoeschen.Enabled = False
        Me.btn_RemoveMusikDateien.Enabled = False
        Me.btn_TagKorrektur.Enabled = False
        Me.Cursor = Cursors.Default

        Me.btn_BewertPopup2.Enabled = False
        Me.btn_RemoveMusikDateien.Enabled = False
        ' Actions on the whole list are enabled only when at least one data row exists. Loading
        ' missing lyrics also needs an internet connection.
        If Me.Grid1.Rows.Count <= 1 Then
            Me.btn_AlleFehlendenLyricsLaden.Enabled = False
            Me.btn_FehlendeBPM.Enabled = False
            Me.btn_Sel_All.Enabled = False
        Else
            Me.btn_AlleFehlendenLyricsLaden.Enabled = isConnected_To_Internet
            Me.btn_FehlendeBPM.Enabled = True
            Me.btn_Sel_All.Enabled = True
        End If

        If Grid1.Rows.Count > 1 Then
            ' Selects the first data row across all columns and places the cursor on it. Setting
            ' Row or Col may throw, which is ignored.
            Grid1.Select(1, Grid1.Cols.Count - 1, 1, 0, True)
            Try
                Grid1.Row = 1
            Catch exR As Exception

            End Try
            Try
                Grid1.Col = 0
            Catch exc As Exception

            End Try

        End If
        Grid1.TopRow = 0

        Me.tmr_GridSelChange.Enabled = True

        ' isFillGrid is cleared before checkCellImages, so that call and later grid events are no
        ' longer treated as part of the fill.
        isFillGrid = False
        checkCellImages()

        Me.btn_ListeSpeichern.Enabled = Me.Grid1.Rows.Count > 1

        ' These player window settings are wrapped in Try because the iTunes objects may not be
        ' usable, and any failure is ignored.
        Try
            ACA_iTunes.FullScreenVisuals = False
        Catch ex As Exception

        End Try

        Try
            ACA_iTunes_mWin.Minimized = True
        Catch ex As Exception

        End Try

    End Sub


End Class
