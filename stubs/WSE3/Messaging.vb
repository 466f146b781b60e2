' Stand-in for Web Services Enhancements 3.0 (Microsoft.Web.Services3.Messaging): SoapClient sends a
' request object as a SOAP 1.1 message (WS-Addressing headers, the policy's output filters, e.g. a
' request signature) to Destination over HTTP and hands back the answer envelope; a SOAP fault comes
' back as System.Web.Services.Protocols.SoapException.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading.Tasks
Imports System.Web.Services.Protocols
Imports System.Xml
Imports Microsoft.Web.Services3.Design

Namespace Microsoft.Web.Services3.Messaging

    ''' <summary>The namespace of the service's messages.</summary>
    <AttributeUsage(AttributeTargets.Class, Inherited:=True)>
    Public NotInheritable Class SoapServiceAttribute
        Inherits Attribute

        Public Sub New()
        End Sub

        Public Sub New(ByVal targetNamespace As String)
            Me.TargetNamespace = targetNamespace
        End Sub

        Public Property TargetNamespace As String = ""
    End Class

    ''' <summary>The SOAP action of a client method.</summary>
    <AttributeUsage(AttributeTargets.Method)>
    Public NotInheritable Class SoapMethodAttribute
        Inherits Attribute

        Public Sub New(ByVal action As String)
            Me.Action = action
        End Sub

        Public Property Action As String
    End Class

    Public Class SoapClient

        Private Const WsaNs As String = "http://schemas.xmlsoap.org/ws/2004/08/addressing"
        Private mPolicy As Policy

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal destination As Uri)
            Me.Destination = destination
        End Sub

        Public Property Destination As Uri

        Public Sub SetPolicy(ByVal policy As Policy)
            mPolicy = policy
        End Sub

        ''' <summary>The SoapService attribute of the client class.</summary>
        Protected ReadOnly Property SoapServiceAttribute As Global.Microsoft.Web.Services3.Messaging.SoapServiceAttribute
            Get
                Dim a As Global.Microsoft.Web.Services3.Messaging.SoapServiceAttribute =
                    CType(Attribute.GetCustomAttribute(Me.GetType(), GetType(Global.Microsoft.Web.Services3.Messaging.SoapServiceAttribute), True), Global.Microsoft.Web.Services3.Messaging.SoapServiceAttribute)
                Return If(a, New Global.Microsoft.Web.Services3.Messaging.SoapServiceAttribute())
            End Get
        End Property

        Private Function ActionOf(ByVal methodName As String) As String
            For Each m As MethodInfo In Me.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If m.Name <> methodName Then Continue For
                Dim a As SoapMethodAttribute = CType(Attribute.GetCustomAttribute(m, GetType(SoapMethodAttribute)), SoapMethodAttribute)
                If a IsNot Nothing Then Return a.Action
            Next
            Throw New ArgumentException("No method '" & methodName & "' with a SoapMethod attribute on " & Me.GetType().Name & ".", "methodName")
        End Function

        Private Function RunFilters(ByVal envelope As SoapEnvelope, ByVal outgoing As Boolean) As Boolean
            If mPolicy Is Nothing Then Return True
            For Each a As PolicyAssertion In mPolicy.Assertions
                If a Is Nothing Then Continue For
                Dim f As SoapFilter = If(outgoing, a.CreateClientOutputFilter(New FilterCreationContext()), a.CreateClientInputFilter(New FilterCreationContext()))
                If f IsNot Nothing AndAlso f.ProcessMessage(envelope) = SoapFilterResult.Terminate Then Return False
            Next
            Return True
        End Function

        Protected Function SendRequestResponse(ByVal methodName As String, ByVal obj As Object) As SoapEnvelope
            If Destination Is Nothing Then Throw New InvalidOperationException("No Destination is set.")
            Dim action As String = ActionOf(methodName)
            Dim request As SoapEnvelope = TryCast(obj, SoapEnvelope)
            If request Is Nothing Then
                request = New SoapEnvelope()
                request.SetBodyObject(obj, SoapServiceAttribute.TargetNamespace)
            End If
            AddHeader(request, "Action", action)
            AddHeader(request, "MessageID", "urn:uuid:" & Guid.NewGuid().ToString())
            Dim replyTo As XmlElement = AddHeader(request, "ReplyTo", Nothing)
            Dim address As XmlElement = request.CreateElement("wsa", "Address", WsaNs)
            address.InnerText = "http://schemas.xmlsoap.org/ws/2004/08/addressing/role/anonymous"
            replyTo.AppendChild(address)
            AddHeader(request, "To", Destination.AbsoluteUri)
            If Not RunFilters(request, True) Then Return Nothing

            Dim http As HttpWebRequest = CType(WebRequest.Create(Destination), HttpWebRequest)
            http.Method = "POST"
            http.ContentType = "text/xml; charset=utf-8"
            http.Headers("SOAPAction") = """" & action & """"
            http.Timeout = 100000
            Dim body As Byte() = New System.Text.UTF8Encoding(False).GetBytes(request.OuterXml)
            http.ContentLength = body.Length
            Using s As Stream = http.GetRequestStream()
                s.Write(body, 0, body.Length)
            End Using
            Dim answer As HttpWebResponse
            Try
                answer = CType(http.GetResponse(), HttpWebResponse)
            Catch ex As WebException When ex.Response IsNot Nothing AndAlso CType(ex.Response, HttpWebResponse).StatusCode = HttpStatusCode.InternalServerError
                answer = CType(ex.Response, HttpWebResponse)   ' a SOAP fault comes with status 500
            End Try
            Dim response As New SoapEnvelope()
            Using answer
                Using rs As Stream = answer.GetResponseStream()
                    response.Load(rs)
                End Using
            End Using
            ThrowIfFault(response)
            If Not RunFilters(response, False) Then Return Nothing
            Return response
        End Function

        Private Function AddHeader(ByVal envelope As SoapEnvelope, ByVal name As String, ByVal value As String) As XmlElement
            Dim el As XmlElement = envelope.CreateElement("wsa", name, WsaNs)
            If value IsNot Nothing Then el.InnerText = value
            envelope.Header.AppendChild(el)
            Return el
        End Function

        Private Shared Sub ThrowIfFault(ByVal response As SoapEnvelope)
            If response.Body Is Nothing Then Throw New SoapException("The answer is no SOAP envelope.", SoapException.ClientFaultCode)
            For Each n As XmlNode In response.Body.ChildNodes
                If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = "Fault" AndAlso n.NamespaceURI = SoapEnvelope.SoapNs Then
                    Dim faultString As XmlNode = n.SelectSingleNode("*[local-name()='faultstring']")
                    Dim faultCode As XmlNode = n.SelectSingleNode("*[local-name()='faultcode']")
                    Dim faultActor As XmlNode = n.SelectSingleNode("*[local-name()='faultactor']")
                    Dim detail As XmlNode = n.SelectSingleNode("*[local-name()='detail']")
                    Dim code As XmlQualifiedName = SoapException.ServerFaultCode
                    If faultCode IsNot Nothing Then
                        Dim text As String = faultCode.InnerText.Trim()
                        Dim colon As Integer = text.IndexOf(":"c)
                        Dim ns As String = If(colon > 0, faultCode.GetNamespaceOfPrefix(text.Substring(0, colon)), "")
                        code = New XmlQualifiedName(text.Substring(colon + 1), ns)
                    End If
                    Throw New SoapException(If(faultString IsNot Nothing, faultString.InnerText, "SOAP fault"), code,
                                            If(faultActor IsNot Nothing, faultActor.InnerText, Nothing), detail)
                End If
            Next
        End Sub

        Protected Function BeginSendRequestResponse(ByVal methodName As String, ByVal obj As Object, ByVal callback As AsyncCallback, ByVal state As Object) As IAsyncResult
            Dim t As Task(Of SoapEnvelope) = Task.Factory.StartNew(Function(s As Object) SendRequestResponse(methodName, obj), state)
            If callback IsNot Nothing Then t.ContinueWith(Sub(done) callback(done))
            Return t
        End Function

        Protected Function EndSendRequestResponse(ByVal result As IAsyncResult) As SoapEnvelope
            Dim t As Task(Of SoapEnvelope) = CType(result, Task(Of SoapEnvelope))
            Try
                Return t.Result
            Catch ex As AggregateException When ex.InnerExceptions.Count = 1
                Throw ex.InnerException
            End Try
        End Function
    End Class

End Namespace
