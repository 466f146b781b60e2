Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace de.dordavia.services
    
    ''' <summary>
    ''' SOAP client for the binding named ServiceSoap. Every operation comes in three parts: a
    ''' blocking Function or Sub that returns the server's answer or throws, an ...Async pair that
    ''' returns at once, and a ...Completed event that reports the outcome. GeneratedCodeAttribute
    ''' marks the class as tool output, so edits to this file are lost when the web reference is
    ''' updated. DebuggerStepThrough makes the debugger step over these members.
    ''' DesignerCategory("code") opens the file in the code editor instead of a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://services.dordavia.de/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion callback per operation. Each stays Nothing until that operation's
        ''' first ...Async call and is kept for the life of the instance.
        ''' </summary>
        Private getIPOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled only inside getOLDSAsync(userState). The shorter overload forwards to that one,
        ''' so either entry point ends up using this delegate, which is bound to
        ''' OngetOLDSOperationCompleted.
        ''' </summary>
        Private getOLDSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Serves only WbcmdAsync. The delegate it holds points at OnWbcmdOperationCompleted, the
        ''' one place that raises WbcmdCompleted.
        ''' </summary>
        Private WbcmdOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each of the nine mindRev_ operations keeps its own field from here on. If two operations
        ''' shared one delegate, one operation's outcome would be raised on the other operation's
        ''' event.
        ''' </summary>
        Private mindRev_ACA6OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_BA2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_BA3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_DSC3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_DVD5OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_DVD6OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_RTB2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_WP5OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_WP6OperationCompleted As System.Threading.SendOrPostCallback
        
        Private mindRev_ACA7OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The callback for sendReportAsync. The handler it points to wraps the String answer in
        ''' sendReportCompletedEventArgs.
        ''' </summary>
        Private sendReportOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Belongs to a Sub operation. Its handler builds AsyncCompletedEventArgs, so only Error,
        ''' Cancelled and UserState reach the subscriber.
        ''' </summary>
        Private ReportMissingBindingOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Six getBucharchivFilter_ fields follow, three plain and three _Ultimate_, one for each
        ''' language suffix. Each is filled on its own, so calling only the _de form leaves the
        ''' other five Nothing.
        ''' </summary>
        Private getBucharchivFilter_deOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBucharchivFilter_enOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBucharchivFilter_frOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBucharchivFilter_Ultimate_deOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBucharchivFilter_Ultimate_enOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBucharchivFilter_Ultimate_frOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the callback for getProductionGroupsAsync and is filled by nothing else.
        ''' </summary>
        Private getProductionGroupsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUltimateISBNSearchGroupsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUltimateSuchbereiche_deOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUltimateSuchbereiche_enOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUltimateSuchbereiche_frOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The next two fields serve Sub operations with no result. Their handlers build
        ''' AsyncCompletedEventArgs, not a type specific to the operation.
        ''' </summary>
        Private DVD_Report_Missing_SmallImgOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD_Submit_TrailerLinkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD_getTrailerLinkOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD_getTrailerLinkMP4OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The six PD fields that follow back operations that each return an Integer. They stay
        ''' separate because each handler raises a different event.
        ''' </summary>
        Private PDdeaktivierOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PDofflineAktivierungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PDLizcodeSperrenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PDLizCodeEntsperrenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PDLizcodeKomplettFreigebenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PDaktiverOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' RepSigErr is a Sub, so the handler behind this field reports only whether the call
        ''' failed or was cancelled.
        ''' </summary>
        Private RepSigErrOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProduktRegistrierungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private set_EANASINdtpgOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' get_ASIN and get_DetailPageURL return an untyped Object. The handlers behind this field
        ''' and the next hand it on without conversion.
        ''' </summary>
        Private get_ASINOperationCompleted As System.Threading.SendOrPostCallback
        
        Private get_DetailPageURLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The four NtzSta fields serve Sub operations, and each handler behind them raises
        ''' AsyncCompletedEventArgs.
        ''' </summary>
        Private NtzStaAca7OperationCompleted As System.Threading.SendOrPostCallback
        
        Private NtzStaBA2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private NtzStaWP6OperationCompleted As System.Threading.SendOrPostCallback
        
        Private NtzStaDVD6OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for gimme_DateTimeSerialAsync. Its handler passes the raw Results array, Double
        ''' included, into gimme_DateTimeSerialCompletedEventArgs.
        ''' </summary>
        Private gimme_DateTimeSerialOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Fifteen WPv6_ fields follow, one per WPv6_ operation, from WPv6_ListenerMeldung through
        ''' WPv6_sendeBSTstand.
        ''' </summary>
        Private WPv6_ListenerMeldungOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_MyServerInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Push_StoerDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Anfordern_StoerungsListeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Anfordern_StoerungsListeStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Anfordern_StoerungsListeString2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_FileExistOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_StoerungsListe_UploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_isMyUploadFinishedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_DeleteMyDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_MaschineVonBarcodeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_getMaschinenBSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private WPv6_sendeBSTstandOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The last four fields serve the _Suche_ operations, which take no arguments and return
        ''' untyped Objects.
        ''' </summary>
        Private DVD5_Suche_DVDPalaceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD5_Suche_AmazonOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD6_Suche_DVDPalaceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DVD6_Suche_AmazonOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is True once a caller has assigned UseDefaultCredentials, or when the first
        ''' endpoint was not local. While it is False, moving Url from a local address to a
        ''' non-local one switches default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from settings and then decides, once, whether default credentials are
        ''' turned on automatically. That decision is what the Url setter later relies on when it
        ''' considers withdrawing them.
        ''' </summary>
        Public Sub New()
            ' MyBase.New runs the SoapHttpClientProtocol constructor first, so the inherited Url,
            ' UseDefaultCredentials and Timeout already hold their base defaults when the
            ' statements below read or change them.
            MyBase.New
            ' The endpoint comes from application settings, so it can be pointed elsewhere in the
            ' .config file without rebuilding. The assignment passes through the shadowed Url
            ' setter. A fresh instance has no local previous URL, so the setter's reset condition
            ' cannot fire here.
            Me.Url = My.MySettings.Default.Audio_CD_Archiv_v7_de_dordavia_services_Service
            ' A local endpoint on port 1024 or above gets the current user's credentials without
            ' the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials property, and
                ' that property sets useDefaultCredentialsSetExplicitly to True. The next line
                ' must run after it so that the automatic choice is recorded as not explicit. If
                ' the two lines were swapped, the flag would stay True and the Url setter would
                ' never withdraw these credentials.
                Me.UseDefaultCredentials = true
                ' False marks the credentials above as chosen by this constructor, not by a
                ' caller. The Url setter may therefore take them back if the endpoint later moves
                ' away from a local address.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local start is treated as an explicit choice. Later Url changes never
                ' touch UseDefaultCredentials, which keeps the base default until a caller sets
                ' it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This uses Shadows, not Overrides. The credential rule in this setter runs only when the
        ''' caller uses a reference of type Service. Code that holds the object as
        ''' SoapHttpClientProtocol or WebClientProtocol and sets Url there skips the rule entirely.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads the stored value straight from the base class. No rule runs on reading, so
                ' a reference of any type sees the same address.
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold before credentials are withdrawn: the old address was
                ' local, no caller has fixed the choice, and the new address is not local.
                ' Example: the old address is localhost on port 8080, the flag is False, and the
                ' new host is another machine, so default credentials go off. If the old address
                ' was localhost on port 80, it never counted as local, and nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This sets MyBase, not Me, so the automatic change is not recorded as an
                    ' explicit choice and the flag stays False. Going through Me would fix the
                    ' choice and stop any later automatic adjustment.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored only after the test, because the test must still see the
                ' previous address in MyBase.Url. Storing it first would compare the new URL with
                ' itself.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This also uses Shadows, not Overrides. Setting UseDefaultCredentials through a
        ''' base-class reference changes the value but does not record it as explicit, so a later
        ''' Url change through Service can still switch it off.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base value whoever set it: a caller, the constructor or the Url
                ' setter. The flag plays no part in reading.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is stored before the flag is raised. Both steps run on every
                ' assignment, even when the new value equals the current one.
                MyBase.UseDefaultCredentials = value
                ' Any assignment fixes the choice, False included. After it, no Url change alters
                ' UseDefaultCredentials again for the lifetime of this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each ...Completed event fires once per ...Async call, on the context captured when the
        ''' call started. Operations that return a value raise their own ...CompletedEventArgs type.
        ''' The Sub operations raise the plain AsyncCompletedEventArgs, which carries no result.
        ''' </summary>
        Public Event getIPCompleted As getIPCompletedEventHandler
        
        ''' <summary>
        ''' Raised only from OngetOLDSOperationCompleted, and so only for calls started through
        ''' getOLDSAsync. The blocking getOLDS never raises it.
        ''' </summary>
        Public Event getOLDSCompleted As getOLDSCompletedEventHandler
        
        ''' <summary>
        ''' Subscribers receive WbcmdCompletedEventArgs built from the raw Results array that holds
        ''' the Boolean answer.
        ''' </summary>
        Public Event WbcmdCompleted As WbcmdCompletedEventHandler
        
        Public Event mindRev_ACA6Completed As mindRev_ACA6CompletedEventHandler
        
        Public Event mindRev_BA2Completed As mindRev_BA2CompletedEventHandler
        
        Public Event mindRev_BA3Completed As mindRev_BA3CompletedEventHandler
        
        Public Event mindRev_DSC3Completed As mindRev_DSC3CompletedEventHandler
        
        Public Event mindRev_DVD5Completed As mindRev_DVD5CompletedEventHandler
        
        Public Event mindRev_DVD6Completed As mindRev_DVD6CompletedEventHandler
        
        Public Event mindRev_RTB2Completed As mindRev_RTB2CompletedEventHandler
        
        Public Event mindRev_WP5Completed As mindRev_WP5CompletedEventHandler
        
        Public Event mindRev_WP6Completed As mindRev_WP6CompletedEventHandler
        
        Public Event mindRev_ACA7Completed As mindRev_ACA7CompletedEventHandler
        
        Public Event sendReportCompleted As sendReportCompletedEventHandler
        
        ''' <summary>
        ''' ReportMissingBinding returns nothing, so this event carries AsyncCompletedEventArgs
        ''' without a result.
        ''' </summary>
        Public Event ReportMissingBindingCompleted As ReportMissingBindingCompletedEventHandler
        
        Public Event getBucharchivFilter_deCompleted As getBucharchivFilter_deCompletedEventHandler
        
        Public Event getBucharchivFilter_enCompleted As getBucharchivFilter_enCompletedEventHandler
        
        Public Event getBucharchivFilter_frCompleted As getBucharchivFilter_frCompletedEventHandler
        
        Public Event getBucharchivFilter_Ultimate_deCompleted As getBucharchivFilter_Ultimate_deCompletedEventHandler
        
        Public Event getBucharchivFilter_Ultimate_enCompleted As getBucharchivFilter_Ultimate_enCompletedEventHandler
        
        Public Event getBucharchivFilter_Ultimate_frCompleted As getBucharchivFilter_Ultimate_frCompletedEventHandler
        
        Public Event getProductionGroupsCompleted As getProductionGroupsCompletedEventHandler
        
        Public Event getUltimateISBNSearchGroupsCompleted As getUltimateISBNSearchGroupsCompletedEventHandler
        
        Public Event getUltimateSuchbereiche_deCompleted As getUltimateSuchbereiche_deCompletedEventHandler
        
        Public Event getUltimateSuchbereiche_enCompleted As getUltimateSuchbereiche_enCompletedEventHandler
        
        Public Event getUltimateSuchbereiche_frCompleted As getUltimateSuchbereiche_frCompletedEventHandler
        
        ''' <summary>
        ''' Raised with AsyncCompletedEventArgs, as for ReportMissingBindingCompleted, because the
        ''' operation is a Sub.
        ''' </summary>
        Public Event DVD_Report_Missing_SmallImgCompleted As DVD_Report_Missing_SmallImgCompletedEventHandler
        
        ''' <summary>
        ''' Also raised with AsyncCompletedEventArgs. The three strings sent are not echoed back to
        ''' the subscriber.
        ''' </summary>
        Public Event DVD_Submit_TrailerLinkCompleted As DVD_Submit_TrailerLinkCompletedEventHandler
        
        Public Event DVD_getTrailerLinkCompleted As DVD_getTrailerLinkCompletedEventHandler
        
        Public Event DVD_getTrailerLinkMP4Completed As DVD_getTrailerLinkMP4CompletedEventHandler
        
        Public Event PDdeaktivierCompleted As PDdeaktivierCompletedEventHandler
        
        Public Event PDofflineAktivierungCompleted As PDofflineAktivierungCompletedEventHandler
        
        Public Event PDLizcodeSperrenCompleted As PDLizcodeSperrenCompletedEventHandler
        
        Public Event PDLizCodeEntsperrenCompleted As PDLizCodeEntsperrenCompletedEventHandler
        
        Public Event PDLizcodeKomplettFreigebenCompleted As PDLizcodeKomplettFreigebenCompletedEventHandler
        
        Public Event PDaktiverCompleted As PDaktiverCompletedEventHandler
        
        ''' <summary>
        ''' RepSigErr is a Sub, so its event carries only Error, Cancelled and UserState.
        ''' </summary>
        Public Event RepSigErrCompleted As RepSigErrCompletedEventHandler
        
        Public Event ProduktRegistrierungCompleted As ProduktRegistrierungCompletedEventHandler
        
        Public Event set_EANASINdtpgCompleted As set_EANASINdtpgCompletedEventHandler
        
        ''' <summary>
        ''' The event args built for this event wrap an Object result whose runtime type depends on
        ''' the response.
        ''' </summary>
        Public Event get_ASINCompleted As get_ASINCompletedEventHandler
        
        Public Event get_DetailPageURLCompleted As get_DetailPageURLCompletedEventHandler
        
        ''' <summary>
        ''' This event and the three NtzSta events after it are raised with AsyncCompletedEventArgs,
        ''' since those operations are Subs.
        ''' </summary>
        Public Event NtzStaAca7Completed As NtzStaAca7CompletedEventHandler
        
        Public Event NtzStaBA2Completed As NtzStaBA2CompletedEventHandler
        
        Public Event NtzStaWP6Completed As NtzStaWP6CompletedEventHandler
        
        Public Event NtzStaDVD6Completed As NtzStaDVD6CompletedEventHandler
        
        ''' <summary>
        ''' Raised with gimme_DateTimeSerialCompletedEventArgs, which wraps the Double result.
        ''' </summary>
        Public Event gimme_DateTimeSerialCompleted As gimme_DateTimeSerialCompletedEventHandler
        
        ''' <summary>
        ''' Its event args hold an untyped Object result, as for get_ASINCompleted.
        ''' </summary>
        Public Event WPv6_ListenerMeldungCompleted As WPv6_ListenerMeldungCompletedEventHandler
        
        Public Event WPv6_MyServerInfoCompleted As WPv6_MyServerInfoCompletedEventHandler
        
        Public Event WPv6_Push_StoerDataCompleted As WPv6_Push_StoerDataCompletedEventHandler
        
        Public Event WPv6_Anfordern_StoerungsListeCompleted As WPv6_Anfordern_StoerungsListeCompletedEventHandler
        
        Public Event WPv6_Anfordern_StoerungsListeStringCompleted As WPv6_Anfordern_StoerungsListeStringCompletedEventHandler
        
        Public Event WPv6_Anfordern_StoerungsListeString2Completed As WPv6_Anfordern_StoerungsListeString2CompletedEventHandler
        
        Public Event WPv6_Anfordern_AbteilungsMaschinenListeCompleted As WPv6_Anfordern_AbteilungsMaschinenListeCompletedEventHandler
        
        Public Event WPv6_Anfordern_AbteilungsMaschinenListe2Completed As WPv6_Anfordern_AbteilungsMaschinenListe2CompletedEventHandler
        
        Public Event WPv6_FileExistCompleted As WPv6_FileExistCompletedEventHandler
        
        Public Event WPv6_StoerungsListe_UploadCompleted As WPv6_StoerungsListe_UploadCompletedEventHandler
        
        Public Event WPv6_isMyUploadFinishedCompleted As WPv6_isMyUploadFinishedCompletedEventHandler
        
        Public Event WPv6_DeleteMyDataCompleted As WPv6_DeleteMyDataCompletedEventHandler
        
        Public Event WPv6_MaschineVonBarcodeCompleted As WPv6_MaschineVonBarcodeCompletedEventHandler
        
        Public Event WPv6_getMaschinenBSTCompleted As WPv6_getMaschinenBSTCompletedEventHandler
        
        Public Event WPv6_sendeBSTstandCompleted As WPv6_sendeBSTstandCompletedEventHandler
        
        Public Event DVD5_Suche_DVDPalaceCompleted As DVD5_Suche_DVDPalaceCompletedEventHandler
        
        Public Event DVD5_Suche_AmazonCompleted As DVD5_Suche_AmazonCompletedEventHandler
        
        Public Event DVD6_Suche_DVDPalaceCompleted As DVD6_Suche_DVDPalaceCompletedEventHandler
        
        Public Event DVD6_Suche_AmazonCompleted As DVD6_Suche_AmazonCompletedEventHandler
        
        ''' <summary>
        ''' The first argument is the SOAPAction header and must match what the service expects for
        ''' this operation. Literal use with Wrapped style puts one element named after the
        ''' operation, in the given namespace, into the body. It holds one child per parameter,
        ''' named exactly like the VB parameter, so renaming a parameter changes the XML the server
        ''' receives. The same holds for every operation below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getIP", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getIP() As String
            ' Invoke looks this method up by the name string and reads its attribute and parameter
            ' list from there. The string must equal the VB method name: renaming the Function
            ' alone makes the call fail at run time. New Object(-1) {} is an empty array, since an
            ' upper bound of -1 gives zero elements for zero parameters. The call blocks until the
            ' response arrives or Timeout runs out, which is 100000 ms unless changed. On the
            ' Windows Forms UI thread the window freezes for that long. A SOAP fault from the
            ' server surfaces as SoapException, a transport failure as WebException.
            Dim results() As Object = Me.Invoke("getIP", New Object(-1) {})
            ' results has one entry per returned value, and with no ByRef parameters that is only
            ' results(0). CType of Nothing to String gives Nothing, so a response without a value
            ' reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorter overload for callers that need no userState. It starts exactly the same request
        ''' as the overload below.
        ''' </summary>
        Public Overloads Sub getIPAsync()
            ' Passes Nothing as userState. A call that must be told apart from others in the
            ' handler, or stopped through CancelAsync, has to use the overload that takes
            ' userState.
            Me.getIPAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync finds the SOAPAction and element names through the
        ''' SoapDocumentMethodAttribute on the blocking Function of the same name. The ...Async Subs
        ''' carry no attribute of their own, so removing or renaming the blocking method also breaks
        ''' the asynchronous path.
        ''' </summary>
        Public Overloads Sub getIPAsync(ByVal userState As Object)
            ' The callback delegate is created on the first async call and then reused for every
            ' later call of this operation. Each operation below keeps its own field in the same
            ' way.
            If (Me.getIPOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so the callback, and the event it
                ' raises, belong to the object that started the call.
                Me.getIPOperationCompleted = AddressOf Me.OngetIPOperationCompleted
            End If
            ' InvokeAsync captures the SynchronizationContext that is current when it is called.
            ' Started from the UI thread, the callback and the event run back on the UI thread;
            ' started from a pool thread, they run on a pool thread. A userState that is not
            ' Nothing must differ from those of all calls still pending on this instance, or
            ' InvokeAsync throws ArgumentException. That same value is the key CancelAsync takes.
            Me.InvokeAsync("getIP", New Object(-1) {}, Me.getIPOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Declared with one Object parameter because SendOrPostCallback has that signature.
        ''' InvokeAsync calls it once per finished request, whether the request succeeded, failed or
        ''' was cancelled.
        ''' </summary>
        Private Sub OngetIPOperationCompleted(ByVal arg As Object)
            ' getIPCompletedEvent is the hidden delegate field VB creates for the getIPCompleted
            ' event. Without a subscriber the outcome is dropped silently, an Error included, and
            ' no event args are built. Handlers should be attached before the async call starts.
            ' The same test guards every completion handler below.
            If (Not (Me.getIPCompletedEvent) Is Nothing) Then
                ' The direct cast relies on InvokeAsync passing InvokeCompletedEventArgs to every
                ' callback it runs. A different argument type would throw InvalidCastException
                ' here, on the context that raises the event.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through unchanged. Handlers must check Error
                ' and Cancelled before they use the result.
                RaiseEvent getIPCompleted(Me, New getIPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a Double, which CType only unboxes. This class gives the number no meaning and
        ''' passes it on untouched.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getOLDS", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getOLDS() As Double
            ' No parameters, so the request body holds only the empty getOLDS wrapper element.
            Dim results() As Object = Me.Invoke("getOLDS", New Object(-1) {})
            ' Unboxing returns the Double as it was sent. If results(0) were Nothing, CType would
            ' give 0, which looks the same as a real zero from the server.
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Starts getOLDS with no userState. getOLDSAsync(userState) below wires up the callback.
        ''' </summary>
        Public Overloads Sub getOLDSAsync()
            Me.getOLDSAsync(Nothing)
        End Sub
        
        Public Overloads Sub getOLDSAsync(ByVal userState As Object)
            ' Checked on every call. After the first call the existing delegate is reused, so
            ' repeated async calls do not allocate new delegates.
            If (Me.getOLDSOperationCompleted Is Nothing) Then
                Me.getOLDSOperationCompleted = AddressOf Me.OngetOLDSOperationCompleted
            End If
            ' This Sub returns before any response exists. A network failure or SOAP fault does
            ' not throw from here but arrives later as Error in the event args.
            Me.InvokeAsync("getOLDS", New Object(-1) {}, Me.getOLDSOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOLDSOperationCompleted(ByVal arg As Object)
            ' The subscriber test runs when the response has arrived, not when the call started. A
            ' handler attached after getOLDSAsync but before completion still receives the
            ' outcome.
            If (Not (Me.getOLDSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over unconverted. This handler never reads
                ' results(0) itself.
                RaiseEvent getOLDSCompleted(Me, New getOLDSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the single string curr and returns the server's Boolean unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/Wbcmd", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Wbcmd(ByVal curr As String) As Boolean
            ' curr is the only element of the argument array and goes out under the element name
            ' curr. A Nothing curr is not rejected here and is handed to the serializer as it is.
            Dim results() As Object = Me.Invoke("Wbcmd", New Object() {curr})
            ' If results(0) were Nothing, CType would yield False, the same value as a negative
            ' answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub WbcmdAsync(ByVal curr As String)
            Me.WbcmdAsync(curr, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes last, after curr, and is never sent to the server. It stays with the
        ''' call locally and comes back in the event args.
        ''' </summary>
        Public Overloads Sub WbcmdAsync(ByVal curr As String, ByVal userState As Object)
            If (Me.WbcmdOperationCompleted Is Nothing) Then
                ' The handler named here is the only one that raises WbcmdCompleted. Pointing this
                ' at another handler would send Wbcmd results to the wrong event.
                Me.WbcmdOperationCompleted = AddressOf Me.OnWbcmdOperationCompleted
            End If
            ' The argument array must match the one in Wbcmd, here the single value curr, because
            ' both go through the same metadata.
            Me.InvokeAsync("Wbcmd", New Object() {curr}, Me.WbcmdOperationCompleted, userState)
        End Sub
        
        Private Sub OnWbcmdOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the Boolean answer and any Error are discarded without a trace.
            If (Not (Me.WbcmdCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call has no usable result, so a subscriber must check Error before
                ' reading the Boolean out of WbcmdCompletedEventArgs.
                RaiseEvent WbcmdCompleted(Me, New WbcmdCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the server's Integer unchanged. The operation name must stay identical in three
        ''' places: the attribute, the Invoke string and the InvokeAsync string. Otherwise the sync
        ''' and async forms would reach different server operations, or none at all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_ACA6", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_ACA6() As Integer
            ' The empty array sends an empty mindRev_ACA6 element. The server answers with one
            ' Integer.
            Dim results() As Object = Me.Invoke("mindRev_ACA6", New Object(-1) {})
            ' The serializer has already produced an Integer, and CType only unboxes it. If
            ' results(0) were Nothing, CType would turn it into 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub mindRev_ACA6Async()
            Me.mindRev_ACA6Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Runs on the caller's thread only long enough to queue the request. The network exchange
        ''' happens elsewhere.
        ''' </summary>
        Public Overloads Sub mindRev_ACA6Async(ByVal userState As Object)
            If (Me.mindRev_ACA6OperationCompleted Is Nothing) Then
                ' Binds to OnmindRev_ACA6OperationCompleted. That handler and this field are used
                ' by mindRev_ACA6 alone.
                Me.mindRev_ACA6OperationCompleted = AddressOf Me.OnmindRev_ACA6OperationCompleted
            End If
            ' The name string must equal the blocking Function's name, or InvokeAsync finds no
            ' matching operation.
            Me.InvokeAsync("mindRev_ACA6", New Object(-1) {}, Me.mindRev_ACA6OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on the context captured by InvokeAsync, so handlers started from the UI thread may
        ''' touch controls directly.
        ''' </summary>
        Private Sub OnmindRev_ACA6OperationCompleted(ByVal arg As Object)
            ' The test reads the compiler-made delegate field, so it sees handlers added with
            ' AddHandler as well as Handles clauses.
            If (Not (Me.mindRev_ACA6CompletedEvent) Is Nothing) Then
                ' The cast succeeds for every callback InvokeAsync makes on this instance.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' mindRev_ACA6CompletedEventArgs receives the same four values every handler for
                ' an operation with a result passes on: Results, Error, Cancelled and UserState,
                ' in that order.
                RaiseEvent mindRev_ACA6Completed(Me, New mindRev_ACA6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6: no arguments, an Integer back, and its name repeated in the
        ''' attribute and both invoke strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_BA2", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_BA2() As Integer
            ' Blocks until the mindRev_BA2 response is read. A SoapException or WebException from
            ' Invoke is not caught anywhere in this method.
            Dim results() As Object = Me.Invoke("mindRev_BA2", New Object(-1) {})
            ' CType only unboxes the Integer the serializer built. If results(0) were Nothing, the
            ' caller would get 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_BA2Async()
            Me.mindRev_BA2Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' The single userState parameter is all that separates this overload from the shorter one.
        ''' </summary>
        Public Overloads Sub mindRev_BA2Async(ByVal userState As Object)
            If (Me.mindRev_BA2OperationCompleted Is Nothing) Then
                Me.mindRev_BA2OperationCompleted = AddressOf Me.OnmindRev_BA2OperationCompleted
            End If
            ' Returns immediately. The Integer is delivered only through mindRev_BA2Completed.
            Me.InvokeAsync("mindRev_BA2", New Object(-1) {}, Me.mindRev_BA2OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_BA2OperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no subscriber exists, so an unobserved failure of
            ' mindRev_BA2Async leaves no trace.
            If (Not (Me.mindRev_BA2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers run one after another in the order they were added. An exception in
                ' one stops the rest and leaves this handler uncaught.
                RaiseEvent mindRev_BA2Completed(Me, New mindRev_BA2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6, and a separate server operation with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_BA3", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_BA3() As Integer
            ' No arguments are sent. The response must hold one element that the serializer reads
            ' as an Integer.
            Dim results() As Object = Me.Invoke("mindRev_BA3", New Object(-1) {})
            ' The value is returned without a range check. Any Integer, negative ones included,
            ' reaches the caller as sent.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_BA3Async()
            Me.mindRev_BA3Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback delegate on first use and then queues the request.
        ''' </summary>
        Public Overloads Sub mindRev_BA3Async(ByVal userState As Object)
            If (Me.mindRev_BA3OperationCompleted Is Nothing) Then
                Me.mindRev_BA3OperationCompleted = AddressOf Me.OnmindRev_BA3OperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call.
            Me.InvokeAsync("mindRev_BA3", New Object(-1) {}, Me.mindRev_BA3OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_BA3OperationCompleted(ByVal arg As Object)
            ' Runs once per finished mindRev_BA3Async call, including cancelled ones.
            If (Not (Me.mindRev_BA3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled and Error are passed through as they are, so a handler can tell a
                ' CancelAsync abort from a server fault.
                RaiseEvent mindRev_BA3Completed(Me, New mindRev_BA3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6. The Integer is returned without any check or mapping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_DSC3", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_DSC3() As Integer
            ' Blocks for the full round trip. Nothing here retries after a timeout or fault.
            Dim results() As Object = Me.Invoke("mindRev_DSC3", New Object(-1) {})
            ' If results(0) were Nothing, CType would give 0, which looks the same as a real zero
            ' answer.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_DSC3Async()
            Me.mindRev_DSC3Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the caller's key for this call and is not part of the request.
        ''' </summary>
        Public Overloads Sub mindRev_DSC3Async(ByVal userState As Object)
            If (Me.mindRev_DSC3OperationCompleted Is Nothing) Then
                Me.mindRev_DSC3OperationCompleted = AddressOf Me.OnmindRev_DSC3OperationCompleted
            End If
            ' The request runs apart from the caller. Completion comes back through
            ' OnmindRev_DSC3OperationCompleted.
            Me.InvokeAsync("mindRev_DSC3", New Object(-1) {}, Me.mindRev_DSC3OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_DSC3OperationCompleted(ByVal arg As Object)
            ' The subscriber test happens on the context that raises the event, after the response
            ' has arrived.
            If (Not (Me.mindRev_DSC3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array goes into mindRev_DSC3CompletedEventArgs. No Integer
                ' conversion happens in this handler.
                RaiseEvent mindRev_DSC3Completed(Me, New mindRev_DSC3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6. It blocks the caller for the full round trip, so UI code
        ''' should use mindRev_DVD5Async.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_DVD5", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_DVD5() As Integer
            ' Sends an empty mindRev_DVD5 request. A fault raises SoapException and a transport
            ' error WebException, both straight out to the caller.
            Dim results() As Object = Me.Invoke("mindRev_DVD5", New Object(-1) {})
            ' Nothing is mapped or checked. The Integer goes back exactly as unboxed.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_DVD5Async()
            Me.mindRev_DVD5Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the call and returns. mindRev_DVD5Completed delivers the outcome.
        ''' </summary>
        Public Overloads Sub mindRev_DVD5Async(ByVal userState As Object)
            If (Me.mindRev_DVD5OperationCompleted Is Nothing) Then
                Me.mindRev_DVD5OperationCompleted = AddressOf Me.OnmindRev_DVD5OperationCompleted
            End If
            ' The empty argument array must stay in step with the blocking form, which also sends
            ' none.
            Me.InvokeAsync("mindRev_DVD5", New Object(-1) {}, Me.mindRev_DVD5OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_DVD5OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the result of mindRev_DVD5Async is dropped.
            If (Not (Me.mindRev_DVD5CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState go through unchanged, next to the raw Results
                ' array.
                RaiseEvent mindRev_DVD5Completed(Me, New mindRev_DVD5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6. The name appears three times and all three must stay in
        ''' step.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_DVD6", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_DVD6() As Integer
            ' Blocks the caller until the server answers or Timeout runs out.
            Dim results() As Object = Me.Invoke("mindRev_DVD6", New Object(-1) {})
            ' Unboxes the Integer. A response lacking the value would turn into 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_DVD6Async()
            Me.mindRev_DVD6Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' The overload the shorter one forwards to. All wiring for the mindRev_DVD6 callback
        ''' happens here.
        ''' </summary>
        Public Overloads Sub mindRev_DVD6Async(ByVal userState As Object)
            If (Me.mindRev_DVD6OperationCompleted Is Nothing) Then
                Me.mindRev_DVD6OperationCompleted = AddressOf Me.OnmindRev_DVD6OperationCompleted
            End If
            ' A SOAP fault on this path does not throw. It reaches the subscriber as Error.
            Me.InvokeAsync("mindRev_DVD6", New Object(-1) {}, Me.mindRev_DVD6OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_DVD6OperationCompleted(ByVal arg As Object)
            ' A handler added after the call started but before it finished still receives the
            ' outcome, because the test runs at completion.
            If (Not (Me.mindRev_DVD6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' mindRev_DVD6CompletedEventArgs takes the whole Results array, so the handler
                ' here never touches results(0).
                RaiseEvent mindRev_DVD6Completed(Me, New mindRev_DVD6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6, with no arguments and an Integer result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_RTB2", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_RTB2() As Integer
            ' Sends an empty request element named mindRev_RTB2.
            Dim results() As Object = Me.Invoke("mindRev_RTB2", New Object(-1) {})
            ' Passes the Integer back unchanged. 0 could mean a real zero or a missing value.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_RTB2Async()
            Me.mindRev_RTB2Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Returns right after queuing. The result arrives through mindRev_RTB2Completed.
        ''' </summary>
        Public Overloads Sub mindRev_RTB2Async(ByVal userState As Object)
            If (Me.mindRev_RTB2OperationCompleted Is Nothing) Then
                Me.mindRev_RTB2OperationCompleted = AddressOf Me.OnmindRev_RTB2OperationCompleted
            End If
            ' The name string must match the Function name exactly, capitals included.
            Me.InvokeAsync("mindRev_RTB2", New Object(-1) {}, Me.mindRev_RTB2OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_RTB2OperationCompleted(ByVal arg As Object)
            ' Runs once for each completed mindRev_RTB2Async call.
            If (Not (Me.mindRev_RTB2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception thrown by a subscriber stops any later subscribers and leaves this
                ' handler uncaught.
                RaiseEvent mindRev_RTB2Completed(Me, New mindRev_RTB2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6. A fault from the server surfaces as SoapException.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_WP5", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_WP5() As Integer
            ' Blocks for the whole round trip. Nothing is caught, so both exception types reach
            ' the caller.
            Dim results() As Object = Me.Invoke("mindRev_WP5", New Object(-1) {})
            ' Unboxing only. The Integer is returned as the serializer built it.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_WP5Async()
            Me.mindRev_WP5Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and is handed back in mindRev_WP5CompletedEventArgs.
        ''' </summary>
        Public Overloads Sub mindRev_WP5Async(ByVal userState As Object)
            If (Me.mindRev_WP5OperationCompleted Is Nothing) Then
                Me.mindRev_WP5OperationCompleted = AddressOf Me.OnmindRev_WP5OperationCompleted
            End If
            ' Queues the request with the same empty argument array as mindRev_WP5.
            Me.InvokeAsync("mindRev_WP5", New Object(-1) {}, Me.mindRev_WP5OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_WP5OperationCompleted(ByVal arg As Object)
            ' With no subscriber attached, the outcome of mindRev_WP5Async is discarded.
            If (Not (Me.mindRev_WP5CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are passed in the order the constructor of
                ' mindRev_WP5CompletedEventArgs is called with: Results, Error, Cancelled,
                ' UserState.
                RaiseEvent mindRev_WP5Completed(Me, New mindRev_WP5CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6. The Integer is passed through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_WP6", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_WP6() As Integer
            ' No arguments. The response carries one Integer.
            Dim results() As Object = Me.Invoke("mindRev_WP6", New Object(-1) {})
            ' If results(0) were Nothing, CType would give 0.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_WP6Async()
            Me.mindRev_WP6Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on the first call and reuses it afterwards.
        ''' </summary>
        Public Overloads Sub mindRev_WP6Async(ByVal userState As Object)
            If (Me.mindRev_WP6OperationCompleted Is Nothing) Then
                Me.mindRev_WP6OperationCompleted = AddressOf Me.OnmindRev_WP6OperationCompleted
            End If
            ' Returns at once. Failures show up later in Error, not as exceptions here.
            Me.InvokeAsync("mindRev_WP6", New Object(-1) {}, Me.mindRev_WP6OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_WP6OperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when mindRev_WP6Async was called.
            If (Not (Me.mindRev_WP6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results goes through raw. Checking Error first is left to the subscriber.
                RaiseEvent mindRev_WP6Completed(Me, New mindRev_WP6CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as mindRev_ACA6, the last of the nine mindRev_ operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/mindRev_ACA7", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function mindRev_ACA7() As Integer
            ' Sends an empty mindRev_ACA7 element and blocks until the answer comes.
            Dim results() As Object = Me.Invoke("mindRev_ACA7", New Object(-1) {})
            ' The Integer is unboxed and returned with no further step.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub mindRev_ACA7Async()
            Me.mindRev_ACA7Async(Nothing)
        End Sub
        
        ''' <summary>
        ''' The overload holding the userState parameter, which is the key CancelAsync can use for
        ''' this call.
        ''' </summary>
        Public Overloads Sub mindRev_ACA7Async(ByVal userState As Object)
            If (Me.mindRev_ACA7OperationCompleted Is Nothing) Then
                Me.mindRev_ACA7OperationCompleted = AddressOf Me.OnmindRev_ACA7OperationCompleted
            End If
            ' The empty argument array must stay identical to the blocking form's.
            Me.InvokeAsync("mindRev_ACA7", New Object(-1) {}, Me.mindRev_ACA7OperationCompleted, userState)
        End Sub
        
        Private Sub OnmindRev_ACA7OperationCompleted(ByVal arg As Object)
            ' The outcome of mindRev_ACA7Async is dropped when no subscriber exists.
            If (Not (Me.mindRev_ACA7CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception in a subscriber stops the remaining subscribers and leaves this
                ' handler.
                RaiseEvent mindRev_ACA7Completed(Me, New mindRev_ACA7CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' AnhangInhalt goes out as base64 text inside the XML body, so it grows by a third. A
        ''' 3000-byte attachment becomes 4000 characters, and a 3 MB file about 4 MB. The whole
        ''' array is in memory and travels in this one request. The returned string is passed back
        ''' exactly as the server sent it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/sendReport", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendReport(ByVal IP As String, ByVal IdentKennung As String, ByVal Version As String, ByVal Typ As String, ByVal Betreff As String, ByVal Body As String, ByVal AnhangDateiname As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal AnhangInhalt() As Byte, ByVal vonName As String, ByVal vonEmailadresse As String) As String
            ' The array order becomes the element order in the request and must follow the
            ' parameter list: ten values, IP first and vonEmailadresse last. An eleventh value or
            ' a swapped pair would send data under the wrong element names.
            Dim results() As Object = Me.Invoke("sendReport", New Object() {IP, IdentKennung, Version, Typ, Betreff, Body, AnhangDateiname, AnhangInhalt, vonName, vonEmailadresse})
            ' A missing answer comes back as Nothing, so callers should allow for Nothing as well
            ' as empty text.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload's AnhangInhalt has no base64Binary attribute. The encoding still applies,
        ''' because InvokeAsync takes the metadata of the sendReport Function, where the attribute
        ''' sits.
        ''' </summary>
        Public Overloads Sub sendReportAsync(ByVal IP As String, ByVal IdentKennung As String, ByVal Version As String, ByVal Typ As String, ByVal Betreff As String, ByVal Body As String, ByVal AnhangDateiname As String, ByVal AnhangInhalt() As Byte, ByVal vonName As String, ByVal vonEmailadresse As String)
            ' Forwards all ten values in the same order and adds Nothing as userState.
            Me.sendReportAsync(IP, IdentKennung, Version, Typ, Betreff, Body, AnhangDateiname, AnhangInhalt, vonName, vonEmailadresse, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the eleventh parameter and is never sent. It only identifies this call
        ''' locally.
        ''' </summary>
        Public Overloads Sub sendReportAsync(ByVal IP As String, ByVal IdentKennung As String, ByVal Version As String, ByVal Typ As String, ByVal Betreff As String, ByVal Body As String, ByVal AnhangDateiname As String, ByVal AnhangInhalt() As Byte, ByVal vonName As String, ByVal vonEmailadresse As String, ByVal userState As Object)
            If (Me.sendReportOperationCompleted Is Nothing) Then
                ' Binds to OnsendReportOperationCompleted, which raises sendReportCompleted.
                Me.sendReportOperationCompleted = AddressOf Me.OnsendReportOperationCompleted
            End If
            ' The ten values plus userState follow the same order as in sendReport. This array and
            ' the one in sendReport must change together.
            Me.InvokeAsync("sendReport", New Object() {IP, IdentKennung, Version, Typ, Betreff, Body, AnhangDateiname, AnhangInhalt, vonName, vonEmailadresse}, Me.sendReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished sendReportAsync call, after the whole attachment has been sent
        ''' and the answer read.
        ''' </summary>
        Private Sub OnsendReportOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the server's String answer and any Error are discarded.
            If (Not (Me.sendReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String answer stays inside the raw Results array handed to
                ' sendReportCompletedEventArgs.
                RaiseEvent sendReportCompleted(Me, New sendReportCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is a Sub, yet it still waits for the server's response message. It returns with
        ''' nothing when the call succeeds and throws SoapException or WebException on failure, just
        ''' like the Functions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/ReportMissingBinding", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ReportMissingBinding(ByVal Binding As String, ByVal Prg_Version As String)
            ' Invoke's result array is ignored because the operation returns nothing. The two
            ' values go in the order Binding, Prg_Version.
            Me.Invoke("ReportMissingBinding", New Object() {Binding, Prg_Version})
        End Sub
        
        ''' <summary>
        ''' Takes the same two values as ReportMissingBinding and forwards them with Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub ReportMissingBindingAsync(ByVal Binding As String, ByVal Prg_Version As String)
            Me.ReportMissingBindingAsync(Binding, Prg_Version, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two values keep the order Binding, Prg_Version, followed by the local userState.
        ''' </summary>
        Public Overloads Sub ReportMissingBindingAsync(ByVal Binding As String, ByVal Prg_Version As String, ByVal userState As Object)
            If (Me.ReportMissingBindingOperationCompleted Is Nothing) Then
                ' Binds to OnReportMissingBindingOperationCompleted, which raises
                ' AsyncCompletedEventArgs only.
                Me.ReportMissingBindingOperationCompleted = AddressOf Me.OnReportMissingBindingOperationCompleted
            End If
            ' The argument order must match the blocking Sub, or the values would go out under
            ' each other's element names.
            Me.InvokeAsync("ReportMissingBinding", New Object() {Binding, Prg_Version}, Me.ReportMissingBindingOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once the empty response has arrived or the call has failed or been cancelled.
        ''' </summary>
        Private Sub OnReportMissingBindingOperationCompleted(ByVal arg As Object)
            ' No subscriber means even a failure of ReportMissingBindingAsync goes unnoticed.
            If (Not (Me.ReportMissingBindingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Sub operations report through AsyncCompletedEventArgs, which carries only Error,
                ' Cancelled and UserState. A handler can learn whether the call failed, but
                ' receives no value.
                RaiseEvent ReportMissingBindingCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the server's string as it is, possibly Nothing. The _de, _en and _fr operations
        ''' are separate server calls, so each language costs its own round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_de", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_de() As String
            ' No arguments are sent. The answer is one String.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_de", New Object(-1) {})
            ' CType returns the same String reference the serializer produced, or Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_deAsync()
            Me.getBucharchivFilter_deAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request and returns. getBucharchivFilter_deCompleted carries the String
        ''' later.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_deAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_deOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_deOperationCompleted = AddressOf Me.OngetBucharchivFilter_deOperationCompleted
            End If
            ' Uses the empty argument array, the same as the blocking call.
            Me.InvokeAsync("getBucharchivFilter_de", New Object(-1) {}, Me.getBucharchivFilter_deOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_deOperationCompleted(ByVal arg As Object)
            ' The subscriber test runs at completion time on the captured context.
            If (Not (Me.getBucharchivFilter_deCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed raw, and the String is not read here.
                RaiseEvent getBucharchivFilter_deCompleted(Me, New getBucharchivFilter_deCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as getBucharchivFilter_de, but a separate operation with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_en", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_en() As String
            ' A separate request from the _de form. Calling both costs two round trips.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_en", New Object(-1) {})
            ' Returns the String unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_enAsync()
            Me.getBucharchivFilter_enAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and comes back in getBucharchivFilter_enCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_enAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_enOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_enOperationCompleted = AddressOf Me.OngetBucharchivFilter_enOperationCompleted
            End If
            ' Returns before any response. Failures arrive as Error.
            Me.InvokeAsync("getBucharchivFilter_en", New Object(-1) {}, Me.getBucharchivFilter_enOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_enOperationCompleted(ByVal arg As Object)
            ' Without subscribers the result of getBucharchivFilter_enAsync is dropped.
            If (Not (Me.getBucharchivFilter_enCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through beside the raw Results array.
                RaiseEvent getBucharchivFilter_enCompleted(Me, New getBucharchivFilter_enCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as getBucharchivFilter_de. The string is not parsed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_fr", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_fr() As String
            ' Blocks for one round trip. Exceptions from Invoke are not caught.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_fr", New Object(-1) {})
            ' The String goes back as the serializer built it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_frAsync()
            Me.getBucharchivFilter_frAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on first use and then queues the call.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_frAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_frOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_frOperationCompleted = AddressOf Me.OngetBucharchivFilter_frOperationCompleted
            End If
            ' The name string must match the Function name exactly.
            Me.InvokeAsync("getBucharchivFilter_fr", New Object(-1) {}, Me.getBucharchivFilter_frOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_frOperationCompleted(ByVal arg As Object)
            ' Runs once for each completed getBucharchivFilter_frAsync call.
            If (Not (Me.getBucharchivFilter_frCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception from a subscriber leaves this handler and skips the subscribers
                ' after it.
                RaiseEvent getBucharchivFilter_frCompleted(Me, New getBucharchivFilter_frCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The _Ultimate_ operations mirror getBucharchivFilter_de with a different operation name.
        ''' The string result is passed through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_Ultimate_de", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_Ultimate_de() As String
            ' Sends an empty getBucharchivFilter_Ultimate_de element and waits for the String.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_Ultimate_de", New Object(-1) {})
            ' A missing value reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_Ultimate_deAsync()
            Me.getBucharchivFilter_Ultimate_deAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request. The String arrives through getBucharchivFilter_Ultimate_deCompleted.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_Ultimate_deAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_Ultimate_deOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_Ultimate_deOperationCompleted = AddressOf Me.OngetBucharchivFilter_Ultimate_deOperationCompleted
            End If
            ' The name string includes _Ultimate_ and must match the Function name exactly.
            Me.InvokeAsync("getBucharchivFilter_Ultimate_de", New Object(-1) {}, Me.getBucharchivFilter_Ultimate_deOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_Ultimate_deOperationCompleted(ByVal arg As Object)
            ' Checked when the response is in, so late-attached handlers still run.
            If (Not (Me.getBucharchivFilter_Ultimate_deCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the raw Results array and status values to
                ' getBucharchivFilter_Ultimate_deCompletedEventArgs.
                RaiseEvent getBucharchivFilter_Ultimate_deCompleted(Me, New getBucharchivFilter_Ultimate_deCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getBucharchivFilter_Ultimate_de: no arguments, and a String that may be
        ''' Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_Ultimate_en", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_Ultimate_en() As String
            ' A separate operation from both getBucharchivFilter_en and the other _Ultimate_
            ' forms.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_Ultimate_en", New Object(-1) {})
            ' Returns the String unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_Ultimate_enAsync()
            Me.getBucharchivFilter_Ultimate_enAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not sent and only identifies this call locally.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_Ultimate_enAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_Ultimate_enOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_Ultimate_enOperationCompleted = AddressOf Me.OngetBucharchivFilter_Ultimate_enOperationCompleted
            End If
            ' Returns at once. A fault is reported through Error.
            Me.InvokeAsync("getBucharchivFilter_Ultimate_en", New Object(-1) {}, Me.getBucharchivFilter_Ultimate_enOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_Ultimate_enOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the outcome is dropped.
            If (Not (Me.getBucharchivFilter_Ultimate_enCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes through unconverted.
                RaiseEvent getBucharchivFilter_Ultimate_enCompleted(Me, New getBucharchivFilter_Ultimate_enCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getBucharchivFilter_Ultimate_de, and a separate server round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getBucharchivFilter_Ultimate_fr", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getBucharchivFilter_Ultimate_fr() As String
            ' Blocks until the _Ultimate_fr answer is read or Timeout runs out.
            Dim results() As Object = Me.Invoke("getBucharchivFilter_Ultimate_fr", New Object(-1) {})
            ' Returns the server's String as it is.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getBucharchivFilter_Ultimate_frAsync()
            Me.getBucharchivFilter_Ultimate_frAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the delegate once and reuses it for later calls.
        ''' </summary>
        Public Overloads Sub getBucharchivFilter_Ultimate_frAsync(ByVal userState As Object)
            If (Me.getBucharchivFilter_Ultimate_frOperationCompleted Is Nothing) Then
                Me.getBucharchivFilter_Ultimate_frOperationCompleted = AddressOf Me.OngetBucharchivFilter_Ultimate_frOperationCompleted
            End If
            ' The empty argument array matches the blocking form.
            Me.InvokeAsync("getBucharchivFilter_Ultimate_fr", New Object(-1) {}, Me.getBucharchivFilter_Ultimate_frOperationCompleted, userState)
        End Sub
        
        Private Sub OngetBucharchivFilter_Ultimate_frOperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when getBucharchivFilter_Ultimate_frAsync was called.
            If (Not (Me.getBucharchivFilter_Ultimate_frCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is passed through, so a subscriber can see calls stopped by
                ' CancelAsync.
                RaiseEvent getBucharchivFilter_Ultimate_frCompleted(Me, New getBucharchivFilter_Ultimate_frCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments. The string comes back as the server sent it and is not parsed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getProductionGroups", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getProductionGroups() As String
            ' No arguments. One String comes back.
            Dim results() As Object = Me.Invoke("getProductionGroups", New Object(-1) {})
            ' CType returns the String reference, or Nothing when the response has no value.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getProductionGroupsAsync()
            Me.getProductionGroupsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the request and returns. getProductionGroupsCompleted delivers the answer.
        ''' </summary>
        Public Overloads Sub getProductionGroupsAsync(ByVal userState As Object)
            If (Me.getProductionGroupsOperationCompleted Is Nothing) Then
                Me.getProductionGroupsOperationCompleted = AddressOf Me.OngetProductionGroupsOperationCompleted
            End If
            ' Uses the same name and empty array as the blocking call.
            Me.InvokeAsync("getProductionGroups", New Object(-1) {}, Me.getProductionGroupsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetProductionGroupsOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the String and any Error are discarded.
            If (Not (Me.getProductionGroupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed raw to getProductionGroupsCompletedEventArgs.
                RaiseEvent getProductionGroupsCompleted(Me, New getProductionGroupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments and a String result that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getUltimateISBNSearchGroups", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUltimateISBNSearchGroups() As String
            ' Sends an empty request and blocks for the String answer.
            Dim results() As Object = Me.Invoke("getUltimateISBNSearchGroups", New Object(-1) {})
            ' The String is returned unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUltimateISBNSearchGroupsAsync()
            Me.getUltimateISBNSearchGroupsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes back in the event args and is not sent.
        ''' </summary>
        Public Overloads Sub getUltimateISBNSearchGroupsAsync(ByVal userState As Object)
            If (Me.getUltimateISBNSearchGroupsOperationCompleted Is Nothing) Then
                Me.getUltimateISBNSearchGroupsOperationCompleted = AddressOf Me.OngetUltimateISBNSearchGroupsOperationCompleted
            End If
            ' Returns before the response. Failures show up as Error.
            Me.InvokeAsync("getUltimateISBNSearchGroups", New Object(-1) {}, Me.getUltimateISBNSearchGroupsOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUltimateISBNSearchGroupsOperationCompleted(ByVal arg As Object)
            ' Runs once per finished getUltimateISBNSearchGroupsAsync call.
            If (Not (Me.getUltimateISBNSearchGroupsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception from a subscriber stops later subscribers and leaves this handler.
                RaiseEvent getUltimateISBNSearchGroupsCompleted(Me, New getUltimateISBNSearchGroupsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three getUltimateSuchbereiche operations differ only in the suffix of the name. Each
        ''' is a separate request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getUltimateSuchbereiche_de", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUltimateSuchbereiche_de() As String
            ' No arguments, and one String in return.
            Dim results() As Object = Me.Invoke("getUltimateSuchbereiche_de", New Object(-1) {})
            ' Returns the String as built by the serializer.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUltimateSuchbereiche_deAsync()
            Me.getUltimateSuchbereiche_deAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the callback once and then queues the request.
        ''' </summary>
        Public Overloads Sub getUltimateSuchbereiche_deAsync(ByVal userState As Object)
            If (Me.getUltimateSuchbereiche_deOperationCompleted Is Nothing) Then
                Me.getUltimateSuchbereiche_deOperationCompleted = AddressOf Me.OngetUltimateSuchbereiche_deOperationCompleted
            End If
            ' The name string must stay identical to the Function name.
            Me.InvokeAsync("getUltimateSuchbereiche_de", New Object(-1) {}, Me.getUltimateSuchbereiche_deOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUltimateSuchbereiche_deOperationCompleted(ByVal arg As Object)
            ' The subscriber test runs on the captured context after completion.
            If (Not (Me.getUltimateSuchbereiche_deCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent getUltimateSuchbereiche_deCompleted(Me, New getUltimateSuchbereiche_deCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getUltimateSuchbereiche_de.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getUltimateSuchbereiche_en", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUltimateSuchbereiche_en() As String
            ' A request of its own, separate from the _de and _fr forms.
            Dim results() As Object = Me.Invoke("getUltimateSuchbereiche_en", New Object(-1) {})
            ' A missing value comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUltimateSuchbereiche_enAsync()
            Me.getUltimateSuchbereiche_enAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and identifies this call.
        ''' </summary>
        Public Overloads Sub getUltimateSuchbereiche_enAsync(ByVal userState As Object)
            If (Me.getUltimateSuchbereiche_enOperationCompleted Is Nothing) Then
                Me.getUltimateSuchbereiche_enOperationCompleted = AddressOf Me.OngetUltimateSuchbereiche_enOperationCompleted
            End If
            ' Returns immediately. The String arrives through getUltimateSuchbereiche_enCompleted.
            Me.InvokeAsync("getUltimateSuchbereiche_en", New Object(-1) {}, Me.getUltimateSuchbereiche_enOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUltimateSuchbereiche_enOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is dropped.
            If (Not (Me.getUltimateSuchbereiche_enCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw into getUltimateSuchbereiche_enCompletedEventArgs.
                RaiseEvent getUltimateSuchbereiche_enCompleted(Me, New getUltimateSuchbereiche_enCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as getUltimateSuchbereiche_de. The result is not parsed here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/getUltimateSuchbereiche_fr", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUltimateSuchbereiche_fr() As String
            ' Blocks for one round trip. Faults throw SoapException out to the caller.
            Dim results() As Object = Me.Invoke("getUltimateSuchbereiche_fr", New Object(-1) {})
            ' Returns the String unchanged.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUltimateSuchbereiche_frAsync()
            Me.getUltimateSuchbereiche_frAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the delegate on first use.
        ''' </summary>
        Public Overloads Sub getUltimateSuchbereiche_frAsync(ByVal userState As Object)
            If (Me.getUltimateSuchbereiche_frOperationCompleted Is Nothing) Then
                Me.getUltimateSuchbereiche_frOperationCompleted = AddressOf Me.OngetUltimateSuchbereiche_frOperationCompleted
            End If
            ' Uses the empty argument array, like the blocking form.
            Me.InvokeAsync("getUltimateSuchbereiche_fr", New Object(-1) {}, Me.getUltimateSuchbereiche_frOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUltimateSuchbereiche_frOperationCompleted(ByVal arg As Object)
            ' A handler attached before completion still receives the outcome.
            If (Not (Me.getUltimateSuchbereiche_frCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception in a subscriber stops the rest and leaves this handler.
                RaiseEvent getUltimateSuchbereiche_frCompleted(Me, New getUltimateSuchbereiche_frCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub with one string ID. Success means only that no fault came back, because no value
        ''' is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD_Report_Missing_SmallImg", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DVD_Report_Missing_SmallImg(ByVal ID As String)
            ' The Invoke result is discarded because the operation has no return value. Failure
            ' surfaces only as an exception.
            Me.Invoke("DVD_Report_Missing_SmallImg", New Object() {ID})
        End Sub
        
        ''' <summary>
        ''' Forwards ID with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD_Report_Missing_SmallImgAsync(ByVal ID As String)
            Me.DVD_Report_Missing_SmallImgAsync(ID, Nothing)
        End Sub
        
        ''' <summary>
        ''' ID is the only value sent. userState stays local.
        ''' </summary>
        Public Overloads Sub DVD_Report_Missing_SmallImgAsync(ByVal ID As String, ByVal userState As Object)
            If (Me.DVD_Report_Missing_SmallImgOperationCompleted Is Nothing) Then
                Me.DVD_Report_Missing_SmallImgOperationCompleted = AddressOf Me.OnDVD_Report_Missing_SmallImgOperationCompleted
            End If
            ' The single-element array must match the blocking Sub.
            Me.InvokeAsync("DVD_Report_Missing_SmallImg", New Object() {ID}, Me.DVD_Report_Missing_SmallImgOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD_Report_Missing_SmallImgOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, a failure of this Sub operation cannot be observed.
            If (Not (Me.DVD_Report_Missing_SmallImgCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds AsyncCompletedEventArgs from the three status values only, with no
                ' result.
                RaiseEvent DVD_Report_Missing_SmallImgCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three strings in the order EAN, Titel, Link. Swapping two of them in the array would
        ''' send each value under the other's element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD_Submit_TrailerLink", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub DVD_Submit_TrailerLink(ByVal EAN As String, ByVal Titel As String, ByVal Link As String)
            ' Three values in the order EAN, Titel, Link. Nothing is returned, so success means
            ' only that no exception came back.
            Me.Invoke("DVD_Submit_TrailerLink", New Object() {EAN, Titel, Link})
        End Sub
        
        ''' <summary>
        ''' Forwards all three strings and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD_Submit_TrailerLinkAsync(ByVal EAN As String, ByVal Titel As String, ByVal Link As String)
            Me.DVD_Submit_TrailerLinkAsync(EAN, Titel, Link, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the fourth parameter and is not sent to the server.
        ''' </summary>
        Public Overloads Sub DVD_Submit_TrailerLinkAsync(ByVal EAN As String, ByVal Titel As String, ByVal Link As String, ByVal userState As Object)
            If (Me.DVD_Submit_TrailerLinkOperationCompleted Is Nothing) Then
                Me.DVD_Submit_TrailerLinkOperationCompleted = AddressOf Me.OnDVD_Submit_TrailerLinkOperationCompleted
            End If
            ' The order EAN, Titel, Link must match the blocking Sub.
            Me.InvokeAsync("DVD_Submit_TrailerLink", New Object() {EAN, Titel, Link}, Me.DVD_Submit_TrailerLinkOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD_Submit_TrailerLinkOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome of DVD_Submit_TrailerLinkAsync is lost.
            If (Not (Me.DVD_Submit_TrailerLinkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only Error, Cancelled and UserState are passed on, since there is no result.
                RaiseEvent DVD_Submit_TrailerLinkCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one EAN and returns a String that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD_getTrailerLink", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD_getTrailerLink(ByVal EAN As String) As String
            ' EAN is the single value sent. The answer is one String.
            Dim results() As Object = Me.Invoke("DVD_getTrailerLink", New Object() {EAN})
            ' A missing answer reaches the caller as Nothing.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DVD_getTrailerLinkAsync(ByVal EAN As String)
            Me.DVD_getTrailerLinkAsync(EAN, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and comes back in DVD_getTrailerLinkCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub DVD_getTrailerLinkAsync(ByVal EAN As String, ByVal userState As Object)
            If (Me.DVD_getTrailerLinkOperationCompleted Is Nothing) Then
                Me.DVD_getTrailerLinkOperationCompleted = AddressOf Me.OnDVD_getTrailerLinkOperationCompleted
            End If
            ' The name string differs from DVD_getTrailerLinkMP4 and must not be confused with it.
            Me.InvokeAsync("DVD_getTrailerLink", New Object() {EAN}, Me.DVD_getTrailerLinkOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD_getTrailerLinkOperationCompleted(ByVal arg As Object)
            ' Runs once per finished DVD_getTrailerLinkAsync call.
            If (Not (Me.DVD_getTrailerLinkCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The String is not read here.
                RaiseEvent DVD_getTrailerLinkCompleted(Me, New DVD_getTrailerLinkCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes EAN and Titel in that order and returns a String. It is a separate server
        ''' operation from DVD_getTrailerLink, not an overload of it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD_getTrailerLinkMP4", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD_getTrailerLinkMP4(ByVal EAN As String, ByVal Titel As String) As String
            ' Two values, EAN then Titel. Swapping them would send each under the other's name.
            Dim results() As Object = Me.Invoke("DVD_getTrailerLinkMP4", New Object() {EAN, Titel})
            ' Returns the String unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DVD_getTrailerLinkMP4Async(ByVal EAN As String, ByVal Titel As String)
            Me.DVD_getTrailerLinkMP4Async(EAN, Titel, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the third parameter and is not part of the request.
        ''' </summary>
        Public Overloads Sub DVD_getTrailerLinkMP4Async(ByVal EAN As String, ByVal Titel As String, ByVal userState As Object)
            If (Me.DVD_getTrailerLinkMP4OperationCompleted Is Nothing) Then
                Me.DVD_getTrailerLinkMP4OperationCompleted = AddressOf Me.OnDVD_getTrailerLinkMP4OperationCompleted
            End If
            ' The argument order EAN, Titel must match the blocking Function.
            Me.InvokeAsync("DVD_getTrailerLinkMP4", New Object() {EAN, Titel}, Me.DVD_getTrailerLinkMP4OperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD_getTrailerLinkMP4OperationCompleted(ByVal arg As Object)
            ' The subscriber test runs at completion, on the captured context.
            If (Not (Me.DVD_getTrailerLinkMP4CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the raw Results array with the three status values.
                RaiseEvent DVD_getTrailerLinkMP4Completed(Me, New DVD_getTrailerLinkMP4CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Lizcode and Hash in that order. The Integer answer is passed through, and any
        ''' meaning it carries is left to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDdeaktivier", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDdeaktivier(ByVal Lizcode As String, ByVal Hash As String) As Integer
            ' Lizcode first, then Hash. Both go out as strings exactly as given.
            Dim results() As Object = Me.Invoke("PDdeaktivier", New Object() {Lizcode, Hash})
            ' The Integer is unboxed without interpretation. A missing value would become 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards both strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDdeaktivierAsync(ByVal Lizcode As String, ByVal Hash As String)
            Me.PDdeaktivierAsync(Lizcode, Hash, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes last and is never sent.
        ''' </summary>
        Public Overloads Sub PDdeaktivierAsync(ByVal Lizcode As String, ByVal Hash As String, ByVal userState As Object)
            If (Me.PDdeaktivierOperationCompleted Is Nothing) Then
                Me.PDdeaktivierOperationCompleted = AddressOf Me.OnPDdeaktivierOperationCompleted
            End If
            ' The two values must keep the order Lizcode, Hash.
            Me.InvokeAsync("PDdeaktivier", New Object() {Lizcode, Hash}, Me.PDdeaktivierOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDdeaktivierOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Integer answer is discarded.
            If (Not (Me.PDdeaktivierCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands Results and the status values to PDdeaktivierCompletedEventArgs unchanged.
                RaiseEvent PDdeaktivierCompleted(Me, New PDdeaktivierCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' NWLizenz goes as xs:int and VorhandeneErsetzen as xs:boolean, so they are type-checked
        ''' here. The order is Progname, LizCode, NWLizenz, VorhandeneErsetzen. The Integer result
        ''' is passed through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDofflineAktivierung", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDofflineAktivierung(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal VorhandeneErsetzen As Boolean) As Integer
            ' NWLizenz and VorhandeneErsetzen are boxed into the Object array and then serialized
            ' as their XML types.
            Dim results() As Object = Me.Invoke("PDofflineAktivierung", New Object() {Progname, LizCode, NWLizenz, VorhandeneErsetzen})
            ' Returns the Integer as unboxed. 0 could be a real answer or a missing value.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards the four values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDofflineAktivierungAsync(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal VorhandeneErsetzen As Boolean)
            Me.PDofflineAktivierungAsync(Progname, LizCode, NWLizenz, VorhandeneErsetzen, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the fifth parameter and stays local.
        ''' </summary>
        Public Overloads Sub PDofflineAktivierungAsync(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal VorhandeneErsetzen As Boolean, ByVal userState As Object)
            If (Me.PDofflineAktivierungOperationCompleted Is Nothing) Then
                Me.PDofflineAktivierungOperationCompleted = AddressOf Me.OnPDofflineAktivierungOperationCompleted
            End If
            ' The order Progname, LizCode, NWLizenz, VorhandeneErsetzen must match the blocking
            ' Function.
            Me.InvokeAsync("PDofflineAktivierung", New Object() {Progname, LizCode, NWLizenz, VorhandeneErsetzen}, Me.PDofflineAktivierungOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDofflineAktivierungOperationCompleted(ByVal arg As Object)
            ' Runs once per finished PDofflineAktivierungAsync call.
            If (Not (Me.PDofflineAktivierungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Integer is not read in this handler.
                RaiseEvent PDofflineAktivierungCompleted(Me, New PDofflineAktivierungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one LizCode and returns the server's Integer unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDLizcodeSperren", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDLizcodeSperren(ByVal LizCode As String) As Integer
            ' LizCode is the only value sent.
            Dim results() As Object = Me.Invoke("PDLizcodeSperren", New Object() {LizCode})
            ' Unboxes the Integer with no mapping.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards LizCode with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDLizcodeSperrenAsync(ByVal LizCode As String)
            Me.PDLizcodeSperrenAsync(LizCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub PDLizcodeSperrenAsync(ByVal LizCode As String, ByVal userState As Object)
            If (Me.PDLizcodeSperrenOperationCompleted Is Nothing) Then
                Me.PDLizcodeSperrenOperationCompleted = AddressOf Me.OnPDLizcodeSperrenOperationCompleted
            End If
            ' The name string PDLizcodeSperren uses a lower-case c, unlike PDLizCodeEntsperren.
            Me.InvokeAsync("PDLizcodeSperren", New Object() {LizCode}, Me.PDLizcodeSperrenOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDLizcodeSperrenOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the outcome is dropped.
            If (Not (Me.PDLizcodeSperrenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState pass through beside Results.
                RaiseEvent PDLizcodeSperrenCompleted(Me, New PDLizcodeSperrenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation name uses a capital C, PDLizCodeEntsperren, unlike PDLizcodeSperren. That
        ''' exact spelling must appear in the attribute and in both invoke strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDLizCodeEntsperren", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDLizCodeEntsperren(ByVal LizCode As String) As Integer
            ' One LizCode sent, and one Integer back.
            Dim results() As Object = Me.Invoke("PDLizCodeEntsperren", New Object() {LizCode})
            ' If results(0) were Nothing, the caller would get 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards LizCode with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDLizCodeEntsperrenAsync(ByVal LizCode As String)
            Me.PDLizCodeEntsperrenAsync(LizCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not transmitted.
        ''' </summary>
        Public Overloads Sub PDLizCodeEntsperrenAsync(ByVal LizCode As String, ByVal userState As Object)
            If (Me.PDLizCodeEntsperrenOperationCompleted Is Nothing) Then
                Me.PDLizCodeEntsperrenOperationCompleted = AddressOf Me.OnPDLizCodeEntsperrenOperationCompleted
            End If
            ' Must use the same capital C spelling as the blocking Function.
            Me.InvokeAsync("PDLizCodeEntsperren", New Object() {LizCode}, Me.PDLizCodeEntsperrenOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDLizCodeEntsperrenOperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when PDLizCodeEntsperrenAsync was called.
            If (Not (Me.PDLizCodeEntsperrenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception from a subscriber leaves this handler and skips later subscribers.
                RaiseEvent PDLizCodeEntsperrenCompleted(Me, New PDLizCodeEntsperrenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one Lizcode and returns the server's Integer unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDLizcodeKomplettFreigeben", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDLizcodeKomplettFreigeben(ByVal Lizcode As String) As Integer
            ' Lizcode is sent alone. The Integer answer is read from results(0).
            Dim results() As Object = Me.Invoke("PDLizcodeKomplettFreigeben", New Object() {Lizcode})
            ' Returned unchanged. No code value is interpreted in this class.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards Lizcode with Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDLizcodeKomplettFreigebenAsync(ByVal Lizcode As String)
            Me.PDLizcodeKomplettFreigebenAsync(Lizcode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState identifies the call locally and is never sent.
        ''' </summary>
        Public Overloads Sub PDLizcodeKomplettFreigebenAsync(ByVal Lizcode As String, ByVal userState As Object)
            If (Me.PDLizcodeKomplettFreigebenOperationCompleted Is Nothing) Then
                Me.PDLizcodeKomplettFreigebenOperationCompleted = AddressOf Me.OnPDLizcodeKomplettFreigebenOperationCompleted
            End If
            ' The single-element argument array matches the blocking form.
            Me.InvokeAsync("PDLizcodeKomplettFreigeben", New Object() {Lizcode}, Me.PDLizcodeKomplettFreigebenOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDLizcodeKomplettFreigebenOperationCompleted(ByVal arg As Object)
            ' Checked at completion, so late-attached handlers still receive the outcome.
            If (Not (Me.PDLizcodeKomplettFreigebenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw into PDlizcodeKomplettFreigebenCompletedEventArgs.
                RaiseEvent PDLizcodeKomplettFreigebenCompleted(Me, New PDLizcodeKomplettFreigebenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four values in the order Progname, LizCode, NWLizenz, Hash. NWLizenz is the only one
        ''' typed as xs:int. The Integer result is passed through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/PDaktiver", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PDaktiver(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal Hash As String) As Integer
            ' Four values in the order Progname, LizCode, NWLizenz, Hash. NWLizenz is boxed as an
            ' Integer.
            Dim results() As Object = Me.Invoke("PDaktiver", New Object() {Progname, LizCode, NWLizenz, Hash})
            ' Unboxes the Integer result. A missing value becomes 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards the four values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub PDaktiverAsync(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal Hash As String)
            Me.PDaktiverAsync(Progname, LizCode, NWLizenz, Hash, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes fifth and is not sent.
        ''' </summary>
        Public Overloads Sub PDaktiverAsync(ByVal Progname As String, ByVal LizCode As String, ByVal NWLizenz As Integer, ByVal Hash As String, ByVal userState As Object)
            If (Me.PDaktiverOperationCompleted Is Nothing) Then
                Me.PDaktiverOperationCompleted = AddressOf Me.OnPDaktiverOperationCompleted
            End If
            ' The order Progname, LizCode, NWLizenz, Hash must match the blocking Function.
            Me.InvokeAsync("PDaktiver", New Object() {Progname, LizCode, NWLizenz, Hash}, Me.PDaktiverOperationCompleted, userState)
        End Sub
        
        Private Sub OnPDaktiverOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result of PDaktiverAsync is discarded.
            If (Not (Me.PDaktiverCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the four values to PDaktiverCompletedEventArgs unchanged.
                RaiseEvent PDaktiverCompleted(Me, New PDaktiverCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub with Produkt and Logtext in that order. Only a fault, not a return value, tells
        ''' the caller it failed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/RepSigErr", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub RepSigErr(ByVal Produkt As String, ByVal Logtext As String)
            ' The Invoke result is ignored. A failure shows only as an exception from Invoke.
            Me.Invoke("RepSigErr", New Object() {Produkt, Logtext})
        End Sub
        
        ''' <summary>
        ''' Forwards Produkt and Logtext with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RepSigErrAsync(ByVal Produkt As String, ByVal Logtext As String)
            Me.RepSigErrAsync(Produkt, Logtext, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes third and stays local.
        ''' </summary>
        Public Overloads Sub RepSigErrAsync(ByVal Produkt As String, ByVal Logtext As String, ByVal userState As Object)
            If (Me.RepSigErrOperationCompleted Is Nothing) Then
                Me.RepSigErrOperationCompleted = AddressOf Me.OnRepSigErrOperationCompleted
            End If
            ' The order Produkt, Logtext must match the blocking Sub.
            Me.InvokeAsync("RepSigErr", New Object() {Produkt, Logtext}, Me.RepSigErrOperationCompleted, userState)
        End Sub
        
        Private Sub OnRepSigErrOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, even a failure of RepSigErrAsync goes unseen.
            If (Not (Me.RepSigErrCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds AsyncCompletedEventArgs with no result, only the three status values.
                RaiseEvent RepSigErrCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fourteen values, all strings except Newsletter, which goes as xs:boolean. The array in
        ''' Invoke and in InvokeAsync must list them in exactly this order, LizCode through
        ''' Newsletter. The Boolean answer is passed through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/ProduktRegistrierung", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProduktRegistrierung(ByVal LizCode As String, ByVal Produkt As String, ByVal Anrede As String, ByVal Firma As String, ByVal Vorname As String, ByVal Nachname As String, ByVal Strasse As String, ByVal Hnr As String, ByVal PLZ As String, ByVal Ort As String, ByVal Land As String, ByVal Telefon As String, ByVal Email As String, ByVal Newsletter As Boolean) As Boolean
            ' Fourteen values, Newsletter boxed as a Boolean and the rest as strings. None is
            ' checked for Nothing or length here.
            Dim results() As Object = Me.Invoke("ProduktRegistrierung", New Object() {LizCode, Produkt, Anrede, Firma, Vorname, Nachname, Strasse, Hnr, PLZ, Ort, Land, Telefon, Email, Newsletter})
            ' If results(0) were Nothing, CType would give False, the same as a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards all fourteen values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub ProduktRegistrierungAsync(ByVal LizCode As String, ByVal Produkt As String, ByVal Anrede As String, ByVal Firma As String, ByVal Vorname As String, ByVal Nachname As String, ByVal Strasse As String, ByVal Hnr As String, ByVal PLZ As String, ByVal Ort As String, ByVal Land As String, ByVal Telefon As String, ByVal Email As String, ByVal Newsletter As Boolean)
            Me.ProduktRegistrierungAsync(LizCode, Produkt, Anrede, Firma, Vorname, Nachname, Strasse, Hnr, PLZ, Ort, Land, Telefon, Email, Newsletter, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the fifteenth parameter and is not sent.
        ''' </summary>
        Public Overloads Sub ProduktRegistrierungAsync(ByVal LizCode As String, ByVal Produkt As String, ByVal Anrede As String, ByVal Firma As String, ByVal Vorname As String, ByVal Nachname As String, ByVal Strasse As String, ByVal Hnr As String, ByVal PLZ As String, ByVal Ort As String, ByVal Land As String, ByVal Telefon As String, ByVal Email As String, ByVal Newsletter As Boolean, ByVal userState As Object)
            If (Me.ProduktRegistrierungOperationCompleted Is Nothing) Then
                Me.ProduktRegistrierungOperationCompleted = AddressOf Me.OnProduktRegistrierungOperationCompleted
            End If
            ' The fourteen values must match the order used in ProduktRegistrierung, or the async
            ' form sends fields under the wrong element names.
            Me.InvokeAsync("ProduktRegistrierung", New Object() {LizCode, Produkt, Anrede, Firma, Vorname, Nachname, Strasse, Hnr, PLZ, Ort, Land, Telefon, Email, Newsletter}, Me.ProduktRegistrierungOperationCompleted, userState)
        End Sub
        
        Private Sub OnProduktRegistrierungOperationCompleted(ByVal arg As Object)
            ' Runs once per finished ProduktRegistrierungAsync call.
            If (Not (Me.ProduktRegistrierungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Boolean is not read here.
                RaiseEvent ProduktRegistrierungCompleted(Me, New ProduktRegistrierungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All data travels in the one string EANASINDetailPageURLstring, so its internal layout is
        ''' agreed between caller and server, not checked here. The Boolean result is passed
        ''' through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/set_EANASINdtpg", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function set_EANASINdtpg(ByVal EANASINDetailPageURLstring As String) As Boolean
            ' The one string is sent as it is. Its inner layout is not built or checked in this
            ' class.
            Dim results() As Object = Me.Invoke("set_EANASINdtpg", New Object() {EANASINDetailPageURLstring})
            ' A missing value would read as False, like a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the string with Nothing as userState.
        ''' </summary>
        Public Overloads Sub set_EANASINdtpgAsync(ByVal EANASINDetailPageURLstring As String)
            Me.set_EANASINdtpgAsync(EANASINDetailPageURLstring, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub set_EANASINdtpgAsync(ByVal EANASINDetailPageURLstring As String, ByVal userState As Object)
            If (Me.set_EANASINdtpgOperationCompleted Is Nothing) Then
                Me.set_EANASINdtpgOperationCompleted = AddressOf Me.Onset_EANASINdtpgOperationCompleted
            End If
            ' The single-element array matches the blocking Function.
            Me.InvokeAsync("set_EANASINdtpg", New Object() {EANASINDetailPageURLstring}, Me.set_EANASINdtpgOperationCompleted, userState)
        End Sub
        
        Private Sub Onset_EANASINdtpgOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Boolean answer is dropped.
            If (Not (Me.set_EANASINdtpgCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent set_EANASINdtpgCompleted(Me, New set_EANASINdtpgCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared As Object, so there is no cast. The value is whatever the XML serializer built
        ''' from the response element, and its runtime type depends on what the server sends.
        ''' Callers must test the type before casting.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/get_ASIN", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_ASIN(ByVal EAN As String) As Object
            ' EAN is the single value sent. The result element is read without a declared type.
            Dim results() As Object = Me.Invoke("get_ASIN", New Object() {EAN})
            ' Returned without CType, so nothing is checked here. A surprising type only shows up
            ' where the caller casts it.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards EAN with Nothing as userState.
        ''' </summary>
        Public Overloads Sub get_ASINAsync(ByVal EAN As String)
            Me.get_ASINAsync(EAN, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and comes back in the event args.
        ''' </summary>
        Public Overloads Sub get_ASINAsync(ByVal EAN As String, ByVal userState As Object)
            If (Me.get_ASINOperationCompleted Is Nothing) Then
                Me.get_ASINOperationCompleted = AddressOf Me.Onget_ASINOperationCompleted
            End If
            ' The argument array must match get_ASIN, which sends only EAN.
            Me.InvokeAsync("get_ASIN", New Object() {EAN}, Me.get_ASINOperationCompleted, userState)
        End Sub
        
        Private Sub Onget_ASINOperationCompleted(ByVal arg As Object)
            ' Runs once per finished get_ASINAsync call.
            If (Not (Me.get_ASINCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Object result travels inside get_ASINCompletedEventArgs without a cast, so
                ' its runtime type is just as open here as in the blocking form.
                RaiseEvent get_ASINCompleted(Me, New get_ASINCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same Object result as get_ASIN: the runtime type depends on the response, and the caller
        ''' has to check it before use. The single argument is named EAN on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/get_DetailPageURL", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function get_DetailPageURL(ByVal EAN As String) As Object
            ' EAN is the only value sent. The result comes back untyped.
            Dim results() As Object = Me.Invoke("get_DetailPageURL", New Object() {EAN})
            ' Returned without CType, so its runtime type is whatever the serializer produced.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards EAN with Nothing as userState.
        ''' </summary>
        Public Overloads Sub get_DetailPageURLAsync(ByVal EAN As String)
            Me.get_DetailPageURLAsync(EAN, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not part of the request.
        ''' </summary>
        Public Overloads Sub get_DetailPageURLAsync(ByVal EAN As String, ByVal userState As Object)
            If (Me.get_DetailPageURLOperationCompleted Is Nothing) Then
                Me.get_DetailPageURLOperationCompleted = AddressOf Me.Onget_DetailPageURLOperationCompleted
            End If
            ' The name string must match the Function name, underscore included.
            Me.InvokeAsync("get_DetailPageURL", New Object() {EAN}, Me.get_DetailPageURLOperationCompleted, userState)
        End Sub
        
        Private Sub Onget_DetailPageURLOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Object result is discarded.
            If (Not (Me.get_DetailPageURLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw, so the Object keeps its runtime type.
                RaiseEvent get_DetailPageURLCompleted(Me, New get_DetailPageURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub with a single Data string. NtzStaBA2, NtzStaWP6 and NtzStaDVD6 have the same shape
        ''' and are separate server operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/NtzStaAca7", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub NtzStaAca7(ByVal Data As String)
            ' Data is the single value sent. The Invoke result is ignored because there is no
            ' return value.
            Me.Invoke("NtzStaAca7", New Object() {Data})
        End Sub
        
        ''' <summary>
        ''' Forwards Data with Nothing as userState.
        ''' </summary>
        Public Overloads Sub NtzStaAca7Async(ByVal Data As String)
            Me.NtzStaAca7Async(Data, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub NtzStaAca7Async(ByVal Data As String, ByVal userState As Object)
            If (Me.NtzStaAca7OperationCompleted Is Nothing) Then
                Me.NtzStaAca7OperationCompleted = AddressOf Me.OnNtzStaAca7OperationCompleted
            End If
            ' The one-element array matches the blocking Sub.
            Me.InvokeAsync("NtzStaAca7", New Object() {Data}, Me.NtzStaAca7OperationCompleted, userState)
        End Sub
        
        Private Sub OnNtzStaAca7OperationCompleted(ByVal arg As Object)
            ' A failure of NtzStaAca7Async goes unseen when no one subscribes.
            If (Not (Me.NtzStaAca7CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only the three status values are passed on, since the operation returns nothing.
                RaiseEvent NtzStaAca7Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as NtzStaAca7. Its async form reports through AsyncCompletedEventArgs only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/NtzStaBA2", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub NtzStaBA2(ByVal Data As String)
            ' Blocks until the empty response arrives. Faults throw out of Invoke.
            Me.Invoke("NtzStaBA2", New Object() {Data})
        End Sub
        
        ''' <summary>
        ''' Forwards Data with Nothing as userState.
        ''' </summary>
        Public Overloads Sub NtzStaBA2Async(ByVal Data As String)
            Me.NtzStaBA2Async(Data, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is never sent.
        ''' </summary>
        Public Overloads Sub NtzStaBA2Async(ByVal Data As String, ByVal userState As Object)
            If (Me.NtzStaBA2OperationCompleted Is Nothing) Then
                Me.NtzStaBA2OperationCompleted = AddressOf Me.OnNtzStaBA2OperationCompleted
            End If
            ' The name string must match NtzStaBA2 exactly.
            Me.InvokeAsync("NtzStaBA2", New Object() {Data}, Me.NtzStaBA2OperationCompleted, userState)
        End Sub
        
        Private Sub OnNtzStaBA2OperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when NtzStaBA2Async was called.
            If (Not (Me.NtzStaBA2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' AsyncCompletedEventArgs carries Error, Cancelled and UserState, and no result.
                RaiseEvent NtzStaBA2Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as NtzStaAca7, with one Data string and no result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/NtzStaWP6", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub NtzStaWP6(ByVal Data As String)
            ' Sends Data and discards the result of Invoke.
            Me.Invoke("NtzStaWP6", New Object() {Data})
        End Sub
        
        ''' <summary>
        ''' Forwards Data with Nothing as userState.
        ''' </summary>
        Public Overloads Sub NtzStaWP6Async(ByVal Data As String)
            Me.NtzStaWP6Async(Data, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local.
        ''' </summary>
        Public Overloads Sub NtzStaWP6Async(ByVal Data As String, ByVal userState As Object)
            If (Me.NtzStaWP6OperationCompleted Is Nothing) Then
                Me.NtzStaWP6OperationCompleted = AddressOf Me.OnNtzStaWP6OperationCompleted
            End If
            ' Returns immediately. A failure is reported later through Error.
            Me.InvokeAsync("NtzStaWP6", New Object() {Data}, Me.NtzStaWP6OperationCompleted, userState)
        End Sub
        
        Private Sub OnNtzStaWP6OperationCompleted(ByVal arg As Object)
            ' Without subscribers, the outcome is lost.
            If (Not (Me.NtzStaWP6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception from a subscriber leaves this handler and skips later subscribers.
                RaiseEvent NtzStaWP6Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same shape as NtzStaAca7. The blocking form waits for the response message even though
        ''' it carries no value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/NtzStaDVD6", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub NtzStaDVD6(ByVal Data As String)
            ' Sends Data under its element name and waits for the response.
            Me.Invoke("NtzStaDVD6", New Object() {Data})
        End Sub
        
        ''' <summary>
        ''' Forwards Data with Nothing as userState.
        ''' </summary>
        Public Overloads Sub NtzStaDVD6Async(ByVal Data As String)
            Me.NtzStaDVD6Async(Data, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not transmitted.
        ''' </summary>
        Public Overloads Sub NtzStaDVD6Async(ByVal Data As String, ByVal userState As Object)
            If (Me.NtzStaDVD6OperationCompleted Is Nothing) Then
                Me.NtzStaDVD6OperationCompleted = AddressOf Me.OnNtzStaDVD6OperationCompleted
            End If
            ' The single-element array matches the blocking Sub.
            Me.InvokeAsync("NtzStaDVD6", New Object() {Data}, Me.NtzStaDVD6OperationCompleted, userState)
        End Sub
        
        Private Sub OnNtzStaDVD6OperationCompleted(ByVal arg As Object)
            ' Checked at completion, so a handler attached late still runs.
            If (Not (Me.NtzStaDVD6CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds AsyncCompletedEventArgs with the three status values only.
                RaiseEvent NtzStaDVD6Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments and a Double result, which is only unboxed. This class does not interpret
        ''' the number.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/gimme_DateTimeSerial", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function gimme_DateTimeSerial() As Double
            ' Empty request, one Double back.
            Dim results() As Object = Me.Invoke("gimme_DateTimeSerial", New Object(-1) {})
            ' If results(0) were Nothing, CType would give 0.
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub gimme_DateTimeSerialAsync()
            Me.gimme_DateTimeSerialAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and comes back in the event args.
        ''' </summary>
        Public Overloads Sub gimme_DateTimeSerialAsync(ByVal userState As Object)
            If (Me.gimme_DateTimeSerialOperationCompleted Is Nothing) Then
                Me.gimme_DateTimeSerialOperationCompleted = AddressOf Me.Ongimme_DateTimeSerialOperationCompleted
            End If
            ' Returns before any response. Errors arrive through Error.
            Me.InvokeAsync("gimme_DateTimeSerial", New Object(-1) {}, Me.gimme_DateTimeSerialOperationCompleted, userState)
        End Sub
        
        Private Sub Ongimme_DateTimeSerialOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Double is discarded.
            If (Not (Me.gimme_DateTimeSerialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Double is not read here.
                RaiseEvent gimme_DateTimeSerialCompleted(Me, New gimme_DateTimeSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Port is a Double and travels as xs:double, so a port such as 8080 is sent as that number
        ''' and fractional values are not refused on this side. The result is an untyped Object, as
        ''' with get_ASIN.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_ListenerMeldung", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_ListenerMeldung(ByVal Kennung As String, ByVal IP As String, ByVal Port As Double, ByVal Anmelden As Boolean) As Object
            ' Four values in the order Kennung, IP, Port, Anmelden. Port is boxed as a Double and
            ' Anmelden as a Boolean.
            Dim results() As Object = Me.Invoke("WPv6_ListenerMeldung", New Object() {Kennung, IP, Port, Anmelden})
            ' Returned without CType, so no conversion error can occur in this Function.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards all four values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_ListenerMeldungAsync(ByVal Kennung As String, ByVal IP As String, ByVal Port As Double, ByVal Anmelden As Boolean)
            Me.WPv6_ListenerMeldungAsync(Kennung, IP, Port, Anmelden, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes fifth and is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_ListenerMeldungAsync(ByVal Kennung As String, ByVal IP As String, ByVal Port As Double, ByVal Anmelden As Boolean, ByVal userState As Object)
            If (Me.WPv6_ListenerMeldungOperationCompleted Is Nothing) Then
                Me.WPv6_ListenerMeldungOperationCompleted = AddressOf Me.OnWPv6_ListenerMeldungOperationCompleted
            End If
            ' Port stays a Double on this path, as in the blocking call.
            Me.InvokeAsync("WPv6_ListenerMeldung", New Object() {Kennung, IP, Port, Anmelden}, Me.WPv6_ListenerMeldungOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_ListenerMeldungOperationCompleted(ByVal arg As Object)
            ' Runs once per finished WPv6_ListenerMeldungAsync call.
            If (Not (Me.WPv6_ListenerMeldungCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw, and the Object keeps its runtime type.
                RaiseEvent WPv6_ListenerMeldungCompleted(Me, New WPv6_ListenerMeldungCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One Kennung in, and a String out that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_MyServerInfo", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_MyServerInfo(ByVal Kennung As String) As String
            ' Kennung is the single value sent.
            Dim results() As Object = Me.Invoke("WPv6_MyServerInfo", New Object() {Kennung})
            ' Returns the String unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Kennung with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_MyServerInfoAsync(ByVal Kennung As String)
            Me.WPv6_MyServerInfoAsync(Kennung, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub WPv6_MyServerInfoAsync(ByVal Kennung As String, ByVal userState As Object)
            If (Me.WPv6_MyServerInfoOperationCompleted Is Nothing) Then
                Me.WPv6_MyServerInfoOperationCompleted = AddressOf Me.OnWPv6_MyServerInfoOperationCompleted
            End If
            ' The single-element array matches the blocking Function.
            Me.InvokeAsync("WPv6_MyServerInfo", New Object() {Kennung}, Me.WPv6_MyServerInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_MyServerInfoOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the String answer is dropped.
            If (Not (Me.WPv6_MyServerInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results and the status values on unchanged.
                RaiseEvent WPv6_MyServerInfoCompleted(Me, New WPv6_MyServerInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ServerPort goes as xs:int. The values keep the order ServerIP, ServerPort, Ordner, and
        ''' the Boolean answer is passed through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Push_StoerData", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Push_StoerData(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Ordner As String) As Boolean
            ' ServerPort is boxed as an Integer. ServerIP and Ordner go out as given.
            Dim results() As Object = Me.Invoke("WPv6_Push_StoerData", New Object() {ServerIP, ServerPort, Ordner})
            ' A missing value would read as False, like a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the three values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Push_StoerDataAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Ordner As String)
            Me.WPv6_Push_StoerDataAsync(ServerIP, ServerPort, Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes fourth and is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_Push_StoerDataAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_Push_StoerDataOperationCompleted Is Nothing) Then
                Me.WPv6_Push_StoerDataOperationCompleted = AddressOf Me.OnWPv6_Push_StoerDataOperationCompleted
            End If
            ' The order ServerIP, ServerPort, Ordner must match the blocking Function.
            Me.InvokeAsync("WPv6_Push_StoerData", New Object() {ServerIP, ServerPort, Ordner}, Me.WPv6_Push_StoerDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Push_StoerDataOperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when WPv6_Push_StoerDataAsync was called.
            If (Not (Me.WPv6_Push_StoerDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Boolean is not read here.
                RaiseEvent WPv6_Push_StoerDataCompleted(Me, New WPv6_Push_StoerDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ServerPort and Status go as xs:int and GezippteDatei as xs:boolean, so they are
        ''' type-checked before sending, unlike the ...String variants. The seven values must keep
        ''' this order in both Invoke and InvokeAsync.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Anfordern_StoerungsListe", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Anfordern_StoerungsListe(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Status As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As Boolean) As Boolean
            ' The seven values are boxed in the declared order. ServerPort and Status become boxed
            ' Integers and GezippteDatei a boxed Boolean.
            Dim results() As Object = Me.Invoke("WPv6_Anfordern_StoerungsListe", New Object() {ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei})
            ' If results(0) were Nothing, CType would give False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards all seven values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Status As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As Boolean)
            Me.WPv6_Anfordern_StoerungsListeAsync(ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes eighth and stays local.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Status As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As Boolean, ByVal userState As Object)
            If (Me.WPv6_Anfordern_StoerungsListeOperationCompleted Is Nothing) Then
                Me.WPv6_Anfordern_StoerungsListeOperationCompleted = AddressOf Me.OnWPv6_Anfordern_StoerungsListeOperationCompleted
            End If
            ' Same seven values and order as the blocking call. ServerPort and Status stay
            ' Integers on this path too.
            Me.InvokeAsync("WPv6_Anfordern_StoerungsListe", New Object() {ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei}, Me.WPv6_Anfordern_StoerungsListeOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Anfordern_StoerungsListeOperationCompleted(ByVal arg As Object)
            ' Without subscribers, the result is discarded.
            If (Not (Me.WPv6_Anfordern_StoerungsListeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged.
                RaiseEvent WPv6_Anfordern_StoerungsListeCompleted(Me, New WPv6_Anfordern_StoerungsListeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Carries the same seven values as WPv6_Anfordern_StoerungsListe but types every one as
        ''' String. ServerPort, Status and GezippteDatei are not checked as numbers or Booleans
        ''' here, so their text format is the caller's responsibility. The two are separate server
        ''' operations, not overloads: the one chosen decides the SOAPAction sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Anfordern_StoerungsListeString", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Anfordern_StoerungsListeString(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As String) As Boolean
            ' All seven values go out as text exactly as given. A value such as 8080 must already
            ' be a string when passed in.
            Dim results() As Object = Me.Invoke("WPv6_Anfordern_StoerungsListeString", New Object() {ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei})
            ' Returns the Boolean as unboxed. A missing value becomes False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the seven strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeStringAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As String)
            Me.WPv6_Anfordern_StoerungsListeStringAsync(ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes eighth and is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeStringAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal GezippteDatei As String, ByVal userState As Object)
            If (Me.WPv6_Anfordern_StoerungsListeStringOperationCompleted Is Nothing) Then
                Me.WPv6_Anfordern_StoerungsListeStringOperationCompleted = AddressOf Me.OnWPv6_Anfordern_StoerungsListeStringOperationCompleted
            End If
            ' The name string ends in String, which makes this a different operation from
            ' WPv6_Anfordern_StoerungsListe.
            Me.InvokeAsync("WPv6_Anfordern_StoerungsListeString", New Object() {ServerIP, ServerPort, Status, Username, ENCKennwort, Ordner, GezippteDatei}, Me.WPv6_Anfordern_StoerungsListeStringOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Anfordern_StoerungsListeStringOperationCompleted(ByVal arg As Object)
            ' Runs once per finished call of this async form.
            If (Not (Me.WPv6_Anfordern_StoerungsListeStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception in a subscriber leaves this handler and stops later subscribers.
                RaiseEvent WPv6_Anfordern_StoerungsListeStringCompleted(Me, New WPv6_Anfordern_StoerungsListeStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes Kennwort where WPv6_Anfordern_StoerungsListeString takes ENCKennwort, and has no
        ''' GezippteDatei. The six values go in the order ServerIP, ServerPort, Status, Username,
        ''' Kennwort, Ordner, and all of them are strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Anfordern_StoerungsListeString2", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Anfordern_StoerungsListeString2(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String) As Boolean
            ' Six strings in the declared order. Leading spaces or non-numeric text in ServerPort
            ' reach the server unchanged.
            Dim results() As Object = Me.Invoke("WPv6_Anfordern_StoerungsListeString2", New Object() {ServerIP, ServerPort, Status, Username, Kennwort, Ordner})
            ' A missing value reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the six strings and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeString2Async(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String)
            Me.WPv6_Anfordern_StoerungsListeString2Async(ServerIP, ServerPort, Status, Username, Kennwort, Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes seventh and stays local.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_StoerungsListeString2Async(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Status As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_Anfordern_StoerungsListeString2OperationCompleted Is Nothing) Then
                Me.WPv6_Anfordern_StoerungsListeString2OperationCompleted = AddressOf Me.OnWPv6_Anfordern_StoerungsListeString2OperationCompleted
            End If
            ' The name string ends in String2 and must not be mixed up with the String form.
            Me.InvokeAsync("WPv6_Anfordern_StoerungsListeString2", New Object() {ServerIP, ServerPort, Status, Username, Kennwort, Ordner}, Me.WPv6_Anfordern_StoerungsListeString2OperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Anfordern_StoerungsListeString2OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Boolean answer is lost.
            If (Not (Me.WPv6_Anfordern_StoerungsListeString2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw into WPv6_Anfordern_StoerungsListeString2CompletedEventArgs.
                RaiseEvent WPv6_Anfordern_StoerungsListeString2Completed(Me, New WPv6_Anfordern_StoerungsListeString2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ServerPort is an Integer here. WPv6_Anfordern_AbteilungsMaschinenListe2 sends it as a
        ''' String and takes Kennwort instead of ENCKennwort. Only the Boolean answer comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Anfordern_AbteilungsMaschinenListe", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Anfordern_AbteilungsMaschinenListe(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String) As Boolean
            ' Five values. ServerPort is boxed as an Integer and the others are strings.
            Dim results() As Object = Me.Invoke("WPv6_Anfordern_AbteilungsMaschinenListe", New Object() {ServerIP, ServerPort, Username, ENCKennwort, Ordner})
            ' If results(0) were Nothing, the caller would get False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the five values and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_AbteilungsMaschinenListeAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String)
            Me.WPv6_Anfordern_AbteilungsMaschinenListeAsync(ServerIP, ServerPort, Username, ENCKennwort, Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes sixth and is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_AbteilungsMaschinenListeAsync(ByVal ServerIP As String, ByVal ServerPort As Integer, ByVal Username As String, ByVal ENCKennwort As String, ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted Is Nothing) Then
                Me.WPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted = AddressOf Me.OnWPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted
            End If
            ' The order ServerIP, ServerPort, Username, ENCKennwort, Ordner must match the
            ' blocking Function.
            Me.InvokeAsync("WPv6_Anfordern_AbteilungsMaschinenListe", New Object() {ServerIP, ServerPort, Username, ENCKennwort, Ordner}, Me.WPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Anfordern_AbteilungsMaschinenListeOperationCompleted(ByVal arg As Object)
            ' Checked at completion, so a handler attached late still receives the outcome.
            If (Not (Me.WPv6_Anfordern_AbteilungsMaschinenListeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four values on unchanged.
                RaiseEvent WPv6_Anfordern_AbteilungsMaschinenListeCompleted(Me, New WPv6_Anfordern_AbteilungsMaschinenListeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every value is a String, ServerPort included. The Boolean result is passed through. The
        ''' five values keep the order ServerIP, ServerPort, Username, Kennwort, Ordner.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_Anfordern_AbteilungsMaschinenListe2", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_Anfordern_AbteilungsMaschinenListe2(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String) As Boolean
            ' All five values are strings, so ServerPort is sent as its text.
            Dim results() As Object = Me.Invoke("WPv6_Anfordern_AbteilungsMaschinenListe2", New Object() {ServerIP, ServerPort, Username, Kennwort, Ordner})
            ' Returns the Boolean as unboxed.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the five strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_AbteilungsMaschinenListe2Async(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String)
            Me.WPv6_Anfordern_AbteilungsMaschinenListe2Async(ServerIP, ServerPort, Username, Kennwort, Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub WPv6_Anfordern_AbteilungsMaschinenListe2Async(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted Is Nothing) Then
                Me.WPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted = AddressOf Me.OnWPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted
            End If
            ' The name string ends in 2, which makes this a different operation from the
            ' Integer-port form.
            Me.InvokeAsync("WPv6_Anfordern_AbteilungsMaschinenListe2", New Object() {ServerIP, ServerPort, Username, Kennwort, Ordner}, Me.WPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_Anfordern_AbteilungsMaschinenListe2OperationCompleted(ByVal arg As Object)
            ' Runs on the captured context after completion.
            If (Not (Me.WPv6_Anfordern_AbteilungsMaschinenListe2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Boolean is not read here.
                RaiseEvent WPv6_Anfordern_AbteilungsMaschinenListe2Completed(Me, New WPv6_Anfordern_AbteilungsMaschinenListe2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fsize is a Long and travels as xs:long, so sizes of 2147483648 bytes (2 GiB) and more
        ''' fit. An Integer would overflow at exactly that size.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_FileExist", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_FileExist(ByVal OrdnerDateiname As String, ByVal Fsize As Long) As Boolean
            ' OrdnerDateiname first, then Fsize boxed as a Long.
            Dim results() As Object = Me.Invoke("WPv6_FileExist", New Object() {OrdnerDateiname, Fsize})
            ' A missing value reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards both values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_FileExistAsync(ByVal OrdnerDateiname As String, ByVal Fsize As Long)
            Me.WPv6_FileExistAsync(OrdnerDateiname, Fsize, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes third and is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_FileExistAsync(ByVal OrdnerDateiname As String, ByVal Fsize As Long, ByVal userState As Object)
            If (Me.WPv6_FileExistOperationCompleted Is Nothing) Then
                Me.WPv6_FileExistOperationCompleted = AddressOf Me.OnWPv6_FileExistOperationCompleted
            End If
            ' Fsize stays a Long on the async path, so large sizes are not cut down.
            Me.InvokeAsync("WPv6_FileExist", New Object() {OrdnerDateiname, Fsize}, Me.WPv6_FileExistOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per finished WPv6_FileExistAsync call.
        ''' </summary>
        Private Sub OnWPv6_FileExistOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Boolean answer is dropped.
            If (Not (Me.WPv6_FileExistCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results and the status values through unchanged.
                RaiseEvent WPv6_FileExistCompleted(Me, New WPv6_FileExistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Content is sent base64-encoded in a single request, about 4 characters for every 3
        ''' bytes. For example, a 300000-byte file becomes 400000 characters of XML. The Boolean
        ''' answer is passed through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_StoerungsListe_Upload", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_StoerungsListe_Upload(ByVal Ordner As String, ByVal Dateiname As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal Content() As Byte) As Boolean
            ' Base64 pads to whole groups of four characters, so even 1 byte becomes 4 characters
            ' and 10 bytes become 16.
            Dim results() As Object = Me.Invoke("WPv6_StoerungsListe_Upload", New Object() {Ordner, Dateiname, Content})
            ' A missing value reads as False, the same as a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The async form has no base64Binary attribute on Content. The encoding comes from the
        ''' metadata of WPv6_StoerungsListe_Upload.
        ''' </summary>
        Public Overloads Sub WPv6_StoerungsListe_UploadAsync(ByVal Ordner As String, ByVal Dateiname As String, ByVal Content() As Byte)
            Me.WPv6_StoerungsListe_UploadAsync(Ordner, Dateiname, Content, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes fourth and stays local.
        ''' </summary>
        Public Overloads Sub WPv6_StoerungsListe_UploadAsync(ByVal Ordner As String, ByVal Dateiname As String, ByVal Content() As Byte, ByVal userState As Object)
            If (Me.WPv6_StoerungsListe_UploadOperationCompleted Is Nothing) Then
                Me.WPv6_StoerungsListe_UploadOperationCompleted = AddressOf Me.OnWPv6_StoerungsListe_UploadOperationCompleted
            End If
            ' The base64 encoding and single-request size apply here just as in the blocking call.
            Me.InvokeAsync("WPv6_StoerungsListe_Upload", New Object() {Ordner, Dateiname, Content}, Me.WPv6_StoerungsListe_UploadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after the whole upload has been sent and the answer read, or after it has failed.
        ''' </summary>
        Private Sub OnWPv6_StoerungsListe_UploadOperationCompleted(ByVal arg As Object)
            ' Without subscribers, an upload failure goes unseen.
            If (Not (Me.WPv6_StoerungsListe_UploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw into WPv6_StoerungsListe_UploadCompletedEventArgs.
                RaiseEvent WPv6_StoerungsListe_UploadCompleted(Me, New WPv6_StoerungsListe_UploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One Ordner in, and a Boolean out. Each call is one round trip, so polling it in a loop
        ''' costs a request every time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_isMyUploadFinished", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_isMyUploadFinished(ByVal Ordner As String) As Boolean
            ' Ordner is the only value sent.
            Dim results() As Object = Me.Invoke("WPv6_isMyUploadFinished", New Object() {Ordner})
            ' If results(0) were Nothing, CType would give False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards Ordner with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_isMyUploadFinishedAsync(ByVal Ordner As String)
            Me.WPv6_isMyUploadFinishedAsync(Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' A distinct userState per pending call keeps repeated polls from clashing.
        ''' </summary>
        Public Overloads Sub WPv6_isMyUploadFinishedAsync(ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_isMyUploadFinishedOperationCompleted Is Nothing) Then
                Me.WPv6_isMyUploadFinishedOperationCompleted = AddressOf Me.OnWPv6_isMyUploadFinishedOperationCompleted
            End If
            ' The single-element array matches the blocking Function.
            Me.InvokeAsync("WPv6_isMyUploadFinished", New Object() {Ordner}, Me.WPv6_isMyUploadFinishedOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_isMyUploadFinishedOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Boolean is lost.
            If (Not (Me.WPv6_isMyUploadFinishedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four values on unchanged.
                RaiseEvent WPv6_isMyUploadFinishedCompleted(Me, New WPv6_isMyUploadFinishedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One Ordner in, and the server's Boolean passed through unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_DeleteMyData", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_DeleteMyData(ByVal Ordner As String) As Boolean
            ' Ordner is sent alone, and one Boolean comes back.
            Dim results() As Object = Me.Invoke("WPv6_DeleteMyData", New Object() {Ordner})
            ' A missing value reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards Ordner with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_DeleteMyDataAsync(ByVal Ordner As String)
            Me.WPv6_DeleteMyDataAsync(Ordner, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not transmitted.
        ''' </summary>
        Public Overloads Sub WPv6_DeleteMyDataAsync(ByVal Ordner As String, ByVal userState As Object)
            If (Me.WPv6_DeleteMyDataOperationCompleted Is Nothing) Then
                Me.WPv6_DeleteMyDataOperationCompleted = AddressOf Me.OnWPv6_DeleteMyDataOperationCompleted
            End If
            ' Returns at once. A fault is reported through Error.
            Me.InvokeAsync("WPv6_DeleteMyData", New Object() {Ordner}, Me.WPv6_DeleteMyDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_DeleteMyDataOperationCompleted(ByVal arg As Object)
            ' Runs once per finished WPv6_DeleteMyDataAsync call.
            If (Not (Me.WPv6_DeleteMyDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw. The Boolean is not read here.
                RaiseEvent WPv6_DeleteMyDataCompleted(Me, New WPv6_DeleteMyDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five strings in the order ServerIP, ServerPort, Username, Kennwort, Barcode. The String
        ''' result may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_MaschineVonBarcode", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_MaschineVonBarcode(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Barcode As String) As String
            ' Five strings in the declared order, sent as given.
            Dim results() As Object = Me.Invoke("WPv6_MaschineVonBarcode", New Object() {ServerIP, ServerPort, Username, Kennwort, Barcode})
            ' Returns the String unchanged, Nothing included.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the five strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_MaschineVonBarcodeAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Barcode As String)
            Me.WPv6_MaschineVonBarcodeAsync(ServerIP, ServerPort, Username, Kennwort, Barcode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes sixth and stays local.
        ''' </summary>
        Public Overloads Sub WPv6_MaschineVonBarcodeAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal Barcode As String, ByVal userState As Object)
            If (Me.WPv6_MaschineVonBarcodeOperationCompleted Is Nothing) Then
                Me.WPv6_MaschineVonBarcodeOperationCompleted = AddressOf Me.OnWPv6_MaschineVonBarcodeOperationCompleted
            End If
            ' The order must match the blocking Function, with Barcode last.
            Me.InvokeAsync("WPv6_MaschineVonBarcode", New Object() {ServerIP, ServerPort, Username, Kennwort, Barcode}, Me.WPv6_MaschineVonBarcodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_MaschineVonBarcodeOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the String answer is discarded.
            If (Not (Me.WPv6_MaschineVonBarcodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState unchanged.
                RaiseEvent WPv6_MaschineVonBarcodeCompleted(Me, New WPv6_MaschineVonBarcodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five strings, with MaschinenID last. Returns a String that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_getMaschinenBST", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_getMaschinenBST(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String) As String
            ' Five strings, MaschinenID last. All are sent as given.
            Dim results() As Object = Me.Invoke("WPv6_getMaschinenBST", New Object() {ServerIP, ServerPort, Username, Kennwort, MaschinenID})
            ' A missing answer comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the five strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_getMaschinenBSTAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String)
            Me.WPv6_getMaschinenBSTAsync(ServerIP, ServerPort, Username, Kennwort, MaschinenID, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not sent.
        ''' </summary>
        Public Overloads Sub WPv6_getMaschinenBSTAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String, ByVal userState As Object)
            If (Me.WPv6_getMaschinenBSTOperationCompleted Is Nothing) Then
                Me.WPv6_getMaschinenBSTOperationCompleted = AddressOf Me.OnWPv6_getMaschinenBSTOperationCompleted
            End If
            ' The argument order must match WPv6_getMaschinenBST.
            Me.InvokeAsync("WPv6_getMaschinenBST", New Object() {ServerIP, ServerPort, Username, Kennwort, MaschinenID}, Me.WPv6_getMaschinenBSTOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_getMaschinenBSTOperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when WPv6_getMaschinenBSTAsync was called.
            If (Not (Me.WPv6_getMaschinenBSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception from a subscriber stops later subscribers and leaves this handler.
                RaiseEvent WPv6_getMaschinenBSTCompleted(Me, New WPv6_getMaschinenBSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six strings, ending with MaschinenID and ZStand. The String result is passed through.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/WPv6_sendeBSTstand", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function WPv6_sendeBSTstand(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String, ByVal ZStand As String) As String
            ' Six strings, ZStand last. None is checked here.
            Dim results() As Object = Me.Invoke("WPv6_sendeBSTstand", New Object() {ServerIP, ServerPort, Username, Kennwort, MaschinenID, ZStand})
            ' Returns the String as the serializer built it.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards the six strings with Nothing as userState.
        ''' </summary>
        Public Overloads Sub WPv6_sendeBSTstandAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String, ByVal ZStand As String)
            Me.WPv6_sendeBSTstandAsync(ServerIP, ServerPort, Username, Kennwort, MaschinenID, ZStand, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes seventh and stays local.
        ''' </summary>
        Public Overloads Sub WPv6_sendeBSTstandAsync(ByVal ServerIP As String, ByVal ServerPort As String, ByVal Username As String, ByVal Kennwort As String, ByVal MaschinenID As String, ByVal ZStand As String, ByVal userState As Object)
            If (Me.WPv6_sendeBSTstandOperationCompleted Is Nothing) Then
                Me.WPv6_sendeBSTstandOperationCompleted = AddressOf Me.OnWPv6_sendeBSTstandOperationCompleted
            End If
            ' The order must match WPv6_sendeBSTstand, ending with MaschinenID and ZStand.
            Me.InvokeAsync("WPv6_sendeBSTstand", New Object() {ServerIP, ServerPort, Username, Kennwort, MaschinenID, ZStand}, Me.WPv6_sendeBSTstandOperationCompleted, userState)
        End Sub
        
        Private Sub OnWPv6_sendeBSTstandOperationCompleted(ByVal arg As Object)
            ' Checked at completion, so a late-attached handler still runs.
            If (Not (Me.WPv6_sendeBSTstandCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw into WPv6_sendeBSTstandCompletedEventArgs.
                RaiseEvent WPv6_sendeBSTstandCompleted(Me, New WPv6_sendeBSTstandCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns an untyped Object. Its runtime type must be checked
        ''' before use. DVD5_Suche_Amazon, DVD6_Suche_DVDPalace and DVD6_Suche_Amazon have the same
        ''' shape, and each is its own server operation with its own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD5_Suche_DVDPalace", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD5_Suche_DVDPalace() As Object
            ' Empty request. The result element is read without a declared type.
            Dim results() As Object = Me.Invoke("DVD5_Suche_DVDPalace", New Object(-1) {})
            ' No CType, so no conversion happens in this Function.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD5_Suche_DVDPalaceAsync()
            Me.DVD5_Suche_DVDPalaceAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local and comes back in the event args.
        ''' </summary>
        Public Overloads Sub DVD5_Suche_DVDPalaceAsync(ByVal userState As Object)
            If (Me.DVD5_Suche_DVDPalaceOperationCompleted Is Nothing) Then
                Me.DVD5_Suche_DVDPalaceOperationCompleted = AddressOf Me.OnDVD5_Suche_DVDPalaceOperationCompleted
            End If
            ' The empty argument array matches the blocking Function.
            Me.InvokeAsync("DVD5_Suche_DVDPalace", New Object(-1) {}, Me.DVD5_Suche_DVDPalaceOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD5_Suche_DVDPalaceOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Object result is discarded.
            If (Not (Me.DVD5_Suche_DVDPalaceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw, so the Object keeps its runtime type.
                RaiseEvent DVD5_Suche_DVDPalaceCompleted(Me, New DVD5_Suche_DVDPalaceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Untyped Object result with no arguments, like DVD5_Suche_DVDPalace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD5_Suche_Amazon", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD5_Suche_Amazon() As Object
            ' No arguments are sent. The untyped result comes from results(0).
            Dim results() As Object = Me.Invoke("DVD5_Suche_Amazon", New Object(-1) {})
            ' Returned as it is, with no cast.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD5_Suche_AmazonAsync()
            Me.DVD5_Suche_AmazonAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not part of the request.
        ''' </summary>
        Public Overloads Sub DVD5_Suche_AmazonAsync(ByVal userState As Object)
            If (Me.DVD5_Suche_AmazonOperationCompleted Is Nothing) Then
                Me.DVD5_Suche_AmazonOperationCompleted = AddressOf Me.OnDVD5_Suche_AmazonOperationCompleted
            End If
            ' The name string must match the blocking Function exactly.
            Me.InvokeAsync("DVD5_Suche_Amazon", New Object(-1) {}, Me.DVD5_Suche_AmazonOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD5_Suche_AmazonOperationCompleted(ByVal arg As Object)
            ' Runs once per finished call of this async form.
            If (Not (Me.DVD5_Suche_AmazonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the four values on unchanged.
                RaiseEvent DVD5_Suche_AmazonCompleted(Me, New DVD5_Suche_AmazonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Untyped Object result with no arguments. The caller must check its runtime type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD6_Suche_DVDPalace", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD6_Suche_DVDPalace() As Object
            ' Empty request, and an untyped result.
            Dim results() As Object = Me.Invoke("DVD6_Suche_DVDPalace", New Object(-1) {})
            ' The Object goes back without a cast.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD6_Suche_DVDPalaceAsync()
            Me.DVD6_Suche_DVDPalaceAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState stays local to the call.
        ''' </summary>
        Public Overloads Sub DVD6_Suche_DVDPalaceAsync(ByVal userState As Object)
            If (Me.DVD6_Suche_DVDPalaceOperationCompleted Is Nothing) Then
                Me.DVD6_Suche_DVDPalaceOperationCompleted = AddressOf Me.OnDVD6_Suche_DVDPalaceOperationCompleted
            End If
            ' Returns before any response. Failures arrive as Error.
            Me.InvokeAsync("DVD6_Suche_DVDPalace", New Object(-1) {}, Me.DVD6_Suche_DVDPalaceOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD6_Suche_DVDPalaceOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the result is lost.
            If (Not (Me.DVD6_Suche_DVDPalaceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' An exception in a subscriber leaves this handler and skips later subscribers.
                RaiseEvent DVD6_Suche_DVDPalaceCompleted(Me, New DVD6_Suche_DVDPalaceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Untyped Object result with no arguments, the last of the four _Suche_ operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.dordavia.de/DVD6_Suche_Amazon", RequestNamespace:="http://services.dordavia.de/", ResponseNamespace:="http://services.dordavia.de/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DVD6_Suche_Amazon() As Object
            ' No arguments, and an untyped result read from results(0).
            Dim results() As Object = Me.Invoke("DVD6_Suche_Amazon", New Object(-1) {})
            ' Returned unchanged, with no conversion.
            Return results(0)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub DVD6_Suche_AmazonAsync()
            Me.DVD6_Suche_AmazonAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is not sent to the server.
        ''' </summary>
        Public Overloads Sub DVD6_Suche_AmazonAsync(ByVal userState As Object)
            If (Me.DVD6_Suche_AmazonOperationCompleted Is Nothing) Then
                Me.DVD6_Suche_AmazonOperationCompleted = AddressOf Me.OnDVD6_Suche_AmazonOperationCompleted
            End If
            ' The empty argument array matches the blocking Function.
            Me.InvokeAsync("DVD6_Suche_Amazon", New Object(-1) {}, Me.DVD6_Suche_AmazonOperationCompleted, userState)
        End Sub
        
        Private Sub OnDVD6_Suche_AmazonOperationCompleted(ByVal arg As Object)
            ' Runs on the context captured when the async call started.
            If (Not (Me.DVD6_Suche_AmazonCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results passes raw, and the Object keeps its runtime type.
                RaiseEvent DVD6_Suche_AmazonCompleted(Me, New DVD6_Suche_AmazonCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with this userState by aborting its web
        ''' request. That call's Completed event still fires and reports Cancelled. The base method
        ''' is Protected, and this Shadows member only makes it public.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes userState through unchanged. It must be the value given to the ...Async call
            ' that is to be stopped.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local for the credential rule in the constructor and the
        ''' Url setter. Only the host text and the port are examined. Nothing is resolved or
        ''' contacted.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty count as not local. The method returns before New Uri,
            ' which would otherwise fail on them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Because an absent URL counts as not local, a Service whose setting is empty
                ' takes the non-local branch in the constructor and fixes the credential choice at
                ' once.
                Return false
            End If
            ' A relative or malformed URL makes New Uri throw UriFormatException. The exception is
            ' not caught here, so it leaves the constructor or the Url setter that called this
            ' method.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both parts must hold. Example: host LOCALHOST on port 1024 passes, because case is
            ' ignored. Port 1023 fails. A plain http address without a port reports 80 through
            ' Uri.Port, so it fails too.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only for a host spelled localhost in any letter case together with a
                ' port of 1024 or above.
                Return true
            End If
            ' Every other address ends here, including localhost on a port below 1024 and a
            ' loopback address written as digits, since only the host text localhost is compared.
            Return false
        End Function
    End Class
    
End Namespace
