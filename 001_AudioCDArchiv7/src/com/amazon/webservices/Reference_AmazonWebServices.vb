' Declares, across three namespaces, the enumerations and completion-event delegates used by the
' client proxies for a public product-search service and two further web services. The first
' namespace repeats several enums of the other file with the same member order and wire text, but
' as separate types. Values therefore cross between the two namespaces only by cast or by name.
' The other two namespaces contain only delegates, each the handler signature for the event that
' reports the end of one asynchronous web method. Those whose second parameter is the base
' AsyncCompletedEventArgs give the handler only Error, Cancelled and UserState, never a result
' value. Handlers are attached to the events and receive the sender first and the outcome object
' second.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design


Namespace com.amazon.webservices
    
    ''' <summary>
    ''' Same members, order and wire text as the AudienceRating of the other namespace, but a
    ''' separate type. Because positions line up (G at 0 through FamilyViewing at 11),
    ''' CType(CInt(x), AudienceRating) moves a value across unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum AudienceRating
        
        ''' <summary>
        ''' G is 0, the default of an unassigned field, and needs no XmlEnum because its name is its
        ''' wire text.
        ''' </summary>
        G
        
        PG
        
        <System.Xml.Serialization.XmlEnumAttribute("PG-13")>  _
        PG13
        
        R
        
        <System.Xml.Serialization.XmlEnumAttribute("NC-17")>  _
        NC17
        
        NR
        
        Unrated
        
        ''' <summary>
        ''' The digit strings exist only in the XML. Turning text such as "16" into Item16 outside
        ''' the serializer needs its own mapping, because Enum.Parse knows only the member names.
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
    ''' This delegate is distinct from the same-named one in the other namespace. A handler attached
    ''' here must take this namespace's BrowseNodeLookupCompletedEventArgs, even though both
    ''' delegates have the same parameter names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub BrowseNodeLookupCompletedEventHandler(ByVal sender As Object, ByVal e As BrowseNodeLookupCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub CartAddCompletedEventHandler(ByVal sender As Object, ByVal e As CartAddCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub CartClearCompletedEventHandler(ByVal sender As Object, ByVal e As CartClearCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub CartCreateCompletedEventHandler(ByVal sender As Object, ByVal e As CartCreateCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub CartGetCompletedEventHandler(ByVal sender As Object, ByVal e As CartGetCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub CartModifyCompletedEventHandler(ByVal sender As Object, ByVal e As CartModifyCompletedEventArgs)
    
    ''' <summary>
    ''' MoveToCart is 0, so it is also the value of any unassigned action field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum CartModifyRequestItemAction
        
        MoveToCart
        
        SaveForLater
    End Enum
    
    ''' <summary>
    ''' Declared in the same order as the other namespace's Condition, so numeric conversion between
    ''' the two keeps the meaning; [New] serializes as New.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum Condition
        
        All
        
        [New]
        
        Used
        
        Collectible
        
        Refurbished
    End Enum
    
    ''' <summary>
    ''' The handler's second parameter must be this namespace's ItemLookupCompletedEventArgs, not
    ''' the class of the same name in the other namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub ItemLookupCompletedEventHandler(ByVal sender As Object, ByVal e As ItemLookupCompletedEventArgs)
    
    ''' <summary>
    ''' ASIN is 0 through ISBN at 4, in the same order as the other namespace. The names go to XML
    ''' unchanged, and the serializer matches enum text by exact case, so the spelling must stay as
    ''' it is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ItemLookupRequestIdType
        
        ASIN
        
        UPC
        
        SKU
        
        EAN
        
        ISBN
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub ItemSearchCompletedEventHandler(ByVal sender As Object, ByVal e As ItemSearchCompletedEventArgs)
    
    ''' <summary>
    ''' A one-member enum: Available at 0 is the value of every unassigned field of this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum ItemSearchRequestAvailability
        
        Available
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum RelatedItemsRelationship
        
        Parents
        
        Children
    End Enum
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub SimilarityLookupCompletedEventHandler(ByVal sender As Object, ByVal e As SimilarityLookupCompletedEventArgs)
    
    ''' <summary>
    ''' Intersection is 0 and Random is 1, matching the other namespace, so converting by number or
    ''' by name gives the same result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Enum SimilarityLookupRequestSimilarityType
        
        Intersection
        
        Random
    End Enum
    
End Namespace

Namespace de.dordavia.services
    
    ''' <summary>
    ''' The DVD5_ and DVD6_ variants are separate delegates with separate arguments classes. Each
    ''' event therefore needs a handler typed for its own variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD5_Suche_AmazonCompletedEventHandler(ByVal sender As Object, ByVal e As DVD5_Suche_AmazonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD5_Suche_DVDPalaceCompletedEventHandler(ByVal sender As Object, ByVal e As DVD5_Suche_DVDPalaceCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD6_Suche_AmazonCompletedEventHandler(ByVal sender As Object, ByVal e As DVD6_Suche_AmazonCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD6_Suche_DVDPalaceCompletedEventHandler(ByVal sender As Object, ByVal e As DVD6_Suche_DVDPalaceCompletedEventArgs)
    
    ''' <summary>
    ''' Takes the base AsyncCompletedEventArgs rather than an operation-specific class. The handler
    ''' sees only Error, Cancelled and UserState and gets no result value, so check Error before
    ''' treating the call as done.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD_Report_Missing_SmallImgCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Same signature as the handler above. One method declared as (Object,
    ''' AsyncCompletedEventArgs) can be attached to both events and tell them apart by sender or by
    ''' UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD_Submit_TrailerLinkCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' The plain and MP4 variants each have their own arguments class, so their outcomes arrive
    ''' through different events and are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD_getTrailerLinkCompletedEventHandler(ByVal sender As Object, ByVal e As DVD_getTrailerLinkCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub DVD_getTrailerLinkMP4CompletedEventHandler(ByVal sender As Object, ByVal e As DVD_getTrailerLinkMP4CompletedEventArgs)
    
    ''' <summary>
    ''' This handler and the three NtzSta handlers after it all take AsyncCompletedEventArgs. They
    ''' share one exact signature and carry no result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub NtzStaAca7CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub NtzStaBA2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub NtzStaDVD6CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub NtzStaWP6CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Each PD handler names its own arguments class. Visual Basic relaxed delegate conversion
    ''' still lets AddressOf attach a method that declares wider parameters, such as (Object,
    ''' Object), or no parameters at all, when shared handling is wanted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDLizCodeEntsperrenCompletedEventHandler(ByVal sender As Object, ByVal e As PDLizCodeEntsperrenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDLizcodeKomplettFreigebenCompletedEventHandler(ByVal sender As Object, ByVal e As PDLizcodeKomplettFreigebenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDLizcodeSperrenCompletedEventHandler(ByVal sender As Object, ByVal e As PDLizcodeSperrenCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDaktiverCompletedEventHandler(ByVal sender As Object, ByVal e As PDaktiverCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDdeaktivierCompletedEventHandler(ByVal sender As Object, ByVal e As PDdeaktivierCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub PDofflineAktivierungCompletedEventHandler(ByVal sender As Object, ByVal e As PDofflineAktivierungCompletedEventArgs)
    
    ''' <summary>
    ''' A method attached here under exact signature matching must accept
    ''' ProduktRegistrierungCompletedEventArgs, not AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub ProduktRegistrierungCompletedEventHandler(ByVal sender As Object, ByVal e As ProduktRegistrierungCompletedEventArgs)
    
    ''' <summary>
    ''' RepSigErr and ReportMissingBinding are result-less like the NtzSta handlers, so the same
    ''' (Object, AsyncCompletedEventArgs) method can serve them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub RepSigErrCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub ReportMissingBindingCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' The variant with a trailing 2 is a separate delegate with its own arguments class. Moving
    ''' code from one variant to the other means changing the handler's parameter type as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Anfordern_AbteilungsMaschinenListe2CompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Anfordern_AbteilungsMaschinenListe2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Anfordern_AbteilungsMaschinenListeCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Anfordern_AbteilungsMaschinenListeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Anfordern_StoerungsListeCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Anfordern_StoerungsListeCompletedEventArgs)
    
    ''' <summary>
    ''' The String and String2 variants likewise differ only in name, yet their events cannot share
    ''' an exact-signature handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Anfordern_StoerungsListeString2CompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Anfordern_StoerungsListeString2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Anfordern_StoerungsListeStringCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Anfordern_StoerungsListeStringCompletedEventArgs)
    
    ''' <summary>
    ''' From here on, each WPv6 handler carries an operation-specific arguments class rather than
    ''' the base AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_DeleteMyDataCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_DeleteMyDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_FileExistCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_FileExistCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_ListenerMeldungCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_ListenerMeldungCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_MaschineVonBarcodeCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_MaschineVonBarcodeCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_MyServerInfoCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_MyServerInfoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_Push_StoerDataCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_Push_StoerDataCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_StoerungsListe_UploadCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_StoerungsListe_UploadCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_getMaschinenBSTCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_getMaschinenBSTCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_isMyUploadFinishedCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_isMyUploadFinishedCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WPv6_sendeBSTstandCompletedEventHandler(ByVal sender As Object, ByVal e As WPv6_sendeBSTstandCompletedEventArgs)
    
    ''' <summary>
    ''' Wbcmd keeps the general naming: the delegate is the operation name plus
    ''' CompletedEventHandler, and the arguments class is the operation name plus
    ''' CompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub WbcmdCompletedEventHandler(ByVal sender As Object, ByVal e As WbcmdCompletedEventArgs)
    
    ''' <summary>
    ''' The _de, _en and _fr suffixed getBucharchivFilter operations form two groups of three
    ''' separate delegates. Each needs a handler typed for its own arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_Ultimate_deCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_Ultimate_deCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_Ultimate_enCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_Ultimate_enCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_Ultimate_frCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_Ultimate_frCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_deCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_deCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_enCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_enCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getBucharchivFilter_frCompletedEventHandler(ByVal sender As Object, ByVal e As getBucharchivFilter_frCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getIPCompletedEventHandler(ByVal sender As Object, ByVal e As getIPCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getOLDSCompletedEventHandler(ByVal sender As Object, ByVal e As getOLDSCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getProductionGroupsCompletedEventHandler(ByVal sender As Object, ByVal e As getProductionGroupsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getUltimateISBNSearchGroupsCompletedEventHandler(ByVal sender As Object, ByVal e As getUltimateISBNSearchGroupsCompletedEventArgs)
    
    ''' <summary>
    ''' The getUltimateSuchbereiche variants repeat the three-suffix pattern, each with its own
    ''' arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getUltimateSuchbereiche_deCompletedEventHandler(ByVal sender As Object, ByVal e As getUltimateSuchbereiche_deCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getUltimateSuchbereiche_enCompletedEventHandler(ByVal sender As Object, ByVal e As getUltimateSuchbereiche_enCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getUltimateSuchbereiche_frCompletedEventHandler(ByVal sender As Object, ByVal e As getUltimateSuchbereiche_frCompletedEventArgs)
    
    ''' <summary>
    ''' get_ASIN and get_DetailPageURL are separate operations with separate events. Code that needs
    ''' both values must handle two completions.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub get_ASINCompletedEventHandler(ByVal sender As Object, ByVal e As get_ASINCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub get_DetailPageURLCompletedEventHandler(ByVal sender As Object, ByVal e As get_DetailPageURLCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub gimme_DateTimeSerialCompletedEventHandler(ByVal sender As Object, ByVal e As gimme_DateTimeSerialCompletedEventArgs)
    
    ''' <summary>
    ''' The mindRev handlers form one family, with one delegate per suffix, each bound to its own
    ''' arguments class. Adding a further member of the family takes a new delegate of this shape
    ''' and a matching arguments class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_ACA6CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_ACA6CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_ACA7CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_ACA7CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_BA2CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_BA2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_BA3CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_BA3CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_DSC3CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_DSC3CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_DVD5CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_DVD5CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_DVD6CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_DVD6CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_RTB2CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_RTB2CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_WP5CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_WP5CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub mindRev_WP6CompletedEventHandler(ByVal sender As Object, ByVal e As mindRev_WP6CompletedEventArgs)
    
    ''' <summary>
    ''' sendReport takes its own arguments class, unlike the report handlers above that take
    ''' AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub sendReportCompletedEventHandler(ByVal sender As Object, ByVal e As sendReportCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub set_EANASINdtpgCompletedEventHandler(ByVal sender As Object, ByVal e As set_EANASINdtpgCompletedEventArgs)
    
End Namespace

Namespace de.dordavia.updateservice
    
    ''' <summary>
    ''' The third namespace holds handlers for a separate service proxy. Its delegates are separate
    ''' types from those above, even though all use the same sender-and-arguments layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub ProductsCompletedEventHandler(ByVal sender As Object, ByVal e As ProductsCompletedEventArgs)
    
    ''' <summary>
    ''' getProductInfo has its own arguments class, so a handler written for it cannot be reused for
    ''' Products or isObsolete without relaxed conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub getProductInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getProductInfoCompletedEventArgs)
    
    ''' <summary>
    ''' isObsolete also has its own delegate and arguments class. Code that checks it attaches a
    ''' handler of exactly this shape or a relaxed-conversion equivalent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.33440")>  _
    Public Delegate Sub isObsoleteCompletedEventHandler(ByVal sender As Object, ByVal e As isObsoleteCompletedEventArgs)
    
End Namespace
