' These classes hold one part of a response from the web service's item operations, and
' XmlSerializer fills them from the service's XML namespace and can write them back. Items holds a
' single result set: the echoed Request with its validity text and errors, an optional
' CorrectedQuery, paging totals kept as text, a per-index SearchResultsMap, and the Item records.
' Each Item in turn holds images, ImageSets, attributes, offers, reviews, disc track lists and
' related data. OperationRequest describes the call itself. Every property only reads or writes
' its private backing field. The only pairing rule is the Specified flag on RequestProcessingTime.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.amazon.webservices
    
    ''' <summary>
    ''' AnonymousType:=True makes the serializer treat this class as the unnamed content of its
    ''' element, matched by element name inside the namespace, not as a named schema type.
    ''' Serializable also permits field-based binary serialization. That needs every type reachable
    ''' from these fields to be Serializable too. DebuggerStepThrough makes the debugger step over
    ''' these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class OperationRequest
        
        ''' <summary>
        ''' This stays Nothing when the response has no HTTPHeaders element. An array is only
        ''' allocated when that wrapper element is present.
        ''' </summary>
        Private hTTPHeadersField() As HTTPHeadersHeader
        
        Private requestIdField As String
        
        Private argumentsField() As ArgumentsArgument
        
        Private errorsField() As ErrorsError
        
        ''' <summary>
        ''' Defaults to 0. Because a Single can never be Nothing, this value alone cannot show
        ''' whether the element was sent.
        ''' </summary>
        Private requestProcessingTimeField As Single
        
        ''' <summary>
        ''' This flag is the only way to tell a missing RequestProcessingTime from a real 0.0.
        ''' </summary>
        Private requestProcessingTimeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Serialized as an HTTPHeaders wrapper with one Header child per entry. IsNullable:=False
        ''' makes the serializer skip Nothing entries on write instead of emitting them with
        ''' xsi:nil, so an array of three with one Nothing writes two Header elements.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Header", IsNullable:=false)>  _
        Public Property HTTPHeaders() As HTTPHeadersHeader()
            Get
                Return Me.hTTPHeadersField
            End Get
            Set
                ' The setter keeps the caller's array reference without copying, as every array
                ' property in these classes does. Later changes to that array are visible through
                ' this property.
                Me.hTTPHeadersField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A plain text element. It is Nothing when the response omits it, and the serializer
        ''' leaves it out on write when it is Nothing.
        ''' </summary>
        Public Property RequestId() As String
            Get
                Return Me.requestIdField
            End Get
            Set
                Me.requestIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps to an Arguments wrapper whose Argument children carry Name and Value attributes.
        ''' The array keeps the order in which the children appear in the document.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Argument", IsNullable:=false)>  _
        Public Property Arguments() As ArgumentsArgument()
            Get
                Return Me.argumentsField
            End Get
            Set
                Me.argumentsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Errors on the operation itself, separate from Request.Errors and Item.Errors. Each level
        ''' has to be checked on its own. Test this for Nothing before reading Length.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Error", IsNullable:=false)>  _
        Public Property Errors() As ErrorsError()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer writes this element only when RequestProcessingTimeSpecified is True.
        ''' Setting only this property, for example to 0.25, produces no element at all.
        ''' </summary>
        Public Property RequestProcessingTime() As Single
            Get
                Return Me.requestProcessingTimeField
            End Get
            Set
                Me.requestProcessingTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. Under the serializer's Specified naming
        ''' rule, it is set to True when RequestProcessingTime is read from input and is checked
        ''' before that value is written. Renaming either property breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property RequestProcessingTimeSpecified() As Boolean
            Get
                Return Me.requestProcessingTimeFieldSpecified
            End Get
            Set
                Me.requestProcessingTimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One name/value pair. Both members are XML attributes rather than child elements, so each
    ''' entry is a single Argument element that holds only Name and Value attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ArgumentsArgument
        
        Private nameField As String
        
        Private valueField As String
        
        ''' <summary>
        ''' A missing attribute leaves Nothing here. Attribute values arrive as text, so a numeric
        ''' argument stays a string for the caller to parse.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same mapping as Name. Its value is the attribute text unchanged, including any leading
        ''' or trailing spaces in the source.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The container for one result set. Each property maps to a child element of the same name
    ''' unless its attribute renames it, and any element absent from the response leaves its
    ''' property Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Items
        
        ''' <summary>
        ''' The echo of the request that produced these results. Its IsValid text and Errors belong
        ''' to the request, not to any single Item.
        ''' </summary>
        Private requestField As Request
        
        ''' <summary>
        ''' Present only when the response carries a CorrectedQuery element. The same type appears
        ''' again inside each SearchResultsMapSearchIndex.
        ''' </summary>
        Private correctedQueryField As CorrectedQuery
        
        Private qidField As String
        
        Private engineQueryField As String
        
        ''' <summary>
        ''' Kept as String because the schema type nonNegativeInteger has no upper bound, so no
        ''' fixed .NET integer holds every legal value. Callers parse it themselves: "1234" passed
        ''' through Long.Parse gives 1234.
        ''' </summary>
        Private totalResultsField As String
        
        Private totalPagesField As String
        
        Private moreSearchResultsUrlField As String
        
        Private searchResultsMapField() As SearchResultsMapSearchIndex
        
        Private itemField() As Item
        
        Private searchBinSetsField() As SearchBinSet
        
        Public Property Request() As Request
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
        
        Public Property CorrectedQuery() As CorrectedQuery
            Get
                Return Me.correctedQueryField
            End Get
            Set
                Me.correctedQueryField = value
            End Set
        End Property
        
        Public Property Qid() As String
            Get
                Return Me.qidField
            End Get
            Set
                Me.qidField = value
            End Set
        End Property
        
        Public Property EngineQuery() As String
            Get
                Return Me.engineQueryField
            End Get
            Set
                Me.engineQueryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType names the XSD type for the serializer while the .NET type stays String. The
        ''' caller receives the element's text and must treat Nothing as absent before parsing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalResults() As String
            Get
                Return Me.totalResultsField
            End Get
            Set
                Me.totalResultsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Also text. For example, "10" through Integer.Parse gives 10, but an absent element gives
        ''' Nothing, and Integer.Parse(Nothing) throws. Guard with String.IsNullOrEmpty first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalPages() As String
            Get
                Return Me.totalPagesField
            End Get
            Set
                Me.totalPagesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as plain text. No Uri parsing or validation happens here.
        ''' </summary>
        Public Property MoreSearchResultsUrl() As String
            Get
                Return Me.moreSearchResultsUrlField
            End Get
            Set
                Me.moreSearchResultsUrlField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A SearchResultsMap wrapper whose SearchIndex children each become one
        ''' SearchResultsMapSearchIndex entry. It is Nothing without the wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("SearchIndex", IsNullable:=false)>  _
        Public Property SearchResultsMap() As SearchResultsMapSearchIndex()
            Get
                Return Me.searchResultsMapField
            End Get
            Set
                Me.searchResultsMapField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlElement on an array means there is no wrapper: the Item elements sit directly inside
        ''' Items and each becomes one entry. When the response holds none, the property stays
        ''' Nothing rather than an empty array, so test for Nothing before reading Length or
        ''' looping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Item")>  _
        Public Property Item() As Item()
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A SearchBinSets wrapper with SearchBinSet children. Like the other wrapped arrays, it is
        ''' Nothing when the wrapper is absent and empty when the wrapper has no children.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("SearchBinSet", IsNullable:=false)>  _
        Public Property SearchBinSets() As SearchBinSet()
            Get
                Return Me.searchBinSetsField
            End Get
            Set
                Me.searchBinSetsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The request echo, with one slot per operation kind. The serializer fills only the slots
    ''' whose elements are present and writes only those that are not Nothing, so callers check each
    ''' slot for Nothing rather than assuming one is set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Request
        
        ''' <summary>
        ''' Held as String rather than Boolean. No conversion happens here, so callers compare the
        ''' text exactly as the service returned it.
        ''' </summary>
        Private isValidField As String
        
        Private browseNodeLookupRequestField As BrowseNodeLookupRequest
        
        Private itemSearchRequestField As ItemSearchRequest
        
        Private itemLookupRequestField As ItemLookupRequest
        
        Private similarityLookupRequestField As SimilarityLookupRequest
        
        Private cartGetRequestField As CartGetRequest
        
        Private cartAddRequestField As CartAddRequest
        
        Private cartCreateRequestField As CartCreateRequest
        
        Private cartModifyRequestField As CartModifyRequest
        
        Private cartClearRequestField As CartClearRequest
        
        ''' <summary>
        ''' Request-level errors, distinct from OperationRequest.Errors and each Item's own Errors.
        ''' </summary>
        Private errorsField() As ErrorsError
        
        Public Property IsValid() As String
            Get
                Return Me.isValidField
            End Get
            Set
                Me.isValidField = value
            End Set
        End Property
        
        Public Property BrowseNodeLookupRequest() As BrowseNodeLookupRequest
            Get
                Return Me.browseNodeLookupRequestField
            End Get
            Set
                Me.browseNodeLookupRequestField = value
            End Set
        End Property
        
        Public Property ItemSearchRequest() As ItemSearchRequest
            Get
                Return Me.itemSearchRequestField
            End Get
            Set
                Me.itemSearchRequestField = value
            End Set
        End Property
        
        Public Property ItemLookupRequest() As ItemLookupRequest
            Get
                Return Me.itemLookupRequestField
            End Get
            Set
                Me.itemLookupRequestField = value
            End Set
        End Property
        
        Public Property SimilarityLookupRequest() As SimilarityLookupRequest
            Get
                Return Me.similarityLookupRequestField
            End Get
            Set
                Me.similarityLookupRequestField = value
            End Set
        End Property
        
        Public Property CartGetRequest() As CartGetRequest
            Get
                Return Me.cartGetRequestField
            End Get
            Set
                Me.cartGetRequestField = value
            End Set
        End Property
        
        Public Property CartAddRequest() As CartAddRequest
            Get
                Return Me.cartAddRequestField
            End Get
            Set
                Me.cartAddRequestField = value
            End Set
        End Property
        
        Public Property CartCreateRequest() As CartCreateRequest
            Get
                Return Me.cartCreateRequestField
            End Get
            Set
                Me.cartCreateRequestField = value
            End Set
        End Property
        
        Public Property CartModifyRequest() As CartModifyRequest
            Get
                Return Me.cartModifyRequestField
            End Get
            Set
                Me.cartModifyRequestField = value
            End Set
        End Property
        
        Public Property CartClearRequest() As CartClearRequest
            Get
                Return Me.cartClearRequestField
            End Get
            Set
                Me.cartClearRequestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps to an Errors wrapper with Error children, the same shape used by the other two
        ''' Errors properties.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Error", IsNullable:=false)>  _
        Public Property Errors() As ErrorsError()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Two plain text elements. The type is referenced both from Items and from
    ''' SearchResultsMapSearchIndex, so a change here affects both levels.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CorrectedQuery
        
        Private keywordsField As String
        
        Private messageField As String
        
        Public Property Keywords() As String
            Get
                Return Me.keywordsField
            End Get
            Set
                Me.keywordsField = value
            End Set
        End Property
        
        Public Property Message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Summary for one SearchIndex entry of the results map. It has text counts, an optional
    ''' CorrectedQuery, a rank and a flat list of ASIN values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SearchResultsMapSearchIndex
        
        Private indexNameField As String
        
        Private resultsField As String
        
        Private pagesField As String
        
        Private correctedQueryField As CorrectedQuery
        
        Private relevanceRankField As String
        
        Private aSINField() As String
        
        Public Property IndexName() As String
            Get
                Return Me.indexNameField
            End Get
            Set
                Me.indexNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Text under nonNegativeInteger, like Items.TotalResults. Parse it with a wide type such
        ''' as Long to stay within the schema's range.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Results() As String
            Get
                Return Me.resultsField
            End Get
            Set
                Me.resultsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Pages() As String
            Get
                Return Me.pagesField
            End Get
            Set
                Me.pagesField = value
            End Set
        End Property
        
        Public Property CorrectedQuery() As CorrectedQuery
            Get
                Return Me.correctedQueryField
            End Get
            Set
                Me.correctedQueryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' positiveInteger excludes zero, so a valid rank is "1" or higher. It still arrives as a
        ''' string and must be parsed.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property RelevanceRank() As String
            Get
                Return Me.relevanceRankField
            End Get
            Set
                Me.relevanceRankField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Repeated ASIN elements sit directly inside the SearchIndex element with no wrapper. Each
        ''' one becomes an entry, and the property is Nothing when there are none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ASIN")>  _
        Public Property ASIN() As String()
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One result record. Every member is optional, so any of them may be Nothing depending on
    ''' which parts the response includes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Item
        
        Private aSINField As String
        
        Private parentASINField As String
        
        Private errorsField() As ErrorsError
        
        Private detailPageURLField As String
        
        Private itemLinksField() As ItemLink
        
        ''' <summary>
        ''' A plain string with no DataType, so no numeric schema type is declared. Any ordering by
        ''' rank needs the caller to parse it first.
        ''' </summary>
        Private salesRankField As String
        
        ''' <summary>
        ''' The three single Image members are filled from their own elements, independent of the
        ''' entries in ImageSets.
        ''' </summary>
        Private smallImageField As Image
        
        Private mediumImageField As Image
        
        Private largeImageField As Image
        
        ''' <summary>
        ''' Filled from an ImageSets wrapper. Each entry may carry its own Category attribute and a
        ''' different subset of sizes.
        ''' </summary>
        Private imageSetsField() As ImageSet
        
        Private itemAttributesField As ItemAttributes
        
        Private variationAttributesField() As VariationAttribute
        
        Private relatedItemsField() As RelatedItems
        
        Private collectionsField() As CollectionsCollection
        
        Private subjectsField() As String
        
        Private offerSummaryField As OfferSummary
        
        Private offersField As Offers
        
        Private variationSummaryField As VariationSummary
        
        Private variationsField As Variations
        
        Private customerReviewsField As CustomerReviews
        
        Private editorialReviewsField() As EditorialReview
        
        Private similarProductsField() As SimilarProductsSimilarProduct
        
        Private accessoriesField() As AccessoriesAccessory
        
        Private tracksField() As TracksDisc
        
        Private browseNodesField As BrowseNodes
        
        Private alternateVersionsField() As ItemAlternateVersion
        
        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property
        
        Public Property ParentASIN() As String
            Get
                Return Me.parentASINField
            End Get
            Set
                Me.parentASINField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Per-item errors. An Item may carry these while its other members stay Nothing, so check
        ''' this before reading the rest.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Error", IsNullable:=false)>  _
        Public Property Errors() As ErrorsError()
            Get
                Return Me.errorsField
            End Get
            Set
                Me.errorsField = value
            End Set
        End Property
        
        Public Property DetailPageURL() As String
            Get
                Return Me.detailPageURLField
            End Get
            Set
                Me.detailPageURLField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("ItemLink", IsNullable:=false)>  _
        Public Property ItemLinks() As ItemLink()
            Get
                Return Me.itemLinksField
            End Get
            Set
                Me.itemLinksField = value
            End Set
        End Property
        
        Public Property SalesRank() As String
            Get
                Return Me.salesRankField
            End Get
            Set
                Me.salesRankField = value
            End Set
        End Property
        
        Public Property SmallImage() As Image
            Get
                Return Me.smallImageField
            End Get
            Set
                Me.smallImageField = value
            End Set
        End Property
        
        Public Property MediumImage() As Image
            Get
                Return Me.mediumImageField
            End Get
            Set
                Me.mediumImageField = value
            End Set
        End Property
        
        Public Property LargeImage() As Image
            Get
                Return Me.largeImageField
            End Get
            Set
                Me.largeImageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The explicit GetType(ImageSet) in the attribute equals the array's element type, so
        ''' every ImageSet child is read as an ImageSet.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("ImageSet", GetType(ImageSet), IsNullable:=false)>  _
        Public Property ImageSets() As ImageSet()
            Get
                Return Me.imageSetsField
            End Get
            Set
                Me.imageSetsField = value
            End Set
        End Property
        
        Public Property ItemAttributes() As ItemAttributes
            Get
                Return Me.itemAttributesField
            End Get
            Set
                Me.itemAttributesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("VariationAttribute", IsNullable:=false)>  _
        Public Property VariationAttributes() As VariationAttribute()
            Get
                Return Me.variationAttributesField
            End Get
            Set
                Me.variationAttributesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flat mapping: several RelatedItems elements sit directly under Item with no wrapper, and
        ''' each becomes one entry.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RelatedItems")>  _
        Public Property RelatedItems() As RelatedItems()
            Get
                Return Me.relatedItemsField
            End Get
            Set
                Me.relatedItemsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("Collection", IsNullable:=false)>  _
        Public Property Collections() As CollectionsCollection()
            Get
                Return Me.collectionsField
            End Get
            Set
                Me.collectionsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Maps to a Subjects wrapper holding Subject elements. Each entry is just that element's
        ''' text.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Subject", IsNullable:=false)>  _
        Public Property Subjects() As String()
            Get
                Return Me.subjectsField
            End Get
            Set
                Me.subjectsField = value
            End Set
        End Property
        
        Public Property OfferSummary() As OfferSummary
            Get
                Return Me.offerSummaryField
            End Get
            Set
                Me.offerSummaryField = value
            End Set
        End Property
        
        Public Property Offers() As Offers
            Get
                Return Me.offersField
            End Get
            Set
                Me.offersField = value
            End Set
        End Property
        
        Public Property VariationSummary() As VariationSummary
            Get
                Return Me.variationSummaryField
            End Get
            Set
                Me.variationSummaryField = value
            End Set
        End Property
        
        Public Property Variations() As Variations
            Get
                Return Me.variationsField
            End Get
            Set
                Me.variationsField = value
            End Set
        End Property
        
        Public Property CustomerReviews() As CustomerReviews
            Get
                Return Me.customerReviewsField
            End Get
            Set
                Me.customerReviewsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("EditorialReview", IsNullable:=false)>  _
        Public Property EditorialReviews() As EditorialReview()
            Get
                Return Me.editorialReviewsField
            End Get
            Set
                Me.editorialReviewsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("SimilarProduct", IsNullable:=false)>  _
        Public Property SimilarProducts() As SimilarProductsSimilarProduct()
            Get
                Return Me.similarProductsField
            End Get
            Set
                Me.similarProductsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("Accessory", IsNullable:=false)>  _
        Public Property Accessories() As AccessoriesAccessory()
            Get
                Return Me.accessoriesField
            End Get
            Set
                Me.accessoriesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The wrapper is Tracks but its children are Disc elements. Index 0 is therefore the first
        ''' disc, not the first track, and tracks are reached through each TracksDisc.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("Disc", IsNullable:=false)>  _
        Public Property Tracks() As TracksDisc()
            Get
                Return Me.tracksField
            End Get
            Set
                Me.tracksField = value
            End Set
        End Property
        
        Public Property BrowseNodes() As BrowseNodes
            Get
                Return Me.browseNodesField
            End Get
            Set
                Me.browseNodesField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An AlternateVersions wrapper with AlternateVersion children. It is Nothing when the item
        ''' lists none.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("AlternateVersion", IsNullable:=false)>  _
        Public Property AlternateVersions() As ItemAlternateVersion()
            Get
                Return Me.alternateVersionsField
            End Get
            Set
                Me.alternateVersionsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds up to six image sizes plus a Category attribute. Each Image member is Nothing when its
    ''' element is missing from that set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ImageSet
        
        Private swatchImageField As Image
        
        Private smallImageField As Image
        
        Private thumbnailImageField As Image
        
        Private tinyImageField As Image
        
        Private mediumImageField As Image
        
        Private largeImageField As Image
        
        Private categoryField As String
        
        Public Property SwatchImage() As Image
            Get
                Return Me.swatchImageField
            End Get
            Set
                Me.swatchImageField = value
            End Set
        End Property
        
        Public Property SmallImage() As Image
            Get
                Return Me.smallImageField
            End Get
            Set
                Me.smallImageField = value
            End Set
        End Property
        
        Public Property ThumbnailImage() As Image
            Get
                Return Me.thumbnailImageField
            End Get
            Set
                Me.thumbnailImageField = value
            End Set
        End Property
        
        Public Property TinyImage() As Image
            Get
                Return Me.tinyImageField
            End Get
            Set
                Me.tinyImageField = value
            End Set
        End Property
        
        Public Property MediumImage() As Image
            Get
                Return Me.mediumImageField
            End Get
            Set
                Me.mediumImageField = value
            End Set
        End Property
        
        Public Property LargeImage() As Image
            Get
                Return Me.largeImageField
            End Get
            Set
                Me.largeImageField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Read from an attribute on the ImageSet element, not from a child element. Changing it to
        ''' an element would stop it matching the response.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
    End Class
    
End Namespace
