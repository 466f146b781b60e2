Imports System.Configuration
Imports System.IO
Imports System.Net
Imports AudioCDArchiv7

''' <summary>
''' Adding a CD from an audio CD, recognised through freedb, and fetching a song's lyrics
''' online, through the program's own code, against the freedb and lyrics stand-in (stubs/FreedbServer),
''' which the tests start on the address of the appSettings FreedbUrl/LyricsUrl (App.config) and stop.
''' The disc in the drive is tests/data/CdDrive (four tracks; its freedb ID is 16000e04).
''' </summary>
Public Class ArchiveCdTests
    Implements IClassFixture(Of FreedbStandIn)

    Private Const DiscID As String = "16000e04"

    Private Shared Function Archiv() As frm_CDarchivieren
        Return ProgramStart.OffenesFormular(Of frm_CDarchivieren)()
    End Function

    Private Shared Function Zelle(ByVal Zeile As Integer, ByVal Spalte As Integer) As String
        Return CStr(If(ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Archiv(), "Grid1").GetData(Zeile, Spalte), ""))
    End Function

    <Fact>
    Public Sub ArchivingTheCdInTheDriveWritesItWithItsFreedbTitles()
        ProgramStart.Hauptfenster()
        Dim VorherLaufwerk As String = Environment.GetEnvironmentVariable("ACA_CD_DRIVE")
        Environment.SetEnvironmentVariable("ACA_CD_DRIVE", FreedbStandIn.Projektpfad("tests", "data", "CdDrive"))
        ' A user who searches freedb by the button: online (the maker's service answering) the dialog
        ' would start the search by itself as soon as it has read the disc.
        Dim VorherAuto As Boolean = ProgramStart.Im(Function() WP_Module1.CUsettings.Archivieren.NichtFreeDBauto)
        ProgramStart.Im(Sub() WP_Module1.CUsettings.Archivieren.NichtFreeDBauto = True)
        Try
            ' The CD area's "archive an audio CD" button opens the dialog, which reads the disc.
            ProgramStart.Im(Sub() ProgramStart.Standardinstanz(Of frm_CDs)().btn_CDarchivieren_Click(Nothing, Nothing))
            Assert.True(ProgramStart.Warte(Function() Archiv() IsNot Nothing AndAlso ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(Archiv(), "Grid1").Rows.Count = 5, 60), "The dialog did not read the four tracks of the disc.")
            Assert.Contains(DiscID, ProgramStart.Im(Function() ProgramStart.Teil(Of Control)(Archiv(), "lbl_Status").Text))

            ' "Search the Internet": both entries of the disc (rock, misc) are found, the first is shown.
            ProgramStart.Im(Sub() ProgramStart.Teil(Of Button)(Archiv(), "btn_Freedb").PerformClick())
            Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of ComboBox)(Archiv(), "cbo_Treffer").Items.Count = 2 AndAlso ProgramStart.Teil(Of Control)(Archiv(), "txt_Album").Text = "Vier Töne", 60), "The freedb entries of the disc were not found.")
            Assert.Equal("Die Stimmgabeln", ProgramStart.Im(Function() ProgramStart.Teil(Of Control)(Archiv(), "txt_Artist").Text))
            Assert.Equal("Grüne Terz", ProgramStart.Im(Function() Zelle(3, 2)))

            ' "Save to the archive".
            ProgramStart.Im(Sub() ProgramStart.Teil(Of Button)(Archiv(), "btn_Uebernehmen").PerformClick())
            ProgramStart.Im(Sub()
                                Dim db = GB_Helper.GBDB
                                Assert.True(db.QueryDB("SELECT * FROM CDS WHERE CDDBID='" & DiscID & "'"))
                                Dim CDID As String
                                Try
                                    Assert.True(GB_Helper.oDBr.Read(), "No CD with the disc's freedb ID in the archive.")
                                    Assert.Equal("Die Stimmgabeln", db.getDBText("DArtist"))
                                    Assert.Equal("Vier Töne", db.getDBText("DAlbum"))
                                    Assert.Equal("Ambient", db.getDBText("DGenre"))
                                    Assert.Equal(2024.0, db.getDBZahl("Jahr"))
                                    Assert.Equal(4.0, db.getDBZahl("TrackCount"))
                                    Assert.Equal(14500.0, db.getDBZahl("DLength"))
                                    CDID = db.getDBText("CDID")
                                Finally
                                    GB_Helper.oDBr.Close()
                                End Try
                                Assert.True(db.QueryDB("SELECT * FROM Tracks WHERE CDID='" & CDID & "' ORDER BY TrackNo"))
                                Dim Titel As New List(Of String), Laengen As New List(Of Double)
                                Try
                                    While GB_Helper.oDBr.Read()
                                        Titel.Add(db.getDBText("TArtist") & " / " & db.getDBText("TTitle"))
                                        Laengen.Add(db.getDBZahl("TLength"))
                                    End While
                                Finally
                                    GB_Helper.oDBr.Close()
                                End Try
                                Assert.Equal({"Die Stimmgabeln / Kammerton A", "Die Stimmgabeln / Hohes C", "Die Stimmgabeln / Grüne Terz", "Die Stimmgabeln / Das G zum Schluss"}, Titel)
                                Assert.Equal({4000.0, 3000.0, 5000.0, 2500.0}, Laengen)
                            End Sub)
        Finally
            ProgramStart.Im(Sub()
                                If Archiv() IsNot Nothing Then Archiv().Close()
                                WP_Module1.CUsettings.Archivieren.NichtFreeDBauto = VorherAuto
                            End Sub)
            Environment.SetEnvironmentVariable("ACA_CD_DRIVE", VorherLaufwerk)
        End Try
    End Sub

    <Fact>
    Public Sub LyricsAreFetchedFromTheServerAndCached()
        ProgramStart.Hauptfenster()
        Dim Erwartet As String = "Über der Wiese liegt eine grüne Terz" & vbCrLf & "Sie klingt nach Frühling und ein wenig nach März" & vbCrLf &
                                 "Drei Töne weiter, da wartet das Licht" & vbCrLf & "Eine Terz allein, mehr braucht es nicht"
        Dim Cache As String = ProgramStart.Im(Function() WP_Module1.CacheOrdner & "Lyrics\" & GB_Helper.GBFF.ErstellDateiname("Die Stimmgabeln", 61, False) & "-" & GB_Helper.GBFF.ErstellDateiname("Grüne Terz", 61, False) & ".txt")
        Assert.False(File.Exists(Cache))
        Assert.Equal(Erwartet, ProgramStart.Im(Function() WP_Module1.WP.getLyrics("Die Stimmgabeln", "Grüne Terz")))
        Assert.True(File.Exists(Cache), "The lyrics were not cached: " & Cache)
        Assert.Equal(Erwartet, File.ReadAllText(Cache, Text.Encoding.Unicode).TrimEnd(ControlChars.Cr, ControlChars.Lf))
        ' A song the server has no lyrics for gives none.
        Assert.Equal("", ProgramStart.Im(Function() WP_Module1.WP.getLyrics("Die Stimmgabeln", "Hohes C")))
        ' The next time the lyrics come from the cache, not from the server.
        Try
            File.WriteAllText(Cache, "Aus dem Cache", Text.Encoding.Unicode)
            Assert.Equal("Aus dem Cache", ProgramStart.Im(Function() WP_Module1.WP.getLyrics("Die Stimmgabeln", "Grüne Terz")))
        Finally
            File.Delete(Cache)
        End Try
    End Sub
End Class

''' <summary>
''' The freedb and lyrics stand-in server (stubs/FreedbServer, built with the solution) as a process
''' on the address of the appSetting FreedbUrl, which must be on this machine; stopped at the end.
''' </summary>
Public Class FreedbStandIn
    Implements IDisposable

    Private Server As Process

    ''' <summary>A path in the repository (found upwards from the test's folder).</summary>
    Public Shared Function Projektpfad(ParamArray Teile() As String) As String
        Dim d As DirectoryInfo = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do While d IsNot Nothing AndAlso Not Directory.Exists(Path.Combine(d.FullName, "stubs", "FreedbServer"))
            d = d.Parent
        Loop
        If d Is Nothing Then Throw New DirectoryNotFoundException("The repository was not found above " & AppDomain.CurrentDomain.BaseDirectory)
        Return Path.Combine({d.FullName}.Concat(Teile).ToArray())
    End Function

    Public Sub New()
        Dim Adresse As New Uri(ConfigurationManager.AppSettings("FreedbUrl"))
        If Not IPAddress.IsLoopback(IPAddress.Parse(Adresse.Host)) Then Throw New InvalidOperationException("FreedbUrl is not on this machine: " & Adresse.ToString)
        Dim Exe As String = Projektpfad("stubs", "FreedbServer", "bin", "Debug", "FreedbServer.exe")
        If Not File.Exists(Exe) Then Throw New FileNotFoundException("Build the solution first: the server is missing.", Exe)
        Dim Mono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim psi As New ProcessStartInfo(If(Mono, "mono", Exe), If(Mono, """" & Exe & """ ", "") & Adresse.ToString) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Server = Process.Start(psi)
        AddHandler Server.OutputDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Console.WriteLine("FreedbServer: " & e.Data)
        Server.BeginOutputReadLine()
        ' Ready once it answers (an unknown disc: an empty entry).
        Dim Bis As Date = Now.AddSeconds(30)
        Do
            Try
                Using wc As New WebClient
                    wc.DownloadString(New Uri(Adresse, "freedb/misc/00000000"))
                End Using
                Exit Do
            Catch ex As WebException When Now < Bis And Not Server.HasExited
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Server Is Nothing Then Exit Sub
        Try
            If Not Server.HasExited Then
                Server.Kill()
                Server.WaitForExit(10000)
            End If
        Catch ex As Exception
        End Try
        Server.Dispose()
        Server = Nothing
    End Sub
End Class
