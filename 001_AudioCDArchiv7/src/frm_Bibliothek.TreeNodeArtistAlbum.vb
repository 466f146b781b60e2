' Builds the Artist, Album, Title and Genre branches of the library tree Tree1 from the distinct
' values in the Musik_Dateien table. Each builder reads its values through OleDb, sorts them with
' the current UI culture, then creates child nodes while a progress bar, hosted in a LOAD_
' placeholder node, shows progress, and finally removes that placeholder. Every node created here
' carries in its Tag a SQL condition on a Musik_Dateien column. Artist, Album and Title group
' their entries under one node per upper-cased initial, while Genre lists them flat. Only the
' artist builder creates CUsettings.Bibliothek.TreeExpandedNodes when it is Nothing, and the album
' and title builders read that list directly.
#Region " Imports "

Imports System.Data.OleDb
Imports System.Text

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports AudioCDArchiv7.XmlSerialization

Imports AudioCDArchiv7.GB_Helper
Imports AudioCDArchiv7.WPFunction_gs
Imports AudioCDArchiv7.System_Rename
Imports AudioCDArchiv7.File_Directory_IO

#End Region

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region " Tree1 aufbauen "

    ''' <summary>
    ''' Fills the ARTIST node from distinct trimmed SortArtist values; the ARTIST and LOAD_ARTIST
    ''' nodes must already exist in Tree1, because the lookup results are used without a Nothing
    ''' check.
    ''' </summary>
    Private Sub Build_TreeNode_Artist()
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand()
        oCommand.Connection = oConnection
        Dim dbReader As OleDbDataReader = Nothing

        ' Lets pending window messages run before the blocking database work starts.
        My.Application.DoEvents()
        oConnection.Open()

        ' --- Artists-Node ermitteln ---
        Dim ArtistNode As Node = Tree1.FindNodeByName("ARTIST")

        ' --- Node ARTIST_OHNE ---
        Dim uBand_A As New DevComponents.AdvTree.Node
        ' Catch-all node whose condition selects rows with a blank Artist; it is added before any
        ' letter group.
        With uBand_A
            .Name = "ARTIST_OHNE"
            .Text = LangTxt(1882)
            .Image = My.Resources.WMP_Interpret_16
            .Tag = "TRIM(Artist)=''"
        End With
        ArtistNode.Nodes.Add(uBand_A)

        Dim todo_Artist As New ArrayList
        ' Empty sort names are left out, and DISTINCT over TRIM merges values that differ only in
        ' surrounding spaces.
        oCommand.CommandText = "SELECT DISTINCT TRIM(SortArtist) FROM Musik_Dateien WHERE SortArtist<>''"
        dbReader = oCommand.ExecuteReader
        While dbReader.Read
            Dim sBand_A As String = Restore_Sonderzeichen(dbReader.GetString(0))
            Dim sOriginalFindsetString As String = sBand_A
            sBand_A = Trim(sBand_A)
            ' Display text and original value are joined with ¦ so that one sorted list keeps
            ' both; a value that itself contains ¦ would split into more parts later, and only the
            ' first two are used.
            todo_Artist.Add(sBand_A & "¦" & sOriginalFindsetString)
        End While

        ' Because the display text comes first in each joined entry, sorting the joined strings
        ' orders the entries by display text.
        dbReader.Close()

        ' --- Wichtig! Sortieren der Einträge ---
        todo_Artist.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        ' --- Progressbar-Control ---
        Dim pg_Bar As New ProgressBarX
        With pg_Bar
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = eDotNetBarStyle.Office2010
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With

        ' The bar lives inside the LOAD_ARTIST placeholder node, which is removed once the branch
        ' is complete.
        Tree1.FindNodeByName("LOAD_ARTIST").HostedControl = pg_Bar
        pg_Bar.Visible = True

        For ii As Integer = 0 To todo_Artist.Count - 1
            ' The bar moves only after progress has grown by at least five points: with 100
            ' entries, ii = 5 shows 5%, ii = 6 to 9 are skipped, and ii = 10 shows 10%. The value
            ' never reaches 100, because ii stops at Count - 1.
            Dim pCount As Integer = CInt((ii / todo_Artist.Count) * 100)
            If (pCount - pg_Bar.Value) >= 5 Then
                pg_Bar.Value = pCount
                pg_Bar.Text = LangTxt(1879) & " " & Format(pCount, "##0") & "%..."
            End If
            Dim sTitle() As String = Split(todo_Artist(ii), "¦")

            ' --- Nach Initialbuchstaben suchen ---
            Dim NodeA As Node = Nothing
            Try
                ' The letter group is found by the upper-cased first character of the display
                ' text; any exception from the lookup leaves NodeA as Nothing, so a new group is
                ' created.
                NodeA = Tree1.FindNodeByName("ARTIST_" & UCase(Strings.Left(sTitle(0), 1)))
            Catch ex As Exception
            End Try

            ' --- Buchstabe nicht gefunden ---
            If NodeA Is Nothing Then
                NodeA = New Node
                With NodeA
                    .Name = "ARTIST_" & UCase(Strings.Left(sTitle(0), 1))
                    .Text = UCase(Strings.Left(sTitle(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Interpret_16
                    ' The first character of the joined entry is the first character of the
                    ' display text, the sort name its children filter on.
                    .Tag = "TRIM(SortArtist) LIKE '" & Remove_Sonderzeichen(UCase(Strings.Left(todo_Artist(ii), 1)), True, 0, False) & "%'"
                    ' The album and title builders use this list without this Nothing check, so it
                    ' must exist before they run.
                    If CUsettings.Bibliothek.TreeExpandedNodes Is Nothing Then
                        CUsettings.Bibliothek.TreeExpandedNodes = New ArrayList
                    End If
                    ' Groups and entries whose names were saved in the list start out expanded.
                    If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With
                ArtistNode.Nodes.Add(NodeA)
            End If

            Dim Node_ As New Node
            With Node_
                ' The name is built from the original value and the text from the trimmed display
                ' value, while the condition passes the original value through
                ' Remove_Sonderzeichen.
                .Name = "ARTIST" & sTitle(1)
                .Text = sTitle(0)
                .Tag = "TRIM(SortArtist)='" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "'"
                If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
            End With
            NodeA.Nodes.Add(Node_)
        Next

        ' Sorts the entries inside each group; the ARTIST_OHNE node has no children, so sorting
        ' leaves it unchanged.
        For Each n As Node In ArtistNode.Nodes
            'sortieren
            n.Nodes.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        Next
        ' The top-level sort starts at index 2, so the first two children keep their position and
        ' only the nodes after them are reordered.
        ArtistNode.Nodes.Sort(2, ArtistNode.Nodes.Count - 2, New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_ARTIST").Remove()
        pg_Bar.Dispose()

        oConnection.Close()
        oConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same flow as the artist builder on distinct Album values, but its display text
    ''' can differ from the stored value, and each letter group collects its albums in an IN
    ''' condition.
    ''' </summary>
    Private Sub Build_TreeNode_Album()
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand()
        oCommand.Connection = oConnection
        Dim dbReader As OleDbDataReader = Nothing

        My.Application.DoEvents()
        oConnection.Open()

        ' --- Albums-Node ermitteln ---
        Dim AlbumNode As Node = Tree1.FindNodeByName("ALBUM")

        ' --- Node ALBUM_OHNE ---
        Dim uAlbum_A As New DevComponents.AdvTree.Node
        With uAlbum_A
            .Name = "ALBUM_OHNE"
            .Text = LangTxt(1882)
            .Image = My.Resources.WMP_Album_16
            .Tag = "TRIM(Album)=''"
        End With
        AlbumNode.Nodes.Add(uAlbum_A)

        Dim todo_Album As New ArrayList
        oCommand.CommandText = "SELECT DISTINCT TRIM(Album) FROM Musik_Dateien WHERE Album<>''"
        dbReader = oCommand.ExecuteReader
        While dbReader.Read
            Dim sAlbum_A As String = Restore_Sonderzeichen(dbReader.GetString(0))
            Dim sOriginalFindsetString As String = sAlbum_A

            ' A leading article, matched without regard to case, is moved to the end inside <i>
            ' tags, so it decides neither the sort nor the letter group: "The Wall" becomes "Wall,
            ' <i>The</i>" and is filed under W.
            Dim sPrefix As String = LCase(Strings.Left(sAlbum_A, 4))

            Select Case sPrefix
                Case "the ", "der ", "die ", "das "
                    sAlbum_A = Trim(Strings.Right(sAlbum_A, Len(sAlbum_A) - 4)) & ", <i>" & Trim(Strings.Left(sAlbum_A, 4)) & "</i>"
            End Select

            ' A value that starts with a double quote loses every double quote, not only the
            ' leading one. A leading three-dot ellipsis is then cut off, so "...Rain" shows as
            ' "Rain" under R.
            If Strings.Left(sAlbum_A, 1) = """" Then sAlbum_A = Trim(Replace(sAlbum_A, """", ""))

            If Strings.Left(sAlbum_A, 3) = "..." Then sAlbum_A = Trim(Strings.Right(sAlbum_A, Len(sAlbum_A) - 3))

            sAlbum_A = Trim(sAlbum_A)
            ' The untransformed value stays in the second part, for the node name and the
            ' conditions.
            todo_Album.Add(sAlbum_A & "¦" & sOriginalFindsetString)
        End While

        dbReader.Close()

        ' --- Wichtig! Sortieren der Einträge ---
        todo_Album.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        ' --- Progressbar-Control ---
        Dim pg_Bar As New ProgressBarX
        With pg_Bar
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = eDotNetBarStyle.Office2010
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With

        Tree1.FindNodeByName("LOAD_ALBUM").HostedControl = pg_Bar
        pg_Bar.Visible = True

        For ii As Integer = 0 To todo_Album.Count - 1
            Dim pCount As Integer = CInt((ii / todo_Album.Count) * 100)
            If (pCount - pg_Bar.Value) >= 5 Then
                pg_Bar.Value = pCount
                pg_Bar.Text = LangTxt(1879) & " " & Format(pCount, "##0") & "%..."
            End If
            Dim sTitle() As String = Split(todo_Album(ii), "¦")

            ' --- Nach Initialbuchstaben suchen ---
            Dim NodeA As Node = Nothing
            Try
                NodeA = Tree1.FindNodeByName("ALBUM_" & UCase(Strings.Left(sTitle(0), 1)))
            Catch ex As Exception
            End Try

            ' --- Buchstabe nicht gefunden ---
            If NodeA Is Nothing Then
                NodeA = New Node
                With NodeA
                    .Name = "ALBUM_" & UCase(Strings.Left(sTitle(0), 1))
                    .Text = UCase(Strings.Left(sTitle(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Album_16
                    ' The group's condition starts as an IN list that holds the album which
                    ' created the group.
                    .Tag = "TRIM(Album) IN ('" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "')"
                    ' TreeExpandedNodes must already be non-Nothing here, since this builder does
                    ' not create it.
                    If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With
                AlbumNode.Nodes.Add(NodeA)
            End If

            Dim Node_ As New Node
            With Node_
                .Name = "ALBUM" & sTitle(1)
                .Text = sTitle(0)
                .Tag = "TRIM(Album)='" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "'"
                If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
            End With
            ' For each later album in the same group, the closing parenthesis is cut off and the
            ' album is appended: TRIM(Album) IN ('A1') becomes TRIM(Album) IN ('A1','A2'). The
            ' album that created the group is skipped here, because the new group still has no
            ' children.
            If NodeA.Nodes.Count > 0 Then NodeA.Tag = Strings.Left(CStr(NodeA.Tag), Len(CStr(NodeA.Tag)) - 1) & ",'" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "')"
            NodeA.Nodes.Add(Node_)
        Next

        For Each n As Node In AlbumNode.Nodes
            'sortieren
            n.Nodes.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        Next
        AlbumNode.Nodes.Sort(2, AlbumNode.Nodes.Count - 2, New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_ALBUM").Remove()
        pg_Bar.Dispose()

        oConnection.Close()
        oConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the TITLE branch the same way as the album branch, on distinct Title values, and
    ''' every 500 entries it also refreshes the bar and calls GBFunc.SpeicherbedarfMinimieren.
    ''' </summary>
    Private Sub Build_TreeNode_Titel()
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand()
        oCommand.Connection = oConnection
        Dim dbReader As OleDbDataReader = Nothing

        My.Application.DoEvents()
        oConnection.Open()

        ' --- Titles-Node ermitteln ---
        Dim TitleNode As Node = Tree1.FindNodeByName("TITLE")

        ' --- Node Titles_OHNE ---
        Dim uBand_A As New DevComponents.AdvTree.Node
        With uBand_A
            .Name = "TITLE_OHNE"
            .Text = LangTxt(1882)
            .Image = My.Resources.WMP_Titel_16
            .Tag = "TRIM(Title)=''"
        End With
        TitleNode.Nodes.Add(uBand_A)

        Dim todo_Title As New ArrayList
        oCommand.CommandText = "SELECT DISTINCT TRIM(Title) FROM Musik_Dateien WHERE Title<>''"
        dbReader = oCommand.ExecuteReader
        While dbReader.Read
            Dim sTitle_A As String = Restore_Sonderzeichen(dbReader.GetString(0))
            Dim sOriginalFindsetString As String = sTitle_A

            Dim sPrefix As String = LCase(Strings.Left(sTitle_A, 4))

            Select Case sPrefix
                Case "the ", "der ", "die ", "das "
                    ' Same article handling as for albums: "Die Fliege" shows as "Fliege,
                    ' <i>Die</i>" and is grouped under F.
                    sTitle_A = Trim(Strings.Right(sTitle_A, Len(sTitle_A) - 4)) & ", <i>" & Trim(Strings.Left(sTitle_A, 4)) & "</i>"
            End Select

            If Strings.Left(sTitle_A, 1) = """" Then sTitle_A = Trim(Replace(sTitle_A, """", ""))

            If Strings.Left(sTitle_A, 3) = "..." Then sTitle_A = Trim(Strings.Right(sTitle_A, Len(sTitle_A) - 3))

            sTitle_A = Trim(sTitle_A)
            todo_Title.Add(sTitle_A & "¦" & sOriginalFindsetString)
        End While

        dbReader.Close()

        ' --- Wichtig! Sortieren der Einträge ---
        todo_Title.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        ' --- Progressbar-Control ---
        Dim pg_Bar As New ProgressBarX
        With pg_Bar
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = eDotNetBarStyle.Office2010
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With

        Tree1.FindNodeByName("LOAD_TITLE").HostedControl = pg_Bar
        pg_Bar.Visible = True

        For ii As Integer = 0 To todo_Title.Count - 1
            Dim pCount As Integer = CInt((ii / todo_Title.Count) * 100)
            If (pCount - pg_Bar.Value) >= 5 Then
                pg_Bar.Value = pCount
                pg_Bar.Text = LangTxt(1879) & " " & Format(pCount, "##0") & "%..."
            End If
            Dim sTitle() As String = Split(todo_Title(ii), "¦")

            ' --- Nach Initialbuchstaben suchen ---
            Dim NodeA As Node = Nothing
            Try
                NodeA = Tree1.FindNodeByName("TITLE_" & UCase(Strings.Left(sTitle(0), 1)))
            Catch ex As Exception
            End Try

            ' --- Buchstabe nicht gefunden ---
            If NodeA Is Nothing Then
                NodeA = New Node
                With NodeA
                    .Name = "TITLE_" & UCase(Strings.Left(sTitle(0), 1))
                    .Text = UCase(Strings.Left(sTitle(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Album_16
                    .Tag = "TRIM(Title) IN ('" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "')"
                    If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With
                TitleNode.Nodes.Add(NodeA)
            End If

            Dim Node_ As New Node
            With Node_
                .Name = "TITLE" & sTitle(1)
                .Text = sTitle(0)
                .Tag = "TRIM(Title)='" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "'"
                If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
            End With
            ' Extends the group's IN list in the same way as the album branch.
            If NodeA.Nodes.Count > 0 Then NodeA.Tag = Strings.Left(CStr(NodeA.Tag), Len(CStr(NodeA.Tag)) - 1) & ",'" & Remove_Sonderzeichen(sTitle(1), True, 0, False) & "')"
            NodeA.Nodes.Add(Node_)

            ' ii / 500 is floating division and ii \ 500 is integer division, so the two are equal
            ' only when ii is a multiple of 500: at 0, 500, 1000 and so on, but never at 501.
            If ii / 500 = ii \ 500 Then
                Try
                    ' Errors from redrawing the bar are ignored, so the build goes on.
                    pg_Bar.Refresh()
                Catch ex As Exception
                End Try
                GBFunc.SpeicherbedarfMinimieren(False)
            End If
        Next

        For Each n As Node In TitleNode.Nodes
            'sortieren
            n.Nodes.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        Next
        TitleNode.Nodes.Sort(2, TitleNode.Nodes.Count - 2, New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_TITLE").Remove()
        pg_Bar.Dispose()

        oConnection.Close()
        oConnection.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the GENRE branch as a flat list: each distinct genre becomes a direct child, with no
    ''' letter groups, no display changes, no ¦ joining and no restored expanded state.
    ''' </summary>
    Private Sub Build_TreeNode_Genre()
        Dim oConnection As New OleDbConnection(oConnConStr)
        Dim oCommand As New OleDbCommand()
        oCommand.Connection = oConnection
        Dim dbReader As OleDbDataReader = Nothing

        My.Application.DoEvents()
        oConnection.Open()

        ' ### GENRE ###
        Dim GenreNode As Node = Tree1.FindNodeByName("GENRE")

        Dim todo_Genre As New ArrayList
        oCommand.CommandText = "SELECT DISTINCT TRIM(Genre) FROM Musik_Dateien WHERE Genre<>''"
        dbReader = oCommand.ExecuteReader
        While dbReader.Read
            todo_Genre.Add(Restore_Sonderzeichen(dbReader.GetString(0)))
        End While
        dbReader.Close()

        ' --- Wichtig! Sortieren der Einträge ---
        todo_Genre.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        ' --- Progressbar-Control ---
        Dim pg_Bar As New ProgressBarX
        With pg_Bar
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = eDotNetBarStyle.Office2010
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With

        Tree1.FindNodeByName("LOAD_GENRE").HostedControl = pg_Bar
        pg_Bar.Visible = True

        ' The GENRE_OHNE node is added before any genre node, so it precedes them among the
        ' children.
        Dim NodeA As New Node
        With NodeA
            .Name = "GENRE_OHNE"
            .Image = My.Resources.WMP_Genre_16
            .Tag = "TRIM(Genre)=''"
            .Text = LangTxt(1882)
        End With
        GenreNode.Nodes.Add(NodeA)

        For ii As Integer = 0 To todo_Genre.Count - 1
            Dim pCount As Integer = CInt((ii / todo_Genre.Count) * 100)
            If (pCount - pg_Bar.Value) >= 5 Then
                pg_Bar.Value = pCount
                pg_Bar.Text = LangTxt(1879) & " " & Format(pCount, "##0") & "%..."
            End If
            Dim Node_ As New Node
            With Node_
                ' Name and text use the restored value as it is, and only the condition passes it
                ' through Remove_Sonderzeichen.
                .Name = "GENRE_" + todo_Genre(ii)
                .Text = todo_Genre(ii)
                .Image = My.Resources.WMP_Genre_16
                .Tag = "TRIM(Genre)='" & Remove_Sonderzeichen(todo_Genre(ii), True, 0, False) & "'"
            End With
            GenreNode.Nodes.Add(Node_)

            ' Uses the same multiple test as the title builder, here at every 250th entry starting
            ' with 0.
            If ii / 250 = ii \ 250 Then
                GBFunc.SpeicherbedarfMinimieren(False)
            End If
        Next
        ' The genres were added in sorted order already; this sort again leaves the first two
        ' children in place.
        GenreNode.Nodes.Sort(2, GenreNode.Nodes.Count - 2, New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_GENRE").Remove()
        pg_Bar.Dispose()

        oConnection.Close()
        oConnection.Dispose()
    End Sub

#End Region

End Class
