' Data classes that XmlSerializer maps to and from the service's SOAP messages for similarity
' lookup and the cart operations, plus completion-argument classes for the asynchronous calls.
' Each request envelope (SimilarityLookup, CartGet, CartAdd, CartCreate, CartModify, CartClear)
' carries the same five account and option strings, one Shared request object and an array of
' Request objects. Each response envelope pairs an OperationRequest with an array of results,
' either Items or Cart, and Cart in turn nests CartItems, SavedForLaterItems and five
' recommendation lists. The classes only hold values: they validate nothing and compute nothing,
' so any required field must be set by the caller before serialization. The completion classes
' wrap an object array whose first element is the typed response, read through Result after the
' base class has checked for an error or cancellation.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.amazon.webservices
    
    ''' <summary>
    ''' Request envelope for a similarity lookup. AnonymousType:=true tells XmlSerializer that this
    ''' type has no named schema type of its own, and the Namespace value qualifies every element it
    ''' writes and reads, so changing that string makes incoming elements from the service namespace
    ''' go unmatched. Serializable allows runtime serialization of the private fields.
    ''' DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SimilarityLookup
        
        ''' <summary>
        ''' Each String field here follows XmlSerializer's default for reference types: while it is
        ''' Nothing, the matching element is left out of the message, so unset optional values
        ''' simply do not appear.
        ''' </summary>
        Private marketplaceDomainField As String
        
        ''' <summary>
        ''' Written into the XML as plain element text with only normal XML escaping, so it is
        ''' visible to anything that logs or captures the serialized request.
        ''' </summary>
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        ''' <summary>
        ''' Validate and XMLEscaping are kept as free-form strings rather than Boolean or enum
        ''' types, so whatever text is assigned is sent unchanged and nothing here rejects
        ''' unexpected values.
        ''' </summary>
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' A single request object kept apart from the Request array. Nothing in this class copies
        ''' its values into the array entries, so any merging of the two happens wherever the
        ''' message is read.
        ''' </summary>
        Private sharedField As SimilarityLookupRequest
        
        ''' <summary>
        ''' May be Nothing; in that case no Request elements are written at all.
        ''' </summary>
        Private requestField() As SimilarityLookupRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The brackets escape the VB keyword Shared so it can serve as a property name;
        ''' XmlSerializer still uses the plain name Shared for the element.
        ''' </summary>
        Public Property [Shared]() As SimilarityLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElementAttribute on an array makes each entry a sibling Request element directly
        ''' under the parent, with no wrapping container. For example, an array of two requests
        ''' serializes as two consecutive Request elements, and reading three such elements back
        ''' yields a three-entry array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As SimilarityLookupRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to a similarity lookup, mapped in the same namespace as the request: the
    ''' OperationRequest block plus the result groups.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SimilarityLookupResponse
        
        Private operationRequestField As OperationRequest
        
        Private itemsField() As Items
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat array like SimilarityLookup.Request: every Items element in the reply becomes one
        ''' entry, kept in the order the elements appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Items")>  _
        Public Property Items() As Items()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request envelope for reading an existing cart; same layout as SimilarityLookup, with
    ''' CartGetRequest as the element type of both Shared and Request.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartGet
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' Standalone CartGetRequest, serialized as its own Shared element and never folded into
        ''' the Request array by this class.
        ''' </summary>
        Private sharedField As CartGetRequest
        
        Private requestField() As CartGetRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        Public Property [Shared]() As CartGetRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each CartGetRequest becomes its own Request element with no container, as in
        ''' SimilarityLookup.Request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CartGetRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to CartGet; the same OperationRequest plus Cart array shape is repeated in the add,
    ''' create, modify and clear responses, so code that reads a Cart can be shared across all five.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartGetResponse
        
        Private operationRequestField As OperationRequest
        
        Private cartField() As Cart
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated Cart elements are collected into this array in document order; a reply with two
        ''' Cart elements produces two entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cart")>  _
        Public Property Cart() As Cart()
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Snapshot of one cart as reported by the service. Every field is independent: no property
    ''' recomputes or cross-checks another, so the object reflects exactly what was deserialized or
    ''' assigned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Cart
        
        Private requestField As Request
        
        ''' <summary>
        ''' CartId, HMAC and URLEncodedHMAC are plain strings copied through unchanged; this class
        ''' neither generates nor checks them.
        ''' </summary>
        Private cartIdField As String
        
        Private hMACField As String
        
        ''' <summary>
        ''' Stored separately from HMAC; assigning one leaves the other as it was, so code that
        ''' changes one must set the other itself.
        ''' </summary>
        Private uRLEncodedHMACField As String
        
        Private purchaseURLField As String
        
        Private mobileCartURLField As String
        
        ''' <summary>
        ''' Taken as given from the reply. It is never derived from CartItems, so editing item
        ''' quantities locally leaves this value unchanged.
        ''' </summary>
        Private subTotalField As Price
        
        ''' <summary>
        ''' Single element rather than an array; the line items and their own subtotal live inside
        ''' this CartItems object.
        ''' </summary>
        Private cartItemsField As CartItems
        
        Private savedForLaterItemsField As SavedForLaterItems
        
        ''' <summary>
        ''' The five recommendation arrays below share one mapping pattern: a container element
        ''' named after the property holding one child element per entry.
        ''' </summary>
        Private similarProductsField() As SimilarProductsSimilarProduct
        
        Private topSellersField() As TopSellersTopSeller
        
        Private newReleasesField() As NewReleasesNewRelease
        
        Private similarViewedProductsField() As SimilarViewedProductsSimilarViewedProduct
        
        Private otherCategoriesSimilarProductsField() As OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct
        
        Public Property Request() As Request
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
        
        Public Property CartId() As String
            Get
                Return Me.cartIdField
            End Get
            Set
                Me.cartIdField = value
            End Set
        End Property
        
        Public Property HMAC() As String
            Get
                Return Me.hMACField
            End Get
            Set
                Me.hMACField = value
            End Set
        End Property
        
        Public Property URLEncodedHMAC() As String
            Get
                Return Me.uRLEncodedHMACField
            End Get
            Set
                Me.uRLEncodedHMACField = value
            End Set
        End Property
        
        Public Property PurchaseURL() As String
            Get
                Return Me.purchaseURLField
            End Get
            Set
                Me.purchaseURLField = value
            End Set
        End Property
        
        Public Property MobileCartURL() As String
            Get
                Return Me.mobileCartURLField
            End Get
            Set
                Me.mobileCartURLField = value
            End Set
        End Property
        
        Public Property SubTotal() As Price
            Get
                Return Me.subTotalField
            End Get
            Set
                Me.subTotalField = value
            End Set
        End Property
        
        Public Property CartItems() As CartItems
            Get
                Return Me.cartItemsField
            End Get
            Set
                Me.cartItemsField = value
            End Set
        End Property
        
        Public Property SavedForLaterItems() As SavedForLaterItems
            Get
                Return Me.savedForLaterItemsField
            End Get
            Set
                Me.savedForLaterItemsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlArrayItemAttribute makes this a wrapped list: a SimilarProducts container holding one
        ''' SimilarProduct element per entry. IsNullable:=false means a Nothing entry is skipped on
        ''' output rather than written as a nil element, so an array of three with one Nothing
        ''' serializes as two SimilarProduct elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("SimilarProduct", IsNullable:=false)>  _
        Public Property SimilarProducts() As SimilarProductsSimilarProduct()
            Get
                Return Me.similarProductsField
            End Get
            Set
                Me.similarProductsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same wrapped mapping: TopSellers container with TopSeller children, Nothing entries
        ''' skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("TopSeller", IsNullable:=false)>  _
        Public Property TopSellers() As TopSellersTopSeller()
            Get
                Return Me.topSellersField
            End Get
            Set
                Me.topSellersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' NewReleases container with one NewRelease element per entry; Nothing entries are not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("NewRelease", IsNullable:=false)>  _
        Public Property NewReleases() As NewReleasesNewRelease()
            Get
                Return Me.newReleasesField
            End Get
            Set
                Me.newReleasesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' SimilarViewedProducts container with SimilarViewedProduct children; its entries carry
        ''' only an ASIN and a Title.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("SimilarViewedProduct", IsNullable:=false)>  _
        Public Property SimilarViewedProducts() As SimilarViewedProductsSimilarViewedProduct()
            Get
                Return Me.similarViewedProductsField
            End Get
            Set
                Me.similarViewedProductsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the wrapped lists: OtherCategoriesSimilarProducts container with
        ''' OtherCategoriesSimilarProduct children, with the same rule that Nothing entries are not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("OtherCategoriesSimilarProduct", IsNullable:=false)>  _
        Public Property OtherCategoriesSimilarProducts() As OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct()
            Get
                Return Me.otherCategoriesSimilarProductsField
            End Get
            Set
                Me.otherCategoriesSimilarProductsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Active cart lines together with their own SubTotal, which is a separate value from
    ''' Cart.SubTotal even though both use Price.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartItems
        
        Private subTotalField As Price
        
        Private cartItemField() As CartItem
        
        Public Property SubTotal() As Price
            Get
                Return Me.subTotalField
            End Get
            Set
                Me.subTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat array: each CartItem element sits directly inside the CartItems element, one per
        ''' entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("CartItem")>  _
        Public Property CartItem() As CartItem()
            Get
                Return Me.cartItemField
            End Get
            Set
                Me.cartItemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as CartItems and reuses the CartItem type for its entries; only the element name
    ''' differs, so the same CartItem object is written as SavedForLaterItem here and as CartItem in
    ''' CartItems.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SavedForLaterItems
        
        Private subTotalField As Price
        
        Private savedForLaterItemField() As CartItem
        
        Public Property SubTotal() As Price
            Get
                Return Me.subTotalField
            End Get
            Set
                Me.subTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat array named SavedForLaterItem; moving an entry between this array and
        ''' CartItems.CartItem changes only which element name it is written under.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("SavedForLaterItem")>  _
        Public Property SavedForLaterItem() As CartItem()
            Get
                Return Me.savedForLaterItemField
            End Get
            Set
                Me.savedForLaterItemField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Minimal recommendation entry with two optional strings; either may be Nothing and is then
    ''' omitted from the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SimilarViewedProductsSimilarViewedProduct
        
        Private aSINField As String
        
        Private titleField As String
        
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Field-for-field identical to SimilarViewedProductsSimilarViewedProduct but a distinct type,
    ''' so entries of one list cannot be assigned into the other's array without conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct
        
        Private aSINField As String
        
        Private titleField As String
        
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
        
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request envelope for adding items to a cart; same five strings plus Shared and Request,
    ''' typed with CartAddRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartAdd
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' Standalone CartAddRequest written as the Shared element; its contents are independent of
        ''' the entries in Request.
        ''' </summary>
        Private sharedField As CartAddRequest
        
        Private requestField() As CartAddRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        Public Property [Shared]() As CartAddRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each CartAddRequest is written as its own Request element; leaving the array Nothing
        ''' sends an add with no Request entries.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CartAddRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to CartAdd, with the OperationRequest block and the resulting carts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartAddResponse
        
        Private operationRequestField As OperationRequest
        
        Private cartField() As Cart
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat Cart array in document order, read the same way as in CartGetResponse.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cart")>  _
        Public Property Cart() As Cart()
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request envelope for creating a cart; the layout matches CartAdd but the element type is
    ''' CartCreateRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartCreate
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' Single CartCreateRequest serialized under the element name Shared.
        ''' </summary>
        Private sharedField As CartCreateRequest
        
        Private requestField() As CartCreateRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        Public Property [Shared]() As CartCreateRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat array: each CartCreateRequest is one Request element, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CartCreateRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to CartCreate; the new cart or carts arrive in the Cart array, each with the CartId
    ''' and HMAC strings described on Cart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartCreateResponse
        
        Private operationRequestField As OperationRequest
        
        Private cartField() As Cart
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated Cart elements, collected in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cart")>  _
        Public Property Cart() As Cart()
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request envelope for changing an existing cart; same fields as the other cart envelopes,
    ''' typed with CartModifyRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartModify
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' One CartModifyRequest kept apart from the Request array and written as the Shared
        ''' element.
        ''' </summary>
        Private sharedField As CartModifyRequest
        
        Private requestField() As CartModifyRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        Public Property [Shared]() As CartModifyRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each CartModifyRequest entry becomes a sibling Request element with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CartModifyRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to CartModify, same OperationRequest plus Cart array shape as the other cart
    ''' responses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartModifyResponse
        
        Private operationRequestField As OperationRequest
        
        Private cartField() As Cart
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Carts in the order their Cart elements appear in the reply.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cart")>  _
        Public Property Cart() As Cart()
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request envelope for emptying a cart; the last of the six envelopes with identical layout,
    ''' typed with CartClearRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartClear
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
        ''' <summary>
        ''' Single CartClearRequest written as the Shared element.
        ''' </summary>
        Private sharedField As CartClearRequest
        
        Private requestField() As CartClearRequest
        
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        Public Property [Shared]() As CartClearRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat Request array; two entries produce two Request elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CartClearRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply to CartClear, same shape as the other cart responses.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartClearResponse
        
        Private operationRequestField As OperationRequest
        
        Private cartField() As Cart
        
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Cart array in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Cart")>  _
        Public Property Cart() As Cart()
            Get
                Return Me.cartField
            End Get
            Set
                Me.cartField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data handed to the handler of an asynchronous item search. The base
    ''' AsyncCompletedEventArgs keeps Error, Cancelled and UserState; this class adds only the raw
    ''' results array and a typed view of its first element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ItemSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Held as passed in; Result reads only index 0, and any further entries are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to code in the same assembly. The exception, cancelled
        ''' flag and user state go straight to the base class, which decides whether Result may be
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary runs first: if Error is set it throws a
        ''' TargetInvocationException wrapping that error, and if Cancelled is True it throws
        ''' InvalidOperationException. Only then is results(0) cast. For example, results =
        ''' {response} with no error returns that response; a Nothing element returns Nothing, a
        ''' Nothing or empty array throws on the index, and an element of another type throws
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As ItemSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ItemSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous item lookup; same structure as
    ''' ItemSearchCompletedEventArgs, with ItemLookupResponse as the result type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ItemLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws through the base class on error or cancellation, otherwise casts the first array
        ''' element to ItemLookupResponse.
        ''' </summary>
        Public ReadOnly Property Result() As ItemLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ItemLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous browse-node lookup, built and read like the item search
    ''' arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class BrowseNodeLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns results(0) as BrowseNodeLookupResponse, but only after the error and
        ''' cancellation check has passed.
        ''' </summary>
        Public ReadOnly Property Result() As BrowseNodeLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),BrowseNodeLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous similarity lookup; its Result is the
    ''' SimilarityLookupResponse defined above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SimilarityLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same check-then-cast sequence; reading Result on a cancelled call throws instead of
        ''' returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As SimilarityLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SimilarityLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous CartGet, carrying a CartGetResponse in slot 0 of the
    ''' results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CartGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Error and cancellation are checked before the cast, so a handler should test Error or
        ''' Cancelled first if it must not throw.
        ''' </summary>
        Public ReadOnly Property Result() As CartGetResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartGetResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous CartAdd.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CartAddCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Casts results(0) to CartAddResponse once the base-class check has passed.
        ''' </summary>
        Public ReadOnly Property Result() As CartAddResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartAddResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous CartCreate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CartCreateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Yields the CartCreateResponse, whose Cart array holds the created cart's identifiers.
        ''' </summary>
        Public ReadOnly Property Result() As CartCreateResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartCreateResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous CartModify.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CartModifyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same check-then-cast as the other Result properties, typed as CartModifyResponse.
        ''' </summary>
        Public ReadOnly Property Result() As CartModifyResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartModifyResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion data for an asynchronous CartClear, the last of the completion-argument classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CartClearCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on a recorded error or cancellation; otherwise returns the first results element
        ''' as CartClearResponse.
        ''' </summary>
        Public ReadOnly Property Result() As CartClearResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartClearResponse)
            End Get
        End Property
    End Class
End Namespace
