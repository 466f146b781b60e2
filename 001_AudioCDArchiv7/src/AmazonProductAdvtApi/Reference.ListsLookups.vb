' Defines the XML-serializable data classes for list, tagging, search-inside, search-bin, lookup
' and customer-search messages of the product advertising web service. XmlSerializer maps each
' public property to a child element in the service namespace. A property is left out of the XML
' when it carries XmlIgnore, and written as an XML attribute when it carries XmlAttribute. The
' five request wrappers each bundle marketplace and account settings with one Shared request and
' an array of Request objects, and each matching response returns an OperationRequest plus an
' array of result containers such as Lists or Customers. The classes hold no logic: every getter
' and setter reads or writes its backing field directly, so callers do all parsing and validation.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace AmazonProductAdvtApi

    ''' <summary>
    ''' Records how one Item was tagged: the Item itself, two usage counters and the first and last
    ''' Tagging records. The serializer omits members that are Nothing when it writes. Any element
    ''' missing from a reply leaves its property Nothing after reading, so callers must check each
    ''' member before use. DebuggerStepThrough makes the debugger step over these trivial accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TaggedItems

        Private itemField As Item

        ''' <summary>
        ''' DistinctUsers and TotalUsages keep the raw element text instead of numbers. Callers must
        ''' parse them, for example with Integer.TryParse, and treat Nothing as "not reported"
        ''' rather than as zero.
        ''' </summary>
        Private distinctUsersField As String

        Private totalUsagesField As String

        ''' <summary>
        ''' firstTaggingField and lastTaggingField are independent references: nothing here checks
        ''' that both are set, that they differ, or how their contents relate.
        ''' </summary>
        Private firstTaggingField As Tagging

        Private lastTaggingField As Tagging

        Public Property Item() As Item
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property

        Public Property DistinctUsers() As String
            Get
                Return Me.distinctUsersField
            End Get
            Set
                Me.distinctUsersField = value
            End Set
        End Property

        Public Property TotalUsages() As String
            Get
                Return Me.totalUsagesField
            End Get
            Set
                Me.totalUsagesField = value
            End Set
        End Property

        Public Property FirstTagging() As Tagging
            Get
                Return Me.firstTaggingField
            End Get
            Set
                Me.firstTaggingField = value
            End Set
        End Property

        Public Property LastTagging() As Tagging
            Get
                Return Me.lastTaggingField
            End Get
            Set
                Me.lastTaggingField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same shape as TaggedItems, but the tagged target is a List instead of an Item.
    ''' Counters stay as text and the Tagging pair stays unchecked, as there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TaggedListmaniaLists

        ''' <summary>
        ''' Holds a full List rather than the two-field ListmaniaListsListmaniaList. A tagged list
        ''' reached through this class can therefore carry its items, rating, tags and paging
        ''' counters.
        ''' </summary>
        Private listField As List

        Private distinctUsersField As String

        Private totalUsagesField As String

        Private firstTaggingField As Tagging

        Private lastTaggingField As Tagging

        Public Property List() As List
            Get
                Return Me.listField
            End Get
            Set
                Me.listField = value
            End Set
        End Property

        Public Property DistinctUsers() As String
            Get
                Return Me.distinctUsersField
            End Get
            Set
                Me.distinctUsersField = value
            End Set
        End Property

        Public Property TotalUsages() As String
            Get
                Return Me.totalUsagesField
            End Get
            Set
                Me.totalUsagesField = value
            End Set
        End Property

        Public Property FirstTagging() As Tagging
            Get
                Return Me.firstTaggingField
            End Get
            Set
                Me.firstTaggingField = value
            End Set
        End Property

        Public Property LastTagging() As Tagging
            Get
                Return Me.lastTaggingField
            End Get
            Set
                Me.lastTaggingField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one customer list in full: identity and URL, names, type, counters, dates, image,
    ''' rating, tags and its ListItem entries. Dates and counters keep the exact text the service
    ''' sent. The two value-typed members, ListType and AverageRating, each pair with a Specified
    ''' flag because a value type cannot be Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class List

        Private listIdField As String

        Private listURLField As String

        Private registryNumberField As String

        Private listNameField As String

        ''' <summary>
        ''' An enum field cannot be Nothing. When the ListType element is absent it keeps the enum's
        ''' zero value, which is indistinguishable from a real value unless listTypeFieldSpecified
        ''' is consulted.
        ''' </summary>
        Private listTypeField As ListListType

        ''' <summary>
        ''' When this is False, the serializer skips the ListType element on write. On read, the
        ''' serializer sets it to True only if a ListType element was present in the XML.
        ''' </summary>
        Private listTypeFieldSpecified As Boolean

        Private totalItemsField As String

        Private totalPagesField As String

        ''' <summary>
        ''' DateCreated, LastModified and OccasionDate are left as unparsed text. Converting them to
        ''' Date is up to callers, who must handle Nothing and any format the service chooses to
        ''' send.
        ''' </summary>
        Private dateCreatedField As String

        Private lastModifiedField As String

        Private occasionDateField As String

        Private customerNameField As String

        Private partnerNameField As String

        Private additionalNameField As String

        Private commentField As String

        Private imageField As Image

        ''' <summary>
        ''' A Decimal defaults to 0, so a list without a rating and a list rated 0 look the same in
        ''' this field. For example, a reply with no AverageRating element leaves this at 0 with
        ''' averageRatingFieldSpecified False.
        ''' </summary>
        Private averageRatingField As Decimal

        Private averageRatingFieldSpecified As Boolean

        Private totalVotesField As String

        Private totalTimesReadField As String

        Private tagsField As Tags

        ''' <summary>
        ''' Each ListItem child element becomes one array entry, in document order. If the list has
        ''' no entries, the field can stay Nothing, so check for Nothing before iterating.
        ''' </summary>
        Private listItemField() As ListItem

        Public Property ListId() As String
            Get
                Return Me.listIdField
            End Get
            Set
                Me.listIdField = value
            End Set
        End Property

        Public Property ListURL() As String
            Get
                Return Me.listURLField
            End Get
            Set
                Me.listURLField = value
            End Set
        End Property

        Public Property RegistryNumber() As String
            Get
                Return Me.registryNumberField
            End Get
            Set
                Me.registryNumberField = value
            End Set
        End Property

        Public Property ListName() As String
            Get
                Return Me.listNameField
            End Get
            Set
                Me.listNameField = value
            End Set
        End Property

        Public Property ListType() As ListListType
            Get
                Return Me.listTypeField
            End Get
            Set
                Me.listTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with ListType
        ''' purely by name (property name plus "Specified"), so renaming either property silently
        ''' breaks the link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ListTypeSpecified() As Boolean
            Get
                Return Me.listTypeFieldSpecified
            End Get
            Set
                Me.listTypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The nonNegativeInteger DataType maps the schema integer to a String. The value therefore
        ''' is not limited to the range of a .NET integer type, and it must be parsed before any
        ''' arithmetic.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalItems() As String
            Get
                Return Me.totalItemsField
            End Get
            Set
                Me.totalItemsField = value
            End Set
        End Property

        ''' <summary>
        ''' A text count like TotalItems. Compare it with a page number only after parsing, because
        ''' as strings "10" sorts before "9".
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

        Public Property DateCreated() As String
            Get
                Return Me.dateCreatedField
            End Get
            Set
                Me.dateCreatedField = value
            End Set
        End Property

        Public Property LastModified() As String
            Get
                Return Me.lastModifiedField
            End Get
            Set
                Me.lastModifiedField = value
            End Set
        End Property

        Public Property OccasionDate() As String
            Get
                Return Me.occasionDateField
            End Get
            Set
                Me.occasionDateField = value
            End Set
        End Property

        Public Property CustomerName() As String
            Get
                Return Me.customerNameField
            End Get
            Set
                Me.customerNameField = value
            End Set
        End Property

        Public Property PartnerName() As String
            Get
                Return Me.partnerNameField
            End Get
            Set
                Me.partnerNameField = value
            End Set
        End Property

        Public Property AdditionalName() As String
            Get
                Return Me.additionalNameField
            End Get
            Set
                Me.additionalNameField = value
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property

        Public Property Image() As Image
            Get
                Return Me.imageField
            End Get
            Set
                Me.imageField = value
            End Set
        End Property

        Public Property AverageRating() As Decimal
            Get
                Return Me.averageRatingField
            End Get
            Set
                Me.averageRatingField = value
            End Set
        End Property

        ''' <summary>
        ''' When building a List to serialize, set this to True along with AverageRating. Otherwise
        ''' the rating element is omitted, even for a nonzero value such as 4.5.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property AverageRatingSpecified() As Boolean
            Get
                Return Me.averageRatingFieldSpecified
            End Get
            Set
                Me.averageRatingFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' TotalVotes and TotalTimesRead are nonNegativeInteger text like TotalItems. A missing
        ''' element leaves Nothing, not "0".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalVotes() As String
            Get
                Return Me.totalVotesField
            End Get
            Set
                Me.totalVotesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalTimesRead() As String
            Get
                Return Me.totalTimesReadField
            End Get
            Set
                Me.totalTimesReadField = value
            End Set
        End Property

        Public Property Tags() As Tags
            Get
                Return Me.tagsField
            End Get
            Set
                Me.tagsField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement with a name on an array property flattens the array: each entry is written as
        ''' a direct ListItem child of the List element, with no wrapping collection element. The
        ''' setter stores the caller's array reference, so later changes to its slots are visible
        ''' through this List.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ListItem")>  _
        Public Property ListItem() As ListItem()
            Get
                Return Me.listItemField
            End Get
            Set
                Me.listItemField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry on a List, pairing the listed Item with per-entry data: date added, comment,
    ''' desired and received quantities, and priority. All of these are kept as text and none is
    ''' validated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListItem

        Private listItemIdField As String

        Private dateAddedField As String

        Private commentField As String

        ''' <summary>
        ''' To find how many are still wanted, parse both quantities. For example, QuantityDesired
        ''' "3" and QuantityReceived "1" leave 2. Treat Nothing as unknown rather than zero, since
        ''' either element may be absent.
        ''' </summary>
        Private quantityDesiredField As String

        Private quantityReceivedField As String

        ''' <summary>
        ''' Priority is free text. Nothing here restricts it to a fixed set of values or orders
        ''' ListItem entries by it.
        ''' </summary>
        Private priorityField As String

        Private itemField As Item

        Public Property ListItemId() As String
            Get
                Return Me.listItemIdField
            End Get
            Set
                Me.listItemIdField = value
            End Set
        End Property

        Public Property DateAdded() As String
            Get
                Return Me.dateAddedField
            End Get
            Set
                Me.dateAddedField = value
            End Set
        End Property

        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property

        Public Property QuantityDesired() As String
            Get
                Return Me.quantityDesiredField
            End Get
            Set
                Me.quantityDesiredField = value
            End Set
        End Property

        Public Property QuantityReceived() As String
            Get
                Return Me.quantityReceivedField
            End Get
            Set
                Me.quantityReceivedField = value
            End Set
        End Property

        Public Property Priority() As String
            Get
                Return Me.priorityField
            End Get
            Set
                Me.priorityField = value
            End Set
        End Property

        Public Property Item() As Item
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Follows the TaggedItems pattern once more, with a Guide as the tagged target. The counts
    ''' stay as text and the Tagging records stay optional.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TaggedGuides

        Private guideField As Guide

        Private distinctUsersField As String

        Private totalUsagesField As String

        Private firstTaggingField As Tagging

        Private lastTaggingField As Tagging

        Public Property Guide() As Guide
            Get
                Return Me.guideField
            End Get
            Set
                Me.guideField = value
            End Set
        End Property

        Public Property DistinctUsers() As String
            Get
                Return Me.distinctUsersField
            End Get
            Set
                Me.distinctUsersField = value
            End Set
        End Property

        Public Property TotalUsages() As String
            Get
                Return Me.totalUsagesField
            End Get
            Set
                Me.totalUsagesField = value
            End Set
        End Property

        Public Property FirstTagging() As Tagging
            Get
                Return Me.firstTaggingField
            End Get
            Set
                Me.firstTaggingField = value
            End Set
        End Property

        Public Property LastTagging() As Tagging
            Get
                Return Me.lastTaggingField
            End Get
            Set
                Me.lastTaggingField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries only a GuideId. A TaggedGuides instance therefore gives an identifier but no guide
    ''' title or content through this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Guide

        Private guideIdField As String

        Public Property GuideId() As String
            Get
                Return Me.guideIdField
            End Get
            Set
                Me.guideIdField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A lightweight list reference holding only ListId and ListName, unlike the full List class
    ''' above. It has no items, counters or ratings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListmaniaListsListmaniaList

        Private listIdField As String

        Private listNameField As String

        Public Property ListId() As String
            Get
                Return Me.listIdField
            End Get
            Set
                Me.listIdField = value
            End Set
        End Property

        Public Property ListName() As String
            Get
                Return Me.listNameField
            End Get
            Set
                Me.listNameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Summarizes in-book search results with a total excerpt count and a single
    ''' SearchInsideExcerpt. Even when TotalExcerpts parses to more than 1, only one excerpt can be
    ''' held in this object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SearchInside

        Private totalExcerptsField As String

        Private excerptField As SearchInsideExcerpt

        ''' <summary>
        ''' Text typed as nonNegativeInteger. Parse it before comparing it to anything, and expect
        ''' Nothing if the element was not sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalExcerpts() As String
            Get
                Return Me.totalExcerptsField
            End Get
            Set
                Me.totalExcerptsField = value
            End Set
        End Property

        Public Property Excerpt() As SearchInsideExcerpt
            Get
                Return Me.excerptField
            End Get
            Set
                Me.excerptField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One matched excerpt with its location (page type, page number, sequence number), a checksum
    ''' and the excerpt text. All five members are strings with no validation here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SearchInsideExcerpt

        Private checksumField As String

        Private pageTypeField As String

        ''' <summary>
        ''' PageNumber and SequenceNumber have no numeric DataType at all, so they are plain
        ''' strings. To order excerpts, parse them first: as text, "12" sorts before "9".
        ''' </summary>
        Private pageNumberField As String

        Private sequenceNumberField As String

        ''' <summary>
        ''' Text holds the excerpt exactly as deserialized. Any markup escaping has already been
        ''' undone by the XML reader, so it must be re-escaped if shown in HTML.
        ''' </summary>
        Private textField As String

        Public Property Checksum() As String
            Get
                Return Me.checksumField
            End Get
            Set
                Me.checksumField = value
            End Set
        End Property

        Public Property PageType() As String
            Get
                Return Me.pageTypeField
            End Get
            Set
                Me.pageTypeField = value
            End Set
        End Property

        Public Property PageNumber() As String
            Get
                Return Me.pageNumberField
            End Get
            Set
                Me.pageNumberField = value
            End Set
        End Property

        Public Property SequenceNumber() As String
            Get
                Return Me.sequenceNumberField
            End Get
            Set
                Me.sequenceNumberField = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Names another version of an item by ASIN, title and binding. It holds no Item reference, so
    ''' the ASIN string is the only link to that version.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemAlternateVersion

        Private aSINField As String

        Private titleField As String

        Private bindingField As String

        Public Property ASIN() As String
            Get
                Return Me.aSINField
            End Get
            Set
                Me.aSINField = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Me.titleField
            End Get
            Set
                Me.titleField = value
            End Set
        End Property

        Public Property Binding() As String
            Get
                Return Me.bindingField
            End Get
            Set
                Me.bindingField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups result bins under one narrowing dimension. NarrowBy travels as an XML attribute on
    ''' the element, while each Bin is a repeated child element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SearchBinSet

        Private binField() As Bin

        Private narrowByField As String

        ''' <summary>
        ''' Flattened like List.ListItem: each Bin child element becomes one array entry with no
        ''' wrapper, and an empty set can leave the property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Bin")>  _
        Public Property Bin() As Bin()
            Get
                Return Me.binField
            End Get
            Set
                Me.binField = value
            End Set
        End Property

        ''' <summary>
        ''' Because this is an XmlAttribute, the value sits in the start tag. A Nothing value makes
        ''' the serializer omit the attribute entirely rather than write it empty.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property NarrowBy() As String
            Get
                Return Me.narrowByField
            End Get
            Set
                Me.narrowByField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One bin of narrowed results: its display name, how many items fall in it, and the
    ''' BinParameter name/value pairs that select it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Bin

        Private binNameField As String

        Private binItemCountField As String

        Private binParameterField() As BinBinParameter

        Public Property BinName() As String
            Get
                Return Me.binNameField
            End Get
            Set
                Me.binNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared positiveInteger, unlike the nonNegativeInteger counters elsewhere in this file,
        ''' so "0" falls outside the declared type. The property itself still accepts any string,
        ''' including Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property BinItemCount() As String
            Get
                Return Me.binItemCountField
            End Get
            Set
                Me.binItemCountField = value
            End Set
        End Property

        ''' <summary>
        ''' Each BinParameter child becomes one array entry in document order. The array order is
        ''' kept exactly when the object is written back.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BinParameter")>  _
        Public Property BinParameter() As BinBinParameter()
            Get
                Return Me.binParameterField
            End Get
            Set
                Me.binParameterField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A single name/value pair. Both parts are plain strings, and this class does not check for
    ''' duplicates or empty names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BinBinParameter

        Private nameField As String

        Private valueField As String

        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property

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
    ''' Request envelope for an item lookup: marketplace and account identifiers, the Validate and
    ''' XMLEscaping switches, one Shared ItemLookupRequest and an array of ItemLookupRequest
    ''' objects. BrowseNodeLookup, ListSearch, ListLookup and CustomerContentSearch below repeat
    ''' this layout with their own request types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemLookup

        Private marketplaceDomainField As String

        ''' <summary>
        ''' AWSAccessKeyId, SubscriptionId and AssociateTag go into the message as plain element
        ''' text. This class neither requires nor checks any of them before the object is
        ''' serialized.
        ''' </summary>
        Private aWSAccessKeyIdField As String

        Private subscriptionIdField As String

        Private associateTagField As String

        ''' <summary>
        ''' Validate and XMLEscaping are Strings, not Booleans. The serializer sends exactly the
        ''' text the caller assigns, and nothing when the value is Nothing.
        ''' </summary>
        Private validateField As String

        Private xMLEscapingField As String

        ''' <summary>
        ''' A single request object of the same type as the Request entries. It is a separate field,
        ''' serialized as its own Shared element ahead of the Request elements.
        ''' </summary>
        Private sharedField As ItemLookupRequest

        Private requestField() As ItemLookupRequest

        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property

        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property

        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
            End Set
        End Property

        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property

        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property

        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets are needed because Shared is a Visual Basic keyword. They escape the
        ''' identifier only, so the property and its XML element are still named Shared.
        ''' </summary>
        Public Property [Shared]() As ItemLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array entry is written as its own Request element directly under ItemLookup, with
        ''' no wrapper. An array of two entries yields two sibling Request elements in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As ItemLookupRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to an item lookup: the OperationRequest block plus one Items container per Items
    ''' element in the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemLookupResponse

        Private operationRequestField As OperationRequest

        Private itemsField() As Items

        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened: each Items element in the reply becomes one array entry in order. Check for
        ''' Nothing before indexing, as a reply may carry none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Items")>  _
        Public Property Items() As Items()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request envelope for a browse node lookup. It follows the same layout as ItemLookup, but its
    ''' Shared and Request members are BrowseNodeLookupRequest objects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNodeLookup

        Private marketplaceDomainField As String

        Private aWSAccessKeyIdField As String

        Private subscriptionIdField As String

        Private associateTagField As String

        Private validateField As String

        Private xMLEscapingField As String

        ''' <summary>
        ''' The single Shared BrowseNodeLookupRequest, stored and serialized independently of the
        ''' Request array.
        ''' </summary>
        Private sharedField As BrowseNodeLookupRequest

        Private requestField() As BrowseNodeLookupRequest

        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property

        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property

        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
            End Set
        End Property

        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property

        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property

        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property

        ''' <summary>
        ''' Bracketed for the same keyword reason as ItemLookup.Shared; the element name stays
        ''' Shared.
        ''' </summary>
        Public Property [Shared]() As BrowseNodeLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened into sibling Request elements, one per array entry, written in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As BrowseNodeLookupRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to a browse node lookup: the OperationRequest block plus one BrowseNodes container per
    ''' BrowseNodes element received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNodeLookupResponse

        Private operationRequestField As OperationRequest

        Private browseNodesField() As BrowseNodes

        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property

        ''' <summary>
        ''' Each BrowseNodes element becomes one array entry. The array can be Nothing when the
        ''' reply contains none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("BrowseNodes")>  _
        Public Property BrowseNodes() As BrowseNodes()
            Get
                Return Me.browseNodesField
            End Get
            Set
                Me.browseNodesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request envelope for a list search. It has the ItemLookup layout, with ListSearchRequest as
    ''' the type of Shared and of each Request entry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListSearch

        Private marketplaceDomainField As String

        Private aWSAccessKeyIdField As String

        Private subscriptionIdField As String

        Private associateTagField As String

        Private validateField As String

        Private xMLEscapingField As String

        ''' <summary>
        ''' The Shared ListSearchRequest, held apart from the Request array and written as its own
        ''' element.
        ''' </summary>
        Private sharedField As ListSearchRequest

        Private requestField() As ListSearchRequest

        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property

        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property

        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
            End Set
        End Property

        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property

        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property

        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property

        Public Property [Shared]() As ListSearchRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property

        ''' <summary>
        ''' Each ListSearchRequest is written as a separate Request element under ListSearch, in
        ''' array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As ListSearchRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to a list search. Like ListLookupResponse it returns Lists containers, so code that
    ''' reads list results can handle both replies the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListSearchResponse

        Private operationRequestField As OperationRequest

        Private listsField() As Lists

        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property

        ''' <summary>
        ''' One Lists entry per Lists element in the reply, in order. Check for Nothing before
        ''' iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Lists")>  _
        Public Property Lists() As Lists()
            Get
                Return Me.listsField
            End Get
            Set
                Me.listsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The result container used by both ListSearchResponse and ListLookupResponse. It holds the
    ''' Request that produced it, total result and page counts as text, and the List entries
    ''' returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Lists

        ''' <summary>
        ''' Holds the Request object returned inside this container. Nothing here ties it to the
        ''' Request array of the envelope that was sent.
        ''' </summary>
        Private requestField As Request

        Private totalResultsField As String

        Private totalPagesField As String

        Private listField() As List

        Public Property Request() As Request
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property

        ''' <summary>
        ''' TotalResults is text and is not tied to the length of the List array here. Parse it
        ''' before comparing, and expect the array itself to be Nothing when no List elements came
        ''' back.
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
        ''' Parse before use. For example, "3" has to become the number 3 before a caller can loop
        ''' over pages 1 through 3.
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
        ''' Flattened: each List child element becomes one entry, and each entry is a full List with
        ''' its own ListItem array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("List")>  _
        Public Property List() As List()
            Get
                Return Me.listField
            End Get
            Set
                Me.listField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request envelope for a list lookup, with the same layout as ItemLookup and ListLookupRequest
    ''' as the request type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListLookup

        Private marketplaceDomainField As String

        Private aWSAccessKeyIdField As String

        Private subscriptionIdField As String

        Private associateTagField As String

        Private validateField As String

        Private xMLEscapingField As String

        ''' <summary>
        ''' The Shared ListLookupRequest, serialized as its own element alongside the Request
        ''' entries.
        ''' </summary>
        Private sharedField As ListLookupRequest

        Private requestField() As ListLookupRequest

        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property

        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property

        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
            End Set
        End Property

        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property

        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property

        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property

        Public Property [Shared]() As ListLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property

        ''' <summary>
        ''' Each ListLookupRequest becomes its own Request element, written in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As ListLookupRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to a list lookup, holding the OperationRequest block and Lists containers of the same
    ''' type that ListSearchResponse returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ListLookupResponse

        Private operationRequestField As OperationRequest

        Private listsField() As Lists

        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property

        ''' <summary>
        ''' One Lists entry per Lists element received. The property is Nothing if none were
        ''' present.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Lists")>  _
        Public Property Lists() As Lists()
            Get
                Return Me.listsField
            End Get
            Set
                Me.listsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request envelope for a customer content search, with the same layout as the other envelopes
    ''' and CustomerContentSearchRequest as the request type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CustomerContentSearch

        Private marketplaceDomainField As String

        Private aWSAccessKeyIdField As String

        Private subscriptionIdField As String

        Private associateTagField As String

        Private validateField As String

        Private xMLEscapingField As String

        ''' <summary>
        ''' The Shared CustomerContentSearchRequest, kept separate from the Request array.
        ''' </summary>
        Private sharedField As CustomerContentSearchRequest

        Private requestField() As CustomerContentSearchRequest

        Public Property MarketplaceDomain() As String
            Get
                Return Me.marketplaceDomainField
            End Get
            Set
                Me.marketplaceDomainField = value
            End Set
        End Property

        Public Property AWSAccessKeyId() As String
            Get
                Return Me.aWSAccessKeyIdField
            End Get
            Set
                Me.aWSAccessKeyIdField = value
            End Set
        End Property

        Public Property SubscriptionId() As String
            Get
                Return Me.subscriptionIdField
            End Get
            Set
                Me.subscriptionIdField = value
            End Set
        End Property

        Public Property AssociateTag() As String
            Get
                Return Me.associateTagField
            End Get
            Set
                Me.associateTagField = value
            End Set
        End Property

        Public Property Validate() As String
            Get
                Return Me.validateField
            End Get
            Set
                Me.validateField = value
            End Set
        End Property

        Public Property XMLEscaping() As String
            Get
                Return Me.xMLEscapingField
            End Get
            Set
                Me.xMLEscapingField = value
            End Set
        End Property

        Public Property [Shared]() As CustomerContentSearchRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property

        ''' <summary>
        ''' Each CustomerContentSearchRequest is written as a sibling Request element in array
        ''' order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Request")>  _
        Public Property Request() As CustomerContentSearchRequest()
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to a customer content search: the OperationRequest block plus Customers containers
    ''' instead of Lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CustomerContentSearchResponse

        Private operationRequestField As OperationRequest

        Private customersField() As Customers

        Public Property OperationRequest() As OperationRequest
            Get
                Return Me.operationRequestField
            End Get
            Set
                Me.operationRequestField = value
            End Set
        End Property

        ''' <summary>
        ''' One Customers entry per Customers element in the reply. Check for Nothing before
        ''' iterating.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Customers")>  _
        Public Property Customers() As Customers()
            Get
                Return Me.customersField
            End Get
            Set
                Me.customersField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Result container for customer searches, shaped like Lists: the Request, text counts for
    ''' results and pages, and the Customer entries returned.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3", "3.0.5305.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Customers

        Private requestField As Request

        Private totalResultsField As String

        Private totalPagesField As String

        Private customerField() As Customer

        Public Property Request() As Request
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property

        ''' <summary>
        ''' Text typed as nonNegativeInteger, as in Lists. Parse it before arithmetic and handle
        ''' Nothing.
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
        ''' Flattened: each Customer child element becomes one array entry in order. The getter
        ''' returns the stored array itself, not a copy.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Customer")>  _
        Public Property Customer() As Customer()
            Get
                Return Me.customerField
            End Get
            Set
                Me.customerField = value
            End Set
        End Property
    End Class

End Namespace
