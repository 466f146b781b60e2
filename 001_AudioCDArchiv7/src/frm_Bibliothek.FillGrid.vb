' Rebuilds the library grid from the database for the filter held by the selected tree node, or
' for a search typed into the search box. A search is turned into an SQL WHERE fragment and stored
' in the Tag of a "BENUTZERSUCHE" tree node, which is then selected. From that point every query
' reads its filter from Tree1.SelectedNode.Tag, the same way it does for any other filter node.
' Rows are counted first, then read one by one into the grid cells and per-row user data, with
' grouping added in duplicate mode. The isFillGrid flag guards against re-entry, every executed
' statement is appended to FilGrd_Querys, and all exits jump to FillGrid_Ende, which re-enables
' the UI.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Text
Imports System.Collections
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.CompilerServices

Imports TagLib

Imports Microsoft.VisualBasic.Compatibility
Imports AxWMPLib

Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree


Imports C1.C1Report
Imports C1.Win.C1FlexGrid


Imports DB = GB_MediaAudioDB.DatenbankModule

Imports Microsoft.Win32
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

#End Region


Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region " --- FILL GRID -------------------------------------------- "



    ''' <summary>
    ''' Does nothing until the form has finished loading, or while a previous run is still active.
    ''' The run can be re-entered through the DoEvents calls further down, which is why the
    ''' isFillGrid guard exists.
    ''' </summary>
    Public Sub FillGrid()
        ' This flag stays True for the whole run and is reset to False at the very end. It is
        ' dropped only briefly around the explicit memory call for very large result sets.
        tmp_KeinRAMfreeup = True
        If Me.LoadComplete = False Then Return
        ' isFillGrid is set only after the early exits below, and it is cleared at FillGrid_Ende.
        ' An early Return therefore never leaves the flag stuck.
        If isFillGrid Then Return

        Try
            ' Without a typed search, a node with an empty Tag has no filter and loads nothing.
            ' Having no selected node then throws, which is answered with a beep.
            If txt_BenutzerSuche.TextBox.Text = "" AndAlso Tree1.SelectedNode.Tag = "" Then Exit Sub
        Catch ex As Exception
            Beep()
            Exit Sub
        End Try

        ' DoEvents lets the changed cursor paint before the blocking database work starts.
        Me.Cursor = Cursors.AppStarting
        My.Application.DoEvents()

        isFillGrid = True

        Dim AnzEintraegeGefunden As Integer = 0
        ' When the play button is enabled, playback is active, so the stop handler is called
        ' directly with empty arguments before the list is replaced.
        If btn_Play.Enabled = True Then btn_Stopp_Click(Nothing, Nothing)

        ' StartTime is an OLE Automation date counted in days. It is used only to throttle
        ' progress updates in the read loop and is reset each time the progress bar is refreshed.
        Dim StartTime As Double = Now.ToOADate
        ' These controls are disabled for the duration of the load. Only the FillGrid_Ende block
        ' turns them back on, so every exit path below must reach that label and must not return
        ' directly.
        Me.Panel_Top.Enabled = False
        Me.Panel_Filter.Enabled = False
        Me.Panel_Player.Enabled = False
        Me.Grid1.Enabled = False
        Me.RibbonBar_Equalizer.Enabled = False
        Me.RibbonBar_MusikHinzu.Enabled = False
        Me.RibbonBar_Ansicht.Enabled = False
        Me.RibbonBar_DoppelteTitel.Enabled = False
        Me.RibbonBar_TitelKopieNach.Enabled = False
        Me.RibbonBar_Bearbeiten.Enabled = False
        Me.RibbonBarMergeContainer1.Enabled = False

        Me.ExpandablePanel_ID3Tag.Expanded = False
        Me.ExpandablePanel_ID3Tag.Enabled = False


        ' The connection opened here is closed on each separate exit: the info view, an empty
        ' filter, a failed count, a failed read, and the normal end.
        Dim Con1 As New OleDbConnection(oConnConStr)
        Dim Cmd1 As New OleDbCommand
        Cmd1.Connection = Con1

        Dim Reader1 As OleDbDataReader = Nothing

        Con1.Open()
        '-------------------------------------------------------

        Dim MusikDateien As String = "Musik_Dateien"
        Dim mode_Duplicate As Boolean = False

        ' A non-empty search box takes priority over the selected node: it builds a new filter and
        ' selects the search node. Without search text, the search node is removed and a fallback
        ' node is chosen.
        If txt_BenutzerSuche.TextBox.Text <> "" Then
            mode_Duplicate = True
            setSuchEinstellung()

            With Me.RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Color.Orange
                .BackColor2 = Color.Gold
            End With


            Dim SuchString As String = txt_BenutzerSuche.TextBox.Text
            If CUsettings.Bibliothek.Suche.NichtZusammen = False Then
                SuchString = """" & SuchString & """"
            End If
            Dim SplitString() As String = Nothing
            ' With NichtZusammen False, the whole text is one search term. Otherwise the trimmed
            ' text is split on single spaces, so "Pink Floyd" gives the two terms "Pink" and
            ' "Floyd". Consecutive spaces produce empty terms, and each empty term still adds a
            ' clause.
            If CUsettings.Bibliothek.Suche.NichtZusammen = False Then
                ReDim SplitString(0)
                SplitString(0) = txt_BenutzerSuche.Text
            Else
                SplitString = Split(Trim(txt_BenutzerSuche.Text), " ")
            End If

            ' Builds an Access string expression that joins the enabled fields, each padded with a
            ' space on both sides. With all three enabled it reads ' ' & Album & ' ' & ' ' &
            ' Artist & ' ' & ' ' & Title & ' '. The padding lets a whole-word pattern also match
            ' at the very start or end of a field.
            Dim tmp_Question As String = ""
            If CUsettings.Bibliothek.Suche.NichtAlbum = False Then tmp_Question = "' ' & Album & ' '"
            If CUsettings.Bibliothek.Suche.NichtArtist = False Then
                If tmp_Question = "" Then
                    tmp_Question = "' ' & Artist & ' '"
                Else
                    tmp_Question = tmp_Question & " & ' ' & Artist & ' '"
                End If
            End If
            If CUsettings.Bibliothek.Suche.NichtTitle = False Then
                If tmp_Question = "" Then
                    tmp_Question = "' ' & Title & ' '"
                Else
                    tmp_Question = tmp_Question & " & ' ' & Title & ' '"
                End If
            End If


            Dim Suchbegriff As String = ""
            ' Each term becomes one clause of the form ((expr) LIKE pattern OR (expr)='term'), and
            ' the clauses are joined with AND, so a row must match every term. For the terms Pink
            ' and Floyd in whole-word mode the result is ((expr) LIKE '% Pink %' OR (expr)='Pink')
            ' AND ((expr) LIKE '% Floyd %' OR (expr)='Floyd').
            For x As Integer = 0 To UBound(SplitString)
                If CUsettings.Bibliothek.Suche.NichtGanzensWort = False Then
                    ' NUR GANZES WORT GESUCHT
                    If Suchbegriff = "" Then
                        ' The spaces inside '% term %' require the term to be bounded by spaces.
                        ' The padding added in tmp_Question supplies those spaces at the field
                        ' edges. Each term is passed through Remove_Sonderzeichen before it is
                        ' embedded.
                        Suchbegriff = "((" & tmp_Question & ") LIKE '% " & _
                                        Remove_Sonderzeichen(SplitString(x), True, 0, False) & " %' OR " & _
                                        "(" & tmp_Question & ")='" & _
                                         Remove_Sonderzeichen(SplitString(x), True, 0, False) & "')"
                    Else
                        Suchbegriff = Suchbegriff & " AND ((" & tmp_Question & ") LIKE '% " & _
                                        Remove_Sonderzeichen(SplitString(x), True, 0, False) & " %' OR " & _
                                        "(" & tmp_Question & ")='" & _
                                         Remove_Sonderzeichen(SplitString(x), True, 0, False) & "')"
                    End If

                Else
                    ' NUR TEIL WORT GESUCHT
                    If Suchbegriff = "" Then
                        ' Partial-word mode leaves out the inner spaces, so '%term%' matches the
                        ' term anywhere, including inside longer words.
                        Suchbegriff = "((" & tmp_Question & ") LIKE '%" & Remove_Sonderzeichen(SplitString(x), True, 0, False) & "%' OR " & _
                                     "(" & tmp_Question & ")='" & _
                                      Remove_Sonderzeichen(SplitString(x), True, 0, False) & "')"
                    Else
                        Suchbegriff = Suchbegriff & " AND ((" & tmp_Question & ") LIKE '%" & Remove_Sonderzeichen(SplitString(x), True, 0, False) & "%' OR " & _
                                       "(" & tmp_Question & ")='" & _
                                        Remove_Sonderzeichen(SplitString(x), True, 0, False) & "')"
                    End If
                End If
            Next

            ' Trans_DB-EINTRAG anlegen
            Dim TransNode As DevComponents.AdvTree.Node = Nothing
            ' A failed lookup is swallowed and leaves TransNode as Nothing, which makes the code
            ' below create the node afresh.
            Try : TransNode = Tree1.FindNodeByName("BENUTZERSUCHE") : Catch ex As Exception : End Try

            ' The node's Tag carries the WHERE fragment built above. A newly created node gets the
            ' literal label "Suche:", while an existing node is relabelled with LangTxt(1917).
            If TransNode Is Nothing Then
                TransNode = New DevComponents.AdvTree.Node
                With TransNode
                    .Name = "BENUTZERSUCHE"
                    .Image = My.Resources.Lupe_Blau_16
                    .Text = "<b>Suche:</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
                    .Tag = Suchbegriff
                End With
                Tree1.Nodes.Add(TransNode)
            Else
                TransNode.Tag = Suchbegriff
                TransNode.Text = "<b>" & LangTxt(1917) & "</b> <i>" & txt_BenutzerSuche.TextBox.Text & "</i>"
            End If

            ' Selecting the node is what makes the COUNT and SELECT statements below use the
            ' search fragment.
            Tree1.SelectedNode = TransNode


        Else
            ' Without search text, the orange search highlight is cleared and the temporary search
            ' node is taken out of the tree.
            With Me.RibbonBar_Suchhintergrund.BackgroundStyle
                .BackColor = Nothing : .BackColor2 = Nothing
            End With


            Dim TransNode As DevComponents.AdvTree.Node = Nothing
            Try
                TransNode = Tree1.FindNodeByName("BENUTZERSUCHE")
            Catch ex As Exception : End Try
            If TransNode IsNot Nothing Then

                Try
                    Tree1.Nodes.Remove(TransNode)
                Catch ex As Exception
                End Try
            End If


            ' When no node is selected, or the selected node carries no filter, BIBLIOTHEK_INOFOS
            ' is selected. The Select Case below then shows the info view for that node instead of
            ' a list.
            If Tree1.SelectedNodes.Count = 0 Then
                Tree1.SelectedNode = Tree1.FindNodeByName("BIBLIOTHEK_INOFOS")
            End If

            Try
                If Tree1.SelectedNode.Tag = "" Then
                    Tree1.SelectedNode = Tree1.FindNodeByName("BIBLIOTHEK_INOFOS")
                End If
            Catch ex As Exception
            End Try
        End If

        Me.txt_BenutzerSuche.Refresh()

        '-------------------------------------------------------
        If Len(Tree1.SelectedNode.Name) > 8 Then
            If Microsoft.VisualBasic.Left(Tree1.SelectedNode.Name, 8) = "GEHOERT_" Then
                UpdateGehoertTags()
            End If
        End If

        ' isTrans switches to duplicate mode: rows are read from tmp_Doppelte, ordered by ID,
        ' grouped in the grid, and the table is emptied afterwards. isTrans2 is passed on to
        ' StrAufbereitDoppelte.
        Dim isTrans As Boolean = False
        Dim isTrans2 As Boolean = False

        Select Case Tree1.SelectedNode.Name

            ' The flag columns are written before the COUNT and SELECT run, so a filter on those
            ' columns sees current values. These statements only ever set the flag to 1, and any
            ' failure is ignored.
            Case "FEHLERHAFT"
                Cmd1.CommandText = "UPDATE Musik_Dateien SET istFehlerhaft=1 WHERE Bitrate<20 OR Duration=0 OR CBV=2"
                FilGrd_Querys.Add(Cmd1.CommandText)
                Try
                    Cmd1.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            Case "KEINARTISTUNDTITEL"
                Cmd1.CommandText = "UPDATE Musik_Dateien SET WichtigeInfosFehlen=1 WHERE Artist='' AND Title=''"
                FilGrd_Querys.Add(Cmd1.CommandText)
                Try
                    Cmd1.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            Case "KEINARTISTODERTITEL"
                Cmd1.CommandText = "UPDATE Musik_Dateien SET WichtigeInfosFehlen=1 WHERE Artist='' OR Title=''"
                FilGrd_Querys.Add(Cmd1.CommandText)
                Try
                    Cmd1.ExecuteNonQuery()
                Catch ex As Exception
                End Try


            ' DoppelteListen runs before the query, and the source table is switched to
            ' tmp_Doppelte. The two duplicate nodes differ only in the Boolean passed to
            ' DoppelteListen and in isTrans2.
            Case "FILTER_DOPPELTE"
                DoppelteListen(False)


                MusikDateien = "tmp_Doppelte"
                isTrans = True

            Case "FILTER_DOPPELTE2"
                DoppelteListen(True)

                MusikDateien = "tmp_Doppelte"
                isTrans = True
                isTrans2 = True

            ' The info view does not load the grid. The connection is therefore released here, and
            ' the code jumps straight to the common exit.
            Case "BIBLIOTHEK_INOFOS"
                ' INFOS ANZEIGEN
                Con1.Close()
                Con1.Dispose()
                BuildBibliothekInfos()
                GoTo FillGrid_Ende

        End Select
        '-------------------------------------------------------


        If Tree1.SelectedNode.Tag = "" Then
            Con1.Close()
            Con1.Dispose()
            GoTo FillGrid_Ende
        End If
        ' Counting first decides whether the progress panel is shown and whether memory is
        ' reduced, and it is the value passed to ClearGrid. Every statement is also appended to
        ' FilGrd_Querys.
        Cmd1.CommandText = "SELECT COUNT(ID) FROM " + MusikDateien + " WHERE " + Tree1.SelectedNode.Tag
        FilGrd_Querys.Add(Cmd1.CommandText)

        Try
            Reader1 = Cmd1.ExecuteReader
        Catch ex As Exception
            Con1.Close()
            Con1.Dispose()
            GoTo FillGrid_Ende
        End Try

        ' If the value cannot be converted, AnzEintraegeGefunden stays 0. In that case no progress
        ' panel is shown and ClearGrid receives 0.
        Reader1.Read()
        Try
            AnzEintraegeGefunden = Val(Reader1(0))
        Catch ex As Exception
        End Try

        Reader1.Close()

        '-------------------------------------------------------
        If AnzEintraegeGefunden > 2000 Then
            Me.ProgressBar2.Value = 0
            ProgressBar2.Text = ""
            Me.LabelX12.Text = LangTxt(1918) & " <b>" & _
                Format(AnzEintraegeGefunden, "##############0") & "</b> " & LangTxt(1919)
            Me.Panel_LangeListeLaden.Location = New Point(Me.Width / 6, Me.Height / 6)
            Me.Panel_LangeListeLaden.Visible = True
            ' The read loop treats this button becoming disabled as a cancel request. It is
            ' enabled here, and again at FillGrid_Ende, so that a later run does not start out
            ' already cancelled.
            Me.btn_ListeLadenAbbrechen.Enabled = True
            My.Application.DoEvents()
        End If

        ' Above 15000 rows, the flag is released only for the duration of the
        ' SpeicherbedarfMinimieren call and then set again.
        If AnzEintraegeGefunden > 15000 Then
            tmp_KeinRAMfreeup = False
            GBFunc.SpeicherbedarfMinimieren(False)
            tmp_KeinRAMfreeup = True
        End If

        '-------------------------------------------------------
        ' Tabelle leeren

        With Me.Grid1
            ' BeginUpdate suspends repainting. Both the catch block and the normal end call
            ' EndUpdate and switch DrawMode back to OwnerDraw, so any new exit inside this With
            ' block must do the same.
            .BeginUpdate()
            .DoubleBuffer = True
            .DrawMode = DrawModeEnum.Normal

            ClearGrid(AnzEintraegeGefunden)

            ' STYLE anlegen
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
                .Display = DisplayEnum.ImageOnly
                .ImageAlign = ImageAlignEnum.CenterCenter
            End With

            Dim CSkeinArtistTitle As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("KEINArtistTitle")
            With CSkeinArtistTitle
                .Font = New Font(Me.Font, FontStyle.Italic)
                .ForeColor = Color.Gray
            End With

            Dim CSTitle As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("Titel")
            With CSTitle
                .Display = DisplayEnum.Stack
                .TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                .ImageAlign = ImageAlignEnum.LeftCenter
                .ImageSpacing = 2
            End With

            ' Sterne-Img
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

            '-------------------------------------------------------

            If .Rows.Count > 1 Then

                ' Cover
                Dim Rng_Cover As CellRange = .GetCellRange(1, 0, .Rows.Count - 1, 0)
                With Rng_Cover
                    .Style = CSnurImage
                End With

                ' HDD
                Dim Rng_HDD As CellRange = .GetCellRange(1, 1, .Rows.Count - 1, 1)
                With Rng_HDD
                    .Style = CSnurImage
                End With

                ' Wertung
                Dim Rng_Wertung As CellRange = .GetCellRange(1, 2, .Rows.Count - 1, 2)
                With Rng_Wertung
                    .Style = CSnurImage
                End With


                ' Titel
                Dim Rng_Titel As CellRange = .GetCellRange(1, 5, .Rows.Count - 1, 5)
                With Rng_Titel
                    .Style = CSTitle
                End With

                ' Duration
                Dim Rng_Duration As CellRange = .GetCellRange(1, 6, .Rows.Count - 1, 6)
                With Rng_Duration
                    .Style = CSrechtbuendig
                End With

                ' Track
                Dim Rng_Track As CellRange = .GetCellRange(1, 7, .Rows.Count - 1, 7)
                With Rng_Track
                    .Style = CSrechtbuendig
                End With

                ' Jahr
                Dim Rng_Jahr As CellRange = .GetCellRange(1, 9, .Rows.Count - 1, 9)
                With Rng_Jahr
                    .Style = CSrechtbuendig
                End With

                ' Lyric
                Dim Rng_Lyric As CellRange = .GetCellRange(1, 10, .Rows.Count - 1, 10)
                With Rng_Lyric
                    .Style = CSLyricNote
                End With

                ' Bitrate
                Dim Rng_Bitrate As CellRange = .GetCellRange(1, 11, .Rows.Count - 1, 11)
                With Rng_Bitrate
                    .Style = CSrechtbuendig
                End With

                ' BPM
                Dim Rng_BPM As CellRange = .GetCellRange(1, 12, .Rows.Count - 1, 12)
                With Rng_BPM
                    .Style = CSrechtbuendig
                End With

                Dim Rng_Groesse As CellRange = .GetCellRange(1, 14, .Rows.Count - 1, 14)
                With Rng_Groesse
                    .Style = CSrechtbuendig
                End With

                Dim Rng_AnzGehoert As CellRange = .GetCellRange(1, 15, .Rows.Count - 1, 15)
                With Rng_AnzGehoert
                    .Style = CSrechtbuendig
                End With

                Dim Rng_Kommentar As CellRange = .GetCellRange(1, 18, .Rows.Count - 1, 18)
                With Rng_Kommentar
                    .Style = CSLyricNote
                End With
            End If



            '-------------------------------------------------------
            '-------------------------------------------------------

            ' SORT
            Dim ASCDESC As String = " ASC"
            Dim ASCDESC_Sort1 As String = ""


            ' An empty SortErweitert selects the simple sort by SortCol with a header arrow.
            ' Otherwise the stored text is used verbatim as the ORDER BY clause.
            If CUsettings.Bibliothek.SortErweitert = "" Then
                Dim tmp_imgASC As System.Drawing.Image = My.Resources.Header_Sort_ASC
                Dim tmp_imgCol As Integer = 0
                If CUsettings.Bibliothek.SortDESC = True Then
                    tmp_imgASC = My.Resources.Header_Sort_DESC
                    ASCDESC = " DESC"
                End If

                ' Each settings key maps to a database column and to the grid column that shows
                ' the arrow. An unknown key falls back to Album in column 3 and writes "ALBUM"
                ' back into the settings.
                Select Case CUsettings.Bibliothek.SortCol
                    Case "WERTUNG" : ASCDESC_Sort1 = "Rating" : tmp_imgCol = 2
                    Case "INTERPRET" : ASCDESC_Sort1 = "SortArtist" : tmp_imgCol = 4
                    Case "TITEL" : ASCDESC_Sort1 = "Title" : tmp_imgCol = 5
                    Case "DAUER" : ASCDESC_Sort1 = "Duration" : tmp_imgCol = 6
                    Case "TRACK" : ASCDESC_Sort1 = "Track" : tmp_imgCol = 7
                    Case "GENRE" : ASCDESC_Sort1 = "Genre" : tmp_imgCol = 8
                    Case "JAHR" : ASCDESC_Sort1 = "Jahr" : tmp_imgCol = 9
                    Case "LYRIC" : ASCDESC_Sort1 = "Lyric" : tmp_imgCol = 10
                    Case "BITRATE" : ASCDESC_Sort1 = "Bitrate" : tmp_imgCol = 11
                    Case "BPM" : ASCDESC_Sort1 = "BPM" : tmp_imgCol = 12
                    Case "TYP" : ASCDESC_Sort1 = "FileType" : tmp_imgCol = 13
                    Case "GROESSE" : ASCDESC_Sort1 = "FileSize" : tmp_imgCol = 14
                    Case "ANZGEHOERT" : ASCDESC_Sort1 = "PlayCount" : tmp_imgCol = 15
                    Case "ZULGEHOERT" : ASCDESC_Sort1 = "LastPlay" : tmp_imgCol = 16
                    Case "HINZUAM" : ASCDESC_Sort1 = "AddDate" : tmp_imgCol = 17
                    Case "KOMMENTAR" : ASCDESC_Sort1 = "Comment" : tmp_imgCol = 18
                    Case "KOMPONIST" : ASCDESC_Sort1 = "Komponist" : tmp_imgCol = 19
                    Case "DIRIGENT" : ASCDESC_Sort1 = "Dirigent" : tmp_imgCol = 20
                    Case "ORCHESTER" : ASCDESC_Sort1 = "Orchester" : tmp_imgCol = 21
                    Case Else
                        ASCDESC_Sort1 = "Album" : tmp_imgCol = 3
                        CUsettings.Bibliothek.SortCol = "ALBUM"
                End Select

                ' SORT Pfeil anzeigen
                For x As Integer = 0 To .Cols.Count - 1
                    If x = tmp_imgCol Then
                        .SetCellImage(0, x, tmp_imgASC)
                    Else
                        .SetCellImage(0, x, Nothing)
                    End If
                Next

                btn_SortErweitert.Checked = False

            Else
                ' Sortierung Erweitert
                btn_SortErweitert.Checked = True
                ' The direction is left empty, so the stored extended sort text follows ORDER BY
                ' unchanged.
                ASCDESC = ""
                ASCDESC_Sort1 = CUsettings.Bibliothek.SortErweitert
                For x As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, x, Nothing)
                Next
            End If

            Dim RowCount As Integer = 0

            ' Duplicate mode ignores the sort settings and orders by ID, so that the list stays in
            ' the order of tmp_Doppelte. Extended sort is disabled and all header arrows are
            ' cleared.
            If isTrans Then

                btn_SortErweitert.Checked = False
                btn_SortErweitert.Enabled = False

                Cmd1.CommandText = "SELECT * FROM " + MusikDateien + " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY ID ASC"
                FilGrd_Querys.Add(Cmd1.CommandText)
                For x As Integer = 0 To .Cols.Count - 1
                    .SetCellImage(0, x, Nothing)
                Next

                RibbonBar_DoppelteTitel.Visible = True

            Else

                RibbonBar_DoppelteTitel.Visible = False

                btn_SortErweitert.Enabled = True
                Cmd1.CommandText = "SELECT * FROM " + MusikDateien + " WHERE " + Tree1.SelectedNode.Tag + " ORDER BY " + ASCDESC_Sort1 + ASCDESC
                FilGrd_Querys.Add(Cmd1.CommandText)

            End If

            ' A stored minimum of 0 is raised to 999999, so that the first positive row duration
            ' measured replaces it.
            If CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Min = 0 Then CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Min = 999999

            ' One Try covers executing the reader and the whole read loop. On any failure, the
            ' reader and connection are closed and drawing is restored, and the code jumps to the
            ' exit, which skips the cleanup of the duplicate table and the grouping.
            Try
            Reader1 = Cmd1.ExecuteReader
            Do While Reader1.Read()

                If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                    CUsettings.PerformanceIndex.Begin_Biblio_EineZeile = WP.TimeDouble
                End If


                Dim Source As String = ""
                Dim istFehlerhaft As Boolean = False
                Dim InfosFehlen As Boolean = False


                Dim Rating As Integer = 0
                Dim Album As String = ""
                Dim Artist As String = ""
                Dim FileID As String = ""
                Dim Title As String = ""
                Dim FileType As String = ""
                Dim Farbe As Double = 0

                Dim LastPlay As Double = 0, LyTmr1 As Double = 0, LyTmr2 As Double = 0, AddDate As Double = 0


                Dim Duration As Double = 0
                Dim BPM As Single = 0
                Dim Komponist As String = "", Dirigent As String = "", Orchester As String = ""

                Dim FileSize As Double = 0
                Dim Jahr As Double = 0
                Dim Bitrate As Integer = 0
                Dim Lyric As String = ""
                Dim Comment As String = ""

                Dim Track As Integer = 0
                Dim PlayCount As Integer = 0
                Dim Genre As String = ""


                ' Each column is read in its own Try. A missing column, a NULL value, or a failed
                ' conversion leaves that field at its default instead of dropping the row. A NULL
                ' Artist, for example, makes GetString throw, and Artist stays "". Text values
                ' pass through Restore_Sonderzeichen.
                Try
                    Farbe = Reader1.GetValue(Reader1.GetOrdinal("Farbe"))
                Catch ex As Exception
                End Try

                Try
                    Source = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Source")))
                Catch ex As Exception
                End Try

                Try
                    FileType = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("FileType")))
                Catch ex As Exception
                End Try

                Try
                    FileSize = Reader1.GetValue(Reader1.GetOrdinal("FileSize"))
                Catch ex As Exception
                End Try

                Try
                    Duration = Reader1.GetValue(Reader1.GetOrdinal("Duration"))
                Catch ex As Exception
                End Try

                Try
                    Bitrate = Reader1.GetValue(Reader1.GetOrdinal("BitRate"))
                Catch ex As Exception
                End Try

                Try
                    Album = Restore_Sonderzeichen(CStr(Reader1.GetString(Reader1.GetOrdinal("Album"))))
                Catch ex As Exception
                End Try

                Try
                    Artist = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Artist")))
                Catch ex As Exception
                End Try

                Try
                    Title = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Title")))
                Catch ex As Exception
                End Try


                Try
                    Track = Reader1.GetValue(Reader1.GetOrdinal("Track"))
                Catch ex As Exception
                End Try

                Try
                    Jahr = Reader1.GetValue(Reader1.GetOrdinal("Jahr"))
                Catch ex As Exception
                End Try

                Try
                    Comment = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Comment")))
                Catch ex As Exception
                End Try

                Try
                    Genre = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Genre")))
                Catch ex As Exception
                End Try

                Try
                    Lyric = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Lyric")))
                Catch ex As Exception
                End Try

                ' istFehlerhaft is driven by the WichtigeInfosFehlen column, not by the
                ' istFehlerhaft column. It selects the warning icon, while InfosFehlen selects the
                ' info icon.
                Try
                    If Reader1.GetValue(Reader1.GetOrdinal("WichtigeInfosFehlen")) <> 0 Then
                        istFehlerhaft = True
                    End If
                Catch ex As Exception
                End Try

                Try
                    If Reader1.GetValue(Reader1.GetOrdinal("InfosFehlen")) <> 0 Then
                        InfosFehlen = True
                    End If
                Catch ex As Exception
                End Try


                Try
                    PlayCount = Reader1.GetValue(Reader1.GetOrdinal("PlayCount"))
                Catch ex As Exception
                End Try

                Try
                    LastPlay = Reader1.GetValue(Reader1.GetOrdinal("LastPlay"))
                Catch ex As Exception
                End Try


                Try
                    Rating = Reader1.GetValue(Reader1.GetOrdinal("Rating"))
                Catch ex As Exception
                End Try

                Try
                    AddDate = Reader1.GetValue(Reader1.GetOrdinal("AddDate"))
                Catch ex As Exception
                End Try


                Try
                    LyTmr1 = Reader1.GetValue(Reader1.GetOrdinal("LyTmr1"))
                Catch ex As Exception
                End Try

                Try
                    LyTmr2 = Reader1.GetValue(Reader1.GetOrdinal("LyTmr2"))
                Catch ex As Exception
                End Try


                Try
                    BPM = Reader1.GetValue(Reader1.GetOrdinal("BPM"))
                Catch ex As Exception
                End Try

                Try
                    FileID = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("FileID")))
                Catch ex As Exception
                End Try


                Try
                    Komponist = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Komponist")))
                Catch ex As Exception
                End Try

                Try
                    Dirigent = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Dirigent")))
                Catch ex As Exception
                End Try

                Try
                    Orchester = Restore_Sonderzeichen(Reader1.GetString(Reader1.GetOrdinal("Orchester")))
                Catch ex As Exception

                End Try


                ' RowCount is 1-based to match grid rows below the header. When ClearGrid has
                ' prepared fewer rows than are being read, the row count is raised by one each
                ' time.
                RowCount = RowCount + 1
                If RowCount > .Rows.Count - 1 Then .Rows.Count = RowCount + 1

                ' User data keeps raw values behind the displayed text: column 0 holds the file
                ' path, 1 the FileID, 2 the Rating, 4 the unmarked Artist, 5 Farbe, 6 the raw
                ' Duration, and 10 the two LyTmr values joined by "|".
                .SetUserData(RowCount, 0, Source)

                ' Notebook-Img
                If RowCount < MaxRowWithImagesInFlexgrid Then

                    If istFehlerhaft = True Then
                        .SetCellImage(RowCount, 0, My.Resources.Achtung_16)

                    ElseIf InfosFehlen = True Then
                        Try
                            .SetCellImage(RowCount, 0, My.Resources.Info_16)
                        Catch ex As Exception
                        End Try
                    End If

                End If

                '-------------------------------------------------------
                If CUsettings.Bibliothek.SofortFileExist = True And AnzEintraegeGefunden < MaxRowWithImagesInFlexgrid Then
                    ' Datei prüfen AN

                    If IO.File.Exists(Source) = True Then
                        If RowCount < MaxRowWithImagesInFlexgrid Then
                            ' HDD-Img

                            Select Case FileType
                                ' Icon by file type: "wma", "aac"/"mp4"/"m4a", and "ogg"/"flac"
                                ' have their own icons, and any other type gets the MP3 icon.
                                Case "wma" : .SetCellImage(RowCount, 1, My.Resources.Windows_Media_Player_16)
                                Case "aac", "mp4", "m4a" : .SetCellImage(RowCount, 1, My.Resources.iTunes_16)
                                Case "ogg", "flac" : .SetCellImage(RowCount, 1, My.Resources.Ogg_16)
                                Case Else : .SetCellImage(RowCount, 1, My.Resources.MP3_Datei_16)
                            End Select

                        End If

                    Else
                        .SetCellImage(RowCount, 1, My.Resources.BrokenLink_16)
                    End If

                ElseIf RowCount < MaxRowWithImagesInFlexgrid Then
                    ' HDD-Img

                    Select Case FileType
                        Case "wma" : .SetCellImage(RowCount, 1, My.Resources.Windows_Media_Player_16)
                        Case "aac", "mp4", "m4a" : .SetCellImage(RowCount, 1, My.Resources.iTunes_16)
                        Case "ogg", "flac" : .SetCellImage(RowCount, 1, My.Resources.Ogg_16)
                        Case Else : .SetCellImage(RowCount, 1, My.Resources.MP3_Datei_16)
                    End Select

                End If


                '-------------------------------------------------------
                .SetUserData(RowCount, 1, FileID)

                '-------------------------------------------------------


                .SetUserData(RowCount, 2, Rating)
                .SetUserData(RowCount, 5, Format(Farbe, "#0"))

                ' Wertungbilder im Flexg anzeigen
                If RowCount < MaxRowWithImagesInFlexgrid Then
                    Try
                        ' A Rating outside 0 to 11 makes the array access throw. The error is
                        ' swallowed, and the cell shows no star image.
                        .SetCellImage(RowCount, 2, imgW(Rating))
                    Catch ex As Exception
                    End Try
                End If

                .SetData(RowCount, 3, Album)

                '--------------------------------------------------
                If CUsettings.SortIndex_NICHT_Kennzeichnen = False Then

                    ' Sort-Index
                    Dim SortFile_Artist As String = WP.SortierIndex_fuer_Artist(Artist)
                    If Artist = SortFile_Artist Then
                        ' kein Update notwendig
                        .SetData(RowCount, 4, Artist)

                    Else
                        ' Update notwendig
                        Dim tmp1() As String = Split(SortFile_Artist, ",")
                        tmp1(0) = Trim(tmp1(0))
                        Dim tmp2 As String = ""
                        ' Parts shorter than two characters are bolded whole, because the
                        ' first-letter form would have no remainder after the first letter.
                        If CUsettings.SortIndex_nurErsterBuchstabe = False Or Len(tmp1(0)) < 2 Then
                            tmp2 = Replace(Artist, tmp1(0), "<b>" & tmp1(0) & "</b>")
                        Else
                            tmp2 = Replace(Artist, tmp1(0), "<b>" & Microsoft.VisualBasic.Left(tmp1(0), 1) & "</b>" & Microsoft.VisualBasic.Right(tmp1(0), Len(tmp1(0)) - 1))
                        End If

                        .SetData(RowCount, 4, tmp2, True)
                    End If

                Else
                    .SetData(RowCount, 4, Artist)

                End If


                ' The unmarked artist is kept in user data, because the displayed text may contain
                ' <b> markup.
                .SetUserData(RowCount, 4, Artist)
                .SetData(RowCount, 5, Title)


                ' When both Artist and Title are blank, the artist cell shows the file name
                ' instead, and columns 4 and 5 are shown in grey italics.
                If Trim(Artist) = "" And Trim(Title) = "" Then
                    .SetData(RowCount, 4, GBFF.FilenameOnly(Source, False))
                    Dim tmp_Rng As CellRange = .GetCellRange(RowCount, 4, RowCount, 5)
                    With tmp_Rng
                        .Style = CSkeinArtistTitle
                    End With
                End If

                ' The cell shows Duration converted from milliseconds to minutes and seconds,
                ' while user data keeps the raw number for later use.
                .SetData(RowCount, 6, MilliSekunden_zu_MinutenSekundenString(Duration))
                .SetUserData(RowCount, 6, Format(Duration, "#################0"))
                ' With the "#" patterns, a value of 0 formats as an empty string, so a zero Track,
                ' Year, Bitrate or PlayCount leaves its cell blank.
                .SetData(RowCount, 7, Format(Track, "############"))
                .SetData(RowCount, 8, Genre)
                .SetData(RowCount, 9, Format(Jahr, "####"))
                .SetData(RowCount, 10, Lyric)
                .SetUserData(RowCount, 10, Format(LyTmr1, "############0") & "|" & Format(LyTmr2, "#0"))

                .SetData(RowCount, 11, Format(Bitrate, "############"))
                ' A negative BPM is shown as "-". Otherwise up to two decimals are shown, so 120.5
                ' appears as "120.5", and 0 leaves the cell blank.
                If BPM < 0 Then
                    .SetData(RowCount, 12, "-")
                Else
                    .SetData(RowCount, 12, Format(BPM, "############.##"))
                End If
                .SetData(RowCount, 13, FileType)
                .SetData(RowCount, 14, FormatiertGroesse(FileSize, "#"))

                .SetData(RowCount, 15, Format(PlayCount, "############"))
                ' Serial dates are shown only above 25000, so the default of 0 leaves the cell
                ' empty.
                If LastPlay > 25000 Then
                    .SetData(RowCount, 16, Format(GBFunc.SerialToDate(LastPlay), "d"))
                End If

                If AddDate > 25000 Then
                    .SetData(RowCount, 17, Format(GBFunc.SerialToDate(AddDate), "d"))
                End If
                .SetData(RowCount, 18, Comment)
                .SetData(RowCount, 19, Komponist)
                .SetData(RowCount, 20, Dirigent)
                .SetData(RowCount, 21, Orchester)


                ' In duplicate mode, column 0 holds the "artist - title" key. Subtotal later
                ' groups on this column, so rows with the same key end up in one group.
                If isTrans Then
                    .SetData(RowCount, 0, StrAufbereitDoppelte(Artist, True, isTrans2) & " - " & StrAufbereitDoppelte(Title, True, isTrans2))
                End If

                ' Progress is refreshed at most about every 0.33 seconds, since the day difference
                ' is converted to seconds. For example, 1500 of 6000 rows gives 25 percent. The
                ' bar only moves forward, and DoEvents lets a cancel click be processed.
                If AnzEintraegeGefunden > 2000 Then
                    If (Now.ToOADate - StartTime) * 24 * 60 * 60 >= 0.33 Then
                        StartTime = Now.ToOADate

                        Dim PercentFertig As Integer = (RowCount / AnzEintraegeGefunden) * 100
                        If PercentFertig > ProgressBar2.Value Then
                            ProgressBar2.Text = Format(RowCount, "##############0") & _
                                " / " & Format(AnzEintraegeGefunden, "###########0")

                            ProgressBar2.Value = PercentFertig
                            ProgressBar2.Refresh()
                        End If

                        Try
                            My.Application.DoEvents()
                        Catch ex As Exception
                        End Try
                    End If
                End If


                ' On cancel, the grid is cut back to the rows read so far before leaving the loop.
                If Me.btn_ListeLadenAbbrechen.Enabled = False Then
                    .Rows.Count = RowCount + 1
                    Exit Do
                End If

                ' Per-row timing updates the running minimum and maximum and appends each duration
                ' to a list. Once the list exceeds 999999 entries, the oldest entries are removed.
                If CUsettings.PerformanceIndex.DisablePerformanceCounter = False Then
                    CUsettings.PerformanceIndex.Biblio_EineZeileDuration = WP.TimeDouble - CUsettings.PerformanceIndex.Begin_Biblio_EineZeile
                    If CUsettings.PerformanceIndex.Biblio_EineZeileDuration > 0 Then
                        If CUsettings.PerformanceIndex.Biblio_EineZeileDuration > CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Max Then
                            CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Max = CUsettings.PerformanceIndex.Biblio_EineZeileDuration
                        End If
                        If CUsettings.PerformanceIndex.Biblio_EineZeileDuration < CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Min Then
                            CUsettings.PerformanceIndex.Biblio_EineZeileDuration_Min = CUsettings.PerformanceIndex.Biblio_EineZeileDuration
                        End If

                        If CUsettings.PerformanceIndex.Biblio_EineZeileData Is Nothing Then
                            CUsettings.PerformanceIndex.Biblio_EineZeileData = New ArrayList
                        End If

                        Do While CUsettings.PerformanceIndex.Biblio_EineZeileData.Count > 999999
                            CUsettings.PerformanceIndex.Biblio_EineZeileData.RemoveAt(0)
                        Loop

                        CUsettings.PerformanceIndex.Biblio_EineZeileData.Add(Format(CUsettings.PerformanceIndex.Biblio_EineZeileDuration, "#################0"))
                    End If
                End If


            Loop
            Catch ex As Exception
                If Reader1 IsNot Nothing Then Reader1.Close()
                Con1.Close()
                Con1.Dispose()
                .EndUpdate()
                .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
                GoTo FillGrid_Ende
            End Try

            Reader1.Close()

            ' tmp_Doppelte is emptied once its rows are in the grid, so the next duplicate search
            ' starts from an empty table. A failed delete is ignored.
            If isTrans Then
                Cmd1.CommandText = "DELETE FROM tmp_Doppelte"
                FilGrd_Querys.Add(Cmd1.CommandText)
                Try
                    Cmd1.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            End If


            Con1.Close()
            Con1.Dispose()


            ' Grouping inserts subtotal rows, grouped on column 0, as collapsible tree nodes drawn
            ' in column 0. AggregateEnum.Clear first removes subtotal rows left from an earlier
            ' run.
            If isTrans Then
                ' Gruppen

                With .Styles(CellStyleEnum.Subtotal0)
                    .BackColor = Me.Grid1.Styles.Normal.BackColor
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


                Dim tmp_Row As Integer

                ' Each group row takes its caption from the row directly below it, which is the
                ' group's first member, as plain "artist - title" with the <b> tags removed. If
                ' reading that row fails, the caption produced by "{0}" stays.
                For tmp_Row = 1 To .Rows.Count - 1
                    If .Rows(tmp_Row).IsNode = True Then
                        Dim tmp As String = ""

                        Try
                            tmp = .GetData(tmp_Row + 1, 4) + " - " + .GetData(tmp_Row + 1, 5)
                        Catch ex As Exception
                        End Try

                        tmp = Replace(tmp, "<b>", "")
                        tmp = Replace(tmp, "</b>", "")

                        If tmp <> "" Then .SetData(tmp_Row, 0, tmp)
                    End If

                Next



            End If

            MoveColsUserSetting()

            ' Column 0 is made wider in duplicate mode, to make room for the tree symbols next to
            ' the group caption.
            If isTrans Then
                .Cols(0).Width = 32
            Else
                .Cols(0).Width = 18
            End If
            .Cols(1).Width = 18


            ' The previously selected row is selected again if it still exists, and failures are
            ' ignored. The ID3 panel is enabled only when a row ends up selected.
            If Bib_SelectedRow > 0 Then
                Try
                    .Select(Bib_SelectedRow, 0, Bib_SelectedRow, .Cols.Count - 1, True)
                Catch ex As Exception
                End Try
            End If
            Me.ExpandablePanel_ID3Tag.Enabled = (.Rows.Selected.Count > 0)


            ' In a grouped list, only non-node rows are counted. For example, three groups of two
            ' give Rows.Count 10 and a count of 6. In a flat list, the count is Rows.Count minus
            ' the header row.
            If .Rows.Count > 1 Then
                If .Rows(1).IsNode = False Then
                    Me.lbl_Info1.Text = Format(.Rows.Count - 1, "##############0") & " " & LangTxt(1920)
                Else
                    Dim tmp As Integer = 0
                    For tmp_Row As Integer = 1 To .Rows.Count - 1
                        If .Rows(tmp_Row).IsNode = False Then tmp = tmp + 1
                    Next

                    Me.lbl_Info1.Text = Format(tmp, "##############0") & " " & LangTxt(1920)
                End If

            Else
                Me.lbl_Info1.Text = LangTxt(1921)
            End If
            Me.lbl_Info2.Text = ""

            .Col = 0
            .Row = 0

            .EndUpdate()
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw

        End With

' Common exit for every path. It restores the controls, hides the progress panel, and re-enables
' the cancel button, which doubles as the cancel flag.
FillGrid_Ende:
        Me.Panel_Top.Enabled = True
        Me.Panel_Filter.Enabled = True
        Me.Panel_Player.Enabled = True
        Me.Grid1.Enabled = True

        Me.RibbonBar_Equalizer.Enabled = True
        Me.RibbonBar_MusikHinzu.Enabled = True
        Me.RibbonBar_Ansicht.Enabled = True
        Me.RibbonBar_DoppelteTitel.Enabled = True
        Me.RibbonBar_TitelKopieNach.Enabled = True
        Me.RibbonBar_Bearbeiten.Enabled = True
        Me.RibbonBarMergeContainer1.Enabled = True

        Me.Panel_LangeListeLaden.Visible = False
        Me.btn_ListeLadenAbbrechen.Enabled = True
        Me.ProgressBar2.Value = 0
        ProgressBar2.Text = ""


        ' The header row is deselected and the first data row selected across all columns. TopRow
        ' 0 then scrolls the list back to the top.
        Try
            Grid1.Rows(0).Selected = False
        Catch ex As Exception
        End Try
        If Grid1.Rows.Count > 1 Then
            Grid1.Select(1, Grid1.Cols.Count - 1, 1, 0, True)

            Try : Grid1.Row = 1 : Catch ex As Exception : End Try
            Try : Grid1.Col = 0 : Catch ex As Exception : End Try
        End If
        Grid1.TopRow = 0

        ' The re-entry flag is cleared only after the grid and controls have been restored.
        isFillGrid = False
        checkCellImages()

        ' Saving the list is offered only when at least one row below the header exists.
        btn_ListeSpeichern.Enabled = (Grid1.Rows.Count > 1)
        tmr_GridSelChange.Enabled = True

        Me.Cursor = Cursors.Default
        tmp_KeinRAMfreeup = False
    End Sub

#End Region



End Class
