' Declares the XML data contracts exchanged with the web service for batch loading and ad-hoc
' query calls, and every property only reads or stores one private field. XmlSerializer supplies
' all of the behavior from the attributes. XmlType fixes each type's namespace, XmlAttribute and
' XmlArrayItem choose attribute or element form and item names, and DefaultValue lets the
' serializer omit members that equal a stated default. Replies nest the other types, so a query
' definition reply carries an AdHocQuery whose select, filter, group filter and sort arrays hold
' the field classes at the end. No setter validates its input or keeps related members consistent.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace NonprofitCentralServiceProxy

    ''' <summary>
    ''' The same attribute set is repeated on every class below. Serializable permits runtime
    ''' serialization as well as XML. DebuggerStepThrough makes the debugger step over these
    ''' accessors instead of into them. XmlType places the type's elements in the service API
    ''' namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"), _
     Serializable(), _
     DesignerCategoryAttribute("code"), _
     DebuggerStepThrough()> _
    Public Class BatchLoadReply

        ''' <summary>
        ''' The array is held and returned as the same reference, so changing an element of the
        ''' array returned by Rows changes this reply. It stays Nothing when the XML has no Rows
        ''' element at all, and becomes an empty array when the wrapper is present but empty.
        ''' </summary>
        Private rowsField() As BatchDataRow

        ''' <summary>
        ''' This starts at 0 to match TSLong's DefaultValue. A 0 is never written, and because
        ''' reading does not apply DefaultValue, this initializer is what a reply lacking the
        ''' element yields.
        ''' </summary>
        Private tSLongField As Long = 0

        ''' <summary>
        ''' This Guid member has no DefaultValue, so the serializer writes it whether or not it was
        ''' ever assigned. An unset ID therefore cannot be recognized by its absence from the XML.
        ''' </summary>
        Private batchIDField As Guid

        ''' <summary>
        ''' This uses the same pairing as tSLongField: 0 is both the value left out on write and the
        ''' value a missing BatchStatus element leaves behind.
        ''' </summary>
        Private batchStatusField As Long = 0

        ''' <summary>
        ''' There is no DefaultValue, so both True and False are written. A reply missing the
        ''' element leaves False, the Boolean default.
        ''' </summary>
        Private allowEditField As Boolean

        Private formMetaDataField As FormMetaData

        Private catalogItemInstanceIDField As Guid

        Private editLoadDataFormInstanceIDField As Guid

        ''' <summary>
        ''' These string members have no DefaultValue. Nothing writes no element, while an empty
        ''' string writes an empty element that reads back as an empty string, so the two cases stay
        ''' distinguishable in the XML.
        ''' </summary>
        Private editLoadFieldIDField As String

        ''' <summary>
        ''' This count is stored independently of Rows. Nothing in this class sets it from the array
        ''' length, so code reading both must not assume that NumberOfRecords equals Rows.Length.
        ''' </summary>
        Private numberOfRecordsField As Integer

        Private propertiesField As BatchProperties

        ''' <summary>
        ''' The RowContext members from here through rowContextMenuCaptionField are each stored on
        ''' their own. The class never checks that the instance IDs, field name and captions are set
        ''' together or left empty together.
        ''' </summary>
        Private rowContextWindowViewInstanceIDField As Guid

        Private rowContextWindowEditInstanceIDField As Guid

        Private rowContextFieldField As String

        Private rowContextCaptionField As String

        Private rowContextImageKeyField As String

        ''' <summary>
        ''' A Byte holds only 0 through 255. With Option Strict Off an Integer can be assigned
        ''' without a cast, so assigning 300 compiles but throws OverflowException at run time. An
        ''' XML value outside that range makes reading the reply fail.
        ''' </summary>
        Private rowContextDockLocationField As Byte

        Private rowContextEditFormRecordTypeField As String

        Private rowContextGoToPageIDField As Guid

        Private rowContextMenuCaptionField As String

        ''' <summary>
        ''' There is no XmlArrayItem override, so each entry is written inside an EventHandlers
        ''' wrapper as a child element named by the ComponentIdentifier type's XML name.
        ''' </summary>
        Private eventHandlersField() As ComponentIdentifier

        Private summaryHandlerField As ComponentIdentifier

        Private codeTablePermsField() As CodeTablePerm

        Private duplicateRecordCheckField As BatchDuplicateRecordCheckType

        ''' <summary>
        ''' Rows are written inside a Rows wrapper element with one short "r" child per
        ''' BatchDataRow. IsNullable:=False means a Nothing entry is not emitted as an xsi:nil
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("r", IsNullable:=False)> _
        Public Property Rows() As BatchDataRow()
            Get
                Return Me.rowsField
            End Get
            Set(ByVal value As BatchDataRow())
                ' The caller's array itself is stored, not a copy, so later changes the caller
                ' makes to that array show up in this reply. Every array setter in this file
                ' stores its value the same way.
                Me.rowsField = value
            End Set
        End Property

        ''' <summary>
        ''' The type-and-string form of DefaultValue yields a Long 0, the same type as the property,
        ''' so a TSLong of 0 is dropped from the output.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")> _
        Public Property TSLong() As Long
            Get
                Return Me.tSLongField
            End Get
            Set(ByVal value As Long)
                Me.tSLongField = value
            End Set
        End Property

        Public Property BatchID() As Guid
            Get
                Return Me.batchIDField
            End Get
            Set(ByVal value As Guid)
                Me.batchIDField = value
            End Set
        End Property

        ''' <summary>
        ''' This uses the same Long 0 default as TSLong: a status of 0 is not written, and a missing
        ''' element reads back as the field's initial 0.
        ''' </summary>
        <System.ComponentModel.DefaultValueAttribute(GetType(Long), "0")> _
        Public Property BatchStatus() As Long
            Get
                Return Me.batchStatusField
            End Get
            Set(ByVal value As Long)
                Me.batchStatusField = value
            End Set
        End Property

        Public Property AllowEdit() As Boolean
            Get
                Return Me.allowEditField
            End Get
            Set(ByVal value As Boolean)
                Me.allowEditField = value
            End Set
        End Property

        Public Property FormMetaData() As FormMetaData
            Get
                Return Me.formMetaDataField
            End Get
            Set(ByVal value As FormMetaData)
                Me.formMetaDataField = value
            End Set
        End Property

        Public Property CatalogItemInstanceID() As Guid
            Get
                Return Me.catalogItemInstanceIDField
            End Get
            Set(ByVal value As Guid)
                Me.catalogItemInstanceIDField = value
            End Set
        End Property

        Public Property EditLoadDataFormInstanceID() As Guid
            Get
                Return Me.editLoadDataFormInstanceIDField
            End Get
            Set(ByVal value As Guid)
                Me.editLoadDataFormInstanceIDField = value
            End Set
        End Property

        Public Property EditLoadFieldID() As String
            Get
                Return Me.editLoadFieldIDField
            End Get
            Set(ByVal value As String)
                Me.editLoadFieldIDField = value
            End Set
        End Property

        ''' <summary>
        ''' There is no DefaultValue, so 0 is written like any other count. A reply missing the
        ''' element leaves 0.
        ''' </summary>
        Public Property NumberOfRecords() As Integer
            Get
                Return Me.numberOfRecordsField
            End Get
            Set(ByVal value As Integer)
                Me.numberOfRecordsField = value
            End Set
        End Property

        Public Property Properties() As BatchProperties
            Get
                Return Me.propertiesField
            End Get
            Set(ByVal value As BatchProperties)
                Me.propertiesField = value
            End Set
        End Property

        Public Property RowContextWindowViewInstanceID() As Guid
            Get
                Return Me.rowContextWindowViewInstanceIDField
            End Get
            Set(ByVal value As Guid)
                Me.rowContextWindowViewInstanceIDField = value
            End Set
        End Property

        Public Property RowContextWindowEditInstanceID() As Guid
            Get
                Return Me.rowContextWindowEditInstanceIDField
            End Get
            Set(ByVal value As Guid)
                Me.rowContextWindowEditInstanceIDField = value
            End Set
        End Property

        Public Property RowContextField() As String
            Get
                Return Me.rowContextFieldField
            End Get
            Set(ByVal value As String)
                Me.rowContextFieldField = value
            End Set
        End Property

        Public Property RowContextCaption() As String
            Get
                Return Me.rowContextCaptionField
            End Get
            Set(ByVal value As String)
                Me.rowContextCaptionField = value
            End Set
        End Property

        Public Property RowContextImageKey() As String
            Get
                Return Me.rowContextImageKeyField
            End Get
            Set(ByVal value As String)
                Me.rowContextImageKeyField = value
            End Set
        End Property

        Public Property RowContextDockLocation() As Byte
            Get
                Return Me.rowContextDockLocationField
            End Get
            Set(ByVal value As Byte)
                Me.rowContextDockLocationField = value
            End Set
        End Property

        Public Property RowContextEditFormRecordType() As String
            Get
                Return Me.rowContextEditFormRecordTypeField
            End Get
            Set(ByVal value As String)
                Me.rowContextEditFormRecordTypeField = value
            End Set
        End Property

        Public Property RowContextGoToPageID() As Guid
            Get
                Return Me.rowContextGoToPageIDField
            End Get
            Set(ByVal value As Guid)
                Me.rowContextGoToPageIDField = value
            End Set
        End Property

        Public Property RowContextMenuCaption() As String
            Get
                Return Me.rowContextMenuCaptionField
            End Get
            Set(ByVal value As String)
                Me.rowContextMenuCaptionField = value
            End Set
        End Property

        Public Property EventHandlers() As ComponentIdentifier()
            Get
                Return Me.eventHandlersField
            End Get
            Set(ByVal value() As ComponentIdentifier)
                Me.eventHandlersField = value
            End Set
        End Property

        Public Property SummaryHandler() As ComponentIdentifier
            Get
                Return Me.summaryHandlerField
            End Get
            Set(ByVal value As ComponentIdentifier)
                Me.summaryHandlerField = value
            End Set
        End Property

        ''' <summary>
        ''' Entries are named "perm" rather than by their type name. Changing this item string
        ''' changes the element names the service must send and accept.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("perm")> _
        Public Property CodeTablePerms() As CodeTablePerm()
            Get
                Return Me.codeTablePermsField
            End Get
            Set(ByVal value() As CodeTablePerm)
                Me.codeTablePermsField = value
            End Set
        End Property

        Public Property DuplicateRecordCheck() As BatchDuplicateRecordCheckType
            Get
                Return Me.duplicateRecordCheckField
            End Get
            Set(ByVal value As BatchDuplicateRecordCheckType)
                Me.duplicateRecordCheckField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="bb_appfx_dataforms")> _
      Public Partial Class DataFormItemArrayValue

        ''' <summary>
        ''' DataFormItemArrayValue is the only type here placed in a separate data-forms XML
        ''' namespace rather than the API namespace. Its Items element is therefore qualified
        ''' differently from the members of the reply types around it.
        ''' </summary>
        Private itemsField() As DataFormItem

        ''' <summary>
        ''' Each DataFormItem becomes a child of an Items wrapper, named by the item type's XML name
        ''' because no XmlArrayItem is given.
        ''' </summary>
        Public Property Items() As DataFormItem()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value() As DataFormItem)
                Me.itemsField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class _WSDLInclude

        ''' <summary>
        ''' _WSDLInclude holds one member each of four types and nothing else. Its accessors are
        ''' plain get/set pairs, and each member serializes as an element named after its property.
        ''' </summary>
        Private _rField As RelationshipOperationBase

        Private _fField As FieldBaseType

        Private _dField As DataFormItemArrayValue

        Private _dcField As DuplicateRecordCheckType

        Public Property _r() As RelationshipOperationBase
            Get
                Return Me._rField
            End Get
            Set(ByVal value As RelationshipOperationBase)
                Me._rField = value
            End Set
        End Property

        Public Property _f() As FieldBaseType
            Get
                Return Me._fField
            End Get
            Set(ByVal value As FieldBaseType)
                Me._fField = value
            End Set
        End Property

        Public Property _d() As DataFormItemArrayValue
            Get
                Return Me._dField
            End Get
            Set(ByVal value As DataFormItemArrayValue)
                Me._dField = value
            End Set
        End Property

        Public Property _dc() As DuplicateRecordCheckType
            Get
                Return Me._dcField
            End Get
            Set(ByVal value As DuplicateRecordCheckType)
                Me._dcField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class BatchDefaultsLoadReply

        ''' <summary>
        ''' BatchDefaultsLoadReply wraps exactly one DataFormItem, written as a DataFormItem child
        ''' element, and the class carries no other data.
        ''' </summary>
        Private dataFormItemField As DataFormItem

        Public Property DataFormItem() As DataFormItem
            Get
                Return Me.dataFormItemField
            End Get
            Set(ByVal value As DataFormItem)
                Me.dataFormItemField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQuerySaveDataListReply

        Private dataListIDField As Guid

        ''' <summary>
        ''' DataListID is written as an attribute on the reply element rather than as a child
        ''' element. It has no DefaultValue, so nothing here suppresses it when it was never
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property DataListID() As Guid
            Get
                Return Me.dataListIDField
            End Get
            Set(ByVal value As Guid)
                Me.dataListIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQuerySaveReply

        ''' <summary>
        ''' Every member of AdHocQuerySaveReply is an XML attribute of the reply element, so a
        ''' serialized reply has no child content of its own.
        ''' </summary>
        Private adHocQueryIDField As Guid

        ''' <summary>
        ''' Unlike addedByUserNameField, this field starts as Nothing even though Owner declares
        ''' DefaultValue(""). An Owner set to "" is dropped on write and comes back as Nothing, so a
        ''' round trip turns "" into Nothing.
        ''' </summary>
        Private ownerField As String

        Private ownerIDField As Guid

        Private othersCanModifyField As Boolean = True

        Private addedByIDField As Guid

        ''' <summary>
        ''' This starts at "" to agree with the DefaultValue("") on AddedByUserName. Both an empty
        ''' name and a missing attribute read back as "" rather than Nothing.
        ''' </summary>
        Private addedByUserNameField As String = ""

        Private changedByIDField As Guid

        ''' <summary>
        ''' This uses the same "" pairing as addedByUserNameField, applied to ChangedByUserName.
        ''' </summary>
        Private changedByUserNameField As String = ""

        ''' <summary>
        ''' An unassigned Date already equals 0001-01-01T00:00:00, the DefaultValue on DateAdded, so
        ''' an unset date is omitted and a missing attribute reads back as that minimum value. A
        ''' date really set to that instant cannot be told apart from one never set.
        ''' </summary>
        Private dateAddedField As Date

        ''' <summary>
        ''' This follows the same minimum-date rule as dateAddedField, applied to DateChanged.
        ''' </summary>
        Private dateChangedField As Date

        ''' <summary>
        ''' This Guid attribute has no DefaultValue, so it is written even when never assigned, like
        ''' the other Guid attributes in this class.
        ''' </summary>
        Private iDSetRegisterIDField As Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property AdHocQueryID() As Guid
            Get
                Return Me.adHocQueryIDField
            End Get
            Set(ByVal value As Guid)
                Me.adHocQueryIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property Owner() As String
            Get
                Return Me.ownerField
            End Get
            Set(ByVal value As String)
                Me.ownerField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OwnerID() As Guid
            Get
                Return Me.ownerIDField
            End Get
            Set(ByVal value As Guid)
                Me.ownerIDField = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(True) makes the serializer omit this attribute when the value is True. The
        ''' field itself starts True to match, as XmlSerializer does not apply DefaultValue when
        ''' reading, so a message without this attribute yields True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property OthersCanModify() As Boolean
            Get
                Return Me.othersCanModifyField
            End Get
            Set(ByVal value As Boolean)
                Me.othersCanModifyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property AddedByID() As Guid
            Get
                Return Me.addedByIDField
            End Get
            Set(ByVal value As Guid)
                Me.addedByIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property AddedByUserName() As String
            Get
                Return Me.addedByUserNameField
            End Get
            Set(ByVal value As String)
                Me.addedByUserNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ChangedByID() As Guid
            Get
                Return Me.changedByIDField
            End Get
            Set(ByVal value As Guid)
                Me.changedByIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ChangedByUserName() As String
            Get
                Return Me.changedByUserNameField
            End Get
            Set(ByVal value As String)
                Me.changedByUserNameField = value
            End Set
        End Property

        ''' <summary>
        ''' This DefaultValue overload takes the Date type and a string, which the attribute
        ''' converts into a Date once. The serializer then compares that Date with the property
        ''' value to decide whether to omit it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")> _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set(ByVal value As Date)
                Me.dateAddedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")> _
        Public Property DateChanged() As Date
            Get
                Return Me.dateChangedField
            End Get
            Set(ByVal value As Date)
                Me.dateChangedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDSetRegisterID() As Guid
            Get
                Return Me.iDSetRegisterIDField
            End Get
            Set(ByVal value As Guid)
                Me.iDSetRegisterIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryRefreshStaticIDSetReply

        ''' <summary>
        ''' AdHocQueryRefreshStaticIDSetReply returns this one Guid and nothing else, sent as an
        ''' attribute of the reply element.
        ''' </summary>
        Private iDSetRegisterIDField As Guid

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IDSetRegisterID() As Guid
            Get
                Return Me.iDSetRegisterIDField
            End Get
            Set(ByVal value As Guid)
                Me.iDSetRegisterIDField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryGetIDByNameReply

        ''' <summary>
        ''' Unlike the nearby reply types, AdHocQueryGetIDByNameReply sends its ID as a child
        ''' element, because the ID property carries no XmlAttribute.
        ''' </summary>
        Private idField As Guid

        Public Property ID() As Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Guid)
                Me.idField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryGetDefinitionForDataListReply

        ''' <summary>
        ''' AdHocQueryGetDefinitionForDataListReply pairs an AdHocQuery with an array of
        ''' QueryViewTreeNode entries. The two are stored independently, and nothing here checks
        ''' that they correspond.
        ''' </summary>
        Private adHocQueryField As AdHocQuery

        ''' <summary>
        ''' Entries use QueryViewTreeNode's XML name inside an AdHocQueryNodesUsed wrapper. Nothing
        ''' means the wrapper was absent, and an empty array means it was present with no entries.
        ''' </summary>
        Private adHocQueryNodesUsedField() As QueryViewTreeNode

        Public Property AdHocQuery() As AdHocQuery
            Get
                Return Me.adHocQueryField
            End Get
            Set(ByVal value As AdHocQuery)
                Me.adHocQueryField = value
            End Set
        End Property

        Public Property AdHocQueryNodesUsed() As QueryViewTreeNode()
            Get
                Return Me.adHocQueryNodesUsedField
            End Get
            Set(ByVal value() As QueryViewTreeNode)
                Me.adHocQueryNodesUsedField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQuery

        ''' <summary>
        ''' AdHocQuery splits its data. The query view, description, four field arrays and ID-set
        ''' info are child elements, while every member from OthersCanModify onward is an attribute
        ''' of the AdHocQuery element.
        ''' </summary>
        Private queryViewField As QueryView

        ''' <summary>
        ''' Description has DefaultValue("") but this field starts as Nothing. An empty description
        ''' is therefore not written and reads back as Nothing.
        ''' </summary>
        Private descriptionField As String

        ''' <summary>
        ''' All four field arrays use the item name "f". On read, the declared element type of the
        ''' containing property decides which class each "f" becomes, together with any xsi:type
        ''' marker.
        ''' </summary>
        Private selectFieldsField() As AdHocQuerySelectField

        Private filterFieldsField() As AdHocQueryFilterField

        Private sortFieldsField() As AdHocQuerySortField

        Private groupFilterFieldsField() As AdHocQueryGroupFilterField

        Private iDSetInfoField As AdHocQueryIDSetInfo

        Private othersCanModifyField As Boolean = True

        Private ownerField As String

        Private ownerIDField As Guid

        ''' <summary>
        ''' HasIDSet is stored separately from IDSetInfo, and nothing in the class keeps the flag
        ''' and the presence of IDSetInfo in step.
        ''' </summary>
        Private hasIDSetField As Boolean

        ''' <summary>
        ''' False matches the DefaultValue(False) on HasMissingViewFields, so the flag is written
        ''' only when True, and a missing attribute reads back False.
        ''' </summary>
        Private hasMissingViewFieldsField As Boolean

        Private defaultDataFormIDField As Guid

        Private addedByIDField As Guid

        Private categoryIDField As Guid

        Private idField As Guid

        ''' <summary>
        ''' RecordType has neither a DefaultValue nor an initializer. Nothing writes no attribute,
        ''' while an empty string writes RecordType="".
        ''' </summary>
        Private recordTypeField As String

        Private addedByUserNameField As String = ""

        Private dateChangedField As Date

        ''' <summary>
        ''' This is the same case as ownerField: Name declares DefaultValue("") while the field
        ''' starts as Nothing, so "" is omitted on write and a missing attribute reads back as
        ''' Nothing.
        ''' </summary>
        Private nameField As String

        Private dateAddedField As Date

        Private changedByIDField As Guid

        Private changedByUserNameField As String = ""

        Public Property QueryView() As QueryView
            Get
                Return Me.queryViewField
            End Get
            Set(ByVal value As QueryView)
                Me.queryViewField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute("")> _
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set(ByVal value As String)
                Me.descriptionField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is an "f" element. AdHocQuerySelectField carries an XmlInclude for
        ''' AdHocQueryDataListOutputField, so an entry of that subclass is written with an xsi:type
        ''' marker and read back as the subclass, keeping its IsHidden value.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")> _
        Public Property SelectFields() As AdHocQuerySelectField()
            Get
                Return Me.selectFieldsField
            End Get
            Set(ByVal value() As AdHocQuerySelectField)
                Me.selectFieldsField = value
            End Set
        End Property

        ''' <summary>
        ''' FilterFields is typed as the base filter class. That class's XmlInclude lets the array
        ''' also carry AdHocQueryGroupFilterField entries marked with xsi:type, while
        ''' GroupFilterFields below is typed as the subclass directly.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")> _
        Public Property FilterFields() As AdHocQueryFilterField()
            Get
                Return Me.filterFieldsField
            End Get
            Set(ByVal value() As AdHocQueryFilterField)
                Me.filterFieldsField = value
            End Set
        End Property

        ''' <summary>
        ''' Sort entries are "f" elements too. AdHocQuerySortField declares no XmlInclude, so this
        ''' array is set up for that class alone.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("f")> _
        Public Property SortFields() As AdHocQuerySortField()
            Get
                Return Me.sortFieldsField
            End Get
            Set(ByVal value() As AdHocQuerySortField)
                Me.sortFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("f")> _
        Public Property GroupFilterFields() As AdHocQueryGroupFilterField()
            Get
                Return Me.groupFilterFieldsField
            End Get
            Set(ByVal value() As AdHocQueryGroupFilterField)
                Me.groupFilterFieldsField = value
            End Set
        End Property

        Public Property IDSetInfo() As AdHocQueryIDSetInfo
            Get
                Return Me.iDSetInfoField
            End Get
            Set(ByVal value As AdHocQueryIDSetInfo)
                Me.iDSetInfoField = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as AdHocQuerySaveReply.OthersCanModify. True is omitted on write, and an
        ''' absent attribute reads back as the field's initial True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(True)> _
        Public Property OthersCanModify() As Boolean
            Get
                Return Me.othersCanModifyField
            End Get
            Set(ByVal value As Boolean)
                Me.othersCanModifyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property Owner() As String
            Get
                Return Me.ownerField
            End Get
            Set(ByVal value As String)
                Me.ownerField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property OwnerID() As Guid
            Get
                Return Me.ownerIDField
            End Get
            Set(ByVal value As Guid)
                Me.ownerIDField = value
            End Set
        End Property

        ''' <summary>
        ''' HasIDSet is written only when True, since False is both its DefaultValue and the field's
        ''' starting value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property HasIDSet() As Boolean
            Get
                Return Me.hasIDSetField
            End Get
            Set(ByVal value As Boolean)
                Me.hasIDSetField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property HasMissingViewFields() As Boolean
            Get
                Return Me.hasMissingViewFieldsField
            End Get
            Set(ByVal value As Boolean)
                Me.hasMissingViewFieldsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property DefaultDataFormID() As Guid
            Get
                Return Me.defaultDataFormIDField
            End Get
            Set(ByVal value As Guid)
                Me.defaultDataFormIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property AddedByID() As Guid
            Get
                Return Me.addedByIDField
            End Get
            Set(ByVal value As Guid)
                Me.addedByIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property CategoryID() As Guid
            Get
                Return Me.categoryIDField
            End Get
            Set(ByVal value As Guid)
                Me.categoryIDField = value
            End Set
        End Property

        ''' <summary>
        ''' ID is an attribute here, unlike AdHocQueryGetIDByNameReply.ID, which is written as a
        ''' child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ID() As Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Guid)
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property RecordType() As String
            Get
                Return Me.recordTypeField
            End Get
            Set(ByVal value As String)
                Me.recordTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property AddedByUserName() As String
            Get
                Return Me.addedByUserNameField
            End Get
            Set(ByVal value As String)
                Me.addedByUserNameField = value
            End Set
        End Property

        ''' <summary>
        ''' The dates in this class follow the same minimum-date default as AdHocQuerySaveReply. An
        ''' unset value is left out, and a missing attribute reads back as 0001-01-01T00:00:00.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")> _
        Public Property DateChanged() As Date
            Get
                Return Me.dateChangedField
            End Get
            Set(ByVal value As Date)
                Me.dateChangedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set(ByVal value As String)
                Me.nameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(GetType(Date), "0001-01-01T00:00:00")> _
        Public Property DateAdded() As Date
            Get
                Return Me.dateAddedField
            End Get
            Set(ByVal value As Date)
                Me.dateAddedField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ChangedByID() As Guid
            Get
                Return Me.changedByIDField
            End Get
            Set(ByVal value As Guid)
                Me.changedByIDField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ChangedByUserName() As String
            Get
                Return Me.changedByUserNameField
            End Get
            Set(ByVal value As String)
                Me.changedByUserNameField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryDataListOutputField))> _
      Partial Public Class AdHocQuerySelectField

        ''' <summary>
        ''' AdHocQuerySelectField keeps IDSetFieldInfo as a child element and all its other members
        ''' as attributes. Its string fields start at "" to match their DefaultValue(""), so empty
        ''' and missing values both read back as "".
        ''' </summary>
        Private iDSetFieldInfoField As AdHocQueryIDSetFieldInfo

        Private objectNameField As String = ""

        Private columnNameField As String = ""

        Private parentPathField As String = ""

        Private aliasNameField As String = ""

        ''' <summary>
        ''' None is both the initial value and AggregateType's DefaultValue, so a select field left
        ''' at None writes no AggregateType attribute.
        ''' </summary>
        Private aggregateTypeField As AggregateType = AggregateType.None

        ''' <summary>
        ''' The explicit False repeats the Boolean default and matches DefaultValue(False), so
        ''' IsIDSetField appears in the XML only when True.
        ''' </summary>
        Private isIDSetFieldField As Boolean = False

        Public Property IDSetFieldInfo() As AdHocQueryIDSetFieldInfo
            Get
                Return Me.iDSetFieldInfoField
            End Get
            Set(ByVal value As AdHocQueryIDSetFieldInfo)
                Me.iDSetFieldInfoField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ObjectName() As String
            Get
                Return objectNameField
            End Get
            Set(ByVal value As String)
                objectNameField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ColumnName() As String
            Get
                Return columnNameField
            End Get
            Set(ByVal value As String)
                columnNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ParentPath() As String
            Get
                Return parentPathField
            End Get
            Set(ByVal value As String)
                parentPathField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property AliasName() As String
            Get
                Return aliasNameField
            End Get
            Set(ByVal value As String)
                aliasNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(AggregateType.None)> _
        Public Property AggregateType() As AggregateType
            Get
                Return Me.aggregateTypeField
            End Get
            Set(ByVal value As AggregateType)
                Me.aggregateTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property IsIDSetField() As Boolean
            Get
                Return Me.isIDSetFieldField
            End Get
            Set(ByVal value As Boolean)
                Me.isIDSetFieldField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryIDSetFieldInfo

        ''' <summary>
        ''' AdHocQueryIDSetFieldInfo holds a single Guid, written as an ID child element inside
        ''' whichever IDSetFieldInfo element contains it.
        ''' </summary>
        Private idField As Guid

        Public Property ID() As Guid
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Guid)
                Me.idField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryDataListOutputField
        Inherits AdHocQuerySelectField

        ''' <summary>
        ''' AdHocQueryDataListOutputField adds only IsHidden to the select-field members it
        ''' inherits. It is written as an "f" with an xsi:type naming this class, and IsHidden
        ''' appears only when True.
        ''' </summary>
        Private isHiddenField As Boolean = False

        <System.ComponentModel.DefaultValueAttribute(False), System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property IsHidden() As Boolean
            Get
                Return isHiddenField
            End Get
            Set(ByVal value As Boolean)
                isHiddenField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(AdHocQueryGroupFilterField))> _
      Partial Public Class AdHocQueryFilterField

        ''' <summary>
        ''' AdHocQueryFilterField mixes child elements (ID-set info, three filter-type arrays, two
        ''' value arrays and DataType) with attributes for everything else. Its string fields start
        ''' at "" to match their DefaultValue("").
        ''' </summary>
        Private iDSetFieldInfoField As AdHocQueryIDSetFieldInfo

        ''' <summary>
        ''' The three filter-type arrays are independent of each other and of DataType and
        ''' FilterOperator. The class does not check which of them, if any, is filled for a given
        ''' operator.
        ''' </summary>
        Private dateFilterTypesField() As QueryDateFilterType

        Private fuzzyDateFilterTypesField() As QueryFuzzyDateFilterType

        Private monthDayFilterTypesField() As QueryMonthDayFilterType

        ''' <summary>
        ''' Values and TranslatedValues both use "v" items but are separate arrays, and nothing here
        ''' keeps their lengths or order aligned.
        ''' </summary>
        Private valuesField() As String

        Private translatedValuesField() As String

        ''' <summary>
        ''' DataType is a child element with no DefaultValue, unlike the attribute members that
        ''' follow it.
        ''' </summary>
        Private dataTypeField As FormFieldDataType

        Private objectNameField As String = ""

        Private columnNameField As String = ""

        Private parentPathField As String = ""

        Private isIDSetFieldField As Boolean = False

        ''' <summary>
        ''' IsEqualTo is both the starting operator and the DefaultValue. An equals filter therefore
        ''' writes no FilterOperator attribute, and a missing attribute reads back as IsEqualTo.
        ''' </summary>
        Private filterOperatorField As QueryOperatorType = QueryOperatorType.IsEqualTo

        ''' <summary>
        ''' CompareType likewise starts at None and defaults to None, so it is written only when set
        ''' to some other value.
        ''' </summary>
        Private compareTypeField As CompareType = CompareType.None

        ''' <summary>
        ''' The parenthesis flags and counts are four independent members. For example,
        ''' UseLeftParenthesis = True with LeftParenthesisCount = 0 is stored as is and written as
        ''' UseLeftParenthesis="true" with no count attribute, because 0 is the count's default.
        ''' </summary>
        Private useLeftParenthesisField As Boolean = False

        Private useRightParenthesisField As Boolean = False

        ''' <summary>
        ''' The counts start at 0, matching DefaultValue(0). The setters accept any Integer,
        ''' including negative values, without checking.
        ''' </summary>
        Private leftParenthesisCountField As Integer = 0

        Private rightParenthesisCountField As Integer = 0

        Public Property IDSetFieldInfo() As AdHocQueryIDSetFieldInfo
            Get
                Return Me.iDSetFieldInfoField
            End Get
            Set(ByVal value As AdHocQueryIDSetFieldInfo)
                Me.iDSetFieldInfoField = value
            End Set
        End Property

        Public Property DateFilterTypes() As QueryDateFilterType()
            Get
                Return Me.dateFilterTypesField
            End Get
            Set(ByVal value() As QueryDateFilterType)
                Me.dateFilterTypesField = value
            End Set
        End Property

        Public Property FuzzyDateFilterTypes() As QueryFuzzyDateFilterType()
            Get
                Return Me.fuzzyDateFilterTypesField
            End Get
            Set(ByVal value() As QueryFuzzyDateFilterType)
                Me.fuzzyDateFilterTypesField = value
            End Set
        End Property

        Public Property MonthDayFilterTypes() As QueryMonthDayFilterType()
            Get
                Return Me.monthDayFilterTypesField
            End Get
            Set(ByVal value() As QueryMonthDayFilterType)
                Me.monthDayFilterTypesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("v")> _
        Public Property Values() As String()
            Get
                Return Me.valuesField
            End Get
            Set(ByVal value() As String)
                Me.valuesField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("v")> _
        Public Property TranslatedValues() As String()
            Get
                Return Me.translatedValuesField
            End Get
            Set(ByVal value() As String)
                Me.translatedValuesField = value
            End Set
        End Property

        Public Property DataType() As FormFieldDataType
            Get
                Return Me.dataTypeField
            End Get
            Set(ByVal value As FormFieldDataType)
                Me.dataTypeField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ObjectName() As String
            Get
                Return objectNameField
            End Get
            Set(ByVal value As String)
                objectNameField = value
            End Set
        End Property

        <System.ComponentModel.DefaultValueAttribute(""), System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ColumnName() As String
            Get
                Return columnNameField
            End Get
            Set(ByVal value As String)
                columnNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property ParentPath() As String
            Get
                Return parentPathField
            End Get
            Set(ByVal value As String)
                parentPathField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property IsIDSetField() As Boolean
            Get
                Return Me.isIDSetFieldField
            End Get
            Set(ByVal value As Boolean)
                Me.isIDSetFieldField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(QueryOperatorType.IsEqualTo)> _
        Public Property FilterOperator() As QueryOperatorType
            Get
                Return Me.filterOperatorField
            End Get
            Set(ByVal value As QueryOperatorType)
                Me.filterOperatorField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(CompareType.None)> _
        Public Property CompareType() As CompareType
            Get
                Return Me.compareTypeField
            End Get
            Set(ByVal value As CompareType)
                Me.compareTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property UseLeftParenthesis() As Boolean
            Get
                Return Me.useLeftParenthesisField
            End Get
            Set(ByVal value As Boolean)
                Me.useLeftParenthesisField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(False)> _
        Public Property UseRightParenthesis() As Boolean
            Get
                Return Me.useRightParenthesisField
            End Get
            Set(ByVal value As Boolean)
                Me.useRightParenthesisField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(0)> _
        Public Property LeftParenthesisCount() As Integer
            Get
                Return Me.leftParenthesisCountField
            End Get
            Set(ByVal value As Integer)
                Me.leftParenthesisCountField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(0)> _
        Public Property RightParenthesisCount() As Integer
            Get
                Return Me.rightParenthesisCountField
            End Get
            Set(ByVal value As Integer)
                Me.rightParenthesisCountField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQueryGroupFilterField
        Inherits AdHocQueryFilterField

        ''' <summary>
        ''' AdHocQueryGroupFilterField adds AggregateType on top of every filter member. With None
        ''' as both initial value and DefaultValue, a group filter left at None serializes like a
        ''' plain filter, apart from the xsi:type it carries when held in FilterFields.
        ''' </summary>
        Private aggregateTypeField As AggregateType = AggregateType.None

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(AggregateType.None)> _
        Public Property AggregateType() As AggregateType
            Get
                Return Me.aggregateTypeField
            End Get
            Set(ByVal value As AggregateType)
                Me.aggregateTypeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.3053"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Eltelix.AppFx.WebService.API.1")> _
      Partial Public Class AdHocQuerySortField

        ''' <summary>
        ''' AdHocQuerySortField identifies its column only through AliasName and has no object,
        ''' column or path members of its own. "" is both its starting value and its default.
        ''' </summary>
        Private aliasNameField As String = ""

        ''' <summary>
        ''' Ascending is both the initial value and the DefaultValue, so only an order other than
        ''' Ascending is written, and a missing attribute reads back as Ascending.
        ''' </summary>
        Private sortOrderField As SortOrder = SortOrder.Ascending

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute("")> _
        Public Property AliasName() As String
            Get
                Return aliasNameField
            End Get
            Set(ByVal value As String)
                aliasNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(), _
         System.ComponentModel.DefaultValueAttribute(SortOrder.Ascending)> _
        Public Property SortOrder() As SortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set(ByVal value As SortOrder)
                Me.sortOrderField = value
            End Set
        End Property
    End Class

End Namespace
