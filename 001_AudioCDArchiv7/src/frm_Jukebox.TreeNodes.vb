' Builds the album, genre and year branches of Tree1 from the distinct values in the Musik_Dateien
' table. Each node's Tag holds an SQL condition on that column. Each builder opens its own OleDb
' connection, reads the distinct values into an ArrayList and sorts it. While adding nodes it
' shows a ProgressBarX hosted in a LOAD_ placeholder node, then removes that placeholder and
' disposes the bar. The ALBUM, GENRE and JAHR parents and their LOAD_ placeholders must already
' exist, since their lookups are used without a Nothing check.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.OleDb


Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form


#Region "Treenode Build"



    ''' <summary>
    ''' Groups albums under one node per first letter of their display text, plus an "(ohne)" node
    ''' for empty album values.
    ''' </summary>
    Private Sub Build_TreeNode_Album()
        Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand
        oCmd.Connection = oConn
        Dim oReader As OleDbDataReader = Nothing

        ' Lets pending UI messages run before the query blocks the thread.
        My.Application.DoEvents()
        oConn.Open()

        Dim nodeparent As Node = Tree1.FindNodeByName("ALBUM")
        Dim node1 As New Node

        With node1
            .Name = "ALBUM_OHNE"
            .Text = LangTxt(1882) ' "(ohne)"
            .Image = My.Resources.WMP_Album_16
            .Tag = "TRIM(Album)=''"
        End With
        nodeparent.Nodes.Add(node1)

        Dim al As New ArrayList
        oCmd.CommandText = "SELECT DISTINCT TRIM(Album) FROM Musik_Dateien WHERE Album<>''"
        oReader = oCmd.ExecuteReader
        With oReader
            While .Read
                ' ss keeps the value as read, so the Tag can match it exactly after s has been
                ' changed for display.
                Dim s As String = Restore_Sonderzeichen(.GetString(0))
                Dim ss As String = s
                Dim tmp As String = LCase(Microsoft.VisualBasic.Left(s, 4))
                ' A leading article moves to the end in italics, for example "The Wall" becomes
                ' "Wall, <i>The</i>", so the album sorts under W.
                Select Case tmp
                    Case "the ", "der ", "die ", "das "
                        s = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Right(s, Len(s) - 4)) & ", <i>" & Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(s, 4)) & "</i>"
                End Select
                ' When the text starts with a quote, every quote character in it is removed, not
                ' just the leading one.
                If Microsoft.VisualBasic.Left(s, 1) = Chr(34) Then s = Microsoft.VisualBasic.Trim(Replace(s, Chr(34), ""))
                If Microsoft.VisualBasic.Left(s, 3) = "..." Then s = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Right(s, Len(s) - 3))

                s = Microsoft.VisualBasic.Trim(s)

                ' Display text and original are packed into one string so the sort orders by
                ' display text while the original travels along.
                al.Add(s & "¦" & ss)

            End While
            .Close()
        End With


        '--- Sortieren nach Alphabet
        al.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))

        Dim PRBAR As New ProgressBarX
        With PRBAR
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        Tree1.FindNodeByName("LOAD_ALBUM").HostedControl = PRBAR
        PRBAR.Visible = True

        For i As Integer = 0 To al.Count - 1

            ' The bar only moves in steps of at least 5 points; with 40 albums the first update
            ' happens at i=2 (5%). An empty list never enters the loop, so there is no division by
            ' zero.
            Dim prz As Integer = CInt((i / al.Count) * 100)

            If (prz - PRBAR.Value) >= 5 Then
                PRBAR.Value = prz
                PRBAR.Text = LangTxt(1879) & " " & Format(prz, "##0") & "%..."
            End If


            Dim p() As String = Split(al(i), "¦")

            Dim node2 As Node = Nothing
            ' A failed lookup is treated the same as a missing letter node.
            Try
                node2 = Tree1.FindNodeByName("ALBUM_" & UCase(Microsoft.VisualBasic.Left(p(0), 1)))
            Catch ex As Exception
            End Try

            If node2 Is Nothing Then
                node2 = New Node
                With node2
                    .Name = "ALBUM_" & UCase(Microsoft.VisualBasic.Left(p(0), 1))
                    .Text = UCase(Microsoft.VisualBasic.Left(p(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Album_16
                    ' The letter node filters all albums whose stored value starts with that
                    ' letter.
                    .Tag = "Album LIKE '" & Remove_Sonderzeichen(UCase(Microsoft.VisualBasic.Left(al(i), 1)), True, 0, False) & "%'"


                    If CUsettings.Jukebox.TreeExpandedNodes.Contains(.Name) Then
                        .Expanded = True
                    End If

                End With
                nodeparent.Nodes.Add(node2)
            End If
            ' If display and stored value start with different letters, the LIKE filter would miss
            ' the album, so the group Tag gets an OR clause. For example, "The Wall" under W gives
            ' "(Album LIKE 'W%' OR TRIM(Album)='The Wall')".
            If UCase(Microsoft.VisualBasic.Left(p(1), 1)) <> UCase(Microsoft.VisualBasic.Left(p(0), 1)) Then node2.Tag = "(" & CStr(node2.Tag) & " OR TRIM(Album)='" & Remove_Sonderzeichen(p(1), True, 0, False) & "')"

            Dim node As New Node
            With node
                ' The name is built from the stored value, so the expanded-state lookup in
                ' TreeExpandedNodes matches even when the display text differs.
                .Name = "ALBUM" & p(1)
                .Text = p(0)
                .Tag = "TRIM(Album)='" & Remove_Sonderzeichen(p(1), True, 0, False) & "'"

                If CUsettings.Jukebox.TreeExpandedNodes.Contains(.Name) Then
                    .Expanded = True
                End If

            End With
            node2.Nodes.Add(node)

        Next

        ' Sorts the albums inside each letter group by the current UI culture.
        For Each n As Node In nodeparent.Nodes
            n.Nodes.Sort(New Comparer(System.Globalization.CultureInfo.CurrentUICulture))
        Next

        ' The first two child nodes stay in place; only the nodes after them are sorted.
        nodeparent.Nodes.Sort(2, nodeparent.Nodes.Count - 2, New Comparer(System.Globalization.CultureInfo.CurrentUICulture))

        ' The placeholder is removed only after every node is added, so it shows progress for the
        ' whole build.
        Tree1.FindNodeByName("LOAD_ALBUM").Remove()
        PRBAR.Dispose()

        oConn.Close()
        oConn.Dispose()

    End Sub


    Private Sub Build_TreeNode_Titel()
        Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand
        oCmd.Connection = oConn
        Dim oReader As OleDbDataReader = Nothing

        oConn.Open()

        oConn.Close()
        oConn.Dispose()

    End Sub


    ''' <summary>
    ''' Builds a flat list of genres under GENRE, plus an "(ohne)" node for empty genre values.
    ''' </summary>
    Private Sub Build_TreeNode_Genre()
        Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand
        oCmd.Connection = oConn
        Dim oReader As OleDbDataReader = Nothing

        My.Application.DoEvents()
        oConn.Open()

        Dim nodeparent As Node = Tree1.FindNodeByName("GENRE")

        Dim al As New ArrayList
        oCmd.CommandText = "SELECT DISTINCT TRIM(Genre) FROM Musik_Dateien WHERE Genre<>''"
        oReader = oCmd.ExecuteReader
        With oReader
            While .Read
                ' Genres are stored as read, with no article or quote handling as for albums.
                al.Add(Restore_Sonderzeichen(.GetString(0)))
            End While
            .Close()
        End With

        '--- Sortieren nach Alphabet
        al.Sort()

        Dim PRBAR As New ProgressBarX
        With PRBAR
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        Tree1.FindNodeByName("LOAD_GENRE").HostedControl = PRBAR
        PRBAR.Visible = True

        Dim node1 As New Node
        With node1
            .Name = "GENRE_OHNE"

            .Image = My.Resources.WMP_Genre_16
            .Tag = "TRIM(Genre)=''"
            .Text = LangTxt(1882) ' "(ohne)"
        End With
        nodeparent.Nodes.Add(node1)

        For i As Integer = 0 To al.Count - 1

            Dim prz As Integer = CInt((i / al.Count) * 100)

            If (prz - PRBAR.Value) >= 5 Then
                PRBAR.Value = prz
                PRBAR.Text = LangTxt(1879) & " " & Format(prz, "##0") & "%..."
            End If

            Dim node As New Node
            With node
                ' Genre values are used directly in node names, so two values that differ only in
                ' case or spacing give separate nodes.
                .Name = "GENRE_" + al(i)
                .Text = al(i)
                .Image = My.Resources.WMP_Genre_16
                .Tag = "TRIM(Genre)='" & Remove_Sonderzeichen(CStr(al(i)), True, 0, False) & "'"
            End With
            nodeparent.Nodes.Add(node)
        Next

        ' As with albums, the first two children are left out of the culture-aware sort.
        nodeparent.Nodes.Sort(2, nodeparent.Nodes.Count - 2, New Comparer(System.Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_GENRE").Remove()
        PRBAR.Dispose()

        oConn.Close()
        oConn.Dispose()

    End Sub


    ''' <summary>
    ''' Builds a flat list of years under JAHR, with an "(ohne)" node matching Jahr=0.
    ''' </summary>
    Private Sub Build_TreeNode_Jahr()
        Dim oConn As OleDbConnection = New OleDbConnection(oConnConStr)
        Dim oCmd As OleDbCommand = New OleDbCommand
        oCmd.Connection = oConn
        Dim oReader As OleDbDataReader = Nothing

        My.Application.DoEvents()
        oConn.Open()

        Dim nodeparent As Node = Tree1.FindNodeByName("JAHR")

        Dim node1 As New Node
        With node1
            .Name = "JAHR_OHNE"
            .Tag = "Jahr=0"
            .Image = My.Resources.WMP_Jahr_16
            .Text = LangTxt(1882) ' "(ohne)"
        End With
        nodeparent.Nodes.Add(node1)

        Dim al As New ArrayList
        ' Only years from 1 to 2999 are read; zero is covered by the "(ohne)" node.
        oCmd.CommandText = "SELECT DISTINCT(Jahr) FROM Musik_Dateien WHERE Jahr>0 and Jahr<3000"
        oReader = oCmd.ExecuteReader
        With oReader
            While .Read
                ' Zero-padding to four digits makes the text sort match numeric order, for example
                ' 99 becomes "0099" and sorts before "1985".
                al.Add(Format(.GetValue(0), "0000"))
            End While
            .Close()
        End With

        '--- Sortieren nach Alphabet
        al.Sort()


        Dim PRBAR As New ProgressBarX
        With PRBAR
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        Tree1.FindNodeByName("LOAD_JAHR").HostedControl = PRBAR
        PRBAR.Visible = True


        For i As Integer = 0 To al.Count - 1

            Dim prz As Integer = CInt((i / al.Count) * 100)

            If (prz - PRBAR.Value) >= 5 Then
                PRBAR.Value = prz
                PRBAR.Text = LangTxt(1879) & " " & Format(prz, "##0") & "%..."
            End If

            Dim node As New Node
            Dim t As Double
            With node
                t = Val(al(i))
                ' Two-digit years are shown in the 1900s, so a stored 99 is displayed as 1999. A
                ' stored 150 stays 150.
                If t < 100 Then t += 1900
                .Name = "JAHR_" + al(i)
                ' Years before 1800 or after the current year are shown in bold with a warning
                ' label and an error icon. Examples are 150 or 2999.
                If t < 1800 Or t > Now.Year Then
                    .Text = "<b>" & LangTxt(1883) & " →</b> " & Format(t, "###0")
                    .Image = My.Resources.Fehler_mit_Achtung_16
                Else
                    .Text = Format(t, "###0")
                    .Image = My.Resources.WMP_Jahr_16
                End If
                ' The filter uses the stored value, not the 1900-adjusted one, so the node shown
                ' as 1999 selects Jahr=99.
                .Tag = "Jahr=" & Format(Val(al(i)), "###0")
            End With
            nodeparent.Nodes.Add(node)

        Next

        ' The first two children again keep their positions while the year nodes after them are
        ' sorted.
        nodeparent.Nodes.Sort(2, nodeparent.Nodes.Count - 2, New Comparer(System.Globalization.CultureInfo.CurrentUICulture))

        Tree1.FindNodeByName("LOAD_JAHR").Remove()
        PRBAR.Dispose()

        oConn.Close()
        oConn.Dispose()

    End Sub



#End Region

End Class
