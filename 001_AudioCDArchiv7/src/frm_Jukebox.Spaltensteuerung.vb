' Stores and restores the order, width and visibility of the Jukebox form's two grid column
' layouts, and passes cell edits in Grid1 on to the tag fields and the change routine. Each layout
' is one settings string of entries "NAME|flag|width" joined by "¦", kept in
' CUsettings.Jukebox.SpaltenSet1 and SpaltenSet2. SetSpaltenSet reads the selected grid and the
' column popup into that string, saves the settings and then calls MoveColsUserSetting.
' MoveColsUserSetting puts the stored layout back on both grids. The popup's check marks are
' shared by both grids, so they always follow whichever grid isGrid2selected marks as active.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.Web
Imports AudioCDArchiv7.WP_Module1
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports C1.C1Report
Imports C1.Win.C1Report
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports AudioCDArchiv7.AC7_DB

Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

#Region "// Spaltensteuerung"

    ''' <summary>
    ''' Writes the layout of the active grid only; the other grid's stored string is left as it is.
    ''' Each column's visible flag comes from the popup's check mark, not from the grid itself.
    ''' </summary>
    Private Sub SetSpaltenSet()
        If isGrid2selected = False Then
            Dim Set1 As String = ""
            With Grid1
                ' -1 * CBool(Checked) gives 1 for a checked item, because True converts to -1, and
                ' 0 for an unchecked one. So a shown ALBUM column 200 pixels wide becomes
                ' "ALBUM|1|200".
                Set1 = .Cols(0).Name & "|" & Format(-1 * CBool(DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(0).Width, "#####0")
                For i As Integer = 1 To .Cols.Count - 1
                    ' Every column after the first gets a "¦" in front of it, so the string has
                    ' exactly one entry per grid column, in the grid's current order.
                    Set1 &= "¦" & .Cols(i).Name & "|" & Format(-1 * CBool(DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(i).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid1.Cols(i).Width, "#####0")
                Next
            End With
            CUsettings.Jukebox.SpaltenSet1 = Set1
        Else
            Dim Set2 As String = ""
            With Grid2
                ' The popup items are the same ones Grid1 uses, so Grid2's flags record whatever
                ' the popup shows while Grid2 is active.
                Set2 = .Cols(0).Name & "|" & Format(-1 * CBool(DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(0).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid2.Cols(0).Width, "#####0")
                For i As Integer = 1 To .Cols.Count - 1
                    Set2 &= "¦" & .Cols(i).Name & "|" & Format(-1 * CBool(DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & .Cols(i).Name), DevComponents.DotNetBar.ButtonItem).Checked), "#0") & "|" & Format(Grid2.Cols(i).Width, "#####0")
                Next
            End With
            CUsettings.Jukebox.SpaltenSet2 = Set2
        End If
        ' The settings are saved before the layout is applied again. The popup changes its check
        ' marks but not the grid, so this reapply is what shows or hides the columns.
        WP.Save_CU_Settings("", False)
        MoveColsUserSetting()
    End Sub

    Private Sub MoveColsUserSetting()

        ' The default set is built when nothing, or a set with fewer than 22 entries (an older
        ' version's), is stored. The position of an entry in this list is the column position it
        ' will get. LYRIC, HINZUAM and KOMMENTAR start hidden.
        If UBound(Split(CUsettings.Jukebox.SpaltenSet1, "¦")) < 21 Then CUsettings.Jukebox.SpaltenSet1 = ""
        If CUsettings.Jukebox.SpaltenSet1 = "" Then
            CUsettings.Jukebox.SpaltenSet1 = "WIF|1|18"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "WINICON" & "|1|18"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "WERTUNG" & "|1|75"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "ALBUM" & "|1|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "INTERPRET" & "|1|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "TITEL" & "|1|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "DAUER" & "|1|60"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "TRACK" & "|1|30"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "GENRE" & "|1|100"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "JAHR" & "|1|80"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "LYRIC" & "|0|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "BITRATE" & "|1|80"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "BPM" & "|1|80"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "TYP" & "|1|80"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "GROESSE" & "|1|100"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "ANZGEHOERT" & "|1|80"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "ZULGEHOERT" & "|1|100"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "HINZUAM" & "|0|100"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "KOMMENTAR" & "|0|150"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "KOMPONIST" & "|1|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "DIRIGENT" & "|1|200"
            CUsettings.Jukebox.SpaltenSet1 &= "¦" & "ORCHESTER" & "|1|200"
        End If

        '' ===========================
        Dim changed As Boolean = True
        Dim ArraySpalten1() As String = Split(CUsettings.Jukebox.SpaltenSet1, "¦")
        ' The array is cut or padded to exactly 22 entries to match the 22 default columns.
        ' Entries beyond the 22nd are dropped.
        ReDim Preserve ArraySpalten1(21)
        ' Each Move shifts the columns after the target, so one pass can leave earlier positions
        ' out of place. Passes repeat until a whole pass makes no move.
        While changed = True
            changed = False
            For i As Integer = 0 To UBound(ArraySpalten1)
                Dim Daten() As String = Split(ArraySpalten1(i), "|")
                '' Pruefen ob Reihenfolge der Spalten korrekt ist. Wenn nicht, dann verschieben
                If Grid1.Cols(i).Name <> Daten(0) Then
                    ' Example: if entry 3 is ALBUM but Grid1 has TITEL at index 3, the column
                    ' named ALBUM is moved to index 3 and another pass is forced.
                    Grid1.Cols(Daten(0).ToString()).Move(i)
                    changed = True
                Else
                    ' Width and visibility are applied only when a position already holds the
                    ' right column. The last pass, which makes no moves, therefore applies them to
                    ' every position.
                    Grid1.Cols(i).Width = Val(Daten(2))
                    ' Val("1") gives 1, -1 * 1 gives -1 and CBool(-1) gives True, so flag 1 shows
                    ' the column and flag 0 hides it.
                    Grid1.Cols(i).Visible = CBool(-1 * Val(Daten(1)))
                    ' The popup reflects only the active grid, so Grid1's flags set the check
                    ' marks only when Grid1 is active.
                    If isGrid2selected = False Then
                        DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & Daten(0)), DevComponents.DotNetBar.ButtonItem).Checked = CBool(-1 * Val(Daten(1)))
                    End If
                End If
            Next
        End While
        '' ==========================

        If UBound(Split(CUsettings.Jukebox.SpaltenSet2, "¦")) < 21 Then CUsettings.Jukebox.SpaltenSet2 = ""
        ' The default for Grid2 is the same 22-entry layout as for Grid1, and an undersized stored
        ' set is dropped in the same way.
        If CUsettings.Jukebox.SpaltenSet2 = "" Then
            CUsettings.Jukebox.SpaltenSet2 = "WIF|1|18"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "WINICON" & "|1|18"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "WERTUNG" & "|1|75"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "ALBUM" & "|1|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "INTERPRET" & "|1|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "TITEL" & "|1|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "DAUER" & "|1|60"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "TRACK" & "|1|30"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "GENRE" & "|1|100"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "JAHR" & "|1|80"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "LYRIC" & "|0|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "BITRATE" & "|1|80"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "BPM" & "|1|80"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "TYP" & "|1|80"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "GROESSE" & "|1|100"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "ANZGEHOERT" & "|1|80"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "ZULGEHOERT" & "|1|100"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "HINZUAM" & "|0|100"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "KOMMENTAR" & "|0|150"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "KOMPONIST" & "|1|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "DIRIGENT" & "|1|200"
            CUsettings.Jukebox.SpaltenSet2 &= "¦" & "ORCHESTER" & "|1|200"
        End If


        '' ===========================
        Dim changed2 As Boolean = True
        Dim ArraySpalten2() As String = Split(CUsettings.Jukebox.SpaltenSet2, "¦")
        ReDim Preserve ArraySpalten2(21)
        While changed2 = True
            changed2 = False
            For i As Integer = 0 To UBound(ArraySpalten2)
                Dim Daten() As String = Split(ArraySpalten2(i), "|")
                '' Pruefen ob Reihenfolge der Spalten korrekt ist. Wenn nicht, dann verschieben
                If Grid2.Cols(i).Name <> Daten(0) Then
                    ' Same order-fixing loop as for Grid1. A changed column order here never
                    ' touches Grid1.
                    Grid2.Cols(Daten(0).ToString()).Move(i)
                    changed2 = True
                Else
                    Grid2.Cols(i).Width = Val(Daten(2))
                    Grid2.Cols(i).Visible = CBool(-1 * Val(Daten(1)))
                    ' Grid2's flags set the popup check marks only while Grid2 is the active grid.
                    If isGrid2selected = True Then
                        DirectCast(Me.btn_SpaltenPopup.SubItems("btn_Spalten_" & Daten(0)), DevComponents.DotNetBar.ButtonItem).Checked = CBool(-1 * Val(Daten(1)))
                    End If
                End If
            Next
        End While
        '' ==============================

    End Sub

    ''' <summary>
    ''' Resets Grid1's layout and the sort order, then refills the grid. SpaltenSet2 is kept as it
    ''' is.
    ''' </summary>
    Private Sub btn_ResetSpaltenAnsicht_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles btn_ResetSpaltenAnsicht.Click
        ' An empty SpaltenSet1 makes MoveColsUserSetting rebuild the default layout the next time
        ' it runs.
        CUsettings.Jukebox.SpaltenSet1 = ""
        CUsettings.Jukebox.SortCol = "ALBUM"
        CUsettings.Jukebox.SortDESC = False
        FillGrid()
    End Sub
#End Region

    ''' <summary>
    ''' Takes a finished cell edit in Grid1, mirrors the new value into the open ID3 tag panel and
    ''' hands the matching field to Aenderungen_Uebernehmen.
    ''' </summary>
    Private Sub Grid1_AfterEdit(ByVal sender As Object, _
    ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Grid1.AfterEdit
        GridIsEditieren = False
        ' Edits raised while the form loads or closes, while the row changes or while the grid is
        ' being filled are ignored. Only the editing flag is cleared in those cases.
        If LoadComplete = True And isOnClosing = False And isChangingRow = False And isFillGrid = False Then
            Dim Newvalue As String
            Newvalue = Convert.ToString(Grid1.GetData(e.Row, e.Col))
            '' Wurde eine Zelle von editable=false nach editable=true geaendert, so ist der Value nicht vorhanden -> mit getdata abholen.
            isAfterEdit = True
            ' Columns with no Case, such as WERTUNG or DAUER, fall through with no change passed
            ' on.
            Select Case Grid1.Cols(e.Col).Name
                Case "ALBUM"    ''Album
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Album.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Album, Grid1, 0)

                Case "INTERPRET" ''Interpret
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Artist.Text = Newvalue
                    End If
                    ' Only the artist column also keeps the new text as the cell's user data.
                    Grid1.SetUserData(e.Row, e.Col, Newvalue)
                    Aenderungen_Uebernehmen(ZuAendern.Artist, Grid1, 0)

                Case "TITEL"    ''Titel
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Title.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Title, Grid1, 0)

                Case "TRACK"    ''Track
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Dim x As Double = Val(Newvalue)
                        ' Only 1 to 99 is put into the track field. Val reads leading digits, so
                        ' "7a" gives 7, while text, 0 or 100 and above clear the field.
                        If x > 0 And x < 100 Then
                            ' An error from the numeric control's assignment is swallowed, so the
                            ' edit still goes on to Aenderungen_Uebernehmen.
                            Try
                                Me.num_Tag_Track.Value = x
                            Catch ex As Exception
                            End Try
                        Else
                            Me.num_Tag_Track.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Track, Grid1, 0)

                Case "GENRE"    ''Genre
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.cbo_Tag_Genre.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Genre, Grid1, 0)

                Case "JAHR"    ''Year
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Dim x As Double = Val(Newvalue)
                        ' Years from 1 to 2998 go into the year field; anything else, including an
                        ' empty cell, clears it.
                        If x > 0 And x < 2999 Then
                            Try
                                Me.num_Tag_Jahr.Value = x
                            Catch ex As Exception
                            End Try
                        Else
                            Me.num_Tag_Jahr.ValueObject = Nothing
                        End If
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Year, Grid1, 0)


                Case "LYRIC"    ''Lyrics
                    ' Lyrics have no field in the tag panel, so the change is only passed on.
                    Aenderungen_Uebernehmen(ZuAendern.Lyric, Grid1, 0)


                Case "KOMMENTAR"    ''Comment
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Comment.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Comment, Grid1, 0)


                Case "KOMPONIST"    ''Composer
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Komponist.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Komponist, Grid1, 0)


                Case "DIRIGENT" ''Conductor
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Dirigent.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Dirigent, Grid1, 0)


                Case "ORCHESTER" ''Band
                    If Me.ExpandablePanel_ID3Tag.Expanded Then
                        Me.txt_Tag_Orchester.Text = Newvalue
                    End If
                    Aenderungen_Uebernehmen(ZuAendern.Orchester, Grid1, 0)

            End Select
            isAfterEdit = False
        End If
        ' The flag is cleared again on every path, including edits that the guard above skipped.
        GridIsEditieren = False
    End Sub


End Class
