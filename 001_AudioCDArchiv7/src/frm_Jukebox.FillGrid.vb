' Fills the jukebox grid Grid1 with the rows of the Musik_Dateien table that match the selected
' node of Tree1, whose Tag holds a SQL WHERE clause. A non-empty search box first turns the search
' text into such a clause, stores it on a "BENUTZERSUCHE" node and selects that node. The flow is:
' guard checks, disable the surrounding controls, prepare the search node, run optional flag
' UPDATEs, run a COUNT query that decides whether the progress panel appears, then run a SELECT
' ordered by the sort settings. Each result row is copied into grid columns 0 to 21, together with
' images and user data, before the controls and the selection are restored. The isFillGrid flag
' blocks re-entry while this runs, and every SQL text is appended to WP_Module1.FilGrd_Querys.
Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.WP_Module1

Imports System.IO

Imports C1.Win.C1FlexGrid

Imports System.Data.OleDb
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Partial Public Class frm_Jukebox
    Inherits Form

    Public Sub FillGrid()
        ' Leaves at once before the form has finished loading, or while a fill is already running;
        ' isFillGrid is the re-entry guard that is set further down.
        If LoadComplete = False Or isFillGrid = True Then Exit Sub
        Dim FilterSQLALL As String

        Dim cmd As OleDbCommand
        Dim ISvoN_doppelte As Boolean

        Try
            ' When no node is selected, reading SelectedNode.Tag throws, so the handler beeps and
            ' leaves without touching the grid.
            If Tree1.SelectedNode.Tag = "" Then Exit Sub
        Catch ex As Exception
            Beep()
            Exit Sub
        End Try



        ' Playlist nodes are recognised by their name prefix and are handled entirely by
        ' openPlaylist instead of the table query below.
        If Strings.Left(Tree1.SelectedNode.Name, 16) = "JUKEBOXPLAYLIST_" Then
            openPlaylist()

            Exit Sub
        End If


        Me.Cursor = Cursors.AppStarting
        ' DoEvents lets the changed cursor appear before the long work starts.
        My.Application.DoEvents()


        ' Set before Tree1.SelectedNode is changed below, so any FillGrid call triggered by that
        ' change exits at the guard on entry.
        isFillGrid = True

        Dim AnzZeilen As Integer = 0
        ' Start time as an OLE Automation date, measured in days; the progress update further down
        ' converts the difference to seconds.
        Dim starttimer As Double = Now.ToOADate

        ' These controls stay disabled until the fill ends; the error path after the COUNT query
        ' re-enables the same set.
        Panel_Top.Enabled = False
        Panel_Filter.Enabled = False
        Panel_Player.Enabled = False
        Grid1.Enabled = False
        RibbonBar_Equalizer.Enabled = False
        RibbonBar_Partymodus.Enabled = False
        RibbonBar2.Enabled = False
        RibbonBar_TitelKopieNach.Enabled = False
        RibbonBar_Bearbeiten.Enabled = False
        RibbonBarMergeContainer1.Enabled = False
        ExpandablePanel_ID3Tag.Expanded = False
        ExpandablePanel_ID3Tag.Enabled = False

        '---------------------------------------------------

        Dim dConn As New OleDb.OleDbConnection(oConnConStr)

        cmd = New OleDbCommand()
        cmd.Connection = dConn
        Dim Drver As OleDbDataReader = Nothing

        ' One connection and one command object serve the UPDATE, COUNT, SELECT and DELETE
        ' statements of this call.
        dConn.Open()

        'er muss schon  beim Füllen des Grids die Farben mitlesen, sonst hat er schon Fehler in den Songs/Remixes 
        '-----------------------------------------------------------------------------------


        FilterSQLALL = "Musik_Dateien"

        Dim ISinARRANGIER_Remix As Boolean = False


        ' A non-empty search box makes the search node the data source; an empty box removes that
        ' node.
        If txt_BenutzerSuche.TextBox.Text <> "" Then
            ISinARRANGIER_Remix = True

            setSuchEinstellung()

            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Color.Orange
                .BackColor2 = Color.Gold
            End With


            Dim benutzerSuche_Textbox As String = txt_BenutzerSuche.TextBox.Text

            If CUsettings.Jukebox.Suche.NichtZusammen = False Then benutzerSuche_Textbox = """" & benutzerSuche_Textbox & """"


            Dim arrBU() As String = Nothing

            ' With NichtZusammen False the whole box text is one search term; with True it is
            ' split on spaces, and each word becomes its own term that must match.
            If CUsettings.Jukebox.Suche.NichtZusammen = False Then
                ReDim arrBU(0)
                arrBU(0) = txt_BenutzerSuche.Text
            Else
                arrBU = Split(Trim(txt_BenutzerSuche.Text), " ")
            End If


            Dim FilterSQL As String = ""

            Dim SQLFilterPortion As String = ""
            ' Builds the string expression searched in SQL from whichever of Album, Artist and
            ' Title are not excluded by the settings. Each field is padded with spaces, so every
            ' word in the combined text has a space on both sides.
            If CUsettings.Jukebox.Suche.NichtAlbum = False Then SQLFilterPortion = "' ' & Album & ' '"
            If CUsettings.Jukebox.Suche.NichtArtist = False Then
                If SQLFilterPortion = "" Then
                    SQLFilterPortion = "' ' & Artist & ' '"
                Else
                    SQLFilterPortion &= " & ' ' & Artist & ' '"
                End If
            End If
            If CUsettings.Jukebox.Suche.NichtTitle = False Then
                If SQLFilterPortion = "" Then
                    SQLFilterPortion = "' ' & Title & ' '"
                Else
                    SQLFilterPortion &= " & ' ' & Title & ' '"
                End If
            End If

            ' Each term adds one clause, and the clauses are joined with AND. With the text "abba
            ' gold" split into two words, a row must contain both words.
            For iint As Integer = 0 To UBound(arrBU)
                ' Whole-word mode searches for "% term %". Because of the space padding, a word at
                ' the very start or end of a field still has spaces around it. The OR with "=term"
                ' covers a combined text equal to the term. The other mode drops the spaces, so
                ' any substring matches.
                If CUsettings.Jukebox.Suche.NichtGanzensWort = False Then

                    If FilterSQL = "" Then
                        ' Remove_Sonderzeichen is applied to the term, so the term is matched
                        ' against text stored in the same converted form that
                        ' Restore_Sonderzeichen reverses when rows are read.
                        FilterSQL = "((" & SQLFilterPortion & ") LIKE '% " & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & " %' OR (" & SQLFilterPortion & ")='" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "')"
                    Else
                        FilterSQL &= " AND ((" & SQLFilterPortion & ") LIKE '% " & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & " %' OR (" & SQLFilterPortion & ")='" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "')"
                    End If

                Else

                    If FilterSQL = "" Then
                        FilterSQL = "((" & SQLFilterPortion & ") LIKE '%" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "%' OR (" & SQLFilterPortion & ")='" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "')"
                    Else
                        FilterSQL &= " AND ((" & SQLFilterPortion & ") LIKE '%" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "%' OR (" & SQLFilterPortion & ")='" & Remove_Sonderzeichen(arrBU(iint), True, 0, False) & "')"
                    End If

                End If
            Next


            Dim Node_BenutzerSuche As Node = Nothing
            Try
                ' FindNodeByName is wrapped in Try, so an exception leaves the node Nothing and a
                ' new search node is created.
                Node_BenutzerSuche = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception

            End Try
            ' The search node is created only once. A later search overwrites its Tag (the WHERE
            ' clause) and its caption, so the tree never holds two search nodes.
            If Node_BenutzerSuche Is Nothing Then
                Node_BenutzerSuche = New Node
                With Node_BenutzerSuche
                    .Name = "BENUTZERSUCHE"
                    .Image = My.Resources.Resources.Lupe_Blau_16
                    .Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
                    .Tag = FilterSQL
                End With

                Tree1.Nodes.Add(Node_BenutzerSuche)
            Else

                Node_BenutzerSuche.Tag = FilterSQL
                Node_BenutzerSuche.Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"

            End If

            ' Selecting the search node makes its Tag the WHERE clause of the COUNT and SELECT
            ' queries below.
            Tree1.SelectedNode = Node_BenutzerSuche

        Else

            ' Clears the orange search highlight that the search branch sets on this ribbon bar.
            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Nothing
                .BackColor2 = Nothing
            End With

            Dim Node_BenutzerSuche As Node = Nothing
            Try
                Node_BenutzerSuche = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception

            End Try

            If Node_BenutzerSuche IsNot Nothing Then
                Try
                    Tree1.Nodes.Remove(Node_BenutzerSuche)
                Catch ex As Exception

                End Try
            End If


            ' When the removed search node was the selection, nothing is selected any more, so the
            ' node named "BIBLIOTHEK_INOFOS" is selected as the fallback.
            If Tree1.SelectedNodes.Count = 0 Then
                Tree1.SelectedNode = Tree1.FindNodeByName("BIBLIOTHEK_INOFOS")
            End If


        End If

        txt_BenutzerSuche.Refresh()

        ' Nodes whose names start with "GEHOERT_" call UpdateGehoertTags before any query of this
        ' call runs.
        If Len(Tree1.SelectedNode.Name) > 8 Then
            If Strings.Left(Tree1.SelectedNode.Name, 8) = "GEHOERT_" Then
                UpdateGehoertTags()
            End If
        End If

        ISvoN_doppelte = False

        '------------------------------------------------------
        Select Case Tree1.SelectedNode.Name
            Case "FEHLERHAFT"
                ' Before the query runs, istFehlerhaft is set on rows with a bitrate below 20, a
                ' duration of 0 or a CBV of 2. A failure of the UPDATE is swallowed, and the grid
                ' is still filled.
                cmd.CommandText = "UPDATE Musik_Dateien SET istFehlerhaft=1 WHERE Bitrate<20 OR Duration=0 OR CBV=2"
                WP_Module1.FilGrd_Querys.Add(cmd.CommandText)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Case "KEINARTISTUNDTITEL"
                ' Marks rows whose Artist and Title are both empty; the next case uses OR, so
                ' there one empty field is enough.
                cmd.CommandText = "UPDATE Musik_Dateien SET WichtigeInfosFehlen=1 WHERE Artist='' AND Title=''"
                WP_Module1.FilGrd_Querys.Add(cmd.CommandText)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

            Case "KEINARTISTODERTITEL"
                cmd.CommandText = "UPDATE Musik_Dateien SET WichtigeInfosFehlen=1 WHERE Artist='' OR Title=''"
                WP_Module1.FilGrd_Querys.Add(cmd.CommandText)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception

                End Try

        End Select
        '------------------------------------------------------

        If Tree1.SelectedNode.Tag = "" Then
            ' A node with an empty Tag has no WHERE clause to run, so the connection is released
            ' and the method ends here.
            dConn.Dispose()
            Exit Sub
        End If


        ' The row count is read first, so the method can tell whether the progress panel is needed
        ' before the slower SELECT runs.
        cmd.CommandText = "SELECT COUNT(ID) FROM " & FilterSQLALL & " WHERE " + Tree1.SelectedNode.Tag
        WP_Module1.FilGrd_Querys.Add(cmd.CommandText)
        Try
            Drver = cmd.ExecuteReader
        Catch ex As Exception
            ' If the count query fails, the controls, the re-entry flag and the cursor are all
            ' restored before leaving.
            dConn.Dispose()
            Panel_Top.Enabled = True
            Panel_Filter.Enabled = True
            Panel_Player.Enabled = True
            Grid1.Enabled = True
            RibbonBar_Equalizer.Enabled = True
            RibbonBar_Partymodus.Enabled = True
            RibbonBar2.Enabled = True
            RibbonBar_TitelKopieNach.Enabled = True
            RibbonBar_Bearbeiten.Enabled = True
            RibbonBarMergeContainer1.Enabled = True
            isFillGrid = False
            Me.Cursor = Cursors.Default
            Exit Sub
        End Try

        Drver.Read()

        Try
            ' Val turns the count into a number; an exception leaves AnzZeilen at 0, and then no
            ' progress panel is shown.
            AnzZeilen = Val(Drver(0))
        Catch ex As Exception

        End Try
        Drver.Close()



        ' Only lists of more than 2000 rows show the progress panel with the cancel button. Only
        ' in that case does the loop below call DoEvents, which is what lets the user interrupt
        ' it.
        If AnzZeilen > 2000 Then
            ProgressBar2.Value = 0
            ProgressBar2.Text = ""
            LabelX12.Text = LangTxt(1918) & " <b>" & Format(AnzZeilen, "##############0") & "</b> " & LangTxt(1919)
            ' The panel is placed one sixth of the form's width and height from the top-left
            ' corner, for example at 200,100 on a 1200 by 600 form.
            Panel_LangeListeLaden.Location = New Point(Me.Width / 6, Me.Height / 6)
            Panel_LangeListeLaden.Visible = True
            btn_ListeLadenAbbrechen.Enabled = True
            My.Application.DoEvents()
        End If


        With Grid1

            ' BeginUpdate suspends repainting until the EndUpdate near the end. DrawMode stays
            ' Normal during the fill and is switched to OwnerDraw after EndUpdate.
            .BeginUpdate()
            .DoubleBuffer = True

            .DrawMode = DrawModeEnum.Normal
            ' ClearGrid receives the expected row count; the column styles below apply only to the
            ' rows that exist once it returns.
            ClearGrid(AnzZeilen)

            CSLyricNote = Grid1.Styles.Add("LyricNote")

            With CSLyricNote
                .ComboList = "..."
                .TextAlign = TextAlignEnum.LeftCenter
            End With

            CSrechtbuendig = Grid1.Styles.Add("RB")

            With CSrechtbuendig
                .TextAlign = TextAlignEnum.RightCenter
            End With

            CSnurImage = Grid1.Styles.Add("NurImg")

            With CSnurImage
                .Display = DisplayEnum.ImageOnly
                .ImageAlign = ImageAlignEnum.CenterCenter
            End With


            Dim tmpZelleKeinArtisttitle As CellStyle
            tmpZelleKeinArtisttitle = Grid1.Styles.Add("KEINArtistTitle")

            With tmpZelleKeinArtisttitle
                .Font = New Font(Me.Font, FontStyle.Italic)
                .ForeColor = Color.Gray
            End With

            ' The rating value read from each row is used directly as an index into this array, so
            ' valid ratings run from 0 to 11, with 0 being the WertungKeine image.
            imgW(0) = My.Resources.Resources.WertungKeine
            imgW(1) = My.Resources.Resources.Wertung00
            imgW(2) = My.Resources.Resources.Wertung05
            imgW(3) = My.Resources.Resources.Wertung10
            imgW(4) = My.Resources.Resources.Wertung15
            imgW(5) = My.Resources.Resources.Wertung20
            imgW(6) = My.Resources.Resources.Wertung25
            imgW(7) = My.Resources.Resources.Wertung30
            imgW(8) = My.Resources.Resources.Wertung35
            imgW(9) = My.Resources.Resources.Wertung40
            imgW(10) = My.Resources.Resources.Wertung45
            imgW(11) = My.Resources.Resources.Wertung50


            ' Column styles for data rows: image-only styles for columns 0 to 2, right alignment
            ' for the numeric columns, and the "..." combo-list style for the lyric column 10 and
            ' the comment column 18.
            If .Rows.Count > 1 Then

                Dim Bereich0 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 0, .Rows.Count - 1, 0)
                Bereich0.Style = CSnurImage

                Dim Bereich1 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 1, .Rows.Count - 1, 1)
                Bereich1.Style = CSnurImage

                Dim BereichDuration As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 2, .Rows.Count - 1, 2)
                BereichDuration.Style = CSnurImage


                Dim BereichBitrate As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 6, .Rows.Count - 1, 6)
                BereichBitrate.Style = CSrechtbuendig
                Dim BereichTrack As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 7, .Rows.Count - 1, 7)
                BereichTrack.Style = CSrechtbuendig
                Dim BereichYEAR As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 9, .Rows.Count - 1, 9)
                BereichYEAR.Style = CSrechtbuendig

                Dim Bereich_lyric As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 10, .Rows.Count - 1, 10)
                Bereich_lyric.Style = CSLyricNote

                Dim Bereich_bpm As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 11, .Rows.Count - 1, 11)
                Bereich_bpm.Style = CSrechtbuendig

                Dim BereichFileType As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 12, .Rows.Count - 1, 12)
                BereichFileType.Style = CSrechtbuendig

                Dim BereichPlaycount As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 14, .Rows.Count - 1, 14)
                BereichPlaycount.Style = CSrechtbuendig
                Dim BereichLastPlay As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 15, .Rows.Count - 1, 15)
                BereichLastPlay.Style = CSrechtbuendig

                Dim BereichKommentar As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 18, .Rows.Count - 1, 18)
                BereichKommentar.Style = CSLyricNote
            End If


            Dim richtigeSortOtder As String = " ASC"
            Dim tmpSortOrderNEW As String = ""
            ' An empty SortErweitert means a simple sort. The SortCol setting then picks both the
            ' ORDER BY field and the grid column that gets the header icon, and SortDESC picks the
            ' direction and the icon.
            If CUsettings.Jukebox.SortErweitert = "" Then
                Dim Icon_SortOrder As Image = My.Resources.Resources.Header_Sort_ASC
                Dim SortedCol As Integer = 0
                If CUsettings.Jukebox.SortDESC = True Then
                    Icon_SortOrder = My.Resources.Resources.Header_Sort_DESC
                    richtigeSortOtder = " DESC"
                End If


                Select Case CUsettings.Jukebox.SortCol
                    Case "WERTUNG"
                        tmpSortOrderNEW = "Rating"
                        SortedCol = 2
                    Case "INTERPRET"
                        tmpSortOrderNEW = "SortArtist"
                        SortedCol = 4
                    Case "TITEL"
                        tmpSortOrderNEW = "Title"
                        SortedCol = 5
                    Case "DAUER"
                        tmpSortOrderNEW = "Duration"
                        SortedCol = 6
                    Case "TRACK"
                        tmpSortOrderNEW = "Track"
                        SortedCol = 7
                    Case "GENRE"
                        tmpSortOrderNEW = "Genre"
                        SortedCol = 8
                    Case "JAHR"
                        tmpSortOrderNEW = "Jahr"
                        SortedCol = 9
                    Case "LYRIC"
                        tmpSortOrderNEW = "Lyric"
                        SortedCol = 10
                    Case "BITRATE"
                        tmpSortOrderNEW = "Bitrate"
                        SortedCol = 11
                    Case "BPM"
                        tmpSortOrderNEW = "BPM"
                        SortedCol = 12
                    Case "TYP"
                        tmpSortOrderNEW = "FileType"
                        SortedCol = 13
                    Case "GROESSE"
                        tmpSortOrderNEW = "FileSize"
                        SortedCol = 14
                    Case "ANZGEHOERT"
                        tmpSortOrderNEW = "PlayCount"
                        SortedCol = 15
                    Case "ZULGEHOERT"
                        tmpSortOrderNEW = "LastPlay"
                        SortedCol = 16
                    Case "HINZUAM"
                        tmpSortOrderNEW = "AddDate"
                        SortedCol = 17
                    Case "KOMMENTAR"
                        tmpSortOrderNEW = "Comment"
                        SortedCol = 18
                    Case "KOMPONIST"
                        tmpSortOrderNEW = "Komponist"
                        SortedCol = 19
                    Case "DIRIGENT"
                        tmpSortOrderNEW = "Dirigent"
                        SortedCol = 20
                    Case "ORCHESTER"
                        tmpSortOrderNEW = "Orchester"
                        SortedCol = 21

                    ' An unknown or empty SortCol falls back to sorting by Album in column 3 and
                    ' also writes "ALBUM" back into the settings.
                    Case Else
                        tmpSortOrderNEW = "Album"
                        SortedCol = 3
                        CUsettings.Jukebox.SortCol = "ALBUM"

                End Select


                ' Exactly one header cell, the sorted column's, keeps an arrow icon; every other
                ' header icon is cleared.
                For i As Integer = 0 To .Cols.Count - 1
                    If i = SortedCol Then
                        .SetCellImage(0, i, Icon_SortOrder)
                    Else
                        .SetCellImage(0, i, Nothing)
                    End If
                Next


                btn_SortErweitert.Checked = False
            Else
                ' With SortErweitert set, its text is used as the whole ORDER BY expression. No
                ' direction is appended, because richtigeSortOtder is emptied, and no header shows
                ' an arrow.
                btn_SortErweitert.Checked = True
                richtigeSortOtder = ""
                tmpSortOrderNEW = CUsettings.Jukebox.SortErweitert

                For i As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, i, Nothing)
                Next


            End If


            Dim proZ As Integer = 0


            If ISvoN_doppelte = True Then
                btn_SortErweitert.Checked = False
                btn_SortErweitert.Enabled = False


                cmd.CommandText = "SELECT * FROM " & FilterSQLALL & " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY ID" & " ASC"
                WP_Module1.FilGrd_Querys.Add(cmd.CommandText)

                For i As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, i, Nothing)
                Next


            Else
                btn_SortErweitert.Enabled = True

                ' For example, SortCol "JAHR" with SortDESC True produces "... WHERE <node tag>
                ' ORDER BY Jahr DESC".
                cmd.CommandText = "SELECT * FROM " & FilterSQLALL & " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY " & tmpSortOrderNEW & richtigeSortOtder
                WP_Module1.FilGrd_Querys.Add(cmd.CommandText)


            End If


            ' If the SELECT fails, the connection is disposed and the exception is rethrown to the
            ' caller.
            Try
                Drver = cmd.ExecuteReader
            Catch ex As Exception
                dConn.Dispose()
                Throw
            End Try


            ' Each row starts from default values; every field is read in its own Try, so a
            ' missing column or a value that cannot be read or converted leaves only that field at
            ' its default.
            While Drver.Read


                Dim Pfad As String = ""

                Dim test As Boolean = False

                Dim isFehlendeInfos As Boolean = False

                Dim Rating As Integer = 0
                Dim Album As String = ""
                Dim interpret As String = ""
                Dim Title As String = ""
                Dim fileID As String = ""

                Dim Genre As String = ""
                Dim Dauer As Double = 0
                Dim _Type As String = ""
                Dim FGröße As Double = 0

                Dim track As Integer = 0

                Dim Year As Double = 0
                Dim Lyric As String = ""
                Dim BPM As Single = 0
                Dim Bitrate As Integer = 0

                Dim PlayCount As Integer = 0
                Dim lastPlayed As Double = 0
                Dim AddDate As Double = 0
                Dim Kommentar As String = ""
                Dim Lyric_Position As Double = 0
                Dim Lyric_Size As Double = 0

                Dim farbeNum As Double = 0

                Dim Komponist As String = ""
                Dim Dirigent As String = ""
                Dim Orchester As String = ""

                Try
                    farbeNum = Drver.GetValue(Drver.GetOrdinal("Farbe"))
                Catch ex As Exception

                End Try

                Try
                    ' Text fields go through Restore_Sonderzeichen, the counterpart of the
                    ' Remove_Sonderzeichen conversion used in the search terms.
                    Pfad = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Source")))
                Catch ex As Exception

                End Try


                Try
                    _Type = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("FileType")))
                Catch ex As Exception

                End Try

                Try
                    FGröße = Drver.GetValue(Drver.GetOrdinal("FileSize"))
                Catch ex As Exception

                End Try

                Try
                    Dauer = Drver.GetValue(Drver.GetOrdinal("Duration"))
                Catch ex As Exception

                End Try

                Try
                    Bitrate = Drver.GetValue(Drver.GetOrdinal("BitRate"))
                Catch ex As Exception

                End Try


                Try
                    Album = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Album")))
                Catch ex As Exception

                End Try

                Try
                    interpret = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Artist")))
                Catch ex As Exception

                End Try


                Try
                    Title = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Title")))
                Catch ex As Exception

                End Try

                Try
                    track = Drver.GetValue(Drver.GetOrdinal("Track"))
                Catch ex As Exception

                End Try
                Try
                    Year = Drver.GetValue(Drver.GetOrdinal("Jahr"))
                Catch ex As Exception

                End Try

                Try
                    Kommentar = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Comment")))
                Catch ex As Exception

                End Try

                Try
                    Genre = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Genre")))
                Catch ex As Exception

                End Try

                Try
                    Lyric = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Lyric")))
                Catch ex As Exception

                End Try

                Try
                    ' A non-zero WichtigeInfosFehlen sets the warning flag, and a non-zero
                    ' InfosFehlen sets the info flag; the warning wins in column 0.
                    If Drver.GetValue(Drver.GetOrdinal("WichtigeInfosFehlen")) <> 0 Then
                        test = True
                    End If
                Catch ex As Exception

                End Try
                Try
                    If Drver.GetValue(Drver.GetOrdinal("InfosFehlen")) <> 0 Then
                        isFehlendeInfos = True
                    End If
                Catch ex As Exception

                End Try


                Try
                    PlayCount = Drver.GetValue(Drver.GetOrdinal("PlayCount"))
                Catch ex As Exception

                End Try

                Try
                    lastPlayed = Drver.GetValue(Drver.GetOrdinal("LastPlay"))
                Catch ex As Exception

                End Try

                Try
                    Rating = Drver.GetValue(Drver.GetOrdinal("Rating"))
                Catch ex As Exception

                End Try

                Try
                    AddDate = Drver.GetValue(Drver.GetOrdinal("AddDate"))
                Catch ex As Exception

                End Try

                Try
                    Lyric_Position = Drver.GetValue(Drver.GetOrdinal("LyTmr1"))
                Catch ex As Exception

                End Try

                Try
                    Lyric_Size = Drver.GetValue(Drver.GetOrdinal("LyTmr2"))
                Catch ex As Exception

                End Try

                Try
                    BPM = Drver.GetValue(Drver.GetOrdinal("BPM"))
                Catch ex As Exception

                End Try

                Try
                    fileID = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("FileID")))
                Catch ex As Exception

                End Try

                Try
                    Komponist = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Komponist")))
                Catch ex As Exception

                End Try

                Try
                    Dirigent = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Dirigent")))
                Catch ex As Exception

                End Try

                Try
                    Orchester = Restore_Sonderzeichen(Drver.GetString(Drver.GetOrdinal("Orchester")))
                Catch ex As Exception

                End Try
                '-----------------------------------------------
                proZ += 1

                ' When the rows prepared by ClearGrid run out, the grid grows by one row at a
                ' time, so that Rows.Count always equals proZ + 1 or more.
                If proZ > .Rows.Count - 1 Then .Rows.Count = proZ + 1

                ' Column 0 stores the file path as user data, while its cell shows only the status
                ' image.
                .SetUserData(proZ, 0, Pfad)

                ' Images are set only on rows below MaxRowWithImagesInFlexgrid; rows from that
                ' limit on are filled without any cell images in this loop.
                If proZ < MaxRowWithImagesInFlexgrid Then
                    If test = True Then
                        .SetCellImage(proZ, 0, My.Resources.Resources.Achtung_16)
                    Else
                        If isFehlendeInfos = True Then
                            Try
                                .SetCellImage(proZ, 0, My.Resources.Resources.Info_16)
                            Catch ex As Exception

                            End Try
                        End If

                    End If
                End If

                ' With SofortFileExist on, each file path is checked on disk, and a missing file
                ' shows the broken-link image instead of a type icon. With it off, the type icon
                ' is shown without a check.
                If CUsettings.Jukebox.SofortFileExist = True And proZ < MaxRowWithImagesInFlexgrid Then
                    If File.Exists(Pfad) Then

                        If proZ < MaxRowWithImagesInFlexgrid Then
                            ' The type match is exact and case-sensitive: "wma", "aac"/"mp4"/"m4a"
                            ' and "ogg"/"flac" get their own icons, and every other value gets the
                            ' MP3 icon.
                            Select Case _Type

                                Case "wma"
                                    .SetCellImage(proZ, 1, My.Resources.Resources.Windows_Media_Player_16)


                                Case "aac", "mp4", "m4a"
                                    .SetCellImage(proZ, 1, My.Resources.Resources.iTunes_16)


                                Case "ogg", "flac"
                                    .SetCellImage(proZ, 1, My.Resources.Resources.Ogg_16)


                                Case Else

                                    .SetCellImage(proZ, 1, My.Resources.Resources.MP3_Datei_16)

                            End Select
                        End If
                    Else
                        .SetCellImage(proZ, 1, My.Resources.Resources.BrokenLink_16)


                    End If
                Else
                    If proZ < MaxRowWithImagesInFlexgrid Then
                        Select Case _Type

                            Case "wma"
                                .SetCellImage(proZ, 1, My.Resources.Resources.Windows_Media_Player_16)


                            Case "aac", "mp4", "m4a"
                                .SetCellImage(proZ, 1, My.Resources.Resources.iTunes_16)


                            Case "ogg", "flac"
                                .SetCellImage(proZ, 1, My.Resources.Resources.Ogg_16)


                            Case Else
                                Try
                                    .SetCellImage(proZ, 1, My.Resources.Resources.MP3_Datei_16)
                                Catch ex As Exception

                                End Try


                        End Select
                    End If
                End If

                ' User data carries values behind the displayed text: the file ID on column 1, the
                ' numeric rating on column 2 and the colour number on column 5, formatted "#0" so
                ' that 3.0 becomes "3".
                .SetUserData(proZ, 1, fileID)

                .SetUserData(proZ, 2, Rating)

                .SetUserData(proZ, 5, Format(farbeNum, "#0"))


                If proZ < MaxRowWithImagesInFlexgrid Then
                    Try
                        ' A rating outside 0 to 11 makes the imgW index throw; the exception is
                        ' swallowed and the cell stays without an image.
                        .SetCellImage(proZ, 2, imgW(Rating))
                    Catch ex As Exception

                    End Try
                End If

                .SetData(proZ, 3, Album)
                'SortIndex anzeigen

                If CUsettings.SortIndex_NICHT_Kennzeichnen = False Then
                    ' When the value from WP.SortierIndex_fuer_Artist differs from the artist, its
                    ' part before the first comma is trimmed, and that part is shown in bold
                    ' inside the artist text. For example, if it returned "Beatles, The" for "The
                    ' Beatles", the cell would read "The <b>Beatles</b>".
                    Dim tmpSortIndex As String = WP.SortierIndex_fuer_Artist(interpret)
                    If interpret = tmpSortIndex Then
                        .SetData(proZ, 4, interpret)
                    Else
                        Dim tmparr() As String = Split(tmpSortIndex, ",")
                        tmparr(0) = Trim(tmparr(0))
                        Dim ArtistFett As String = ""
                        ' With SortIndex_nurErsterBuchstabe on and a part of two or more
                        ' characters, only its first letter is bold, as in "The <b>B</b>eatles"; a
                        ' one-character part is bolded whole in both modes.
                        If CUsettings.SortIndex_nurErsterBuchstabe = False Or Len(tmparr(0)) < 2 Then
                            ArtistFett = Replace(interpret, tmparr(0), "<b>" & tmparr(0) & "</b>")
                        Else
                            ArtistFett = Replace(interpret, tmparr(0), "<b>" & Strings.Left(tmparr(0), 1) & "</b>" & Strings.Right(tmparr(0), Len(tmparr(0)) - 1))
                        End If

                        .SetData(proZ, 4, ArtistFett, True)

                    End If
                Else
                    .SetData(proZ, 4, interpret)
                End If




                ' The unformatted artist is kept as user data, so markup or the file-name
                ' substitute below never replaces the real value.
                .SetUserData(proZ, 4, interpret)
                .SetData(proZ, 5, Title)


                '------
                If Trim(interpret) = "" And Trim(Title) = "" Then

                    ' With no artist and no title, column 4 shows the file name taken from the
                    ' path, and columns 4 and 5 get the grey italic style.
                    .SetData(proZ, 4, GBFF.FilenameOnly(Pfad, False))


                    Dim rng As C1.Win.C1FlexGrid.CellRange = .GetCellRange(proZ, 4, proZ, 5)
                    rng.Style = tmpZelleKeinArtisttitle

                End If
                '------
                .SetData(proZ, 6, MilliSekunden_zu_MinutenSekundenString(Dauer))
                ' The raw duration is stored as an integer string beside the formatted text, for
                ' example 215000 next to whatever MilliSekunden_zu_MinutenSekundenString returns
                ' for it.
                .SetUserData(proZ, 6, Format(Dauer, "#################0"))

                ' The "#" formats print nothing for zero, so a track, year, bitrate or play count
                ' of 0 leaves the cell blank.
                .SetData(proZ, 7, Format(track, "############"))
                .SetData(proZ, 8, Genre)
                .SetData(proZ, 9, Format(Year, "####"))
                .SetData(proZ, 10, Lyric)
                ' The lyric cell's user data packs two numbers as "position|size"; for example,
                ' 1234 and 56 give "1234|56", and zeros give "0|0".
                .SetUserData(proZ, 10, Format(Lyric_Position, "############0") & "|" & Format(Lyric_Size, "#0"))

                .SetData(proZ, 11, Format(Bitrate, "############"))
                ' A negative BPM is shown as "-"; otherwise the "############.##" format keeps up
                ' to two decimals, so 128.5 shows as "128.5" and 0 shows as blank.
                If BPM < 0 Then
                    .SetData(proZ, 12, "-")
                Else

                    .SetData(proZ, 12, Format(BPM, "############.##"))
                End If


                .SetData(proZ, 13, _Type)

                .SetData(proZ, 14, FormatiertGroesse(FGröße, "#"))

                .SetData(proZ, 15, Format(PlayCount, "############"))

                ' Last-play and add dates are shown only when their stored serial number is above
                ' 25000; smaller values leave the date cell empty.
                If lastPlayed > 25000 Then
                    .SetData(proZ, 16, Format(GBFunc.SerialToDate(lastPlayed), "d"))
                End If

                If AddDate > 25000 Then
                    Try
                        .SetData(proZ, 17, Format(GBFunc.SerialToDate(AddDate), "d"))
                    Catch ex As Exception

                    End Try
                End If

                .SetData(proZ, 18, Kommentar)

                .SetData(proZ, 19, Komponist)
                .SetData(proZ, 20, Dirigent)
                .SetData(proZ, 21, Orchester)


                If ISvoN_doppelte = True Then
                    .SetData(proZ, 0, StrAufbereitDoppelte(interpret, False) & " - " & StrAufbereitDoppelte(Title, True))
                End If



                If AnzZeilen > 2000 Then ''NUR, wenn Liste grösser als 2000
                    ' The time difference is in days, so multiplying by 24*60*60 gives seconds.
                    ' The UI is pumped and the progress updated at most once every 0.33 seconds.
                    If (Now.ToOADate - starttimer) * 24 * 60 * 60 >= 0.33 Then
                        starttimer = Now.ToOADate
                        My.Application.DoEvents()

                        ' The percentage is proZ out of the total, for example 1500 of 6000 giving
                        ' 25. The bar is updated only when that number is higher than the value
                        ' already shown.
                        Dim staerte As Integer = CInt(proZ / AnzZeilen * 100)
                        If staerte > ProgressBar2.Value Then
                            ProgressBar2.Text = (Format(proZ, "##############0") & " / " & Format(AnzZeilen, "###########0"))
                            ProgressBar2.Value = staerte
                            ProgressBar2.Refresh()
                        End If
                    End If
                End If

                ' Once btn_ListeLadenAbbrechen has been disabled, which can only happen during the
                ' DoEvents above, the grid is cut to the rows loaded so far and the loop stops.
                If Not btn_ListeLadenAbbrechen.Enabled Then
                    Grid1.Rows.Count = proZ + 1
                    Exit While

                End If

            End While

            Drver.Close()


            If ISvoN_doppelte = True Then
                With cmd
                    .CommandText = "DELETE FROM tmp_Doppelte"
                    WP_Module1.FilGrd_Querys.Add(cmd.CommandText)
                    Try
                        .ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                End With
            End If

            ' The connection is closed right after the last read; the grid work that follows needs
            ' no database.
            dConn.Close()
            dConn.Dispose()


            If ISvoN_doppelte = True Then
                Dim tmpStyle As CellStyle = .Styles.Item(CellStyleEnum.GrandTotal)
                With tmpStyle
                    .BackColor = Grid1.Styles.Normal.BackColor
                    .ForeColor = Color.Blue
                    .Font = New Font(Me.Font, FontStyle.Bold)
                    .TextAlign = TextAlignEnum.LeftCenter

                    .Trimming = StringTrimming.None
                End With


                .Tree.Column = 0
                .Tree.Style = TreeStyleFlags.Symbols
                .Subtotal(AggregateEnum.Clear)
                .Subtotal(AggregateEnum.None, 0, 0, 0, "{0}")
                .AllowMerging = AllowMergingEnum.Nodes
                '------------bisschen Bearbeitung-----------------

                For i As Integer = 1 To .Rows.Count - 1
                    If .Rows(i).IsNode Then
                        Dim tmpGanzEbene As String = ""
                        Try
                            tmpGanzEbene = .GetData(i + 1, 4) + " - " + .GetData(i + 1, 5)
                        Catch ex As Exception

                        End Try

                        If tmpGanzEbene <> "" Then
                            .SetData(i, 0, tmpGanzEbene)
                        End If

                    End If
                Next

            End If

            ' MoveColsUserSetting runs after all data is in place, and the widths of the two icon
            ' columns are set after it.
            MoveColsUserSetting()

            If ISvoN_doppelte = True Then
                .Cols.Item(0).Width = 32
            Else
                .Cols.Item(0).Width = 18
            End If
            .Cols.Item(1).Width = 18


            'Zum letztgewählten Eintrag springen
            If Bib_SelectedRow > 0 Then

                Try
                    ' The previously selected row is selected again; a row number beyond the new
                    ' list throws, and the exception is swallowed.
                    .Select(Bib_SelectedRow, 0, Bib_SelectedRow, .Cols.Count - 1, True)
                Catch ex As Exception

                End Try

            End If


            ' The tag panel, disabled at the start, is enabled again only if some row is selected
            ' after the re-selection.
            ExpandablePanel_ID3Tag.Enabled = (.Rows.Selected.Count > 0)

            ' The count label counts data rows only. When row 1 is a grouping node, each non-node
            ' row is counted individually; an empty grid shows a separate text instead.
            If .Rows.Count > 1 Then
                If Not .Rows(1).IsNode Then
                    lbl_Info3.Text = Format(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                Else

                    Dim tmpZaehl As Integer = 0
                    For i As Integer = 1 To .Rows.Count - 1
                        If Not .Rows(i).IsNode Then tmpZaehl += 1
                    Next
                    lbl_Info3.Text = Format(tmpZaehl, "##############0") & " " & LangTxt(1920)
                End If
            Else
                lbl_Info3.Text = LangTxt(1921)
            End If

            lbl_Info4.Text = ""

            ' Moving the cursor to the header cell before EndUpdate resets it, and the selection
            ' code further down then sets the final position.
            .Col = 0
            .Row = 0
            .EndUpdate()

            ' Owner drawing is switched back on only after EndUpdate, so it was not active while
            ' the rows were being filled.
            .DrawMode = DrawModeEnum.OwnerDraw

        End With ''Grid

        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        RibbonBar_Equalizer.Enabled = True
        RibbonBar_Partymodus.Enabled = True
        RibbonBar2.Enabled = True
        RibbonBar_TitelKopieNach.Enabled = True
        RibbonBar_Bearbeiten.Enabled = True
        RibbonBarMergeContainer1.Enabled = True

        ' The cancel button is re-enabled here, so a cancelled load does not leave the next fill
        ' immediately cancelled.
        Panel_LangeListeLaden.Visible = False
        btn_ListeLadenAbbrechen.Enabled = True

        ProgressBar2.Value = 0
        ProgressBar2.Text = ""

        Try
            Grid1.Rows.Item(0).Selected = False
        Catch ex As Exception

        End Try


        ExpandablePanel_ListedTitles.Expanded = True 'leere Liste weg!!, alle Mal

        ' Both selection signatures are emptied before GridSelectionChange runs at the end of this
        ' method.
        GridSelectionSignatur1 = ""
        GridSelectionSignatur2 = ""


        If Grid1.Rows.Count > 1 Then

            Try
                ' Selects the first data row across all columns.
                Grid1.Select(1, Grid1.Cols.Count - 1, 1, 0, True)
            Catch ex As Exception

            End Try

            Try
                ' The cursor is moved to row 2, column 2 and then back to row 1, column 0, so it
                ' ends at row 1, column 0 after actually changing position; assigning the same
                ' values directly would not move it. Each step is in Try because a grid with one
                ' data row has no row 2.
                Grid1.Row = 2
            Catch ex As Exception

            End Try

            Try
                Grid1.Col = 2
            Catch ex As Exception

            End Try
            Try
                Grid1.Row = 1
            Catch ex As Exception

            End Try
            Try
                Grid1.Col = 0
            Catch ex As Exception

            End Try

        End If

        ' Grid2 gets the same move away and back to row 1, column 0 whenever it holds at least one
        ' data row.
        If Grid2.Rows.Count > 1 Then

            Try
                Grid2.Row = 2
            Catch ex As Exception

            End Try

            Try
                Grid2.Col = 2
            Catch ex As Exception

            End Try
            Try
                Grid2.Row = 1
            Catch ex As Exception

            End Try
            Try
                Grid2.Col = 0
            Catch ex As Exception

            End Try

        End If

        ' Scrolls the list back to the top after the refill.
        Grid1.TopRow = 0


        ' The guard is released before the follow-up calls, so checkCellImages,
        ' GridSelectionChange and check_ReShuffle run with isFillGrid False.
        isFillGrid = False

        'Wenn im defsign nicht eingeblengt, klappts nicht nach comsine
        If Grid1.Visible = False Then Grid1.Visible = True

        checkCellImages(True, True)

        GridSelectionChange()

        '--------------------------------------------------------------------
        Me.Cursor = Cursors.Default

        check_ReShuffle()

    End Sub

End Class
