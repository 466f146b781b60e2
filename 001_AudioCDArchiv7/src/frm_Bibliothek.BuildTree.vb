' Builds the library navigation tree in Tree1 and later fills its "added on" branch from the
' database. BuildTree clears the tree and adds the fixed top-level categories. Many of them, and
' the colour, rating and play-count children, carry a Tag holding an SQL-style condition on a
' database column, such as "Rating=3" or "Jahr>0". Categories whose children depend on the data
' get a single "LOAD_..." placeholder child instead. Build_TreeNode_Hinzugefuegtam needs that tree
' to exist: it finds "HINZUGEFUEGT" and "LOAD_HINZU" by name, puts a progress bar into the
' placeholder, adds one child per distinct add day and then removes the placeholder. Both methods
' open their own OleDb connection from oConnConStr, and both use CUsettings.Bibliothek for labels,
' the last selected category and the expanded node names.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Partial Public Class frm_Bibliothek
    Inherits System.Windows.Forms.Form

#Region "Treeview"

    ''' <summary>
    ''' Füllt zum Anfang den Tree mit Inhalten.<br/>
    ''' Kategorieknoten und komplette Wertungsliste.<br/>
    ''' </summary>
    Public Sub BuildTree()
        ' The flag is set before the tree is cleared and reset only after EndUpdate, so it covers
        ' the clearing, all node additions and the selection restore at the end.
        isTreeLaden = True
        Dim n As DevComponents.AdvTree.Node
        Dim nInfo As DevComponents.AdvTree.Node
        Dim nAlbum As DevComponents.AdvTree.Node
        Dim nArtist As DevComponents.AdvTree.Node
        Dim nAlle As DevComponents.AdvTree.Node
        Dim nTitel As DevComponents.AdvTree.Node
        Dim nHinzu As DevComponents.AdvTree.Node
        Dim nKomponist As DevComponents.AdvTree.Node
        Dim nGenre As DevComponents.AdvTree.Node
        Dim nJahr As DevComponents.AdvTree.Node
        Dim nFarbe As DevComponents.AdvTree.Node
        Dim nCOLOR1 As DevComponents.AdvTree.Node
        Dim nCOLOR2 As DevComponents.AdvTree.Node
        Dim nCOLOR3 As DevComponents.AdvTree.Node
        Dim nCOLOR4 As DevComponents.AdvTree.Node
        Dim nCOLOR5 As DevComponents.AdvTree.Node
        Dim nCOLOR6 As DevComponents.AdvTree.Node
        Dim nWertung As DevComponents.AdvTree.Node
        Dim nGehoertRoot As DevComponents.AdvTree.Node
        Dim nGehoert0 As DevComponents.AdvTree.Node
        Dim nGehoert1 As DevComponents.AdvTree.Node
        Dim nGehoert2 As DevComponents.AdvTree.Node
        Dim nGehoert3 As DevComponents.AdvTree.Node
        Dim nGehoert4 As DevComponents.AdvTree.Node
        Dim nGehoert5 As DevComponents.AdvTree.Node
        Dim nFilter As DevComponents.AdvTree.Node
        Dim nLoadFilter As DevComponents.AdvTree.Node
        Dim nLoadAlbum As DevComponents.AdvTree.Node
        Dim nLoadArtist As DevComponents.AdvTree.Node
        Dim nLoadHinzu As DevComponents.AdvTree.Node
        Dim nLoadTitle As DevComponents.AdvTree.Node
        Dim nLoadComposer As DevComponents.AdvTree.Node
        Dim nLoadConductor As DevComponents.AdvTree.Node
        Dim nLoadOrchestra As DevComponents.AdvTree.Node
        Dim nLoadGenre As DevComponents.AdvTree.Node
        Dim nLoadJahr As DevComponents.AdvTree.Node
        Dim i As Integer
        Dim nWertX As DevComponents.AdvTree.Node
        Dim Conn As OleDbConnection
        Dim Comm As OleDbCommand
        Dim dataReader As OleDbDataReader
        Dim nDirigent, nOrchester As DevComponents.AdvTree.Node
        ' BeginUpdate here and EndUpdate at the end bracket every node change below into one
        ' redraw.
        With Tree1
            'Redraw aus.
            .BeginUpdate()

            'Komplette Knoten-Liste in die Tonne.
            .Nodes.Clear()

            'Basis-Kategorien.
            nInfo = New DevComponents.AdvTree.Node
            With nInfo
                ' This name is the fallback selection key used at the end of this method, and the
                ' same spelling must be used there.
                .Name = "BIBLIOTHEK_INOFOS"
                .Text = GB_Helper.LangTxt(1861) '"Bibliothek Infos"
                .Image = My.Resources.Info_16
                ' This Tag matches rows whose Source is empty; the "ALLE" node below uses the
                ' opposite condition, Source<>''.
                .Tag = "Source=''"
            End With
            .Nodes.Add(nInfo)

            nAlle = New DevComponents.AdvTree.Node
            With nAlle
                .Name = "ALLE"
                .Text = GB_Helper.LangTxt(1863) '"Komplette Musiksammlung"
                .Tag = "Source<>''"
                .Image = My.Resources.MP3_Datei_16
            End With
            .Nodes.Add(nAlle)

            Conn = New OleDbConnection(oConnConStr)
            Comm = New OleDbCommand
            Comm.Connection = Conn
            dataReader = Nothing
            Conn.Open()

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Hinzugefügtam
            nHinzu = New DevComponents.AdvTree.Node
            ' "Added on" has no Tag, so if it was the last category it is not restored as the
            ' selection; its children are built later by Build_TreeNode_Hinzugefuegtam.
            With nHinzu
                .Name = "HINZUGEFUEGT"
                .Text = GB_Helper.LangTxt(1864) '"Hinzugefügt am"
                .Image = My.Resources.Kalender_16
            End With
            .Nodes.Add(nHinzu)

            'DummyNode zum Aufbau der Tochternodes.
            nLoadHinzu = New DevComponents.AdvTree.Node
            ' The placeholder gives the category a child, so it can be expanded before any data is
            ' loaded. Its LOAD_ name is how the loader finds and removes it.
            With nLoadHinzu
                .Name = "LOAD_HINZU"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nHinzu.Nodes.Add(nLoadHinzu)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nArtist = New DevComponents.AdvTree.Node
            ' Artist, album, title, composer, conductor and orchestra follow the same pattern: a
            ' category node without a Tag plus one LOAD_ placeholder child.
            With nArtist
                .Name = "ARTIST"
                .Text = GB_Helper.LangTxt(1866) '"Interpret"
                .Image = My.Resources.WMP_Interpret_16
            End With
            .Nodes.Add(nArtist)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadArtist = New DevComponents.AdvTree.Node
            With nLoadArtist
                .Name = "LOAD_ARTIST"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nArtist.Nodes.Add(nLoadArtist)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nAlbum = New DevComponents.AdvTree.Node
            With nAlbum
                .Name = "ALBUM"
                .Text = GB_Helper.LangTxt(1867) '"Album"
                .Image = My.Resources.WMP_Album_16
            End With
            .Nodes.Add(nAlbum)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadAlbum = New DevComponents.AdvTree.Node
            With nLoadAlbum
                .Name = "LOAD_ALBUM"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nAlbum.Nodes.Add(nLoadAlbum)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nTitel = New DevComponents.AdvTree.Node
            With nTitel
                .Name = "TITLE"
                .Text = GB_Helper.LangTxt(1501) '"Titel"
                .Image = My.Resources.WMP_Titel_16
            End With
            .Nodes.Add(nTitel)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadTitle = New DevComponents.AdvTree.Node
            With nLoadTitle
                .Name = "LOAD_TITLE"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nTitel.Nodes.Add(nLoadTitle)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nKomponist = New DevComponents.AdvTree.Node
            With nKomponist
                .Name = "KOMPONIST"
                .Text = GB_Helper.LangTxt(1868) '"Komponist"
                .Image = My.Resources.WMP_Komponist
            End With
            .Nodes.Add(nKomponist)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadComposer = New DevComponents.AdvTree.Node
            With nLoadComposer
                .Name = "LOAD_COMPOSER"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nKomponist.Nodes.Add(nLoadComposer)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nDirigent = New DevComponents.AdvTree.Node
            With nDirigent
                .Name = "DIRIGENT"
                .Text = GB_Helper.LangTxt(1869) '"Dirigent"
                .Image = My.Resources.WMP_Titel_16
            End With
            .Nodes.Add(nDirigent)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadConductor = New DevComponents.AdvTree.Node
            With nLoadConductor
                .Name = "LOAD_CONDUCTOR"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nDirigent.Nodes.Add(nLoadConductor)


            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nOrchester = New DevComponents.AdvTree.Node
            With nOrchester
                .Name = "ORCHESTER"
                .Text = GB_Helper.LangTxt(1334) '"Orchester"
                .Image = My.Resources.WMP_Orchester_16
            End With
            .Nodes.Add(nOrchester)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadOrchestra = New DevComponents.AdvTree.Node
            With nLoadOrchestra
                .Name = "LOAD_ORCHESTRA"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nOrchester.Nodes.Add(nLoadOrchestra)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nGenre = New DevComponents.AdvTree.Node
            With nGenre
                .Name = "GENRE"
                .Text = GB_Helper.LangTxt(1423) '"Genre"
                .Image = My.Resources.WMP_Genre_16
                ' Unlike the categories above, Genre and Jahr carry a Tag, so they can stay
                ' selected after a rebuild even though their children are not loaded yet.
                .Tag = "Genre<>''"
            End With
            .Nodes.Add(nGenre)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadGenre = New DevComponents.AdvTree.Node
            With nLoadGenre
                .Name = "LOAD_GENRE"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nGenre.Nodes.Add(nLoadGenre)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nJahr = New DevComponents.AdvTree.Node
            With nJahr
                .Name = "JAHR"
                .Text = GB_Helper.LangTxt(1559) '"Jahr"
                .Image = My.Resources.WMP_Jahr_16
                .Tag = "Jahr>0"
            End With
            .Nodes.Add(nJahr)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadJahr = New DevComponents.AdvTree.Node
            With nLoadJahr
                .Name = "LOAD_JAHR"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nJahr.Nodes.Add(nLoadJahr)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            nFarbe = New DevComponents.AdvTree.Node
            With nFarbe
                .Name = "FARBE"
                .Text = GB_Helper.LangTxt(1784) '"Markierungen"
                .Image = My.Resources.Markierung_02_Gelb
                ' The colour root and all six colour children share the Kontext_Farbmarkierung
                ' context menu.
                .Tag = "Farbe>0"
                .ContextMenu = Kontext_Farbmarkierung
            End With
            .Nodes.Add(nFarbe)

            'FarbTexte beim Start des Users einlesen.
            nCOLOR1 = New DevComponents.AdvTree.Node
            ' Each colour node takes its label from the user setting FarbName1..6, or from
            ' language text 1853..1858 when the setting is empty. The same label is copied onto
            ' both buttons of that number, btn_Markierung_N and btn_Markierung_0N, so buttons and
            ' tree stay in step each time the tree is rebuilt.
            With nCOLOR1
                .Name = "COLO1"
                If CUsettings.Bibliothek.FarbName1 = "" Then
                    .Text = GB_Helper.LangTxt(1853)
                Else
                    .Text = CUsettings.Bibliothek.FarbName1
                End If
                .Image = My.Resources.Markierung_01_Blau
                ' The Tag comes from FarbQuery with the colour number 1 to 6, the same numbering
                ' used in the node names COLO1..COLO6.
                .Tag = FarbQuery(1)
                Me.btn_Markierung_1.Text = .Text
                Me.btn_Markierung_01.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR1)

            nCOLOR2 = New DevComponents.AdvTree.Node
            With nCOLOR2
                .Name = "COLO2"
                If CUsettings.Bibliothek.FarbName2 = "" Then
                    .Text = GB_Helper.LangTxt(1854)
                Else
                    .Text = CUsettings.Bibliothek.FarbName2
                End If
                .Image = My.Resources.Markierung_02_Gelb
                .Tag = FarbQuery(2)
                Me.btn_Markierung_2.Text = .Text
                Me.btn_Markierung_02.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR2)

            nCOLOR3 = New DevComponents.AdvTree.Node
            With nCOLOR3
                .Name = "COLO3"
                If CUsettings.Bibliothek.FarbName3 = "" Then
                    .Text = GB_Helper.LangTxt(1855)
                Else
                    .Text = CUsettings.Bibliothek.FarbName3
                End If
                .Image = My.Resources.Markierung_03_Gruen
                .Tag = FarbQuery(3)
                Me.btn_Markierung_3.Text = .Text
                Me.btn_Markierung_03.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR3)

            nCOLOR4 = New DevComponents.AdvTree.Node
            With nCOLOR4
                .Name = "COLO4"
                If CUsettings.Bibliothek.FarbName4 = "" Then
                    .Text = GB_Helper.LangTxt(1856)
                Else
                    .Text = CUsettings.Bibliothek.FarbName4
                End If
                .Image = My.Resources.Markierung_04_Lila
                .Tag = FarbQuery(4)
                Me.btn_Markierung_4.Text = .Text
                Me.btn_Markierung_04.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR4)

            nCOLOR5 = New DevComponents.AdvTree.Node
            With nCOLOR5
                .Name = "COLO5"
                If CUsettings.Bibliothek.FarbName5 = "" Then
                    .Text = GB_Helper.LangTxt(1857)
                Else
                    .Text = CUsettings.Bibliothek.FarbName5
                End If
                .Image = My.Resources.Markierung_05_Orange
                .Tag = FarbQuery(5)
                Me.btn_Markierung_5.Text = .Text
                Me.btn_Markierung_05.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR5)

            nCOLOR6 = New DevComponents.AdvTree.Node
            With nCOLOR6
                .Name = "COLO6"
                If CUsettings.Bibliothek.FarbName6 = "" Then
                    .Text = GB_Helper.LangTxt(1858)
                Else
                    .Text = CUsettings.Bibliothek.FarbName6
                End If
                .Image = My.Resources.Markierung_06_Rot
                .Tag = FarbQuery(6)
                Me.btn_Markierung_6.Text = .Text
                Me.btn_Markierung_06.Text = .Text
                .ContextMenu = Kontext_Farbmarkierung
            End With
            nFarbe.Nodes.Add(nCOLOR6)

            'Alle Bewertungsgrafiken einlesen.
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
            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Wertung
            nWertung = New DevComponents.AdvTree.Node
            With nWertung
                .Name = "WERTUNG"
                .Text = GB_Helper.LangTxt(1420) '"Bewertung"
                .Image = My.Resources.WMP_Bewertung_16
                ' The rating root matches any rating above zero, and each child matches one exact
                ' value.
                .Tag = "Rating>0"
            End With
            .Nodes.Add(nWertung)
            ' This loop builds twelve children, for i = 0 to 11. The name pads the number to two
            ' digits and the Tag does not: for i = 3 the name is "WERTUNG_03", the Tag is
            ' "Rating=3", the text is language id 736 and the image is imgW(3).
            For i = 0 To 11
                nWertX = New DevComponents.AdvTree.Node
                With nWertX
                    .Name = "WERTUNG_" & Format(i, "00")
                    .Text = GB_Helper.LangTxt(i + 733) '"Wertung 00"
                    .Image = imgW(i)
                    .Tag = "Rating=" & Format(i, "#0")
                End With
                nWertung.Nodes.Add(nWertX)
            Next

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Gehört
            nGehoertRoot = New DevComponents.AdvTree.Node
            With nGehoertRoot
                .Name = "GEHOERTROOT"
                .Text = GB_Helper.LangTxt(1871) '"Gehört"
                .Image = My.Resources.WMP_Nummer_16
                ' The play-count branch is fixed and is built at once, without a placeholder. Its
                ' children are named GEHOERT_0 to GEHOERT_5 and use language texts 1872 to 1877.
                .Tag = "PlayCount>0"
            End With
            .Nodes.Add(nGehoertRoot)
            nGehoert0 = New DevComponents.AdvTree.Node
            With nGehoert0
                .Name = "GEHOERT_0"
                .Text = GB_Helper.LangTxt(1872)
                .Tag = "PlayCount=0"
                .Image = My.Resources.WMP_Nummer_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert0)
            nGehoert1 = New DevComponents.AdvTree.Node
            With nGehoert1
                .Name = "GEHOERT_1"
                .Text = GB_Helper.LangTxt(1873) '"Maximal 1 mal gehört"
                .Tag = "PlayCount=0"
                .Image = My.Resources.WMP_Nummer_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert1)
            nGehoert2 = New DevComponents.AdvTree.Node
            With nGehoert2
                .Name = "GEHOERT_2"
                .Text = GB_Helper.LangTxt(1874) '"Maximal 2 mal gehört"
                .Tag = "PlayCount=0"
                .Image = My.Resources.WMP_Nummer_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert2)
            nGehoert3 = New DevComponents.AdvTree.Node
            With nGehoert3
                .Name = "GEHOERT_3"
                .Text = GB_Helper.LangTxt(1875) '"Maximal 3 mal gehört"
                .Tag = "PlayCount=0"
                .Image = My.Resources.WMP_Nummer_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert3)
            nGehoert4 = New DevComponents.AdvTree.Node
            With nGehoert4
                .Name = "GEHOERT_4"
                .Text = GB_Helper.LangTxt(1876) '"Maximal 4 mal gehört"
                .Tag = "PlayCount=0"
                .Image = My.Resources.WMP_Nummer_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert4)
            nGehoert5 = New DevComponents.AdvTree.Node
            With nGehoert5
                .Name = "GEHOERT_5"
                .Text = GB_Helper.LangTxt(1877) '"Top 50"
                .Tag = "PlayCount=0"
                .Image = My.Resources.Top50_16
            End With
            nGehoertRoot.Nodes.Add(nGehoert5)

            '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'Filter
            nFilter = New DevComponents.AdvTree.Node
            ' Filter has no Tag and gets a LOAD_FILTER placeholder like the other data-driven
            ' categories.
            With nFilter
                .Name = "FILTER"
                .Text = GB_Helper.LangTxt(1878) '"Filter"
                .Image = My.Resources.Filter_16
            End With
            .Nodes.Add(nFilter)
            'DummyNode zum Aufbau der Tochternodes.
            nLoadFilter = New DevComponents.AdvTree.Node
            With nLoadFilter
                .Name = "LOAD_FILTER"
                .Text = GB_Helper.LangTxt(1865) '"Noch nicht geladen. Daten werden nachgeladen ..."
                .Image = My.Resources.Sanduhr_Bronze_16
            End With
            nFilter.Nodes.Add(nLoadFilter)

            Conn.Close()
            Conn.Dispose()

            ' Restores the last category, using the info node when none is stored.
            If CUsettings.Bibliothek.LastKate = "" Then CUsettings.Bibliothek.LastKate = "BIBLIOTHEK_INOFOS"
            'Anzeigen und füllen.
            Try : .SelectedNode = .FindNodeByName(CUsettings.Bibliothek.LastKate) : Catch ex As Exception : End Try
            ' The selection must be exactly one node, otherwise it falls back to the info node.
            If .SelectedNodes.Count <> 1 Then .SelectedNode = .FindNodeByName("BIBLIOTHEK_INOFOS")
            ' A Tag-less node such as "ARTIST" or "FILTER" compares equal to "" under VB string
            ' comparison of Nothing. Restoring such a node therefore also falls back to the info
            ' node.
            If .SelectedNode.Tag = "" Then .SelectedNode = .FindNodeByName("BIBLIOTHEK_INOFOS")

            'Redraw an.
            .EndUpdate()

        End With

        ' Reset only after the selection has been restored and EndUpdate has run.
        isTreeLaden = False
    End Sub

    ''' <summary>
    ''' Spezieller Knoten: Hinzugefügt.<br></br>
    ''' Muss vom User geöffnet werden, um nicht unnötig viele Files zu belasten.
    ''' </summary>
    Private Sub Build_TreeNode_Hinzugefuegtam()
        ' Holds one six-digit, zero-padded string per distinct whole day number. The padding lets
        ' a plain string sort give numeric order.
        Dim Terminierer As ArrayList
        Dim nodHinzu As DevComponents.AdvTree.Node
        Dim Conn As OleDbConnection
        Dim Comm As OleDbCommand
        Dim dataReader As OleDbDataReader
        Dim i As Integer
        Dim C As Double
        Dim timNow As Double
        Dim ProgBar As DevComponents.DotNetBar.Controls.ProgressBarX
        Dim prz As Integer
        'Neu verbinden und loopen.
        Conn = New OleDbConnection(oConnConStr)
        Comm = New OleDbCommand
        Comm.Connection = Conn
        dataReader = Nothing
        ' Lets pending window messages run before the database is opened and the loop starts.
        System.Windows.Forms.Application.DoEvents()
        Conn.Open()
        C = 0
        'Dies führte zu einem gröberen Speicherleak, deshalb öfters Minimize einbauen ..
        Terminierer = New ArrayList
        ' DISTINCT works on the full stored value, so one day can appear many times with different
        ' fractional parts. The loop below truncates the values and removes the duplicates.
        Comm.CommandText = "SELECT DISTINCT AddDate FROM Musik_Dateien"
        dataReader = Comm.ExecuteReader
        C = 0
        While dataReader.Read
            C = 0
            ' Values that cannot be read as a number, such as DBNull, leave C at 0. The > 25000
            ' test below then skips them.
            Try : C = dataReader.GetValue(0) : Catch ex As Exception : End Try
            If C > 25000 Then
                C = Int(C)
                ' Example: 45123.75 becomes Int 45123, stored as "045123". ArrayList.Contains is a
                ' linear search, so the time for this step grows with the square of the number of
                ' days.
                If Not Terminierer.Contains(Format(C, "000000")) Then Terminierer.Add(Format(C, "000000"))
            End If
        End While
        dataReader.Close()
        ' Ascending sort; the loop below walks from the end, so the newest day is added first and
        ' appears at the top.
        Terminierer.Sort()
        'Progressbar
        ProgBar = New DevComponents.DotNetBar.Controls.ProgressBarX()
        ' The bar is given a fixed size of 160x22 and is hosted inside the LOAD_HINZU placeholder
        ' node while the day nodes are built.
        With ProgBar
            .FocusCuesEnabled = False
            .MinimumSize = New System.Drawing.Size(160, 22)
            .MaximumSize = New System.Drawing.Size(160, 22)
            .Style = eDotNetBarStyle.StyleManagerControlled
            .Value = 0
            .Text = GB_Helper.LangTxt(1865)
            .TextVisible = True
        End With
        Tree1.FindNodeByName("LOAD_HINZU").HostedControl = ProgBar
        ProgBar.Visible = True
        ' Each day number is compared with this value: equal gives language text 1880, one less
        ' gives 1881, and anything else is shown as a short date.
        timNow = GB_Helper.GBFunc.DateToSerialNow
        'Leicht gefälschte Nodeliste erstellen.
        C = 0
        ' With an empty list the loop does not run, so the percentage division by Count never
        ' happens; the placeholder is still removed below.
        For i = Terminierer.Count - 1 To 0 Step -1
            ' Percent done, counted from the newest day. With Count = 40: i = 39 gives 2.5, which
            ' CInt rounds to 2; i = 37 gives 7.5, which becomes 8. That is at least 5 above the
            ' bar, so the bar and its text update. Updating only in steps of 5 or more limits
            ' redraws.
            prz = CInt(((Terminierer.Count - i) / Terminierer.Count) * 100)
            If prz - ProgBar.Value >= 5 Then
                ProgBar.Value = prz
                ProgBar.Text = GB_Helper.LangTxt(1879) & " " & Format(prz, "##0") & "%..." '"Wird geladen  ... "
            End If
            C += 1

            nodHinzu = New DevComponents.AdvTree.Node
            With nodHinzu
                ' The name keeps the padded string, such as "HINZU_045123", and it is checked
                ' against TreeExpandedNodes to restore a node's expanded state.
                .Name = "HINZU_" & Terminierer(i)
                ' The Tag covers the whole day as a half-open range: "045123" becomes
                ' "AddDate>=45123 AND AddDate<45124", which matches any time on that day.
                .Tag = "AddDate>=" & Format(Val(Terminierer(i)), "######0") & " AND AddDate<" & Format(Val(Terminierer(i)) + 1, "######0")
                If Val(Terminierer(i)) = timNow Then
                    .Text = GB_Helper.LangTxt(1880)
                ElseIf Val(Terminierer(i)) = timNow - 1 Then
                    .Text = GB_Helper.LangTxt(1881)
                Else
                    .Text = Format(GB_Helper.GBFunc.SerialToDate(Val(Terminierer(i))), "d")
                End If
                .Image = My.Resources.Kalender_16
                If CUsettings.Bibliothek.TreeExpandedNodes.Contains(.Name) = True Then .Expanded = True
            End With
            Tree1.FindNodeByName("HINZUGEFUEGT").Nodes.Add(nodHinzu)
            ' True whenever i is a multiple of 250, including 0, so memory minimising runs every
            ' 250 nodes and once more at the last node.
            If i / 250 = Int(i / 250) Then GB_Helper.GBFunc.SpeicherbedarfMinimieren(False)
        Next
        ' Selects the node after the placeholder, which is the newest day. This must happen before
        ' Remove, because NextNode is read from the placeholder.
        Try : Tree1.SelectedNode = Tree1.FindNodeByName("LOAD_HINZU").NextNode : Catch ex As Exception : End Try
        ' After this, FindNodeByName("LOAD_HINZU") finds nothing, so running this method again
        ' needs a fresh BuildTree first. Otherwise the HostedControl assignment above has no node
        ' to work on.
        Tree1.FindNodeByName("LOAD_HINZU").Remove()
        ' The progress bar is disposed only after its host placeholder has left the tree.
        ProgBar.Dispose()
        Conn.Close()
        Conn.Dispose()
    End Sub

#End Region

End Class
