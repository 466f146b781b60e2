' Fills the device form's FlexGrid with the music-file rows from an OLE DB database. FillGrid
' first checks the tree selection. It then picks a row query and a count query, reusing the
' previous pair when called without arguments, and builds or removes a search node in the tree.
' Next it reads the row count, applies the header sort settings and reads every record into one
' grid row, storing hidden values as cell user data. Form state is shared through isFillGrid,
' currentQuery, currentQueryCount and the enabled flag of the cancel button. The Finally block
' restores the user interface whenever a load ends early.
#Region "Imports"
Imports Microsoft.VisualBasic
Imports System
Imports DevComponents.DotNetBar
Imports System.Math
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Data.OleDb
Imports DevComponents.AdvTree
Imports System.IO
Imports Microsoft.WindowsAPICodePack
#End Region

Partial Public Class frm_Geraete
    Inherits System.Windows.Forms.Form

#Region "Public Methoden"
    ''' <summary>
    ''' Both arguments are optional. An empty Query or QueryCount falls back to the pair remembered
    ''' from the last successful call, so a plain FillGrid() reloads the same list, for example
    ''' after the search text or the sort order changed. Query must be a SELECT without ORDER BY,
    ''' because the sort clause is appended to it. QueryCount must return the row total in its first
    ''' column.
    ''' </summary>
    Public Sub FillGrid(Optional ByVal Query As String = "", Optional ByVal QueryCount As String = "")

        ' Guard against being called before the form has finished loading, and against re-entry
        ' while a load is running. DoEvents inside the load can trigger events that call FillGrid
        ' again. These early exits happen before isFillGrid is set, so the Finally block has
        ' nothing to undo for them.
        If LoadComplete = False Then Exit Sub
        If isFillGrid = True Then Exit Sub ' Bereits beim Laden aufgerufen

        Dim kf1 As Color
        Dim kf2 As Color

        Try
            ' Selecting no node throws here and ends in the Catch with a beep. A node with an
            ' empty TagString (the player data BuildTree and LoadPlaylist give every player and
            ' playlist node) also stops the load.
            If Tree1.SelectedNode.TagString = "" Then Exit Sub

        Catch ex As Exception
            Beep()
            Exit Sub
        End Try


        ' A call needs either its own query or a remembered one. Otherwise there is nothing to
        ' load and the grid stays unchanged.
        If Query = "" And currentQuery = "" Then Exit Sub
        If QueryCount = "" And currentQueryCount = "" Then Exit Sub


        ' Missing arguments are filled from the remembered pair, and the resulting pair is stored
        ' again. A call with only a new Query therefore still uses the old count query.
        If Query = "" And currentQuery <> "" Then Query = currentQuery
        If QueryCount = "" And currentQueryCount <> "" Then QueryCount = currentQueryCount

        currentQuery = Query
        currentQueryCount = QueryCount

        ' isFillGrid is set before the Try. If anything below throws, the Finally block sees it
        ' still True and re-enables the controls. The exception itself is not caught and reaches
        ' the caller.
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        isFillGrid = True
        Dim con2 As OleDbConnection = Nothing
        Dim myReader As OleDbDataReader = Nothing
        Try
        Application.DoEvents()

        Dim maxeingaben As Integer = 0
        ' A running playback is stopped before the list it plays from is replaced. An enabled Play
        ' button is the sign that the stop handler applies.
        If btn_Play.Enabled Then Call btn_Stopp_Click(Nothing, Nothing)


        ' Everything that could start another database action or change the selection is disabled
        ' for the length of the load. The ID3 panel is also collapsed, because its contents refer
        ' to the old selection.
        Panel_Top.Enabled = False
        Panel_Filter.Enabled = False
        Panel_Player.Enabled = False

        Grid1.Enabled = False
        RibbonBar_Equalizer.Enabled = False
        RibbonBar_Extras.Enabled = False
        RibbonBar_Player.Enabled = False
        RibbonBar_Ansicht.Enabled = False
        RibbonBar_TitelKopieNach.Enabled = False
        RibbonBar_Bearbeiten.Enabled = False
        RibbonBarMergeContainer1.Enabled = False
        ExpandablePanel_ID3Tag.Expanded = False
        ExpandablePanel_ID3Tag.Enabled = False

        ' A separate connection is used for this load. It is closed on the normal path and
        ' disposed again in Finally on every path.
        con2 = New OleDbConnection(oConnConStr)
        Dim cmd As New OleDbCommand
        cmd.Connection = con2
        con2.Open()

        Const Tabelle As String = "Musik_Dateien"


        Dim isSuche As Boolean = False
        ' With text in the search box, the search is turned into a WHERE condition, stored in a
        ' tree node and highlighted in orange. With an empty box, that node is removed and the
        ' highlight colours are reset.
        If txt_BenutzerSuche.TextBox.Text <> "" Then
            isSuche = True
            Call setSuchEinstellung()

            Dim tmpsrt() As String
            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Color.Orange
                .BackColor2 = Color.Gold

            End With

            'Suche
            Dim tmp_BenutzerSuche As String = txt_BenutzerSuche.TextBox.Text

            'Wenn nichtmehrZusammen = False dann setzen wir die Suche auf Zusammen
            If CUsettings.Geraete.Suche.NichtZusammen = False Then
                ' Unless the settings ask for separate words, the whole input is wrapped in double
                ' quotes before it is parsed. The phrase is then handed over as a single quoted
                ' term.
                tmp_BenutzerSuche = Chr(34) & tmp_BenutzerSuche & Chr(34)
            End If
            ' Each field not excluded in the settings adds "Name," to the list. With all three
            ' included this gives "Album,Artist,Title," before the trailing comma is cut off.
            Dim SuchFelder As String = ""
            If CUsettings.Geraete.Suche.NichtAlbum = False Then
                SuchFelder = SuchFelder & "Album,"
            End If
            If CUsettings.Geraete.Suche.NichtArtist = False Then
                SuchFelder = SuchFelder & "Artist,"
            End If

            If CUsettings.Geraete.Suche.NichtTitle = False Then
                SuchFelder = SuchFelder & "Title,"
            End If
            SuchFelder = Strings.Left(SuchFelder, Len(SuchFelder) - 1) 'Letztes Komma Entfernen

            ' ParseToSQLstring returns a full statement for the table. Splitting on "WHERE" and
            ' taking element 1 keeps only the text between the first and a possible second
            ' "WHERE", which is the condition without the SELECT part.
            tmpsrt = Split(GBDB.ParseToSQLstring(tmp_BenutzerSuche, Tabelle, SuchFelder, Not CUsettings.Geraete.Suche.NichtGanzensWort, "*", True), "WHERE")
            Dim Bedingungen As String = Trim(tmpsrt(1))

            'BenutzerSuche
            Dim Node As Node = Nothing
            ' The search node is looked up by its fixed name and reused if it exists, so repeated
            ' searches update one node instead of adding more. FindNodeByName is wrapped in its
            ' own Try, so a failed lookup counts as "not found" and a new node is added.
            Try
                Node = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception
            End Try
            If Node Is Nothing Then
                Node = New Node
                With Node
                    .Name = "BENUTZERSUCHE"
                    .Image = My.Resources.Lupe_Blau_16
                    .Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"

                    .Tag = Bedingungen
                End With
                Tree1.Nodes.Add(Node)
            Else
                With Node
                    .Tag = Bedingungen
                    .Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
                End With

            End If
            ' The search node becomes the selected tree node, so the tree shows which list the
            ' grid now holds. Its Tag carries the condition string built above.
            Tree1.SelectedNode = Node


        Else
            'Nix suchen
            With RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = kf1
                .BackColor2 = kf2

            End With
            ' Without search text, any leftover search node is removed. The library node is
            ' selected only when that removal left the tree with no selection.
            Dim Node As Node = Nothing
            Try
                Node = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception
            End Try
            If Not Node Is Nothing Then
                Try
                    Tree1.Nodes.Remove(Node)
                Catch ex As Exception
                End Try
            End If
            If Tree1.SelectedNodes.Count = 0 Then
                Tree1.SelectedNode = Tree1.FindNodeByName("BIBLIOTHEK_INOFOS")
            End If
        End If

        txt_BenutzerSuche.Refresh()

        '----Zeichen + Töne Aktualisieren---'
        If Not Tree1.SelectedNode Is Nothing AndAlso Len(Tree1.SelectedNode.Name) > 8 Then
            If Strings.Left(Tree1.SelectedNode.Name, 8) = "GEHOERT_" Then
                Call UpdateGehoertTags()
            End If
        End If
        Dim isNodeFillGrid As Boolean = False

        ' The count runs first. The total drives the progress display, the long-list panel and the
        ' argument passed to ClearGrid.
        cmd.CommandText = QueryCount
        FilGrd_Querys.Add(cmd.CommandText)
        myReader = cmd.ExecuteReader
        myReader.Read()
        Try
            ' Val of the first column is used. An empty result or a non-numeric value leaves
            ' maxeingaben at 0, which means no progress panel and no progress updates.
            maxeingaben = Val(myReader(0))
        Catch ex As Exception
        End Try

        myReader.Close()

        ' Lists above 500 rows show a panel with a progress bar, placed one sixth of the form's
        ' width and height from its corner. The cancel button on it is enabled. Its Enabled flag
        ' is the cancel signal checked after each row.
        If maxeingaben > 500 Then
            ProgressBar2.Value = 0
            ProgressBar2.Text = ""

            LabelX12.Text = LangTxt(1918) & " <b>" & Format(maxeingaben, "##############0") & "</b> " & LangTxt(1919)
            Panel_LangeListeLaden.Location = New Point(CInt(Me.Width / 6), CInt(Me.Height / 6))
            Panel_LangeListeLaden.Visible = True
            btn_ListeLadenAbbrechen.Enabled = True
            Application.DoEvents()
        End If


        With Grid1
            ' BeginUpdate suspends repainting and Normal draw mode is used during the bulk load.
            ' Owner drawing is switched back on only after EndUpdate.
            .BeginUpdate()
            .DoubleBuffer = True
            .DrawMode = DrawModeEnum.Normal
            Call ClearGrid(maxeingaben)


            ' Named styles are added on each load and kept in form fields for use elsewhere. The
            ' gray italic "KEINArtistTitle" style is used below for rows that have neither artist
            ' nor title.
            CSLyricNote = .Styles.Add("LyricNote")
            With CSLyricNote
                .ComboList = "..."
                .TextAlign = TextAlignEnum.LeftCenter
            End With

            CSrechtbuendig = .Styles.Add("RB")
            With CSrechtbuendig
                .TextAlign = TextAlignEnum.RightCenter
            End With

            CSnurImage = .Styles.Add("NurImg")
            With CSnurImage
                .Display = C1.Win.C1FlexGrid.DisplayEnum.ImageOnly
                .ImageAlign = ImageAlignEnum.CenterCenter
            End With

            Dim tmpstyle As CellStyle = .Styles.Add("KEINArtistTitle")
            With tmpstyle
                .Font = New Font(Me.Font, FontStyle.Italic)
                .ForeColor = Color.Gray
            End With

            'Wertung
            imgW(0) = My.Resources.WertungKeine
            imgW(1) = My.Resources.Wertung00
            imgW(2) = My.Resources.Wertung05
            imgW(3) = My.Resources.Wertung10
            imgW(4) = My.Resources.Wertung15
            imgW(5) = My.Resources.Wertung20
            imgW(6) = My.Resources.Wertung25
            imgW(7) = My.Resources.Wertung30
            imgW(8) = My.Resources.Wertung35
            imgW(9) = My.Resources.Wertung40
            imgW(10) = My.Resources.Wertung45
            imgW(11) = My.Resources.Wertung50

            ' Column styles are applied to rows 1 through Rows.Count-1 as they exist after
            ' ClearGrid, so only rows present at this point get them. Row 0 is the header. Columns
            ' 0 to 2 show only an image, the numeric columns are right-aligned, and lyric (10) and
            ' comment (18) get the style with a "..." combo list.
            If .Rows.Count > 1 Then
                'Namensspalten nur Image
                Dim cr As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 0, .Rows.Count - 1, 0)
                cr.Style = CSnurImage
                Dim cr1 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 1, .Rows.Count - 1, 1)
                cr1.Style = CSnurImage
                Dim cr3 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 2, .Rows.Count - 1, 2)
                cr3.Style = CSnurImage

                'rechtsbündig
                Dim crRb1 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 6, .Rows.Count - 1, 6)
                crRb1.Style = CSrechtbuendig
                Dim crRb2 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 7, .Rows.Count - 1, 7)
                crRb2.Style = CSrechtbuendig
                Dim crRb3 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 9, .Rows.Count - 1, 9)
                crRb3.Style = CSrechtbuendig
                Dim cr4 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 10, .Rows.Count - 1, 10)
                cr4.Style = CSLyricNote
                Dim crRb4 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 11, .Rows.Count - 1, 11)
                crRb4.Style = CSrechtbuendig
                Dim crRb5 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 12, .Rows.Count - 1, 12)
                crRb5.Style = CSrechtbuendig
                Dim crRb6 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 14, .Rows.Count - 1, 14)
                crRb6.Style = CSrechtbuendig
                Dim crRb7 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 15, .Rows.Count - 1, 15)
                crRb7.Style = CSrechtbuendig

                Dim crRb9 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(1, 18, .Rows.Count - 1, 18)
                crRb9.Style = CSLyricNote

            End If

            'Sort ASC /DESC
            Dim sort As String = " ASC" 'oder DESC
            Dim SortSpalte As String = ""

            ' Without an extended sort expression, the settings column key is mapped to a database
            ' column and a header column. For example, "DAUER" with SortDESC set gives "ORDER BY
            ' Duration DESC" and a DESC arrow on header column 6.
            If CUsettings.Geraete.SortErweitert = "" Then
                Dim imgsort As Image = My.Resources.Header_Sort_ASC
                Dim SortSpalteID As Integer = 0
                ' The direction defaults to ascending, and the header arrow image always matches
                ' the direction used in the SQL.
                If CUsettings.Geraete.SortDESC = True Then imgsort = My.Resources.Header_Sort_DESC : sort = " DESC"
                Select Case CUsettings.Geraete.SortCol
                    Case "WERTUNG"
                        SortSpalte = "Rating"
                        SortSpalteID = 2
                    Case "INTERPRET"
                        SortSpalte = "SortArtist"
                        SortSpalteID = 4
                    Case "TITEL"
                        SortSpalte = "Title"
                        SortSpalteID = 5
                    Case "DAUER"
                        SortSpalte = "Duration"
                        SortSpalteID = 6
                    Case "TRACK"
                        SortSpalte = "Track"
                        SortSpalteID = 7
                    Case "GENRE"
                        SortSpalte = "Genre"
                        SortSpalteID = 8
                    Case "JAHR"
                        SortSpalte = "Jahr"
                        SortSpalteID = 9
                    Case "LYRIC"
                        SortSpalte = "Lyric"
                        SortSpalteID = 10
                    Case "BITRATE"
                        SortSpalte = "Bitrate"
                        SortSpalteID = 11
                    Case "BPM"
                        SortSpalte = "BPM"
                        SortSpalteID = 12
                    Case "TYP"
                        SortSpalte = "FileType"
                        SortSpalteID = 13
                    Case "GROESSE"
                        SortSpalte = "FileSize"
                        SortSpalteID = 14
                    Case "ANZGEHOERT"
                        SortSpalte = "PlayCount"
                        SortSpalteID = 15
                    Case "ZULGEHOERT"
                        SortSpalte = "LastPlay"
                        SortSpalteID = 16
                    Case "HINZUAM"
                        SortSpalte = "AddDate"
                        SortSpalteID = 17
                    Case "KOMMENTAR"
                        SortSpalte = "Comment"
                        SortSpalteID = 18
                    Case "KOMPONIST"
                        SortSpalte = "Komponist"
                        SortSpalteID = 19
                    Case "DIRIGENT"
                        SortSpalte = "Dirigent"
                        SortSpalteID = 20
                    Case "ORCHESTER"
                        SortSpalte = "Orchester"
                        SortSpalteID = 21
                    ' An unknown or empty key falls back to Album in column 3 and is written back
                    ' to the settings, so later calls and the header arrow agree.
                    Case Else
                        SortSpalte = "Album"
                        SortSpalteID = 3
                        CUsettings.Geraete.SortCol = "ALBUM"
                End Select
                ' Only the sorted column keeps a header image. Every other header image is
                ' cleared, so an arrow left over from the previous sort disappears.
                For x As Integer = 0 To .Cols.Count - 1
                    If x = SortSpalteID Then
                        .SetCellImage(0, x, imgsort)
                    Else
                        .SetCellImage(0, x, Nothing)
                    End If
                Next
                btn_SortErweitert.Checked = False
            Else
                ' An extended sort is taken verbatim as the ORDER BY text with no direction
                ' appended. No header arrow is shown, because it may span several columns.
                btn_SortErweitert.Checked = True
                sort = ""
                SortSpalte = CUsettings.Geraete.SortErweitert
                For x As Integer = 0 To .Cols.Count - 1

                    .SetCellImage(0, x, Nothing)
                Next
            End If

            Dim RD As Integer = 0
            If isNodeFillGrid Then
                btn_SortErweitert.Checked = False
                btn_SortErweitert.Enabled = False
                cmd.CommandText = Query
                FilGrd_Querys.Add(cmd.CommandText)
                For x As Integer = 0 To .Cols.Count - 1

                    .SetCellImage(0, x, Nothing)
                Next

            Else
                btn_SortErweitert.Enabled = True
                ' The sort is appended to the query text, which is why callers pass queries
                ' without their own ORDER BY.
                cmd.CommandText = Query & " ORDER BY " & SortSpalte & sort
                FilGrd_Querys.Add(cmd.CommandText) 'Für Übersicht für den Entwickler

            End If


            ' Each record becomes the next grid row. Every field is read in its own Try, so a
            ' missing column, a DBNull or a type that does not convert simply leaves that field's
            ' default (empty string or 0) and the row is still written.
            myReader = cmd.ExecuteReader
            Do While myReader.Read() = True


                Dim Str_Source As String = ""
                Dim Note1 As Double = 0.0
                Dim Note2 As Double = 0.0
                Dim tmpWichtigeInfosFehlen As Boolean = False

                Dim tmpInfosFehlen As Boolean = False
                Dim tmpRating As Integer = 0
                Dim str_Album As String = ""
                Dim str_Artist As String = ""
                Dim str_Komponist As String = ""
                Dim str_Dirigent As String = ""
                Dim str_Music_Werk As String = ""

                Dim str_Title As String = ""
                Dim int_Track As Integer = 0
                Dim dbl_Jahr As Double = 0
                Dim str_FileType As String = ""

                Dim str_Genre As String = ""
                Dim int_PlayCount As Integer = 0
                Dim int_BitRate As Integer = 0

                Dim dbl_FileSize As Double = 0
                Dim dbl_Duration As Double = 0
                Dim str_Comment As String = ""

                Dim str_Lyric As String = ""
                Dim dbl_LastPlay As Double = 0.0
                Dim dbl_AddDate As Double = 0.0
                Dim dbl_Farbe As Double = 0.0
                Dim str_FileID As String = ""

                Dim sng_BPM As Single = 0.0F

                Try
                    dbl_Farbe = myReader.GetValue(myReader.GetOrdinal("Farbe"))
                Catch ex As Exception
                End Try
                Try
                    Str_Source = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Source")))

                Catch ex As Exception

                End Try
                Try
                    str_FileType = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("FileType")))

                Catch ex As Exception

                End Try
                Try
                    dbl_FileSize = myReader.GetValue(myReader.GetOrdinal("FileSize"))

                Catch ex As Exception

                End Try
                Try
                    dbl_Duration = myReader.GetValue(myReader.GetOrdinal("Duration"))

                Catch ex As Exception

                End Try

                Try
                    int_BitRate = CInt(myReader.GetValue(myReader.GetOrdinal("BitRate")))

                Catch ex As Exception

                End Try


                Try
                    str_Album = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Album")))
                Catch ex As Exception
                End Try

                Try
                    str_Artist = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Artist")))
                Catch ex As Exception
                End Try

                Try
                    str_Title = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Title")))

                Catch ex As Exception

                End Try
                Try
                    int_Track = CInt(myReader.GetValue(myReader.GetOrdinal("Track")))

                Catch ex As Exception

                End Try

                Try
                    dbl_Jahr = myReader.GetValue(myReader.GetOrdinal("Jahr"))

                Catch ex As Exception

                End Try

                Try
                    str_Comment = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Comment")))

                Catch ex As Exception

                End Try

                Try
                    str_Genre = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Genre")))

                Catch ex As Exception

                End Try

                Try

                    str_Lyric = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Lyric")))

                Catch ex As Exception

                End Try

                Try
                    If myReader.GetValue(myReader.GetOrdinal("WichtigeInfosFehlen")) <> 0 Then
                        tmpWichtigeInfosFehlen = True
                    End If
                Catch ex As Exception

                End Try

                Try
                    If myReader.GetValue(myReader.GetOrdinal("InfosFehlen")) <> 0 Then
                        tmpInfosFehlen = True
                    End If
                Catch ex As Exception

                End Try

                Try
                    int_PlayCount = myReader.GetValue(myReader.GetOrdinal("PlayCount"))

                Catch ex As Exception

                End Try


                Try
                    dbl_LastPlay = myReader.GetValue(myReader.GetOrdinal("LastPlay"))

                Catch ex As Exception

                End Try

                Try
                    tmpRating = myReader.GetValue(myReader.GetOrdinal("Rating"))

                Catch ex As Exception

                End Try
                Try
                    dbl_AddDate = myReader.GetValue(myReader.GetOrdinal("AddDate"))

                Catch ex As Exception

                End Try

                Try
                    Note1 = myReader.GetValue(myReader.GetOrdinal("LyTmr1"))

                Catch ex As Exception

                End Try

                Try
                    Note2 = myReader.GetValue(myReader.GetOrdinal("LyTmr2"))

                Catch ex As Exception

                End Try

                Try
                    sng_BPM = myReader.GetValue(myReader.GetOrdinal("BPM"))

                Catch ex As Exception

                End Try

                Try
                    ' The file ID is read by its table-qualified column name
                    ' "Musik_Dateien.FileID". Under any other column name the lookup fails and the
                    ' ID stays empty.
                    str_FileID = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Musik_Dateien.FileID")))

                Catch ex As Exception

                End Try
                Try
                    str_Komponist = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Komponist")))

                Catch ex As Exception

                End Try
                Try
                    str_Dirigent = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Dirigent")))

                Catch ex As Exception

                End Try
                Try
                    ' The "Orchester" column is read into str_Music_Werk, which is shown in column
                    ' 21.
                    str_Music_Werk = Restore_Sonderzeichen(myReader.GetString(myReader.GetOrdinal("Orchester")))

                Catch ex As Exception

                End Try

                ' RD is the grid row being written, starting at 1 because row 0 is the header. It
                ' also serves as the count of rows loaded so far.
                RD = RD + 1

                ' Hidden user data keeps raw values next to the displayed text. Column 0 holds the
                ' file path, 1 the file ID, 2 the rating, 4 the unformatted artist, 5 the colour
                ' value, 6 the duration as a whole number and 10 the two lyric timer values.
                .SetUserData(RD, 0, Str_Source)

                ' Status and type images are set only for rows below MaxRowWithImagesInFlexgrid.
                ' Rows beyond that limit get the data but no images from this loop. A missing
                ' important-info flag takes priority over the plain info flag.
                If RD < MaxRowWithImagesInFlexgrid Then
                    If tmpWichtigeInfosFehlen = True Then
                        .SetCellImage(RD, 0, My.Resources.Achtung_16)
                    Else
                        If tmpInfosFehlen = True Then
                            Try
                                .SetCellImage(RD, 0, My.Resources.Info_16)
                            Catch

                            End Try

                        End If
                    End If


                End If
                ' When SofortFileExist is on, each file path is checked on disk as the row is
                ' loaded. A missing file gets the broken-link image instead of its type image. The
                ' file type maps to an icon in the same way in both branches, with every unlisted
                ' type shown as MP3.
                If CUsettings.Geraete.SofortFileExist = True Then
                    If RD < MaxRowWithImagesInFlexgrid Then
                        If System.IO.File.Exists(Str_Source) = True Then

                            If RD < MaxRowWithImagesInFlexgrid Then

                                'The MimeType
                                Select Case str_FileType
                                    Case "wma"
                                        .SetCellImage(RD, 1, My.Resources.Windows_Media_Player_16)

                                    Case "aac", "mp4", "m4a"
                                        .SetCellImage(RD, 1, My.Resources.iTunes_16)

                                    Case "ogg", "flac"
                                        .SetCellImage(RD, 1, My.Resources.Ogg_16)

                                    Case Else
                                        .SetCellImage(RD, 1, My.Resources.MP3_Datei_16)

                                End Select
                            End If
                        Else
                            .SetCellImage(RD, 1, My.Resources.BrokenLink_16)

                        End If
                    End If
                Else
                    If RD < MaxRowWithImagesInFlexgrid Then

                        'The MimeType
                        Select Case str_FileType
                            Case "wma"
                                .SetCellImage(RD, 1, My.Resources.Windows_Media_Player_16)

                            Case "aac", "mp4", "m4a"
                                .SetCellImage(RD, 1, My.Resources.iTunes_16)

                            Case "ogg", "flac"
                                .SetCellImage(RD, 1, My.Resources.Ogg_16)

                            Case Else
                                .SetCellImage(RD, 1, My.Resources.MP3_Datei_16)

                        End Select
                    End If

                End If


                ' The file ID sits on column 1 and the raw rating on column 2, beside their
                ' images. Code reading a row can then find the database record and the numeric
                ' rating without parsing display text.
                .SetUserData(RD, 1, str_FileID)

                .SetUserData(RD, 2, tmpRating)
                ' The colour value is stored as whole-number text, for example 3.0 becomes "3".
                .SetUserData(RD, 5, Format(dbl_Farbe, "#0"))

                If RD < MaxRowWithImagesInFlexgrid Then .SetCellImage(RD, 2, imgW(tmpRating))

                .SetData(RD, 3, str_Album)
                If CUsettings.SortIndex_NICHT_Kennzeichnen = False Then
                    ' When the artist's sort index differs from the name, the part before the
                    ' first comma of the index is bolded inside the displayed artist. Only its
                    ' first occurrence is replaced.
                    Dim tmpIDXArtists As String = WP_Module1.WP.SortierIndex_fuer_Artist(str_Artist)
                    If str_Artist = tmpIDXArtists Then
                        .SetData(RD, 4, str_Artist)
                    Else
                        Dim tmpstrSplitArtistIDX() As String = Split(tmpIDXArtists, ",")
                        tmpstrSplitArtistIDX(0) = Trim(tmpstrSplitArtistIDX(0))
                        Dim tmpAtlledisp As String = ""
                        ' With SortIndex_nurErsterBuchstabe set, only the first letter of that
                        ' part is bolded, unless the part is shorter than two characters, in which
                        ' case the whole part is. For example, an index "Beatles, The" for "The
                        ' Beatles" gives "The <b>Beatles</b>" or "The <b>B</b>eatles".
                        If CUsettings.SortIndex_nurErsterBuchstabe = False Or Len(tmpstrSplitArtistIDX(0)) < 2 Then
                            tmpAtlledisp = Replace(str_Artist, tmpstrSplitArtistIDX(0), "<b>" & tmpstrSplitArtistIDX(0) & "</b>", 1)
                        Else
                            tmpAtlledisp = Replace(str_Artist, tmpstrSplitArtistIDX(0), "<b>" & Strings.Left(tmpstrSplitArtistIDX(0), 1) & "</b>" & Strings.Right(tmpstrSplitArtistIDX(0), Len(tmpstrSplitArtistIDX(0)) - 1), 1)
                        End If

                        .SetData(RD, 4, tmpAtlledisp, True)
                    End If
                Else
                    .SetData(RD, 4, str_Artist)
                End If
                .SetUserData(RD, 4, str_Artist)

                .SetData(RD, 5, str_Title)
                ' When artist and title are both blank, the file name is shown in the artist
                ' column and both cells get the gray italic style. User data column 4 still holds
                ' the empty artist.
                If Trim(str_Artist) = "" And Trim(str_Title) = "" Then 'Wenn Interpret und Titel leer ist dan den Dateinamen als Titel einfügen
                    .SetData(RD, 4, GBFF.FilenameOnly(Str_Source, False))
                    Dim cr4 As C1.Win.C1FlexGrid.CellRange = .GetCellRange(RD, 4, RD, 5)
                    cr4.Style = tmpstyle


                End If

                ' The duration cell shows minutes and seconds, while its user data keeps the raw
                ' whole number, for example 215000 shown as the converted string.
                .SetData(RD, 6, MilliSekunden_zu_MinutenSekundenString(dbl_Duration))
                .SetUserData(RD, 6, Format(dbl_Duration, "#################0"))
                ' Patterns made only of "#" print nothing for zero. A track, bitrate, year or play
                ' count of 0 therefore leaves the cell empty, while "#0" patterns print "0".
                .SetData(RD, 7, Format(int_Track, "############"))

                .SetData(RD, 8, str_Genre)

                .SetData(RD, 9, Format(dbl_Jahr, "####"))

                .SetData(RD, 10, str_Lyric)
                .SetUserData(RD, 10, Format(Note1, "############0") & "|" & Format(Note2, "#0"))

                .SetData(RD, 11, Format(int_BitRate, "############"))

                ' A negative BPM is shown as "-". Otherwise up to two decimals are printed, for
                ' example 120.5 shows as "120.5".
                If sng_BPM < 0 Then
                    .SetData(RD, 12, "-")
                Else
                    .SetData(RD, 12, Format(sng_BPM, "############.##"))
                End If

                .SetData(RD, 13, str_FileType)
                .SetData(RD, 14, FormatiertGroesse(dbl_FileSize, "#"))

                .SetData(RD, 15, Format(int_PlayCount, "############"))

                ' Dates are stored as serial numbers and shown only above 25000. The default 0 and
                ' smaller values leave the date cell empty.
                If dbl_LastPlay > 25000 Then .SetData(RD, 16, Format(GBFunc.SerialToDate(dbl_LastPlay), "d"))
                If dbl_AddDate > 25000 Then .SetData(RD, 17, Format(GBFunc.SerialToDate(dbl_AddDate), "d"))

                .SetData(RD, 18, str_Comment)


                .SetData(RD, 19, str_Komponist)
                .SetData(RD, 20, str_Dirigent)
                .SetData(RD, 21, str_Music_Werk)

                If maxeingaben > 500 Then
                    ' The condition holds only when RD is a multiple of 500. With 2000 rows, the
                    ' bar moves at rows 500, 1000, 1500 and 2000, to 25, 50, 75 and 100 percent.
                    ' It never moves backwards.
                    If RD / 500 = RD \ 500 Then
                        Dim neuv As Integer = CInt(RD / maxeingaben * 100)
                        If neuv > ProgressBar2.Value Then
                            ProgressBar2.Text = Format(RD, "##############0") & " / " & Format(maxeingaben, "###########0")
                            ProgressBar2.Value = neuv

                        End If
                        ' DoEvents lets the form repaint and process a click on the cancel button
                        ' while the reader is still open.
                        System.Windows.Forms.Application.DoEvents()
                    End If

                End If
                ' A disabled cancel button means the load was cancelled. The grid is cut to the
                ' header plus the RD rows already written, and the loop stops.
                If btn_ListeLadenAbbrechen.Enabled = False Then
                    Grid1.Rows.Count = RD + 1
                    Exit Do
                End If

            Loop
            myReader.Close()
            If isNodeFillGrid Then
                cmd.CommandText = "DELETE FROM tmp_Doppelte"
                FilGrd_Querys.Add(cmd.CommandText)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If
            ' The connection is closed as soon as reading is done. Finally still disposes it,
            ' which is harmless on an already disposed connection.
            con2.Close()
            con2.Dispose()

            If isNodeFillGrid Then
                With .Styles(CellStyleEnum.Subtotal0)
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

                For i As Integer = 1 To .Rows.Count - 1

                    If .Rows(i).IsNode Then
                        Dim ind As String = ""
                        Try

                            'Label anpassen .....
                            ind = .GetData(i + 1, 4) + " - " + .GetData(i + 1, 5)
                        Catch ex As Exception
                        End Try
                        If ind <> "" Then .SetData(i, 0, ind)
                    End If
                Next i
            End If

            ' User column settings are applied after the data is in place. The two image columns
            ' are then given fixed narrow widths.
            Call MoveColsUserSetting()
            If isNodeFillGrid Then
                .Cols(0).Width = 32
            Else
                .Cols(0).Width = 18
            End If

            .Cols(1).Width = 18


            'cut –und Copy
            If Bib_SelectedRow > 0 Then
                Try
                    .Select(Bib_SelectedRow, 0, Bib_SelectedRow, .Cols.Count - 1, True)
                Catch ex As Exception
                End Try

            End If

            ' The ID3 panel is usable only when rows are selected after the load.
            ExpandablePanel_ID3Tag.Enabled = .Rows.Selected.Count > 0

            ' The status text counts loaded titles. Without node rows this is Rows.Count-1, so 11
            ' grid rows give 10. If row 1 is a node, only non-node rows are counted. An empty grid
            ' shows a separate text.
            If .Rows.Count > 1 Then
                If .Rows.Item(1).IsNode = False Then
                    lbl_Info1.Text = Format(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                Else
                    Dim au As Integer = 0
                    For iu As Integer = 1 To .Rows.Count - 1
                        If .Rows(iu).IsNode = False Then au = au + 1
                    Next
                    lbl_Info1.Text = Format(au, "##############0") & " " & LangTxt(1920)
                End If

            Else
                lbl_Info1.Text = LangTxt(1921)

            End If

            lbl_Info2.Text = ""
            ' The cursor is moved to the header cell before EndUpdate. Owner drawing comes back
            ' only after updates resume.
            .Col = 0
            .Row = 0

            .EndUpdate()
            .DrawMode = DrawModeEnum.OwnerDraw

        End With

        ' The normal path re-enables every control that was disabled at the start and hides the
        ' long-list panel.
        Panel_Top.Enabled = True
        Panel_Filter.Enabled = True
        Panel_Player.Enabled = True
        Grid1.Enabled = True
        RibbonBar_Equalizer.Enabled = True
        RibbonBar_Extras.Enabled = True
        RibbonBar_Player.Enabled = True
        RibbonBar_Ansicht.Enabled = True
        RibbonBar_TitelKopieNach.Enabled = True
        RibbonBar_Bearbeiten.Enabled = True
        RibbonBarMergeContainer1.Enabled = True

        Panel_LangeListeLaden.Visible = False
        ' Re-enabling the cancel button clears a cancel request, so the next load does not stop at
        ' once.
        btn_ListeLadenAbbrechen.Enabled = True
        ProgressBar2.Value = 0
        ProgressBar2.Text = ""
        Try
            Grid1.Rows(0).Selected = False
        Catch ex As Exception
        End Try

        If Grid1.Rows.Count > 1 Then

            ' The first data row is selected across all columns, from the last column to column 0.
            ' Row and column are set in separate Trys, so one failing does not block the other.
            Grid1.Select(1, Grid1.Cols.Count - 1, 1, 0, True)
            Try
                Grid1.Row = 1
            Catch ex As Exception
            End Try
            Try
                Grid1.Col = 0
            Catch ex As Exception
            End Try
        End If

        Grid1.TopRow = 0
        ' Clearing isFillGrid here marks a complete load. The restore block in Finally is then
        ' skipped and further calls are accepted again.
        isFillGrid = False

        ' After the load, checkCellImages runs, the save button is enabled only when rows exist,
        ' and the selection-change timer is started.
        Call checkCellImages()

        btn_ListeSpeichern.Enabled = Grid1.Rows.Count > 1
        tmr_GridSelChange.Enabled = True

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Ladenabwarten = False

        Finally
            ' Runs on every exit from the Try, including exceptions. The reader is closed and the
            ' connection disposed whether or not this already happened above.
            If Not myReader Is Nothing Then myReader.Close()
            If Not con2 Is Nothing Then con2.Dispose()
            ' isFillGrid is still True only if an exception left the load unfinished. In that case
            ' repainting, draw mode, controls, panel, cancel button and cursor are restored, so
            ' the form is not left locked.
            If isFillGrid Then
                isFillGrid = False
                Grid1.EndUpdate()
                Grid1.DrawMode = DrawModeEnum.OwnerDraw
                Panel_Top.Enabled = True
                Panel_Filter.Enabled = True
                Panel_Player.Enabled = True
                Grid1.Enabled = True
                RibbonBar_Equalizer.Enabled = True
                RibbonBar_Extras.Enabled = True
                RibbonBar_Player.Enabled = True
                RibbonBar_Ansicht.Enabled = True
                RibbonBar_TitelKopieNach.Enabled = True
                RibbonBar_Bearbeiten.Enabled = True
                RibbonBarMergeContainer1.Enabled = True
                Panel_LangeListeLaden.Visible = False
                btn_ListeLadenAbbrechen.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End Try

    End Sub

#End Region 'Public Methoden


End Class
