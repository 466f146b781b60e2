' Wraps a SOAP web service in a client proxy built on SoapHttpClientProtocol, and defines the
' ItemSearch request type it sends. Each of the nine operations follows the same three-part path.
' A blocking method hands one request object to Invoke and casts the first result. An Async pair
' caches a SendOrPostCallback and calls InvokeAsync. A private handler turns the base class's
' InvokeCompletedEventArgs into a typed Completed event. The shadowed Url and
' UseDefaultCredentials properties share the flag useDefaultCredentialsSetExplicitly, which
' decides whether moving away from a localhost URL switches default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.amazon.webservices
    
    ''' <summary>
    ''' WebServiceBinding names the binding and XML namespace that the operation attributes below
    ''' are resolved against. The two XmlInclude attributes make the array types
    ''' VariationAttribute() and [Property]() known to the XmlSerializer, so it can read or write
    ''' them where a more general type is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="AWSECommerceServiceBinding", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(VariationAttribute())),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType([Property]()))>  _
    Public Class AWSECommerceService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of these callback fields stays Nothing until the first Async call of its operation,
        ''' which binds it to the matching On...OperationCompleted handler and reuses it for every
        ''' later call.
        ''' </summary>
        Private ItemSearchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ItemLookupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BrowseNodeLookupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SimilarityLookupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartAddOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartCreateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartModifyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CartClearOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has assigned UseDefaultCredentials, or when the constructor found a
        ''' non-local URL. While it is False, the Url setter may switch default credentials off
        ''' again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings and is assigned through the shadowed
            ' Url setter, not directly to MyBase.Url, so the credential rule in that setter
            ' already applies here.
            Me.Url = Global.AudioCDArchiv7.My.MySettings.Default.Neues_Projekt_v3_com_amazon_webservices_AWSECommerceService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Left False on purpose so that a later Url change to a non-local address can undo
                ' the automatic credential setting made on the line above.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, the caller never set
                ' credentials, and the new URL is not local. Only then are the automatically
                ' enabled default credentials dropped. MyBase.Url must be read before the
                ' assignment below; reversing the order would test the new value against itself.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase, not Me, so the explicit flag stays False and a later
                    ' return to a local URL is still handled by the constructor's rule alone.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that every assignment made through this type marks the credential choice as
        ''' explicit. Code holding the object as the base type reaches the base property directly
        ''' and does not set the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, the Url setter never overrides the caller's credential choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ItemSearchCompleted As ItemSearchCompletedEventHandler
        
        '''<remarks/>
        Public Event ItemLookupCompleted As ItemLookupCompletedEventHandler
        
        '''<remarks/>
        Public Event BrowseNodeLookupCompleted As BrowseNodeLookupCompletedEventHandler
        
        '''<remarks/>
        Public Event SimilarityLookupCompleted As SimilarityLookupCompletedEventHandler
        
        '''<remarks/>
        Public Event CartGetCompleted As CartGetCompletedEventHandler
        
        '''<remarks/>
        Public Event CartAddCompleted As CartAddCompletedEventHandler
        
        '''<remarks/>
        Public Event CartCreateCompleted As CartCreateCompletedEventHandler
        
        '''<remarks/>
        Public Event CartModifyCompleted As CartModifyCompletedEventHandler
        
        '''<remarks/>
        Public Event CartClearCompleted As CartClearCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/ItemSearch", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ItemSearch(<System.Xml.Serialization.XmlElementAttribute("ItemSearch", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal ItemSearch1 As ItemSearch) As <System.Xml.Serialization.XmlElementAttribute("ItemSearchResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ItemSearchResponse
            ' Invoke finds this method by the name string through reflection, reads its
            ' SoapDocumentMethod attribute, and sends ItemSearch1 as the single bare body element.
            ' The string must therefore match the method name exactly. Element 0 of the returned
            ' array is the deserialized response, and a SOAP fault surfaces as a SoapException
            ' from Invoke.
            Dim results() As Object = Me.Invoke("ItemSearch", New Object() {ItemSearch1})
            Return CType(results(0),ItemSearchResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ItemSearchAsync(ByVal ItemSearch1 As ItemSearch)
            ' Passes Nothing as userState, so the caller cannot later target this particular call
            ' with CancelAsync.
            Me.ItemSearchAsync(ItemSearch1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ItemSearchAsync(ByVal ItemSearch1 As ItemSearch, ByVal userState As Object)
            ' The delegate is created lazily and kept. Two threads racing here would only assign
            ' an equivalent delegate twice.
            If (Me.ItemSearchOperationCompleted Is Nothing) Then
                Me.ItemSearchOperationCompleted = AddressOf Me.OnItemSearchOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback is later posted through the
            ' synchronization context captured at this call, so in a UI application the Completed
            ' event runs on the thread that started the request.
            Me.InvokeAsync("ItemSearch", New Object() {ItemSearch1}, Me.ItemSearchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, whether it succeeded, failed or was cancelled.
        ''' The outcome travels only in the event arguments, never as an exception.
        ''' </summary>
        Private Sub OnItemSearchOperationCompleted(ByVal arg As Object)
            ' ItemSearchCompletedEvent is the hidden delegate field that Visual Basic creates for
            ' the event. Testing it skips building the event arguments when nobody has subscribed.
            If (Not (Me.ItemSearchCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs here, so this cast relies
                ' on that contract rather than on the declared Object type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw Results array, Error, Cancelled and UserState. The typed args
                ' class reads the response out of Results, and Error is non-Nothing when the call
                ' failed.
                RaiseEvent ItemSearchCompleted(Me, New ItemSearchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/ItemLookup", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ItemLookup(<System.Xml.Serialization.XmlElementAttribute("ItemLookup", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal ItemLookup1 As ItemLookup) As <System.Xml.Serialization.XmlElementAttribute("ItemLookupResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ItemLookupResponse
            ' Same contract as ItemSearch: the name string, the method name and the element names
            ' in the attributes must stay in agreement, or Invoke cannot locate the operation
            ' metadata.
            Dim results() As Object = Me.Invoke("ItemLookup", New Object() {ItemLookup1})
            Return CType(results(0),ItemLookupResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ItemLookupAsync(ByVal ItemLookup1 As ItemLookup)
            Me.ItemLookupAsync(ItemLookup1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ItemLookupAsync(ByVal ItemLookup1 As ItemLookup, ByVal userState As Object)
            ' Delegate is cached per operation, so each operation's completions go only to its own
            ' handler and event.
            If (Me.ItemLookupOperationCompleted Is Nothing) Then
                Me.ItemLookupOperationCompleted = AddressOf Me.OnItemLookupOperationCompleted
            End If
            Me.InvokeAsync("ItemLookup", New Object() {ItemLookup1}, Me.ItemLookupOperationCompleted, userState)
        End Sub
        
        Private Sub OnItemLookupOperationCompleted(ByVal arg As Object)
            ' With no ItemLookupCompleted subscribers, the finished call's result is discarded
            ' silently.
            If (Not (Me.ItemLookupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ItemLookupCompleted(Me, New ItemLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/BrowseNodeLookup", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function BrowseNodeLookup(<System.Xml.Serialization.XmlElementAttribute("BrowseNodeLookup", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal BrowseNodeLookup1 As BrowseNodeLookup) As <System.Xml.Serialization.XmlElementAttribute("BrowseNodeLookupResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> BrowseNodeLookupResponse
            ' Cast to BrowseNodeLookupResponse throws InvalidCastException if the deserialized
            ' element 0 is of another type.
            Dim results() As Object = Me.Invoke("BrowseNodeLookup", New Object() {BrowseNodeLookup1})
            Return CType(results(0),BrowseNodeLookupResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub BrowseNodeLookupAsync(ByVal BrowseNodeLookup1 As BrowseNodeLookup)
            Me.BrowseNodeLookupAsync(BrowseNodeLookup1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub BrowseNodeLookupAsync(ByVal BrowseNodeLookup1 As BrowseNodeLookup, ByVal userState As Object)
            If (Me.BrowseNodeLookupOperationCompleted Is Nothing) Then
                Me.BrowseNodeLookupOperationCompleted = AddressOf Me.OnBrowseNodeLookupOperationCompleted
            End If
            ' userState travels unchanged into the Completed event's UserState, which lets a
            ' caller tell overlapping requests apart.
            Me.InvokeAsync("BrowseNodeLookup", New Object() {BrowseNodeLookup1}, Me.BrowseNodeLookupOperationCompleted, userState)
        End Sub
        
        Private Sub OnBrowseNodeLookupOperationCompleted(ByVal arg As Object)
            If (Not (Me.BrowseNodeLookupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BrowseNodeLookupCompleted(Me, New BrowseNodeLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/SimilarityLookup", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SimilarityLookup(<System.Xml.Serialization.XmlElementAttribute("SimilarityLookup", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal SimilarityLookup1 As SimilarityLookup) As <System.Xml.Serialization.XmlElementAttribute("SimilarityLookupResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> SimilarityLookupResponse
            ' Blocks the calling thread for the whole HTTP round trip, and is subject to the
            ' Timeout inherited from the base class.
            Dim results() As Object = Me.Invoke("SimilarityLookup", New Object() {SimilarityLookup1})
            Return CType(results(0),SimilarityLookupResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SimilarityLookupAsync(ByVal SimilarityLookup1 As SimilarityLookup)
            Me.SimilarityLookupAsync(SimilarityLookup1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SimilarityLookupAsync(ByVal SimilarityLookup1 As SimilarityLookup, ByVal userState As Object)
            If (Me.SimilarityLookupOperationCompleted Is Nothing) Then
                Me.SimilarityLookupOperationCompleted = AddressOf Me.OnSimilarityLookupOperationCompleted
            End If
            Me.InvokeAsync("SimilarityLookup", New Object() {SimilarityLookup1}, Me.SimilarityLookupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSimilarityLookupOperationCompleted(ByVal arg As Object)
            ' Same subscriber check as the other handlers. Any exception thrown by a subscriber
            ' propagates from this callback on the posting thread.
            If (Not (Me.SimilarityLookupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SimilarityLookupCompleted(Me, New SimilarityLookupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/CartGet", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CartGet(<System.Xml.Serialization.XmlElementAttribute("CartGet", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal CartGet1 As CartGet) As <System.Xml.Serialization.XmlElementAttribute("CartGetResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartGetResponse
            ' CartGet follows the same synchronous path: one wrapped request element in, element 0
            ' of the results cast to the matching response type.
            Dim results() As Object = Me.Invoke("CartGet", New Object() {CartGet1})
            Return CType(results(0),CartGetResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartGetAsync(ByVal CartGet1 As CartGet)
            Me.CartGetAsync(CartGet1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartGetAsync(ByVal CartGet1 As CartGet, ByVal userState As Object)
            If (Me.CartGetOperationCompleted Is Nothing) Then
                Me.CartGetOperationCompleted = AddressOf Me.OnCartGetOperationCompleted
            End If
            ' The cart operations share the base class's pending-call bookkeeping with the catalog
            ' operations, so userState values should be distinct across all of them.
            Me.InvokeAsync("CartGet", New Object() {CartGet1}, Me.CartGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartGetOperationCompleted(ByVal arg As Object)
            If (Not (Me.CartGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartGetCompleted(Me, New CartGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/CartAdd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CartAdd(<System.Xml.Serialization.XmlElementAttribute("CartAdd", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal CartAdd1 As CartAdd) As <System.Xml.Serialization.XmlElementAttribute("CartAddResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartAddResponse
            ' Returns only after the response has been received and deserialized, or throws on
            ' transport or SOAP failure.
            Dim results() As Object = Me.Invoke("CartAdd", New Object() {CartAdd1})
            Return CType(results(0),CartAddResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartAddAsync(ByVal CartAdd1 As CartAdd)
            Me.CartAddAsync(CartAdd1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartAddAsync(ByVal CartAdd1 As CartAdd, ByVal userState As Object)
            If (Me.CartAddOperationCompleted Is Nothing) Then
                Me.CartAddOperationCompleted = AddressOf Me.OnCartAddOperationCompleted
            End If
            Me.InvokeAsync("CartAdd", New Object() {CartAdd1}, Me.CartAddOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartAddOperationCompleted(ByVal arg As Object)
            ' Reached for every CartAdd completion, including cancelled ones, where Cancelled is
            ' True in the forwarded arguments.
            If (Not (Me.CartAddCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartAddCompleted(Me, New CartAddCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/CartCreate", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CartCreate(<System.Xml.Serialization.XmlElementAttribute("CartCreate", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal CartCreate1 As CartCreate) As <System.Xml.Serialization.XmlElementAttribute("CartCreateResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartCreateResponse
            ' The request object is only serialized here, never modified, so the caller may reuse
            ' or inspect it after the call.
            Dim results() As Object = Me.Invoke("CartCreate", New Object() {CartCreate1})
            Return CType(results(0),CartCreateResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartCreateAsync(ByVal CartCreate1 As CartCreate)
            Me.CartCreateAsync(CartCreate1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartCreateAsync(ByVal CartCreate1 As CartCreate, ByVal userState As Object)
            If (Me.CartCreateOperationCompleted Is Nothing) Then
                Me.CartCreateOperationCompleted = AddressOf Me.OnCartCreateOperationCompleted
            End If
            ' Starts the request and returns immediately. Any failure arrives later through
            ' CartCreateCompleted.Error, not as an exception thrown here.
            Me.InvokeAsync("CartCreate", New Object() {CartCreate1}, Me.CartCreateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartCreateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CartCreateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartCreateCompleted(Me, New CartCreateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/CartModify", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CartModify(<System.Xml.Serialization.XmlElementAttribute("CartModify", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal CartModify1 As CartModify) As <System.Xml.Serialization.XmlElementAttribute("CartModifyResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartModifyResponse
            ' Works like CartAdd: Invoke serializes CartModify1 under the element name given by
            ' its parameter attribute.
            Dim results() As Object = Me.Invoke("CartModify", New Object() {CartModify1})
            Return CType(results(0),CartModifyResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartModifyAsync(ByVal CartModify1 As CartModify)
            Me.CartModifyAsync(CartModify1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartModifyAsync(ByVal CartModify1 As CartModify, ByVal userState As Object)
            If (Me.CartModifyOperationCompleted Is Nothing) Then
                Me.CartModifyOperationCompleted = AddressOf Me.OnCartModifyOperationCompleted
            End If
            Me.InvokeAsync("CartModify", New Object() {CartModify1}, Me.CartModifyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The conversion into CartModifyCompletedEventArgs happens only when a handler is
        ''' attached, which keeps unobserved completions cheap.
        ''' </summary>
        Private Sub OnCartModifyOperationCompleted(ByVal arg As Object)
            If (Not (Me.CartModifyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartModifyCompleted(Me, New CartModifyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://soap.amazon.com/CartClear", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CartClear(<System.Xml.Serialization.XmlElementAttribute("CartClear", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ByVal CartClear1 As CartClear) As <System.Xml.Serialization.XmlElementAttribute("CartClearResponse", [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartClearResponse
            ' Last of the nine synchronous wrappers, all built on the same Invoke call and cast of
            ' results(0).
            Dim results() As Object = Me.Invoke("CartClear", New Object() {CartClear1})
            Return CType(results(0),CartClearResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CartClearAsync(ByVal CartClear1 As CartClear)
            Me.CartClearAsync(CartClear1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CartClearAsync(ByVal CartClear1 As CartClear, ByVal userState As Object)
            If (Me.CartClearOperationCompleted Is Nothing) Then
                Me.CartClearOperationCompleted = AddressOf Me.OnCartClearOperationCompleted
            End If
            ' Like every Async overload here, it does not check for a pending call with the same
            ' userState; that check belongs to the base class.
            Me.InvokeAsync("CartClear", New Object() {CartClear1}, Me.CartClearOperationCompleted, userState)
        End Sub
        
        Private Sub OnCartClearOperationCompleted(ByVal arg As Object)
            If (Not (Me.CartClearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CartClearCompleted(Me, New CartClearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call whose userState matches. That call's Completed event is
            ' then raised with Cancelled set, and Nothing cannot be used to pick out a single
            ' call.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides what the proxy treats as a local service: a localhost host name on a port of
        ''' 1024 or higher. Callers are the constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL that is Nothing returns False before any parsing, which lets the Url setter
            ' run while no address has been set yet.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri requires an absolute URI; a relative or malformed string throws
            ' UriFormatException here, from either the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemSearch
        
        ''' <summary>
        ''' Each string field maps to a child element of the same name. XmlSerializer leaves out a
        ''' member that is Nothing, so unset values are simply absent from the message.
        ''' </summary>
        Private marketplaceDomainField As String
        
        ''' <summary>
        ''' Carried as an ordinary element in the request body next to the other header-like fields;
        ''' nothing in this class protects or transforms it.
        ''' </summary>
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private xMLEscapingField As String
        
        Private validateField As String
        
        ''' <summary>
        ''' Holds a single ItemSearchRequest, serialized as one "Shared" element next to the
        ''' per-request entries.
        ''' </summary>
        Private sharedField As ItemSearchRequest
        
        ''' <summary>
        ''' Backs the Request property. Because its XmlElement attribute targets an array, each
        ''' entry is written as its own sibling "Request" element with no wrapper, and an empty or
        ''' Nothing array writes none.
        ''' </summary>
        Private requestField() As ItemSearchRequest
        
        '''<remarks/>
        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Shared]() As ItemSearchRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As ItemSearchRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
End Namespace
