' Stand-in for Web Services Enhancements 3.0 (Microsoft.Web.Services3): the SOAP envelope with its
' header and body (body objects through XmlSerializer), and the filter that policy assertions put
' into the way of a message.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Microsoft.Web.Services3

    Public Class SoapEnvelope
        Inherits XmlDocument

        Friend Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"

        Public Sub New()
            MyBase.New()
            PreserveWhitespace = False
            AppendChild(CreateXmlDeclaration("1.0", "utf-8", Nothing))
            Dim env As XmlElement = CreateElement("soap", "Envelope", SoapNs)
            env.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
            env.SetAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
            AppendChild(env)
            env.AppendChild(CreateElement("soap", "Header", SoapNs))
            env.AppendChild(CreateElement("soap", "Body", SoapNs))
        End Sub

        Public ReadOnly Property Envelope As XmlElement
            Get
                Return DocumentElement
            End Get
        End Property

        Public ReadOnly Property Header As XmlElement
            Get
                Return Child("Header")
            End Get
        End Property

        Public ReadOnly Property Body As XmlElement
            Get
                Return Child("Body")
            End Get
        End Property

        Private Function Child(ByVal localName As String) As XmlElement
            If DocumentElement Is Nothing Then Return Nothing
            For Each n As XmlNode In DocumentElement.ChildNodes
                If n.NodeType = XmlNodeType.Element AndAlso n.LocalName = localName Then Return CType(n, XmlElement)
            Next
            Return Nothing
        End Function

        ''' <summary>Puts the object into the body, serialized with the given default namespace.</summary>
        Public Sub SetBodyObject(ByVal obj As Object, ByVal ns As String)
            Dim b As XmlElement = Body
            b.RemoveAll()
            If obj Is Nothing Then Exit Sub
            Dim part As New XmlDocument()
            Dim nav As XPath.XPathNavigator = part.CreateNavigator()
            Using w As XmlWriter = nav.AppendChild()
                Dim names As New XmlSerializerNamespaces()
                names.Add("", ns)
                Dim ser As New XmlSerializer(obj.GetType(), ns)
                ser.Serialize(w, obj, names)
            End Using
            b.AppendChild(ImportNode(part.DocumentElement, True))
        End Sub

        ''' <summary>The body's first element read back as an object of the given type.</summary>
        Public Function GetBodyObject(ByVal type As Type, ByVal ns As String) As Object
            Dim b As XmlElement = Body
            If b Is Nothing Then Return Nothing
            For Each n As XmlNode In b.ChildNodes
                If n.NodeType = XmlNodeType.Element Then
                    Dim ser As New XmlSerializer(type, ns)
                    Using r As New XmlNodeReader(n)
                        Return ser.Deserialize(r)
                    End Using
                End If
            Next
            Return Nothing
        End Function
    End Class

    Public Enum SoapFilterResult
        [Continue] = 0
        Terminate = 1
    End Enum

    ''' <summary>Works on a message on its way out or in.</summary>
    Public MustInherit Class SoapFilter
        Public MustOverride Function ProcessMessage(ByVal envelope As SoapEnvelope) As SoapFilterResult
    End Class

End Namespace
