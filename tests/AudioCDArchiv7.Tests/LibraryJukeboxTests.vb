Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7
Imports C1.Win.C1FlexGrid

''' <summary>
''' Jobs started from the music library's and the jukebox's own buttons: a ringtone made from a
''' title in the ringtone editor (27), a title copied to a device stand-in, the title list saved and
''' printed. Titles are short tagged MP3s (ffmpeg) entered into Musik_Dateien; the library lists
''' them through its own search.
''' </summary>
Public Class LibraryJukeboxTests

    Private Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Kennung() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>The library area (the program's default instance: call it on the window's thread).</summary>
    Private Shared Function Bib() As frm_Bibliothek
        Return ProgramStart.Standardinstanz(Of frm_Bibliothek)()
    End Function

    ''' <summary>The library area opened, the title searched for and marked as the only row of the list.</summary>
    Private Shared Sub InDerBibliothekMarkieren(ByVal Suche As String)
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> Bib().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
        Assert.True(ProgramStart.Warte(AddressOf DialogTestEnv.BibliothekGeladen), "The library did not open.")
        ' The search (run again while the list is still being loaded) lists the title alone; it is marked.
        Assert.True(ProgramStart.Warte(Function()
                                           ProgramStart.Teil(Of Control)(Bib(), "txt_BenutzerSuche").Text = Suche
                                           Rufe(Bib(), "txt_BenutzerSuche_ButtonCustomClick")
                                           Return ProgramStart.Teil(Of C1FlexGrid)(Bib(), "Grid1").Rows.Count = 2
                                       End Function, 30), "The search did not list the title alone.")
        ProgramStart.Im(Sub()
                            Dim G1 = ProgramStart.Teil(Of C1FlexGrid)(Bib(), "Grid1")
                            G1.Row = 1
                            G1.Rows(1).Selected = True
                        End Sub)
    End Sub

    ''' <summary>Answers the open save dialog (Mono's file dialog) with a file name, as a user types it and presses Save.</summary>
    Private Shared Function SpeichernUnter(ByVal Datei As String) As Boolean
        Return ProgramStart.Warte(Function()
                                      For Each f As Form In Application.OpenForms
                                          If f.Visible AndAlso f.GetType().Name = "DialogForm" Then
                                              Dim d As FileDialog = TryCast(f.GetType().GetField("owner", Alle).GetValue(f), FileDialog)
                                              If d Is Nothing Then Continue For
                                              CType(GetType(FileDialog).GetField("fileNameComboBox", Alle).GetValue(d), ComboBox).Text = Datei
                                              CType(GetType(FileDialog).GetField("openSaveButton", Alle).GetValue(d), Button).PerformClick()
                                              Return True
                                          End If
                                      Next
                                      Return False
                                  End Function, 60)
    End Function

    ''' <summary>After a test in another area, the CD area is open again as the other tests expect.</summary>
    Private Shared Sub CDBereichZurueck()
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> ProgramStart.Standardinstanz(Of frm_CDs)().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_CDs())
        ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible, 60)
    End Sub

    <Fact>
    Public Sub ARingtoneIsMadeFromALibraryTitleAndSavedAsAFile()
        Dim o As String = Ordner("ringtone")
        Dim Artist As String = "Klingler " & Kennung()
        ' 70 s: the editor proposes 30 s to 60 s of it.
        Dim Datei As String = Mp3(o & "\lied.mp3", Artist, "Morgenruf", "Toene", 1, 70)
        Bibliothekseintrag(Datei, Artist, "Morgenruf", "Toene", 1, "mf-" & Kennung())
        Dim Ziel As String = o & "\Morgenruf.m4r"
        Try
            InDerBibliothekMarkieren(Artist)
            ' "Klingelton" opens the ringtone editor with the title; it loads the file and its proposed range.
            ProgramStart.Klicken(ProgramStart.Im(Function() Bib()), "btn_KlingeltonEditor", Modal:=True)
            Assert.True(ProgramStart.Warte(Function()
                                               Dim f = ProgramStart.OffenesFormular(Of frm_BenutzerTitelscan)()
                                               Return f IsNot Nothing AndAlso ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_SaveAsRingtone_iPhone").Enabled AndAlso ProgramStart.Teil(Of Control)(f, "btn_Abbrechen").Enabled
                                           End Function, 90), "The ringtone editor did not load the title: " & ProgramStart.Im(Function()
                                                                                                                    Dim f = ProgramStart.OffenesFormular(Of frm_BenutzerTitelscan)()
                                                                                                                    If f Is Nothing Then Return "not open"
                                                                                                                    Return ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_SaveAsRingtone_iPhone").Enabled & " " & ProgramStart.Teil(Of Control)(f, "btn_Abbrechen").Enabled & " " & ProgramStart.Teil(Of Object)(f, "ProgressBarX1").Value
                                                                                                                End Function))
            Assert.Contains("Morgenruf", ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of frm_BenutzerTitelscan)().Text))
            ' "Save as iPhone ringtone": the range is encoded, then asked for a file name.
            ProgramStart.Anstossen(Sub() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(ProgramStart.OffenesFormular(Of frm_BenutzerTitelscan)(), "btn_SaveAsRingtone_iPhone").RaiseClick())
            Assert.True(SpeichernUnter(Ziel), "No save dialog for the ringtone.")
            Assert.True(Antworten("cmd_No_Click"), "No question about adding the ringtone to the iPhone.")
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_BenutzerTitelscan)() Is Nothing, 30), "The ringtone editor stayed open.")
            Using t As TagLib.File = TagLib.File.Create(Ziel.Replace("\", "/"), "audio/mp4", TagLib.ReadStyle.Average)
                Assert.Equal("Morgenruf", t.Tag.Title)
                Assert.InRange(t.Properties.Duration.TotalSeconds, 28, 31)
            End Using
            Assert.Equal("", WP_Module1.EditorOpenFile)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub ALibraryTitleIsGivenToADeviceForItsNextSync()
        ' An iPod known to the archive, as the device area records it.
        Dim Serie As String = "T" & UCase(Kennung())
        Dim PlayerID As String = "70¦" & Serie
        Ausfuehren("INSERT INTO Player (PlayerID, PlayerName, LastSync, PlayerTyp, TrackCount, NoFolder, NoFileDelete, MusicFolder) VALUES ('" & PlayerID & "', 'Reise iPod', 0, 2, 0, 0, 0, '')")
        Dim Artist As String = "Reisende " & Kennung()
        Dim FileID As String = "mf-" & Kennung()
        Bibliothekseintrag(Mp3(Ordner("devsrc") & "\weg.mp3", Artist, "Unterwegs", "Fernweh", 1), Artist, "Unterwegs", "Fernweh", 1, FileID)
        Try
            InDerBibliothekMarkieren(Artist)
            ' "Auf Gerät kopieren": the device's entry in the button's list assigns the title to it; the device
            ' area's sync copies the titles assigned to a device (Player_Tracks) onto it. The library builds
            ' that list after its loading indicator is gone: the entry is clicked once the list shows the device.
            Dim Eintrag As DevComponents.DotNetBar.BaseItem = Nothing
            Assert.True(ProgramStart.Warte(Function()
                                               Dim k = ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(Bib(), "btn_Kopieren_Geraet")
                                               Dim Geraet = k.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem)().SingleOrDefault(Function(i) i.Tag IsNot Nothing AndAlso CStr(i.Tag).StartsWith(PlayerID))
                                               If Geraet IsNot Nothing Then Eintrag = Geraet.SubItems.Cast(Of DevComponents.DotNetBar.BaseItem)().First(Function(i) CStr(i.Tag) = PlayerID & "◌")
                                               Return Eintrag IsNot Nothing
                                           End Function, 60), "The library's device list does not show the device.")
            ProgramStart.Im(Sub() Eintrag.RaiseClick())
            Assert.Equal(1, Zeilen("SELECT ID FROM Player_Tracks WHERE PlayerID='" & PlayerID & "' AND ACAFileID='" & FileID & "'").Count)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheListedTitlesAreSavedFromTheLibraryAsAText()
        Dim Artist As String = "Listenmacher " & Kennung()
        Bibliothekseintrag(Mp3(Ordner("list") & "\l.mp3", Artist, "Aufgelistet", "Verzeichnis", 3), Artist, "Aufgelistet", "Verzeichnis", 3, "mf-" & Kennung())
        Dim Ziel As String = Ordner("listout") & "\titel.txt"
        Try
            InDerBibliothekMarkieren(Artist)
            ' "Liste speichern unter..." asks for the file, then writes the listed titles.
            ProgramStart.Klicken(ProgramStart.Im(Function() Bib()), "btn_ListeSpeichern", Modal:=True)
            Assert.True(SpeichernUnter(Ziel), "No save dialog for the list.")
            Assert.True(ProgramStart.Warte(Function() File.Exists(Ziel.Replace("\", "/")), 30), "The list was not written.")
            Dim Zeilen As String() = File.ReadAllLines(Ziel.Replace("\", "/"), Text.Encoding.Unicode)
            Assert.Equal(2, Zeilen.Length)
            Dim Titel As String() = Zeilen(1).Split(ControlChars.Tab)
            Assert.Contains("Aufgelistet", Titel)
            Assert.Contains(Artist, Titel)
            Assert.Contains("Verzeichnis", Titel)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>The artist's titles marked in the library and printed: waits until the preview has built its pages and can export.</summary>
    Private Shared Sub ListeInDerVorschau(ByVal Artist As String)
        InDerBibliothekMarkieren(Artist)
        ProgramStart.Klicken(ProgramStart.Im(Function() Bib()), "btn_ListeDrucken", Modal:=True)
        Dim Dokument = Function(v As Druckvorschau) ProgramStart.Teil(Of C1.C1Preview.C1PrintDocument)(v, "C1PrintDocument1")
        Assert.True(ProgramStart.Warte(Function()
                                           Dim v = ProgramStart.OffenesFormular(Of Druckvorschau)()
                                           Return v IsNot Nothing AndAlso Not WP_Module1.ReportIsCreating AndAlso Dokument(v).Pages.Count > 0 AndAlso CBool(ProgramStart.Teil(Of Object)(v, "btn_Export").Enabled)
                                       End Function, 60), "The preview built no pages.")
    End Sub

    <Fact>
    Public Sub TheLibraryListIsPrintedThroughThePrintPreview()
        Dim Artist As String = "Drucker " & Kennung()
        Bibliothekseintrag(Mp3(Ordner("print") & "\p.mp3", Artist, "Gedruckt", "Papier", 1), Artist, "Gedruckt", "Papier", 1, "mf-" & Kennung())
        Try
            ListeInDerVorschau(Artist)
            ' Exported as the export button does once the file is chosen.
            Dim Ziel As String = Ordner("printout") & "/liste.pdf"
            ProgramStart.Im(Sub()
                                Dim v = ProgramStart.OffenesFormular(Of Druckvorschau)()
                                v.GetType().GetMethod("ExportDokument", Alle).Invoke(v, {Ziel})
                                v.Close()
                            End Sub)
            Assert.StartsWith("%PDF", File.ReadAllText(Ziel))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheLibraryListIsExportedAsAWordDocumentTwiceFromOnePrintPreview()
        Dim Artist As String = "Wort " & Kennung()
        Bibliothekseintrag(Mp3(Ordner("worddoc") & "\w.mp3", Artist, "Zweimal", "Papier", 1), Artist, "Zweimal", "Papier", 1, "mf-" & Kennung())
        Try
            ListeInDerVorschau(Artist)
            ' "Microsoft Word 97-2003 (*.doc)" chosen twice in the same preview, as the export button does once the file is chosen.
            Dim o As String = Ordner("wordout")
            ProgramStart.Im(Sub()
                                Dim v = ProgramStart.OffenesFormular(Of Druckvorschau)()
                                v.GetType().GetMethod("ExportDokument", Alle).Invoke(v, {o & "/erste.doc"})
                                v.GetType().GetMethod("ExportDokument", Alle).Invoke(v, {o & "/zweite.doc"})
                                v.Close()
                            End Sub)
            Assert.True(File.Exists(o & "/erste.doc"), "The first export wrote no file.")
            Assert.True(File.Exists(o & "/zweite.doc"), "The second export wrote no file.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub AnAlbumStartingWithAnArticleIsListedUnderTheLetterItIsShownUnder()
        Dim Artist As String = "Artikler " & Kennung()
        ' Shown as "Xylophone ..., The" under "X ...".
        Dim Album As String = "The Xylophone " & Kennung()
        Bibliothekseintrag(Mp3(Ordner("letter") & "\x.mp3", Artist, "Klang", Album, 1), Artist, "Klang", Album, 1, "mf-" & Kennung())
        Try
            ListetDieBuchstabengruppe("ALBUM", "X", Artist)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub AnArtistStartingWithAnArticleIsListedUnderTheLetterItIsShownUnder()
        Dim Artist As String = "The Quastenflosser " & Kennung()
        Dim FileID As String = "mf-" & Kennung()
        Bibliothekseintrag(Mp3(Ordner("artistletter") & "\q.mp3", Artist, "Tiefsee", "Meer", 1), Artist, "Tiefsee", "Meer", 1, FileID)
        ' The scan keeps the name without its article as the sort name ("Quastenflosser ..."), shown under "Q ...".
        Ausfuehren("UPDATE Musik_Dateien SET SortArtist='" & ProgramStart.Im(Function() WP_Module1.WP.SortierIndex_fuer_Artist(Artist)) & "' WHERE FileID='" & FileID & "'")
        Try
            ListetDieBuchstabengruppe("ARTIST", "Q", Artist)
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>The library's tree rebuilt, a branch (ALBUM, ARTIST) opened and its letter group chosen: the list shows the artist's title.</summary>
    Private Shared Sub ListetDieBuchstabengruppe(ByVal Zweig As String, ByVal Buchstabe As String, ByVal Artist As String)
        Dim Baum = Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Bib(), "Tree1")
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> Bib().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
        Assert.True(ProgramStart.Warte(AddressOf DialogTestEnv.BibliothekGeladen), "The library did not open.")
        ' The tree is rebuilt with the new entry; opening the branch builds its letter groups.
        ProgramStart.Im(Sub() Rufe(Bib(), "btn_RefreshTree_Click"))
        ProgramStart.Im(Sub() Baum().FindNodeByName(Zweig).Expanded = True)
        Assert.True(ProgramStart.Warte(Function() Baum().FindNodeByName(Zweig & "_" & Buchstabe) IsNot Nothing, 30), "The tree " & Zweig & " has no group " & Buchstabe & ".")
        ' The letter group lists the entry it shows.
        ProgramStart.Im(Sub() Baum().SelectedNode = Baum().FindNodeByName(Zweig & "_" & Buchstabe))
        Assert.True(ProgramStart.Warte(Function()
                                           If Not DialogTestEnv.BibliothekGeladen() Then Return False
                                           Dim G1 = ProgramStart.Teil(Of C1FlexGrid)(Bib(), "Grid1")
                                           For r As Integer = 1 To G1.Rows.Count - 1
                                               For c As Integer = 0 To G1.Cols.Count - 1
                                                   If Convert.ToString(G1.GetUserData(r, c)) = Artist OrElse G1.GetDataDisplay(r, c) = Artist Then Return True
                                               Next
                                           Next
                                           Return False
                                       End Function, 30), "The letter group " & Buchstabe & " of " & Zweig & " does not list the entry shown in it.")
    End Sub

    <Fact>
    Public Sub TheLibraryListsTitlesWithAColumnSetSavedBeforeTheLastThreeColumns()
        Dim Artist As String = "Altspalter " & Kennung()
        Bibliothekseintrag(Mp3(Ordner("oldcols") & "\o.mp3", Artist, "Alt", "Spalten", 1), Artist, "Alt", "Spalten", 1, "mf-" & Kennung())
        ' A column set as stored before composer, conductor and orchestra were columns (19 entries).
        Dim Alt As String = "WIF|1|18¦WINICON|1|18¦WERTUNG|1|75¦ALBUM|1|200¦INTERPRET|1|200¦TITEL|1|200¦DAUER|1|60¦TRACK|1|30¦GENRE|1|100¦JAHR|1|80¦LYRIC|0|200¦BITRATE|1|80¦BPM|1|80¦TYP|1|80¦GROESSE|1|100¦ANZGEHOERT|1|80¦ZULGEHOERT|1|100¦HINZUAM|0|100¦KOMMENTAR|0|150"
        Try
            ProgramStart.Im(Sub() WP_Module1.CUsettings.Bibliothek.SpaltenSet = Alt)
            InDerBibliothekMarkieren(Artist)
        Finally
            ProgramStart.Im(Sub() If WP_Module1.CUsettings.Bibliothek.SpaltenSet = Alt Then WP_Module1.CUsettings.Bibliothek.SpaltenSet = "")
            CDBereichZurueck()
        End Try
    End Sub

End Class
