' Declares plain data classes that XmlSerializer maps to and from the XML messages of a remote
' service, with one root class for each request or response message. Each class keeps private
' backing fields behind public read/write properties. The attributes on those properties decide
' whether a value becomes an element or an attribute, what it is named, whether lists get a
' wrapper element, and how Nothing is written. Root classes hold item types declared elsewhere,
' such as advocacyInteraction or xref, so one Serialize or Deserialize call builds or reads a
' whole message graph. No member here validates or transforms data, and all classes share one XML
' namespace, so Deserialize rejects a root element from any other namespace.
Imports System.Xml.Serialization


''' <summary>
''' The root element is getAdvocacyInteractionsResponse, not the class name, so a serializer made
''' for this type reads and writes only that element name. The same set of class attributes is
''' repeated on every class below. It covers binary serialization of the private fields, the
''' debugger stepping over the accessors, and the designer opening the file as code.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getAdvocacyInteractionsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getAdvocacyInteractionsResult
    
    ''' <summary>
    ''' Backing array for the repeated interaction elements. It can be Nothing after deserialization
    ''' when the message has no interaction element, so callers should test for Nothing before
    ''' looping.
    ''' </summary>
    Private interactionField() As advocacyInteraction
    
    Private interactionCountField As String
    
    ''' <summary>
    ''' XmlElement with a name and no XmlArray makes each array entry a sibling interaction element
    ''' directly under the root, with no wrapper element. Changing this string changes the name on
    ''' the wire, while renaming the property does not.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("interaction")>  _
    Public Property interaction() As advocacyInteraction()
        Get
            ' Returns the stored array itself, not a copy, so changes a caller makes to its slots
            ' show up in this object and in any later serialization. The same holds for every
            ' array getter below.
            Return Me.interactionField
        End Get
        Set
            Me.interactionField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an XML attribute on the root element rather than as a child element. Because the
    ''' type is String, the value stays text and never passes through Int32, and this setter does
    ''' not check that the text is a non-negative number. Nothing ties it to the length of
    ''' interaction: a count of "25" can travel with an array of 10 entries.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="nonNegativeInteger")>  _
    Public Property interactionCount() As String
        Get
            ' Returns the raw text. Code that needs a number must parse it, and must handle
            ' Nothing when the attribute was absent.
            Return Me.interactionCountField
        End Get
        Set
            Me.interactionCountField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getAdvocacyAlertResponse. It combines one alert element with two wrapped lists, so its
''' layout differs from the flat list used for interactions above.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getAdvocacyAlertResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getAdvocacyAlertResult
    
    Private alertField As advocacyAlert
    
    Private questionsField() As advocacyQuestion
    
    Private recipientsField() As advocacyRecipient
    
    ''' <summary>
    ''' Carries no XML attribute, so the child element takes the property name, alert. A value of
    ''' Nothing is left out of the output.
    ''' </summary>
    Public Property alert() As advocacyAlert
        Get
            Return Me.alertField
        End Get
        Set
            Me.alertField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlArrayItem without XmlElement nests the list: one questions wrapper element with one
    ''' question element per entry. Because IsNullable is false, Nothing entries are skipped rather
    ''' than written as nil elements. An array of 3 with one Nothing therefore reads back with 2
    ''' entries.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("question", IsNullable:=false)>  _
    Public Property questions() As advocacyQuestion()
        Get
            Return Me.questionsField
        End Get
        Set
            Me.questionsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same wrapped layout as questions: a recipients element containing recipient items, with
    ''' Nothing entries dropped on output.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("recipient", IsNullable:=false)>  _
    Public Property recipients() As advocacyRecipient()
        Get
            Return Me.recipientsField
        End Get
        Set
            Me.recipientsField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps takeActionResponse. It uses the same element name, interaction, as
''' getAdvocacyInteractionsResult, but here it holds a single object and not a repeated list.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("takeActionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class takeActionResult
    
    Private interactionField As advocacyInteraction
    
    ''' <summary>
    ''' A single child element named after the property. A second interaction element in the input
    ''' does not fill an array here, because the property holds one object.
    ''' </summary>
    Public Property interaction() As advocacyInteraction
        Get
            Return Me.interactionField
        End Get
        Set
            Me.interactionField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getTargetsResponse to a flat list of target elements under the root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getTargetsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getTargetsResult
    
    ''' <summary>
    ''' Holds every target element in document order. It may be Nothing when the response contains
    ''' none.
    ''' </summary>
    Private targetField() As advocacyTarget
    
    <System.Xml.Serialization.XmlElementAttribute("target")>  _
    Public Property target() As advocacyTarget()
        Get
            Return Me.targetField
        End Get
        Set
            Me.targetField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps saveAlertResponse. Its only content is the identifier element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("saveAlertResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class saveAlertResult
    
    Private alertIdField As String
    
    ''' <summary>
    ''' alertId is a child element, not an attribute. Its String type keeps the value as text
    ''' regardless of size, and it stays Nothing when the element is missing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="nonNegativeInteger")>  _
    Public Property alertId() As String
        Get
            Return Me.alertIdField
        End Get
        Set
            Me.alertIdField = value
        End Set
    End Property
End Class

''' <summary>
''' The root element, getGroupsOfTypeResponse, shares no words with the class name. Code that builds
''' an XmlSerializer from this type gets that element name, not the class name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getGroupsOfTypeResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listGroupsResult
    
    Private groupInfoField() As groupInfoSummary
    
    ''' <summary>
    ''' Repeated groupInfo elements, each read as a groupInfoSummary. The next class reads the same
    ''' element name as a different type.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("groupInfo")>  _
    Public Property groupInfo() As groupInfoSummary()
        Get
            Return Me.groupInfoField
        End Get
        Set
            Me.groupInfoField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getGroupInfoResponse. Here groupInfo is a single groupInfoDetail rather than an array of
''' summaries, so the root class alone decides which type one element name binds to.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getGroupInfoResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class groupInfoResult
    
    Private groupInfoField As groupInfoDetail
    
    Public Property groupInfo() As groupInfoDetail
        Get
            Return Me.groupInfoField
        End Get
        Set
            Me.groupInfoField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps submitEmailJobResponse to three plain text child elements. They are written in declaration
''' order: jobID, status, message.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("submitEmailJobResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class emailJobStatus
    
    ''' <summary>
    ''' XML names are case-sensitive, so jobID with a capital D only matches an element spelled
    ''' exactly that way. runClobiReplicationResult below uses jobId as an Integer.
    ''' </summary>
    Private jobIDField As String
    
    Private statusField As String
    
    Private messageField As String
    
    Public Property jobID() As String
        Get
            Return Me.jobIDField
        End Get
        Set
            Me.jobIDField = value
        End Set
    End Property
    
    ''' <summary>
    ''' status is free text. Nothing here limits it to a fixed set of values, so callers comparing
    ''' it must handle values they do not expect.
    ''' </summary>
    Public Property status() As String
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property
    
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set
            Me.messageField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps recordXClientUsageResponse. It carries three values typed as XML integers, each kept as a
''' String.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("recordXClientUsageResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class xClientUsageResult
    
    Private countField As String
    
    Private limitField As String
    
    Private nextTestIdField As String
    
    ''' <summary>
    ''' DataType integer on a String keeps the element text as is. No Int32 range limit applies, and
    ''' the schema type allows a leading sign. Callers that need arithmetic must parse the text
    ''' themselves, for example with Long.Parse.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property count() As String
        Get
            Return Me.countField
        End Get
        Set
            Me.countField = value
        End Set
    End Property
    
    ''' <summary>
    ''' count and limit must be parsed before they are compared. Compared as strings, "9" sorts
    ''' after "10", so a check like count &gt;= limit would come out wrong for 9 against 10.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property limit() As String
        Get
            Return Me.limitField
        End Get
        Set
            Me.limitField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same text-as-integer handling as count and limit. A missing element leaves Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property nextTestId() As String
        Get
            Return Me.nextTestIdField
        End Get
        Set
            Me.nextTestIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps listXrefTypesResponse to a flat list of xrefType elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listXrefTypesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listXrefTypesResult
    
    Private xrefTypeField() As xrefType
    
    ''' <summary>
    ''' The element name, the property name and the item type are all xrefType. Renaming the type or
    ''' the property does not change the wire name, which comes from this string.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("xrefType")>  _
    Public Property xrefType() As xrefType()
        Get
            Return Me.xrefTypeField
        End Get
        Set
            Me.xrefTypeField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps listXrefsResponse to a flat list of xref elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listXrefsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listXrefsResult
    
    Private xrefField() As xref
    
    <System.Xml.Serialization.XmlElementAttribute("xref")>  _
    Public Property xref() As xref()
        Get
            Return Me.xrefField
        End Get
        Set
            Me.xrefField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps listComObjectsForXrefTypeResponse: a total followed by the repeated comObject elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listComObjectsForXrefTypeResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listComObjectsForXrefTypeResult
    
    ''' <summary>
    ''' Unlike the String counts elsewhere, this is an Integer. A missing element leaves 0, which
    ''' cannot be told apart from a reported 0, and text that is not a valid Int32 makes Deserialize
    ''' fail. The total is separate from the comObject array, so a total of 500 with 50 entries is
    ''' representable.
    ''' </summary>
    Private totalNumberResultsField As Integer
    
    Private comObjectField() As comObject
    
    ''' <summary>
    ''' Declared before comObject, so the total is written first, ahead of every comObject element.
    ''' </summary>
    Public Property totalNumberResults() As Integer
        Get
            Return Me.totalNumberResultsField
        End Get
        Set
            Me.totalNumberResultsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("comObject")>  _
    Public Property comObject() As comObject()
        Get
            Return Me.comObjectField
        End Get
        Set
            Me.comObjectField = value
        End Set
    End Property
End Class

''' <summary>
''' Same shape as listComObjectsForXrefTypeResult, with its own root element and foreignObject
''' items. The two classes cannot read each other's documents.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listForeignObjectsForXrefFieldResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listForeignObjectsForXrefFieldResult
    
    ''' <summary>
    ''' An Integer with the same rules as the comObject total: 0 when absent, and a failure on
    ''' non-numeric text.
    ''' </summary>
    Private totalNumberResultsField As Integer
    
    Private foreignObjectField() As foreignObject
    
    Public Property totalNumberResults() As Integer
        Get
            Return Me.totalNumberResultsField
        End Get
        Set
            Me.totalNumberResultsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("foreignObject")>  _
    Public Property foreignObject() As foreignObject()
        Get
            Return Me.foreignObjectField
        End Get
        Set
            Me.foreignObjectField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps addXrefResponse to a single xref element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("addXrefResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class addXrefResult
    
    Private xrefField As xref
    
    Public Property xref() As xref
        Get
            Return Me.xrefField
        End Get
        Set
            Me.xrefField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same shape as addXrefResult but a different root element. A serializer for one type
''' rejects a document written for the other, so the two are not interchangeable.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("removeXrefResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class removeXrefResult
    
    Private xrefField As xref
    
    Public Property xref() As xref
        Get
            Return Me.xrefField
        End Get
        Set
            Me.xrefField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps launchDataSyncResponse. Here taskId is a complex taskId object, while
''' processForceRecurringTransactionResult uses taskId as a plain Integer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("launchDataSyncResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class launchDataSyncResult
    
    Private taskIdField As taskId
    
    ''' <summary>
    ''' A single child element named taskId, read into the taskId type. A value of Nothing is
    ''' omitted on output.
    ''' </summary>
    Public Property taskId() As taskId
        Get
            Return Me.taskIdField
        End Get
        Set
            Me.taskIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getDataSyncStatusResponse to repeated taskStatus elements, one per entry, with no wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getDataSyncStatusResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getDataSyncStatusResult
    
    Private taskStatusField() As taskStatus
    
    <System.Xml.Serialization.XmlElementAttribute("taskStatus")>  _
    Public Property taskStatus() As taskStatus()
        Get
            Return Me.taskStatusField
        End Get
        Set
            Me.taskStatusField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps listClobiExportableTablesResponse to a flat list of cloTable elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listClobiExportableTablesResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listClobiExportableTablesResult
    
    Private cloTableField() As cloTable
    
    <System.Xml.Serialization.XmlElementAttribute("cloTable")>  _
    Public Property cloTable() As cloTable()
        Get
            Return Me.cloTableField
        End Get
        Set
            Me.cloTableField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps runClobiReplicationResponse. Its job number is an Integer, so it reads as 0 when the
''' element is missing.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("runClobiReplicationResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class runClobiReplicationResult
    
    ''' <summary>
    ''' The Int32 range applies on read: a value outside it makes Deserialize fail instead of being
    ''' stored.
    ''' </summary>
    Private jobIdField As Integer
    
    Public Property jobId() As Integer
        Get
            Return Me.jobIdField
        End Get
        Set
            Me.jobIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getClobiReplicationStatusResponse to one Boolean.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getClobiReplicationStatusResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getClobiReplicationStatusResult
    
    ''' <summary>
    ''' A missing element leaves False, the same as a reported false. On read the XML boolean forms
    ''' true, false, 1 and 0 are accepted. On write only true or false is produced.
    ''' </summary>
    Private completedField As Boolean
    
    Public Property completed() As Boolean
        Get
            Return Me.completedField
        End Get
        Set
            Me.completedField = value
        End Set
    End Property
End Class

''' <summary>
''' The root element is getCustomFieldMappingResponse, even though the class name describes a list
''' of ids.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getCustomFieldMappingResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listOfInfinityAttributeCategoryIds
    
    ''' <summary>
    ''' Here totalNumberResults is a String with integer DataType, while the list classes above hold
    ''' it as an Integer. Code shared between them must parse this one and must expect Nothing when
    ''' it is absent.
    ''' </summary>
    Private totalNumberResultsField As String
    
    Private attrCatIdField() As String
    
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property totalNumberResults() As String
        Get
            Return Me.totalNumberResultsField
        End Get
        Set
            Me.totalNumberResultsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Each attrCatId element becomes one string of raw element text, repeated with no wrapper. For
    ''' example, three such elements give an array of length 3.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("attrCatId")>  _
    Public Property attrCatId() As String()
        Get
            Return Me.attrCatIdField
        End Get
        Set
            Me.attrCatIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getSurveyResponse to one survey element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getSurveyResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getSurveyResult
    
    Private surveyField As surveyRecord
    
    Public Property survey() As surveyRecord
        Get
            Return Me.surveyField
        End Get
        Set
            Me.surveyField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps listSurveysResponse: paging information followed by the survey records.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("listSurveysResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class listSurveysResult
    
    Private pagingMetadataField As pagingMetadata
    
    Private surveysField() As surveyRecord
    
    ''' <summary>
    ''' Written before the survey list because of declaration order. A value of Nothing omits the
    ''' element.
    ''' </summary>
    Public Property pagingMetadata() As pagingMetadata
        Get
            Return Me.pagingMetadataField
        End Get
        Set
            Me.pagingMetadataField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The element name is the plural surveys, but each repeated surveys element holds one
    ''' surveyRecord and there is no wrapper. Three records produce three sibling surveys elements
    ''' after pagingMetadata.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("surveys")>  _
    Public Property surveys() As surveyRecord()
        Get
            Return Me.surveysField
        End Get
        Set
            Me.surveysField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps submitSurveyResponse. It holds two Booleans, two nullable strings and two nullable lists.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("submitSurveyResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class submitSurveyResult
    
    ''' <summary>
    ''' Booleans are always written. When the element is missing on read they stay False, so an
    ''' absent success and a reported failure look the same.
    ''' </summary>
    Private successField As Boolean
    
    Private userCanceledField As Boolean
    
    Private nextUrlField As String
    
    Private thankYouPageContentField As String
    
    Private errorsField() As surveyError
    
    Private userResponsesField() As userResponse
    
    Public Property success() As Boolean
        Get
            Return Me.successField
        End Get
        Set
            Me.successField = value
        End Set
    End Property
    
    Public Property userCanceled() As Boolean
        Get
            Return Me.userCanceledField
        End Get
        Set
            Me.userCanceledField = value
        End Set
    End Property
    
    ''' <summary>
    ''' IsNullable true makes a Nothing value go out as an empty element marked xsi:nil rather than
    ''' being omitted, and a nil element reads back as Nothing. An empty element without nil reads
    ''' back as an empty string instead.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property nextUrl() As String
        Get
            Return Me.nextUrlField
        End Get
        Set
            Me.nextUrlField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Follows the same nil rules as nextUrl. Here Nothing and an empty string produce different
    ''' XML.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
    Public Property thankYouPageContent() As String
        Get
            Return Me.thankYouPageContentField
        End Get
        Set
            Me.thankYouPageContentField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flat repeated errors elements with IsNullable true. Nothing entries inside the array are
    ''' written as nil elements, so an array of 3 with one Nothing still writes 3 elements, unlike
    ''' the IsNullable false lists above.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("errors", IsNullable:=true)>  _
    Public Property errors() As surveyError()
        Get
            Return Me.errorsField
        End Get
        Set
            Me.errorsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The same flat layout and nil handling as errors, applied to userResponses elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("userResponses", IsNullable:=true)>  _
    Public Property userResponses() As userResponse()
        Get
            Return Me.userResponsesField
        End Get
        Set
            Me.userResponsesField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getNormalizedResultResponse to repeated Record elements. Note the capital R, which must
''' match the payload.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getNormalizedResultResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class NormalizeResponseRecords
    
    Private recordField() As NormalizeResponseRecord
    
    <System.Xml.Serialization.XmlElementAttribute("Record")>  _
    Public Property Record() As NormalizeResponseRecord()
        Get
            Return Me.recordField
        End Get
        Set
            Me.recordField = value
        End Set
    End Property
End Class

''' <summary>
''' The root name ends in Request. It uses the same Record element name as NormalizeResponseRecords
''' but a different item type, so the request and response classes cannot be swapped.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getNormalizedResultRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class NormalizeRequestRecords
    
    Private recordField() As NormalizeRequestRecord
    
    <System.Xml.Serialization.XmlElementAttribute("Record")>  _
    Public Property Record() As NormalizeRequestRecord()
        Get
            Return Me.recordField
        End Get
        Set
            Me.recordField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps mergeConstituentsRequest to repeated Constituent elements. The capital C comes from the
''' name string on the property.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("mergeConstituentsRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class MergeConstituentsRequest
    
    Private constituentField() As MergeConstituent
    
    <System.Xml.Serialization.XmlElementAttribute("Constituent")>  _
    Public Property Constituent() As MergeConstituent()
        Get
            Return Me.constituentField
        End Get
        Set
            Me.constituentField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps mergeConstituentsResponse to a Result element followed by a wrapped list of messages.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("mergeConstituentsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class MergeConstituentsResponse
    
    Private resultField As MergeResult
    
    Private errorMessagesField() As String
    
    ''' <summary>
    ''' The element name comes from the property, so it is Result with a capital R.
    ''' </summary>
    Public Property Result() As MergeResult
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nested layout: an ErrorMessages wrapper with one ErrorMessage element per string, and
    ''' Nothing strings skipped. If the wrapper is missing, the property stays Nothing. An empty
    ''' wrapper gives an empty array.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("ErrorMessage", IsNullable:=false)>  _
    Public Property ErrorMessages() As String()
        Get
            Return Me.errorMessagesField
        End Get
        Set
            Me.errorMessagesField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps setupForceDonationDataResponse to one Integer identifier, which is 0 when absent.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("setupForceDonationDataResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class setupForceDonationDataResult
    
    Private forceDonationDataIdField As Integer
    
    Public Property forceDonationDataId() As Integer
        Get
            Return Me.forceDonationDataIdField
        End Get
        Set
            Me.forceDonationDataIdField = value
        End Set
    End Property
End Class

''' <summary>
''' The root element is getMergeConsFieldsRequest, a request message, even though the class name
''' ends in Records. Its entries are flat mergeCons elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getMergeConsFieldsRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getMergeConsFieldsRecords
    
    Private mergeConsField() As MergeCons
    
    <System.Xml.Serialization.XmlElementAttribute("mergeCons")>  _
    Public Property mergeCons() As MergeCons()
        Get
            Return Me.mergeConsField
        End Get
        Set
            Me.mergeConsField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps getMergeConsFieldsResponse to two independent flat lists.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("getMergeConsFieldsResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getMergeConsFieldsResult
    
    Private consMetadataField() As ConsMetadata
    
    ''' <summary>
    ''' All consMetadata elements are written before all mergeField elements. Nothing pairs the two
    ''' arrays by index or requires them to have equal lengths.
    ''' </summary>
    Private mergeFieldField() As MergeField
    
    <System.Xml.Serialization.XmlElementAttribute("consMetadata")>  _
    Public Property consMetadata() As ConsMetadata()
        Get
            Return Me.consMetadataField
        End Get
        Set
            Me.consMetadataField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("mergeField")>  _
    Public Property mergeField() As MergeField()
        Get
            Return Me.mergeFieldField
        End Get
        Set
            Me.mergeFieldField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps processForceRecurringTransactionRequest to repeated forceRecurPledgeRecord elements with no
''' wrapper.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("processForceRecurringTransactionRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class processForceRecurringTransactionList
    
    Private forceRecurPledgeRecordField() As forceRecurPledgeRecord
    
    <System.Xml.Serialization.XmlElementAttribute("forceRecurPledgeRecord")>  _
    Public Property forceRecurPledgeRecord() As forceRecurPledgeRecord()
        Get
            Return Me.forceRecurPledgeRecordField
        End Get
        Set
            Me.forceRecurPledgeRecordField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps processForceRecurringTransactionResponse. Its taskId is a plain Integer, unlike the complex
''' taskId in launchDataSyncResult.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("processForceRecurringTransactionResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class processForceRecurringTransactionResult
    
    Private taskIdField As Integer
    
    Public Property taskId() As Integer
        Get
            Return Me.taskIdField
        End Get
        Set
            Me.taskIdField = value
        End Set
    End Property
End Class

''' <summary>
''' The XmlRoot here gives no element name, so the root element takes the class name,
''' getForceRecurringTransactionResultResponse.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class getForceRecurringTransactionResultResponse
    
    Private forceRecurringTransactionResultListField() As forceRecurringTransactionResult
    
    ''' <summary>
    ''' With no item name given, each entry is written under a forceRecurringTransactionResultList
    ''' wrapper using the item type's XML name. Nothing entries are skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute(IsNullable:=false)>  _
    Public Property forceRecurringTransactionResultList() As forceRecurringTransactionResult()
        Get
            Return Me.forceRecurringTransactionResultListField
        End Get
        Set
            Me.forceRecurringTransactionResultListField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps unlinkConstituentRequest to a root element with no children. Both values travel as
''' attributes on it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("unlinkConstituentRequest", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class UnlinkConstituentRequest
    
    Private memberIdField As String
    
    Private convioIdField As String
    
    ''' <summary>
    ''' A plain string attribute. When it is Nothing, the attribute is left off the element.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property MemberId() As String
        Get
            Return Me.memberIdField
        End Get
        Set
            Me.memberIdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' An attribute with integer DataType but String type, so the text is passed through without
    ''' conversion to a number.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="integer")>  _
    Public Property ConvioId() As String
        Get
            Return Me.convioIdField
        End Get
        Set
            Me.convioIdField = value
        End Set
    End Property
End Class

''' <summary>
''' Maps unlinkConstituentResponse. Its outcome and message are attributes on the root element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://convio.com/crm/v1.0"),  _
 System.Xml.Serialization.XmlRootAttribute("unlinkConstituentResponse", [Namespace]:="http://convio.com/crm/v1.0", IsNullable:=false)>  _
Public Class UnlinkConstituentResponse
    
    Private resultField As Boolean
    
    ''' <summary>
    ''' Presence flag for Result. The serializer reads and writes it through the ResultSpecified
    ''' property.
    ''' </summary>
    Private resultFieldSpecified As Boolean
    
    Private errorMessageField As String
    
    ''' <summary>
    ''' Result is written only when ResultSpecified is True. Setting Result to True while
    ''' ResultSpecified stays False produces no Result attribute. Reading Result="false" sets Result
    ''' to False and ResultSpecified to True, so a reported false can be told apart from a missing
    ''' attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property Result() As Boolean
        Get
            Return Me.resultField
        End Get
        Set
            Me.resultField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself off the wire. The serializer links it to Result only through
    ''' the Result plus Specified naming, so renaming either property breaks that link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ResultSpecified() As Boolean
        Get
            Return Me.resultFieldSpecified
        End Get
        Set
            Me.resultFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' An optional string attribute. It is omitted when Nothing and stays Nothing when absent on
    ''' read.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ErrorMessage() As String
        Get
            Return Me.errorMessageField
        End Get
        Set
            Me.errorMessageField = value
        End Set
    End Property
End Class
