Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace com.amazon.webservices
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class OfferListing
        
        Private offerListingIdField As String
        
        Private priceField As Price
        
        Private salePriceField As Price
        
        Private amountSavedField As Price
        
        Private percentageSavedField As String
        
        Private availabilityField As String
        
        Private availabilityAttributesField As OfferListingAvailabilityAttributes
        
        Private isEligibleForSuperSaverShippingField As Boolean
        
        Private isEligibleForSuperSaverShippingFieldSpecified As Boolean
        
        Private isEligibleForPrimeField As Boolean
        
        Private isEligibleForPrimeFieldSpecified As Boolean
        
        Public Property OfferListingId() As String
            Get
                Return Me.offerListingIdField
            End Get
            Set
                Me.offerListingIdField = value
            End Set
        End Property
        
        Public Property Price() As Price
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
        
        Public Property SalePrice() As Price
            Get
                Return Me.salePriceField
            End Get
            Set
                Me.salePriceField = value
            End Set
        End Property
        
        Public Property AmountSaved() As Price
            Get
                Return Me.amountSavedField
            End Get
            Set
                Me.amountSavedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property PercentageSaved() As String
            Get
                Return Me.percentageSavedField
            End Get
            Set
                Me.percentageSavedField = value
            End Set
        End Property
        
        Public Property Availability() As String
            Get
                Return Me.availabilityField
            End Get
            Set
                Me.availabilityField = value
            End Set
        End Property
        
        Public Property AvailabilityAttributes() As OfferListingAvailabilityAttributes
            Get
                Return Me.availabilityAttributesField
            End Get
            Set
                Me.availabilityAttributesField = value
            End Set
        End Property
        
        Public Property IsEligibleForSuperSaverShipping() As Boolean
            Get
                Return Me.isEligibleForSuperSaverShippingField
            End Get
            Set
                Me.isEligibleForSuperSaverShippingField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsEligibleForSuperSaverShippingSpecified() As Boolean
            Get
                Return Me.isEligibleForSuperSaverShippingFieldSpecified
            End Get
            Set
                Me.isEligibleForSuperSaverShippingFieldSpecified = value
            End Set
        End Property
        
        Public Property IsEligibleForPrime() As Boolean
            Get
                Return Me.isEligibleForPrimeField
            End Get
            Set
                Me.isEligibleForPrimeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsEligibleForPrimeSpecified() As Boolean
            Get
                Return Me.isEligibleForPrimeFieldSpecified
            End Get
            Set
                Me.isEligibleForPrimeFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class OfferListingAvailabilityAttributes
        
        Private availabilityTypeField As String
        
        Private isPreorderField As Boolean
        
        Private isPreorderFieldSpecified As Boolean
        
        Private minimumHoursField As String
        
        Private maximumHoursField As String
        
        Public Property AvailabilityType() As String
            Get
                Return Me.availabilityTypeField
            End Get
            Set
                Me.availabilityTypeField = value
            End Set
        End Property
        
        Public Property IsPreorder() As Boolean
            Get
                Return Me.isPreorderField
            End Get
            Set
                Me.isPreorderField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsPreorderSpecified() As Boolean
            Get
                Return Me.isPreorderFieldSpecified
            End Get
            Set
                Me.isPreorderFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property MinimumHours() As String
            Get
                Return Me.minimumHoursField
            End Get
            Set
                Me.minimumHoursField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
        Public Property MaximumHours() As String
            Get
                Return Me.maximumHoursField
            End Get
            Set
                Me.maximumHoursField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class LoyaltyPoints
        
        Private pointsField As String
        
        Private typicalRedemptionValueField As Price
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property Points() As String
            Get
                Return Me.pointsField
            End Get
            Set
                Me.pointsField = value
            End Set
        End Property
        
        Public Property TypicalRedemptionValue() As Price
            Get
                Return Me.typicalRedemptionValueField
            End Get
            Set
                Me.typicalRedemptionValueField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Promotion
        
        Private summaryField As PromotionSummary
        
        Public Property Summary() As PromotionSummary
            Get
                Return Me.summaryField
            End Get
            Set
                Me.summaryField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class PromotionSummary
        
        Private promotionIdField As String
        
        Private categoryField As String
        
        Private startDateField As String
        
        Private endDateField As String
        
        Private eligibilityRequirementDescriptionField As String
        
        Private benefitDescriptionField As String
        
        Private termsAndConditionsField As String
        
        Public Property PromotionId() As String
            Get
                Return Me.promotionIdField
            End Get
            Set
                Me.promotionIdField = value
            End Set
        End Property
        
        Public Property Category() As String
            Get
                Return Me.categoryField
            End Get
            Set
                Me.categoryField = value
            End Set
        End Property
        
        Public Property StartDate() As String
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
        
        Public Property EndDate() As String
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        Public Property EligibilityRequirementDescription() As String
            Get
                Return Me.eligibilityRequirementDescriptionField
            End Get
            Set
                Me.eligibilityRequirementDescriptionField = value
            End Set
        End Property
        
        Public Property BenefitDescription() As String
            Get
                Return Me.benefitDescriptionField
            End Get
            Set
                Me.benefitDescriptionField = value
            End Set
        End Property
        
        Public Property TermsAndConditions() As String
            Get
                Return Me.termsAndConditionsField
            End Get
            Set
                Me.termsAndConditionsField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class VariationSummary
        
        Private lowestPriceField As Price
        
        Private highestPriceField As Price
        
        Private lowestSalePriceField As Price
        
        Private highestSalePriceField As Price
        
        Public Property LowestPrice() As Price
            Get
                Return Me.lowestPriceField
            End Get
            Set
                Me.lowestPriceField = value
            End Set
        End Property
        
        Public Property HighestPrice() As Price
            Get
                Return Me.highestPriceField
            End Get
            Set
                Me.highestPriceField = value
            End Set
        End Property
        
        Public Property LowestSalePrice() As Price
            Get
                Return Me.lowestSalePriceField
            End Get
            Set
                Me.lowestSalePriceField = value
            End Set
        End Property
        
        Public Property HighestSalePrice() As Price
            Get
                Return Me.highestSalePriceField
            End Get
            Set
                Me.highestSalePriceField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class Variations
        
        Private totalVariationsField As String
        
        Private totalVariationPagesField As String
        
        Private variationDimensionsField() As String
        
        Private itemField() As Item
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalVariations() As String
            Get
                Return Me.totalVariationsField
            End Get
            Set
                Me.totalVariationsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
        Public Property TotalVariationPages() As String
            Get
                Return Me.totalVariationPagesField
            End Get
            Set
                Me.totalVariationPagesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("VariationDimension", IsNullable:=false)>  _
        Public Property VariationDimensions() As String()
            Get
                Return Me.variationDimensionsField
            End Get
            Set
                Me.variationDimensionsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Item")>  _
        Public Property Item() As Item()
            Get
                Return Me.itemField
            End Get
            Set
                Me.itemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class CustomerReviews
        
        Private iFrameURLField As String
        
        Private hasReviewsField As Boolean
        
        Private hasReviewsFieldSpecified As Boolean
        
        Public Property IFrameURL() As String
            Get
                Return Me.iFrameURLField
            End Get
            Set
                Me.iFrameURLField = value
            End Set
        End Property
        
        Public Property HasReviews() As Boolean
            Get
                Return Me.hasReviewsField
            End Get
            Set
                Me.hasReviewsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property HasReviewsSpecified() As Boolean
            Get
                Return Me.hasReviewsFieldSpecified
            End Get
            Set
                Me.hasReviewsFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class EditorialReview
        
        Private sourceField As String
        
        Private contentField As String
        
        Private isLinkSuppressedField As Boolean
        
        Private isLinkSuppressedFieldSpecified As Boolean
        
        Public Property Source() As String
            Get
                Return Me.sourceField
            End Get
            Set
                Me.sourceField = value
            End Set
        End Property
        
        Public Property Content() As String
            Get
                Return Me.contentField
            End Get
            Set
                Me.contentField = value
            End Set
        End Property
        
        Public Property IsLinkSuppressed() As Boolean
            Get
                Return Me.isLinkSuppressedField
            End Get
            Set
                Me.isLinkSuppressedField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsLinkSuppressedSpecified() As Boolean
            Get
                Return Me.isLinkSuppressedFieldSpecified
            End Get
            Set
                Me.isLinkSuppressedFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SimilarProductsSimilarProduct
        
        Private aSINField As String
        
        Private titleField As String
        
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class AccessoriesAccessory
        
        Private aSINField As String
        
        Private titleField As String
        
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TracksDisc
        
        Private trackField() As TracksDiscTrack
        
        Private numberField As String
        
        <System.Xml.Serialization.XmlElementAttribute("Track")>  _
        Public Property Track() As TracksDiscTrack()
            Get
                Return Me.trackField
            End Get
            Set
                Me.trackField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")>  _
        Public Property Number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TracksDiscTrack
        
        Private numberField As String
        
        Private valueField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")>  _
        Public Property Number() As String
            Get
                Return Me.numberField
            End Get
            Set
                Me.numberField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNodes
        
        Private requestField As Request
        
        Private browseNodeField() As BrowseNode
        
        Public Property Request() As Request
            Get
                Return Me.requestField
            End Get
            Set
                Me.requestField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("BrowseNode")>  _
        Public Property BrowseNode() As BrowseNode()
            Get
                Return Me.browseNodeField
            End Get
            Set
                Me.browseNodeField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNode
        
        Private browseNodeIdField As String
        
        Private nameField As String
        
        Private isCategoryRootField As Boolean
        
        Private isCategoryRootFieldSpecified As Boolean
        
        Private propertiesField() As [Property]
        
        Private childrenField() As BrowseNode
        
        Private ancestorsField() As BrowseNode
        
        Private topSellersField() As TopSellersTopSeller
        
        Private newReleasesField() As NewReleasesNewRelease
        
        Private topItemSetField() As TopItemSet
        
        Public Property BrowseNodeId() As String
            Get
                Return Me.browseNodeIdField
            End Get
            Set
                Me.browseNodeIdField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property IsCategoryRoot() As Boolean
            Get
                Return Me.isCategoryRootField
            End Get
            Set
                Me.isCategoryRootField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IsCategoryRootSpecified() As Boolean
            Get
                Return Me.isCategoryRootFieldSpecified
            End Get
            Set
                Me.isCategoryRootFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("Property", IsNullable:=false)>  _
        Public Property Properties() As [Property]()
            Get
                Return Me.propertiesField
            End Get
            Set
                Me.propertiesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("BrowseNode", IsNullable:=false)>  _
        Public Property Children() As BrowseNode()
            Get
                Return Me.childrenField
            End Get
            Set
                Me.childrenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("BrowseNode", IsNullable:=false)>  _
        Public Property Ancestors() As BrowseNode()
            Get
                Return Me.ancestorsField
            End Get
            Set
                Me.ancestorsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("TopSeller", IsNullable:=false)>  _
        Public Property TopSellers() As TopSellersTopSeller()
            Get
                Return Me.topSellersField
            End Get
            Set
                Me.topSellersField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlArrayItemAttribute("NewRelease", IsNullable:=false)>  _
        Public Property NewReleases() As NewReleasesNewRelease()
            Get
                Return Me.newReleasesField
            End Get
            Set
                Me.newReleasesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("TopItemSet")>  _
        Public Property TopItemSet() As TopItemSet()
            Get
                Return Me.topItemSetField
            End Get
            Set
                Me.topItemSetField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TopSellersTopSeller
        
        Private aSINField As String
        
        Private titleField As String
        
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class NewReleasesNewRelease
        
        Private aSINField As String
        
        Private titleField As String
        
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
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TopItemSet
        
        Private typeField As String
        
        Private topItemField() As TopItemSetTopItem
        
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("TopItem")>  _
        Public Property TopItem() As TopItemSetTopItem()
            Get
                Return Me.topItemField
            End Get
            Set
                Me.topItemField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class TopItemSetTopItem
        
        Private aSINField As String
        
        Private titleField As String
        
        Private detailPageURLField As String
        
        Private productGroupField As String
        
        Private authorField() As String
        
        Private artistField() As String
        
        Private actorField() As String
        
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
        
        Public Property DetailPageURL() As String
            Get
                Return Me.detailPageURLField
            End Get
            Set
                Me.detailPageURLField = value
            End Set
        End Property
        
        Public Property ProductGroup() As String
            Get
                Return Me.productGroupField
            End Get
            Set
                Me.productGroupField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Author")>  _
        Public Property Author() As String()
            Get
                Return Me.authorField
            End Get
            Set
                Me.authorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Artist")>  _
        Public Property Artist() As String()
            Get
                Return Me.artistField
            End Get
            Set
                Me.artistField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Actor")>  _
        Public Property Actor() As String()
            Get
                Return Me.actorField
            End Get
            Set
                Me.actorField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class SearchBinSet
        
        Private binField() As Bin
        
        Private narrowByField As String
        
        <System.Xml.Serialization.XmlElementAttribute("Bin")>  _
        Public Property Bin() As Bin()
            Get
                Return Me.binField
            End Get
            Set
                Me.binField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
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
        
        <System.Xml.Serialization.XmlElementAttribute(DataType:="positiveInteger")>  _
        Public Property BinItemCount() As String
            Get
                Return Me.binItemCountField
            End Get
            Set
                Me.binItemCountField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class ItemLookup
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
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
        
        Public Property [Shared]() As ItemLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
    Public Class BrowseNodeLookup
        
        Private marketplaceDomainField As String
        
        Private aWSAccessKeyIdField As String
        
        Private associateTagField As String
        
        Private validateField As String
        
        Private xMLEscapingField As String
        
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
        
        Public Property [Shared]() As BrowseNodeLookupRequest
            Get
                Return Me.sharedField
            End Get
            Set
                Me.sharedField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.33440"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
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
    
End Namespace
