' Data classes of the Product Advertising API (2011-08-01) that the AmazonProductAdvtApi proxy and
' its callers use but that the proxy's files do not declare. They follow the same XML namespace
' and element names as the service's schema (the same types stand in com.amazon.webservices), with
' the members the program reads or sets; elements of an answer that have no member here are
' skipped by the XmlSerializer.
Imports System.Xml.Serialization

Namespace AmazonProductAdvtApi

    Friend Module AwsNamespace
        Public Const AwsNs As String = "http://webservices.amazon.com/AWSECommerceService/2011-08-01"
    End Module

    ''' <summary>
    ''' The body of an ItemSearch call: the account fields and one or more search requests.
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class ItemSearch
        Public Property MarketplaceDomain As String
        Public Property AWSAccessKeyId As String
        Public Property SubscriptionId As String
        Public Property AssociateTag As String
        Public Property XMLEscaping As String
        Public Property Validate As String
        Public Property [Shared] As ItemSearchRequest
        <XmlElement("Request")>
        Public Property Request As ItemSearchRequest()
    End Class

    ''' <summary>
    ''' One search: keywords or artist and title within a search index, one result page.
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class ItemSearchRequest
        Public Property Artist As String
        <XmlElement(DataType:="positiveInteger")>
        Public Property ItemPage As String
        Public Property Keywords As String
        <XmlElement("ResponseGroup")>
        Public Property ResponseGroup As String()
        Public Property SearchIndex As String
        Public Property Title As String
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class ItemSearchResponse
        Public Property OperationRequest As OperationRequest
        <XmlElement("Items")>
        Public Property Items As Items()
    End Class

    ''' <summary>
    ''' One lookup of items by their IDs (ASIN, EAN, ...). IdType is sent only when IdTypeSpecified is set.
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class ItemLookupRequest
        Public Property IdType As ItemLookupRequestIdType
        <XmlIgnore()>
        Public Property IdTypeSpecified As Boolean
        <XmlElement("ItemId")>
        Public Property ItemId As String()
        <XmlElement("ResponseGroup")>
        Public Property ResponseGroup As String()
        Public Property SearchIndex As String
    End Class

    ''' <summary>
    ''' One page of results; TotalResults and TotalPages count the whole search.
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class Items
        Public Property Request As Request
        <XmlElement(DataType:="nonNegativeInteger")>
        Public Property TotalResults As String
        <XmlElement(DataType:="nonNegativeInteger")>
        Public Property TotalPages As String
        <XmlElement("Item")>
        Public Property Item As Item()
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class Item
        Public Property ASIN As String
        Public Property DetailPageURL As String
        Public Property SmallImage As Image
        Public Property MediumImage As Image
        Public Property LargeImage As Image
        Public Property ItemAttributes As ItemAttributes
        <XmlArrayItem("Disc", IsNullable:=False)>
        Public Property Tracks As TracksDisc()
        Public Property BrowseNodes As BrowseNodes
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class ItemAttributes
        <XmlElement("Artist")>
        Public Property Artist As String()
        Public Property Binding As String
        Public Property EAN As String
        Public Property Genre As String
        <XmlElement(DataType:="nonNegativeInteger")>
        Public Property NumberOfDiscs As String
        Public Property Publisher As String
        Public Property ReleaseDate As String
        Public Property Title As String
    End Class

    ''' <summary>
    ''' One disc of an item: its tracks in order.
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class TracksDisc
        <XmlElement("Track")>
        Public Property Track As TracksDiscTrack()
        <XmlAttribute(DataType:="positiveInteger")>
        Public Property Number As String
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class TracksDiscTrack
        <XmlAttribute(DataType:="positiveInteger")>
        Public Property Number As String
        <XmlText()>
        Public Property Value As String
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class BrowseNodes
        <XmlElement("BrowseNode")>
        Public Property BrowseNode As BrowseNode()
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class BrowseNode
        Public Property BrowseNodeId As String
        Public Property Name As String
    End Class

    ''' <summary>
    ''' The echo of a request in an answer. IsValid is "True" or "False".
    ''' </summary>
    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class Request
        Public Property IsValid As String
    End Class

    ' The following appear in the proxy's signatures and answers, but the program reads nothing
    ' from them.

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class OperationRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class HelpResponse
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class Tags
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class Seller
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class TransactionItem
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class CustomerReviews
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class [Property]
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class TopSellersTopSeller
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class SimilarProductsSimilarProduct
    End Class

    <Serializable(), XmlType(AnonymousType:=True, [Namespace]:=AwsNs)>
    Public Class NewReleasesNewRelease
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CartAddRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CartClearRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CartCreateRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CartGetRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CartModifyRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CustomerContentLookupRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class CustomerContentSearchRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class ListLookupRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class ListSearchRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class SellerListingSearchRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class SimilarityLookupRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class TransactionLookupRequest
    End Class

    <Serializable(), XmlType(AnonymousType:=False, [Namespace]:=AwsNs)>
    Public Class BrowseNodeLookupRequest
    End Class

End Namespace
