Imports System.IO
Imports AudioCDArchiv7
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar.Controls

' The jobs the music, jukebox and device dialogs complete, each as a user would: the dialog
' is shown on the window's thread, filled and confirmed, and the effect is read back from the
' archive, the files, iTunes or the device stand-ins (whose devices lie below the test run's folder).
Public Class MusicDialogTests

    ''' <summary>
    ''' Shared rather than per instance, so the one-time setup in the constructor is remembered for
    ''' every later test in the same run.
    ''' </summary>
    Private Shared Root As String

    ''' <summary>
    ''' Each test gets a new instance, so the main window is made sure of every time, while the
    ''' folder, device variable and music settings are set only by the first instance.
    ''' </summary>
    Public Sub New()
        ProgramStart.Hauptfenster()
        ' Once Root is set, the settings below are already in place; returning here keeps later
        ' tests from setting them again.
        If Root IsNot Nothing Then Return
        Root = Ordner("music")
        ' The iPod and Windows Mobile tests place their device folders under Root\devices, the
        ' folder this variable names.
        Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Root & "/devices")
        ProgramStart.Im(Sub()
                            ' The music import tests expect their copies below this path;
                            ' iPodImport checks its sources start with Root & "/Musik/" once
                            ' backslashes are turned into slashes.
                            WP_Module1.CUsettings.StandardMusikpfad = Root & "\Musik\"
                            ' With these two templates, track 3 of "Org Artist"/"Org Album"/"Org
                            ' Tune" is placed at "Org Artist - Org Album/03 - Org Artist - Org
                            ' Tune.mp3", as MusikNeuorganisation asserts.
                            WP_Module1.CUsettings.MusikOrdnername = "<Artist> - <Album>"
                            WP_Module1.CUsettings.MusikDateiname = "<Track> - <Artist> - <Title>"
                            ' Both players are marked as available so the dialogs offer their
                            ' options, such as chk_iTunes and chk_WMP.
                            WP_Module1.avail_iTunes = True
                            WP_Module1.avail_WMP = True
                        End Sub)
    End Sub

    ''' <summary>
    ''' Counts the rows Zeilen returns for the query, so callers write a plain SELECT instead of
    ''' COUNT(*).
    ''' </summary>
    Private Shared Function Anzahl(ByVal Sql As String) As Integer
        Return Zeilen(Sql).Count
    End Function

    ''' <summary>
    ''' The "N" format gives 32 hex digits with no hyphens; the first 8 are enough to keep names
    ''' apart between runs, since the iTunes library keeps what earlier runs added.
    ''' </summary>
    Private Shared Function Kennung() As String
        Return Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>
    ''' Starts the iTunes library only if it is not started yet; callers run it on the window thread
    ''' before they use ACA_iTunes_Mediathek or ACA_iTunes_Source.
    ''' </summary>
    Private Shared Sub iTunesBereit()
        If Not mod_iTunes.iTunesLib_Inited Then WP_Module1.WP.init_iTunesLib()
    End Sub

    ''' <summary>
    ''' Two files are scanned twice; the archive must end with exactly two rows, which shows the
    ''' second pass recognises files it already has.
    ''' </summary>
    <Fact>
    Public Sub MusikSuche_AddsTheTaggedFilesOfAFolderOnce()
        ' b.mp3 goes into a subfolder, so the scan must descend into it to find both files.
        Dim Quelle As String = Ordner("scan") & "\"
        Mp3(Quelle & "a.mp3", "Scan Artist", "First Tune", "Scan Album", 1)
        Mp3(Quelle & "sub\b.mp3", "Scan Artist", "Second Tune", "Scan Album", 2)
        ProgramStart.Im(Sub()
                            ' The same dialog is run twice on the same folder to prove duplicates
                            ' are skipped.
                            For Durchgang As Integer = 1 To 2
                                Using f As New frm_MusikSuche
                                    f.Show()
                                    ' With copying, iTunes and WMP all unchecked, the scan only
                                    ' records the files where they are, in the archive.
                                    Feld(Of TextBoxX)(f, "txt_Ordner").Text = Quelle
                                    Feld(Of CheckBoxX)(f, "chk_Kopieren").Checked = False
                                    Feld(Of CheckBoxX)(f, "chk_iTunes").Checked = False
                                    Feld(Of CheckBoxX)(f, "chk_WMP").Checked = False
                                    Klick(f, "btn_Start")
                                    f.Close()
                                End Using
                            Next
                        End Sub)
        ' The second scan adds nothing.
        Dim z = Zeilen("SELECT Source, Artist, Title, Track FROM Musik_Dateien WHERE Album='Scan Album' ORDER BY Track")
        ' Two rows after two passes: no duplicates were added.
        Assert.Equal(2, z.Count)
        Assert.Equal({"Scan Artist", "First Tune", "1"}, {CStr(z(0)("Artist")), CStr(z(0)("Title")), CStr(z(0)("Track"))})
        Assert.Equal("Second Tune", z(1)("Title"))
        ' Copying was off, so the source still points at the original b.mp3.
        Assert.EndsWith("b.mp3", CStr(z(1)("Source")))
    End Sub

    ''' <summary>
    ''' A folder holding two tagged mp3 files and one text file is dropped; only the music must
    ''' reach both the list and the archive.
    ''' </summary>
    <Fact>
    Public Sub DragDropFileImport_ListsTheDroppedMusicAndAddsIt()
        ' Files dropped onto the program: WP.DragDropImport starts frmMain's import timer, which opens
        ' frm_DragDropFileImport and, after OK, frm_MusikSuche with the list.
        Dim Quelle As String = Ordner("drop") & "\"
        ' Track numbers 1 and 2 keep the two files apart in the list.
        Mp3(Quelle & "x.mp3", "Drop Artist", "Dropped One", "Drop Album", 1)
        Mp3(Quelle & "y.mp3", "Drop Artist", "Dropped Two", "Drop Album", 2)
        ' A non-music file in the dropped folder must be left out of the list.
        File.WriteAllText(Quelle & "readme.txt", "not music")
        ' Started with Anstossen rather than Im, so the test thread goes on to Warte for the
        ' dialog the import opens.
        ProgramStart.Anstossen(Sub() WP_Module1.WP.DragDropImport(New String() {Quelle}))
        ' Waits for the list dialog with a limit of 30.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_DragDropFileImport)() IsNot Nothing, 30))
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_DragDropFileImport)()
                            ' Three rows are the grid's header row plus the two mp3 files;
                            ' readme.txt is not listed.
                            Assert.Equal(3, Feld(Of C1FlexGrid)(f, "Grid1").Rows.Count)
                            ' The OK click is passed on with Anstossen so the Im call returns
                            ' before the next dialog opens.
                            ProgramStart.Anstossen(Sub() Klick(f, "btn_OK"))
                        End Sub)
        ' After OK the music search dialog comes up holding the dropped list.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_MusikSuche)() IsNot Nothing, 30))
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_MusikSuche)()
                            ' Copying is turned off so the files are recorded where they lie.
                            Feld(Of CheckBoxX)(f, "chk_Kopieren").Checked = False
                            Klick(f, "btn_Start")
                            ' Closing is passed on the same way, letting frmMain go on to its
                            ' clean-up.
                            ProgramStart.Anstossen(Sub() f.Close())
                        End Sub)
        ' frmMain deletes the list once the import is over.
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_MusikSuche)() Is Nothing AndAlso Not File.Exists(GB_Helper.SessionTemp & "FullFileList.lst"), 30))
        ' Only the two mp3 files reached the archive.
        Assert.Equal(2, Anzahl("SELECT FileID FROM Musik_Dateien WHERE Album='Drop Album'"))
    End Sub

    ''' <summary>
    ''' The lyric is read from the cache file written below, then written both into the calling
    ''' form's grid and into the archive row of the file.
    ''' </summary>
    <Fact>
    Public Sub MultiLyricsSuche_PutsTheFoundLyricIntoTheCallersGridAndTheArchive()
        ' Mp3 returns the path of the file it wrote, which Bibliothekseintrag then records in the
        ' archive under FileID mf-lyric-1.
        Dim Datei As String = Mp3(Ordner("lyr") & "\l.mp3", "Lyric Artist", "Lyric Tune", "Lyric Album", 1)
        Bibliothekseintrag(Datei, "Lyric Artist", "Lyric Tune", "Lyric Album", 1, "mf-lyric-1")
        ProgramStart.Im(Sub()
                            ' The lyric comes from the program's lyrics cache, so no server is asked.
                            File.WriteAllText(WP_Module1.CacheOrdner & "Lyrics\" & GB_Helper.GBFF.ErstellDateiname("Lyric Artist", 61, False) & "-" & GB_Helper.GBFF.ErstellDateiname("Lyric Tune", 61, False) & ".txt",
                                              "First line" & vbCrLf & "Second line", Text.Encoding.Unicode)
                            ' The caller's title grid (Grid1) with the lyric column; the dialog is shown over it.
                            Using Besitzer As New Form
                                ' The grid is named Grid1, with columns WIF and LYRIC, because the
                                ' dialog looks for them on its owner.
                                Dim Grid As New C1FlexGrid With {.Name = "Grid1"}
                                Grid.Cols.Count = 2
                                Grid.Cols(0).Name = "WIF"
                                Grid.Cols(1).Name = "LYRIC"
                                ' Two rows: the header and one title row.
                                Grid.Rows.Count = 2
                                ' The file path goes into the user data of row 1, column WIF,
                                ' tying the grid row to the archive entry.
                                Grid.SetUserData(1, 0, Datei)
                                Besitzer.Controls.Add(Grid)
                                Besitzer.Show()
                                ' One job for the dialog: fields separated by "¦", the last two
                                ' being the artist and the title to look up.
                                WP_Module1.Arr_MultiLyricsSuche = New ArrayList From {"1¦1¦Lyric Artist¦Lyric Tune"}
                                Using f As New frm_MultiLyricsSuche
                                    ' Shown with Besitzer as owner, so the dialog writes into that
                                    ' form's grid.
                                    f.Show(Besitzer)
                                    ' Warten polls until the LYRIC cell of row 1 is filled, with a
                                    ' limit of 20.
                                    Assert.True(Warten(Function() CStr(Grid.GetData(1, 1)) <> "", 20))
                                End Using
                                ' The whole cached text, including the second line, reached the
                                ' grid.
                                Assert.Contains("Second line", CStr(Grid.GetData(1, 1)))
                            End Using
                        End Sub)
        ' The same lyric was also stored in the archive row of mf-lyric-1.
        Assert.Contains("First line", CStr(Wert("SELECT Lyric FROM Musik_Dateien WHERE FileID='mf-lyric-1'")))
    End Sub

    ''' <summary>
    ''' The dialog finds archive titles with no BPM value, measures them and stores the result.
    ''' </summary>
    <Fact>
    Public Sub FehlendeBPM_MeasuresTheTempoOfATitleWithoutOne()
        ' A 20-second file made with Bpm:=120; the measured tempo must land within 115 to 125.
        Dim Datei As String = Mp3(Ordner("bpm") & "\click.mp3", "Bpm Artist", "Click 120", "Bpm Album", 1, Sekunden:=20, Bpm:=120)
        Bibliothekseintrag(Datei, "Bpm Artist", "Click 120", "Bpm Album", 1, "mf-bpm-1")
        ' Reads the archive again on each call, so the wait below sees the value as soon as it is
        ' stored.
        Dim Bpm = Function() Val(Wert("SELECT BPM FROM Musik_Dateien WHERE FileID='mf-bpm-1'"))
        ProgramStart.Im(Sub()
                            Using f As New frm_FehlendeBPM
                                f.Show()
                                Klick(f, "btn_Start")
                                ' Done when Start is enabled no more and a BPM above zero is
                                ' stored; limit 120.
                                Assert.True(Warten(Function() Not Feld(Of Button)(f, "btn_Start").Enabled AndAlso Bpm() > 0, 120))
                                Klick(f, "btn_Schliessen")
                            End Using
                        End Sub)
        ' The measured value may differ from 120 by at most 5 either way.
        Assert.InRange(Bpm(), 115, 125)
    End Sub

    ''' <summary>
    ''' The dialog searches the archive for the artist and title placed in the two globals, lists
    ''' the hit and plays a sample of it.
    ''' </summary>
    <Fact>
    Public Sub HoerprobeSuchen_FindsTheMatchingFileAndPlaysASample()
        ' 40 seconds, so the file is long enough for a sample.
        Dim Datei As String = Mp3(Ordner("probe") & "\p.mp3", "Sample Artist", "Sample Tune", "Sample Album", 1, Sekunden:=40)
        Bibliothekseintrag(Datei, "Sample Artist", "Sample Tune", "Sample Album", 1, "mf-probe-1")
        ProgramStart.Im(Sub()
                            ' Set before the dialog is created, because it reads these values when
                            ' shown.
                            WP_Module1.Hoerprobe_Artist = "Sample Artist"
                            WP_Module1.Hoerprobe_Title = "Sample Tune"
                            Using f As New frm_HoerprobeSuchen
                                f.Show()
                                Dim Grid = Feld(Of C1FlexGrid)(f, "Grid1")
                                ' Header row plus exactly one hit.
                                Assert.Equal(2, Grid.Rows.Count)
                                ' The hit's file path sits in the user data of column 0.
                                Assert.Equal(Datei, CStr(Grid.GetUserData(1, 0)))
                                Klick(f, "btn_Play")
                                ' Play enables Stopp; Stopp disables it again, showing playback
                                ' began and ended.
                                Assert.True(Feld(Of Button)(f, "btn_Stopp").Enabled)
                                Klick(f, "btn_Stopp")
                                Assert.False(Feld(Of Button)(f, "btn_Stopp").Enabled)
                            End Using
                        End Sub)
    End Sub

    ''' <summary>
    ''' The suggestion search text goes to a small local server; the title picked from its answer
    ''' becomes the result in Vorschlagsuche.
    ''' </summary>
    <Fact>
    Public Sub AmazonMP3Suche_TakesOverTheTitleSuggestionOfTheSearch()
        ' A small Product Advertising API answer from a server on this machine; the program's
        ' product search address points at it.
        Dim Url As String = "http://127.0.0.1:" & New Random().Next(20000, 40000) & "/onca/soap/"
        ' One item with one artist, one album and two tracks on disc 1.
        Dim Antwort() As Byte = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
            "<ItemSearchResponse xmlns=""http://webservices.amazon.com/AWSECommerceService/2011-08-01""><Items><Item><ASIN>B000TEST01</ASIN>" &
            "<ItemAttributes><Artist>Real Artist</Artist><Title>Real Album</Title></ItemAttributes>" &
            "<Tracks><Disc Number=""1""><Track Number=""1"">Other Song</Track><Track Number=""2"">Wonderful Song</Track></Disc></Tracks>" &
            "</Item></Items></ItemSearchResponse></soap:Body></soap:Envelope>")
        ' Counted on the server thread with Interlocked and read once the server has stopped.
        Dim Anfragen As Integer = 0
        Using Server As New Net.HttpListener
            Server.Prefixes.Add(Url)
            Server.Start()
            ' A background thread so it cannot keep the process alive; once Stop is called,
            ' GetContext throws and the empty Catch ends the loop.
            Dim Dienst As New Threading.Thread(Sub()
                                                   Try
                                                       While Server.IsListening
                                                           Dim c As Net.HttpListenerContext = Server.GetContext()
                                                           Threading.Interlocked.Increment(Anfragen)
                                                           ' Every request, whatever it asks, gets the same
                                                           ' answer.
                                                           c.Response.ContentType = "text/xml; charset=utf-8"
                                                           c.Response.OutputStream.Write(Antwort, 0, Antwort.Length)
                                                           c.Response.Close()
                                                       End While
                                                   Catch ex As Exception
                                                   End Try
                                               End Sub) With {.IsBackground = True}
            Dienst.Start()
            ProgramStart.Im(Sub()
                                ' The settings class belongs to the program's assembly, so its
                                ' Default instance is reached by reflection.
                                Dim Einstellungen As Object = GetType(frmMain).Assembly.GetType("AudioCDArchiv7.My.MySettings").GetProperty("Default").GetValue(Nothing)
                                ' The old address is kept so the Finally can put it back for other
                                ' tests.
                                Dim Vorher As Object = Einstellungen("Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService")
                                Einstellungen("Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService") = Url
                                Try
                                    ' The search text is not spelled like the track; the expected
                                    ' result is the server's spelling "Wonderful Song".
                                    WP_Module1.Vorschlagsuche.Volltext = "wonderfull song"
                                    WP_Module1.Vorschlagsuche.istVorschlagsuche = True
                                    ' Reset to False, so the final assertion shows the dialog's
                                    ' button set it.
                                    WP_Module1.Vorschlagsuche.ErgebnisUebernehmen = False
                                    Using f As New frm_Amazon_MP3_Suche
                                        ' The dialog searches for the suggestion text as soon as it is shown.
                                        f.Show()
                                        Dim Grid = Feld(Of C1FlexGrid)(f, "Grid1")
                                        ' Two rows: header plus one title; "Other Song" is not
                                        ' among the rows.
                                        Assert.True(Warten(Function() Grid.Rows.Count = 2, 20))
                                        Assert.Equal("Wonderful Song", CStr(Grid.GetData(1, 1)))
                                        ' Taking over the row fills Result_Artist and Result_Title
                                        ' in Vorschlagsuche.
                                        Klick(f, "btn_Uebernehmen")
                                    End Using
                                Finally
                                    Einstellungen("Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService") = Vorher
                                End Try
                            End Sub)
            ' Stopping makes the waiting GetContext throw, which ends the server thread.
            Server.Stop()
        End Using
        ' At least one request shows the dialog really asked the local server.
        Assert.True(Anfragen >= 1)
        Assert.True(WP_Module1.Vorschlagsuche.ErgebnisUebernehmen)
        Assert.Equal("Real Artist", WP_Module1.Vorschlagsuche.Result_Artist)
        Assert.Equal("Wonderful Song", WP_Module1.Vorschlagsuche.Result_Title)
    End Sub

    ''' <summary>
    ''' OK stays disabled until a name is typed, and the stored name has its outer blanks removed.
    ''' </summary>
    <Fact>
    Public Sub PlaylistNeuName_GivesTheTrimmedNameOnlyWhenOneIsGiven()
        ProgramStart.Im(Sub()
                            ' Cleared first, so the value checked later can only come from the
                            ' dialog.
                            WP_Module1.ResultNeuePlaylist = ""
                            Using f As New frm_PlaylistNeuName
                                f.Show()
                                ' With an empty name field, OK cannot be pressed.
                                Assert.False(Feld(Of Button)(f, "btn_OK").Enabled)
                                Feld(Of TextBoxX)(f, "txt_Name").Text = "  Party Mix  "
                                Klick(f, "btn_OK")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                            ' "  Party Mix  " becomes "Party Mix".
                            Assert.Equal("Party Mix", WP_Module1.ResultNeuePlaylist)
                        End Sub)
    End Sub

    ''' <summary>
    ''' The file of an archive entry is added to iTunes and placed in a new playlist named in the
    ''' job.
    ''' </summary>
    <Fact>
    Public Sub NachiTunes_PutsTheFilesOfACDIntoITunesAndACDPlaylist()
        Dim Datei As String = Mp3(Ordner("it") & "\i.mp3", "Tunes Artist", "Tunes Tune", "Tunes Album", 1)
        Bibliothekseintrag(Datei, "Tunes Artist", "Tunes Tune", "Tunes Album", 1, "mf-itunes-1")
        ' The iTunes library outlives the test run: the playlist gets a name of its own.
        Dim Liste As String = "Tunes CD " & Kennung()
        ProgramStart.Im(Sub()
                            ' One job: the FileID and the playlist name, separated by "¦".
                            WP_Module1.Arr_Kopie_nach_iTunes_IDs = New ArrayList From {"mf-itunes-1¦" & Liste}
                            Using f As New frm_NachiTunes
                                f.Show()
                                ' With this box checked, a playlist is made as well as the library
                                ' entry.
                                Feld(Of CheckBoxX)(f, "chk_Playlist").Checked = True
                                Klick(f, "btn_Start")
                                f.Close()
                            End Using
                            ' The playlist is looked up by its unique name in the library source.
                            Dim pl As iTunesLib.IITPlaylist = WP_Module1.ACA_iTunes_Source.Playlists.ItemByName(Liste)
                            Assert.NotNull(pl)
                            Assert.Equal(1, pl.Tracks.Count)
                            ' Slashes are made the same on both sides before the path of the one
                            ' track is compared.
                            Assert.Equal(Datei.Replace("\", "/"), CType(pl.Tracks(1), iTunesLib.IITFileOrCDTrack).Location.Replace("\", "/"))
                        End Sub)
    End Sub

    ''' <summary>
    ''' Titles in the iTunes library that the iPod lacks are copied to it; a title it already has is
    ''' not copied twice.
    ''' </summary>
    <Fact>
    Public Sub iTunesSynciPod_CopiesTheLibraryTitlesMissingOnTheIPod()
        ' The iTunes library outlives the test run: the titles get names of their own.
        Dim Neu As String = "New One " & Kennung(), Da As String = "Already There " & Kennung()
        ' The iPod already holds a title named Da, under its device folder.
        Mp3(Root & "\devices\iPod\Test iPod\iPod_Control\Music\F01\old.mp3", "Pod Artist", Da, "Pod Album", 1)
        Dim Quelle As String = Ordner("podsrc") & "\"
        ProgramStart.Im(Sub()
                            iTunesBereit()
                            ' The library gets one title the iPod lacks (Neu) and one whose title
                            ' it already has (Da).
                            WP_Module1.ACA_iTunes_Mediathek.AddFile(Mp3(Quelle & "n1.mp3", "Pod Artist", Neu, "Pod Album", 2))
                            WP_Module1.ACA_iTunes_Mediathek.AddFile(Mp3(Quelle & "n2.mp3", "Pod Artist", Da, "Pod Album", 1))
                            Using f As New frm_iTunes_Sync_iPod
                                f.Show()
                                Klick(f, "btn_Start")
                                f.Close()
                            End Using
                            ' The tracks of the first connected iPod, by title.
                            Dim Titel = SharePodLib.IPod.GetAllConnectedIPods()(0).Tracks.Select(Function(t) t.Title).ToList()
                            Assert.Contains(Neu, Titel)
                            ' Da is there exactly once: the sync did not copy it again.
                            Assert.Equal(1, Titel.Where(Function(t) t = Da).Count())
                        End Sub)
    End Sub

    ''' <summary>
    ''' Registering the player writes ACAMP3P.xml into its folder and a Player row; the sync then
    ''' copies a library title there and records it.
    ''' </summary>
    <Fact>
    Public Sub MP3PlayerAufnehmen_RegistersThePlayerAndITunesSyncFillsIt()
        Dim Player As String = Ordner("player") & "\"
        Dim Quelle As String = Ordner("mp3src") & "\"
        Dim Titel As String = "Player Tune " & Kennung()
        ProgramStart.Im(Sub()
                            Using f As New frm_MP3PlayerAufnehmen
                                ' ID, folder and name are set before Show, so the dialog has them
                                ' when it loads.
                                f.PlayerID = "player-test"
                                f.PlayerOrdner = Player
                                f.PlayerName = "Test Player"
                                f.Show()
                                Klick(f, "btn_OK")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                            ' The player's description file was written into its folder.
                            Assert.True(File.Exists(Player & "ACAMP3P.xml"))
                            Assert.Equal("Test Player", CStr(Wert("SELECT PlayerName FROM Player WHERE PlayerID='player-test'")))

                            iTunesBereit()
                            WP_Module1.ACA_iTunes_Mediathek.AddFile(Mp3(Quelle & "s.mp3", "Player Artist", Titel, "Player Album", 1))
                            Using f As New frm_iTunes_Sync_MP3Player
                                f.Show()
                                ' Puts the registered player's folder into the dialog's list of
                                ' players to fill.
                                f.PlayerHinzufuegen(Player)
                                Klick(f, "btn_Start")
                                f.Close()
                            End Using
                        End Sub)
        ' Exactly one mp3 anywhere below the player folder carries the unique title in its name.
        Assert.Single(Directory.GetFiles(Player.Replace("\", "/"), "*" & Titel & "*.mp3", SearchOption.AllDirectories))
        ' The description file now lists the copied title.
        Assert.Contains(Titel, File.ReadAllText(Player & "ACAMP3P.xml"))
        ' The copy was also recorded against player-test.
        Assert.True(Anzahl("SELECT ID FROM Player_Tracks WHERE PlayerID='player-test'") >= 1)
    End Sub

    ''' <summary>
    ''' Registering a device writes ACAMP3P.xml into its folder and adds a Player row with its name.
    ''' </summary>
    <Fact>
    Public Sub WinMobiDeviceNeu_WritesTheDescriptionToTheDeviceAndRegistersIt()
        Dim Geraet As String = Root & "\devices\WindowsMobile\Test Phone\"
        ' The device folder must exist below Root\devices before the dialog runs.
        Directory.CreateDirectory(Geraet)
        ProgramStart.Im(Sub()
                            ' The device name the dialog uses for the new entry.
                            WP_Module1.WinMobiNeuFriendlyname = "Test Phone"
                            Using f As New frm_WinMobiDeviceNeu
                                f.PlayerID = "winmobi-test"
                                f.Show()
                                Klick(f, "btn_OK")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                        End Sub)
        Assert.True(File.Exists(Geraet & "ACAMP3P.xml"))
        Dim z = Zeilen("SELECT PlayerName, PlayerTyp FROM Player WHERE PlayerID='winmobi-test'")
        ' Stored with the friendly name and PlayerTyp 4.
        Assert.Equal({"Test Phone", "4"}, {CStr(z(0)("PlayerName")), CStr(z(0)("PlayerTyp"))})
    End Sub

    ''' <summary>
    ''' The titles on a chosen iPod are copied into the music folder set in the constructor and
    ''' added to the archive.
    ''' </summary>
    <Fact>
    Public Sub iPodImport_BringsTheTitlesOfTheIPodIntoTheMusicFolderAndTheLibrary()
        ' The iPod's name, "Import iPod", is the folder name the combo box shows.
        Dim iPod As String = Root & "\devices\iPod\Import iPod\iPod_Control\Music\F02\"
        Mp3(iPod & "aa.mp3", "Import Artist", "From iPod One", "Import Album", 1)
        Mp3(iPod & "bb.mp3", "Import Artist", "From iPod Two", "Import Album", 2)
        ProgramStart.Im(Sub()
                            Using f As New frm_iPodImport
                                f.Show()
                                Dim cbo = Feld(Of ComboBoxEx)(f, "cbo_iPod")
                                ' Picking the iPod by its name fills the grid with its titles.
                                cbo.SelectedIndex = cbo.Items.IndexOf("Import iPod")
                                ' Header row plus the two titles.
                                Assert.Equal(3, Feld(Of C1FlexGrid)(f, "Grid1").Rows.Count)
                                Klick(f, "btn_Start")
                                Klick(f, "btn_Schliessen")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                        End Sub)
        Dim z = Zeilen("SELECT Source FROM Musik_Dateien WHERE Album='Import Album'")
        Assert.Equal(2, z.Count)
        ' Every source lies under Root/Musik/, so the files were copied, not left on the iPod.
        Assert.All(z, Sub(r) Assert.StartsWith(Root & "/Musik/", CStr(r("Source")).Replace("\", "/")))
    End Sub

    ''' <summary>
    ''' Music from another drive's folder is copied into the music folder and added to the archive.
    ''' </summary>
    <Fact>
    Public Sub ExtPlatteImport_CopiesAndAddsTheMusicOfAnotherDrive()
        Dim Platte As String = Ordner("extdisk") & "\"
        ' Both files sit in a Music subfolder of the drive folder.
        Mp3(Platte & "Music\e1.mp3", "Ext Artist", "External One", "Ext Album", 1)
        Mp3(Platte & "Music\e2.mp3", "Ext Artist", "External Two", "Ext Album", 2)
        ProgramStart.Im(Sub()
                            Using f As New frm_ExtPlatteImport
                                f.Show()
                                Feld(Of TextBoxX)(f, "txt_Ordner").Text = Platte
                                Klick(f, "btn_Start")
                                Klick(f, "btn_Schliessen")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                        End Sub)
        Dim z = Zeilen("SELECT Source FROM Musik_Dateien WHERE Album='Ext Album'")
        Assert.Equal(2, z.Count)
        ' Every source exists and lies outside extdisk, showing the files were copied.
        Assert.All(z, Sub(r) Assert.True(File.Exists(CStr(r("Source"))) AndAlso Not CStr(r("Source")).Contains("extdisk")))
    End Sub

    ''' <summary>
    ''' Two loose archive titles of one album become one archive CD in the chosen category, with one
    ''' track per file.
    ''' </summary>
    <Fact>
    Public Sub MP3zuCDs_MakesAnArchiveCDOfAnAlbumOfLooseFiles()
        ' A category under KATEROOT, so the category list offers it by name.
        Ausfuehren("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('kat-test', 'KATEROOT', 'Test Kategorie', '')")
        Dim Quelle As String = Ordner("cdmake") & "\"
        Bibliothekseintrag(Mp3(Quelle & "1.mp3", "Cd Artist", "Cd Tune One", "Cd Album", 1), "Cd Artist", "Cd Tune One", "Cd Album", 1, "mf-cd-1")
        Bibliothekseintrag(Mp3(Quelle & "2.mp3", "Cd Artist", "Cd Tune Two", "Cd Album", 2), "Cd Artist", "Cd Tune Two", "Cd Album", 2, "mf-cd-2")
        ProgramStart.Im(Sub()
                            Using f As New frm_MP3_zu_CDs
                                f.Show()
                                Dim cbo = Feld(Of ComboBoxEx)(f, "cbo_Kategorie")
                                cbo.SelectedIndex = cbo.Items.IndexOf("Test Kategorie")
                                Dim Grid = Feld(Of C1FlexGrid)(f, "Grid1")
                                ' Row 0 is the header; every row is set to selected or not, so
                                ' only the "Cd Album" row is selected.
                                For i As Integer = 1 To Grid.Rows.Count - 1
                                    Grid.Rows(i).Selected = (CStr(Grid.GetData(i, 0)) = "Cd Album")
                                Next
                                Klick(f, "btn_Start")
                                f.Close()
                            End Using
                        End Sub)
        ' Exactly one CD for the album.
        Dim cd = Zeilen("SELECT CDID, KateID, TrackCount FROM CDS WHERE DAlbum='Cd Album'")
        Assert.Equal(1, cd.Count)
        ' In the chosen category, with two tracks.
        Assert.Equal({"kat-test", "2"}, {CStr(cd(0)("KateID")), CStr(cd(0)("TrackCount"))})
        Dim t = Zeilen("SELECT TTitle, FileID FROM Tracks WHERE CDID='" & CStr(cd(0)("CDID")) & "' ORDER BY TrackNo")
        ' Ordered by track number: the first track points at mf-cd-1, the second carries the
        ' second file's title.
        Assert.Equal({"mf-cd-1", "Cd Tune Two"}, {CStr(t(0)("FileID")), CStr(t(1)("TTitle"))})
    End Sub

    ''' <summary>
    ''' An archived file is moved into the folder named in the dialog, to the place the folder and
    ''' file name templates give.
    ''' </summary>
    <Fact>
    Public Sub MusikNeuorganisation_MovesTheFilesToTheirTemplatePlace()
        ' Track 3 shows the number padding: the file name must start with "03".
        Dim Datei As String = Mp3(Ordner("messy") & "\whatever.mp3", "Org Artist", "Org Tune", "Org Album", 3)
        Bibliothekseintrag(Datei, "Org Artist", "Org Tune", "Org Album", 3, "mf-org-1")
        Dim Musik As String = Ordner("organised") & "\"
        ProgramStart.Im(Sub()
                            ' The setting is put back afterwards so later tests still import below
                            ' Root\Musik\.
                            Dim Vorher As String = WP_Module1.CUsettings.StandardMusikpfad
                            Using f As New frm_MusikNeuorganisation
                                f.Show()
                                Feld(Of TextBoxX)(f, "txt_Musikpfad").Text = Musik
                                Klick(f, "btn_Start")
                                f.Close()
                            End Using
                            WP_Module1.CUsettings.StandardMusikpfad = Vorher
                        End Sub)
        ' The archive row's source was updated to the new place.
        Dim Neu As String = CStr(Wert("SELECT Source FROM Musik_Dateien WHERE FileID='mf-org-1'")).Replace("\", "/")
        Assert.StartsWith(Musik.Replace("\", "/"), Neu)
        ' Artist - Album as folder, Track - Artist - Title as file name, the templates set in the
        ' constructor.
        Assert.EndsWith("Org Artist - Org Album/03 - Org Artist - Org Tune.mp3", Neu)
        Assert.True(File.Exists(Neu))
        ' The old file is gone: it was moved, not copied.
        Assert.False(File.Exists(Datei))
    End Sub

    ''' <summary>
    ''' A curve saved under a name is loaded again by picking that name, and must come back
    ''' unchanged.
    ''' </summary>
    <Fact>
    Public Sub EQSaveAndLoad_KeepACurveUnderItsName()
        ' Two lines, each ending in a line break; the loaded file must match it character for
        ' character.
        Dim Kurve As String = "20;2;3" & vbCrLf & "25;2;-2" & vbCrLf
        ProgramStart.Im(Sub()
                            WP_Module1.CUsettings.Equalizer.CurrentEQcontent = Kurve
                            Using f As New frm_EQ_Save
                                f.Show()
                                Feld(Of TextBoxX)(f, "txt_Name").Text = "My Curve"
                                Klick(f, "btn_OK")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                            ' Cleared between save and load, so the file checked later can only
                            ' come from the stored curve.
                            WP_Module1.CUsettings.Equalizer.CurrentEQcontent = ""
                            Using f As New frm_EQ_Load
                                f.Show()
                                ' The grid row is the name's index in the stored list plus 1 for
                                ' the header row.
                                Feld(Of C1FlexGrid)(f, "Grid1").Row = WP_Module1.CUsettings.Equalizer.Name.IndexOf("My Curve") + 1
                                Klick(f, "btn_OK")
                                Assert.Equal(DialogResult.OK, f.DialogResult)
                            End Using
                        End Sub)
        ' Loading writes the curve to EQPreset.edj in the session folder, equal to what was saved.
        Assert.Equal(Kurve, File.ReadAllText(GB_Helper.SessionTemp & "EQPreset.edj"))
    End Sub

End Class
