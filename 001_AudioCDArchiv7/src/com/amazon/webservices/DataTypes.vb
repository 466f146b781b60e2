' Data classes that the com.amazon.webservices proxy names in its other classes but does not
' declare. The program does not use this proxy; the classes carry the service's XML namespace and
' no members (an error only its code and message), so answers keep little more than the elements.
Imports System.Xml.Serialization

Namespace com.amazon.webservices

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class ErrorsError
        Public Property Code As String
        Public Property Message As String
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class ItemAttributes
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class ItemLink
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class Offers
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class OfferSummary
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class RelatedItems
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class CollectionsCollection
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>
    Public Class HTTPHeadersHeader
    End Class

End Namespace
