' Stand-in for two Internet services the program reads over HTTP GET: the freedb CD database
' (GET /freedb/<genre>/<discid> answers the xmcd entry of that disc in that genre) and the lyrics
' wiki (GET /<Artist>:<Title>, blanks written as "_", answers a page whose lyric box holds the
' song's lines). It looks both up in its data folder: data/freedb/<genre>/<discid> (xmcd text
' files) and data/lyrics/<Artist> - <Title>.txt (artist and title matched without regard to case).
' A disc without an entry in the genre asked gets 200 with an empty body, as the program treats a
' short answer as "no entry" and stops at the first failed download; a song without lyrics gets
' 404 and a "Not found" page.
' Usage: FreedbServer.exe [prefix] [data folder]   (default http://127.0.0.1:8733/ and "data" beside the exe)
Imports System.IO
Imports System.Net
Imports System.Text

Module Program
    Dim DataFolder As String

    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8733/")
        DataFolder = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("freedb and lyrics stand-in listening on " & prefix & " (data: " & DataFolder & ")")
        Do
            Dim ctx = listener.GetContext()
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
                Try : ctx.Response.Abort() : Catch : End Try
            End Try
        Loop
    End Sub

    Sub Answer(ctx As HttpListenerContext)
        ' The path as the client sent it, decoded once (a ":" or "/" in a name arrives escaped).
        Dim raw As String = ctx.Request.RawUrl
        If raw.Contains("?") Then raw = raw.Substring(0, raw.IndexOf("?"c))
        Dim parts() As String = raw.TrimStart("/"c).Split("/"c)
        For i As Integer = 0 To parts.Length - 1
            parts(i) = Uri.UnescapeDataString(parts(i))
        Next
        Dim status As Integer = 200, type As String = "text/plain; charset=utf-8", body As String
        If parts.Length = 3 AndAlso parts(0) = "freedb" Then
            body = FreedbEntry(parts(1), parts(2))
        ElseIf parts.Length = 1 AndAlso parts(0).Contains(":") Then
            type = "text/html; charset=utf-8"
            Dim p As Integer = parts(0).IndexOf(":"c)
            Dim lines As String() = Lyrics(parts(0).Substring(0, p).Replace("_", " "), parts(0).Substring(p + 1).Replace("_", " "))
            If lines Is Nothing Then
                status = 404
                body = "<html><head><title>Not found</title></head><body><p>Not found</p></body></html>"
            Else
                ' The page is UTF-8; only the characters that would break the markup are escaped.
                Dim enc As New List(Of String)
                For Each l As String In lines
                    enc.Add(Markup(l))
                Next
                body = "<html><head><title>" & Markup(parts(0).Replace("_", " ")) & "</title></head><body>" &
                       "<div class='lyricbox'>" & String.Join("<br />", enc) & "<!-- lyrics end --></div></body></html>"
            End If
        Else
            status = 404
            body = "Not found"
        End If
        Console.WriteLine("GET " & ctx.Request.RawUrl & " -> " & status & ", " & body.Length & " characters")
        Dim bytes = Encoding.UTF8.GetBytes(body)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = type
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>The xmcd text of a disc in a genre, or "" when there is none.</summary>
    Function FreedbEntry(genre As String, discid As String) As String
        If Not IsName(genre) OrElse discid.Length <> 8 OrElse Not discid.All(Function(c) Uri.IsHexDigit(c)) Then Return ""
        Dim file As String = Path.Combine(DataFolder, "freedb", genre.ToLowerInvariant(), discid.ToLowerInvariant())
        If Not IO.File.Exists(file) Then Return ""
        ' xmcd lines end in LF.
        Return IO.File.ReadAllText(file, Encoding.UTF8).Replace(vbCrLf, vbLf)
    End Function

    ''' <summary>The lines of a song's lyrics, or Nothing when the data has none.</summary>
    Function Lyrics(artist As String, title As String) As String()
        Dim folder As String = Path.Combine(DataFolder, "lyrics")
        If Not Directory.Exists(folder) Then Return Nothing
        Dim wanted As String = Simple(artist) & " - " & Simple(title)
        For Each f As String In Directory.GetFiles(folder, "*.txt")
            If String.Equals(Simple(Path.GetFileNameWithoutExtension(f)), wanted, StringComparison.OrdinalIgnoreCase) Then
                Return IO.File.ReadAllText(f, Encoding.UTF8).Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>A name with its blanks trimmed and runs of blanks made one.</summary>
    Function Simple(s As String) As String
        Return String.Join(" ", s.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    Function Markup(s As String) As String
        Return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
    End Function

    Function IsName(s As String) As Boolean
        Return s <> "" AndAlso s.All(Function(c) Char.IsLetterOrDigit(c))
    End Function
End Module
