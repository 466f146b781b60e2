Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports AudioCDArchiv7

''' <summary>
''' The online product search through the program's own code ("Add a CD from the Internet" and the
''' cover search): each test starts the local product-search server (stubs/AmazonServer, a process
''' on a free loopback port, its catalogue of made-up CDs), points the program's setting for that web service
''' at it, works the dialog as a user would and stops the server again.
''' </summary>
Public Class ProductSearchTests
    Implements IDisposable

    Private Const Einstellung As String = "Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService"
    Private ReadOnly Server As Process
    Private ReadOnly Ausgabe As New List(Of String)
    Private ReadOnly AlteAdresse As String
    Private ReadOnly AltVerbunden As Boolean

    Public Sub New()
        ProgramStart.Hauptfenster()
        Dim Port As Integer = FreierPort()
        Dim Exe As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ProductSearchTests).Assembly.Location), "..", "..", "..", "..", "stubs", "AmazonServer", "bin", "Debug", "AmazonServer.exe"))
        Assert.True(File.Exists(Exe), "The product-search server is not built: " & Exe)
        Dim Prefix As String = "http://127.0.0.1:" & Port & "/"
        Dim Start As ProcessStartInfo
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Start = New ProcessStartInfo("mono", Chr(34) & Exe & Chr(34) & " " & Prefix)
        Else
            Start = New ProcessStartInfo(Exe, Prefix)
        End If
        Start.UseShellExecute = False
        Start.RedirectStandardOutput = True
        Start.CreateNoWindow = True
        Dim Bereit As New ManualResetEventSlim(False)
        Server = New Process With {.StartInfo = Start}
        AddHandler Server.OutputDataReceived, Sub(s, e)
                                                  If e.Data Is Nothing Then Return
                                                  SyncLock Ausgabe
                                                      Ausgabe.Add(e.Data)
                                                  End SyncLock
                                                  If e.Data.Contains("listening on") Then Bereit.Set()
                                              End Sub
        Server.Start()
        Server.BeginOutputReadLine()
        Assert.True(Bereit.Wait(TimeSpan.FromSeconds(30)), "The product-search server did not start.")

        Dim Url As String = Prefix & "onca/soap?Service=AWSECommerceService"
        AlteAdresse = CStr(Einstellungen()(Einstellung))
        Einstellungen()(Einstellung) = Url
        AltVerbunden = ProgramStart.Im(Function() WP_Module1.isConnected_To_Internet)
        ProgramStart.Im(Sub() WP_Module1.isConnected_To_Internet = True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Einstellungen()(Einstellung) = AlteAdresse
        ProgramStart.Im(Sub() WP_Module1.isConnected_To_Internet = AltVerbunden)
        Try
            If Not Server.HasExited Then Server.Kill()
            Server.WaitForExit(5000)
        Catch ex As Exception
        End Try
        Server.Dispose()
    End Sub

    Private Shared Function FreierPort() As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Try
            Return CType(l.LocalEndpoint, IPEndPoint).Port
        Finally
            l.Stop()
        End Try
    End Function

    Private Shared Function Einstellungen() As Object
        Return GetType(frmMain).Assembly.GetType("AudioCDArchiv7.My.MySettings").GetProperty("Default", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing)
    End Function

    ''' <summary>The first value of a query on the archive (values as parameters), through the program's database classes.</summary>
    Private Shared Function Wert(ByVal Sql As String, ParamArray Werte() As Object) As Object
        Dim Programm As Assembly = GetType(frmMain).Assembly
        Dim Verbindung As Object = Activator.CreateInstance(Programm.GetType("System.Data.OleDb.OleDbConnection"), WP_Module1.oConnConStr)
        Verbindung.Open()
        Try
            Dim Befehl As Object = Activator.CreateInstance(Programm.GetType("System.Data.OleDb.OleDbCommand"), Sql, Verbindung)
            For Each w As Object In Werte
                Befehl.Parameters.AddWithValue("?", w)
            Next
            Return Befehl.ExecuteScalar()
        Finally
            Verbindung.Close()
        End Try
    End Function

    ''' <summary>A private event handler of a form, as its button calls it.</summary>
    Private Shared Sub Rufe(ByVal Formular As Object, ByVal Handler As String, Optional ByVal Args As EventArgs = Nothing)
        Formular.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Formular, New Object() {Nothing, If(Args, EventArgs.Empty)})
    End Sub

    ''' <summary>With JOB_SHOTS set, a picture of the screen area of a form goes into that folder.</summary>
    Private Shared Sub Bildschirmfoto(ByVal f As Form, ByVal Name As String)
        Dim Ordner As String = Environment.GetEnvironmentVariable("JOB_SHOTS")
        If String.IsNullOrEmpty(Ordner) Then Return
        Directory.CreateDirectory(Ordner)
        f.Refresh()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Thread.Sleep(30)
        Next
        Dim b As Rectangle = f.Bounds
        Using p As Process = Process.Start(New ProcessStartInfo("import", "-window root -crop " & b.Width & "x" & b.Height & "+" & b.X & "+" & b.Y & " " & Chr(34) & Path.Combine(Ordner, Name & ".png") & Chr(34)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' The CD area's "CD from the Internet" (modal dialog), artist and album, Search, as a user does it; waits until the
    ''' search has ended. Gives the dialog's list of hits.
    ''' </summary>
    Private Function Suchen(ByVal Artist As String, ByVal Album As String) As ListView
        CUsettings.CDausInet.UebernehmenWeitersuchen = False
        ' An exception that ends the dialog is noted as the window's own are (BeginInvoke would keep it to itself).
        ProgramStart.Anstossen(Sub()
                                   Try
                                       Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_CDausInet_Click")
                                   Catch ex As Exception
                                       SyncLock ProgramStart.Fehler
                                           ProgramStart.Fehler.Add(ex)
                                       End SyncLock
                                   End Try
                               End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDInet)() IsNot Nothing AndAlso
                                                  Not ProgramStart.Teil(Of System.Windows.Forms.Timer)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "tmr_Load").Enabled))
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_CDInet)()
                            ProgramStart.Teil(Of CheckBox)(f, "chk_SucheArtistTitle").Checked = True
                            ProgramStart.Teil(Of TextBox)(f, "txt_SucheArtist").Text = Artist
                            ProgramStart.Teil(Of TextBox)(f, "txt_SucheAlbum").Text = Album
                            ProgramStart.Teil(Of Button)(f, "btn_Suchen").PerformClick()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of Button)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "btn_Suchen").Visible), String.Join(vbLf, Ausgabe))
        Return ProgramStart.Im(Function() ProgramStart.Teil(Of ListView)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "ListView1"))
    End Function

    ''' <summary>
    ''' Adding a CD from the Internet as a user does it: the search (Suchen), the hit picked from the list (looked up in
    ''' full, its cover fetched), "add". Gives the new CD's CDID.
    ''' </summary>
    Private Function CDausInternet(ByVal Artist As String, ByVal Album As String, ByVal ASIN As String, ByVal Titel As Integer, Optional ByVal Foto As String = "") As String
        Dim Liste As ListView = Suchen(Artist, Album)
        Dim Treffer As String() = ProgramStart.Im(Function() Liste.Items.Cast(Of ListViewItem).Select(Function(i) i.Name).ToArray())
        Assert.Contains(ASIN, Treffer)
        Assert.DoesNotContain("B00AC7S012", Treffer)

        ' Picking the hit looks the product up in full and fills the form with it and its cover. The filled list
        ' picks its first hit by itself and looks that one up too, so the form is read once no lookup is pending
        ' or running: the list's timer off, the lookup window closed and the wait cursor gone.
        ProgramStart.Im(Sub()
                            Liste.SelectedItems.Clear()
                            Liste.Items(ASIN).Selected = True
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.Teil(Of TextBox)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "txt_Album").Text = Album AndAlso
                                                  ProgramStart.OffenesFormular(Of frm_CDAmazonErweitert)() Is Nothing AndAlso
                                                  Not ProgramStart.Teil(Of System.Windows.Forms.Timer)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "tmr_LvwCDchange").Enabled AndAlso
                                                  ProgramStart.OffenesFormular(Of frm_CDInet)().Cursor.Equals(Cursors.Default)))
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_CDInet)()
                            Assert.Equal(Artist, ProgramStart.Teil(Of TextBox)(f, "txt_Artist").Text)
                            Assert.Equal(Titel + 1, ProgramStart.Teil(Of C1.Win.C1FlexGrid.C1FlexGrid)(f, "Grid1").Rows.Count)
                            If Foto <> "" Then Bildschirmfoto(f, Foto)
                            ProgramStart.Teil(Of Button)(f, "btn_CDuebernehmen").PerformClick()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDInet)() Is Nothing))
        Return CStr(Wert("SELECT CDID FROM CDS WHERE ASIN=? ORDER BY ID DESC", ASIN))
    End Function

    <Fact>
    Public Sub CDausInternet_SuchtDieCDundNimmtSieMitIhrenTitelnInsArchivAuf()
        Dim Vorher As Integer = CInt(Wert("SELECT COUNT(*) FROM CDS WHERE ASIN=?", "B00AC7S001"))
        Dim CDID As String = CDausInternet("The Paper Lanterns", "Night Harbour", "B00AC7S001", 8, "cd-aus-internet")

        ' The CD and its tracks are in the archive, the cover is the CD's and stays cached.
        Assert.Equal(Vorher + 1, CInt(Wert("SELECT COUNT(*) FROM CDS WHERE ASIN=?", "B00AC7S001")))
        Assert.Equal("The Paper Lanterns", CStr(Wert("SELECT DArtist FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal("Night Harbour", CStr(Wert("SELECT DAlbum FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal("4012345000011", CStr(Wert("SELECT EAN FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal("Rock", CStr(Wert("SELECT DGenre FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal("Harbour Records", CStr(Wert("SELECT Publisher FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal(2004, CInt(Wert("SELECT Jahr FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal(0, CInt(Wert("SELECT istVonHand FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal(8, CInt(Wert("SELECT TrackCount FROM CDS WHERE CDID=?", CDID)))
        Assert.Equal(8, CInt(Wert("SELECT COUNT(*) FROM Tracks WHERE CDID=?", CDID)))
        Assert.Equal("Night Harbour", CStr(Wert("SELECT TTitle FROM Tracks WHERE CDID=? AND TrackNo=2", CDID)))
        Assert.Equal("The Paper Lanterns", CStr(Wert("SELECT TArtist FROM Tracks WHERE CDID=? AND TrackNo=8", CDID)))
        Assert.EndsWith("/images/lanterns-night-harbour.jpg", CStr(Wert("SELECT LargeImgUrl FROM CDS WHERE CDID=?", CDID)))
        Dim Ordner As String = GlobalSettings.Ordner_Datenbank
        Assert.True(File.Exists(Ordner & "Cache\Cover\large_lanterns-night-harbour.jpg"))
        Using Bild As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Ordner & "Cover\Large\" & CDID & ".jpg")))
            Assert.Equal(300, Bild.Width)
        End Using
    End Sub

    <Fact>
    Public Sub CDausInternet_FragtDieZweiteAdresseNichtWennDieErsteTrefferHat()
        CDausInternet("Anna Lind", "Quiet Rooms", "B00AC7S008", 5)
        ' The service logs each search before it answers: one search, none again at the second address.
        Dim Anfragen As Func(Of Integer) = Function()
                                               SyncLock Ausgabe
                                                   Return Ausgabe.Where(Function(z) z.StartsWith("ItemSearch keywords='Anna Lind Quiet Rooms'")).Count()
                                               End SyncLock
                                           End Function
        Assert.True(ProgramStart.Warte(Function() Anfragen() > 0))
        Assert.Equal(1, Anfragen())
    End Sub

    <Fact>
    Public Sub CDausInternet_EinTrefferDessenVorschaubildNichtLaedtBleibtUngelistet()
        ' The hit's thumbnail in the program's cache is damaged (its writing was cut short).
        Dim Bild As String = GlobalSettings.Ordner_Datenbank & "Cache\Coversuggestion\kid-static-radio-ghosts._SL75_.jpg"
        Directory.CreateDirectory(GlobalSettings.Ordner_Datenbank & "Cache\Coversuggestion")
        File.WriteAllBytes(Bild, New Byte() {&HFF, &HD8, &HFF})
        Dim Fehler As Integer = ProgramStart.Fehler.Count
        Try
            Dim Liste As ListView = Suchen("Kid Static", "Radio Ghosts")
            Assert.Equal(0, ProgramStart.Im(Function() Liste.Items.Count))
            Assert.Equal(Fehler, ProgramStart.Fehler.Count)
            ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonX)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "btn_Close").PerformClick())
        Finally
            File.Delete(Bild)
        End Try
    End Sub

    <Fact>
    Public Sub CoverSuche_HoltDasCoverDerMarkiertenCDausDerProduktsuche()
        ' A CD of the archive whose cover is gone.
        Dim CDID As String = CDausInternet("Copper Road", "Dust and Diesel", "B00AC7S009", 6)
        Dim Cover As String = GlobalSettings.Ordner_Datenbank & "Cover\Large\" & CDID & ".jpg"
        For Each Groesse As String In {"Large", "Medium", "Small"}
            File.Delete(GlobalSettings.Ordner_Datenbank & "Cover\" & Groesse & "\" & CDID & ".jpg")
        Next

        ' The CD marked in the CD area, then its cover search (artist and album as the search text).
        ProgramStart.Im(Sub()
                            Dim Liste As ListView = ProgramStart.Teil(Of ListView)(ProgramStart.Standardinstanz(Of frm_CDs)(), "Lvw_CDs")
                            Liste.SelectedItems.Clear()
                            Liste.Items(CDID).Selected = True
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() WP_Module1.MarkierteCD.ACA_CDID = CDID))
        ProgramStart.Anstossen(Sub()
                                   Dim CDs As frm_CDs = ProgramStart.Standardinstanz(Of frm_CDs)()
                                   CDs.GetType().GetMethod("btn_Cover_InetSuche_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(CDs, New Object() {Nothing, Nothing})
                               End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Cover_InetSuche)() IsNot Nothing))
        Dim CoverListe As ListView = ProgramStart.Im(Function() ProgramStart.Teil(Of ListView)(ProgramStart.OffenesFormular(Of frm_Cover_InetSuche)(), "ListView1"))
        Assert.True(ProgramStart.Warte(Function() CoverListe.Items.Count > 0), String.Join(vbLf, Ausgabe))
        ProgramStart.Im(Sub()
                            Dim f = ProgramStart.OffenesFormular(Of frm_Cover_InetSuche)()
                            Assert.Equal("Copper Road Dust and Diesel", ProgramStart.Teil(Of TextBox)(f, "txt_Suche").Text)
                            Dim Treffer As ListViewItem = CoverListe.Items.Cast(Of ListViewItem).First(Function(i) i.ImageKey = "B00AC7S009")
                            Assert.EndsWith("/images/copper-road-dust-and-diesel.jpg", CStr(Treffer.Tag))
                            Treffer.Selected = True
                            Bildschirmfoto(f, "cover-suche")
                            ProgramStart.Teil(Of Button)(f, "btn_OK").PerformClick()
                        End Sub)
        Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_Cover_InetSuche)() Is Nothing))

        ' The downloaded picture is the marked CD's cover again.
        Assert.True(File.Exists(Cover))
        Using Bild As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(Cover)))
            Assert.Equal(300, Bild.Width)
        End Using
        Assert.True(File.Exists(GlobalSettings.Ordner_Datenbank & "Cover\Small\" & CDID & ".jpg"))
    End Sub

    <Fact>
    Public Sub CDausInternet_ImWeitersuchModusZeigenDieKnoepfeIhreVertauschtenAufgaben()
        CUsettings.CDausInet.UebernehmenWeitersuchen = True
        Dim Texte As String() = Nothing
        Try
            ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_CDausInet_Click"))
            Assert.True(ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDInet)() IsNot Nothing AndAlso
                                                      Not ProgramStart.Teil(Of System.Windows.Forms.Timer)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "tmr_Load").Enabled))
            Texte = ProgramStart.Im(Function()
                                        Dim f = ProgramStart.OffenesFormular(Of frm_CDInet)()
                                        Dim t As String() = {ProgramStart.Teil(Of Control)(f, "btn_CDuebernehmen").Text, ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonItem)(f, "btn_CDuebernehmen2").Text, GB_Helper.LangTxt(1673), GB_Helper.LangTxt(1672)}
                                        ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonX)(f, "btn_Close").PerformClick()
                                        Return t
                                    End Function)
        Finally
            CUsettings.CDausInet.UebernehmenWeitersuchen = False
        End Try
        ' The main button adds and searches on, the split item adds and closes.
        Assert.NotEqual(Texte(2), Texte(3))
        Assert.Equal({Texte(2), Texte(3)}, {Texte(0), Texte(1)})
    End Sub

    <Fact>
    Public Sub CDausInternet_OeffnetMitEinerKategorieDerenObereKategorieFehlt()
        ' A category whose parent category no longer exists.
        Ausfuehren("INSERT INTO Kategorien (KateID, ParentID, KateName, Notiz) VALUES ('kat-inet-waise', 'kat-inet-weg', 'Waise', '')")
        Try
            ProgramStart.Anstossen(Sub() Rufe(ProgramStart.Standardinstanz(Of frm_CDs)(), "btn_CDausInet_Click"))
            ' Waited for off the test's thread: a window thread that never comes back would hold the wait itself.
            Dim Bereit = System.Threading.Tasks.Task.Run(Function() ProgramStart.Warte(Function() ProgramStart.OffenesFormular(Of frm_CDInet)() IsNot Nothing AndAlso
                                                                           ProgramStart.Teil(Of DevComponents.DotNetBar.Controls.ComboTree)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "cbo_Kategorie").SelectedNode IsNot Nothing))
            Assert.True(Bereit.Wait(TimeSpan.FromSeconds(90)) AndAlso Bereit.Result, "the dialog did not get ready")
            ProgramStart.Im(Sub() ProgramStart.Teil(Of DevComponents.DotNetBar.ButtonX)(ProgramStart.OffenesFormular(Of frm_CDInet)(), "btn_Close").PerformClick())
        Finally
            Ausfuehren("DELETE FROM Kategorien WHERE KateID='kat-inet-waise'")
        End Try
    End Sub

End Class
