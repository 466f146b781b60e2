' Declares the enumerations that the XML serializer uses to turn fields of the Product Advertising
' API into fixed wire strings, and the delegates that receive the completion of each asynchronous
' service call. Each enum is marked as an anonymous XML type in the service's schema namespace.
' Its members are written by their own name, or by the text in an XmlEnum attribute where that
' text cannot be a Visual Basic identifier. Each delegate takes the sender and an arguments object
' named after its operation. A method of that shape is attached to the matching completion event
' and reads the outcome from the arguments. Option Strict Off leaves late binding and implicit
' narrowing conversions allowed throughout.
Option Strict Off
Option Explicit On

Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace AmazonProductAdvtApi
    
    ''' <summary>
    ''' Underlying values follow declaration order from 0, so G is 0, and G is also what an
    ''' unassigned field of this type holds. Members without an XmlEnum attribute are written to XML
    ''' by their own name, so renaming G, R or Unrated changes the text sent to and accepted from
    ''' the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum AudienceRating
        
        G
        
        PG
        
        ''' <summary>
        ''' The wire text PG-13 contains a hyphen that no identifier may contain, so the attribute
        ''' maps PG13 onto it. Only the XML serializer applies this mapping; ToString and Enum.Parse
        ''' still see PG13.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("PG-13")>  _
        PG13
        
        R
        
        <System.Xml.Serialization.XmlEnumAttribute("NC-17")>  _
        NC17
        
        NR
        
        Unrated
        
        ''' <summary>
        ''' Ratings made only of digits cannot be identifiers, so Item6 to Item18 carry their text
        ''' in XmlEnum attributes. By position their values are 7 to 10, so CType(6, AudienceRating)
        ''' yields Unrated, and CType(12, AudienceRating) yields no defined member at all.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("6")>  _
        Item6
        
        <System.Xml.Serialization.XmlEnumAttribute("12")>  _
        Item12
        
        <System.Xml.Serialization.XmlEnumAttribute("16")>  _
        Item16
        
        <System.Xml.Serialization.XmlEnumAttribute("18")>  _
        Item18
        
        FamilyViewing
    End Enum
    
    ''' <summary>
    ''' Each completion delegate pairs the sender with an arguments object typed for its own
    ''' operation. A handler written for one operation's arguments therefore does not match another
    ''' operation's event without conversion.
    ''' </summary>
    Public Delegate Sub BrowseNodeLookupCompletedEventHandler(ByVal sender As Object, ByVal e As BrowseNodeLookupCompletedEventArgs)
    
    Public Delegate Sub CartAddCompletedEventHandler(ByVal sender As Object, ByVal e As CartAddCompletedEventArgs)
    
    Public Delegate Sub CartClearCompletedEventHandler(ByVal sender As Object, ByVal e As CartClearCompletedEventArgs)
    
    Public Delegate Sub CartCreateCompletedEventHandler(ByVal sender As Object, ByVal e As CartCreateCompletedEventArgs)
    
    Public Delegate Sub CartGetCompletedEventHandler(ByVal sender As Object, ByVal e As CartGetCompletedEventArgs)
    
    Public Delegate Sub CartModifyCompletedEventHandler(ByVal sender As Object, ByVal e As CartModifyCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum CartModifyRequestItemAction
        
        MoveToCart
        
        SaveForLater
    End Enum
    
    ''' <summary>
    ''' New is a keyword, so the member is declared as [New]. The brackets are not part of the name,
    ''' so it serializes and parses as New. All is 0, so an unset Condition field means All.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum Condition
        
        All
        
        [New]
        
        Used
        
        Collectible
        
        Refurbished
    End Enum
    
    Public Delegate Sub CustomerContentLookupCompletedEventHandler(ByVal sender As Object, ByVal e As CustomerContentLookupCompletedEventArgs)
    
    Public Delegate Sub CustomerContentSearchCompletedEventHandler(ByVal sender As Object, ByVal e As CustomerContentSearchCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum DeliveryMethod
        
        Ship
        
        ISPU
    End Enum
    
    Public Delegate Sub HelpCompletedEventHandler(ByVal sender As Object, ByVal e As HelpCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum HelpRequestHelpType
        
        Operation
        
        ResponseGroup
    End Enum
    
    Public Delegate Sub ItemLookupCompletedEventHandler(ByVal sender As Object, ByVal e As ItemLookupCompletedEventArgs)
    
    ''' <summary>
    ''' ASIN is 0 here but 2 in SellerListingLookupRequestIdType below, so converting between the
    ''' two by number maps ASIN to Exchange; convert by member name instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ItemLookupRequestIdType
        
        ASIN
        
        UPC
        
        SKU
        
        EAN
        
        ISBN
    End Enum
    
    Public Delegate Sub ItemSearchCompletedEventHandler(ByVal sender As Object, ByVal e As ItemSearchCompletedEventArgs)
    
    ''' <summary>
    ''' With a single member Available at 0, an unassigned field of this type already reads
    ''' Available. The enum alone therefore cannot express that no availability filter was chosen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ItemSearchRequestAvailability
        
        Available
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ListListType
        
        WishList
        
        WeddingRegistry
        
        BabyRegistry
        
        Listmania
    End Enum
    
    Public Delegate Sub ListLookupCompletedEventHandler(ByVal sender As Object, ByVal e As ListLookupCompletedEventArgs)
    
    ''' <summary>
    ''' Member order differs from ListListType: WeddingRegistry is 1 there, but Listmania is 1 here.
    ''' A numeric cast therefore turns WeddingRegistry into Listmania, and BabyRegistry has no
    ''' member here at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ListLookupRequestListType
        
        WishList
        
        Listmania
        
        WeddingRegistry
    End Enum
    
    Public Delegate Sub ListSearchCompletedEventHandler(ByVal sender As Object, ByVal e As ListSearchCompletedEventArgs)
    
    ''' <summary>
    ''' These three members match ListListType at 0 to 2, but ListListType.Listmania is 3, which is
    ''' undefined here. The XML serializer rejects an undefined enum value when writing, so check a
    ''' cast result with Enum.IsDefined first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ListSearchRequestListType
        
        WishList
        
        WeddingRegistry
        
        BabyRegistry
    End Enum
    
    Public Delegate Sub MultiOperationCompletedEventHandler(ByVal sender As Object, ByVal e As MultiOperationCompletedEventArgs)
    
    ''' <summary>
    ''' Parents is 0, so an unassigned relationship field means Parents rather than no relationship.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum RelatedItemsRelationship
        
        Parents
        
        Children
    End Enum
    
    Public Delegate Sub SellerListingLookupCompletedEventHandler(ByVal sender As Object, ByVal e As SellerListingLookupCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum SellerListingLookupRequestIdType
        
        Exchange
        
        Listing
        
        ASIN
        
        SKU
    End Enum
    
    Public Delegate Sub SellerListingSearchCompletedEventHandler(ByVal sender As Object, ByVal e As SellerListingSearchCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum SellerListingSearchRequestOfferStatus
        
        Open
        
        Closed
    End Enum
    
    Public Delegate Sub SellerLookupCompletedEventHandler(ByVal sender As Object, ByVal e As SellerLookupCompletedEventArgs)
    
    Public Delegate Sub SimilarityLookupCompletedEventHandler(ByVal sender As Object, ByVal e As SimilarityLookupCompletedEventArgs)
    
    ''' <summary>
    ''' Intersection is 0 and is therefore the value of the field when it is left unassigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum SimilarityLookupRequestSimilarityType
        
        Intersection
        
        Random
    End Enum
    
    Public Delegate Sub TagLookupCompletedEventHandler(ByVal sender As Object, ByVal e As TagLookupCompletedEventArgs)
    
    ''' <summary>
    ''' Item is 0. The member names double as the wire text, since none carries an XmlEnum
    ''' attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum TagTagType
        
        Item
        
        ListmaniaList
        
        Guide
    End Enum
    
    ''' <summary>
    ''' The remaining delegates follow the same sender-and-arguments shape. Each arguments type is
    ''' named after its operation with CompletedEventArgs appended.
    ''' </summary>
    Public Delegate Sub TransactionLookupCompletedEventHandler(ByVal sender As Object, ByVal e As TransactionLookupCompletedEventArgs)
    
    Public Delegate Sub VehiclePartLookupCompletedEventHandler(ByVal sender As Object, ByVal e As VehiclePartLookupCompletedEventArgs)
    
    Public Delegate Sub VehiclePartSearchCompletedEventHandler(ByVal sender As Object, ByVal e As VehiclePartSearchCompletedEventArgs)
    
    Public Delegate Sub VehicleSearchCompletedEventHandler(ByVal sender As Object, ByVal e As VehicleSearchCompletedEventArgs)
    
End Namespace
