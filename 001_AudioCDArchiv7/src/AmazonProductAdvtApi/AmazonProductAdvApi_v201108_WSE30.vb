' Holds request and result shapes for the AWSECommerceService vehicle-part operations as plain
' classes that XmlSerializer writes to and reads from XML message bodies. A caller fills
' VehiclePartSearch or VehiclePartLookup with account strings, one Shared request and any number
' of Request entries, alone or nested in MultiOperation. VehiclePartSearchResponse and
' VehiclePartLookupResponse each carry an OperationRequest and VehicleParts entries, which lead to
' Part, then VehiclePartFit and Fitments with their Fitment rows. VehicleOptions groups ten
' name-and-id option lists. Members only store references in private fields, so there is no shared
' state, no call order and no validation; the XML attributes alone decide element names, nesting
' and omission.
Option Strict On
Option Explicit On

Imports Microsoft.Web.Services3
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace AmazonProductAdvtApi

#Region "Complex Types from AWSECommerceService.wsdl"

#Region "Class VehicleOptions from type VehicleOptions"
''' <summary>
''' Groups ten option lists, one per vehicle attribute. Each array property is written as a wrapper
''' element named after the property, holding one child element per entry. A property left as
''' Nothing writes no wrapper at all, while an array of length zero writes an empty wrapper, so the
''' two cases differ on the wire. XmlSerializer writes properties in declaration order, so
''' reordering them here changes the element order of the output.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleOptions

    ''' <summary>
    ''' Stays Nothing until a caller assigns it or deserialization finds a VehicleBedOptions
    ''' wrapper, so readers must check for Nothing before looping.
    ''' </summary>
    Private vehicleBedOptionsField() As VehicleBed

    Private vehicleBodyStyleOptionsField() As VehicleBodyStyle

    Private vehicleBrakesOptionsField() As VehicleBrakes

    Private vehicleDriveTypeOptionsField() As VehicleDriveType

    Private vehicleEngineOptionsField() As VehicleEngine

    Private vehicleMfrBodyCodeOptionsField() As VehicleMfrBodyCode

    Private vehicleSpringTypesOptionsField() As VehicleSpringTypes

    Private vehicleSteeringOptionsField() As VehicleSteering

    Private vehicleTransmissionOptionsField() As VehicleTransmission

    Private vehicleWheelbaseOptionsField() As VehicleWheelbase

    ''' <summary>
    ''' With IsNullable false, an entry that is Nothing is skipped rather than written as a nil
    ''' element; for example, an array of {bed1, Nothing, bed2} produces only two VehicleBed
    ''' children, and reading them back gives an array of length two.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleBed", IsNullable:=false)>  _
    Public Property VehicleBedOptions() As VehicleBed()
        Get
            ' Returns the stored array itself, so changing its entries through this getter changes
            ' this object's data as well.
            Return Me.vehicleBedOptionsField
        End Get
        Set(ByVal value As VehicleBed())
            ' Keeps the caller's array reference without copying or checking it, so later edits
            ' the caller makes to that array show up in what gets serialized.
            Me.vehicleBedOptionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleBodyStyle", IsNullable:=false)>  _
    Public Property VehicleBodyStyleOptions() As VehicleBodyStyle()
        Get
            Return Me.vehicleBodyStyleOptionsField
        End Get
        Set(ByVal value As VehicleBodyStyle())
            Me.vehicleBodyStyleOptionsField = value
        End Set
    End Property

    ''' <summary>
    ''' The item name matches the class name, so the output nests as a VehicleBrakesOptions wrapper
    ''' around VehicleBrakes elements.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleBrakes", IsNullable:=false)>  _
    Public Property VehicleBrakesOptions() As VehicleBrakes()
        Get
            Return Me.vehicleBrakesOptionsField
        End Get
        Set(ByVal value As VehicleBrakes())
            Me.vehicleBrakesOptionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleDriveType", IsNullable:=false)>  _
    Public Property VehicleDriveTypeOptions() As VehicleDriveType()
        Get
            Return Me.vehicleDriveTypeOptionsField
        End Get
        Set(ByVal value As VehicleDriveType())
            Me.vehicleDriveTypeOptionsField = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same wrapper-plus-items rule as the other option lists; only the wrapper and
    ''' item names differ.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleEngine", IsNullable:=false)>  _
    Public Property VehicleEngineOptions() As VehicleEngine()
        Get
            Return Me.vehicleEngineOptionsField
        End Get
        Set(ByVal value As VehicleEngine())
            Me.vehicleEngineOptionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleMfrBodyCode", IsNullable:=false)>  _
    Public Property VehicleMfrBodyCodeOptions() As VehicleMfrBodyCode()
        Get
            Return Me.vehicleMfrBodyCodeOptionsField
        End Get
        Set(ByVal value As VehicleMfrBodyCode())
            Me.vehicleMfrBodyCodeOptionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleSpringTypes", IsNullable:=false)>  _
    Public Property VehicleSpringTypesOptions() As VehicleSpringTypes()
        Get
            Return Me.vehicleSpringTypesOptionsField
        End Get
        Set(ByVal value As VehicleSpringTypes())
            Me.vehicleSpringTypesOptionsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleSteering", IsNullable:=false)>  _
    Public Property VehicleSteeringOptions() As VehicleSteering()
        Get
            Return Me.vehicleSteeringOptionsField
        End Get
        Set(ByVal value As VehicleSteering())
            Me.vehicleSteeringOptionsField = value
        End Set
    End Property

    ''' <summary>
    ''' Renaming this property would rename the wrapper element on the wire, since no XmlArray
    ''' attribute fixes the wrapper name separately.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleTransmission", IsNullable:=false)>  _
    Public Property VehicleTransmissionOptions() As VehicleTransmission()
        Get
            Return Me.vehicleTransmissionOptionsField
        End Get
        Set(ByVal value As VehicleTransmission())
            Me.vehicleTransmissionOptionsField = value
        End Set
    End Property

    ''' <summary>
    ''' Declared last among the option lists, so its wrapper element is written last.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("VehicleWheelbase", IsNullable:=false)>  _
    Public Property VehicleWheelbaseOptions() As VehicleWheelbase()
        Get
            Return Me.vehicleWheelbaseOptionsField
        End Get
        Set(ByVal value As VehicleWheelbase())
            Me.vehicleWheelbaseOptionsField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleBed from type VehicleBed"
''' <summary>
''' One bed option as a name and id pair; the nine classes after it have the same two-member shape
''' with different element names.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleBed

    ''' <summary>
    ''' A Nothing value means no BedName element is written, whereas an empty string still writes an
    ''' empty element.
    ''' </summary>
    Private bedNameField As String

    Private bedIdField As String

    ''' <summary>
    ''' With no attribute, the element name is the property name, BedName, inside the namespace set
    ''' on the class.
    ''' </summary>
    Public Property BedName() As String
        Get
            Return Me.bedNameField
        End Get
        Set(ByVal value As String)
            Me.bedNameField = value
        End Set
    End Property

    ''' <summary>
    ''' The schema type is nonNegativeInteger but the value is held as text, so it is written and
    ''' read as the string itself; a caller needing arithmetic must parse it, for example
    ''' Integer.Parse("12") giving 12.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property BedId() As String
        Get
            Return Me.bedIdField
        End Get
        Set(ByVal value As String)
            ' No check is made that the text holds only digits; whatever string is assigned is
            ' what the serializer sends.
            Me.bedIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleBodyStyle from type VehicleBodyStyle"
''' <summary>
''' Body style option as a name and id pair, mapped the same way as VehicleBed.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleBodyStyle

    Private bodyStyleNameField As String

    Private bodyStyleIdField As String

    Public Property BodyStyleName() As String
        Get
            Return Me.bodyStyleNameField
        End Get
        Set(ByVal value As String)
            Me.bodyStyleNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Like BedId, the id is kept as text; comparing two ids as strings treats "7" and "07" as
    ''' different values even though both parse to 7.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property BodyStyleId() As String
        Get
            Return Me.bodyStyleIdField
        End Get
        Set(ByVal value As String)
            Me.bodyStyleIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleBrakes from type VehicleBrakes"
''' <summary>
''' Brakes option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleBrakes

    Private brakesNameField As String

    Private brakesIdField As String

    Public Property BrakesName() As String
        Get
            Return Me.brakesNameField
        End Get
        Set(ByVal value As String)
            Me.brakesNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Leaving this Nothing omits the BrakesId element from the output entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property BrakesId() As String
        Get
            Return Me.brakesIdField
        End Get
        Set(ByVal value As String)
            Me.brakesIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleDriveType from type VehicleDriveType"
''' <summary>
''' Drive type option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleDriveType

    Private driveTypeNameField As String

    Private driveTypeIdField As String

    Public Property DriveTypeName() As String
        Get
            Return Me.driveTypeNameField
        End Get
        Set(ByVal value As String)
            Me.driveTypeNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Id held as nonNegativeInteger text, as in the sibling option classes.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property DriveTypeId() As String
        Get
            Return Me.driveTypeIdField
        End Get
        Set(ByVal value As String)
            Me.driveTypeIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleEngine from type VehicleEngine"
''' <summary>
''' Engine option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleEngine

    Private engineNameField As String

    Private engineIdField As String

    Public Property EngineName() As String
        Get
            Return Me.engineNameField
        End Get
        Set(ByVal value As String)
            Me.engineNameField = value
        End Set
    End Property

    ''' <summary>
    ''' Id held as text; parse it before any numeric comparison or sorting, since string order
    ''' places "10" before "9".
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property EngineId() As String
        Get
            Return Me.engineIdField
        End Get
        Set(ByVal value As String)
            Me.engineIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleMfrBodyCode from type VehicleMfrBodyCode"
''' <summary>
''' Manufacturer body code option as a name and id pair, with the property names used as element
''' names.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleMfrBodyCode

    Private mfrBodyCodeNameField As String

    Private mfrBodyCodeIdField As String

    Public Property MfrBodyCodeName() As String
        Get
            Return Me.mfrBodyCodeNameField
        End Get
        Set(ByVal value As String)
            Me.mfrBodyCodeNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property MfrBodyCodeId() As String
        Get
            Return Me.mfrBodyCodeIdField
        End Get
        Set(ByVal value As String)
            Me.mfrBodyCodeIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleSpringTypes from type VehicleSpringTypes"
''' <summary>
''' Spring types option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleSpringTypes

    Private springTypesNameField As String

    Private springTypesIdField As String

    Public Property SpringTypesName() As String
        Get
            Return Me.springTypesNameField
        End Get
        Set(ByVal value As String)
            Me.springTypesNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SpringTypesId() As String
        Get
            Return Me.springTypesIdField
        End Get
        Set(ByVal value As String)
            Me.springTypesIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleSteering from type VehicleSteering"
''' <summary>
''' Steering option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleSteering

    Private steeringNameField As String

    Private steeringIdField As String

    Public Property SteeringName() As String
        Get
            Return Me.steeringNameField
        End Get
        Set(ByVal value As String)
            Me.steeringNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property SteeringId() As String
        Get
            Return Me.steeringIdField
        End Get
        Set(ByVal value As String)
            Me.steeringIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleTransmission from type VehicleTransmission"
''' <summary>
''' Transmission option as a name and id pair.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleTransmission

    Private transmissionNameField As String

    Private transmissionIdField As String

    Public Property TransmissionName() As String
        Get
            Return Me.transmissionNameField
        End Get
        Set(ByVal value As String)
            Me.transmissionNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property TransmissionId() As String
        Get
            Return Me.transmissionIdField
        End Get
        Set(ByVal value As String)
            Me.transmissionIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleWheelbase from type VehicleWheelbase"
''' <summary>
''' Wheelbase option as a name and id pair, the last of the ten shapes that VehicleOptions lists.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleWheelbase

    Private wheelbaseNameField As String

    Private wheelbaseIdField As String

    Public Property WheelbaseName() As String
        Get
            Return Me.wheelbaseNameField
        End Get
        Set(ByVal value As String)
            Me.wheelbaseNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property WheelbaseId() As String
        Get
            Return Me.wheelbaseIdField
        End Get
        Set(ByVal value As String)
            Me.wheelbaseIdField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehiclePartSearch from type VehiclePartSearch"
''' <summary>
''' Request body for the vehicle part search. Account and setting strings come first, then one
''' Shared element, then the Request entries, in that order on the wire because of declaration
''' order.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehiclePartSearch

    ''' <summary>
    ''' Every string member of this class is written as an element named after its property when it
    ''' is not Nothing.
    ''' </summary>
    Private marketplaceDomainField As String

    ''' <summary>
    ''' Carried as plain element text in the serialized body; the object keeps it as-is for its
    ''' whole lifetime.
    ''' </summary>
    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    Private sharedField As VehiclePartSearchRequest

    Private requestField() As VehiclePartSearchRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal value As String)
            Me.marketplaceDomainField = value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal value As String)
            Me.aWSAccessKeyIdField = value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal value As String)
            Me.subscriptionIdField = value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal value As String)
            Me.associateTagField = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String rather than Boolean, so the exact text assigned is sent unchanged; "True"
    ''' and "true" go out as typed.
    ''' </summary>
    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal value As String)
            Me.validateField = value
        End Set
    End Property

    ''' <summary>
    ''' Also a free string; no mapping between text and setting happens in this class.
    ''' </summary>
    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal value As String)
            Me.xMLEscapingField = value
        End Set
    End Property

    ''' <summary>
    ''' The brackets escape the VB keyword Shared; the element name stays "Shared" because the
    ''' serializer uses the property name.
    ''' </summary>
    Public Property [Shared]() As VehiclePartSearchRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal value As VehiclePartSearchRequest)
            Me.sharedField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on an array flattens it: two entries produce two sibling Request elements with no
    ''' wrapper, unlike the option lists above. Nothing writes no Request elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")>  _
    Public Property Request() As VehiclePartSearchRequest()
        Get
            ' Can be Nothing after deserialization if no Request elements were present, so check
            ' before indexing.
            Return Me.requestField
        End Get
        Set(ByVal value As VehiclePartSearchRequest())
            Me.requestField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehiclePartSearchResponse from type VehiclePartSearchResponse"
''' <summary>
''' Result body for the vehicle part search, holding one OperationRequest and any number of
''' VehicleParts entries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehiclePartSearchResponse

    Private operationRequestField As OperationRequest

    Private vehiclePartsField() As VehicleParts

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal value As OperationRequest)
            Me.operationRequestField = value
        End Set
    End Property

    ''' <summary>
    ''' Flattened like Request above, so each VehicleParts element in the reply becomes one array
    ''' entry.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("VehicleParts")>  _
    Public Property VehicleParts() As VehicleParts()
        Get
            Return Me.vehiclePartsField
        End Get
        Set(ByVal value As VehicleParts())
            Me.vehiclePartsField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehicleParts from type VehicleParts"
''' <summary>
''' One block of parts, holding the echoed Request, paging flags, the parts themselves, any missing
''' attribute names and two sets of bins.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehicleParts

    ''' <summary>
    ''' Read from a single Request element; stays Nothing if the reply has none.
    ''' </summary>
    Private requestField As Request

    Private isNextField() As Boolean

    Private isPreviousField() As Boolean

    Private partField() As Part

    Private missingVehicleAttributesField() As String

    Private partBrowseNodeBinsField() As Bin

    Private partBrandBinsField() As Bin

    Public Property Request() As Request
        Get
            Return Me.requestField
        End Get
        Set(ByVal value As Request)
            Me.requestField = value
        End Set
    End Property

    ''' <summary>
    ''' Each IsNext element adds one entry; the text is read as xsd boolean, so "true" or "1" give
    ''' True and "false" or "0" give False, and other text makes Deserialize throw an
    ''' InvalidOperationException.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("IsNext")>  _
    Public Property IsNext() As Boolean()
        Get
            Return Me.isNextField
        End Get
        Set(ByVal value As Boolean())
            Me.isNextField = value
        End Set
    End Property

    ''' <summary>
    ''' Same repeated-element Boolean rule as IsNext, read from IsPrevious elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("IsPrevious")>  _
    Public Property IsPrevious() As Boolean()
        Get
            Return Me.isPreviousField
        End Get
        Set(ByVal value As Boolean())
            Me.isPreviousField = value
        End Set
    End Property

    ''' <summary>
    ''' Each Part element becomes one entry, in document order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Part")>  _
    Public Property Part() As Part()
        Get
            Return Me.partField
        End Get
        Set(ByVal value As Part())
            Me.partField = value
        End Set
    End Property

    ''' <summary>
    ''' Wrapper element MissingVehicleAttributes with one ParameterName child per string; Nothing
    ''' entries are skipped on write.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ParameterName", IsNullable:=false)>  _
    Public Property MissingVehicleAttributes() As String()
        Get
            Return Me.missingVehicleAttributesField
        End Get
        Set(ByVal value As String())
            Me.missingVehicleAttributesField = value
        End Set
    End Property

    ''' <summary>
    ''' Both bin lists use the item name Bin, so only the wrapper names PartBrowseNodeBins and
    ''' PartBrandBins tell them apart; renaming either property changes which list a reply fills.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Bin", IsNullable:=false)>  _
    Public Property PartBrowseNodeBins() As Bin()
        Get
            Return Me.partBrowseNodeBinsField
        End Get
        Set(ByVal value As Bin())
            Me.partBrowseNodeBinsField = value
        End Set
    End Property

    ''' <summary>
    ''' Read from the PartBrandBins wrapper; its Bin items never mix with the browse-node bins.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("Bin", IsNullable:=false)>  _
    Public Property PartBrandBins() As Bin()
        Get
            Return Me.partBrandBinsField
        End Get
        Set(ByVal value As Bin())
            Me.partBrandBinsField = value
        End Set
    End Property

End Class

#End Region

#Region "Class Part from type Part"
''' <summary>
''' One part entry, tying an Item to compatibility and fit data.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class Part

    Private itemField As Item

    ''' <summary>
    ''' A Boolean defaults to False, so on its own it cannot tell an absent element from an explicit
    ''' false; the Specified field below carries that difference.
    ''' </summary>
    Private hasPartCompatibilityField As Boolean

    ''' <summary>
    ''' XmlSerializer pairs this with HasPartCompatibility by the Specified suffix. If the element
    ''' is absent, both stay False; if a reply holds false, the value is False and this flag is
    ''' True. To send the value, a caller must set this to True, or nothing is written.
    ''' </summary>
    Private hasPartCompatibilityFieldSpecified As Boolean

    Private vehiclePartFitField As VehiclePartFit

    Private fitmentsField As Fitments

    Public Property Item() As Item
        Get
            Return Me.itemField
        End Get
        Set(ByVal value As Item)
            Me.itemField = value
        End Set
    End Property

    Public Property HasPartCompatibility() As Boolean
        Get
            Return Me.hasPartCompatibilityField
        End Get
        Set(ByVal value As Boolean)
            Me.hasPartCompatibilityField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag from being written as its own element; the serializer still reads
    ''' and sets it through the naming rule.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property HasPartCompatibilitySpecified() As Boolean
        Get
            Return Me.hasPartCompatibilityFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.hasPartCompatibilityFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Single nested element; Nothing omits it.
    ''' </summary>
    Public Property VehiclePartFit() As VehiclePartFit
        Get
            Return Me.vehiclePartFitField
        End Get
        Set(ByVal value As VehiclePartFit)
            Me.vehiclePartFitField = value
        End Set
    End Property

    ''' <summary>
    ''' Single nested Fitments element holding counts and rows.
    ''' </summary>
    Public Property Fitments() As Fitments
        Get
            Return Me.fitmentsField
        End Get
        Set(ByVal value As Fitments)
            Me.fitmentsField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehiclePartFit from type VehiclePartFit"
''' <summary>
''' Fit result for a part against a vehicle; IsFit is free text rather than a Boolean, so the exact
''' reply text is kept.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehiclePartFit

    Private isFitField As String

    Private missingVehicleAttributesField() As String

    Public Property IsFit() As String
        Get
            Return Me.isFitField
        End Get
        Set(ByVal value As String)
            Me.isFitField = value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapper and ParameterName item layout as VehicleParts.MissingVehicleAttributes.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ParameterName", IsNullable:=false)>  _
    Public Property MissingVehicleAttributes() As String()
        Get
            Return Me.missingVehicleAttributesField
        End Get
        Set(ByVal value As String())
            Me.missingVehicleAttributesField = value
        End Set
    End Property

End Class

#End Region

#Region "Class Fitments from type Fitments"
''' <summary>
''' Fitment list with totals; the counts and the rows come back together in one element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class Fitments

    Private totalFitmentsField As String

    Private totalPagesField As String

    Private fitmentAttributesField As String

    Private fitmentField() As Fitment

    ''' <summary>
    ''' Kept as text; for example Integer.Parse on "120" gives 120. The class does not check it
    ''' against the number of Fitment entries actually present.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property TotalFitments() As String
        Get
            Return Me.totalFitmentsField
        End Get
        Set(ByVal value As String)
            Me.totalFitmentsField = value
        End Set
    End Property

    ''' <summary>
    ''' Page count as text, parsed the same way as TotalFitments when a number is needed.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property TotalPages() As String
        Get
            Return Me.totalPagesField
        End Get
        Set(ByVal value As String)
            Me.totalPagesField = value
        End Set
    End Property

    ''' <summary>
    ''' A single string, not a list, even though the name is plural.
    ''' </summary>
    Public Property FitmentAttributes() As String
        Get
            Return Me.fitmentAttributesField
        End Get
        Set(ByVal value As String)
            Me.fitmentAttributesField = value
        End Set
    End Property

    ''' <summary>
    ''' Flattened: each Fitment element in the reply becomes one array entry, with no wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Fitment")>  _
    Public Property Fitment() As Fitment()
        Get
            Return Me.fitmentField
        End Get
        Set(ByVal value As Fitment())
            Me.fitmentField = value
        End Set
    End Property

End Class

#End Region

#Region "Class Fitment from type Fitment"
''' <summary>
''' One compatibility row made of sixteen strings, written in declaration order from Year to Notes;
''' any member left as Nothing is skipped.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class Fitment

    ''' <summary>
    ''' Year is text, so it is not checked or converted; parse it before doing date or range maths.
    ''' </summary>
    Private yearField As String

    Private makeField As String

    Private modelField As String

    Private trimField As String

    Private bedField As String

    Private bodyStyleField As String

    Private brakesField As String

    Private driveTypeField As String

    Private engineField As String

    Private mfrBodyCodeField As String

    Private springTypesField As String

    Private steeringField As String

    Private transmissionField As String

    Private wheelbaseField As String

    Private positionField As String

    Private notesField As String

    ''' <summary>
    ''' Inside this class an unqualified Year refers to this property, not the Visual Basic Year
    ''' function, because members are found first.
    ''' </summary>
    Public Property Year() As String
        Get
            Return Me.yearField
        End Get
        Set(ByVal value As String)
            Me.yearField = value
        End Set
    End Property

    Public Property Make() As String
        Get
            Return Me.makeField
        End Get
        Set(ByVal value As String)
            Me.makeField = value
        End Set
    End Property

    Public Property Model() As String
        Get
            Return Me.modelField
        End Get
        Set(ByVal value As String)
            Me.modelField = value
        End Set
    End Property

    ''' <summary>
    ''' The same lookup rule applies here: an unqualified Trim inside this class means this
    ''' property, so string trimming must be written as value.Trim() or Strings.Trim.
    ''' </summary>
    Public Property Trim() As String
        Get
            Return Me.trimField
        End Get
        Set(ByVal value As String)
            Me.trimField = value
        End Set
    End Property

    Public Property Bed() As String
        Get
            Return Me.bedField
        End Get
        Set(ByVal value As String)
            Me.bedField = value
        End Set
    End Property

    Public Property BodyStyle() As String
        Get
            Return Me.bodyStyleField
        End Get
        Set(ByVal value As String)
            Me.bodyStyleField = value
        End Set
    End Property

    Public Property Brakes() As String
        Get
            Return Me.brakesField
        End Get
        Set(ByVal value As String)
            Me.brakesField = value
        End Set
    End Property

    Public Property DriveType() As String
        Get
            Return Me.driveTypeField
        End Get
        Set(ByVal value As String)
            Me.driveTypeField = value
        End Set
    End Property

    Public Property Engine() As String
        Get
            Return Me.engineField
        End Get
        Set(ByVal value As String)
            Me.engineField = value
        End Set
    End Property

    Public Property MfrBodyCode() As String
        Get
            Return Me.mfrBodyCodeField
        End Get
        Set(ByVal value As String)
            Me.mfrBodyCodeField = value
        End Set
    End Property

    Public Property SpringTypes() As String
        Get
            Return Me.springTypesField
        End Get
        Set(ByVal value As String)
            Me.springTypesField = value
        End Set
    End Property

    Public Property Steering() As String
        Get
            Return Me.steeringField
        End Get
        Set(ByVal value As String)
            Me.steeringField = value
        End Set
    End Property

    Public Property Transmission() As String
        Get
            Return Me.transmissionField
        End Get
        Set(ByVal value As String)
            Me.transmissionField = value
        End Set
    End Property

    Public Property Wheelbase() As String
        Get
            Return Me.wheelbaseField
        End Get
        Set(ByVal value As String)
            Me.wheelbaseField = value
        End Set
    End Property

    ''' <summary>
    ''' Position and Notes come last in the element order because they are declared last.
    ''' </summary>
    Public Property Position() As String
        Get
            Return Me.positionField
        End Get
        Set(ByVal value As String)
            Me.positionField = value
        End Set
    End Property

    Public Property Notes() As String
        Get
            Return Me.notesField
        End Get
        Set(ByVal value As String)
            Me.notesField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehiclePartLookup from type VehiclePartLookup"
''' <summary>
''' Request body for the vehicle part lookup; it has the same members, order and serialization rules
''' as VehiclePartSearch, with lookup request types for Shared and Request.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehiclePartLookup

    Private marketplaceDomainField As String

    Private aWSAccessKeyIdField As String

    Private subscriptionIdField As String

    Private associateTagField As String

    Private validateField As String

    Private xMLEscapingField As String

    ''' <summary>
    ''' Written as one Shared element, escaped in the property name for the same keyword reason as
    ''' in VehiclePartSearch.
    ''' </summary>
    Private sharedField As VehiclePartLookupRequest

    Private requestField() As VehiclePartLookupRequest

    Public Property MarketplaceDomain() As String
        Get
            Return Me.marketplaceDomainField
        End Get
        Set(ByVal value As String)
            Me.marketplaceDomainField = value
        End Set
    End Property

    Public Property AWSAccessKeyId() As String
        Get
            Return Me.aWSAccessKeyIdField
        End Get
        Set(ByVal value As String)
            Me.aWSAccessKeyIdField = value
        End Set
    End Property

    Public Property SubscriptionId() As String
        Get
            Return Me.subscriptionIdField
        End Get
        Set(ByVal value As String)
            Me.subscriptionIdField = value
        End Set
    End Property

    Public Property AssociateTag() As String
        Get
            Return Me.associateTagField
        End Get
        Set(ByVal value As String)
            Me.associateTagField = value
        End Set
    End Property

    Public Property Validate() As String
        Get
            Return Me.validateField
        End Get
        Set(ByVal value As String)
            Me.validateField = value
        End Set
    End Property

    Public Property XMLEscaping() As String
        Get
            Return Me.xMLEscapingField
        End Get
        Set(ByVal value As String)
            Me.xMLEscapingField = value
        End Set
    End Property

    Public Property [Shared]() As VehiclePartLookupRequest
        Get
            Return Me.sharedField
        End Get
        Set(ByVal value As VehiclePartLookupRequest)
            Me.sharedField = value
        End Set
    End Property

    ''' <summary>
    ''' Flattened into sibling Request elements; Nothing writes none.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("Request")>  _
    Public Property Request() As VehiclePartLookupRequest()
        Get
            Return Me.requestField
        End Get
        Set(ByVal value As VehiclePartLookupRequest())
            Me.requestField = value
        End Set
    End Property

End Class

#End Region

#Region "Class VehiclePartLookupResponse from type VehiclePartLookupResponse"
''' <summary>
''' Result body for the vehicle part lookup; it reuses VehicleParts, so search and lookup replies
''' are read through the same classes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class VehiclePartLookupResponse

    Private operationRequestField As OperationRequest

    Private vehiclePartsField() As VehicleParts

    Public Property OperationRequest() As OperationRequest
        Get
            Return Me.operationRequestField
        End Get
        Set(ByVal value As OperationRequest)
            Me.operationRequestField = value
        End Set
    End Property

    ''' <summary>
    ''' Each VehicleParts element becomes one entry; the array stays Nothing-checkable as in the
    ''' search reply.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("VehicleParts")>  _
    Public Property VehicleParts() As VehicleParts()
        Get
            Return Me.vehiclePartsField
        End Get
        Set(ByVal value As VehicleParts())
            Me.vehiclePartsField = value
        End Set
    End Property

End Class

#End Region

#Region "Class MultiOperation from type MultiOperation"
''' <summary>
''' Bundles up to twenty-two operation bodies in one message. Each property that is not Nothing is
''' written as a child element named after it, in declaration order; those left as Nothing are
''' omitted.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("WseWsdl3","3.0.5305.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://webservices.amazon.com/AWSECommerceService/2011-08-01")>  _
Public Class MultiOperation

    ''' <summary>
    ''' Every field here starts as Nothing, so a new MultiOperation writes no child elements until a
    ''' caller assigns some.
    ''' </summary>
    Private helpField As Help

    Private itemSearchField As ItemSearch

    Private itemLookupField As ItemLookup

    Private listSearchField As ListSearch

    Private listLookupField As ListLookup

    Private customerContentSearchField As CustomerContentSearch

    Private customerContentLookupField As CustomerContentLookup

    Private similarityLookupField As SimilarityLookup

    Private sellerLookupField As SellerLookup

    Private cartGetField As CartGet

    Private cartAddField As CartAdd

    Private cartCreateField As CartCreate

    Private cartModifyField As CartModify

    Private cartClearField As CartClear

    Private transactionLookupField As TransactionLookup

    Private sellerListingSearchField As SellerListingSearch

    Private sellerListingLookupField As SellerListingLookup

    Private tagLookupField As TagLookup

    Private browseNodeLookupField As BrowseNodeLookup

    ''' <summary>
    ''' The last three fields hold vehicle operations; the two after this one use the
    ''' VehiclePartSearch and VehiclePartLookup classes in this file.
    ''' </summary>
    Private vehicleSearchField As VehicleSearch

    Private vehiclePartSearchField As VehiclePartSearch

    Private vehiclePartLookupField As VehiclePartLookup

    Public Property Help() As Help
        Get
            Return Me.helpField
        End Get
        Set(ByVal value As Help)
            Me.helpField = value
        End Set
    End Property

    Public Property ItemSearch() As ItemSearch
        Get
            Return Me.itemSearchField
        End Get
        Set(ByVal value As ItemSearch)
            Me.itemSearchField = value
        End Set
    End Property

    Public Property ItemLookup() As ItemLookup
        Get
            Return Me.itemLookupField
        End Get
        Set(ByVal value As ItemLookup)
            Me.itemLookupField = value
        End Set
    End Property

    Public Property ListSearch() As ListSearch
        Get
            Return Me.listSearchField
        End Get
        Set(ByVal value As ListSearch)
            Me.listSearchField = value
        End Set
    End Property

    Public Property ListLookup() As ListLookup
        Get
            Return Me.listLookupField
        End Get
        Set(ByVal value As ListLookup)
            Me.listLookupField = value
        End Set
    End Property

    Public Property CustomerContentSearch() As CustomerContentSearch
        Get
            Return Me.customerContentSearchField
        End Get
        Set(ByVal value As CustomerContentSearch)
            Me.customerContentSearchField = value
        End Set
    End Property

    Public Property CustomerContentLookup() As CustomerContentLookup
        Get
            Return Me.customerContentLookupField
        End Get
        Set(ByVal value As CustomerContentLookup)
            Me.customerContentLookupField = value
        End Set
    End Property

    Public Property SimilarityLookup() As SimilarityLookup
        Get
            Return Me.similarityLookupField
        End Get
        Set(ByVal value As SimilarityLookup)
            Me.similarityLookupField = value
        End Set
    End Property

    Public Property SellerLookup() As SellerLookup
        Get
            Return Me.sellerLookupField
        End Get
        Set(ByVal value As SellerLookup)
            Me.sellerLookupField = value
        End Set
    End Property

    Public Property CartGet() As CartGet
        Get
            Return Me.cartGetField
        End Get
        Set(ByVal value As CartGet)
            Me.cartGetField = value
        End Set
    End Property

    Public Property CartAdd() As CartAdd
        Get
            Return Me.cartAddField
        End Get
        Set(ByVal value As CartAdd)
            Me.cartAddField = value
        End Set
    End Property

    Public Property CartCreate() As CartCreate
        Get
            Return Me.cartCreateField
        End Get
        Set(ByVal value As CartCreate)
            Me.cartCreateField = value
        End Set
    End Property

    Public Property CartModify() As CartModify
        Get
            Return Me.cartModifyField
        End Get
        Set(ByVal value As CartModify)
            Me.cartModifyField = value
        End Set
    End Property

    Public Property CartClear() As CartClear
        Get
            Return Me.cartClearField
        End Get
        Set(ByVal value As CartClear)
            Me.cartClearField = value
        End Set
    End Property

    Public Property TransactionLookup() As TransactionLookup
        Get
            Return Me.transactionLookupField
        End Get
        Set(ByVal value As TransactionLookup)
            Me.transactionLookupField = value
        End Set
    End Property

    Public Property SellerListingSearch() As SellerListingSearch
        Get
            Return Me.sellerListingSearchField
        End Get
        Set(ByVal value As SellerListingSearch)
            Me.sellerListingSearchField = value
        End Set
    End Property

    Public Property SellerListingLookup() As SellerListingLookup
        Get
            Return Me.sellerListingLookupField
        End Get
        Set(ByVal value As SellerListingLookup)
            Me.sellerListingLookupField = value
        End Set
    End Property

    Public Property TagLookup() As TagLookup
        Get
            Return Me.tagLookupField
        End Get
        Set(ByVal value As TagLookup)
            Me.tagLookupField = value
        End Set
    End Property

    Public Property BrowseNodeLookup() As BrowseNodeLookup
        Get
            Return Me.browseNodeLookupField
        End Get
        Set(ByVal value As BrowseNodeLookup)
            Me.browseNodeLookupField = value
        End Set
    End Property

    Public Property VehicleSearch() As VehicleSearch
        Get
            Return Me.vehicleSearchField
        End Get
        Set(ByVal value As VehicleSearch)
            Me.vehicleSearchField = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a VehiclePartSearch here nests its whole element tree, credentials included, under
    ''' a VehiclePartSearch element of this body.
    ''' </summary>
    Public Property VehiclePartSearch() As VehiclePartSearch
        Get
            Return Me.vehiclePartSearchField
        End Get
        Set(ByVal value As VehiclePartSearch)
            Me.vehiclePartSearchField = value
        End Set
    End Property

    ''' <summary>
    ''' Declared last, so a VehiclePartLookup body is always written after every other operation set
    ''' on this object.
    ''' </summary>
    Public Property VehiclePartLookup() As VehiclePartLookup
        Get
            Return Me.vehiclePartLookupField
        End Get
        Set(ByVal value As VehiclePartLookup)
            Me.vehiclePartLookupField = value
        End Set
    End Property

End Class

#End Region

#End Region

End Namespace
