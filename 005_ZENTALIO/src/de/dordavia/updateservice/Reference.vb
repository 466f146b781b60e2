' A SOAP client proxy for a web service with two operations, Products and isObsolete, each
' returning a string. Each operation can be called two ways. The blocking call sends the request
' through Invoke and casts the first response part to String. The Async call sends it through
' InvokeAsync, and a cached callback turns the completion into a typed event whose args expose
' Result. The shadowed Url and UseDefaultCredentials properties share one flag. It records whether
' credentials were chosen explicitly, so that moving from a local endpoint to a remote one drops
' default credentials the constructor switched on by itself.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.dordavia.updateservice
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="productsSoap", [Namespace]:="DordaVia_Liveupdate_v2")>  _
    Public Class products
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first ProductsAsync call and reused by every later one, so each call
        ''' passes the same delegate to InvokeAsync.
        ''' </summary>
        Private ProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private isObsoleteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor enabled default credentials because the endpoint was
        ''' local. In that state the Url setter may turn them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from application settings, and this assignment runs through the
            ' shadowed Url setter below.
            Me.Url = My.MySettings.Default.Hilfsprojekt_de_dordavia_updateservice_products
            ' A localhost endpoint on a port of 1024 or higher sends the current Windows
            ' credentials. The flag stays false so a later remote Url can undo this.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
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
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, pins the setting so later Url changes
                ' leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event ProductsCompleted As ProductsCompletedEventHandler
        
        Public Event isObsoleteCompleted As isObsoleteCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DordaVia_Liveupdate_v2/Products", RequestNamespace:="DordaVia_Liveupdate_v2", ResponseNamespace:="DordaVia_Liveupdate_v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Products() As String
            ' Products takes no parameters, hence the empty array. Invoke blocks until the
            ' response arrives and returns its parts, the first being the string return value.
            Dim results() As Object = Me.Invoke("Products", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ProductsAsync()
            Me.ProductsAsync(Nothing)
        End Sub
        
        Public Overloads Sub ProductsAsync(ByVal userState As Object)
            If (Me.ProductsOperationCompleted Is Nothing) Then
                Me.ProductsOperationCompleted = AddressOf Me.OnProductsOperationCompleted
            End If
            ' Returns at once, and the result arrives through OnProductsOperationCompleted. The
            ' userState identifies this call for the event and for CancelAsync.
            Me.InvokeAsync("Products", New Object(-1) {}, Me.ProductsOperationCompleted, userState)
        End Sub
        
        Private Sub OnProductsOperationCompleted(ByVal arg As Object)
            ' Event args are built only when a handler is attached. The base class supplies arg as
            ' InvokeCompletedEventArgs with results, error, cancellation and user state, all
            ' passed through unchanged.
            If (Not (Me.ProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProductsCompleted(Me, New ProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("DordaVia_Liveupdate_v2/isObsolete", RequestNamespace:="DordaVia_Liveupdate_v2", ResponseNamespace:="DordaVia_Liveupdate_v2", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function isObsolete(ByVal theGUID As String) As String
            ' theGUID is sent as the single SOAP parameter, and the first response part is cast to
            ' String.
            Dim results() As Object = Me.Invoke("isObsolete", New Object() {theGUID})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub isObsoleteAsync(ByVal theGUID As String)
            Me.isObsoleteAsync(theGUID, Nothing)
        End Sub
        
        Public Overloads Sub isObsoleteAsync(ByVal theGUID As String, ByVal userState As Object)
            If (Me.isObsoleteOperationCompleted Is Nothing) Then
                Me.isObsoleteOperationCompleted = AddressOf Me.OnisObsoleteOperationCompleted
            End If
            ' Same pattern as ProductsAsync, with its own lazily created callback and theGUID as
            ' the only argument.
            Me.InvokeAsync("isObsolete", New Object() {theGUID}, Me.isObsoleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnisObsoleteOperationCompleted(ByVal arg As Object)
            ' Raises isObsoleteCompleted only when subscribed, wrapping the base class completion
            ' data in the typed args.
            If (Not (Me.isObsoleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent isObsoleteCompleted(Me, New isObsoleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ProductsCompletedEventHandler(ByVal sender As Object, ByVal e As ProductsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response parts handed over from the completed call; Result reads only the first.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, so handlers should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub isObsoleteCompletedEventHandler(ByVal sender As Object, ByVal e As isObsoleteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class isObsoleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response parts of the isObsolete call, as received on completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows the call's error, or throws on cancellation, before the first part is
                ' cast to String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
