' Stand-in for Web Services Enhancements 3.0 (Microsoft.Web.Services3.Design): a policy is a list of
' assertions; each assertion may put filters into the way of the client's outgoing and incoming
' messages. MutualCertificate10Assertion signs the outgoing body with the client's X.509 certificate
' (XML signature in a WS-Security header); body encryption is not done here.
Imports System.Collections.ObjectModel
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml

Namespace Microsoft.Web.Services3.Design

    Public Class FilterCreationContext
    End Class

    Public MustInherit Class PolicyAssertion
        Public Overridable Function CreateClientOutputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        Public Overridable Function CreateClientInputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        Public Overridable Function CreateServiceInputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        Public Overridable Function CreateServiceOutputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function
    End Class

    Public Class Policy
        Public Sub New()
        End Sub

        Public Sub New(ByVal ParamArray assertions() As PolicyAssertion)
            If assertions IsNot Nothing Then
                For Each a As PolicyAssertion In assertions
                    Me.Assertions.Add(a)
                Next
            End If
        End Sub

        Public ReadOnly Property Assertions As New Collection(Of PolicyAssertion)
    End Class

    ''' <summary>Finds a certificate by subject in a certificate store.</summary>
    Public Class X509TokenProvider
        Public Sub New(ByVal location As StoreLocation, ByVal name As StoreName, ByVal subject As String)
            Me.StoreLocation = location
            Me.StoreName = name
            Me.Subject = subject
        End Sub

        Public ReadOnly Property StoreLocation As StoreLocation
        Public ReadOnly Property StoreName As StoreName
        Public ReadOnly Property Subject As String

        Friend Function GetCertificate() As X509Certificate2
            Dim store As New X509Store(StoreName, StoreLocation)
            store.Open(OpenFlags.ReadOnly)
            Try
                Dim found As X509Certificate2Collection = store.Certificates.Find(X509FindType.FindBySubjectName, Subject, False)
                If found.Count = 0 Then Throw New System.Security.SecurityException("No certificate with the subject '" & Subject & "' in the " & StoreLocation.ToString() & "\" & StoreName.ToString() & " store.")
                Return found(0)
            Finally
                store.Close()
            End Try
        End Function
    End Class

    Public Class MessageProtectionRequirements
        Public Property EncryptBody As Boolean = True
        Public Property SignBody As Boolean = True
    End Class

    Public Class ProtectionRequirements
        Public ReadOnly Property Request As New MessageProtectionRequirements()
        Public ReadOnly Property Response As New MessageProtectionRequirements()
    End Class

    Public Class MutualCertificate10Assertion
        Inherits PolicyAssertion

        Public Sub New()
        End Sub

        Public Property ClientX509TokenProvider As X509TokenProvider
        ''' <summary>
        ''' Stored but never read in this stub. Nothing is encrypted to the service and no response
        ''' is checked against its certificate, whereas WSE 3.0 uses the service's certificate for
        ''' both.
        ''' </summary>
        Public Property ServiceX509TokenProvider As X509TokenProvider
        Public ReadOnly Property Protection As New ProtectionRequirements()

        Public Overrides Function CreateClientOutputFilter(ByVal context As FilterCreationContext) As SoapFilter
            If Not Protection.Request.SignBody OrElse ClientX509TokenProvider Is Nothing Then Return Nothing
            Return New X509SigningFilter(ClientX509TokenProvider)
        End Function

        ''' <summary>
        ''' In this stub, responses pass through unchecked: the method returns Nothing whatever
        ''' Protection.Response asks for. In WSE 3.0, the client input filter of this assertion
        ''' verifies the service's signature on the response and decrypts its body.
        ''' </summary>
        Public Overrides Function CreateClientInputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function
    End Class

    ''' <summary>Signs the body with the certificate's private key: a wsse:Security header holding the
    ''' certificate as a binary security token and an XML signature over the body.</summary>
    Friend Class X509SigningFilter
        Inherits SoapFilter

        Private Const WsseNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd"
        Private Const WsuNs As String = "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-utility-1.0.xsd"
        Private ReadOnly mProvider As X509TokenProvider

        Public Sub New(ByVal provider As X509TokenProvider)
            mProvider = provider
        End Sub

        Private Class WsuSignedXml
            Inherits SignedXml

            Public Sub New(ByVal doc As XmlDocument)
                MyBase.New(doc)
            End Sub

            Public Overrides Function GetIdElement(ByVal doc As XmlDocument, ByVal id As String) As XmlElement
                For Each el As XmlElement In doc.GetElementsByTagName("*")
                    If el.GetAttribute("Id", WsuNs) = id Then Return el
                Next
                Return MyBase.GetIdElement(doc, id)
            End Function
        End Class

        Public Overrides Function ProcessMessage(ByVal envelope As SoapEnvelope) As SoapFilterResult
            Dim cert As X509Certificate2 = mProvider.GetCertificate()
            If Not cert.HasPrivateKey Then Throw New System.Security.SecurityException("The certificate '" & cert.Subject & "' has no private key to sign with.")
            Dim bodyId As String = "Id-" & Guid.NewGuid().ToString()
            Dim tokenId As String = "SecurityToken-" & Guid.NewGuid().ToString()
            Dim idAttr As XmlAttribute = envelope.CreateAttribute("wsu", "Id", WsuNs)
            idAttr.Value = bodyId
            envelope.Body.Attributes.Append(idAttr)

            Dim security As XmlElement = envelope.CreateElement("wsse", "Security", WsseNs)
            Dim token As XmlElement = envelope.CreateElement("wsse", "BinarySecurityToken", WsseNs)
            token.SetAttribute("ValueType", "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-x509-token-profile-1.0#X509v3")
            token.SetAttribute("EncodingType", "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-soap-message-security-1.0#Base64Binary")
            Dim tokenIdAttr As XmlAttribute = envelope.CreateAttribute("wsu", "Id", WsuNs)
            tokenIdAttr.Value = tokenId
            token.Attributes.Append(tokenIdAttr)
            token.InnerText = Convert.ToBase64String(cert.RawData)
            security.AppendChild(token)
            envelope.Header.AppendChild(security)

            Dim signed As New WsuSignedXml(envelope)
            signed.SigningKey = cert.PrivateKey
            signed.SignedInfo.CanonicalizationMethod = SignedXml.XmlDsigExcC14NTransformUrl
            Dim ref As New Reference("#" & bodyId)
            ref.AddTransform(New XmlDsigExcC14NTransform())
            signed.AddReference(ref)
            Dim keyInfo As New KeyInfo()
            Dim str As XmlElement = envelope.CreateElement("wsse", "SecurityTokenReference", WsseNs)
            Dim refEl As XmlElement = envelope.CreateElement("wsse", "Reference", WsseNs)
            refEl.SetAttribute("URI", "#" & tokenId)
            str.AppendChild(refEl)
            keyInfo.AddClause(New KeyInfoNode(str))
            signed.KeyInfo = keyInfo
            signed.ComputeSignature()
            security.AppendChild(envelope.ImportNode(signed.GetXml(), True))
            Return SoapFilterResult.Continue
        End Function
    End Class

End Namespace
