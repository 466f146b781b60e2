Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

' Jobs of the CD archive through the program's own code, opened from the CD
' area's own buttons; the result is read back from the archive (GB_Helper.GBDB) or the UI state.
Public Class ArchiveJobsTests

    ''' <summary>The CD area, opened from its ribbon button when another area is open.</summary>
    Private Shared Function CDs() As frm_CDs
        ' If another area is active, the CD area is opened through its gallery button. It counts
        ' as ready once it is the active form, the loading indicator is hidden and its category
        ' tree holds the KATEOHNE node.
        Dim Haupt = ProgramStart.Hauptfenster()
        If ProgramStart.Im(Function() WP_Module1.ActiveFormName) <> "frm_CDs" Then
            ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(Haupt, "GalleryButton_CDs").RaiseClick())
        End If
        Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = "frm_CDs" AndAlso Not ProgramStart.Teil(Of Control)(Haupt, "Panel_LoadIndikator").Visible AndAlso
                                           ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(ProgramStart.Standardinstanz(Of frm_CDs)(), "Tree_Kategorien").FindNodeByName("KATEOHNE") IsNot Nothing, 90), "the CD area did not open")
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_CDs)())
    End Function

    ''' <summary>A Private event handler of a form, called as its button calls it.</summary>
    Private Shared Sub Handler(ByVal Formular As Object, ByVal Name As String)
        ' Looks the handler up by name, public or not, and calls it with a Nothing sender and
        ' EventArgs.Empty. Only handlers that do not read their sender or derived event data can
        ' be driven this way.
        Formular.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Formular, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>The values of one column of a query on the archive, through the program's GBDB.</summary>
    Private Shared Function Spalte(ByVal Sql As String, ByVal Feld As String, Optional ByVal Zahl As Boolean = False) As List(Of String)
        ' Runs the query through the program's shared reader. Texts come from getDBText; with Zahl
        ' set, getDBZahl is read and turned into a string, e.g. a length of 183000 becomes
        ' "183000". A failed query yields an empty list.
        Return ProgramStart.Im(Function()
                                   Dim l As New List(Of String)
                                   If GB_Helper.GBDB.QueryDB(Sql) Then
                                       Try
                                           While GB_Helper.oDBr.Read()
                                               l.Add(If(Zahl, CStr(GB_Helper.GBDB.getDBZahl(Feld)), GB_Helper.GBDB.getDBText(Feld)))
                                           End While
                                       Finally
                                           ' The shared reader is closed even when a read throws,
                                           ' so the next query through GB_Helper does not find it
                                           ' still open.
                                           GB_Helper.oDBr.Close()
                                       End Try
                                   End If
                                   Return l
                               End Function)
    End Function


    ''' <summary>A CD archived by the program's own routine (frm_CDarchivieren.CDInsArchiv); Titel: (title, file) pairs.</summary>
    Private Shared Function NeueCD(ByVal Artist As String, ByVal Album As String, ParamArray Titel() As String) As String
        ' ArchivTitel is a private nested structure, so it is built through reflection and
        ' collected in a List(Of ArchivTitel) made at run time.
        Dim Typ As Type = GetType(frm_CDarchivieren).GetNestedType("ArchivTitel", BindingFlags.NonPublic)
        Dim Liste As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(Typ))
        ' Titel is read in (title, file) pairs: ("Eins", "") gives one track without a file. A
        ' trailing unpaired entry is skipped, and no entries at all give a CD without tracks.
        For i As Integer = 0 To Titel.Length - 2 Step 2
            ' A ValueType variable keeps the boxed structure itself.
            Dim t As ValueType = CType(Activator.CreateInstance(Typ), ValueType)
            Typ.GetField("Titel").SetValue(t, Titel(i))
            Typ.GetField("Artist").SetValue(t, Artist)
            Typ.GetField("Notiz").SetValue(t, "")
            Typ.GetField("Datei").SetValue(t, Titel(i + 1))
            ' Each track is one minute long (60000 ms).
            Typ.GetField("LaengeMS").SetValue(t, 60000.0)
            Liste.GetType().GetMethod("Add").Invoke(Liste, {t})
        Next
        ' CDInsArchiv is a private shared method. It is called with the artist, the album, the
        ' category KATEOHNE and the title list, and returns the new CD's ID.
        Dim Archivieren As MethodInfo = GetType(frm_CDarchivieren).GetMethod("CDInsArchiv", BindingFlags.Static Or BindingFlags.NonPublic)
        Return ProgramStart.Im(Function() CStr(Archivieren.Invoke(Nothing, {"", False, "", "KATEOHNE", Artist, Album, "", 0, "", Liste})))
    End Function

    ''' <summary>The CD area lists its CDs again and the user selects the CD; True once it is open.</summary>
    Private Shared Function CDAuswaehlen(ByVal CDID As String) As Boolean
        Dim Bereich = CDs()
        ProgramStart.Im(Sub()
                            ' The list is filled again first, so a CD archived after the area
                            ' opened is present under its CDID key before it is selected.
                            Bereich.CDS_Auflisten(False)
                            Dim l = ProgramStart.Teil(Of ListView)(Bereich, "Lvw_CDs")
                            l.SelectedItems.Clear()
                            l.Items(CDID).Selected = True
                        End Sub)
        ' Selection alone is not enough. The check also waits until the program's marked CD is
        ' this one and the area has finished loading it (isCDLaden False).
        Return ProgramStart.Warte(Function() WP_Module1.MarkierteCD.ACA_CDID = CDID AndAlso Not ProgramStart.Teil(Of Boolean)(Bereich, "isCDLaden"), 30)
    End Function

    <Fact>
    Public Sub ASettingChangedInTheSettingsDialogIsKeptAfterOK()
        Dim Haupt = ProgramStart.Hauptfenster()
        ' The current value is remembered so the test can flip it and restore it in Finally.
        Dim Vorher As Boolean = ProgramStart.Im(Function() WP_Module1.CUsettings.Archivieren.NichtCDTEXTauto)
        Dim Oeffnen = Function() As frm_Einstellungen
                          ' Each opening starts the main window's settings handler without
                          ' waiting, then waits for the dialog's LoadComplete flag before its
                          ' controls are used.
                          ProgramStart.Anstossen(Sub() Handler(Haupt, "btn_Einstellungen_Click"))
                          Assert.True(ProgramStart.Warte(Function()
                                                             Dim d = ProgramStart.OffenesFormular(Of frm_Einstellungen)()
                                                             Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Boolean)(d, "LoadComplete")
                                                         End Function, 60), "the settings dialog did not load")
                          Return ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of frm_Einstellungen)())
                      End Function
        Dim Feld = Function(d As frm_Einstellungen) ProgramStart.Teil(Of CheckBox)(d, "CHK_CD_CDTEXT")
        Try
            ' "Read CD-TEXT" switched over on the CD archiving page, then OK.
            Dim d1 = Oeffnen()
            ProgramStart.Im(Sub()
                                ' The box shows the opposite of NichtCDTEXTauto. Setting it to
                                ' Vorher therefore flips the setting: with Vorher False, the box
                                ' starts checked, is cleared, and after OK the setting reads True.
                                Assert.Equal(Not Vorher, Feld(d1).Checked)
                                Feld(d1).Checked = Vorher
                                ProgramStart.Teil(Of Button)(d1, "btn_OK").PerformClick()
                            End Sub)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Einstellungen)() Is Nothing, 30), "OK did not close the dialog")
            Assert.Equal(Not Vorher, ProgramStart.Im(Function() WP_Module1.CUsettings.Archivieren.NichtCDTEXTauto))
            ' Opened again, the dialog shows the kept setting.
            Dim d2 = Oeffnen()
            ProgramStart.Im(Sub()
                                Assert.Equal(Vorher, Feld(d2).Checked)
                                ProgramStart.Teil(Of Button)(d2, "btn_Abbrechen").PerformClick()
                            End Sub)
        Finally
            ProgramStart.Im(Sub()
                                ' Whatever failed above, any settings dialog left open is closed
                                ' and the setting is put back, so later tests see the original
                                ' value.
                                If ProgramStart.OffenesFormular(Of frm_Einstellungen)() IsNot Nothing Then ProgramStart.OffenesFormular(Of frm_Einstellungen)().Close()
                                WP_Module1.CUsettings.Archivieren.NichtCDTEXTauto = Vorher
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ACDDraggedOntoANewCategoryIsListedUnderIt()
        Dim CDID As String = NeueCD("Kategorie Band", "Wandert um", "Eins", "")
        Dim Bereich = CDs()
        Dim Baum = ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Bereich, "Tree_Kategorien"))
        Dim Liste = Function() ProgramStart.Teil(Of ListView)(Bereich, "Lvw_CDs").Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray()
        ' "New category" with the CD's category (none) selected, then back to it and the CD selected.
        Dim KateID As String = ProgramStart.Im(Function()
                                                   ' The new category is created while KATEOHNE is
                                                   ' selected. The handler leaves the new node
                                                   ' selected, and its name is the new KateID.
                                                   Baum.SelectedNode = Baum.FindNodeByName("KATEOHNE")
                                                   Handler(Bereich, "btn_Kate_Neu_Click")
                                                   Return Baum.SelectedNode.Name
                                               End Function)
        Assert.StartsWith("k-", KateID)
        ProgramStart.Im(Sub() Baum.SelectedNode = Baum.FindNodeByName("KATEOHNE"))
        Assert.True(CDAuswaehlen(CDID))
        ' The CD is dragged from the list (what Lvw_CDs.ItemDrag sets up) and dropped on the new category's row.
        ProgramStart.Im(Sub()
                            WP_Module1.isDrag_CD = True
                            ' Sets what starting a drag from the CD list would set: the drag flag
                            ' and the form's list of all category IDs.
                            Bereich.GetType().GetField("Arr_Alle_Kates", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Bereich, GB_Helper.DB.getAllKateIDs)
                            ' Scans the tree's pixel rows at x = 5 for the first row whose node is
                            ' the new category. The cursor is moved there because the drop handler
                            ' is given that screen position as the drop point.
                            Dim y As Integer = Enumerable.Range(0, Baum.Height).First(Function(p) Baum.GetNodeAt(5, p) IsNot Nothing AndAlso Baum.GetNodeAt(5, p).Name = KateID)
                            Cursor.Position = Baum.PointToScreen(New Point(5, y))
                            ' The dragged data carries the CD's current category ID, with KATEOHNE
                            ' as the fallback.
                            Dim Daten As New DataObject(DataFormats.Text, GB_Helper.DB.KateID_von_CDID(CDID, "KATEOHNE"))
                            Bereich.GetType().GetMethod("Tree_Kategorien_DragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Bereich, {Baum, New DragEventArgs(Daten, 0, Cursor.Position.X, Cursor.Position.Y, DragDropEffects.All, DragDropEffects.Move)})
                        End Sub)
        ' Single checks that the CD has exactly one row and that its KateID is the new category.
        Assert.Equal(KateID, Spalte("SELECT KateID FROM CDS WHERE CDID='" & CDID & "'", "KateID").Single)
        ' Browsing: the new category lists the CD, the CD's old one no longer does.
        Assert.Equal({CDID}, ProgramStart.Im(Function()
                                                 Baum.SelectedNode = Baum.FindNodeByName(KateID)
                                                 Return Liste()
                                             End Function))
        ' Selecting a tree node relists the CDs, so both lists are read right after the selection.
        Assert.DoesNotContain(CDID, ProgramStart.Im(Function()
                                                        Baum.SelectedNode = Baum.FindNodeByName("KATEOHNE")
                                                        Return Liste()
                                                    End Function))
    End Sub

    <Fact>
    Public Sub QuickSearchAndTheLetterBarFindTheCD()
        ' A second CD whose texts also start with Q but do not contain "xylofon". It must be
        ' missing from the hits and come back once the search ends.
        Dim CDID As String = NeueCD("Quokka Band", "Quiz der Quokkas", "Xylofonia", "")
        Dim Andere As String = NeueCD("Quark Band", "Quer durch", "Eins", "")
        Dim Bereich = CDs()
        Dim Liste = Function() ProgramStart.Teil(Of ListView)(Bereich, "Lvw_CDs")
        ' Quick search: the button shows the search box, Enter lists the CDs whose fields or titles hold the word.
        Dim Treffer As String() = ProgramStart.Im(Function()
                                                      Handler(Bereich, "btn_Schnellsuche_Click")
                                                      ' The search word is lower case and only part of the
                                                      ' title "Xylofonia", so the match ignores case and
                                                      ' finds substrings.
                                                      ProgramStart.Teil(Of Control)(Bereich, "txt_Schnellsuche").Text = "xylofon"
                                                      ' Enter is sent as the key character 13 into the
                                                      ' box's KeyPress handler.
                                                      Bereich.GetType().GetMethod("txt_Schnellsuche_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Bereich, {Nothing, New KeyPressEventArgs(ChrW(13))})
                                                      Return Liste().Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray()
                                                  End Function)
        Assert.Equal({CDID}, Treffer)
        ' The button again ends the search: all CDs are listed; the Q of the letter bar selects the CD.
        Dim Ausgewaehlt As String = ProgramStart.Im(Function()
                                                        Handler(Bereich, "btn_Schnellsuche_Click")
                                                        Assert.True(Liste().Items.ContainsKey(Andere))
                                                        ' Each click on Q must select a CD whose tag starts
                                                        ' with Q. The clicks are repeated until the wanted
                                                        ' CD is selected, at most as many times as there are
                                                        ' listed CDs.
                                                        For Versuch As Integer = 1 To Liste().Items.Count
                                                            Handler(Bereich, "SZ_Q_Click")
                                                            Assert.StartsWith("Q", UCase(CStr(Liste().SelectedItems(0).Tag)))
                                                            If Liste().SelectedItems(0).Name = CDID Then Exit For
                                                        Next
                                                        Return Liste().SelectedItems(0).Name
                                                    End Function)
        Assert.Equal(CDID, Ausgewaehlt)
    End Sub

    <Fact>
    Public Sub AnEditedAlbumIsWrittenToTheArchiveAndTheMusicFile()
        ProgramStart.Hauptfenster()
        ' A random six-character name keeps each run on its own copy of the sample OGG file.
        Dim Datei As String = ProgramStart.Wurzel & "edit-" & Guid.NewGuid.ToString("N").Substring(0, 6) & ".ogg"
        File.Copy(Path.Combine(FreedbStandIn.Projektpfad("tests", "data", "CdDrive"), "Track01.ogg"), Datei.Replace("\", "/"))
        Dim CDID As String = NeueCD("Edit Band", "Vor dem Edit", "Eins", Datei)
        Assert.True(CDAuswaehlen(CDID), "the CD did not open in the CD area")
        ' Only the album field is changed. The test then waits until the archive shows the new
        ' album, which is when the write has happened.
        ProgramStart.Im(Sub() ProgramStart.Teil(Of Control)(CDs(), "txt_Info1_Album").Text = "Nach dem Edit")
        Assert.True(ProgramStart.Warte(Function() Spalte("SELECT DAlbum FROM CDS WHERE CDID='" & CDID & "'", "DAlbum").Single = "Nach dem Edit", 30), "the edit was not written to the archive")
        ' The file path is read back from the archive, not reused, in case the edit moved or
        ' renamed the file. Its tags must show the new album and unchanged artist and title.
        Dim Jetzt As String = GB_Helper.GBDB.Restore_Sonderzeichen(Spalte("SELECT TMMFile FROM Tracks WHERE CDID='" & CDID & "'", "TMMFile").Single)
        Using f As TagLib.File = TagLib.File.Create(Jetzt.Replace("\", "/"))
            Assert.Equal({"Nach dem Edit", "Edit Band", "Eins"}, {f.Tag.Album, f.Tag.FirstPerformer, f.Tag.Title})
        End Using
    End Sub

    <Fact>
    Public Sub CDvonHand_WritesTheCDAndItsTracks()
        Dim Bereich = CDs()
        ProgramStart.Anstossen(Sub() Handler(Bereich, "btn_CDvonHand_Click"))
        Assert.True(ProgramStart.Warte(Function()
                                           Dim d = ProgramStart.OffenesFormular(Of frm_CDvonHand)()
                                           Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Control)(d, "btn_CDuebernehmen").Enabled
                                       End Function, 60), "frm_CDvonHand did not get ready")
        ProgramStart.Im(Sub()
                            Dim d = ProgramStart.OffenesFormular(Of frm_CDvonHand)()
                            ProgramStart.Teil(Of Control)(d, "txt_Artist").Text = "Hand Band"
                            ProgramStart.Teil(Of Control)(d, "txt_Album").Text = "Von Hand"
                            ' Index 1 selects two tracks, so grid rows 1 and 2 are filled.
                            ProgramStart.Teil(Of DevComponents.DotNetBar.ComboBoxItem)(d, "cbo_AnzTracks").SelectedIndex = 1
                            Dim g = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(d, "Grid1")
                            For r As Integer = 1 To 2
                                ' Columns 3, 4 and 5 take the track artist, title and length. The
                                ' lengths are 1:31 and 1:32.
                                g.SetData(r, 3, "Hand Band")
                                g.SetData(r, 4, "Stück " & r)
                                g.SetData(r, 5, "1:3" & r)
                            Next
                            ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonX)(d, "btn_CDuebernehmen").PerformClick()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDvonHand)() Is Nothing, 30), "the dialog stayed open")
        Dim CDID As String = Spalte("SELECT CDID FROM CDS WHERE DAlbum='Von Hand' AND istVonHand=1", "CDID").Single
        Assert.Equal("Hand Band", Spalte("SELECT DArtist FROM CDS WHERE CDID='" & CDID & "'", "DArtist").Single)
        ' 1:31 and 1:32 become 91000 and 92000 ms, which add up to the CD length of 183000.
        ' TrackCount is 2.
        Assert.Equal({"2", "183000"}, {Spalte("SELECT TrackCount FROM CDS WHERE CDID='" & CDID & "'", "TrackCount", True).Single, Spalte("SELECT DLength FROM CDS WHERE CDID='" & CDID & "'", "DLength", True).Single})
        Assert.Equal({"Stück 1", "Stück 2"}, Spalte("SELECT TTitle FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo", "TTitle"))
        Assert.Equal({"91000", "92000"}, Spalte("SELECT TLength FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo", "TLength", True))
    End Sub

    <Fact>
    Public Sub ThePrintPreviewBuildsTheCDListAndExportsItToAFile()
        Dim CDID As String = NeueCD("Druck Band", "Gedruckte Liste", "Eins", "")
        ' The CD is archived under KATEOHNE, so that category is selected before the CD is picked
        ' from the list.
        ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").SelectedNode = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").FindNodeByName("KATEOHNE"))
        Assert.True(CDAuswaehlen(CDID))
        ' "Print the listed CDs" opens the preview, which builds the document through frm_CDs.Drucken_CDListe.
        ProgramStart.Anstossen(Sub() Handler(CDs(), "btn_Drucken_AufgelisteteTitel_Click"))
        Dim Dokument = Function(v As Druckvorschau) ProgramStart.Teil(Of C1.C1Preview.C1PrintDocument)(v, "C1PrintDocument1")
        Assert.True(ProgramStart.Warte(Function()
                                           Dim v = ProgramStart.OffenesFormular(Of Druckvorschau)()
                                           ' The preview counts as built once report creation has
                                           ' ended, the document has pages and the export button
                                           ' is enabled. Until then an export could write an
                                           ' incomplete document.
                                           Return v IsNot Nothing AndAlso Not WP_Module1.ReportIsCreating AndAlso Dokument(v).Pages.Count > 0 AndAlso CBool(ProgramStart.Teil(Of Object)(v, "btn_Export").Enabled)
                                       End Function, 60), "the preview built no pages")
        ' Export as the export button does once the file is chosen.
        Dim Ziel As String = ProgramStart.Wurzel & "druckliste.pdf"
        ProgramStart.Im(Sub()
                            Dim v = ProgramStart.OffenesFormular(Of Druckvorschau)()
                            ' ExportDokument is the part of the export button that runs after a
                            ' file is chosen, so no save dialog appears.
                            v.GetType().GetMethod("ExportDokument", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {Ziel})
                            v.Close()
                        End Sub)
        ' The written file must start with the PDF header.
        Assert.StartsWith("%PDF", File.ReadAllText(Ziel.Replace("\", "/")))
    End Sub

    <Fact>
    Public Sub TheListedCDsAreExportedWithTheirTitlesToAText()
        Dim CDID As String = NeueCD("Export Band", "Exportierte Liste", "Zeile Eins", "", "Zeile Zwei", "")
        ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").SelectedNode = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").FindNodeByName("KATEOHNE"))
        Assert.True(CDAuswaehlen(CDID))
        ' "Export the CDs with titles" once the file is chosen in its save dialog.
        Dim Ziel As String = ProgramStart.Wurzel & "exportliste.txt"
        ' True asks for the export with titles. The file is written directly, without the save
        ' dialog.
        ProgramStart.Im(Sub() CDs().GetType().GetMethod("ListeExportieren", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(CDs(), {Ziel, True}))
        ' The export is read as UTF-16 (Encoding.Unicode), as ListeExportieren writes it.
        Dim Zeilen As String() = File.ReadAllLines(Ziel.Replace("\", "/"), Text.Encoding.Unicode)
        ' One row for the CD with its first title, one row for each further title.
        Dim CDZeilen As String() = Zeilen.Where(Function(z) z.Contains(vbTab & "Exportierte Liste" & vbTab & "Export Band" & vbTab)).ToArray()
        ' A CD with two titles gives two rows, each holding the CD's album and artist between
        ' tabs, in title order.
        Assert.Equal(2, CDZeilen.Length)
        Assert.Contains(vbTab & "Zeile Eins" & vbTab, CDZeilen(0))
        Assert.Contains(vbTab & "Zeile Zwei" & vbTab, CDZeilen(1))
    End Sub

    <Fact>
    Public Sub ACDWithoutTracksKeepsItsCDFieldsInTheExportWithTitles()
        Dim CDID As String = NeueCD("Leer Band", "Ohne Titel Export")
        ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").SelectedNode = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(CDs(), "Tree_Kategorien").FindNodeByName("KATEOHNE"))
        Assert.True(CDAuswaehlen(CDID))
        Dim Ziel As String = ProgramStart.Wurzel & "export-ohnetitel.txt"
        ProgramStart.Im(Sub() CDs().GetType().GetMethod("ListeExportieren", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(CDs(), {Ziel, True}))
        ' The CD has no tracks, yet its row still carries its album and artist.
        Dim Zeilen As String() = File.ReadAllLines(Ziel.Replace("\", "/"), Text.Encoding.Unicode)
        ' With no tracks the CD still produces exactly one row holding its album and artist.
        Assert.Single(Zeilen.Where(Function(z) z.Contains(vbTab & "Ohne Titel Export" & vbTab & "Leer Band" & vbTab)))
    End Sub

    <Fact>
    Public Sub ATrackInsertedAboveTwoEqualTracksGivesEveryTrackItsOwnNumber()
        ' Two tracks with the same title and artist, so the renumbering cannot tell them apart by
        ' content.
        Dim CDID As String = NeueCD("Gleich Band", "Zwei Gleiche", "Gleich", "", "Gleich", "")
        Assert.True(CDAuswaehlen(CDID), "the CD did not open in the CD area")
        Dim Bereich = CDs()
        ' Three grid rows are the header plus the two tracks. Inserting before the grid is filled
        ' would act on an empty list.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Bereich, "Grid_FullTitleList").Rows.Count = 3, 30), "the track list was not filled")
        ' "Add a track above" on the first track.
        ProgramStart.Im(Sub() Bereich.GetType().GetMethod("TrackEinfuegen", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Bereich, {1}))
        Assert.Equal({"1", "2", "3"}, Spalte("SELECT TrackNo FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo", "TrackNo", True))
    End Sub

    <Fact>
    Public Sub CDvonHand_OpensWithACategoryWhoseParentIsGone()
        Dim Bereich = CDs()
        ' A category whose parent category no longer exists.
        Ausfuehren("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('kat-waise', 'kat-weg', 'Waise', '')")
        Try
            ProgramStart.Anstossen(Sub() Handler(Bereich, "btn_CDvonHand_Click"))
            ' Waited for off the test's thread: a window thread that never comes back would hold the wait itself.
            Dim Bereit = System.Threading.Tasks.Task.Run(Function() ProgramStart.Warte(Function()
                                                                                          Dim d = ProgramStart.OffenesFormular(Of frm_CDvonHand)()
                                                                                          Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Control)(d, "btn_CDuebernehmen").Enabled
                                                                                      End Function, 60))
            Assert.True(Bereit.Wait(TimeSpan.FromSeconds(90)) AndAlso Bereit.Result, "frm_CDvonHand did not get ready")
            ' Only the dialog becoming ready is checked. It is closed without taking over a CD.
            ProgramStart.Im(Sub() ProgramStart.OffenesFormular(Of frm_CDvonHand)().Close())
        Finally
            Ausfuehren("DELETE FROM Kategorien WHERE KateID='kat-waise'")
        End Try
    End Sub

End Class
