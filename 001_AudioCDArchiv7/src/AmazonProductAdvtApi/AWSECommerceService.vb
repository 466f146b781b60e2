' Exposes the web service's remote operations as a SOAP client that inherits from SoapClient and
' always talks to one fixed endpoint. Each operation can be called in three ways: as a blocking
' call, as a Begin/End pair, or as an Async call that reports through an event. All three go
' through the inherited SendRequestResponse, BeginSendRequestResponse or EndSendRequestResponse,
' and the reply envelope's body is deserialized into the operation's response type. The Async
' methods create one AsyncCallback per operation on first use, store it in a private field and
' start the request with the caller's userState. A private completion handler such as
' OnItemSearchOperationCompleted then ends the request and raises the matching Completed event,
' carrying the response or the caught exception.
Imports Microsoft.Web.Services3.Messaging
Imports System.Xml.Serialization

Namespace AmazonProductAdvtApi

    ''' <summary>
    ''' The SoapService attribute names the service's target namespace for this client. The
    ''' XmlInclude entries register the array types Property(), TransactionItem() and BrowseNode()
    ''' with the XmlSerializer, so it knows these types when it builds serializers for this class
    ''' and the types it reaches.
    ''' </summary>
    <Microsoft.Web.Services3.Messaging.SoapServiceAttribute("http://webservices.amazon.com/AWSECommerceService/2011-08-01"), _
     System.Xml.Serialization.XmlInclude(GetType([Property]())), _
     System.Xml.Serialization.XmlInclude(GetType(TransactionItem())), _
     System.Xml.Serialization.XmlInclude(GetType(BrowseNode()))> _
    Public Class AWSECommerceService
        Inherits Microsoft.Web.Services3.Messaging.SoapClient

        ''' <summary>
        ''' Each ...AsyncCallback field here holds the delegate to one private
        ''' On...OperationCompleted handler. Each is Nothing until the first call of its Async
        ''' method, which stores it, and it is reused for every later call on the same instance.
        ''' </summary>
        Private HelpAsyncCallback As System.AsyncCallback

        Private ItemSearchAsyncCallback As System.AsyncCallback

        Private ItemLookupAsyncCallback As System.AsyncCallback

        Private BrowseNodeLookupAsyncCallback As System.AsyncCallback

        Private ListSearchAsyncCallback As System.AsyncCallback

        Private ListLookupAsyncCallback As System.AsyncCallback

        Private CustomerContentSearchAsyncCallback As System.AsyncCallback

        Private CustomerContentLookupAsyncCallback As System.AsyncCallback

        Private SimilarityLookupAsyncCallback As System.AsyncCallback

        Private SellerLookupAsyncCallback As System.AsyncCallback

        Private CartGetAsyncCallback As System.AsyncCallback

        Private CartAddAsyncCallback As System.AsyncCallback

        Private CartCreateAsyncCallback As System.AsyncCallback

        Private CartModifyAsyncCallback As System.AsyncCallback

        Private CartClearAsyncCallback As System.AsyncCallback

        Private TransactionLookupAsyncCallback As System.AsyncCallback

        Private SellerListingSearchAsyncCallback As System.AsyncCallback

        Private SellerListingLookupAsyncCallback As System.AsyncCallback

        Private TagLookupAsyncCallback As System.AsyncCallback

        Private VehicleSearchAsyncCallback As System.AsyncCallback

        Private VehiclePartSearchAsyncCallback As System.AsyncCallback

        Private VehiclePartLookupAsyncCallback As System.AsyncCallback

        Private MultiOperationAsyncCallback As System.AsyncCallback

        ''' <summary>
        ''' Passes the base SoapClient a single HTTP destination, with the service name in the query
        ''' string. Every request from this instance goes to this URI, because no other constructor
        ''' or destination setting appears in this class.
        ''' </summary>
        Public Sub New()
            MyBase.New(New System.Uri("http://ecs.amazonaws.com/onca/soap?Service=AWSECommerceService"))
        End Sub

        Public Event HelpCompleted As HelpCompletedEventHandler

        ''' <summary>
        ''' This event and every event declared below it are raised from the matching private
        ''' On...OperationCompleted handler after an Async request finishes. The arguments carry
        ''' either the deserialized response or the exception that ended the request.
        ''' </summary>
        Public Event ItemSearchCompleted As ItemSearchCompletedEventHandler

        Public Event ItemLookupCompleted As ItemLookupCompletedEventHandler

        Public Event BrowseNodeLookupCompleted As BrowseNodeLookupCompletedEventHandler

        Public Event ListSearchCompleted As ListSearchCompletedEventHandler

        Public Event ListLookupCompleted As ListLookupCompletedEventHandler

        Public Event CustomerContentSearchCompleted As CustomerContentSearchCompletedEventHandler

        Public Event CustomerContentLookupCompleted As CustomerContentLookupCompletedEventHandler

        Public Event SimilarityLookupCompleted As SimilarityLookupCompletedEventHandler

        Public Event SellerLookupCompleted As SellerLookupCompletedEventHandler

        Public Event CartGetCompleted As CartGetCompletedEventHandler

        Public Event CartAddCompleted As CartAddCompletedEventHandler

        Public Event CartCreateCompleted As CartCreateCompletedEventHandler

        Public Event CartModifyCompleted As CartModifyCompletedEventHandler

        Public Event CartClearCompleted As CartClearCompletedEventHandler

        Public Event TransactionLookupCompleted As TransactionLookupCompletedEventHandler

        Public Event SellerListingSearchCompleted As SellerListingSearchCompletedEventHandler

        Public Event SellerListingLookupCompleted As SellerListingLookupCompletedEventHandler

        Public Event TagLookupCompleted As TagLookupCompletedEventHandler

        Public Event VehicleSearchCompleted As VehicleSearchCompletedEventHandler

        Public Event VehiclePartSearchCompleted As VehiclePartSearchCompletedEventHandler

        Public Event VehiclePartLookupCompleted As VehiclePartLookupCompletedEventHandler

        Public Event MultiOperationCompleted As MultiOperationCompletedEventHandler

        ''' <summary>
        ''' The SoapMethod attribute ties the method name "Help" to its SOAP action.
        ''' SendRequestResponse and BeginSendRequestResponse receive that name as a string literal,
        ''' so the literals in this group must keep matching the method's name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/Help")> _
        Public Function Help(ByVal Help1 As Help) As <System.Xml.Serialization.XmlElementAttribute("HelpResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> HelpResponse
            ' Serializes Help1 as the SOAP body and blocks until the reply envelope arrives.
            ' Nothing here catches, so any failure in sending, in the reply or in deserialization
            ' propagates straight to the caller.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("Help", Help1)
            ' GetBodyObject reads the body as HelpResponse under the service namespace. CType only
            ' narrows the Object it returns, so a Nothing from GetBodyObject would reach the
            ' caller unchanged.
            Return CType(results.GetBodyObject(GetType(HelpResponse), SoapServiceAttribute.TargetNamespace), HelpResponse)
        End Function

        ''' <summary>
        ''' Non-blocking start of the same request. The callback and asyncState go straight to the
        ''' base class, and the returned IAsyncResult must later be passed to EndHelp to get the
        ''' reply.
        ''' </summary>
        Public Function BeginHelp(ByVal Help1 As Help, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("Help", Help1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a request started by BeginHelp. Failures of that request surface from
        ''' EndSendRequestResponse here, not from BeginHelp.
        ''' </summary>
        Public Function EndHelp(ByVal asyncResult As System.IAsyncResult) As HelpResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' The body is always read as HelpResponse, whichever Begin method produced
            ' asyncResult, so this must be paired only with BeginHelp.
            Return CType(results.GetBodyObject(GetType(HelpResponse), SoapServiceAttribute.TargetNamespace), HelpResponse)
        End Function

        ''' <summary>
        ''' Overload without a state object; it forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub HelpAsync(ByVal Help1 As Help)
            Me.HelpAsync(Help1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-style start. Unlike BeginHelp, the caller supplies no callback, because the
        ''' class's own cached delegate is passed instead.
        ''' </summary>
        Public Overloads Sub HelpAsync(ByVal Help1 As Help, ByVal userState As Object)
            ' The delegate is built only the first time and then stored, so repeated calls reuse
            ' one AsyncCallback instead of creating a new one each time.
            If (Me.HelpAsyncCallback Is Nothing) Then
                Me.HelpAsyncCallback = AddressOf Me.OnHelpOperationCompleted
            End If
            ' The IAsyncResult returned by BeginSendRequestResponse is discarded, so a caller of
            ' this method has no handle with which to end or wait on the request.
            Me.BeginSendRequestResponse("Help", Help1, Me.HelpAsyncCallback, userState)
        End Sub

        Private Sub OnHelpOperationCompleted(ByVal asyncResult As System.IAsyncResult)
        End Sub

        ''' <summary>
        ''' Action mapping for "ItemSearch". The same literal appears in every call to the base
        ''' class below; renaming the method without changing those literals would break the link to
        ''' this action.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/ItemSearch")> _
        Public Function ItemSearch(ByVal ItemSearch1 As ItemSearch) As <System.Xml.Serialization.XmlElementAttribute("ItemSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ItemSearchResponse
            ' Synchronous search: the ItemSearch request object becomes the SOAP body, and the
            ' call returns only after the response envelope has been received.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("ItemSearch", ItemSearch1)
            Return CType(results.GetBodyObject(GetType(ItemSearchResponse), SoapServiceAttribute.TargetNamespace), ItemSearchResponse)
        End Function

        ''' <summary>
        ''' Returns as soon as the request is under way. Whoever holds the IAsyncResult must call
        ''' EndItemSearch to get the response or the failure.
        ''' </summary>
        Public Function BeginItemSearch(ByVal ItemSearch1 As ItemSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("ItemSearch", ItemSearch1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Ends a BeginItemSearch request. An exception from the send or the reply is thrown here
        ''' instead of reaching the callback given to BeginItemSearch.
        ''' </summary>
        Public Function EndItemSearch(ByVal asyncResult As System.IAsyncResult) As ItemSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Deserialized as ItemSearchResponse regardless of which Begin call produced
            ' asyncResult, so a result from another operation must not be passed in.
            Return CType(results.GetBodyObject(GetType(ItemSearchResponse), SoapServiceAttribute.TargetNamespace), ItemSearchResponse)
        End Function

        ''' <summary>
        ''' Same as the two-argument overload with no userState, so the event's AsyncState will be
        ''' Nothing.
        ''' </summary>
        Public Overloads Sub ItemSearchAsync(ByVal ItemSearch1 As ItemSearch)
            Me.ItemSearchAsync(ItemSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the search and returns at once. The outcome is delivered only through
        ''' ItemSearchCompleted, after OnItemSearchOperationCompleted runs.
        ''' </summary>
        Public Overloads Sub ItemSearchAsync(ByVal ItemSearch1 As ItemSearch, ByVal userState As Object)
            ' The handler delegate is created on the first call and kept in the field, so every
            ' later call on this instance routes completion to the same method.
            If (Me.ItemSearchAsyncCallback Is Nothing) Then
                Me.ItemSearchAsyncCallback = AddressOf Me.OnItemSearchOperationCompleted
            End If
            ' userState travels as the request's async state and comes back as AsyncState in the
            ' event arguments. It is the only way for a subscriber to tell several overlapping
            ' searches apart.
            Me.BeginSendRequestResponse("ItemSearch", ItemSearch1, Me.ItemSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for ItemSearchAsync, invoked through the cached
        ''' ItemSearchAsyncCallback. It ends the request, unpacks the response and raises
        ''' ItemSearchCompleted directly on whichever thread runs the callback; no marshalling to
        ''' another thread happens here.
        ''' </summary>
        Private Sub OnItemSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            ' The event is raised only when the result reports completion; otherwise the handler
            ' returns and subscribers hear nothing for this call.
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' New Object(0) {} has upper bound 0, so it is a one-element array. results(0) is
                ' its only slot, and it stays Nothing if the request fails.
                Dim results() As Object = New Object(0) {}
                Try
                    ' Ending the request inside Try turns network, SOAP and deserialization
                    ' failures into a captured exception instead of letting them escape from the
                    ' callback.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(ItemSearchResponse), SoapServiceAttribute.TargetNamespace), ItemSearchResponse)
                Catch ex As System.Exception
                    ' The exception is kept for the event arguments; results(0) is left as
                    ' Nothing.
                    e = ex
                End Try
                ' The arguments receive the one-slot array, the captured exception or Nothing, a
                ' fixed False, and AsyncState, which is the userState given to ItemSearchAsync
                ' (Nothing for the one-argument overload).
                RaiseEvent ItemSearchCompleted(Me, New ItemSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Maps ItemLookup to its SOAP action. The string "ItemLookup" passed to the base class
        ''' below must keep matching this method's name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/ItemLookup")> _
        Public Function ItemLookup(ByVal ItemLookup1 As ItemLookup) As <System.Xml.Serialization.XmlElementAttribute("ItemLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ItemLookupResponse
            ' Sends ItemLookup1 as the request body and blocks until the reply envelope is back;
            ' errors propagate to the caller.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("ItemLookup", ItemLookup1)
            Return CType(results.GetBodyObject(GetType(ItemLookupResponse), SoapServiceAttribute.TargetNamespace), ItemLookupResponse)
        End Function

        ''' <summary>
        ''' Asynchronous counterpart of ItemLookup. Any callback given here is invoked by the base
        ''' class, not by this class's own completion handler.
        ''' </summary>
        Public Function BeginItemLookup(ByVal ItemLookup1 As ItemLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("ItemLookup", ItemLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Finishes a BeginItemLookup request and deserializes its body. Exceptions from the
        ''' request are thrown here rather than in BeginItemLookup.
        ''' </summary>
        Public Function EndItemLookup(ByVal asyncResult As System.IAsyncResult) As ItemLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(ItemLookupResponse), SoapServiceAttribute.TargetNamespace), ItemLookupResponse)
        End Function

        Public Overloads Sub ItemLookupAsync(ByVal ItemLookup1 As ItemLookup)
            Me.ItemLookupAsync(ItemLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the lookup and returns immediately; the response arrives only through
        ''' ItemLookupCompleted.
        ''' </summary>
        Public Overloads Sub ItemLookupAsync(ByVal ItemLookup1 As ItemLookup, ByVal userState As Object)
            If (Me.ItemLookupAsyncCallback Is Nothing) Then
                Me.ItemLookupAsyncCallback = AddressOf Me.OnItemLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("ItemLookup", ItemLookup1, Me.ItemLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Runs when a request from ItemLookupAsync finishes. It follows the same order as the
        ''' other handlers: check completion, end the request, deserialize, capture any exception,
        ''' raise the event.
        ''' </summary>
        Private Sub OnItemLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    ' If deserialization throws after EndSendRequestResponse has succeeded, the
                    ' slot still stays Nothing and that exception is reported instead.
                    results(0) = CType(response.GetBodyObject(GetType(ItemLookupResponse), SoapServiceAttribute.TargetNamespace), ItemLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' On failure the result slot is Nothing, so subscribers should inspect the
                ' exception in the arguments before reading the result.
                RaiseEvent ItemLookupCompleted(Me, New ItemLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for BrowseNodeLookup. The literal used in the sends below selects this
        ''' method's attribute by name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/BrowseNodeLookup")> _
        Public Function BrowseNodeLookup(ByVal BrowseNodeLookup1 As BrowseNodeLookup) As <System.Xml.Serialization.XmlElementAttribute("BrowseNodeLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> BrowseNodeLookupResponse
            ' Blocking call: serializes BrowseNodeLookup1, sends it and waits for the envelope.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("BrowseNodeLookup", BrowseNodeLookup1)
            ' The envelope body is converted to BrowseNodeLookupResponse under the service target
            ' namespace.
            Return CType(results.GetBodyObject(GetType(BrowseNodeLookupResponse), SoapServiceAttribute.TargetNamespace), BrowseNodeLookupResponse)
        End Function

        ''' <summary>
        ''' The callback and asyncState are passed through untouched; EndBrowseNodeLookup must later
        ''' be called with the returned IAsyncResult.
        ''' </summary>
        Public Function BeginBrowseNodeLookup(ByVal BrowseNodeLookup1 As BrowseNodeLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("BrowseNodeLookup", BrowseNodeLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Counterpart of BeginBrowseNodeLookup. It rethrows the request's failure and otherwise
        ''' returns the deserialized body.
        ''' </summary>
        Public Function EndBrowseNodeLookup(ByVal asyncResult As System.IAsyncResult) As BrowseNodeLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(BrowseNodeLookupResponse), SoapServiceAttribute.TargetNamespace), BrowseNodeLookupResponse)
        End Function

        Public Overloads Sub BrowseNodeLookupAsync(ByVal BrowseNodeLookup1 As BrowseNodeLookup)
            Me.BrowseNodeLookupAsync(BrowseNodeLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based start, in which completion goes to OnBrowseNodeLookupOperationCompleted and
        ''' then to BrowseNodeLookupCompleted.
        ''' </summary>
        Public Overloads Sub BrowseNodeLookupAsync(ByVal BrowseNodeLookup1 As BrowseNodeLookup, ByVal userState As Object)
            ' This field is only written in this method, so one handler serves every
            ' BrowseNodeLookupAsync call on this instance.
            If (Me.BrowseNodeLookupAsyncCallback Is Nothing) Then
                Me.BrowseNodeLookupAsyncCallback = AddressOf Me.OnBrowseNodeLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("BrowseNodeLookup", BrowseNodeLookup1, Me.BrowseNodeLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Turns the finished BrowseNodeLookup request into a BrowseNodeLookupCompleted event. A
        ''' failure is carried in the arguments instead of being thrown.
        ''' </summary>
        Private Sub OnBrowseNodeLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' One slot for the single response object; it remains Nothing when an exception is
                ' caught below.
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(BrowseNodeLookupResponse), SoapServiceAttribute.TargetNamespace), BrowseNodeLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' AsyncState here is the userState passed to BrowseNodeLookupAsync, or Nothing if
                ' the one-argument overload was used.
                RaiseEvent BrowseNodeLookupCompleted(Me, New BrowseNodeLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for ListSearch; keep it in step with the "ListSearch" literals below.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/ListSearch")> _
        Public Function ListSearch(ByVal ListSearch1 As ListSearch) As <System.Xml.Serialization.XmlElementAttribute("ListSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ListSearchResponse
            ' Waits for the reply synchronously, and nothing is caught.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("ListSearch", ListSearch1)
            Return CType(results.GetBodyObject(GetType(ListSearchResponse), SoapServiceAttribute.TargetNamespace), ListSearchResponse)
        End Function

        ''' <summary>
        ''' Non-blocking start of ListSearch; pair the IAsyncResult with EndListSearch only.
        ''' </summary>
        Public Function BeginListSearch(ByVal ListSearch1 As ListSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("ListSearch", ListSearch1, callback, asyncState)
        End Function

        Public Function EndListSearch(ByVal asyncResult As System.IAsyncResult) As ListSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Reading the body as ListSearchResponse assumes asyncResult came from
            ' BeginListSearch.
            Return CType(results.GetBodyObject(GetType(ListSearchResponse), SoapServiceAttribute.TargetNamespace), ListSearchResponse)
        End Function

        ''' <summary>
        ''' Delegates with a Nothing userState.
        ''' </summary>
        Public Overloads Sub ListSearchAsync(ByVal ListSearch1 As ListSearch)
            Me.ListSearchAsync(ListSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' The caller gets no IAsyncResult back; ListSearchCompleted is the only notification.
        ''' </summary>
        Public Overloads Sub ListSearchAsync(ByVal ListSearch1 As ListSearch, ByVal userState As Object)
            If (Me.ListSearchAsyncCallback Is Nothing) Then
                Me.ListSearchAsyncCallback = AddressOf Me.OnListSearchOperationCompleted
            End If
            ' The cached ListSearchAsyncCallback goes to the base class together with userState,
            ' so the handler later recovers userState as AsyncState.
            Me.BeginSendRequestResponse("ListSearch", ListSearch1, Me.ListSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion path for ListSearchAsync: end the request, fill the one-slot result array or
        ''' record the exception, then raise ListSearchCompleted.
        ''' </summary>
        Private Sub OnListSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' EndSendRequestResponse is where a failed request throws, which is why it
                    ' sits inside the Try.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(ListSearchResponse), SoapServiceAttribute.TargetNamespace), ListSearchResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' Raised on the callback's thread. Subscribers that update a user interface have
                ' to switch threads themselves, because nothing here does.
                RaiseEvent ListSearchCompleted(Me, New ListSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for ListLookup, found through the method name given to the base class.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/ListLookup")> _
        Public Function ListLookup(ByVal ListLookup1 As ListLookup) As <System.Xml.Serialization.XmlElementAttribute("ListLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> ListLookupResponse
            ' Blocking ListLookup: serialize, send, wait.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("ListLookup", ListLookup1)
            Return CType(results.GetBodyObject(GetType(ListLookupResponse), SoapServiceAttribute.TargetNamespace), ListLookupResponse)
        End Function

        ''' <summary>
        ''' Starts ListLookup and hands back the IAsyncResult that EndListLookup needs.
        ''' </summary>
        Public Function BeginListLookup(ByVal ListLookup1 As ListLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("ListLookup", ListLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes the request and rethrows any failure from it.
        ''' </summary>
        Public Function EndListLookup(ByVal asyncResult As System.IAsyncResult) As ListLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(ListLookupResponse), SoapServiceAttribute.TargetNamespace), ListLookupResponse)
        End Function

        Public Overloads Sub ListLookupAsync(ByVal ListLookup1 As ListLookup)
            Me.ListLookupAsync(ListLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Queues ListLookup and reports back through ListLookupCompleted.
        ''' </summary>
        Public Overloads Sub ListLookupAsync(ByVal ListLookup1 As ListLookup, ByVal userState As Object)
            ' The handler delegate is created on first use and stored for later calls.
            If (Me.ListLookupAsyncCallback Is Nothing) Then
                Me.ListLookupAsyncCallback = AddressOf Me.OnListLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("ListLookup", ListLookup1, Me.ListLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Receives the finished ListLookup request and raises ListLookupCompleted whether it
        ''' succeeded or failed.
        ''' </summary>
        Private Sub OnListLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            ' A result not reported as completed produces no event at all.
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(ListLookupResponse), SoapServiceAttribute.TargetNamespace), ListLookupResponse)
                Catch ex As System.Exception
                    ' Holding the exception in e lets the event report it; results(0) stays
                    ' Nothing.
                    e = ex
                End Try
                RaiseEvent ListLookupCompleted(Me, New ListLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for CustomerContentSearch; the method name is the key that the base class
        ''' receives.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CustomerContentSearch")> _
        Public Function CustomerContentSearch(ByVal CustomerContentSearch1 As CustomerContentSearch) As <System.Xml.Serialization.XmlElementAttribute("CustomerContentSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CustomerContentSearchResponse
            ' Synchronous request: blocks the calling thread until the reply is deserialized, and
            ' lets all exceptions through.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CustomerContentSearch", CustomerContentSearch1)
            Return CType(results.GetBodyObject(GetType(CustomerContentSearchResponse), SoapServiceAttribute.TargetNamespace), CustomerContentSearchResponse)
        End Function

        ''' <summary>
        ''' Asynchronous start of CustomerContentSearch. The given callback replaces this class's
        ''' handler for this call, so CustomerContentSearchCompleted is not raised for it.
        ''' </summary>
        Public Function BeginCustomerContentSearch(ByVal CustomerContentSearch1 As CustomerContentSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CustomerContentSearch", CustomerContentSearch1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must receive the IAsyncResult from BeginCustomerContentSearch, because the body is read
        ''' as CustomerContentSearchResponse.
        ''' </summary>
        Public Function EndCustomerContentSearch(ByVal asyncResult As System.IAsyncResult) As CustomerContentSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(CustomerContentSearchResponse), SoapServiceAttribute.TargetNamespace), CustomerContentSearchResponse)
        End Function

        Public Overloads Sub CustomerContentSearchAsync(ByVal CustomerContentSearch1 As CustomerContentSearch)
            Me.CustomerContentSearchAsync(CustomerContentSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based start, with completion routed through the cached
        ''' CustomerContentSearchAsyncCallback.
        ''' </summary>
        Public Overloads Sub CustomerContentSearchAsync(ByVal CustomerContentSearch1 As CustomerContentSearch, ByVal userState As Object)
            If (Me.CustomerContentSearchAsyncCallback Is Nothing) Then
                Me.CustomerContentSearchAsyncCallback = AddressOf Me.OnCustomerContentSearchOperationCompleted
            End If
            ' The request's IAsyncResult is dropped; completion is observed only through the
            ' event.
            Me.BeginSendRequestResponse("CustomerContentSearch", CustomerContentSearch1, Me.CustomerContentSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the CustomerContentSearch request and packages the response, or the error, into
        ''' CustomerContentSearchCompletedEventArgs.
        ''' </summary>
        Private Sub OnCustomerContentSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' Both ending the request and reading the body sit inside Try, so either kind
                    ' of failure reaches the event instead of the thread pool.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CustomerContentSearchResponse), SoapServiceAttribute.TargetNamespace), CustomerContentSearchResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' The arguments are raised with a fixed False as their third value and the
                ' original userState as AsyncState.
                RaiseEvent CustomerContentSearchCompleted(Me, New CustomerContentSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for CustomerContentLookup, matched by the method name literal below.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CustomerContentLookup")> _
        Public Function CustomerContentLookup(ByVal CustomerContentLookup1 As CustomerContentLookup) As <System.Xml.Serialization.XmlElementAttribute("CustomerContentLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CustomerContentLookupResponse
            ' Blocks until the lookup reply has arrived; errors are thrown to the caller.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CustomerContentLookup", CustomerContentLookup1)
            Return CType(results.GetBodyObject(GetType(CustomerContentLookupResponse), SoapServiceAttribute.TargetNamespace), CustomerContentLookupResponse)
        End Function

        ''' <summary>
        ''' Returns immediately; EndCustomerContentLookup later yields the response.
        ''' </summary>
        Public Function BeginCustomerContentLookup(ByVal CustomerContentLookup1 As CustomerContentLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CustomerContentLookup", CustomerContentLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a BeginCustomerContentLookup request; failures are rethrown here.
        ''' </summary>
        Public Function EndCustomerContentLookup(ByVal asyncResult As System.IAsyncResult) As CustomerContentLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(CustomerContentLookupResponse), SoapServiceAttribute.TargetNamespace), CustomerContentLookupResponse)
        End Function

        Public Overloads Sub CustomerContentLookupAsync(ByVal CustomerContentLookup1 As CustomerContentLookup)
            Me.CustomerContentLookupAsync(CustomerContentLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the lookup; the outcome arrives through CustomerContentLookupCompleted.
        ''' </summary>
        Public Overloads Sub CustomerContentLookupAsync(ByVal CustomerContentLookup1 As CustomerContentLookup, ByVal userState As Object)
            If (Me.CustomerContentLookupAsyncCallback Is Nothing) Then
                Me.CustomerContentLookupAsyncCallback = AddressOf Me.OnCustomerContentLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("CustomerContentLookup", CustomerContentLookup1, Me.CustomerContentLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for CustomerContentLookupAsync, with the same structure as the other
        ''' handlers.
        ''' </summary>
        Private Sub OnCustomerContentLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' Single-slot array holding the response; Nothing if the request fails.
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CustomerContentLookupResponse), SoapServiceAttribute.TargetNamespace), CustomerContentLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' Subscribers get the exception or the response, never both: results(0) is set
                ' only when nothing has thrown.
                RaiseEvent CustomerContentLookupCompleted(Me, New CustomerContentLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for SimilarityLookup; the "SimilarityLookup" literals must match this
        ''' method's name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/SimilarityLookup")> _
        Public Function SimilarityLookup(ByVal SimilarityLookup1 As SimilarityLookup) As <System.Xml.Serialization.XmlElementAttribute("SimilarityLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> SimilarityLookupResponse
            ' Synchronous SimilarityLookup; nothing is caught.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("SimilarityLookup", SimilarityLookup1)
            Return CType(results.GetBodyObject(GetType(SimilarityLookupResponse), SoapServiceAttribute.TargetNamespace), SimilarityLookupResponse)
        End Function

        ''' <summary>
        ''' Non-blocking start; the returned IAsyncResult belongs to EndSimilarityLookup.
        ''' </summary>
        Public Function BeginSimilarityLookup(ByVal SimilarityLookup1 As SimilarityLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("SimilarityLookup", SimilarityLookup1, callback, asyncState)
        End Function

        Public Function EndSimilarityLookup(ByVal asyncResult As System.IAsyncResult) As SimilarityLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Reads the reply body as SimilarityLookupResponse under the service namespace.
            Return CType(results.GetBodyObject(GetType(SimilarityLookupResponse), SoapServiceAttribute.TargetNamespace), SimilarityLookupResponse)
        End Function

        Public Overloads Sub SimilarityLookupAsync(ByVal SimilarityLookup1 As SimilarityLookup)
            Me.SimilarityLookupAsync(SimilarityLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based SimilarityLookup that returns immediately.
        ''' </summary>
        Public Overloads Sub SimilarityLookupAsync(ByVal SimilarityLookup1 As SimilarityLookup, ByVal userState As Object)
            If (Me.SimilarityLookupAsyncCallback Is Nothing) Then
                Me.SimilarityLookupAsyncCallback = AddressOf Me.OnSimilarityLookupOperationCompleted
            End If
            ' userState is stored with the request and returns as AsyncState when
            ' SimilarityLookupCompleted fires.
            Me.BeginSendRequestResponse("SimilarityLookup", SimilarityLookup1, Me.SimilarityLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the SimilarityLookup request and raises SimilarityLookupCompleted with the response
        ''' or the caught exception.
        ''' </summary>
        Private Sub OnSimilarityLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' The same catch covers a failure to end the request and a body that cannot be
                    ' deserialized.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(SimilarityLookupResponse), SoapServiceAttribute.TargetNamespace), SimilarityLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                RaiseEvent SimilarityLookupCompleted(Me, New SimilarityLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for SellerLookup, matched by the method name that the base class receives.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/SellerLookup")> _
        Public Function SellerLookup(ByVal SellerLookup1 As SellerLookup) As <System.Xml.Serialization.XmlElementAttribute("SellerLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> SellerLookupResponse
            ' Waits for the SellerLookup reply on the calling thread.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("SellerLookup", SellerLookup1)
            Return CType(results.GetBodyObject(GetType(SellerLookupResponse), SoapServiceAttribute.TargetNamespace), SellerLookupResponse)
        End Function

        ''' <summary>
        ''' Starts SellerLookup without blocking; pair it with EndSellerLookup.
        ''' </summary>
        Public Function BeginSellerLookup(ByVal SellerLookup1 As SellerLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("SellerLookup", SellerLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Finishes the request; exceptions from the exchange appear here.
        ''' </summary>
        Public Function EndSellerLookup(ByVal asyncResult As System.IAsyncResult) As SellerLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(SellerLookupResponse), SoapServiceAttribute.TargetNamespace), SellerLookupResponse)
        End Function

        Public Overloads Sub SellerLookupAsync(ByVal SellerLookup1 As SellerLookup)
            Me.SellerLookupAsync(SellerLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Queues SellerLookup; the result reaches subscribers of SellerLookupCompleted.
        ''' </summary>
        Public Overloads Sub SellerLookupAsync(ByVal SellerLookup1 As SellerLookup, ByVal userState As Object)
            ' The delegate is created only once per instance.
            If (Me.SellerLookupAsyncCallback Is Nothing) Then
                Me.SellerLookupAsyncCallback = AddressOf Me.OnSellerLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("SellerLookup", SellerLookup1, Me.SellerLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for SellerLookupAsync: end the request, read the body, record any
        ''' error, then raise the event.
        ''' </summary>
        Private Sub OnSellerLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(SellerLookupResponse), SoapServiceAttribute.TargetNamespace), SellerLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' AsyncState is the userState given to SellerLookupAsync, which lets subscribers
                ' match the event to its call.
                RaiseEvent SellerLookupCompleted(Me, New SellerLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for CartGet; keep it in step with the "CartGet" literals below.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CartGet")> _
        Public Function CartGet(ByVal CartGet1 As CartGet) As <System.Xml.Serialization.XmlElementAttribute("CartGetResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartGetResponse
            ' Blocking CartGet that lets exceptions propagate.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CartGet", CartGet1)
            Return CType(results.GetBodyObject(GetType(CartGetResponse), SoapServiceAttribute.TargetNamespace), CartGetResponse)
        End Function

        ''' <summary>
        ''' Asynchronous start of CartGet; EndCartGet completes it.
        ''' </summary>
        Public Function BeginCartGet(ByVal CartGet1 As CartGet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CartGet", CartGet1, callback, asyncState)
        End Function

        Public Function EndCartGet(ByVal asyncResult As System.IAsyncResult) As CartGetResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Deserialized as CartGetResponse, so only results from BeginCartGet belong here.
            Return CType(results.GetBodyObject(GetType(CartGetResponse), SoapServiceAttribute.TargetNamespace), CartGetResponse)
        End Function

        Public Overloads Sub CartGetAsync(ByVal CartGet1 As CartGet)
            Me.CartGetAsync(CartGet1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based CartGet; no IAsyncResult is returned to the caller.
        ''' </summary>
        Public Overloads Sub CartGetAsync(ByVal CartGet1 As CartGet, ByVal userState As Object)
            If (Me.CartGetAsyncCallback Is Nothing) Then
                Me.CartGetAsyncCallback = AddressOf Me.OnCartGetOperationCompleted
            End If
            Me.BeginSendRequestResponse("CartGet", CartGet1, Me.CartGetAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Receives the finished CartGet request and raises CartGetCompleted on the callback's
        ''' thread.
        ''' </summary>
        Private Sub OnCartGetOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' One slot for the response; it stays Nothing on failure.
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CartGetResponse), SoapServiceAttribute.TargetNamespace), CartGetResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' The third constructor argument is always False in this handler.
                RaiseEvent CartGetCompleted(Me, New CartGetCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for CartAdd, looked up through the method name literal.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CartAdd")> _
        Public Function CartAdd(ByVal CartAdd1 As CartAdd) As <System.Xml.Serialization.XmlElementAttribute("CartAddResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartAddResponse
            ' Synchronous CartAdd: sends CartAdd1 and returns the deserialized reply.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CartAdd", CartAdd1)
            Return CType(results.GetBodyObject(GetType(CartAddResponse), SoapServiceAttribute.TargetNamespace), CartAddResponse)
        End Function

        ''' <summary>
        ''' Starts CartAdd and returns at once.
        ''' </summary>
        Public Function BeginCartAdd(ByVal CartAdd1 As CartAdd, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CartAdd", CartAdd1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a BeginCartAdd request and rethrows any failure.
        ''' </summary>
        Public Function EndCartAdd(ByVal asyncResult As System.IAsyncResult) As CartAddResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(CartAddResponse), SoapServiceAttribute.TargetNamespace), CartAddResponse)
        End Function

        Public Overloads Sub CartAddAsync(ByVal CartAdd1 As CartAdd)
            Me.CartAddAsync(CartAdd1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based CartAdd; completion flows to CartAddCompleted.
        ''' </summary>
        Public Overloads Sub CartAddAsync(ByVal CartAdd1 As CartAdd, ByVal userState As Object)
            If (Me.CartAddAsyncCallback Is Nothing) Then
                Me.CartAddAsyncCallback = AddressOf Me.OnCartAddOperationCompleted
            End If
            ' The request goes out with the cached delegate and the caller's userState.
            Me.BeginSendRequestResponse("CartAdd", CartAdd1, Me.CartAddAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the CartAdd request and delivers the outcome through CartAddCompleted rather than
        ''' by throwing.
        ''' </summary>
        Private Sub OnCartAddOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CartAddResponse), SoapServiceAttribute.TargetNamespace), CartAddResponse)
                Catch ex As System.Exception
                    ' The failure is kept for the arguments; results(0) stays Nothing.
                    e = ex
                End Try
                RaiseEvent CartAddCompleted(Me, New CartAddCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for CartCreate; the literals below must match this method name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CartCreate")> _
        Public Function CartCreate(ByVal CartCreate1 As CartCreate) As <System.Xml.Serialization.XmlElementAttribute("CartCreateResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartCreateResponse
            ' Blocks until the CartCreate reply is deserialized.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CartCreate", CartCreate1)
            Return CType(results.GetBodyObject(GetType(CartCreateResponse), SoapServiceAttribute.TargetNamespace), CartCreateResponse)
        End Function

        ''' <summary>
        ''' Non-blocking CartCreate; EndCartCreate returns the response.
        ''' </summary>
        Public Function BeginCartCreate(ByVal CartCreate1 As CartCreate, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CartCreate", CartCreate1, callback, asyncState)
        End Function

        Public Function EndCartCreate(ByVal asyncResult As System.IAsyncResult) As CartCreateResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Body read as CartCreateResponse; pass only results from BeginCartCreate.
            Return CType(results.GetBodyObject(GetType(CartCreateResponse), SoapServiceAttribute.TargetNamespace), CartCreateResponse)
        End Function

        Public Overloads Sub CartCreateAsync(ByVal CartCreate1 As CartCreate)
            Me.CartCreateAsync(CartCreate1, Nothing)
        End Sub

        ''' <summary>
        ''' Starts CartCreate and reports back through CartCreateCompleted.
        ''' </summary>
        Public Overloads Sub CartCreateAsync(ByVal CartCreate1 As CartCreate, ByVal userState As Object)
            If (Me.CartCreateAsyncCallback Is Nothing) Then
                Me.CartCreateAsyncCallback = AddressOf Me.OnCartCreateOperationCompleted
            End If
            Me.BeginSendRequestResponse("CartCreate", CartCreate1, Me.CartCreateAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for CartCreateAsync; it raises CartCreateCompleted once the request
        ''' has completed.
        ''' </summary>
        Private Sub OnCartCreateOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' Ending the request here rethrows its failure, which the Catch then captures.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CartCreateResponse), SoapServiceAttribute.TargetNamespace), CartCreateResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' AsyncState carries the userState given to CartCreateAsync.
                RaiseEvent CartCreateCompleted(Me, New CartCreateCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for CartModify, matched by name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CartModify")> _
        Public Function CartModify(ByVal CartModify1 As CartModify) As <System.Xml.Serialization.XmlElementAttribute("CartModifyResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartModifyResponse
            ' Synchronous CartModify; errors go to the caller.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CartModify", CartModify1)
            Return CType(results.GetBodyObject(GetType(CartModifyResponse), SoapServiceAttribute.TargetNamespace), CartModifyResponse)
        End Function

        ''' <summary>
        ''' Starts CartModify asynchronously.
        ''' </summary>
        Public Function BeginCartModify(ByVal CartModify1 As CartModify, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CartModify", CartModify1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Finishes a BeginCartModify request; the response is deserialized here.
        ''' </summary>
        Public Function EndCartModify(ByVal asyncResult As System.IAsyncResult) As CartModifyResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(CartModifyResponse), SoapServiceAttribute.TargetNamespace), CartModifyResponse)
        End Function

        Public Overloads Sub CartModifyAsync(ByVal CartModify1 As CartModify)
            Me.CartModifyAsync(CartModify1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based CartModify.
        ''' </summary>
        Public Overloads Sub CartModifyAsync(ByVal CartModify1 As CartModify, ByVal userState As Object)
            ' The handler delegate is created lazily and cached in CartModifyAsyncCallback.
            If (Me.CartModifyAsyncCallback Is Nothing) Then
                Me.CartModifyAsyncCallback = AddressOf Me.OnCartModifyOperationCompleted
            End If
            Me.BeginSendRequestResponse("CartModify", CartModify1, Me.CartModifyAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Turns a finished CartModify request into CartModifyCompleted, with the response or the
        ''' exception.
        ''' </summary>
        Private Sub OnCartModifyOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CartModifyResponse), SoapServiceAttribute.TargetNamespace), CartModifyResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' Raised even when the request failed; the exception in the arguments tells the
                ' two cases apart.
                RaiseEvent CartModifyCompleted(Me, New CartModifyCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for CartClear; keep it in step with the "CartClear" literals.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/CartClear")> _
        Public Function CartClear(ByVal CartClear1 As CartClear) As <System.Xml.Serialization.XmlElementAttribute("CartClearResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> CartClearResponse
            ' Blocking CartClear that returns the deserialized reply.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("CartClear", CartClear1)
            Return CType(results.GetBodyObject(GetType(CartClearResponse), SoapServiceAttribute.TargetNamespace), CartClearResponse)
        End Function

        ''' <summary>
        ''' Starts CartClear without blocking.
        ''' </summary>
        Public Function BeginCartClear(ByVal CartClear1 As CartClear, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("CartClear", CartClear1, callback, asyncState)
        End Function

        Public Function EndCartClear(ByVal asyncResult As System.IAsyncResult) As CartClearResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Read as CartClearResponse; pair it only with BeginCartClear.
            Return CType(results.GetBodyObject(GetType(CartClearResponse), SoapServiceAttribute.TargetNamespace), CartClearResponse)
        End Function

        Public Overloads Sub CartClearAsync(ByVal CartClear1 As CartClear)
            Me.CartClearAsync(CartClear1, Nothing)
        End Sub

        ''' <summary>
        ''' Queues CartClear; the result comes through CartClearCompleted.
        ''' </summary>
        Public Overloads Sub CartClearAsync(ByVal CartClear1 As CartClear, ByVal userState As Object)
            If (Me.CartClearAsyncCallback Is Nothing) Then
                Me.CartClearAsyncCallback = AddressOf Me.OnCartClearOperationCompleted
            End If
            Me.BeginSendRequestResponse("CartClear", CartClear1, Me.CartClearAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for CartClearAsync: end the request, unpack the body, raise the
        ''' event.
        ''' </summary>
        Private Sub OnCartClearOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' Single-element array, index 0 only.
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(CartClearResponse), SoapServiceAttribute.TargetNamespace), CartClearResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' Subscribers receive the response in the array or the captured exception.
                RaiseEvent CartClearCompleted(Me, New CartClearCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for TransactionLookup, matched by the method name given to the base class.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/TransactionLookup")> _
        Public Function TransactionLookup(ByVal TransactionLookup1 As TransactionLookup) As <System.Xml.Serialization.XmlElementAttribute("TransactionLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> TransactionLookupResponse
            ' Synchronous TransactionLookup; nothing here catches errors.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("TransactionLookup", TransactionLookup1)
            Return CType(results.GetBodyObject(GetType(TransactionLookupResponse), SoapServiceAttribute.TargetNamespace), TransactionLookupResponse)
        End Function

        ''' <summary>
        ''' Non-blocking TransactionLookup; complete it with EndTransactionLookup.
        ''' </summary>
        Public Function BeginTransactionLookup(ByVal TransactionLookup1 As TransactionLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("TransactionLookup", TransactionLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rethrows the request's failure or returns the deserialized TransactionLookupResponse.
        ''' </summary>
        Public Function EndTransactionLookup(ByVal asyncResult As System.IAsyncResult) As TransactionLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(TransactionLookupResponse), SoapServiceAttribute.TargetNamespace), TransactionLookupResponse)
        End Function

        Public Overloads Sub TransactionLookupAsync(ByVal TransactionLookup1 As TransactionLookup)
            Me.TransactionLookupAsync(TransactionLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based TransactionLookup that returns immediately.
        ''' </summary>
        Public Overloads Sub TransactionLookupAsync(ByVal TransactionLookup1 As TransactionLookup, ByVal userState As Object)
            If (Me.TransactionLookupAsyncCallback Is Nothing) Then
                Me.TransactionLookupAsyncCallback = AddressOf Me.OnTransactionLookupOperationCompleted
            End If
            ' The caller's userState rides along and comes back as AsyncState.
            Me.BeginSendRequestResponse("TransactionLookup", TransactionLookup1, Me.TransactionLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the TransactionLookup request and raises TransactionLookupCompleted with the
        ''' outcome.
        ''' </summary>
        Private Sub OnTransactionLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(TransactionLookupResponse), SoapServiceAttribute.TargetNamespace), TransactionLookupResponse)
                Catch ex As System.Exception
                    ' The exception is stored for the event; the result slot remains Nothing.
                    e = ex
                End Try
                RaiseEvent TransactionLookupCompleted(Me, New TransactionLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for SellerListingSearch; renaming the method would require changing the
        ''' literals below.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/SellerListingSearch")> _
        Public Function SellerListingSearch(ByVal SellerListingSearch1 As SellerListingSearch) As <System.Xml.Serialization.XmlElementAttribute("SellerListingSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> SellerListingSearchResponse
            ' Blocking SellerListingSearch.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("SellerListingSearch", SellerListingSearch1)
            Return CType(results.GetBodyObject(GetType(SellerListingSearchResponse), SoapServiceAttribute.TargetNamespace), SellerListingSearchResponse)
        End Function

        ''' <summary>
        ''' Starts SellerListingSearch asynchronously and returns the handle for
        ''' EndSellerListingSearch.
        ''' </summary>
        Public Function BeginSellerListingSearch(ByVal SellerListingSearch1 As SellerListingSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("SellerListingSearch", SellerListingSearch1, callback, asyncState)
        End Function

        Public Function EndSellerListingSearch(ByVal asyncResult As System.IAsyncResult) As SellerListingSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' The body is deserialized as SellerListingSearchResponse whichever Begin produced
            ' asyncResult.
            Return CType(results.GetBodyObject(GetType(SellerListingSearchResponse), SoapServiceAttribute.TargetNamespace), SellerListingSearchResponse)
        End Function

        Public Overloads Sub SellerListingSearchAsync(ByVal SellerListingSearch1 As SellerListingSearch)
            Me.SellerListingSearchAsync(SellerListingSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based SellerListingSearch; the outcome arrives through
        ''' SellerListingSearchCompleted.
        ''' </summary>
        Public Overloads Sub SellerListingSearchAsync(ByVal SellerListingSearch1 As SellerListingSearch, ByVal userState As Object)
            If (Me.SellerListingSearchAsyncCallback Is Nothing) Then
                Me.SellerListingSearchAsyncCallback = AddressOf Me.OnSellerListingSearchOperationCompleted
            End If
            Me.BeginSendRequestResponse("SellerListingSearch", SellerListingSearch1, Me.SellerListingSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for SellerListingSearchAsync, with the same capture-then-raise
        ''' structure as the others.
        ''' </summary>
        Private Sub OnSellerListingSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' Both failure points, ending the request and deserializing, are covered by
                    ' this Try.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(SellerListingSearchResponse), SoapServiceAttribute.TargetNamespace), SellerListingSearchResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' Raised directly from the callback, on whichever thread the base class uses.
                RaiseEvent SellerListingSearchCompleted(Me, New SellerListingSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for SellerListingLookup, matched through the method name literal.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/SellerListingLookup")> _
        Public Function SellerListingLookup(ByVal SellerListingLookup1 As SellerListingLookup) As <System.Xml.Serialization.XmlElementAttribute("SellerListingLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> SellerListingLookupResponse
            ' Synchronous SellerListingLookup.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("SellerListingLookup", SellerListingLookup1)
            Return CType(results.GetBodyObject(GetType(SellerListingLookupResponse), SoapServiceAttribute.TargetNamespace), SellerListingLookupResponse)
        End Function

        ''' <summary>
        ''' Non-blocking SellerListingLookup.
        ''' </summary>
        Public Function BeginSellerListingLookup(ByVal SellerListingLookup1 As SellerListingLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("SellerListingLookup", SellerListingLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a BeginSellerListingLookup request; any failure is thrown here.
        ''' </summary>
        Public Function EndSellerListingLookup(ByVal asyncResult As System.IAsyncResult) As SellerListingLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(SellerListingLookupResponse), SoapServiceAttribute.TargetNamespace), SellerListingLookupResponse)
        End Function

        Public Overloads Sub SellerListingLookupAsync(ByVal SellerListingLookup1 As SellerListingLookup)
            Me.SellerListingLookupAsync(SellerListingLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Queues SellerListingLookup and returns at once.
        ''' </summary>
        Public Overloads Sub SellerListingLookupAsync(ByVal SellerListingLookup1 As SellerListingLookup, ByVal userState As Object)
            ' The cached delegate is built the first time only.
            If (Me.SellerListingLookupAsyncCallback Is Nothing) Then
                Me.SellerListingLookupAsyncCallback = AddressOf Me.OnSellerListingLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("SellerListingLookup", SellerListingLookup1, Me.SellerListingLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the SellerListingLookup request and raises SellerListingLookupCompleted.
        ''' </summary>
        Private Sub OnSellerListingLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(SellerListingLookupResponse), SoapServiceAttribute.TargetNamespace), SellerListingLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' AsyncState identifies which SellerListingLookupAsync call this event belongs to.
                RaiseEvent SellerListingLookupCompleted(Me, New SellerListingLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for TagLookup, keyed by the "TagLookup" literal.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/TagLookup")> _
        Public Function TagLookup(ByVal TagLookup1 As TagLookup) As <System.Xml.Serialization.XmlElementAttribute("TagLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> TagLookupResponse
            ' Blocking TagLookup that returns the deserialized reply.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("TagLookup", TagLookup1)
            Return CType(results.GetBodyObject(GetType(TagLookupResponse), SoapServiceAttribute.TargetNamespace), TagLookupResponse)
        End Function

        ''' <summary>
        ''' Starts TagLookup without blocking.
        ''' </summary>
        Public Function BeginTagLookup(ByVal TagLookup1 As TagLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("TagLookup", TagLookup1, callback, asyncState)
        End Function

        Public Function EndTagLookup(ByVal asyncResult As System.IAsyncResult) As TagLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Read as TagLookupResponse; pass only results from BeginTagLookup.
            Return CType(results.GetBodyObject(GetType(TagLookupResponse), SoapServiceAttribute.TargetNamespace), TagLookupResponse)
        End Function

        Public Overloads Sub TagLookupAsync(ByVal TagLookup1 As TagLookup)
            Me.TagLookupAsync(TagLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based TagLookup.
        ''' </summary>
        Public Overloads Sub TagLookupAsync(ByVal TagLookup1 As TagLookup, ByVal userState As Object)
            If (Me.TagLookupAsyncCallback Is Nothing) Then
                Me.TagLookupAsyncCallback = AddressOf Me.OnTagLookupOperationCompleted
            End If
            ' The IAsyncResult is discarded; TagLookupCompleted is the only way to get the result.
            Me.BeginSendRequestResponse("TagLookup", TagLookup1, Me.TagLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for TagLookupAsync: end the request, deserialize, capture any
        ''' exception, raise TagLookupCompleted.
        ''' </summary>
        Private Sub OnTagLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(TagLookupResponse), SoapServiceAttribute.TargetNamespace), TagLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' The one-slot array holds Nothing when e is set.
                RaiseEvent TagLookupCompleted(Me, New TagLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for VehicleSearch, matched by name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/VehicleSearch")> _
        Public Function VehicleSearch(ByVal VehicleSearch1 As VehicleSearch) As <System.Xml.Serialization.XmlElementAttribute("VehicleSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> VehicleSearchResponse
            ' Synchronous VehicleSearch that lets exceptions through.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("VehicleSearch", VehicleSearch1)
            Return CType(results.GetBodyObject(GetType(VehicleSearchResponse), SoapServiceAttribute.TargetNamespace), VehicleSearchResponse)
        End Function

        ''' <summary>
        ''' Asynchronous VehicleSearch; the handle goes to EndVehicleSearch.
        ''' </summary>
        Public Function BeginVehicleSearch(ByVal VehicleSearch1 As VehicleSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("VehicleSearch", VehicleSearch1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Finishes a BeginVehicleSearch request and rethrows any error from it.
        ''' </summary>
        Public Function EndVehicleSearch(ByVal asyncResult As System.IAsyncResult) As VehicleSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(VehicleSearchResponse), SoapServiceAttribute.TargetNamespace), VehicleSearchResponse)
        End Function

        Public Overloads Sub VehicleSearchAsync(ByVal VehicleSearch1 As VehicleSearch)
            Me.VehicleSearchAsync(VehicleSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based VehicleSearch; completion reaches VehicleSearchCompleted.
        ''' </summary>
        Public Overloads Sub VehicleSearchAsync(ByVal VehicleSearch1 As VehicleSearch, ByVal userState As Object)
            If (Me.VehicleSearchAsyncCallback Is Nothing) Then
                Me.VehicleSearchAsyncCallback = AddressOf Me.OnVehicleSearchOperationCompleted
            End If
            Me.BeginSendRequestResponse("VehicleSearch", VehicleSearch1, Me.VehicleSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Turns the finished VehicleSearch request into VehicleSearchCompleted.
        ''' </summary>
        Private Sub OnVehicleSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(VehicleSearchResponse), SoapServiceAttribute.TargetNamespace), VehicleSearchResponse)
                Catch ex As System.Exception
                    ' Captured here so the exception is not thrown out of the callback.
                    e = ex
                End Try
                RaiseEvent VehicleSearchCompleted(Me, New VehicleSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for VehiclePartSearch; the literals below must match.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/VehiclePartSearch")> _
        Public Function VehiclePartSearch(ByVal VehiclePartSearch1 As VehiclePartSearch) As <System.Xml.Serialization.XmlElementAttribute("VehiclePartSearchResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> VehiclePartSearchResponse
            ' Blocks until the VehiclePartSearch reply has been deserialized.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("VehiclePartSearch", VehiclePartSearch1)
            Return CType(results.GetBodyObject(GetType(VehiclePartSearchResponse), SoapServiceAttribute.TargetNamespace), VehiclePartSearchResponse)
        End Function

        ''' <summary>
        ''' Non-blocking VehiclePartSearch.
        ''' </summary>
        Public Function BeginVehiclePartSearch(ByVal VehiclePartSearch1 As VehiclePartSearch, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("VehiclePartSearch", VehiclePartSearch1, callback, asyncState)
        End Function

        Public Function EndVehiclePartSearch(ByVal asyncResult As System.IAsyncResult) As VehiclePartSearchResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Body read as VehiclePartSearchResponse.
            Return CType(results.GetBodyObject(GetType(VehiclePartSearchResponse), SoapServiceAttribute.TargetNamespace), VehiclePartSearchResponse)
        End Function

        Public Overloads Sub VehiclePartSearchAsync(ByVal VehiclePartSearch1 As VehiclePartSearch)
            Me.VehiclePartSearchAsync(VehiclePartSearch1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based VehiclePartSearch that returns immediately.
        ''' </summary>
        Public Overloads Sub VehiclePartSearchAsync(ByVal VehiclePartSearch1 As VehiclePartSearch, ByVal userState As Object)
            ' The handler delegate is created once and stored.
            If (Me.VehiclePartSearchAsyncCallback Is Nothing) Then
                Me.VehiclePartSearchAsyncCallback = AddressOf Me.OnVehiclePartSearchOperationCompleted
            End If
            Me.BeginSendRequestResponse("VehiclePartSearch", VehiclePartSearch1, Me.VehiclePartSearchAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for VehiclePartSearchAsync; it reports success or failure through
        ''' VehiclePartSearchCompleted.
        ''' </summary>
        Private Sub OnVehiclePartSearchOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(VehiclePartSearchResponse), SoapServiceAttribute.TargetNamespace), VehiclePartSearchResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' AsyncState is the userState passed to VehiclePartSearchAsync, or Nothing.
                RaiseEvent VehiclePartSearchCompleted(Me, New VehiclePartSearchCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' SOAP action for VehiclePartLookup, matched by the method name literal.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/VehiclePartLookup")> _
        Public Function VehiclePartLookup(ByVal VehiclePartLookup1 As VehiclePartLookup) As <System.Xml.Serialization.XmlElementAttribute("VehiclePartLookupResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> VehiclePartLookupResponse
            ' Synchronous VehiclePartLookup.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("VehiclePartLookup", VehiclePartLookup1)
            Return CType(results.GetBodyObject(GetType(VehiclePartLookupResponse), SoapServiceAttribute.TargetNamespace), VehiclePartLookupResponse)
        End Function

        ''' <summary>
        ''' Starts VehiclePartLookup without blocking.
        ''' </summary>
        Public Function BeginVehiclePartLookup(ByVal VehiclePartLookup1 As VehiclePartLookup, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("VehiclePartLookup", VehiclePartLookup1, callback, asyncState)
        End Function

        ''' <summary>
        ''' Completes a BeginVehiclePartLookup request; failures surface here.
        ''' </summary>
        Public Function EndVehiclePartLookup(ByVal asyncResult As System.IAsyncResult) As VehiclePartLookupResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            Return CType(results.GetBodyObject(GetType(VehiclePartLookupResponse), SoapServiceAttribute.TargetNamespace), VehiclePartLookupResponse)
        End Function

        Public Overloads Sub VehiclePartLookupAsync(ByVal VehiclePartLookup1 As VehiclePartLookup)
            Me.VehiclePartLookupAsync(VehiclePartLookup1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based VehiclePartLookup.
        ''' </summary>
        Public Overloads Sub VehiclePartLookupAsync(ByVal VehiclePartLookup1 As VehiclePartLookup, ByVal userState As Object)
            If (Me.VehiclePartLookupAsyncCallback Is Nothing) Then
                Me.VehiclePartLookupAsyncCallback = AddressOf Me.OnVehiclePartLookupOperationCompleted
            End If
            Me.BeginSendRequestResponse("VehiclePartLookup", VehiclePartLookup1, Me.VehiclePartLookupAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Ends the VehiclePartLookup request and raises VehiclePartLookupCompleted with the
        ''' outcome.
        ''' </summary>
        Private Sub OnVehiclePartLookupOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                Dim results() As Object = New Object(0) {}
                Try
                    ' Ending the request can throw for a failed exchange, so it sits inside the
                    ' Try.
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(VehiclePartLookupResponse), SoapServiceAttribute.TargetNamespace), VehiclePartLookupResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                RaiseEvent VehiclePartLookupCompleted(Me, New VehiclePartLookupCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub

        ''' <summary>
        ''' Action mapping for MultiOperation; the "MultiOperation" literals must keep matching this
        ''' method name.
        ''' </summary>
        <Microsoft.Web.Services3.Messaging.SoapMethodAttribute("http://soap.amazon.com/MultiOperation")> _
        Public Function MultiOperation(ByVal MultiOperation1 As MultiOperation) As <System.Xml.Serialization.XmlElementAttribute("MultiOperationResponse", Namespace:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")> MultiOperationResponse
            ' Sends MultiOperation1 as one request and blocks for one reply envelope, which is
            ' deserialized as a single MultiOperationResponse.
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.SendRequestResponse("MultiOperation", MultiOperation1)
            Return CType(results.GetBodyObject(GetType(MultiOperationResponse), SoapServiceAttribute.TargetNamespace), MultiOperationResponse)
        End Function

        ''' <summary>
        ''' Non-blocking MultiOperation; pair it with EndMultiOperation.
        ''' </summary>
        Public Function BeginMultiOperation(ByVal MultiOperation1 As MultiOperation, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginSendRequestResponse("MultiOperation", MultiOperation1, callback, asyncState)
        End Function

        Public Function EndMultiOperation(ByVal asyncResult As System.IAsyncResult) As MultiOperationResponse
            Dim results As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
            ' Reads the body as MultiOperationResponse; only results from BeginMultiOperation
            ' belong here.
            Return CType(results.GetBodyObject(GetType(MultiOperationResponse), SoapServiceAttribute.TargetNamespace), MultiOperationResponse)
        End Function

        Public Overloads Sub MultiOperationAsync(ByVal MultiOperation1 As MultiOperation)
            Me.MultiOperationAsync(MultiOperation1, Nothing)
        End Sub

        ''' <summary>
        ''' Event-based MultiOperation; the caller gets nothing back except through
        ''' MultiOperationCompleted.
        ''' </summary>
        Public Overloads Sub MultiOperationAsync(ByVal MultiOperation1 As MultiOperation, ByVal userState As Object)
            If (Me.MultiOperationAsyncCallback Is Nothing) Then
                Me.MultiOperationAsyncCallback = AddressOf Me.OnMultiOperationOperationCompleted
            End If
            ' The cached delegate and userState go to the base class together with the request.
            Me.BeginSendRequestResponse("MultiOperation", MultiOperation1, Me.MultiOperationAsyncCallback, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for MultiOperationAsync, ending the request and raising
        ''' MultiOperationCompleted.
        ''' </summary>
        Private Sub OnMultiOperationOperationCompleted(ByVal asyncResult As System.IAsyncResult)
            If (asyncResult.IsCompleted = True) Then
                Dim e As System.Exception = Nothing
                ' One slot for the combined response; it stays Nothing when the request throws.
                Dim results() As Object = New Object(0) {}
                Try
                    Dim response As Microsoft.Web.Services3.SoapEnvelope = Me.EndSendRequestResponse(asyncResult)
                    results(0) = CType(response.GetBodyObject(GetType(MultiOperationResponse), SoapServiceAttribute.TargetNamespace), MultiOperationResponse)
                Catch ex As System.Exception
                    e = ex
                End Try
                ' As in the other handlers, the third argument is False and AsyncState returns the
                ' caller's userState.
                RaiseEvent MultiOperationCompleted(Me, New MultiOperationCompletedEventArgs(results, e, False, asyncResult.AsyncState))
            End If
        End Sub
    End Class

End Namespace
