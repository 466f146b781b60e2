' Defines plain XML-serializable data classes that XmlSerializer maps to and from elements in the
' web service's XML namespace. Some are request bodies, such as the vehicle, tag, seller and help
' lookups; others are reply parts, such as cart items, prices, images, addresses and promotions.
' Each class keeps one private backing field per public property, and the accessors store and
' return it unchanged, so no member validates, converts or copies its value. What reaches the wire
' depends only on the serialization attributes: element versus attribute versus text, repeated
' elements versus a wrapper, the XSD type named for a string, and the Specified flags. Classes
' refer to each other only by holding instances, for example Price inside CartItem and the
' promotion classes, DecimalWithUnits inside Image, and HelpRequest inside Help.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AmazonProductAdvtApi
    
    ''' <summary>
    ''' AnonymousType true makes XmlSerializer treat Help's content as declared inline rather than
    ''' as a named schema type, and Namespace puts every child element in the service namespace.
    ''' Serializable lets runtime formatters copy the private fields, DebuggerStepThrough makes the
    ''' debugger step over the one-line accessors, and DesignerCategory("code") opens the class in
    ''' the code view rather than a designer surface. The same attribute set, minus AnonymousType,
    ''' sits on most classes below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Help
        
        ''' <summary>
        ''' MarketplaceDomain, AWSAccessKeyId, SubscriptionId, AssociateTag and Validate are all
        ''' strings. Each is written only when it is not Nothing, while an empty string still
        ''' produces an empty element, so Nothing and "" send different XML.
        ''' </summary>
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private subscriptionIdField As String
        
        Private associateTagField As String
        
        ''' <summary>
        ''' Validate is a string rather than a Boolean, so the caller picks the exact text sent, and
        ''' leaving it Nothing omits the element instead of sending a default False.
        ''' </summary>
        Private validateField As String
        
        ''' <summary>
        ''' Shared is a single HelpRequest written as one Shared element, while Request below may
        ''' hold several, each written as its own Request element; nothing in this class combines or
        ''' compares the two.
        ''' </summary>
        Private sharedField As HelpRequest
        
        ''' <summary>
        ''' Arrays are reference types and the getter returns this field directly, so changing an
        ''' entry of the returned array changes what this Help later serializes.
        ''' </summary>
        Private requestField() As HelpRequest
        
        '''<remarks/>
        Public Property MarketplaceDomain() As String
            Get
                ' Every accessor in this file passes its field straight through, so a property
                ' read right after deserialization returns exactly the value taken from the XML,
                ' and a value set just before serialization is written as given.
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
        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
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
        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property [Shared]() As HelpRequest
            Get
                ' The brackets are needed because Shared is a Visual Basic keyword; they are not
                ' part of the name, so the XML element is still named Shared.
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As HelpRequest()
            Get
                ' XmlElementAttribute("Request") writes each array entry as a sibling Request
                ' element directly inside Help, with no wrapper element; Nothing or an empty array
                ' writes no Request element. When reading, three Request elements in the XML yield
                ' a three-entry array.
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class HelpRequest
        
        Private aboutField As String
        
        ''' <summary>
        ''' Starts at the enum's default value. That default is not written unless HelpTypeSpecified
        ''' is True, so a caller who assigns HelpType but forgets the flag has the choice silently
        ''' dropped from the request.
        ''' </summary>
        Private helpTypeField As HelpRequestHelpType
        
        ''' <summary>
        ''' XmlSerializer pairs a Boolean named after a member plus Specified with that member. When
        ''' writing, HelpType appears only if this flag is True. When reading, the serializer sets
        ''' the flag to True whenever a HelpType element was present, so False after reading means
        ''' the element was absent.
        ''' </summary>
        Private helpTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' ResponseGroup is a string array in each request class of this file, and each time it
        ''' carries XmlElementAttribute("ResponseGroup"), so it is written as repeated ResponseGroup
        ''' elements, one per entry, not as a wrapped list.
        ''' </summary>
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property About() As String
            Get
                Return Me.aboutField
            End Get
            Set
                Me.aboutField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HelpType() As HelpRequestHelpType
            Get
                Return Me.helpTypeField
            End Get
            Set
                Me.helpTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property HelpTypeSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself from becoming a HelpTypeSpecified element; it
                ' only steers whether HelpType is written.
                Return Me.helpTypeFieldSpecified
            End Get
            Set
                ' Assigning HelpType does not touch this flag; they are independent fields that
                ' the caller must keep in step.
                Me.helpTypeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                ' A two-entry array gives two ResponseGroup elements in array order, placed
                ' directly inside the HelpRequest element.
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CartItem
        
        ''' <summary>
        ''' Every CartItem member is a reference type: strings, an array and Price objects. No
        ''' Specified flags are needed, because a member left Nothing is simply omitted, and after
        ''' reading, Nothing means the element was absent.
        ''' </summary>
        Private cartItemIdField As String
        
        Private aSINField As String
        
        Private exchangeIdField As String
        
        Private merchantIdField As String
        
        Private sellerIdField As String
        
        Private sellerNicknameField As String
        
        ''' <summary>
        ''' Quantity is text here, unlike the Integer Quantity of PromotionBenefit and
        ''' PromotionEligibilityRequirement. Code that adds or compares cart quantities must parse
        ''' it itself and handle Nothing or non-numeric text.
        ''' </summary>
        Private quantityField As String
        
        Private titleField As String
        
        Private productGroupField As String
        
        Private listOwnerField As String
        
        Private listTypeField As String
        
        ''' <summary>
        ''' Unlike the ResponseGroup arrays, MetaData has no XmlElementAttribute, so it is written
        ''' as one MetaData wrapper element whose children are the items named by the
        ''' XmlArrayItemAttribute on the property.
        ''' </summary>
        Private metaDataField() As CartItemKeyValuePair
        
        ''' <summary>
        ''' Price and ItemTotal share the Price type but are separate fields; assigning the same
        ''' Price object to both makes later changes to it show in both.
        ''' </summary>
        Private priceField As Price
        
        Private itemTotalField As Price
        
        '''<remarks/>
        Public Property CartItemId() As String
            Get
                Return Me.cartItemIdField
            End Get
            Set
                Me.cartItemIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExchangeId() As String
            Get
                Return Me.exchangeIdField
            End Get
            Set
                Me.exchangeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MerchantId() As String
            Get
                Return Me.merchantIdField
            End Get
            Set
                Me.merchantIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SellerId() As String
            Get
                Return Me.sellerIdField
            End Get
            Set
                Me.sellerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SellerNickname() As String
            Get
                Return Me.sellerNicknameField
            End Get
            Set
                Me.sellerNicknameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Quantity() As String
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProductGroup() As String
            Get
                Return Me.productGroupField
            End Get
            Set
                Me.productGroupField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListOwner() As String
            Get
                Return Me.listOwnerField
            End Get
            Set
                Me.listOwnerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ListType() As String
            Get
                Return Me.listTypeField
            End Get
            Set
                Me.listTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("KeyValuePair", IsNullable:=false)>  _
        Public Property MetaData() As CartItemKeyValuePair()
            Get
                ' Each entry becomes a KeyValuePair element inside MetaData. IsNullable false
                ' means a Nothing entry is not written with an explicit nil marker.
                Return Me.metaDataField
            End Get
            Set
                Me.metaDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Price() As Price
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ItemTotal() As Price
            Get
                Return Me.itemTotalField
            End Get
            Set
                Me.itemTotalField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CartItemKeyValuePair
        
        ''' <summary>
        ''' As on Help, AnonymousType ties this type to the KeyValuePair items of CartItem.MetaData
        ''' rather than to a named schema type. Keys are not checked for uniqueness, so a MetaData
        ''' array may hold the same Key twice and both pairs are written.
        ''' </summary>
        Private keyField As String
        
        ''' <summary>
        ''' This Value has no XmlTextAttribute, unlike the Value of the *WithUnits classes, so it is
        ''' written as a child Value element rather than as element text.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        Public Property Key() As String
            Get
                Return Me.keyField
            End Get
            Set
                Me.keyField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Price
        
        ''' <summary>
        ''' Amount is typed String but marked DataType integer on the property, so the number
        ''' travels as text and stays unparsed in memory. FormattedPrice is held separately, so the
        ''' two can disagree if only one is changed.
        ''' </summary>
        Private amountField As String
        
        ''' <summary>
        ''' Kept apart from Amount, so summing or comparing two Price objects only makes sense when
        ''' their CurrencyCode strings match; this class performs no such check.
        ''' </summary>
        Private currencyCodeField As String
        
        Private formattedPriceField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property Amount() As String
            Get
                ' The setter stores any text, including a value such as "12.5" that is not an
                ' integer; nothing in this class checks it against the declared type.
                Return Me.amountField
            End Get
            Set
                Me.amountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrencyCode() As String
            Get
                Return Me.currencyCodeField
            End Get
            Set
                Me.currencyCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FormattedPrice() As String
            Get
                Return Me.formattedPriceField
            End Get
            Set
                Me.formattedPriceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Tagging
        
        ''' <summary>
        ''' All four Tagging members are strings, Time included, so no date parsing or time-zone
        ''' handling happens here; the text read is the text written back.
        ''' </summary>
        Private nameField As String
        
        Private entityIdField As String
        
        Private userIdField As String
        
        Private timeField As String
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EntityId() As String
            Get
                Return Me.entityIdField
            End Get
            Set
                Me.entityIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UserId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Time() As String
            Get
                Return Me.timeField
            End Get
            Set
                Me.timeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PromotionItemApplicability
        
        ''' <summary>
        ''' ASIN is omitted when Nothing, but the two Boolean members below have no Specified
        ''' partners, so they are always written; a new instance serializes both as false.
        ''' </summary>
        Private aSINField As String
        
        ''' <summary>
        ''' A Boolean cannot be Nothing, so after reading, an absent element and an explicit false
        ''' both give False, and code cannot tell them apart.
        ''' </summary>
        Private isInBenefitSetField As Boolean
        
        Private isInEligibilityRequirementSetField As Boolean
        
        '''<remarks/>
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsInBenefitSet() As Boolean
            Get
                Return Me.isInBenefitSetField
            End Get
            Set
                Me.isInBenefitSetField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsInEligibilityRequirementSet() As Boolean
            Get
                Return Me.isInEligibilityRequirementSetField
            End Get
            Set
                Me.isInEligibilityRequirementSetField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PromotionBenefit
        
        ''' <summary>
        ''' Strings and Price members are dropped when Nothing, while the Integer Quantity and the
        ''' Double PercentOff each depend on their own Specified flag to be written at all.
        ''' </summary>
        Private benefitTypeField As String
        
        Private componentTypeField As String
        
        ''' <summary>
        ''' Defaults to 0. With QuantitySpecified False, no Quantity element is written, so Quantity
        ''' 3 with the flag False still writes nothing, while Quantity 0 with the flag True writes a
        ''' Quantity element holding 0.
        ''' </summary>
        Private quantityField As Integer
        
        Private quantityFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written in XML number form when PercentOffSpecified is True. The class sets no range, so
        ''' values below 0 or above 100 are stored and sent as given.
        ''' </summary>
        Private percentOffField As Double
        
        Private percentOffFieldSpecified As Boolean
        
        ''' <summary>
        ''' FixedAmount and Ceiling are separate Price objects, each with its own Amount and
        ''' CurrencyCode; nothing ties their currencies to each other or relates them to PercentOff.
        ''' </summary>
        Private fixedAmountField As Price
        
        Private ceilingField As Price
        
        '''<remarks/>
        Public Property BenefitType() As String
            Get
                Return Me.benefitTypeField
            End Get
            Set
                Me.benefitTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ComponentType() As String
            Get
                Return Me.componentTypeField
            End Get
            Set
                Me.componentTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QuantitySpecified() As Boolean
            Get
                ' After reading a reply, check this flag before trusting Quantity: False means the
                ' element was missing and Quantity holds only the default 0.
                Return Me.quantityFieldSpecified
            End Get
            Set
                Me.quantityFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PercentOff() As Double
            Get
                Return Me.percentOffField
            End Get
            Set
                Me.percentOffField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property PercentOffSpecified() As Boolean
            Get
                ' PercentOffSpecified works the same way for PercentOff. The two flags are
                ' independent, so a benefit may carry either value, both or neither.
                Return Me.percentOffFieldSpecified
            End Get
            Set
                Me.percentOffFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FixedAmount() As Price
            Get
                Return Me.fixedAmountField
            End Get
            Set
                Me.fixedAmountField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ceiling() As Price
            Get
                Return Me.ceilingField
            End Get
            Set
                Me.ceilingField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PromotionEligibilityRequirement
        
        ''' <summary>
        ''' Shaped like PromotionBenefit: EligibilityRequirementType is a string, Quantity is an
        ''' Integer guarded by QuantitySpecified, and CurrencyAmount is a Price left out when
        ''' Nothing.
        ''' </summary>
        Private eligibilityRequirementTypeField As String
        
        Private quantityField As Integer
        
        ''' <summary>
        ''' False on a new instance, so a requirement built in code writes no Quantity element until
        ''' this flag is set.
        ''' </summary>
        Private quantityFieldSpecified As Boolean
        
        Private currencyAmountField As Price
        
        '''<remarks/>
        Public Property EligibilityRequirementType() As String
            Get
                Return Me.eligibilityRequirementTypeField
            End Get
            Set
                Me.eligibilityRequirementTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Quantity() As Integer
            Get
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property QuantitySpecified() As Boolean
            Get
                Return Me.quantityFieldSpecified
            End Get
            Set
                ' Nothing else resets the flag; reusing one instance for a second message keeps
                ' whatever the first left here.
                Me.quantityFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CurrencyAmount() As Price
            Get
                Return Me.currencyAmountField
            End Get
            Set
                Me.currencyAmountField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class StringWithUnits
        
        ''' <summary>
        ''' Units carries XmlAttributeAttribute and Value carries XmlTextAttribute, so one instance
        ''' becomes a single element with a Units attribute and text content. For example, Units
        ''' "cm" and Value "12" give an element with Units="cm" and text 12. The element's name
        ''' comes from the member that holds the instance, not from this class.
        ''' </summary>
        Private unitsField As String
        
        ''' <summary>
        ''' As element text, a Value of Nothing writes no text, leaving only the Units attribute if
        ''' that is set.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Units() As String
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class NonNegativeIntegerWithUnits
        
        ''' <summary>
        ''' Same layout as StringWithUnits, but the text is declared nonNegativeInteger while still
        ''' held as a String.
        ''' </summary>
        Private unitsField As String
        
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Units() As String
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Value() As String
            Get
                ' The setter stores any string, so text such as "-5" is kept as given even though
                ' the declared type is nonNegativeInteger.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Address
        
        ''' <summary>
        ''' Eight independent strings. Address1 to Address3 are separate fields with no joining
        ''' logic, and any field left Nothing is simply omitted.
        ''' </summary>
        Private nameField As String
        
        Private address1Field As String
        
        Private address2Field As String
        
        Private address3Field As String
        
        Private cityField As String
        
        Private stateField As String
        
        Private postalCodeField As String
        
        Private countryField As String
        
        '''<remarks/>
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address1() As String
            Get
                Return Me.address1Field
            End Get
            Set
                Me.address1Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address2() As String
            Get
                Return Me.address2Field
            End Get
            Set
                Me.address2Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Address3() As String
            Get
                Return Me.address3Field
            End Get
            Set
                Me.address3Field = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property City() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property State() As String
            Get
                Return Me.stateField
            End Get
            Set
                Me.stateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PostalCode() As String
            Get
                Return Me.postalCodeField
            End Get
            Set
                Me.postalCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DecimalWithUnits
        
        ''' <summary>
        ''' Unlike the other two *WithUnits classes, Value here is a Decimal, so XmlSerializer
        ''' converts between number and text, and non-numeric text in received XML makes
        ''' deserialization throw instead of being stored.
        ''' </summary>
        Private unitsField As String
        
        ''' <summary>
        ''' A Decimal has no Specified partner here, so it is always written; a new instance writes
        ''' the text 0 even if no value was ever set.
        ''' </summary>
        Private valueField As Decimal
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Units() As String
            Get
                Return Me.unitsField
            End Get
            Set
                Me.unitsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlTextAttribute()>  _
        Public Property Value() As Decimal
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Image
        
        ''' <summary>
        ''' Height and Width use DecimalWithUnits, so each becomes an element with a Units attribute
        ''' and decimal text, and each is omitted entirely when its reference is Nothing.
        ''' </summary>
        Private uRLField As String
        
        Private heightField As DecimalWithUnits
        
        Private widthField As DecimalWithUnits
        
        ''' <summary>
        ''' IsVerified is a string, not a Boolean, so any text passes through unchanged and Nothing
        ''' omits the element.
        ''' </summary>
        Private isVerifiedField As String
        
        '''<remarks/>
        Public Property URL() As String
            Get
                ' The URL is only stored text; nothing here checks its form or fetches it.
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Height() As DecimalWithUnits
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Width() As DecimalWithUnits
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IsVerified() As String
            Get
                Return Me.isVerifiedField
            End Get
            Set
                Me.isVerifiedField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VehiclePartLookupRequest
        
        ''' <summary>
        ''' ItemId and IdType are plain strings, and the vehicle IDs that follow are strings marked
        ''' nonNegativeInteger. Because all of them are strings, Nothing omits an element, so no
        ''' Specified flags are needed anywhere in this request.
        ''' </summary>
        Private itemIdField As String
        
        Private idTypeField As String
        
        Private yearField As String
        
        Private makeIdField As String
        
        Private modelIdField As String
        
        Private trimIdField As String
        
        Private bedIdField As String
        
        Private bodyStyleIdField As String
        
        Private brakesIdField As String
        
        Private driveTypeIdField As String
        
        Private engineIdField As String
        
        Private mfrBodyCodeIdField As String
        
        Private springTypesIdField As String
        
        Private steeringIdField As String
        
        Private transmissionIdField As String
        
        Private wheelbaseIdField As String
        
        Private browseNodeIdField As String
        
        ''' <summary>
        ''' FitmentPage and FitmentCount are nonNegativeInteger text like the IDs above, so 0 fits
        ''' their declared type, unlike TagLookupRequest's TagPage and Count, which are declared
        ''' positiveInteger.
        ''' </summary>
        Private fitmentPageField As String
        
        Private fitmentCountField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property ItemId() As String
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdType() As String
            Get
                ' IdType is a free string here, while SellerListingLookupRequest uses an enum for
                ' its IdType; text set here is not checked against any list.
                Return Me.idTypeField
            End Get
            Set
                Me.idTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Year() As String
            Get
                ' The DataType only names the XSD type; the setter accepts any text, so values
                ' such as "-1" or "05.5" are still stored and reach the serializer unchanged.
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MakeId() As String
            Get
                Return Me.makeIdField
            End Get
            Set
                Me.makeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property ModelId() As String
            Get
                Return Me.modelIdField
            End Get
            Set
                Me.modelIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TrimId() As String
            Get
                Return Me.trimIdField
            End Get
            Set
                Me.trimIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BedId() As String
            Get
                Return Me.bedIdField
            End Get
            Set
                Me.bedIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BodyStyleId() As String
            Get
                Return Me.bodyStyleIdField
            End Get
            Set
                Me.bodyStyleIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BrakesId() As String
            Get
                Return Me.brakesIdField
            End Get
            Set
                Me.brakesIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property DriveTypeId() As String
            Get
                Return Me.driveTypeIdField
            End Get
            Set
                Me.driveTypeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property EngineId() As String
            Get
                Return Me.engineIdField
            End Get
            Set
                Me.engineIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MfrBodyCodeId() As String
            Get
                Return Me.mfrBodyCodeIdField
            End Get
            Set
                Me.mfrBodyCodeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property SpringTypesId() As String
            Get
                Return Me.springTypesIdField
            End Get
            Set
                Me.springTypesIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property SteeringId() As String
            Get
                Return Me.steeringIdField
            End Get
            Set
                Me.steeringIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TransmissionId() As String
            Get
                Return Me.transmissionIdField
            End Get
            Set
                Me.transmissionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property WheelbaseId() As String
            Get
                Return Me.wheelbaseIdField
            End Get
            Set
                Me.wheelbaseIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BrowseNodeId() As String
            Get
                Return Me.browseNodeIdField
            End Get
            Set
                Me.browseNodeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property FitmentPage() As String
            Get
                Return Me.fitmentPageField
            End Get
            Set
                Me.fitmentPageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property FitmentCount() As String
            Get
                Return Me.fitmentCountField
            End Get
            Set
                Me.fitmentCountField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                ' Repeated ResponseGroup elements, one per entry, as in the other request classes.
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VehiclePartSearchRequest
        
        ''' <summary>
        ''' Carries the same vehicle ID fields as VehiclePartLookupRequest, but without ItemId,
        ''' IdType, FitmentPage or FitmentCount, and adds Brand, Count, FromItemId and
        ''' PartPageDirection.
        ''' </summary>
        Private yearField As String
        
        Private makeIdField As String
        
        Private modelIdField As String
        
        Private trimIdField As String
        
        Private bedIdField As String
        
        Private bodyStyleIdField As String
        
        Private brakesIdField As String
        
        Private driveTypeIdField As String
        
        Private engineIdField As String
        
        Private mfrBodyCodeIdField As String
        
        Private springTypesIdField As String
        
        Private steeringIdField As String
        
        Private transmissionIdField As String
        
        Private wheelbaseIdField As String
        
        Private browseNodeIdField As String
        
        Private brandField As String
        
        ''' <summary>
        ''' Count is nonNegativeInteger text; because it is a string, leaving it Nothing omits the
        ''' element rather than sending 0.
        ''' </summary>
        Private countField As String
        
        ''' <summary>
        ''' FromItemId and PartPageDirection carry no DataType, so their text is neither restricted
        ''' nor converted, and any string set here is sent as is.
        ''' </summary>
        Private fromItemIdField As String
        
        Private partPageDirectionField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Year() As String
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MakeId() As String
            Get
                Return Me.makeIdField
            End Get
            Set
                Me.makeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property ModelId() As String
            Get
                Return Me.modelIdField
            End Get
            Set
                Me.modelIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TrimId() As String
            Get
                Return Me.trimIdField
            End Get
            Set
                Me.trimIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BedId() As String
            Get
                Return Me.bedIdField
            End Get
            Set
                Me.bedIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BodyStyleId() As String
            Get
                Return Me.bodyStyleIdField
            End Get
            Set
                Me.bodyStyleIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BrakesId() As String
            Get
                Return Me.brakesIdField
            End Get
            Set
                Me.brakesIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property DriveTypeId() As String
            Get
                Return Me.driveTypeIdField
            End Get
            Set
                Me.driveTypeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property EngineId() As String
            Get
                Return Me.engineIdField
            End Get
            Set
                Me.engineIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MfrBodyCodeId() As String
            Get
                Return Me.mfrBodyCodeIdField
            End Get
            Set
                Me.mfrBodyCodeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property SpringTypesId() As String
            Get
                Return Me.springTypesIdField
            End Get
            Set
                Me.springTypesIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property SteeringId() As String
            Get
                Return Me.steeringIdField
            End Get
            Set
                Me.steeringIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TransmissionId() As String
            Get
                Return Me.transmissionIdField
            End Get
            Set
                Me.transmissionIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property WheelbaseId() As String
            Get
                Return Me.wheelbaseIdField
            End Get
            Set
                Me.wheelbaseIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property BrowseNodeId() As String
            Get
                Return Me.browseNodeIdField
            End Get
            Set
                Me.browseNodeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Brand() As String
            Get
                Return Me.brandField
            End Get
            Set
                Me.brandField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Count() As String
            Get
                ' The getter returns the stored text; code needing a number must parse it and
                ' handle Nothing when the element was absent.
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property FromItemId() As String
            Get
                Return Me.fromItemIdField
            End Get
            Set
                Me.fromItemIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PartPageDirection() As String
            Get
                Return Me.partPageDirectionField
            End Get
            Set
                Me.partPageDirectionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VehicleSearchRequest
        
        ''' <summary>
        ''' Holds only Year, MakeId, ModelId and TrimId of the vehicle fields; leaving any of them
        ''' Nothing omits just that element while the others are still written.
        ''' </summary>
        Private yearField As String
        
        Private makeIdField As String
        
        Private modelIdField As String
        
        Private trimIdField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Year() As String
            Get
                Return Me.yearField
            End Get
            Set
                Me.yearField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MakeId() As String
            Get
                Return Me.makeIdField
            End Get
            Set
                Me.makeIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property ModelId() As String
            Get
                Return Me.modelIdField
            End Get
            Set
                Me.modelIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TrimId() As String
            Get
                Return Me.trimIdField
            End Get
            Set
                Me.trimIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TagLookupRequest
        
        ''' <summary>
        ''' TagName is an array written as repeated TagName elements, like ResponseGroup, so several
        ''' tags travel in one request, one element per entry.
        ''' </summary>
        Private tagNameField() As String
        
        Private customerIdField As String
        
        ''' <summary>
        ''' TagPage and Count are declared positiveInteger, so 0 is outside the declared type even
        ''' though the string setter accepts "0".
        ''' </summary>
        Private tagPageField As String
        
        Private countField As String
        
        ''' <summary>
        ''' TagSort is a plain string with no declared type, so its text is passed through
        ''' unchecked.
        ''' </summary>
        Private tagSortField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("TagName")>  _
        Public Property TagName() As String()
            Get
                ' Returns the stored array itself; Visual Basic arrays cannot change length in
                ' place, so adding a tag means assigning a new, longer array to this property.
                Return Me.tagNameField
            End Get
            Set
                Me.tagNameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CustomerId() As String
            Get
                Return Me.customerIdField
            End Get
            Set
                Me.customerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property TagPage() As String
            Get
                Return Me.tagPageField
            End Get
            Set
                Me.tagPageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property Count() As String
            Get
                Return Me.countField
            End Get
            Set
                Me.countField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TagSort() As String
            Get
                Return Me.tagSortField
            End Get
            Set
                Me.tagSortField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SellerLookupRequest
        
        ''' <summary>
        ''' SellerId below is an array written as repeated SellerId elements, whereas
        ''' SellerListingLookupRequest holds a single SellerId string; code moving IDs between the
        ''' two must wrap or unwrap them.
        ''' </summary>
        Private responseGroupField() As String
        
        Private sellerIdField() As String
        
        ''' <summary>
        ''' FeedbackPage is declared positiveInteger and held as text, so it is omitted when Nothing
        ''' and is not range-checked by the setter.
        ''' </summary>
        Private feedbackPageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("SellerId")>  _
        Public Property SellerId() As String()
            Get
                Return Me.sellerIdField
            End Get
            Set
                Me.sellerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property FeedbackPage() As String
            Get
                Return Me.feedbackPageField
            End Get
            Set
                Me.feedbackPageField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SellerListingLookupRequest
        
        ''' <summary>
        ''' Id and SellerId are single strings, each dropped from the XML when Nothing.
        ''' </summary>
        Private idField As String
        
        Private sellerIdField As String
        
        ''' <summary>
        ''' An enum with no IdTypeSpecified partner, unlike HelpRequest.HelpType, so it is always
        ''' written; a new instance sends the enum's default value unless the caller assigns
        ''' another.
        ''' </summary>
        Private idTypeField As SellerListingLookupRequestIdType
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SellerId() As String
            Get
                Return Me.sellerIdField
            End Get
            Set
                Me.sellerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdType() As SellerListingLookupRequestIdType
            Get
                Return Me.idTypeField
            End Get
            Set
                Me.idTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                ' Repeated ResponseGroup elements, one per entry; an array left Nothing writes
                ' none, while IdType above is written either way.
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
End Namespace
