Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design

Namespace AmazonProductAdvtApi

    ''' <summary>
    ''' A WSE policy assertion that signs every outgoing request to the Product Advertising API the
    ''' way the service checks SOAP requests: the operation name (the last part of the SOAP action)
    ''' and a UTC timestamp are signed with HMAC-SHA256 under the secret key, and the access key,
    ''' the timestamp and the Base64 signature go into the SOAP header. Answers pass unchanged.
    ''' Callers set it with AWSECommerceService.SetPolicy(assertion.Policy()).
    ''' </summary>
    Public Class AmazonHmacAssertion
        Inherits PolicyAssertion

        Private Const AwsSecurityNs As String = "http://security.amazonaws.com/doc/2007-01-01/"
        Private ReadOnly AccessKeyId As String
        Private ReadOnly SecretKey As String

        Public Sub New(ByVal awsAccessKeyId As String, ByVal awsSecretKey As String)
            AccessKeyId = If(awsAccessKeyId, "")
            SecretKey = If(awsSecretKey, "")
        End Sub

        ''' <summary>
        ''' A policy that holds just this assertion.
        ''' </summary>
        Public Function Policy() As Policy
            Return New Policy(Me)
        End Function

        Public Overrides Function CreateClientOutputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return New SigningFilter(AccessKeyId, SecretKey)
        End Function

        Public Overrides Function CreateClientInputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        Public Overrides Function CreateServiceInputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        Public Overrides Function CreateServiceOutputFilter(ByVal context As FilterCreationContext) As SoapFilter
            Return Nothing
        End Function

        ''' <summary>
        ''' Adds AWSAccessKeyId, Timestamp and Signature to the header of a request.
        ''' </summary>
        Private Class SigningFilter
            Inherits SoapFilter

            Private ReadOnly AccessKeyId As String
            Private ReadOnly SecretKey As String

            Public Sub New(ByVal accessKeyId As String, ByVal secretKey As String)
                Me.AccessKeyId = accessKeyId
                Me.SecretKey = secretKey
            End Sub

            Public Overrides Function ProcessMessage(ByVal envelope As SoapEnvelope) As SoapFilterResult
                Dim Operation As String = ""
                For Each n As XmlNode In envelope.Header.ChildNodes
                    If n.LocalName = "Action" Then
                        Operation = Trim(n.InnerText)
                        Exit For
                    End If
                Next
                Operation = Mid(Operation, InStrRev(Operation, "/") + 1)
                Dim Timestamp As String = DateTime.UtcNow.ToString("yyyy-MM-dd\THH:mm:ss\Z", Globalization.CultureInfo.InvariantCulture)
                Dim Signature As String
                Using h As New HMACSHA256(Encoding.UTF8.GetBytes(SecretKey))
                    Signature = Convert.ToBase64String(h.ComputeHash(Encoding.UTF8.GetBytes(Operation & Timestamp)))
                End Using
                Kopfzeile(envelope, "AWSAccessKeyId", AccessKeyId)
                Kopfzeile(envelope, "Timestamp", Timestamp)
                Kopfzeile(envelope, "Signature", Signature)
                Return SoapFilterResult.Continue
            End Function

            Private Shared Sub Kopfzeile(ByVal envelope As SoapEnvelope, ByVal Name As String, ByVal Wert As String)
                Dim el As XmlElement = envelope.CreateElement("aws", Name, AwsSecurityNs)
                el.InnerText = Wert
                envelope.Header.AppendChild(el)
            End Sub
        End Class

    End Class

End Namespace
