' Builds the jukebox's category tree on Tree1, where each node's Tag holds a filter condition in
' SQL syntax over music columns such as Source, Genre, Jahr, Rating, PlayCount or INT(AddDate).
' BuildTree clears the tree, fills the playlist branch from the Playlisten table and creates the
' fixed category roots. Several roots get a single "loading" placeholder child. The "added" and
' "artist" builders later find their placeholder by name, show a progress bar in it, fill real
' children from Musik_Dateien and then remove it. Node names are the shared keys: lookups,
' restored selection and restored expansion (CUsettings.Jukebox.TreeExpandedNodes) all go through
' them.
Imports AudioDjStudio
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports System.Data.OleDb
Imports System.Data
Imports System.Text
Partial Public Class frm_Jukebox
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole tree from scratch, then restores the last chosen category from
    ''' CUsettings.Jukebox.LastKate, falling back to the ALLE node.
    ''' </summary>
    Sub BuildTree()
        ' Stays True for the whole rebuild and is reset at the end, so other code in the form can
        ' tell programmatic selection changes from user ones.
        isTreeLaden = True

        With Tree1
            ' Paired with EndUpdate near the end of the method, so the many adds below are drawn
            ' once instead of node by node.
            .BeginUpdate()
            With .Nodes
                ' Removes everything, including placeholders and children filled by earlier
                ' builder runs, so a rebuild starts from an empty tree.
                .Clear()
                Dim nParent_Playlist As New Node
                With nParent_Playlist
                    .Name = "JUKEBOXPLAYLISTS"
                    .Text = LangTxt(1862)  '"Playlists"
                    .Image = My.Resources.WMP_Playlist_16
                    ' An empty Tag marks a node with no filter of its own; the selection check at
                    ' the end moves away from such a node to ALLE.
                    .Tag = ""
                End With
                .Add(nParent_Playlist)

                Dim nParent_Alle As New Node
                With nParent_Alle
                    .Name = "ALLE"
                    .Text = LangTxt(1863) ' "Alle Titel"
                    ' The broadest filter: any row with a non-empty Source. It is also the
                    ' fallback selection.
                    .Tag = "Source<>''"
                    .Image = My.Resources.MP3_Datei_16
                End With
                .Add(nParent_Alle)

                ' One connection is opened for the playlist query and stays open until all fixed
                ' nodes are built.
                Dim oCon As New OleDbConnection(oConnConStr)
                Dim oCmd As New OleDbCommand
                oCmd.Connection = oCon
                Dim oRead As OleDbDataReader = Nothing
                Dim PListBez As String
                Dim PListENT As String
                Dim PListID As String
                oCon.Open()

                ' Ordered by name so the playlist children appear alphabetically without a later
                ' sort.
                oCmd.CommandText = "SELECT * FROM Playlisten ORDER BY Bezeichnung ASC"
                oRead = oCmd.ExecuteReader
                While oRead.Read
                    PListID = oRead.GetString(oRead.GetOrdinal("PlayListID"))
                    ' Only the display name goes through Restore_Sonderzeichen; the ID and content
                    ' are used as stored.
                    PListBez = Restore_Sonderzeichen(oRead.GetString(oRead.GetOrdinal("Bezeichnung")))
                    PListENT = oRead.GetString(oRead.GetOrdinal("Inhalt"))

                    Dim nChild_Playlist As New Node
                    With nChild_Playlist
                        .Image = My.Resources.WMP_Playlist_16
                        .Text = PListBez
                        ' The ID goes into the node name so each playlist can be found by name;
                        ' the stored content becomes the Tag instead of a filter condition.
                        .Name = "JUKEBOXPLAYLIST_" & PListID
                        .Tag = PListENT
                        .ContextMenu = Kontext_Playlist
                    End With
                    nParent_Playlist.Nodes.Add(nChild_Playlist)
                End While
                oRead.Close()
                ' The playlist branch is the only one opened by default; the other roots start
                ' collapsed behind their placeholder.
                nParent_Playlist.Expanded = True
                '####################################################
                Dim nParent_Hinzugefuegt As New Node
                With nParent_Hinzugefuegt
                    .Name = "HINZUGEFUEGT"
                    .Text = LangTxt(1864) '   "zuletzt hinzugefügt"
                    .Image = My.Resources.Kalender_16
                End With
                .Add(nParent_Hinzugefuegt)

                ' The placeholder gives the root a child, so it shows an expand marker before any
                ' data is loaded. The builder for this branch looks it up by the name LOAD_HINZU
                ' and removes it when done.
                Dim nChild_LOADHINZU As New Node
                With nChild_LOADHINZU
                    .Name = "LOAD_HINZU"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Hinzugefuegt.Nodes.Add(nChild_LOADHINZU)

                Dim nParent_Artist As New Node
                With nParent_Artist
                    .Name = "ARTIST"
                    .Text = LangTxt(1866) '    "Interpret"
                    .Image = My.Resources.WMP_Interpret_16
                End With
                .Add(nParent_Artist)

                Dim nChild_LOADARTIST As New Node
                With nChild_LOADARTIST
                    .Name = "LOAD_ARTIST"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Artist.Nodes.Add(nChild_LOADARTIST)

                Dim nParent_album As New Node
                With nParent_album
                    .Name = "ALBUM"
                    .Text = LangTxt(1867) '"Album"
                    .Image = My.Resources.WMP_Album_16
                End With
                .Add(nParent_album)

                Dim nChild_LOADALBUM As New Node
                With nChild_LOADALBUM
                    .Name = "LOAD_ALBUM"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_album.Nodes.Add(nChild_LOADALBUM)

                Dim nParent_Komponist As New Node
                With nParent_Komponist
                    .Name = "KOMPONIST"
                    .Text = LangTxt(1868) '  "Komponist"
                    .Image = My.Resources.WMP_Komponist
                End With
                .Add(nParent_Komponist)

                Dim nChild_LOADCOMPONIST As New Node
                With nChild_LOADCOMPONIST
                    .Name = "LOAD_COMPOSER"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Komponist.Nodes.Add(nChild_LOADCOMPONIST)

                Dim nParent_Dirigent As New Node
                With nParent_Dirigent
                    .Name = "DIRIGENT"
                    .Text = LangTxt(1869) ' "Dirigent"
                    .Image = My.Resources.WMP_Titel_16
                End With
                .Add(nParent_Dirigent)

                Dim nChild_LOADDIRIGENT As New Node
                With nChild_LOADDIRIGENT
                    .Name = "LOAD_CONDUCTOR"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Dirigent.Nodes.Add(nChild_LOADDIRIGENT)

                Dim nParent_Orchester As New Node
                With nParent_Orchester
                    .Name = "ORCHESTER"
                    .Text = LangTxt(1870) ' "Orchester"
                    .Image = My.Resources.WMP_Orchester_16
                End With
                .Add(nParent_Orchester)

                Dim nChild_LOADORCHESTER As New Node
                With nChild_LOADORCHESTER
                    .Name = "LOAD_ORCHESTRA"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Orchester.Nodes.Add(nChild_LOADORCHESTER)

                Dim nParent_Genre As New Node
                With nParent_Genre
                    .Name = "GENRE"
                    .Text = LangTxt(1423) '  "Genre"
                    .Image = My.Resources.WMP_Genre_16
                    ' Root nodes with a Tag can be selected as filters on their own; roots without
                    ' one (such as ARTIST or ALBUM) are only containers.
                    .Tag = "Genre<>''"
                End With
                .Add(nParent_Genre)

                Dim nChild_LOADGENRE As New Node
                With nChild_LOADGENRE
                    .Name = "LOAD_GENRE"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Genre.Nodes.Add(nChild_LOADGENRE)

                Dim nParent_Jahre As New Node
                With nParent_Jahre
                    .Name = "JAHR"
                    .Text = LangTxt(1559) '"Jahre"
                    .Image = My.Resources.WMP_Jahr_16
                    .Tag = "Jahr>0"
                End With
                .Add(nParent_Jahre)

                Dim nChild_LOADJAHR As New Node
                With nChild_LOADJAHR
                    .Name = "LOAD_JAHR"
                    .Text = LangTxt(1865) ' "... lade"
                    .Image = My.Resources.Sanduhr_Bronze_16
                End With
                nParent_Jahre.Nodes.Add(nChild_LOADJAHR)

                Dim nParent_Farbe As New Node
                With nParent_Farbe
                    .Name = "FARBE"
                    .Text = LangTxt(1784) '  "Farbmarkierung"
                    .Image = My.Resources.Markierung_02_Gelb
                    .Tag = "Farbe>0"
                End With
                .Add(nParent_Farbe)

                Dim nChild_Color01 As New Node
                With nChild_Color01
                    .Name = "COLO1"
                    ' An empty custom name in the library settings falls back to the localized
                    ' default colour name; otherwise the user's name is shown.
                    If CUsettings.Bibliothek.FarbName1 = "" Then
                        .Text = LangTxt(1853) ' "BLAU"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName1
                    End If
                    .Image = My.Resources.Markierung_01_Blau
                    .Tag = FarbQuery(1)
                End With
                ' The matching marker button takes the same label, so button and tree entry always
                ' read alike after a rebuild.
                btn_Markierung_1.Text = nChild_Color01.Text
                nParent_Farbe.Nodes.Add(nChild_Color01)

                Dim nChild_Color02 As New Node
                With nChild_Color02
                    .Name = "COLO2"
                    If CUsettings.Bibliothek.FarbName2 = "" Then
                        .Text = LangTxt(1854) ' "GELB"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName2
                    End If
                    .Image = My.Resources.Markierung_02_Gelb
                    .Tag = FarbQuery(2)
                End With
                btn_Markierung_2.Text = nChild_Color02.Text
                nParent_Farbe.Nodes.Add(nChild_Color02)

                Dim nChild_Color03 As New Node
                With nChild_Color03
                    .Name = "COLO3"
                    If CUsettings.Bibliothek.FarbName3 = "" Then
                        .Text = LangTxt(1855) ' "GRÜN"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName3
                    End If
                    .Image = My.Resources.Markierung_03_Gruen
                    .Tag = FarbQuery(3)
                End With
                btn_Markierung_3.Text = nChild_Color03.Text
                nParent_Farbe.Nodes.Add(nChild_Color03)

                Dim nChild_Color04 As New Node
                With nChild_Color04
                    .Name = "COLO4"
                    If CUsettings.Bibliothek.FarbName4 = "" Then
                        .Text = LangTxt(1856) '  "LILA"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName4
                    End If
                    .Image = My.Resources.Markierung_04_Lila
                    .Tag = FarbQuery(4)
                End With
                btn_Markierung_4.Text = nChild_Color04.Text
                nParent_Farbe.Nodes.Add(nChild_Color04)

                Dim nChild_Color05 As New Node
                With nChild_Color05
                    .Name = "COLO5"
                    If CUsettings.Bibliothek.FarbName5 = "" Then
                        .Text = LangTxt(1857) ' "ORANGE"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName5
                    End If
                    .Image = My.Resources.Markierung_05_Orange
                    .Tag = FarbQuery(5)
                End With
                btn_Markierung_5.Text = nChild_Color05.Text
                nParent_Farbe.Nodes.Add(nChild_Color05)

                Dim nChild_Color06 As New Node
                With nChild_Color06
                    .Name = "COLO6"
                    If CUsettings.Bibliothek.FarbName6 = "" Then
                        .Text = LangTxt(1858) ' "ROT"
                    Else
                        .Text = CUsettings.Bibliothek.FarbName6
                    End If
                    .Image = My.Resources.Markierung_06_Rot
                    .Tag = FarbQuery(6)
                End With
                btn_Markierung_6.Text = nChild_Color06.Text
                nParent_Farbe.Nodes.Add(nChild_Color06)
                '***************************************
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
                Dim nParent_Wertung As New Node
                With nParent_Wertung
                    .Name = "WERTUNG"
                    .Text = LangTxt(1420) '  "Wertung"
                    .Image = My.Resources.WMP_Bewertung_16
                    .Tag = "Rating>0"
                End With
                .Add(nParent_Wertung)
                ' For example i = 5 gives Name "WERTUNG_05" (zero-padded by "00"), Text
                ' LangTxt(738) and Tag "Rating=5" ("#0" drops the padding).
                For i As Integer = 0 To 11
                    Dim nChild_Wertung As New Node
                    With nChild_Wertung
                        .Name = "WERTUNG_" & Format(i, "00")
                        .Text = LangTxt(i + 733)
                        .Image = imgW(i)
                        .Tag = "Rating=" & Format(i, "#0")
                    End With
                    nParent_Wertung.Nodes.Add(nChild_Wertung)
                Next

                ' The root matches every played title; its six children are named GEHOERT_0 to
                ' GEHOERT_5, the last labelled as more than four plays.
                Dim nParent_geh As New Node
                With nParent_geh
                    .Name = "GEHOERTROOT"
                    .Text = LangTxt(1871) '   "Gehört"
                    .Tag = "PlayCount>0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                .Add(nParent_geh)

                Dim HD_NEU As New Node
                With HD_NEU
                    .Name = "GEHOERT_0"
                    .Text = LangTxt(1872) '   "Neu"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_NEU)

                Dim HD_01 As New Node
                With HD_01
                    .Name = "GEHOERT_1"
                    .Text = LangTxt(1873) ' "1 x gehört"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_01)

                Dim HD_02 As New Node
                With HD_02
                    .Name = "GEHOERT_2"
                    .Text = LangTxt(1874) ' "2 x gehört"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_02)

                Dim HD_03 As New Node
                With HD_03
                    .Name = "GEHOERT_3"
                    .Text = LangTxt(1875) ' "3 x gehört"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_03)

                Dim HD_04 As New Node
                With HD_04
                    .Name = "GEHOERT_4"
                    .Text = LangTxt(1876) ' "4 x gehört"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_04)
                Dim HD_5m As New Node
                With HD_5m
                    .Name = "GEHOERT_5"
                    .Text = LangTxt(1877) '" > 4 x gehört"
                    .Tag = "PlayCount=0"
                    .Image = My.Resources.WMP_Nummer_16
                End With
                nParent_geh.Nodes.Add(HD_5m)

                ' All database work in this method ends here, before the selection is restored.
                oCon.Close()
                oCon.Dispose()
            End With

            ' An empty saved category becomes ALLE, so the lookup below always has a name to
            ' search for.
            If CUsettings.Jukebox.LastKate = "" Then CUsettings.Jukebox.LastKate = "ALLE"
            ' Any failure in the name lookup is swallowed; the checks below then correct the
            ' selection.
            Try
                Tree1.SelectedNode = Tree1.FindNodeByName(CUsettings.Jukebox.LastKate)
            Catch ex As Exception

            End Try
            ' Catches a saved name that no longer exists (for example a deleted playlist), which
            ' leaves no single node selected.
            If Tree1.SelectedNodes.Count <> 1 Then Tree1.SelectedNode = Tree1.FindNodeByName("ALLE")
            ' Also moves away from a node whose Tag is empty, so the initial selection always
            ' carries a filter.
            If Tree1.SelectedNode.Tag = "" Then Tree1.SelectedNode = Tree1.FindNodeByName("ALLE")
            .EndUpdate()
        End With
        ' The flag drops only after EndUpdate and the final selection, so selection events during
        ' the rebuild still see it set.
        isTreeLaden = False
    End Sub
    ''' <summary>
    ''' Fills the "recently added" branch with one node per distinct day number found in
    ''' Musik_Dateien, newest first, showing a progress bar in the LOAD_HINZU placeholder meanwhile.
    ''' </summary>
    Private Sub Build_TreeNode_Hinzugefuegtam()
        Dim oCon2 As New OleDbConnection(oConnConStr)
        Dim oCmd2 As New OleDbCommand()
        oCmd2.Connection = oCon2
        Dim oRead2 As OleDbDataReader
        oRead2 = Nothing
        ' Lets pending UI messages run before the blocking query, so the tree can repaint first.
        My.Application.DoEvents()

        oCon2.Open()
        Dim iDate As Double = 0.0R
        Dim AddDate As New ArrayList()
        ' INT cuts AddDate to whole days, so DISTINCT yields one row per day, not per timestamp.
        oCmd2.CommandText = "SELECT DISTINCT INT(AddDate) FROM Musik_Dateien"
        oRead2 = oCmd2.ExecuteReader
        iDate = 0R
        While oRead2.Read

            iDate = 0.0
            ' A value that cannot be read as a Double (for example a null) throws here; the error
            ' is swallowed and iDate stays 0.
            Try
                iDate = oRead2.GetValue(0)
            Catch ex As Exception

            End Try

            ' Values not above 25000, including the 0 left by a failed read, are skipped.
            ' Zero-padding to six digits makes the later string sort match numeric order, e.g.
            ' 45000 becomes "045000".
            If iDate > 25000 Then AddDate.Add(Format(iDate, "000000"))
        End While
        oRead2.Close()
        ' Ascending order; the loop below walks it backwards so the newest day comes first in the
        ' tree.
        AddDate.Sort()
        '----------Progressbar-------------------------------------
        Dim pro As New ProgressBarX
        With pro
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManager
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        ' The progress bar is placed inside the placeholder node, so it shows exactly where the
        ' children will appear.
        Tree1.FindNodeByName("LOAD_HINZU").HostedControl = pro
        pro.Visible = True
        '----------------------------------------------------------

        Dim iHeude As Double = GBFunc.DateToSerialNow
        Dim CD As Integer = 0

        ' Runs from the last, newest, entry down to index 0.
        For i As Integer = AddDate.Count - 1 To 0 Step -1

            ' Share done in percent: with 40 days, the first pass (i = 39) gives 1/40*100 = 2.5,
            ' which converts to 2. The bar moves only when the value has grown by at least 5,
            ' which limits redraws.
            Dim dValue As Integer = ((AddDate.Count - i) / AddDate.Count) * 100
            If dValue - pro.Value >= 5 Then
                pro.Value = dValue
                pro.Text = LangTxt(1879) & " " & Format(dValue, "##0") & "%..."
            End If


            CD += 1
            Dim sub_Node As New Node
            With sub_Node
                .Name = "HINZU_" + AddDate.Item(i)
                ' Val drops the padding again: "045000" gives Name "HINZU_045000" and Tag
                ' "INT(AddDate)=45000", matching the day values of the query.
                .Tag = "INT(AddDate)=" & Format(Val(AddDate.Item(i)), "######0")
                ' Today and the day before get localized words; any other day shows as a short
                ' date from GBFunc.SerialToDate.
                If Val(AddDate.Item(i)) = iHeude Then
                    .Text = LangTxt(1880) ' "heute"
                ElseIf Val(AddDate.Item(i)) = iHeude - 1 Then
                    .Text = LangTxt(1881) ' "gestern"
                Else
                    .Text = Format(GBFunc.SerialToDate(Val(AddDate.Item(i))), "d")
                End If
                .Image = My.Resources.Kalender_16
                ' Restores the expanded state the user left, keyed by the node name.
                If CUsettings.Jukebox.TreeExpandedNodes.Contains(.Name) = True Then .Expanded = True
            End With
            Tree1.FindNodeByName("HINZUGEFUEGT").Nodes.Add(sub_Node)

        Next
        ' Removing the placeholder also removes the progress bar it hosts; the bar is then
        ' disposed.
        Tree1.FindNodeByName("LOAD_HINZU").Remove()
        pro.Dispose()
        oCon2.Close()
        oCon2.Dispose()

    End Sub
    ''' <summary>
    ''' Fills the artist branch: an entry for titles without an artist, then one group per first
    ''' letter holding one node per distinct trimmed sort name, with progress shown in the
    ''' LOAD_ARTIST placeholder.
    ''' </summary>
    Private Sub Build_TreeNode_Artist()
        Dim oCon As New OleDbConnection(oConnConStr)
        Dim oCmd As New OleDbCommand()
        oCmd.Connection = oCon
        Dim oRead As OleDbDataReader
        oRead = Nothing
        My.Application.DoEvents()
        Dim splitTxt As String()
        oCon.Open()
        Dim pNode As Node = Tree1.FindNodeByName("ARTIST")
        Dim sub_Node As New Node
        With sub_Node
            ' Fixed entry for titles whose trimmed Artist is empty. It stays second in the branch
            ' until the placeholder is removed.
            .Name = "ARTIST_OHNE"
            .Text = LangTxt(1882) '  "< Ohne >"
            .Image = My.Resources.WMP_Interpret_16
            .Tag = "TRIM(Artist)=''"
        End With
        pNode.Nodes.Add(sub_Node)
        '-------TreePart----------------------------------------
        Dim DBText As String
        Dim SortTxt As String
        Dim TreeElement As New ArrayList()
        ' The WHERE tests the untrimmed value, so a sort name made only of spaces still comes back
        ' as an empty string after TRIM.
        oCmd.CommandText = "SELECT DISTINCT TRIM(SortArtist) FROM Musik_Dateien WHERE SortArtist<>''"
        oRead = oCmd.ExecuteReader
        While oRead.Read
            DBText = Restore_Sonderzeichen(oRead.GetString(0))
            SortTxt = DBText
            DBText = Trim(DBText)
            ' Each entry holds the display text and the sort text joined by "¦". Sorting the
            ' joined string orders entries by display name first.
            TreeElement.Add(DBText & "¦" & SortTxt)
        End While
        oRead.Close()
        ' Culture-aware comparison, so accented letters sort by the user's UI culture rather than
        ' by code point.
        TreeElement.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        '----------Progressbar-------------------------------------
        Dim pro As New ProgressBarX
        With pro
            .FocusCuesEnabled = False
            .MinimumSize = New Size(160, 22)
            .MaximumSize = New Size(160, 22)
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManager
            .Value = 0
            .Text = LangTxt(1865)
            .TextVisible = True
        End With
        Tree1.FindNodeByName("LOAD_ARTIST").HostedControl = pro
        pro.Visible = True
        '----------------------------------------------------------
        For i As Integer = 0 To TreeElement.Count - 1

            ' Percent done before this entry, starting at 0; same 5-point step rule as in the
            ' added-date branch.
            Dim dValue As Integer = (i / TreeElement.Count) * 100
            If dValue - pro.Value >= 5 Then
                pro.Value = dValue
                pro.Text = LangTxt(1879) & " " & Format(dValue, "##0") & "%..."
            End If


            ' Index 0 is the display text, index 1 the sort text used for name and filter.
            splitTxt = Split(TreeElement.Item(i), "¦")
            Dim P_Node As Node = Nothing
            Try
                ' Reuses the letter group if an earlier entry created it; otherwise P_Node stays
                ' Nothing and a new group is made. An empty display text yields the group
                ' "ARTIST_" labelled " ...".
                P_Node = Tree1.FindNodeByName("ARTIST_" & UCase(Strings.Left(splitTxt(0), 1)))
            Catch ex As Exception

            End Try
            If P_Node Is Nothing Then
                P_Node = New Node
                With P_Node
                    .Name = "ARTIST_" & UCase(Strings.Left(splitTxt(0), 1))
                    .Text = UCase(Strings.Left(splitTxt(0), 1)) & " ..."
                    .Image = My.Resources.WMP_Interpret_16
                    ' The group filter matches every sort name starting with that letter, as its
                    ' children do, passed through Remove_Sonderzeichen before it goes into the condition.
                    .Tag = "TRIM(SortArtist) LIKE '" & Remove_Sonderzeichen(UCase(Strings.Left(TreeElement.Item(i), 1)), True, 0, False) & "%'"
                    If CUsettings.Jukebox.TreeExpandedNodes.Contains(.Name) = True Then .Expanded = True
                End With
                pNode.Nodes.Add(P_Node)
            End If
            Dim sub2_Node As New Node
            With sub2_Node
                ' Child names have no underscore after ARTIST, while group names such as
                ' "ARTIST_B" do.
                .Name = "ARTIST" & splitTxt(1)
                .Text = splitTxt(0)
                ' Exact match on the trimmed sort name, with the text passed through
                ' Remove_Sonderzeichen before it goes into the condition.
                .Tag = "TRIM(SortArtist)='" & Remove_Sonderzeichen(splitTxt(1), True, 0, False) & "'"
                If CUsettings.Jukebox.TreeExpandedNodes.Contains(.Name) = True Then .Expanded = True
            End With
            P_Node.Nodes.Add(sub2_Node)
        Next
        ' Sorts every child list of the branch; the fixed entry and the placeholder have none, so
        ' only the letter groups change.
        For Each TMP As Node In pNode.Nodes
            TMP.Nodes.Sort(New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        Next
        ' Starts at index 2 so the placeholder (index 0, added by BuildTree) and the "without"
        ' entry (index 1) keep their places; only the letter groups are reordered.
        pNode.Nodes.Sort(2, pNode.Nodes.Count - 2, New System.Collections.Comparer(Globalization.CultureInfo.CurrentUICulture))
        ' With the placeholder removed, the "without" entry becomes the first node in the branch.
        Tree1.FindNodeByName("LOAD_ARTIST").Remove()
        pro.Dispose()
        oCon.Close()
        oCon.Dispose()
    End Sub
End Class
