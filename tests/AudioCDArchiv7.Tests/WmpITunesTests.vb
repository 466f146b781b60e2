Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7
Imports C1.Win.C1FlexGrid

''' <summary>
''' The Media Player and iTunes areas through the program's own code: titles of an
''' archived CD copied to the host's library from the CD area, then shown in the area; each test
''' class runs as a new user, so the libraries of the stand-ins start new.
''' </summary>
Public Class WmpITunesTests

    ''' <summary>
    ''' Reflection needs instance members of any visibility, because the handlers and fields the
    ''' tests reach (isFillGrid, Tag_Lyric, the Click handlers) are not all public.
    ''' </summary>
    Private Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Each call makes a new folder under Wurzel &amp; "wmpitunes/", named by the prefix plus the
    ''' first 8 characters of a new GUID, so tests never share files. For example, "wmp" becomes
    ''' ".../wmpitunes/wmp-1a2b3c4d". Backslashes become slashes so paths compare with the slash
    ''' form Dateien returns.
    ''' </summary>
    Private Shared Function Ordner(ByVal Name As String) As String
        ProgramStart.Hauptfenster()
        Dim o As String = ProgramStart.Wurzel.Replace("\", "/") & "wmpitunes/" & Name & "-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Directory.CreateDirectory(o)
        Return o
    End Function

    ''' <summary>A tagged MP3 of a tone of three seconds (ffmpeg); the program leaves iTunes titles of a second or less out.</summary>
    Private Shared Function Ton(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String, ByVal Hz As Integer) As String
        ' ffmpeg's lavfi sine source makes a stereo 3-second tone at Hz, at 128k, tagged with
        ' artist, title and album "Testalbum"; -y overwrites an existing file. Each test gives
        ' each file its own frequency, so the files differ.
        Dim Args As String = String.Format("-y -loglevel error -f lavfi -i ""sine=frequency={0}:duration=3"" -ac 2 -b:a 128k -metadata artist=""{1}"" -metadata title=""{2}"" -metadata album=""Testalbum"" ""{3}""", Hz, Artist, Titel, Datei)
        ' UseShellExecute = False starts ffmpeg directly. The test waits for it to exit before
        ' looking for the file, and success is judged only by the file existing.
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", Args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Assert.True(File.Exists(Datei), "ffmpeg made no " & Datei)
        Return Datei
    End Function

    ''' <summary>A music file in the library (Musik_Dateien) as the program's scan keeps it.</summary>
    Private Shared Sub InBibliothek(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String)
        ' The row is built as one SQL string, with FileSize taken from the real file's length and
        ' FileID set to "mf-" plus a new GUID, so every inserted row has its own ID. Execute must
        ' return True, otherwise the assert fails.
        ProgramStart.Im(Sub() Assert.True(GB_Helper.GBDB.Execute("INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ('" &
                                        Datei & "', 'mp3', " & New FileInfo(Datei).Length & ", 1000, 128, 'Testalbum', '" & Artist & "', '" & Artist & "', '" & Titel & "', 1, 2001, '', 'Pop', '', 0, 0, 0, 0, 0, 0, 0, 0, 7000, 1, 0, 0, 'mf-" & Guid.NewGuid.ToString("N") & "', '', '', '', 0, 0)")))
    End Sub

    ''' <summary>A CD of these files, archived by the program's own archiving (frm_CDarchivieren.CDInsArchiv), marked in the CD area.</summary>
    Private Shared Function MarkierteCD(ByVal Artist As String, ByVal Album As String, ParamArray Titel As String()()) As String
        ' ArchivTitel is a non-public nested value type. Each instance is created boxed, its
        ' fields are set with SetValue on that same box, and the box is then added. Field changes
        ' made on an unboxed copy would be lost.
        Dim Typ As Type = GetType(frm_CDarchivieren).GetNestedType("ArchivTitel", BindingFlags.NonPublic)
        ' List(Of ArchivTitel) is built with MakeGenericType because the element type is reached
        ' only through reflection.
        Dim Liste As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(Typ))
        ' Each entry of Titel is a pair {title, file}: t(0) is the title and t(1) the file path.
        ' The file is put into the library before it is listed for archiving.
        For Each t In Titel
            InBibliothek(t(1), Artist, t(0))
            Dim s As ValueType = CType(Activator.CreateInstance(Typ), ValueType)
            Typ.GetField("Titel").SetValue(s, t(0))
            Typ.GetField("Artist").SetValue(s, Artist)
            Typ.GetField("Notiz").SetValue(s, "")
            Typ.GetField("Datei").SetValue(s, t(1))
            ' LaengeMS is set from a Double literal, 1000.0, for every title.
            Typ.GetField("LaengeMS").SetValue(s, 1000.0)
            Liste.GetType().GetMethod("Add").Invoke(Liste, {s})
        Next
        Dim Archivieren As MethodInfo = GetType(frm_CDarchivieren).GetMethod("CDInsArchiv", BindingFlags.Static Or BindingFlags.NonPublic)
        ' CDInsArchiv is static and non-public, so it is invoked with a Nothing target and ten
        ' arguments in the shown order; its result, read as a string, is the new CD's ID.
        Dim CDID As String = ProgramStart.Im(Function() CStr(Archivieren.Invoke(Nothing, {"", True, "", "KATEOHNE", Artist, Album, "", 0, "", Liste})))
        ProgramStart.Im(Sub()
                            ' The CD list is reloaded with CDS_Auflisten(True) so the new CD has
                            ' an item. Then every selection is cleared and only the item found by
                            ' the key CDID is selected, so the ListView's items must be keyed by
                            ' the CD ID.
                            Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                            CDs.CDS_Auflisten(True)
                            Dim Lvw As ListView = ProgramStart.Teil(Of ListView)(CDs, "Lvw_CDs")
                            Lvw.SelectedItems.Clear()
                            Lvw.Items(CDID).Selected = True
                        End Sub)
        Return CDID
    End Function

    ''' <summary>
    ''' A handler is invoked by name with (Sender, EventArgs.Empty). Sender defaults to Nothing, and
    ''' is passed where the handler needs to know its item, as in Add_WMP_Click.
    ''' </summary>
    Private Shared Sub Rufe(ByVal Formular As Object, ByVal Handler As String, Optional ByVal Sender As Object = Nothing)
        Formular.GetType().GetMethod(Handler, Alle).Invoke(Formular, New Object() {Sender, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Offen is the same check as StartTests.BereichOffen without the MDI-child test: the active
    ''' form name must equal the default instance's Name and the load indicator must be hidden.
    ''' </summary>
    Private Shared Function Offen(Of T As Form)() As Boolean
        Return WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of T)().Name AndAlso
            Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible
    End Function

    ''' <summary>The files (WIF column) the area's title list shows.</summary>
    Private Shared Function Dateien(ByVal Bereich As Form) As List(Of String)
        ' The WIF column's index comes from the form's own getColNoFromName, so the tests follow
        ' the grid's column layout.
        Dim G As C1FlexGrid = ProgramStart.Teil(Of C1FlexGrid)(Bereich, "Grid1")
        Dim Spalte As Integer = CInt(Bereich.GetType().GetMethod("getColNoFromName", Alle).Invoke(Bereich, {"WIF"}))
        ' Row 0 is the header, so the rows read are 1 to Count-1; Math.Max turns a grid with no
        ' rows into an empty range. For example, 3 rows gives rows 1 and 2, the user data of each
        ' is read as a string, and backslashes become slashes.
        Return Enumerable.Range(1, Math.Max(0, G.Rows.Count - 1)).Select(Function(r) CStr(G.GetUserData(r, Spalte)).Replace("\", "/")).ToList()
    End Function

    ''' <summary>The files the Media Player area shows for the artist searched (searched again, with Enter, while the area still takes the library in).</summary>
    Private Shared Function Gesucht(ByVal W As frm_WMP, ByVal Artist As String) As List(Of String)
        ' The artist is typed and the search handler called only when the grid shows nothing and
        ' isFillGrid is false; otherwise the files already shown are returned unchanged.
        Dim Gezeigt As List(Of String) = Dateien(W)
        If Gezeigt.Count = 0 AndAlso Not CBool(W.GetType().GetField("isFillGrid", Alle).GetValue(W)) Then
            ProgramStart.Teil(Of Object)(W, "txt_BenutzerSuche").Text = Artist
            Rufe(W, "txt_BenutzerSuche_ButtonCustomClick")
            Gezeigt = Dateien(W)
        End If
        Return Gezeigt
    End Function

    ''' <summary>
    ''' Baum builds the text for failure messages only: every tree node name, depth first and joined
    ''' by commas, then " rows " and the grid's row count, for example "ALLE,PLAYLIST_x rows 3".
    ''' </summary>
    Private Shared Function Baum(ByVal f As Form) As String
        Return ProgramStart.Im(Function()
                                   Dim l As New List(Of String)
                                   ' Gehe is declared as Nothing first so the lambda assigned to
                                   ' it can call itself for each node's children.
                                   Dim Gehe As Action(Of DevComponents.AdvTree.NodeCollection) = Nothing
                                   Gehe = Sub(nc)
                                              For Each n As DevComponents.AdvTree.Node In nc
                                                  l.Add(n.Name) : Gehe(n.Nodes)
                                              Next
                                          End Sub
                                   Gehe(ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(f, "Tree1").Nodes)
                                   Return String.Join(",", l) & " rows " & ProgramStart.Teil(Of C1FlexGrid)(f, "Grid1").Rows.Count
                               End Function)
    End Function

    ''' <summary>
    ''' The CD area is opened again only if another area is active; the wait for the load indicator
    ''' is not asserted. Every test calls this in Finally, and MarkierteCD marks its CD in the CD
    ''' area.
    ''' </summary>
    Private Shared Sub CDBereichZurueck()
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> ProgramStart.Standardinstanz(Of frm_CDs)().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_CDs())
        ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible, 60)
    End Sub

    ''' <summary>
    ''' The whole path is tested: a two-title CD is archived, copied into a new Media Player
    ''' playlist, then looked for both by artist search and by the playlist's tree node.
    ''' </summary>
    <Fact>
    Public Sub TitlesOfTheArchiveCopiedToTheMediaPlayerShowInItsArea()
        Dim o As String = Ordner("wmp")
        Dim a As String = Ton(o & "/01.mp3", "Medienspieler", "Erstes Stueck", 440)
        Dim b As String = Ton(o & "/02.mp3", "Medienspieler", "Zweites Stueck", 550)
        MarkierteCD("Medienspieler", "Zwei Stuecke", {"Erstes Stueck", a}, {"Zweites Stueck", b})
        Try
            ' "Copy to the Media Player › New playlist…", named in the program's dialog: the titles go to
            ' the library and into the new playlist.
            ProgramStart.Anstossen(Sub()
                                       ' BuildWMPpopup must run first so btn_Kopieren_WMP has its
                                       ' submenu. The entry whose Tag is "***NEUEPLAYLIST***" is
                                       ' passed as the sender, which is how the handler sees the
                                       ' choice. The name dialog it opens is awaited separately
                                       ' below.
                                       Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                                       CDs.GetType().GetMethod("BuildWMPpopup", Alle).Invoke(CDs, Nothing)
                                       Dim Knopf = ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(CDs, "btn_Kopieren_WMP")
                                       Rufe(CDs, "Add_WMP_Click", Knopf.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem)().First(Function(i) CStr(i.Tag) = "***NEUEPLAYLIST***"))
                                   End Sub)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_PlaylistNeuName)() IsNot Nothing, 30), "No name dialog for the new playlist.")
            ProgramStart.Im(Sub()
                                Dim f = ProgramStart.OffenesFormular(Of frm_PlaylistNeuName)()
                                ' The playlist name typed here is the one the tree node
                                ' "PLAYLIST_Zwei Stuecke" is looked for under later.
                                f.Controls.Find("txt_Name", True)(0).Text = "Zwei Stuecke"
                                CType(f.Controls.Find("btn_OK", True)(0), Button).PerformClick()
                            End Sub)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_PlaylistNeuName)() Is Nothing, 30))
            ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_WMP())
            Assert.True(ProgramStart.Warte(Function() Offen(Of frm_WMP)(), 90), "The Media Player area did not open.")
            ' The artist searched in the area.
            Dim Gezeigt As List(Of String) = Nothing
            ' The search is retried until both files show. Gezeigt keeps the last list for the
            ' message, and If(Gezeigt, …) covers the case where the lambda never ran.
            Assert.True(ProgramStart.Warte(Function()
                                               Gezeigt = Gesucht(ProgramStart.Standardinstanz(Of frm_WMP)(), "Medienspieler")
                                               Return Gezeigt.Contains(a) AndAlso Gezeigt.Contains(b)
                                           End Function, 60), "Shown: " & String.Join(", ", If(Gezeigt, New List(Of String))))
            ' The playlist opened from the area's tree lists its two titles.
            Gezeigt = Nothing
            Assert.True(ProgramStart.Warte(Function()
                                               Dim W As frm_WMP = ProgramStart.Standardinstanz(Of frm_WMP)()
                                               ' Nothing is done while isFillGrid is true. The node
                                               ' is selected only when it is not already selected,
                                               ' so a poll does not restart the list's filling, and
                                               ' the list must hold exactly the two files.
                                               If CBool(W.GetType().GetField("isFillGrid", Alle).GetValue(W)) Then Return False
                                               Dim Liste As DevComponents.AdvTree.AdvTree = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(W, "Tree1")
                                               Dim Knoten As DevComponents.AdvTree.Node = Liste.FindNodeByName("PLAYLIST_Zwei Stuecke")
                                               If Knoten Is Nothing Then Return False
                                               If Liste.SelectedNode IsNot Knoten Then Liste.SelectedNode = Knoten
                                               Gezeigt = Dateien(W)
                                               Return Gezeigt.Count = 2 AndAlso Gezeigt.Contains(a) AndAlso Gezeigt.Contains(b)
                                           End Function, 60), "The playlist shows: " & String.Join(", ", If(Gezeigt, New List(Of String))) & "; tree " & Baum(ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_WMP)())))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>The marked CD's titles copied to the Media Player library (the first entry of "Copy to Media Player"), then its area opened.</summary>
    Private Shared Function InDenWmpBereich() As frm_WMP
        ' The first submenu entry, SubItems(0), is used as the sender once the submenu is built,
        ' and the Media Player area is opened in the same call.
        ProgramStart.Im(Sub()
                            Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                            CDs.GetType().GetMethod("BuildWMPpopup", Alle).Invoke(CDs, Nothing)
                            Rufe(CDs, "Add_WMP_Click", ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(CDs, "btn_Kopieren_WMP").SubItems(0))
                            ProgramStart.Standardinstanz(Of frmMain)().open_WMP()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() Offen(Of frm_WMP)(), 90), "The Media Player area did not open.")
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_WMP)())
    End Function

    ''' <summary>A title of an archived CD copied to the Media Player library, shown (searched) in the Media Player area.</summary>
    Private Shared Function WmpBereichMit(ByVal Artist As String, ByVal Titel As String, ByVal Datei As String) As frm_WMP
        ' One title with a 480 Hz tone is archived on a CD called "Eine Liste" and copied.
        MarkierteCD(Artist, "Eine Liste", {Titel, Ton(Datei, Artist, Titel, 480)})
        Dim W As frm_WMP = InDenWmpBereich()
        ' The wait lasts until the search shows this file.
        Assert.True(ProgramStart.Warte(Function() Gesucht(W, Artist).Contains(Datei), 60), "Shown: " & String.Join(", ", ProgramStart.Im(Function() Dateien(W))))
        ' Row 1, the first data row, is marked, so the area's buttons have a title to act on.
        ProgramStart.Im(Sub() ProgramStart.Teil(Of C1FlexGrid)(W, "Grid1").Select(1, 0))
        Return W
    End Function

    <Fact>
    Public Sub TheMediaPlayerAreaPrintsItsListAndConvertsTheMarkedTitle()
        ' Only the path is chosen here; WmpBereichMit makes the file.
        Dim a As String = Ordner("wmp-list") & "/01.mp3"
        Try
            Dim W As frm_WMP = WmpBereichMit("Listenspieler", "Gedruckt", a)
            ' "Print the list": enabled with the list, the preview builds its pages.
            Assert.True(ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(W, "btn_ListeDrucken").Enabled))
            ' The print button must be enabled. The preview counts as built once its
            ' C1PrintDocument1 has at least one page.
            ProgramStart.Anstossen(Sub() Rufe(W, "btn_ListeDrucken_Click"))
            Dim Vorschau As Druckvorschau = Nothing
            Assert.True(ProgramStart.Warte(Function()
                                               Vorschau = ProgramStart.OffenesFormular(Of Druckvorschau)()
                                               Return Vorschau IsNot Nothing AndAlso ProgramStart.Teil(Of C1.C1Preview.C1PrintDocument)(Vorschau, "C1PrintDocument1").Pages.Count > 0
                                           End Function, 60), "The print preview built no pages.")
            ProgramStart.Im(Sub() Vorschau.Close())
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of Druckvorschau)() Is Nothing, 30))
            ' "Convert": the export dialog for the marked title.
            ProgramStart.Anstossen(Sub() Rufe(W, "btn_Kopieren_Export_Click", ProgramStart.Teil(Of Object)(W, "btn_KonvertDateien")))
            ' btn_KonvertDateien was passed as the sender, since the handler is shared by more
            ' than one button.
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_MP3Export)() IsNot Nothing, 30), "The export dialog did not open.")
            ProgramStart.Im(Sub() ProgramStart.OffenesFormular(Of frm_MP3Export)().Close())
            ' The first entry of Arr_Benutzerdef_Export_IDs is a file ID, and it must map back to
            ' the marked file a, so the export dialog received that title.
            Assert.Equal(a, ProgramStart.Im(Function() GB_Helper.DB.getFilenameFromFileID(CStr(WP_Module1.Arr_Benutzerdef_Export_IDs(0)))).Replace("\", "/"))
        Finally
            ' The export dialog is closed here too, in case an assert failed before the Close
            ' above ran.
            ProgramStart.Im(Sub()
                                Dim f = ProgramStart.OffenesFormular(Of frm_MP3Export)()
                                If f IsNot Nothing Then f.Close()
                            End Sub)
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TitlesCopiedToANewITunesLibraryShowInTheAreaWithTheirPlaylist()
        Dim o As String = Ordner("itunes")
        Dim a As String = Ton(o & "/01.mp3", "Apfelbaum", "Erste Frucht", 330)
        Dim b As String = Ton(o & "/02.mp3", "Apfelbaum", "Zweite Frucht", 660)
        MarkierteCD("Apfelbaum", "Obstgarten", {"Erste Frucht", a}, {"Zweite Frucht", b})
        Try
            ' The playlist node is named "album - artist", which here is "Obstgarten - Apfelbaum".
            Dim iT As frm_iTunes = InDenITunesBereich()
            ' The CD's playlist is in the tree.
            Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(iT, "Tree1").FindNodeByName("Obstgarten - Apfelbaum") IsNot Nothing, 60), "No playlist node: " & Baum(iT))
            ' Chosen, the playlist lists the two titles.
            ITunesListe(iT, "Obstgarten - Apfelbaum", Function(Gezeigt) Gezeigt.Count = 2 AndAlso Gezeigt.Contains(a) AndAlso Gezeigt.Contains(b))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>The marked CD's titles copied to iTunes with a playlist for the CD ("Copy to iTunes"), then its area opened.</summary>
    Private Shared Function InDenITunesBereich() As frm_iTunes
        ' The handler opens frm_NachiTunes, so it is started through Anstossen and the dialog is
        ' awaited afterwards.
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_Kopieren_iTunes_Click"))
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_NachiTunes)() IsNot Nothing, 30), "The iTunes dialog did not open.")
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_NachiTunes)()
                            ' chk_Playlist is ticked so a playlist for the CD is made; start and
                            ' close then run in one call.
                            ProgramStart.Teil(Of DevComponents.DotNetBar.Controls.CheckBoxX)(f, "chk_Playlist").Checked = True
                            Rufe(f, "btn_Start_Click")
                            f.Close()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_NachiTunes)() Is Nothing, 30))
        ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_iTunes())
        Assert.True(ProgramStart.Warte(Function() Offen(Of frm_iTunes)(), 90), "The iTunes area did not open.")
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_iTunes)())
    End Function

    ''' <summary>The tree node chosen in the iTunes area (again, while the area's first filling still runs) until the list it shows fits.</summary>
    Private Shared Sub ITunesListe(ByVal iT As frm_iTunes, ByVal Knotenname As String, ByVal Passt As Func(Of List(Of String), Boolean))
        ' On each poll nothing is done while the grid fills. The check succeeds when the node is
        ' selected and Passt accepts the shown files. Otherwise the selection is cleared and set
        ' again, so the selection is a real change every time. If the node is not found, Knoten is
        ' Nothing and an unselected tree also counts as selected, so only Passt decides.
        Dim Gezeigt As List(Of String) = Nothing
        Assert.True(ProgramStart.Warte(Function()
                                           If CBool(iT.GetType().GetField("isFillGrid", Alle).GetValue(iT)) Then Return False
                                           Gezeigt = Dateien(iT)
                                           Dim Baum1 = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(iT, "Tree1")
                                           Dim Knoten As DevComponents.AdvTree.Node = Baum1.FindNodeByName(Knotenname)
                                           If Baum1.SelectedNode Is Knoten AndAlso Passt(Gezeigt) Then Return True
                                           Baum1.SelectedNode = Nothing
                                           Baum1.SelectedNode = Knoten
                                           Return False
                                       End Function, 60), "Shown: " & String.Join(", ", If(Gezeigt, New List(Of String))) & "; tree " & Baum(iT))
    End Sub

    ''' <summary>
    ''' The iTunes library is emptied down to a single title, and "ALLE" must list exactly that
    ''' file.
    ''' </summary>
    <Fact>
    Public Sub TheITunesAreaListsALibraryOfExactlyOneTitle()
        Dim a As String = Ton(Ordner("itunes-eins") & "/01.mp3", "Einzelstueck", "Nur eins", 520)
        Try
            ' The iTunes library holds this one title only; the program reads it again.
            ProgramStart.Im(Sub()
                                ' The library is set up only if iTunesLib_Inited is false. The
                                ' first track, index 1, is deleted until Count reaches 0, since
                                ' the list shrinks after each Delete.
                                If Not mod_iTunes.iTunesLib_Inited Then WP_Module1.WP.init_iTunesLib()
                                Do While WP_Module1.ACA_iTunes_Mediathek.Tracks.Count > 0
                                    WP_Module1.ACA_iTunes_Mediathek.Tracks(1).Delete()
                                Loop
                                ' After AddFile, iTunesDB_aktualisieren_und_speichern makes the
                                ' program take the library in again before the area opens.
                                WP_Module1.ACA_iTunes_Mediathek.AddFile(a)
                                WP_Module1.WP.iTunesDB_aktualisieren_und_speichern()
                                ProgramStart.Standardinstanz(Of frmMain)().open_iTunes()
                            End Sub)
            ' The area is awaited before its default instance is read.
            Assert.True(ProgramStart.Warte(Function() Offen(Of frm_iTunes)(), 90), "The iTunes area did not open.")
            Dim iT As frm_iTunes = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_iTunes)())
            ' "All titles" chosen in the tree lists it.
            ITunesListe(iT, "ALLE", Function(Gezeigt) Gezeigt.Count = 1 AndAlso Gezeigt(0) = a)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheITunesAreaRefreshesItsTreeWithNoListChosen()
        ' The iTunes library is set up only if it is not already, then the area opens.
        ProgramStart.Im(Sub()
                            If Not mod_iTunes.iTunesLib_Inited Then WP_Module1.WP.init_iTunesLib()
                            ProgramStart.Standardinstanz(Of frmMain)().open_iTunes()
                        End Sub)
        Try
            Assert.True(ProgramStart.Warte(Function() Offen(Of frm_iTunes)(), 90), "The iTunes area did not open.")
            Dim iT As frm_iTunes = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_iTunes)())
            Dim Baum1 As DevComponents.AdvTree.AdvTree = ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(iT, "Tree1"))
            ' The tree counts as ready once filling is over and the "ALLE" node exists.
            Assert.True(ProgramStart.Warte(Function() Not CBool(iT.GetType().GetField("isFillGrid", Alle).GetValue(iT)) AndAlso Baum1.FindNodeByName("ALLE") IsNot Nothing, 60), "No tree: " & Baum(iT))
            ' No list chosen, "Refresh" builds the tree again.
            ProgramStart.Im(Sub()
                                ' The selection is cleared first so the refresh runs with no list
                                ' chosen. btn_RefreshTree_Click is called directly with Nothing
                                ' arguments.
                                Baum1.SelectedNode = Nothing
                                iT.btn_RefreshTree_Click(Nothing, Nothing)
                            End Sub)
            Assert.True(ProgramStart.Warte(Function() Baum1.FindNodeByName("ALLE") IsNot Nothing, 30), "No tree: " & Baum(iT))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheMediaPlayerSyncKeepsATitleWhoseFileIsGoneWhileMissingTitlesAreNotToBeRemoved()
        Dim a As String = Ordner("wmp-fehlt") & "/01.mp3"
        Try
            Dim W As frm_WMP = WmpBereichMit("Verschollen", "Nicht da", a)
            ' The file is deleted only after the area shows its title, so the library holds an
            ' entry whose file is gone.
            File.Delete(a)
            ' "Remove titles that are not found" is off; the area syncs the library again.
            Dim Modul As Type = GetType(frm_WMP).Assembly.GetType("AudioCDArchiv7.mod_WMP")
            Assert.True(ProgramStart.Warte(Function()
                                               If CBool(W.GetType().GetField("isFillGrid", Alle).GetValue(W)) Then Return False
                                               ' Each poll sets NichtGefundeneEntfernen to False,
                                               ' DBDate to 0 and Muss_SyncWMPACA to True, then runs
                                               ' FillGrid. The sync counts as done once the flag
                                               ' reads False again.
                                               WP_Module1.CUsettings.WindowsMediaPlayer.NichtGefundeneEntfernen = False
                                               WP_Module1.CUsettings.WindowsMediaPlayer.DBDate = 0
                                               Modul.GetField("Muss_SyncWMPACA").SetValue(Nothing, True)
                                               W.FillGrid()
                                               Return Not CBool(Modul.GetField("Muss_SyncWMPACA").GetValue(Nothing))
                                           End Function, 60), "The area did not sync the library.")
            ' A separate WindowsMediaPlayer object reads the whole media collection, whose Item
            ' indexes run from 0 to count-1. It is closed before the assert.
            Dim Bibliothek As New WMPLib.WindowsMediaPlayer
            Dim Alle_ As WMPLib.IWMPPlaylist = Bibliothek.mediaCollection.getAll()
            Dim Drin As Boolean = Enumerable.Range(0, Alle_.count).Any(Function(i) Alle_.Item(i).sourceURL.Replace("\", "/") = a)
            Bibliothek.close()
            Assert.True(Drin, "The title whose file is gone was taken out of the Media Player library.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub ATitleRemovedFromOneMediaPlayerPlaylistStaysInTheOther()
        Dim a As String = Ordner("wmp-pl") & "/01.mp3"
        ' The playlist names carry part of a new GUID, so First(name) in Enthaelt cannot match a
        ' playlist left by an earlier run.
        Dim Morgen As String = "Morgens " & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim Abend As String = "Abends " & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Enthaelt opens its own player, finds the playlist by exact name with First, which throws
        ' if none matches, then checks each item's sourceURL against a.
        Dim Enthaelt = Function(Name As String) ProgramStart.Im(Function()
                                                                     Dim p As New WMPLib.WindowsMediaPlayer
                                                                     Dim Listen = p.playlistCollection.getAll()
                                                                     Dim l = Enumerable.Range(0, Listen.count).Select(Function(i) Listen.Item(i)).First(Function(x) x.name = Name)
                                                                     Dim Drin As Boolean = Enumerable.Range(0, l.count).Any(Function(i) l.Item(i).sourceURL.Replace("\", "/") = a)
                                                                     p.close()
                                                                     Return Drin
                                                                 End Function)
        Try
            Dim W As frm_WMP = WmpBereichMit("Zweilister", "In zwei Listen", a)
            ' The title is in two playlists of the Media Player; the area's tree is refreshed.
            ProgramStart.Im(Sub()
                                ' The media item whose sourceURL is a is added to both new
                                ' playlists, and the area's tree is refreshed so their nodes
                                ' appear.
                                Dim p As New WMPLib.WindowsMediaPlayer
                                Dim Alle_ = p.mediaCollection.getAll()
                                Dim Titel = Enumerable.Range(0, Alle_.count).Select(Function(i) Alle_.Item(i)).First(Function(m) m.sourceURL.Replace("\", "/") = a)
                                p.playlistCollection.newPlaylist(Morgen).appendItem(Titel)
                                p.playlistCollection.newPlaylist(Abend).appendItem(Titel)
                                p.close()
                                W.btn_RefreshTree_Click(Nothing, Nothing)
                            End Sub)
            ' The one playlist chosen in the tree lists the title; it is marked.
            Assert.True(ProgramStart.Warte(Function()
                                               ' SequenceEqual({a}) requires the playlist to list
                                               ' this one title and nothing else.
                                               If CBool(W.GetType().GetField("isFillGrid", Alle).GetValue(W)) Then Return False
                                               Dim Liste = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(W, "Tree1")
                                               Dim Knoten = Liste.FindNodeByName("PLAYLIST_" & Morgen)
                                               If Knoten Is Nothing Then Return False
                                               If Liste.SelectedNode IsNot Knoten Then Liste.SelectedNode = Knoten
                                               Return Dateien(W).SequenceEqual({a})
                                           End Function, 60), "The playlist does not list the title; tree " & Baum(W))
            ' Row 1, the only title, is marked for the removal.
            ProgramStart.Im(Sub() ProgramStart.Teil(Of C1FlexGrid)(W, "Grid1").Select(1, 0))
            ' "Remove from playlist", the question answered Yes: it leaves this playlist only.
            ProgramStart.Anstossen(Sub() Rufe(W, "btn_RemoveFromPlaylist_Click"))
            ' Antworten is given the name of the Yes handler and must report True, which means a
            ' question was asked.
            Assert.True(Antworten("cmd_Yes_Click"), "No question before removing.")
            ' The chosen playlist loses the title while the other playlist still holds it, so the
            ' removal acts on one playlist only.
            Assert.True(ProgramStart.Warte(Function() Not Enthaelt(Morgen), 30), "The title is still in the chosen playlist.")
            Assert.True(Enthaelt(Abend), "The title was also removed from the other playlist.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub CancellingATagEditOfSeveralMediaPlayerTitlesRestoresTheOrchestra()
        Dim o As String = Ordner("wmp-tag")
        Dim a As String = Ton(o & "/01.mp3", "Orchesterprobe", "Satz eins", 370)
        Dim b As String = Ton(o & "/02.mp3", "Orchesterprobe", "Satz zwei", 410)
        MarkierteCD("Orchesterprobe", "Zwei Saetze", {"Satz eins", a}, {"Satz zwei", b})
        Try
            Dim W As frm_WMP = InDenWmpBereich()
            ' Both titles must show and filling must be over before rows are marked.
            Assert.True(ProgramStart.Warte(Function()
                                               Dim g = Gesucht(W, "Orchesterprobe")
                                               Return g.Count = 2 AndAlso Not CBool(W.GetType().GetField("isFillGrid", Alle).GetValue(W))
                                           End Function, 60), "Shown: " & String.Join(", ", ProgramStart.Im(Function() Dateien(W))))
            ' Both titles marked, the tag panel opened: the orchestra field is ticked, edited, and the edit cancelled.
            Dim Orchester As Control = ProgramStart.Im(Function() ProgramStart.Teil(Of Control)(W, "txt_Tag_Orchester"))
            ' Both data rows are selected. The panel is enabled, collapsed and then expanded, so
            ' expanding is a real change even if it was already open.
            ProgramStart.Im(Sub()
                                Dim G As C1FlexGrid = ProgramStart.Teil(Of C1FlexGrid)(W, "Grid1")
                                G.Rows(1).Selected = True
                                G.Rows(2).Selected = True
                                Dim Panel = ProgramStart.Teil(Of DevComponents.DotNetBar.ExpandablePanel)(W, "ExpandablePanel_ID3Tag")
                                Panel.Enabled = True
                                Panel.Expanded = False
                                Panel.Expanded = True
                            End Sub)
            ' The orchestra field counts as filled once its Tag is set.
            Assert.True(ProgramStart.Warte(Function() Orchester.Tag IsNot Nothing), "The tag panel for several titles was not filled.")
            Dim Vorher As String = ProgramStart.Im(Function() Orchester.Text)
            ' Ticking, typing, cancelling and both reads happen in one call, with nothing run
            ' between them. The result is "typed text|text after cancel".
            Dim Nachher As String = ProgramStart.Im(Function()
                                                        ProgramStart.Teil(Of DevComponents.DotNetBar.Controls.CheckBoxX)(W, "chk_Tag_Orchester").Checked = True
                                                        Orchester.Text = "Philharmonie Probe"
                                                        Dim Getippt As String = Orchester.Text
                                                        Rufe(W, "btn_Tag_Abbrechen_Click")
                                                        Return Getippt & "|" & Orchester.Text
                                                    End Function)
            ' The field must show the typed text before cancelling and its earlier text
            ' afterwards. For example, if Vorher is "", the result must be "Philharmonie Probe|".
            Assert.Equal("Philharmonie Probe|" & Vorher, Nachher)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub SwitchingTheLyricScrollOfAnITunesTitleWhoseFileIsGoneDoesNotCrash()
        ' A one-title CD is archived and copied to iTunes, then its file is deleted before the
        ' title is chosen.
        Dim a As String = Ton(Ordner("itunes-fehlt") & "/01.mp3", "Fallobst", "Weg", 350)
        MarkierteCD("Fallobst", "Verschwunden", {"Weg", a})
        Try
            Dim iT As frm_iTunes = InDenITunesBereich()
            Dim Feld = Function(Name As String) iT.GetType().GetField(Name, Alle)
            ' The CD's playlist chosen lists the title.
            ITunesListe(iT, "Verschwunden - Fallobst", Function(Gezeigt) Gezeigt.Contains(a))
            File.Delete(a)
            ' The title, its file gone, chosen in the list (again, as a new selection): no play tag, lyric edits allowed.
            Assert.True(ProgramStart.Warte(Function()
                                               ' GridSelectionSignatur is reset to "" on every poll
                                               ' so the handler sees a new selection. The row is
                                               ' IndexOf(a) + 1 because Dateien starts at grid row
                                               ' 1, so an index of 0 selects row 1.
                                               Feld("GridSelectionSignatur").SetValue(iT, "")
                                               ProgramStart.Teil(Of C1FlexGrid)(iT, "Grid1").Select(Dateien(iT).IndexOf(a) + 1, 0)
                                               Rufe(iT, "Grid1_SelChange")
                                               ' An empty Tag_PlayBt together with
                                               ' AllowLyricChanges = True is the state the test
                                               ' waits for.
                                               Return CStr(Feld("Tag_PlayBt").GetValue(iT)) = "" AndAlso CBool(Feld("AllowLyricChanges").GetValue(iT))
                                           End Function, 30), "The title without its file was not chosen with lyric edits allowed.")
            ' "Scroll this lyric" switched: the handler takes the new flag into the lyric tag.
            Dim Tag As String() = ProgramStart.Im(Function()
                                                    ' The checkbox is toggled, and in the same call
                                                    ' Tag_Lyric is read next to the flag expected from
                                                    ' the new state, "1" or "0".
                                                    Dim Scrollen = ProgramStart.Teil(Of DevComponents.DotNetBar.Controls.CheckBoxX)(iT, "chk_ScrollThisLyric")
                                                    Scrollen.Checked = Not Scrollen.Checked
                                                    Return {CStr(Feld("Tag_Lyric").GetValue(iT)), If(Scrollen.Checked, "1", "0")}
                                                End Function)
            ' Tag_Lyric must end in "|" and the new flag. For example, a ticked box gives a tag
            ' ending in "|1".
            Assert.EndsWith("|" & Tag(1), Tag(0))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

End Class
