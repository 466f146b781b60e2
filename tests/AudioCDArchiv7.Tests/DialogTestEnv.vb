Imports System.IO
Imports System.Reflection
Imports AudioCDArchiv7

''' <summary>
''' What the dialog tests share: a folder of their own below the test run's folder, tagged music
''' files (ffmpeg makes the sound, TagLib writes the tags and the cover), queries on the archive
''' through the program's own database classes, and a click on a dialog's button.
''' </summary>
Public Module DialogTestEnv

    ''' <summary>A new empty folder below the test run's folder (no "\" at its end).</summary>
    Public Function Ordner(ByVal Name As String) As String
        ProgramStart.Hauptfenster()
        Dim o As String = ProgramStart.Wurzel.Replace("\", "/") & "dialogs/" & Name & "-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Directory.CreateDirectory(o)
        Return o
    End Function

    ''' <summary>A short MP3 (a tone, or clicks at Bpm beats a minute) with ID3 tags and, if asked, a front cover.</summary>
    Public Function Mp3(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String, ByVal Album As String, ByVal Spur As Integer,
                        Optional ByVal Sekunden As Integer = 3, Optional ByVal Bpm As Integer = 0, Optional ByVal MitBild As Boolean = False) As String
        Dim Pfad As String = Datei.Replace("\", "/")
        Directory.CreateDirectory(Path.GetDirectoryName(Pfad))
        Dim Quelle As String = If(Bpm > 0,
            String.Format(Globalization.CultureInfo.InvariantCulture, "aevalsrc=if(lt(mod(t\,{0})\,0.03)\,sin(2*PI*1000*t)\,0):s=44100:d={1}", 60.0 / Bpm, Sekunden),
            String.Format("sine=frequency={0}:duration={1}", 300 + 100 * Spur, Sekunden))
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-y -loglevel error -f lavfi -i """ & Quelle & """ -ac 2 -b:a 128k """ & Pfad & """") With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Using f As TagLib.File = TagLib.File.Create(Pfad)
            f.Tag.Performers = {Artist}
            f.Tag.Title = Titel
            f.Tag.Album = Album
            f.Tag.Track = CUInt(Spur)
            If MitBild Then
                Using b As New Bitmap(64, 64), ms As New MemoryStream
                    Using g As Graphics = Graphics.FromImage(b)
                        g.Clear(Color.SteelBlue)
                    End Using
                    b.Save(ms, Imaging.ImageFormat.Jpeg)
                    f.Tag.Pictures = {New TagLib.Picture(New TagLib.ByteVector(ms.ToArray())) With {.Type = TagLib.PictureType.FrontCover}}
                End Using
            End If
            f.Save()
        End Using
        Return Datei
    End Function

    ''' <summary>A connection of the program's own database classes to the archive.</summary>
    Private Function Verbindung() As Object
        ProgramStart.Hauptfenster()
        Dim v As Object = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbConnection"), WP_Module1.oConnConStr)
        v.Open()
        Return v
    End Function

    ''' <summary>All rows of a query on the archive.</summary>
    Public Function Zeilen(ByVal Sql As String) As List(Of Dictionary(Of String, Object))
        Dim Ergebnis As New List(Of Dictionary(Of String, Object))
        Dim v As Object = Verbindung()
        Try
            Dim r As Object = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbCommand"), Sql, v).ExecuteReader()
            While r.Read()
                Dim z As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                For i As Integer = 0 To r.FieldCount - 1
                    z(r.GetName(i)) = If(r.IsDBNull(i), Nothing, r.GetValue(i))
                Next
                Ergebnis.Add(z)
            End While
            r.Close()
        Finally
            v.Close()
        End Try
        Return Ergebnis
    End Function

    ''' <summary>The first value of a query on the archive (Nothing without a row).</summary>
    Public Function Wert(ByVal Sql As String) As Object
        Dim z = Zeilen(Sql)
        Return If(z.Count = 0, Nothing, z(0).Values.First)
    End Function

    Public Sub Ausfuehren(ByVal Sql As String)
        Dim v As Object = Verbindung()
        Try
            Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbCommand"), Sql, v).ExecuteNonQuery()
        Finally
            v.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The library is the open area and its first fill has ended; call it on the window's thread. The area's tmr_Load
    ''' hides the loading indicator before that fill, which shows a busy cursor (AppStarting, and the wait cursor while
    ''' it builds the library's info) and, while it pumps the windows' events, ignores a search or fills again over it:
    ''' a user waits until the cursor is back to normal.
    ''' </summary>
    Public Function BibliothekGeladen() As Boolean
        Dim Bib As frm_Bibliothek = ProgramStart.Standardinstanz(Of frm_Bibliothek)()
        Return WP_Module1.ActiveFormName = Bib.Name AndAlso Not ProgramStart.Teil(Of Control)(ProgramStart.Hauptfenster(), "Panel_LoadIndikator").Visible AndAlso
               WP_Module1.Loaded_Bibliothek AndAlso Bib.Cursor.Equals(Cursors.Default)
    End Function

    ''' <summary>A music file in the library as the program's scan stores it (every column set; constant test values).</summary>
    Public Sub Bibliothekseintrag(ByVal Datei As String, ByVal Artist As String, ByVal Titel As String, ByVal Album As String, ByVal Spur As Integer, ByVal FileID As String, Optional ByVal Bpm As Integer = 0)
        Ausfuehren("INSERT INTO Musik_Dateien (Source, FileType, FileSize, Duration, BitRate, Album, Artist, SortArtist, Title, Track, Jahr, Comment, Genre, Lyric, istFehlerhaft, WichtigeInfosFehlen, InfosFehlen, PlayCount, LastPlay, Rating, AddDate, RefreshDate, LyTmr1, LyTmr2, Quelle, BPM, FileID, Komponist, Dirigent, Orchester, CBV, Farbe) VALUES ('" &
                   Datei & "', 'mp3', 50000, 3000, 128, '" & Album & "', '" & Artist & "', '" & Artist & "', '" & Titel & "', " & Spur & ", 2001, '', 'Pop', '', 0, 0, 0, 0, 0, 0, 0, 0, 7000, 1, 0, " & Bpm & ", '" & FileID & "', '', '', '', 0, 0)")
    End Sub

    ''' <summary>An archived CD, written by the program's own archiving (frm_CDarchivieren.CDInsArchiv); Titel: (title, file) pairs.</summary>
    Public Function ArchivCD(ByVal Artist As String, ByVal Album As String, ByVal istMP3 As Boolean, ByVal CDDBID As String, ParamArray Titel() As String) As String
        Dim Typ As Type = GetType(frm_CDarchivieren).GetNestedType("ArchivTitel", BindingFlags.NonPublic)
        Dim Liste As Object = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(Typ))
        For i As Integer = 0 To Titel.Length - 2 Step 2
            ' A ValueType variable keeps the boxed structure itself (an Object variable would be given copies).
            Dim t As ValueType = CType(Activator.CreateInstance(Typ), ValueType)
            Typ.GetField("Titel").SetValue(t, Titel(i))
            Typ.GetField("Artist").SetValue(t, Artist)
            Typ.GetField("Notiz").SetValue(t, "")
            Typ.GetField("Datei").SetValue(t, Titel(i + 1))
            Typ.GetField("LaengeMS").SetValue(t, 60000.0)
            Liste.GetType().GetMethod("Add").Invoke(Liste, {t})
        Next
        Dim Archivieren As MethodInfo = GetType(frm_CDarchivieren).GetMethod("CDInsArchiv", BindingFlags.Static Or BindingFlags.NonPublic)
        Return ProgramStart.Im(Function() CStr(Archivieren.Invoke(Nothing, {CDDBID, istMP3, "", "KATEOHNE", Artist, Album, "", 0, "", Liste})))
    End Function

    ''' <summary>A Friend Shared member of a form class, called as the dialog itself calls it.</summary>
    Public Function Gemeinsam(ByVal Typ As Type, ByVal Name As String, ParamArray Args() As Object) As Object
        Return Typ.GetMethod(Name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Nothing, Args)
    End Function

    ''' <summary>An event handler of a form (they are Private), as its button calls it.</summary>
    Public Sub Rufe(ByVal Formular As Object, ByVal Handler As String)
        Formular.GetType().GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Formular, New Object() {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Answers the program's open question box (CustomMessagebox) through one of its buttons' handlers, e.g. "cmd_Yes_Click", as a user clicks it.</summary>
    Public Function Antworten(ByVal Handler As String) As Boolean
        Return ProgramStart.Warte(Function()
                                      Dim mb = ProgramStart.OffenesFormular(Of CustomMessagebox)()
                                      If mb Is Nothing Then Return False
                                      Rufe(mb, Handler)
                                      Return True
                                  End Function, 30)
    End Function

    ''' <summary>A control of a dialog by its name.</summary>
    Public Function Feld(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        Return CType(f.Controls.Find(Name, True)(0), T)
    End Function

    Public Sub Klick(ByVal f As Form, ByVal Knopf As String)
        Feld(Of Button)(f, Knopf).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Pumps the window's messages until the condition holds or the time is up (call it on the window's thread).</summary>
    Public Function Warten(ByVal Bedingung As Func(Of Boolean), ByVal Sekunden As Integer) As Boolean
        Dim Ende As Date = Now.AddSeconds(Sekunden)
        While Now < Ende
            Application.DoEvents()
            If Bedingung() Then Return True
            Threading.Thread.Sleep(20)
        End While
        Return Bedingung()
    End Function

End Module
