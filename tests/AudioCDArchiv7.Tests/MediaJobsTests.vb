Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

''' <summary>
''' Jobs of the music and device areas through the program's own code: the titles of a CD played in
''' the jukebox (17), jukebox playlists (19) ... Short tagged MP3s are made with ffmpeg, library
''' entries are written into Musik_Dateien, results are read back from the archive.
''' </summary>
Public Class MediaJobsTests

    ''' <summary>
    ''' Both visibilities are included, so the tests can find event handlers by reflection even when
    ''' they are not public. Static is left out, so only instance members match.
    ''' </summary>
    Private Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>A new empty folder below the test run's folder (no "\" at its end).</summary>
    Private Shared Function Ordner(ByVal Name As String) As String
        ' The main window is obtained before Wurzel is read. Wurzel's backslashes become forward
        ' slashes, so every path built from the result uses "/". Code that hands a path to the
        ' program turns it back with Replace("/", "\").
        ProgramStart.Hauptfenster()
        ' Eight hex digits of a new GUID make the folder new on each call: Name "playlist" gives
        ' ".../media/playlist-" followed by eight hex digits. The result has no trailing slash, so
        ' callers add "/a.mp3" and the like.
        Dim o As String = ProgramStart.Wurzel.Replace("\", "/") & "media/" & Name & "-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Directory.CreateDirectory(o)
        Return o
    End Function

    ''' <summary>A tagged MP3 of a tone (ffmpeg).</summary>
    Private Shared Function Ton(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String, ByVal Hz As Integer, Optional ByVal Sekunden As Double = 1, Optional ByVal Pegel As Double = 0.125) As String
        ' InvariantCulture keeps a decimal point in Sekunden and Pegel, so 0.125 is written
        ' "0.125" whatever the thread's culture. The placeholders are {5} amplitude, {0}
        ' frequency, {1} length, {2} artist, {3} title and {4} output path. For example, Hz 440
        ' with the default Pegel gives 0.125*sin(2*PI*440*t). -y lets ffmpeg overwrite a file of
        ' the same name.
        Dim Args As String = String.Format(Globalization.CultureInfo.InvariantCulture,
            "-y -loglevel error -f lavfi -i ""aevalsrc={5}*sin(2*PI*{0}*t):s=44100:d={1}"" -ac 2 -b:a 128k -metadata artist=""{2}"" -metadata title=""{3}"" -metadata album=""Testalbum"" ""{4}""",
            Hz, Sekunden, Artist, Titel, Datei, Pegel)
        ' With UseShellExecute False, ffmpeg is started directly from the search path. WaitForExit
        ' makes the file complete before it is checked and used.
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", Args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        ' Only the file's existence tells whether ffmpeg succeeded; its exit code is not read.
        Assert.True(File.Exists(Datei), "ffmpeg made no " & Datei)
        Return Datei
    End Function

    ''' <summary>A music file in the library (Musik_Dateien) as the program's scan keeps it; returns its FileID.</summary>
    Private Shared Function InBibliothek(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String) As String
        ' The FileID is "mf-" plus 32 hex digits, new on each call. Each test therefore finds
        ' exactly its own rows by it, even though all tests share one archive.
        Dim FileID As String = "mf-" & Guid.NewGuid.ToString("N")
        ' Datei, Artist and Titel are joined between single quotes into the SQL text, so they must
        ' contain no single quote. FileSize is the real file length. PlayCount starts at 0, which
        ' the jukebox test's count checks build on. Execute's result is asserted on the window's
        ' thread.
        ProgramStart.Im(Sub() Assert.True(GB_Helper.GBDB.Execute("INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ('" &
                                        Datei & "', 'mp3', " & New FileInfo(Datei).Length & ", 1000, 128, 'Testalbum', '" & Artist & "', '" & Artist & "', '" & Titel & "', 1, 2001, '', 'Pop', '', 0, 0, 0, 0, 0, 0, 0, 0, 7000, 1, 0, 0, '" & FileID & "', '', '', '', 0, 0)")))
        Return FileID
    End Function

    ''' <summary>The first value of a query on the archive, through the program's database class.</summary>
    Private Shared Function Zahl(ByVal Sql As String, ByVal Spalte As String) As Double
        ' The query runs through ProgramStart.Im. The function returns -1 when the query fails or
        ' yields no row, so a waiting condition such as "= 1" just goes on waiting instead of
        ' throwing.
        Return ProgramStart.Im(Function()
                                   Dim db = GB_Helper.GBDB
                                   If Not db.QueryDB(Sql) Then Return -1
                                   Try
                                       If Not GB_Helper.oDBr.Read() Then Return -1
                                       Return db.getDBZahl(Spalte)
                                   Finally
                                       ' The reader is closed on every path, including the early
                                       ' Return when Read finds no row. The next QueryDB made by
                                       ' these tests therefore never meets a reader left open.
                                       GB_Helper.oDBr.Close()
                                   End Try
                               End Function)
    End Function

    ''' <summary>After a test in another area, the CD area is open again as the other tests expect.</summary>
    Private Shared Sub CDBereichZurueck()
        ' open_CDs runs only when another area is active, so a test that stayed in the CD area
        ' does not reload it.
        ProgramStart.Im(Sub() If WP_Module1.ActiveFormName <> ProgramStart.Standardinstanz(Of frm_CDs)().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_CDs())
        ' The wait's result is not asserted. If the loading indicator stays visible for 60
        ' seconds, cleanup ends anyway and the test's own outcome stands.
        ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible, 60)
    End Sub

    ''' <summary>
    ''' The two tones differ only in frequency (440 and 660 Hz, one second each). The first title's
    ''' end, which the test waits for, therefore comes quickly.
    ''' </summary>
    <Fact>
    Public Sub TheTitlesOfTheMarkedCDPlayInTheJukeboxOneAfterTheOther()
        Dim o As String = Ordner("cd-jukebox")
        Dim a As String = Ton(o & "/01.mp3", "Klangwerk", "Erster Ton", 440)
        Dim b As String = Ton(o & "/02.mp3", "Klangwerk", "Zweiter Ton", 660)
        Dim IdA As String = InBibliothek(a, "Klangwerk", "Erster Ton")
        Dim IdB As String = InBibliothek(b, "Klangwerk", "Zweiter Ton")
        Dim CDID As String = ArchivCD("Klangwerk", "Zwei Toene", {"Erster Ton", a}, {"Zweiter Ton", b})
        Try
            ProgramStart.Im(Sub()
                                Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                                ' CDS_Auflisten(True) relists the archive so the newly archived CD
                                ' becomes an item.
                                CDs.CDS_Auflisten(True)
                                Dim Liste As ListView = ProgramStart.Teil(Of ListView)(CDs, "Lvw_CDs")
                                Liste.SelectedItems.Clear()
                                ' Items(CDID) looks the item up by its key, so the ListView's keys
                                ' must be the CDIDs. Clearing first leaves exactly this one CD
                                ' marked.
                                Liste.Items(CDID).Selected = True
                            End Sub)
            ' "Play in the jukebox": the area opens, the titles are the playlist, the first plays.
            ProgramStart.Im(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_PlayInJukebox_Click"))
            ' The test waits until the jukebox is the active area. On failure, the message names
            ' the area that is active instead.
            Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_Jukebox)().Name), "The jukebox did not open: " & WP_Module1.ActiveFormName)
            Dim Player As AudioDjStudio.AudioDjStudio = ProgramStart.Im(Function() ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(ProgramStart.Standardinstanz(Of frm_Jukebox)(), "AudioDjStudio1"))
            ' Grid2 counts a header row, so the CD's two titles give 3 rows.
            Assert.Equal(3, ProgramStart.Im(Function() ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(ProgramStart.Standardinstanz(Of frm_Jukebox)(), "Grid2").Rows.Count))
            ' LCase on both sides makes the path comparison ignore case. Player 0 is the one whose
            ' loaded file is read throughout these tests.
            Assert.True(ProgramStart.Warte(Function() LCase(Player.GetLoadedSoundFile(0)) = LCase(a), 20), "The first title of the CD did not start.")
            ' At its end (SoundDone) the jukebox goes on to the second title; each play is counted.
            Assert.True(ProgramStart.Warte(Function() LCase(Player.GetLoadedSoundFile(0)) = LCase(b), 20), "The jukebox did not go on to the second title.")
            ' Gezaehlt reads PlayCount through Zahl, so a missing row gives -1 and never passes
            ' ">= 1".
            Dim Gezaehlt = Function(Id As String) Zahl("SELECT PlayCount FROM Musik_Dateien WHERE FileID='" & Id & "'", "PlayCount")
            ' The second title plays after the first, so the test waits on its count. The first
            ' title's count is then checked only once, without waiting.
            Assert.True(ProgramStart.Warte(Function() Gezaehlt(IdB) >= 1, 20), "The second title was not counted.")
            Assert.True(Gezaehlt(IdA) >= 1, "The first title was not counted.")
        Finally
            ProgramStart.Im(Sub()
                                Dim Jb As frm_Jukebox = ProgramStart.Standardinstanz(Of frm_Jukebox)()
                                ' Errors from StopSound are swallowed, so the return to the CD
                                ' area still runs when the player is gone or never loaded a file.
                                Try : ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(Jb, "AudioDjStudio1").StopSound(0) : Catch ex As Exception : End Try
                            End Sub)
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub APlaylistIsSavedRenamedAndDeletedInTablePlaylisten()
        Dim o As String = Ordner("playlist")
        ' Both titles share one artist, so a single search in the jukebox lists them both.
        Dim IdA As String = InBibliothek(Ton(o & "/a.mp3", "Liederkreis", "Morgen", 500), "Liederkreis", "Morgen")
        Dim IdB As String = InBibliothek(Ton(o & "/b.mp3", "Liederkreis", "Abend", 700), "Liederkreis", "Abend")
        Try
            ' JukeboxOeffnen returns only once the area is ready, so the handlers called next do
            ' not run into its first fill.
            Dim Jb As frm_Jukebox = JukeboxOeffnen()
            ' A new list of the two titles, saved.
            Dim ID As String = ProgramStart.Im(Function()
                                                   Jb.btn_NeuePlaylist_Click(Nothing, Nothing)
                                                   ' The artist searched, the two titles marked in the title list, then "add to the playlist".
                                                   InDerJukeboxMarkieren(Jb, "Liederkreis", IdA, IdB)
                                                   ' btn_AddToPlaylist_Click takes a third, Boolean
                                                   ' argument besides sender and e. It is therefore
                                                   ' invoked by reflection, with False.
                                                   Jb.GetType().GetMethod("btn_AddToPlaylist_Click", Alle).Invoke(Jb, New Object() {Nothing, EventArgs.Empty, False})
                                                   Rufe(Jb, "btn_SavePlaylist_Click")
                                                   ' After saving, the list's ID is read from the Tag
                                                   ' of the name box's TextBox. The assert below
                                                   ' expects it to begin with "pl-".
                                                   Return CStr(ProgramStart.Teil(Of DevComponents.DotNetBar.TextBoxItem)(Jb, "txt_PLName").TextBox.Tag)
                                               End Function)
            ' Liste returns "Bezeichnung=Inhalt" for the saved row. It returns Nothing when the
            ' query fails or the row is gone, which the delete check waits for.
            Dim Liste = Function() ProgramStart.Im(Function()
                                                       Dim db = GB_Helper.GBDB
                                                       If Not db.QueryDB("SELECT * FROM Playlisten WHERE PlayListID='" & ID & "'") Then Return Nothing
                                                       Try
                                                           If Not GB_Helper.oDBr.Read() Then Return Nothing
                                                           Return db.getDBText("Bezeichnung") & "=" & db.getDBText("Inhalt")
                                                       Finally
                                                           GB_Helper.oDBr.Close()
                                                       End Try
                                                   End Function)
            Assert.StartsWith("pl-", ID)
            ' Inhalt holds the FileIDs joined by "|" in the order they were added, for example
            ' "mf-…a|mf-…b". EndsWith is used because the name the program gave the list comes
            ' before the "=".
            Assert.EndsWith("=" & IdA & "|" & IdB, Liste())

            ' "Rename": the name dialog, then the list is kept under the new name.
            ProgramStart.Anstossen(Sub() Rufe(Jb, "btn_PlaylistUmbenennen_Click"))
            ' The click is started with Anstossen, and the rename dialog it opens is then found
            ' and filled in by the next steps.
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_PlaylistNeuName)() IsNot Nothing, 30))
            ProgramStart.Im(Sub()
                                Dim f = ProgramStart.OffenesFormular(Of frm_PlaylistNeuName)()
                                ' Controls.Find with True searches nested controls, and (0) takes
                                ' the first match. A missing control fails here with an index
                                ' error.
                                f.Controls.Find("txt_Name", True)(0).Text = "Abendliste"
                                CType(f.Controls.Find("btn_OK", True)(0), Button).PerformClick()
                            End Sub)
            ' The whole string is compared this time, so both the new name and the unchanged
            ' contents are checked.
            Assert.True(ProgramStart.Warte(Function() Liste() = "Abendliste=" & IdA & "|" & IdB, 30), "Not renamed: " & Liste())

            ' "Delete" (with the program's question answered Yes): the list is gone and the jukebox empty.
            ProgramStart.Anstossen(Sub() Rufe(Jb, "btn_DeletePlaylist_Click"))
            ' Antworten is given the Yes handler's name. Its False result means no question
            ' appeared, which fails the test.
            Assert.True(Antworten("cmd_Yes_Click"), "No question before deleting.")
            Assert.True(ProgramStart.Warte(Function() Liste() Is Nothing, 30), "The playlist is still in Playlisten.")
            ' Only Grid2's header row is left, so the jukebox shows an empty list.
            Assert.Equal(1, ProgramStart.Im(Function() ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb, "Grid2").Rows.Count))
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>A line to the jukebox's remote control (port 7777 of the address chosen in the settings), as a remote device sends it; returns the answer.</summary>
    Private Shared Function Fernsteuern(ByVal Adresse As String, ByVal Zeile As String) As String
        ' After each line the program stops listening and starts again on its next tick; a connection made just
        ' before it stops is dropped unanswered. The device tries again then.
        Dim Bis As Date = Now.AddSeconds(30)
        ' The loop ends only by Return or by an exception the filter lets through. Once 30 seconds
        ' have passed, the When clause is False and a socket or I/O error reaches the caller.
        Do
            Try
                Using Verbindung As New Net.Sockets.TcpClient()
                    ' Connect raises SocketException while nothing listens on port 7777, and that
                    ' case is retried.
                    Verbindung.Connect(Adresse, 7777)
                    Dim Strom = Verbindung.GetStream()
                    ' The line ends with CR LF and is sent as ASCII, so "Unsinn" goes out as 8
                    ' bytes.
                    Dim Bytes() As Byte = Text.Encoding.ASCII.GetBytes(Zeile & vbCrLf)
                    Strom.Write(Bytes, 0, Bytes.Length)
                    ' A read that waits longer than 10 seconds raises IOException, which is
                    ' retried as well.
                    Strom.ReadTimeout = 10000
                    Dim Antwort(255) As Byte
                    ' The answer is whatever a single Read returns, at most 256 bytes, such as
                    ' "OK" or "FAIL". A connection closed without data reads 0 bytes and gives "".
                    Return Text.Encoding.ASCII.GetString(Antwort, 0, Strom.Read(Antwort, 0, Antwort.Length))
                End Using
            Catch ex As Exception When (TypeOf ex Is Net.Sockets.SocketException OrElse TypeOf ex Is IOException) AndAlso Now < Bis
                ' The 200 ms pause between tries gives the program's next tick time to listen
                ' again.
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Function

    <Fact>
    Public Sub TheJukeboxIsRemoteControlledOverTCP()
        Dim o As String = Ordner("remote")
        For Each t In {"Eins", "Zwei", "Drei"}
            ' Each title is 20 seconds long, so the list is still playing when STOPP is sent near
            ' the end.
            InBibliothek(Ton(o & "/" & t & ".mp3", "Fernklang", t, 440, 20), "Fernklang", t)
        Next
        Dim Haupt = ProgramStart.Hauptfenster()
        ' Jb, Player and Spielt are lambdas evaluated anew on each call, so they always see the
        ' current default instance rather than one captured earlier.
        Dim Jb = Function() ProgramStart.Standardinstanz(Of frm_Jukebox)()
        Dim Player = Function() ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(Jb(), "AudioDjStudio1")
        Dim Spielt = Function() Player().GetPlayerStatus(0) = AudioDjStudio.enumPlayerStatus.SOUND_PLAYING
        ' The two settings the dialog changes are kept here as boxed values and set back in
        ' Finally.
        Dim Vorher = ProgramStart.Im(Function() New Object() {WP_Module1.CUsettings.Jukebox.DontPlayAfterShufflelist, WP_Module1.CUsettings.Jukebox.PlayerVolume})
        Try
            ' Settings, Jukebox: remote control on, with this machine's address chosen from the list; no playing
            ' straight after a random list. OK starts listening.
            ProgramStart.Anstossen(Sub() Rufe(Haupt, "btn_Einstellungen_Click"))
            Assert.True(ProgramStart.Warte(Function()
                                               Dim d = ProgramStart.OffenesFormular(Of frm_Einstellungen)()
                                               ' LoadComplete is read as a Boolean member of the
                                               ' dialog, so the wait ends only once the form exists
                                               ' and has finished loading.
                                               Return d IsNot Nothing AndAlso ProgramStart.Teil(Of Boolean)(d, "LoadComplete")
                                           End Function, 60), "The settings dialog did not load.")
            Dim Adresse As String = ProgramStart.Im(Function()
                                                        Dim d = ProgramStart.OffenesFormular(Of frm_Einstellungen)()
                                                        Dim Liste = ProgramStart.Teil(Of ComboBox)(d, "cbo_localIPs")
                                                        Assert.True(Liste.Items.Count > 0, "The settings dialog lists no address of this machine.")
                                                        ' With at least one item asserted and the first
                                                        ' taken when none is selected, the SelectedItem
                                                        ' returned below is never Nothing.
                                                        If Liste.SelectedIndex < 0 Then Liste.SelectedIndex = 0
                                                        ProgramStart.Teil(Of CheckBox)(d, "chk_Remotecontrol").Checked = True
                                                        ProgramStart.Teil(Of CheckBox)(d, "chk_JB_PlayAfterShuffle").Checked = False
                                                        ProgramStart.Teil(Of Button)(d, "btn_OK").PerformClick()
                                                        Return CStr(Liste.SelectedItem)
                                                    End Function)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Einstellungen)() Is Nothing, 30), "OK did not close the settings.")
            ' Each command is sent as the address, ":ACA7JB:" and the command, for example
            ' "<address>:ACA7JB:PLAY".
            Dim Befehl = Function(b As String) Fernsteuern(Adresse, Adresse & ":ACA7JB:" & b)

            ' A line without that form is answered "FAIL".
            Assert.Equal("FAIL", Fernsteuern(Adresse, "Unsinn"))
            ' A random list of three titles: the jukebox opens with it.
            Assert.Equal("OK", Befehl("SHUFFLE000003"))
            ' Grid2's four rows are the header plus the three titles that "000003" asks for.
            Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = Jb().Name AndAlso ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb(), "Grid2").Rows.Count = 4, 30), "No random list of 3 titles.")
            ' chk_JB_PlayAfterShuffle was unchecked, so the random list must not start on its own.
            ' This is checked before PLAY is sent.
            Assert.False(ProgramStart.Im(Spielt))
            Assert.Equal("OK", Befehl("PLAY"))
            Assert.True(ProgramStart.Warte(Spielt, 20), "PLAY did not start the list.")
            Assert.Equal("OK", Befehl("VOLUME040"))
            ' "VOLUME040" must give 40 both on player 0 and on Slider_Volume. The slider is read
            ' as Object, so its Value is bound late and converted with CInt.
            Assert.True(ProgramStart.Warte(Function() Player().GetPlayerVolume(0) = 40 AndAlso CInt(ProgramStart.Teil(Of Object)(Jb(), "Slider_Volume").Value) = 40, 20), "VOLUME040 did not set the volume.")
            Assert.Equal("OK", Befehl("STOPP"))
            Assert.True(ProgramStart.Warte(Function() Not Spielt(), 20), "STOPP did not stop.")
        Finally
            ProgramStart.Im(Sub()
                                ' Remote control is switched off and the main window's "Listener"
                                ' stopped, so the port is not left listening for later tests. Teil
                                ' may return Nothing, hence the check.
                                WP_Module1.CUsettings.Jukebox.AllowRemotecontrol = False
                                WP_Module1.CUsettings.Jukebox.DontPlayAfterShufflelist = CBool(Vorher(0))
                                WP_Module1.CUsettings.Jukebox.PlayerVolume = CInt(Vorher(1))
                                Dim Lauscher = ProgramStart.Teil(Of Net.Sockets.TcpListener)(Haupt, "Listener")
                                If Lauscher IsNot Nothing Then Lauscher.Stop()
                                ' Errors from StopSound are ignored so that CDBereichZurueck still
                                ' runs.
                                Try : Player().StopSound(0) : Catch ex As Exception : End Try
                            End Sub)
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheMarkedCDIsBurnedAsAnAudioCDOnTheBurnersDisc()
        Dim o As String = Ordner("burn")
        Dim a As String = Ton(o & "/01.mp3", "Brennprobe", "Eins", 520)
        Dim b As String = Ton(o & "/02.mp3", "Brennprobe", "Zwei", 780)
        InBibliothek(a, "Brennprobe", "Eins")
        InBibliothek(b, "Brennprobe", "Zwei")
        Dim CDID As String = ArchivCD("Brennprobe", "Zum Brennen", {"Eins", a}, {"Zwei", b})
        ' The burner stand-in's disc is a folder below the test's own devices folder.
        Dim Geraete As String = Ordner("devices")
        ' The earlier value of this process-wide variable is kept and set back in Finally, so
        ' later tests see it unchanged.
        Dim Vorher As String = Environment.GetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES")
        Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Geraete)
        ' The two audio files and the cue sheet are expected in the Burner/Disc folder below the
        ' devices folder.
        Dim Disc As String = Path.Combine(Geraete, "Burner", "Disc")
        Dim Brenn As frm_Brennen = Nothing
        Try
            MarkiereCD(CDID)
            ' "Copy to CD": the burn wizard with the CD's titles; audio CD, then Next through the pages.
            ProgramStart.Im(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_Kopieren_CD_Click"))
            Assert.True(ProgramStart.Warte(Function()
                                               Brenn = ProgramStart.OffenesFormular(Of frm_Brennen)()
                                               ' The wizard counts as open only once its DVDengine
                                               ' member is set, not when the form merely exists.
                                               Return Brenn IsNot Nothing AndAlso ProgramStart.Teil(Of Object)(Brenn, "DVDengine") IsNot Nothing
                                           End Function, 30), "The burn wizard did not open.")
            Dim Wiz = Function() ProgramStart.Teil(Of DevComponents.DotNetBar.Wizard)(Brenn, "Wizard1")
            ' chk_AudioCD is reached as Object, so Checked is set late-bound.
            ProgramStart.Im(Sub() ProgramStart.Teil(Of Object)(Brenn, "chk_AudioCD").Checked = True)
            For Seite As Integer = 1 To 3
                ' The loop variable is copied into s for the lambda below. Waiting for
                ' SelectedPageIndex >= s (>= 2 after the second Next) lets each step finish before
                ' the next NavigateNext.
                Dim s As Integer = Seite
                ProgramStart.Im(Sub() Wiz().NavigateNext())
                Assert.True(ProgramStart.Warte(Function() Wiz().SelectedPageIndex >= s, 20))
            Next
            ' Inhalt lists the disc folder's file names, sorted and joined with ", ". It gives ""
            ' while the folder does not exist, and serves both the wait and the failure message.
            Dim Inhalt = Function() If(Directory.Exists(Disc), String.Join(", ", Directory.GetFiles(Disc).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f)), "")
            ' The test allows up to 120 seconds for the cue sheet and for exactly two files whose
            ' names start with "0", the tracks.
            Assert.True(ProgramStart.Warte(Function() Inhalt().Contains("disc.cue") AndAlso Directory.GetFiles(Disc, "0*").Length = 2, 120),
                        "Disc: " & Inhalt() & "; page " & ProgramStart.Im(Function() Wiz().SelectedPageIndex))
            Dim Cue As String = File.ReadAllText(Path.Combine(Disc, "disc.cue"))
            ' Both titles, decoded to CD audio (about a second of 44.1 kHz stereo each), in the CD's order.
            Assert.Contains("TRACK 02 AUDIO", Cue)
            For Each Spur As String In Directory.GetFiles(Disc, "0*")
                Dim Bytes() As Byte = File.ReadAllBytes(Spur)
                ' "RIFF" in the first four bytes marks each track as a WAV file.
                Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(Bytes, 0, 4))
                ' One second of CD audio is 44,100 samples × 2 channels × 2 bytes = 176,400 bytes,
                ' plus a header. The range 150,000 to 260,000 accepts that with room on both
                ' sides.
                Assert.InRange(Bytes.Length, 150000, 260000)
            Next
        Finally
            Environment.SetEnvironmentVariable("AUDIOCDARCHIV7_DEVICES", Vorher)
            ' Schliessen closes the burn wizard whether or not the test passed.
            ProgramStart.Schliessen(Of frm_Brennen)()
        End Try
    End Sub

    ''' <summary>The loudest sample of a sound file in dB (ffmpeg's volumedetect).</summary>
    Private Shared Function Spitze(ByVal Datei As String) As Double
        ' ffmpeg writes the volumedetect report on standard error, which is redirected. "-f null
        ' -" discards the decoded sound itself.
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-hide_banner -i """ & Datei & """ -af volumedetect -f null -") With {.UseShellExecute = False, .RedirectStandardError = True})
            ' All of standard error is read before WaitForExit, so ffmpeg cannot stall on a full
            ' pipe.
            Dim Ausgabe As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            ' The pattern matches a line such as "max_volume: -10.5 dB" and takes -10.5. When
            ' nothing matches, the whole output becomes the failure message.
            Dim m = Text.RegularExpressions.Regex.Match(Ausgabe, "max_volume: (-?[0-9.]+) dB")
            Assert.True(m.Success, Ausgabe)
            Return Double.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
        End Using
    End Function

    <Fact>
    Public Sub AQuietTitleOfTheLibraryIsBroughtUpToFullLevel()
        ' At least four seconds long (shorter titles are left alone), its peak about 10 dB below full level.
        Dim o As String = Ordner("volume")
        ' Amplitude 0.3 gives a peak of 20·log10(0.3) ≈ -10.5 dB, and 5 seconds is above the
        ' four-second minimum.
        Dim a As String = Ton(o & "/leise.mp3", "Leisetreter", "Fluestern", 400, 5, 0.3)
        InBibliothek(a, "Leisetreter", "Fluestern")
        Dim Vorher As Double = Spitze(a)
        Try
            ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Bibliothek())
            Assert.True(ProgramStart.Warte(AddressOf DialogTestEnv.BibliothekGeladen))
            ' The title searched and marked in the library, then "adjust volume" (a dialog that closes at its end). A search
            ' during a fill the area started itself is ignored: as a user would, the test searches again until it is listed.
            Dim Zeilen As Integer = 0
            ' Zeilen lives outside the lambda, so the failure message shows the row count of the
            ' last try.
            Assert.True(ProgramStart.Warte(Function()
                                               Dim Bib As frm_Bibliothek = ProgramStart.Standardinstanz(Of frm_Bibliothek)()
                                               ProgramStart.Teil(Of Object)(Bib, "txt_BenutzerSuche").Text = "Leisetreter"
                                               Rufe(Bib, "txt_BenutzerSuche_ButtonCustomClick")
                                               Dim G1 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Bib, "Grid1")
                                               Zeilen = G1.Rows.Count
                                               ' Two rows are the header plus one title. Row 1 is
                                               ' marked only when the search lists exactly this
                                               ' title, and the loop otherwise searches again.
                                               If Zeilen = 2 Then G1.Rows(1).Selected = True
                                               Return Zeilen = 2
                                           End Function, 30), "Grid1 rows: " & Zeilen)
            ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_Bibliothek)(), "btn_LautstaerkeAnpassen_Click"))
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_LautstaerkeAnpassen)() IsNot Nothing, 30), "The volume dialog did not open.")
            ' The dialog closing within 120 seconds is taken as the adjustment having finished.
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_LautstaerkeAnpassen)() Is Nothing, 120), "The volume dialog did not finish.")
            Dim Nachher As Double = Spitze(a)
            ' For example, a level of -10.5 dB before must end above -4.5 dB and no higher than
            ' 0.5 dB after.
            Assert.True(Nachher > Vorher + 6 AndAlso Nachher <= 0.5, "Level before " & Vorher & " dB, after " & Nachher & " dB.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub TheCheckForUntidyEntriesTrimsThemAndTurnsTheArtistsArticleAround()
        ' A library title as an older import left it: spaces around the title, the article after a comma.
        Dim FileID As String = "mf-" & Guid.NewGuid.ToString("N")
        ' Only the listed columns are given; the others take the table's defaults. The title has
        ' two spaces in front and one behind.
        ProgramStart.Im(Sub() Assert.True(GB_Helper.GBDB.Execute("INSERT INTO Musik_Dateien (FileID, Source, Album, Artist, SortArtist, Title, Genre, Komponist, Dirigent, Orchester) VALUES ('" &
                                                                   FileID & "', 'x.mp3', 'Alte Platte', 'Ordnungshueter<#44> Die', 'Ordnungshueter', '  Aufgeraeumt ', 'Pop', '', '', '')")))
        ' The program's background check finds them and has the main window open the tidy-up dialog, which closes at its end.
        Dim Pruefung As New Threading.Thread(Sub() WP_Module1.cThreads.CheckUngEintraege())
        ' CheckUngEintraege runs on a thread of its own. Join(60000) asserts that it ends within a
        ' minute.
        Pruefung.Start()
        Assert.True(Pruefung.Join(60000))
        ' The test waits because the tidy-up dialog writes the trimmed title after the check has
        ' ended.
        Assert.True(ProgramStart.Warte(Function() Zahl("SELECT COUNT(*) AS n FROM Musik_Dateien WHERE FileID='" & FileID & "' AND Title='Aufgeraeumt'", "n") = 1, 60), "The title was not trimmed.")
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_DBEintraegeTrimmen)() Is Nothing, 30))
        ' The artist is checked once the dialog has closed, without waiting, and is expected as
        ' "Die Ordnungshueter".
        Assert.Equal(1.0, Zahl("SELECT COUNT(*) AS n FROM Musik_Dateien WHERE FileID='" & FileID & "' AND Artist='Die Ordnungshueter'", "n"))
    End Sub

    <Fact>
    Public Sub ARegistrationTheMakersServiceRefusesIsReportedAsNotSentAndRemindedTomorrow()
        ' The maker's service stand-in (it always refuses) on the address the program is given (ProgramStart.DienstUrl).
        Dim Exe As String = FreedbStandIn.Projektpfad("stubs", "DordaviaService", "bin", "Debug", "DordaviaService.exe")
        ' Under Mono the executable is started through mono, with its quoted path as the first
        ' argument. Elsewhere it is started directly. The URL is the last argument either way.
        Dim Mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim Dienst As Process = Process.Start(New ProcessStartInfo(If(Mono, "mono", Exe), If(Mono, """" & Exe & """ ", "") & "http://127.0.0.1:8731/") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' The 1.5-second pause gives the service time to start listening. Nothing checks that
            ' it did.
            Threading.Thread.Sleep(1500)
            ' IstGesendet is set to True first, so the False asserted later shows that the refused
            ' send reset it.
            ProgramStart.Im(Sub() WP_Module1.CUsettings.Registrierung.IstGesendet = True)
            ' The main window's reminder timer opens the registration; the user gives a name and sends it.
            ProgramStart.Im(Sub() ProgramStart.Teil(Of Timer)(ProgramStart.Hauptfenster(), "tmr_ZeigeRegistrieung").Enabled = True)
            ' Enabling the main window's reminder timer is what opens the registration here.
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Registrierung)() IsNot Nothing, 30), "The registration did not open.")
            ProgramStart.Im(Sub()
                                Dim f = ProgramStart.OffenesFormular(Of frm_Registrierung)()
                                ProgramStart.Teil(Of Control)(f, "txt_Vorname").Text = "Erika"
                                ProgramStart.Teil(Of Control)(f, "txt_Name").Text = "Mustermann"
                                Rufe(f, "btn_Registrieren_Click")
                            End Sub)
            Dim Meldung As String = Nothing
            ' The message box is closed through its OK handler inside the same check, after its
            ' title has been kept in Meldung.
            Assert.True(ProgramStart.Warte(Function()
                                               Dim mb = ProgramStart.OffenesFormular(Of CustomMessagebox)()
                                               If mb Is Nothing Then Return False
                                               Meldung = mb.Text
                                               Rufe(mb, "cmd_OK_Click")
                                               Return True
                                           End Function, 60), "No message after sending.")
            Assert.Equal("Registrierung nicht gesendet", Meldung)
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Registrierung)() Is Nothing, 30))
            ProgramStart.Im(Sub()
                                Assert.False(WP_Module1.CUsettings.Registrierung.IstGesendet)
                                ' Now.Date is today's midnight, whose OADate is a whole number, so
                                ' +1 is midnight of the next day.
                                Assert.Equal(Now.Date.ToOADate + 1, CDbl(WP_Module1.CUsettings.Registrierung.ErneutErinnernAm))
                            End Sub)
        Finally
            ' Kill's errors are ignored when the process has already ended. Dispose runs in either
            ' case.
            Try : Dienst.Kill() : Catch ex As Exception : End Try
            Dienst.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ATitleRemovedFromTheArchiveIsTakenOutOfAPlaylistThatHeldOnlyIt()
        Dim o As String = Ordner("playlist-one")
        Dim IdA As String = InBibliothek(Ton(o & "/a.mp3", "Einzelgaenger", "Allein", 600), "Einzelgaenger", "Allein")
        Try
            Dim Jb As frm_Jukebox = JukeboxOeffnen()
            ' A new list of the one title, saved.
            Dim Markieren = Sub() InDerJukeboxMarkieren(Jb, "Einzelgaenger", IdA)
            ' Markieren is used twice: inside this Im when the list is built, and again before the
            ' title is removed.
            Dim ID As String = ProgramStart.Im(Function()
                                                   Jb.btn_NeuePlaylist_Click(Nothing, Nothing)
                                                   Markieren()
                                                   Jb.GetType().GetMethod("btn_AddToPlaylist_Click", Alle).Invoke(Jb, New Object() {Nothing, EventArgs.Empty, False})
                                                   Rufe(Jb, "btn_SavePlaylist_Click")
                                                   Return CStr(ProgramStart.Teil(Of DevComponents.DotNetBar.TextBoxItem)(Jb, "txt_PLName").TextBox.Tag)
                                               End Function)
            Dim Inhalt = Function() ProgramStart.Im(Function()
                                                        Dim db = GB_Helper.GBDB
                                                        If Not db.QueryDB("SELECT * FROM Playlisten WHERE PlayListID='" & ID & "'") Then Return Nothing
                                                        Try
                                                            If Not GB_Helper.oDBr.Read() Then Return Nothing
                                                            Return db.getDBText("Inhalt")
                                                        Finally
                                                            GB_Helper.oDBr.Close()
                                                        End Try
                                                    End Function)
            ' A list of one title holds just its FileID, with no "|".
            Assert.Equal(IdA, Inhalt())

            ' The title marked in the title list and "removed from the archive" (files kept), the question answered Yes.
            ProgramStart.Im(Markieren)
            ' The title is marked again first, so the removal acts on it. The click is started
            ' with Anstossen and its question answered next.
            ProgramStart.Anstossen(Sub() Rufe(Jb, "btn_RemoveMusikDateien_Click"))
            Assert.True(Antworten("cmd_Yes_Click"), "No question before removing.")
            ' The test waits until the title's row has left Musik_Dateien.
            Assert.True(ProgramStart.Warte(Function() Zahl("SELECT COUNT(*) AS n FROM Musik_Dateien WHERE FileID='" & IdA & "'", "n") = 0, 30), "The title is still in the archive.")
            Assert.True(ProgramStart.Warte(Function() Inhalt() = "", 30), "The playlist still holds the removed title: " & Inhalt())
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>Lists the archive's CDs anew and marks one in the CD area.</summary>
    Private Shared Sub MarkiereCD(ByVal CDID As String)
        ProgramStart.Im(Sub()
                            Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                            ' The archive is relisted so a CD archived just before is an item,
                            ' found by its CDID key. Clearing first leaves only it marked.
                            CDs.CDS_Auflisten(True)
                            Dim Liste As ListView = ProgramStart.Teil(Of ListView)(CDs, "Lvw_CDs")
                            Liste.SelectedItems.Clear()
                            Liste.Items(CDID).Selected = True
                        End Sub)
    End Sub

    ''' <summary>An archived CD, written by the program's own archiving (frm_CDarchivieren.CDInsArchiv); Titel: (title, file) pairs.</summary>
    Private Shared Function ArchivCD(ByVal Artist As String, ByVal Album As String, ParamArray Titel As String()()) As String
        ' ArchivTitel is a non-public type nested in frm_CDarchivieren, so it is reached only by
        ' reflection.
        Dim Typ As Type = GetType(frm_CDarchivieren).GetNestedType("ArchivTitel", BindingFlags.NonPublic)
        ' A List(Of ArchivTitel) is built with MakeGenericType, since CDInsArchiv takes that list
        ' as its last argument.
        Dim Liste As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(Typ))
        For Each t In Titel
            ' ArchivTitel is a structure kept boxed as ValueType, so FieldInfo.SetValue changes
            ' this one box, which is then added. SetValue on an unboxed copy would leave the added
            ' value unchanged.
            Dim s As ValueType = CType(Activator.CreateInstance(Typ), ValueType)
            Typ.GetField("Titel").SetValue(s, t(0))
            Typ.GetField("Artist").SetValue(s, Artist)
            Typ.GetField("Notiz").SetValue(s, "")
            ' t(0) is the title and t(1) its file, as the callers pass {"Title", path}.
            Typ.GetField("Datei").SetValue(s, t(1))
            ' LaengeMS 1000.0 is one second, matching Ton's default length.
            Typ.GetField("LaengeMS").SetValue(s, 1000.0)
            Liste.GetType().GetMethod("Add").Invoke(Liste, {s})
        Next
        Dim Archivieren As MethodInfo = GetType(frm_CDarchivieren).GetMethod("CDInsArchiv", BindingFlags.Static Or BindingFlags.NonPublic)
        ' The call runs on the window's thread. Its result, as String, is the new CD's ID, which
        ' the tests use as the ListView key.
        Return ProgramStart.Im(Function() CStr(Archivieren.Invoke(Nothing, {"", True, "", "KATEOHNE", Artist, Album, "", 0, "", Liste})))
    End Function

    <Fact>
    Public Sub ATitleRenamedByItsNewTagsKeepsTheYearItsTagHad()
        ' The library's edits write the tags and rename the file by the name template; a year left as it is ("*") stays.
        Dim o As String = Ordner("rename-year")
        Dim a As String = Ton(o & "/alt.mp3", "Jahrgang", "Alter Name", 460)
        ' TagLib writes 1999 as the year before the program's call, which is given no year, so the
        ' tag's year must survive the rename.
        Using f As TagLib.File = TagLib.File.Create(a)
            f.Tag.Year = 1999
            f.Save()
        End Using
        Dim Vorher As String = ProgramStart.Im(Function() WP_Module1.CUsettings.MusikDateiname)
        Dim Neu As String
        Try
            Neu = ProgramStart.Im(Function()
                                      ' The file-name template is changed inside Im and restored
                                      ' in Finally even when the call throws.
                                      WP_Module1.CUsettings.MusikDateiname = "<Artist> - <Title>"
                                      ' The path is passed with backslashes. The result is split
                                      ' at "¦" and its first part taken as the new file's path,
                                      ' which is turned back to "/" to compare with o.
                                      Return Split(WP_Module1.WP.Tag_und_Analyse_Datei(a.Replace("/", "\"), Artist:="Jahrgang", Title:="Neuer Name", Umbenennen:=True, iTunesLibAktualisieren:=False, DBggfAktualisieren:=False), "¦")(0)
                                  End Function).Replace("\", "/")
        Finally
            ProgramStart.Im(Sub() WP_Module1.CUsettings.MusikDateiname = Vorher)
        End Try
        ' The file is expected in the same folder, named by the template: "Jahrgang - Neuer
        ' Name.mp3".
        Assert.Equal(o & "/Jahrgang - Neuer Name.mp3", Neu)
        Using f As TagLib.File = TagLib.File.Create(Neu)
            Assert.Equal("Neuer Name", f.Tag.Title)
            ' The expected value is 1999UI because TagLib's Tag.Year is an unsigned integer.
            Assert.Equal(1999UI, f.Tag.Year)
        End Using
    End Sub

    <Fact>
    Public Sub TheCoverOfAFlacTitleComesIntoTheCoverCache()
        ' The library shows a title's cover from the cache picture the program makes from the file's tags.
        Dim o As String = Ordner("flac-cover")
        Dim a As String = o & "/bild.flac"
        ' A one-second sine tone is written as FLAC. The file's existence is not checked before
        ' TagLib opens it.
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-y -loglevel error -f lavfi -i sine=d=1 """ & a & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Using f As TagLib.File = TagLib.File.Create(a), b As New Bitmap(64, 64), ms As New MemoryStream
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.SteelBlue)
            End Using
            b.Save(ms, Imaging.ImageFormat.Jpeg)
            ' The 64×64 JPEG from memory becomes the tag's only picture, as front cover. f.Save
            ' then writes it into the file.
            f.Tag.Pictures = {New TagLib.Picture(New TagLib.ByteVector(ms.ToArray())) With {.Type = TagLib.PictureType.FrontCover}}
            f.Save()
        End Using
        Dim Cache As String = o & "/cover.jpg"
        ' Both paths are passed with backslashes.
        ProgramStart.Im(Sub() WP_Module1.WP.Erstell_150erCoverCacheBild(a.Replace("/", "\"), Cache.Replace("/", "\")))
        Assert.True(File.Exists(Cache), "No cover was taken from the FLAC file.")
        Using b As Image = Image.FromFile(Cache)
            ' A width of 64 means the cache picture kept the size of the embedded one.
            Assert.Equal(64, b.Width)
        End Using
    End Sub

    <Fact>
    Public Sub TheTidyUpOfADevicesPlaylistsKeepsATitlesEntryInItsOtherPlaylists()
        ' A title of a device twice in one playlist and once in another: the archive's tidy-up leaves one entry in each.
        Dim Geraet As String = "pod-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Each string holds "', '", so it fills two columns: "Morgens', 'f1" gives PLName
        ' 'Morgens' and FileID 'f1'. All three rows share ACAFileID 'aca-1', so 'Morgens' holds
        ' the same title twice.
        For Each Zeile In {"Morgens', 'f1", "Morgens', 'f2", "Abends', 'f3"}
            ProgramStart.Im(Sub() Assert.True(GB_Helper.GBDB.Execute("INSERT INTO iPod_Playlists (PlayerID, PLName, FileID, ACAFileID) VALUES ('" & Geraet & "', '" & Zeile & "', 'aca-1')")))
        Next
        ProgramStart.Im(Sub() WP_Module1.WP.Entferne_DoppelteSource_Eintraege())
        ' The GUID-based PlayerID restricts the counts to this test's rows: one per playlist is
        ' expected.
        Assert.Equal(1.0, Zahl("SELECT COUNT(*) AS n FROM iPod_Playlists WHERE PlayerID='" & Geraet & "' AND PLName='Morgens'", "n"))
        Assert.Equal(1.0, Zahl("SELECT COUNT(*) AS n FROM iPod_Playlists WHERE PlayerID='" & Geraet & "' AND PLName='Abends'", "n"))
    End Sub

    ''' <summary>The jukebox opened as a user opens it, once it is ready.</summary>
    Private Shared Function JukeboxOeffnen() As frm_Jukebox
        ' The wait that follows uses Warte's default time and needs three things together: the
        ' jukebox active, the loading indicator hidden and JukeboxIsReady set.
        ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_Jukebox())
        ' The area's tmr_Load hides the loading indicator before its first fill (FillGrid, which pumps the
        ' windows' events); JukeboxIsReady, which the program itself waits for, is set at the tick's end.
        Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_Jukebox)().Name AndAlso Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible AndAlso
                                           WP_Module1.JukeboxIsReady))
        Return ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_Jukebox)())
    End Function

    ''' <summary>
    ''' On the window's thread: the text searched in the jukebox's title list (Grid1) and exactly the rows
    ''' of these titles marked.
    ''' </summary>
    Private Shared Sub InDerJukeboxMarkieren(ByVal Jb As frm_Jukebox, ByVal Suche As String, ParamArray Ids() As String)
        ' The search text is set and the search button's handler called directly. The caller must
        ' already be on the window's thread.
        ProgramStart.Teil(Of Object)(Jb, "txt_BenutzerSuche").Text = Suche
        Rufe(Jb, "txt_BenutzerSuche_ButtonCustomClick")
        Dim G1 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb, "Grid1")
        ' The WINICON column's user data holds each row's FileID, which is compared with Ids.
        Dim Spalte As Integer = Jb.getColNoFromName("WINICON", False)
        Dim Gefunden As Integer = 0
        ' Row 0 is the header. Every other row's Selected is set, so rows marked before that are
        ' not in Ids become unmarked.
        For r As Integer = 1 To G1.Rows.Count - 1
            G1.Rows(r).Selected = Ids.Contains(CStr(G1.GetUserData(r, Spalte)))
            If G1.Rows(r).Selected Then Gefunden += 1
        Next
        ' Gefunden counts the marked rows, so two Ids need exactly two rows. A title missing from
        ' the search fails here.
        Assert.True(Gefunden = Ids.Length, "Grid1 rows: " & G1.Rows.Count)
    End Sub

    <Fact>
    Public Sub Jukebox_AnEmptiedPlaylistIsLeftWhenANewListIsStarted()
        Dim o As String = Ordner("leereliste")
        Dim Id As String = InBibliothek(Ton(o & "/a.mp3", "Leerlauf", "Stille", 550), "Leerlauf", "Stille")
        Try
            Dim Jb As frm_Jukebox = JukeboxOeffnen()
            ' A title added to a new list and removed again: the list is empty and changed.
            ProgramStart.Im(Sub()
                                Jb.btn_NeuePlaylist_Click(Nothing, Nothing)
                                InDerJukeboxMarkieren(Jb, "Leerlauf", Id)
                                Jb.GetType().GetMethod("btn_AddToPlaylist_Click", Alle).Invoke(Jb, New Object() {Nothing, EventArgs.Empty, False})
                                Dim G2 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb, "Grid2")
                                ' After one title is added, the list has the header plus that
                                ' title.
                                Assert.Equal(2, G2.Rows.Count)
                                G2.Rows(1).Selected = True
                                Rufe(Jb, "btn_RemoveFromPlaylist_Click")
                                ' With the title removed, only the header is left, and the list is
                                ' empty but changed.
                                Assert.Equal(1, G2.Rows.Count)
                            End Sub)
            ' "New list": the program asks whether to save the changed list; Yes. The click then runs to its end.
            ProgramStart.Anstossen(Sub() Jb.btn_NeuePlaylist_Click(Nothing, Nothing))
            ' The click is started with Anstossen because it raises a save question, which
            ' Antworten then answers Yes.
            Assert.True(Antworten("cmd_Yes_Click"), "No question about saving the changed list.")
            ' needSave is read as a Boolean member. It turns False once the new list has been
            ' started.
            Assert.True(ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Boolean)(Jb, "needSave"), 30), "Starting a new list after an emptied one did not finish.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub Jukebox_ATitleWithoutCoverPlayedAgainAfterOneWithACoverShowsNoCoverColour()
        Dim o As String = Ordner("cover-wieder")
        Dim a As String = Ton(o & "/ohne.mp3", "Bildwechsel", "Ohne Bild", 430, 2)
        ' DialogTestEnv.Mp3 makes the title with a picture, 10 seconds long, so it is still
        ' playing when Prev is clicked. The title without a picture lasts 2 seconds.
        Dim b As String = DialogTestEnv.Mp3(o & "/mit.mp3", "Bildwechsel", "Mit Bild", "Testalbum", 2, Sekunden:=10, MitBild:=True)
        InBibliothek(a, "Bildwechsel", "Ohne Bild")
        InBibliothek(b, "Bildwechsel", "Mit Bild")
        MarkiereCD(ArchivCD("Bildwechsel", "Zwei Bilder", {"Ohne Bild", a}, {"Mit Bild", b}))
        Dim Jb As frm_Jukebox = Nothing
        Dim Player As AudioDjStudio.AudioDjStudio = Nothing
        ' ToArgb compares the colour values only. Color's equality also compares whether a colour
        ' is a named one, so a BackColor built from the same numbers would not equal
        ' Color.AliceBlue.
        Dim OhneBild = Function() ProgramStart.Teil(Of Control)(Jb, "Panel_Player").BackColor.ToArgb() = Color.AliceBlue.ToArgb()
        Try
            ' The title without a cover plays first (no-cover colour), then the one with its cover.
            ProgramStart.Im(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_PlayInJukebox_Click"))
            Assert.True(ProgramStart.Warte(Function() WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_Jukebox)().Name), "The jukebox did not open.")
            Jb = ProgramStart.Im(Function() ProgramStart.Standardinstanz(Of frm_Jukebox)())
            Player = ProgramStart.Im(Function() ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(Jb, "AudioDjStudio1"))
            ' Waiting for the second file, shown with its colour, also means the first title has
            ' played to its end.
            Assert.True(ProgramStart.Warte(Function() LCase(Player.GetLoadedSoundFile(0)) = LCase(b) AndAlso Not OhneBild(), 20), "The title with its cover did not play with its colour.")
            ' "Previous": the first title plays again and shows its own (no-cover) colour, not the other title's.
            ProgramStart.Im(Sub() Jb.btn_Prev_Click(Nothing, Nothing))
            ' Prev is called directly on the window's thread. The first file must load again and
            ' the no-cover colour must come back within 10 seconds.
            Assert.True(ProgramStart.Warte(Function() LCase(Player.GetLoadedSoundFile(0)) = LCase(a) AndAlso OhneBild(), 10), "The title without a cover does not show the no-cover colour.")
        Finally
            ProgramStart.Im(Sub()
                                ' Player is still Nothing when the jukebox never opened. The
                                ' resulting exception is swallowed so the return to the CD area
                                ' still runs.
                                Try : Player.StopSound(0) : Catch ex As Exception : End Try
                            End Sub)
            CDBereichZurueck()
        End Try
    End Sub

    ''' <summary>A picture of one colour (PNG).</summary>
    Private Shared Function Bild(ByVal Datei As String, ByVal Farbe As Color, Optional ByVal Breite As Integer = 160, Optional ByVal Hoehe As Integer = 120) As String
        Using b As New Bitmap(Breite, Hoehe)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(Farbe)
            End Using
            ' The default size is 160×120. PNG keeps the single colour exact, which the
            ' centre-pixel check relies on.
            b.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Return Datei
    End Function

    ''' <summary>
    ''' The party mode opened with its button (F9) while the title of a new jukebox list plays, its
    ''' wallpapers taken from this folder alone and changed every Sekunden seconds. Returns the party
    ''' mode settings before, for PartymodusSchliessen.
    ''' </summary>
    Private Shared Function PartymodusOeffnen(ByVal Bilder As String, ByVal Zufall As Boolean, ByVal Bewegen As Boolean, ByVal Sekunden As Integer) As WP_Class1.PrtyM
        ' The title is 120 seconds long, so it plays throughout the party-mode tests.
        Dim Id As String = InBibliothek(Ton(Ordner("party") & "/tanz.mp3", "Partyvolk", "Tanz", 440, 120), "Partyvolk", "Tanz")
        ' The settings object is read before the fields below are changed, and
        ' PartymodusSchliessen assigns it back.
        Dim Vorher As WP_Class1.PrtyM = ProgramStart.Im(Function() WP_Module1.CUsettings.Jukebox.Partymodus)
        ProgramStart.Im(Sub()
                            ' Both other wallpaper sources are switched off and UserFolder holds
                            ' only Bilder, so the pictures come from that folder alone.
                            WP_Module1.CUsettings.Jukebox.Partymodus.disableACAWallpaper = True
                            WP_Module1.CUsettings.Jukebox.Partymodus.disableWindowsWallpaper = True
                            WP_Module1.CUsettings.Jukebox.Partymodus.UserFolder = New ArrayList From {Bilder}
                            WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Inited = True
                            WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Zeitwechsel = True
                            WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Sekunden = Sekunden
                            WP_Module1.CUsettings.Jukebox.Partymodus.WallPaper_Zufall = Zufall
                            ' Wallpaper_NichtBewegen is the inverse of Bewegen. With UsePWD False,
                            ' no password is asked for.
                            WP_Module1.CUsettings.Jukebox.Partymodus.Wallpaper_NichtBewegen = Not Bewegen
                            WP_Module1.CUsettings.Jukebox.Partymodus.UsePWD = False
                        End Sub)
        Dim Jb As frm_Jukebox = JukeboxOeffnen()
        ProgramStart.Im(Sub()
                            Jb.btn_NeuePlaylist_Click(Nothing, Nothing)
                            InDerJukeboxMarkieren(Jb, "Partyvolk", Id)
                            Jb.GetType().GetMethod("btn_AddToPlaylist_Click", Alle).Invoke(Jb, New Object() {Nothing, EventArgs.Empty, False})
                            ' The title clicked in the list (Grid2 takes the focus), then Play.
                            Dim G2 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb, "Grid2")
                            ' Row and Selected are set and then the GotFocus handler is called, as
                            ' a click on the row would do.
                            G2.Row = 1
                            G2.Rows(1).Selected = True
                            Rufe(Jb, "Grid2_GotFocus")
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of Control)(Jb, "btn_Play").Enabled, 30), "Play stayed disabled.")
        ProgramStart.Im(Sub() Jb.btn_Play_Click(Nothing, Nothing))
        ' Klicken presses btn_Partymodus once Play has started the title.
        ProgramStart.Klicken(Jb, "btn_Partymodus")
        ' WarteImPartymodus is used from here on, so a hanging window thread fails the test
        ' instead of blocking it.
        Assert.True(WarteImPartymodus(Function() Partymodus() IsNot Nothing, 60), "The party mode did not open.")
        Return Vorher
    End Function

    ''' <summary>The open party mode window, or Nothing (on the window's thread).</summary>
    Private Shared Function Partymodus() As frm_Partymodus
        Return ProgramStart.OffenesFormular(Of frm_Partymodus)()
    End Function

    ''' <summary>The party mode's wallpaper (on the window's thread).</summary>
    Private Shared Function Hintergrund() As PictureBox
        Return ProgramStart.Teil(Of PictureBox)(Partymodus(), "pic_BG")
    End Function

    ''' <summary>
    ''' ProgramStart.Warte for the party mode: a window's thread that does not answer within the time
    ''' (a hang) counts as False, so the test fails instead of waiting for ever.
    ''' </summary>
    Private Shared Function WarteImPartymodus(ByVal Bedingung As Func(Of Boolean), ByVal Sekunden As Integer) As Boolean
        Dim Bis As Date = Now.AddSeconds(Sekunden)
        Do
            ' BeginInvoke returns at once, and the condition runs on the main window's thread.
            Dim Antwort As IAsyncResult = ProgramStart.Hauptfenster().BeginInvoke(Bedingung)
            ' Each check may wait the full Sekunden. With 30, a check begun at 29.9 s may wait 30
            ' s more, so the total can exceed the limit.
            If Not Antwort.AsyncWaitHandle.WaitOne(Sekunden * 1000) Then Return False
            ' EndInvoke returns the condition's result. An exception thrown inside the condition
            ' comes out here.
            If CBool(ProgramStart.Hauptfenster().EndInvoke(Antwort)) Then Return True
            If Now > Bis Then Return False
            Threading.Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>
    ''' The party mode closed, the title stopped, the settings set back; then the CD area (leaving the
    ''' jukebox, the program asks whether to save the new list: No).
    ''' </summary>
    Private Shared Sub PartymodusSchliessen(ByVal Vorher As WP_Class1.PrtyM)
        ' In one step on the window's thread: the party mode is closed, the settings are set back
        ' and the title is stopped.
        ProgramStart.Anstossen(Sub()
                                   If Partymodus() IsNot Nothing Then Partymodus().Close()
                                   WP_Module1.CUsettings.Jukebox.Partymodus = Vorher
                                   Try : ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(ProgramStart.Standardinstanz(Of frm_Jukebox)(), "AudioDjStudio1").StopSound(0) : Catch ex As Exception : End Try
                               End Sub)
        ' If the party-mode window does not close within 30 seconds, the rest is skipped, so a
        ' hung thread does not also block the move to the CD area.
        If Not WarteImPartymodus(Function() Partymodus() Is Nothing, 30) Then Exit Sub
        ProgramStart.Anstossen(Sub() ProgramStart.Standardinstanz(Of frmMain)().open_CDs())
        ' Each check answers an open question with No. The wait ends when no box is open, the CD
        ' area is active and the indicator is hidden. Its result is not asserted.
        ProgramStart.Warte(Function()
                               Dim mb = ProgramStart.OffenesFormular(Of CustomMessagebox)()
                               If mb IsNot Nothing Then Rufe(mb, "cmd_No_Click")
                               Return mb Is Nothing AndAlso WP_Module1.ActiveFormName = ProgramStart.Standardinstanz(Of frm_CDs)().Name AndAlso
                                   Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible
                           End Function, 60)
    End Sub

    ''' <summary>The wallpapers shown one after the other (each change shows a new image) until there are Anzahl.</summary>
    Private Shared Function Gezeigt(ByVal Anzahl As Integer) As Boolean
        ' HashSet holds Image objects by reference, so a picture loaded anew counts as a new
        ' member. Anzahl 3 therefore needs three loads, even from a single file.
        Dim Bilder As New HashSet(Of Image)
        Return WarteImPartymodus(Function()
                                     ' Images are collected only while the wallpaper is visible,
                                     ' so a hidden or skipped change adds nothing.
                                     If Hintergrund().Visible Then Bilder.Add(Hintergrund().Image)
                                     Return Bilder.Count = Anzahl
                                 End Function, 30)
    End Function

    <Fact>
    Public Sub PartyMode_TheTimedWallpaperChangeGoesOnThroughThePictures()
        Dim o As String = Ordner("party-bilder")
        Bild(o & "/rot.png", Color.Red)
        Bild(o & "/blau.png", Color.Blue)
        ' The pictures are shown in order, without moving, and changed every 3 seconds.
        Dim Vorher = PartymodusOeffnen(o, False, False, 3)
        Try
            ' In order, every 3 s: the second picture follows the first.
            Dim Rot As New HashSet(Of Boolean)
            Assert.True(WarteImPartymodus(Function()
                                              Dim b = CType(Hintergrund().Image, Bitmap)
                                              ' Rot records whether the centre pixel's red part
                                              ' exceeds 128: True for rot.png, False for blau.png.
                                              ' Two members mean both pictures were shown.
                                              If Hintergrund().Visible Then Rot.Add(b.GetPixel(b.Width \ 2, b.Height \ 2).R > 128)
                                              Return Rot.Count = 2
                                          End Function, 30), "Only one of the two pictures was shown.")
        Finally
            PartymodusSchliessen(Vorher)
        End Try
    End Sub

    <Fact>
    Public Sub Jukebox_AnArtistStartingWithAnArticleIsListedUnderTheLetterItIsShownUnder()
        ' The GUID suffix makes the artist unique, so the check finds only this test's title.
        Dim Artist As String = "The Quastenflosser " & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim Id As String = InBibliothek(Ton(Ordner("jb-letter") & "/q.mp3", Artist, "Tiefsee", 520), Artist, "Tiefsee")
        ' The scan keeps the name without its article as the sort name ("Quastenflosser ..."), shown under "Q ...".
        ProgramStart.Im(Sub() Assert.True(GB_Helper.GBDB.Execute("UPDATE Musik_Dateien SET SortArtist='" & WP_Module1.WP.SortierIndex_fuer_Artist(Artist) & "' WHERE FileID='" & Id & "'")))
        Try
            Dim Jb As frm_Jukebox = JukeboxOeffnen()
            Dim Baum = Function() ProgramStart.Teil(Of DevComponents.AdvTree.AdvTree)(Jb, "Tree1")
            ProgramStart.Im(Sub()
                                Rufe(Jb, "btn_RefreshTree_Click")
                                Baum().FindNodeByName("ARTIST").Expanded = True
                            End Sub)
            ' Before this, SortArtist was set from SortierIndex_fuer_Artist. The test then waits
            ' up to 30 seconds for the tree to offer the group node "ARTIST_Q".
            Assert.True(ProgramStart.Warte(Function() Baum().FindNodeByName("ARTIST_Q") IsNot Nothing, 30), "The artist tree has no group Q.")
            ' The letter group lists the artist it shows.
            ProgramStart.Im(Sub() Baum().SelectedNode = Baum().FindNodeByName("ARTIST_Q"))
            Assert.True(ProgramStart.Warte(Function()
                                               ' isFillGrid is read by reflection, and Grid1 is not
                                               ' inspected while a fill is running.
                                               If CBool(Jb.GetType().GetField("isFillGrid", Alle).GetValue(Jb)) Then Return False
                                               Dim G1 = ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Jb, "Grid1")
                                               Dim Spalte As Integer = Jb.getColNoFromName("WINICON", False)
                                               ' Math.Max guards the count: with 0 rows,
                                               ' Enumerable.Range would be given -1, which throws.
                                               Return Enumerable.Range(1, Math.Max(0, G1.Rows.Count - 1)).Any(Function(r) CStr(G1.GetUserData(r, Spalte)) = Id)
                                           End Function, 30), "The letter group Q does not list the artist shown in it.")
        Finally
            CDBereichZurueck()
        End Try
    End Sub

    <Fact>
    Public Sub PartyMode_ASinglePictureIsShownAgainAtEachChangeInRandomOrder()
        Dim o As String = Ordner("party-einzeln")
        Bild(o & "/einzig.png", Color.Green)
        Dim Vorher = PartymodusOeffnen(o, True, False, 3)
        Try
            ' With one picture in random order, three distinct Image objects show that each change
            ' loaded the picture again.
            Assert.True(Gezeigt(3), "The wallpaper changes stopped.")
        Finally
            PartymodusSchliessen(Vorher)
        End Try
    End Sub

    <Fact>
    Public Sub PartyMode_AFileThatIsNoPictureIsSkipped()
        Dim o As String = Ordner("party-kaputt")
        ' A text file with a .jpg name sits beside the one valid picture, and the changes must
        ' pass it by.
        File.WriteAllText(o & "/kaputt.jpg", "kein Bild")
        Bild(o & "/gut.png", Color.Red)
        Dim Vorher = PartymodusOeffnen(o, False, False, 3)
        Try
            Assert.True(Gezeigt(3), "The wallpaper changes stopped.")
        Finally
            PartymodusSchliessen(Vorher)
        End Try
    End Sub

    <Fact>
    Public Sub PartyMode_WithNoPictureThatCanBeShownTheChangesGoOn()
        Dim o As String = Ordner("party-nurkaputt")
        File.WriteAllText(o & "/kaputt.jpg", "kein Bild")
        Dim Vorher = PartymodusOeffnen(o, False, False, 3)
        Try
            ' The first change (at once; the timer then ticks every second) has been given up, the wallpaper
            ' timer runs on for the next, and the window answers.
            Dim Wechsel = Function() ProgramStart.Teil(Of Timer)(Partymodus(), "tmr_WallpaperWechsel")
            ' The wait ends when the wallpaper timer has been set to 1000 ms and is enabled.
            Assert.True(WarteImPartymodus(Function() Wechsel().Interval = 1000 AndAlso Wechsel().Enabled, 30), "The wallpaper change did not end.")
            ' No picture could be shown, so the wallpaper stays hidden.
            Assert.False(ProgramStart.Im(Function() Hintergrund().Visible))
        Finally
            PartymodusSchliessen(Vorher)
        End Try
    End Sub

    <Fact>
    Public Sub PartyMode_APictureMovingDiagonallyTurnsAtTheScreensBottomEdge()
        Dim o As String = Ordner("party-breit")
        ' The 1600×900 picture moves, and 600 seconds between changes keeps the same picture for
        ' the whole test.
        Bild(o & "/breit.png", Color.Orange, 1600, 900)
        Dim Vorher = PartymodusOeffnen(o, False, True, 600)
        Try
            Assert.True(WarteImPartymodus(Function() Hintergrund().Visible, 30), "No wallpaper was shown.")
            ' The picture stands out less at the top and bottom than at the sides. Of the directions the
            ' program draws at random, left-up is set.
            Dim Richtung = GetType(frm_Partymodus).GetField("currMoveDirection", Alle)
            ' The direction field is set to 1 by reflection on the window's thread.
            ProgramStart.Im(Sub() Richtung.SetValue(Partymodus(), 1))
            Dim Hoehe As Integer = Screen.PrimaryScreen.Bounds.Height
            ' The wait ends when the direction is no longer 1 or the picture's bottom has risen
            ' above the screen's height. It allows up to 90 seconds.
            Assert.True(WarteImPartymodus(Function() CInt(Richtung.GetValue(Partymodus())) <> 1 OrElse Hintergrund().Bottom < Hoehe, 90), "The picture did not turn.")
            ' The picture's bottom must still reach the screen's height, so the turn came before a
            ' gap opened.
            Assert.True(ProgramStart.Im(Function() Hintergrund().Bottom) >= Hoehe, "A gap opened at the bottom of the screen.")
        Finally
            PartymodusSchliessen(Vorher)
        End Try
    End Sub

End Class
