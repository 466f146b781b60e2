' Helpers and event handlers for the manual CD entry form: they turn special characters into
' "<#n>" codes and back, format track durations, fill the category tree combo from the Kategorien
' table, reset the form and its track grid, and react to edits in that grid. Category names and
' lyrics read from the database pass through Restore_Sonderzeichen, the inverse of
' Remove_Sonderzeichen's encoding. ClearCDInfo names the grid columns NAME_0 to NAME_8. The grid
' handlers find their columns by those names, so the layout must be built before any edit events
' arrive.
Imports System.Data.OleDb
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports C1.Win.C1FlexGrid

Partial Public Class frm_CDvonHand
    Inherits DevComponents.DotNetBar.Office2007Form

    '' Gleiche Methoden aus der frm_CDs
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, _
                                           Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        ' Works on a copy and returns it. In the full mode every listed character becomes "<#"
        ' plus its decimal code plus ">", e.g. a double quote becomes "<#34>".
        ' Restore_Sonderzeichen reads that same form back.
        Dim sReturn As String = Text
        If NurFehlerAbfangen = False Then
            Dim I As Double
            ' Scans all 256 codes and handles them one at a time, so each match is replaced
            ' everywhere in the text in a single Replace call.
            For I = 0 To 255
                Select Case I
                    Case 171
                        ' Only when WP41Importer is set is this character turned into a two-code
                        ' sequence, which Restore_Sonderzeichen later expands to a carriage return
                        ' followed by a line feed.
                        If WP41Importer = True Then
                            '' Wenn Comp='13' UND Model='10'
                            '' FileSeperator "«"
                            '' neuer Identifizierer "<#13><#10>"
                            sReturn = Replace(sReturn, Chr(I), "<#13><#10>")
                        End If
                    ' Code 44 (comma) is also encoded, though the comments above do not mention
                    ' it. Any character not listed here, and 171 when the importer flag is off,
                    ' passes through unchanged.
                    Case 0 To 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44
                        '' 0 To 31: ungültige ASCII-Steuerzeichen
                        '' 34 (Gänsefüßchen): werden als XML-Tags verwendet, deshalb ist hier die
                        '' Konvertierung erforderlich.
                        If InStr(sReturn, Chr(I)) > 0 Then
                            '' in "<#&WertVon_I&>" konvertieren
                            sReturn = Replace(sReturn, Chr(I), "<#" & Format(I, "") & ">")
                            '' I an das Ende von <# > anfügen.
                            '' Ziel: sonst wird z.B. "#0" auch als Char (0) interpretiert.
                        End If
                End Select
            Next
        Else
            '' Bei der Übergabe ist bereits sichergestellt, dass die laut ASCII nicht-
            '' zulässigen Zeichen bereits konvertiert wurden.
            '' Es erfolgt daher hier lediglich noch die Abfangung von Fehlern, die nicht durch das
            '' Raster fallen.
            ''
            '' Nullzeichen konvertieren, da oft in importierten Texten, die in OLEDB gespeichert
            '' werden sollen... nicht zulässig ist.
            If InStr(sReturn, Chr(0)) > 0 Then
                ' Only the null character and the apostrophe are encoded in this mode. Spaces
                ' follow the LeerzeichenErhalten option further down, as in the full mode.
                sReturn = Replace(sReturn, Chr(0), "<#0>")
            End If
            '' Apostrophe konvertieren, da Datei- und Verzeichnisnamen keine Apostrophe
            '' beinhalten dürfen.
            If InStr(sReturn, "'") > 0 Then
                sReturn = Replace(sReturn, "'", "<#39>")
            End If
        End If
        '' Leerzeichen konvertieren, außer es soll die Beibehaltung erzwungen werden.
        If LeerzeichenErhalten = False Then
            ' Spaces are encoded after the other replacements, so the space codes are added as
            ' well and never get encoded a second time.
            sReturn = Replace(sReturn, " ", "<#32>")
        End If

        If MaxTextLaenge > 0 Then
            ' Shortening can cut a code in half. For example, "AB<#3" keeps LastPos 3 but has no
            ' ">" after it, so the text is trimmed back to "AB". Without this step the stub would
            ' restore wrongly.
            sReturn = TextMaxLaengeCodes(sReturn, MaxTextLaenge)
            '' mögliche angeschnittene Sonderzeichen entfernen
            Dim LastPos As Integer = InStrRev(sReturn, "<#")
            If LastPos > 0 Then
                Dim NextPos As Integer = InStr(LastPos, sReturn, ">")
                If NextPos = 0 Then
                    '' alles ab LastPos entfernen
                    sReturn = Microsoft.VisualBasic.Left(sReturn, LastPos - 1)
                End If
            End If

        End If
        Return sReturn
    End Function
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        Dim sReturn As String = Text
        Dim StrTemp As String = Text
        ' Each pass takes the first "<#" still in the text and the next ">" after it. It then
        ' replaces every occurrence of that code at once, so each distinct code is handled in one
        ' pass.
        Dim Pos1 As Integer = InStr(1, StrTemp, "<#")
        Dim Pos2 As Integer
        Dim R1 As String
        Dim I As Integer
        Do While Pos1 > 0
            Pos1 = InStr(1, StrTemp, "<#")
            If Pos1 > 0 Then
                Pos2 = InStr(Pos1 + 1, StrTemp, ">")
                If Pos2 <= 0 Then
                    ' An opening "<#" with no closing ">" ends the loop. That text and everything
                    ' after it are left as they are.
                    Exit Do
                Else
                    ' For "A<#34>B", Pos1 is 2 and Pos2 is 6, so Mid gives "<#34>". Stripping the
                    ' last character and the first two leaves "34", which Val turns into 34, and
                    ' the code is replaced by a double quote.
                    R1 = Mid(StrTemp, Pos1, Pos2 - Pos1 + 1)
                    R1 = Microsoft.VisualBasic.Left(R1, Len(R1) - 1)
                    R1 = Microsoft.VisualBasic.Right(R1, Len(R1) - 2)
                    I = Val(R1)
                    '' Es wird das "<#&I&>" in das entsprechende Zeichen rückkonvertiert.
                    StrTemp = Replace(StrTemp, "<#" & R1 & ">", Chr(I))
                End If
            End If
        Loop
        sReturn = StrTemp
        Return sReturn
    End Function

    Private Function MilliSekunden_zu_MinutenSekundenString(ByVal MS As Double) As String
        Dim sReturn As String = ""
        '' Umrechnung in Sekunden
        Dim iSekunden As Integer = MS / 1000
        '' Ermittlung der ganzen Minuten
        Dim iMinuten As Integer = Int(iSekunden / 60)
        '' Reduktion um die Minuten
        iSekunden -= (iMinuten * 60)
        ' A guard so the seconds part always stays below 60. The clamp below keeps a negative
        ' input from showing negative seconds.
        Do While iSekunden >= 60
            '' Für den Fall iSekunden >= 60
            iMinuten += 1
            iSekunden -= 60
        Loop
        If iSekunden < 0 Then iSekunden = 0
        ' The minute format always prints at least one digit, and seconds always get two, so 400
        ' ms gives "0:00".
        sReturn = Format(iMinuten, "###########0") & ":" & Format(iSekunden, "00")
        Return sReturn
    End Function

    Private Sub Kategorien_in_Combo_Laden()
        Dim DBCommand As System.Data.OleDb.OleDbCommand
        Dim reader1 As System.Data.OleDb.OleDbDataReader = Nothing
        Dim DBConnection As OleDbConnection

        Dim KateID As String
        Dim ParentID As String

        Dim OhneNode As DevComponents.AdvTree.Node
        Dim newNode As DevComponents.AdvTree.Node
        Dim KateName As String

        ' The combo is rebuilt from scratch. The fixed "KATEOHNE" entry comes first and is the
        ' default selection.
        With cbo_Kategorie
            .Nodes.Clear()
            OhneNode = New DevComponents.AdvTree.Node
            With OhneNode
                .Text = LangTxt(1473) '' Ohne Kategorie
                .Name = "KATEOHNE"
                .Image = My.Resources.Kategorie_16
            End With
            .Nodes.Add(OhneNode)

            DBConnection = New OleDbConnection(oConnConStr)
            DBCommand = New OleDbCommand
            DBCommand.Connection = DBConnection
            reader1 = Nothing
            Try
            DBConnection.Open()

            Dim repeatLoop As Boolean = False
            ' AddedIDs holds every KateID already placed in the tree. Because the query runs again
            ' on later passes, this list keeps the same row from being added twice.
            Dim AddedIDs As New ArrayList
            Dim AddedBefore As Integer
' The query orders by name, not by hierarchy, so a child can be read before its parent exists in
' the tree. Each pass then sets repeatLoop and the query runs again as long as the previous pass
' still placed at least one more category.
Loop0101:
            repeatLoop = False
            AddedBefore = AddedIDs.Count
            '' Startposition für die Schleife
            DBCommand.CommandText = "SELECT KateID, ParentID, KateName FROM Kategorien ORDER BY KateName ASC"
            reader1 = DBCommand.ExecuteReader()
            Do While reader1.Read()
                KateID = reader1.GetString(reader1.GetOrdinal("KateID"))
                ParentID = reader1.GetString(reader1.GetOrdinal("ParentID"))
                KateName = Restore_Sonderzeichen(reader1.GetString(reader1.GetOrdinal("KateName")))
                newNode = New DevComponents.AdvTree.Node
                With newNode
                    .Text = KateName
                    .Name = KateID
                    .Image = My.Resources.Kategorie_16
                End With
                ' An empty ParentID counts as top level, the same as "KATEROOT".
                If ParentID = "" Then
                    ParentID = "KATEROOT"
                End If
                If ParentID = "KATEROOT" Then
                    If AddedIDs.Contains(newNode.Name) = False Then
                        .Nodes.Add(newNode)
                        AddedIDs.Add(newNode.Name)
                    End If
                Else
                    '' wenn ParentID eine Kategorie
                    Dim SearchedNodes As DevComponents.AdvTree.Node() = Nothing
                    Try
                        ' Find searches the whole tree by node Name, which is the KateID. If the
                        ' parent is not there yet, the row is skipped for this pass and marks
                        ' another pass as needed.
                        SearchedNodes = .Nodes.Find(ParentID, True)
                    Catch ex As Exception

                    End Try
                    If SearchedNodes Is Nothing Then
                        repeatLoop = True
                    ElseIf SearchedNodes.Length = 0 Then
                        repeatLoop = True
                    Else
                        If AddedIDs.Contains(newNode.Name) = False Then
                            ' The parent's children are sorted before each new child is appended,
                            ' so the last child added in a pass can end up after the sorted ones.
                            SearchedNodes(0).Nodes.Sort()
                            SearchedNodes(0).Nodes.Add(newNode)
                            AddedIDs.Add(newNode.Name)
                        End If
                    End If
                End If
            Loop
            reader1.Close()
            ' Another pass runs only if some row was still missing its parent and this pass placed
            ' at least one new node. Categories whose parent never appears are left out of the
            ' tree, and the loop stops.
            If repeatLoop = True AndAlso AddedIDs.Count > AddedBefore Then GoTo Loop0101
            Finally
                ' The reader is also closed here, so a failing query still releases it and closes
                ' the connection.
                If reader1 IsNot Nothing Then reader1.Close()
                DBConnection.Close()
                DBConnection.Dispose()
            End Try
            .SelectedNode = OhneNode

            Dim KateID_ID_ausfrm_CDs As String = ""
            Try
                ' If the main CD form has no selected category, the exception is swallowed and the
                ' default "KATEOHNE" entry stays selected.
                KateID_ID_ausfrm_CDs = frm_CDs.Tree_Kategorien.SelectedNode.Name
            Catch ex As Exception
            End Try
            If KateID_ID_ausfrm_CDs <> "" Then
                Dim FindedNodes() As DevComponents.AdvTree.Node = Nothing
                Try
                    FindedNodes = .Nodes.Find(KateID_ID_ausfrm_CDs, True)
                Catch ex As Exception

                End Try
                If FindedNodes IsNot Nothing Then
                    If FindedNodes.Length > 0 Then
                        ' The category is preselected only when exactly one node carries that ID.
                        ' Otherwise the default selection stays.
                        If FindedNodes.Length = 1 Then
                            Try
                                .SelectedNode = FindedNodes(0)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If
        End With
        If cbo_Kategorie.SelectedIndex = -1 And cbo_Kategorie.Nodes.Count > 0 Then
            cbo_Kategorie.SelectedIndex = -1
        End If
    End Sub

    Private Sub ClearCDInfo()
        '' Reiter "Allgemein" anzeigen 
        TabControl1.SelectedTab = TabItem_Allgemein
        ReflectionImage1.Image = My.Resources.Blank_16

        ReflectionImage1.Tag = ""
        txt_Bezeichnung.Text = ""
        txt_Artist.Text = ""
        txt_Album.Text = ""
        txt_Notiz.Text = ""
        cbo_Bewertung.SelectedIndex = 0

        txt_Nummer1.Text = ""
        num_Nummer2.ValueObject = Nothing

        cbo_Genre.Text = ""
        num_Jahr.ValueObject = Nothing
        chk_MaxiCD.Checked = False
        chk_Sampler.Checked = False
        chk_inBesitz.Checked = False
        chk_Wunschliste.Checked = False

        txt_EAN.Text = ""
        txt_AufbewOrt.Text = ""
        txt_Herausgeber.Text = ""
        txt_Studio.Text = ""
        txt_Komponist.Text = ""
        txt_Dirigent.Text = ""
        txt_Orchester.Text = ""
        txt_Choere.Text = ""
        txt_Solisten.Text = ""
        txt_Kaufdatum.Text = ""
        txt_Bezugsquelle.Text = ""
        num_Kaufpreis.ValueObject = Nothing
        txt_Releasedate.Text = ""

        Dim I As Integer
        With Grid1
            .BeginUpdate()
            ' Builds the track grid: one header row, a fixed first column and nine columns, with
            ' every row held at a height of 20.
            .Rows.Fixed = 1
            .Rows.Count = 1
            .Rows.MinSize = 20
            .Rows.MaxSize = 20
            .Cols.Fixed = 1
            .Cols.Count = 9
            .Cols.MaxSize = 350
            .Cols.MinSize = 20

            .Clear(ClearFlags.All)
            .SetData(0, 0, LangTxt(1575))
            .SetData(0, 1, "", True)
            .SetData(0, 2, LangTxt(1634))
            .SetData(0, 3, LangTxt(1417))
            .SetData(0, 4, LangTxt(1501))
            .SetData(0, 5, LangTxt(1502))
            .SetData(0, 6, LangTxt(1635))
            .SetData(0, 7, LangTxt(1459))
            .SetData(0, 8, LangTxt(1636))

            .Cols(0).TextAlign = TextAlignEnum.RightCenter
            .Cols(5).TextAlign = TextAlignEnum.RightCenter
            ' Column 2 is hidden but keeps its place, so the NAME_n numbering stays the same as
            ' the column index.
            .Cols(2).Visible = False
            For I = 0 To .Cols.Count - 1
                ' These names, "NAME_0" to "NAME_8", are what getColNoFromName and the edit
                ' handlers match against.
                .Cols(I).Name = "NAME_" & Format(I, "#0")
            Next
            .EndUpdate()
        End With

        If CUsettings.Archivieren.Automatisch_Nummerieren = True Then
            ' With automatic numbering on, the next number is taken from DB and the field is
            ' locked so it cannot be edited by hand.
            num_Nummer2.Value = DB.NextDNo2
            num_Nummer2.Enabled = False
        End If
        num_Nummer2.Refresh()
    End Sub
    
    Private Sub btn_Refresh_KateCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Refresh_KateCombo.Click
        Kategorien_in_Combo_Laden()
    End Sub

    Private Function getColNoFromName(ByVal ColName As String) As Integer
        ' Returns -1 when no column has that name. The AfterEdit handler uses the result directly
        ' as a column index.
        Dim c As Integer = -1
        Dim I As Integer
        For I = 0 To Grid1.Cols.Count - 1
            If Grid1.Cols(I).Name = ColName Then
                c = I
                Exit For
            End If
        Next
        Return c
    End Function


    Private Sub Grid1_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
        Const constNUMMER As Integer = 1
        Const constKUENSTLER As Integer = 3
        Const constTITEL As Integer = 4
        Const constDAUER As Integer = 5
        Const constLYRIC As Integer = 6
        Dim colNummer As Integer = getColNoFromName("NAME_" & constNUMMER)
        Dim colKuenstler As Integer = getColNoFromName("NAME_" & constKUENSTLER)
        Dim colTitel As Integer = getColNoFromName("NAME_" & constTITEL)
        Dim colLaenge As Integer = getColNoFromName("NAME_" & constDAUER)
        Dim colLyric As Integer = getColNoFromName("NAME_" & constLYRIC)
        ' After any cell edit, the row's artist and title are used to look up an audio file. The
        ' Number column's image and user data then show the result: a play icon if the file
        ' exists, a broken link if it is missing, or blank if none was found.
        Dim newAudioFileName As String = DB.getSourceFileFromArtistTitle(Grid1.GetData(e.Row, colKuenstler), Grid1.GetData(e.Row, colTitel))
        If newAudioFileName <> "" Then
            If IO.File.Exists(newAudioFileName) Then
                Grid1.SetCellImage(e.Row, colNummer, My.Resources.Play7_16)
                Grid1.SetUserData(e.Row, colNummer, newAudioFileName)

                ''AudioFile analysieren
                AGenie.AUDIOAnalyzeFile(newAudioFileName)

                ' The length is filled in from the analysed file only when no length is stored in
                ' the row yet. The raw milliseconds go into the user data, and the "m:ss" text
                ' goes into the visible cell.
                If Val(Grid1.GetUserData(e.Row, colLaenge)) = 0 Then
                    Grid1.SetUserData(e.Row, colLaenge, Format(AGenie.AUDIOGetDurationMillis, "#################0"))
                    Grid1.SetData(e.Row, colLaenge, MilliSekunden_zu_MinutenSekundenString(AGenie.AUDIOGetDurationMillis))
                End If
                Dim newValueLyric As String = ""
                Dim DBConnection As OleDbConnection
                DBConnection = New OleDbConnection(oConnConStr)

                Dim utcmd As New OleDbCommand
                utcmd.Connection = DBConnection

                Dim reader3 As System.Data.OleDb.OleDbDataReader = Nothing
                DBConnection.Open()
                ' OleDb binds "?" placeholders by position, so the parameter name here is only a
                ' label. Appending "" turns a Nothing file ID into an empty string.
                utcmd.CommandText = "SELECT Lyric FROM Musik_Dateien WHERE FileID=?"
                utcmd.Parameters.AddWithValue("@FileID", DB.GetFileIDFromFilename(newAudioFileName, False) & "")
                reader3 = utcmd.ExecuteReader() '' Query ausführen
                Do While reader3.Read()
                    If newValueLyric = "" Then
                        Try
                            ' GetString throws on a database null. The exception is caught, so a
                            ' row with no lyric leaves newValueLyric empty and the loop goes on to
                            ' the next row.
                            newValueLyric = Restore_Sonderzeichen(reader3.GetString(0))
                        Catch ex As Exception
                            '' Hat beim Ersten Versuch noch kein Lyric gefunden.
                        End Try
                        If newValueLyric <> "" Then
                            Exit Do
                        End If
                    End If
                Loop
                reader3.Close()
                DBConnection.Close()
                DBConnection.Dispose()
                If newValueLyric <> "" Then
                    '' Lyrik nur setzen, wenn vorhanden.
                    Grid1.SetData(e.Row, colLyric, newValueLyric)
                End If
            Else
                Grid1.SetCellImage(e.Row, colNummer, My.Resources.BrokenLink_16)
            End If
        Else
            Grid1.SetCellImage(e.Row, colNummer, My.Resources.Blank_16)
        End If
    End Sub

    Private Sub Grid1_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
        ' Rows marked "X" in column 0's user data cannot be edited at all.
        If Grid1.GetUserData(e.Row, 0) = "X" Then
            '' Wenn der User die UserData in der Spalte 0 auf "X" setzt, heißt das, dass 
            '' es sich um einen Titel handelt, der nicht auf diesem Rohling enthalten ist.
            '' In diesem Fall kann keine Änderung vorgenommen werden.
            e.Cancel = True
        Else
            Select Case Grid1.Cols(e.Col).Name
                Case "NAME_0"
                    ' The row-number column and the audio-link column are read-only. Only
                    ' AfterEdit changes the audio link.
                    e.Cancel = True
                Case "NAME_1"
                    ''Es dürfen keine Audiofiles aktuell zugeordnet werden.
                    e.Cancel = True
                Case "NAME_5"
                    ' Before editing, the duration text is left-padded with spaces to at least six
                    ' characters, so "3:36" becomes "  3:36".
                    While Len(Grid1.GetData(e.Row, e.Col)) < 6
                        Grid1.SetData(e.Row, e.Col, " " + Grid1.GetData(e.Row, e.Col), True)
                    End While
            End Select
        End If
    End Sub

    Private Sub Grid1_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.CellButtonClick
        ''Click auf unbound Cell button
        Select Case Grid1.Cols(e.Col).Name
            ' Lyrics and comment cells open a larger text editor. The text goes in and comes back
            ' through the shared BigTextEditText variable.
            Case "NAME_6", "NAME_7"
                ''Lyrik oder Kommentar
                BigTextEditText = Grid1.GetData(e.Row, e.Col)
                Dim xfrm As New frm_BigTextEdit
                If xfrm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    ' The cell is updated only when the dialog returns OK. After that, columns are
                    ' auto-sized so the longer text fits.
                    Grid1.SetData(e.Row, e.Col, BigTextEditText, True)
                    Grid1.AutoSizeCols()
                End If
                Try
                    ' The dialog is disposed whether or not it was confirmed, and any error while
                    ' disposing is ignored.
                    xfrm.Dispose()
                Catch ex As Exception

                End Try
        End Select
    End Sub

End Class
