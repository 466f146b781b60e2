Imports System.IO
Imports AudioCDArchiv7

' The jobs the archive-side dialogs complete, each through the program's own code: the
' dialog is opened as its caller opens it (on the window's thread, see ProgramStart), filled and
' confirmed as a user would, and the result is read back from the archive or the settings.
Public Class ArchiveDialogTests

    ''' <summary>
    ''' Waits until a form of type T is open, then fetches that same form through Im, so the
    ''' returned instance is read where the program's forms live. It fails with the type's name when
    ''' the form does not appear within the given limit.
    ''' </summary>
    Private Shared Function Offen(Of T As Form)() As T
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of T)() IsNot Nothing, 30), GetType(T).Name & " did not open")
        Return ProgramStart.Im(Function() ProgramStart.OffenesFormular(Of T)())
    End Function

    ''' <summary>
    ''' Looks up a named TextBox inside the form. Every field filled below is looked up by its
    ''' control name, so renaming a control in the form breaks these tests.
    ''' </summary>
    Private Shared Function Eingabe(ByVal f As Form, ByVal Name As String) As TextBox
        Return ProgramStart.Teil(Of TextBox)(f, Name)
    End Function

    <Fact>
    Public Sub MP3CDArchivieren_WritesTheDiscAndItsTitlesToTheArchive()
        ' Writes three tagged files, Track01 to Track03, into a fresh folder. Each has the same
        ' artist and album, the title "Tune i" and track number i. This gives the dialog one MP3
        ' disc to read in.
        Dim CD As String = Ordner("mp3cd")
        For i As Integer = 1 To 3
            Mp3(CD & "/Track0" & i & ".mp3", "Test Group", "Tune " & i, "Test Album", i)
        Next
        ' The button handler is only started here, not waited on. The dialog it opens is then
        ' picked up by Offen once it appears.
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_MP3CDarchivieren_Click"))
        Dim f = Offen(Of frm_MP3CDarchivieren)()
        ' The whole run happens in one Im call: read the folder, check the detected artist, take
        ' it over, read the status, close. The status label is read before btn_Schliessen, while
        ' the form and its controls still exist.
        Dim Status As String = ProgramStart.Im(Function()
                                                   Eingabe(f, "txt_Ordner").Text = CD
                                                   Klick(f, "btn_Einlesen")
                                                   Assert.Equal("Test Group", Eingabe(f, "txt_Artist").Text)
                                                   Klick(f, "btn_Uebernehmen")
                                                   Dim s As String = ProgramStart.Teil(Of Control)(f, "lbl_Status").Text
                                                   Klick(f, "btn_Schliessen")
                                                   Return s
                                               End Function)
        ' The status text is compared with the program's own language text for that ID, so the
        ' check follows the current language setting.
        Assert.Equal(GB_Helper.LangTxt(9055), Status)
        ' ORDER BY ID DESC takes the newest matching MP3 disc, so rows left by earlier runs with
        ' the same album do not get picked instead.
        Dim CDID As String = CStr(Wert("SELECT CDID FROM CDS WHERE istMP3Disk=1 AND DAlbum='Test Album' ORDER BY ID DESC"))
        Assert.Equal("Test Group", CStr(Wert("SELECT DArtist FROM CDS WHERE CDID='" & CDID & "'")))
        Assert.Equal(3, CInt(Wert("SELECT TrackCount FROM CDS WHERE CDID='" & CDID & "'")))
        ' TMMFile<>'' counts only tracks linked to a music file. All three written files must have
        ' become archived titles with their file attached.
        Assert.Equal(3, CInt(Wert("SELECT COUNT(*) FROM Tracks WHERE CDID='" & CDID & "' AND TMMFile<>''")))
        Assert.Equal("Tune 2", CStr(Wert("SELECT TTitle FROM Tracks WHERE CDID='" & CDID & "' AND TrackNo=2")))
    End Sub

    <Fact>
    Public Sub FreedbErneut_TheChosenEntryOverwritesTheArchivedCD()
        ' ArchivCD is given an artist, an album, an MP3 flag, a disc ID and then title/file pairs.
        ' Here that means two titles without files under the same disc ID the entry below carries.
        Dim CDID As String = ArchivCD("Unbekannt", "Unbekannt", False, "0a00780b", "Titel 1", "", "Titel 2", "")
        ' An entry as the freedb server sends it, read by the program's parser; OK writes it (EintragSpeichern).
        Dim Eintrag As String = "# xmcd" & vbLf & "DISCID=0a00780b" & vbLf & "DTITLE=Freedb Group / Freedb Album" & vbLf & "DYEAR=1999" & vbLf &
                                "DGENRE=Jazz" & vbLf & "TTITLE0=Erster" & vbLf & "TTITLE1=Gast / Zweiter" & vbLf
        ' The parser fills GB_Helper.FreedbInfo, and that shared structure is then handed to
        ' EintragSpeichern. The parse must therefore succeed and run first, inside the same Im
        ' call.
        ProgramStart.Im(Sub()
                            Assert.True(GB_Helper.GBInet.ParseFreedbStringToFreedbInfoStruct(Eintrag))
                            Gemeinsam(GetType(frm_FreedbErneut), "EintragSpeichern", CDID, GB_Helper.FreedbInfo)
                        End Sub)
        ' DTITLE "Freedb Group / Freedb Album" is split at the slash into artist and album, and
        ' DYEAR lands in Jahr.
        Dim cd = Zeilen("SELECT DArtist, DAlbum, Jahr FROM CDS WHERE CDID='" & CDID & "'")(0)
        Assert.Equal({"Freedb Group", "Freedb Album", "1999"}, {CStr(cd("DArtist")), CStr(cd("DAlbum")), CStr(cd("Jahr"))})
        ' TTITLE lines are numbered from zero, so TTITLE1 belongs to TrackNo 2. Its "Gast /
        ' Zweiter" is split into the track artist Gast and the title Zweiter.
        Dim t = Zeilen("SELECT TArtist, TTitle FROM Tracks WHERE CDID='" & CDID & "' AND TrackNo=2")(0)
        Assert.Equal({"Gast", "Zweiter"}, {CStr(t("TArtist")), CStr(t("TTitle"))})
    End Sub

    <Fact>
    Public Sub ExtraktCover_TakesTheCoverFromTheMusicFiles()
        ' A single track with an embedded picture (MitBild). It is archived as an MP3 CD whose one
        ' title points at this file, so the cover can only come from the file.
        Dim Datei As String = Mp3(Ordner("covercd") & "/Track01.mp3", "Cover Group", "Tune 1", "Cover Album", 1, MitBild:=True)
        Dim CDID As String = ArchivCD("Cover Group", "Cover Album", True, "", "Tune 1", Datei)
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_ExtraktCDCover_Click"))
        Dim f = Offen(Of frm_ExtraktCover)()
        ProgramStart.Im(Sub()
                            Klick(f, "btn_Starten")
                            Klick(f, "btn_Schliessen")
                        End Sub)
        ' One JPEG per size folder, each named after the CDID under the database folder's Cover
        ' directory. A size that was not written fails with its name as the message.
        For Each Groesse As String In {"Large", "Medium", "Small"}
            Assert.True(File.Exists(WP_Module1.GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse & "\" & CDID & ".jpg"), Groesse)
        Next
    End Sub

    <Fact>
    Public Sub CDAmazonErweitert_CompletesTheStoredSearchHit()
        ' The stored search hit is an XML file named after its ASIN. It is written with the same
        ' XmlSerializer that reads it back after the update.
        Dim Datei As String = Ordner("search") & "/CDsearch_B000I11000.xml"
        Dim DS As New GB_Internet.FreeDB_SearchResult With {.Amazon_ASIN = "B000I11000", .DiskAlbumName = "Album", .DiskArtist = "Group", .TrackCount = 1}
        ' ReDim Track(1) creates slots 0 and 1; only slot 1 is filled, as track 1.
        ReDim DS.Track(1)
        DS.Track(1).Number = 1 : DS.Track(1).Title = "Eins"
        Dim xs As New Xml.Serialization.XmlSerializer(GetType(GB_Internet.FreeDB_SearchResult))
        Using fs As New FileStream(Datei, FileMode.Create)
            xs.Serialize(fs, DS)
        End Using
        ' The product as the lookup returns it: two discs.
        Dim it As New AmazonProductAdvtApi.Item With {.ASIN = "B000I11000"}
        ' Two discs with one and two tracks respectively. SuchergebnisErgaenzen has to number them
        ' straight through: "Eins", "Zwei", "Drei" become tracks 1 to 3, so TrackCount is 3 and
        ' Track(3) is "Drei".
        it.ItemAttributes = New AmazonProductAdvtApi.ItemAttributes With {.EAN = "4001234567890", .Publisher = "Label", .NumberOfDiscs = "2", .ReleaseDate = "2003-05-01"}
        it.Tracks = {New AmazonProductAdvtApi.TracksDisc With {.Track = {New AmazonProductAdvtApi.TracksDiscTrack With {.Value = "Eins"}}},
                     New AmazonProductAdvtApi.TracksDisc With {.Track = {New AmazonProductAdvtApi.TracksDiscTrack With {.Value = "Zwei"}, New AmazonProductAdvtApi.TracksDiscTrack With {.Value = "Drei"}}}}
        ProgramStart.Im(Sub() Gemeinsam(GetType(frm_CDAmazonErweitert), "SuchergebnisErgaenzen", Datei, it))
        Using fs As New FileStream(Datei, FileMode.Open)
            DS = CType(xs.Deserialize(fs), GB_Internet.FreeDB_SearchResult)
        End Using
        ' The release date "2003-05-01" ends up as the year "2003". EAN and label are carried over
        ' unchanged.
        Assert.Equal({"4001234567890", "Label", "2003"}, {DS.EAN, DS.Publisher, DS.Year})
        Assert.Equal(3, DS.TrackCount)
        Assert.Equal("Drei", DS.Track(3).Title)
    End Sub

    <Fact>
    Public Sub BackupAndRestore_BringTheArchiveBack()
        Dim Ziel As String = Ordner("backup")
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Hauptfenster(), "btn_Backup_Click"))
        Dim f = Offen(Of frm_Backup)()
        ProgramStart.Im(Sub()
                            Eingabe(f, "txt_Ordner").Text = Ziel
                            Klick(f, "btn_Sichern")
                            Klick(f, "btn_Schliessen")
                        End Sub)
        ' Single both finds the backup and checks that exactly one ACA7_Backup_*.zip was written
        ' into the fresh folder.
        Dim Sicherung As String = Directory.GetFiles(Ziel, "ACA7_Backup_*.zip").Single
        Dim Vorher As Integer = CInt(Wert("SELECT COUNT(*) FROM CDS"))
        ' A CD added after the backup. The count rises by one here and must drop back to Vorher
        ' once the backup is restored.
        ArchivCD("After", "The Backup", False, "")
        Assert.Equal(Vorher + 1, CInt(Wert("SELECT COUNT(*) FROM CDS")))

        ' What OK in frm_RestoreSelect does once the user has confirmed; the main window then restarts the program.
        ProgramStart.Im(Sub()
                            ' IstSicherung must accept the file before Wiederherstellen is called,
                            ' the same order the restore dialog uses.
                            Assert.True(CBool(Gemeinsam(GetType(frm_RestoreSelect), "IstSicherung", Sicherung)))
                            Assert.True(CBool(Gemeinsam(GetType(frm_RestoreSelect), "Wiederherstellen", Sicherung)))
                            ' Cleared after the restore, so the code that runs next in this
                            ' process starts with the flag False whatever the restore left in it.
                            WP_Module1.CancelAllThreads = False
                        End Sub)
        Assert.Equal(Vorher, CInt(Wert("SELECT COUNT(*) FROM CDS")))
    End Sub

    <Fact>
    Public Sub MusikWiederfinden_FindsAMovedFileAgain()
        ' The file now exists only in the "moved" folder. The library entry below points at the
        ' same file name in a "gone" folder that holds no such file.
        Dim Neu As String = Ordner("moved")
        Mp3(Neu & "/Track01.mp3", "A", "T", "Moved", 1)
        Bibliothekseintrag(Ordner("gone") & "/Track01.mp3", "A", "T", "Moved", 1, "mf-moved")
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Hauptfenster(), "btn_VermissteSuchen_Click"))
        Dim f = Offen(Of frm_MusikWiederfinden)()
        ProgramStart.Im(Sub()
                            Eingabe(f, "txt_Ordner").Text = Neu
                            Klick(f, "btn_Suchen")
                            Klick(f, "btn_Schliessen")
                        End Sub)
        ' Source is stored in the archive's escaped form, so it is passed through
        ' Restore_Sonderzeichen before being compared with the path in the new folder.
        Assert.Equal(Neu & "/Track01.mp3", GB_Helper.GBDB.Restore_Sonderzeichen(CStr(Wert("SELECT Source FROM Musik_Dateien WHERE FileID='mf-moved'"))))
    End Sub

    <Fact>
    Public Sub MusikPruefen_RemovesTitlesWhoseFilesAreGone()
        ' A library entry whose file cannot exist, so the check lists it as not found.
        Bibliothekseintrag("/nowhere/lost.mp3", "A", "L", "Lost", 1, "mf-lost")
        ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Hauptfenster(), "btn_MusikPruefen_Click"))
        Dim Liste = Offen(Of frm_ZeigeNichtgefundene)()
        ' Confirming the list of missing files starts the removal in frm_MusikPruefen.
        ProgramStart.Im(Sub() Klick(Liste, "cmd_Yes"))
        ' The close button becoming enabled is taken as the sign that the check has finished. Only
        ' then is the window closed and the archive read.
        Assert.True(ProgramStart.Warte(Function()
                                           Dim f = ProgramStart.OffenesFormular(Of frm_MusikPruefen)()
                                           Return f IsNot Nothing AndAlso ProgramStart.Teil(Of Button)(f, "btn_Schliessen").Enabled
                                       End Function))
        ProgramStart.Im(Sub() Klick(ProgramStart.OffenesFormular(Of frm_MusikPruefen)(), "btn_Schliessen"))
        Assert.Equal(0, CInt(Wert("SELECT COUNT(*) FROM Musik_Dateien WHERE FileID='mf-lost'")))
    End Sub

    <Fact>
    Public Sub DBOptimierung_CompactsTheArchiveAndNotesTheTime()
        ProgramStart.Hauptfenster()
        Dim Ergebnis As DialogResult = ProgramStart.Im(Function()
                                                           ' LastOptimize is zeroed before the dialog runs, so
                                                           ' the > 0 check afterwards shows that the
                                                           ' optimisation itself wrote the time.
                                                           WP_Module1.DBSettings.LastOptimize = 0
                                                           Using f As New frmDB_Optimierung
                                                               Return f.ShowDialog(ProgramStart.Hauptfenster())
                                                           End Using
                                                       End Function)
        Assert.Equal(DialogResult.OK, Ergebnis)
        Assert.True(ProgramStart.Im(Function() WP_Module1.DBSettings.LastOptimize) > 0)
    End Sub

    <Fact>
    Public Sub SortIndexAendern_FilesTheArtistUnderTheNewName()
        Dim CDID As String = ArchivCD("The Sorters", "Sorted", False, "")
        ProgramStart.Im(Sub()
                            ' The dialog edits the sort name of the artist named in
                            ' ChangeSortIndexRealName, so this must be set before the form is
                            ' created.
                            WP_Module1.ChangeSortIndexRealName = "The Sorters"
                            Dim f As New frm_SortIndexAendern
                            f.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                            Eingabe(f, "txt_SortName").Text = "Sorters, The"
                            Klick(f, "btn_OK")
                            Assert.Equal(DialogResult.OK, f.DialogResult)
                        End Sub)
        ' Three places must agree afterwards: the lookup SortierIndex_fuer_Artist, the CD row's
        ' DSortArtist and exactly one SrtIdx row for the real name.
        Assert.Equal("Sorters, The", ProgramStart.Im(Function() WP_Module1.WP.SortierIndex_fuer_Artist("The Sorters")))
        ' In the archive, the comma of "Sorters, The" is stored escaped as <#44>.
        Assert.Equal("Sorters<#44> The", CStr(Wert("SELECT DSortArtist FROM CDS WHERE CDID='" & CDID & "'")))
        Assert.Equal(1, CInt(Wert("SELECT COUNT(*) FROM SrtIdx WHERE RealN='The Sorters'")))
    End Sub

    <Fact>
    Public Sub SortErweitert_SetsAndResetsTheAreasSortOrder()
        ProgramStart.Hauptfenster()
        ' Each call builds and shows a new dialog, so the second step starts from a fresh form.
        Dim Zeigen = Function() As frm_SortErweitert
                         Dim f As New frm_SortErweitert
                         f.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                         Return f
                     End Function
        ' Index 2 is Album and index 4 is Track, with no third key. Album is marked descending and
        ' Track is not, which gives exactly "Album DESC, Track ASC".
        Assert.Equal("Album DESC, Track ASC", ProgramStart.Im(Function()
                                                                  Dim f = Zeigen()
                                                                  ProgramStart.Teil(Of ComboBox)(f, "cbo_Sort1").SelectedIndex = 2 ' Album
                                                                  ProgramStart.Teil(Of ComboBox)(f, "cbo_Sort2").SelectedIndex = 4 ' Track
                                                                  ProgramStart.Teil(Of ComboBox)(f, "cbo_Sort3").SelectedIndex = 0 ' (none)
                                                                  ProgramStart.Teil(Of CheckBox)(f, "chk_Desc1").Checked = True
                                                                  ProgramStart.Teil(Of CheckBox)(f, "chk_Desc2").Checked = False
                                                                  Klick(f, "btn_OK")
                                                                  Return WP_Module1.CUsettings.Bibliothek.SortErweitert
                                                              End Function))
        ' btn_Normal clears the extended sort order to an empty string.
        Assert.Equal("", ProgramStart.Im(Function()
                                             Klick(Zeigen(), "btn_Normal")
                                             Return WP_Module1.CUsettings.Bibliothek.SortErweitert
                                         End Function))
    End Sub

    <Fact>
    Public Sub BigTextEditAndDatumspicker_GiveTheEditedValueBack()
        ProgramStart.Hauptfenster()
        ProgramStart.Im(Sub()
                            WP_Module1.BigTextEditText = "Zeile 1" & vbLf & "Zeile 2"
                            Dim f As New frm_BigTextEdit
                            f.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                            ' The text starts with vbLf line breaks. After editing it comes back
                            ' with vbCrLf between all three lines, so the edit box normalises the
                            ' line breaks.
                            Eingabe(f, "txt_Text").AppendText(vbCrLf & "Zeile 3")
                            Klick(f, "btn_OK")
                            Assert.Equal("Zeile 1" & vbCrLf & "Zeile 2" & vbCrLf & "Zeile 3", WP_Module1.BigTextEditText)

                            ' The picker starts on the date set here. The date chosen in the
                            ' calendar, not the start date, must be written back on OK.
                            WP_Module1.DatumsPickerDatum = New Date(2001, 2, 3)
                            Dim d As New frm_Datumspicker
                            d.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                            ProgramStart.Teil(Of MonthCalendar)(d, "MonthCalendar1").SetDate(New Date(2001, 2, 14))
                            Klick(d, "btn_OK")
                            Assert.Equal(New Date(2001, 2, 14), WP_Module1.DatumsPickerDatum)
                        End Sub)
    End Sub

    <Fact>
    Public Sub Pwd_SetsThePartyPasswordAndLetsOnlyItThrough()
        ProgramStart.Hauptfenster()
        ProgramStart.Im(Sub()
                            ' With no password stored, the first dialog sets "party" as the new
                            ' password.
                            WP_Module1.CUsettings.Jukebox.Partymodus.PWD = ""
                            Dim f As New frm_Pwd
                            f.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                            Eingabe(f, "txt_Kennwort").Text = "party"
                            Klick(f, "btn_OK")
                            Assert.Equal(DialogResult.OK, f.DialogResult)

                            ' A second dialog now checks against the stored password. The wrong
                            ' entry leaves it open (still Visible), and only "party" closes it
                            ' with OK.
                            Dim g As New frm_Pwd
                            g.Show(ProgramStart.Standardinstanz(Of frm_CDs)())
                            Eingabe(g, "txt_Kennwort").Text = "falsch"
                            Klick(g, "btn_OK")
                            Assert.True(g.Visible)
                            Eingabe(g, "txt_Kennwort").Text = "party"
                            Klick(g, "btn_OK")
                            Assert.Equal(DialogResult.OK, g.DialogResult)
                        End Sub)
    End Sub

    <Fact>
    Public Sub Willkommen_RemembersNotToShowAgain()
        ' Shown and closed in one go: the start helper closes a welcome window the first idle moment finds.
        ProgramStart.Im(Sub()
                            ' SkipWelcome is set to False first, so the final check can only pass
                            ' if the dialog saved the ticked box.
                            WP_Module1.CUsettings.SkipWelcome = False
                            Dim f As New frm_Willkommen
                            f.Show(ProgramStart.Hauptfenster())
                            ProgramStart.Teil(Of CheckBox)(f, "chk_NichtMehrAnzeigen").Checked = True
                            Klick(f, "btn_Schliessen")
                            Assert.True(f.IsDisposed)
                        End Sub)
        Assert.True(ProgramStart.Im(Function() WP_Module1.CUsettings.SkipWelcome))
    End Sub

    <Fact>
    Public Sub NotizEdit_WritesTheNoteToTheArchive()
        Dim CDID As String = ArchivCD("Note Group", "Note CD", False, "")
        ProgramStart.Im(Sub()
                            ' The note control is created and disposed around the save. The CD's
                            ' ID travels in TXNotiz.Tag, and NeedDNoteSave marks a pending edit
                            ' before TextControl_SaveCurrentNotiz writes the note to that CD.
                            Using n As New ucNotizEdit
                                mod_iTunes.TXNotiz.Tag = CDID
                                mod_iTunes.TXNotiz.Text = "Eine Notiz zur CD"
                                WP_Module1.NeedDNoteSave = True
                                WP_Module1.WP.TextControl_SaveCurrentNotiz()
                            End Using
                        End Sub)
        Assert.Equal("Eine Notiz zur CD", CStr(Wert("SELECT DNote FROM CDS WHERE CDID='" & CDID & "'")))
    End Sub

End Class
