' Manages the column layout, editing rules and sorting of the track grid Grid1 on the iTunes form,
' along with a pair of helpers that encode special characters as "<#n>" markers and decode them
' again. Column state lives in one string, CUsettings.iTunes.SpaltenSet, made of name|flag|width
' entries separated by "¦". Every toggle button, drag or resize rebuilds that string from the grid
' in SetSpaltenSet and saves it. MoveColsUserSetting then reorders the grid and reapplies widths,
' visibility and button checks from the string. Sorting is a two-step exchange: BeforeSort
' overwrites cells in the sort column with sortable keys built from each cell's user data, and
' AfterSort turns them back into display text, records the sort column and direction, and ends the
' grid update that BeforeSort began.
Imports Microsoft.WindowsAPICodePack

Imports WMPLib


Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports System.Runtime.InteropServices



Partial Public Class frm_iTunes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Encodes characters that would otherwise be removed or misread as "&lt;#n&gt;" markers
    ''' holding their character code, which Restore_Sonderzeichen turns back into characters.
    ''' NurFehlerAbfangen limits encoding to Chr(0) and the apostrophe, LeerzeichenErhalten = False
    ''' also encodes spaces, and MaxTextLaenge &gt; 0 shortens the result. Example: "Rock'n'Roll"
    ''' becomes "Rock&lt;#39&gt;n&lt;#39&gt;Roll".
    ''' </summary>
    Private Function Remove_Sonderzeichen(ByVal Text As String, Optional ByVal LeerzeichenErhalten As Boolean = True, Optional ByVal MaxTextLaenge As Integer = 0, Optional ByVal NurFehlerAbfangen As Boolean = False) As String
        ' ersetzt Sonderzeichen gegen ihren Zeichenwert
        ' damit ist ein Duplizieren möglich, denn ansonsten werden die Titel als Wiederholung entfernt
        Remove_Sonderzeichen = Text
        Dim ZChr As Double
        Dim SFecPos As Integer
        Dim EFecPos As Integer
        If Not NurFehlerAbfangen Then
            ' Markers consist only of "<", "#", digits and ">", none of which is in the encoded
            ' set, so codes handled later in this ascending loop never touch markers inserted
            ' earlier.
            For ZChr = 0 To 255
                Select Case ZChr
                    ' When WP41Importer is set, character 171 becomes the marker pair for carriage
                    ' return and line feed, which Restore_Sonderzeichen decodes as a real line
                    ' break; otherwise character 171 is left unchanged.
                    Case 171
                        If WP41Importer Then
                            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(ZChr), "<#13><#10>")
                        End If
                    ' Covers control characters 0 to 31, the double quote, apostrophe, asterisk,
                    ' square brackets, comma, 127 and several codes above 127.
                    Case 0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 34, 39, 42, 91, 93, 127, 129, 141, 143, 144, 157, 44, 39
                        If InStr(Remove_Sonderzeichen, Chr(ZChr)) > 0 Then
                            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(ZChr), "<#" & Format(ZChr) & ">")
                        End If
                End Select
            Next

        Else
            ' In error-catching mode only NUL and the apostrophe are encoded, and all other
            ' characters are kept as they are.
            If InStr(Remove_Sonderzeichen, Chr(0)) > 0 Then
                Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(0), "<#0>")
            End If
            If InStr(Remove_Sonderzeichen, Chr(39)) > 0 Then
                Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(39), "<#39>")
            End If
        End If
        If Not LeerzeichenErhalten Then
            Remove_Sonderzeichen = Replace(Remove_Sonderzeichen, Chr(32), "<#32>")
        End If

        ' TextMaxLaengeCodes shortens the text to MaxTextLaenge, and a cut can split a marker. The
        ' last "<#" is therefore checked for a closing ">" after it, and if none exists,
        ' everything from that "<#" on is dropped. Example: a cut ending in "abc<#3" gives "abc".
        If MaxTextLaenge > 0 Then
            Remove_Sonderzeichen = TextMaxLaengeCodes(Remove_Sonderzeichen, MaxTextLaenge)

            SFecPos = InStrRev(Remove_Sonderzeichen, "<#")
            If SFecPos > 0 Then

                EFecPos = InStr(SFecPos, Remove_Sonderzeichen, ">")
                If EFecPos = 0 Then
                    Remove_Sonderzeichen = Strings.Left(Remove_Sonderzeichen, SFecPos - 1)
                End If
            End If
        End If
        Return Remove_Sonderzeichen
    End Function
    ''' <summary>
    ''' Decodes every "&lt;#n&gt;" marker back to Chr(n). Each pass handles the first remaining
    ''' marker and replaces all identical occurrences at once. Example:
    ''' "Rock&lt;#39&gt;n&lt;#39&gt;Roll" returns "Rock'n'Roll" after a single pass.
    ''' </summary>
    Private Function Restore_Sonderzeichen(ByVal Text As String) As String
        ' wandelt die Zeichenwerte der entfernten Sonderzeichen in den Ascii Wert zurück

        Restore_Sonderzeichen = Text
        Dim Zeichen As String = Text
        Dim GefundenStart As Integer
        Dim GefundenEnde As Integer
        Dim Wert As Integer
        Dim Ziffer As String
        GefundenStart = InStr(1, Zeichen, "<#")
        Do While GefundenStart > 0
            ' den String auf einen Zeichenwert testen
            GefundenStart = InStr(1, Zeichen, "<#")
            If GefundenStart > 0 Then
                ' ein Zeichenwert evtl gefunden, auf Ziffer testen
                GefundenEnde = InStr(GefundenStart + 1, Zeichen, ">")
                ' A "<#" with no later ">" cannot be a marker, so decoding stops there and the
                ' text from that point on stays as it is.
                If GefundenEnde <= 0 Then Exit Do
                ' Cuts out the whole "<#n>" and then strips the two-character prefix and the
                ' one-character suffix, leaving only n.
                Ziffer = Mid(Zeichen, GefundenStart, GefundenEnde - GefundenStart + 1)
                ' > entfernen
                Ziffer = Strings.Left(Ziffer, Len(Ziffer) - 1)
                ' <# entfernen
                Ziffer = Strings.Right(Ziffer, Len(Ziffer) - 2)
                ' Val reads leading digits only. A marker whose content is not a number yields 0
                ' and becomes Chr(0), which still removes the marker, so the loop always advances.
                Wert = Val(Ziffer)
                Zeichen = Replace(Zeichen, "<#" & Ziffer & ">", Chr(Wert))

            End If

        Loop
        Restore_Sonderzeichen = Zeichen
    End Function
    ''' <summary>
    ''' Fits every column to its content, then stores the new widths through SetSpaltenSet.
    ''' </summary>
    Private Sub btn_Spalten_OptBreite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_OptBreite.Click

        Grid1.AutoSizeCols()

        SetSpaltenSet()
    End Sub
    ''' <summary>
    ''' Each column toggle flips its own check mark and calls SetSpaltenSet, which saves the checked
    ''' state as the column's visibility flag and reapplies it to the grid; all the handlers below
    ''' work the same way.
    ''' </summary>
    Private Sub btn_Spalten_WIF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WIF.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WINICON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WINICON.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_WERTUNG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_WERTUNG.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ALBUM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ALBUM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_INTERPRET_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_INTERPRET.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TITEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TITEL.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_DAUER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DAUER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_TRACK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TRACK.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_GENRE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GENRE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_JAHR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_JAHR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_LYRIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_LYRIC.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_BITRATE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BITRATE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_BPM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_BPM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub

    Private Sub btn_Spalten_TYP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_TYP.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_GROESSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_GROESSE.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ANZGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ANZGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ZULGEHOERT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ZULGEHOERT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_HINZUAM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_HINZUAM.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_KOMMENTAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMMENTAR.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_KOMPONIST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_KOMPONIST.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_DIRIGENT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_DIRIGENT.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    Private Sub btn_Spalten_ORCHESTER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spalten_ORCHESTER.Click
        CType(sender, DevComponents.DotNetBar.ButtonItem).Checked = Not CType(sender, DevComponents.DotNetBar.ButtonItem).Checked
        SetSpaltenSet()
    End Sub
    ''' <summary>
    ''' Rebuilds SpaltenSet from the grid's current column order and widths and from the check state
    ''' of the matching "btn_Spalten_" &amp; name popup button, so every grid column needs such a
    ''' button.
    ''' </summary>
    Private Sub SetSpaltenSet()
        Dim neusetting As String = ""
        Dim I As Integer
        With Grid1
            ' Checked is True (-1 as a number) or False (0), so multiplying by -1 gives a flag of
            ' 1 or 0. Example: a checked TITEL column 200 pixels wide yields "TITEL|1|200". Column
            ' 0 is written without a leading separator and every later column with one.
            neusetting = .Cols(0).Name & "|" & Format(-1 * CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked, "#0") & "|" & Format(Grid1.Cols(0).Width, "#####0")
            For I = 1 To .Cols.Count - 1
                neusetting = neusetting & "¦" & .Cols(I).Name & "|" & Format(-1 * CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(I).Name), DevComponents.DotNetBar.ButtonItem).Checked, "#0") & "|" & Format(Grid1.Cols(I).Width, "#####0")
            Next
        End With
        ' The string is stored and saved before MoveColsUserSetting reapplies it, so the saved
        ' state and the grid match.
        CUsettings.iTunes.SpaltenSet = neusetting
        Call WP.Save_CU_Settings("", False)

        Call MoveColsUserSetting()

    End Sub

    ''' <summary>
    ''' Applies SpaltenSet to the grid: it brings the columns into the stored order and then sets
    ''' widths, visibility and popup check marks.
    ''' </summary>
    Private Sub MoveColsUserSetting()

        Dim SplitA() As String
        ' An empty setting is replaced by a default layout of 22 columns, in which LYRIC, HINZUAM
        ' and KOMMENTAR start hidden.
        If CUsettings.iTunes.SpaltenSet = "" Then
            ' Standard
            CUsettings.iTunes.SpaltenSet = "WIF|1|18"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦WINICON|1|18"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦WERTUNG|1|75"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦ALBUM|1|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦INTERPRET|1|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦TITEL|1|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦DAUER|1|60"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦TRACK|1|30"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦GENRE|1|100"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦JAHR|1|80"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦LYRIC|0|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦BITRATE|1|80"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦BPM|1|80"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦TYP|1|80"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦GROESSE|1|100"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦ANZGEHOERT|1|80"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦ZULGEHOERT|1|100"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦HINZUAM|0|100"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦KOMMENTAR|0|150"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦KOMPONIST|1|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦DIRIGENT|1|200"
            CUsettings.iTunes.SpaltenSet = CUsettings.iTunes.SpaltenSet & "¦ORCHESTER|1|200"
        End If
        SplitA = Split(CUsettings.iTunes.SpaltenSet, "¦")
        ' Forces the array to exactly 22 entries, dropping extra entries and padding shorter
        ' settings with empty ones; Grid1 is indexed up to column 21 below.
        ReDim Preserve SplitA(21)

        ' Passes repeat until one of them makes no move, because a move shifts the columns after
        ' it and only a full pass without moves confirms all positions. Example: a grid ordered
        ' A,B,C with the setting C,A,B moves C to position 0 in the first pass, and the second
        ' pass only applies widths and flags.
        Dim Nochmal As Boolean = True
        While Nochmal
            Nochmal = False
            For U As Integer = 0 To UBound(SplitA)
                Dim SSplitA() As String
                SSplitA = Split(SplitA(U), "|")
                ' A column at the wrong position is moved there by name; widths and flags are
                ' applied only to columns already in their place.
                If Grid1.Cols(U).Name <> SSplitA(0) Then
                    Grid1.Cols(SSplitA(0).ToString).Move(U)
                    Nochmal = True
                Else
                    Grid1.Cols(U).Width = Val(SSplitA(2))
                    ' Multiplying the flag by -1 turns 1 into -1 (True) and 0 into 0 (False), for
                    ' both the column's visibility and the button check.
                    CType(Grid1.Cols(U), C1.Win.C1FlexGrid.RowCol).Visible = -1 * Val(SSplitA(1))
                    CType(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & SSplitA(0)), DevComponents.DotNetBar.ButtonItem).Checked = -1 * Val(SSplitA(1))
                End If
            Next
        End While
    End Sub
    ''' <summary>
    ''' Dragging or resizing a column, handled here and below, saves the new order or width at once.
    ''' </summary>
    Private Sub Grid1_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles Grid1.AfterDragColumn
        SetSpaltenSet()
    End Sub
    Private Sub Grid1_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterResizeColumn
        SetSpaltenSet()
    End Sub

    ''' <summary>
    ''' Cancels in-grid editing for the listed columns; all other columns stay editable.
    ''' </summary>
    Private Sub Grid1_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.BeforeEdit
        Select Case Me.Grid1.Cols(e.Col).Name
            Case "WIF", "WINICON", "WERTUNG", "DAUER", "BITRATE", "BPM", "TYP", "GROESSE", "ANZGEHOERT", "ZULGEHOERT", "HINZUAM"
                e.Cancel = True
        End Select
    End Sub

    Private Sub Grid1_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.BeforeSort
        Call GridBefSort(e.Col)
    End Sub
    ''' <summary>
    ''' Replaces the display text in the sort column with a sortable key taken from each row's user
    ''' data, so the grid's text sort gives the intended order; GridAftrSort later restores the
    ''' display text. Rows start at 1, so row 0 is not rewritten. Columns not listed, such as ALBUM
    ''' or BPM, are sorted by their shown text.
    ''' </summary>
    Private Sub GridBefSort(ByVal Colindex As Integer)

        ' sortierindex aufbauen

        With Grid1
            ' The update begun here is ended only in GridAftrSort, so the keys are not painted
            ' while the sort runs.
            .BeginUpdate()
            Dim R As Integer
            Dim ColI As Integer = Colindex
            For r = 1 To .Rows.Count - 1
                Select Case Me.Grid1.Cols(Colindex).Name
                    Case "INTERPRET"
                        ' The artist column is sorted by the key from WP.SortierIndex_fuer_Artist
                        ' rather than by the shown name.
                        .SetData(r, ColI, WP.SortierIndex_fuer_Artist(.GetUserData(r, ColI)))
                    Case "DAUER", "TRACK", "JAHR", "BITRATE", "ANZGEHOERT", "GROESSE", "ZULGEHOERT", "HINZUAM"
                        ' Numbers are padded to 18 digits so that text order equals numeric order.
                        ' Example: 98000 and 245000 become "000000000000098000" and
                        ' "000000000000245000", so 98000 sorts first, while as plain text "98000"
                        ' would sort after "245000".
                        .SetData(r, ColI, Format(Val(.GetUserData(r, ColI)), "000000000000000000"))
                End Select
            Next
        End With


    End Sub
    Private Sub Grid1_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles Grid1.AfterSort
        Call GridAftrSort(e.Col, e.Order)
    End Sub
    ''' <summary>
    ''' Turns the sort keys back into display text row by row, then records the sort column name and
    ''' direction in the settings and saves them.
    ''' </summary>
    Private Sub GridAftrSort(ByVal Colindex As Integer, ByVal eO As C1.Win.C1FlexGrid.SortFlags)

        With Grid1
            Dim R As Integer
            For R = 1 To .Rows.Count - 1
                Dim Nm As String
                Dim ND As String
                Select Case Me.Grid1.Cols(Colindex).Name
                    Case "INTERPRET"
                        ' Rebuilds the artist name from the key now in the cell and computes its
                        ' sort index again for comparison.
                        Nm = WP.Artist_mit_Komma_nach_RichtigerName(Grid1.GetData(R, Colindex))
                        ND = WP.SortierIndex_fuer_Artist(Nm)
                        If Nm = ND Then
                            .SetData(R, Colindex, Nm)
                        Else
                            Dim nnn() As String
                            nnn = Split(ND, ",")
                            nnn(0) = Trim(nnn(0))
                            Dim Ausgabe As String
                            Ausgabe = Replace(Nm, nnn(0), "<b>" & nnn(0) & "</b>")
                            .SetData(R, Colindex, Ausgabe, True)
                        End If
                    ' Duration, track, year, bitrate, play count and size are restored from the
                    ' raw values in user data, not from the padded keys.
                    Case "DAUER"
                        .SetData(R, Colindex, MilliSekunden_zu_MinutenSekundenString(Val(.GetUserData(R, Colindex))))
                    Case "TRACK", "JAHR", "BITRATE", "ANZGEHOERT"
                        ' A format made only of # signs shows zero as an empty cell.
                        .SetData(R, Colindex, Format(Val(.GetUserData(R, Colindex)), "##################"))
                    Case "GROESSE"
                        .SetData(R, Colindex, FormatiertGroesse(Val(.GetUserData(R, Colindex)), "#"))
                    Case "ZULGEHOERT", "HINZUAM"
                        ' Reads the padded key just written by GridBefSort rather than the user
                        ' data, and Val drops the leading zeros. Serials above 25000 are shown as
                        ' a short date, and all other values as an empty cell.
                        Dim Ser As Double = Val(.GetData(R, Colindex))
                        If Ser > 25000 Then
                            .SetData(R, Colindex, Format(GB_Helper.GBFunc.SerialToDate(Ser), "d"))
                        Else
                            .SetData(R, Colindex, "")
                        End If
                End Select

            Next
        End With

        ' Storing the column name rather than its index keeps the saved sort valid after columns
        ' are reordered.
        CUsettings.iTunes.SortCol = Grid1.Cols(Colindex).Name
        If eO = C1.Win.C1FlexGrid.SortFlags.Descending Then
            CUsettings.iTunes.SortDESC = True
        Else
            CUsettings.iTunes.SortDESC = False
        End If
        Call WP.Save_CU_Settings("", False)

        ' Closes the BeginUpdate from GridBefSort so the grid repaints with the restored display
        ' text.
        Grid1.EndUpdate()
    End Sub

End Class
