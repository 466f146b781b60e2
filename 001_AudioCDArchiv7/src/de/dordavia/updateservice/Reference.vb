' Calls a remote SOAP update service over HTTP and offers each of its three operations both as a
' blocking function and as an asynchronous call that reports through an event. Blocking calls go
' through Invoke and return the first result element as a String. Asynchronous calls go through
' InvokeAsync with a callback delegate created on first use, and that callback repackages the
' framework's InvokeCompletedEventArgs into an operation-specific event-args class before raising
' the event. The Url and UseDefaultCredentials properties share a flag: default credentials that
' were switched on automatically for a local address are switched off again when the address moves
' elsewhere, unless the caller set them.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.dordavia.updateservice
    
    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and the XML namespace that the three operations
    ''' below are sent with.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="productsSoap", [Namespace]:="DordaVia_Liveupdate_v2")>  _
    Public Class products
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback field is filled on the first asynchronous call of its operation and then
        ''' reused, so repeated calls do not create new delegates.
        ''' </summary>
        Private ProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private isObsoleteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getProductInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when the starting address was not
        ''' local. The Url setter only switches credentials off when this is False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Reads the service address from application settings, so changing the endpoint needs
            ' a settings change rather than a code change.
            Me.Url = My.MySettings.Default.StartmitNET20_de_dordavia_updateservice_products
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Assigning through the shadowed property sets the explicit flag to True as a side
                ' effect. The next line has to come after it to put the flag back to False,
                ' marking the credentials as chosen automatically.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local start address counts as explicitly configured, so a later Url change
                ' never touches the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to the base property directly, so the explicit flag stays False and a
                    ' later move back to a local address does not switch credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address is checked before it is replaced, which is why this assignment
                ' comes last.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit setting, True or False, locks the choice against automatic changes
                ' in the Url setter.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event ProductsCompleted As ProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event isObsoleteCompleted As isObsoleteCompletedEventHandler
        
        '''<remarks/>
        Public Event getProductInfoCompleted As getProductInfoCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DordaVia_Liveupdate_v2/Products", RequestNamespace:="DordaVia_Liveupdate_v2", ResponseNamespace:="DordaVia_Liveupdate_v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Products() As String
            ' New Object(-1) {} is an empty argument array, because the operation takes no
            ' parameters. Invoke blocks until the response arrives, throws on SOAP or transport
            ' errors, and puts the return value at index 0.
            Dim results() As Object = Me.Invoke("Products", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProductsAsync()
            ' Passing Nothing as userState means only one such call can be outstanding, because
            ' userState also identifies the call for CancelAsync.
            Me.ProductsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProductsAsync(ByVal userState As Object)
            ' Creating the delegate lazily means every call of this operation shares one callback
            ' instance.
            If (Me.ProductsOperationCompleted Is Nothing) Then
                Me.ProductsOperationCompleted = AddressOf Me.OnProductsOperationCompleted
            End If
            ' Returns at once; the result comes back later through OnProductsOperationCompleted.
            Me.InvokeAsync("Products", New Object(-1) {}, Me.ProductsOperationCompleted, userState)
        End Sub
        
        Private Sub OnProductsOperationCompleted(ByVal arg As Object)
            ' ProductsCompletedEvent is the hidden backing field of the event. When nobody has
            ' subscribed, the finished call's results, error included, are dropped without any
            ' notice.
            If (Not (Me.ProductsCompletedEvent) Is Nothing) Then
                ' The framework passes InvokeCompletedEventArgs as a plain Object, so this cast
                ' recovers the results array, error, cancellation flag and userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProductsCompleted(Me, New ProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DordaVia_Liveupdate_v2/isObsolete", RequestNamespace:="DordaVia_Liveupdate_v2", ResponseNamespace:="DordaVia_Liveupdate_v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isObsolete(ByVal theGUID As String) As String
            ' The GUID is sent as the only parameter. The answer comes back as a String, not a
            ' Boolean, so the caller has to interpret its text.
            Dim results() As Object = Me.Invoke("isObsolete", New Object() {theGUID})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub isObsoleteAsync(ByVal theGUID As String)
            Me.isObsoleteAsync(theGUID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub isObsoleteAsync(ByVal theGUID As String, ByVal userState As Object)
            If (Me.isObsoleteOperationCompleted Is Nothing) Then
                Me.isObsoleteOperationCompleted = AddressOf Me.OnisObsoleteOperationCompleted
            End If
            ' Same pattern as ProductsAsync: the delegate is built once, and the argument array is
            ' sent in parameter order.
            Me.InvokeAsync("isObsolete", New Object() {theGUID}, Me.isObsoleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnisObsoleteOperationCompleted(ByVal arg As Object)
            If (Not (Me.isObsoleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent isObsoleteCompleted(Me, New isObsoleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DordaVia_Liveupdate_v2/getProductInfo", RequestNamespace:="DordaVia_Liveupdate_v2", ResponseNamespace:="DordaVia_Liveupdate_v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getProductInfo(ByVal GUID As String, ByVal Version As String) As String
            ' Argument order in the array must match the service's parameter order: GUID first,
            ' then Version.
            Dim results() As Object = Me.Invoke("getProductInfo", New Object() {GUID, Version})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getProductInfoAsync(ByVal GUID As String, ByVal Version As String)
            Me.getProductInfoAsync(GUID, Version, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getProductInfoAsync(ByVal GUID As String, ByVal Version As String, ByVal userState As Object)
            If (Me.getProductInfoOperationCompleted Is Nothing) Then
                Me.getProductInfoOperationCompleted = AddressOf Me.OngetProductInfoOperationCompleted
            End If
            ' Delayed counterpart of getProductInfo; the answer arrives through
            ' getProductInfoCompleted.
            Me.InvokeAsync("getProductInfo", New Object() {GUID, Version}, Me.getProductInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProductInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getProductInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result is wrapped in getProductInfoCompletedEventArgs, whose Result runs the
                ' error and cancellation checks before returning the string.
                RaiseEvent getProductInfoCompleted(Me, New getProductInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the outstanding call that was started with the same userState object; its
            ' event then reports Cancelled.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' An address that is Nothing or empty counts as not local, which keeps the constructor
            ' and the Url setter from parsing it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, so a bad
            ' setting fails in the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response values of the Products call; Result reads index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException wrapping Error for a failed call, or
                ' InvalidOperationException for a cancelled one, before it touches the array.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class isObsoleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Filled by OnisObsoleteOperationCompleted from InvokeCompletedEventArgs.Results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the service's text unchanged. A Nothing element stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getProductInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Receives the array of the finished getProductInfo call by reference, without copying it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The same checks apply here: read Result only after confirming that Error is
                ' Nothing and Cancelled is False, or handle the exception it throws.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
