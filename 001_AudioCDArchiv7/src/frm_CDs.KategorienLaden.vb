' Builds or refreshes the category tree Tree_Kategorien. The tree has fixed roots for categories,
' filters, ratings 0 to 11, years and genres, and each selectable node carries a filter condition
' on CDS columns in its TagString. A full load clears the tree and rebuilds every root, reading
' user categories from the Kategorien table; in that load, categories whose parent never turns up
' are removed from the database and their CDs moved to KATEOHNE. With
' nur_Fehlende_GenreJahr_Nachladen set, only years and genres not yet in the tree are added, and a
' missing year or genre root forces a jump back to a full load. At the end the "Name|TagString"
' pairs of the filter, genre, rating and year leaves are collected into ZaehlerCDs_ToDo, the start
' selection is chosen and KategorienArrayNeuAufbauen runs.
Imports System
Imports System.IO.File
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports System.Text
Imports VB = Microsoft.VisualBasic
Imports GB_Helper
Imports WP_Module1
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree

Partial Public Class frm_CDs
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Kategorien/FilterList
  ''' </summary>
  ''' <remarks>
  ''' -KateID
  ''' -Name
  ''' -SortString
  '''  -Kategorien
  '''    -Alle CDs
  '''    -Ohne Kategorie
  '''    -Benutzerkategorien
  '''  -Filter
  '''  -Wertung
  '''    -0 bis 11
  '''  -Jahr
  '''     -XXXX
  '''  -Genre
  '''     -XXXXX
  ''' </remarks>
  Public Sub Kategorien_Laden(Optional ByVal nur_Fehlende_GenreJahr_Nachladen As Boolean = False)

    ' Reentrancy guard: a second call while a load is running returns at once. The flag is cleared
    ' at the end of the method, or in the Catch before an exception is rethrown, so a failed load
    ' does not block later calls.
    If isKateLaden Then
      Exit Sub
    Else
      isKateLaden = True
    End If

' Jump target for the fallback to a full load. The guard flag was set above this label, so the
' restarted round is not stopped by it.
NeueRunde:

    'TotalCDs-Count
    Dim XDateTemp As New ArrayList
    ' Both lists are created again on each round, so a restart after GoTo does not keep years or
    ' genres from the first attempt.
    Dim XGenreTemp As New ArrayList

    'Wenn Nodes von vorher schon gespeichert!
    If CUsettings.CDs.CollapsedKates Is Nothing Then
      ' CollapsedKates holds the names of root nodes that stay collapsed. A root is expanded only
      ' when its name is not in this list.
      CUsettings.CDs.CollapsedKates = New ArrayList
    End If

    ' Declared outside the With block because it is needed after the tree is built, as the
    ' fallback start selection. In partial mode it is looked up by its name KATEALLE instead.
    Dim RootAlleKategorien As New Node
    With Tree_Kategorien
      ' BeginUpdate suspends redrawing. Every path calls EndUpdate: at the end of the method,
      ' before each GoTo NeueRunde, and in the Catch.
      .BeginUpdate()
      Try
      Dim RootKategorien As New Node

      ' In a full load the tree is emptied and the Kategorien and Filter branches are rebuilt from
      ' scratch. In partial mode they are left as they are.
      If nur_Fehlende_GenreJahr_Nachladen = False Then

        .Nodes.Clear()
        .Columns.Clear()

        .Columns.Add(New ColumnHeader)
        .Columns.Add(New ColumnHeader)
        .Columns.Item(1).Width.Absolute = Spalte_Kate_Anzahl_Breite
        ' The name column takes the width left after the count column, the vertical scrollbar, 4
        ' pixels and the indent, so the count column fits. For example, a width of 250, a count
        ' column of 50, a scrollbar of 17 and an indent of 16 give 250-50-17-4-16 = 163.
        .Columns.Item(0).Width.Absolute = .Width - Spalte_Kate_Anzahl_Breite - SystemInformation.VerticalScrollBarWidth - 4 - .Indent

        'ELEMENT-Style-Definitionen
        With KateCS1
          ' KateCS1 styles the name cell (cell 0) left-aligned, and KateCS2 styles the count cell
          ' (cell 1) in italics and right-aligned. Every node below gets these two styles.
          .Font = New Font(SysScreenFontName, 9, FontStyle.Regular)
          .TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
          .WordWrap = False
          .PaddingLeft = 4
          .PaddingBottom = 1
          .PaddingTop = 1
        End With

        With KateCS2
          .Font = New Font(SysScreenFontName, 9, FontStyle.Italic)
          .TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
          .WordWrap = False
          .PaddingBottom = 1
          .PaddingTop = 1
        End With

        With KateCSDragHighlight
          .Font = New Font(SysScreenFontName, 9, FontStyle.Bold)
          .TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
          .WordWrap = False
          .BackgroundImage = My.Resources.DragDropHighlight
          .BackgroundImagePosition = eStyleBackgroundImage.Stretch
          .BorderColor = Drawing.Color.Navy
          .BorderWidth = 1
          .Border = DevComponents.DotNetBar.eStyleBorderType.Solid
          .PaddingLeft = 4
          .PaddingBottom = 3
          .PaddingTop = 2
        End With

        .GridColumnLines = False
        ' Headers and grid lines are hidden, so the two columns show as one row of name and count.
        .ColumnsVisible = False

        'Kategorien
        RootKategorien = New Node
        With RootKategorien
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          ' Root nodes get an empty count cell. Selectable nodes start with "(-)" in it.
          .Cells(0).Text = LangTxt(1471)
          .Cells(1).Text = ""
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          ' The name KATEROOT is the lookup key for this root. It is used in partial mode and as
          ' the parent of user categories whose ParentID is empty.
          .Name = "KATEROOT"
          Try
            ' The image is assigned inside a Try, so a missing resource does not stop the tree
            ' from being built.
            .Image = My.Resources.Kategorie_16
          Catch ex As Exception
          End Try
          .ContextMenu = mnu_Kategorien
        End With
        .Nodes.Add(RootKategorien)

        'Alle
        RootAlleKategorien = New Node
        With RootAlleKategorien
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1472)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "KATEALLE"
          ' TagString holds a condition on CDS columns. "ID<>0" matches every CD whose ID is not
          ' zero.
          .TagString = "ID<>0"
          Try
            .Image = My.Resources.Kategorie_16
          Catch ex As Exception
          End Try
          .ContextMenu = mnu_Kategorien
        End With
        RootKategorien.Nodes.Add(RootAlleKategorien)

        'Ohne
        Dim KeineKategorie As New Node
        With KeineKategorie
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1473)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "KATEOHNE"
          ' Matches CDs with an empty KateID or with the value KATEOHNE. KATEOHNE is also what CDs
          ' of removed orphan categories are set to further down.
          .TagString = "KateID='' OR KateID='KATEOHNE'"
          Try
            .Image = My.Resources.Kategorie_16
          Catch ex As Exception
          End Try
          .ContextMenu = mnu_Kategorien
        End With
        RootKategorien.Nodes.Add(KeineKategorie)

        If CUsettings.CDs.CollapsedKates.Contains(RootKategorien.Name) = False Then
          RootKategorien.Expanded = True
        End If

      Else
        'Root suchen
        RootKategorien = Tree_Kategorien.FindNodeByName("KATEROOT")
        RootAlleKategorien = Tree_Kategorien.FindNodeByName("KATEALLE")
      End If

      '-----------------------------
      'Alle User-Kategorien aus DB lesen und eintragen
      Dim OleDbConnection_KateLoad As New OleDb.OleDbConnection(oConnConStr)
      Dim OleDbCommand_KateLoad As New OleDb.OleDbCommand
      OleDbCommand_KateLoad.Connection = OleDbConnection_KateLoad
      Dim OleDbReader_KateLoad As OleDb.OleDbDataReader = Nothing
      Try
      OleDbConnection_KateLoad.Open()

      If nur_Fehlende_GenreJahr_Nachladen = False Then

        Dim RefreshDB As Boolean = False
        Dim NodesGeladen As New ArrayList
        ' RefreshDB marks a pass in which some category's parent was not found. NodesGeladen keeps
        ' a KateID from being added twice across passes. WhileRefresh counts the passes that
        ' needed a repeat.
        Dim WhileRefresh As Integer = 0

        Dim GelöschteKategorienKatIDs As New ArrayList
        ' Rows come ordered by name, so a child can arrive before its parent. Such a child is
        ' skipped and the whole table is read again on the next pass, until a pass finds every
        ' parent. WhileRefresh rises by one per incomplete pass and the loop ends once it exceeds
        ' 64, so there are at most 65 passes.
        Do
          ' The list is reset on each pass. After the loop it is empty if the last pass was
          ' complete. If the pass limit was reached, it holds only the IDs whose parent was still
          ' missing on the final pass, meaning parents that never load, together with their
          ' descendants.
          GelöschteKategorienKatIDs = New ArrayList
          RefreshDB = False
          OleDbCommand_KateLoad.CommandText = "SELECT KateID, ParentID, KateName FROM Kategorien ORDER BY KateName ASC"
          OleDbReader_KateLoad = OleDbCommand_KateLoad.ExecuteReader()
          Do While OleDbReader_KateLoad.Read = True

            Dim KarteID As String = OleDbReader_KateLoad.GetString(OleDbReader_KateLoad.GetOrdinal("KateID"))
            Dim ParentID As String = OleDbReader_KateLoad.GetString(OleDbReader_KateLoad.GetOrdinal("ParentID"))
            ' The stored category name is passed through Restore_Sonderzeichen before it is shown.
            Dim KarteName As String = Restore_Sonderzeichen(OleDbReader_KateLoad.GetString(OleDbReader_KateLoad.GetOrdinal("KateName")))

            Dim kNode As New Node
            With kNode
              .Cells.Add(New Cell)
              .Cells.Add(New Cell)
              .Cells(0).Text = KarteName
              .Cells(1).Text = "(-)"
              .Cells(0).StyleNormal = KateCS1
              .Cells(1).StyleNormal = KateCS2
              ' The node's Name is the KateID. Children find their parent by it through
              ' FindNodeByName(ParentID), and the saved SelKateID is matched against it.
              .Name = KarteID
              .TagString = "KateID='" & KarteID & "'"
              Try
                .Image = My.Resources.Kategorie_16
              Catch ex As Exception
              End Try
              .ContextMenu = mnu_Kategorien
            End With

            ' An empty ParentID means a top-level user category, placed under the Kategorien root.
            If ParentID = "" Then ParentID = "KATEROOT"

            Dim KateParentNode As Node = Nothing
            Try
              ' If the lookup fails, the result is treated the same as a missing parent.
              KateParentNode = Tree_Kategorien.FindNodeByName(ParentID)
            Catch ex As Exception
            End Try

            If KateParentNode Is Nothing Then

              ' The node is not added in this branch. It is only recorded for a repeat pass and,
              ' if it is still missing at the end, for deletion.
              KateParentNode = RootKategorien
              RefreshDB = True 'Es muss ein Top Down durchlauf ausgeführt werden!
              GelöschteKategorienKatIDs.Add(KarteID)

            Else
              'Eintragen!

              If NodesGeladen.Contains(kNode.Name) = False Then
                ' The parent's existing children are sorted before the new node is appended, so
                ' the new node sits at the end until the next insertion into the same parent sorts
                ' them again.
                KateParentNode.Nodes.Sort()
                KateParentNode.Nodes.Add(kNode)
                NodesGeladen.Add(kNode.Name)
              End If

            End If 'If KateParentNode Is Nothing Then

          Loop 'Do While OleDbReader_KateLoad.Read = True
          ' The reader must be closed before the same command can run the next query.
          OleDbReader_KateLoad.Close()

          If RefreshDB = True Then

            WhileRefresh += 1

          Else

            Exit Do

          End If

        Loop Until WhileRefresh > 64
        'Nach 64 Resourcen aus DB lesen schleifen abbrechen!

        If GelöschteKategorienKatIDs.Count > 0 Then

          ' For each orphan, its CDs are first moved to KATEOHNE and then the category row is
          ' deleted. Each statement swallows its own error, so one failure does not stop the
          ' remaining IDs.
          For gk As Integer = 0 To GelöschteKategorienKatIDs.Count - 1

            Dim CurGelKatId As String = GelöschteKategorienKatIDs(gk)

            ' OleDb binds ? placeholders by position, so the parameter name "@KateID" plays no
            ' part in matching.
            OleDbCommand_KateLoad.CommandText = "UPDATE CDS SET KateID='KATEOHNE' WHERE KateID=?"
            OleDbCommand_KateLoad.Parameters.Clear()
            OleDbCommand_KateLoad.Parameters.AddWithValue("@KateID", CurGelKatId)
            Try
              OleDbCommand_KateLoad.ExecuteNonQuery()
            Catch ex As Exception
            End Try

            OleDbCommand_KateLoad.CommandText = "DELETE FROM Kategorien WHERE KateID=?"
            OleDbCommand_KateLoad.Parameters.Clear()
            OleDbCommand_KateLoad.Parameters.AddWithValue("@KateID", CurGelKatId)
            Try
              OleDbCommand_KateLoad.ExecuteNonQuery()
            Catch ex As Exception
            End Try

          Next
          ' Clears the parameters so the parameterless SELECT statements that follow do not carry
          ' one over.
          OleDbCommand_KateLoad.Parameters.Clear()

        End If

      End If 'If nur_Fehlende_GenreJahr_Nachladen = False Then

      '-----------------------------
      'Alle Jahre aus DB lesen und eintragen

      OleDbCommand_KateLoad.CommandText = "SELECT DISTINCT Jahr FROM CDS WHERE Jahr>0 ORDER BY Jahr ASC"
      ' The year and genre queries run in both modes. In partial mode these are the only database
      ' reads.
      OleDbReader_KateLoad = OleDbCommand_KateLoad.ExecuteReader()

      Do While OleDbReader_KateLoad.Read = True

        Dim CurJahr As Integer = 0
        Try
          ' The value is trimmed and converted to Integer. If conversion fails, CurJahr stays 0
          ' and the row is skipped by the check below.
          CurJahr = Trim(OleDbReader_KateLoad.GetValue(0))
        Catch ex As Exception
        End Try
        If CurJahr > 0 Then
          XDateTemp.Add(CurJahr)
        End If

      Loop 'Do While OleDbReader_KateLoad.Read = True
      OleDbReader_KateLoad.Close()

      '-----------------------------
      'Alle Genres Eintragen

      OleDbCommand_KateLoad.CommandText = "SELECT DISTINCT DGenre FROM CDS WHERE DGenre<>'' ORDER BY DGenre ASC"
      OleDbReader_KateLoad = OleDbCommand_KateLoad.ExecuteReader()

      Do While OleDbReader_KateLoad.Read = True

        Dim CurDGenre As String = ""
        Try
          ' Genres are shown in the same Restore_Sonderzeichen form as category names. A read
          ' error leaves an empty string, which is not added.
          CurDGenre = Restore_Sonderzeichen(OleDbReader_KateLoad.GetString(0))
        Catch ex As Exception
        End Try
        If CurDGenre <> "" Then
          XGenreTemp.Add(CurDGenre)
        End If

      Loop 'Do While OleDbReader_KateLoad.Read = True
      OleDbReader_KateLoad.Close()

      OleDbConnection_KateLoad.Close()
      OleDbConnection_KateLoad.Dispose()
      Catch ex As Exception
        ' On failure the open reader is closed and the connection disposed before rethrowing. The
        ' outer Catch then ends the update and clears the guard.
        If OleDbReader_KateLoad IsNot Nothing AndAlso Not OleDbReader_KateLoad.IsClosed Then OleDbReader_KateLoad.Close()
        OleDbConnection_KateLoad.Dispose()
        Throw
      End Try

      ' The values are sorted in memory, so the order of the year and genre nodes follows the
      ' values as converted here.
      XDateTemp.Sort()
      XGenreTemp.Sort()

      ' The Filter and Wertung branches are built only in a full load. They do not depend on
      ' database contents.
      If nur_Fehlende_GenreJahr_Nachladen = False Then

        'Filter
        Dim RootFilter As New Node
        With RootFilter
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1474)
          .Cells(1).Text = ""
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        .Nodes.Add(RootFilter)

        'Filter-Alle Audio CDs-Kategorie
        Dim KateFilter_Audio As New Node
        With KateFilter_Audio
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1475)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_AUDIO"
          ' Each filter leaf's TagString is a fixed condition on CDS columns. Here the istMP3Disk
          ' flag separates audio CDs (0) from MP3 CDs (1).
          .TagString = "istMP3Disk=0"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Audio)

        'Filter-Alle MP3 CDs-Kategorie
        Dim KateFilter_MP3 As New Node
        With KateFilter_MP3
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1476)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_MP3"
          .TagString = "istMP3Disk=1"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_MP3)

        'CDs mit Notizen
        Dim KateFilter_Notiz As New Node
        With KateFilter_Notiz
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1477)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_Notizen"
          .TagString = "TRIM(DNote)<>''"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Notiz)

        'CDs mit Titel gescannt
        Dim KateFilter_MitTitelscan As New Node
        With KateFilter_MitTitelscan
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1478)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_MITTITELSCAN"
          .TagString = "Titelscancount>0"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_MitTitelscan)

        'CDs unvollständig oder unbekannt
        Dim KateFilter_UnVollstTitelscan As New Node
        With KateFilter_UnVollstTitelscan
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1479)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_UNVOLLSTAENDIG"
          ' Matches every CD whose scanned title count differs from its track count, including CDs
          ' with no scan at all.
          .TagString = "Titelscancount<>TrackCount"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_UnVollstTitelscan)

        'CDs ohne Titel gescannt
        Dim KateFilter_OhneTitelscan As New Node
        With KateFilter_OhneTitelscan
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1480)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_OHNETITELSCAN"
          .TagString = "Titelscancount=0"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_OhneTitelscan)

        'CDs verliehen
        Dim KateFilter_Verliehen As New Node
        With KateFilter_Verliehen
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1481)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_VERLIEHEN"
          ' Requires both the lend flag and a stored lend date serial above 25000.
          .TagString = "istVerliehen=1 AND VerliehenDatum>25000"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Verliehen)

        'CDs in Ausleihe
        Dim KateFilter_Ausgeliehen As New Node
        With KateFilter_Ausgeliehen
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1482)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_AUSGELIEHEN"
          .TagString = "istAusgeliehen=1 AND AusgeliehenDatum>25000"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Ausgeliehen)

        'CDs in Ausleihe - Rückgabe überschritten
        Dim KateFilter_Rückgabe_Überschritten As New Node
        With KateFilter_Rückgabe_Überschritten
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1483)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_RUECKGABEUEBERSCHRITTEN"
          ' The current date serial is formatted into the condition as a fixed number when the
          ' node is built. For example, a serial of 45000 gives "ErwRueckgabe<45000 ...". The
          ' condition therefore does not move forward until the tree is rebuilt in a full load.
          .TagString = "(ErwRueckgabe<" & Format(DateToSerialNow(), "") & " AND ErwRueckgabe>25000 AND istVerliehen=1) OR (AusLeihRueckgabe<" & Format(DateToSerialNow(), "") & " AND AusLeihRueckgabe>25000 AND istAusgeliehen=1)"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Rückgabe_Überschritten)

        'Sampler
        Dim KateFilter_Sampler As New Node
        With KateFilter_Sampler
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1484)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_SAMPLER"
          .TagString = "DSampler=1"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Sampler)

        'Maxi
        Dim KateFilter_Maxi As New Node
        With KateFilter_Maxi
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1485)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_MAXI"
          .TagString = "istMaxi=1"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Maxi)

        'Wunschliste
        Dim KateFilter_Wunschliste As New Node
        With KateFilter_Wunschliste
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1486)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_WUNSCHLISTE"
          .TagString = "Wunschliste=1"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Wunschliste)

        'Im Besitz
        Dim KateFilter_Imbesitz As New Node
        With KateFilter_Imbesitz
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(1487)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "FILTER_IMBESITZ"
          .TagString = "imBesitz=1"
          Try
            .Image = My.Resources.Filter_16
          Catch ex As Exception
          End Try
        End With
        RootFilter.Nodes.Add(KateFilter_Imbesitz)

        If CUsettings.CDs.CollapsedKates.Contains(RootFilter.Name) = False Then
          RootFilter.Expanded = True
        End If

        'Wertungen
        Dim RootWertungen As New Node
        ' Unlike the other roots, this label is wrapped in <b> tags, and the rating images below
        ' are assigned without a Try. A missing image resource here therefore reaches the outer
        ' Catch.
        With RootWertungen
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = "<b>" & LangTxt(1420) & "</b>"
          .Cells(1).Text = ""
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG"
          .Image = My.Resources.Wertungsstern_16
        End With
        Tree_Kategorien.Nodes.Add(RootWertungen)

        'Wertung    = 0   W0S0T
        Dim Kate_Wertung_0 As New Node
        ' Twelve rating leaves follow, for values 0 to 11. Each has the Name "WERTUNG_n" and the
        ' TagString "Wertung=n", so rating 5 gives WERTUNG_5 and "Wertung=5".
        With Kate_Wertung_0
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(733)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_0"
          .TagString = "Wertung=" & 0
          .Image = My.Resources.WertungKeine
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_0)

        'Wertung    1   W1S0T
        Dim Kate_Wertung_1 As New Node
        With Kate_Wertung_1
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(734)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_1"
          .TagString = "Wertung=" & 1
          .Image = My.Resources.Wertung00
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_1)

        'Wertung    2   W2S1T
        Dim Kate_Wertung_2 As New Node
        With Kate_Wertung_2
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(735)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_2"
          .TagString = "Wertung=" & 2
          .Image = My.Resources.Wertung05
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_2)

        'Wertung    3   W3S1T
        Dim Kate_Wertung_3 As New Node
        With Kate_Wertung_3
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(736)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_3"
          .TagString = "Wertung=" & 3
          .Image = My.Resources.Wertung10
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_3)

        'Wertung    4   W4S1T
        Dim Kate_Wertung_4 As New Node
        With Kate_Wertung_4
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(737)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_4"
          .TagString = "Wertung=" & 4
          .Image = My.Resources.Wertung15
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_4)

        'Wertung    5   W5S2T
        Dim Kate_Wertung_5 As New Node
        With Kate_Wertung_5
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(738)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_5"
          .TagString = "Wertung=" & 5
          .Image = My.Resources.Wertung20
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_5)

        'Wertung    6   W6S2T
        Dim Kate_Wertung_6 As New Node
        With Kate_Wertung_6
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(739)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_6"
          .TagString = "Wertung=" & 6
          .Image = My.Resources.Wertung25
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_6)

        'Wertung    7   W7S3T
        Dim Kate_Wertung_7 As New Node
        With Kate_Wertung_7
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(740)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_7"
          .TagString = "Wertung=" & 7
          .Image = My.Resources.Wertung30
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_7)

        'Wertung    8   W8S3T
        Dim Kate_Wertung_8 As New Node
        With Kate_Wertung_8
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(741)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_8"
          .TagString = "Wertung=" & 8
          .Image = My.Resources.Wertung35
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_8)

        'Wertung    9   W9S4T
        Dim Kate_Wertung_9 As New Node
        With Kate_Wertung_9
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(742)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_9"
          .TagString = "Wertung=" & 9
          .Image = My.Resources.Wertung40
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_9)

        'Wertung    X   W10S4T
        Dim Kate_Wertung_10 As New Node
        With Kate_Wertung_10
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(743)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_10"
          .TagString = "Wertung=" & 10
          .Image = My.Resources.Wertung45
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_10)

        'Wertung    D   W11S5T
        Dim Kate_Wertung_11 As New Node
        With Kate_Wertung_11
          .Cells.Add(New Cell)
          .Cells.Add(New Cell)
          .Cells(0).Text = LangTxt(744)
          .Cells(1).Text = "(-)"
          .Cells(0).StyleNormal = KateCS1
          .Cells(1).StyleNormal = KateCS2
          .Name = "WERTUNG_11"
          .TagString = "Wertung=" & 11
          .Image = My.Resources.Wertung50
        End With
        RootWertungen.Nodes.Add(Kate_Wertung_11)

        If CUsettings.CDs.CollapsedKates.Contains(RootWertungen.Name) = False Then
          RootWertungen.Expanded = True
        End If

      End If 'If nur_Fehlende_GenreJahr_Nachladen = False Then

      ' The year root is created only when at least one year exists. If a later partial call then
      ' finds years, there is no JAHR root, which triggers the fallback below.
      If XDateTemp.Count > 0 Then

        Dim RootWMP_Jahr As Node

        If nur_Fehlende_GenreJahr_Nachladen = False Then

          'CDJahr
          RootWMP_Jahr = New Node
          With RootWMP_Jahr
            .Cells.Add(New Cell)
            .Cells.Add(New Cell)
            .Cells(0).Text = LangTxt(1488)
            .Cells(1).Text = ""
            .Cells(0).StyleNormal = KateCS1
            .Cells(1).StyleNormal = KateCS2
            .Name = "JAHR"
            .Image = My.Resources.WMP_Jahr_16
          End With
          Tree_Kategorien.Nodes.Add(RootWMP_Jahr)

        Else
          RootWMP_Jahr = Tree_Kategorien.FindNodeByName("JAHR")
        End If

        ' One leaf per distinct year, so 1999 gives the Name "JAHR_1999" and the TagString
        ' "Jahr=1999".
        For AktuellesJahr As Integer = 0 To XDateTemp.Count - 1

          Dim kJahrNode As New Node
          With kJahrNode
            .Cells.Add(New Cell)
            .Cells.Add(New Cell)
            .Cells(0).Text = XDateTemp(AktuellesJahr)
            .Cells(1).Text = "(-)"
            .Cells(0).StyleNormal = KateCS1
            .Cells(1).StyleNormal = KateCS2
            .Name = "JAHR_" & XDateTemp(AktuellesJahr).ToString
            .TagString = "Jahr=" & XDateTemp(AktuellesJahr).ToString
            .Image = My.Resources.WMP_Jahr_16
          End With
          ' A missing year root can only happen in partial mode. The load switches to full mode,
          ' ends this update and restarts at NeueRunde, which clears and rebuilds the whole tree.
          ' The connection is already closed at this point.
          If RootWMP_Jahr Is Nothing Then
            nur_Fehlende_GenreJahr_Nachladen = False
            .EndUpdate()
            GoTo NeueRunde
          Else
            ' Years already in the tree are skipped. In a full load the tree was just cleared, so
            ' every year is added; in partial mode only new years are added.
            If Tree_Kategorien.FindNodeByName(kJahrNode.Name) Is Nothing Then
              RootWMP_Jahr.Nodes.Add(kJahrNode)
            End If
          End If

        Next

        ' RootWMP_Jahr is not Nothing here, because that case left the loop through GoTo.
        If CUsettings.CDs.CollapsedKates.Contains(RootWMP_Jahr.Name) = False Then
          RootWMP_Jahr.Expanded = True
        End If

        ' In partial mode new years were appended after the existing ones, so the children are
        ' sorted again. In a full load they were already added in sorted order.
        If nur_Fehlende_GenreJahr_Nachladen = True Then
          RootWMP_Jahr.Nodes.Sort()
        End If

      End If 'If XDateTemp.Count > 0 Then

      '-----------------------------
      If XGenreTemp.Count > 0 Then

        Dim RootWMP_Genre As Node

        If nur_Fehlende_GenreJahr_Nachladen = False Then

          'WMP-Genre
          RootWMP_Genre = New Node
          With RootWMP_Genre
            .Cells.Add(New Cell)
            .Cells.Add(New Cell)
            .Cells(0).Text = LangTxt(1489)
            .Cells(1).Text = ""
            .Cells(0).StyleNormal = KateCS1
            .Cells(1).StyleNormal = KateCS2
            .Name = "GENRE"
            .Image = My.Resources.WMP_Genre_16
          End With
          Tree_Kategorien.Nodes.Add(RootWMP_Genre)

        Else
          RootWMP_Genre = Tree_Kategorien.FindNodeByName("GENRE")
        End If

        ' Works the same way as the year branch, including the fallback to a full load when the
        ' GENRE root is missing in partial mode.
        For AktuellesGenre As Integer = 0 To XGenreTemp.Count - 1

          Dim kGenreNode As New Node
          With kGenreNode
            .Cells.Add(New Cell)
            .Cells.Add(New Cell)
            .Cells(0).Text = XGenreTemp(AktuellesGenre)
            .Cells(1).Text = "(-)"
            .Cells(0).StyleNormal = KateCS1
            .Cells(1).StyleNormal = KateCS2
            .Name = "GENRE_" & XGenreTemp(AktuellesGenre).ToString
            ' The Name uses the displayed genre text. The TagString converts it back with
            ' Remove_Sonderzeichen so it can be compared with the DGenre column.
            .TagString = "DGenre='" & Remove_Sonderzeichen(XGenreTemp(AktuellesGenre).ToString, True, 0, False) & "'"
            .Image = My.Resources.WMP_Genre_16
          End With
          If RootWMP_Genre Is Nothing Then
            nur_Fehlende_GenreJahr_Nachladen = False
            .EndUpdate()
            GoTo NeueRunde
          Else
            If Tree_Kategorien.FindNodeByName(kGenreNode.Name) Is Nothing Then
              RootWMP_Genre.Nodes.Add(kGenreNode)
            End If
          End If

        Next

        If CUsettings.CDs.CollapsedKates.Contains(RootWMP_Genre.Name) = False Then
          RootWMP_Genre.Expanded = True
        End If

        If nur_Fehlende_GenreJahr_Nachladen = True Then
          RootWMP_Genre.Nodes.Sort()
        End If

      End If 'If XGenreTemp.Count > 0 Then

      Catch ex As Exception
        ' Ends the update and clears the guard before rethrowing, so the tree is redrawn and later
        ' calls are not blocked.
        .EndUpdate()
        isKateLaden = False
        Throw
      End Try

    End With 'Tree_Kategorien

    'Letze bekannte Kat suchen!

    Dim AlleKatNode As Node = Nothing
    ' Restores the previously selected node by its saved Name. If there is no saved value or no
    ' node with that Name, the "all CDs" node is used.
    If CUsettings.CDs.SelKateID <> "" Then
      Try
        AlleKatNode = Tree_Kategorien.FindNodeByName(CUsettings.CDs.SelKateID)
      Catch ex As Exception
      End Try
    End If
    If AlleKatNode Is Nothing Then AlleKatNode = RootAlleKategorien
    StartSelKateNodeName = AlleKatNode.Name

    ' The list is rebuilt from scratch. Each entry is "Name|TagString", for example
    ' "JAHR_1999|Jahr=1999", for the children of the FILTER, GENRE, WERTUNG and JAHR roots. The
    ' Kategorien branch is not added here.
    ZaehlerCDs_ToDo = New ArrayList


    Dim RootCheck As Node = Nothing

    'Tags erstellen für Filterkategorien
    RootCheck = Nothing
    Try
      RootCheck = Tree_Kategorien.FindNodeByName("FILTER")
    Catch ex As Exception
    End Try
    If RootCheck Is Nothing = False Then

      For Each FKateNode As DevComponents.AdvTree.Node In RootCheck.Nodes
        ' Nodes with an empty TagString are not added.
        If FKateNode.TagString <> "" Then
          ZaehlerCDs_ToDo.Add(FKateNode.Name & "|" & FKateNode.TagString)
        End If
      Next

    End If

    'Tags erstellen für Genrekategorien
    RootCheck = Nothing
    Try
      RootCheck = Tree_Kategorien.FindNodeByName("GENRE")
    Catch ex As Exception
    End Try
    If RootCheck Is Nothing = False Then
      For Each GenreNode As DevComponents.AdvTree.Node In RootCheck.Nodes
        If GenreNode.TagString <> "" Then
          ZaehlerCDs_ToDo.Add(GenreNode.Name & "|" & GenreNode.TagString)
        End If
      Next
    End If

    'Tags erstellen für Wertungkategorien
    RootCheck = Nothing
    Try
      RootCheck = Tree_Kategorien.FindNodeByName("WERTUNG")
    Catch ex As Exception
    End Try
    If RootCheck Is Nothing = False Then
      For Each WertungsNode As DevComponents.AdvTree.Node In RootCheck.Nodes
        If WertungsNode.TagString <> "" Then
          ZaehlerCDs_ToDo.Add(WertungsNode.Name & "|" & WertungsNode.TagString)
        End If
      Next
    End If

    'Tags erstellen für Jahrkategorien
    RootCheck = Nothing
    Try
      RootCheck = Tree_Kategorien.FindNodeByName("JAHR")
    Catch ex As Exception
    End Try
    If RootCheck Is Nothing = False Then
      For Each JahrNode As DevComponents.AdvTree.Node In RootCheck.Nodes
        If JahrNode.TagString <> "" Then
          ZaehlerCDs_ToDo.Add(JahrNode.Name & "|" & JahrNode.TagString)
        End If
      Next
    End If

    ' Matches the BeginUpdate at the start on the normal path, after all tree changes are
    ' complete.
    Tree_Kategorien.EndUpdate()

    KategorienArrayNeuAufbauen()

    ' The guard is released only after KategorienArrayNeuAufbauen returns, so a call to this
    ' method made from inside it would exit early.
    isKateLaden = False
    Jetzt_CDs_Zaehlen = LoadComplete

  End Sub

End Class
