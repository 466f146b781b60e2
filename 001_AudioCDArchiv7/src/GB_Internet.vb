Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Net.Sockets
Imports System.Xml.Serialization

''' <summary>
''' Internet helpers, used through the global instance GB_Helper.GBInet: downloads, the connection
''' checks, link lookups, mail, the update service and the freedb text parser.
''' Addresses can be pointed elsewhere in the appSettings of the program's .config file:
''' "InternetCheckUrl" (what the connection checks contact; without it, the address of the
''' program's web service setting), "SmtpServer"/"SmtpPort" (replace the server a caller names),
''' "LinkServiceUrl" (a link ID is appended to it), "Link.&lt;ID&gt;" (the address of one link),
''' "FreedbUrl" and "LyricsUrl" (where the freedb and lyrics lookups go; see Dienstadresse).
''' </summary>
Public Class GB_Internet

    ''' <summary>
    ''' One search result of the CD search as it is cached in Cache\Search\CDsearch_&lt;ASIN&gt;.xml.
    ''' Track is 1-based: Track(0) is not used, so ReDim Track(n) holds n tracks.
    ''' </summary>
    <Serializable()>
    Public Class FreeDB_SearchResult
        Public Amazon_ASIN As String = ""
        Public DiscID As String = ""
        Public DiskAlbumName As String = ""
        Public DiskArtist As String = ""
        Public LargeImageUrl As String = ""
        Public FreedbGenre As String = ""
        Public Year As String = ""
        Public AllTrackTitles As String = ""
        Public EAN As String = ""
        Public MediaType As String = ""
        Public Publisher As String = ""
        Public NumberOfDiscs As String = ""
        Public TrackCount As Integer
        Public Track() As FreeDB_Track
    End Class

    ''' <summary>
    ''' One track of a FreeDB_SearchResult. Duration is in milliseconds.
    ''' </summary>
    <Serializable()>
    Public Structure FreeDB_Track
        Public Number As Integer
        Public Duration As Double
        Public Artist As String
        Public Title As String
    End Structure

#Region " Einstellungen "
    Private Function AppSetting(ByVal Name As String) As String
        Try
            ' Read from the program's .config itself: on Mono, ConfigurationManager.AppSettings turns to
            ' the web configuration once a web service proxy has been made.
            Dim Wert = System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings(Name)
            If Wert IsNot Nothing Then Return Trim(Wert.Value)
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>The base address of an Internet service: the appSetting Name, else Standard.</summary>
    Public Function Dienstadresse(ByVal Name As String, ByVal Standard As String) As String
        Dim Adresse As String = AppSetting(Name)
        Return If(Adresse = "", Standard, Adresse)
    End Function

    ''' <summary>
    ''' The address the connection checks contact: the appSetting InternetCheckUrl, else the
    ''' address of the program's web service. Nothing when neither is a valid address.
    ''' </summary>
    Private Function PruefAdresse() As Uri
        Dim Adresse As String = AppSetting("InternetCheckUrl")
        If Adresse = "" Then
            Try
                Adresse = My.MySettings.Default.Audio_CD_Archiv_v7_de_dordavia_services_Service
            Catch ex As Exception
            End Try
        End If
        Dim u As Uri = Nothing
        If Uri.TryCreate(Adresse, UriKind.Absolute, u) Then Return u
        Return Nothing
    End Function

    Private Function IstLoopback(ByVal Host As String) As Boolean
        If LCase(Host) = "localhost" Then Return True
        Dim ip As IPAddress = Nothing
        Return IPAddress.TryParse(Host.Trim("["c, "]"c), ip) AndAlso IPAddress.IsLoopback(ip)
    End Function
#End Region

#Region " Verbindung "
    ''' <summary>
    ''' A fast check: a network is up and the check address accepts a TCP connection within two
    ''' seconds. An address on this machine does not need a network adapter.
    ''' </summary>
    Public Function QuickCheck_Connected_to_Internet() As Boolean
        Dim u As Uri = PruefAdresse()
        If u Is Nothing Then Return False
        Try
            If Not IstLoopback(u.Host) AndAlso Not NetworkInformation.NetworkInterface.GetIsNetworkAvailable Then Return False
            Using tcp As New TcpClient
                Dim ar As IAsyncResult = tcp.BeginConnect(u.Host, u.Port, Nothing, Nothing)
                If Not ar.AsyncWaitHandle.WaitOne(2000) Then Return False
                tcp.EndConnect(ar)
                Return tcp.Connected
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A full check: the check address answers an HTTP request within five seconds. Any HTTP
    ''' answer counts, an error status too, because it shows that the way there is open.
    ''' </summary>
    Public Function isInternetConnected() As Boolean
        Dim u As Uri = PruefAdresse()
        If u Is Nothing Then Return False
        Try
            Dim req As HttpWebRequest = CType(WebRequest.Create(u), HttpWebRequest)
            req.Method = "HEAD"
            req.Timeout = 5000
            req.ReadWriteTimeout = 5000
            Using resp As WebResponse = req.GetResponse
            End Using
            Return True
        Catch ex As WebException
            If ex.Response IsNot Nothing Then
                ex.Response.Close()
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region " Downloads und Links "
    ''' <summary>
    ''' A WebClient whose requests give up after the given number of milliseconds.
    ''' </summary>
    Private Class ZeitWebClient
        Inherits WebClient
        Public TimeoutMS As Integer = 30000
        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Dim r As WebRequest = MyBase.GetWebRequest(address)
            If r IsNot Nothing Then r.Timeout = TimeoutMS
            Return r
        End Function
    End Class

    ''' <summary>
    ''' Downloads Adresse into Zieldatei (folder created when needed). True when the file arrived;
    ''' on an error a partly written file is removed and False returned.
    ''' </summary>
    Public Function HttpDownload(ByVal Adresse As String, ByVal Zieldatei As String, Optional ByVal Benutzer As String = "", Optional ByVal Kennwort As String = "", Optional ByVal DialogAnzeigen As Boolean = False, Optional ByVal TimeoutMS As Integer = 30000, Optional ByVal Ueberschreiben As Boolean = True) As Boolean
        Try
            Dim Ordner As String = Path.GetDirectoryName(Zieldatei)
            If Ordner <> "" AndAlso Not Directory.Exists(Ordner) Then Directory.CreateDirectory(Ordner)
            My.Computer.Network.DownloadFile(Adresse, Zieldatei, Benutzer, Kennwort, DialogAnzeigen, TimeoutMS, Ueberschreiben)
            Return File.Exists(Zieldatei)
        Catch ex As Exception
            Try
                If Ueberschreiben AndAlso File.Exists(Zieldatei) AndAlso New FileInfo(Zieldatei).Length = 0 Then File.Delete(Zieldatei)
            Catch ex2 As Exception
            End Try
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The text at Adresse, or "ERR" when it cannot be fetched. The text is decoded by the
    ''' charset the server names, else in the system's ANSI code page.
    ''' </summary>
    Public Function HttpDownloadString(ByVal Adresse As String, Optional ByVal Benutzer As String = "", Optional ByVal Kennwort As String = "", Optional ByVal DialogAnzeigen As Boolean = False, Optional ByVal TimeoutMS As Integer = 30000) As String
        Try
            Using wc As New ZeitWebClient
                wc.TimeoutMS = TimeoutMS
                wc.Encoding = System.Text.Encoding.Default
                If Benutzer <> "" Then wc.Credentials = New NetworkCredential(Benutzer, Kennwort)
                Return wc.DownloadString(Adresse)
            End Using
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' The address behind a link ID (order page, support pages). It comes from the appSetting
    ''' "Link.&lt;ID&gt;", else from "LinkServiceUrl" with the ID appended; "" when neither is set.
    ''' </summary>
    Public Function LinkDurchLinkID(ByVal LinkID As String) As String
        Dim Adresse As String = AppSetting("Link." & LinkID)
        If Adresse <> "" Then Return Adresse
        Dim Dienst As String = AppSetting("LinkServiceUrl")
        If Dienst <> "" Then Return Dienst & Uri.EscapeDataString(LinkID)
        Return ""
    End Function

    ''' <summary>
    ''' Starts the installed update service for this product (HKLM Software\DordaVia\UpdateService,
    ''' value Location). Without it, a manual call says that the update service is not installed.
    ''' </summary>
    Public Sub LiveUpdate(Optional ByVal Manuell As Boolean = False)
        Dim Ordner As String = ""
        Try
            Ordner = GB_Helper.GBReg.ReadString(GB_Helper.HKey.HKLM, "Software\DordaVia\UpdateService", "Location", "")
        Catch ex As Exception
        End Try
        If Ordner <> "" AndAlso Not (Ordner.EndsWith("\") Or Ordner.EndsWith("/")) Then Ordner &= "\"
        Dim Programm As String = Ordner & "UpdateService.exe"
        If Ordner <> "" AndAlso File.Exists(Programm) Then
            Try
                Process.Start(Programm, GB_Helper.Product.GUID & If(Manuell, " /manual", ""))
                Exit Sub
            Catch ex As Exception
            End Try
        End If
        If Manuell Then
            If WP_Module1.LangString = "de" Then
                MsgBox("Der Update-Service ist auf diesem Computer nicht installiert.", MsgBoxStyle.Information, GB_Helper.Product.Name)
            Else
                MsgBox("The update service is not installed on this computer.", MsgBoxStyle.Information, GB_Helper.Product.Name)
            End If
        End If
    End Sub
#End Region

#Region " Mail "
    ''' <summary>
    ''' Sends a mail over SMTP. The server and port are taken from the appSettings SmtpServer and
    ''' SmtpPort when they are set, else from the arguments. CC, BCC and the attachment may be ""
    ''' (several addresses separated by ";"); TimeoutSekunden limits the whole send.
    ''' Errors are passed on to the caller.
    ''' </summary>
    Public Sub SendMail(ByVal Absender As String, ByVal Empfaenger As String, ByVal Benutzername As String, ByVal Kennwort As String,
                        ByVal Betreff As String, ByVal Text As String, ByVal CC As String, ByVal BCC As String, ByVal IstHTML As Boolean,
                        ByVal Anhang As String, ByVal SmtpServer As String, ByVal SmtpPort As Integer, ByVal AntwortAn As String,
                        ByVal TimeoutSekunden As Integer, ByVal SSL As Boolean)
        If AppSetting("SmtpServer") <> "" Then SmtpServer = AppSetting("SmtpServer")
        If Val(AppSetting("SmtpPort")) > 0 Then SmtpPort = CInt(Val(AppSetting("SmtpPort")))
        Using msg As New MailMessage
            msg.From = New MailAddress(Absender)
            For Each a As String In Split(Empfaenger, ";")
                If Trim(a) <> "" Then msg.To.Add(Trim(a))
            Next
            For Each a As String In Split(CC, ";")
                If Trim(a) <> "" Then msg.CC.Add(Trim(a))
            Next
            For Each a As String In Split(BCC, ";")
                If Trim(a) <> "" Then msg.Bcc.Add(Trim(a))
            Next
            If Trim(AntwortAn) <> "" Then msg.ReplyToList.Add(Trim(AntwortAn))
            msg.Subject = Betreff
            msg.Body = Text
            msg.IsBodyHtml = IstHTML
            If Anhang <> "" AndAlso File.Exists(Anhang) Then msg.Attachments.Add(New Attachment(Anhang))
            Using smtp As New SmtpClient(SmtpServer, If(SmtpPort > 0, SmtpPort, 25))
                smtp.EnableSsl = SSL
                If TimeoutSekunden > 0 Then smtp.Timeout = TimeoutSekunden * 1000
                If Benutzername <> "" Then smtp.Credentials = New NetworkCredential(Benutzername, Kennwort)
                smtp.Send(msg)
            End Using
        End Using
    End Sub
#End Region

#Region " Bekannte Bands "
    ' Band names with "/" or "-" (AC/DC, A-Ha) are hidden behind these markers while a track text
    ' of the form "Artist - Title" or "Artist / Title" is split.
    Private Const MarkeSlash As String = "#GBSL#"
    Private Const MarkeMinus As String = "#GBMI#"

    ''' <summary>
    ''' Replaces the "/" and "-" inside the known band names of KnownArtists (Slash and Minus
    ''' lists, any case) by markers, so that splitting the text at "/" or "-" leaves them whole.
    ''' BekannteBandsRestore turns the markers back.
    ''' </summary>
    Public Function BekannteBandsSSersetzen(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Text = Ersetze(Text, WP_Module1.KnownArtists.Slash.Artist, "/", MarkeSlash)
        Text = Ersetze(Text, WP_Module1.KnownArtists.Minus.Artist, "-", MarkeMinus)
        Return Text
    End Function

    Public Function BekannteBandsRestore(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return Replace(Replace(Text, MarkeSlash, "/"), MarkeMinus, "-")
    End Function

    Private Function Ersetze(ByVal Text As String, ByVal Bands As ArrayList, ByVal Zeichen As String, ByVal Marke As String) As String
        If Bands Is Nothing Then Return Text
        For Each o As Object In Bands
            Dim Band As String = CStr(o)
            If Band = "" OrElse InStr(Band, Zeichen) = 0 Then Continue For
            Dim p As Integer = InStr(1, Text, Band, CompareMethod.Text)
            Do While p > 0
                Dim Fund As String = Mid(Text, p, Len(Band))
                Dim Ersatz As String = Replace(Fund, Zeichen, Marke)
                Text = Left(Text, p - 1) & Ersatz & Mid(Text, p + Len(Band))
                p = InStr(p + Len(Ersatz), Text, Band, CompareMethod.Text)
            Loop
        Next
        Return Text
    End Function
#End Region

#Region " freedb "
    ''' <summary>
    ''' Reads a freedb entry (xmcd text) into GB_Helper.FreedbInfo: frame offsets, disc length,
    ''' revision and submitting program from the comment header; DISCID, DTITLE ("Artist / Album"),
    ''' DYEAR, DGENRE, TTITLEn ("Artist / Title" or "Title"), EXTD, EXTTn and PLAYORDER from the
    ''' data lines (a key that is repeated continues its value). TLength holds each track's length
    ''' as "m:ss", worked out from the offsets (75 frames a second). QueryString is the cddb query
    ''' for the disc. True when a disc ID and at least one track were found.
    ''' </summary>
    Public Function ParseFreedbStringToFreedbInfoStruct(ByVal Eintrag As String) As Boolean
        Dim q As New GB_Helper.FdbQ
        q.QuerySuccess = False
        Dim Offsets As New List(Of Long)
        Dim Werte As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim ImOffsetBlock As Boolean = False
        If Eintrag Is Nothing Then Eintrag = ""

        For Each Roh As String In Split(Replace(Replace(Eintrag, vbCrLf, vbLf), vbCr, vbLf), vbLf)
            Dim Zeile As String = Roh.TrimEnd
            If Zeile.StartsWith("#") Then
                Dim k As String = Trim(Mid(Zeile, 2))
                If LCase(k).StartsWith("track frame offsets") Then
                    ImOffsetBlock = True
                ElseIf ImOffsetBlock AndAlso k <> "" AndAlso IsNumeric(k) Then
                    Offsets.Add(CLng(k))
                Else
                    ImOffsetBlock = False
                    If LCase(k).StartsWith("disc length:") Then
                        q.DiskLength = Val(Trim(Mid(k, 13)))
                    ElseIf LCase(k).StartsWith("revision:") Then
                        q.Revision = Val(Trim(Mid(k, 10)))
                    ElseIf LCase(k).StartsWith("submitted via:") Then
                        Dim Prog() As String = Split(Trim(Mid(k, 15)), " ")
                        q.Programmname = Prog(0)
                        If UBound(Prog) > 0 Then q.ProgrammVersion = Prog(1)
                    End If
                End If
                Continue For
            End If
            Dim p As Integer = InStr(Zeile, "=")
            If p < 2 Then Continue For
            Dim Schluessel As String = UCase(Trim(Left(Zeile, p - 1)))
            Dim Wert As String = Mid(Zeile, p + 1)
            If Werte.ContainsKey(Schluessel) Then Werte(Schluessel) &= Wert Else Werte(Schluessel) = Wert
        Next

        Dim DiscID As String = LeseWert(Werte, "DISCID")
        If InStr(DiscID, ",") > 0 Then DiscID = Left(DiscID, InStr(DiscID, ",") - 1)
        Dim n As Integer = 0
        Do While Werte.ContainsKey("TTITLE" & n)
            n += 1
        Loop
        If Offsets.Count > n Then n = Offsets.Count

        Dim Titel As String = LeseWert(Werte, "DTITLE")
        Dim t As Integer = InStr(Titel, " / ")
        If t > 0 Then
            q.DArtist = Trim(Left(Titel, t - 1)) : q.DAlbum = Trim(Mid(Titel, t + 3))
        Else
            q.DArtist = Trim(Titel) : q.DAlbum = Trim(Titel)
        End If
        q.DYear = Val(LeseWert(Werte, "DYEAR"))
        q.DGenre = Trim(LeseWert(Werte, "DGENRE"))
        q.DNote = Entschluesseln(LeseWert(Werte, "EXTD"))
        q.PlayOrder = Trim(LeseWert(Werte, "PLAYORDER"))
        q.Tracks = n
        q.FrameOffSets = String.Join(" ", Offsets.Select(Function(o) o.ToString).ToArray)

        If n > 0 Then
            ReDim q.TArtist(n - 1) : ReDim q.TTitle(n - 1) : ReDim q.TLength(n - 1) : ReDim q.TNote(n - 1)
            For i As Integer = 0 To n - 1
                Dim tt As String = LeseWert(Werte, "TTITLE" & i)
                Dim s As Integer = InStr(tt, " / ")
                If s > 0 Then
                    q.TArtist(i) = Trim(Left(tt, s - 1)) : q.TTitle(i) = Trim(Mid(tt, s + 3))
                Else
                    q.TArtist(i) = q.DArtist : q.TTitle(i) = Trim(tt)
                End If
                q.TNote(i) = Entschluesseln(LeseWert(Werte, "EXTT" & i))
                Dim Sekunden As Long = -1
                If i < Offsets.Count - 1 Then
                    Sekunden = (Offsets(i + 1) - Offsets(i)) \ 75
                ElseIf i = Offsets.Count - 1 AndAlso q.DiskLength > 0 Then
                    Sekunden = CLng(q.DiskLength) - Offsets(i) \ 75
                End If
                q.TLength(i) = If(Sekunden >= 0, Format(Sekunden \ 60, "0") & ":" & Format(Sekunden Mod 60, "00"), "")
            Next
        End If

        q.QueryString = "cddb query " & LCase(DiscID) & " " & Format(n, "0")
        If Offsets.Count > 0 Then q.QueryString &= " " & q.FrameOffSets
        q.QueryString &= " " & Format(q.DiskLength, "0")
        q.QuerySuccess = (DiscID <> "" AndAlso n > 0)
        GB_Helper.FreedbInfo = q
        Return q.QuerySuccess
    End Function

    Private Function LeseWert(ByVal Werte As Dictionary(Of String, String), ByVal Schluessel As String) As String
        Dim v As String = Nothing
        If Werte.TryGetValue(Schluessel, v) Then Return v
        Return ""
    End Function

    ''' <summary>
    ''' freedb writes line breaks, tabs and backslashes in values as \n, \t and \\.
    ''' </summary>
    Private Function Entschluesseln(ByVal Text As String) As String
        Return Replace(Replace(Replace(Replace(Text, "\\", ChrW(1)), "\n", vbCrLf), "\t", vbTab), ChrW(1), "\")
    End Function
#End Region

End Class
