' Defines XML-serializable data classes for the transaction, seller-listing, tag and vehicle
' operations of the Amazon product advertising web service. XmlTypeAttribute binds every class to
' a single XML namespace. Each operation has the same shape: a request envelope
' (TransactionLookup, SellerListingSearch, SellerListingLookup, TagLookup, VehicleSearch) carries
' account settings, one Shared request and a Request array. A matching Response class carries an
' OperationRequest plus an array of result groups, which nest down to leaf records such as
' Transaction, SellerListing and VehicleTrim. Every class only holds fields behind plain
' properties, with no logic, validation or shared state, so XmlSerializer reads and writes them
' and callers need no call order beyond setting properties before serializing.
Imports Microsoft.Web.Services3
Imports System.Xml.Serialization
Imports Microsoft.Web.Services3.Messaging

Namespace AmazonProductAdvtApi

''' <summary>
''' Request envelope for a transaction lookup. XmlTypeAttribute puts its elements in the service
''' namespace, and AnonymousType:=True keeps the type from appearing as a named schema type.
''' Serializable allows runtime serialization, DebuggerStepThrough makes the debugger step over
''' these accessors, and DesignerCategory("code") opens the file in code view rather than a
''' designer. Every class below repeats this attribute set, so a namespace change has to be made on
''' each copy.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TransactionLookup
    Inherits Object

    ''' <summary>
    ''' Account and marketplace settings are plain strings with no checks. A string left as Nothing
    ''' is omitted from the serialized XML rather than written as an empty element.
    ''' </summary>
    Private marketplaceDomainField As String

    ''' <summary>
    ''' Copied into the XML exactly as assigned; the class neither trims nor validates it.
    ''' </summary>
    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    ''' <summary>
    ''' Validate and XMLEscaping are Strings, not Booleans, so whatever text is assigned is written
    ''' verbatim and no allowed values are enforced here.
    ''' </summary>
    Private validateField As String

    Private xMLEscapingField As String

    ''' <summary>
    ''' A single request object kept apart from the Request array. This class never copies it into
    ''' the array items, so any combining of shared and per-item settings happens outside it.
    ''' </summary>
    Private sharedField As TransactionLookupRequest

    ''' <summary>
    ''' Stays Nothing until assigned, and a Nothing array writes no Request elements at all.
    ''' </summary>
    Private requestField() As TransactionLookupRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal Value As String)
            Me.marketplaceDomainField = Value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal Value As String)
            Me.aWSAccessKeyIdField = Value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal Value As String)
            Me.subscriptionIdField = Value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal Value As String)
            Me.associateTagField = Value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal Value As String)
            Me.validateField = Value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal Value As String)
            Me.xMLEscapingField = Value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape Shared, which is a Visual Basic keyword, so the property can keep the
    ''' element name Shared while callers still write envelope.Shared.
    ''' </summary>
    Public Property [Shared]() As TransactionLookupRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal Value As TransactionLookupRequest)
            Me.sharedField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlElementAttribute on an array flattens it: each item becomes its own Request element
    ''' directly under the envelope, with no wrapping container. Two items give two sibling Request
    ''' elements, and an empty array gives none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As TransactionLookupRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As TransactionLookupRequest())
            Me.requestField = Value
        End Set
    End Property

End Class

''' <summary>
''' Response root for a transaction lookup. It holds an OperationRequest plus zero or more
''' Transactions groups, read from repeated sibling elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TransactionLookupResponse
    Inherits Object

    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' Stays Nothing when the XML has no Transactions element, so readers must test for Nothing
    ''' before iterating rather than expect an empty array.
    ''' </summary>
    Private transactionsField() As Transactions

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal Value As OperationRequest)
            Me.operationRequestField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("Transactions")> _
    Public Property Transactions() As Transactions()
        Get
            Return Me.transactionsField
        End Get
        Set(ByVal Value As Transactions())
            Me.transactionsField = Value
        End Set
    End Property

End Class

''' <summary>
''' One result group, holding the Request object it carries, two paging counts and the Transaction
''' records of that group.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class Transactions
    Inherits Object

    Private requestField As Request

    ''' <summary>
    ''' Counts arrive as text and are stored without conversion.
    ''' </summary>
    Private totalResultsField As String

    Private totalPagesField As String

    Private transactionField() As Transaction

    Public Property Request() As Request
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As Request)
            Me.requestField = Value
        End Set
    End Property

    ''' <summary>
    ''' DataType nonNegativeInteger maps the schema integer type onto a String, so the value stays
    ''' text, for example "25". Code that pages or compares must parse it first, and Integer.Parse
    ''' throws when the element was absent and the value is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalResults() As String
        Get
            Return Me.totalResultsField
        End Get
        Set(ByVal Value As String)
            Me.totalResultsField = Value
        End Set
    End Property

    ''' <summary>
    ''' Same text mapping as TotalResults. Nothing here keeps TotalPages consistent with
    ''' TotalResults or with the length of the Transaction array, which holds only the records
    ''' present in this response.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalPages() As String
        Get
            Return Me.totalPagesField
        End Get
        Set(ByVal Value As String)
            Me.totalPagesField = Value
        End Set
    End Property

    ''' <summary>
    ''' Flattened like the envelope's Request array: each Transaction element read becomes one
    ''' entry, and none leaves the property Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Transaction")> _
    Public Property Transaction() As Transaction()
        Get
            Return Me.transactionField
        End Get
        Set(ByVal Value As Transaction())
            Me.transactionField = Value
        End Set
    End Property

End Class

''' <summary>
''' Leaf record for one transaction. It holds identifier, seller and customer strings, a
''' TransactionTotals block, and two wrapped lists for items and shipments.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class Transaction
    Inherits Object

    ''' <summary>
    ''' Identifiers are opaque strings; none is parsed or checked for format.
    ''' </summary>
    Private transactionIdField As String

    Private sellerIdField As String

    Private conditionField As String

    ''' <summary>
    ''' TransactionDate and TransactionDateEpoch are both raw strings. Neither is converted to a
    ''' date here, and nothing checks that the two agree.
    ''' </summary>
    Private transactionDateField As String

    Private transactionDateEpochField As String

    Private sellerNameField As String

    ''' <summary>
    ''' PayingCustomerId and OrderingCustomerId are separate fields that can hold different values;
    ''' neither is derived from the other.
    ''' </summary>
    Private payingCustomerIdField As String

    Private orderingCustomerIdField As String

    ''' <summary>
    ''' Nothing when the XML carries no Totals element, so check before reading any amount.
    ''' </summary>
    Private totalsField As TransactionTotals

    ''' <summary>
    ''' Nothing when the TransactionItems wrapper is missing from the XML.
    ''' </summary>
    Private transactionItemsField() As TransactionItem

    Private shipmentsField() As TransactionShipment

    Public Property TransactionId() As String
        Get
            Return Me.transactionIdField
        End Get
        Set(ByVal Value As String)
            Me.transactionIdField = Value
        End Set
    End Property

    Public Property SellerId() As String
        Get
            Return Me.sellerIdField
        End Get
        Set(ByVal Value As String)
            Me.sellerIdField = Value
        End Set
    End Property

    Public Property Condition() As String
        Get
            Return Me.conditionField
        End Get
        Set(ByVal Value As String)
            Me.conditionField = Value
        End Set
    End Property

    Public Property TransactionDate() As String
        Get
            Return Me.transactionDateField
        End Get
        Set(ByVal Value As String)
            Me.transactionDateField = Value
        End Set
    End Property

    Public Property TransactionDateEpoch() As String
        Get
            Return Me.transactionDateEpochField
        End Get
        Set(ByVal Value As String)
            Me.transactionDateEpochField = Value
        End Set
    End Property

    Public Property SellerName() As String
        Get
            Return Me.sellerNameField
        End Get
        Set(ByVal Value As String)
            Me.sellerNameField = Value
        End Set
    End Property

    Public Property PayingCustomerId() As String
        Get
            Return Me.payingCustomerIdField
        End Get
        Set(ByVal Value As String)
            Me.payingCustomerIdField = Value
        End Set
    End Property

    Public Property OrderingCustomerId() As String
        Get
            Return Me.orderingCustomerIdField
        End Get
        Set(ByVal Value As String)
            Me.orderingCustomerIdField = Value
        End Set
    End Property

    Public Property Totals() As TransactionTotals
        Get
            Return Me.totalsField
        End Get
        Set(ByVal Value As TransactionTotals)
            Me.totalsField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItemAttribute makes this a wrapped list: one TransactionItems container element
    ''' holding a TransactionItem child per entry. IsNullable:=False means a Nothing entry is
    ''' skipped on write instead of being written as an xsi:nil element.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("TransactionItem", IsNullable:=False)> _
    Public Property TransactionItems() As TransactionItem()
        Get
            Return Me.transactionItemsField
        End Get
        Set(ByVal Value As TransactionItem())
            Me.transactionItemsField = Value
        End Set
    End Property

    ''' <summary>
    ''' Wrapped like TransactionItems, but the child element is named Shipment while the .NET type
    ''' is TransactionShipment. The attribute supplies that name, so the type can be renamed freely,
    ''' but the string here must match the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Shipment", IsNullable:=False)> _
    Public Property Shipments() As TransactionShipment()
        Get
            Return Me.shipmentsField
        End Get
        Set(ByVal Value As TransactionShipment())
            Me.shipmentsField = Value
        End Set
    End Property

End Class

''' <summary>
''' Groups five Price amounts for one transaction. Each is read independently, and the class never
''' computes Total or checks it against Subtotal, Tax, ShippingCharge or Promotion.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TransactionTotals
    Inherits Object

    ''' <summary>
    ''' Any of the five can be Nothing when its element is missing, so read each one separately.
    ''' </summary>
    Private totalField As Price

    Private subtotalField As Price

    Private taxField As Price

    Private shippingChargeField As Price

    Private promotionField As Price

    Public Property Total() As Price
        Get
            Return Me.totalField
        End Get
        Set(ByVal Value As Price)
            Me.totalField = Value
        End Set
    End Property

    Public Property Subtotal() As Price
        Get
            Return Me.subtotalField
        End Get
        Set(ByVal Value As Price)
            Me.subtotalField = Value
        End Set
    End Property

    Public Property Tax() As Price
        Get
            Return Me.taxField
        End Get
        Set(ByVal Value As Price)
            Me.taxField = Value
        End Set
    End Property

    Public Property ShippingCharge() As Price
        Get
            Return Me.shippingChargeField
        End Get
        Set(ByVal Value As Price)
            Me.shippingChargeField = Value
        End Set
    End Property

    Public Property Promotion() As Price
        Get
            Return Me.promotionField
        End Get
        Set(ByVal Value As Price)
            Me.promotionField = Value
        End Set
    End Property

End Class

''' <summary>
''' One shipment within a Transaction, read from a Shipment child of the Shipments wrapper. It lists
''' the item identifiers it covers and the packages that carry them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TransactionShipment
    Inherits Object

    Private conditionField As String

    Private deliveryMethodField As String

    ''' <summary>
    ''' Holds identifier strings, not objects, so relating a shipment to items is a string
    ''' comparison done by the caller.
    ''' </summary>
    Private shipmentItemsField() As String

    Private packagesField() As TransactionShipmentPackage

    Public Property Condition() As String
        Get
            Return Me.conditionField
        End Get
        Set(ByVal Value As String)
            Me.conditionField = Value
        End Set
    End Property

    Public Property DeliveryMethod() As String
        Get
            Return Me.deliveryMethodField
        End Get
        Set(ByVal Value As String)
            Me.deliveryMethodField = Value
        End Set
    End Property

    ''' <summary>
    ''' Read from a ShipmentItems wrapper whose children are named TransactionItemId. Two such
    ''' children holding A and B become the two-element array {"A", "B"}.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("TransactionItemId", IsNullable:=False)> _
    Public Property ShipmentItems() As String()
        Get
            Return Me.shipmentItemsField
        End Get
        Set(ByVal Value As String())
            Me.shipmentItemsField = Value
        End Set
    End Property

    ''' <summary>
    ''' Child elements are named Package and map to TransactionShipmentPackage; an entry that is
    ''' Nothing is skipped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Package", IsNullable:=False)> _
    Public Property Packages() As TransactionShipmentPackage()
        Get
            Return Me.packagesField
        End Get
        Set(ByVal Value As TransactionShipmentPackage())
            Me.packagesField = Value
        End Set
    End Property

End Class

''' <summary>
''' Tracking number and carrier name for one package, both kept as free text with no format checks.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TransactionShipmentPackage
    Inherits Object

    Private trackingNumberField As String

    Private carrierNameField As String

    Public Property TrackingNumber() As String
        Get
            Return Me.trackingNumberField
        End Get
        Set(ByVal Value As String)
            Me.trackingNumberField = Value
        End Set
    End Property

    Public Property CarrierName() As String
        Get
            Return Me.carrierNameField
        End Get
        Set(ByVal Value As String)
            Me.carrierNameField = Value
        End Set
    End Property

End Class

''' <summary>
''' Request envelope with the same settings, Shared member and flattened Request layout as
''' TransactionLookup, typed for seller listing searches. The five envelopes share no base class, so
''' each copy of these members is edited separately.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListingSearch
    Inherits Object

    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As SellerListingSearchRequest

    ''' <summary>
    ''' As in TransactionLookup, a Nothing array writes no Request elements.
    ''' </summary>
    Private requestField() As SellerListingSearchRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal Value As String)
            Me.marketplaceDomainField = Value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal Value As String)
            Me.aWSAccessKeyIdField = Value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal Value As String)
            Me.subscriptionIdField = Value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal Value As String)
            Me.associateTagField = Value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal Value As String)
            Me.validateField = Value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal Value As String)
            Me.xMLEscapingField = Value
        End Set
    End Property

    ''' <summary>
    ''' Escaped keyword, as in TransactionLookup.
    ''' </summary>
    Public Property [Shared]() As SellerListingSearchRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal Value As SellerListingSearchRequest)
            Me.sharedField = Value
        End Set
    End Property

    ''' <summary>
    ''' Flattened: each item is written as a sibling Request element with no container.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As SellerListingSearchRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As SellerListingSearchRequest())
            Me.requestField = Value
        End Set
    End Property

End Class

''' <summary>
''' Response root for a seller listing search. Its members match SellerListingLookupResponse, an
''' OperationRequest plus flattened SellerListings groups, so both responses yield the same
''' SellerListings type.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListingSearchResponse
    Inherits Object

    Private operationRequestField As OperationRequest

    Private sellerListingsField() As SellerListings

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal Value As OperationRequest)
            Me.operationRequestField = Value
        End Set
    End Property

    ''' <summary>
    ''' Each SellerListings element in the response becomes one array entry; when there are none,
    ''' the property stays Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SellerListings")> _
    Public Property SellerListings() As SellerListings()
        Get
            Return Me.sellerListingsField
        End Get
        Set(ByVal Value As SellerListings())
            Me.sellerListingsField = Value
        End Set
    End Property

End Class

''' <summary>
''' One group of listings with its own Request and paging counts, laid out like Transactions.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListings
    Inherits Object

    Private requestField As Request

    Private totalResultsField As String

    Private totalPagesField As String

    Private sellerListingField() As SellerListing

    Public Property Request() As Request
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As Request)
            Me.requestField = Value
        End Set
    End Property

    ''' <summary>
    ''' Text under the nonNegativeInteger mapping, as in Transactions.TotalResults; parse it before
    ''' any arithmetic.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalResults() As String
        Get
            Return Me.totalResultsField
        End Get
        Set(ByVal Value As String)
            Me.totalResultsField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalPages() As String
        Get
            Return Me.totalPagesField
        End Get
        Set(ByVal Value As String)
            Me.totalPagesField = Value
        End Set
    End Property

    ''' <summary>
    ''' Flattened list of listing records. Its length is the number of records in this response, not
    ''' TotalResults.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SellerListing")> _
    Public Property SellerListing() As SellerListing()
        Get
            Return Me.sellerListingField
        End Get
        Set(ByVal Value As SellerListing())
            Me.sellerListingField = Value
        End Set
    End Property

End Class

''' <summary>
''' One listing record. Most values, including Quantity, StartDate and EndDate, are Strings. Only
''' the two shipping flags are Booleans, and both use the Specified pattern so an absent flag can be
''' told apart from False.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListing
    Inherits Object

    Private exchangeIdField As String

    Private listingIdField As String

    Private aSINField As String

    Private sKUField As String

    Private uPCField As String

    Private eANField As String

    ''' <summary>
    ''' Boolean fields default to False, so this value alone cannot show whether the element was
    ''' present.
    ''' </summary>
    Private willShipExpeditedField As Boolean

    ''' <summary>
    ''' Companion flag read and written by XmlSerializer through WillShipExpeditedSpecified.
    ''' </summary>
    Private willShipExpeditedFieldSpecified As Boolean

    Private willShipInternationalField As Boolean

    Private willShipInternationalFieldSpecified As Boolean

    Private titleField As String

    Private priceField As Price

    Private startDateField As String

    Private endDateField As String

    Private statusField As String

    ''' <summary>
    ''' Quantity has no DataType mapping, so any text is accepted as is. Parse it, for example "3"
    ''' to 3, before using it as a number.
    ''' </summary>
    Private quantityField As String

    Private conditionField As String

    Private subConditionField As String

    ''' <summary>
    ''' Nothing when the listing carries no Seller element.
    ''' </summary>
    Private sellerField As Seller

    Public Property ExchangeId() As String
        Get
            Return Me.exchangeIdField
        End Get
        Set(ByVal Value As String)
            Me.exchangeIdField = Value
        End Set
    End Property

    Public Property ListingId() As String
        Get
            Return Me.listingIdField
        End Get
        Set(ByVal Value As String)
            Me.listingIdField = Value
        End Set
    End Property

    Public Property ASIN() As String
        Get
            Return Me.aSINField
        End Get
        Set(ByVal Value As String)
            Me.aSINField = Value
        End Set
    End Property

    Public Property SKU() As String
        Get
            Return Me.sKUField
        End Get
        Set(ByVal Value As String)
            Me.sKUField = Value
        End Set
    End Property

    Public Property UPC() As String
        Get
            Return Me.uPCField
        End Get
        Set(ByVal Value As String)
            Me.uPCField = Value
        End Set
    End Property

    Public Property EAN() As String
        Get
            Return Me.eANField
        End Get
        Set(ByVal Value As String)
            Me.eANField = Value
        End Set
    End Property

    ''' <summary>
    ''' A value of False may mean the element said false or was missing; WillShipExpeditedSpecified
    ''' tells the two apart.
    ''' </summary>
    Public Property WillShipExpedited() As Boolean
        Get
            Return Me.willShipExpeditedField
        End Get
        Set(ByVal Value As Boolean)
            Me.willShipExpeditedField = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML, and XmlSerializer pairs it with WillShipExpedited
    ''' by name. On read it is set True when the element appears; on write the element is emitted
    ''' only while it is True. Setting WillShipExpedited to True but leaving this False writes
    ''' nothing. Reading a false element gives False with this flag True, while a missing element
    ''' leaves both False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property WillShipExpeditedSpecified() As Boolean
        Get
            Return Me.willShipExpeditedFieldSpecified
        End Get
        Set(ByVal Value As Boolean)
            Me.willShipExpeditedFieldSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Specified rule as WillShipExpedited, paired with
    ''' WillShipInternationalSpecified.
    ''' </summary>
    Public Property WillShipInternational() As Boolean
        Get
            Return Me.willShipInternationalField
        End Get
        Set(ByVal Value As Boolean)
            Me.willShipInternationalField = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set True alongside WillShipInternational for the value to be serialized. After a
    ''' read it shows whether the element was present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property WillShipInternationalSpecified() As Boolean
        Get
            Return Me.willShipInternationalFieldSpecified
        End Get
        Set(ByVal Value As Boolean)
            Me.willShipInternationalFieldSpecified = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return Me.titleField
        End Get
        Set(ByVal Value As String)
            Me.titleField = Value
        End Set
    End Property

    ''' <summary>
    ''' The property and its type share the name Price. A listing without a Price element leaves it
    ''' Nothing.
    ''' </summary>
    Public Property Price() As Price
        Get
            Return Me.priceField
        End Get
        Set(ByVal Value As Price)
            Me.priceField = Value
        End Set
    End Property

    ''' <summary>
    ''' StartDate and EndDate are unparsed text, so convert them with a date parser before comparing
    ''' or sorting.
    ''' </summary>
    Public Property StartDate() As String
        Get
            Return Me.startDateField
        End Get
        Set(ByVal Value As String)
            Me.startDateField = Value
        End Set
    End Property

    Public Property EndDate() As String
        Get
            Return Me.endDateField
        End Get
        Set(ByVal Value As String)
            Me.endDateField = Value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return Me.statusField
        End Get
        Set(ByVal Value As String)
            Me.statusField = Value
        End Set
    End Property

    ''' <summary>
    ''' String, not a number: "10" sorts before "9" as text, so parse before ordering by quantity.
    ''' </summary>
    Public Property Quantity() As String
        Get
            Return Me.quantityField
        End Get
        Set(ByVal Value As String)
            Me.quantityField = Value
        End Set
    End Property

    Public Property Condition() As String
        Get
            Return Me.conditionField
        End Get
        Set(ByVal Value As String)
            Me.conditionField = Value
        End Set
    End Property

    ''' <summary>
    ''' Condition and SubCondition are independent free-text fields, and this class does not check
    ''' that they form a valid pair.
    ''' </summary>
    Public Property SubCondition() As String
        Get
            Return Me.subConditionField
        End Get
        Set(ByVal Value As String)
            Me.subConditionField = Value
        End Set
    End Property

    Public Property Seller() As Seller
        Get
            Return Me.sellerField
        End Get
        Set(ByVal Value As Seller)
            Me.sellerField = Value
        End Set
    End Property

End Class

''' <summary>
''' Envelope for looking up specific seller listings. Its members match SellerListingSearch and
''' differ only in the request type held by Shared and Request.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListingLookup
    Inherits Object

    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As SellerListingLookupRequest

    Private requestField() As SellerListingLookupRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal Value As String)
            Me.marketplaceDomainField = Value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal Value As String)
            Me.aWSAccessKeyIdField = Value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal Value As String)
            Me.subscriptionIdField = Value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal Value As String)
            Me.associateTagField = Value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal Value As String)
            Me.validateField = Value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal Value As String)
            Me.xMLEscapingField = Value
        End Set
    End Property

    ''' <summary>
    ''' Escaped keyword holding one SellerListingLookupRequest, kept separate from the Request
    ''' array.
    ''' </summary>
    Public Property [Shared]() As SellerListingLookupRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal Value As SellerListingLookupRequest)
            Me.sharedField = Value
        End Set
    End Property

    ''' <summary>
    ''' Flattened into sibling Request elements; an empty or Nothing array writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As SellerListingLookupRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As SellerListingLookupRequest())
            Me.requestField = Value
        End Set
    End Property

End Class

''' <summary>
''' Response root for a seller listing lookup, with the same members as SellerListingSearchResponse.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class SellerListingLookupResponse
    Inherits Object

    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' Nothing when the response contains no SellerListings element.
    ''' </summary>
    Private sellerListingsField() As SellerListings

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal Value As OperationRequest)
            Me.operationRequestField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("SellerListings")> _
    Public Property SellerListings() As SellerListings()
        Get
            Return Me.sellerListingsField
        End Get
        Set(ByVal Value As SellerListings())
            Me.sellerListingsField = Value
        End Set
    End Property

End Class

''' <summary>
''' Request envelope for a tag lookup, repeating the settings, Shared and Request layout of the
''' other envelopes with TagLookupRequest items.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TagLookup
    Inherits Object

    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As TagLookupRequest

    Private requestField() As TagLookupRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal Value As String)
            Me.marketplaceDomainField = Value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal Value As String)
            Me.aWSAccessKeyIdField = Value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal Value As String)
            Me.subscriptionIdField = Value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal Value As String)
            Me.associateTagField = Value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal Value As String)
            Me.validateField = Value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal Value As String)
            Me.xMLEscapingField = Value
        End Set
    End Property

    ''' <summary>
    ''' Escaped keyword; holds one TagLookupRequest apart from the Request array.
    ''' </summary>
    Public Property [Shared]() As TagLookupRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal Value As TagLookupRequest)
            Me.sharedField = Value
        End Set
    End Property

    ''' <summary>
    ''' Each entry is written as a Request element directly under the envelope.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As TagLookupRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As TagLookupRequest())
            Me.requestField = Value
        End Set
    End Property

End Class

''' <summary>
''' Response root for a tag lookup; results arrive as repeated Tags elements beside the
''' OperationRequest.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class TagLookupResponse
    Inherits Object

    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' Stays Nothing when no Tags element is read, so test before iterating.
    ''' </summary>
    Private tagsField() As Tags

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal Value As OperationRequest)
            Me.operationRequestField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("Tags")> _
    Public Property Tags() As Tags()
        Get
            Return Me.tagsField
        End Get
        Set(ByVal Value As Tags())
            Me.tagsField = Value
        End Set
    End Property

End Class

''' <summary>
''' Request envelope for a vehicle search, with the same layout as the other envelopes and
''' VehicleSearchRequest items.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleSearch
    Inherits Object

    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As VehicleSearchRequest

    Private requestField() As VehicleSearchRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal Value As String)
            Me.marketplaceDomainField = Value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal Value As String)
            Me.aWSAccessKeyIdField = Value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal Value As String)
            Me.subscriptionIdField = Value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal Value As String)
            Me.associateTagField = Value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal Value As String)
            Me.validateField = Value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal Value As String)
            Me.xMLEscapingField = Value
        End Set
    End Property

    ''' <summary>
    ''' Escaped keyword; a single VehicleSearchRequest kept apart from the Request array.
    ''' </summary>
    Public Property [Shared]() As VehicleSearchRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal Value As VehicleSearchRequest)
            Me.sharedField = Value
        End Set
    End Property

    ''' <summary>
    ''' Flattened into sibling Request elements with no container.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As VehicleSearchRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As VehicleSearchRequest())
            Me.requestField = Value
        End Set
    End Property

End Class

''' <summary>
''' Root of the deepest tree here. VehicleYears groups contain VehicleYear entries, each year holds
''' wrapped VehicleMakes, each make holds wrapped VehicleModels, each model holds wrapped
''' VehicleTrims, and each trim holds one VehicleOptions object.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleSearchResponse
    Inherits Object

    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' Nothing when the response has no VehicleYears element; every lower level may be Nothing in
    ''' the same way.
    ''' </summary>
    Private vehicleYearsField() As VehicleYears

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal Value As OperationRequest)
            Me.operationRequestField = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("VehicleYears")> _
    Public Property VehicleYears() As VehicleYears()
        Get
            Return Me.vehicleYearsField
        End Get
        Set(ByVal Value As VehicleYears())
            Me.vehicleYearsField = Value
        End Set
    End Property

End Class

''' <summary>
''' Group of years with its own Request. Its VehicleYear entries are flattened, unlike the lower
''' levels, which use wrapper elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleYears
    Inherits Object

    Private requestField As Request

    Private vehicleYearField() As VehicleYear

    Public Property Request() As Request
        Get
            Return Me.requestField
        End Get
        Set(ByVal Value As Request)
            Me.requestField = Value
        End Set
    End Property

    ''' <summary>
    ''' A VehicleYears element with two VehicleYear children yields two entries with no intermediate
    ''' container element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("VehicleYear")> _
    Public Property VehicleYear() As VehicleYear()
        Get
            Return Me.vehicleYearField
        End Get
        Set(ByVal Value As VehicleYear())
            Me.vehicleYearField = Value
        End Set
    End Property

End Class

''' <summary>
''' One year entry holding its makes; IsValid is kept as text.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleYear
    Inherits Object

    Private yearField As String

    Private isValidField As String

    Private vehicleMakesField() As VehicleMake

    ''' <summary>
    ''' Year is text under the nonNegativeInteger mapping, so parse it before numeric comparison. As
    ''' strings, "10" sorts before "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property Year() As String
        Get
            Return Me.yearField
        End Get
        Set(ByVal Value As String)
            Me.yearField = Value
        End Set
    End Property

    ''' <summary>
    ''' IsValid is a String rather than a Boolean, so callers compare the text itself; a missing
    ''' element leaves Nothing.
    ''' </summary>
    Public Property IsValid() As String
        Get
            Return Me.isValidField
        End Get
        Set(ByVal Value As String)
            Me.isValidField = Value
        End Set
    End Property

    ''' <summary>
    ''' Wrapped list: the VehicleMake items sit inside a VehicleMakes container. A VehicleMake
    ''' placed directly under VehicleYear without that container is not read into this array.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleMake", IsNullable:=False)> _
    Public Property VehicleMakes() As VehicleMake()
        Get
            Return Me.vehicleMakesField
        End Get
        Set(ByVal Value As VehicleMake())
            Me.vehicleMakesField = Value
        End Set
    End Property

End Class

''' <summary>
''' One make within a year, identified by name and a numeric id held as text, with its models in a
''' wrapped list.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleMake
    Inherits Object

    Private makeNameField As String

    Private makeIdField As String

    Private isValidField As String

    Private vehicleModelsField() As VehicleModel

    Public Property MakeName() As String
        Get
            Return Me.makeNameField
        End Get
        Set(ByVal Value As String)
            Me.makeNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' Numeric id kept as text, so "07" and "7" differ as strings. Compare parsed numbers when
    ''' matching ids from different sources.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property MakeId() As String
        Get
            Return Me.makeIdField
        End Get
        Set(ByVal Value As String)
            Me.makeIdField = Value
        End Set
    End Property

    ''' <summary>
    ''' Text flag with no Boolean conversion, as on VehicleYear.
    ''' </summary>
    Public Property IsValid() As String
        Get
            Return Me.isValidField
        End Get
        Set(ByVal Value As String)
            Me.isValidField = Value
        End Set
    End Property

    ''' <summary>
    ''' Items are VehicleModel children of a VehicleModels wrapper; entries that are Nothing are
    ''' skipped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleModel", IsNullable:=False)> _
    Public Property VehicleModels() As VehicleModel()
        Get
            Return Me.vehicleModelsField
        End Get
        Set(ByVal Value As VehicleModel())
            Me.vehicleModelsField = Value
        End Set
    End Property

End Class

''' <summary>
''' One model within a make, with the same name, id, IsValid and wrapped-list layout one level down.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleModel
    Inherits Object

    Private modelNameField As String

    Private modelIdField As String

    Private isValidField As String

    Private vehicleTrimsField() As VehicleTrim

    Public Property ModelName() As String
        Get
            Return Me.modelNameField
        End Get
        Set(ByVal Value As String)
            Me.modelNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' Text under the nonNegativeInteger mapping; parse it before numeric use.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property ModelId() As String
        Get
            Return Me.modelIdField
        End Get
        Set(ByVal Value As String)
            Me.modelIdField = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as raw text, like the other IsValid fields.
    ''' </summary>
    Public Property IsValid() As String
        Get
            Return Me.isValidField
        End Get
        Set(ByVal Value As String)
            Me.isValidField = Value
        End Set
    End Property

    ''' <summary>
    ''' Wrapped list of VehicleTrim children inside a VehicleTrims container.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleTrim", IsNullable:=False)> _
    Public Property VehicleTrims() As VehicleTrim()
        Get
            Return Me.vehicleTrimsField
        End Get
        Set(ByVal Value As VehicleTrim())
            Me.vehicleTrimsField = Value
        End Set
    End Property

End Class

''' <summary>
''' Last list level of the vehicle tree. Its options are a single VehicleOptions object, not an
''' array.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
    Public Class VehicleTrim
    Inherits Object

    Private trimNameField As String

    Private trimIdField As String

    Private isValidField As String

    Private vehicleOptionsField As VehicleOptions

    Public Property TrimName() As String
        Get
            Return Me.trimNameField
        End Get
        Set(ByVal Value As String)
            Me.trimNameField = Value
        End Set
    End Property

    ''' <summary>
    ''' Trim id stored as text under the nonNegativeInteger mapping.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TrimId() As String
        Get
            Return Me.trimIdField
        End Get
        Set(ByVal Value As String)
            Me.trimIdField = Value
        End Set
    End Property

    ''' <summary>
    ''' Raw text flag; no conversion or allowed values are enforced here.
    ''' </summary>
    Public Property IsValid() As String
        Get
            Return Me.isValidField
        End Get
        Set(ByVal Value As String)
            Me.isValidField = Value
        End Set
    End Property

    ''' <summary>
    ''' A single child element, left Nothing when the trim carries no VehicleOptions element.
    ''' </summary>
    Public Property VehicleOptions() As VehicleOptions
        Get
            Return Me.vehicleOptionsField
        End Get
        Set(ByVal Value As VehicleOptions)
            Me.vehicleOptionsField = Value
        End Set
    End Property

End Class
End Namespace
