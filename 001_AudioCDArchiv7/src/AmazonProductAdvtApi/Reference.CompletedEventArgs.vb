' Defines the result types and completion arguments for asynchronous calls to a SOAP
' product-catalog web service, along with a WSE 3.0 certificate security assertion for that
' client. When an asynchronous call finishes, its raw result array, error, cancel flag and caller
' state go into one of the CompletedEventArgs constructors. A handler then reads Result. Result
' rethrows any stored failure or cancellation before casting the first array element to the typed
' response. MultiOperationResponse is a plain container that the XML serializer fills with up to
' one response per operation kind. AmazonX509Assertion points the client and service token lookups
' at the same certificate and can wrap itself in a fresh Policy.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens

Namespace AmazonProductAdvtApi
    
    ''' <summary>
    ''' Serializable container whose properties only store and return their fields, with no
    ''' validation or cross-checks. AnonymousType:=True with the given namespace maps it to an
    ''' unnamed schema type, so incoming element names must belong to that namespace to be read. Any
    ''' element absent from the XML leaves its property as Nothing. Readers must therefore
    ''' null-check each slot, and several slots may be filled at once.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class MultiOperationResponse
        
        ''' <summary>
        ''' The 23 private fields are the class's only state, and each one is read and written
        ''' solely through its matching property below.
        ''' </summary>
        Private operationRequestField As OperationRequest
        
        Private helpResponseField As HelpResponse
        
        Private itemSearchResponseField As ItemSearchResponse
        
        Private itemLookupResponseField As ItemLookupResponse
        
        Private listSearchResponseField As ListSearchResponse
        
        Private listLookupResponseField As ListLookupResponse
        
        Private customerContentSearchResponseField As CustomerContentSearchResponse
        
        Private customerContentLookupResponseField As CustomerContentLookupResponse
        
        Private similarityLookupResponseField As SimilarityLookupResponse
        
        Private sellerLookupResponseField As SellerLookupResponse
        
        Private cartGetResponseField As CartGetResponse
        
        Private cartAddResponseField As CartAddResponse
        
        Private cartCreateResponseField As CartCreateResponse
        
        Private cartModifyResponseField As CartModifyResponse
        
        Private cartClearResponseField As CartClearResponse
        
        Private transactionLookupResponseField As TransactionLookupResponse
        
        Private sellerListingSearchResponseField As SellerListingSearchResponse
        
        Private sellerListingLookupResponseField As SellerListingLookupResponse
        
        Private tagLookupResponseField As TagLookupResponse
        
        Private browseNodeLookupResponseField As BrowseNodeLookupResponse
        
        Private vehicleSearchResponseField As VehicleSearchResponse
        
        Private vehiclePartSearchResponseField As VehiclePartSearchResponse
        
        Private vehiclePartLookupResponseField As VehiclePartLookupResponse
        
        ''' <summary>
        ''' Each setter keeps the reference it is given as is and accepts Nothing, so clearing a
        ''' slot is done by assigning Nothing.
        ''' </summary>
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        Public Property HelpResponse() As HelpResponse
            Get
                Return Me.helpResponseField
            End Get
            Set
                Me.helpResponseField = value
            End Set
        End Property
        
        Public Property ItemSearchResponse() As ItemSearchResponse
            Get
                Return Me.itemSearchResponseField
            End Get
            Set
                Me.itemSearchResponseField = value
            End Set
        End Property
        
        Public Property ItemLookupResponse() As ItemLookupResponse
            Get
                Return Me.itemLookupResponseField
            End Get
            Set
                Me.itemLookupResponseField = value
            End Set
        End Property
        
        Public Property ListSearchResponse() As ListSearchResponse
            Get
                Return Me.listSearchResponseField
            End Get
            Set
                Me.listSearchResponseField = value
            End Set
        End Property
        
        Public Property ListLookupResponse() As ListLookupResponse
            Get
                Return Me.listLookupResponseField
            End Get
            Set
                Me.listLookupResponseField = value
            End Set
        End Property
        
        Public Property CustomerContentSearchResponse() As CustomerContentSearchResponse
            Get
                Return Me.customerContentSearchResponseField
            End Get
            Set
                Me.customerContentSearchResponseField = value
            End Set
        End Property
        
        Public Property CustomerContentLookupResponse() As CustomerContentLookupResponse
            Get
                Return Me.customerContentLookupResponseField
            End Get
            Set
                Me.customerContentLookupResponseField = value
            End Set
        End Property
        
        Public Property SimilarityLookupResponse() As SimilarityLookupResponse
            Get
                Return Me.similarityLookupResponseField
            End Get
            Set
                Me.similarityLookupResponseField = value
            End Set
        End Property
        
        Public Property SellerLookupResponse() As SellerLookupResponse
            Get
                Return Me.sellerLookupResponseField
            End Get
            Set
                Me.sellerLookupResponseField = value
            End Set
        End Property
        
        Public Property CartGetResponse() As CartGetResponse
            Get
                Return Me.cartGetResponseField
            End Get
            Set
                Me.cartGetResponseField = value
            End Set
        End Property
        
        Public Property CartAddResponse() As CartAddResponse
            Get
                Return Me.cartAddResponseField
            End Get
            Set
                Me.cartAddResponseField = value
            End Set
        End Property
        
        Public Property CartCreateResponse() As CartCreateResponse
            Get
                Return Me.cartCreateResponseField
            End Get
            Set
                Me.cartCreateResponseField = value
            End Set
        End Property
        
        Public Property CartModifyResponse() As CartModifyResponse
            Get
                Return Me.cartModifyResponseField
            End Get
            Set
                Me.cartModifyResponseField = value
            End Set
        End Property
        
        Public Property CartClearResponse() As CartClearResponse
            Get
                Return Me.cartClearResponseField
            End Get
            Set
                Me.cartClearResponseField = value
            End Set
        End Property
        
        Public Property TransactionLookupResponse() As TransactionLookupResponse
            Get
                Return Me.transactionLookupResponseField
            End Get
            Set
                Me.transactionLookupResponseField = value
            End Set
        End Property
        
        Public Property SellerListingSearchResponse() As SellerListingSearchResponse
            Get
                Return Me.sellerListingSearchResponseField
            End Get
            Set
                Me.sellerListingSearchResponseField = value
            End Set
        End Property
        
        Public Property SellerListingLookupResponse() As SellerListingLookupResponse
            Get
                Return Me.sellerListingLookupResponseField
            End Get
            Set
                Me.sellerListingLookupResponseField = value
            End Set
        End Property
        
        Public Property TagLookupResponse() As TagLookupResponse
            Get
                Return Me.tagLookupResponseField
            End Get
            Set
                Me.tagLookupResponseField = value
            End Set
        End Property
        
        Public Property BrowseNodeLookupResponse() As BrowseNodeLookupResponse
            Get
                Return Me.browseNodeLookupResponseField
            End Get
            Set
                Me.browseNodeLookupResponseField = value
            End Set
        End Property
        
        Public Property VehicleSearchResponse() As VehicleSearchResponse
            Get
                Return Me.vehicleSearchResponseField
            End Get
            Set
                Me.vehicleSearchResponseField = value
            End Set
        End Property
        
        Public Property VehiclePartSearchResponse() As VehiclePartSearchResponse
            Get
                Return Me.vehiclePartSearchResponseField
            End Get
            Set
                Me.vehiclePartSearchResponseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The last slot follows the same plain get/set pattern, and setting one slot never changes
        ''' the others.
        ''' </summary>
        Public Property VehiclePartLookupResponse() As VehiclePartLookupResponse
            Get
                Return Me.vehiclePartLookupResponseField
            End Get
            Set
                Me.vehiclePartLookupResponseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries the outcome of an asynchronous Help call to its completion handler: the base class
    ''' holds Error, Cancelled and UserState, and this class adds only the typed Result.
    ''' </summary>
    Public Class HelpCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The result array is stored as passed, without copying, and only its element at index 0
        ''' is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend limits construction to code in this assembly. The base constructor stores
        ''' exception, cancelled and userState, which become the Error, Cancelled and UserState
        ''' properties a handler sees.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As HelpResponse
            Get
                ' Throws before any cast is attempted. If Error is set, it throws a
                ' TargetInvocationException wrapping that error. Otherwise, if Cancelled is True,
                ' it throws InvalidOperationException. So a call that both failed and was
                ' cancelled reports the failure. Handlers should check Error and Cancelled before
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' CType from Object acts as a cast here. A Nothing element yields Nothing. An
                ' empty array raises IndexOutOfRangeException, a Nothing array raises
                ' NullReferenceException, and an element of another type raises
                ' InvalidCastException.
                Return CType(Me.results(0),HelpResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as HelpCompletedEventArgs, but Result yields an ItemSearchResponse from element
    ''' 0 of the stored results.
    ''' </summary>
    Public Class ItemSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ItemSearchResponse
            Get
                ' A failed or cancelled search throws here, so a handler that reads Result first
                ' gets an exception instead of an empty response.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ItemSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for an item lookup; UserState is handed back unchanged, which lets one
    ''' handler tell apart several lookups started concurrently.
    ''' </summary>
    Public Class ItemLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ItemLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ItemLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a browse-node lookup; Result casts element 0 to
    ''' BrowseNodeLookupResponse after the base error and cancel checks.
    ''' </summary>
    Public Class BrowseNodeLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As BrowseNodeLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),BrowseNodeLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a list search; the results array is kept by reference, so changes
    ''' to it before Result is read are visible through Result.
    ''' </summary>
    Public Class ListSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ListSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ListSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a list lookup, built only inside this assembly and read through the
    ''' typed Result.
    ''' </summary>
    Public Class ListLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ListLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ListLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a customer-content search; Result throws rather than returning
    ''' Nothing when the call failed or was cancelled.
    ''' </summary>
    Public Class CustomerContentSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CustomerContentSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CustomerContentSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a customer-content lookup; only index 0 of the results array
    ''' matters, so any further elements are ignored.
    ''' </summary>
    Public Class CustomerContentLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CustomerContentLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CustomerContentLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a similarity lookup; Result casts element 0 to
    ''' SimilarityLookupResponse after the base checks.
    ''' </summary>
    Public Class SimilarityLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SimilarityLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SimilarityLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a seller lookup, following the same store-then-cast pattern as the
    ''' classes above.
    ''' </summary>
    Public Class SellerLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SellerLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SellerLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for reading a cart; a Nothing element 0 on a successful call makes
    ''' Result return Nothing without throwing.
    ''' </summary>
    Public Class CartGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CartGetResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartGetResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for adding to a cart; Error and Cancelled can be read directly without
    ''' triggering the exception that Result raises.
    ''' </summary>
    Public Class CartAddCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CartAddResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartAddResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for creating a cart; Result yields CartCreateResponse.
    ''' </summary>
    Public Class CartCreateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CartCreateResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartCreateResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for changing a cart; an element 0 of any other type makes Result throw
    ''' InvalidCastException.
    ''' </summary>
    Public Class CartModifyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CartModifyResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartModifyResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for clearing a cart, with the same Error-before-Cancelled precedence in
    ''' Result.
    ''' </summary>
    Public Class CartClearCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CartClearResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CartClearResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a transaction lookup; Result casts element 0 to
    ''' TransactionLookupResponse.
    ''' </summary>
    Public Class TransactionLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TransactionLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TransactionLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a seller-listing search; the constructor only stores its inputs and
    ''' performs no checks.
    ''' </summary>
    Public Class SellerListingSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SellerListingSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SellerListingSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a seller-listing lookup, read through Result like the other
    ''' operations.
    ''' </summary>
    Public Class SellerListingLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SellerListingLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),SellerListingLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a tag lookup; Result yields TagLookupResponse from element 0.
    ''' </summary>
    Public Class TagLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As TagLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),TagLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a vehicle search; Result yields VehicleSearchResponse.
    ''' </summary>
    Public Class VehicleSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VehicleSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),VehicleSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a vehicle-part search; Result yields VehiclePartSearchResponse.
    ''' </summary>
    Public Class VehiclePartSearchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VehiclePartSearchResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),VehiclePartSearchResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a vehicle-part lookup; Result yields VehiclePartLookupResponse.
    ''' </summary>
    Public Class VehiclePartLookupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As VehiclePartLookupResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),VehiclePartLookupResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for a combined call; Result hands back the MultiOperationResponse
    ''' container, whose individual slots may each still be Nothing.
    ''' </summary>
    Public Class MultiOperationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As MultiOperationResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Even after this cast succeeds, callers must null-check each
                ' MultiOperationResponse property they use.
                Return CType(Me.results(0),MultiOperationResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Security assertion built on the WSE 3.0 mutual-certificate assertion. Outgoing request
    ''' protection comes from the base class's client output filter, using the two token providers
    ''' set in the constructor.
    ''' </summary>
    Public Class AmazonX509Assertion
        Inherits Microsoft.Web.Services3.Design.MutualCertificate10Assertion
        
        ''' <summary>
        ''' certSubject is the only input and drives both the client and the service certificate
        ''' lookups.
        ''' </summary>
        Public Sub New(ByVal certSubject As String)
            MyBase.New
            ' The client certificate is looked up in the current user's personal (My) store by
            ' certSubject. It must be installed there for the user account that runs the program.
            Me.ClientX509TokenProvider = New Microsoft.Web.Services3.Design.X509TokenProvider(System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser, System.Security.Cryptography.X509Certificates.StoreName.My, certSubject)
            ' The service token uses the same store and the same subject string, so client and
            ' service credentials resolve to the same certificate.
            Me.ServiceX509TokenProvider = New Microsoft.Web.Services3.Design.X509TokenProvider(System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser, System.Security.Cryptography.X509Certificates.StoreName.My, certSubject)
            ' Body encryption is switched off for requests and, on the next line, for responses.
            ' All other protection settings stay as the base class sets them.
            MyBase.Protection.Request.EncryptBody = false
            MyBase.Protection.Response.EncryptBody = false
        End Sub
        
        ''' <summary>
        ''' Builds a Policy whose only assertion is this instance.
        ''' </summary>
        Public Function Policy() As Microsoft.Web.Services3.Design.Policy
            ' In VB, an array declared with upper bound -1 has zero elements, so the policy starts
            ' with no assertions.
            Dim newPolicy As Microsoft.Web.Services3.Design.Policy = New Microsoft.Web.Services3.Design.Policy(New Microsoft.Web.Services3.Design.PolicyAssertion(-1) {})
            ' Adding Me leaves exactly one assertion. Each call returns a new Policy that shares
            ' this same instance, so later changes to the assertion show in every policy already
            ' returned.
            newPolicy.Assertions.Add(Me)
            Return newPolicy
        End Function
        
        ''' <summary>
        ''' Returning Nothing means this assertion adds no filter for messages the client receives.
        ''' Requests still pass through the base class's client output filter, which is not
        ''' overridden.
        ''' </summary>
        Public Overrides Function CreateClientInputFilter(ByVal context As Microsoft.Web.Services3.Design.FilterCreationContext) As Microsoft.Web.Services3.SoapFilter
            Return Nothing
        End Function
    End Class
    
End Namespace
