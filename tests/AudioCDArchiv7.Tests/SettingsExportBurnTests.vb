Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

''' <summary>
''' The settings dialog's switches, the title export wizard and music files dropped onto the
''' burn dialog's data disc, through the program's own windows as a user reaches them.
''' </summary>
Public Class SettingsExportBurnTests

    ''' <summary>The library area open, its titles of one artist listed and all of them marked.</summary>
    Private Shared Sub InBibliothekMarkieren(ByVal Artist As String, ByVal Anzahl As Integer)
        ' The library area is opened first, then the test waits on DialogTestEnv.BibliothekGeladen
        ' before touching its grid, so the search runs against a loaded list.
        ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
        Assert.True(ProgramStart.Warte(AddressOf DialogTestEnv.BibliothekGeladen))
        ProgramStart.Im(Sub()
                            Dim Bib As frm_Bibliothek = ProgramStart.Standardinstanz(Of frm_Bibliothek)()
                            ProgramStart.Teil(Of Object)(Bib, "txt_BenutzerSuche").Text = Artist
                            ' The search box's custom-button handler is called by name, as a click
                            ' would, so the grid is filtered by the artist typed on the line
                            ' before.
                            Rufe(Bib, "txt_BenutzerSuche_ButtonCustomClick")
                            Dim G1 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Bib, "Grid1")
                            ' The marking loop starts at row 1, so row 0 is not a title. A search
                            ' that finds exactly Anzahl titles therefore leaves Anzahl + 1 rows;
                            ' with two titles of "Wandler", three.
                            Assert.Equal(Anzahl + 1, G1.Rows.Count)
                            For i As Integer = 1 To Anzahl
                                G1.Rows(i).Selected = True
                            Next
                        End Sub)
    End Sub

    ''' <summary>True if the bytes of Teil occur in Ganzes.</summary>
    Private Shared Function Enthaelt(ByVal Ganzes() As Byte, ByVal Teil() As Byte) As Boolean
        ' This is a plain byte-by-byte search. For a 10-byte Ganzes and a 3-byte Teil, i runs 0 to
        ' 7, and i + j never passes index 9. When Teil is longer than Ganzes the loop does not run
        ' and the result is False. An empty Teil matches at i = 0.
        For i As Integer = 0 To Ganzes.Length - Teil.Length
            Dim j As Integer = 0
            ' The inner loop stops at the first differing byte. Only a full run, where j reaches
            ' Teil.Length, counts as a match at position i.
            While j < Teil.Length AndAlso Ganzes(i + j) = Teil(j)
                j += 1
            End While
            If j = Teil.Length Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub TwoMarkedTitlesAreExportedAsMp3UnderTheNameTemplate()
        Dim o As String = DialogTestEnv.Ordner("export")
        ' Each file's tags and its library entry carry the same artist, title, album and track,
        ' because the export's name template and the tag checks below read these values back. The
        ' entry ids are fixed strings, one per file.
        Bibliothekseintrag(Mp3(o & "/a.mp3", "Wandler", "Welle", "Umgewandelt", 1), "Wandler", "Welle", "Umgewandelt", 1, "mf-exp-1")
        Bibliothekseintrag(Mp3(o & "/b.mp3", "Wandler", "Woge", "Umgewandelt", 2), "Wandler", "Woge", "Umgewandelt", 2, "mf-exp-2")
        Dim Ziel As String = DialogTestEnv.Ordner("export-ziel")
        Try
            InBibliothekMarkieren("Wandler", 2)
            ' "Export" of the library: the wizard checks the titles, then shows its settings page.
            ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_Bibliothek)(), "btn_Kopieren_Export_Click"))
            Dim Export As frm_MP3Export = Nothing
            Assert.True(ProgramStart.Warte(Function()
                                               ' Export is assigned inside the wait condition, so
                                               ' once Warte returns True it holds the open wizard
                                               ' for the rest of the test.
                                               Export = ProgramStart.OffenesFormular(Of frm_MP3Export)()
                                               Return Export IsNot Nothing
                                           End Function, 30), "The export wizard did not open.")
            ' Wiz is a function, so the wizard control is looked up again on each call rather than
            ' held once.
            Dim Wiz = Function() ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(Export, "Wizard1")
            ' Page index 1 is the settings page. The wizard must reach it on its own after
            ' checking the marked titles, within 30 seconds.
            Assert.True(ProgramStart.Warte(Function() Wiz().SelectedPageIndex = 1, 30), "The settings page did not come up.")
            ' MP3 (the first format), into the chosen folder without a subfolder, named "<Spur> - <Interpret> - <Titel>"; then Next.
            ProgramStart.Im(Sub()
                                ProgramStart.Teil(Of Object)(Export, "cbo_EncodeFormat").SelectedIndex = 0
                                ProgramStart.Teil(Of Object)(Export, "chk_CreateFolder").Checked = False
                                ' DialogTestEnv.Ordner paths are built with "/" here, so the
                                ' folder box is given the same path with backslashes.
                                ProgramStart.Teil(Of Object)(Export, "txt_Ordner").Text = Ziel.Replace("/", "\")
                                ' With track 1, artist Wandler and title Welle, this template
                                ' yields "01 - Wandler - Welle.mp3", the two-digit track form the
                                ' file-name assertion below expects.
                                ProgramStart.Teil(Of Object)(Export, "cbo_Musik_Dateiname").Text = "<Spur> - <Interpret> - <Titel>"
                                Wiz().NavigateNext()
                            End Sub)
            ' The wizard ends on its last page once both files are written.
            Assert.True(ProgramStart.Warte(Function() Wiz().SelectedPageIndex = 3, 90), "page " & ProgramStart.Im(Function() Wiz().SelectedPageIndex))
            ' The files are sorted by name because Directory.GetFiles gives no fixed order, while
            ' the assertions match index 0 to Welle and index 1 to Woge.
            Dim Dateien() As String = Directory.GetFiles(Ziel).OrderBy(Function(f) f).ToArray()
            Assert.Equal({"01 - Wandler - Welle.mp3", "02 - Wandler - Woge.mp3"}, Dateien.Select(Function(f) Path.GetFileName(f)).ToArray())
            For i As Integer = 0 To 1
                ' MP3 sound that ffmpeg reads whole without an error; three seconds of it.
                Using p As Process = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries stream=codec_name -of default=nw=1:nk=1 """ & Dateien(i) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    ' With these options ffprobe prints only each stream's codec name, one per
                    ' line, with no keys. A file with a single MP3 audio stream therefore prints
                    ' exactly "mp3".
                    Assert.Equal("mp3", p.StandardOutput.ReadToEnd().Trim())
                    p.WaitForExit()
                End Using
                Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -i """ & Dateien(i) & """ -f null -") With {.UseShellExecute = False, .RedirectStandardError = True})
                    ' Stderr is read to its end before WaitForExit, so a full pipe cannot block
                    ' ffmpeg. Decoding to the null muxer with "-v error" leaves stderr empty
                    ' unless a decode error occurs.
                    Dim Fehler As String = p.StandardError.ReadToEnd()
                    p.WaitForExit()
                    Assert.True(p.ExitCode = 0 AndAlso Fehler = "", Dateien(i) & ": " & Fehler)
                End Using
                ' The title's tags.
                Using f As TagLib.File = TagLib.File.Create(Dateien(i))
                    ' The range 2.5 to 3.5 seconds brackets the three seconds of sound and
                    ' tolerates encoder padding at either end.
                    Assert.InRange(f.Properties.Duration.TotalSeconds, 2.5, 3.5)
                    Assert.Equal({"Welle", "Woge"}(i), f.Tag.Title)
                    Assert.Equal("Wandler", f.Tag.FirstPerformer)
                    ' TagLib reports the track as an unsigned integer, so the expected value i + 1
                    ' is converted with CUInt.
                    Assert.Equal(CUInt(i + 1), f.Tag.Track)
                End Using
            Next
        Finally
            ' The wizard closed and the titles no longer marked, as the other tests expect the library.
            ProgramStart.Schliessen(Of frm_MP3Export)()
            ' Warte's result is ignored here, so a wizard that is slow to close cannot replace the
            ' test's own failure with a cleanup failure.
            ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_MP3Export)() Is Nothing, 30)
            ProgramStart.Im(Sub()
                                Dim G1 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(ProgramStart.Standardinstanz(Of frm_Bibliothek)(), "Grid1")
                                ' Every title row from 1 on is unmarked. Row 0, which is not a
                                ' title, is left alone.
                                For i As Integer = 1 To G1.Rows.Count - 1
                                    G1.Rows(i).Selected = False
                                Next
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub SettingsSwitches_EnableWhatDependsOnThemAndAreKeptAfterOK()
        Dim Haupt = ProgramStart.Hauptfenster()
        ' The timed wallpaper switch's value is read before the dialog opens. The test flips it
        ' from this value, so it works whichever value the settings held, and the Finally block
        ' restores it.
        Dim Vorher As Boolean = ProgramStart.Im(Function() WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel)
        Try
            ProgramStart.Anstossen(Sub() Rufe(Haupt, "btn_Einstellungen_Click"))
            Assert.True(ProgramStart.Warte(Function()
                                               Dim d = ProgramStart.OffenesFormular(Of frm_Einstellungen)()
                                               ' It is not enough for the form to exist. Its
                                               ' LoadComplete member must also be True before the
                                               ' test touches the switches.
                                               Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Boolean)(d, "LoadComplete")
                                           End Function, 60), "the settings dialog did not load")
            ProgramStart.Im(Sub()
                                Dim d = ProgramStart.OffenesFormular(Of frm_Einstellungen)()
                                Dim Tipps = ProgramStart.Teil(Of CheckBox)(d, "chk_Tooltipps")
                                Dim Klein = ProgramStart.Teil(Of CheckBox)(d, "chk_KleineToolTipps")
                                Dim Zeit = ProgramStart.Teil(Of CheckBox)(d, "chk_PMWallpaper_Zeitwechsel")
                                Dim Sekunden = ProgramStart.Teil(Of Control)(d, "num_PMWallpaper_Sekunden")
                                ' The dialog must start with tooltips on. The Finally block sets
                                ' DisabledAll back to False, so the next run starts in this state
                                ' again.
                                Assert.True(Tipps.Checked AndAlso Klein.Enabled)
                                ' Tooltips off: small tooltips can no longer be chosen, and OK saves.
                                Tipps.Checked = False
                                Assert.False(Klein.Enabled)
                                Assert.True(ProgramStart.Teil(Of Button)(d, "btn_OK").Enabled)
                                ' The timed wallpaper change switched over: its seconds follow it.
                                Zeit.Checked = Not Vorher
                                Assert.Equal(Not Vorher, Sekunden.Enabled)
                                ' Clicking OK is what must write both changed switches into
                                ' CUsettings, as the checks after the dialog closes require.
                                ProgramStart.Teil(Of Button)(d, "btn_OK").PerformClick()
                            End Sub)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Einstellungen)() Is Nothing, 30), "OK did not close the dialog")
            ProgramStart.Im(Sub()
                                ' Unchecking the tooltips box is stored as ToolTipps.DisabledAll
                                ' being True.
                                Assert.True(WP_Module1.CUsettings.ToolTipps.DisabledAll)
                                Assert.Equal(Not Vorher, WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel)
                            End Sub)
        Finally
            ProgramStart.Im(Sub()
                                ' The dialog is closed only if it is still open, for example after
                                ' an assertion failed before OK was clicked.
                                If ProgramStart.OffenesFormular(Of frm_Einstellungen)() IsNot Nothing Then ProgramStart.OffenesFormular(Of frm_Einstellungen)().Close()
                                WP_Module1.CUsettings.ToolTipps.DisabledAll = False
                                WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel = Vorher
                            End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub MP3FilesDroppedOntoTheDataDiscTreeAreBurnedToTheDisc()
        Dim o As String = DialogTestEnv.Ordner("drop")
        Dim Dateien() As String = {Mp3(o & "/eins.mp3", "Werfer", "Eins", "Abwurf", 1), Mp3(o & "/zwei.mp3", "Werfer", "Zwei", "Abwurf", 2)}
        ' The burner stand-in's disc is a folder below the test's own devices folder.
        Dim Geraete As String = DialogTestEnv.Ordner("devices")
        ' The devices variable is pointed at the test's folder for this test only. Its earlier
        ' value, possibly Nothing, is kept for the Finally block.
        Dim Vorher As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
        Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Geraete)
        ' The burn is expected to leave its image in Burner\Disc below that folder. Nothing else
        ' of the disc is read.
        Dim Disc As String = Path.Combine(Geraete, "Burner", "Disc")
        Dim Brenn As frm_Brennen = Nothing
        Try
            ' "Copy to CD" of the library with nothing marked: the burn wizard with an empty compilation.
            ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
            Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_Bibliothek)().Name AndAlso Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible))
            ProgramStart.Im(Sub()
                                ' The burn list is replaced with an empty ArrayList before "Copy
                                ' to CD", so the wizard opens with an empty compilation whatever
                                ' earlier tests left in it.
                                WP_Module1.Arr_BrennListe = New ArrayList
                                Rufe(ProgramStart.Standardinstanz(Of frm_Bibliothek)(), "btn_Kopieren_CD_Click")
                            End Sub)
            Assert.True(ProgramStart.Warte(Function()
                                               Brenn = ProgramStart.OffenesFormular(Of frm_Brennen)()
                                               ' The wizard counts as open only once its DVDengine
                                               ' member is also set, not merely when the form
                                               ' exists.
                                               Return Brenn IsNot Nothing AndAlso ProgramStart.Teil(Of Object)(Brenn, "DVDengine") IsNot Nothing
                                           End Function, 30), "The burn wizard did not open.")
            Dim Wiz = Function() ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(Brenn, "Wizard1")
            ' MP3/data disc, the files as they are; Next to the compilation.
            ProgramStart.Im(Sub()
                                ' The MP3 option is on and conversion is off, so the files are put
                                ' on the disc as they are.
                                ProgramStart.Teil(Of Object)(Brenn, "chk_MP3").Checked = True
                                ProgramStart.Teil(Of Object)(Brenn, "chk_MP3Wandeln").Checked = False
                                Wiz().NavigateNext()
                            End Sub)
            Dim Baum = Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Ordner")
            ' The compilation page is recognised by comparing the selected page with the
            ' WizardPage6 member itself.
            Assert.True(ProgramStart.Warte(Function() Wiz().SelectedPage Is ProgramStart.Teil(Of Object)(Brenn, "WizardPage6"), 20))
            ' Both files from the file manager dropped onto the (empty) folder tree.
            ProgramStart.Im(Sub()
                                ' The drop point is the tree's centre in screen coordinates, as
                                ' DragEventArgs carries them. A 200 by 100 tree gives client point
                                ' (100, 50), which is then mapped to the screen.
                                Dim Mitte As Point = Baum().PointToScreen(New Point(Baum().Width \ 2, Baum().Height \ 2))
                                Dim Daten As New DataObject(DataFormats.FileDrop, Dateien.Select(Function(f) f.Replace("/", "\")).ToArray())
                                ' The source allows Copy or Move, and the effect starts as None.
                                ' The tree's drag-over handling must choose Copy, which the next
                                ' check but one asserts.
                                Dim Ueber As New DragEventArgs(Daten, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
                                ' GetMethod on Control finds the protected OnDragOver. Invoking it
                                ' on the tree dispatches virtually, so the tree's own overrides
                                ' and DragOver handlers run as in a real drag.
                                GetType(Control).GetMethod("OnDragOver", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Baum(), {Ueber})
                                Assert.Equal(DragDropEffects.Copy, Ueber.Effect)
                                ' The drop gets fresh arguments with the effect already Copy, as
                                ' after a real drag-over.
                                GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Baum(), {New DragEventArgs(Daten, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.Copy)})
                            End Sub)
            ' They are listed under a folder named after their album.
            Assert.True(ProgramStart.Warte(Function() Baum().Nodes.Count = 1 AndAlso Baum().Nodes(0).Text = "Abwurf" AndAlso
                                               ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Dateien").Nodes.Count = 2, 20),
                        "Compilation: " & String.Join(" | ", ProgramStart.Im(Function() WP_Module1.Arr_BrennListe.Cast(Of String)().ToArray())))
            ' Next through the writer settings to the burn.
            ProgramStart.Im(Sub() Wiz().NavigateNext())
            ProgramStart.Im(Sub() Wiz().NavigateNext())
            ' Abbild yields the first .iso file in the disc folder, or Nothing while the folder
            ' does not exist yet.
            Dim Abbild = Function() If(Directory.Exists(Disc), Directory.GetFiles(Disc, "*.iso").FirstOrDefault(), Nothing)
            Assert.True(ProgramStart.Warte(Function() Abbild() IsNot Nothing, 60), "No image on the disc; page " & ProgramStart.Im(Function() Wiz().SelectedPageIndex))
            ' A one-second pause follows the image's appearance, and only then are its bytes read.
            Threading.Thread.Sleep(1000)
            Dim Bytes() As Byte = File.ReadAllBytes(Abbild())
            For Each Datei As String In Dateien
                ' The file's name (Joliet) and its sound are on the disc.
                Assert.True(Enthaelt(Bytes, Text.Encoding.BigEndianUnicode.GetBytes(Path.GetFileName(Datei))), Path.GetFileName(Datei) & " is not named on the disc")
                ' A 2048-byte slice from offset 4096 of each file must appear in the image. A file
                ' of 4096 bytes or fewer would give an empty slice, which Enthaelt finds at
                ' position 0.
                Assert.True(Enthaelt(Bytes, File.ReadAllBytes(Datei).Skip(4096).Take(2048).ToArray()), Path.GetFileName(Datei) & " is not on the disc")
            Next
        Finally
            ' The variable is restored even when an assertion failed. Setting it to Nothing
            ' removes it again if it was unset before.
            Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Vorher)
            ProgramStart.Schliessen(Of frm_Brennen)()
        End Try
    End Sub

    ''' <summary>
    ''' The burn wizard opened from the library with nothing marked, on the MP3/data disc's
    ''' compilation page, with Dateien dropped from the file manager onto its empty folder tree
    ''' and listed in Ordner folders (one per album).
    ''' </summary>
    Private Shared Function DatenDiscMitDateien(ByVal Dateien() As String, ByVal Ordner As Integer) As frm_Brennen
        ' This repeats the drop test's path up to the drop. Here only Copy is allowed, and the
        ' drag-over effect is not asserted.
        Dim Brenn As frm_Brennen = Nothing
        ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
        Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_Bibliothek)().Name AndAlso Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible))
        ProgramStart.Im(Sub()
                            ' The burn list is emptied first, so the folder tree below holds only
                            ' the dropped files' folders.
                            WP_Module1.Arr_BrennListe = New ArrayList
                            Rufe(ProgramStart.Standardinstanz(Of frm_Bibliothek)(), "btn_Kopieren_CD_Click")
                        End Sub)
        Assert.True(ProgramStart.Warte(Function()
                                           Brenn = ProgramStart.OffenesFormular(Of frm_Brennen)()
                                           Return Brenn IsNot Nothing AndAlso ProgramStart.Teil(Of Object)(Brenn, "DVDengine") IsNot Nothing
                                       End Function, 30), "The burn wizard did not open.")
        Dim Wiz = ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(Brenn, "Wizard1")
        ProgramStart.Im(Sub()
                            ProgramStart.Teil(Of Object)(Brenn, "chk_MP3").Checked = True
                            ProgramStart.Teil(Of Object)(Brenn, "chk_MP3Wandeln").Checked = False
                            Wiz.NavigateNext()
                        End Sub)
        Dim Baum = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Ordner")
        Assert.True(ProgramStart.Warte(Function() Wiz.SelectedPage Is ProgramStart.Teil(Of Object)(Brenn, "WizardPage6"), 20))
        ProgramStart.Im(Sub()
                            Dim Mitte As Point = Baum.PointToScreen(New Point(Baum.Width \ 2, Baum.Height \ 2))
                            Dim Daten As New DataObject(DataFormats.FileDrop, Dateien.Select(Function(f) f.Replace("/", "\")).ToArray())
                            GetType(Control).GetMethod("OnDragOver", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Baum, {New DragEventArgs(Daten, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy, DragDropEffects.None)})
                            GetType(Control).GetMethod("OnDragDrop", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Baum, {New DragEventArgs(Daten, 0, Mitte.X, Mitte.Y, DragDropEffects.Copy, DragDropEffects.Copy)})
                        End Sub)
        ' One folder per distinct album is expected. Two files with albums Alpha and Beta give
        ' Ordner = 2.
        Assert.True(ProgramStart.Warte(Function() Baum.Nodes.Count = Ordner, 20))
        Return Brenn
    End Function

    ''' <summary>The data disc's folder Alt renamed to Neu: rename button, new text typed, Enter.</summary>
    Private Shared Sub OrdnerUmbenennen(ByVal Brenn As frm_Brennen, ByVal Alt As String, ByVal Neu As String)
        ProgramStart.Im(Sub()
                            Dim Baum = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Ordner")
                            ' Single requires exactly one folder with the old name. A missing or
                            ' repeated name throws instead of renaming the wrong folder.
                            Baum.SelectedNode = Baum.Nodes.Cast(Of DevComponents.AdvTree.Node)().Single(Function(n) n.Text = Alt)
                            Rufe(Brenn, "btn_Folder_Rename_Click")
                            ' After the rename button, the tree must host exactly one visible
                            ' TextBox, the inline editor the new name is typed into.
                            Dim Eingabe As TextBox = Baum.Controls.OfType(Of TextBox)().Single(Function(t) t.Visible)
                            Eingabe.Text = Neu
                            ' Enter is delivered through the protected OnKeyDown by reflection,
                            ' and this is what commits the typed name.
                            GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Eingabe, {New KeyEventArgs(Keys.Enter)})
                        End Sub)
    End Sub

    ''' <summary>The names the file list shows once the data disc's folder Name is selected.</summary>
    Private Shared Function DateienImOrdner(ByVal Brenn As frm_Brennen, ByVal Name As String) As String()
        Return ProgramStart.Im(Function()
                                   Dim Baum = ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Ordner")
                                   ' Selecting the folder node is what fills the file list, so the
                                   ' names are read only after SelectedNode is set.
                                   Baum.SelectedNode = Baum.Nodes.Cast(Of DevComponents.AdvTree.Node)().Single(Function(n) n.Text = Name)
                                   Return ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Dateien").Nodes.Cast(Of DevComponents.AdvTree.Node)().Select(Function(n) n.Text).ToArray()
                               End Function)
    End Function

    <Fact>
    Public Sub RenamingOneFolderOfTheDataDiscKeepsTheOtherFoldersFiles()
        Dim o As String = DialogTestEnv.Ordner("umbenennen")
        Try
            ' eins.mp3 goes into folder Alpha and zwei.mp3 into folder Beta, so renaming Alpha
            ' must leave Beta's single file in place.
            Dim Brenn As frm_Brennen = DatenDiscMitDateien({Mp3(o & "/eins.mp3", "Werfer", "Eins", "Alpha", 1), Mp3(o & "/zwei.mp3", "Werfer", "Zwei", "Beta", 2)}, 2)
            OrdnerUmbenennen(Brenn, "Alpha", "Gamma")
            Assert.Equal({"eins.mp3"}, DateienImOrdner(Brenn, "Gamma"))
            Assert.Equal({"zwei.mp3"}, DateienImOrdner(Brenn, "Beta"))
        Finally
            ProgramStart.Schliessen(Of frm_Brennen)()
        End Try
    End Sub

    <Fact>
    Public Sub ARenamedDataDiscFolderShowsTheNameItsFilesAreKeptUnder()
        Dim o As String = DialogTestEnv.Ordner("umbenennen")
        Try
            Dim Brenn As frm_Brennen = DatenDiscMitDateien({Mp3(o & "/eins.mp3", "Werfer", "Eins", "Alpha", 1), Mp3(o & "/zwei.mp3", "Werfer", "Zwei", "Beta", 2)}, 2)
            ' A ':' cannot stand in a folder name on the disc; the folder is kept as "Best of_ 80s".
            OrdnerUmbenennen(Brenn, "Alpha", "Best of: 80s")
            ' The renamed folder keeps its place before Beta and shows the name as stored, with
            ' the ':' replaced by '_'.
            Assert.Equal({"Best of_ 80s", "Beta"}, ProgramStart.Im(Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Brenn, "Tree_MP3_Ordner").Nodes.Cast(Of DevComponents.AdvTree.Node)().Select(Function(n) n.Text).ToArray()))
            Assert.Equal({"zwei.mp3"}, DateienImOrdner(Brenn, "Beta"))
            ' Its file is found under the stored name, so the tree node and the compilation agree
            ' on the folder.
            Assert.Equal({"eins.mp3"}, DateienImOrdner(Brenn, "Best of_ 80s"))
        Finally
            ProgramStart.Schliessen(Of frm_Brennen)()
        End Try
    End Sub

    <Fact>
    Public Sub TheEqualizerStaysOpenUntilThePartyModeAsksItToClose()
        ' Hauptfenster is called first for its effect alone. Its result is not used.
        ProgramStart.Hauptfenster()
        ' The CD area open (another test may have left the library open, which closes it).
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> ProgramStart.Standardinstanz(Of frm_CDs)().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_CDs())
        ' The load indicator must be hidden before the players are touched. Warte's result is not
        ' asserted here.
        ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible, 60)
        Dim Offen = Function() ProgramStart.OffenesFormular(Of frm_Equalizer)()
        Try
            ' The CD area's player is the one playing; its equalizer is opened from the main window.
            ProgramStart.Im(Sub()
                                ' The CD area's AudioDjStudio1 becomes the playing player, at
                                ' index 0, before the equalizer is opened for it.
                                mod_iTunes.currPlayingDJ = ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(ProgramStart.Standardinstanz(Of frm_CDs)(), "AudioDjStudio1")
                                WP_Module1.currPlayingDJPlayerIndex = 0
                                ' The main window's button handler is called directly, with no
                                ' sender.
                                ProgramStart.Standardinstanz(Of frmMain)().Equalizer_Button_Click(Nothing, EventArgs.Empty)
                            End Sub)
            Assert.True(ProgramStart.Warte(Function() Offen() IsNot Nothing, 20), "The equalizer did not open.")
            ' After 1.5 seconds the equalizer must still be open, so closing on its own within
            ' that time fails the test.
            Threading.Thread.Sleep(1500)
            Assert.True(ProgramStart.Im(Function() Offen() IsNot Nothing), "The equalizer closed by itself.")
            ' The party mode asks the open equalizer to close (EqualizerForm_Schliessen).
            ProgramStart.Im(Sub() WP_Module1.EqualizerForm_Schliessen = True)
            Assert.True(ProgramStart.Warte(Function() Offen() Is Nothing, 20), "The equalizer did not close when asked.")
            ProgramStart.Im(Sub()
                                ' After closing, the equalizer must report itself closed and have
                                ' reset the close request to False.
                                Assert.False(WP_Module1.EqualizerForm_IsOpen)
                                Assert.False(WP_Module1.EqualizerForm_Schliessen)
                            End Sub)
        Finally
            ProgramStart.Im(Sub()
                                If Offen() IsNot Nothing Then Offen().Close()
                                ' The close request and the playing player are reset even when a
                                ' check failed, so later tests start without them.
                                WP_Module1.EqualizerForm_Schliessen = False
                                mod_iTunes.currPlayingDJ = Nothing
                            End Sub)
        End Try
    End Sub

End Class
