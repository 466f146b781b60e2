' Stand-in for the maker's web services (SOAP 1.1, namespaces http://services.dordavia.de/ and DordaVia_Liveupdate_v2):
' a small local server that always refuses. Licence, activation and registration answer 0/False, the minimum-revision
' checks 0, getIP an empty text, one-way operations an empty response; anything else is a SOAP fault.
' Usage: DordaviaService.exe [prefix]   (default http://127.0.0.1:8731/, the address in the programs' .config files)
Imports System.Net
Imports System.Text
Imports System.Xml

Module Program
    Sub Main(args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8731/")
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Refusing service stand-in listening on " & prefix)
        Do
            Dim ctx = listener.GetContext()
            Try
                Answer(ctx)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>The answer to one operation, or Nothing for a fault.</summary>
    Function Refusal(op As String) As String
        Select Case True
            Case op = "getIP", op = "sendReport" : Return ""
            Case op.StartsWith("PD"), op.StartsWith("mindRev_") : Return "0"
            Case op = "ProduktRegistrierung" : Return "false"
            Case op = "gimme_DateTimeSerial" : Return Date.Now.ToOADate().ToString(Globalization.CultureInfo.InvariantCulture)
            Case Else : Return Nothing
        End Select
    End Function

    ReadOnly OneWay As String() = {"RepSigErr", "NtzStaAca7", "ReportMissingBinding"}

    Sub Answer(ctx As HttpListenerContext)
        Dim doc As New XmlDocument
        Using r As New IO.StreamReader(ctx.Request.InputStream)
            doc.LoadXml(r.ReadToEnd())
        End Using
        Dim body As XmlNode = doc.GetElementsByTagName("Body", "http://schemas.xmlsoap.org/soap/envelope/")(0)
        Dim req As XmlNode = body.FirstChild
        While req IsNot Nothing AndAlso req.NodeType <> XmlNodeType.Element
            req = req.NextSibling
        End While
        Dim op As String = req.LocalName, ns As String = req.NamespaceURI
        Dim result As String = Refusal(op)
        Dim inner As String
        If Array.IndexOf(OneWay, op) >= 0 Then
            inner = "<" & op & "Response xmlns=""" & ns & """ />"
        ElseIf result IsNot Nothing Then
            inner = "<" & op & "Response xmlns=""" & ns & """><" & op & "Result>" & Global.System.Security.SecurityElement.Escape(result) & "</" & op & "Result></" & op & "Response>"
        Else
            ctx.Response.StatusCode = 500
            inner = "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & op & " is refused</faultstring></soap:Fault>"
        End If
        Console.WriteLine(op & " -> " & If(result, If(ctx.Response.StatusCode = 500, "fault", "(empty)")))
        Dim bytes = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & inner & "</soap:Body></soap:Envelope>")
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub
End Module
