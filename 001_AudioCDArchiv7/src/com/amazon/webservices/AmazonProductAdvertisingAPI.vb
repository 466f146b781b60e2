' Defines the data classes that XmlSerializer maps to and from the XML messages of a remote
' e-commerce web service: item search, item lookup, similarity lookup, browse-node lookup and the
' cart operations. Each class only stores values in private fields behind plain get/set
' properties, and no method checks, converts or links them. How a property appears in the XML is
' set by its serialization attributes: element name, whether an array is wrapped, the XSD data
' type, attribute or text content. Calling code fills a request object and hands it to the
' serializer. Nested types such as CartItem, Price and Image describe pieces of a message.
' Optional members that carry a Specified twin are written only when that twin is True, so callers
' must set both.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.amazon.webservices
    
    ''' <summary>
    ''' Search criteria for one item search call. Every member is an independent field-backed
    ''' property with no checks, so any mix of criteria can be set. A member left null is left out
    ''' of the XML entirely. The XmlType namespace qualifies every element name the serializer
    ''' writes or expects for this class, so editing it changes the wire format of the whole
    ''' request. Serializable also lets the fields be copied by runtime serialization, and
    ''' DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemSearchRequest
        
        ''' <summary>
        ''' Backing field for Actor. Like every String criterion here, it stays null until assigned,
        ''' and a null string is not written, so unset criteria never appear in the request.
        ''' </summary>
        Private actorField As String
        
        Private artistField As String
        
        ''' <summary>
        ''' Availability is paired with availabilityFieldSpecified. The serializer writes the
        ''' Availability element only while that flag is True, so assigning Availability alone sends
        ''' nothing.
        ''' </summary>
        Private availabilityField As ItemSearchRequestAvailability
        
        ''' <summary>
        ''' Starts False. The serializer sets it to True when it reads an Availability element, so
        ''' after deserialization it tells a missing element apart from a default value.
        ''' </summary>
        Private availabilityFieldSpecified As Boolean
        
        ''' <summary>
        ''' Array of ratings. It is written as repeated AudienceRating elements with no wrapper
        ''' element, because of the XmlElement attribute on its property.
        ''' </summary>
        Private audienceRatingField() As AudienceRating
        
        Private authorField As String
        
        Private brandField As String
        
        Private browseNodeField As String
        
        Private composerField As String
        
        Private conditionField As Condition
        
        Private conditionFieldSpecified As Boolean
        
        Private conductorField As String
        
        Private directorField As String
        
        ''' <summary>
        ''' Kept as text even though the property declares the XSD type positiveInteger. Nothing in
        ''' this class parses or range-checks it, so a value such as "0" or "abc" is only caught by
        ''' whatever reads the XML.
        ''' </summary>
        Private itemPageField As String
        
        Private keywordsField As String
        
        Private manufacturerField As String
        
        ''' <summary>
        ''' Held as text under the XSD type nonNegativeInteger, like minimumPriceField. This class
        ''' does not compare the two, so a maximum below the minimum is passed on unchanged.
        ''' </summary>
        Private maximumPriceField As String
        
        Private merchantIdField As String
        
        Private minimumPriceField As String
        
        Private minPercentageOffField As String
        
        Private musicLabelField As String
        
        Private orchestraField As String
        
        Private powerField As String
        
        Private publisherField As String
        
        Private relatedItemPageField As String
        
        ''' <summary>
        ''' Each array entry becomes its own RelationshipType element, and a null array writes none.
        ''' </summary>
        Private relationshipTypeField() As String
        
        ''' <summary>
        ''' Each entry becomes a separate ResponseGroup element. For example, two entries produce
        ''' two sibling ResponseGroup elements directly under the request element.
        ''' </summary>
        Private responseGroupField() As String
        
        Private searchIndexField As String
        
        Private sortField As String
        
        Private titleField As String
        
        Private releaseDateField As String
        
        Private includeReviewsSummaryField As String
        
        Private truncateReviewsAtField As String
        
        '''<remarks/>
        Public Property Actor() As String
            Get
                Return Me.actorField
            End Get
            Set
                Me.actorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Artist() As String
            Get
                Return Me.artistField
            End Get
            Set
                Me.artistField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Availability() As ItemSearchRequestAvailability
            Get
                Return Me.availabilityField
            End Get
            Set
                Me.availabilityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AvailabilitySpecified() As Boolean
            Get
                ' Marked XmlIgnore, so the flag itself is never written as an element. The
                ' serializer reads this getter before deciding whether to emit Availability.
                Return Me.availabilityFieldSpecified
            End Get
            Set
                ' Besides callers, the serializer calls this setter with True when an incoming
                ' message contains Availability.
                Me.availabilityFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("AudienceRating")>  _
        Public Property AudienceRating() As AudienceRating()
            Get
                ' XmlElement("AudienceRating") flattens the array: an array of three ratings
                ' writes three AudienceRating elements side by side, and a null or empty array
                ' writes nothing.
                Return Me.audienceRatingField
            End Get
            Set
                Me.audienceRatingField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Author() As String
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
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
        Public Property BrowseNode() As String
            Get
                Return Me.browseNodeField
            End Get
            Set
                Me.browseNodeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Composer() As String
            Get
                Return Me.composerField
            End Get
            Set
                Me.composerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Condition() As Condition
            Get
                Return Me.conditionField
            End Get
            Set
                ' Setting Condition has no effect on the XML unless ConditionSpecified is also set
                ' to True. The two setters are independent, so the order in which they are called
                ' does not matter.
                Me.conditionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ConditionSpecified() As Boolean
            Get
                ' Ignored by the serializer as an element. It only gates whether Condition is
                ' written, and it is set to True on reading a Condition element.
                Return Me.conditionFieldSpecified
            End Get
            Set
                Me.conditionFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Conductor() As String
            Get
                Return Me.conductorField
            End Get
            Set
                Me.conductorField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Director() As String
            Get
                Return Me.directorField
            End Get
            Set
                Me.directorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property ItemPage() As String
            Get
                ' The positiveInteger DataType only describes the text to the serializer and
                ' schema. A caller passes, for example, "2" as a string, not a number.
                Return Me.itemPageField
            End Get
            Set
                Me.itemPageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Keywords() As String
            Get
                Return Me.keywordsField
            End Get
            Set
                Me.keywordsField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Manufacturer() As String
            Get
                Return Me.manufacturerField
            End Get
            Set
                Me.manufacturerField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MaximumPrice() As String
            Get
                ' nonNegativeInteger held as a String, so "0" is within the declared type. The
                ' property accepts any text without checking it.
                Return Me.maximumPriceField
            End Get
            Set
                Me.maximumPriceField = value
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
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MinimumPrice() As String
            Get
                ' Same declared type and handling as MaximumPrice. Null leaves the element out,
                ' which is different from sending "0".
                Return Me.minimumPriceField
            End Get
            Set
                Me.minimumPriceField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property MinPercentageOff() As String
            Get
                ' Declared nonNegativeInteger; for example "25" is written verbatim as the element
                ' text. No conversion or range check happens here.
                Return Me.minPercentageOffField
            End Get
            Set
                Me.minPercentageOffField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MusicLabel() As String
            Get
                Return Me.musicLabelField
            End Get
            Set
                Me.musicLabelField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Orchestra() As String
            Get
                Return Me.orchestraField
            End Get
            Set
                Me.orchestraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Power() As String
            Get
                Return Me.powerField
            End Get
            Set
                Me.powerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Publisher() As String
            Get
                Return Me.publisherField
            End Get
            Set
                Me.publisherField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RelatedItemPage() As String
            Get
                Return Me.relatedItemPageField
            End Get
            Set
                Me.relatedItemPageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("RelationshipType")>  _
        Public Property RelationshipType() As String()
            Get
                ' XmlElement("RelationshipType") writes each entry as a sibling element with that
                ' name instead of nesting them under a wrapper.
                Return Me.relationshipTypeField
            End Get
            Set
                Me.relationshipTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                ' Flattened the same way as RelationshipType. Passing a new array replaces the
                ' reference, and the setter does not copy the array.
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SearchIndex() As String
            Get
                ' Plain text with no validation. The serializer writes it verbatim when it is not
                ' null.
                Return Me.searchIndexField
            End Get
            Set
                Me.searchIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Sort() As String
            Get
                Return Me.sortField
            End Get
            Set
                Me.sortField = value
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
        Public Property ReleaseDate() As String
            Get
                Return Me.releaseDateField
            End Get
            Set
                Me.releaseDateField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IncludeReviewsSummary() As String
            Get
                ' Text rather than Boolean, so no Specified flag is needed. Null omits the
                ' element, and any non-null string is written as given.
                Return Me.includeReviewsSummaryField
            End Get
            Set
                Me.includeReviewsSummaryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TruncateReviewsAt() As String
            Get
                ' Declared nonNegativeInteger but held as text, matching the other numeric
                ' criteria in this class.
                Return Me.truncateReviewsAtField
            End Get
            Set
                Me.truncateReviewsAtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartItem
        
        ''' <summary>
        ''' Describes one line of a cart. Unlike the request item classes, it keeps its quantity as
        ''' untyped text with no DataType, and it carries its own Price and ItemTotal values.
        ''' </summary>
        Private cartItemIdField As String
        
        Private aSINField As String
        
        Private sellerNicknameField As String
        
        ''' <summary>
        ''' No DataType attribute is present, so this quantity is treated as an ordinary string in
        ''' both directions.
        ''' </summary>
        Private quantityField As String
        
        Private titleField As String
        
        Private productGroupField As String
        
        ''' <summary>
        ''' Holds the MetaData entries as CartItemKeyValuePair objects. They are nested under a
        ''' MetaData wrapper element, unlike CartCreateRequestItem.MetaData.
        ''' </summary>
        Private metaDataField() As CartItemKeyValuePair
        
        ''' <summary>
        ''' Price and ItemTotal share the Price type but are separate objects. Nothing here computes
        ''' one from the other or from Quantity.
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
        <System.Xml.Serialization.XmlArrayItemAttribute("KeyValuePair", IsNullable:=false)>  _
        Public Property MetaData() As CartItemKeyValuePair()
            Get
                ' XmlArrayItem("KeyValuePair") produces a MetaData wrapper element with one
                ' KeyValuePair child per entry. IsNullable false means null entries are not
                ' written as nil elements.
                Return Me.metaDataField
            End Get
            Set
                Me.metaDataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Price() As Price
            Get
                ' A null Price leaves the element out. A set one is written with its own Amount,
                ' CurrencyCode and FormattedPrice children.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartItemKeyValuePair
        
        ''' <summary>
        ''' Anonymous type: its shape is declared inline under the KeyValuePair element instead of
        ''' as a named schema type. Both Key and Value are free text.
        ''' </summary>
        Private keyField As String
        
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Price
        
        ''' <summary>
        ''' Amount is declared as XSD integer but stored as text. CurrencyCode and FormattedPrice
        ''' sit beside it with nothing keeping the three consistent.
        ''' </summary>
        Private amountField As String
        
        Private currencyCodeField As String
        
        Private formattedPriceField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property Amount() As String
            Get
                ' Returns the raw integer text, for example "1999". This class does no scaling or
                ' formatting, and FormattedPrice is a separate value.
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class NonNegativeIntegerWithUnits
        
        ''' <summary>
        ''' Written as an XML attribute on the enclosing element because of XmlAttribute on Units.
        ''' The number itself goes in valueField as element text.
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
                ' XmlText makes this the element's character content, declared nonNegativeInteger
                ' but held as a string. For example, text 3 with a Units attribute gives Value "3"
                ' and the Units string.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class DecimalWithUnits
        
        ''' <summary>
        ''' Same attribute-plus-text layout as NonNegativeIntegerWithUnits, but the value is a real
        ''' Decimal instead of text.
        ''' </summary>
        Private unitsField As String
        
        ''' <summary>
        ''' Decimal is a value type with no Specified twin, so the text is always written. An unset
        ''' value goes out as 0.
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
                ' Element text such as 12.5 is parsed into this Decimal when reading. Text that
                ' does not parse as a decimal makes deserialization fail instead of leaving a
                ' default.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Image
        
        ''' <summary>
        ''' Image keeps URL and IsVerified as text. Height and Width are DecimalWithUnits objects,
        ''' each with its own Units attribute.
        ''' </summary>
        Private uRLField As String
        
        ''' <summary>
        ''' Height and Width are independent references. A null one omits that element, and a set
        ''' one always writes its Decimal value.
        ''' </summary>
        Private heightField As DecimalWithUnits
        
        Private widthField As DecimalWithUnits
        
        Private isVerifiedField As String
        
        '''<remarks/>
        Public Property URL() As String
            Get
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartClearRequest
        
        ''' <summary>
        ''' CartClearRequest, CartGetRequest, CartModifyRequest and CartAddRequest each carry the
        ''' same CartId, HMAC and MergeCart trio. CartCreateRequest has only MergeCart, since it
        ''' names no existing cart.
        ''' </summary>
        Private cartIdField As String
        
        ''' <summary>
        ''' Stored and sent as opaque text. This class never computes or checks it against CartId.
        ''' </summary>
        Private hMACField As String
        
        ''' <summary>
        ''' Text rather than Boolean, so a null value omits the element and any non-null string is
        ''' sent as written.
        ''' </summary>
        Private mergeCartField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property CartId() As String
            Get
                Return Me.cartIdField
            End Get
            Set
                Me.cartIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HMAC() As String
            Get
                Return Me.hMACField
            End Get
            Set
                Me.hMACField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MergeCart() As String
            Get
                Return Me.mergeCartField
            End Get
            Set
                Me.mergeCartField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ResponseGroup")>  _
        Public Property ResponseGroup() As String()
            Get
                ' Flattened into sibling ResponseGroup elements, the same way as in the other
                ' request classes.
                Return Me.responseGroupField
            End Get
            Set
                Me.responseGroupField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartModifyRequest
        
        Private cartIdField As String
        
        Private hMACField As String
        
        Private mergeCartField As String
        
        ''' <summary>
        ''' Line items to change in the cart. Their XML layout comes from the XmlArrayItem attribute
        ''' on Items.
        ''' </summary>
        Private itemsField() As CartModifyRequestItem
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property CartId() As String
            Get
                Return Me.cartIdField
            End Get
            Set
                Me.cartIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HMAC() As String
            Get
                Return Me.hMACField
            End Get
            Set
                Me.hMACField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MergeCart() As String
            Get
                Return Me.mergeCartField
            End Get
            Set
                Me.mergeCartField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Item", IsNullable:=false)>  _
        Public Property Items() As CartModifyRequestItem()
            Get
                ' Wrapped form: the array is written as one Items element holding one Item element
                ' per entry, in contrast to the flattened ResponseGroup below.
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartModifyRequestItem
        
        ''' <summary>
        ''' Action is paired with actionFieldSpecified. Without that flag set to True, a modify item
        ''' is sent with no Action element at all.
        ''' </summary>
        Private actionField As CartModifyRequestItemAction
        
        Private actionFieldSpecified As Boolean
        
        Private cartItemIdField As String
        
        ''' <summary>
        ''' Declared nonNegativeInteger here, so "0" is a valid value for the schema type. The
        ''' create and add item classes declare positiveInteger, where the smallest value is "1".
        ''' </summary>
        Private quantityField As String
        
        '''<remarks/>
        Public Property Action() As CartModifyRequestItemAction
            Get
                Return Me.actionField
            End Get
            Set
                Me.actionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ActionSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag off the wire. It only tells the serializer whether to
                ' write Action, and it is set to True when Action is read.
                Return Me.actionFieldSpecified
            End Get
            Set
                Me.actionFieldSpecified = value
            End Set
        End Property
        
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
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Quantity() As String
            Get
                ' Accepts any text. The nonNegativeInteger type is only declared to the serializer
                ' and is not enforced by this property.
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartCreateRequest
        
        ''' <summary>
        ''' CartCreateRequest has no CartId or HMAC fields, only these options and the items.
        ''' </summary>
        Private mergeCartField As String
        
        Private itemsField() As CartCreateRequestItem
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property MergeCart() As String
            Get
                Return Me.mergeCartField
            End Get
            Set
                Me.mergeCartField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Item", IsNullable:=false)>  _
        Public Property Items() As CartCreateRequestItem()
            Get
                ' Serialized like CartModifyRequest.Items: an Items wrapper with one Item child
                ' per entry. Null entries are not emitted as nil elements.
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartCreateRequestItem
        
        ''' <summary>
        ''' Items can be named by ASIN or by OfferListingId. This class does not require either one
        ''' or forbid setting both.
        ''' </summary>
        Private aSINField As String
        
        Private offerListingIdField As String
        
        Private quantityField As String
        
        Private associateTagField As String
        
        Private listItemIdField As String
        
        ''' <summary>
        ''' Extra key/value data per created item. Its layout is set by the XmlElement attribute on
        ''' MetaData.
        ''' </summary>
        Private metaDataField() As CartCreateRequestItemMetaData
        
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
        Public Property OfferListingId() As String
            Get
                Return Me.offerListingIdField
            End Get
            Set
                Me.offerListingIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property Quantity() As String
            Get
                ' positiveInteger, so the declared minimum is "1". It is still held as text and
                ' not checked here.
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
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
        Public Property ListItemId() As String
            Get
                Return Me.listItemIdField
            End Get
            Set
                Me.listItemIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("MetaData")>  _
        Public Property MetaData() As CartCreateRequestItemMetaData()
            Get
                ' XmlElement("MetaData") flattens the entries into repeated MetaData elements
                ' directly inside Item. This differs from CartItem.MetaData, which nests
                ' KeyValuePair elements under one wrapper.
                Return Me.metaDataField
            End Get
            Set
                Me.metaDataField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartCreateRequestItemMetaData
        
        ''' <summary>
        ''' Same Key/Value shape as CartItemKeyValuePair, but a separate anonymous type bound to its
        ''' own element, so instances of the two classes are not interchangeable.
        ''' </summary>
        Private keyField As String
        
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartAddRequest
        
        Private cartIdField As String
        
        Private hMACField As String
        
        Private mergeCartField As String
        
        ''' <summary>
        ''' Items to add. They use the same wrapped Items/Item layout as the create and modify
        ''' requests.
        ''' </summary>
        Private itemsField() As CartAddRequestItem
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property CartId() As String
            Get
                Return Me.cartIdField
            End Get
            Set
                Me.cartIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HMAC() As String
            Get
                Return Me.hMACField
            End Get
            Set
                Me.hMACField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MergeCart() As String
            Get
                Return Me.mergeCartField
            End Get
            Set
                Me.mergeCartField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("Item", IsNullable:=false)>  _
        Public Property Items() As CartAddRequestItem()
            Get
                ' Written as an Items wrapper with Item children. A null array omits the wrapper
                ' entirely.
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartAddRequestItem
        
        ''' <summary>
        ''' Same members as CartCreateRequestItem except that there is no MetaData, so add requests
        ''' cannot attach per-item metadata.
        ''' </summary>
        Private aSINField As String
        
        Private offerListingIdField As String
        
        Private quantityField As String
        
        Private associateTagField As String
        
        Private listItemIdField As String
        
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
        Public Property OfferListingId() As String
            Get
                Return Me.offerListingIdField
            End Get
            Set
                Me.offerListingIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property Quantity() As String
            Get
                ' positiveInteger as in CartCreateRequestItem. The text is not parsed or
                ' range-checked here.
                Return Me.quantityField
            End Get
            Set
                Me.quantityField = value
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
        Public Property ListItemId() As String
            Get
                Return Me.listItemIdField
            End Get
            Set
                Me.listItemIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CartGetRequest
        
        ''' <summary>
        ''' Carries only the cart identity and the response options. There is no item array.
        ''' </summary>
        Private cartIdField As String
        
        Private hMACField As String
        
        Private mergeCartField As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        Public Property CartId() As String
            Get
                Return Me.cartIdField
            End Get
            Set
                Me.cartIdField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HMAC() As String
            Get
                Return Me.hMACField
            End Get
            Set
                Me.hMACField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property MergeCart() As String
            Get
                Return Me.mergeCartField
            End Get
            Set
                Me.mergeCartField = value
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SimilarityLookupRequest
        
        ''' <summary>
        ''' Condition is paired with conditionFieldSpecified, and similarityTypeField is paired with
        ''' similarityTypeFieldSpecified, in the same way. Each value is written only when its flag
        ''' is True.
        ''' </summary>
        Private conditionField As Condition
        
        Private conditionFieldSpecified As Boolean
        
        ''' <summary>
        ''' Each identifier becomes its own ItemId element, so one request can name several items.
        ''' </summary>
        Private itemIdField() As String
        
        Private merchantIdField As String
        
        Private responseGroupField() As String
        
        ''' <summary>
        ''' Ignored by the serializer unless SimilarityTypeSpecified is True, even after a value has
        ''' been assigned.
        ''' </summary>
        Private similarityTypeField As SimilarityLookupRequestSimilarityType
        
        Private similarityTypeFieldSpecified As Boolean
        
        '''<remarks/>
        Public Property Condition() As Condition
            Get
                Return Me.conditionField
            End Get
            Set
                Me.conditionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ConditionSpecified() As Boolean
            Get
                Return Me.conditionFieldSpecified
            End Get
            Set
                Me.conditionFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("ItemId")>  _
        Public Property ItemId() As String()
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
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
        Public Property SimilarityType() As SimilarityLookupRequestSimilarityType
            Get
                Return Me.similarityTypeField
            End Get
            Set
                Me.similarityTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SimilarityTypeSpecified() As Boolean
            Get
                ' Marked XmlIgnore. It only controls whether SimilarityType is written, and it is
                ' set to True when SimilarityType is read.
                Return Me.similarityTypeFieldSpecified
            End Get
            Set
                Me.similarityTypeFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemLookupRequest
        
        Private conditionField As Condition
        
        Private conditionFieldSpecified As Boolean
        
        ''' <summary>
        ''' IdType is paired with idTypeFieldSpecified. Leaving the flag False sends no IdType
        ''' element even if IdType was assigned.
        ''' </summary>
        Private idTypeField As ItemLookupRequestIdType
        
        Private idTypeFieldSpecified As Boolean
        
        Private merchantIdField As String
        
        ''' <summary>
        ''' Flattened into repeated ItemId elements. A two-entry array writes two ItemId elements
        ''' and no wrapper.
        ''' </summary>
        Private itemIdField() As String
        
        Private responseGroupField() As String
        
        Private searchIndexField As String
        
        ''' <summary>
        ''' Unlike ItemSearchRequest.ItemPage, this page number and RelatedItemPage carry no
        ''' DataType, so they are serialized as plain strings.
        ''' </summary>
        Private variationPageField As String
        
        Private relatedItemPageField As String
        
        Private relationshipTypeField() As String
        
        Private includeReviewsSummaryField As String
        
        Private truncateReviewsAtField As String
        
        '''<remarks/>
        Public Property Condition() As Condition
            Get
                Return Me.conditionField
            End Get
            Set
                Me.conditionField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ConditionSpecified() As Boolean
            Get
                Return Me.conditionFieldSpecified
            End Get
            Set
                Me.conditionFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdType() As ItemLookupRequestIdType
            Get
                Return Me.idTypeField
            End Get
            Set
                Me.idTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IdTypeSpecified() As Boolean
            Get
                ' Marked XmlIgnore. It gates IdType and is set to True when an incoming message
                ' contains IdType.
                Return Me.idTypeFieldSpecified
            End Get
            Set
                Me.idTypeFieldSpecified = value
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
        <System.Xml.Serialization.XmlElementAttribute("ItemId")>  _
        Public Property ItemId() As String()
            Get
                Return Me.itemIdField
            End Get
            Set
                Me.itemIdField = value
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
        
        '''<remarks/>
        Public Property SearchIndex() As String
            Get
                Return Me.searchIndexField
            End Get
            Set
                Me.searchIndexField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VariationPage() As String
            Get
                Return Me.variationPageField
            End Get
            Set
                Me.variationPageField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property RelatedItemPage() As String
            Get
                Return Me.relatedItemPageField
            End Get
            Set
                Me.relatedItemPageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("RelationshipType")>  _
        Public Property RelationshipType() As String()
            Get
                Return Me.relationshipTypeField
            End Get
            Set
                Me.relationshipTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IncludeReviewsSummary() As String
            Get
                Return Me.includeReviewsSummaryField
            End Get
            Set
                Me.includeReviewsSummaryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TruncateReviewsAt() As String
            Get
                ' Declared nonNegativeInteger but held as text, the same as the field of the same
                ' name in ItemSearchRequest.
                Return Me.truncateReviewsAtField
            End Get
            Set
                Me.truncateReviewsAtField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNodeLookupRequest
        
        ''' <summary>
        ''' Each entry becomes a separate BrowseNodeId element, so one request can name several
        ''' nodes.
        ''' </summary>
        Private browseNodeIdField() As String
        
        Private responseGroupField() As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("BrowseNodeId")>  _
        Public Property BrowseNodeId() As String()
            Get
                Return Me.browseNodeIdField
            End Get
            Set
                Me.browseNodeIdField = value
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class VariationAttribute
        
        ''' <summary>
        ''' One Name with a list of values. This differs from the Property class, which pairs one
        ''' Name with a single Value.
        ''' </summary>
        Private nameField As String
        
        Private valueField() As String
        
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
        <System.Xml.Serialization.XmlElementAttribute("Value")>  _
        Public Property Value() As String()
            Get
                ' XmlElement("Value") writes each entry as a sibling Value element after Name. A
                ' null array writes none.
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class [Property]
        
        ''' <summary>
        ''' The class name is bracketed because Property is a Visual Basic keyword. The brackets do
        ''' not change the XML element name.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' A single string, in contrast to VariationAttribute, whose Value is an array.
        ''' </summary>
        Private valueField As String
        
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
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemSearchResponse
        
        ''' <summary>
        ''' Holds the OperationRequest element of the message, or null when that element is absent.
        ''' </summary>
        Private operationRequestField As OperationRequest
        
        ''' <summary>
        ''' Items() is flattened by its XmlElement("Items") attribute, so a message with several
        ''' Items elements fills one array entry per element.
        ''' </summary>
        Private itemsField() As Items
        
        '''<remarks/>
        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("Items")>  _
        Public Property Items() As Items()
            Get
                ' Returns the array the serializer built while reading, or whatever a caller
                ' assigned. The getter does not copy it.
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class
    
End Namespace
