Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports AudioCDArchiv7
Imports DevComponents.DotNetBar.Controls

''' <summary>
''' Four ways in which 001 died under use, each through the program's own code: My.Application.DoEvents
''' called by a worker thread (cls_Threads' polling loops), the play counts of the jukebox with Media
''' Player and iTunes switched on, a CD whose artist is empty, and covers read from the database folder
''' (a path with "\", which the picture library here does not map); and the CD list's tiles, drawn by the
''' program with their texts and the small covers it writes into that folder.
''' </summary>
Public Class StabilityTests

    Private Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>My.Application.DoEvents as the program calls it, on the calling thread.</summary>
    Private Shared Sub MyDoEvents()
        Dim MyProject As Type = GetType(frmMain).Assembly.GetType("AudioCDArchiv7.My.MyProject")
        Dim App As Object = MyProject.GetProperty("Application", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        App.GetType().GetMethod("DoEvents", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.DeclaredOnly).Invoke(App, Nothing)
    End Sub

    ''' <summary>The CD marked in the CD area as a user clicks it; waits until the area has opened it.</summary>
    Private Shared Sub CDOeffnen(ByVal CDID As String)
        ProgramStart.Im(Sub()
                            Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                            CDs.CDS_Auflisten(True)
                            Dim Liste As ListView = ProgramStart.Teil(Of ListView)(CDs, "Lvw_CDs")
                            Liste.SelectedItems.Clear()
                            Liste.Items(CDID).Selected = True
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() WP_Module1.MarkierteCD.ACA_CDID = CDID), "The CD was not opened.")
    End Sub

    <Fact>
    Public Sub DoEvents_PumpsTheWindowsOnlyOnTheirOwnThread()
        ProgramStart.Hauptfenster()
        ' On the window thread a posted message is handled.
        Assert.True(ProgramStart.Im(Function()
                                        Dim Erledigt As Boolean = False
                                        ProgramStart.Hauptfenster().BeginInvoke(Sub() Erledigt = True)
                                        MyDoEvents()
                                        Return Erledigt
                                    End Function))
        ' A worker thread pumps nothing, even one that has made a window of its own (the old check let such
        ' a thread pump): Mono's X11 driver would handle every window's events on it.
        Dim Gepumpt As Boolean = True
        Dim Fehler As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Using f As New Form With {.ShowInTaskbar = False, .Size = New Size(50, 50)}
                                        f.Show()
                                        Dim Erledigt As Boolean = False
                                        f.BeginInvoke(Sub() Erledigt = True)
                                        MyDoEvents()
                                        Gepumpt = Erledigt
                                        f.Hide()
                                    End Using
                                Catch ex As Exception
                                    Fehler = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Assert.True(t.Join(TimeSpan.FromSeconds(30)))
        Assert.Null(Fehler)
        Assert.False(Gepumpt, "My.Application.DoEvents pumped the windows' events on a worker thread.")
    End Sub

    <Fact>
    Public Sub Jukebox_CountsThePlaysInTheArchiveMediaPlayerAndITunes()
        Dim o As String = Ordner("zaehlen")
        Dim a As String = Mp3(o & "/01.mp3", "Zaehlwerk", "Erstes Stueck", "Zwei Zaehler", 1)
        Dim b As String = Mp3(o & "/02.mp3", "Zaehlwerk", "Zweites Stueck", "Zwei Zaehler", 2)
        Dim IdA As String = "mf-" & Guid.NewGuid.ToString("N")
        Dim IdB As String = "mf-" & Guid.NewGuid.ToString("N")
        Bibliothekseintrag(a, "Zaehlwerk", "Erstes Stueck", "Zwei Zaehler", 1, IdA)
        Bibliothekseintrag(b, "Zaehlwerk", "Zweites Stueck", "Zwei Zaehler", 2, IdB)
        ' Both titles are in Media Player's and in iTunes' library; both are switched on.
        Dim Wmp As New WMPLib.WindowsMediaPlayerClass
        Dim iTunesListe As iTunesLib.IITPlaylist = Nothing
        For Each Quelle As iTunesLib.IITSource In New iTunesLib.iTunesAppClass().Sources
            For Each Liste As iTunesLib.IITPlaylist In Quelle.Playlists
                If Liste.Kind = iTunesLib.ITPlaylistKind.ITPlaylistKindLibrary Then iTunesListe = Liste
            Next
        Next
        For Each Datei As String In {a, b}
            Wmp.mediaCollection.add(Datei)
            iTunesListe.AddFile(Datei)
        Next
        ProgramStart.Im(Sub()
                            WP_Module1.avail_WMP = True
                            WP_Module1.avail_iTunes = True
                            CUsettings.deaktivieren_WMP = False
                            CUsettings.deaktivieren_iTunes = False
                        End Sub)
        Dim CDID As String = ArchivCD("Zaehlwerk", "Zwei Zaehler", True, "", "Erstes Stueck", a, "Zweites Stueck", b)
        Try
            CDOeffnen(CDID)
            ProgramStart.Im(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_PlayInJukebox_Click"))
            Dim Gezaehlt = Function(Id As String) CInt(Wert("SELECT PlayCount FROM Musik_Dateien WHERE FileID='" & Id & "'"))
            Dim WmpZahl = Function(Datei As String)
                              Dim Medien = Wmp.mediaCollection.getAll
                              For k As Integer = 0 To Medien.count - 1
                                  If Medien.Item(k).sourceURL = Datei Then Return CInt(Val(Medien.Item(k).getItemInfo("UserPlayCount")))
                              Next
                              Return -1
                          End Function
            Dim iTunesZahl = Function(Datei As String) iTunesListe.Tracks.Cast(Of iTunesLib.IITTrack).First(Function(t) CType(t, iTunesLib.IITFileOrCDTrack).Location = Datei).PlayedCount
            Assert.True(ProgramStart.Warte(Function() Gezaehlt(IdA) >= 1 AndAlso Gezaehlt(IdB) >= 1, 40), "The titles were not counted in the archive.")
            Assert.True(ProgramStart.Warte(Function() WmpZahl(a) = 1 AndAlso WmpZahl(b) = 1, 30), "Media Player's play counts: " & WmpZahl(a) & ", " & WmpZahl(b))
            Assert.True(ProgramStart.Warte(Function() iTunesZahl(a) = 1 AndAlso iTunesZahl(b) = 1, 30), "iTunes' play counts: " & iTunesZahl(a) & ", " & iTunesZahl(b))
        Finally
            ProgramStart.Im(Sub()
                                Try : ProgramStart.Teil(Of AudioDjStudio.AudioDjStudio)(ProgramStart.Standardinstanz(Of frm_Jukebox)(), "AudioDjStudio1").StopSound(0) : Catch ex As Exception : End Try
                                CUsettings.deaktivieren_WMP = True
                                CUsettings.deaktivieren_iTunes = True
                                If WP_Module1.ActiveFormName <> ProgramStart.Standardinstanz(Of frm_CDs)().Name Then ProgramStart.Standardinstanz(Of frmMain)().open_CDs()
                            End Sub)
            ProgramStart.Warte(Function() Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible, 60)
        End Try
    End Sub

    <Fact>
    Public Sub CDArea_ACDWithoutArtistAndAnEmptiedArtistKeepTheProgramRunning()
        Dim Mit As String = ArchivCD("Leerer Name", "Mit Interpret", False, "", "Klang", "")
        Dim Ohne As String = ArchivCD("", "Ohne Interpret", False, "", "Stille", "")
        CDOeffnen(Mit)
        ' The artist box's handler sets the cleaned text again (Nothing for an empty text): each change
        ' may raise TextChanged twice at most, not again and again until the stack overflows.
        Dim Feld As TextBoxX = ProgramStart.Im(Function() ProgramStart.Teil(Of TextBoxX)(ProgramStart.Standardinstanz(Of frm_CDs)(), "txt_Info1_Artist"))
        Dim Geaendert As Integer = 0
        Dim Zaehler As EventHandler = Sub() Geaendert += 1
        ProgramStart.Im(Sub() AddHandler Feld.TextChanged, Zaehler)
        Try
            CDOeffnen(Ohne)
            Assert.Equal("", ProgramStart.Im(Function() Feld.Text))
            Assert.InRange(Geaendert, 1, 2)
            ' The user empties the artist of a CD that has one.
            CDOeffnen(Mit)
            Geaendert = 0
            ProgramStart.Im(Sub() Feld.Text = "")
            Assert.InRange(Geaendert, 1, 2)
        Finally
            ProgramStart.Im(Sub() RemoveHandler Feld.TextChanged, Zaehler)
        End Try
    End Sub

    <Fact>
    Public Sub CDArea_TwoCDsWithCoversShowTheirCovers()
        Dim Ids As List(Of String) = ZweiCDsMitCover("Cover")
        Dim Farben As Color() = {Color.DarkRed, Color.DarkGreen}
        For i As Integer = 0 To 1
            CDOeffnen(Ids(i))
            ProgramStart.Im(Sub()
                                Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                                Dim Gross As Bitmap = CType(ProgramStart.Teil(Of Object)(CDs, "img_Cover_BigCover").Image, Bitmap)
                                Dim Mitte As Color = Gross.GetPixel(Gross.Width \ 2, Gross.Height \ 2)
                                Assert.True(Math.Abs(CInt(Mitte.R) - Farben(i).R) < 24 AndAlso Math.Abs(CInt(Mitte.G) - Farben(i).G) < 24, "The big cover is not the CD's: " & Mitte.ToString)
                            End Sub)
        Next
    End Sub

    ''' <summary>Two CDs with a cover of one colour each in the database folder's Cover\Large, as the program keeps them.</summary>
    Private Shared Function ZweiCDsMitCover(ByVal Album As String) As List(Of String)
        Dim Ids As New List(Of String)
        For Each Farbe As Color In {Color.DarkRed, Color.DarkGreen}
            Dim CDID As String = ArchivCD("Bildwerk", Album & " " & Farbe.Name, False, "", "Eins", "")
            Using Bild As New Bitmap(300, 300)
                Using g As Graphics = Graphics.FromImage(Bild)
                    g.Clear(Farbe)
                End Using
                ' The program's database folder is a path with "\" (managed IO maps it here).
                Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cover\Large")
                Using fs As New FileStream(GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg", FileMode.Create)
                    Bild.Save(fs, Imaging.ImageFormat.Jpeg)
                End Using
            End Using
            ' The list may have drawn the new CD before it had its cover: its cache is reset, as the program does after a change.
            ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frm_CDs)().Cache_von_CD_Zuruecksetzen(CDID, True, True))
            Ids.Add(CDID)
        Next
        Return Ids
    End Function

    ''' <summary>What the screen shows of an item of the CD list (the list drawn anew), as a user sees it.</summary>
    Private Shared Function Kachel(ByVal CDID As String) As Bitmap
        Return ProgramStart.Im(Function()
                                   Dim Liste As ListView = ProgramStart.Teil(Of ListView)(ProgramStart.Standardinstanz(Of frm_CDs)(), "Lvw_CDs")
                                   Dim Eintrag As ListViewItem = Liste.Items(CDID)
                                   Liste.EnsureVisible(Eintrag.Index)
                                   Liste.Refresh()
                                   Application.DoEvents()
                                   Dim r As Rectangle = Liste.RectangleToScreen(Eintrag.Bounds)
                                   Dim b As New Bitmap(r.Width, r.Height)
                                   Using g As Graphics = Graphics.FromImage(b)
                                       g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                                   End Using
                                   Return b
                               End Function)
    End Function

    <Fact>
    Public Sub CDArea_TheTilesOfTheCDListShowTheirTexts()
        Dim Ids As List(Of String) = ZweiCDsMitCover("Kachel")
        CDOeffnen(Ids(0))
        ' The list draws its items through the program's DrawItem: the title in maroon beside the cover.
        For Each CDID As String In Ids
            Using b As Bitmap = Kachel(CDID)
                Dim Titelpunkte As Integer = 0
                For x As Integer = 67 To b.Width - 1
                    For y As Integer = 0 To Math.Min(16, b.Height - 1)
                        Dim p As Color = b.GetPixel(x, y)
                        If p.R > 90 AndAlso p.G < 60 AndAlso p.B < 60 Then Titelpunkte += 1
                    Next
                Next
                Assert.True(Titelpunkte > 20, "The tile of " & CDID & " shows no title (" & Titelpunkte & " points).")
            End Using
        Next
    End Sub

    <Fact>
    Public Sub CDArea_TheTilesCoversAreWrittenWhereTheListReadsThem()
        Dim Ids As List(Of String) = ZweiCDsMitCover("Klein")
        CDOeffnen(Ids(0))
        Dim Farben As Color() = {Color.DarkRed, Color.DarkGreen}
        For i As Integer = 0 To 1
            ' Drawing the tile, the list makes its small cover from the large one (a path with "\"), reads and draws it.
            Using b As Bitmap = Kachel(Ids(i))
                Assert.NotEmpty(Directory.GetFiles(GlobalSettings.Ordner_Datenbank & "Cover\Small", Ids(i) & "*.jpg"))
                Dim p As Color = b.GetPixel(7 + 25, 23 + 25)
                Assert.True(Math.Abs(CInt(p.R) - Farben(i).R) < 24 AndAlso Math.Abs(CInt(p.G) - Farben(i).G) < 24, "The tile does not show the CD's cover: " & p.ToString)
            End Using
        Next
    End Sub

End Class
