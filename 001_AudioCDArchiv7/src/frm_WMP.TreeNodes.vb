' Fills the media player form's navigation tree with category nodes built from the tmp_WMP table,
' and rebuilds the popup of playlists that a title can be added to. Each tree builder opens its
' own OleDb connection, reads the distinct values of one column, sorts them, and adds one node per
' value under a parent node found by name. While it works, a progress bar sits in a LOAD_...
' placeholder node, which is removed at the end. Every value node's Tag holds a condition on its
' tmp_WMP column, and nodes named in the saved list of expanded nodes start expanded. The parent
' and placeholder nodes must already exist in Tree1, because their lookups are used without a null
' check.
Imports System.Data.OleDb
Imports System.Text
Imports System.Management
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Drawing.Imaging

Imports WMPLib
Imports AudioDjStudio
Imports AudioSoundRecorder
Imports AudioSoundEditor

Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Imports Microsoft.WindowsAPICodePack.Shell

Imports OpenNETCF

Imports TagLib.Ogg
Imports TagLib.Id3v1
Imports TagLib.Id3v2

Imports Microsoft.Win32

Partial Public Class frm_WMP
    Inherits System.Windows.Forms.Form

#Region "Rechte Maustaste Items"
    ''' <summary>
    ''' Rebuilds the submenu of the add-to-playlist button with one entry per player playlist of
    ''' type wpl or m3u. The submenu is only filled while the tree has a PLAYLISTS node.
    ''' </summary>
    Private Sub Rebuild_Playlists_Popup()
        ' Clearing first lets repeated calls rebuild the list instead of appending duplicates.
        btn_TitelPlayList.SubItems.Clear()

        Dim N As Node = Nothing

        ' A failed lookup leaves N as Nothing, so the submenu then stays empty.
        Try
            N = Tree1.FindNodeByName("PLAYLISTS")
        Catch ex As Exception

        End Try

        If N IsNot Nothing Then
            With WMPlayer
                ' A playlist that cannot be fetched, or whose type cannot be read, is skipped
                ' rather than aborting the loop.
                For i As Integer = 0 To .playlistCollection.getAll.count - 1
                    Dim Pl As IWMPPlaylist = Nothing
                    Try
                        Pl = .playlistCollection.getAll.Item(i)
                    Catch ex As Exception

                    End Try

                    If Pl IsNot Nothing Then
                        Dim s As String = ""
                        Try
                            ' Lower-casing and trimming makes the type test below match values
                            ' such as "WPL " too.
                            s = Trim(LCase(Pl.getItemInfo("PlaylistType").ToString))
                        Catch ex As Exception

                        End Try

                        ' Only file-based playlists of these two types are offered; other types,
                        ' such as auto playlists, get no entry.
                        If s = "wpl" Or s = "m3u" Then
                            Dim btn_pl As New ButtonItem

                            With btn_pl
                                .ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
                                .Image = My.Resources.WMP_Playlist_16
                                ' A single & in a menu text marks a mnemonic and is not shown, so
                                ' it is doubled to display literally, e.g. "Rock & Roll" becomes
                                ' "Rock && Roll".
                                .Text = Replace(Pl.name, "&", "&&")
                                ' The Tag keeps the unescaped playlist name, which is what the
                                ' shared AddToPlayList_Click handler receives through the clicked
                                ' item.
                                .Tag = Pl.name
                            End With
                            AddHandler btn_pl.Click, AddressOf AddToPlayList_Click

                            btn_TitelPlayList.SubItems.Add(btn_pl)
                        End If
                    End If
                Next
            End With
        End If

        ' Widening the ribbon bar and recalculating its layout lets it resize to the changed
        ' submenu.
        RibbonBar_Bearbeiten.Width = 3000
        RibbonBar_Bearbeiten.RecalcLayout()

    End Sub

#End Region
#Region "Tree"

    ''' <summary>
    ''' Builds the "added on" branch: one node per distinct AddDate serial under HINZUGEFUEGT,
    ''' newest first, with today and yesterday shown as words.
    ''' </summary>
    Private Sub Build_TreeNode_Hinzugefuegtam()
        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing
        ' Processes pending window messages so the form can repaint before the blocking query
        ' runs.
        My.Application.DoEvents()

        oConn_Standard.Open()


        Dim Summe As Double = 0
        Dim DateList As New ArrayList
        ' AddDate is read as a number; a value that fails conversion stays 0 and is dropped by the
        ' filter below.
        oCmd_Standard.CommandText = "SELECT DISTINCT AddDate FROM tmp_WMP"
        oReader_Standard = oCmd_Standard.ExecuteReader()

        Summe = 0
        While oReader_Standard.Read
            Summe = 0
            Try
                Summe = CDbl(oReader_Standard.GetValue(0))
            Catch ex As Exception

            End Try

            ' Only serials above 25000 are listed, so zero and other small values never produce a
            ' node.
            If Summe > 25000 Then
                ' Padding to six digits makes the string sort equal the numeric sort, e.g. 40123
                ' becomes "040123", which sorts before "100000".
                DateList.Add(Format(Summe, "000000"))
            End If
        End While
        oReader_Standard.Close()

        ' Sorted ascending here; the loop below walks it backwards so the most recent date comes
        ' first in the tree.
        DateList.Sort()

        Dim Pb As New DevComponents.DotNetBar.Controls.ProgressBarX
        With Pb
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With

        ' The progress bar is hosted inside the placeholder node, so it shows in the tree at the
        ' spot where the date nodes will appear.
        Dim Pb_Load As Node = Tree1.FindNodeByName("LOAD_HINZU")
        Pb_Load.HostedControl = Pb
        Pb.Visible = True

        Dim lngDateNow As Double  'Wenn HinzufügDatum=Datum Heute, dann Menüpunkt (heute) ausgeben
        lngDateNow = GBFunc.DateToSerialNow


        Dim i_NodeCount As Integer = 0

        ' i_NodeCount counts up separately because Auswertung counts down, and the percentage must
        ' rise from 0.
        For Auswertung = DateList.Count - 1 To 0 Step -1
            ' The division is floating point and then rounded to Integer, e.g. 3 of 40 dates gives
            ' 7.5, which rounds to 8. The last step is (n-1)/n, so the bar never reaches 100
            ' before it is removed.
            Dim iProcentage As Integer = (i_NodeCount / DateList.Count) * 100
            ' The bar is only redrawn once progress has moved at least 5 points, which limits UI
            ' updates on long lists.
            If iProcentage - Pb.Value >= 5 Then
                Pb.Value = iProcentage
                Pb.Text = LangTxt(1879) & " " & Format(iProcentage, "##0") & "%..."

            End If

            i_NodeCount += 1

            Dim CategoryItem As Node
            With Me.Tree1
                CategoryItem = New Node


                With CategoryItem
                    .Name = "HINZU_" & DateList(Auswertung)
                    ' The name keeps the padded string while the Tag strips the padding, e.g.
                    ' "040123" gives the condition AddDate=40123.
                    .Tag = "AddDate=" & Format(Val(DateList(Auswertung)), "######0")

                    ' Compared against the current serial: equal means today and one less means
                    ' yesterday; any other date is shown in the short date format.
                    If Val(DateList(Auswertung)) = lngDateNow Then
                        .Text = LangTxt(1880)
                    ElseIf Val(DateList(Auswertung)) = lngDateNow - 1 Then
                        .Text = LangTxt(1881)
                    Else
                        .Text = Format(GBFunc.SerialToDate(Val(DateList(Auswertung))), "d")
                    End If
                    .Image = My.Resources.Kalender_16
                    ' Restores the expanded state saved in the user settings, matched by node
                    ' name.
                    If CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With

                .FindNodeByName("HINZUGEFUEGT").Nodes.Add(CategoryItem)
            End With

        Next
        ' The placeholder is looked up again by name and removed, taking the hosted bar out of the
        ' tree before the bar is disposed.
        Dim Pb_Hinzu As Node = Tree1.FindNodeByName("LOAD_HINZU")

        Pb_Hinzu.Remove()
        Pb.Dispose()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub

    ''' <summary>
    ''' Builds the artist branch: a node for empty artists, then letter group nodes, each holding
    ''' the artists whose sort text starts with that letter.
    ''' </summary>
    Private Sub Build_TreeNode_Artist()
        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing
        My.Application.DoEvents()
        oConn_Standard.Open()
        Dim HiddenItems_as_Category As Node
        HiddenItems_as_Category = Tree1.FindNodeByName("ARTIST")
        ' This node's Tag matches rows whose trimmed Artist is empty, which the query below
        ' excludes.
        Dim OhneItem_as_Category As New Node
        With OhneItem_as_Category
            .Name = "ARTIST_OHNE"
            .Text = LangTxt(1882)
            .Image = My.Resources.WMP_Interpret_16
            .Tag = "TRIM(Artist)=''"
        End With
        HiddenItems_as_Category.Nodes.Add(OhneItem_as_Category)

        Dim All_Artists As New ArrayList
        ' The DISTINCT is applied to the trimmed value, so names differing only by outer spaces
        ' give one node.
        oCmd_Standard.CommandText = "SELECT DISTINCT TRIM(Artist) FROM tmp_WMP WHERE Artist<>''"
        oReader_Standard = oCmd_Standard.ExecuteReader()
        While oReader_Standard.Read

            Dim Titel As String = Restore_Sonderzeichen(oReader_Standard.GetString(0))
            Dim Sort As String = Titel

            ' A leading English or German article is moved behind the name in italics so the
            ' artist sorts under its main word, e.g. "The Beatles" becomes "Beatles, <i>The</i>".
            Select Case LCase(Strings.Left(Titel, 4)) 'Bei Interpreten
                Case "the ", "der ", "die ", "das "
                    Titel = Trim(Strings.Right(Titel, Len(Titel) - 4)) & ", <i>" & Trim(Strings.Left(Titel, 4)) & "</i>"
            End Select

            Titel = Trim(Titel)
            ' Each entry is stored as display text, ¦, then the unchanged name, so sorting orders
            ' by display text while the original name stays available for the node name and Tag.
            All_Artists.Add(Titel & "¦" & Sort)
        End While
        oReader_Standard.Close()
        ' Because the list is sorted before nodes are created, letter group nodes are created in
        ' alphabetical order.
        All_Artists.Sort()

        Dim Pb As New DevComponents.DotNetBar.Controls.ProgressBarX
        With Pb
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        Dim Pb_Load As Node = Tree1.FindNodeByName("LOAD_ARTIST")
        Pb_Load.HostedControl = Pb
        Pb.Visible = True
        For Auswertung = 0 To All_Artists.Count - 1
            Dim iProcentage As Integer = (Auswertung / All_Artists.Count) * 100
            If iProcentage - Pb.Value >= 5 Then
                Pb.Value = iProcentage
                Pb.Text = LangTxt(1879) & " " & Format(iProcentage, "##0") & "%..."

            End If

            Dim Buch As String() = Split(All_Artists(Auswertung), "¦")

            Dim ISTITEM As Node = Nothing

            ' The first character of the display text chooses the letter group; the group node is
            ' created the first time that letter is met and is found by name after that.
            Try
                ISTITEM = Tree1.FindNodeByName("ARTIST_" & UCase(Strings.Left(Buch(0), 1)))
            Catch ex As Exception

            End Try

            If ISTITEM Is Nothing Then
                ISTITEM = New Node
                With ISTITEM
                    .Name = "ARTIST_" & UCase(Strings.Left(Buch(0), 1))
                    .Text = UCase(Strings.Left(Buch(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Interpret_16
                    If CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With
                HiddenItems_as_Category.Nodes.Add(ISTITEM)
            End If


            Dim CategoryItem As New Node
            With CategoryItem
                ' The node name is built from the original name with no separator, unlike the
                ' letter groups, which use ARTIST_ plus one character.
                .Name = "ARTIST" & Buch(1)
                .Text = Buch(0)
                ' The Tag is built from the original name, not the display text, so the moved
                ' article and the italic markup never reach the condition.
                .Tag = "TRIM(Artist)='" & Remove_Sonderzeichen(Buch(1), True, 0, False) & "'"
                .Image = My.Resources.WMP_Interpret_16

                If CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
            End With
            ISTITEM.Nodes.Add(CategoryItem)

        Next
        Dim Pb_Artist As Node = Tree1.FindNodeByName("LOAD_ARTIST")
        Pb_Artist.Remove()
        Pb.Dispose()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the album branch in the same way as the artist branch, with letter groups under ALBUM
    ''' and an extra cleanup of leading quotes and dots before sorting.
    ''' </summary>
    Private Sub Build_TreeNode_Album()
        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing
        My.Application.DoEvents()
        oConn_Standard.Open()
        Dim HiddenItems_as_Category As Node
        HiddenItems_as_Category = Tree1.FindNodeByName("ALBUM")
        Dim OhneItem_as_Category As New Node
        With OhneItem_as_Category
            .Name = "ALBUM_OHNE"
            .Text = "<b>Ohne</b> Angabe"
            .Image = My.Resources.WMP_Album_16
            .Tag = "TRIM(Album)=''"
        End With
        HiddenItems_as_Category.Nodes.Add(OhneItem_as_Category)

        Dim All_Artists As New ArrayList
        oCmd_Standard.CommandText = "SELECT DISTINCT TRIM(Album) FROM tmp_WMP WHERE Album<>''"
        oReader_Standard = oCmd_Standard.ExecuteReader()
        While oReader_Standard.Read

            Dim Titel As String = Restore_Sonderzeichen(oReader_Standard.GetString(0))
            Dim Sort As String = Titel

            Select Case LCase(Strings.Left(Titel, 4))
                Case "the ", "der ", "die ", "das "
                    Titel = Trim(Strings.Right(Titel, Len(Titel) - 4)) & ", <i>" & Trim(Strings.Left(Titel, 4)) & "</i>"
            End Select
            ' If the display text starts with a double quote, every quote in it is removed, e.g.
            ' "\"Heroes\"" sorts and shows as Heroes.
            If Strings.Left(Titel, 1) = Chr(34) Then Titel = Trim(Replace(Titel, Chr(34), ""))
            ' A leading "..." is stripped, so such titles are grouped under their first real
            ' letter.
            If Strings.Left(Titel, 3) = "..." Then Titel = Trim(Strings.Right(Titel, Len(Titel) - 3))

            Titel = Trim(Titel)
            All_Artists.Add(Titel & "¦" & Sort)
        End While
        oReader_Standard.Close()
        All_Artists.Sort()

        Dim Pb As New DevComponents.DotNetBar.Controls.ProgressBarX
        With Pb
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = "Wird geladen..."
            .TextVisible = True
        End With
        Dim Pb_Load As Node = Tree1.FindNodeByName("LOAD_ALBUM")
        Pb_Load.HostedControl = Pb
        Pb.Visible = True
        For Auswertung = 0 To All_Artists.Count - 1
            Dim iProcentage As Integer = (Auswertung / All_Artists.Count) * 100
            If iProcentage - Pb.Value >= 5 Then
                Pb.Value = iProcentage
                Pb.Text = "Laden: " & Format(iProcentage, "##0") & "%..."

            End If

            Dim Buch As String() = Split(All_Artists(Auswertung), "¦")

            Dim ISTITEM As Node = Nothing

            Try
                ISTITEM = Tree1.FindNodeByName("ALBUM_" & UCase(Strings.Left(Buch(0), 1)))
            Catch ex As Exception

            End Try



            If ISTITEM Is Nothing Then
                ISTITEM = New Node
                With ISTITEM
                    .Name = "ALBUM_" & UCase(Strings.Left(Buch(0), 1))
                    .Text = UCase(Strings.Left(Buch(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Album_16
                    If CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
                End With
                HiddenItems_as_Category.Nodes.Add(ISTITEM)
            End If

            Dim CategoryItem As New Node
            With CategoryItem
                .Name = "ALBUM" & Buch(1)
                .Text = Buch(0)
                ' As for artists, the condition uses the original album text kept after the ¦
                ' separator.
                .Tag = "TRIM(Album)='" & Remove_Sonderzeichen(Buch(1), True, 0, False) & "'"
                .Image = My.Resources.WMP_Album_16



                If CUsettings.WindowsMediaPlayer.TreeExpandedNodes.Contains(.Name) Then .Expanded = True
            End With
            ISTITEM.Nodes.Add(CategoryItem)

        Next
        Dim Pb_Artist As Node = Tree1.FindNodeByName("LOAD_ALBUM")
        Pb_Artist.Remove()
        Pb.Dispose()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub
    Private Sub Build_TreeNode_Titel()

        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing

        oConn_Standard.Open()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the genre branch as a flat, sorted list directly under GENRE, with no letter groups
    ''' and no article handling.
    ''' </summary>
    Private Sub Build_TreeNode_Genre()
        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing
        My.Application.DoEvents()
        oConn_Standard.Open()
        Dim HiddenItems_as_Category As Node
        HiddenItems_as_Category = Tree1.FindNodeByName("GENRE")

        Dim All_Genres As New ArrayList
        oCmd_Standard.CommandText = "SELECT DISTINCT TRIM(Genre) FROM tmp_WMP WHERE Genre<>''"
        oReader_Standard = oCmd_Standard.ExecuteReader()
        While oReader_Standard.Read

            Dim Titel As String = Restore_Sonderzeichen(oReader_Standard.GetString(0))
            All_Genres.Add(Titel)

        End While
        oReader_Standard.Close()
        All_Genres.Sort()

        Dim Pb As New DevComponents.DotNetBar.Controls.ProgressBarX
        With Pb
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = "Wird geladen..."
            .TextVisible = True
        End With
        Dim Pb_Load As Node = Tree1.FindNodeByName("LOAD_GENRE")
        Pb_Load.HostedControl = Pb
        Pb.Visible = True
        ' The node for empty genres is added before the loop, so it stays the first child of
        ' GENRE.
        Dim OhneItem_as_Category As New Node
        With OhneItem_as_Category
            .Name = "GENRE_OHNE"
            .Image = My.Resources.WMP_Genre_16
            .Tag = "TRIM(Genre)=''"
            .Text = "<b>Ohne</b> Angabe"
        End With
        HiddenItems_as_Category.Nodes.Add(OhneItem_as_Category)
        For Auswertung = 0 To All_Genres.Count - 1

            Dim iProcentage As Integer = (Auswertung / All_Genres.Count) * 100
            If iProcentage - Pb.Value >= 5 Then
                Pb.Value = iProcentage
                Pb.Text = "Laden: " & Format(iProcentage, "##0") & "%..."

            End If

            Dim CategoryItem As New Node
            With CategoryItem
                ' Name and text use the restored genre text, while the Tag passes it through
                ' Remove_Sonderzeichen before it is quoted into the condition.
                .Name = "GENRE_" & All_Genres(Auswertung)
                .Text = All_Genres(Auswertung)
                .Image = My.Resources.WMP_Genre_16
                .Tag = "TRIM(Genre)='" & Remove_Sonderzeichen(All_Genres(Auswertung), True, 0, False) & "'"
            End With
            HiddenItems_as_Category.Nodes.Add(CategoryItem)

        Next
        Dim Pb_Genre As Node = Tree1.FindNodeByName("LOAD_GENRE")
        Pb_Genre.Remove()
        Pb.Dispose()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub
    ''' <summary>
    ''' Builds the year branch as a flat, sorted list of distinct years under JAHR.
    ''' </summary>
    Private Sub Build_TreeNode_Jahr()


        Dim oConn_Standard = New OleDbConnection(oConnConStr)
        Dim oCmd_Standard As New OleDbCommand
        oCmd_Standard.Connection = oConn_Standard
        Dim oReader_Standard As OleDbDataReader = Nothing
        My.Application.DoEvents()
        oConn_Standard.Open()
        Dim HiddenItems_as_Category As Node
        HiddenItems_as_Category = Tree1.FindNodeByName("JAHR")

        ' Missing years are matched by Jahr=0. Rows with a year outside the range queried below
        ' appear under neither this node nor a year node.
        Dim OhneItem_as_Category As New Node
        With OhneItem_as_Category
            .Name = "JAHR_OHNE"
            .Tag = "Jahr=0"
            .Image = My.Resources.WMP_Jahr_16
            .Text = "<b>Ohne</b> Angabe"
        End With
        HiddenItems_as_Category.Nodes.Add(OhneItem_as_Category)


        Dim All_Years As New ArrayList
        ' Only years from 1 to 2999 are read.
        oCmd_Standard.CommandText = "SELECT DISTINCT(Jahr) FROM tmp_WMP WHERE Jahr>0 and Jahr<3000"
        oReader_Standard = oCmd_Standard.ExecuteReader()
        While oReader_Standard.Read
            ' Padding to four digits keeps the string sort numeric, e.g. 999 becomes "0999" and
            ' sorts before "1999".
            Dim Titel As String = Format(oReader_Standard.GetValue(0), "0000")
            All_Years.Add(Titel)

        End While
        oReader_Standard.Close()
        All_Years.Sort()


        Dim Pb As New DevComponents.DotNetBar.Controls.ProgressBarX
        With Pb
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = "Wird geladen..."
            .TextVisible = True
        End With
        Dim Pb_Load As Node = Tree1.FindNodeByName("LOAD_JAHR")
        Pb_Load.HostedControl = Pb
        Pb.Visible = True

        For Auswertung = 0 To All_Years.Count - 1
            Dim iProcentage As Integer = (Auswertung / All_Years.Count) * 100
            If iProcentage - Pb.Value >= 5 Then
                Pb.Value = iProcentage
                Pb.Text = "Laden: " & Format(iProcentage, "##0") & "%..."

            End If

            Dim CategoryItem As New Node
            With CategoryItem
                .Name = "JAHR_" & All_Years(Auswertung)
                ' Text and Tag drop the padding again, so "0999" is shown as 999 and gives the
                ' condition Jahr=999.
                .Text = Format(Val(All_Years(Auswertung)), "###0")
                .Image = My.Resources.WMP_Jahr_16
                .Tag = "Jahr=" & Format(Val(All_Years(Auswertung)), "###0")
            End With
            HiddenItems_as_Category.Nodes.Add(CategoryItem)


        Next
        Dim Pb_Jahr As Node = Tree1.FindNodeByName("LOAD_JAHR")
        Pb_Jahr.Remove()
        Pb.Dispose()

        oConn_Standard.Close()
        oConn_Standard.Dispose()

    End Sub


#End Region


End Class
