' Declares the XML-serializable data classes for the request envelopes and replies of
' customer-content, similarity, seller and cart operations of a product advertising web service,
' together with the customer, seller and cart records those replies hold. Every class keeps
' private fields behind pass-through properties, and only the attributes tell XmlSerializer the
' element names, the nesting and the target namespace. Each envelope pairs six account and option
' strings with one Shared request and a repeated Request array. Each reply pairs an
' OperationRequest with an array of results, and for all five cart operations those results nest
' down through Cart into CartItems and SavedForLaterItems. No member validates, copies or converts
' a value, so Nothing, empty text or malformed data pass straight through to the XML or back to
' the caller.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AmazonProductAdvtApi

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class Customer
    Inherits Object

    ''' <summary>
    ''' Customer holds one customer record. Every field begins as Nothing. When writing,
    ''' XmlSerializer leaves out the element of any member that is still Nothing, and when reading
    ''' it leaves the field Nothing if the element is absent, so callers must test each member
    ''' before use.
    ''' </summary>
    Private customerIdField As String

    Private nicknameField As String

    ''' <summary>
    ''' The birthday is kept as raw text with no date parsing or format check, so any string
    ''' round-trips unchanged; a caller that needs a date must convert it, for example with
    ''' DateTime.TryParse, and handle the failure case itself.
    ''' </summary>
    Private birthdayField As String

    Private wishListIdField As String

    ''' <summary>
    ''' Location maps to one nested CustomerLocation element; it is Nothing whenever that block is
    ''' missing, even when other customer fields are filled.
    ''' </summary>
    Private locationField As CustomerLocation

    ''' <summary>
    ''' Reviews form an array because the property below maps each entry to its own repeated
    ''' CustomerReviews element; with no such element the array stays Nothing rather than becoming
    ''' empty.
    ''' </summary>
    Private customerReviewsField() As CustomerReviews

    Private tagsField As Tags



    'Repräsentiert die Kunden-ID.

    Public Property CustomerId() As String

      Get

        ' The getter hands back the stored reference as is: there is no lazy default, so reading
        ' before anything was set or deserialized yields Nothing.
        Return Me.customerIdField

      End Get

      Set(ByVal value As String)

        ' The setter stores whatever it gets, with no trimming or length check. An empty string is
        ' written as an empty CustomerId element, while Nothing writes no element at all.
        Me.customerIdField = value

      End Set

    End Property



    'Repräsentiert den Nicknamen.

    Public Property Nickname() As String

      Get

        Return Me.nicknameField

      End Get

      Set(ByVal value As String)

        Me.nicknameField = value

      End Set

    End Property



    'Repräsentiert den Geburtstag.

    Public Property Birthday() As String

      Get

        Return Me.birthdayField

      End Get

      Set(ByVal value As String)

        Me.birthdayField = value

      End Set

    End Property



    'Repräsentiert die Id der Wunschliste.

    Public Property WishListId() As String

      Get

        Return Me.wishListIdField

      End Get

      Set(ByVal value As String)

        Me.wishListIdField = value

      End Set

    End Property



    'Listet Informationen zum Standort des Kunden auf.

    Public Property Location() As CustomerLocation

      Get

        Return Me.locationField

      End Get

      Set(ByVal value As CustomerLocation)

        Me.locationField = value

      End Set

    End Property



    'Listet die abgegebene Bewertung des Kunden auf.

    <System.Xml.Serialization.XmlElementAttribute("CustomerReviews")> _
    Public Property CustomerReviews() As CustomerReviews()

      Get

        ' Returns the array object itself, not a copy, so replacing an entry through the returned
        ' array changes this customer's reviews too.
        Return Me.customerReviewsField

      End Get

      Set(ByVal value As CustomerReviews())

        ' Value and value name the same parameter because Visual Basic ignores case. The reference
        ' is stored without copying: after CustomerReviews = arr, assigning arr(0) = other also
        ' makes CustomerReviews(0) return other.
        Me.customerReviewsField = Value

      End Set

    End Property



    'Liste der von einem Kunden für einen Artikel angegebenen Schlüsselwörter (Tags).

    Public Property Tags() As Tags

      Get

        ' Tags maps to one nested element, not an array; like Location it stays Nothing when the
        ' element is absent.
        Return Me.tagsField

      End Get

      Set(ByVal value As Tags)

        Me.tagsField = value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CustomerLocation
    Inherits Object

    ''' <summary>
    ''' CustomerLocation keeps four independent text parts. None is required, and nothing checks
    ''' that City, State and Country agree with each other or with UserDefinedLocation.
    ''' </summary>
    Private userDefinedLocationField As String

    Private cityField As String

    Private stateField As String

    Private countryField As String



    ''' <summary>
    ''' UserDefinedLocation is stored apart from City, State and Country; setting it does not fill
    ''' or clear the other three, and they do not fill it.
    ''' </summary>
    Public Property UserDefinedLocation() As String

      Get

        Return Me.userDefinedLocationField

      End Get

      Set(ByVal value As String)

        Me.userDefinedLocationField = value

      End Set

    End Property



    Public Property City() As String

      Get

        Return Me.cityField

      End Get

      Set(ByVal value As String)

        Me.cityField = value

      End Set

    End Property



    Public Property State() As String

      Get

        Return Me.stateField

      End Get

      Set(ByVal value As String)

        Me.stateField = value

      End Set

    End Property



    ''' <summary>
    ''' Country is plain text with no code list, so any value, including Nothing, is accepted and
    ''' serialized exactly as given.
    ''' </summary>
    Public Property Country() As String

      Get

        Return Me.countryField

      End Get

      Set(ByVal value As String)

        Me.countryField = value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CustomerContentLookup
    Inherits Object

    ''' <summary>
    ''' CustomerContentLookup is an outgoing envelope with six account and option strings, one
    ''' Shared request and a Request array. The same eight-member shape recurs in SimilarityLookup,
    ''' SellerLookup and every cart envelope below, each with its own request type. Every one of
    ''' these classes inherits only Object, so a change to the shape has to be repeated in each
    ''' class by hand.
    ''' </summary>
    Private marketplaceDomainField As String

    ''' <summary>
    ''' The access key id is held as plain text in memory; because the class carries
    ''' SerializableAttribute, binary serialization writes this field together with the others.
    ''' </summary>
    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    ''' <summary>
    ''' Validate is typed as String rather than Boolean, so the exact text set here is what gets
    ''' written; nothing limits it to a true or false form.
    ''' </summary>
    Private validateField As String

    ''' <summary>
    ''' XMLEscaping is likewise free text written verbatim; this class does not escape any of its
    ''' own members.
    ''' </summary>
    Private xMLEscapingField As String

    ''' <summary>
    ''' Shared holds a single request of the same type as the Request entries and is written as one
    ''' Shared element beside them; the two are independent, so setting one leaves the other
    ''' untouched.
    ''' </summary>
    Private sharedField As CustomerContentLookupRequest

    ''' <summary>
    ''' Request holds any number of requests: Nothing writes none, and a two-entry array writes two
    ''' Request elements.
    ''' </summary>
    Private requestField() As CustomerContentLookupRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    ''' <summary>
    ''' Shared is a Visual Basic keyword, hence the brackets; XmlSerializer takes the element name
    ''' from the property, so the element is still called Shared.
    ''' </summary>
    Public Property [Shared]() As CustomerContentLookupRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CustomerContentLookupRequest)

        Me.sharedField = value

      End Set

    End Property

    ''' <summary>
    ''' XmlElementAttribute on an array drops the wrapper element. Each entry is written as a
    ''' sibling Request element directly inside the envelope, and on reading each such sibling
    ''' becomes one array entry, in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CustomerContentLookupRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CustomerContentLookupRequest())

        ' Stores the caller's array reference, so an entry the caller replaces in that array later
        ' still shows up here at serialization time.
        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CustomerContentLookupResponse
    Inherits Object

    ''' <summary>
    ''' CustomerContentLookupResponse is a reply wrapper holding an OperationRequest element plus
    ''' one Customers entry per repeated Customers element. Both stay Nothing when the reply lacks
    ''' them.
    ''' </summary>
    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' Customers is an array because several Customers elements may sit side by side. Reading
    ''' Customers(0) throws NullReferenceException on Nothing and IndexOutOfRangeException on a
    ''' zero-length array, so test first.
    ''' </summary>
    Private customersField() As Customers

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    ''' <summary>
    ''' This uses the same flattening as Request in the envelopes: there is no wrapper element, and
    ''' each entry is one Customers element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Customers")> _
    Public Property Customers() As Customers()

      Get

        Return Me.customersField

      End Get

      Set(ByVal value As Customers())

        Me.customersField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SimilarityLookup
    Inherits Object

    ''' <summary>
    ''' SimilarityLookup repeats the envelope shape of CustomerContentLookup with
    ''' SimilarityLookupRequest as its request type; the notes there on credentials, Shared and the
    ''' flattened Request array apply here unchanged.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    ''' <summary>
    ''' Shared uses the same type as the Request entries, so one request object could be placed in
    ''' both. Because the properties store references, both places would then see any later change
    ''' to that object.
    ''' </summary>
    Private sharedField As SimilarityLookupRequest

    Private requestField() As SimilarityLookupRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As SimilarityLookupRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As SimilarityLookupRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As SimilarityLookupRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As SimilarityLookupRequest())

        ' As elsewhere, the array is stored by reference and written in its current order. Entries
        ' are not deduplicated, so the same request placed twice writes two identical Request
        ' elements.
        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SimilarityLookupResponse
    Inherits Object

    ''' <summary>
    ''' SimilarityLookupResponse carries its results as Items entries instead of customers or carts;
    ''' the wrapper does nothing with them beyond holding the array.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private itemsField() As Items

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    ''' <summary>
    ''' Each Items element becomes one array entry in document order; when no Items element is
    ''' present the property stays Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Items")> _
    Public Property Items() As Items()

      Get

        Return Me.itemsField

      End Get

      Set(ByVal value As Items())

        Me.itemsField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SellerLookup
    Inherits Object

    ''' <summary>
    ''' SellerLookup is the same eight-member envelope again, with SellerLookupRequest as the
    ''' request type.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As SellerLookupRequest

    ''' <summary>
    ''' A zero-length Request array and a Nothing array both write no Request element, so the two
    ''' cannot be told apart once serialized.
    ''' </summary>
    Private requestField() As SellerLookupRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As SellerLookupRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As SellerLookupRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As SellerLookupRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As SellerLookupRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SellerLookupResponse
    Inherits Object

    ''' <summary>
    ''' SellerLookupResponse wraps the Sellers result blocks; each block in turn holds the counts
    ''' and the Seller entries.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private sellersField() As Sellers

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Sellers")> _
    Public Property Sellers() As Sellers()

      Get

        Return Me.sellersField

      End Get

      Set(ByVal value As Sellers())

        Me.sellersField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class Sellers
    Inherits Object

    ''' <summary>
    ''' Sellers is one result block: the Request it belongs to, two counts kept as text, and the
    ''' Seller entries.
    ''' </summary>
    Private requestField As Request

    ''' <summary>
    ''' TotalResults holds digits as a String; the schema type names the XML data type but does not
    ''' turn the value into a number, so callers must parse it.
    ''' </summary>
    Private totalResultsField As String

    Private totalPagesField As String

    Private sellerField() As Seller

    Public Property Request() As Request

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As Request)

        Me.requestField = value

      End Set

    End Property

    ''' <summary>
    ''' DataType nonNegativeInteger keeps the value textual. If the element holds 137, TotalResults
    ''' is "137" and Integer.Parse gives 137. A value beyond Integer.MaxValue would make
    ''' Integer.Parse throw OverflowException, so large counts need Long.Parse or a range check.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalResults() As String

      Get

        Return Me.totalResultsField

      End Get

      Set(ByVal value As String)

        Me.totalResultsField = value

      End Set

    End Property

    ''' <summary>
    ''' TotalPages follows the same rule. This class never derives TotalPages from TotalResults or
    ''' checks that they agree; both are stored exactly as received.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")> _
    Public Property TotalPages() As String

      Get

        Return Me.totalPagesField

      End Get

      Set(ByVal value As String)

        Me.totalPagesField = value

      End Set

    End Property

    ''' <summary>
    ''' Each Seller element becomes one array entry; nothing ties the length of this array to
    ''' TotalResults, so the array length is not a total count.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Seller")> _
    Public Property Seller() As Seller()

      Get

        Return Me.sellerField

      End Get

      Set(ByVal value As Seller())

        Me.sellerField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartGet
    Inherits Object

    ''' <summary>
    ''' CartGet repeats the eight-member envelope, here with CartGetRequest as the type of both
    ''' Shared and the Request entries.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    ''' <summary>
    ''' Shared is written once as a Shared element and is never copied into the Request array or
    ''' merged with it by this class.
    ''' </summary>
    Private sharedField As CartGetRequest

    Private requestField() As CartGetRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As CartGetRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CartGetRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CartGetRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CartGetRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartGetResponse
    Inherits Object

    ''' <summary>
    ''' CartGetResponse, like the add, create, modify and clear replies below, pairs
    ''' OperationRequest with a Cart array. The five reply classes share no base type, so code that
    ''' reads their Cart arrays must be written per type or rely on late binding, which Option
    ''' Strict Off permits here.
    ''' </summary>
    Private operationRequestField As OperationRequest

    ''' <summary>
    ''' A reply may hold several Cart elements, each becoming one entry; check for Nothing and a
    ''' zero length before reading Cart(0).
    ''' </summary>
    Private cartField() As Cart

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Cart")> _
    Public Property Cart() As Cart()

      Get

        Return Me.cartField

      End Get

      Set(ByVal value As Cart())

        Me.cartField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
  System.SerializableAttribute(), _
  System.Diagnostics.DebuggerStepThroughAttribute(), _
  System.ComponentModel.DesignerCategoryAttribute("code"), _
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class Cart
    Inherits Object

    ''' <summary>
    ''' Cart is the cart record inside every cart reply: identifiers, the purchase link, a subtotal,
    ''' the current and saved items, and five arrays of related products. It does no arithmetic, so
    ''' SubTotal is never recomputed from the item lists and stays as received when CartItems
    ''' changes.
    ''' </summary>
    Private requestField As Request

    ''' <summary>
    ''' CartId is stored as received; this class does not check that it belongs with the HMAC values
    ''' beside it.
    ''' </summary>
    Private cartIdField As String

    ''' <summary>
    ''' HMAC and URLEncodedHMAC are two separate strings. Setting one never updates the other, and
    ''' no URL encoding or decoding happens in this class.
    ''' </summary>
    Private hMACField As String

    Private uRLEncodedHMACField As String

    ''' <summary>
    ''' PurchaseURL is a String, not a Uri, so it is neither parsed nor checked and may be Nothing.
    ''' </summary>
    Private purchaseURLField As String

    ''' <summary>
    ''' This SubTotal is a separate Price object from CartItems.SubTotal and
    ''' SavedForLaterItems.SubTotal; nothing relates the three.
    ''' </summary>
    Private subTotalField As Price

    ''' <summary>
    ''' Current items and saved-for-later items live in two separate containers, even though both
    ''' hold CartItem entries.
    ''' </summary>
    Private cartItemsField As CartItems

    Private savedForLaterItemsField As SavedForLaterItems

    ''' <summary>
    ''' The five related-product arrays below use wrapped XML lists, unlike the flattened Request
    ''' and Cart arrays; the attributes on their properties set the child element names.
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

      Set(ByVal value As Request)

        Me.requestField = value

      End Set

    End Property

    Public Property CartId() As String

      Get

        Return Me.cartIdField

      End Get

      Set(ByVal value As String)

        Me.cartIdField = value

      End Set

    End Property

    Public Property HMAC() As String

      Get

        Return Me.hMACField

      End Get

      Set(ByVal value As String)

        Me.hMACField = value

      End Set

    End Property

    Public Property URLEncodedHMAC() As String

      Get

        Return Me.uRLEncodedHMACField

      End Get

      Set(ByVal value As String)

        Me.uRLEncodedHMACField = value

      End Set

    End Property

    Public Property PurchaseURL() As String

      Get

        Return Me.purchaseURLField

      End Get

      Set(ByVal value As String)

        Me.purchaseURLField = value

      End Set

    End Property

    Public Property SubTotal() As Price

      Get

        Return Me.subTotalField

      End Get

      Set(ByVal value As Price)

        Me.subTotalField = value

      End Set

    End Property

    Public Property CartItems() As CartItems

      Get

        Return Me.cartItemsField

      End Get

      Set(ByVal value As CartItems)

        Me.cartItemsField = value

      End Set

    End Property

    Public Property SavedForLaterItems() As SavedForLaterItems

      Get

        Return Me.savedForLaterItemsField

      End Get

      Set(ByVal value As SavedForLaterItems)

        Me.savedForLaterItemsField = value

      End Set

    End Property

    ''' <summary>
    ''' XmlArrayItemAttribute keeps a wrapper: the array is written as one SimilarProducts element
    ''' with a SimilarProduct child per entry. IsNullable False makes the serializer skip Nothing
    ''' entries, so an array {a, Nothing, b} writes two children and reads back with length 2,
    ''' moving b from index 2 to index 1.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("SimilarProduct", IsNullable:=False)> _
    Public Property SimilarProducts() As SimilarProductsSimilarProduct()

      Get

        Return Me.similarProductsField

      End Get

      Set(ByVal value As SimilarProductsSimilarProduct())

        Me.similarProductsField = Value

      End Set

    End Property

    ''' <summary>
    ''' This uses the same wrapped layout, a TopSellers element with TopSeller children. A Nothing
    ''' array writes no wrapper at all, while an empty array writes an empty wrapper that reads back
    ''' as a zero-length array.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("TopSeller", IsNullable:=False)> _
    Public Property TopSellers() As TopSellersTopSeller()

      Get

        Return Me.topSellersField

      End Get

      Set(ByVal value As TopSellersTopSeller())

        Me.topSellersField = Value

      End Set

    End Property

    ''' <summary>
    ''' NewReleases follows the same wrapper-plus-children rule, with NewRelease as the child
    ''' element name.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("NewRelease", IsNullable:=False)> _
    Public Property NewReleases() As NewReleasesNewRelease()

      Get

        Return Me.newReleasesField

      End Get

      Set(ByVal value As NewReleasesNewRelease())

        Me.newReleasesField = Value

      End Set

    End Property

    ''' <summary>
    ''' Entries are SimilarViewedProductsSimilarViewedProduct objects, each with only an ASIN and a
    ''' Title, written as SimilarViewedProduct children.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("SimilarViewedProduct", IsNullable:=False)> _
    Public Property SimilarViewedProducts() As SimilarViewedProductsSimilarViewedProduct()

      Get

        Return Me.similarViewedProductsField

      End Get

      Set(ByVal value As SimilarViewedProductsSimilarViewedProduct())

        Me.similarViewedProductsField = Value

      End Set

    End Property

    ''' <summary>
    ''' OtherCategoriesSimilarProduct children fill this array the same way; skipped Nothing entries
    ''' shift later indexes as described for SimilarProducts.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("OtherCategoriesSimilarProduct", IsNullable:=False)> _
    Public Property OtherCategoriesSimilarProducts() As OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct()

      Get

        Return Me.otherCategoriesSimilarProductsField

      End Get

      Set(ByVal value As OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct())

        Me.otherCategoriesSimilarProductsField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartItems
    Inherits Object

    ''' <summary>
    ''' CartItems groups the items currently in the cart with their own SubTotal; that Price is
    ''' stored as received and is not summed from the entries.
    ''' </summary>
    Private subTotalField As Price

    Private cartItemField() As CartItem

    Public Property SubTotal() As Price

      Get

        Return Me.subTotalField

      End Get

      Set(ByVal value As Price)

        Me.subTotalField = value

      End Set

    End Property

    ''' <summary>
    ''' Each CartItem element sits directly under CartItems with no further wrapper, so the SubTotal
    ''' element and these entries are siblings.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CartItem")> _
    Public Property CartItem() As CartItem()

      Get

        Return Me.cartItemField

      End Get

      Set(ByVal value As CartItem())

        Me.cartItemField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SavedForLaterItems
    Inherits Object

    Private subTotalField As Price

    ''' <summary>
    ''' Saved items reuse the CartItem type, but the property below writes them under the element
    ''' name SavedForLaterItem. Moving an object between the two lists changes only the element name
    ''' it is written under.
    ''' </summary>
    Private savedForLaterItemField() As CartItem

    Public Property SubTotal() As Price

      Get

        Return Me.subTotalField

      End Get

      Set(ByVal value As Price)

        Me.subTotalField = value

      End Set

    End Property

    ''' <summary>
    ''' Flattened like CartItem: each entry becomes one SavedForLaterItem element beside SubTotal,
    ''' and the array stays Nothing when none are present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("SavedForLaterItem")> _
    Public Property SavedForLaterItem() As CartItem()

      Get

        Return Me.savedForLaterItemField

      End Get

      Set(ByVal value As CartItem())

        Me.savedForLaterItemField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class SimilarViewedProductsSimilarViewedProduct
    Inherits Object

    ''' <summary>
    ''' Item type of Cart.SimilarViewedProducts: an ASIN and a Title, both plain text and neither
    ''' checked.
    ''' </summary>
    Private aSINField As String

    Private titleField As String

    Public Property ASIN() As String

      Get

        Return Me.aSINField

      End Get

      Set(ByVal value As String)

        Me.aSINField = value

      End Set

    End Property

    Public Property Title() As String

      Get

        Return Me.titleField

      End Get

      Set(ByVal value As String)

        Me.titleField = value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class OtherCategoriesSimilarProductsOtherCategoriesSimilarProduct
    Inherits Object

    ''' <summary>
    ''' Item type of Cart.OtherCategoriesSimilarProducts. It is shaped like the similar-viewed item
    ''' but is a distinct class, so an instance of one cannot go into the other's array without
    ''' copying its two fields into a new object.
    ''' </summary>
    Private aSINField As String

    Private titleField As String

    Public Property ASIN() As String

      Get

        Return Me.aSINField

      End Get

      Set(ByVal value As String)

        Me.aSINField = value

      End Set

    End Property

    Public Property Title() As String

      Get

        Return Me.titleField

      End Get

      Set(ByVal value As String)

        Me.titleField = value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartAdd
    Inherits Object

    ''' <summary>
    ''' CartAdd is the eight-member envelope with CartAddRequest entries; apart from that type it
    ''' matches CustomerContentLookup member for member.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As CartAddRequest

    ''' <summary>
    ''' Each CartAddRequest in the array becomes its own Request element, in array order.
    ''' </summary>
    Private requestField() As CartAddRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As CartAddRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CartAddRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CartAddRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CartAddRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartAddResponse
    Inherits Object

    ''' <summary>
    ''' CartAddResponse returns carts in the same Cart-array form as CartGetResponse, read through
    ''' the same Cart, CartItems and SubTotal path.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private cartField() As Cart

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Cart")> _
    Public Property Cart() As Cart()

      Get

        Return Me.cartField

      End Get

      Set(ByVal value As Cart())

        Me.cartField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartCreate
    Inherits Object

    ''' <summary>
    ''' CartCreate is the eight-member envelope again, with CartCreateRequest as the type of Shared
    ''' and of each Request entry.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As CartCreateRequest

    ''' <summary>
    ''' An empty or Nothing array here still leaves Shared free to be written on its own; the two
    ''' members are serialized independently.
    ''' </summary>
    Private requestField() As CartCreateRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As CartCreateRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CartCreateRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CartCreateRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CartCreateRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartCreateResponse
    Inherits Object

    ''' <summary>
    ''' CartCreateResponse holds an OperationRequest and a Cart array with the same Nothing and
    ''' zero-length checks needed as in the other cart replies.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private cartField() As Cart

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Cart")> _
    Public Property Cart() As Cart()

      Get

        Return Me.cartField

      End Get

      Set(ByVal value As Cart())

        Me.cartField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartModify
    Inherits Object

    ''' <summary>
    ''' CartModify repeats the envelope with CartModifyRequest entries; no member here checks that a
    ''' request names a cart.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As CartModifyRequest

    ''' <summary>
    ''' Request entries are written in array order as sibling Request elements, exactly as in the
    ''' other envelopes.
    ''' </summary>
    Private requestField() As CartModifyRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As CartModifyRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CartModifyRequest)

        Me.sharedField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CartModifyRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CartModifyRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartModifyResponse
    Inherits Object

    ''' <summary>
    ''' CartModifyResponse carries the resulting carts as a Cart array alongside its
    ''' OperationRequest.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private cartField() As Cart

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Cart")> _
    Public Property Cart() As Cart()

      Get

        Return Me.cartField

      End Get

      Set(ByVal value As Cart())

        Me.cartField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartClear
    Inherits Object

    ''' <summary>
    ''' CartClear is the last envelope of the same shape, with CartClearRequest entries.
    ''' </summary>
    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    ''' <summary>
    ''' As in every envelope, Shared is a lone element of the request type and is independent of the
    ''' Request array.
    ''' </summary>
    Private sharedField As CartClearRequest

    Private requestField() As CartClearRequest

    Public Property MarketplaceDomain() As String

      Get

        Return Me.marketplaceDomainField

      End Get

      Set(ByVal value As String)

        Me.marketplaceDomainField = value

      End Set

    End Property

    Public Property AWSAccessKeyId() As String

      Get

        Return Me.aWSAccessKeyIdField

      End Get

      Set(ByVal value As String)

        Me.aWSAccessKeyIdField = value

      End Set

    End Property

    Public Property SubscriptionId() As String

      Get

        Return Me.subscriptionIdField

      End Get

      Set(ByVal value As String)

        Me.subscriptionIdField = value

      End Set

    End Property

    Public Property AssociateTag() As String

      Get

        Return Me.associateTagField

      End Get

      Set(ByVal value As String)

        Me.associateTagField = value

      End Set

    End Property

    Public Property Validate() As String

      Get

        Return Me.validateField

      End Get

      Set(ByVal value As String)

        Me.validateField = value

      End Set

    End Property

    Public Property XMLEscaping() As String

      Get

        Return Me.xMLEscapingField

      End Get

      Set(ByVal value As String)

        Me.xMLEscapingField = value

      End Set

    End Property

    Public Property [Shared]() As CartClearRequest

      Get

        Return Me.sharedField

      End Get

      Set(ByVal value As CartClearRequest)

        Me.sharedField = value

      End Set

    End Property

    ''' <summary>
    ''' Flattened array again: one Request element per CartClearRequest, none when the array is
    ''' Nothing or empty.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")> _
    Public Property Request() As CartClearRequest()

      Get

        Return Me.requestField

      End Get

      Set(ByVal value As CartClearRequest())

        Me.requestField = Value

      End Set

    End Property

  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> _
  Partial Public Class CartClearResponse
    Inherits Object

    ''' <summary>
    ''' CartClearResponse still returns a Cart array, so code that reads it must handle CartItems
    ''' being Nothing as well as a zero-length CartItem array.
    ''' </summary>
    Private operationRequestField As OperationRequest

    Private cartField() As Cart

    Public Property OperationRequest() As OperationRequest

      Get

        Return Me.operationRequestField

      End Get

      Set(ByVal value As OperationRequest)

        Me.operationRequestField = value

      End Set

    End Property

    <System.Xml.Serialization.XmlElementAttribute("Cart")> _
    Public Property Cart() As Cart()

      Get

        Return Me.cartField

      End Get

      Set(ByVal value As Cart())

        ' Like every setter in this namespace, it stores the reference it is given and raises no
        ' change notification, so bound controls do not refresh on their own.
        Me.cartField = Value

      End Set

    End Property

  End Class

End Namespace
